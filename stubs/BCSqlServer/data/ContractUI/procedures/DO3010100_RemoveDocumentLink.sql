-- Stand-in procedure (BCSqlServer): drops one link of a contract to a trade document (ContractView: disconnect; LinkID of GetContractDocumentDetails).
-- params: @LinkID
DELETE FROM [ContractDocuments] WHERE [ID] = @LinkID;
