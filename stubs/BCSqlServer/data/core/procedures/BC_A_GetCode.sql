-- Stand-in procedure (BCSqlServer): the installation's registration code (ApplicationSettings.BCCode reads CODE).
-- No key is made: no row.
SELECT '' AS [CODE] WHERE 0;
