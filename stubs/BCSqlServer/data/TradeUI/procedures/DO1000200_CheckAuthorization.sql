-- Stand-in procedure (BCSqlServer): the trade module's licence for document groups other than sales (frmDocumentGroup's
-- save): licence data, which the stand-in holds none of, so no row, as an unlicensed database answers.
-- params:
SELECT 1 AS [Authorized] WHERE 0;
