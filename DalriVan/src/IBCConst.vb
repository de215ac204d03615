''' <summary>
''' Holds the shared string constants the application uses as names: field names, icon keys,
''' settings section and key names, two separators, object identifiers of the form "O" plus digits,
''' security right identifiers and two event names. Every member is Public Const, so it is
''' implicitly Shared, is read as IBCConst.conFieldID without an instance, and has its value copied
''' into each caller at compile time; a changed value reaches another assembly only after that
''' assembly is rebuilt. Nothing here enforces unique values, and several names share one value, so
''' a lookup by value cannot tell such names apart. Any stored data or comparison keyed by one of
''' these strings depends on its exact characters, so changing a value affects more than this file.
''' </summary>
Public Class IBCConst
    ''' <summary>
    ''' Field names as plain strings. From here down to conFieldComment, each value is exactly the
    ''' constant name with the "conField" prefix removed, so the name tells the literal column text.
    ''' </summary>
    Public Const conFieldAddress As String = "Address"
    Public Const conFieldAutoNumber As String = "AutoNumber"

    Public Const conFieldCode As String = "Code"
    ''' <summary>
    ''' FOID and FOIDR, like OID and OIDR below, are separate fixed strings. Nothing here derives
    ''' the R-suffixed name from the plain one, so each must be referenced by its own constant.
    ''' </summary>
    Public Const conFieldFOID As String = "FOID"
    Public Const conFieldFOIDR As String = "FOIDR"

    Public Const conFieldID As String = "ID"
    Public Const conFieldGUID As String = "GUID"
    Public Const conFieldGroupFlag As String = "GroupFlag"
    Public Const conFieldName As String = "Name"
    Public Const conFieldOID As String = "OID"
    Public Const conFieldOIDR As String = "OIDR"
    Public Const conFieldOType As String = "OType"
    Public Const conFieldOwnCode As String = "OwnCode"
    ''' <summary>
    ''' ParentID and ParentCode are distinct strings. Code that switches between identifying a
    ''' parent by ID and by code must also switch the field name.
    ''' </summary>
    Public Const conFieldParentID As String = "ParentID"
    Public Const conFieldParentCode As String = "ParentCode"
    Public Const conFieldCurrencyRate As String = "CurrencyRate"

    ''' <summary>
    ''' Preview0 and Preview differ only by the trailing digit. Both must be kept if either is used,
    ''' since neither is built from the other.
    ''' </summary>
    Public Const conFieldPreview0 As String = "Preview0"
    Public Const conFieldPreview As String = "Preview"
    Public Const conFieldShowString As String = "ShowString"
    Public Const conFieldSeparatorLine As String = "SeparatorLine"

    Public Const conFieldNumber As String = "Number"
    Public Const conFieldSettings As String = "Settings"
    Public Const conFieldSumA As String = "SumA"

    Public Const conFieldDate As String = "Date"
    Public Const conFieldDateD As String = "DateD"
    Public Const conFieldValidFrom As String = "ValidFrom"
    Public Const conFieldValidTo As String = "ValidTo"
    Public Const conFieldDateFrom As String = "DateFrom"
    Public Const conFieldDateTo As String = "DateTo"

    ''' <summary>
    ''' CreationDate and CreateDate are two different strings, not aliases. Whichever one a data
    ''' source uses, the other will not match it.
    ''' </summary>
    Public Const conFieldCreationDate As String = "CreationDate"
    Public Const conFieldCreateDate As String = "CreateDate"
    Public Const conFieldUpdateDate As String = "UpdateDate"
    Public Const conFieldCreatedByUser As String = "CreatedByUser"
    ''' <summary>
    ''' Each user field has a plain form and an OIDR-suffixed form, for both the creating and the
    ''' updating user. All four are separate literal names.
    ''' </summary>
    Public Const conFieldCreatedByUserOIDR As String = "CreatedByUserOIDR"
    Public Const conFieldUpdatedByUser As String = "UpdatedByUser"
    Public Const conFieldUpdatedByUserOIDR As String = "UpdatedByUserOIDR"

    Public Const conFieldDescription As String = "Description"
    Public Const conFieldNote As String = "Note"
    Public Const conFieldActive As String = "Active"
    Public Const conFieldComment As String = "Comment"

    ''' <summary>
    ''' Icon keys. The three standard ones start with a lowercase "std" and "More" does not, so any
    ''' case-sensitive key lookup needs these exact spellings.
    ''' </summary>
    Public Const conIcon_Std As String = "stdIcon"
    Public Const conIcon_StdClose As String = "stdClose"
    Public Const conIcon_StdOpen As String = "stdOpen"
    Public Const conIcon_More As String = "More"

    Public Const conSettings_Section_UserInterface As String = "UserInterface"
    ''' <summary>
    ''' The value is only a prefix, and the full key comes from appending an object identifier. For
    ''' example, "LV_Col_Width_" &amp; conObj_Firms gives "LV_Col_Width_O0000100", so each object
    ''' identifier yields a different key.
    ''' </summary>
    Public Const conSettings_Key_BCListViewColumnsWidth As String = "LV_Col_Width_" '+ oid
    ''' <summary>
    ''' Section name only. Keys stored under it, such as conSettings_Key_SideViewBehavior, are
    ''' separate constants that must be paired with it by the caller.
    ''' </summary>
    Public Const conSettings_Section_Periods As String = "Periods"
    Public Const conSettings_Key_SideViewBehavior As String = "SideViewBehavior"

    'EMail 
    Public Const conSettings_EMail As String = "EMailSettings"
    ''' <summary>
    ''' Key names for the e-mail settings group named by conSettings_EMail. Each value begins with
    ''' "EMail", which keeps these keys textually distinct from the unprefixed keys of the Update
    ''' group below.
    ''' </summary>
    Public Const conSettings_EMail_ServerNameKey As String = "EMailServerNameKey"
    Public Const conSettings_EMail_ServerPortKey As String = "EMailServerPortKey"
    Public Const conSettings_EMail_AuthenticationKey As String = "EMailAuthenticationKey"
    Public Const conSettings_EMail_AuthenticationEnableSSLKey As String = "EMailuthenticationEnableSSLKey"
    Public Const conSettings_EMail_SenderEMailKey As String = "EMailSenderEMailKey"
    Public Const conSettings_EMail_SenderNameKey As String = "EMailSenderNameKey"
    Public Const conSettings_EMail_SenderPasswordKey As String = "EMailSenderPasswordKey"
    Public Const conSettings_EMail_SubjectKey As String = "EMailSubjectKey"
    Public Const conSettings_EMail_BodyKey As String = "EMailBodyKey"
    Public Const conSettings_EMail_AttachmentTemplateKey As String = "EMailAttachmentTemplateKey"
    Public Const conSettings_EMail_SendAttachmentAsPDFKey As String = "EMailSendAttachmentAsPDFKe"

    ''' <summary>
    ''' A group name, not a key. Its value ends in "Settings" like conSettings_EMail rather than in
    ''' "Key".
    ''' </summary>
    Public Const conSettings_EMail_AntiSPAMSettings As String = "EMailAntiSPAMSettings"
    'Actions Center
    Public Const conSettings_ActionCenter As String = "ActionSettings"


    Public Const conSettings_Application As String = "Application "
    ''' <summary>
    ''' Keys for the application group. Both values begin with "App", while the group value itself
    ''' does not.
    ''' </summary>
    Public Const conSettings_Application_Title As String = "AppTitle"
    Public Const conSettings_Application_LayoutWidth As String = "AppLayoutWidth"
    ''' <summary>
    ''' The Update keys that follow are short, generic words with no group prefix, for example
    ''' "Mode" and "PathType". They are told apart from same-named keys elsewhere only by the
    ''' section they are used with.
    ''' </summary>
    Public Const conSettings_Update As String = "Update"
    ''' <summary>
    ''' IsNewVersionExist and AvailableVersion are separate keys. Reading one does not supply the
    ''' other.
    ''' </summary>
    Public Const conSettings_Update_IsNewVersionExist As String = "IsNewVersionExist"
    Public Const conSettings_Update_NewUpdatePath As String = "NewUpdatePath"
    Public Const conSettings_Update_CheckUpdate As String = "CheckUpdate"
    Public Const conSettings_Update_UpdatePath As String = "UpdatePath"
    Public Const conSettings_Update_PathType As String = "PathType"
    Public Const conSettings_Update_Mode As String = "Mode"
    Public Const conSettings_Update_AvailableVersion As String = "AvailableVersion"
    ''' <summary>
    ''' Contract section name. Its one key, conSettings_Contract_IsShowMessageForContractSumOver, is
    ''' declared a line later.
    ''' </summary>
    Public Const conSettings_Contract As String = "Contract"

    Public Const conSettings_Contract_IsShowMessageForContractSumOver As String = "IsShowMessageForContractSumOver"
    ''' <summary>
    ''' Bookkeeping section name, with no key constants declared alongside it.
    ''' </summary>
    Public Const conSettings_Bookkeeping As String = "Bookkeeping"

    ''' <summary>
    ''' Single-character separators. Text joined with one of them splits back correctly only if none
    ''' of the joined parts contains that same character.
    ''' </summary>
    Public Const conSeparator_Sharp As String = "#"
    Public Const conSeparator As String = "|"
    '================================================================
    Public Const conDocumentExportTemplatesGroupOIDR As String = "DocumentExportTemplatesGroupOIDR"
    ''' <summary>
    ''' The document export names are full descriptive strings equal to the constant name minus
    ''' "con". They look like field names but are not prefixed with conField.
    ''' </summary>
    Public Const conDocumentExportTemplateOIDR As String = "DocumentExportTemplateOIDR"
    Public Const conDocumentExportGroupOIDR As String = "DocumentExportGroupOIDR"

