''' <summary>
''' Collects the module's shared string constants: object codes, security identifiers, setting keys,
''' separator characters, hot-key codes and icon keys, plus a four-flag permission structure. None
''' of it runs on its own. DLLHeader reads the object codes, security identifiers and icon keys as
''' registration keys for layouts, catalogues, UI classes and icons, so changing a value here
''' changes the key under which that item is registered. Its Public members are reachable by name
''' from anywhere in this assembly but not from outside it.
''' </summary>
Friend Module Catalogue
  '
  '   K A T A L O G
  '
  Public Const conMyDllName As String = "PersonalCertificatesUI"
  ''' <summary>
  ''' Single-character separator for composing keys from parts; changing it changes every key built
  ''' with it.
  ''' </summary>
  Public Const conDelimiter As String = "_"

  '##############################
  '#  SECURITY LITERALS...
  Public Const conSEC_ID_CPersonalCertificate As String = "CPersonalCertificate"
  ''' <summary>
  ''' Carries one Boolean per data operation (select, delete, update, insert), so a permission check
  ''' can pass all four as one value; a variable of this structure starts with all four False until
  ''' they are set.
  ''' </summary>
  Structure typeSecurity
    Dim IsSelect As Boolean
    Dim IsDelete As Boolean
    Dim IsUpdate As Boolean
    Dim IsInsert As Boolean
  End Structure
  '##############################

  'Default icon name for information about how many items there are in catalog
  Public Const conIconMore As String = "more"
  '
  'BCAWEB katalogo vaizdavimo būdų konstantos
  '
  Public Const SettingKey_ViewMode As String = "ViewSetup"
  ''' <summary>
  ''' These setting keys are matched by their text, not by the constant name, so renaming a constant
  ''' is harmless but editing its string is not.
  ''' </summary>
  Public Const SettingKey_DismissedDateTo As String = "DismissedDateTo"
  Public Const SettingKey_DismissedDateFrom As String = "DismissedDateFrom"
  Public Const SettingKey_TimeTableFilling As String = "TimeTableFilling"

  ''' <summary>
  ''' Punctuation characters named once so joining and splitting code refers to them by name instead
  ''' of repeating literals.
  ''' </summary>
  Public Const conPoint As String = "."
  Public Const conComma As String = ","
  Public Const conAsterisk As String = "*"
  Public Const conSemicolon As String = ";"
  Public Const conSharp As String = "#"
  Public Const conQuestionMark As String = "?"
  Public Const conSpace As String = " "

  '
  'Methods
  '
  Public Const conShowHelp As String = "ShowHelp"
  ''' <summary>
  ''' Method names kept as strings are matched by text, so the compiler cannot check them; keep them
  ''' identical to the names they refer to.
  ''' </summary>
  Public Const conGetObjectForm As String = "GetObjectForm"

  '
  'Hot Keys
  '
  Public Const conCTRL_F As String = "70S2"
  ''' <summary>
  ''' Same string format as conCTRL_F above; new hot keys must follow that exact format, since the
  ''' text is compared as given.
  ''' </summary>
  Public Const conCTRL_P As String = "82S2"
  Public Const conF5 As String = "116S0"

  'OTHER
  Public Const conExtPropertiesByOID As String = "ExtPropertiesByOID"

  'OBJECTS
  Public Const conObj_PersonalSQualificationCertificate As String = "O0600200"
  ''' <summary>
  ''' With the qualification code above, these are the four certificate codes DLLHeader maps to UI
  ''' class names without putting them in any catalogue.
  ''' </summary>
  Public Const conObj_PersonalSMedicalCertificates As String = "O0600100"
  Public Const conObj_PersonalSWorkSafetyBooks As String = "O0600300"
  Public Const conObj_PersonalSTrainings As String = "O0600400"
  Public Const conObj_Firms As String = "O0000100"
  Public Const conObj_Goods As String = "O0000200"
  Public Const conObj_Banks As String = "O0000300"
  Public Const conObj_Accounts As String = "O0000500"
  Public Const conObj_GoodMeasures As String = "O0000400"
  Public Const conObj_GoodPrices As String = "O0000600"
  Public Const conObj_GoodMinAmount As String = "O0000700"
  Public Const conObj_GoodBRTemplates As String = "O0000800"
  Public Const conObj_Components As String = "O0000900"
  Public Const conObj_FirmParameters As String = "O0002300"
  Public Const conObj_FirmAdresses As String = "O0002000"
  Public Const conObj_FirmContacts As String = "O0002100"
  Public Const conObj_FirmServers As String = "O0002400"
  Public Const conObj_Currency As String = "O0002200"
  Public Const conObj_FirmActivities As String = "O0002500"

  Public Const conObj_Users As String = "O0001400"
  Public Const conObj_SecUsers As String = "O0001500"
  Public Const conObj_Personal As String = "O0100100"
  Public Const conObj_Person As String = "O0001402"

  ''' <summary>
  ''' Main code of this module: DLLHeader uses it as the certificates catalogue id, that catalogue's
  ''' object, the UI object key, an icon key and the suffix of the reports lock id.
  ''' </summary>
  Public Const conObj_PersonalCertificate As String = "O0601000"

  ''' <summary>
  ''' Added by DLLHeader as the object of the reference catalogue, whose own id is
  ''' conObj_PersonalSReference.
  ''' </summary>
  Public Const conObj_Reference As String = "O0001600"
  Public Const conObj_BRDestinations As String = "O0001601"
  Public Const conObj_DocumentTypes As String = "O0001602"
  Public Const conObj_Departments As String = "O0001604"
  Public Const conObj_Locations As String = "O0001605"
  Public Const conObj_Measures As String = "O0001606"
  Public Const conObj_DocumentAddresseeTypes As String = "O0001607"
  Public Const conObj_DiscountTypes As String = "O0001610"
  Public Const conObj_DocumentBRTemplateTypes As String = "O0001612"
  Public Const conObj_GoodBRTemplateTypes As String = "O0001613"
  Public Const conObj_ParameterTypes As String = "O0001614"
  Public Const conObj_BRDestinations2 As String = "O0001615"
  Public Const conObj_Documents As String = "O1000100"
  Public Const conObj_DocumentGroups As String = "O1000200"
  Public Const conObj_DocumentGroupProperties As String = "O1000400"
  Public Const conObj_DocumentProperties As String = "O1000500"
  Public Const conObj_Discounts As String = "O1000600"

  Public Const conObj_OperGroup As String = "O0201400"
  Public Const conObj_BROper As String = "O0201500"
  Public Const conObj_Templates As String = "O0201600"

  ''' <summary>
  ''' Serves as both the id and the object of the reports catalogue; its lock id is
  ''' conSEC_ID_BCReportlLock followed by conObj_PersonalCertificate, giving
  ''' "CBCReportLockO0601000".
  ''' </summary>
  Public Const conObj_BCReports As String = "O0001900"
  '
  'Sec. identifiers
  '
  Public Const conSEC_ID_BCReportlLock As String = "CBCReportLock"

  'CRM
  Public Const conObj_CRMProjects As String = "O3000204"

  'TEXT DOCUMENT 
  Public Const conObj_TextDocument As String = "O0005000"

  ' TITLE
  Public Const conObj_PersonalTitles = "O0001623"

  'VAT TARIFF
  Public Const conObj_VatTariffs As String = "O0001629"

  'REGIONS
  Public Const conObj_Regions As String = "O0001619"

  'USER ADDRESSES
  Public Const conObj_UserAddresses As String = "O0002600"

  'MUNICIPALITIES
  Public Const conObj_Municipalities As String = "O0001617"

  'EDUCATIONS
  Public Const conObj_Educations As String = "O0001627"

  '#####################
  '#   P E R S O N A L
  '#####################
  Public Const conObj_PersonalSReference As String = "O0601600"
  ''' <summary>
  ''' Entries of the personal reference group, kept next to its group code
  ''' conObj_PersonalSReference.
  ''' </summary>
  Public Const conObj_PersonalSDetrimentalFactors = "O0601601"
  Public Const conObj_PersonalSCertificateTypes = "O0601602"
  Public Const conObj_PersonalSQualifications = "O0601603"
  Public Const conObj_PersonalSQTrainingDocumentTypes = "O0601604"
  Public Const conObj_PersonalSQTrainingMethods = "O0601605"

  '#####################
  '#    M E S S A G E
  '#####################
  Public Const conMESSAGE_FAILED As String = "Įrašą panaikino kitas vartotojas!"

  '#########################################################################################################
  '##########################################   SECURITY CODE   ############################################
  'Lock for PERSONAL ENTERPRISE REFERENCE objects
  Public Const conSEC_ID_PersonalSReference As String = "CPersonalSReference"
  Public Const conSEC_ID_CMedicalCertificate As String = "CMedicalCertificate"
  Public Const conSEC_ID_CQualificationCertificate As String = "CQualificationCertificate"
  Public Const conSEC_ID_CTraining As String = "CTraining"
  Public Const conSEC_ID_CSafetyCertificate As String = "CSafetyCertificate"
  ''' <summary>
  ''' Guards the personal certificates catalogue in DLLHeader, while conSEC_ID_PersonalSReference
  ''' above guards the reference catalogue.
  ''' </summary>
  Public Const conSEC_ID_CertificateManagement As String = "CCertificateManagement"
  Public Const conSEC_ID_Person As String = "CPerson"
  Public Const conSEC_ID_Firms As String = "CFirms"

  '############################################################################################################################
  '##########################################   ICO (ICONS)   ###############################################################
  'objects icons
  Public Const conIco_UserRelieved As String = "UserRelieved"
  ''' <summary>
  ''' DLLHeader registers 16- and 32-pixel images under this key and under conIco_UserRelieved.
  ''' </summary>
  Public Const conIco_Certificate As String = "ValidCertificate"
  Public Const conIco_ExpiredCertificate As String = "ExpiredCertificate"
End Module
