' Prepares the contract dialog on load. It first checks the timetable authorization and the
' contract permission, then enables or locks the editable controls depending on whether orders
' already exist for the contract. For a first contract it also seeds default values from the
' employee record and adds a starting holidays row, and only then fills the controls and lists.
' boolChanging stays True for the whole sequence.
Imports BCBaseViews
Imports BCBaseViews.BCErrProvider
Imports BCBaseViews.BCFieldValid
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Imports BCWPFControls

Partial Public Class frmPersonalContract
    Inherits BCBaseViews.BCDialog

    Private WithEvents dtpDateRest As System.Windows.Forms.DateTimePicker

    Private Sub frmPersonalContract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True

        ' This flag must be set before SetControlUpdatePermission, because the schedule-template
        ' rule reads it.
        IsPersonalTimeTableAuthorized = BCSystem.MainUI.CheckAuthorization("0101", "0002")

        PersonalSec = Me.PersonalUIO.BCSecurity.CheckPermission("CPersonal")

        SetControlUpdatePermission()

        ' Defaults are seeded before FillControls so that the controls show them.
        If boolFirstContract Then
            FillPrimaryValues()
        End If

        FillControls()
        FillNotExperiencePeriod()
        FillHolidays()
        FillWorkYears()
        FillExtraHolidays()

        boolChanging = False
    End Sub

    Private Sub FillPrimaryValues()
        Dim drPersonal As DataRow
        ' Today's date is the fallback for the three contract dates when the employee has no
        ' UsrAccDate.
        dtpContractDate.Value = Today.ToShortDateString
        drPersonal = Me.PersonalUIO.Fields

        If Not drPersonal.IsNull("UsrAccDate") Then
            Me.PersonalContractUIO.Fields("ContractDate") = drPersonal("UsrAccDate")
            Me.PersonalContractUIO.Fields("ValidFromDate") = drPersonal("UsrAccDate")
            Me.PersonalContractUIO.Fields("WorkFromDate") = drPersonal("UsrAccDate")
            ' The holidays rest date is set to one day before the acceptance date.
            Me.PersonalContractUIO.Fields("HolidaysRestDate") = DateAdd(DateInterval.Day, -1, CDate(drPersonal("UsrAccDate")))
        Else
            Me.PersonalContractUIO.Fields("ContractDate") = dtpContractDate.Value
            Me.PersonalContractUIO.Fields("ValidFromDate") = dtpContractDate.Value
            Me.PersonalContractUIO.Fields("WorkFromDate") = dtpContractDate.Value

        End If

        If Not drPersonal.IsNull("UsrRelDate") Then
            Me.PersonalContractUIO.Fields("BreakOffDate") = drPersonal("UsrRelDate")
        End If

        If Not drPersonal.IsNull("DepartmentID") Then
            Me.PersonalContractUIO.Fields("DepartmentID") = drPersonal("DepartmentID")
        End If

        ' ParentID is compared without a null check, and only a positive value is copied as the
        ' user group.
        If drPersonal("ParentID") > 0 Then
            Me.PersonalContractUIO.Fields("UserGroupID") = drPersonal("ParentID")
        End If

        If Not drPersonal.IsNull("TitleID") Then
            Me.PersonalContractUIO.Fields("TitleID") = drPersonal("TitleID")
        End If

        Me.PersonalContractUIO.Fields("MainContractIndication") = 1

        drPersonal = Nothing

        ' Rows.Add with no arguments appends an empty row. The row is linked to the contract by
        ' its GUID and starts at WorkFromDate.
        Dim drPersonalContractHolidays As DataRow = Me.PersonalContractUIO.Ds.Tables("PersonalContractHolidays").Rows.Add
        drPersonalContractHolidays.Item("GUID") = Guid.NewGuid
        drPersonalContractHolidays.Item("PersonalContractGUID") = Me.PersonalContractUIO.Fields.Item("GUID")
        drPersonalContractHolidays.Item("DateFrom") = Me.PersonalContractUIO.Fields.Item("WorkFromDate")


        ' The norm is 35 when work starts before GimimoData plus 18 years, for example when work
        ' starts 17 years after it. Otherwise it is 28, including when either date is null.
        If Not Me.PersonalUIO.Fields.IsNull("GimimoData") AndAlso _
            Not Me.PersonalContractUIO.Fields.IsNull("WorkFromDate") AndAlso _
            Me.PersonalContractUIO.Fields.Item("WorkFromDate") < DateAdd(DateInterval.Year, 18.0#, CDate(Me.PersonalUIO.Fields("GimimoData"))) Then
            drPersonalContractHolidays.Item("HolidaysNorm") = 35
        Else
            drPersonalContractHolidays.Item("HolidaysNorm") = 28
        End If

        drPersonalContractHolidays = Nothing
    End Sub

    Private Sub SetControlUpdatePermission()
        Dim boolEnable As Boolean
        Dim PersonalContractStaffTable As DataTable
        ' An OIDR shorter than 9 characters leaves every control editable. Otherwise the orders
        ' are fetched with the parameter "personalID,contractID".
        If Me.PersonalContractUIO.OIDR.Length < 9 Then
            boolEnable = True
        Else
            Dim PersonalContractResult As BOResult
            PersonalContractResult = Me.PersonalUIO.BCMainUI.Properties("DO0100100_GetUserOrdersByContract", Me.PersonalUIO.Fields("ID").ToString & "," & Me.PersonalContractUIO.Fields("ID").ToString)
            If PersonalContractResult.ErrCode <> 0 Then
                BCMainUI.MessageError(PersonalContractResult.ErrDescription)
                ' When the query fails, the controls are locked and PersonalContractStaffTable
                ' stays Nothing.
                boolEnable = False
            Else
                PersonalContractStaffTable = PersonalContractResult.Table
                ' Any existing order for the contract locks the main contract fields.
                boolEnable = (PersonalContractResult.Table.Rows.Count = 0)
            End If
            PersonalContractResult = Nothing
        End If

        txtNumber.Enabled = boolEnable
        dtpContractDate.Enabled = boolEnable
        dtpValidFrom.Enabled = boolEnable
        txtContractType.Enabled = boolEnable
        txtTestPeriod.Enabled = boolEnable
        dtpWorkFromDate.Enabled = boolEnable

        setUpAvailability_gbAdderesses(boolEnable)
        gbSalary.Enabled = boolEnable

        ' The staff item is editable only when staff is used and no order with the WORK_CONTRACT
        ' code exists. A Nothing table counts as having no such order.
        txtStaffItem.Enabled = IsStaffUsed AndAlso (PersonalContractStaffTable Is Nothing OrElse PersonalContractStaffTable.Select(String.Format("Code ='{0}'", "WORK_CONTRACT")).Length = 0)
        txtStaffItem.Visible = IsStaffUsed

        ' These two lines override what setUpAvailability_gbAdderesses just set, so department and
        ' title are locked whenever staff is used.
        txtSDepartment.Enabled = Not IsStaffUsed AndAlso boolEnable
        txtSTitle.Enabled = Not IsStaffUsed AndAlso boolEnable

    End Sub


    Private Sub setUpAvailability_gbAdderesses(ByVal boolEnable As Boolean)
        txtSUserGroup.Enabled = boolEnable
        txtSTitle.Enabled = boolEnable
        txtSDepartment.Enabled = boolEnable
        ' Editing the schedule template requires timetable authorization. With it, the template
        ' stays editable while WorkRegimeID is empty, even if the contract is otherwise locked.
        txtSScheduleTemplate.Enabled = IsPersonalTimeTableAuthorized AndAlso
            (boolEnable OrElse Me.PersonalContractUIO.Fields("WorkRegimeID").ToString.Length = 0)
        txtWorkDuration.Enabled = boolEnable
        txtSWorkDuration.Enabled = boolEnable

        txtWorkDurationLessening.Enabled = boolEnable
    End Sub

End Class
