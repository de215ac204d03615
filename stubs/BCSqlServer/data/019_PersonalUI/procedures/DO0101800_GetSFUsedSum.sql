-- Stand-in procedure (BCSqlServer): sums paid out of a social funds record. None here.
-- params: @OIDR
SELECT NULL AS [DateD], NULL AS [Number], NULL AS [SumA], NULL AS [FirmName], NULL AS [Comment] WHERE 0;
