-- Stand-in procedure (BCSqlServer): does another firm have this code (FirmUIO.CheckDublicateCode reads Exist)?
-- params: @OIDR, @Code
SELECT count(*) AS [Exist] FROM [Firms] WHERE [Code] = @Code AND 'O0000100' || [ID] <> @OIDR;
