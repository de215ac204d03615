-- Stand-in procedure (BCSqlServer): database version (WrapperSyroLix2008.CheckBCVersionAndDBVersionForCompatibility: Upgrade, SP).
SELECT [Upgrade], [SP] FROM [BC_DBVersion];