#Region "Core Const"

    ''' <summary>
    ''' Most object identifiers are "O" followed by seven digits. Declaration order does not follow
    ''' value order: conObj_GoodMeasures, "O0000400", comes after conObj_Accounts, "O0000500".
    ''' Nothing should rely on member order matching numeric order.
    ''' </summary>
    Public Const conObj_Firms As String = "O0000100"
    Public Const conObj_Goods As String = "O0000200"
    Public Const conObj_Banks As String = "O0000300"
    Public Const conObj_Accounts As String = "O0000500"
    Public Const conObj_GoodMeasures As String = "O0000400"
    Public Const conObj_GoodPrices As String = "O0000600"
    Public Const conObj_GoodMinAmount As String = "O0000700"
    Public Const conObj_GoodBRTemplates As String = "O0000800"
    Public Const conObj_Components As String = "O0000900"
    Public Const conObj_GoodPacks As String = "O0001000"
    ''' <summary>
    ''' The SQL runner identifier is an ordinary object identifier like the data lists around it, so
    ''' rights or settings keyed by object identifier apply to it the same way.
    ''' </summary>
    Public Const conObj_SQLRunner As String = "O0001300"
    'Users
    Public Const conObj_Users As String = "O0001400"
    ''' <summary>
    ''' "O0001401" and "O0001402" share their first six characters with conObj_Users, "O0001400",
    ''' and differ only in the last two digits. The reference items below follow the same pattern
    ''' under conObj_Reference, "O0001600".
    ''' </summary>
    Public Const conObj_UPersonal As String = "O0001401"
    Public Const conObj_Person As String = "O0001402"

    Public Const conObj_SecUsers As String = "O0001500"

    'Reference
    Public Const conObj_Reference As String = "O0001600"
    Public Const conObj_BRDestinations As String = "O0001601"
    Public Const conObj_DocumentTypes As String = "O0001602"
    Public Const conObj_Departments As String = "O0001604"
    Public Const conObj_Locations As String = "O0001605"
    Public Const conObj_Measures As String = "O0001606"
    Public Const conObj_DocumentAddresseeTypes As String = "O0001607"
    Public Const conObj_DiscountTypes As String = "O0001610"
    Public Const conObj_GoodPriceTypes As String = "O0001611"
    Public Const conObj_DocumentBRTemplateTypes As String = "O0001612"
    Public Const conObj_GoodBRTemplateTypes As String = "O0001613"
    Public Const conObj_ParameterTypes As String = "O0001614"
    ''' <summary>
    ''' A separate identifier, "O0001615", not a variant of conObj_BRDestinations, which is
    ''' "O0001601". Each needs its own handling.
    ''' </summary>
    Public Const conObj_BRDestinations2 As String = "O0001615"
    Public Const conObj_Municipalities As String = "O0001617"
    Public Const conObj_Countries As String = "O0001618"
    Public Const conObj_Regions As String = "O0001619"
    Public Const conObj_FirmTypes As String = "O0001620"
    ''' <summary>
    ''' FirmAddressTypes, "O0001622", is declared before Industries, "O0001621". Here too the order
    ''' of lines says nothing about the values.
    ''' </summary>
    Public Const conObj_FirmAddressTypes As String = "O0001622"
    Public Const conObj_Industries As String = "O0001621"
    Public Const conObj_PersonalTitles As String = "O0001623"
    Public Const conObj_Nationality As String = "O0001624"
    Public Const conObj_InvalidityTypes As String = "O0001625"
    Public Const conObj_IllnessTypes As String = "O0001626"
    Public Const conObj_Educations As String = "O0001627"
    Public Const conObj_VatTariffs As String = "O0001629"
    Public Const conObj_RenterRuatisInvoiceSettingTypes As String = "O0001630"
    Public Const conObj_Elderships As String = "O0001631"
    Public Const conObj_GoodPackCategories As String = "O0001632"
    Public Const conObj_GoodPackTypes As String = "O0001633"
    Public Const conObj_FamilyStatus As String = "O0001634"
    Public Const conObj_PersonalContractTypes As String = "O0001635"
    Public Const conObj_PersonalContractWorkTime As String = "O0001636"
    Public Const conObj_ProfessionGroups As String = "O0001637"
    Public Const conObj_PersonalTitleDocumentTypes As String = "O0001638"


    'Administration 
    Public Const conObj_Administration As String = "O0001800"
    Public Const conObj_conGoodsSettigs As String = "O00018021"
    Public Const conObj_conTradeSettigs As String = "O00018031"

    'BCReports
    Public Const conObj_BCReports As String = "O0001900"
    ''' <summary>
    ''' Same value as conobj_FirmAddress in the Renter region. Both names resolve to one identifier,
    ''' and editing only one of them would make the two strings unequal.
    ''' </summary>
    Public Const conObj_FirmAdresses As String = "O0002000"
    Public Const conObj_FirmContacts As String = "O0002100"
    ''' <summary>
    ''' The currency object identifier, "O0002200", is distinct from the conSEC_ID_Currency right,
    ''' "CCurrency". Object and permission are keyed by different strings.
    ''' </summary>
    Public Const conObj_Currency As String = "O0002200"
    Public Const conObj_FirmParameters As String = "O0002300"
    Public Const conObj_FirmServers As String = "O0002400"
    Public Const conObj_FirmActivities As String = "O0002500"
    ''' <summary>User's addresses </summary>
    Public Const conObj_UserAddresses As String = "O0002600"
    ''' <summary>E-Mail Center </summary>
    Public Const conObj_EmailCenter As String = "O0002700"
    ''' <summary> User Action Center [ Project ]</summary>
    Public Const conObj_UserActionCenter As String = "O0002800"

#End Region

#Region "Personal Const"
    ''' <summary>
    ''' Personal identifiers begin with "O01". conObj_Schedules and conObj_ScheduleRowTypes use
    ''' "O0110", so they are numerically greater than every "O0100"–"O0102" value even though they
    ''' are declared among them.
    ''' </summary>
    Public Const conObj_Personal As String = "O0100100"
    Public Const conObj_PersonalTimeTables As String = "O0100200"

    ''' <summary>
    ''' Schedule identifiers start a separate "O0110" block. conObj_ScheduleTemplates, on the other
    ''' hand, stays in the "O0100" block.
    ''' </summary>
    Public Const conObj_Schedules As String = "O0110100"
    Public Const conObj_ScheduleRowTypes As String = "O0110200"

    Public Const conObj_PersonalHolidays As String = "O0100300"
    Public Const conObj_ScheduleTemplates As String = "O0100400"

    Public Const conObj_PersonalOrderTypes As String = "O0100600"
    Public Const conObj_PersonalOrders As String = "O0100700"

    Public Const conObj_PersonalTimeCodes As String = "O0100800"
    Public Const conObj_PersonalWorkTimeNorms As String = "O0100900"

    Public Const conObj_PersonalFamily As String = "O0101000"
    Public Const conObj_PersonalEducation As String = "O0101100"

    Public Const conObj_PersonalContracts As String = "O0101200"
    Public Const conObj_PersonalMilitaryDuty As String = "O0101300"

    Public Const conObj_PersonalInvalidity As String = "O0101400"
    Public Const conObj_PersonalIllness As String = "O0101500"
    Public Const conObj_PersonalInsurance As String = "O0101600"

    Public Const conObj_PersonalNotMainWorkPlace As String = "O0101700"
    Public Const conObj_SocialFundUsers As String = "O0101800"
    Public Const conObj_PersonalStaff As String = "O0101900"
    Public Const conObj_PersonalStaffUsers As String = "O0102000"
    Public Const conObj_PersonalStaffPretenders As String = "O0102100"


