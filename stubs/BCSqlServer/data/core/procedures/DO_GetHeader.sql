-- Stand-in procedure (BCSqlServer): object header (BCObjectUIO.GetHeader reads OName and TName, the object's table).
-- params: @OID
SELECT * FROM [ObjectsHeaders] WHERE [OID] = @OID;
