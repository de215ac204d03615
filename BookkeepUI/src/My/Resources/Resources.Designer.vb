Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BookkeepUI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_caption_Catalogue() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_caption_Catalogue", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_Detail_caption_Currency() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_Detail_caption_Currency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_Detail_caption_Date() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_Detail_caption_Date", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_Detail_caption_Debt() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_Detail_caption_Debt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_Detail_caption_Document() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_Detail_caption_Document", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_Detail_message_DocumentDeleted() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_Detail_message_DocumentDeleted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_List_caption_Client() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_List_caption_Client", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_List_caption_ClientDebt() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_List_caption_ClientDebt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_List_caption_LastAjustmentDate() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_List_caption_LastAjustmentDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_List_caption_OurDebt() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_List_caption_OurDebt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_message_CouldNotCreate() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_message_CouldNotCreate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_message_Create() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_message_Create", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_message_Created() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_message_Created", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_mnu_DebtList() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_mnu_DebtList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_mnu_Emailing() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_mnu_Emailing", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_mnu_New() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_mnu_New", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_obj_Name() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_obj_Name", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_DocumentAddresseeAddress() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_DocumentAddresseeAddress", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_DocumentAddresseeEmail() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_DocumentAddresseeEmail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_DocumentAddresseeFax() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_DocumentAddresseeFax", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_DocumentAddresseeKodas() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_DocumentAddresseeKodas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_DocumentAddresseeName() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_DocumentAddresseeName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_DocumentAddresseePhone() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_DocumentAddresseePhone", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_DocumentDate() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_DocumentDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_DocumentNumber() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_DocumentNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_DocumentTotalC() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_DocumentTotalC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_DocumentTotalD() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_DocumentTotalD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_TableDebts_Column_Date() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_TableDebts_Column_Date", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_TableDebts_Column_Debt() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_TableDebts_Column_Debt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_TableDebts_Column_DebtWithCurrency() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_TableDebts_Column_DebtWithCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_TableDebts_Column_Number() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_TableDebts_Column_Number", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_TableDebts_Column_Own_Debt() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_TableDebts_Column_Own_Debt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_TableDebts_Column_Own_DebtWithCurrency() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_TableDebts_Column_Own_DebtWithCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_TableDebts_Name() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_TableDebts_Name", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_TableTotalByCurrency() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_TableTotalByCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_TableTotalByCurrency_Column_Currency() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_TableTotalByCurrency_Column_Currency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_printingTag_TableTotalByCurrency_Column_Sum() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_printingTag_TableTotalByCurrency_Column_Sum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustment_question_DeleteGroup() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustment_question_DeleteGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAdjustmentGroup_obj_Name() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAdjustmentGroup_obj_Name", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_DebtAjustment_Detail_caption_OwnDebt() As String
            Get
                Return ResourceManager.GetString("BROper_DebtAjustment_Detail_caption_OwnDebt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_mnuBRGroupNew() As String
            Get
                Return ResourceManager.GetString("BROper_mnuBRGroupNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_mnuGroupNew() As String
            Get
                Return ResourceManager.GetString("BROper_mnuGroupNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROper_mnuNewBROper() As String
            Get
                Return ResourceManager.GetString("BROper_mnuNewBROper", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROperDebtAdjustment16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BROperDebtAdjustment16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BROperDebtAdjustment32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BROperDebtAdjustment32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BROperRecord_validation_message_QueryForAccountChange() As String
            Get
                Return ResourceManager.GetString("BROperRecord_validation_message_QueryForAccountChange", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BROperRecord_validation_message_WrogSumInBaseCurrency() As String
            Get
                Return ResourceManager.GetString("BROperRecord_validation_message_WrogSumInBaseCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BRTemplate_mnuNewTemplate() As String
            Get
                Return ResourceManager.GetString("BRTemplate_mnuNewTemplate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BRTemplate_mnuTemplateList() As String
            Get
                Return ResourceManager.GetString("BRTemplate_mnuTemplateList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Catalog_Caption_AdditionalReports() As String
            Get
                Return ResourceManager.GetString("Catalog_Caption_AdditionalReports", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Catalog_Caption_Bookkeeping() As String
            Get
                Return ResourceManager.GetString("Catalog_Caption_Bookkeeping", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Catalog_Caption_BookkeepingAccountPlan() As String
            Get
                Return ResourceManager.GetString("Catalog_Caption_BookkeepingAccountPlan", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Catalog_Caption_BookkeepingTemplate() As String
            Get
                Return ResourceManager.GetString("Catalog_Caption_BookkeepingTemplate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Catalog_Caption_Journals() As String
            Get
                Return ResourceManager.GetString("Catalog_Caption_Journals", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_LayoutName() As String
            Get
                Return ResourceManager.GetString("con_LayoutName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Preview() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_SubGroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_SubGroupNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_BROpersName() As String
            Get
                Return ResourceManager.GetString("con_Obj_BROpersName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_obj_DocumentGrupesName() As String
            Get
                Return ResourceManager.GetString("con_obj_DocumentGrupesName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_DocumentsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_DocumentsName", resourceCulture)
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
        
        Friend ReadOnly Property con_Obj_ReportsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_ReportsName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Account() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Account", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Message_AccountMove_Warning() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Message_AccountMove_Warning", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Message_AccountPlanConverting_AccountPlanConverted() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Message_AccountPlanConverting_AccountPlanConverted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Message_AccountPlanConverting_BackupDown() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Message_AccountPlanConverting_BackupDown", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Message_AccountPlanConverting_CopyRestored() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Message_AccountPlanConverting_CopyRestored", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Mnu_AccountConverting() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Mnu_AccountConverting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Mnu_AccountMoving() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Mnu_AccountMoving", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Mnu_AccountPlanList() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Mnu_AccountPlanList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Mnu_AccountPlans() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Mnu_AccountPlans", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Mnu_NewAccount() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Mnu_NewAccount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Mnu_NewClass() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Mnu_NewClass", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_Mnu_NewSubAccount() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_Mnu_NewSubAccount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_NewAccountPlan() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_NewAccountPlan", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_NewAccounts() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_NewAccounts", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlan_SubAccount() As String
            Get
                Return ResourceManager.GetString("conAccountPlan_SubAccount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlanList_AccountName() As String
            Get
                Return ResourceManager.GetString("conAccountPlanList_AccountName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlanList_AccountNumber() As String
            Get
                Return ResourceManager.GetString("conAccountPlanList_AccountNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountPlanList_AccountType() As String
            Get
                Return ResourceManager.GetString("conAccountPlanList_AccountType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountTurnOver_parameterCaption_AddresseePreview() As String
            Get
                Return ResourceManager.GetString("conAccountTurnOver_parameterCaption_AddresseePreview", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountTurnOver_parameterCaption_Adressee() As String
            Get
                Return ResourceManager.GetString("conAccountTurnOver_parameterCaption_Adressee", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountTurnOver_parameterCaption_CorrAddresseePreview() As String
            Get
                Return ResourceManager.GetString("conAccountTurnOver_parameterCaption_CorrAddresseePreview", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountTurnOver_parameterCaption_Currency() As String
            Get
                Return ResourceManager.GetString("conAccountTurnOver_parameterCaption_Currency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountTurnOver_parameterCaption_CurrencyType() As String
            Get
                Return ResourceManager.GetString("conAccountTurnOver_parameterCaption_CurrencyType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountTurnOver_parameterCaption_Period() As String
            Get
                Return ResourceManager.GetString("conAccountTurnOver_parameterCaption_Period", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountTurnOver_parameterCaption_PreviewCommonDocumentSum() As String
            Get
                Return ResourceManager.GetString("conAccountTurnOver_parameterCaption_PreviewCommonDocumentSum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountTurnOver_parameterCaption_SumSameDocument() As String
            Get
                Return ResourceManager.GetString("conAccountTurnOver_parameterCaption_SumSameDocument", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountTurnOver_parameterCaption_SumsByDay() As String
            Get
                Return ResourceManager.GetString("conAccountTurnOver_parameterCaption_SumsByDay", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountTurnOver_RestText() As String
            Get
                Return ResourceManager.GetString("conAccountTurnOver_RestText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountTurnOver_TotalOverPeriodText() As String
            Get
                Return ResourceManager.GetString("conAccountTurnOver_TotalOverPeriodText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conAccountView_Accordance() As String
            Get
                Return ResourceManager.GetString("conAccountView_Accordance", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conBR_caption_suma() As String
            Get
                Return ResourceManager.GetString("conBR_caption_suma", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_A_Account() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_A_Account", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_A_AdditionalPurpose() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_A_AdditionalPurpose", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_A_Bank() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_A_Bank", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_A_Company() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_A_Company", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_A_Contract() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_A_Contract", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_A_Customer() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_A_Customer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_A_Departament() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_A_Departament", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_A_Entry() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_A_Entry", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_A_Location() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_A_Location", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_A_Personnel() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_A_Personnel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_A_TransactionPurpose() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_A_TransactionPurpose", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_Currency() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_Currency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_CurrencyRate() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_CurrencyRate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_C_CurrencyValue() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_C_CurrencyValue", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_Credit() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_Credit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_A_Account() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_A_Account", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_A_AdditionalPurpose() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_A_AdditionalPurpose", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_A_Bank() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_A_Bank", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_A_Company() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_A_Company", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_A_Contract() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_A_Contract", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_A_Customer() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_A_Customer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_A_Departament() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_A_Departament", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_A_Entry() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_A_Entry", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_A_Location() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_A_Location", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_A_Personnel() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_A_Personnel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_A_TransactionPurpose() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_A_TransactionPurpose", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_Currency() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_Currency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_CurrencyRate() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_CurrencyRate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_D_CurrencyValue() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_D_CurrencyValue", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_Debit() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_Debit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_TransactionComment() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_TransactionComment", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_TransactionDate() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_TransactionDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_BR_TransactionValue() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_BR_TransactionValue", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_EntryComment() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_EntryComment", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_EntryDate() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_EntryDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_BROper_EntryNumber() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_BROper_EntryNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_PlainTags_Description_BROper() As String
            Get
                Return ResourceManager.GetString("conTAG_PlainTags_Description_BROper", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Table_Transaction() As String
            Get
                Return ResourceManager.GetString("conTAG_Table_Transaction", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_TableTags_Description_BROperItems() As String
            Get
                Return ResourceManager.GetString("conTAG_TableTags_Description_BROperItems", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conToolTip_RequiredField() As String
            Get
                Return ResourceManager.GetString("conToolTip_RequiredField", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property folderNewAccount_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("folderNewAccount_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property folderNewAccount_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("folderNewAccount_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_BROper() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_BROper", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_BROper16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_BROper16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_BRTemplate() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_BRTemplate", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_BRTemplate16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_BRTemplate16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_checkBR() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_checkBR", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_Class_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Class_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_Class_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Class_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_Layout() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Layout", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_MoneyIN() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_MoneyIN", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_MoneyIN16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_MoneyIN16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_MoneyOUT() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_MoneyOUT", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_MoneyOUT16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_MoneyOUT16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_NewSubAccount_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_NewSubAccount_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_NewSubAccount_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_NewSubAccount_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_OperGroup() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_OperGroup", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_OperGroup16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_OperGroup16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_stopBR() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_stopBR", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_SubAccount() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_SubAccount", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_SubAccount_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_SubAccount_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_table16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_table16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_table32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_table32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_warning() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_warning", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_caption() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_columns_caption_Account() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_columns_caption_Account", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_columns_caption_AccountAddressee() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_columns_caption_AccountAddressee", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_columns_caption_AccountCorrespondenceAddressee() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_columns_caption_AccountCorrespondenceAddressee", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_columns_caption_AccountCorrespondent() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_columns_caption_AccountCorrespondent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_columns_caption_Comments() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_columns_caption_Comments", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_columns_caption_Date() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_columns_caption_Date", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_columns_caption_Nr() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_columns_caption_Nr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_columns_caption_SumC() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_columns_caption_SumC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_columns_caption_SumCurrC() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_columns_caption_SumCurrC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_columns_caption_SumCurrD() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_columns_caption_SumCurrD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_AccountTurnOverLedger_columns_caption_SumD() As String
            Get
                Return ResourceManager.GetString("Journals_AccountTurnOverLedger_columns_caption_SumD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_BROperLedger_caption() As String
            Get
                Return ResourceManager.GetString("Journals_BROperLedger_caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_BROperLedger_columns_caption_AccountC() As String
            Get
                Return ResourceManager.GetString("Journals_BROperLedger_columns_caption_AccountC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_BROperLedger_columns_caption_AccountD() As String
            Get
                Return ResourceManager.GetString("Journals_BROperLedger_columns_caption_AccountD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_BROperLedger_columns_caption_AddresseeC() As String
            Get
                Return ResourceManager.GetString("Journals_BROperLedger_columns_caption_AddresseeC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_BROperLedger_columns_caption_AddresseeD() As String
            Get
                Return ResourceManager.GetString("Journals_BROperLedger_columns_caption_AddresseeD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_BROperLedger_columns_caption_Comment() As String
            Get
                Return ResourceManager.GetString("Journals_BROperLedger_columns_caption_Comment", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_BROperLedger_columns_caption_Date() As String
            Get
                Return ResourceManager.GetString("Journals_BROperLedger_columns_caption_Date", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_BROperLedger_columns_caption_Nr() As String
            Get
                Return ResourceManager.GetString("Journals_BROperLedger_columns_caption_Nr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_BROperLedger_columns_caption_Sum() As String
            Get
                Return ResourceManager.GetString("Journals_BROperLedger_columns_caption_Sum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_BROperLedger_columns_caption_SumCurrencyC() As String
            Get
                Return ResourceManager.GetString("Journals_BROperLedger_columns_caption_SumCurrencyC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_BROperLedger_columns_caption_SumCurrencyD() As String
            Get
                Return ResourceManager.GetString("Journals_BROperLedger_columns_caption_SumCurrencyD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_Caption_Row_Total() As String
            Get
                Return ResourceManager.GetString("Journals_Caption_Row_Total", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_CashJournal_caption() As String
            Get
                Return ResourceManager.GetString("Journals_CashJournal_caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_Main_columns_caption_Account() As String
            Get
                Return ResourceManager.GetString("Journals_Main_columns_caption_Account", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_Main_columns_caption_AccountName() As String
            Get
                Return ResourceManager.GetString("Journals_Main_columns_caption_AccountName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_Main_columns_caption_Credit() As String
            Get
                Return ResourceManager.GetString("Journals_Main_columns_caption_Credit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_Main_columns_caption_Debt() As String
            Get
                Return ResourceManager.GetString("Journals_Main_columns_caption_Debt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_Main_columns_caption_RestCredit() As String
            Get
                Return ResourceManager.GetString("Journals_Main_columns_caption_RestCredit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_Main_columns_caption_RestDebt() As String
            Get
                Return ResourceManager.GetString("Journals_Main_columns_caption_RestDebt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_Main_columns_caption_SaldoC() As String
            Get
                Return ResourceManager.GetString("Journals_Main_columns_caption_SaldoC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_Main_columns_caption_SaldoD() As String
            Get
                Return ResourceManager.GetString("Journals_Main_columns_caption_SaldoD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_MainJournal_caption() As String
            Get
                Return ResourceManager.GetString("Journals_MainJournal_caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_parameters_caption_Period() As String
            Get
                Return ResourceManager.GetString("Journals_parameters_caption_Period", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_PurchasedAndPayments_caption() As String
            Get
                Return ResourceManager.GetString("Journals_PurchasedAndPayments_caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_caption() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_BeginRestBaseCurrency() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_BeginRestBaseCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_BeginRestCurrency() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_BeginRestCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_ClientName() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_ClientName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_Comment() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_Comment", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_DateD() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_DateD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_Number() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_Number", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_PaymentBaseCurrency() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_PaymentBaseCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_PaymentComment() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_PaymentComment", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_PaymentCurrency() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_PaymentCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_PaymentInfo() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_PaymentInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_RestBaseCurrency() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_RestBaseCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_RestCurrency() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_RestCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_SumBaseCurrency() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_SumBaseCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_columns_caption_SumCurrency() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_columns_caption_SumCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_parameters_caption_Accounts() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_parameters_caption_Accounts", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_parameters_caption_Client() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_parameters_caption_Client", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_parameters_caption_JornalCurrencyType() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_parameters_caption_JornalCurrencyType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_parameters_caption_JornalDetalizationType() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_parameters_caption_JornalDetalizationType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Journals_SalesAndPayments_parameters_caption_OperationFilter() As String
            Get
                Return ResourceManager.GetString("Journals_SalesAndPayments_parameters_caption_OperationFilter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ucBRCommonDetails_InitialRest() As String
            Get
                Return ResourceManager.GetString("ucBRCommonDetails_InitialRest", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ucBRCommonDetails_UnknownAccount() As String
            Get
                Return ResourceManager.GetString("ucBRCommonDetails_UnknownAccount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conEmailing_DocumentCatalogCommonName() As String
            Get
                Return ResourceManager.GetString("conEmailing_DocumentCatalogCommonName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conGroupTotal() As String
            Get
                Return ResourceManager.GetString("conGroupTotal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Cat_Name_PrintableTemplates() As String
            Get
                Return ResourceManager.GetString("con_Cat_Name_PrintableTemplates", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ColumnSettings_No() As String
            Get
                Return ResourceManager.GetString("con_ColumnSettings_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ColumnSettings_Yes() As String
            Get
                Return ResourceManager.GetString("con_ColumnSettings_Yes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Message_Have_not_delete_permission() As String
            Get
                Return ResourceManager.GetString("con_Message_Have_not_delete_permission", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_BanksName() As String
            Get
                Return ResourceManager.GetString("con_Obj_BanksName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Q_Delete() As String
            Get
                Return ResourceManager.GetString("con_Q_Delete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuDelete() As String
            Get
                Return ResourceManager.GetString("con_mnuDelete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuToDeskTop() As String
            Get
                Return ResourceManager.GetString("con_mnuToDeskTop", resourceCulture)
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
    End Module
End Namespace
