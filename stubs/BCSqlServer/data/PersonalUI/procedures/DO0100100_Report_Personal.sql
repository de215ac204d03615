-- Stand-in procedure (BCSqlServer): the employee card's printable data (the plain tags of the card template).
-- params: @UserID, @UserName
SELECT u.[PersonalNumber], u.[Name] AS [UsrName], u.[LastName], u.[UsrTitle], d.[Name] AS [Department],
  CASE u.[FamilyStatus] WHEN 1 THEN 'Nevedęs' WHEN 2 THEN 'Vedęs' WHEN 3 THEN 'Išsiskyręs' WHEN 4 THEN 'Našlys' ELSE 'Nežinoma' END AS [FamilyStatus],
  e.[Name] AS [EducationType], u.[GimimoData], u.[GimimoVieta], u.[UsrPersCode], CASE WHEN u.[Sex] = 1 THEN 'Moteris' ELSE 'Vyras' END AS [Sex],
  u.[SodraSerija], u.[SodraNumeris], u.[Telephone], u.[Email], u.[PermanentResidenceIndetification], m.[Name] AS [Municipality],
  u.[NamuAdresas], u.[PasoSerija], u.[PasoNum], u.[PasoisdData], u.[GaliojaIki] AS [PasasGaliojaDate], u.[KienoIsduotas],
  CASE WHEN u.[Sex] = 1 THEN n.[NameForWomens] ELSE n.[Name] END AS [Nationality], c.[Name] AS [Citizenship], cs.[Name] AS [CitizenshipCountry], u.[AddressInForeignState], u.[ServeInTheArmy],
  u.[UsabilityForMilitaryServe] AS [UsabilityForServe], u.[MilitaryRank] AS [Rank], u.[MilitaryPreparedness] AS [Preparedness],
  u.[MilitarySpeciality] AS [Speciality], u.[MilitaryCertificateNumber] AS [CertificateNumber], u.[MilitaryRegistration],
  u.[MilitaryDutyDateTo], u.[UsrAccDate], u.[UsrRelDate]
FROM [Users] u LEFT JOIN [PersonalDepartments] d ON d.[ID] = u.[DepartmentID]
  LEFT JOIN [PersonalEducationTypes] e ON e.[ID] = u.[EducationID] LEFT JOIN [PersonalNationalities] n ON n.[ID] = u.[NationalityID]
  LEFT JOIN [Countries] c ON c.[ID] = u.[CitizenshipID] LEFT JOIN [Countries] cs ON cs.[ID] = u.[CitizenshipStateID]
  LEFT JOIN [Municipalities] m ON m.[ID] = u.[MunicipalityID]
WHERE u.[ID] = @UserID;
