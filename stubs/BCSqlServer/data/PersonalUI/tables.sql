-- Stand-in data (BCSqlServer): PersonalUI's tables for the staff list, the employee card, employment contracts and orders,
-- with the columns their callers read and write. Flags the code compares with numbers (= 1, > 0) are int.

-- Employees are users (O0001401, core [Users]); the employee card (PersonalUIO, O0100100) reads and saves the user's row.
ALTER TABLE [Users] ADD COLUMN [GroupFlag] int DEFAULT 0;
ALTER TABLE [Users] ADD COLUMN [ParentID] int DEFAULT 0;
ALTER TABLE [Users] ADD COLUMN [ParentCode] nvarchar(50);
ALTER TABLE [Users] ADD COLUMN [Active] int DEFAULT 1;
ALTER TABLE [Users] ADD COLUMN [OType] nvarchar(20) DEFAULT 'User';
ALTER TABLE [Users] ADD COLUMN [DepartmentID] int;
ALTER TABLE [Users] ADD COLUMN [TitleID] int;
ALTER TABLE [Users] ADD COLUMN [PersonalNumber] nvarchar(20);
ALTER TABLE [Users] ADD COLUMN [UsrAccDate] datetime;
ALTER TABLE [Users] ADD COLUMN [UsrRelDate] datetime;
ALTER TABLE [Users] ADD COLUMN [GimimoData] datetime;
ALTER TABLE [Users] ADD COLUMN [GimimoVieta] nvarchar(100);
ALTER TABLE [Users] ADD COLUMN [UsrPersCode] nvarchar(20);
ALTER TABLE [Users] ADD COLUMN [Sex] int;
ALTER TABLE [Users] ADD COLUMN [FamilyStatus] int;
ALTER TABLE [Users] ADD COLUMN [EducationID] int;
ALTER TABLE [Users] ADD COLUMN [SodraSerija] nvarchar(10);
ALTER TABLE [Users] ADD COLUMN [SodraNumeris] nvarchar(20);
ALTER TABLE [Users] ADD COLUMN [Telephone] nvarchar(50);
ALTER TABLE [Users] ADD COLUMN [Email] nvarchar(100);
ALTER TABLE [Users] ADD COLUMN [NationalityID] int;
ALTER TABLE [Users] ADD COLUMN [PermanentResidenceIndetification] int DEFAULT 1;
ALTER TABLE [Users] ADD COLUMN [MunicipalityID] int;
ALTER TABLE [Users] ADD COLUMN [NamuAdresas] nvarchar(200);
ALTER TABLE [Users] ADD COLUMN [PasoSerija] nvarchar(10);
ALTER TABLE [Users] ADD COLUMN [PasoNum] nvarchar(20);
ALTER TABLE [Users] ADD COLUMN [PasoisdData] datetime;
ALTER TABLE [Users] ADD COLUMN [GaliojaIki] datetime;
ALTER TABLE [Users] ADD COLUMN [KienoIsduotas] nvarchar(100);
ALTER TABLE [Users] ADD COLUMN [CitizenshipID] int;
ALTER TABLE [Users] ADD COLUMN [CitizenshipStateID] int;
ALTER TABLE [Users] ADD COLUMN [AddressInForeignState] nvarchar(200);
ALTER TABLE [Users] ADD COLUMN [TaxCodeInLithuania] nvarchar(30);
ALTER TABLE [Users] ADD COLUMN [TaxCodeInForeignState] nvarchar(30);
ALTER TABLE [Users] ADD COLUMN [Comments] nvarchar(500);
ALTER TABLE [Users] ADD COLUMN [ServeInTheArmy] int;
ALTER TABLE [Users] ADD COLUMN [UsabilityForMilitaryServe] nvarchar(50);
ALTER TABLE [Users] ADD COLUMN [MilitaryRank] nvarchar(50);
ALTER TABLE [Users] ADD COLUMN [MilitaryPreparedness] nvarchar(50);
ALTER TABLE [Users] ADD COLUMN [MilitarySpeciality] nvarchar(50);
ALTER TABLE [Users] ADD COLUMN [MilitaryCertificateNumber] nvarchar(50);
ALTER TABLE [Users] ADD COLUMN [MilitaryRegistration] nvarchar(100);
ALTER TABLE [Users] ADD COLUMN [MilitaryDutyDateTo] datetime;
ALTER TABLE [Users] ADD COLUMN [Clothes_ClothesSize] nvarchar(10);
ALTER TABLE [Users] ADD COLUMN [Clothes_ShoesSize] nvarchar(10);
ALTER TABLE [Users] ADD COLUMN [Clothes_GlovesSize] nvarchar(10);
ALTER TABLE [Users] ADD COLUMN [Clothes_CasqueSize] nvarchar(10);
CREATE TABLE [UserFotos] ([ID] INTEGER PRIMARY KEY, [UserID] int NOT NULL REFERENCES [Users] ([ID]) ON DELETE CASCADE, [Foto] varbinary);

