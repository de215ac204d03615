-- Stand-in data (BCSqlServer): CRMUI's object headers, a project with a contact (linked to a sale) and its open task, and a task
-- type with two states.
INSERT INTO [ObjectsHeaders] ([OID], [OName], [TName]) VALUES ('O3000100', 'Kontaktai', 'CRMContacts'),
  ('O3000204', 'Projektai', 'CRMProjects'), ('O3000201', 'Kontaktų šaltiniai', 'CRMContactSources'),
  ('O3000203', 'Atmetimo priežastys', 'CRMRejectTypes'), ('O3000300', 'Kontaktų tipai', 'CRMContactTypes'),
  ('O3000400', 'Užduotys', 'CRMContactTasks'), ('O3000500', 'Užduočių tipų būsenos', 'CRMContactStatusTypes'),
  ('O3000200', 'CRM žinynai', NULL), ('O3000205', 'Standartinės būsenos', 'CRMStandardStatusTypes'), ('O3000206', 'Objektai', 'CRMObjects');
INSERT INTO [CRMProjects] ([ID], [Code], [Name], [AutoFillFirmData]) VALUES (1, '-P', 'Pardavimai', 1);
INSERT INTO [CRMContacts] ([ID], [ProjectID], [Number], [Date], [OType], [FirmID], [Information], [ManagerID], [Result]) VALUES
  (1, 1, '00000001', '2026-02-01 10:00:00', 'Contact', 3, 'Pasiūlymas klientui', 1, '');
INSERT INTO [CRMStandardStatusTypes] ([ID], [Code], [Name]) VALUES (1, 'Recorded', 'Užregistruota'), (2, 'Started', 'Pradėta'), (3, 'Completed', 'Atlikta');
INSERT INTO [CRMContactTypes] ([ID], [OType], [Code], [Name], [ProjectID]) VALUES (1, 'T', 'SKM', 'Skambutis', 1);
INSERT INTO [CRMContactStatusTypes] ([TaskTypeID], [Code], [Name], [StandardStatusTypeID]) VALUES (1, '1', 'Naujas', 1), (1, '2', 'Baigtas', 3);
INSERT INTO [CRMContactSources] ([ID], [Code], [Name]) VALUES (1, 'WEB', 'Internetas');
INSERT INTO [CRMRejectTypes] ([ID], [Code], [Name]) VALUES (1, 'KAINA', 'Per didelė kaina');
INSERT INTO [CRMContactTasks] ([ID], [GUID], [ContactID], [TaskTypeID], [Description], [PlanDate], [ManagerID], [TargetManagerID], [UserRead], [Date]) VALUES
  (1, 'A0000000-0000-0000-0000-000000000001', 1, 1, 'Paskambinti dėl pasiūlymo', '2026-02-05 10:00:00', 1, 1, '_sa_', '2026-02-01 10:00:00');
INSERT INTO [CRMContactTaskStatuses] ([TaskGUID], [StatusTypeID], [Date], [Description], [TargetManagerID]) VALUES
  ('A0000000-0000-0000-0000-000000000001', 1, '2026-02-01 10:00:00', 'Užregistruota', 1), ('A0000000-0000-0000-0000-000000000001', 2, NULL, '', 1);
INSERT INTO [CRMContactDocuments] ([ContactID], [DocumentID]) VALUES (1, 3);
-- The CRM references' fields (frmReference's grid): the contact sources, reject reasons, objects and projects (a project's contact
-- source, client and Word template are picked from their objects).
INSERT INTO [BC_ObjectStructure] ([OID], [Name], [Caption], [Visible], [SortOrder], [StandardFlag], [GroupFlag], [RelatedOID], [Length]) VALUES
  ('O3000201', 'Code', 'Kodas', 1, 1, 1, 1, NULL, 20), ('O3000201', 'Name', 'Pavadinimas', 1, 2, 1, 1, NULL, 200),
  ('O3000203', 'Code', 'Kodas', 1, 1, 1, 1, NULL, 20), ('O3000203', 'Name', 'Pavadinimas', 1, 2, 1, 1, NULL, 200),
  ('O3000206', 'Code', 'Kodas', 1, 1, 1, 1, NULL, 20), ('O3000206', 'Name', 'Pavadinimas', 1, 2, 1, 1, NULL, 200),
  ('O3000204', 'Code', 'Kodas', 1, 1, 1, 1, NULL, 20), ('O3000204', 'Name', 'Pavadinimas', 1, 2, 1, 1, NULL, 200),
  ('O3000204', 'AutoFillFirmData', 'Pildyti kontaktą kliento duomenimis', 1, 3, 1, 0, NULL, 0),
  ('O3000204', 'ContactSourceID', 'Kontakto šaltinis', 1, 4, 1, 0, 'O3000201', 0),
  ('O3000204', 'FirmID', 'Klientas', 1, 5, 1, 0, 'O0000100', 0),
  ('O3000204', 'DocumentTemplateID', 'Word šablonas', 1, 6, 1, 0, 'O0005000', 0);
