-- Stand-in procedure (BCSqlServer): links a trade document (O1000100 + its ID) to a contract (ContractView: connect / new document).
-- params: @OIDR, @DocumentID
INSERT INTO [ContractDocuments] ([ContractGUID], [OIDR], [Date])
SELECT c.[GUID], 'O1000100' || @DocumentID, d.[Date] FROM [Contracts] c, [Documents] d
WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) AND d.[ID] = @DocumentID;