-- References the card and contracts pick from: departments (O0001604) with their locking dates (block updating),
-- contract types (O0001635), work durations (O0001636), countries (O0001618: the card's citizenship and state of residence; a
-- business trip leg's country, whose daily allowance norm, where set, fills the leg's allowance).
-- Items have OType 'T', groups 'Group'. (Municipalities O0001617 are RenterUI's.)
CREATE TABLE [PersonalDepartments] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [OType] nvarchar(10) DEFAULT 'T', [Code] nvarchar(20), [Name] nvarchar(200) COLLATE NOCASE, [DateMain] datetime, [DatePrimary] datetime);
CREATE TABLE [Countries] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [OType] nvarchar(10) DEFAULT 'T', [Code] nvarchar(20), [Name] nvarchar(200) COLLATE NOCASE, [DailyAllowanceNorm] decimal(18,2));
CREATE TABLE [PersonalContractTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [OType] nvarchar(10) DEFAULT 'T', [Code] nvarchar(20), [Name] nvarchar(200));
CREATE TABLE [PersonalWorkDurations] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [OType] nvarchar(10) DEFAULT 'T', [Code] nvarchar(20), [Name] nvarchar(200));
-- The card's own references: nationalities (O0001624, with the feminine name), invalidity groups (O0001625), illness types
-- (O0001626), education (O0001627).
CREATE TABLE [PersonalNationalities] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [OType] nvarchar(10) DEFAULT 'T', [Code] nvarchar(20), [Name] nvarchar(200), [NameForWomens] nvarchar(200));
CREATE TABLE [PersonalInvalidityTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [OType] nvarchar(10) DEFAULT 'T', [Code] nvarchar(20), [Name] nvarchar(200));
CREATE TABLE [PersonalIllnessTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [OType] nvarchar(10) DEFAULT 'T', [Code] nvarchar(20), [Name] nvarchar(200), [EmployerPayIndication] int DEFAULT 1);
CREATE TABLE [PersonalEducationTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [OType] nvarchar(10) DEFAULT 'T', [Code] nvarchar(20), [Name] nvarchar(200));

-- Card lists: family (O0101000), education (O0101100), invalidity (O0101400), illness certificates (O0101500),
-- investment insurance (O0101600), not-main workplace periods (O0101700).
CREATE TABLE [PersonalFamily] ([ID] INTEGER PRIMARY KEY, [UserID] int NOT NULL REFERENCES [Users] ([ID]) ON DELETE CASCADE,
  [Name] nvarchar(50), [LastName] nvarchar(50), [BirthDay] datetime, [RelationshipMode] int, [Comment] nvarchar(500));
CREATE TABLE [PersonalEducation] ([ID] INTEGER PRIMARY KEY, [UserID] int NOT NULL REFERENCES [Users] ([ID]) ON DELETE CASCADE,
  [DateFrom] datetime, [DateTo] datetime, [Institution] nvarchar(200), [Speciality] nvarchar(200), [Document] nvarchar(200));
CREATE TABLE [PersonalInvalidity] ([ID] INTEGER PRIMARY KEY, [UserID] int NOT NULL REFERENCES [Users] ([ID]) ON DELETE CASCADE,
  [DateFrom] datetime, [DateTo] datetime, [InvalidityTypeID] int);
