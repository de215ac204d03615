Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BCCommonUI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Account16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Account16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Administration16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Administration16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Administration32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Administration32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property App_Settings16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("App_Settings16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property App_Settings32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("App_Settings32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property backup16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("backup16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property backup32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("backup32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property backupNotValid16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("backupNotValid16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BankNA() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BankNA", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Banks() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Banks", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Blok_Reference16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Blok_Reference16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property cap_TEXT_NewActivity() As String
            Get
                Return ResourceManager.GetString("cap_TEXT_NewActivity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cap_TEXT_NewAddress() As String
            Get
                Return ResourceManager.GetString("cap_TEXT_NewAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cap_TEXT_NewServer() As String
            Get
                Return ResourceManager.GetString("cap_TEXT_NewServer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Component() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Component", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property con_Administration_mnu_CheckDBContentConsistency() As String
            Get
                Return ResourceManager.GetString("con_Administration_mnu_CheckDBContentConsistency", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Administration_mnuPeriodicalProcedures() As String
            Get
                Return ResourceManager.GetString("con_Administration_mnuPeriodicalProcedures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_ApplicationSettings() As String
            Get
                Return ResourceManager.GetString("con_ApplicationSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_BackUp_Message() As String
            Get
                Return ResourceManager.GetString("con_BackUp_Message", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_BackUp_mnuText() As String
            Get
                Return ResourceManager.GetString("con_BackUp_mnuText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_BackUp_Text() As String
            Get
                Return ResourceManager.GetString("con_BackUp_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Bank_mnuNew() As String
            Get
                Return ResourceManager.GetString("con_Bank_mnuNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Caption_Refresh() As String
            Get
                Return ResourceManager.GetString("con_Caption_Refresh", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Currency_Message_CanNotSetUpNewBaseCurrency() As String
            Get
                Return ResourceManager.GetString("con_Currency_Message_CanNotSetUpNewBaseCurrency", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Currency_mnuGetCurrencyFromService() As String
            Get
                Return ResourceManager.GetString("con_Currency_mnuGetCurrencyFromService", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Currency_mnuGetCurrencyFromServiceECB() As String
            Get
                Return ResourceManager.GetString("con_Currency_mnuGetCurrencyFromServiceECB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Currency_mnuNew() As String
            Get
                Return ResourceManager.GetString("con_Currency_mnuNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Currency_mnuSetBaseCurrency() As String
            Get
                Return ResourceManager.GetString("con_Currency_mnuSetBaseCurrency", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_DebtDefault() As String
            Get
                Return ResourceManager.GetString("con_DebtDefault", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_DebtText1() As String
            Get
                Return ResourceManager.GetString("con_DebtText1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_DebtText2() As String
            Get
                Return ResourceManager.GetString("con_DebtText2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_DebtText3() As String
            Get
                Return ResourceManager.GetString("con_DebtText3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_DebtText4() As String
            Get
                Return ResourceManager.GetString("con_DebtText4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_DebtText5() As String
            Get
                Return ResourceManager.GetString("con_DebtText5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Firm_Accounts() As String
            Get
                Return ResourceManager.GetString("con_Firm_Accounts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Firm_mnuNew() As String
            Get
                Return ResourceManager.GetString("con_Firm_mnuNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_firm_msg_OverCreditDate() As String
            Get
                Return ResourceManager.GetString("con_firm_msg_OverCreditDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_firm_msg_OverCreditLimit() As String
            Get
                Return ResourceManager.GetString("con_firm_msg_OverCreditLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FIRM_TRAFFIC() As String
            Get
                Return ResourceManager.GetString("con_FIRM_TRAFFIC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmContactDetails_NewRecord() As String
            Get
                Return ResourceManager.GetString("con_FirmContactDetails_NewRecord", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmNew() As String
            Get
                Return ResourceManager.GetString("con_FirmNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmNewGroup() As String
            Get
                Return ResourceManager.GetString("con_FirmNewGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDiscount_Captions_DiscountTypeName() As String
            Get
                Return ResourceManager.GetString("con_FirmsDiscount_Captions_DiscountTypeName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDiscount_Captions_FirmName() As String
            Get
                Return ResourceManager.GetString("con_FirmsDiscount_Captions_FirmName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDiscount_Captions_InheritFromGroup() As String
            Get
                Return ResourceManager.GetString("con_FirmsDiscount_Captions_InheritFromGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDiscount_Captions_NotValid() As String
            Get
                Return ResourceManager.GetString("con_FirmsDiscount_Captions_NotValid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDiscount_Captions_Percent() As String
            Get
                Return ResourceManager.GetString("con_FirmsDiscount_Captions_Percent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDiscount_Captions_SumaFrom() As String
            Get
                Return ResourceManager.GetString("con_FirmsDiscount_Captions_SumaFrom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDiscount_Captions_VariantName() As String
            Get
                Return ResourceManager.GetString("con_FirmsDiscount_Captions_VariantName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContacts_Captions_BirthDate() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContacts_Captions_BirthDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContacts_Captions_EMail() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContacts_Captions_EMail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContacts_Captions_Fax() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContacts_Captions_Fax", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContacts_Captions_FirsName() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContacts_Captions_FirsName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContacts_Captions_FlagMain() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContacts_Captions_FlagMain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContacts_Captions_LastName() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContacts_Captions_LastName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContacts_Captions_Note() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContacts_Captions_Note", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContacts_Captions_Phone() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContacts_Captions_Phone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContacts_Captions_Title() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContacts_Captions_Title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContracts_Captions_Manager() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContracts_Captions_Manager", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContracts_Captions_Number() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContracts_Captions_Number", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContracts_Captions_State() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContracts_Captions_State", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContracts_Captions_Sum() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContracts_Captions_Sum", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContracts_Captions_ValidFrom() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContracts_Captions_ValidFrom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentContracts_Captions_ValidTo() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentContracts_Captions_ValidTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentDelivery_Captions_City() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentDelivery_Captions_City", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentDelivery_Captions_Country() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentDelivery_Captions_Country", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentDelivery_Captions_DocumentName() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentDelivery_Captions_DocumentName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentDelivery_Captions_DocymentDeliveryTypeName() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentDelivery_Captions_DocymentDeliveryTypeName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentDelivery_Captions_Email() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentDelivery_Captions_Email", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_FirmsDocumentDelivery_Captions_Street() As String
            Get
                Return ResourceManager.GetString("con_FirmsDocumentDelivery_Captions_Street", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Good_mnuNew() As String
            Get
                Return ResourceManager.GetString("con_Good_mnuNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_GoodNew() As String
            Get
                Return ResourceManager.GetString("con_GoodNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_GoodNewGroup() As String
            Get
                Return ResourceManager.GetString("con_GoodNewGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_GroupNew() As String
            Get
                Return ResourceManager.GetString("con_GroupNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Item_mnuNew() As String
            Get
                Return ResourceManager.GetString("con_Item_mnuNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_ItemNew() As String
            Get
                Return ResourceManager.GetString("con_ItemNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Layout_Common() As String
            Get
                Return ResourceManager.GetString("con_Layout_Common", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Layout_Standard() As String
            Get
                Return ResourceManager.GetString("con_Layout_Standard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lbl_Group() As String
            Get
                Return ResourceManager.GetString("con_lbl_Group", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_menu_Bank_ShowOnlyActive() As String
            Get
                Return ResourceManager.GetString("con_menu_Bank_ShowOnlyActive", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_EMailSendigCenter() As String
            Get
                Return ResourceManager.GetString("con_mnu_EMailSendigCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_Find() As String
            Get
                Return ResourceManager.GetString("con_mnu_Find", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_GroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_GroupNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_Preview() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_MNU_Restore() As String
            Get
                Return ResourceManager.GetString("con_MNU_Restore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_SubGroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_SubGroupNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_TemplateImport() As String
            Get
                Return ResourceManager.GetString("con_mnu_TemplateImport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_UserActionCenter() As String
            Get
                Return ResourceManager.GetString("con_mnu_UserActionCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnuCopy() As String
            Get
                Return ResourceManager.GetString("con_mnuCopy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnuDelete() As String
            Get
                Return ResourceManager.GetString("con_mnuDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnuGarantyUpdate() As String
            Get
                Return ResourceManager.GetString("con_mnuGarantyUpdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnuPriceChange() As String
            Get
                Return ResourceManager.GetString("con_mnuPriceChange", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnuSettings() As String
            Get
                Return ResourceManager.GetString("con_mnuSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnuToDeskTop() As String
            Get
                Return ResourceManager.GetString("con_mnuToDeskTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_msg_Currency_DayRateNotFound() As String
            Get
                Return ResourceManager.GetString("con_msg_Currency_DayRateNotFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_msg_Export_TemplateNotDefined() As String
            Get
                Return ResourceManager.GetString("con_msg_Export_TemplateNotDefined", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_msg_Firm_DublicateCode() As String
            Get
                Return ResourceManager.GetString("con_msg_Firm_DublicateCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_msg_Question_SaveInfo() As String
            Get
                Return ResourceManager.GetString("con_msg_Question_SaveInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Obj_Account() As String
            Get
                Return ResourceManager.GetString("con_Obj_Account", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Obj_Administration() As String
            Get
                Return ResourceManager.GetString("con_Obj_Administration", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Obj_BanksName() As String
            Get
                Return ResourceManager.GetString("con_Obj_BanksName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Obj_CurrencyName() As String
            Get
                Return ResourceManager.GetString("con_Obj_CurrencyName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Obj_Documents() As String
            Get
                Return ResourceManager.GetString("con_Obj_Documents", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Obj_FirmsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_FirmsName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Obj_GoodsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_GoodsName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Obj_PersonalName() As String
            Get
                Return ResourceManager.GetString("con_Obj_PersonalName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Obj_PersonName() As String
            Get
                Return ResourceManager.GetString("con_Obj_PersonName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_obj_ReferencesName() As String
            Get
                Return ResourceManager.GetString("con_obj_ReferencesName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Obj_SecurityComponets() As String
            Get
                Return ResourceManager.GetString("con_Obj_SecurityComponets", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_obj_SecUsersName() As String
            Get
                Return ResourceManager.GetString("con_obj_SecUsersName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_obj_SQLRunner_Text() As String
            Get
                Return ResourceManager.GetString("con_obj_SQLRunner_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Person_mnuNew() As String
            Get
                Return ResourceManager.GetString("con_Person_mnuNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_lvwAccount_Column_AccountNumber() As String
            Get
                Return ResourceManager.GetString("con_Personal_lvwAccount_Column_AccountNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_lvwAccount_Column_BankName() As String
            Get
                Return ResourceManager.GetString("con_Personal_lvwAccount_Column_BankName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_lvwAccount_Column_CardNumber() As String
            Get
                Return ResourceManager.GetString("con_Personal_lvwAccount_Column_CardNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_lvwAccount_Column_CardType() As String
            Get
                Return ResourceManager.GetString("con_Personal_lvwAccount_Column_CardType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_lvwAccount_Column_ValidFrom() As String
            Get
                Return ResourceManager.GetString("con_Personal_lvwAccount_Column_ValidFrom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_lvwAccount_Column_ValidTo() As String
            Get
                Return ResourceManager.GetString("con_Personal_lvwAccount_Column_ValidTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_lvwDocuments_Column_Date() As String
            Get
                Return ResourceManager.GetString("con_Personal_lvwDocuments_Column_Date", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_lvwDocuments_Column_Debt() As String
            Get
                Return ResourceManager.GetString("con_Personal_lvwDocuments_Column_Debt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_lvwDocuments_Column_DGroup() As String
            Get
                Return ResourceManager.GetString("con_Personal_lvwDocuments_Column_DGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_lvwDocuments_Column_Number() As String
            Get
                Return ResourceManager.GetString("con_Personal_lvwDocuments_Column_Number", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_lvwDocuments_Column_Sum() As String
            Get
                Return ResourceManager.GetString("con_Personal_lvwDocuments_Column_Sum", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Personal_mnuNew() As String
            Get
                Return ResourceManager.GetString("con_Personal_mnuNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Q_Delete() As String
            Get
                Return ResourceManager.GetString("con_Q_Delete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Restore_Message1() As String
            Get
                Return ResourceManager.GetString("con_Restore_Message1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_RestoreDone_Message() As String
            Get
                Return ResourceManager.GetString("con_RestoreDone_Message", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_restoreMessage2() As String
            Get
                Return ResourceManager.GetString("con_restoreMessage2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Security_AccessAllow() As String
            Get
                Return ResourceManager.GetString("con_Security_AccessAllow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Security_AccessUpdate() As String
            Get
                Return ResourceManager.GetString("con_Security_AccessUpdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TEXT_Address() As String
            Get
                Return ResourceManager.GetString("con_TEXT_Address", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TEXT_Contacts() As String
            Get
                Return ResourceManager.GetString("con_TEXT_Contacts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TEXT_Contracts() As String
            Get
                Return ResourceManager.GetString("con_TEXT_Contracts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TEXT_Discounts() As String
            Get
                Return ResourceManager.GetString("con_TEXT_Discounts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TEXT_Documents() As String
            Get
                Return ResourceManager.GetString("con_TEXT_Documents", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TEXT_FirmActivity() As String
            Get
                Return ResourceManager.GetString("con_TEXT_FirmActivity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TEXT_FirmBranch() As String
            Get
                Return ResourceManager.GetString("con_TEXT_FirmBranch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TEXT_FirmInfo() As String
            Get
                Return ResourceManager.GetString("con_TEXT_FirmInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TEXT_FirmServers() As String
            Get
                Return ResourceManager.GetString("con_TEXT_FirmServers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TEXT_Goods() As String
            Get
                Return ResourceManager.GetString("con_TEXT_Goods", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Text_mnuNewTemplateEXCEL() As String
            Get
                Return ResourceManager.GetString("con_Text_mnuNewTemplateEXCEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Text_mnuNewTemplateWORD() As String
            Get
                Return ResourceManager.GetString("con_Text_mnuNewTemplateWORD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Text_mnuNewTemplateWRITER() As String
            Get
                Return ResourceManager.GetString("con_Text_mnuNewTemplateWRITER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Text_NewGroup() As String
            Get
                Return ResourceManager.GetString("con_Text_NewGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Text_No() As String
            Get
                Return ResourceManager.GetString("con_Text_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Text_Yes() As String
            Get
                Return ResourceManager.GetString("con_Text_Yes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_BRTEMPLATES() As String
            Get
                Return ResourceManager.GetString("con_TXT_BRTEMPLATES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_Copy() As String
            Get
                Return ResourceManager.GetString("con_TXT_Copy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_DiscountNew() As String
            Get
                Return ResourceManager.GetString("con_TXT_DiscountNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_DocumentWithReservation() As String
            Get
                Return ResourceManager.GetString("con_TXT_DocumentWithReservation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_GoodPacks() As String
            Get
                Return ResourceManager.GetString("con_TXT_GoodPacks", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_Goods() As String
            Get
                Return ResourceManager.GetString("con_TXT_Goods", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_GoodTemplates() As String
            Get
                Return ResourceManager.GetString("con_TXT_GoodTemplates", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_MEASURE() As String
            Get
                Return ResourceManager.GetString("con_TXT_MEASURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_MEASURE_NEW() As String
            Get
                Return ResourceManager.GetString("con_TXT_MEASURE_NEW", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_MEASURES() As String
            Get
                Return ResourceManager.GetString("con_TXT_MEASURES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_MinAmount() As String
            Get
                Return ResourceManager.GetString("con_TXT_MinAmount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_Price() As String
            Get
                Return ResourceManager.GetString("con_TXT_Price", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_ProgrammNotInstalled() As String
            Get
                Return ResourceManager.GetString("con_TXT_ProgrammNotInstalled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_txt_Reference_Group() As String
            Get
                Return ResourceManager.GetString("con_txt_Reference_Group", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_txt_Reference_ParentGroup() As String
            Get
                Return ResourceManager.GetString("con_txt_Reference_ParentGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_Rests() As String
            Get
                Return ResourceManager.GetString("con_TXT_Rests", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_SNs() As String
            Get
                Return ResourceManager.GetString("con_TXT_SNs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TXT_Traffic() As String
            Get
                Return ResourceManager.GetString("con_TXT_Traffic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_User_ACCOUNT() As String
            Get
                Return ResourceManager.GetString("con_User_ACCOUNT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_User_ACCOUNTS() As String
            Get
                Return ResourceManager.GetString("con_User_ACCOUNTS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_User_DocumentDelivery() As String
            Get
                Return ResourceManager.GetString("con_User_DocumentDelivery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_User_mnuNew() As String
            Get
                Return ResourceManager.GetString("con_User_mnuNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_User_NEW_ACCOUNT() As String
            Get
                Return ResourceManager.GetString("con_User_NEW_ACCOUNT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conAuthorization_Caption() As String
            Get
                Return ResourceManager.GetString("conAuthorization_Caption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conAuthorization_Msg_Warning() As String
            Get
                Return ResourceManager.GetString("conAuthorization_Msg_Warning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conCheckConsistency_lvwCheck_CheckName() As String
            Get
                Return ResourceManager.GetString("conCheckConsistency_lvwCheck_CheckName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conCheckConsistency_lvwCheck_CheckResult() As String
            Get
                Return ResourceManager.GetString("conCheckConsistency_lvwCheck_CheckResult", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conGoodView_text_DisplayingSupplierLimited() As String
            Get
                Return ResourceManager.GetString("conGoodView_text_DisplayingSupplierLimited", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conMessage_CannotCreateBCCOMObject() As String
            Get
                Return ResourceManager.GetString("conMessage_CannotCreateBCCOMObject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwHistory_Date() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwHistory_Date", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwHistory_Line() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwHistory_Line", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwHistory_Number() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwHistory_Number", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwHistory_Text() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwHistory_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwScheduledJobs_FirstRun() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwScheduledJobs_FirstRun", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwScheduledJobs_IsEnabled() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwScheduledJobs_IsEnabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwScheduledJobs_IsRepeat() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwScheduledJobs_IsRepeat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwScheduledJobs_LastRunEnd() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwScheduledJobs_LastRunEnd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwScheduledJobs_LastRunOK() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwScheduledJobs_LastRunOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwScheduledJobs_LastRunStart() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwScheduledJobs_LastRunStart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwScheduledJobs_Name() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwScheduledJobs_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwScheduledJobs_NextRun() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwScheduledJobs_NextRun", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_lvwScheduledJobs_Note() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_lvwScheduledJobs_Note", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_Message_DateDiffereence() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_Message_DateDiffereence", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_msg_ServiceOnOff() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_msg_ServiceOnOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_No() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_SeviceOFF() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_SeviceOFF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_SeviceOn() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_SeviceOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conPeriodicalAction_Yes() As String
            Get
                Return ResourceManager.GetString("conPeriodicalAction_Yes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conRegistration_CodeNotExist() As String
            Get
                Return ResourceManager.GetString("conRegistration_CodeNotExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conRegistration_EnterCode() As String
            Get
                Return ResourceManager.GetString("conRegistration_EnterCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conRegistration_ErrorConnectingToLTBCurrencyService() As String
            Get
                Return ResourceManager.GetString("conRegistration_ErrorConnectingToLTBCurrencyService", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conRegistration_ErrorConnectingToPrinotiaAuthorizationService() As String
            Get
                Return ResourceManager.GetString("conRegistration_ErrorConnectingToPrinotiaAuthorizationService", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conRegistration_Registered() As String
            Get
                Return ResourceManager.GetString("conRegistration_Registered", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Currency() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Currency", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Currency16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Currency16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property CurrencyBase() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CurrencyBase", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property CurrencyBase16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CurrencyBase16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property CurrencyNA() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CurrencyNA", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property CurrencyNA16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CurrencyNA16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property CurrencyWeb() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CurrencyWeb", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property document_Template() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("document_Template", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DocumentSend16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DocumentSend16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DocumentSend32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DocumentSend32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property EXCEL16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("EXCEL16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property EXCEL32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("EXCEL32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Firm() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Firm", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property FirmNA() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FirmNA", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property FirmNA16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FirmNA16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Good() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Good", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property GoodNA16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("GoodNA16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property GoodNA32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("GoodNA32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property GoodWithRest() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("GoodWithRest", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ico_history16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_history16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ico_history32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_history32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property OOoWRITER16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("OOoWRITER16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property OOoWRITER32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("OOoWRITER32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Person() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Person", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Persons() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Persons", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Reference() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Reference", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Reference16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Reference16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property rtf16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("rtf16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property rtf32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("rtf32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property secUser() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("secUser", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Service() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Service", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ServiceNA16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ServiceNA16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ServiceNA32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ServiceNA32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property sqlCheckDB_BROperCalculatedNegativeSums() As String
            Get
                Return ResourceManager.GetString("sqlCheckDB_BROperCalculatedNegativeSums", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sqlCheckDB_CoordinationProduction_wrongPurchaseSums() As String
            Get
                Return ResourceManager.GetString("sqlCheckDB_CoordinationProduction_wrongPurchaseSums", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sqlCheckDB_CoordinationRest_wrongAccounts() As String
            Get
                Return ResourceManager.GetString("sqlCheckDB_CoordinationRest_wrongAccounts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sqlCheckDB_CoordinationRest_wrongOutgoingAccounts() As String
            Get
                Return ResourceManager.GetString("sqlCheckDB_CoordinationRest_wrongOutgoingAccounts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sqlCheckDB_suspecionDocumentAfterConvert() As String
            Get
                Return ResourceManager.GetString("sqlCheckDB_suspecionDocumentAfterConvert", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property StandardLayout() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StandardLayout", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property stdCloseNA16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("stdCloseNA16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property stdCloseNA32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("stdCloseNA32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property stdOpenNA16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("stdOpenNA16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property user() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("user", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property userr() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("userr", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Users() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Users", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property WORD16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("WORD16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property WORD32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("WORD32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
