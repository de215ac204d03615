-- Stand-in procedure (BCSqlServer): after a report is saved or copied (its permission component); nothing to keep here.
-- params: @OIDR
SELECT @OIDR AS [OIDR];
