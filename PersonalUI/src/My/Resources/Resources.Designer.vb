Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PersonalUI.Resources", GetType(Resources).Assembly)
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
        Friend ReadOnly Property BlankDocument() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BlankDocument", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property CheckedDocument() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckedDocument", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property CheckedItem() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckedItem", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_GroupNew() As String
            Get
                Return ResourceManager.GetString("con_GroupNew", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_ItemNew() As String
            Get
                Return ResourceManager.GetString("con_ItemNew", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnu_Find() As String
            Get
                Return ResourceManager.GetString("con_mnu_Find", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnu_Preview() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuBlockUpdating() As String
            Get
                Return ResourceManager.GetString("con_mnuBlockUpdating", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuDelete() As String
            Get
                Return ResourceManager.GetString("con_mnuDelete", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuDepartmentNew() As String
            Get
                Return ResourceManager.GetString("con_mnuDepartmentNew", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuNewOrder() As String
            Get
                Return ResourceManager.GetString("con_mnuNewOrder", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuNewOrderType() As String
            Get
                Return ResourceManager.GetString("con_mnuNewOrderType", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuNewTimeTable() As String
            Get
                Return ResourceManager.GetString("con_mnuNewTimeTable", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuNewYearHolidays() As String
            Get
                Return ResourceManager.GetString("con_mnuNewYearHolidays", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuPersonalSettings() As String
            Get
                Return ResourceManager.GetString("con_mnuPersonalSettings", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuPretender() As String
            Get
                Return ResourceManager.GetString("con_mnuPretender", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuPreviewSettings() As String
            Get
                Return ResourceManager.GetString("con_mnuPreviewSettings", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuSFSettings() As String
            Get
                Return ResourceManager.GetString("con_mnuSFSettings", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuTimeTableSettings() As String
            Get
                Return ResourceManager.GetString("con_mnuTimeTableSettings", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuToDeskTop() As String
            Get
                Return ResourceManager.GetString("con_mnuToDeskTop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_mnuUserNew() As String
            Get
                Return ResourceManager.GetString("con_mnuUserNew", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_Obj_Name_PersonalContract() As String
            Get
                Return ResourceManager.GetString("con_Obj_Name_PersonalContract", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_Obj_Name_PersonalOrders() As String
            Get
                Return ResourceManager.GetString("con_Obj_Name_PersonalOrders", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_Obj_Name_PersonalSchedule() As String
            Get
                Return ResourceManager.GetString("con_Obj_Name_PersonalSchedule", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_Obj_Name_PersonalTimeCodes() As String
            Get
                Return ResourceManager.GetString("con_Obj_Name_PersonalTimeCodes", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_Obj_Name_PersonalTimeTable() As String
            Get
                Return ResourceManager.GetString("con_Obj_Name_PersonalTimeTable", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_PersonalOrderMember_NewRecord() As String
            Get
                Return ResourceManager.GetString("con_PersonalOrderMember_NewRecord", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_User_ACCOUNT() As String
            Get
                Return ResourceManager.GetString("con_User_ACCOUNT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property con_User_NEW_ACCOUNT() As String
            Get
                Return ResourceManager.GetString("con_User_NEW_ACCOUNT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conNewWorkTimeNormVariant() As String
            Get
                Return ResourceManager.GetString("conNewWorkTimeNormVariant", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conNewWorkTimeNormYear() As String
            Get
                Return ResourceManager.GetString("conNewWorkTimeNormYear", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_Address() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_Address", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_AddressInForeignState() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_AddressInForeignState", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_Birthday() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_Birthday", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_BirthPlace() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_BirthPlace", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_Citizenship() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_Citizenship", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_CitizenshipCountry() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_CitizenshipCountry", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_Comments() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_Comments", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_Education() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_Education", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_Email() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_Email", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_FamilyRelationship() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_FamilyRelationship", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_FamilyStatus() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_FamilyStatus", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_MilitaryCertificateNumber() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_MilitaryCertificateNumber", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_MilitaryDutyDateTo() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_MilitaryDutyDateTo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_MilitaryPreparedness() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_MilitaryPreparedness", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_MilitaryRank() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_MilitaryRank", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_MilitaryRegistration() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_MilitaryRegistration", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_MilitarySpeciality() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_MilitarySpeciality", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_Municipality() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_Municipality", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_Nationality() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_Nationality", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_PassportFromDate() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_PassportFromDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_PassportNumber() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_PassportNumber", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_PassportPoliceDepartment() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_PassportPoliceDepartment", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_PassportSerija() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_PassportSerija", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_PassportValidDate() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_PassportValidDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_PermanentResidenceIndication() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_PermanentResidenceIndication", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_PersonalNumber() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_PersonalNumber", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_ServeInTheArmy() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_ServeInTheArmy", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_Sex() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_Sex", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_SodraNumeris() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_SodraNumeris", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_SodraSerija() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_SodraSerija", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_Telephone() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_Telephone", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_UsabilityForMilitaryServe() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_UsabilityForMilitaryServe", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_UserPersonalCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_UserPersonalCode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_WorkBeginingDate() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_WorkBeginingDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Card_WorkEndingDate() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Card_WorkEndingDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Education_DateFrom() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Education_DateFrom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Education_DateTo() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Education_DateTo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Education_Document() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Education_Document", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Education_Institution() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Education_Institution", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_Education_Speciality() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_Education_Speciality", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_Personal_SalarySumInWords() As String
            Get
                Return ResourceManager.GetString("conTAG_Personal_SalarySumInWords", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_BreakOffComment() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_BreakOffComment", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_BreakOffDate() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_BreakOffDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_ContractDate() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_ContractDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_ContractType() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_ContractType", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_DepartmentName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_DepartmentName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_Number() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_Number", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_Salary() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_Salary", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_ScheduleTemplateName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_ScheduleTemplateName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_TerminDate() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_TerminDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_TestPeriod() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_TestPeriod", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_TitleName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_TitleName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_ValidFromDate() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_ValidFromDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_WorkDuration() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_WorkDuration", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_WorkDurationLessening() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_WorkDurationLessening", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalContract_WorkFromDate() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalContract_WorkFromDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_BuisnesTrip_Menu() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_BuisnesTrip_Menu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_CommonInfo_Menu() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_CommonInfo_Menu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_DateComeIntoForce() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_DateComeIntoForce", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_DocumentName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_DocumentName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_DocumentNumber() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_DocumentNumber", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_DoсumentDate() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_DoсumentDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_FirstMeberInfo_Menu() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_FirstMeberInfo_Menu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_Table_BuisnesTrip() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_Table_BuisnesTrip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_Table_BuisnesTrip_CountryName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_Table_BuisnesTrip_CountryName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_Table_BuisnesTrip_DailyAllowance() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_Table_BuisnesTrip_DailyAllowance", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_Table_BuisnesTrip_DailyAllowanceSum() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_Table_BuisnesTrip_DailyAllowanceSum", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_Table_BuisnesTrip_RegionName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_Table_BuisnesTrip_RegionName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_Table_Members() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_Table_Members", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_DateFrom() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_DateFrom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_DateTo() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_DateTo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_DaysCount() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_DaysCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_Department() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_Department", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_LastName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_LastName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_Name() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_Name", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_Name_LastName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_Name_LastName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_Name_LastName_Title() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_Name_LastName_Title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_PersonalGroup() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_PersonalGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_Salary() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_Salary", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_ShortName_LastName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_ShortName_LastName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_TimeBoardNumber() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_TimeBoardNumber", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_Title() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_Title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_User_Title_Name_LastName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_User_Title_Name_LastName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_Users_Name_LastName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_Users_Name_LastName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_Users_Name_LastName_Title() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_Users_Name_LastName_Title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_Users_ShortName_LastName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_Users_ShortName_LastName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalOrder_Users_Title_Name_LastName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalOrder_Users_Title_Name_LastName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalSchedule_Variant_Break() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalSchedule_Variant_Break", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalSchedule_Variant_BreakAdditional() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalSchedule_Variant_BreakAdditional", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalSchedule_Variant_Code() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalSchedule_Variant_Code", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalSchedule_Variant_FreeHours() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalSchedule_Variant_FreeHours", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalSchedule_Variant_FreeHoursAddedToWork() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalSchedule_Variant_FreeHoursAddedToWork", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalSchedule_Variant_WorkHours() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalSchedule_Variant_WorkHours", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalSchedule_Variant_WorkHoursAtNight() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalSchedule_Variant_WorkHoursAtNight", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalSchedule_Variant_WorkPeriod() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalSchedule_Variant_WorkPeriod", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalTimeTable_AbsentCode() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalTimeTable_AbsentCode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalTimeTable_AbsentDays() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalTimeTable_AbsentDays", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalTimeTable_AbsentHours() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalTimeTable_AbsentHours", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalTimeTable_AbsentName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalTimeTable_AbsentName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_PersonalTimeTable_DepartmentName() As String
            Get
                Return ResourceManager.GetString("conTAG_PersonalTimeTable_DepartmentName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTAG_RowNumber() As String
            Get
                Return ResourceManager.GetString("conTAG_RowNumber", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property conTimeTableNew() As String
            Get
                Return ResourceManager.GetString("conTimeTableNew", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DeletedDocument() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DeletedDocument", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DEPARTMENT32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DEPARTMENT32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DEPARTNENT() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DEPARTNENT", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property document16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("document16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property document32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("document32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Holidays16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Holidays16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Holidays32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Holidays32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property OrderType16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("OrderType16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property OrderType32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("OrderType32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PersonalOrder16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonalOrder16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PersonalOrder32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonalOrder32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PersonalStaff16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonalStaff16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PersonalStaff32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonalStaff32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PersonalTimeCode16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonalTimeCode16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PersonalTimeCode32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonalTimeCode32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PersonalUser16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonalUser16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PersonalUser32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonalUser32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PersonalUserDelete16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonalUserDelete16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PersonalUserDelete32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PersonalUserDelete32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Pretender16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Pretender16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Pretender32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Pretender32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property SalaryCodes0_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SalaryCodes0_16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property SalaryCodes0_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SalaryCodes0_32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Schedule16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Schedule16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Schedule32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Schedule32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ScheduleRowType16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ScheduleRowType16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ScheduleRowType32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ScheduleRowType32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ScheduleTemplates16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ScheduleTemplates16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ScheduleTemplates32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ScheduleTemplates32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property StaffTitle16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StaffTitle16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property StaffTitle32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StaffTitle32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property StaffTitleBoss16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StaffTitleBoss16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property StaffTitleBoss32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StaffTitleBoss32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property StaffTitleBossUser16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StaffTitleBossUser16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property StaffTitleBossUser32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StaffTitleBossUser32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property StaffTitleUser16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StaffTitleUser16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property StaffTitleUser32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StaffTitleUser32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Time16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Time16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Time32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Time32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property TimeTable16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("TimeTable16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property TimeTable32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("TimeTable32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property UserGreen16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("UserGreen16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property UserGreen32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("UserGreen32", resourceCulture)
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
        Friend ReadOnly Property WarningItem() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("WarningItem", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Woman() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Woman", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property WorkTimeNorms16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("WorkTimeNorms16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property WorkTimeNorms32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("WorkTimeNorms32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Spausdinami dokumentai ir šablonai.
        '''</summary>
        Friend ReadOnly Property con_Cat_Name_PrintableDocumentsAndTemplates() As String
            Get
                Return ResourceManager.GetString("con_Cat_Name_PrintableDocumentsAndTemplates", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Ataskaitos.
        '''</summary>
        Friend ReadOnly Property con_Obj_ReportsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_ReportsName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Žinynai.
        '''</summary>
        Friend ReadOnly Property con_obj_ReferencesName() As String
            Get
                Return ResourceManager.GetString("con_obj_ReferencesName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Ar tikrai norite ištrinti?{0}{1}.
        '''</summary>
        Friend ReadOnly Property con_Q_Delete() As String
            Get
                Return ResourceManager.GetString("con_Q_Delete", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
