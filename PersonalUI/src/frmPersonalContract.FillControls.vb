' Loads one personal contract record into the dialog's controls and keeps the Save button in step
' with the user's edits. FillControls copies each field into its control, substituting defaults
' for nulls, then picks the salary mode. The Fill* methods build three list views: holiday norms,
' periods that do not count toward experience, and work years, which are derived from the
' work-from date and those periods. Each change handler calls ShowButtonSave, which asks
' ValidateInput. Handlers that recompute values return early while boolChanging is set. A changed
' work-from date is recorded in boolWorkFromDateChanged, and the work years are rebuilt the next
' time tab index 1 is selected.
Imports System.Windows.Forms.Form
Imports BCBaseViews
Imports BCSystem2007.BCSystem
Imports BCViews
Imports DalriVan
Imports BCSystem2007
Partial Public Class frmPersonalContract
    Inherits BCDialog

#Region " Code to fill controls "
    ''' <summary>
    ''' Order matters here: dtpValidFrom falls back to the contract date, and the MMA branch reads
    ''' dtpWorkFromDate. The month salary is computed from the tariff and factor text boxes, so all
    ''' of these are filled before the salary section runs.
    ''' </summary>
    Private Sub FillControls()
        With Me.PersonalContractUIO.Fields
            'Fill controls on the tab 'General'
            txtNumber.Text = .Item("Number").ToString
            ' Date pickers with a checkbox (break-off, termination, rest date) are left unchecked
            ' when the field is null, and ValidateInput ignores them then; the other pickers get a
            ' concrete default date instead.
            If Not .IsNull("ContractDate") Then
                dtpContractDate.Value = .Item("ContractDate")
            Else
                dtpContractDate.Value = Today.ToShortDateString
            End If
            If Not .IsNull("ValidFromDate") Then
                dtpValidFrom.Value = .Item("ValidFromDate")
            Else
                dtpValidFrom.Value = dtpContractDate.Value
            End If
            If Not .IsNull("BreakOffDate") Then
                dtpBreakOffDate.Value = .Item("BreakOffDate")
                dtpBreakOffDate.Checked = True
            Else : dtpBreakOffDate.Checked = False
            End If
            If Not .IsNull("TerminDate") Then
                dtpTerminDate.Value = .Item("TerminDate")
                dtpTerminDate.Checked = True
            Else : dtpTerminDate.Checked = False
            End If
            If Not .IsNull("WorkFromDate") Then
                dtpWorkFromDate.Value = .Item("WorkFromDate")
            Else : dtpWorkFromDate.Value = Today
            End If
            If Not .IsNull("HolidaysRestDate") Then
                dtpDateRest.Value = .Item("HolidaysRestDate")
                dtpDateRest.Checked = True
            Else : dtpDateRest.Checked = False
            End If
            ' The stored value is assigned straight to CheckState, so it must be one of the
            ' CheckState numbers; a null leaves the checkbox as the designer set it.
            If Not .IsNull("CalculateExtraHolidays") Then chkExtraHolidays.CheckState = .Item("CalculateExtraHolidays")
            If Not .IsNull("MainContractIndication") Then
                ' Any non-zero value counts as the main contract, so 1 and -1 both check the box.
                chkMainContract.Checked = (.Item("MainContractIndication") <> 0)
            Else : chkMainContract.Checked = False
            End If
            txtBreakOffComment.Text = .Item("BreakOffComment").ToString
            ' Each selector gets its object by joining a fixed code with the record's foreign-key
            ' ID; an empty ID leaves just the code.
            txtContractType.BCObjectUIO = Me.PersonalUIO.BCMainUI.GetObjectUIOtemp("O0001635" & Me.PersonalContractUIO.Fields("PersonalContractTypeID").ToString, False)
            txtTestPeriod.Text = .Item("TestPeriod").ToString
            txtSDepartment.BCObjectUIO = Me.PersonalUIO.BCMainUI.GetObjectUIOtemp("O0001604" & Me.PersonalContractUIO.Fields("DepartmentID").ToString, False)
            txtSUserGroup.BCObjectUIO = Me.PersonalUIO.BCMainUI.GetObjectUIOtemp("O0001401" & Me.PersonalContractUIO.Fields("UserGroupID").ToString, False)
            txtSTitle.BCObjectUIO = Me.PersonalUIO.BCMainUI.GetObjectUIOtemp("O0001623" & Me.PersonalContractUIO.Fields("TitleID").ToString, False)
            txtSScheduleTemplate.BCObjectUIO = Me.PersonalUIO.BCMainUI.GetObjectUIOtemp("O0100400" & Me.PersonalContractUIO.Fields("WorkRegimeID").ToString, False)
            txtSScheduleTemplate.AllowNull = Not IsPersonalTimeTableAuthorized
            ' The lookup runs only when OIDR is longer than 8 characters, and only the first
            ' returned row's OIDR is used.
            If Me.PersonalContractUIO.OIDR.Length > 8 Then
                Dim BO As BOResult = Me.PersonalUIO.BCMainUI.Properties("DO0001636_GetBCObjectList", "'',''")
                If BO.ErrCode = 0 AndAlso BO.Table.Rows.Count > 0 Then
                    txtSWorkDuration.BCObjectUIO = Me.PersonalUIO.BCMainUI.GetObjectUIOtemp(BO.Row.Item("OIDR"), False)
                End If
                BO = Nothing
            End If
            ' Fallback when the lookup was skipped, failed or returned no rows, so the
            ' work-duration selector always has an object.
            If txtSWorkDuration.BCObjectUIO Is Nothing Then
                txtSWorkDuration.BCObjectUIO = Me.PersonalUIO.BCMainUI.GetObjectUIOtemp("O0001636", False)
            End If
            txtWorkDuration.TextBox.Text = .Item("WorkDuration").ToString
            txtWorkDurationLessening.Text = .Item("WorkDurationLessening").ToString
            If Not .IsNull("HolidaysRest") Then
                txtHolidaysRest.NumericValue = .Item("HolidaysRest")
            Else : txtHolidaysRest.NumericValue = 0
            End If
            'Fill controls on the tab 'Salary'
            If Not .IsNull("MonthTariff") Then
                ' Tariffs are shown with two decimals and GroupDigits off (the last argument), so
                ' 1234.5 appears as 1234.50, with no thousands separator, and converts back
                ' cleanly in GetMonthSalaryValue.
                txtTariff.TextBox.Text = FormatNumber(.Item("MonthTariff"), 2, , , TriState.False)
            Else : txtTariff.NumericValue = 0
            End If
            If Not .IsNull("HourTariff") Then
                txtHourTariff.Text = FormatNumber(.Item("HourTariff"), 2, , , TriState.False)
            Else : txtHourTariff.NumericValue = 0
            End If
            If Not .IsNull("Percentage") Then
                txtTariffFactor.TextBox.Text = .Item("Percentage").ToString
            Else : txtTariffFactor.TextBox.Text = "1"
            End If
            If Not .IsNull("EtatKoeff") Then
                txtExtraFactor.TextBox.Text = .Item("EtatKoeff").ToString
            Else : txtExtraFactor.TextBox.Text = "1"
            End If
            ' A missing salary type is written back into the record as monthly, so later reads of
            ' this field never see null.
            If .IsNull("SalaryTypeIndication") Then
                .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conMonthlySalary
            End If
            If .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conMonthlySalary Then
                optMonthSalary.Checked = True
                txtMonthSalary.Text = GetMonthSalaryValue()
            ' In MMA mode the stored tariff is replaced by Catalogue.GetMMA for the work-from
            ' date, and the month salary is recomputed from that value.
            ElseIf .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conSalaryByMMA Then
                optSalaryByMMA.Checked = True
                txtTariff.TextBox.Text = FormatNumber(Catalogue.GetMMA(dtpWorkFromDate.Value), 2, , , TriState.False)
                txtMonthSalary.Text = GetMonthSalaryValue()
            ElseIf .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conHourlyRate Then
                optHourSalary.Checked = True
            Else : optSalaryByJob.Checked = True 'conSalaryByJob
            End If
            ' Sets which salary inputs are visible now that exactly one option button is checked.
            SetSalaryType()
            'Fill controls on the tab 'Staff item'
            If Not .IsNull("PersonalStaffID") Then
                txtStaffItem.BCObjectUIO = Me.PersonalContractUIO.BCMainUI.GetObjectUIO("O0101900" & .Item("PersonalStaffID").ToString)
            Else : txtStaffItem.BCObjectUIO = Me.PersonalContractUIO.BCMainUI.GetObjectUIO("O0101900")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Hourly mode shows only the hourly tariff, and salary-by-job shows none of these inputs.
    ''' Monthly and MMA modes show the tariff, both factors and the month salary. The tariff stays
    ''' editable only in monthly mode because MMA supplies it.
    ''' </summary>
    Private Sub SetSalaryType()
        txtHourTariff.Visible = optHourSalary.Checked
        txtMonthSalary.Visible = optMonthSalary.Checked Or optSalaryByMMA.Checked
        txtTariff.Visible = optMonthSalary.Checked Or optSalaryByMMA.Checked
        txtTariff.Enabled = optMonthSalary.Checked
        txtTariffFactor.Visible = optMonthSalary.Checked Or optSalaryByMMA.Checked
        txtExtraFactor.Visible = optMonthSalary.Checked Or optSalaryByMMA.Checked
    End Sub
    ''' <summary>
    ''' Returns tariff × factor × extra factor to two decimals, or an empty string if any input is
    ''' blank. Example: 1000 × 1.5 × 1 = 1500, plus 0.00001, gives "1500.00". The small addend lifts
    ''' products ending in exactly half a cent, such as 0.125, above the midpoint, so they round up
    ''' to 0.13. Text that is not numeric makes the Decimal conversion throw.
    ''' </summary>
    Private Function GetMonthSalaryValue() As String

        If txtTariff.TextBox.Text.Length = 0 OrElse txtTariffFactor.TextBox.Text.Length = 0 OrElse txtExtraFactor.TextBox.Text.Length = 0 Then Return String.Empty

        Return FormatNumber(Convert.ToDouble(CType(txtTariff.TextBox.Text, Decimal) * CType(txtTariffFactor.TextBox.Text, Decimal) * CType(txtExtraFactor.TextBox.Text, Decimal)) + 0.00001, 2, , , TriState.False)
    End Function
