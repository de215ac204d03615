-- Stand-in procedure (BCSqlServer): the contracts catalogue (O3010100). Root: one group per contract type (Settings 'TYP' + type ID) and
-- the contracts of no type; a group: its type's contracts; a contract: none (ContractUIO sends 'Params','OType','Settings'); find: '','','',text.
-- params: @Params, @OType, @Settings, @Find
SELECT t.[ID] AS [ID], 'O3010201' || t.[ID] AS [OIDR], t.[Name] AS [Preview], 1 AS [GroupFlag], 'Group' AS [OType], 'TYP' || t.[ID] AS [Settings]
FROM [ContractTypes] t WHERE t.[GroupFlag] = 0 AND ifnull(@OType, '') = '' AND ifnull(@Find, '') = ''
UNION ALL
SELECT c.[ID], 'O3010100' || c.[ID], c.[ContractNumber] || ' ' || ifnull(c.[ContractObject], ''), 0, 'Contract', ifnull(c.[ContractTypeID], '')
FROM [Contracts] c
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN c.[ContractNumber] LIKE '%' || @Find || '%' OR c.[ContractObject] LIKE '%' || @Find || '%'
  WHEN ifnull(@OType, '') = '' THEN c.[ContractTypeID] IS NULL OR c.[ContractTypeID] = 0
  WHEN @OType = 'Group' THEN c.[ContractTypeID] = CAST(substr(@Settings, 4) AS INTEGER) END
ORDER BY 4 DESC, 3;