#End Region

#Region "Security Const"

    ''' <summary>
    ''' Security right identifiers are free text rather than O-numbers. "CPersonal" here and
    ''' "CPerson" in the GD00 region differ by two letters only, so they are easy to confuse.
    ''' </summary>
    Public Const conSEC_ID_Personal As String = "CPersonal"
    Public Const conSEC_ID_Person_CH As String = "CPerson_CH"
    Public Const conSEC_ID_Personal_Catalogue_TextDocumentTemplates As String = "CPersonal_Catalogue_TextDocumentTemplates"

#End Region

#Region "BCReports"


    ''' <summary>
    ''' The only identifier in this region, "O0003000". It stands apart from the BCReports section
    ''' identifier "O0001900" declared in the core region.
    ''' </summary>
    Public Const conObj_BCReport_3 As String = "O0003000"

#End Region

#Region "BookLayout 0002 Const"

#Region "Security"

    ''' <summary>
    ''' Same value as conSEC_ID_BCReportlLock in the GD00 region. A right checked through either
    ''' name is one and the same right.
    ''' </summary>
    Public Const conSEC_ID_BCReportLock As String = "CBCReportLock"
    ''' <summary>
    ''' A separate right from conSEC_ID_BCReportLock. The two strings differ only by the "3" in the
    ''' middle.
    ''' </summary>
    Public Const conSEC_ID_BCReport3Lock As String = "CBCReport3Lock"


