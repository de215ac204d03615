-- Stand-in procedure (BCSqlServer): registers a saved document group as a security component (CDocumentGroupLock<ID>).
-- Components are not kept here; the permissions themselves are saved by BCSecurity.SetPermission.
-- params: @OIDR
SELECT @OIDR AS [OIDR] WHERE 0;