#End Region

    ''' <summary>
    ''' Calling this more than once is harmless because it returns as soon as columns exist. The
    ''' column keys added here are the names the fill methods use in SubItems.Item(...).
    ''' </summary>
    Private Sub CreateColumns(ByVal LVW As BCListView)
        If LVW.Columns.Count > 0 Then Exit Sub
        With LVW
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False
            .Columns.Clear()
            Select Case LVW.Name
                Case lvwNotExperiencePeriods.Name
                    .AddColumn("DateFrom", "Nuo datos", HorizontalAlignment.Left, 70, False, "")
                    .AddColumn("NotWorkDays", "Dienų skaičius", HorizontalAlignment.Center, 100, False, "")
                    .AddColumn("Comment", "Įsakymas / komentaras", HorizontalAlignment.Left, 200, False, "")
                Case lvwHolidaysNorm.Name
                    .AddColumn("DateFrom", "Nuo datos", HorizontalAlignment.Left, 70, False, "")
                    .AddColumn("HolidaysNorm", "Dienų skaičius", HorizontalAlignment.Center, 100, False, "")
                Case lvwWorkYears.Name
                    .AddColumn("RowNumber", "Eil. Nr", HorizontalAlignment.Left, 30, False, "")
                    .AddColumn("DateFrom", "Nuo datos", HorizontalAlignment.Center, 70, False, "")
                    .AddColumn("DateTo", "Iki datos", HorizontalAlignment.Center, 70, False, "")
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Contract-local rows come first, sorted by DateFrom and excluding deleted rows. Each is
    ''' tagged with its DataRow so it can be edited. Rows read from the server follow with a Nothing
    ''' tag, so the list is not sorted by date as a whole.
    ''' </summary>
    Private Sub FillNotExperiencePeriod()
        CreateColumns(lvwNotExperiencePeriods)
        lvwNotExperiencePeriods.Items.Clear()
        Dim drcs() As DataRow = Me.PersonalContractUIO.Ds.Tables("PersonalContractNotWorkDays").Select(Nothing, "DateFrom", DataViewRowState.CurrentRows)
        For Each DRC As DataRow In drcs
            Dim LI As ListViewItem
            LI = lvwNotExperiencePeriods.AddNewLI
            LI.Tag = DRC
            LI.Text = CType(DRC.Item("DateFrom"), Date).ToShortDateString
            LI.SubItems.Item("NotWorkDays").Text = DRC.Item("NotWorkDays").ToString
            LI.SubItems.Item("Comment").Text = DRC.Item("Comment").ToString
        Next

        ' The server query is skipped when OIDR has fewer than 9 characters. If the query fails, a
        ' message is shown and the list keeps only the local rows.
        If Me.PersonalContractUIO.OIDR.Length < 9 Then Exit Sub
        Dim BO As BOResult = Me.PersonalUIO.BCMainUI.Properties("DO0100100_GetNotExperiencePeriods", Me.PersonalContractUIO.Fields("ID").ToString)
        If BO.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(BO.ErrDescription)
            Exit Sub
        End If
        Dim DT As DataTable = BO.Table
        BO = Nothing
        For Each nR As DataRow In DT.Rows
            Dim LI As ListViewItem
            LI = lvwNotExperiencePeriods.AddNewLI
            LI.Tag = Nothing
            LI.Text = CType(nR.Item("MemberDateFrom"), Date).ToShortDateString
            LI.SubItems.Item("NotWorkDays").Text = nR.Item("NotInvolveInHolidays").ToString
            ' The comment column is built from the order number, order date and order name,
            ' separated by spaces.
            LI.SubItems.Item("Comment").Text = nR.Item("OrderNumber").ToString + " " + CType(nR.Item("OrderDate"), Date).ToShortDateString + " " + nR.Item("OrderName")
        Next
    End Sub
    Private Sub FillHolidays()
        CreateColumns(lvwHolidaysNorm)
        lvwHolidaysNorm.Items.Clear()
        Dim drcs() As DataRow = Me.PersonalContractUIO.Ds.Tables("PersonalContractHolidays").Select(Nothing, "DateFrom", DataViewRowState.CurrentRows)
        For Each DRC As DataRow In drcs
            Dim LI As ListViewItem
            LI = lvwHolidaysNorm.AddNewLI
            LI.Tag = DRC
            LI.Text = CType(DRC.Item("DateFrom"), Date).ToShortDateString
            LI.SubItems.Item("HolidaysNorm").Text = DRC.Item("HolidaysNorm").ToString
        Next
        ' An empty holiday-norm list shows a prompt label and background text. ValidateInput
        ' requires at least one row, so Save stays disabled until one exists.
        If lvwHolidaysNorm.Items.Count = 0 Then
            lblHolidaysNorm.Visible = True
            lvwHolidaysNorm.BackgroundText = "Įveskite atostogų dienų skaičių"
        Else
            lvwHolidaysNorm.BackgroundText = String.Empty
            lblHolidaysNorm.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Each work year starts at DF and ends one day before the same date a year later. Days from
    ''' non-experience periods that start inside that window push the end later. The next year
    ''' starts the day after the previous end. Depends on lvwNotExperiencePeriods being filled, with
    ''' date-parsable text and integer day counts.
    ''' </summary>
    Private Sub FillWorkYears()
        CreateColumns(lvwWorkYears)
        lvwWorkYears.Items.Clear()
        Dim DF As Date = dtpWorkFromDate.Value, DT As Date = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Year, 1, dtpWorkFromDate.Value)), dtmpDateFrom As Date
        Dim LI As ListViewItem, intRN As Integer = 0
        Do
            Dim Counted As New System.Collections.Generic.List(Of ListViewItem), boolExtended As Boolean
            ' This repeats until nothing new is added, because moving DT later can bring further
            ' periods into the window. Example: a 10-day period inside the year moves DT 10 days
            ' later. A period starting within those 10 days then also counts. Counted stops any
            ' period being added twice in the same year.
            Do
                boolExtended = False
                For Each Lit As ListViewItem In lvwNotExperiencePeriods.Items
                    dtmpDateFrom = CType(Lit.Text, Date)
                    If dtmpDateFrom >= DF AndAlso dtmpDateFrom <= DT AndAlso Not Counted.Contains(Lit) Then
                        DT = DateAdd(DateInterval.Day, CInt(Lit.SubItems.Item("NotWorkDays").Text), DT)
                        Counted.Add(Lit)
                        boolExtended = True
                    End If
                Next
            Loop While boolExtended
            intRN = intRN + 1
            LI = lvwWorkYears.AddNewLI
            LI.Tag = intRN
            LI.Text = intRN.ToString
            LI.SubItems.Item("DateFrom").Text = DF.ToShortDateString
            LI.SubItems.Item("DateTo").Text = DT.ToShortDateString
            DF = DateAdd(DateInterval.Day, 1, DT)
            DT = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Year, 1, DF))
            ' Rows are added until the next start date is past today. With a break-off date, the
            ' loop also stops once the next start passes that date. At least one row is always
            ' produced.
            If Me.PersonalContractUIO.Fields.IsNull("BreakOffDate") Then
                If DF <= Today Then
                Else : Exit Do
                End If
            ElseIf DF > Me.PersonalContractUIO.Fields("BreakOffDate") Then
                Exit Do
            End If
        Loop Until DF > Today
    End Sub
#Region " Code for changing "
    Private Sub ShowButtonSave()
        ' Save needs update permission, boolChanging cleared and all input valid.
        btnSave.Enabled = PersonalSec.UpdatePermission AndAlso Not boolChanging AndAlso ValidateInput()
    End Sub
    ''' <summary>
    ''' Dates must satisfy contract date ≤ valid-from ≤ work-from. A checked break-off date must not
    ''' precede valid-from, and a checked termination date must not precede work-from. The input for
    ''' the active salary mode must be valid. The required fields must be filled, and selectors
    ''' count as chosen only with an OIDR longer than 8 characters.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        If dtpWorkFromDate.Value < dtpValidFrom.Value _
            OrElse dtpValidFrom.Value < dtpContractDate.Value _
            OrElse (dtpBreakOffDate.Checked AndAlso dtpBreakOffDate.Value < dtpValidFrom.Value) _
            OrElse (dtpTerminDate.Checked AndAlso dtpTerminDate.Value < dtpWorkFromDate.Value) Then
            Return False
        End If
        If optMonthSalary.Checked AndAlso Not txtMonthSalary.IsValid Then Return False
        If optSalaryByMMA.Checked AndAlso Not txtMonthSalary.IsValid Then Return False
        If optHourSalary.Checked AndAlso Not txtHourTariff.IsValid Then Return False
        If txtStaffItem.Enabled AndAlso Not txtStaffItem.IsValid Then Return False
        If txtNumber.Text.Length > 0 AndAlso _
            txtContractType.SelectedOIDR.Length > 8 AndAlso _
            txtWorkDuration.TextBox.Text.Length > 0 AndAlso _
            lvwHolidaysNorm.Items.Count > 0 AndAlso _
            txtSTitle.SelectedOIDR.Length > 8 AndAlso _
            txtSDepartment.SelectedOIDR.Length > 8 AndAlso _
            (txtSScheduleTemplate.SelectedOIDR.Length > 8 OrElse Not IsPersonalTimeTableAuthorized) Then
            Return True
        End If
        Return False
    End Function
    Private Sub txtWorkDuration_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWorkDuration.ValueChanged
        ShowButtonSave()
    End Sub
    ''' <summary>
    ''' Opens a selection list of work-duration objects and copies the chosen item's Preview column
    ''' into the text box; cancelling leaves the text unchanged.
    ''' </summary>
    Private Sub txtWorkDuration_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWorkDuration.TextBoxDoubleClick
        Dim BCS As New BCSelect
        BCS.BCObjectUIO = Me.PersonalUIO.BCMainUI.GetObjectUIO("O0001636")
        BCS.ShowDialog()
        If BCS.boolOK AndAlso Not BCS.SelectedItem Is Nothing Then
            txtWorkDuration.TextBox.Text = BCS.SelectedItem.Item("Preview")
        End If
        BCS = Nothing
    End Sub
    Private Sub txtNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged, txtWorkDurationLessening.TextChanged, txtBreakOffComment.TextChanged, txtHolidaysRest.TextChanged, txtTestPeriod.TextChanged, txtHourTariff.TextChanged
        ShowButtonSave()
    End Sub
    Private Sub txtTariff_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTariff.ValueChanged, txtTariffFactor.ValueChanged, txtExtraFactor.ValueChanged
        ' The month salary is not recomputed while boolChanging is set, but the Save state is
        ' still refreshed.
        If Not boolChanging Then txtMonthSalary.Text = GetMonthSalaryValue()
        ShowButtonSave()
    End Sub
    ''' <summary>
    ''' Handles both checking and unchecking. On uncheck, the tariff goes back to the stored
    ''' MonthTariff, or to the option button's Tag when that field is null.
    ''' </summary>
    Private Sub optSalaryByMMA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSalaryByMMA.CheckedChanged
        If boolChanging Then Exit Sub
        If optSalaryByMMA.Checked Then
            txtTariff.TextBox.Text = FormatNumber(Catalogue.GetMMA(dtpWorkFromDate.Value), 2, , , TriState.False)
        Else
            If Not Me.PersonalContractUIO.Fields.IsNull("MonthTariff") Then
                txtTariff.TextBox.Text = FormatNumber(Me.PersonalContractUIO.Fields.Item("MonthTariff"), 2, , , TriState.False)
            Else
                txtTariff.TextBox.Text = FormatNumber(optSalaryByMMA.Tag, 2, , , TriState.False)
            End If
        End If
        SetSalaryType()
        ShowButtonSave()
    End Sub
    Private Sub dtpContractDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpContractDate.ValueChanged, dtpValidFrom.ValueChanged, dtpBreakOffDate.ValueChanged, dtpTerminDate.ValueChanged, dtpDateRest.ValueChanged
        ShowButtonSave()
    End Sub
    Private Sub dtpWorkFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpWorkFromDate.ValueChanged
        If boolChanging Then Exit Sub
        If optSalaryByMMA.Checked Then
            txtTariff.TextBox.Text = FormatNumber(Catalogue.GetMMA(dtpWorkFromDate.Value), 2, , , TriState.False)
            txtMonthSalary.Text = GetMonthSalaryValue()
        End If
        ShowButtonSave()
        ' Only sets the flag; tcContract_SelectedIndexChanged uses it to rebuild the work years
        ' when tab index 1 is selected.
        boolWorkFromDateChanged = True
    End Sub
    Private Sub optMonthSalary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMonthSalary.CheckedChanged, optHourSalary.CheckedChanged, optSalaryByJob.CheckedChanged
        If boolChanging Then Exit Sub
        SetSalaryType()
        ShowButtonSave()
    End Sub
    Private Sub txtDepartment_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDepartment.AfterSelect, txtSTitle.AfterSelect, txtSUserGroup.AfterSelect, txtContractType.AfterSelect, txtSScheduleTemplate.AfterSelect
        ShowButtonSave()
    End Sub
    Private Sub txtSWorkDuration_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSWorkDuration.AfterSelect
        ' Copies the text the selector shows into the work-duration box, which ValidateInput
        ' requires to be non-empty.
        txtWorkDuration.TextBox.Text = txtSWorkDuration.textBox.Text
        ShowButtonSave()
    End Sub
    Private Sub txtDepartment_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTitle.BCTreeViewNodeClick, txtSWorkDuration.BCTreeViewNodeClick, txtContractType.BCTreeViewNodeClick, txtSDepartment.BCTreeViewNodeClick
        ' Nodes can be picked only when their OType is "T" (case-insensitive); any other node
        ' click is cancelled.
        e.Cancel = (e.Row.Item("OType").ToString.ToUpper <> "T")
    End Sub
    Private Sub txtUserGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSUserGroup.BCTreeViewNodeAdd
        e.Cancel = (e.Row.Item("OType").ToString.ToUpper <> "GROUP")
    End Sub
    Private Sub txtScheduleTemplate_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSScheduleTemplate.BCTreeViewNodeClick
        ' Group nodes cannot be chosen as a schedule template; every other node type can.
        e.Cancel = e.Row.Item("OType").ToString.ToUpper = "GROUP"
    End Sub
    Private Sub txtStaffItem_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStaffItem.AfterSelect
        ' Department, title and tariff are copied from the chosen staff row only while the
        ' department selector is enabled. The tariff is not changed in MMA mode because that mode
        ' sets it from Catalogue.GetMMA.
        If Me.txtSDepartment.Enabled Then
            Me.txtSDepartment.BCObjectUIO = BCSystem.MainUI.GetObjectUIOtemp("O0001604" & Me.txtStaffItem.SelectedRow.Item("ParentDepartmentID").ToString, False)
            Me.txtSTitle.BCObjectUIO = BCSystem.MainUI.GetObjectUIOtemp("O0001623" & Me.txtStaffItem.SelectedRow.Item("PersonalTitleID").ToString, False)
            If Not txtStaffItem.SelectedRow.IsNull("SalaryValue") AndAlso Not optSalaryByMMA.Checked Then
                txtTariff.TextBox.Text = FormatNumber(txtStaffItem.SelectedRow.Item("SalaryValue"), 2, , , TriState.False)
            End If
        End If
        ShowButtonSave()
    End Sub
    Private Sub txtStaffItem_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtStaffItem.BCTreeViewNodeClick
        ' Only rows whose OType is Title or TitleBoss can be selected; both sides are upper-cased,
        ' so case is ignored.
        e.Cancel = Not (e.Row.Item("OType").ToString.ToUpper = "Title".ToUpper OrElse e.Row.Item("OType").ToString.ToUpper = "TitleBoss".ToUpper)
    End Sub
#End Region

    Private Sub tcContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcContract.SelectedIndexChanged
        ' Work years are rebuilt only when tab index 1 is selected after the work-from date has
        ' changed. The flag is then cleared, so later visits to the tab do not rebuild them.
        If tcContract.SelectedIndex = 1 AndAlso boolWorkFromDateChanged Then
            FillWorkYears()
            FillExtraHolidays()
            ' With no rest date set, the picker is set to the day before work-from and left
            ' unchecked (0 converts to False), and the holidays-rest value is reset to 0.
            If Not dtpDateRest.Checked Then
                dtpDateRest.Value = DateAdd(DateInterval.Day, -1, dtpWorkFromDate.Value)
                dtpDateRest.Checked = 0
                txtHolidaysRest.Text = "0"
            End If
            boolWorkFromDateChanged = False
        End If
    End Sub

End Class