#End Region
    Public Const conObj_TextDocument As String = "O0005000"
    ''' <summary>
    ''' The new account plan, "O0200401", shares the "O02004" prefix with conObj_BRAccountPlan and
    ''' differs in the final digit.
    ''' </summary>
    Public Const conObj_BRAccountPlan As String = "O0200400"
    Public Const conObj_BRNewAccountPlan As String = "O0200401"
    'Journals
    Public Const conObj_BookkeepJournals As String = "O0200500"
    ''' <summary>
    ''' Journal identifiers all share "O02005" with the journals group, "O0200500". They run from
    ''' "01" to "11" in the last two digits.
    ''' </summary>
    Public Const conObj_BROperJournal As String = "O0200501"
    ''' <summary>Account Journal </summary>
    Public Const conObj_AccountJournal As String = "O0200502"
    ''' <summary>Main Journal </summary>
    Public Const conObj_MainJournal As String = "O0200503"
    ''' <summary>Balance Journal </summary>
    Public Const conObj_BalanceJournal As String = "O0200504"
    ''' <summary>Debts Journal </summary>
    Public Const conObj_DebtsJournal As String = "O0200505"
    ''' <summary>Payments Journal </summary>
    Public Const conObj_PaymentsJournal As String = "O0200506"
    Public Const conObj_DebtCoordinationJournal As String = "O0200507"
    Public Const conObj_AccountTurnoverJournal As String = "O0200508"
    Public Const conObj_CurrencyJournal As String = "O0200509"
    Public Const conObj_VATRegister As String = "O0200510"
    Public Const conObj_VATReport As String = "O0200511"
    ''' <summary>
    ''' The lock, operation group, operation and template identifiers step by hundreds: "O0201300",
    ''' "O0201400", "O0201500", "O0201600".
    ''' </summary>
    Public Const conObj_BRLock As String = "O0201300"
    Public Const conObj_BROperGroup As String = "O0201400"
    Public Const conObj_BROper As String = "O0201500"
    Public Const conObj_BRTemplate As String = "O0201600"
    Public Const conObj_BROperPaymentTemplate As String = "O0201701"

    ''' <summary>
    ''' The payment and cash operation kinds that follow all share "O02015" with conObj_BROper,
    ''' "O0201500". Their last two digits run from "01" to "06".
    ''' </summary>
    Public Const conObj_Transfer As String = "O0201501"
    Public Const conObj_ReceivedPayment As String = "O0201502"
    Public Const conObj_PayedCash As String = "O0201503"
    Public Const conObj_ReceivedCash As String = "O0201504"
    Public Const conObj_AdvanceReport As String = "O0201505"
    Public Const conObj_AccountClosing As String = "O0201506"


    Public Const conObj_BusinessTrips As String = "O0202000"


    ''' <summary>
    ''' Adjustment groups and adjustments are adjacent hundreds, "O0202500" and "O0202600". Each has
    ''' its own conSec_ID_ right further down.
    ''' </summary>
    Public Const conObj_BROperDebtAdjustmentGroups As String = "O0202500"
    Public Const conObj_BROperDebtAdjustments As String = "O0202600"
    'Previously in BC

    Public Const conSEC_ID_BookLayout As String = "CBookLayout"


    ''' <summary>
    ''' The value is "CAllAccLock", which does not match the constant name word for word.
    ''' Comparisons must use the value.
    ''' </summary>
    Public Const conSEC_ID_AccLock As String = "CAllAccLock"

    Public Const conSEC_ID_BROperRights As String = "CBROperRights"
    Public Const conSEC_ID_BROperGroupRights As String = "CBROperGroupRights"

    ''' <summary>
    ''' These security identifiers reuse the journals' object identifiers instead of a "C" name.
    ''' Each one equals the matching conObj_ value; for example, conSEC_ID_Journals and
    ''' conObj_BookkeepJournals are both "O0200500". conSEC_ID_AccountsJournal, "O0200503", equals
    ''' conObj_MainJournal. Changing one side of such a pair alone leaves the two strings unequal.
    ''' </summary>
    Public Const conSEC_ID_Journals As String = "O0200500"
    Public Const conSEC_ID_AccountJournal As String = "O0200502"
    Public Const conSEC_ID_AccountsJournal As String = "O0200503"
    Public Const conSEC_ID_BROperJournal As String = "O0200501"
    Public Const conSEC_ID_BalanceJournal As String = "O0200504"
    Public Const conSEC_ID_PaymentsJournal As String = "O0200506"
    Public Const conSEC_ID_DebtsJournal As String = "O0200505"
    Public Const conSEC_ID_AccountTurnoverJournal As String = "O0200508"
    Public Const conSEC_ID_CurrencyJournal As String = "O0200509"
    Public Const conSEC_ID_VATRegister As String = "O0200510"
    Public Const conSEC_ID_VATReport As String = "O0200511"

    ''' <summary>
    ''' Free-text right for templates, unrelated in value to the object identifier
    ''' conObj_BRTemplate.
    ''' </summary>
    Public Const conSEC_ID_TemplatesLock As String = "CTemplatesLock"



  
    Public Const conSEC_ID_AccountPlanRights As String = "CAccountPlanRights"

    Public Const conSEC_ID_PaymentPlan As String = "CPaymentPlan"



#Region "Security Const -old constants "
    ''' <summary>
    ''' The value starts with "Co" from "Covers", not with a separate "C" prefix.
    ''' </summary>
    Public Const conSEC_ID_CoversInFuture As String = "CoversInFuture"
    Public Const conSEC_ID_ImportFromBank As String = "CImportFromBank"


    ''' <summary>
    ''' VB names ignore case, so conSec_ID_ and conSEC_ID_ are the same prefix to the compiler.
    ''' Adding a conSEC_ID_BusinessTrips would clash with this name.
    ''' </summary>
    Public Const conSec_ID_BusinessTrips As String = "CBusinessTrips"

    Public Const conSec_ID_BROperDebtAdjustmentsCommon As String = "CBROperDebtAdjustmentsCommon"
    Public Const conSec_ID_BROperDebtAdjustmentGroups As String = "CBROperDebtAdjustmentGroups"
    Public Const conSec_ID_BROperDebtAdjustments As String = "CBROperDebtAdjustments"
    ''' <summary>
    ''' The value has no leading "C". With "STDLayout" and the journal O-numbers, it shows that no
    ''' rule can assume every security value starts with "C".
    ''' </summary>
    Public Const conSEC_ID_BROperDebtAdjustments_EmailSending As String = "BROperDebtAdjustments_EmailSending"

