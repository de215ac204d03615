-- Stand-in data (BCSqlServer): TransportUI's object header and two vehicles.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O4000400', 'Automobiliai', 'TransportCars');
INSERT INTO [TransportCars] ([ID], [GroupFlag], [OType], [Name], [Number]) VALUES
  (1, 0, 'CAR', 'Volvo FH', 'ABC123'), (2, 0, 'CAR', 'MAN TGX', 'DEF456');
