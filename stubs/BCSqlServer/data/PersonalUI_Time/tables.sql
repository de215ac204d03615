-- Stand-in data (BCSqlServer): PersonalUI's tables for work-time accounting, time codes, work-time norms, the holiday
-- calendar, schedule templates and day regimes, work schedules and staff positions. Loads after
-- PersonalUI and extends its time codes, schedule templates and their rows.

-- Time codes (O0100800): each item names its base code (CodeByDefinition: FD worked, DN night, VD overtime, S holiday,
-- P rest day, DP work on rest days, PR breaks, KS harmful work, A/NS/L absences); the base codes are time indications.
ALTER TABLE [PersonalTimeCodes] ADD COLUMN [OType] nvarchar(20) DEFAULT 'T';
ALTER TABLE [PersonalTimeCodes] ADD COLUMN [ParentCode] nvarchar(50);
ALTER TABLE [PersonalTimeCodes] ADD COLUMN [ByHours] int DEFAULT 0;
ALTER TABLE [PersonalTimeCodes] ADD COLUMN [Article] nvarchar(200);
ALTER TABLE [PersonalTimeCodes] ADD COLUMN [SalaryCodeID] int;
ALTER TABLE [PersonalTimeCodes] ADD COLUMN [IsWorkTime] int DEFAULT 0;
ALTER TABLE [PersonalTimeCodes] ADD COLUMN [IsRemoteWorkTime] int DEFAULT 0;
ALTER TABLE [PersonalTimeCodes] ADD COLUMN [CodeByDefinition] nvarchar(10);
CREATE TABLE [PersonalTimeIndications] ([ID] INTEGER PRIMARY KEY, [Code] nvarchar(10), [Name] nvarchar(200), [IsAbsence] int DEFAULT 0);

-- Work-time norms (O0100900): variants (GroupFlag 1, one may be the main one) and their years with twelve month rows.
CREATE TABLE [PersonalWorkTimeNorms] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [ParentID] int DEFAULT 0,
  [GroupFlag] int DEFAULT 0, [OType] nvarchar(20), [ParentCode] nvarchar(50), [Name] nvarchar(200) COLLATE NOCASE,
  [MainGroupFlag] int DEFAULT 0, [NormYear] int);
CREATE TABLE [PersonalWorkTimeNormRows] ([ID] INTEGER PRIMARY KEY, [PersonalWorkTimeNormGUID] uniqueidentifier,
  [MonthNumber] int, [Days] int, [Hours] int);

-- Holiday calendar (O0100300): holidays, short pre-holiday days, extra rest days and moved days.
CREATE TABLE [PersonalHolidays] ([ID] INTEGER PRIMARY KEY, [DateD] datetime, [Name] nvarchar(200), [HolidayIndication] int DEFAULT 0,
  [ShortDayIndication] int DEFAULT 0, [ExternalHolidayIndication] int DEFAULT 0, [DateMoveTo] datetime);

-- Schedule templates (O0100400) and their day rows; day-regime variants (O0110200) and their breaks.
ALTER TABLE [PersonalWorkRegimes] ADD COLUMN [Comment] nvarchar(500);
ALTER TABLE [PersonalWorkRegimes] ADD COLUMN [DefaultFlag] int DEFAULT 0;
ALTER TABLE [PersonalWorkRegimes] ADD COLUMN [ShortenWorkTime] int DEFAULT 0;
ALTER TABLE [PersonalWorkRegimes] ADD COLUMN [WorkRegimeNumber] nvarchar(20);
ALTER TABLE [PersonalWorkRegimes] ADD COLUMN [WorkTimeMode] int;
ALTER TABLE [PersonalWorkRegimes] ADD COLUMN [ByWeekDays] int DEFAULT 1;
ALTER TABLE [PersonalWorkRegimes] ADD COLUMN [PersonalWorkTimeNormID] int;
ALTER TABLE [PersonalWorkRegimeRows] ADD COLUMN [DHours] int DEFAULT 0;
ALTER TABLE [PersonalWorkRegimeRows] ADD COLUMN [DMinutes] int DEFAULT 0;
ALTER TABLE [PersonalWorkRegimeRows] ADD COLUMN [NHours] int DEFAULT 0;
ALTER TABLE [PersonalWorkRegimeRows] ADD COLUMN [NMinutes] int DEFAULT 0;
ALTER TABLE [PersonalWorkRegimeRows] ADD COLUMN [PersonalScheduleRowTypeID] int;
CREATE TABLE [PersonalScheduleRowTypes] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [OType] nvarchar(20),
  [Name] nvarchar(200) COLLATE NOCASE, [Code] nvarchar(20), [WorkBegin_Hours] int, [WorkBegin_Minutes] int, [WorkEnd_Hours] int,
  [WorkEnd_Minutes] int, [JobTime_DayHours] int DEFAULT 0, [JobTime_DayMinutes] int DEFAULT 0, [JobTime_NightHours] int DEFAULT 0,
  [JobTime_NightMinutes] int DEFAULT 0, [BreakTime_Hours] int DEFAULT 0, [BreakTime_Minutes] int DEFAULT 0, [RestTime_Hours] int DEFAULT 0,
  [RestTime_Minutes] int DEFAULT 0);
CREATE TABLE [PersonalScheduleRowTypeBreaks] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [PersonalScheduleRowTypeGUID] uniqueidentifier,
  [BreakBegin_Hours] int, [BreakBegin_Minutes] int, [BreakEnd_Hours] int, [BreakEnd_Minutes] int, [WorkTimeIndication] int DEFAULT 0);