#End Region
#End Region

#Region "AL 0003 Const"

    ''' <summary>
    ''' Asset identifiers use the "O03" prefix. The journals group, "O0300500", heads the "O03005"
    ''' items declared below it.
    ''' </summary>
    Public Const conObj_Assets As String = "O0300100"
    Public Const conObj_AssetGroups As String = "O0300200"
    Public Const conObj_AssetWriteOffReference As String = "O0300300"
    'Journals
    Public Const conObj_AssetJournals As String = "O0300500"
    Public Const conObj_AssetWearJournal As String = "O0300502"
    Public Const conObj_AssetJournalByAcc As String = "O0300503"

    ''' <summary>
    ''' Shares "O03005" with the asset journals although it is declared apart from them.
    ''' </summary>
    Public Const conObj_AssetsPreview As String = "O0300504"


#Region "Security"
    Public Const conSEC_ID_AssetsLayout As String = "CAssetsLayout"
    Public Const conSEC_ID_AssetsRights As String = "CAssetsRights"
    ''' <summary>
    ''' Equals conObj_AssetJournals, "O0300500", the same reuse of an object identifier as a right
    ''' that the bookkeeping journals use.
    ''' </summary>
    Public Const conSEC_ID_AssetsJournals As String = "O0300500"
    ''' <summary>
    ''' The value, "CInventorizationAssets", differs in word order from the constant name. Stored
    ''' rights must match the value.
    ''' </summary>
    Public Const conSEC_ID_AssetsInventory As String = "CInventorizationAssets"

#End Region

#End Region

#Region "GD00 Const"

    ''' <summary>
    ''' Document identifiers use the "O10" prefix, stepping by hundreds from "O1000100" to
    ''' "O1001000". Some hundreds, such as "O1000300" and "O1000700", have no constant.
    ''' </summary>
    Public Const conObj_Documents As String = "O1000100"
    Public Const conObj_DocumentGroups As String = "O1000200"
    Public Const conObj_DocumentGroupProperties As String = "O1000400"

    Public Const conObj_DocumentProperties As String = "O1000500"
    Public Const conObj_Discounts As String = "O1000600"
    Public Const conObj_DocumentReports As String = "O1000800"
    Public Const conObj_DocumentGroupReports As String = "O1000900"
    Public Const conObj_Credits As String = "O1001000"
    'Security

    Public Const conSEC_ID_TradingLayout As String = "CTradingLayout"
    Public Const conSEC_ID_DocumentGroupLock As String = "CDocumentGroupLock"
    Public Const conSEC_ID_SaleLowerThanCost As String = "CSaleLowerThanCost"

    Public Const conSEC_ID_OldDocumentUpdate As String = "COldDocumentUpdate"
    Public Const conSEC_ID_OldDocumentUpdateCurrentMonth As String = "COldDocumentUpdateCurrentMonth"
    ''' <summary>
    ''' The name carries an extra "C" after the prefix, but the value,
    ''' "CDocumentUpdateAfterPayment", has only one.
    ''' </summary>
    Public Const conSEC_ID_CDocumentUpdateAfterPayment As String = "CDocumentUpdateAfterPayment"
    ''' <summary>
    ''' "CBROper" is a right, distinct from the object identifier conObj_BROper, "O0201500".
    ''' </summary>
    Public Const conSEC_ID_BROper As String = "CBROper"


    Public Const conSEC_ID_DocumentGroupConfiguration As String = "CDocumentGroupConfiguration"
    Public Const conSEC_ID_AllowPurchaseReorderInSales As String = "CAllowPurchaseReorderInSales"
    Public Const conSEC_ID_AllowLocationChangeInSales As String = "CAllowLocationChangeInSales"
    Public Const conSEC_ID_DocumentReportLock As String = "CDocumentReportLock"

    Public Const conSEC_ID_AllowGroupChangeInDocuments As String = "CAllowGroupChangeInDocuments"

    Public Const conSEC_ID_CatalogueDocumentProperties As String = "CCatalogueDocumentProperties"
    Public Const conSEC_ID_CatalogueDiscounts As String = "CCatalogueDiscounts"
    Public Const conSEC_ID_CatalogueCredits As String = "CCatalogueCredits"

    Public Const conSEC_ID_CreateReports As String = "CCreateReports"
    Public Const conSEC_ID_ChangeReports As String = "CDocumentReportChange"


    ''' <summary>
    ''' Same string as conSEC_ID_BCReportLock. Both names grant or deny the one right.
    ''' </summary>
    Public Const conSEC_ID_BCReportlLock As String = "CBCReportLock"

    ''' <summary>
    ''' The value is "CLocationLock", not "CLocations". The constant name is shorter than the string
    ''' it holds.
    ''' </summary>
    Public Const conSEC_ID_Locations As String = "CLocationLock"

    ''' <summary>
    ''' "CPerson" is a different right from conSEC_ID_Personal, "CPersonal", and from
    ''' conSEC_ID_Person_CH, "CPerson_CH".
    ''' </summary>
    Public Const conSEC_ID_Person As String = "CPerson"
    Public Const conSEC_ID_DisablePriceChanging As String = "CDisablePriceChanging"
    Public Const conSEC_ID_DocumentTemplates As String = "CDocumentTemplates"

    Public Const conSEC_ID_CSellReservedGoods As String = "CSellReservedGoods"
    Public Const conSEC_ID_CTade_Goods_SaleLowerThanMinPrice As String = "CTade_Goods_SaleLowerThanMinPrice"
    ''' <summary>
    ''' The value begins "CTrade" while the name reads "CTade". The string is what gets compared.
    ''' </summary>
    Public Const conSEC_ID_CTade_EmailSending_InvoiceOverTerm As String = "CTrade_EmailSending_InvoiceOverTerm"


