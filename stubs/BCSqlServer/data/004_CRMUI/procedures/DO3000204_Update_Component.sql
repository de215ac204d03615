-- Stand-in procedure (BCSqlServer): after a CRM project is saved (ReferenceUIO.Save: its permission component); nothing to keep here.
-- params: @OIDR
SELECT @OIDR AS [OIDR] WHERE 0;
