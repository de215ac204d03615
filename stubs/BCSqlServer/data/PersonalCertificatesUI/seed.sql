-- Stand-in data (BCSqlServer): PersonalCertificatesUI's object headers, reference items and certificates of
-- PersonalUI's employee 701 (Petras Petraitis).

INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES
  ('O0601000', 'Darbuotojai', 'Users'), ('O0600100', 'Medicininės pažymos', 'PersonalSMedicalCertificates'),
  ('O0600200', 'Kvalifikacijos pažymėjimai', 'PersonalSQualificationCertificates'),
  ('O0600300', 'Darbų saugos knygelės', 'PersonalSWorkSafetyBooks'), ('O0600400', 'Mokymai', 'PersonalSTrainings'),
  ('O0601600', 'Žinynai', NULL), ('O0601601', 'Kenksmingi veiksniai', 'PersonalSDetrimentalFactors'),
  ('O0601602', 'Pažymėjimų tipai', 'PersonalSCertificateTypes'), ('O0601603', 'Kvalifikacijos', 'PersonalSQualifications'),
  ('O0601604', 'Mokymo dokumentų tipai', 'PersonalSTrainingDocumentTypes'), ('O0601605', 'Mokymo metodai', 'PersonalSTrainingMethods');
INSERT INTO [BC_ObjectStructure] ([OID], [Name], [Caption], [Visible], [SortOrder], [StandardFlag], [GroupFlag], [Length]) VALUES
  ('O0601601', 'Name', 'Pavadinimas', 1, 1, 1, 1, 200), ('O0601601', 'Code', 'Kodas', 1, 2, 1, 0, 20),
  ('O0601602', 'Name', 'Pavadinimas', 1, 1, 1, 1, 200), ('O0601602', 'Code', 'Kodas', 1, 2, 1, 0, 20),
  ('O0601603', 'Name', 'Pavadinimas', 1, 1, 1, 1, 200), ('O0601603', 'Code', 'Kodas', 1, 2, 1, 0, 20),
  ('O0601603', 'IsAppraising', 'Atestuojama', 1, 3, 1, 0, 1),
  ('O0601604', 'Name', 'Pavadinimas', 1, 1, 1, 1, 200), ('O0601604', 'Code', 'Kodas', 1, 2, 1, 0, 20),
  ('O0601605', 'Name', 'Pavadinimas', 1, 1, 1, 1, 200), ('O0601605', 'Code', 'Kodas', 1, 2, 1, 0, 20);

INSERT INTO [PersonalSDetrimentalFactors] ([ID], [ParentID], [GroupFlag], [OType], [Code], [Name]) VALUES
  (1, 0, 0, 'T', '1.1', 'Triukšmas'), (2, 0, 0, 'T', '1.2', 'Vibracija'), (3, 0, 0, 'T', '2.1', 'Dulkės');
INSERT INTO [PersonalSCertificateTypes] ([ID], [ParentID], [GroupFlag], [OType], [Code], [Name]) VALUES
  (1, 0, 0, 'T', 'P', 'Pažymėjimas'), (2, 0, 0, 'T', 'A', 'Atestatas');
INSERT INTO [PersonalSQualifications] ([ID], [ParentID], [GroupFlag], [OType], [Code], [Name], [IsAppraising]) VALUES
  (1, 0, 1, 'T', 'E', 'Elektros darbai', 0), (2, 1, 0, 'T', 'E1', 'Elektrikas', 1), (3, 0, 0, 'T', 'S', 'Suvirintojas', 1);
INSERT INTO [PersonalSTrainingDocumentTypes] ([ID], [ParentID], [GroupFlag], [OType], [Code], [Name]) VALUES
  (1, 0, 0, 'T', 'PZ', 'Pažyma');
INSERT INTO [PersonalSTrainingMethods] ([ID], [ParentID], [GroupFlag], [OType], [Code], [Name]) VALUES
  (1, 0, 0, 'T', 'K', 'Kursai'), (2, 0, 0, 'T', 'S', 'Savarankiškai');


INSERT INTO [PersonalSMedicalCertificates] ([ID], [GUID], [UserID], [CertificateNumber], [InspectionDate], [NextInspectionDate], [Comment]) VALUES
  (1, '60100000-0000-0000-0000-000000000001', 701, 'SP-100', '2023-02-01 00:00:00', '2024-02-01 00:00:00', 'Tinka');
INSERT INTO [PersonalSMedicalCertificateDetrimantalFactors] ([GUID], [MedicalSertificatesGUID], [DetrimantalFactorID]) VALUES
  ('60100000-0000-0000-0000-000000000101', '60100000-0000-0000-0000-000000000001', 1);
INSERT INTO [PersonalSQualificationCertificates] ([ID], [UserID], [QualificationID], [QualificationCertificateTypeID], [FirmID],
  [CertificateNumber], [CertificateDate], [ActualIdentification], [IsAppraising]) VALUES
  (1, 701, 2, 1, 1, 'K-1', '2019-05-10 00:00:00', 1, 1);
INSERT INTO [PersonalSWorkSafetyBooks] ([ID], [UserID], [QualificationCertificateID], [FirmID], [BookNumber], [BookDate],
  [CertificationDateFrom], [CertificationDateTo]) VALUES
  (1, 701, 1, 1, 'DSK-1', '2015-03-02 00:00:00', '2015-03-02 00:00:00', '2020-03-02 00:00:00'),
  (2, 701, 1, 1, 'DSK-2', '2020-03-02 00:00:00', '2020-03-02 00:00:00', '2025-03-02 00:00:00');
INSERT INTO [PersonalSTrainings] ([ID], [UserID], [TrainingDocumentTypeID], [TrainingMethodID], [FirmID], [DocumentNumber],
  [TrainingName], [TrainingDate]) VALUES
  (1, 701, 1, 1, 1, 'M-5', 'Pirmoji pagalba', '2022-10-12 00:00:00');