#End Region

#Region "O0000022 Const"

    ''' <summary>
    ''' Four building-object rights share the "CBuildingObjectLock" start. Rest, Move and Settings
    ''' add suffixes to it.
    ''' </summary>
    Public Const conSEC_ID_BuildingObjectLock As String = "CBuildingObjectLock"
    Public Const conSEC_ID_BuildingObjectLockRest As String = "CBuildingObjectLockRest"

    Public Const conSEC_ID_BuildingObjectLockMove As String = "CBuildingObjectLockMove"
    Public Const conSEC_ID_BuildingObjectLockSettings As String = "CBuildingObjectLockSettings"

#End Region

#Region "Salary Const"
    ''' <summary>
    ''' Salary identifiers use the "O04" prefix. Cards and codes are "O0400300" and "O0400400".
    ''' </summary>
    Public Const conObj_SalaryPersonal As String = "O0400100"
    Public Const conObj_SalaryCards As String = "O0400300"
    Public Const conObj_SalaryCodes As String = "O0400400"

#End Region
#Region "CRM"
    Public Const conObj_CRMContacts As String = "O3000100"

    'Sub references - Custom for each customer
    Public Const conObj_CRMCReference As String = "O3000200"
    ''' <summary>
    ''' Sub-reference items share "O30002" with conObj_CRMCReference, "O3000200".
    ''' conObj_CRMContactTaskTypes, "O3000300", falls outside that group although it is declared
    ''' right after it.
    ''' </summary>
    Public Const conObj_CRMContactSources As String = "O3000201"
    Public Const conObj_CRMRejectTypes As String = "O3000203"
    Public Const conObj_CRMProjects As String = "O3000204"
    Public Const conObj_CRMStandardStatusTypes As String = "O3000205"
    Public Const conObj_CRMObjects As String = "O3000206"
    Public Const conObj_CRMContactTaskTypes As String = "O3000300"

    Public Const conObj_CRMContactTasks As String = "O3000400"
    Public Const conObj_CRMContactTaskStatusTypes As String = "O3000500"


    'Security
    Public Const conSEC_ID_CRMLayout As String = "CCRMLayout"
    ''' <summary>
    ''' The "B" variant, "CCRMLayoutB", is a separate right from "CCRMLayout". Repair and Transport
    ''' use the same Layout/LayoutB pairing.
    ''' </summary>
    Public Const conSEC_ID_CRMLayoutB As String = "CCRMLayoutB"
    Public Const conSEC_ID_CRMContacts As String = "CCRMContacts"
    Public Const conSEC_ID_CRMReferences As String = "CCRMReferences"
    Public Const conSEC_ID_CRMMaster As String = "CCRMMaster"
    ''' <summary>
    ''' The value is "CCRMProjectLock", which ends in "Lock" unlike the constant name.
    ''' </summary>
    Public Const conSEC_ID_CRMProjects As String = "CCRMProjectLock"

#End Region

#Region "Contracts"
    ''' <summary>
    ''' Contract identifiers use "O301". The types and payment types share "O30102" with
    ''' conObj_ContractReference, "O3010200".
    ''' </summary>
    Public Const conObj_Contracts As String = "O3010100"
    Public Const conObj_ContractReference As String = "O3010200"

    Public Const conObj_ContractTypes As String = "O3010201"
    Public Const conObj_ContractPaymentTypes As String = "O3010202"


#Region "Security"
    ''' <summary>
    ''' Declared with conSec_ rather than conSEC_. To the compiler these are the same name prefix,
    ''' so no conSEC_ID_ContractsLayout can be added beside it.
    ''' </summary>
    Public Const conSec_ID_ContractsLayout As String = "CContractsLayout"
    Public Const conSEC_ID_ContractsReferences As String = "CContractsReferences"
    Public Const conSEC_ID_Contracts As String = "CContracts"
    ''' <summary>
    ''' The value is "CContractAdmin", singular, while the name says Contracts.
    ''' </summary>
    Public Const conSEC_ID_ContractsAdmin As String = "CContractAdmin"


    Public Const conSEC_ID_ContractTypes As String = "CContractTypes"
    Public Const conSEC_ID_ContractPaymentTypes As String = "CContractPaymentTypes"

    Public Const conSEC_ID_ContractTemplates As String = "CContractTemplates"
    Public Const conSEC_ID_ContractSettings As String = "CContractSettings"

