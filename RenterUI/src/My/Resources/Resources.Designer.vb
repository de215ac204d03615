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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RenterUI.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property con_Action_Deleted() As String
            Get
                Return ResourceManager.GetString("con_Action_Deleted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Action_Edited() As String
            Get
                Return ResourceManager.GetString("con_Action_Edited", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_AddressArea_Name() As String
            Get
                Return ResourceManager.GetString("con_AddressArea_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Caption_Refresh() As String
            Get
                Return ResourceManager.GetString("con_Caption_Refresh", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Catalogue_Client_name() As String
            Get
                Return ResourceManager.GetString("con_Catalogue_Client_name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_DestinationNew() As String
            Get
                Return ResourceManager.GetString("con_DestinationNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_HistoryGroup_AddressArea() As String
            Get
                Return ResourceManager.GetString("con_HistoryGroup_AddressArea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_HistoryGroup_Clients() As String
            Get
                Return ResourceManager.GetString("con_HistoryGroup_Clients", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_HistoryGroup_Taxes() As String
            Get
                Return ResourceManager.GetString("con_HistoryGroup_Taxes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_HistoryUpdateDate() As String
            Get
                Return ResourceManager.GetString("con_HistoryUpdateDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Layout_Name() As String
            Get
                Return ResourceManager.GetString("con_Layout_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Not_Found() As String
            Get
                Return ResourceManager.GetString("con_Not_Found", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Obj_DestinationName() As String
            Get
                Return ResourceManager.GetString("con_Obj_DestinationName", resourceCulture)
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

        Friend ReadOnly Property con_Q_Delete() As String
            Get
                Return ResourceManager.GetString("con_Q_Delete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Refresh() As String
            Get
                Return ResourceManager.GetString("con_Refresh", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_RenterTax_ShowField_Name() As String
            Get
                Return ResourceManager.GetString("con_RenterTax_ShowField_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Report_Name() As String
            Get
                Return ResourceManager.GetString("con_Report_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Street_Name() As String
            Get
                Return ResourceManager.GetString("con_Street_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lve_history_Rate() As String
            Get
                Return ResourceManager.GetString("con_lve_history_Rate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_Account() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_Account", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_Address() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_Address", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_Calculated() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_Calculated", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_Calculatedvalue() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_Calculatedvalue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_Date() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_Date", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_From() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_From", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_Number() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_Number", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_Payer() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_Payer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_Peroid() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_Peroid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_Sum() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_Sum", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_Tariff() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_Tariff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_Tax() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_Tax", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwCalculateRent_Value_To() As String
            Get
                Return ResourceManager.GetString("con_lvwCalculateRent_Value_To", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvwHistoryCenter_Number() As String
            Get
                Return ResourceManager.GetString("con_lvwHistoryCenter_Number", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_HistoryAreaNumber() As String
            Get
                Return ResourceManager.GetString("con_lvw_HistoryAreaNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_HistoryCenter_Action() As String
            Get
                Return ResourceManager.GetString("con_lvw_HistoryCenter_Action", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_HistoryCenter_Card() As String
            Get
                Return ResourceManager.GetString("con_lvw_HistoryCenter_Card", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_HistoryCenter_Date() As String
            Get
                Return ResourceManager.GetString("con_lvw_HistoryCenter_Date", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_HistoryCenter_Note() As String
            Get
                Return ResourceManager.GetString("con_lvw_HistoryCenter_Note", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_HistoryCenter_User() As String
            Get
                Return ResourceManager.GetString("con_lvw_HistoryCenter_User", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_HistoryValidFrom() As String
            Get
                Return ResourceManager.GetString("con_lvw_HistoryValidFrom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_HistoryValidTO() As String
            Get
                Return ResourceManager.GetString("con_lvw_HistoryValidTO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_Area() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_Area", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_BuildingNimber() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_BuildingNimber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_ByArea() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_ByArea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_CancelReason() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_CancelReason", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_Center_Name() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_Center_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_CommonArea() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_CommonArea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_Description() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_Description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_Email() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_Email", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_HomeNumber() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_HomeNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_IncludeInCount() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_IncludeInCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_Index() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_Index", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_IndividualTariff() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_IndividualTariff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_IndividualValue() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_IndividualValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_RenterClient() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_RenterClient", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_Street() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_Street", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_TaxType() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_TaxType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_History_cancelDate() As String
            Get
                Return ResourceManager.GetString("con_lvw_History_cancelDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_lvw_history_ToSum() As String
            Get
                Return ResourceManager.GetString("con_lvw_history_ToSum", resourceCulture)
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

        Friend ReadOnly Property con_mnu_AddressAreaNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_AddressAreaNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_AddressStreetNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_AddressStreetNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_BuildingNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_BuildingNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_ChangeAddress() As String
            Get
                Return ResourceManager.GetString("con_mnu_ChangeAddress", resourceCulture)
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

        Friend ReadOnly Property con_mnu_RenterObjectNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_RenterObjectNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_Settings() As String
            Get
                Return ResourceManager.GetString("con_mnu_Settings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_SubGroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_SubGroupNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_TaxCalculate() As String
            Get
                Return ResourceManager.GetString("con_mnu_TaxCalculate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_TaxTypeNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_TaxTypeNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_obj_HistoryCenter() As String
            Get
                Return ResourceManager.GetString("con_obj_HistoryCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_obj_ReferencesName() As String
            Get
                Return ResourceManager.GetString("con_obj_ReferencesName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ico_Adress() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Adress", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_Adress16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Adress16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_Client() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Client", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_Client16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Client16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_Discount() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Discount", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_Discount16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Discount16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_history16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_history16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_history32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_history32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_layout() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_layout", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_renter() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_renter", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_renter16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_renter16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_tax() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_tax", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_tax16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_tax16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_users_into() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_users_into", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
