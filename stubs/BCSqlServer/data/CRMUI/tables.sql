-- Stand-in data (BCSqlServer): CRMUI's tables (projects, contacts, task types and their states, tasks with their states and supervisors,
-- the references, a contact's linked documents and repairs).
CREATE TABLE [CRMProjects] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] bit DEFAULT 0, [Code] nvarchar(20),
  [Name] nvarchar(200) COLLATE NOCASE, [AutoFillFirmData] bit DEFAULT 1, [ContactSourceID] int, [FirmID] int, [DocumentTemplateID] int);
CREATE TABLE [CRMContacts] ([ID] INTEGER PRIMARY KEY, [ProjectID] int, [Number] nvarchar(20), [Date] datetime, [OType] nvarchar(50),
  [ContactSourceID] int, [Rejected] bit DEFAULT 0, [RejectTypeID] int, [Result] nvarchar(500), [FirmID] int, [ClientAddress] nvarchar(300),
  [ClientAddressID] int, [ClientContactPerson] nvarchar(200), [ClientContactPersonID] int, [ContractID] int, [Information] ntext,
  [ManagerID] int, [Completed] bit DEFAULT 0, [Priority] int DEFAULT 2, [ModifiedByUserName] nvarchar(100), [ModifyDate] datetime);
CREATE TABLE [CRMContactTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] bit DEFAULT 0, [OType] nvarchar(20),
  [Code] nvarchar(20), [Name] nvarchar(200) COLLATE NOCASE, [ProjectID] int);
CREATE TABLE [CRMContactStatusTypes] ([ID] INTEGER PRIMARY KEY, [TaskTypeID] int, [ParentID] int DEFAULT 0, [GroupFlag] bit DEFAULT 0,
  [Code] nvarchar(20), [Name] nvarchar(100), [StandardStatusTypeID] int);
CREATE TABLE [CRMStandardStatusTypes] ([ID] INTEGER PRIMARY KEY, [Code] nvarchar(20), [Name] nvarchar(100));
CREATE TABLE [CRMContactTasks] ([ID] INTEGER PRIMARY KEY, [GUID] uniqueidentifier, [ContactID] int, [TaskTypeID] int, [Description] ntext,
  [PlanDate] datetime, [Priority] int DEFAULT 2, [ManagerID] int, [TargetManagerID] int, [Completed] bit DEFAULT 0, [UserRead] nvarchar(500),
  [LinkedTaskID] int, [Date] datetime, [CompleteDate] datetime, [ObjectID] int, [ObjectComment] nvarchar(500));
CREATE TABLE [CRMContactTaskStatuses] ([ID] INTEGER PRIMARY KEY, [TaskGUID] uniqueidentifier, [StatusTypeID] int, [Date] datetime,
  [Description] nvarchar(500), [TargetManagerID] int);
CREATE TABLE [CRMSupervisors] ([ID] INTEGER PRIMARY KEY, [CRMContactTaskGUID] uniqueidentifier, [ManagerID] int);
CREATE TABLE [CRMImages] ([ID] INTEGER PRIMARY KEY, [CRMContactID] int, [Name] nvarchar(260), [Description] nvarchar(500), [Content] image);
CREATE TABLE [CRMContactSources] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] bit DEFAULT 0, [Code] nvarchar(20), [Name] nvarchar(200) COLLATE NOCASE);
CREATE TABLE [CRMRejectTypes] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] bit DEFAULT 0, [Code] nvarchar(20), [Name] nvarchar(200) COLLATE NOCASE);
CREATE TABLE [CRMObjects] ([ID] INTEGER PRIMARY KEY, [ParentID] int DEFAULT 0, [GroupFlag] bit DEFAULT 0, [Code] nvarchar(20), [Name] nvarchar(200) COLLATE NOCASE);
-- A contact's links to trade documents (TradeUI's Documents) and repair orders (RepairUI's RepairOrders).
CREATE TABLE [CRMContactDocuments] ([ID] INTEGER PRIMARY KEY, [ContactID] int NOT NULL, [DocumentID] int, [RepairID] int);
-- A new contact is numbered on saving, in its project (ContactView reads the number back).
CREATE TRIGGER [CRMContacts_Numbered] AFTER INSERT ON [CRMContacts] WHEN NEW.[Number] IS NULL
BEGIN UPDATE [CRMContacts] SET [Number] = printf('%08d', (SELECT ifnull(max(CAST([Number] AS INTEGER)), 0) + 1
  FROM [CRMContacts] WHERE [ProjectID] = NEW.[ProjectID] AND [ID] <> NEW.[ID])) WHERE [ID] = NEW.[ID]; END;
-- A task is completed once its final state (the highest state code, as ContactTaskView orders them) is dated: Completed and
-- CompleteDate follow that state's date, as a state is dated or undated.
CREATE TRIGGER [CRMContactTaskStatuses_Added] AFTER INSERT ON [CRMContactTaskStatuses]
BEGIN UPDATE [CRMContactTasks] SET ([Completed], [CompleteDate]) = (SELECT ts.[Date] IS NOT NULL, ts.[Date] FROM [CRMContactTaskStatuses] ts
  LEFT JOIN [CRMContactStatusTypes] s ON s.[ID] = ts.[StatusTypeID] WHERE ts.[TaskGUID] = NEW.[TaskGUID] ORDER BY s.[Code] DESC LIMIT 1)
  WHERE [GUID] = NEW.[TaskGUID]; END;
CREATE TRIGGER [CRMContactTaskStatuses_Dated] AFTER UPDATE ON [CRMContactTaskStatuses]
BEGIN UPDATE [CRMContactTasks] SET ([Completed], [CompleteDate]) = (SELECT ts.[Date] IS NOT NULL, ts.[Date] FROM [CRMContactTaskStatuses] ts
  LEFT JOIN [CRMContactStatusTypes] s ON s.[ID] = ts.[StatusTypeID] WHERE ts.[TaskGUID] = NEW.[TaskGUID] ORDER BY s.[Code] DESC LIMIT 1)
  WHERE [GUID] = NEW.[TaskGUID]; END;