#End Region
#End Region

#Region "Repair"
    ''' <summary>
    ''' Declared as conobj_, lowercase. VB also resolves it as conObj_RepairProducts, so both
    ''' spellings refer to this one constant. Its value, "O3020000", sits below conObj_RepairOrders,
    ''' "O3020100".
    ''' </summary>
    Public Const conobj_RepairProducts As String = "O3020000"
    Public Const conobj_RepairProductGroups As String = "O3020300"
    Public Const conObj_RepairOrders As String = "O3020100"
    ''' <summary>
    ''' Status, types, extra goods and product types share "O30202" with conObj_RepairReferences,
    ''' "O3020200". The group is declared after its first members.
    ''' </summary>
    Public Const conObj_RepairStatus As String = "O3020201"
    Public Const conObj_RepairTypes As String = "O3020202"
    Public Const conObj_RepairExtraGoods As String = "O3020203"
    Public Const conObj_RepairReferences As String = "O3020200"
    Public Const conObj_RepairProductTypes As String = "O3020204"
    'Security
    Public Const conSEC_ID_RepairLayout As String = "CRepairLayout"
    Public Const conSEC_ID_RepairLayoutB As String = "CRepairLayoutB"
    Public Const conSEC_ID_RepairProduct As String = "CRepairProduct"
    Public Const conSEC_ID_RepairOrder As String = "CRepairOrder"
    Public Const conSEC_ID_RepairReference As String = "CRepairReference"
    Public Const conSEC_ID_RepairMaster As String = "CRepairMaster"
    Public Const conSEC_ID_RepairTemplate As String = "CRepairTemplate"

    ''' <summary>
    ''' The value is "CRepairReturn", shorter than the constant name.
    ''' </summary>
    Public Const conSEC_ID_RepairProductReturn As String = "CRepairReturn"
    Public Const conSEC_ID_RepairEditAfterReturned As String = "CRepairEditAfterReturned"

#End Region

#Region "Transport Const"
    Public Const conObj_TransportTrips As String = "O4000100"
    Public Const conObj_TransportTripRoutes As String = "O4000200"
    Public Const conObj_TransportCheques As String = "O4000300"
    Public Const conObj_TransportCars As String = "O4000400"
    Public Const conObj_TransportCarFuelNorms As String = "O4000500"
    ''' <summary>
    ''' Reference-like transport items run "O4000601" to "O4000609", all sharing the "O400060"
    ''' prefix.
    ''' </summary>
    Public Const conObj_TransportRoutes As String = "O4000601"
    Public Const conObj_TransportFuelTypes As String = "O4000602"
    Public Const conObj_TransportFuelNorms As String = "O4000603" 'Degalų sąnaudų normos
    Public Const conObj_TransportFuelTankTypes As String = "O4000604"
    Public Const conObj_TransportTyreSizes As String = "O4000605"
    Public Const conObj_TransportTyreTypes As String = "O4000606" 'Padangų tipai
    Public Const conObj_TransportTypes As String = "O4000607" 'Transporto priemonių tipai
    Public Const conObj_TransportProperties As String = "O4000608"
    Public Const conObj_TransportDocumentTypes As String = "O4000609"



    ''' <summary>
    ''' Transport object identifiers after the reference block resume stepping by hundreds, from
    ''' "O4000700" to "O4001200".
    ''' </summary>
    Public Const conObj_TransportTripFuelTanks As String = "O4000700"
    Public Const conObj_TransportTyres As String = "O4000800"

    Public Const conObj_TransportCarTyres As String = "O4000900" 'Šiuo metu transporto priemonėje sumontuota padanga
    Public Const conObj_TransportCarDrivers As String = "O4001000"
    Public Const conObj_TransportCarDocuments As String = "O4001100"
    Public Const conObj_TransportCarFuelTanks As String = "O4001200"

    'Security
    Public Const conSEC_ID_TransportLayout As String = "CTransportLayout"
    Public Const conSEC_ID_TransportLayoutB As String = "CTransportLayoutB"
    Public Const conSEC_ID_TransportTrips As String = "CTransportTrips"
    Public Const conSEC_ID_TransportCars As String = "CTransportCars"
    Public Const conSEC_ID_TransportReferences As String = "CTransportReferences"
    Public Const conSEC_ID_TransportReports As String = "CTransportReports"
    ''' <summary>
    ''' Uses the conSec_ prefix. It is the same identifier space as conSEC_ because VB names ignore
    ''' case.
    ''' </summary>
    Public Const conSec_ID_TransportTyres As String = "CTransportTyres"
    Public Const conSEC_ID_TransportSettings As String = "CTransportSettings"
#End Region

