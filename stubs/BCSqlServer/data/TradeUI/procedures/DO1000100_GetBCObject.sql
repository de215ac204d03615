-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for trade documents (O1000100): the
-- Documents row (OType and RestoringSign pick the document's UIO and card) with OIDR and Preview (series and number).
-- params: @OIDR
SELECT d.*, 'O1000100' || d.[ID] AS [OIDR], trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')) AS [Preview]
FROM [Documents] d WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
