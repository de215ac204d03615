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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BCSystem2007.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property con_AuditInfo() As String
            Get
                Return ResourceManager.GetString("con_AuditInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_ConnectonParameters() As String
            Get
                Return ResourceManager.GetString("con_ConnectonParameters", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_info_BadUserNameOrPassword() As String
            Get
                Return ResourceManager.GetString("con_info_BadUserNameOrPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Info_FirmNotRegistered() As String
            Get
                Return ResourceManager.GetString("con_Info_FirmNotRegistered", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_info_NotGoodLicencesCount() As String
            Get
                Return ResourceManager.GetString("con_info_NotGoodLicencesCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Info_SqlDisconected() As String
            Get
                Return ResourceManager.GetString("con_Info_SqlDisconected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_info_SQLNotExist() As String
            Get
                Return ResourceManager.GetString("con_info_SQLNotExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Info_SyroLix5NotAuthorized() As String
            Get
                Return ResourceManager.GetString("con_Info_SyroLix5NotAuthorized", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Message_Update10() As String
            Get
                Return ResourceManager.GetString("con_Message_Update10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Message_Update11() As String
            Get
                Return ResourceManager.GetString("con_Message_Update11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Message_Update4() As String
            Get
                Return ResourceManager.GetString("con_Message_Update4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Message_Update5() As String
            Get
                Return ResourceManager.GetString("con_Message_Update5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Message_Update6() As String
            Get
                Return ResourceManager.GetString("con_Message_Update6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Message_Update7() As String
            Get
                Return ResourceManager.GetString("con_Message_Update7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Message_Update8() As String
            Get
                Return ResourceManager.GetString("con_Message_Update8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Message_Update9() As String
            Get
                Return ResourceManager.GetString("con_Message_Update9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Message_Update_BadFileFormat() As String
            Get
                Return ResourceManager.GetString("con_Message_Update_BadFileFormat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Q_Delete() As String
            Get
                Return ResourceManager.GetString("con_Q_Delete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conBCMain_Message_Error_CannotRejectReservation() As String
            Get
                Return ResourceManager.GetString("conBCMain_Message_Error_CannotRejectReservation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conBCMain_Message_Error_CreatingTransaction() As String
            Get
                Return ResourceManager.GetString("conBCMain_Message_Error_CreatingTransaction", resourceCulture)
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

        Friend ReadOnly Property conRegistration_ErrorConnectingToServer() As String
            Get
                Return ResourceManager.GetString("conRegistration_ErrorConnectingToServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conRegistration_UpdateCanceled() As String
            Get
                Return ResourceManager.GetString("conRegistration_UpdateCanceled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Bank_Account() As String
            Get
                Return ResourceManager.GetString("conTAG_Bank_Account", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Bank_Name() As String
            Get
                Return ResourceManager.GetString("conTAG_Bank_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_BankAccounts() As String
            Get
                Return ResourceManager.GetString("conTAG_BankAccounts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_BankCode() As String
            Get
                Return ResourceManager.GetString("conTAG_BankCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_BankDefaultAccount() As String
            Get
                Return ResourceManager.GetString("conTAG_BankDefaultAccount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_BankDefaultAccountGroupName() As String
            Get
                Return ResourceManager.GetString("conTAG_BankDefaultAccountGroupName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_BankDefaultCode() As String
            Get
                Return ResourceManager.GetString("conTAG_BankDefaultCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_BankDefaultName() As String
            Get
                Return ResourceManager.GetString("conTAG_BankDefaultName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_BaseCurrency() As String
            Get
                Return ResourceManager.GetString("conTAG_BaseCurrency", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Common() As String
            Get
                Return ResourceManager.GetString("conTAG_Common", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_ADDR() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_ADDR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_Cashier() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_Cashier", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_CashierTitle() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_CashierTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_City() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_City", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_Code() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_Code", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_Country() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_Country", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_Director() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_Director", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_DirectorTitle() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_DirectorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_Email() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_Email", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_FAX() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_FAX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_Finacier() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_Finacier", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_FinacierTitle() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_FinacierTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTag_Company_Name() As String
            Get
                Return ResourceManager.GetString("conTag_Company_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_OurCompany() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_OurCompany", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_Registration() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_Registration", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_Street() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_Street", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_Tel() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_Tel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_Type() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_Type", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_TypeCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_TypeCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_Company_VATCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Company_VATCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_CurrentDate() As String
            Get
                Return ResourceManager.GetString("conTAG_CurrentDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_CurrentDateTime() As String
            Get
                Return ResourceManager.GetString("conTAG_CurrentDateTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_CurrentYear() As String
            Get
                Return ResourceManager.GetString("conTAG_CurrentYear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_CurrentYearMonth() As String
            Get
                Return ResourceManager.GetString("conTAG_CurrentYearMonth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_User() As String
            Get
                Return ResourceManager.GetString("conTAG_User", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_User_LastName() As String
            Get
                Return ResourceManager.GetString("conTAG_User_LastName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_User_Name() As String
            Get
                Return ResourceManager.GetString("conTAG_User_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTAG_User_Title() As String
            Get
                Return ResourceManager.GetString("conTAG_User_Title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conTag_Value_Separate_Line() As String
            Get
                Return ResourceManager.GetString("conTag_Value_Separate_Line", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