-- Work-time accounting sheets (O0100200) of a department and month (DateD = the month's last day): members (one per salary
-- norm), their day rows (time code, hours; FOIDR names the document that set the row), rows replaced by documents, job time.
CREATE TABLE [PersonalTimeTables] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [OType] nvarchar(20), [GroupFlag] int DEFAULT 0,
  [LockGUID] uniqueidentifier, [DateD] datetime, [DepartmentID] int);
CREATE TABLE [PersonalTimeTableMembers] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier NOT NULL UNIQUE, [TimeTableGUID] uniqueidentifier,
  [SalaryPersonalNormID] int, [UserID] int, [MonthWorkHours] int, [MonthWorkMinutes] int, [MonthWorkDays] int);
CREATE TABLE [PersonalTimeTableRows] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [TimeTableMemberGUID] uniqueidentifier,
  [DateD] datetime, [WRDayNumber] int, [PersonalTimeCodeID] int, [Hours] int DEFAULT 0, [Minutes] int DEFAULT 0, [FOIDR] nvarchar(20));
CREATE TABLE [PersonalTimeTableRowsHistory] ([ID] INTEGER PRIMARY KEY, [TimeTableMemberGUID] uniqueidentifier, [DateD] datetime,
  [WRDayNumber] int, [PersonalTimeCodeID] int, [Hours] int, [Minutes] int, [RowFOIDR] nvarchar(20), [FOIDR] nvarchar(20));
CREATE TABLE [PersonalTimeTableJobTime] ([ID] INTEGER PRIMARY KEY, [TimeTableMemberGUID] uniqueidentifier, [DateD] datetime,
  [Hours] int, [Minutes] int);

-- Work schedules (O0110100) of a department and month, their members and day rows.
CREATE TABLE [PersonalSchedules] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [OType] nvarchar(20), [DateD] datetime,
  [DepartmentID] int);
CREATE TABLE [PersonalScheduleMembers] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier NOT NULL UNIQUE,
  [PersonalScheduleGUID] uniqueidentifier, [UserID] int, [TitleID] int, [PersonalWorkRegimeID] int, [DateFrom] datetime,
  [DateTo] datetime, [PersonalContractID] int);
CREATE TABLE [PersonalScheduleRows] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [PersonalScheduleMemberGUID] uniqueidentifier,
  [DateD] datetime, [TemplateDayNumber] int, [RowTypeCode] nvarchar(20), [DayHours] int DEFAULT 0, [NightHours] int DEFAULT 0,
  [DayMinutes] int DEFAULT 0, [NightMinutes] int DEFAULT 0, [JobTimeInMinutes] int DEFAULT 0, [PersonalScheduleRowTypeID] int,
  [PersonalTimeCodeID] int);

-- Staff positions (O0101900): groups, departments and positions. A subordination change copies the moved branch (same
-- OriginalID) under the new parent; the parent history closes the old copies (DateTo) and opens the new ones (DateFrom).
CREATE TABLE [PersonalStaff] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [ParentID] int DEFAULT 0, [GroupFlag] int DEFAULT 0,
  [OType] nvarchar(20), [ParentCode] nvarchar(50), [Name] nvarchar(200) COLLATE NOCASE, [PersonalTitleID] int,
  [SalaryValue] decimal(18,2), [DepartmentID] int, [DateFrom] datetime, [DateTo] datetime, [OriginalID] int);
CREATE TABLE [PersonalStaffParentHistory] ([ID] INTEGER PRIMARY KEY, [PersonalStaffGUID] uniqueidentifier, [DateFrom] datetime,
  [DateTo] datetime, [OldPersonalStaffID] int, [OldParentID] int);
-- A new item is its own original (the server sets OriginalID = ID on insert).
CREATE TRIGGER [PersonalStaff_OriginalID] AFTER INSERT ON [PersonalStaff] WHEN NEW.[OriginalID] IS NULL
BEGIN UPDATE [PersonalStaff] SET [OriginalID] = NEW.[ID] WHERE [ID] = NEW.[ID]; END;
-- Employees assigned to positions (O0102000) and pretenders to a position (O0102100).
CREATE TABLE [PersonalStaffUsers] ([ID] INTEGER PRIMARY KEY, [UserID] int, [PersonalStaffOriginalID] int, [DateFrom] datetime,
  [DateTo] datetime, [PersonalContractID] int);
CREATE TABLE [PersonalStaffPretenders] ([ID] INTEGER PRIMARY KEY, [PersonalStaffOriginalID] int, [ParentID] int DEFAULT 0,
  [GroupFlag] int DEFAULT 0, [ParentCode] nvarchar(50), [FirstName] nvarchar(50), [LastName] nvarchar(50), [BirthDate] datetime,
  [Address] nvarchar(200), [Email] nvarchar(100), [Telephone] nvarchar(50), [Education] nvarchar(200), [LastWorkPlace] nvarchar(200),
  [CVText] ntext, [CreationDate] datetime DEFAULT CURRENT_TIMESTAMP, [UserID] int);

-- Calendar days 2015-2035: procedures that cut periods to a month take the dates from here (datetime-typed for the client).
CREATE TABLE [PersonalCalendarDays] ([DateD] datetime NOT NULL PRIMARY KEY);
