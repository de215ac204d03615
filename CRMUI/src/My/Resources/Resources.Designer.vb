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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("CRMUI.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property con_Contact() As String
            Get
                Return ResourceManager.GetString("con_Contact", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Contact_ClientCenter() As String
            Get
                Return ResourceManager.GetString("con_Contact_ClientCenter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwActual_BackgroundText_DataRefreshing() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwActual_BackgroundText_DataRefreshing", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwActual_TemplateTaskInfo() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwActual_TemplateTaskInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_LvwColumn_ContactNumber() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_LvwColumn_ContactNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_LvwColumn_ContactObject() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_LvwColumn_ContactObject", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_LvwColumn_ContactProject() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_LvwColumn_ContactProject", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_LvwColumn_ContactType() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_LvwColumn_ContactType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_LvwColumn_Firm() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_LvwColumn_Firm", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_LvwColumn_Information() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_LvwColumn_Information", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwContractColumn_Manager() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwContractColumn_Manager", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwContractColumn_Number() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwContractColumn_Number", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwContractColumn_State() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwContractColumn_State", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwContractColumn_Sum() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwContractColumn_Sum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwContractColumn_ValidFrom() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwContractColumn_ValidFrom", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwContractColumn_ValidTo() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwContractColumn_ValidTo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwDocumentColumn_DocumentDate() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwDocumentColumn_DocumentDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwDocumentColumn_DocumentDebt() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwDocumentColumn_DocumentDebt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwDocumentColumn_DocumentGroup() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwDocumentColumn_DocumentGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwDocumentColumn_DocumentInfo() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwDocumentColumn_DocumentInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwDocumentColumn_DocumentSum() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwDocumentColumn_DocumentSum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwFirmColumn_Address() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwFirmColumn_Address", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwFirmColumn_Email() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwFirmColumn_Email", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwFirmColumn_Name() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwFirmColumn_Name", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwFirmColumn_Region() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwFirmColumn_Region", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwFirmColumn_Tel() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwFirmColumn_Tel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwRepairColumn_Manager() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwRepairColumn_Manager", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwRepairColumn_Number() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwRepairColumn_Number", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwRepairColumn_Product() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwRepairColumn_Product", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwRepairColumn_State() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwRepairColumn_State", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwTasksColumn_CompleteDate() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwTasksColumn_CompleteDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwTasksColumn_Description() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwTasksColumn_Description", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwTasksColumn_ManagerName() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwTasksColumn_ManagerName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwTasksColumn_PlanDate() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwTasksColumn_PlanDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwTasksColumn_StatusTypeName() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwTasksColumn_StatusTypeName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwTasksColumn_TargetManagerName() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwTasksColumn_TargetManagerName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_lvwTasksColumn_Type() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_lvwTasksColumn_Type", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_WaterMark_Firm_Or_CRM_Number() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_WaterMark_Firm_Or_CRM_Number", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactCenterView_WaterMark_FirmsFilter() As String
            Get
                Return ResourceManager.GetString("con_ContactCenterView_WaterMark_FirmsFilter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTaskTypeView_lvw_Name() As String
            Get
                Return ResourceManager.GetString("con_ContactTaskTypeView_lvw_Name", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTaskTypeView_lvw_SortNumber() As String
            Get
                Return ResourceManager.GetString("con_ContactTaskTypeView_lvw_SortNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTaskTypeView_lvw_stdState() As String
            Get
                Return ResourceManager.GetString("con_ContactTaskTypeView_lvw_stdState", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTaskView_lvwStatuses_Comment() As String
            Get
                Return ResourceManager.GetString("con_ContactTaskView_lvwStatuses_Comment", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTaskView_lvwStatuses_Date() As String
            Get
                Return ResourceManager.GetString("con_ContactTaskView_lvwStatuses_Date", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTaskView_lvwStatuses_Manager() As String
            Get
                Return ResourceManager.GetString("con_ContactTaskView_lvwStatuses_Manager", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTaskView_lvwStatuses_State() As String
            Get
                Return ResourceManager.GetString("con_ContactTaskView_lvwStatuses_State", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTaskView_MainGroupBox() As String
            Get
                Return ResourceManager.GetString("con_ContactTaskView_MainGroupBox", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTaskView_PriorityHigh() As String
            Get
                Return ResourceManager.GetString("con_ContactTaskView_PriorityHigh", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTaskView_PriorityLow() As String
            Get
                Return ResourceManager.GetString("con_ContactTaskView_PriorityLow", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTaskView_PriorityNormal() As String
            Get
                Return ResourceManager.GetString("con_ContactTaskView_PriorityNormal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactTypes() As String
            Get
                Return ResourceManager.GetString("con_ContactTypes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_Attachments() As String
            Get
                Return ResourceManager.GetString("con_ContactView_Attachments", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_CreditLimit() As String
            Get
                Return ResourceManager.GetString("con_ContactView_CreditLimit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_DocumentCommonInfo() As String
            Get
                Return ResourceManager.GetString("con_ContactView_DocumentCommonInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_DocumentInfo_OFFER() As String
            Get
                Return ResourceManager.GetString("con_ContactView_DocumentInfo_OFFER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_DocumentInfo_OFFER_Completed() As String
            Get
                Return ResourceManager.GetString("con_ContactView_DocumentInfo_OFFER_Completed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_DocumentInfo_OFFER_NotCompleted() As String
            Get
                Return ResourceManager.GetString("con_ContactView_DocumentInfo_OFFER_NotCompleted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_DocumentInfo_SALE() As String
            Get
                Return ResourceManager.GetString("con_ContactView_DocumentInfo_SALE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_DocumentInfo_SALE_PayTo() As String
            Get
                Return ResourceManager.GetString("con_ContactView_DocumentInfo_SALE_PayTo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_DoublClick() As String
            Get
                Return ResourceManager.GetString("con_ContactView_DoublClick", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_FirmCommonInfo() As String
            Get
                Return ResourceManager.GetString("con_ContactView_FirmCommonInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_NewDocument() As String
            Get
                Return ResourceManager.GetString("con_ContactView_NewDocument", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_NewInfo() As String
            Get
                Return ResourceManager.GetString("con_ContactView_NewInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_NewRepair() As String
            Get
                Return ResourceManager.GetString("con_ContactView_NewRepair", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_NewTask() As String
            Get
                Return ResourceManager.GetString("con_ContactView_NewTask", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_Repairs() As String
            Get
                Return ResourceManager.GetString("con_ContactView_Repairs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_TaskCommonInfo() As String
            Get
                Return ResourceManager.GetString("con_ContactView_TaskCommonInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactView_TradeDocuments() As String
            Get
                Return ResourceManager.GetString("con_ContactView_TradeDocuments", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ContactvView_lvwDocumentColumn_DocumentNumber() As String
            Get
                Return ResourceManager.GetString("con_ContactvView_lvwDocumentColumn_DocumentNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_CRM() As String
            Get
                Return ResourceManager.GetString("con_CRM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_CRM_Project() As String
            Get
                Return ResourceManager.GetString("con_CRM_Project", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_CRM_Tasks() As String
            Get
                Return ResourceManager.GetString("con_CRM_Tasks", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_CRM_Tasks_TypeStates() As String
            Get
                Return ResourceManager.GetString("con_CRM_Tasks_TypeStates", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Documents() As String
            Get
                Return ResourceManager.GetString("con_Documents", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Firms() As String
            Get
                Return ResourceManager.GetString("con_Firms", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Goods() As String
            Get
                Return ResourceManager.GetString("con_Goods", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Contact_New() As String
            Get
                Return ResourceManager.GetString("con_mnu_Contact_New", resourceCulture)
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
        
        Friend ReadOnly Property con_mnu_Preview_Comleted() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview_Comleted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Preview_NonComleted() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview_NonComleted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Preview_NonRejected() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview_NonRejected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Preview_OnlyMy() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview_OnlyMy", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Preview_Period() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview_Period", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Preview_Rejected() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview_Rejected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_SubGroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_SubGroupNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuDelete() As String
            Get
                Return ResourceManager.GetString("con_mnuDelete", resourceCulture)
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
        
        Friend ReadOnly Property con_NewCRMType() As String
            Get
                Return ResourceManager.GetString("con_NewCRMType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_NewGroup() As String
            Get
                Return ResourceManager.GetString("con_NewGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Persons() As String
            Get
                Return ResourceManager.GetString("con_Persons", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_References() As String
            Get
                Return ResourceManager.GetString("con_References", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Repair() As String
            Get
                Return ResourceManager.GetString("con_Repair", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Trade() As String
            Get
                Return ResourceManager.GetString("con_Trade", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Active_Closed() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Active_Closed", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Active_Closed16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Active_Closed16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Active_Completed() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Active_Completed", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Active_Completed16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Active_Completed16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Active_Recorded() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Active_Recorded", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Active_Recorded16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Active_Recorded16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Active_Started() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Active_Started", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Active_Started16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Active_Started16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Overdue_Closed() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Overdue_Closed", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Overdue_Closed16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Overdue_Closed16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Overdue_Completed() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Overdue_Completed", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Overdue_Completed16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Overdue_Completed16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Overdue_Recorded() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Overdue_Recorded", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Overdue_Recorded16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Overdue_Recorded16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Overdue_Started() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Overdue_Started", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Overdue_Started16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Overdue_Started16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Rejected() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Rejected", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact_Rejected16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact_Rejected16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Contact16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_AcceptonType() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_AcceptonType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_Contract() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_Contract", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_CRMData() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_CRMData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_Customer() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_Customer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_CustomerAddress() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_CustomerAddress", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_CustomerCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_CustomerCode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_Description() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_Description", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_Documents() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_Documents", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_EntryNumber() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_EntryNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_IsRejected() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_IsRejected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_PersonForContact() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_PersonForContact", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_Solution() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_Solution", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Description_CRMContacts_WhoRegister() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_CRMContacts_WhoRegister", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property CRMContact16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CRMContact16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property CRMContact32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CRMContact32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Find() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Find", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PriorityHigh16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PriorityHigh16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PriorityLow16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PriorityLow16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property con_Cat_Name_PrintableDocumentsAndTemplates() As String
            Get
                Return ResourceManager.GetString("con_Cat_Name_PrintableDocumentsAndTemplates", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_ReportsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_ReportsName", resourceCulture)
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
    End Module
End Namespace