CREATE TABLE [PersonalIllness] ([ID] INTEGER PRIMARY KEY, [UserID] int NOT NULL REFERENCES [Users] ([ID]) ON DELETE CASCADE,
  [DateFrom] datetime, [DateTo] datetime, [Serija] nvarchar(10), [Number] nvarchar(20), [IllnessTypeID] int, [DocType] int DEFAULT 0,
  [Diagnosis] nvarchar(50), [IllnessDateFrom] datetime, [Comment] nvarchar(500), [DateCard] datetime, [DaysForPayment] int,
  [StopCalculation] int DEFAULT 0);
CREATE TABLE [PersonalInsurance] ([ID] INTEGER PRIMARY KEY, [UserID] int NOT NULL REFERENCES [Users] ([ID]) ON DELETE CASCADE,
  [DateFrom] datetime, [DateTo] datetime, [SumInsurance] decimal(18,2), [SalaryCodeID] int, [Comment] nvarchar(500));
CREATE TABLE [PersonalNotMainWorkPlace] ([ID] INTEGER PRIMARY KEY, [UserID] int NOT NULL REFERENCES [Users] ([ID]) ON DELETE CASCADE,
  [DateFrom] datetime, [DateTo] datetime);

-- Social funds of an employee (O0101800) and the time codes that stop or suspend their accumulation (SF settings).
CREATE TABLE [SocialFundUsers] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [UserID] int REFERENCES [Users] ([ID]) ON DELETE CASCADE,
  [DateFrom] datetime, [StartDate] datetime, [StartSum] decimal(18,2), [Months] int);
CREATE TABLE [SocialFundUserSums] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SocialFundUserGuid] uniqueidentifier,
  [DateFrom] datetime, [DateTo] datetime, [SumPerMonth] decimal(18,2));
-- Time codes (O0100800; the time accounting part extends this table).
CREATE TABLE [PersonalTimeCodes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [Code] nvarchar(20), [Name] nvarchar(200));
CREATE TABLE [SocialFundTimeCodes] ([ID] INTEGER PRIMARY KEY, [PersonalTimeCodeID] int NOT NULL REFERENCES [PersonalTimeCodes] ([ID]),
  [WithInterval] int NOT NULL DEFAULT 0, [Days] int DEFAULT 0);

-- Employment contracts (O0101200) and their holiday norms, extra holidays (per work year / fixed) and not-work days.
CREATE TABLE [PersonalContracts] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [UserID] int REFERENCES [Users] ([ID]) ON DELETE CASCADE,
  [Number] nvarchar(20), [ContractDate] datetime, [ValidFromDate] datetime, [WorkFromDate] datetime, [BreakOffDate] datetime,
  [BreakOffComment] nvarchar(200), [ContractType] nvarchar(100), [PersonalContractTypeID] int, [TerminDate] datetime,
  [TestPeriod] nvarchar(50), [TitleID] int, [UserGroupID] int, [DepartmentID] int, [WorkRegimeID] int, [WorkDuration] nvarchar(50),
  [WorkDurationLessening] nvarchar(50), [MainContractIndication] int DEFAULT 0, [HolidaysRestDate] datetime, [HolidaysRest] decimal(18,4),
  [HolidaysNorm] decimal(18,4), [CalculateExtraHolidays] int DEFAULT 0, [SalaryTypeIndication] int, [MonthTariff] decimal(18,2),
  [HourTariff] decimal(18,2), [Percentage] decimal(18,4), [EtatKoeff] decimal(18,4), [PersonalStaffID] int);
CREATE TABLE [PersonalContractHolidays] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
  [PersonalContractGUID] uniqueidentifier NOT NULL, [DateFrom] datetime, [HolidaysNorm] int);
CREATE TABLE [PersonalContractExtraHolidays] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
  [PersonalContractGUID] uniqueidentifier NOT NULL, [WorkYearNumber] int, [ExtraHolidays] int, [Comment] nvarchar(200));
CREATE TABLE [PersonalContractFixedExtraHolidays] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
  [PersonalContractGUID] uniqueidentifier NOT NULL, [Date] datetime, [ExtraHolidays] int, [Comment] nvarchar(200));
