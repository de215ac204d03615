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
    Public Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DalriVan.Resources", GetType(Resources).Assembly)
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
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public ReadOnly Property con_Caption_Refresh() As String
            Get
                Return ResourceManager.GetString("con_Caption_Refresh", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Cat_Name_PrintableDocumentsAndTemplates() As String
            Get
                Return ResourceManager.GetString("con_Cat_Name_PrintableDocumentsAndTemplates", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Cat_Name_PrintableTemplates() As String
            Get
                Return ResourceManager.GetString("con_Cat_Name_PrintableTemplates", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Message_Have_not_delete_permission() As String
            Get
                Return ResourceManager.GetString("con_Message_Have_not_delete_permission", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_mnu_Find() As String
            Get
                Return ResourceManager.GetString("con_mnu_Find", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_mnu_GroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_GroupNew", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_mnu_Preview() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_mnu_Print() As String
            Get
                Return ResourceManager.GetString("con_mnu_Print", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_mnu_SubGroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_SubGroupNew", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_mnuDelete() As String
            Get
                Return ResourceManager.GetString("con_mnuDelete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_mnuToDeskTop() As String
            Get
                Return ResourceManager.GetString("con_mnuToDeskTop", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Obj_Administration() As String
            Get
                Return ResourceManager.GetString("con_Obj_Administration", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Obj_BanksName() As String
            Get
                Return ResourceManager.GetString("con_Obj_BanksName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Obj_CurrencyName() As String
            Get
                Return ResourceManager.GetString("con_Obj_CurrencyName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Obj_DocumentsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_DocumentsName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Obj_FirmsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_FirmsName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Obj_GoodsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_GoodsName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Obj_PersonalName() As String
            Get
                Return ResourceManager.GetString("con_Obj_PersonalName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Obj_PersonName() As String
            Get
                Return ResourceManager.GetString("con_Obj_PersonName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_obj_ReferencesName() As String
            Get
                Return ResourceManager.GetString("con_obj_ReferencesName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Obj_ReportsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_ReportsName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_obj_SecUsersName() As String
            Get
                Return ResourceManager.GetString("con_obj_SecUsersName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_obj_SQLRunner_Text() As String
            Get
                Return ResourceManager.GetString("con_obj_SQLRunner_Text", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Q_Delete() As String
            Get
                Return ResourceManager.GetString("con_Q_Delete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Text_No() As String
            Get
                Return ResourceManager.GetString("con_Text_No", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property con_Text_Yes() As String
            Get
                Return ResourceManager.GetString("con_Text_Yes", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property conEmailing_DocumentCatalogCommonName() As String
            Get
                Return ResourceManager.GetString("conEmailing_DocumentCatalogCommonName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property conRegistration_CodeNotExist() As String
            Get
                Return ResourceManager.GetString("conRegistration_CodeNotExist", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property conRegistration_EnterCode() As String
            Get
                Return ResourceManager.GetString("conRegistration_EnterCode", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property conRegistration_ErrorConnectingToPrinotiaAuthorizationService() As String
            Get
                Return ResourceManager.GetString("conRegistration_ErrorConnectingToPrinotiaAuthorizationService", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property conRegistration_ErrorConnectingToLTBCurrencyService() As String
            Get
                Return ResourceManager.GetString("conRegistration_ErrorConnectingToLTBCurrencyService", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property conRegistration_ErrorConnectingToServer() As String
            Get
                Return ResourceManager.GetString("conRegistration_ErrorConnectingToServer", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property conRegistration_Registered() As String
            Get
                Return ResourceManager.GetString("conRegistration_Registered", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property conRegistration_UpdateCanceled() As String
            Get
                Return ResourceManager.GetString("conRegistration_UpdateCanceled", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