#Region "Renter Const"
    ''' <summary>
    ''' Renter identifiers use "O12", stepping by hundreds from "O1200100" to "O1200700".
    ''' </summary>
    Public Const conObj_RenterClients As String = "O1200100"
    Public Const conObj_RenterTaxTypes As String = "O1200200"
    Public Const conObj_RenterDiscounts As String = "O1200300"
    Public Const conObj_RenterObjectAddress As String = "O1200400"
    Public Const conObj_RenterAddressStreet As String = "O1200500"
    Public Const conObj_RenterAddressAreas As String = "O1200600"
    Public Const conObj_RenterDestination As String = "O1200700"

    Public Const conObj_RuatisImport As String = "O1205000"
    Public Const conObj_RenterObjectAddressWithAccess As String = "O1205400"
    ''' <summary>
    ''' Equals conObj_FirmAdresses, "O0002000", from the core region, so Renter code and core code
    ''' name the same object.
    ''' </summary>
    Public Const conobj_FirmAddress As String = "O0002000"
    ''' <summary>
    ''' Equals conObj_UserAddresses, "O0002600". It is a second name for one identifier.
    ''' </summary>
    Public Const conobj_UserAddress As String = "O0002600"
    Public Const conObj_RenterRuatisKadastras As String = "O1205200"

    'Security
    Public Const conSEC_ID_RenterLayout As String = "CRenterLayout"
    Public Const conSEC_ID_RenterClients As String = "CRenterClients"
    Public Const conSEC_ID_CRenterTaxes As String = "CRenterTaxes"
    Public Const conSEC_ID_CRenterDestination As String = "CRenterDestination"
    ''' <summary>
    ''' The value is "CRenterRealEstate", which adds "Renter" to what the name shows.
    ''' </summary>
    Public Const conSEC_ID_CRealEstate As String = "CRenterRealEstate"
    Public Const conSEC_ID_CRenterStreets As String = "CRenterStreets"
    Public Const conSEC_ID_CRenterCalculateSettings As String = "CRenterCalculateSettings"
    Public Const conSEC_ID_RUATISSettings As String = "CRuatisSettings"
    Public Const conSEC_ID_RenterRegisteredPersons As String = "CRenterRegisteredPersons"
    ''' <summary>
    ''' The value, "CRuatisAdmin", differs from the name only in letter case after "CRuatis".
    ''' </summary>
    Public Const conSEC_ID_CRuatisADMIN As String = "CRuatisAdmin"
    Public Const conSEC_ID_CCreateKadastraRecord As String = "CCreateKadastraRecord"
    Public Const conSEC_ID_CEldershipGroup As String = "CEldershipGroup"
    Public Const conSEC_ID_CEldership As String = "CEldership"
    Public Const conSEC_ID_CRuatisObjectAreaData As String = "CRuatisObjectAreaData"
    Public Const conSEC_ID_CRuatisObjectAreaTaxes As String = "CRuatisObjectAreaTaxes"
    Public Const conSEC_ID_CRuatisObjectAreaClients As String = "CRuatisObjectAreaClients"

    Public Const conSEC_ID_CRuatisObjectAreaCRegPersons As String = "CRuatisObjectAreaCRegPersons"
    Public Const conSEC_ID_CRenterObjectAreaValidity As String = "CRenterObjectAreaValidity"
    Public Const conSEC_ID_CRenterObjectAddressAreaHistory As String = "CRenterObjectAddressAreaHistory"
    Public Const conSEC_ID_CRenterClientHistory As String = "CRenterClientHistory"
    Public Const conSEC_ID_CRenterHistory As String = "CRenterHistory"

#End Region

#Region "Component Const"

    ''' <summary>
    ''' "COMLayout" begins with "CO" for the component area, not with a separate "C" prefix followed
    ''' by "OM".
    ''' </summary>
    Public Const conSEC_ID_COMLayout As String = "COMLayout"
#End Region
#Region "Goods Const"
    Public Const conSEC_ID_Goods As String = "CGoods"
    ''' <summary>
    ''' The goods rights share the "CGoods" start. The suffixes CH, MIN, PT and BR make each one a
    ''' separate right.
    ''' </summary>
    Public Const conSEC_ID_GoodsCH As String = "CGoodsCH"
    Public Const conSEC_ID_GoodsMIN As String = "CGoodsMIN"
    Public Const conSEC_ID_GoodsPT As String = "CGoodsPT"
    Public Const conSEC_ID_GoodsBR As String = "CGoodsBR"
    Public Const conSEC_ID_GoodPacks As String = "CGoodPacks"
#End Region

#Region "Firms Const"
    Public Const conSEC_ID_Firms As String = "CFirms"
    Public Const conSEC_ID_FirmsCH As String = "CFirmsCH"
    Public Const conSEC_ID_FirmsAC As String = "CFirmsAC"
    ''' <summary>
    ''' The value is "CFirmsCode", mixed case, while the name ends in CODE. Case-sensitive
    ''' comparisons need the value as written.
    ''' </summary>
    Public Const conSEC_ID_FirmsCODE As String = "CFirmsCode"
#End Region
#Region "Banks Const"
    Public Const conSEC_ID_Banks As String = "CBanks"
#End Region
#Region "Currency Const"
    Public Const conSEC_ID_Currency As String = "CCurrency"
#End Region
#Region "Reference Const"
    Public Const conSEC_ID_Reference As String = "CReference"
#End Region

#Region "Personal Holiday Const"
    Public Const conSEC_ID_PersonalHolidays As String = "CPersonalHolidays"
#End Region

#Region "Trade Const"
    ''' <summary>
    ''' The value keeps the "CTade" spelling, unlike conSEC_ID_CTade_EmailSending_InvoiceOverTerm,
    ''' whose value says "CTrade".
    ''' </summary>
    Public Const conSEC_ID_CTadeViewPurchasePrice As String = "CTadeViewPurchasePrice"
#End Region
#Region "Standart Layout Const"
    ''' <summary>
    ''' "STDLayout" has no leading "C", one more exception to that pattern.
    ''' </summary>
    Public Const conSEC_ID_STDLayout As String = "STDLayout"
#End Region

    ''' <summary>
    ''' These top-level rights sit outside any region. "CSecurity", "CComponents" and "CAdmin" are
    ''' all distinct strings.
    ''' </summary>
    Public Const conSEC_ID_Security As String = "CSecurity"
    Public Const conSEC_ID_Components As String = "CComponents"
    Public Const conSEC_ID_SAdmin As String = "CAdmin"

    Public Const conSEC_ID_Authorization As String = "CAuthorization"

    ''' <summary>
    ''' Event names whose values equal the constant names without the "BCEvent_" prefix. The Before
    ''' and After names differ only in that first word.
    ''' </summary>
    Public Const BCEvent_BeforeSaveObject As String = "BeforeSaveObject"
    Public Const BCEvent_AfterSaveObject As String = "AfterSaveObject"


End Class