CREATE TABLE [PersonalContractNotWorkDays] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
  [PersonalContractGUID] uniqueidentifier NOT NULL, [DateFrom] datetime, [NotWorkDays] int, [Comment] nvarchar(200));

-- Order categories (the interface an order type shows: EMPLOY, DISMISS, HOLIDAY_YEARLY, Period, ...; SortOrder < 100 are
-- main orders, 100-199 holidays, >= 200 others; TimeIndicationCode 'A' marks yearly holidays), order types (O0100600).
CREATE TABLE [PersonalOrderCategories] ([ID] INTEGER PRIMARY KEY, [Code] nvarchar(50), [Name] nvarchar(200),
  [InterfaceType] nvarchar(50), [SortOrder] int, [TimeIndicationCode] nvarchar(10));
CREATE TABLE [PersonalOrderTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [ParentCode] nvarchar(50), [OType] nvarchar(20), [Name] nvarchar(200) COLLATE NOCASE,
  [OrderCategoryID] int REFERENCES [PersonalOrderCategories] ([ID]), [DocumentExportTemplatesGroupOIDR] nvarchar(20),
  [DocumentExportTemplateOIDR] nvarchar(20), [DocumentExportGroupOIDR] nvarchar(20), [ANCycle] int, [ANMinimal] int,
  [ANPrefix] nvarchar(20), [ANTemplate] nvarchar(50), [ANGroupBy] int, [ANMask] nvarchar(100), [ANDateFrom] datetime,
  [ANDateFormat] nvarchar(20));
-- Orders (O0100700), their members, the salary norms (work data) the main orders give, business-trip legs (a leg's place is a
-- region O0001619, RenterUI's table, and its country O0001618; the procedures give their names, the leg's end and allowance sum).
CREATE TABLE [PersonalOrders] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [ParentCode] nvarchar(50), [OType] nvarchar(20), [Name] nvarchar(200), [OrderTypeID] int REFERENCES [PersonalOrderTypes] ([ID]),
  [Number] nvarchar(50), [AutoNumber] int, [DateD] datetime, [DateFrom] datetime, [OrderContext] ntext,
  [CreatedByUser] nvarchar(100), [CreationDate] datetime);
CREATE TABLE [PersonalOrderMembers] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier NOT NULL UNIQUE,
  [OrderGUID] uniqueidentifier NOT NULL, [UserID] int NOT NULL REFERENCES [Users] ([ID]), [PersonalContractID] int,
  [DateFrom] datetime, [DateTo] datetime, [Days] decimal(18,4), [NotInvolveInHolidays] int, [SFDateFrom] datetime,
  [SFDateTo] datetime, [SFMonths] int, [Comment] nvarchar(500));
CREATE TABLE [SalaryPersonalNorms] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [PersonalOrderGUID] uniqueidentifier,
  [PersonalID] int, [PersonalContractID] int, [DateFrom] datetime, [DateTo] datetime, [TitleID] int, [UserGroupID] int,
  [DepartmentID] int, [WorkRegimeID] int, [PersonalStaffID] int, [SalaryTypeIndication] int, [MonthTariff] decimal(18,2),
  [HourTariff] decimal(18,2), [EtatKoeff] decimal(18,4), [Percentage] decimal(18,4), [TariffKoeff] decimal(18,4),
  [TariffKoeff2] decimal(18,4), [SalaryTimeCodeID] int, [SalaryCodeID] int);
CREATE TABLE [PersonalOrderMemberExtention_BusinessTrip] ([ID] INTEGER PRIMARY KEY, [PersonalOrderMemberID] int,
  [DateFrom] datetime, [Days] int, [DailyAllowance] decimal(18,2), [RegionID] int, [CountryID] int);

-- Work schedule templates (O0100400) as a contract names its schedule (WorkRegimeID); the time accounting part owns and
-- extends these two tables.
CREATE TABLE [PersonalWorkRegimes] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [ParentID] int DEFAULT 0,
  [GroupFlag] int DEFAULT 0, [ParentCode] nvarchar(50), [OType] nvarchar(20), [Name] nvarchar(200));
CREATE TABLE [PersonalWorkRegimeRows] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [PersonalWorkRegimeGUID] uniqueidentifier,
  [DayNumber] int);
