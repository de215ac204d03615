-- Stand-in procedure (BCSqlServer): the sums paid out of a social funds record (the card's "Panaudotos lėšos" list). They are the
-- salary module's data (paid with the SF settings' addition-to-salary code); that module is not in this repository and no
-- job here writes them, so the list stays empty.
-- params: @OIDR
SELECT NULL AS [DateD], NULL AS [Number], NULL AS [SumA], NULL AS [FirmName], NULL AS [Comment] WHERE 0;
