-- Stand-in data (BCSqlServer): PersonalCertificatesUI's tables. Employees are PersonalUI's staff (users with a personal
-- number; their department, group and dates are the columns PersonalUI adds to [Users]).

-- References (O0601601..O0601605): tree items, groups have GroupFlag 1; root items have ParentID 0.
CREATE TABLE [PersonalSDetrimentalFactors] ([ID] INTEGER PRIMARY KEY, [ParentID] int, [GroupFlag] bit DEFAULT 0,
  [OType] nvarchar(10), [Code] nvarchar(20), [Name] nvarchar(200));
CREATE TABLE [PersonalSCertificateTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int, [GroupFlag] bit DEFAULT 0,
  [OType] nvarchar(10), [Code] nvarchar(20), [Name] nvarchar(200));
CREATE TABLE [PersonalSQualifications] ([ID] INTEGER PRIMARY KEY, [ParentID] int, [GroupFlag] bit DEFAULT 0,
  [OType] nvarchar(10), [Code] nvarchar(20), [Name] nvarchar(200), [IsAppraising] bit DEFAULT 0);
CREATE TABLE [PersonalSTrainingDocumentTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int, [GroupFlag] bit DEFAULT 0,
  [OType] nvarchar(10), [Code] nvarchar(20), [Name] nvarchar(200));
CREATE TABLE [PersonalSTrainingMethods] ([ID] INTEGER PRIMARY KEY, [ParentID] int, [GroupFlag] bit DEFAULT 0,
  [OType] nvarchar(10), [Code] nvarchar(20), [Name] nvarchar(200));

-- Certificates of an employee (O0600100 medical, O0600200 qualification, O0600300 work-safety book, O0600400 training).
CREATE TABLE [PersonalSMedicalCertificates] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier NOT NULL UNIQUE,
  [UserID] int NOT NULL, [CertificateNumber] nvarchar(50), [InspectionDate] datetime,
  [NextInspectionDate] datetime, [Comment] nvarchar(500));
CREATE TABLE [PersonalSMedicalCertificateDetrimantalFactors] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
  [MedicalSertificatesGUID] uniqueidentifier NOT NULL REFERENCES [PersonalSMedicalCertificates] ([GUID]) ON DELETE CASCADE,
  [DetrimantalFactorID] int NOT NULL REFERENCES [PersonalSDetrimentalFactors] ([ID]));
CREATE TABLE [PersonalSQualificationCertificates] ([ID] INTEGER PRIMARY KEY, [UserID] int NOT NULL,
  [QualificationID] int REFERENCES [PersonalSQualifications] ([ID]),
  [QualificationCertificateTypeID] int REFERENCES [PersonalSCertificateTypes] ([ID]), [FirmID] int REFERENCES [Firms] ([ID]),
  [CertificateNumber] nvarchar(50), [CertificateDate] datetime, [ActualIdentification] int DEFAULT 1, [IsAppraising] bit DEFAULT 0);
CREATE TABLE [PersonalSWorkSafetyBooks] ([ID] INTEGER PRIMARY KEY, [UserID] int NOT NULL,
  [QualificationCertificateID] int REFERENCES [PersonalSQualificationCertificates] ([ID]), [FirmID] int REFERENCES [Firms] ([ID]),
  [BookNumber] nvarchar(50), [BookDate] datetime, [CertificationDateFrom] datetime, [CertificationDateTo] datetime);
CREATE TABLE [PersonalSTrainings] ([ID] INTEGER PRIMARY KEY, [UserID] int NOT NULL,
  [TrainingDocumentTypeID] int REFERENCES [PersonalSTrainingDocumentTypes] ([ID]),
  [TrainingMethodID] int REFERENCES [PersonalSTrainingMethods] ([ID]), [FirmID] int REFERENCES [Firms] ([ID]),
  [DocumentNumber] nvarchar(50), [TrainingName] nvarchar(200), [TrainingDate] datetime);
