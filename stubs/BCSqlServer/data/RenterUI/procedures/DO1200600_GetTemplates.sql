-- Stand-in procedure (BCSqlServer): the names offered for tax groups (frmSettings edits and saves them back to
-- RenterGroupTemplates; frmTaxGroups lists them).
-- params: 
SELECT t.* FROM [RenterGroupTemplates] t ORDER BY t.[Text];
