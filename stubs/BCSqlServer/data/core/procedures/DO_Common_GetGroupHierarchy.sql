-- Stand-in procedure (BCSqlServer): the path of tree nodes (OIDR, top first) down to a start node (BCSelect).
-- Plainest form: the start node itself.
-- params: @TableName, @OIDR
SELECT @OIDR AS [OIDR];
