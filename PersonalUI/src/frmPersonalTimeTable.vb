Imports BCSystem2007
Imports BCSystem2007.BCSystem
Imports DalriVan
Imports BCViews
Imports BCBaseViews
''' <summary>
''' Handlers check the inherited boolChanging flag and return early while the form sets controls
''' itself; boolNew mirrors whether the object row still has no ID, and InitForm recomputes it
''' because several handlers swap BCObjectUIO first.
''' </summary>
Public Class frmPersonalTimeTable

    ''' <summary>
    ''' The AllDepartments permissions are read with the plain key on Load; the per-department ones
    ''' are fetched by GetPermissions only when the matching global right is missing, using the same
    ''' key with the department ID appended.
    ''' </summary>
    Private _Sec_TimeTableAllDepartments As BCSecurity.BCPermission
    Private _Sec_TimeTableDepartment As BCSecurity.BCPermission
    Private _Sec_PersonalAllDepartments As BCSecurity.BCPermission
    Private _Sec_PersonalDepartment As BCSecurity.BCPermission

    ''' <summary>
    ''' Days on or before this date are locked. CheckLockingDate resets it to 1900.01.01 so nothing
    ''' is locked when no department is chosen, and the rest of the form compares it with the first
    ''' and last day of the chosen month.
    ''' </summary>
    Private _LockingDate As Date

    ''' <summary>
    ''' Read once from settings. CreateTimeTable and UpdateTableMembersByContractsChanges set it to
    ''' False when the schedule fetch gives nothing, and since InitForm does not reread the setting,
    ''' that fallback to templates lasts for the life of the form.
    ''' </summary>
    Private _IsSchedulesUsed As Boolean = BCSystem.BCSettings.GetBCSettings("O0100100", "IsSchedulesUsed", "0") = 1

    ''' <summary>
    ''' Loaded once on Load. GetTimeCodeID looks rows up by CodeByDefinition and takes the first
    ''' match, so each code this form asks for must exist in this table; FillTimeCodeData and
    ''' RemoteJobTime look rows up by ID.
    ''' </summary>
    Private _dtTimeCodes As DataTable
    ''' <summary>
    ''' Norm rows for the department and month; several rows can share one SalaryPersonalNormID,
    ''' each covering its own DateFrom to DateTo span. Nothing when the department is invalid or the
    ''' fetch failed.
    ''' </summary>
    Private _dtSalaryPersonalNorms As DataTable
    ''' <summary>
    ''' Single-column set of member GUIDs changed since the last InitForm; UpdateUsersTable adds
    ''' each GUID at most once.
    ''' </summary>
    Private _tblUpdatedUsers As DataTable
    ''' <summary>
    ''' Existing timetables by DepartmentID and DateD. Only GetNextMonth fills it, so
    ''' CheckForTimeTableDate returns False whenever GetNextMonth has not run or its fetch failed.
    ''' </summary>
    Private _dtTimeTableDates As DataTable = Nothing


    ''' <summary>
    ''' Used both when a day column is created and when HideColumns reopens a day column that was
    ''' collapsed to width 0.
    ''' </summary>
    Private Const conDayColumnWidth As Integer = 30

    ''' <summary>
    ''' Per-day schedule rows for the department and month, filtered per member in
    ''' CreateMemberRowsBySchedule by user, work regime, contract and date.
    ''' </summary>
    Private _dtSchedule As DataTable
    ''' <summary>
    ''' All work regimes, one row per template day; CreateMemberRowsByTemplate selects the rows of
    ''' one regime ordered by DayNumber.
    ''' </summary>
    Private _dtScheduleTemplates As DataTable

    ''' <summary>
    ''' The rows last handed to the grid: built by the UIO in month view, or by
    ''' PrepareOneDayDataTable and FillOneDayDataTable in one-day view.
    ''' </summary>
    Private dtTableRows As DataTable
    ''' <summary>
    ''' Holidays of the selected year, read by lvwTimeTable_ItemAdd to colour day cells; FillTable
    ''' reloads it before each fill.
    ''' </summary>
    Private dtHolidays As DataTable
    ''' <summary>
    ''' Normalised document list built by GetMonthDocuments, one row per document and matching
    ''' member, with dates clipped to the member's norm.
    ''' </summary>
    Private dtDocuments As DataTable

#Region "Form..."
    ''' <summary>
    ''' Runs with boolChanging set so that setting dtpDate here does not fire dtpDate_ValueChanged.
    ''' The headers are built before InitForm because Create_ListView_Header reads boolNew to decide
    ''' on the extra period columns.
    ''' </summary>
    Private Sub frmPersonalTimeTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        boolNew = Me.BCObjectUIO.Row.IsNull("ID")

        _Sec_TimeTableAllDepartments = Me.BCMainUI.BCSecurity.CheckPermission("CPersonalTimeTables")
        _Sec_PersonalAllDepartments = Me.BCMainUI.BCSecurity.CheckPermission("CPersonalDepartments")

        ' The picker is bound from an 8-character prefix followed by the object's DepartmentID;
        ' the same prefix-plus-ID pattern is why a SelectedOIDR longer than 8 characters is
        ' treated as a chosen department.
        Me.txtDepartment.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001604" & Me.BCObjectUIO.Fields("DepartmentID").ToString, False)

        If boolNew Then
            ' A new timetable starts in the month after the department's latest one, and DateD is
            ' stored as the last day of that month.
            GetNextMonth()

            Me.BCObjectUIO.Row("DateD") = Me.dtpDate.Value.ToLastDateOfMounth().ToShortDate
            If Me.txtDepartment.SelectedOIDR.Length > 8 Then
                Me.BCObjectUIO.Row("DepartmentID") = Me.txtDepartment.SelectedRow("ID")
            End If

        Else
            ' For a saved timetable the picker shows the first day of the stored month, while
            ' DateD itself keeps the last day.
            Me.dtpDate.Value = CType(Me.BCObjectUIO.Row("DateD"), Date).ToFirstDateOfMounth.ToShortDate
        End If

        ' Spinner ranges must match the month before the grid is built, since HideColumns and
        ' ItemAdd read the spinner values.
        GetMonthPeriod()
        Create_ListView_Header()

        _dtTimeCodes = CType(Me.BCObjectUIO, PersonalTimeTableUIO).GetTimeCodesTable

        ' InitForm runs on the worker here; other handlers call it directly on the UI thread.
        Me.RunWorkerAsync(AddressOf Me.InitForm, Nothing, False)
    End Sub

    ''' <summary>
    ''' Rebuilds all state for the current object, in an order that matters: the changed-member set
    ''' is cleared before anything can mark members, the locking date and permissions come before
    ''' the permission checks, and norms are fetched before any generation. If the norm fetch fails,
    ''' nothing is generated or filled and the grid stays empty.
    ''' </summary>
    Private Sub InitForm()
        boolNew = Me.BCObjectUIO.Row.IsNull("ID")

        ' Department and month can only be changed before the first save.
        Me.txtDepartment.Enabled = boolNew
        Me.dtpDate.Enabled = boolNew

        Me.NumericUpDown_DayFrom.Enabled = Not boolNew
        Me.NumericUpDown_DayTo.Enabled = Not boolNew

        Me.NumericUpDown_DayFrom.Enabled = boolNew
        Me.NumericUpDown_DayTo.Enabled = boolNew
        Me.chkPeriod.Checked = True
        Me.chkPeriod.Enabled = Me.NumericUpDown_DayTo.Enabled

        ' Starting a new empty set means highlights and the Save state reflect only changes made
        ' after this call.
        Create_tblUpdatedUsers()

        CheckLockingDate()
        GetPermissions()

        Me.lvwTimeTable.Items.Clear()

        Me.btnSave.Visible = True
        Me.btnCancel.Visible = True

        ' Generation, reconciliation and document overlay all read _dtSalaryPersonalNorms, so they
        ' run only when the fetch succeeded.
        If GetSalaryPersonalNormsByPeriod() Then
            If boolNew Then
                If _Sec_TimeTableAllDepartments.InsertPermission OrElse _
                   _Sec_TimeTableDepartment.InsertPermission Then

                    Dim boolResult As Boolean
                    ' When generation fails (for example a member without a work regime), Save and
                    ' Cancel are hidden so a partial timetable cannot be stored.
                    boolResult = CreateTimeTable()
                    Me.btnSave.Visible = boolResult
                    Me.btnCancel.Visible = boolResult
                End If
            End If

            If Not boolNew Then
                If _Sec_TimeTableAllDepartments.UpdatePermission OrElse _
                   _Sec_TimeTableDepartment.UpdatePermission Then
                    ' Applied only with update rights, so a user who can only view sees the stored
                    ' rows without contract changes folded in.
                    UpdateTableMembersByContractsChanges()

                End If
            End If

            ' Documents are overlaid on every load, new or saved, after the rows exist, and the
            ' grid is filled last so it shows the overlaid values.
            UpdateTableByDocuments()
            FillTable(Me.NumericUpDown_DayFrom.Value, Me.NumericUpDown_DayTo.Value)
        End If

        ' Button states depend on the changed-member set filled above, so this must come after
        ' generation and overlays.
        ValidateInput()
        boolChanging = False
    End Sub

    ''' <summary>
    ''' With no valid department, the per-department rights are cleared and the global ones alone
    ''' decide.
    ''' </summary>
    Private Sub GetPermissions()

        If Not Me.txtDepartment.IsValid Then
            _Sec_TimeTableDepartment.InsertPermission = False
            _Sec_TimeTableDepartment.UpdatePermission = False
            _Sec_PersonalDepartment.SelectPermission = False
            Exit Sub
        End If

        ' The per-department timetable right is fetched only when the global insert right is
        ' missing; otherwise the field keeps whatever it held before.
        If Not _Sec_TimeTableAllDepartments.InsertPermission Then
            _Sec_TimeTableDepartment = Me.BCMainUI.BCSecurity.CheckPermission("CPersonalTimeTables" & Me.txtDepartment.SelectedRow("ID").ToString)
        End If

        ' Same pattern for the personnel right used by the show-user-card menu item.
        If Not _Sec_PersonalAllDepartments.SelectPermission Then
            _Sec_PersonalDepartment = Me.BCMainUI.BCSecurity.CheckPermission("CPersonalDepartments" & Me.txtDepartment.SelectedRow("ID").ToString)
        End If

    End Sub

    ''' <summary>
    ''' The label is cleared first so that a department or month change never leaves an old message
    ''' in place.
    ''' </summary>
    Private Sub CheckLockingDate()
        _LockingDate = "1900.01.01"
        Me.lblFixDate.Text = String.Empty


        If Not Me.txtDepartment.IsValid Then Exit Sub

        ' The locking date is fetched per department; the trailing 2 is passed as it stands.
        _LockingDate = Catalogue.GetLockingDate(Me.BCObjectUIO, CInt(Me.txtDepartment.SelectedRow("ID")), 2)

        ' The label appears only when locking reaches into the chosen month; for example, a
        ' locking date on day 10 of the month shows it, one in the previous month does not.
        If _LockingDate >= Me.dtpDate.Value.ToFirstDateOfMounth Then
            Me.lblFixDate.Text = "Blokavimo data: " & _LockingDate.ToShortDateString
        End If

    End Sub

    ''' <summary>
    ''' Fetches the department's norm rows for the month, from its first to its last day in
    ''' universal SQL format. Returns False, leaving the field Nothing, when the department is
    ''' invalid or the server reports an error.
    ''' </summary>
    Private Function GetSalaryPersonalNormsByPeriod() As Boolean
        Dim objBOResult As BOResult

        _dtSalaryPersonalNorms = Nothing

        If Not Me.txtDepartment.IsValid Then Return False

        objBOResult = Me.BCObjectUIO.Properties("GetTimeTableTemplates", _
                      String.Format("{0},'{1}','{2}'", _
                              Me.txtDepartment.SelectedRow("ID").ToString, _
                              Me.dtpDate.Value.ToFirstDateOfMounth.ToUniversalSQLDateString(""), _
                              Me.dtpDate.Value.ToLastDateOfMounth.ToUniversalSQLDateString("")))

        If objBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
            Return False
        End If

        _dtSalaryPersonalNorms = objBOResult.Table

        objBOResult = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Maxima are first raised to 31 so that setting Value is not clamped by the previous month's
    ''' smaller maximum, for example going from a 28-day month to a 31-day one; then both maxima
    ''' drop to the month length. For a 30-day month this gives From 1, To 30, maximum 30.
    ''' </summary>
    Private Sub GetMonthPeriod()
        Me.NumericUpDown_DayFrom.Maximum = 31
        Me.NumericUpDown_DayTo.Maximum = 31

        Me.NumericUpDown_DayFrom.Value = 1
        Me.NumericUpDown_DayTo.Value = Me.dtpDate.Value.ToLastDateOfMounth.Day

        Me.NumericUpDown_DayFrom.Maximum = Me.NumericUpDown_DayTo.Value
        Me.NumericUpDown_DayTo.Maximum = Me.NumericUpDown_DayTo.Value
    End Sub

    ''' <summary>
    ''' Collapses day columns outside From..To to width 0 and reopens those inside that were
    ''' collapsed. With From 5 and To 10, D1 to D4 and D11 to D31 are hidden; in a 28-day month D29
    ''' to D31 are always hidden because To cannot pass 28. It relies on the D1 to D31 columns made
    ''' by Create_ListView_Header.
    ''' </summary>
    Private Sub HideColumns()
        Dim intDayNumber As Integer

        For intDayNumber = 1 To NumericUpDown_DayFrom.Value - 1
            Me.lvwTimeTable.Columns("D" & intDayNumber.ToString).Width = 0
        Next

        For intDayNumber = 31 To NumericUpDown_DayTo.Value + 1 Step -1
            Me.lvwTimeTable.Columns("D" & intDayNumber.ToString).Width = 0
        Next

        For intDayNumber = NumericUpDown_DayFrom.Value To NumericUpDown_DayTo.Value
            If Me.lvwTimeTable.Columns("D" & intDayNumber.ToString).Width = 0 Then
                Me.lvwTimeTable.Columns("D" & intDayNumber.ToString).Width = conDayColumnWidth
            End If
        Next

    End Sub

    ''' <summary>
    ''' Chooses the month for a new timetable: the month after the department's latest timetable, or
    ''' the current month when the fetch fails, no department is chosen or the department has none
    ''' yet. For example, a latest DateD at the end of May gives June 1.
    ''' </summary>
    Private Sub GetNextMonth()

        Dim objBOResult As BOResult
        Dim arrDTRows() As DataRow
        _dtTimeTableDates = Nothing

        objBOResult = Me.BCObjectUIO.Properties("GetTimeTableDatesAndDepartments", "None")

        If objBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
            Me.dtpDate.Value = Today.ToFirstDateOfMounth.ToShortDate
            Exit Sub
        End If

        _dtTimeTableDates = objBOResult.Table
        objBOResult = Nothing

        If Not Me.txtDepartment.IsValid Then
            Me.dtpDate.Value = Today.ToFirstDateOfMounth.ToShortDate
            Exit Sub
        End If

        ' Sorted by DateD descending so the first row is the department's latest timetable.
        arrDTRows = _dtTimeTableDates.Select("DepartmentID = " & Me.txtDepartment.SelectedRow("ID").ToString, "DateD desc")

        If arrDTRows.Length = 0 Then
            Me.dtpDate.Value = Today.ToFirstDateOfMounth.ToShortDate
            Exit Sub
        End If

        Me.dtpDate.Value = DateAdd(DateInterval.Month, 1, CType(arrDTRows(0)("DateD"), Date)).ToFirstDateOfMounth.ToShortDate


    End Sub

    ''' <summary>
    ''' Builds the month-view columns. Day columns are keyed D1 to D31, the keys HideColumns and
    ''' ItemAdd look up, and the period columns after the summaries are added only for a saved
    ''' timetable when the month-count setting is above 0.
    ''' </summary>
    Private Sub Create_ListView_Header()
        Dim intDayNumber As Integer

        With Me.lvwTimeTable
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable

            'Nenumeruojam pirmos kolonėlės
            .EnableLineAutoNumeration = False

            'Nerodom viršutinės eilutės
            .ShowTotalRow = False

            .CheckBoxes = False

            .Columns.Clear()

            .AddColumn("UserNumber", "Eil. Nr.", HorizontalAlignment.Left, conDayColumnWidth, False, "")
            .AddColumn("PersonalNumber", "Tabelio Nr.", HorizontalAlignment.Left, 40, False, "")
            .AddColumn("UserPreview", "Vardas, pavardė", HorizontalAlignment.Left, 130, False, "")
            .AddColumn("UserTitle", "Pareigos", HorizontalAlignment.Left, 140, False, "")
            .AddColumn("ScheduleTemplateNumber", "Darbo grafiko numeris", HorizontalAlignment.Center, 40, False, "")
            .AddColumn("MonthNorm", "Laiko norma", HorizontalAlignment.Center, 40, False, "")

            For intDayNumber = 1 To 31
                .AddColumn(String.Format("D{0}", intDayNumber), intDayNumber.ToString, HorizontalAlignment.Center, conDayColumnWidth, False, "")
            Next

            .AddColumn("JobDays", "Dirbta dienų", HorizontalAlignment.Center, 40, False, "")
            .AddColumn("JobHours", "Valandų", HorizontalAlignment.Center, 60, False, "")
            .AddColumn("JobNightHours", "Naktį", HorizontalAlignment.Center, 60, False, "")
            .AddColumn("JobOvertime", "Viršvalandžių", HorizontalAlignment.Center, 40, False, "")
            .AddColumn("JobUnnaturally", "Nenormalios darbo sąl.", HorizontalAlignment.Center, 40, False, "")
            .AddColumn("OutWatch", "Budėjimas namuose", HorizontalAlignment.Center, 40, False, "")
            .AddColumn("Watch", "Budėjimas darbe", HorizontalAlignment.Center, 40, False, "")
            .AddColumn("JobRestdays", "Poilsio dienomis", HorizontalAlignment.Center, 40, False, "")
            .AddColumn("JobHolidays", "Švenčių dienomis", HorizontalAlignment.Center, 40, False, "")
            .AddColumn("RestMinutes", "Papildomos pertraukos", HorizontalAlignment.Center, 40, False, "")
            .AddColumn("Absences", "Neatvykimai", HorizontalAlignment.Center, 40, False, "")
            .AddColumn("AbsenceDays", "Dienų sk.", HorizontalAlignment.Center, 40, False, "")
            .AddColumn("AbsenceHours", "Val. sk.", HorizontalAlignment.Center, 40, False, "")

            If boolNew Then Exit Sub

            Dim intMonthCount As Integer = 0
            Dim intTotalAccountingBeginningMonth As Integer

            ' TryParse leaves 0 on a non-numeric setting, which skips the period columns.
            Integer.TryParse(BCSystem.BCSettings.GetBCSettings("O0100100", "WorkTimeCheck_MonthCount", "0"), intMonthCount)


            If intMonthCount = 0 Then Exit Sub

            ' With a count of 1 the header is fixed text; otherwise it shows the period's month
            ' range, so a start month of 4 and a count of 3 gives "4 - 6 mėn.".
            If intMonthCount = 1 Then
                .AddColumn("JobTimeByPeriod", "Darbo val.", HorizontalAlignment.Center, 70, False, "")
            Else
                intTotalAccountingBeginningMonth = CType(Me.BCObjectUIO, PersonalTimeTableUIO).GetTotalAccountingBeginningMonth(intMonthCount)
                .AddColumn("JobTimeByPeriod", String.Format("{0} - {1} mėn.", intTotalAccountingBeginningMonth.ToString, (intTotalAccountingBeginningMonth + intMonthCount - 1).ToString), HorizontalAlignment.Center, 70, False, "")
            End If

            .AddColumn("JobTimeNorm", "Val. norma", HorizontalAlignment.Center, 70, False, "")
            .AddColumn("Difference", "Skirtumas", HorizontalAlignment.Center, 70, False, "")


        End With
    End Sub

    ''' <summary>
    ''' One-day view columns. Their names also become string columns of dtTableRows in
    ''' PrepareOneDayDataTable, so they must match the fields FillOneDayTableRow and
    ''' FillTimeCodeData write: Hours, TimeCode, TimeCodePreview and the identity columns.
    ''' </summary>
    Private Sub CreateOneDayHeaders()
        With Me.lvwTimeTable
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable

            'Nenumeruojam pirmos kolonėlės
            .EnableLineAutoNumeration = False

            'Nerodom viršutinės eilutės
            .ShowTotalRow = False

            .CheckBoxes = False

            .Columns.Clear()

            .AddColumn("UserNumber", "Eil. Nr.", HorizontalAlignment.Left, conDayColumnWidth, False, "")
            .AddColumn("PersonalNumber", "Tabelio Nr.", HorizontalAlignment.Left, 40, False, "")
            .AddColumn("UserPreview", "Vardas, pavardė", HorizontalAlignment.Left, 130, False, "")
            .AddColumn("UserTitle", "Pareigos", HorizontalAlignment.Left, 140, False, "")
            .AddColumn("Hours", "Valandos", HorizontalAlignment.Center, 60, False, "")
            .AddColumn("TimeCode", "Kodas", HorizontalAlignment.Left, 40, False, "")
            .AddColumn("TimeCodePreview", "Straipsnio pavadinimas", HorizontalAlignment.Left, 200, False, "")

        End With
    End Sub

    ''' <summary>
    ''' The department can only change while the timetable is new, so the object is replaced by a
    ''' fresh one for the chosen department and the current month, a duplicate is reported, and
    ''' InitForm regenerates everything.
    ''' </summary>
    Private Sub txtDepartment_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDepartment.AfterSelect

        BCObjectUIO = BCObjectUIO.GetBCObject("O0100200")
        BCObjectUIO.Fields("DateD") = Me.dtpDate.Value.ToLastDateOfMounth.ToShortDate
        If Me.txtDepartment.SelectedOIDR.Length > 8 Then
            BCObjectUIO.Fields("DepartmentID") = Me.txtDepartment.SelectedRow("ID")
        End If

        CheckForTimeTableDate()
        InitForm()

    End Sub

    Private Sub txtDepartment_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtDepartment.BCTreeViewNodeClick

        ' Group nodes cannot be picked, so only a leaf department is selected.
        e.Cancel = e.Row("GroupFlag") <> 0
    End Sub

    ''' <summary>
    ''' Returns True and warns when the department already has a timetable whose DateD is the last
    ''' day of the chosen month; btnSave_Click uses this to refuse a duplicate.
    ''' </summary>
    Private Function CheckForTimeTableDate() As Boolean
        Dim arrRows() As DataRow

        If Not Me.txtDepartment.IsValid Then Return False
        If _dtTimeTableDates Is Nothing Then Return False

        arrRows = _dtTimeTableDates.Select(String.Format("DepartmentID = {0} AND DateD = '{1}'",
                                                          Me.txtDepartment.SelectedRow("ID").ToString,
                                                          Me.dtpDate.Value.ToLastDateOfMounth.ToShortDateString))
        If arrRows.Length > 0 Then
            BCMainUI.MessageExclamation("Tabelis jau sukurtas!" & vbNewLine & _
                                        "Parinkite kitą datą arba padalinį.")
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' A month change only updates DateD, clears the grid and rechecks the range, locking and
    ''' duplicates; rows are regenerated only when Refresh is pressed, which ValidateInput enables.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        If boolChanging Then Exit Sub
        Me.BCObjectUIO.Fields("DateD") = Me.dtpDate.Value.ToLastDateOfMounth.ToShortDateString
        Me.lvwTimeTable.Items.Clear()

        GetMonthPeriod()
        CheckLockingDate()
        CheckForTimeTableDate()
        ValidateInput()
    End Sub

    ''' <summary>
    ''' In month view a new start day just enables Refresh. In one-day view the end day is mirrored
    ''' to the start day, and that change raises NumericUpDown_DayTo_ValueChanged, which refills the
    ''' table.
    ''' </summary>
    Private Sub NumericUpDown_DayFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown_DayFrom.ValueChanged
        If boolChanging Then Exit Sub
        If Me.chkPeriod.Checked Then
            Me.btnRefresh.Enabled = True
            Exit Sub
        End If

        Me.NumericUpDown_DayTo.Value = Me.NumericUpDown_DayFrom.Value
    End Sub

    ''' <summary>
    ''' Refills the one-day view when focus leaves the end spinner; in month view it only enables
    ''' Refresh.
    ''' </summary>
    Private Sub NumericUpDown_DayTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles NumericUpDown_DayTo.Validating
        If boolChanging Then Exit Sub
        If Me.chkPeriod.Checked Then
            Me.btnRefresh.Enabled = True
            Exit Sub
        End If

        FillOneDayTable()

    End Sub

    Private Sub NumericUpDown_DayTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown_DayTo.ValueChanged
        If boolChanging Then Exit Sub
        If Me.chkPeriod.Checked Then
            Me.btnRefresh.Enabled = True
            Exit Sub
        End If

        FillOneDayTable()

    End Sub

    ''' <summary>
    ''' Rebuilds the columns for the chosen view. Month view resets the range to the whole month and
    ''' fills via FillTable with no bounds; one-day view disables the end spinner and copies the
    ''' start day into it, which refills through NumericUpDown_DayTo_ValueChanged when the value
    ''' actually changes.
    ''' </summary>
    Private Sub chkPeriod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPeriod.CheckedChanged
        If boolChanging Then Exit Sub

        Me.lvwTimeTable.Items.Clear()
        Me.lvwTimeTable.Columns.Clear()

        If Me.chkPeriod.Checked Then
            Create_ListView_Header()
            Me.NumericUpDown_DayFrom.Value = Me.dtpDate.Value.ToFirstDateOfMounth.Day
            Me.NumericUpDown_DayTo.Enabled = True
            Me.NumericUpDown_DayTo.Value = Me.dtpDate.Value.ToLastDateOfMounth.Day
            FillTable()
        Else
            CreateOneDayHeaders()
            Me.NumericUpDown_DayTo.Enabled = False
            Me.NumericUpDown_DayTo.Value = Me.NumericUpDown_DayFrom.Value
        End If
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Without update rights every action button is disabled.
    ''' </summary>
    Private Sub ValidateInput()

        If Not _Sec_TimeTableAllDepartments.UpdatePermission AndAlso _
           Not _Sec_TimeTableDepartment.UpdatePermission Then

            Me.btnSave.Enabled = False
            Me.btnNew.Enabled = False
            Me.btnCancel.Enabled = False
            Me.btnRefresh.Enabled = False
            Me.btnPrint.Enabled = False

            Exit Sub
        End If

        ' Save is disabled when the month is locked from its first day and the object is unsaved
        ' or locked through the last day, or when a saved timetable is shown with no changed
        ' members. With a saved timetable locked up to day 10, only the second test applies, so
        ' Save turns on once a member changes; an unsaved one locked up to day 10 cannot be saved.
        Me.btnSave.Enabled = Not (((_LockingDate >= dtpDate.Value.ToFirstDateOfMounth AndAlso _
                                    (BCObjectUIO.OIDR.Length <= 8 OrElse _
                                     _LockingDate >= dtpDate.Value.ToLastDateOfMounth)) OrElse _
                                   (Me.lvwTimeTable.Items.Count > 0 AndAlso _
                                    BCObjectUIO.OIDR.Length >= 9 AndAlso _
                                    _tblUpdatedUsers.Rows.Count <= 0)))

        ' Refresh needs a department and a locking date before the month starts, since refreshing
        ' rewrites rows from the first day.
        Me.btnRefresh.Enabled = txtDepartment.IsValid AndAlso _LockingDate < Me.dtpDate.Value.ToFirstDateOfMounth
        ' New is offered only for a saved timetable with nothing pending, Cancel only when
        ' something is pending, and Print only in month view with rows and nothing pending.
        Me.btnNew.Enabled = (Not Me.btnSave.Enabled AndAlso Me.BCObjectUIO.OIDR.Length > 8)
        Me.btnCancel.Enabled = (Me.btnSave.Enabled AndAlso Me.BCObjectUIO.OIDR.Length > 8)
        Me.btnPrint.Enabled = (BCObjectUIO.OIDR.Length > 8 AndAlso Me.lvwTimeTable.Items.Count > 0 AndAlso Me.btnSave.Enabled = False AndAlso Me.chkPeriod.Checked)

    End Sub

    ''' <summary>
    ''' Recreated on each InitForm, so the changed set never survives a reload.
    ''' </summary>
    Private Sub Create_tblUpdatedUsers()
        _tblUpdatedUsers = Nothing
        _tblUpdatedUsers = New DataTable
        _tblUpdatedUsers.Columns.Add("TimeTableMemberGUID", GetType(Guid))
    End Sub

    ''' <summary>
    ''' For a new timetable Refresh rebuilds the object and regenerates all rows; for a saved one it
    ''' only refills the current view from the data in memory.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        If boolNew Then
            BCObjectUIO = BCObjectUIO.GetBCObject("O0100200")
            Me.BCObjectUIO.Fields("DateD") = Me.dtpDate.Value.ToLastDateOfMounth.ToShortDate
            If Me.txtDepartment.SelectedOIDR.Length > 8 Then
                Me.BCObjectUIO.Fields("DepartmentID") = Me.txtDepartment.SelectedRow("ID")
            End If
            InitForm()
            Exit Sub
        End If

        If Me.chkPeriod.Checked Then
            FillTable(Me.NumericUpDown_DayFrom.Value, Me.NumericUpDown_DayTo.Value)
        Else
            FillOneDayTable()
        End If

    End Sub

    ''' <summary>
    ''' Read(False) reloads the stored timetable, dropping edits in memory; DateD is reset from the
    ''' picker and InitForm rebuilds and clears the changed set.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim objBOResult As BOResult

        objBOResult = Me.BCObjectUIO.Read(False)

        If objBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
        Else
            Me.BCObjectUIO.Fields("DateD") = Me.dtpDate.Value.ToLastDateOfMounth.ToShortDate
            InitForm()
        End If

        objBOResult = Nothing

    End Sub

    ''' <summary>
    ''' Makes a blank object of the same kind, copying GroupFlag and OType, picks the month after
    ''' the department's latest timetable, and lets InitForm generate rows. The desktop is told the
    ''' old OIDR was replaced by the new one.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim objBCObjectUIO As PersonalTimeTableUIO = Me.BCObjectUIO.GetBCObject("")
        Dim strCurrentOIDR As String


        With Me.BCObjectUIO.Fields
            objBCObjectUIO.Fields("GroupFlag") = .Item("GroupFlag")
            objBCObjectUIO.Fields("OType") = .Item("OType")
            objBCObjectUIO.Preview = My.Resources.conTimeTableNew
        End With

        boolNew = True

        strCurrentOIDR = Me.BCObjectUIO.OIDR
        Me.BCObjectUIO = objBCObjectUIO

        GetNextMonth()
        Me.BCObjectUIO.Row("DateD") = Me.dtpDate.Value.ToLastDateOfMounth.ToShortDate
        If Me.txtDepartment.SelectedOIDR.Length > 8 Then
            Me.BCObjectUIO.Row("DepartmentID") = Me.txtDepartment.SelectedRow("ID")
        End If

        GetMonthPeriod()
        InitForm()

        RaiseEventRefreshObjectOnDesktop(strCurrentOIDR, objBCObjectUIO.OIDR)

    End Sub

    ''' <summary>
    ''' The duplicate check comes first so nothing is written when the month already has a
    ''' timetable. DateD and DepartmentID are written from the controls just before Save, and after
    ''' success the preview becomes the first seven characters of the short date plus the department
    ''' text.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim objDR As DataRow

        Dim strCurrentOIDR As String = Me.BCObjectUIO.OIDR

        If CheckForTimeTableDate() Then Exit Sub
        objDR = Me.BCObjectUIO.Row()
        objDR("DateD") = Me.dtpDate.Value.ToLastDateOfMounth.ToShortDate
        objDR("DepartmentID") = Me.txtDepartment.SelectedRow("ID")
        objDR = Nothing

        Dim objBOResult As BOResult
        objBOResult = BCObjectUIO.Save(Nothing)
        If objBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
            Exit Sub
        End If
        objBOResult = Nothing

        With Me.BCObjectUIO
            .Preview = Me.dtpDate.Value.ToShortDateString.Substring(0, 7) & " " & txtDepartment.textBox.Text
            .BCMainUI.RaiseEventRefreshObjectOnDesktop(strCurrentOIDR)
        End With

        ' InitForm reloads state for the saved object, which clears the changed set and so
        ' disables Save until the next edit.
        InitForm()

        boolNew = False
    End Sub

#End Region

#Region "Context menu..."

    ''' <summary>
    ''' Takes the template from settings; a value shorter than 9 characters means none is set, so
    ''' the user picks one, and printing stops if still none.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim objExportUIO As IExportUIO = Me.BCMainUI.GetObjectUIOtemp("O0005000", False)
        Dim strTemplateOIDR As String

        strTemplateOIDR = BCSystem.BCSettings.GetBCSettings("O0100100", "PersonalTimeTableTemplate", String.Empty)
        If strTemplateOIDR.Length < 9 Then
            'šablonas nėra nustatytas tada parodau ekrane, kad vartotojas galėtų pasirinkti šabloną.
            strTemplateOIDR = objExportUIO.TemplateSelect("O0100200", String.Empty, String.Empty, False)
        End If

        If strTemplateOIDR.Length < 9 Then Exit Sub


        objExportUIO.CreateDocumentFromTemplate(strTemplateOIDR, String.Empty, Me.BCObjectUIO, "O0100200", True, "", False)

    End Sub

    ''' <summary>
    ''' Each item needs a selected row whose SalaryPersonalNormID is above 0 where it acts on one
    ''' member, plus the matching rights and a locking date before the month. Edit schedule also
    ''' needs the row not fixed by the salary card, and Delete user is offered only for members
    ''' whose norm belongs to another department, which is how AddUser brings them in.
    ''' </summary>
    Private Sub mnuActions_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuActions.Opening

        Me.mnuAction_ShowUserCard.Enabled = Me.lvwTimeTable.Items.Count > 0 AndAlso Me.lvwTimeTable.SelectedItems.Count > 0 AndAlso
                                            Me.lvwTimeTable.SelectedItems(0).Tag.Item("SalaryPersonalNormID") > 0 AndAlso
                                            (_Sec_PersonalAllDepartments.SelectPermission OrElse _Sec_PersonalDepartment.SelectPermission)

        Me.mnuAction_ViewDetails.Enabled = Me.lvwTimeTable.Items.Count > 0 AndAlso Me.lvwTimeTable.SelectedItems.Count > 0 AndAlso
                                           Me.lvwTimeTable.SelectedItems(0).Tag.Item("SalaryPersonalNormID") > 0 AndAlso
                                           (_Sec_TimeTableAllDepartments.UpdatePermission OrElse _Sec_TimeTableDepartment.UpdatePermission) AndAlso
                                           _LockingDate < Me.dtpDate.Value.ToLastDateOfMounth

        Me.mnuAction_Refresh.Enabled = Me.chkPeriod.Checked AndAlso Me.lvwTimeTable.Items.Count > 0 AndAlso
                                        (_Sec_TimeTableAllDepartments.UpdatePermission OrElse _Sec_TimeTableDepartment.UpdatePermission) AndAlso
                                        _LockingDate < Me.dtpDate.Value.ToFirstDateOfMounth

        Me.mnuAction_EditSchedule.Enabled = Me.chkPeriod.Checked AndAlso Me.lvwTimeTable.Items.Count > 0 AndAlso Me.lvwTimeTable.SelectedItems.Count > 0 AndAlso
                                           Me.lvwTimeTable.SelectedItems(0).Tag.Item("SalaryPersonalNormID") > 0 AndAlso
                                           Me.lvwTimeTable.SelectedItems(0).Tag.Item("FixedBySalaryCard") = 0 AndAlso
                                           (_Sec_TimeTableAllDepartments.UpdatePermission OrElse _Sec_TimeTableDepartment.UpdatePermission) AndAlso
                                           _LockingDate < Me.dtpDate.Value.ToFirstDateOfMounth

        Me.mnuAction_AddUser.Enabled = Me.chkPeriod.Checked AndAlso _
                                       _LockingDate < Me.dtpDate.Value.ToFirstDateOfMounth AndAlso _
                                       (_Sec_TimeTableAllDepartments.UpdatePermission OrElse _Sec_TimeTableDepartment.UpdatePermission)

        Me.mnuAction_DeleteUser.Enabled = Me.mnuAction_AddUser.Enabled AndAlso Me.lvwTimeTable.Items.Count > 0 AndAlso _
                                          Me.lvwTimeTable.SelectedItems.Count > 0 AndAlso _
                                          Me.lvwTimeTable.SelectedItems(0).Tag.Item("SalaryPersonalNormID") > 0 AndAlso _
                                          Me.IsExternalUser(Me.lvwTimeTable.SelectedItems(0).Tag.Item("SalaryPersonalNormID"))


    End Sub

    ''' <summary>
    ''' Same guards as the view-details menu item, except the locking-date test.
    ''' </summary>
    Private Sub lvwTimeTable_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTimeTable.DoubleClick

        If Me.lvwTimeTable.Items.Count <= 0 Then Exit Sub
        If Me.lvwTimeTable.SelectedItems.Count <= 0 Then Exit Sub

        If Me.lvwTimeTable.SelectedItems(0).Tag.Item("SalaryPersonalNormID") <= 0 Then Exit Sub

        If Not _Sec_TimeTableAllDepartments.UpdatePermission AndAlso _
           Not _Sec_TimeTableDepartment.UpdatePermission Then Exit Sub

        ViewDetails()
    End Sub

    ''' <summary>
    ''' Rereads the stored object, dropping changes in memory. If it was never saved, the fields are
    ''' seeded with a new LockGUID, the month and the department so that InitForm can generate rows
    ''' for it again.
    ''' </summary>
    Private Sub mnuAction_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAction_Refresh.Click

        If BCMainUI.MessageQuestionYesNo("Atnaujinti darbo laiko apskaitos žiniaraštį?") = Windows.Forms.DialogResult.No Then Exit Sub

        SetCursorWait()

        With Me.BCObjectUIO
            .Read(False)
            With .Fields
                If .IsNull("ID") Then
                    .Item("GroupFlag") = 0
                    .Item("LockGUID") = Guid.NewGuid
                    .Item("DateD") = Me.dtpDate.Value.ToLastDateOfMounth.ToShortDate

                    If Me.txtDepartment.SelectedRow IsNot Nothing Then
                        .Item("DepartmentID") = Me.txtDepartment.SelectedRow("ID")
                    End If

                End If
            End With

        End With

        InitForm()
        SetCursorDefault()

    End Sub

    ''' <summary>
    ''' Opens the personnel form for the member's UserID, built with the same 8-character prefix
    ''' pattern.
    ''' </summary>
    Private Sub mnuAction_ShowUserCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_ShowUserCard.Click

        Dim objPersonal As frmPersonal
        Dim strUserOIDR As String = "O0100100" & Me.lvwTimeTable.SelectedItems(0).Tag.Item("UserID").ToString
        Dim objBCObject As BCSystem2007.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO(strUserOIDR)
        If objBCObject Is Nothing Then Exit Sub

        objPersonal = New frmPersonal
        objPersonal.BCObjectUIO = objBCObject
        Me.BCObjectUIO.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.OIDR = strUserOIDR, .Form = objPersonal})
    End Sub

    Private Sub mnuAction_ViewDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_ViewDetails.Click
        ViewDetails()
    End Sub

    ''' <summary>
    ''' Passes the timetable, codes, norms and locking date to the details form; OneDay is set only
    ''' in one-day view. After OK the member is marked changed and the current view refilled.
    ''' </summary>
    Private Sub ViewDetails()

        Dim frmPersonalTimeTableDetails As New frmPersonalTimeTableDetails

        If Me.lvwTimeTable.SelectedItems(0).Tag.IsNull("UserPreview") Then
            frmPersonalTimeTableDetails.Text = Me.lvwTimeTable.SelectedItems(0).Tag.Item("LastName")
        Else
            frmPersonalTimeTableDetails.Text = Me.lvwTimeTable.SelectedItems(0).Tag.Item("UserPreview")
        End If

        frmPersonalTimeTableDetails.BCObjectUIO = Me.BCObjectUIO
        frmPersonalTimeTableDetails.dtTimeCodes = _dtTimeCodes
        frmPersonalTimeTableDetails.dtSalaryPersonalNorms = _dtSalaryPersonalNorms
        frmPersonalTimeTableDetails.SalaryPersonalNormID = CInt(Me.lvwTimeTable.SelectedItems(0).Tag.Item("SalaryPersonalNormID"))
        If Not Me.chkPeriod.Checked Then
            frmPersonalTimeTableDetails.OneDay = CInt(Me.NumericUpDown_DayFrom.Value)
        End If
        frmPersonalTimeTableDetails.TableDate = Me.dtpDate.Value
        frmPersonalTimeTableDetails.LockingDate = _LockingDate
        frmPersonalTimeTableDetails.FixedBySalaryCard = Me.lvwTimeTable.SelectedItems(0).Tag.Item("FixedBySalaryCard")
        frmPersonalTimeTableDetails.ShowDialog()

        If Not frmPersonalTimeTableDetails.boolOK Then Exit Sub

        Me.UpdateUsersTable(Me.lvwTimeTable.SelectedItems(0).Tag.Item("TimeTableMemberGUID"))
        ValidateInput()

        If Me.chkPeriod.Checked Then
            FillTable()
        Else
            FillOneDayTable()
        End If

    End Sub

    ''' <summary>
    ''' Changes the work regime or start day of one member. Norm rows come from the department list,
    ''' or from GetMemberPreview for a member of another department; the regime's template row count
    ''' becomes DayCount, and the member's first and last day rows bound the dates offered.
    ''' </summary>
    Private Sub mnuAction_EditSchedule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_EditSchedule.Click
        Dim arrMemberRows() As DataRow
        Dim arrNormRows() As DataRow
        Dim frmShift As frmPersonalTimeTableShift
        Dim intDateFromSelectedIndex As Integer

        Dim dtTMPNormRows As DataTable
        Dim objLastDateRow As DataRow = Me.lvwTimeTable.SelectedItems(0).Tag
        arrNormRows = _dtSalaryPersonalNorms.Select("SalaryPersonalNormID = " & objLastDateRow.Item("SalaryPersonalNormID").ToString)

        If arrNormRows.Length = 0 Then
            dtTMPNormRows = CType(Me.BCObjectUIO(), PersonalTimeTableUIO).GetMemberPreview(objLastDateRow.Item("SalaryPersonalNormID"), Me.dtpDate.Value.ToLastDateOfMounth)
            If dtTMPNormRows IsNot Nothing Then
                arrNormRows = dtTMPNormRows.Select()
            Else
                Exit Sub
            End If


        End If

        ' Stops when neither source gave norm rows.
        If arrNormRows.Length = 0 Then Exit Sub

        Dim ObjBOResult As BOResult
        Dim arrTemplateRows() As DataRow

        ObjBOResult = Me.BCObjectUIO.Properties("GetWorkRegimes", "None")
        If ObjBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(ObjBOResult.ErrDescription)
            Exit Sub
        End If

        ' The template rows of the member's regime; their count is the cycle length the shift form
        ' offers.
        arrTemplateRows = ObjBOResult.Table.Select("ID = " & arrNormRows(0).Item("WorkRegimeID").ToString)
        ObjBOResult = Nothing

        If arrTemplateRows.Length = 0 Then Exit Sub


        'atrenkam dienų intervalą darbuotojui:

        arrMemberRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select( _
                                                        String.Format("TimeTableMemberGUID = '{0}'", objLastDateRow.Item("TimeTableMemberGUID").ToString), _
                                                        Nothing, DataViewRowState.CurrentRows)

        If arrMemberRows.Length = 0 Then Exit Sub

        intDateFromSelectedIndex = Me.lvwTimeTable.SelectedItems(0).Index

        frmShift = New frmPersonalTimeTableShift

        With frmShift
            .BCObjectUIO = Me.BCObjectUIO
            .WorkRegimeID = arrNormRows(0).Item("WorkRegimeID")
            .DateFrom = arrMemberRows(0).Item("DateD")
            .DateTo = arrMemberRows(arrMemberRows.Length - 1).Item("DateD")
            .DayCount = arrTemplateRows.Length

            .ShowDialog()
            If Not .boolOK Then
                Exit Sub
            End If

            ' Deletes the member's rows in the chosen span and regenerates them from the chosen
            ' regime and start day.
            UpdateSchedule(arrMemberRows, .WorkRegimeID, .DayNumber, .SelectedDateFrom, .SelectedDateTo)

            Me.UpdateUsersTable(Me.lvwTimeTable.SelectedItems(0).Tag.Item("TimeTableMemberGUID"))
            ValidateInput()


            If Me.chkPeriod.Checked Then
                FillTable()
            Else
                FillOneDayTable()
            End If


            ' Reselects the row at the earlier index, clamped to the last row after refilling; an
            ' index of 0 is left unselected.
            If intDateFromSelectedIndex > Me.lvwTimeTable.Items.Count - 1 Then
                intDateFromSelectedIndex = Me.lvwTimeTable.Items.Count - 1
            End If

            If intDateFromSelectedIndex > 0 Then
                With Me.lvwTimeTable.Items(intDateFromSelectedIndex)
                    .EnsureVisible()
                    .Selected = True
                End With
            End If


        End With


    End Sub

    ''' <summary>
    ''' Adds someone from another department: the department picker blocks groups and the current
    ''' department, then a user, a date span and a job-time mode are chosen. The other department's
    ''' norms for that span are filtered to the user, and each distinct SalaryPersonalNormID becomes
    ''' a new member.
    ''' </summary>
    Private Sub mnuAction_AddUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_AddUser.Click
        Dim arrTemplateRows() As DataRow

        Dim objSelect As BCViews.BCSelect = New BCSelect
        Dim strDepartmentOIDR As String
        With objSelect
            .BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0001604", True)
            .Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.noneAdjusting
            .boolAllowNull = False
            AddHandler .BCTreeViewNodeClick, AddressOf BCSelect_BCTreeViewNodeClick
            .ShowDialog()
            If (Not .boolOK) Or (.SelectedItem Is Nothing) Then
                Exit Sub
            End If
            strDepartmentOIDR = CStr(.SelectedItem("OIDR"))
        End With
        objSelect = Nothing

        Dim objGrSelect As BCGroupSelect = New BCGroupSelect
        With objGrSelect
            .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0100700")
            .ShowCheckBox = False
            .SQLCommandText = "GetDepartmentUsers"
            .SQLCommandParameters = String.Format("'{0}'", strDepartmentOIDR)
            .ShowDialog()
            If Not .boolOK Then
                Exit Sub
            End If
            If .SelectedItem Is Nothing Then
                Exit Sub
            End If
        End With

        Dim iUser As Integer = CInt(objGrSelect.SelectedItem("ID"))
        Dim strUserPreview As String = CStr(objGrSelect.SelectedItem("Preview"))

        objGrSelect = Nothing

        Dim frmPeriod As frmPersonalTimeTablePeriod = New frmPersonalTimeTablePeriod
        With frmPeriod
            .UserPreview = strUserPreview
            .DateFrom = Me.dtpDate.Value.ToFirstDateOfMounth
            .DateTo = Me.dtpDate.Value.ToLastDateOfMounth
            .ShowDialog()
            If Not .boolOK Then
                Exit Sub
            End If

            Dim dtDateFrom As Date = .DateFrom
            Dim dtDateTo As Date = .DateTo
            Dim iJobTimeMode As Integer = .JobTimeMode

            With Me.BCObjectUIO.Properties("GetTimeTableTemplates", String.Format("{0},'{1}','{2}'", _
                                                                                   strDepartmentOIDR.Substring(8), dtDateFrom, dtDateTo))
                If .ErrCode <> 0 Then
                    BCMainUI.MessageError(.ErrDescription)
                    Exit Sub
                End If

                arrTemplateRows = .Table.Select("UserID = " & iUser.ToString)
            End With

            If arrTemplateRows.Length = 0 Then Exit Sub

            Dim intSalaryPersonalNormID As Integer
            Dim dtDateFromCustom As Date
            Dim dtDateToCustom As Date
            Dim objTableMemberRow As DataRow

            For Each objTemplateRow As DataRow In arrTemplateRows

                ' The counter starts at 0, so the first row always creates a member; later rows
                ' make a new member only when the norm ID changes, so rows of one norm must come
                ' consecutively.
                If intSalaryPersonalNormID <> objTemplateRow.Item("SalaryPersonalNormID") Then
                    intSalaryPersonalNormID = objTemplateRow.Item("SalaryPersonalNormID")
                    objTableMemberRow = Me.CreateTableMember(intSalaryPersonalNormID, objTemplateRow.Item("UserID"))
                End If

                'Sukuriam eilutes pagal šabloną
                If CDate(objTemplateRow.Item("DateFrom")) > dtDateFrom Then
                    dtDateFromCustom = objTemplateRow.Item("DateFrom")
                Else
                    dtDateFromCustom = dtDateFrom
                End If


                If CDate(objTemplateRow.Item("DateTo")) < dtDateTo Then
                    dtDateToCustom = objTemplateRow.Item("DateTo")
                Else
                    dtDateToCustom = dtDateTo
                End If

                'sukuriam tuščias eilutes
                If iJobTimeMode = 1 Then
                    ' Mode 1 creates worked days from the regime for the clipped span.
                    Me.CreateMemberRowsByTemplate(objTableMemberRow.Item("GUID"), objTemplateRow, dtDateFromCustom, dtDateToCustom)
                Else

                    'sukuriam eilutes pagal grafiką
                    _dtScheduleTemplates = GetScheduleTemplates()

                    If _dtScheduleTemplates IsNot Nothing Then
                        ' In other modes only the month norms are computed, over whole months, and
                        ' the clipped span is then filled with zero-hour rest-day rows.
                        Me.CreateMemberRowsByTemplate(objTableMemberRow.Item("GUID"), objTemplateRow, dtDateFrom.ToFirstDateOfMounth, dtDateTo.ToLastDateOfMounth, True)
                    End If

                    Me.CreateEmptyMemberRows(objTableMemberRow, objTemplateRow, dtDateFromCustom, dtDateToCustom)
                End If

                Me.UpdateUsersTable(objTableMemberRow.Item("GUID"))
                ValidateInput()


            Next

            If Me.chkPeriod.Checked Then
                FillTable()
            Else
                FillOneDayTable()
            End If

        End With
    End Sub

    ''' <summary>
    ''' Blocks group nodes and the timetable's own department in the AddUser picker.
    ''' </summary>
    Private Sub BCSelect_BCTreeViewNodeClick(sender As Object, e As ViewEventNodeArgs)
        e.Cancel = (e.Row("GroupFlag") <> 0) OrElse (e.Row("OIDR") = txtDepartment.SelectedOIDR)
    End Sub

    ''' <summary>
    ''' Marks the member changed, then removes it. A member never saved (no ID) also loses its day,
    ''' history and job-time rows here; for a saved member only the member row is deleted in memory.
    ''' </summary>
    Private Sub mnuAction_DeleteUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_DeleteUser.Click
        If BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = Windows.Forms.DialogResult.No Then Exit Sub

        Dim arrMemberRows() As DataRow

        arrMemberRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableMembers").Select("SalaryPersonalNormID = " & Me.lvwTimeTable.SelectedItems(0).Tag.Item("SalaryPersonalNormID").ToString, Nothing, _
                                                                                    DataViewRowState.CurrentRows)
        If arrMemberRows.Length = 0 Then Exit Sub

        Me.UpdateUsersTable(arrMemberRows(0).Item("GUID"))

        If arrMemberRows(0).IsNull("ID") Then
            Dim arrRows() As DataRow

            arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}'", arrMemberRows(0).Item("GUID").ToString), Nothing, _
                                                                               DataViewRowState.CurrentRows)
            For Each objDR As DataRow In arrRows
                objDR.Delete()
            Next

            arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRowsHistory").Select(String.Format("TimeTableMemberGUID = '{0}'", arrMemberRows(0).Item("GUID").ToString), Nothing, _
                                                                                      DataViewRowState.CurrentRows)
            For Each objDR As DataRow In arrRows
                objDR.Delete()
            Next

            arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableJobTime").Select(String.Format("TimeTableMemberGUID = '{0}'", arrMemberRows(0).Item("GUID").ToString), Nothing, _
                                                                                  DataViewRowState.CurrentRows)
            For Each objDR As DataRow In arrRows
                objDR.Delete()
            Next

        End If

        arrMemberRows(0).Delete()

        If Me.chkPeriod.Checked Then
            FillTable()
        Else
            FillOneDayTable()
        End If

        ValidateInput()

    End Sub

    ''' <summary>
    ''' Returns True without generating when norms or templates are missing, so Save stays visible.
    ''' When schedules are on but the fetch gives no rows, templates are used from then on.
    ''' </summary>
    Private Function CreateTimeTable() As Boolean
        If _dtSalaryPersonalNorms Is Nothing Then Return True

        If _IsSchedulesUsed Then
            _dtSchedule = GetSchedule()
            _IsSchedulesUsed = Not (_dtSchedule Is Nothing OrElse _dtSchedule.Rows.Count <= 0)
        End If

        _dtScheduleTemplates = GetScheduleTemplates()
        If _dtScheduleTemplates Is Nothing Then Return True

        If Not CreateTimeTableRows() Then Return False

        Return True


    End Function

    ''' <summary>
    ''' Creates one member per distinct norm ID, taking UserID from its first row, then rows for
    ''' each of that norm's spans; the first failing span stops generation and returns False.
    ''' </summary>
    Private Function CreateTimeTableRows() As Boolean

        Dim intSalaryPersonalNormID As Integer = 0



        Dim arrNormRows() As DataRow
        Dim objMemberRow As DataRow
        Dim intSalaryPersonalNorms = (From rNorm In _dtSalaryPersonalNorms.Rows
                                      Select CInt(rNorm.Item("SalaryPersonalNormID"))).Distinct().ToArray()

        For Each intSalaryPersonalNormID In intSalaryPersonalNorms
            arrNormRows = _dtSalaryPersonalNorms.Select(String.Format("SalaryPersonalNormID={0}", intSalaryPersonalNormID))
            objMemberRow = Me.CreateTableMember(intSalaryPersonalNormID, arrNormRows(0).Item("UserID"))

            For Each objR As DataRow In arrNormRows
                If Not Me.CreateMemberRows(objMemberRow, objR,
                                           CDate(objR.Item("DateFrom")).ToShortDate,
                                           CDate(objR.Item("DateTo")).ToShortDate) Then Return False
            Next
        Next


        Return True

    End Function

    ''' <summary>
    ''' Rebuilds the job-time rows for the span: existing ones are deleted, then each FD day row
    ''' gives one job-time row with its hours and minutes. Five FD days of 8 hours give five 8-hour
    ''' job-time rows.
    ''' </summary>
    Private Sub CreateMemberJobTime(ByVal TableMemberGUID As Guid, _
                                    ByVal DateFrom As Date, _
                                    ByVal DateTo As Date)
        Dim arrRows() As DataRow
        Dim intTimeCodeID As Integer


        'Sunaikinam visus segmentus atrinktam laikotarpiui

        arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableJobTime").Select(String.Format("TimeTableMemberGUID = '{0}' AND DateD >= '{1}' AND DateD <= '{2}'", _
                                                                                             TableMemberGUID.ToString, DateFrom.ToShortDateString, _
                                                                                             DateTo.ToShortDateString), _
                                                                              Nothing, DataViewRowState.CurrentRows)

        For Each objJobTimeDR As DataRow In arrRows
            objJobTimeDR.Delete()
        Next

        intTimeCodeID = GetTimeCodeID("FD")

        arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}' AND PersonalTimeCodeID = {1}  AND DateD >= '{2}' AND DateD <= '{3}'", _
                                                                                         TableMemberGUID.ToString, intTimeCodeID.ToString, DateFrom.ToShortDateString, _
                                                                                         DateTo.ToShortDateString), Nothing, DataViewRowState.CurrentRows)

        For Each objTTR As DataRow In arrRows
            With Me.BCObjectUIO.Ds.Tables("PersonalTimeTableJobTime").Rows.Add()
                .Item("TimeTableMemberGUID") = TableMemberGUID
                .Item("DateD") = objTTR.Item("DateD")
                .Item("Hours") = objTTR.Item("Hours")
                .Item("Minutes") = objTTR.Item("Minutes")
            End With
        Next


    End Sub

    ''' <summary>
    ''' Sums every FD row of the member into month totals: 20 days of 8 h 15 min are 9900 minutes,
    ''' stored as 165 hours, 0 minutes and 20 work days.
    ''' </summary>
    Private Sub CreateMemberTotalJobTime(ByVal TableMemberRow As DataRow)
        Const conMinutesInHour As Integer = 60

        Dim intMinutes As Integer = 0
        Dim intWorkDays As Integer = 0
        Dim intTimeCodeID As Integer
        Dim arrTTR() As DataRow

        intTimeCodeID = GetTimeCodeID("FD")

        arrTTR = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}' AND PersonalTimeCodeID = {1}", _
                                                                                        TableMemberRow.Item("GUID").ToString, _
                                                                                        intTimeCodeID.ToString), _
                                                                          Nothing, DataViewRowState.CurrentRows)

        For Each drTTR In arrTTR
            intMinutes += drTTR.Item("Hours") * conMinutesInHour + drTTR.Item("Minutes")
            intWorkDays += 1
        Next

        With Me.BCObjectUIO.Ds.Tables("PersonalTimeTableMembers").Select(String.Format("GUID = '{0}'", TableMemberRow.Item("GUID").ToString), _
                                                                         Nothing, DataViewRowState.CurrentRows)(0)
            .Item("MonthWorkHours") = Int(intMinutes / conMinutesInHour)
            .Item("MonthWorkMinutes") = intMinutes Mod conMinutesInHour
            .Item("MonthWorkDays") = intWorkDays
        End With

    End Sub

#End Region

#Region "Functions to Create table values..."

    ''' <summary>
    ''' The new member row is linked to the timetable by its GUID and gets its own new GUID, which
    ''' every day, history, job-time and document row then refers to.
    ''' </summary>
    Private Function CreateTableMember(ByVal SalaryPersonalNormID As Integer, _
                                       ByVal UserID As Integer) As DataRow
        Dim objDR As DataRow

        With Me.BCObjectUIO.Ds.Tables("PersonalTimeTableMembers")
            objDR = .Rows.Add()
        End With

        With objDR
            .Item("TimeTableGUID") = Me.BCObjectUIO.Row("GUID")
            .Item("GUID") = Guid.NewGuid
            .Item("SalaryPersonalNormID") = SalaryPersonalNormID
            .Item("UserID") = UserID
        End With

        Return objDR
    End Function

    ''' <summary>
    ''' Prefers the schedule when schedules are used; a schedule that does not cover the span
    ''' exactly falls through to the work-regime template.
    ''' </summary>
    Private Function CreateMemberRows(ByVal TableMember As DataRow, _
                                      ByVal TemplateRow As DataRow, _
                                      ByVal DateFrom As Date, _
                                      ByVal DateTo As Date) As Boolean
        If _IsSchedulesUsed Then
            If CreateMemberRowsBySchedule(TableMember, TemplateRow, DateFrom, DateTo) Then
                Return True
            End If
        End If

        If Not Me.CreateMemberRowsByTemplate(TableMember.Item("GUID"), TemplateRow, DateFrom, DateTo) Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Copies scheduled days for the member's user, regime and contract. Returns False, so the
    ''' caller uses the template, when the norm has no regime, no schedule rows match, or the first
    ''' and last matches are not exactly DateFrom and DateTo.
    ''' </summary>
    Private Function CreateMemberRowsBySchedule(ByVal TableMember As DataRow, _
                                                ByVal Row As DataRow, _
                                                ByVal DateFrom As Date, _
                                                ByVal DateTo As Date) As Boolean
        Dim arrScheduleRowsByDate() As DataRow
        Dim dtDayProperties As DataTable
        Dim objScheduleRowByDate As DataRow

        If Row.IsNull("WorkRegimeID") Then Return False

        arrScheduleRowsByDate = _dtSchedule.Select(String.Format("UserID = {0}  AND WorkRegimeID = {1}  AND PersonalContractID = {2}  AND RowDate >= '{3}' AND RowDate <= '{4}'",
                                                                  Row.Item("UserID").ToString,
                                                                  Row.Item("WorkRegimeID").ToString,
                                                                  Row.Item("PersonalContractID").ToString,
                                                                  DateFrom.ToShortDateString, DateTo.ToShortDateString))

        If arrScheduleRowsByDate.Length = 0 Then Return False

        If CDate(arrScheduleRowsByDate(0).Item("RowDate")).ToShortDate <> DateFrom OrElse _
           CDate(arrScheduleRowsByDate(arrScheduleRowsByDate.Length - 1).Item("RowDate")).ToShortDate <> DateTo Then Return False



        dtDayProperties = PrepareDayPropertiesTable()

        For Each objScheduleRowByDate In arrScheduleRowsByDate
            ' A scheduled code becomes a zero-hour row with that code and no rest row.
            If Not objScheduleRowByDate.IsNull("PersonalTimeCodeID") Then
                With Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Rows.Add()
                    .Item("TimeTableMemberGUID") = TableMember.Item("GUID")
                    .Item("GUID") = Guid.NewGuid
                    .Item("DateD") = objScheduleRowByDate("RowDate")
                    .Item("WRDayNumber") = objScheduleRowByDate("TemplateDayNumber")
                    .Item("PersonalTimeCodeID") = objScheduleRowByDate("PersonalTimeCodeID")
                    .Item("Hours") = 0
                    .Item("Minutes") = 0
                End With
                Continue For
            End If

            ' Only TemplateDayNumber is updated; the other flags keep their False defaults from
            ' PrepareDayPropertiesTable, so CreateMemberRow writes a working-day row with the
            ' scheduled hours.
            dtDayProperties.Rows(0).Item("TemplateDayNumber") = objScheduleRowByDate.Item("TemplateDayNumber")

            Me.CreateMemberRow(TableMember("GUID"), objScheduleRowByDate.Item("RowDate"), _
                                dtDayProperties.Rows(0), _
                                objScheduleRowByDate.Item("DayHours"), objScheduleRowByDate.Item("DayMinutes"), _
                                objScheduleRowByDate.Item("NightHours"), objScheduleRowByDate.Item("NightMinutes"), _
                                objScheduleRowByDate.Item("ByWeekDays"))

            Me.CreateRestRow(TableMember("GUID"), objScheduleRowByDate.Item("RowDate"), _
                                objScheduleRowByDate, dtDayProperties.Rows(0))
        Next

        ' A span covering the whole month gets totals from its own FD rows; a partial span gets
        ' month norms from the template instead.
        If DateFrom.Day = 1 AndAlso DateTo = DateFrom.ToLastDateOfMounth Then
            Me.CreateMemberTotalJobTime(TableMember)
        Else
            Me.CreateMemberRowsByTemplate(TableMember("GUID"), Row, DateFrom, DateTo, True)
        End If

        Me.CreateMemberJobTime(TableMember("GUID"), DateFrom, DateTo)

        Return True
    End Function

    ''' <summary>
    ''' Derives day flags from a schedule row: holiday when its code is the S code, rest when it is
    ''' the P code. Truncated only when the date is a short day in the holiday table, the schedule
    ''' follows weekdays, and NotTruncateWorkTime is 0.
    ''' </summary>
    Private Sub FillDayPropertiesBySchedule(ByVal dtDayProperties As DataTable, _
                                            ByVal ScheduleRowByDate As DataRow)
        Dim dtHolidays As DataTable

        dtHolidays = CType(Me.BCObjectUIO, PersonalTimeTableUIO).GetHolidaysTable(ScheduleRowByDate("RowDate").Year)

        With dtDayProperties.Rows(0)
            .Item("IsHoliday") = If(Not ScheduleRowByDate.IsNull("PersonalTimeCodeID") AndAlso ScheduleRowByDate.Item("PersonalTimeCodeID") = Me.GetTimeCodeID("S"), True, False)
            .Item("IsRestDay") = If(Not ScheduleRowByDate.IsNull("PersonalTimeCodeID") AndAlso ScheduleRowByDate.Item("PersonalTimeCodeID") = Me.GetTimeCodeID("P"), True, False)
            .Item("IsTruncatedWorkTime") = If(Not dtHolidays.Select(String.Format("ShortDayIndication = 1 AND DateD = '{0}'", _
                                                                 ScheduleRowByDate("RowDate").ToShortDateString)).Length > 0 _
                                                        OrElse ScheduleRowByDate("ByWeekDays") <> 1 _
                                                        OrElse ScheduleRowByDate("NotTruncateWorkTime") <> 0, False, True)
            .Item("TemplateDayNumber") = ScheduleRowByDate.Item("TemplateDayNumber")
        End With
    End Sub

    ''' <summary>
    ''' Writes a day's rows. Holiday or rest days get one zero-hour row with the S or P code; a
    ''' working day gets an FD row with day and night time together, one DN row for the night part,
    ''' and a DP row on a public holiday when ByWeekDays is 0. For example 8 h day and 2 h 30 night
    ''' give FD 10:30 and DN 2:30.
    ''' </summary>
    Private Sub CreateMemberRow(ByVal TimeTableMemberGUID As Guid, _
                                ByVal RowDate As Date, _
                                ByVal DayPropertiesRow As DataRow, ByVal DayHours As Integer, _
                                ByVal DayMinutes As Integer, ByVal NightHours As Integer, _
                                ByVal NightMinutes As Integer, ByVal ByWeekDays As Integer)

        Dim intMinutes As Integer
        Dim dtHolidays As DataTable

        ' Truncation removes one day hour, and only when more than one is scheduled, so a 1-hour
        ' day stays 1 hour.
        If DayPropertiesRow.Item("IsTruncatedWorkTime") AndAlso DayHours > 1 Then
            DayHours = DayHours - 1
        End If

        intMinutes = DayHours * 60 + DayMinutes + NightHours * 60 + NightMinutes

        'dienos pagrindinės eilutės sukūrimui penkių skirtukų:
        With Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Rows.Add()
            .Item("TimeTableMemberGUID") = TimeTableMemberGUID
            .Item("GUID") = Guid.NewGuid
            .Item("DateD") = RowDate
            .Item("WRDayNumber") = DayPropertiesRow.Item("TemplateDayNumber")
            If DayPropertiesRow.Item("IsHoliday") Then
                .Item("PersonalTimeCodeID") = Me.GetTimeCodeID("S")
                .Item("Hours") = 0
                .Item("Minutes") = 0
                Exit Sub
            ElseIf DayPropertiesRow.Item("IsRestDay") Then
                .Item("PersonalTimeCodeID") = Me.GetTimeCodeID("P")
                .Item("Hours") = 0
                .Item("Minutes") = 0
                Exit Sub
            Else
                .Item("PersonalTimeCodeID") = Me.GetTimeCodeID("FD")
                .Item("Hours") = Int(intMinutes / 60)
                .Item("Minutes") = intMinutes Mod 60
            End If
        End With

        'nakties valandų sukūrimui skirtukų:
        If NightHours > 0 OrElse NightMinutes > 0 Then
            With Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Rows.Add()
                .Item("TimeTableMemberGUID") = TimeTableMemberGUID
                .Item("GUID") = Guid.NewGuid
                .Item("DateD") = RowDate
                .Item("PersonalTimeCodeID") = Me.GetTimeCodeID("DN")
                .Item("Hours") = NightHours
                .Item("Minutes") = NightMinutes
            End With
        End If


        'Jei diena šventė, bet ne savaitgalis
        If ByWeekDays = 0 AndAlso intMinutes > 0 Then
            dtHolidays = CType(Me.BCObjectUIO, PersonalTimeTableUIO).GetHolidaysTable(Me.dtpDate.Value.Year)
            If dtHolidays.Select(String.Format("HolidayIndication = 1 AND DateD = '{0}'", RowDate.ToShortDateString)).Length = 0 Then Exit Sub
            With Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Rows.Add()
                .Item("TimeTableMemberGUID") = TimeTableMemberGUID
                .Item("GUID") = Guid.NewGuid
                .Item("DateD") = RowDate
                .Item("PersonalTimeCodeID") = Me.GetTimeCodeID("DP")
                .Item("Hours") = Int(intMinutes / 60)
                .Item("Minutes") = intMinutes Mod 60
            End With
        End If

    End Sub

    ''' <summary>
    ''' Adds a PR row with the template's extra break time; days without one get no row.
    ''' </summary>
    Private Sub CreateRestRow(ByVal TimeTableMemberGUID As Guid, _
                              ByVal RowDate As Date, _
                              ByVal ScheduleRow As DataRow, _
                              ByVal DayPropertiesRow As DataRow)

        If ScheduleRow("RestTime_Hours") = 0 AndAlso ScheduleRow("RestTime_Minutes") = 0 Then Exit Sub

        With Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Rows.Add()
            .Item("TimeTableMemberGUID") = TimeTableMemberGUID
            .Item("GUID") = Guid.NewGuid
            .Item("DateD") = RowDate
            .Item("WRDayNumber") = DayPropertiesRow.Item("TemplateDayNumber")
            .Item("PersonalTimeCodeID") = Me.GetTimeCodeID("PR")
            .Item("Hours") = ScheduleRow("RestTime_Hours")
            .Item("Minutes") = ScheduleRow("RestTime_Minutes")
        End With

    End Sub

    ''' <summary>
    ''' A one-row scratch table whose flags callers overwrite for each day before passing the row to
    ''' CreateMemberRow; the defaults mean an ordinary working day with template day 0.
    ''' </summary>
    Private Function PrepareDayPropertiesTable() As DataTable
        Dim dt As DataTable
        Dim objDR As DataRow

        dt = New DataTable
        With dt.Columns
            .Add("IsHoliday", Type.GetType("System.Boolean"))
            .Add("IsRestDay", Type.GetType("System.Boolean"))
            .Add("IsTruncatedWorkTime", Type.GetType("System.Boolean"))
            .Add("TemplateDayNumber", Type.GetType("System.Int32"))
        End With

        objDR = dt.Rows.Add()
        objDR.Item("IsHoliday") = False
        objDR.Item("IsRestDay") = False
        objDR.Item("IsTruncatedWorkTime") = False
        objDR.Item("TemplateDayNumber") = 0

        Return dt
    End Function

    ''' <summary>
    ''' Returns the template row to use for DateD and sets the day flags. Defaults: rest when the
    ''' template has no day or night time, template day RowIndex plus 1. Returns Nothing when the
    ''' year's holiday table cannot be loaded, and the norm pass in CreateMemberRowsByTemplate then
    ''' fails.
    ''' </summary>
    Private Function GetTemplateRowAndFillDayProperties(ByVal dtDayProperties As DataTable, _
                                                        ByVal arrScheduleTemplateRows() As DataRow, _
                                                        ByVal RowIndex As Integer, _
                                                        ByVal DateD As Date) As DataRow

        Dim dtHolidays As DataTable
        Dim arrRows() As DataRow
        Dim dtChangedDate As Date
        Dim intDayNumber As Integer

        With dtDayProperties.Rows(0)

            .Item("IsHoliday") = False
            .Item("IsRestDay") = If(arrScheduleTemplateRows(RowIndex).Item("DHours") = 0 AndAlso arrScheduleTemplateRows(RowIndex).Item("DMinutes") = 0 AndAlso _
                                            arrScheduleTemplateRows(RowIndex).Item("NHours") = 0 AndAlso arrScheduleTemplateRows(RowIndex).Item("NMinutes") = 0, True, False)
            .Item("IsTruncatedWorkTime") = False
            .Item("TemplateDayNumber") = RowIndex + 1

        End With


        dtHolidays = CType(Me.BCObjectUIO, PersonalTimeTableUIO).GetHolidaysTable(DateD.Year)
        If dtHolidays Is Nothing Then Return Nothing

        ' Calendar-cycle templates ignore holidays and moved days; only truncation applies, set
        ' when the date is a short day and ShortenWorkTime is 0.
        If Not arrScheduleTemplateRows(RowIndex).Item("ByWeekDays") = 1 Then
            With dtDayProperties.Rows(0)
                .Item("IsTruncatedWorkTime") = If(Not dtHolidays.Select(String.Format("ShortDayIndication = 1 AND DateD = '{0}'", _
                                                                     DateD.ToShortDateString)).Length > 0 _
                                                        OrElse arrScheduleTemplateRows(RowIndex).Item("ShortenWorkTime") <> 0, False, True)
            End With

            Return arrScheduleTemplateRows(RowIndex)
        End If

        arrRows = dtHolidays.Select(String.Format("Not DateMoveTo IS NULL AND DateD = '{0}'", _
                                                  DateD.ToShortDateString))
        ' A date not moved: holiday from HolidayIndication, rest when the template is empty, the
        ' date is an external holiday, or another date was moved onto it.
        If arrRows.Length = 0 Then
            With dtDayProperties.Rows(0)
                .Item("IsHoliday") = dtHolidays.Select(String.Format("HolidayIndication = 1 AND DateD = '{0}'", _
                                                         DateD.ToShortDateString)).Length > 0
                .Item("IsRestDay") = If(arrScheduleTemplateRows(RowIndex).Item("DHours") = 0 AndAlso arrScheduleTemplateRows(RowIndex).Item("DMinutes") = 0 AndAlso _
                                arrScheduleTemplateRows(RowIndex).Item("NHours") = 0 AndAlso arrScheduleTemplateRows(RowIndex).Item("NMinutes") = 0, True, _
                                If(dtHolidays.Select(String.Format("ExternalHolidayIndication = 1 AND DateD = '{0}'", _
                                                                    DateD.ToShortDateString)).Length > 0 OrElse _
                                   dtHolidays.Select(String.Format("Not DateMoveTo IS NULL AND DateMoveTo = '{0}'", _
                                                                    DateD.ToShortDateString)).Length > 0, True, False))
                .Item("IsTruncatedWorkTime") = If(Not dtHolidays.Select(String.Format("ShortDayIndication = 1 AND DateD = '{0}'", _
                                                                     DateD.ToShortDateString)).Length > 0 _
                                                        OrElse arrScheduleTemplateRows(RowIndex).Item("ShortenWorkTime") <> 0, False, True)

            End With

            Return arrScheduleTemplateRows(RowIndex)
        End If

        ' A moved date takes the template row of the weekday it was moved to, and the holiday
        ' table of that year when it differs. A target with weekday number 6 uses template row 6,
        ' index 5, and truncation is checked on the target date.
        dtChangedDate = arrRows(0).Item("DateMoveTo")

        If dtChangedDate.Year <> DateD.Year Then
            dtHolidays = CType(Me.BCObjectUIO, PersonalTimeTableUIO).GetHolidaysTable(dtChangedDate.Year)
        End If

        intDayNumber = Catalogue.GetWeekDayNumber(dtChangedDate) - 1

        With dtDayProperties.Rows(0)
            .Item("IsHoliday") = False
            .Item("IsRestDay") = If(arrScheduleTemplateRows(intDayNumber).Item("DHours") = 0 AndAlso arrScheduleTemplateRows(intDayNumber).Item("DMinutes") = 0 AndAlso _
                            arrScheduleTemplateRows(intDayNumber).Item("NHours") = 0 AndAlso arrScheduleTemplateRows(intDayNumber).Item("NMinutes") = 0, True, False)
            .Item("IsTruncatedWorkTime") = If(Not dtHolidays.Select(String.Format("ShortDayIndication = 1 AND DateD = '{0}'", _
                                                                     dtChangedDate.ToShortDateString)).Length > 0 _
                                                        OrElse arrScheduleTemplateRows(intDayNumber).Item("ShortenWorkTime") <> 0, False, True)
            .Item("TemplateDayNumber") = intDayNumber + 1

        End With

        Return arrScheduleTemplateRows(intDayNumber)

    End Function

    ''' <summary>
    ''' Generates a member's rows from a regime in two passes. The first, run only when no start day
    ''' is given, computes month norms over the whole months spanned; the second writes day rows for
    ''' DateFrom to DateTo. WorkRegimeID overrides the template row's regime, and a regime with no
    ''' template rows returns True with nothing made.
    ''' </summary>
    Private Function CreateMemberRowsByTemplate(ByVal TableMemberGUID As Guid, ByVal TemplateRow As DataRow, ByVal DateFrom As Date, _
                                                ByVal DateTo As Date, Optional ByVal OnlyMonthNorms As Boolean = False, Optional ByVal WorkRegimeID As Integer = 0, Optional ByVal TemplateStartDayNumber As Integer = 0) As Boolean

        Dim arrScheduleTemplateRows As DataRow()
        Dim dtDayProperties As DataTable
        Dim intDayNumber As Integer
        Dim dtDate As Date
        Dim intHours As Integer
        Dim intMonthHours As Integer
        Dim intMonthWorkDays As Integer
        Dim dtDateMonthEnd As Date
        Dim objRow As DataRow
        Dim intWorkEndHours As Decimal
        Dim intNightHours As Integer
        Dim intNightMinutes As Integer


        'gaunam šabloną pagal kurį turi būti sukuriamos eilutės
        'tikriname, jogu jis nebūtų nustatytas darbuotojui
        If WorkRegimeID = 0 Then
            If TemplateRow.IsNull("WorkRegimeID") Then
                BCMainUI.MessageError(String.Format("Darbuotojas: ""{0}"".{1}Nepriskirtas darbo grafiko šablonas!", TemplateRow.Item("Preview"), vbNewLine))
                Return False
            End If

            WorkRegimeID = TemplateRow.Item("WorkRegimeID")
        End If

        ' Sorted by DayNumber so the 1-based day number minus 1 indexes the matching template day.
        arrScheduleTemplateRows = _dtScheduleTemplates.Select(String.Format("ID = {0}", WorkRegimeID.ToString), "DayNumber")

        If arrScheduleTemplateRows.Length = 0 Then Return True


        'nuspėjam kokias dienų properčes gali turėti šis šablonas:
        dtDayProperties = PrepareDayPropertiesTable()

        'gaunam mėnesio normas:
        If TemplateStartDayNumber = 0 Then
            dtDate = DateFrom.ToFirstDateOfMounth
            ' Weekday templates start at the weekday number of the date. Calendar-cycle templates
            ' continue from the previous day's template day plus 1, wrapping: with a 3-day cycle
            ' and previous day 3, 4 wraps to 1.
            intDayNumber = Catalogue.GetWeekDayNumber(dtDate)

            'Jei šablonas pagal kamendorines dienas:
            If arrScheduleTemplateRows(0).Item("ByWeekDays") <> 1 Then
                intDayNumber = GetPreviousTemplateDayNumber(dtDate, TemplateRow.Item("UserID"), _
                                                            TemplateRow.Item("WorkRegimeID"), _
                                                            TemplateRow.Item("PersonalContractID"), _
                                                            TableMemberGUID) + 1

                If intDayNumber > arrScheduleTemplateRows.Length Then
                    intDayNumber = 1
                End If

            End If

            intMonthWorkDays = 0
            intMonthHours = 0

            'sukuriam mėnesio normas:
            dtDateMonthEnd = DateTo.ToLastDateOfMounth
            While dtDate <= dtDateMonthEnd

                objRow = GetTemplateRowAndFillDayProperties(dtDayProperties, arrScheduleTemplateRows, intDayNumber - 1, dtDate)

                If objRow Is Nothing Then Return False

                With objRow
                    intHours = .Item("DHours")
                    intNightHours = .Item("NHours")
                    intNightMinutes = .Item("NMinutes")

                    'Sutrumpintą darbo laiką priskiriam naktį
                    If dtDayProperties.Rows(0).Item("IsTruncatedWorkTime") Then

                        If intHours > 1 Then
                            intHours -= 1
                        End If

                        If Not .IsNull("WorkEnd_Hours") Then
                            intWorkEndHours = .Item("WorkEnd_Hours")
                            Select Case intWorkEndHours
                                Case 0, 1, 2, 3, 4, 5, 6, 23
                                    intNightHours -= 1
                                Case 22
                                    intNightMinutes = 0

                            End Select
                        End If



                    End If

                    ' Holidays and rest days add neither minutes nor work days to the norm.
                    If Not dtDayProperties.Rows(0).Item("IsHoliday") AndAlso Not dtDayProperties.Rows(0).Item("IsRestDay") Then
                        intMonthHours += intHours * 60 + .Item("DMinutes") + intNightHours * 60 + intNightMinutes
                        intMonthWorkDays += 1
                    End If

                End With

                dtDate = DateAdd(DateInterval.Day, 1, dtDate)
                intDayNumber += 1
                If intDayNumber > arrScheduleTemplateRows.Length Then
                    intDayNumber = 1
                End If
            End While

            ' Norms are written on the member row found by GUID among current rows, as whole
            ' hours, leftover minutes and days.
            With Me.BCObjectUIO.Ds.Tables("PersonalTimeTableMembers").Select(String.Format("GUID = '{0}'", TableMemberGUID.ToString), _
                                                                             Nothing, DataViewRowState.CurrentRows)(0)

                .Item("MonthWorkHours") = Int(intMonthHours / 60)
                .Item("MonthWorkMinutes") = intMonthHours Mod 60
                .Item("MonthWorkDays") = intMonthWorkDays
            End With

        End If

        If OnlyMonthNorms Then Return True

        ' A start day given by the caller, as UpdateSchedule does, skips the norm pass and sets
        ' where the cycle starts on DateFrom.
        intDayNumber = TemplateStartDayNumber
        If intDayNumber = 0 Then
            intDayNumber = Catalogue.GetWeekDayNumber(DateFrom)
            'Jei šablonas pagal kamendorines dienas:
            If arrScheduleTemplateRows(0).Item("ByWeekDays") <> 1 Then
                intDayNumber = GetPreviousTemplateDayNumber(DateFrom, TemplateRow.Item("UserID"), _
                                                            TemplateRow.Item("WorkRegimeID"), _
                                                            TemplateRow.Item("PersonalContractID"), _
                                                            TableMemberGUID) + 1
                If intDayNumber > arrScheduleTemplateRows.Length Then
                    intDayNumber = 1
                End If

            End If

        End If

        dtDate = DateFrom
        While dtDate <= DateTo
            objRow = GetTemplateRowAndFillDayProperties(dtDayProperties, arrScheduleTemplateRows, intDayNumber - 1, dtDate)

            ' In this pass the day-hour truncation is left to CreateMemberRow, which drops one day
            ' hour but not a night hour.
            Me.CreateMemberRow(TableMemberGUID, dtDate, _
                                dtDayProperties.Rows(0), _
                                objRow("DHours"), _
                                objRow("DMinutes"), _
                                objRow("NHours"), _
                                objRow("NMinutes"), _
                                objRow("ByWeekDays"))

            Me.CreateRestRow(TableMemberGUID, dtDate, _
                                objRow, dtDayProperties.Rows(0))

            dtDate = DateAdd(DateInterval.Day, 1, dtDate)
            intDayNumber += 1
            If intDayNumber > arrScheduleTemplateRows.Length Then
                intDayNumber = 1
            End If

        End While

        ' Job-time rows for the span are rebuilt from the new FD rows.
        Me.CreateMemberJobTime(TableMemberGUID, DateFrom, DateTo)

        Return True

    End Function
    ''' <summary>
    ''' Writes one zero-hour P row per day from DateFrom to DateTo inclusive, since the rest flag is
    ''' set once on the scratch row.
    ''' </summary>
    Private Sub CreateEmptyMemberRows(ByVal TableMemberRow As DataRow, ByVal Row As DataRow, ByVal DateFrom As Date, ByVal DateTo As Date)


        Dim DayPropertiesRow As DataTable
        Dim dtDate As Date


        dtDate = DateFrom

        DayPropertiesRow = PrepareDayPropertiesTable()
        DayPropertiesRow.Rows(0).Item("IsRestDay") = True
        Do Until dtDate > DateTo
            CreateMemberRow(TableMemberRow("GUID"), dtDate, _
                            DayPropertiesRow.Rows(0), _
                            0, 0, 0, 0, 0)
            dtDate = DateAdd(DateInterval.Day, 1, dtDate)
        Loop

    End Sub

    ''' <summary>
    ''' Finds the template day worked on the day before DatePreview, so a calendar cycle can
    ''' continue. On the first of a month the server is asked for the last one before the month;
    ''' otherwise other members of the same user in this timetable are searched for an FD row on
    ''' that day. Returns 0 when nothing is found, so callers restart at day 1.
    ''' </summary>
    Private Function GetPreviousTemplateDayNumber(ByVal DatePreview As Date, _
                                                  ByVal UserID As Integer, _
                                                  ByVal WorkRegimeID As Integer, _
                                                  ByVal PersonalContractID As Integer, _
                                                  ByVal TableMemberGUID As Guid) As Integer

        Dim intTimeCodeID As Integer
        Dim dtPreviousDate As Date = DateAdd(DateInterval.Day, -1, DatePreview)
        Dim arrOtherMemberRows() As DataRow
        Dim arrRows() As DataRow
        Dim objOtherMemberRow As DataRow
        Dim objBOResult As BOResult


        If DatePreview.Day = 1 Then
            objBOResult = Me.BCObjectUIO.Properties("GetLastWRDayNumber", _
                                                     String.Format("{0},{1},{2},'{3}'", _
                                                                   UserID.ToString, WorkRegimeID.ToString, _
                                                                   PersonalContractID.ToString, _
                                                                    dtPreviousDate.ToShortDateString))
            If objBOResult.ErrCode <> 0 Then
                BCMainUI.MessageError(objBOResult.ErrDescription)
                Return 0
            End If

            ' A missing row or a null WRDayNumber counts as no history.
            If objBOResult.Table.Rows.Count = 0 OrElse objBOResult.Row.IsNull("WRDayNumber") Then Return 0

            Return CInt(objBOResult.Row("WRDayNumber"))

        End If

        intTimeCodeID = GetTimeCodeID("FD")

        arrOtherMemberRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableMembers").Select( _
                                                                                String.Format("GUID <> '{0}'  AND UserID = {1}", _
                                                                                              TableMemberGUID.ToString, _
                                                                                              UserID.ToString), _
                                                                                 Nothing, _
                                                                                 DataViewRowState.CurrentRows)

        If arrOtherMemberRows.Length = 0 Then Return 0


        For Each objOtherMemberRow In arrOtherMemberRows
            arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}'  AND PersonalTimeCodeID = {1}  AND DateD = '{2}'", _
                                                                                             objOtherMemberRow.Item("GUID").ToString, _
                                                                                             intTimeCodeID.ToString, _
                                                                                             dtPreviousDate.ToShortDateString), _
                                                                              Nothing, DataViewRowState.CurrentRows)
            ' The first other member with a numbered FD row on that day decides.
            If arrRows.Length > 0 AndAlso Not arrRows(0).IsNull("WRDayNumber") Then
                Return CInt(arrRows(0).Item("WRDayNumber"))
            End If
        Next

        Return 0
    End Function
#End Region


#Region "ScheduleBlock..."
    ''' <summary>
    ''' Fetches the department's schedule for the month, passing the last day, the department ID and
    ''' the current user name; Nothing on error.
    ''' </summary>
    Private Function GetSchedule() As DataTable
        Dim objBOResult As BOResult

        objBOResult = Me.BCObjectUIO.BCMainUI.Properties("DO0110100_GetSchedule", _
                                                          String.Format("'{0}',{1},'{2}'", Me.dtpDate.Value.ToLastDateOfMounth.ToShortDateString, _
                                                                        Me.txtDepartment.SelectedRow("ID").ToString, BCSystem.BCSettings.UserSettings.Name))

        If objBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
            Return Nothing
        End If

        Return objBOResult.Table
    End Function

    Private Function GetScheduleTemplates() As DataTable
        Dim objBOResult As BOResult

        ' Fetches every work regime; callers filter by ID.
        objBOResult = Me.BCObjectUIO.Properties("GetWorkRegimes", "None")

        If objBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
            Return Nothing
        End If

        Return objBOResult.Table

    End Function
#End Region

    ''' <summary>
    ''' Indexing the first match means a code missing from _dtTimeCodes throws instead of returning
    ''' a default.
    ''' </summary>
    Private Function GetTimeCodeID(ByVal TimeCode As String) As Integer

        Return _dtTimeCodes.Select(String.Format("CodeByDefinition = '{0}'", TimeCode))(0).Item("ID")
    End Function

    ''' <summary>
    ''' Hides columns from the spinner values, asks the UIO for the grid rows of the given days,
    ''' sorts them by LastName, UserID, norm and InternalRowNumber, and loads the year's holidays
    ''' before FillRows, since ItemAdd reads them for each row.
    ''' </summary>
    Private Sub FillTable(Optional ByVal DayFrom As Integer = 0, _
                          Optional ByVal DayTo As Integer = 0)

        Me.lvwTimeTable.Items.Clear()
        HideColumns()

        dtTableRows = CType(Me.BCObjectUIO, PersonalTimeTableUIO).GetDataTable(DayFrom, DayTo)

        If dtTableRows Is Nothing Then Exit Sub

        Dim arrDataRow() As DataRow = dtTableRows.Select(Nothing, "LastName,UserID,SalaryPersonalNormID,InternalRowNumber")

        If arrDataRow.Length = 0 Then Exit Sub


        dtHolidays = CType(Me.BCObjectUIO, PersonalTimeTableUIO).GetHolidaysTable(Me.dtpDate.Value.Year)

        'Užpildom eilutes:
        Me.lvwTimeTable.FillRows(arrDataRow)
    End Sub

    ''' <summary>
    ''' Rows with UserID 0 are shown bold. Member rows are styled per cell: blue name when the
    ''' member is in the changed set, yellow day cells for weekday numbers above 5, pink for
    ''' holidays (set second, so it wins), and a pink Difference when it is positive.
    ''' </summary>
    Private Sub lvwTimeTable_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwTimeTable.ItemAdd
        Dim objItem As ListViewItem = e.Item

        If e.Row("UserID") = 0 Then
            'Grupuojanti eilutė
            objItem.Font = New Font(Me.lvwTimeTable.Font, FontStyle.Bold)
        Else
            objItem.UseItemStyleForSubItems = False
            If _tblUpdatedUsers.Select(String.Format("TimeTableMemberGUID = '{0}'", objItem.Tag.Item("TimeTableMemberGUID").ToString)).Length > 0 Then
                objItem.SubItems("UserPreview").ForeColor = Color.Blue
            End If


            'suspalvinam nedarbo dienas:
            Dim intDayNumber As Integer
            Dim dtDate As Date
            For intDayNumber = NumericUpDown_DayFrom.Value To NumericUpDown_DayTo.Value
                ' One-day view has no D columns, so the check skips colouring there.
                If Not Me.lvwTimeTable.Columns.ContainsKey(String.Format("D{0}", intDayNumber)) Then Continue For
                dtDate = New Date(Me.dtpDate.Value.Year, dtpDate.Value.Month, intDayNumber)
                If Catalogue.GetWeekDayNumber(dtDate) > 5 Then
                    objItem.SubItems(String.Format("D{0}", intDayNumber)).BackColor = Color.Yellow
                End If

                'spalvinam šventes:

                If (Me.dtHolidays.Select(String.Format("HolidayIndication = 1 AND DateD = '{0}'", dtDate.ToShortDateString)).Length > 0) Then
                    objItem.SubItems(String.Format("D{0}", intDayNumber)).BackColor = Color.LightPink
                End If


            Next
            'pažymim perdirbtas valandas:
            If Me.lvwTimeTable.Columns.ContainsKey("Difference") AndAlso Not e.Row.IsNull("DifferenceInMinutes") AndAlso e.Row("DifferenceInMinutes") > 0 Then
                objItem.SubItems("Difference").BackColor = Color.LightPink
            End If

        End If
    End Sub

#Region "OneDay..."
    ''' <summary>
    ''' Builds the one-day table in three steps, for the day in the start spinner.
    ''' </summary>
    Private Sub FillOneDayTable()
        PrepareOneDayDataTable()
        FillOneDayDataTable()
        FillOneDayTableRows()
    End Sub

    ''' <summary>
    ''' Key columns first, then one string column per current grid column, so CreateOneDayHeaders
    ''' must have run for the one-day columns to exist.
    ''' </summary>
    Private Sub PrepareOneDayDataTable()

        dtTableRows = Nothing
        dtTableRows = New DataTable
        dtTableRows.Columns.Add("UserID", Type.GetType("System.Int32"))
        dtTableRows.Columns.Add("OIDR", Type.GetType("System.String"))
        dtTableRows.Columns.Add("LastName", Type.GetType("System.String"))
        dtTableRows.Columns.Add("SalaryPersonalNormID", Type.GetType("System.Int32"))
        dtTableRows.Columns.Add("TimeTableMemberGUID", Type.GetType("System.Guid"))
        dtTableRows.Columns.Add("InternalRowNumber", Type.GetType("System.Int32"))
        dtTableRows.Columns.Add("FixedBySalaryCard", Type.GetType("System.Int32"))

        For Each objColumn As ColumnHeader In Me.lvwTimeTable.Columns
            dtTableRows.Columns.Add(objColumn.Name, Type.GetType("System.String"))
        Next

    End Sub

    ''' <summary>
    ''' Sorts the same way as month view, lets EnumerateUsers process the rows, then shows them.
    ''' </summary>
    Private Sub FillOneDayTableRows()
        Dim arrDataRow() As DataRow

        arrDataRow = dtTableRows.Select(Nothing, "LastName,UserID,SalaryPersonalNormID,InternalRowNumber")

        CType(Me.BCObjectUIO, PersonalTimeTableUIO).EnumerateUsers(arrDataRow)

        Me.lvwTimeTable.Items.Clear()
        Me.lvwTimeTable.FillRows(arrDataRow)

    End Sub

    Private Sub FillOneDayDataTable()

        Dim arrMemberRows() As DataRow
        Dim arrPTTRows() As DataRow
        Dim arrNormRows() As DataRow
        Dim objTableMemberRow As DataRow
        Dim objPTTRow As DataRow
        Dim objTMPPTTRow As DataRow
        Dim dtTMPNormRows As DataTable
        Dim intOrderNumber As Integer
        Dim bolFactJobTimeExist As Boolean
        Dim dtCurrentDate As Date
        Dim intTimeCodeID As Integer
        Dim intDocumentTimeCodeID As Integer


        dtCurrentDate = New Date(Me.dtpDate.Value.Year, Me.dtpDate.Value.Month, NumericUpDown_DayFrom.Value)
        intTimeCodeID = GetTimeCodeID("FD")
        intDocumentTimeCodeID = GetTimeCodeID("DN")

        For Each objTableMemberRow In Me.BCObjectUIO.Ds.Tables("PersonalTimeTableMembers").Select(Nothing, Nothing, DataViewRowState.CurrentRows)

            arrNormRows = _dtSalaryPersonalNorms.Select(String.Format("SalaryPersonalNormID = {0}", objTableMemberRow.Item("SalaryPersonalNormID").ToString))

            If arrNormRows.Length = 0 Then
                dtTMPNormRows = CType(Me.BCObjectUIO(), PersonalTimeTableUIO).GetMemberPreview(objTableMemberRow.Item("SalaryPersonalNormID"), Me.dtpDate.Value.ToLastDateOfMounth)
                If dtTMPNormRows IsNot Nothing Then
                    arrNormRows = dtTMPNormRows.Select()
                End If
            End If

            If arrNormRows.Length > 0 Then
                arrPTTRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}' and DateD = '{1}'", objTableMemberRow.Item("GUID").ToString, dtCurrentDate.ToShortDateString), Nothing, DataViewRowState.CurrentRows)

                ' A member with no row for the day still gets one line, showing the name only.
                If arrPTTRows.Length = 0 Then
                    FillOneDayTableRow(objTableMemberRow, Nothing, arrNormRows(0), 1)
                ElseIf arrPTTRows.Length = 1 Then
                    FillOneDayTableRow(objTableMemberRow, arrPTTRows(0), arrNormRows(0), 1)
                ElseIf arrPTTRows.Length > 1 Then
                    bolFactJobTimeExist = False
                    For Each objPTTRow In arrPTTRows
                        If objPTTRow.Item("PersonalTimeCodeID") = intTimeCodeID Then
                            FillOneDayTableRow(objTableMemberRow, objPTTRow, arrNormRows(0), 1)
                            bolFactJobTimeExist = True
                            Exit For
                        End If
                    Next

                    If bolFactJobTimeExist Then
                        For Each objTMPPTTRow In arrPTTRows
                            If objTMPPTTRow.Item("PersonalTimeCodeID") <> intTimeCodeID Then
                                If objTMPPTTRow.Item("PersonalTimeCodeID") = intDocumentTimeCodeID Then
                                    FillOneDayTableRow(objTableMemberRow, objTMPPTTRow, arrNormRows(0), 2)
                                Else
                                    If objTMPPTTRow.Item("Hours") > 0 Then
                                        FillOneDayTableRow(objTableMemberRow, objTMPPTTRow, arrNormRows(0), 3)
                                    Else
                                        FillOneDayTableRow(objTableMemberRow, objTMPPTTRow, arrNormRows(0), 4)
                                    End If
                                End If
                            End If
                        Next

                    Else
                        FillOneDayTableRow(objTableMemberRow, arrPTTRows(0), arrNormRows(0), 1)
                        For intOrderNumber = 1 To arrPTTRows.Length - 1
                            FillOneDayTableRow(objTableMemberRow, arrPTTRows(intOrderNumber), arrNormRows(0), 2)
                        Next
                    End If

                End If
            End If

        Next
    End Sub

    Private Sub FillOneDayTableRow(ByVal MemberRow As DataRow, _
                                   ByVal PersonalTimeTableRow As DataRow, _
                                   ByVal SalaryPersonalNormsRow As DataRow, _
                                   ByVal InternalNumber As Integer)

        With dtTableRows.Rows.Add

            .Item("UserID") = MemberRow.Item("UserID")
            .Item("OIDR") = "O0100100" & MemberRow.Item("UserID").ToString


            .Item("SalaryPersonalNormID") = MemberRow.Item("SalaryPersonalNormID")
            .Item("TimeTableMemberGUID") = MemberRow.Item("GUID")
            .Item("InternalRowNumber") = InternalNumber

            .Item("LastName") = SalaryPersonalNormsRow.Item("LastName")
            .Item("FixedBySalaryCard") = SalaryPersonalNormsRow.Item("FixSalaryCard")

            If InternalNumber = 1 Then
                .Item("PersonalNumber") = SalaryPersonalNormsRow.Item("PersonalNumber")
                .Item("UserPreview") = SalaryPersonalNormsRow.Item("Preview")
                .Item("UserTitle") = SalaryPersonalNormsRow.Item("PersonalTitle")
            End If
            If PersonalTimeTableRow Is Nothing Then Exit Sub

            If PersonalTimeTableRow.Item("Hours") > 0 OrElse _
               PersonalTimeTableRow.Item("Minutes") > 0 Then
                .Item("Hours") = Catalogue.ConvertMinutesToTimePreview(PersonalTimeTableRow.Item("Hours") * 60 + PersonalTimeTableRow.Item("Minutes"), False)
            End If

            FillTimeCodeData(dtTableRows.Rows(dtTableRows.Rows.Count - 1), PersonalTimeTableRow.Item("PersonalTimeCodeID"))

        End With

    End Sub

    ''' <summary>
    ''' Leaves the code columns empty when the ID is not in _dtTimeCodes.
    ''' </summary>
    Private Sub FillTimeCodeData(ByVal TableRow As DataRow, ByVal TimeCodeID As Integer)

        Dim arrTimeCodeRows() As DataRow

        arrTimeCodeRows = _dtTimeCodes.Select("ID = " & TimeCodeID.ToString)

        If arrTimeCodeRows.Length = 0 Then Exit Sub

        TableRow.Item("TimeCode") = arrTimeCodeRows(0).Item("Code")
        TableRow.Item("TimeCodePreview") = arrTimeCodeRows(0).Item("Name")

    End Sub

#End Region

#Region "UpdateChanges..."
    ''' <summary>
    ''' Patikrina ar neatsirado naujų atlyginimo normų, nukoreguotas sudarymo datas ar pan.
    ''' </summary>
    Private Sub UpdateTableMembersByContractsChanges()
        ' Schedules and templates are refetched first because CreateMemberRows reads them. Here
        ' schedules are switched off only when the fetch returns Nothing, not when it is empty.
        Dim arrDTRows() As DataRow
        Dim arrRows() As DataRow
        Dim objRow As DataRow
        Dim dtLastDate As Date
        Dim bolChanged As Boolean
        Dim guidTimeTableMemberGUID As Guid

        If _IsSchedulesUsed Then
            _dtSchedule = GetSchedule()
            _IsSchedulesUsed = Not (_dtSchedule Is Nothing)

        End If

        _dtScheduleTemplates = GetScheduleTemplates()


        For Each objMemberRow As DataRow In Me.BCObjectUIO.Ds.Tables("PersonalTimeTableMembers").Select(Nothing, _
                                                                                                     Nothing, DataViewRowState.CurrentRows)
            bolChanged = False
            guidTimeTableMemberGUID = objMemberRow.Item("GUID")
            arrDTRows = _dtSalaryPersonalNorms.Select(String.Format("SalaryPersonalNormID = {0}", objMemberRow.Item("SalaryPersonalNormID").ToString))
            ' A member with no norm in the department list is deleted unless it belongs to another
            ' department, which keeps members added through AddUser.
            If arrDTRows.Length = 0 Then
                If Not Me.IsExternalUser(objMemberRow.Item("SalaryPersonalNormID")) Then
                    objMemberRow.Delete()
                    bolChanged = True
                End If


            Else
                'Patikrinam ar reikia kurti naujas eilutes (jei buvo pratęsta sutarties galiojimas)
                arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}'", guidTimeTableMemberGUID.ToString), "DateD", DataViewRowState.CurrentRows)

                ' Compared against the first norm row only. If the last day row is day 20 and
                ' DateTo is day 31, rows for days 21 to 31 are created; if DateTo fell to day 15,
                ' rows after day 15 are deleted.
                If arrRows.Length > 0 Then
                    dtLastDate = CDate(arrRows(arrRows.Length - 1).Item("DateD"))
                    If arrDTRows(0).Item("DateTo") > dtLastDate Then
                        ' A generation failure stops the whole reconciliation, leaving later
                        ' members and new norms unprocessed.
                        If Not Me.CreateMemberRows(objMemberRow, arrDTRows(0), DateAdd(DateInterval.Day, 1, dtLastDate), CDate(arrDTRows(0).Item("DateTo"))) Then Exit Sub
                        bolChanged = True
                    ElseIf arrDTRows(0).Item("DateTo") < dtLastDate Then 'sumažintas galiojimo laikas:
                        For Each objRow In arrRows
                            If objRow.Item("DateD") > arrDTRows(0).Item("DateTo") Then
                                objRow.Delete()
                                bolChanged = True
                            End If
                        Next

                    End If
                End If
            End If

            If bolChanged Then
                UpdateUsersTable(guidTimeTableMemberGUID)
            End If

        Next

        ' Norms with no member yet get a new member and rows over their full span.
        For Each objNormRow As DataRow In _dtSalaryPersonalNorms.Rows
            arrDTRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableMembers").Select(String.Format("SalaryPersonalNormID = {0}", objNormRow.Item("SalaryPersonalNormID").ToString))
            If arrDTRows.Length = 0 Then
                'Sukuriam naują tabelio naro eilutę bei atitinkamas tabelio eilutes
                Dim objNewMemberRow As DataRow = Me.CreateTableMember(objNormRow.Item("SalaryPersonalNormID"), objNormRow.Item("UserID"))
                If Not Me.CreateMemberRows(objNewMemberRow, objNormRow, CDate(objNormRow.Item("DateFrom")), CDate(objNormRow.Item("DateTo"))) Then Exit Sub
                Me.UpdateUsersTable(objNewMemberRow.Item("GUID"))
            End If
        Next

    End Sub

    ''' <summary>
    ''' True only when GetMemberPreview returns a row whose DepartmentID differs from the selected
    ''' department; False when it returns nothing.
    ''' </summary>
    Private Function IsExternalUser(ByVal SalaryPersonalNormID As Integer) As Boolean

        Dim dtTable As DataTable

        dtTable = CType(Me.BCObjectUIO, PersonalTimeTableUIO).GetMemberPreview(SalaryPersonalNormID, _
                                                                                 Me.dtpDate.Value.ToLastDateOfMounth)

        Return dtTable IsNot Nothing AndAlso dtTable.Rows.Count > 0 AndAlso _
               dtTable.Rows(0).Item("DepartmentID") <> Me.txtDepartment.SelectedRow("ID")
    End Function

    ''' <summary>
    ''' Adds the GUID only if absent, so the set stays free of duplicates.
    ''' </summary>
    Private Sub UpdateUsersTable(ByVal TimeTableMemberRowGuid As Guid)

        If _tblUpdatedUsers.Select(String.Format("TimeTableMemberGUID = '{0}'", TimeTableMemberRowGuid.ToString)).Length = 0 Then
            _tblUpdatedUsers.Rows.Add().Item("TimeTableMemberGUID") = TimeTableMemberRowGuid
        End If

    End Sub

#End Region

#Region "UpdateTableFromDocuments..."

    ''' <summary>
    ''' Order matters: history is restored for deleted documents before dismissals and overlays run,
    ''' so restored days can be overlaid again by documents still valid.
    ''' </summary>
    Private Sub UpdateTableByDocuments()

        If Not GetMonthDocuments() Then Exit Sub
        RestoreFromHistoryByDeletedDocuments()
        CheckForDismissedUsers()
        UpdateByDocuments()

    End Sub

    ''' <summary>
    ''' Builds dtDocuments from three sources: department documents for a new timetable or those
    ''' linked to this timetable's OIDR for a saved one, then extended holidays. It then drops
    ''' DELETED entries still backed by a yearly holiday and trims holidays by their recalls; any
    ''' server error stops the whole overlay.
    ''' </summary>
    Private Function GetMonthDocuments() As Boolean

        Dim objBOResult As BOResult


        Create_DocumentsDataTable()

        If Me.BCObjectUIO.Fields.IsNull("ID") Then
            objBOResult = Me.BCObjectUIO.Properties("GetDocumentsForNewTimeTable", _
                                                    String.Format("{0},'{1}','{2}'", _
                                                                  Me.txtDepartment.SelectedRow("ID").ToString, _
                                                                  Me.dtpDate.Value.ToFirstDateOfMounth.ToUniversalSQLDateString(""), _
                                                                  Me.dtpDate.Value.ToLastDateOfMounth.ToUniversalSQLDateString("")))

            If objBOResult.ErrCode <> 0 Then
                BCMainUI.MessageError(objBOResult.ErrDescription)
                Return False
            End If

            If Not FillDocumentList(objBOResult.Table) Then Return False

            objBOResult = Nothing

        Else
            objBOResult = Me.BCObjectUIO.Properties("GetDocumentsForTimeTable", _
                                                   String.Format("'{0}'", Me.BCObjectUIO.OIDR))

            If objBOResult.ErrCode <> 0 Then
                BCMainUI.MessageError(objBOResult.ErrDescription)
                Return False
            End If

            If Not FillDocumentList(objBOResult.Table) Then Return False

            objBOResult = Nothing

        End If

        objBOResult = Me.BCObjectUIO.Properties("GetExtendedHolidays", _
                                                    String.Format("{0},'{1}','{2}'", _
                                                                  Me.txtDepartment.SelectedRow("ID").ToString, _
                                                                  Me.dtpDate.Value.ToFirstDateOfMounth.ToUniversalSQLDateString(""), _
                                                                  Me.dtpDate.Value.ToLastDateOfMounth.ToUniversalSQLDateString("")))

        If objBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
            Return False
        End If

        If Not FillDocumentList(objBOResult.Table) Then Return False

        objBOResult = Nothing


        CorrectDeletedDocuments()

        CorrectHolidaysDateToByRecall("HOLIDAY_YEARLY", "HOLIDAY_RECALL")
        CorrectHolidaysDateToByRecall("HOLIDAY_CHILDREN_CARE", "HOLIDAY_CHILDREN_CARE_RECALL")
        CorrectHolidaysDateToByRecall("HOLIDAY_FATHERHOOD", "HOLIDAY_FATHERHOOD_RECALL")

        Return True
    End Function

    ''' <summary>
    ''' For each recall, a holiday of the same member whose span holds the recall start ends the day
    ''' before it, and the recall days get their rows back from the holiday's history. A holiday of
    ''' days 5 to 20 with a recall of days 12 to 14 becomes 5 to 11, and 12 to 14 are restored.
    ''' </summary>
    Private Sub CorrectHolidaysDateToByRecall(ByVal HolidaysCode As String, ByVal RecallCode As String)
        Dim objRecallRow, objHolidaysRow As DataRow

        For Each objRecallRow In dtDocuments.Select(String.Format("OrderCode = '{0}'", RecallCode))

            For Each objHolidaysRow In dtDocuments.Select(String.Format("OrderCode = '{0}' AND TimeTableMemberGUID = '{1}'", HolidaysCode, _
                                                                            objRecallRow.Item("TimeTableMemberGUID").ToString))

                If objRecallRow.Item("DateFrom") >= objHolidaysRow.Item("DateFrom") AndAlso
                   objRecallRow.Item("DateFrom") <= objHolidaysRow.Item("DateTo") Then

                    objHolidaysRow.Item("DateTo") = DateAdd(DateInterval.Day, -1, CDate(objRecallRow.Item("DateFrom")))

                    RestoreRowsByFOIDR(objRecallRow, objHolidaysRow.Item("FOIDR"), CDate(objRecallRow.Item("DateFrom")), _
                                       CDate(objRecallRow.Item("DateTo")), "TimeTableMemberGUID")

                End If
            Next


            ' Each recall leaves the list whether or not it matched, so UpdateByDocuments never
            ' applies it.
            objRecallRow.Delete()
        Next


    End Sub

    Private Sub Create_DocumentsDataTable()
        dtDocuments = Nothing
        dtDocuments = New DataTable

        With dtDocuments.Columns
            .Add("FOID", Type.GetType("System.String"))
            .Add("FOIDR", Type.GetType("System.String"))
            .Add("UserID", Type.GetType("System.Int32"))
            .Add("DateFrom", Type.GetType("System.DateTime"))
            .Add("DateTo", Type.GetType("System.DateTime"))
            .Add("PersonalContractID", Type.GetType("System.Int32"))
            .Add("TimeCodeID", Type.GetType("System.Int32"))
            .Add("OrderCode", Type.GetType("System.String"))
            .Add("TimeTableMemberGUID", Type.GetType("System.Guid"))
        End With
    End Sub

    ''' <summary>
    ''' Maps each document to every member of the same user, using that member's norm. Entries whose
    ''' FOID is not O0101500 and whose OrderCode is not DELETED are skipped unless their contract
    ''' matches. The dates are clipped to the norm span, with an open norm end read as 2999.12.31: a
    ''' document of days 1 to 15 and a norm from day 10 give 10 to 15, and no overlap gives no
    ''' entry.
    ''' </summary>
    Private Function FillDocumentList(ByVal dt As DataTable) As Boolean
        Dim dtDateFromNorm As Date
        Dim dtDateToNorm As Date
        Dim arrNormRows() As DataRow
        Dim objBOResult As BOResult
        Dim dtDateFrom As Date
        Dim dtDateTo As Date

        For Each objRow As DataRow In dt.Rows
            dtDateFrom = CDate(objRow.Item("DateFrom"))
            dtDateTo = CDate(objRow.Item("DateTo"))

            arrNormRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableMembers").Select(String.Format("UserID = {0}", objRow.Item("UserID").ToString))

            For Each objNormRow As DataRow In arrNormRows
                ' Dates are reread for each member, so one member's clipping does not narrow the
                ' next.
                dtDateFrom = CDate(objRow.Item("DateFrom"))
                dtDateTo = CDate(objRow.Item("DateTo"))
                objBOResult = Me.BCObjectUIO.BCMainUI.Properties("DO0400100_GetSalaryPersonalNorm", objNormRow.Item("SalaryPersonalNormID").ToString)
                If objBOResult.ErrCode <> 0 Then
                    BCMainUI.MessageError(objBOResult.ErrDescription)
                    Return False
                End If

                If objBOResult.Table.Rows.Count > 0 Then
                    If Not (objRow.Item("FOID") = "O0101500") AndAlso (Not objRow.Item("OrderCode") = "DELETED" AndAlso Not objRow.Item("PersonalContractID") = objBOResult.Row.Item("PersonalContractID")) Then Continue For

                    dtDateFromNorm = objBOResult.Row.Item("DateFrom")
                    If Not objBOResult.Row.IsNull("DateTo") Then
                        dtDateToNorm = objBOResult.Row.Item("DateTo")
                    Else
                        dtDateToNorm = CDate("2999.12.31")
                    End If

                    If dtDateFromNorm <= dtDateTo And dtDateToNorm >= dtDateFrom Then
                        If dtDateFromNorm > dtDateFrom Then
                            dtDateFrom = dtDateFromNorm
                        End If

                        If dtDateToNorm < dtDateTo Then
                            dtDateTo = dtDateToNorm
                        End If


                        With dtDocuments.Rows.Add()
                            .Item("FOID") = objRow.Item("FOID")
                            .Item("FOIDR") = objRow.Item("FOIDR")
                            .Item("UserID") = objRow.Item("UserID")
                            .Item("DateFrom") = dtDateFrom
                            .Item("DateTo") = dtDateTo
                            If Not objRow.IsNull("TimeCodeID") Then
                                .Item("TimeCodeID") = objRow.Item("TimeCodeID")
                            Else
                                ' A missing code becomes 0, and UpdateByDocuments only applies
                                ' codes above 0.
                                .Item("TimeCodeID") = 0
                            End If
                            .Item("OrderCode") = objRow.Item("OrderCode").ToString
                            .Item("TimeTableMemberGUID") = objNormRow.Item("GUID")
                        End With

                    End If
                End If
            Next



            objBOResult = Nothing

        Next

        Return True

    End Function
    ''' <summary>
    ''' Builds a contract filter clause; documents with FOID O0101500 get none.
    ''' </summary>
    Private Function GetPersonalContractParameter(ByVal DocumentRow As DataRow) As String
        If DocumentRow.Item("FOID") = "O0101500" Then Return String.Empty

        Return " AND PersonalContractID = " & DocumentRow.Item("PersonalContractID").ToString

    End Function
    ''' <summary>
    ''' A DELETED entry sharing a FOIDR with a yearly holiday in the list is dropped, so its rows
    ''' are not restored.
    ''' </summary>
    Private Sub CorrectDeletedDocuments()
        Dim objRow As DataRow

        For Each objRow In dtDocuments.Select("OrderCode = 'DELETED'", Nothing, DataViewRowState.CurrentRows)
            If dtDocuments.Select(String.Format("OrderCode = '{0}'  AND FOIDR = '{1}'", "HOLIDAY_YEARLY", objRow.Item("FOIDR").ToString), Nothing, DataViewRowState.CurrentRows).Length > 0 Then

                objRow.Delete()
            End If

        Next

    End Sub

    ''' <summary>
    ''' For each DELETED entry, the member's rows go back to their history over the first to last
    ''' history date; with no history, rows still carrying that FOIDR are simply deleted.
    ''' </summary>
    Private Sub RestoreFromHistoryByDeletedDocuments()
        Dim arrHistoryDTRows() As DataRow
        Dim arrPTMDTRows() As DataRow
        Dim objPTMDTRow As DataRow

        For Each objRow In dtDocuments.Select("OrderCode = 'DELETED'", Nothing, DataViewRowState.CurrentRows)
            arrHistoryDTRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRowsHistory").Select(String.Format("TimeTableMemberGUID = '{0}'  AND FOIDR = '{1}'", _
                                                                                                          objRow.Item("TimeTableMemberGUID").ToString, _
                                                                                                          objRow.Item("FOIDR")), "DateD", _
                                                                                               DataViewRowState.CurrentRows)
            If arrHistoryDTRows.Length > 0 Then
                RestoreRowsByFOIDR(objRow, objRow.Item("FOIDR"), CDate(arrHistoryDTRows(0).Item("DateD")), _
                                   CDate(arrHistoryDTRows(arrHistoryDTRows.Length - 1).Item("DateD")), "TimeTableMemberGUID")
            Else
                arrPTMDTRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}'  AND FOIDR = '{1}'", _
                                                                                                      objRow.Item("TimeTableMemberGUID").ToString, _
                                                                                                      objRow.Item("FOIDR")), Nothing, _
                                                                                        DataViewRowState.CurrentRows)
                For Each objPTMDTRow In arrPTMDTRows
                    objPTMDTRow.Delete()
                Next
            End If

        Next

    End Sub

    ''' <summary>
    ''' Walks the span day by day. Where history exists for the FOIDR and a current row still
    ''' carries it, the row is restored; if the row now carries another FOIDR, only the history is
    ''' reworked. TimeTableMemberGUID names the column of TableMemberRow holding the member GUID,
    ''' since document rows and member rows name it differently.
    ''' </summary>
    Private Sub RestoreRowsByFOIDR(ByVal TableMemberRow As DataRow, _
                                   ByVal FOIDR As String, _
                                   ByVal HistoryDateFrom As Date, _
                                   ByVal HistoryDateTo As Date, _
                                   Optional ByVal TimeTableMemberGUID As String = "GUID")
        Dim arrHistoryDTRows() As DataRow
        Dim arrPTMDTRows() As DataRow
        Dim dtDate As Date = HistoryDateFrom
        Dim boolChanged As Boolean = False

        Do Until dtDate > HistoryDateTo

            arrHistoryDTRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRowsHistory").Select(String.Format("TimeTableMemberGUID = '{0}'  AND FOIDR = '{1}'  AND DateD = '{2}'",
                                                                                                            TableMemberRow.Item(TimeTableMemberGUID).ToString,
                                                                                                            FOIDR, dtDate.ToShortDateString),
                                                                                              Nothing, DataViewRowState.CurrentRows)

            If arrHistoryDTRows.Length > 0 Then
                arrPTMDTRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}'  AND FOIDR = '{1}'  AND DateD = '{2}'", _
                                                                                                      TableMemberRow.Item(TimeTableMemberGUID).ToString, FOIDR, dtDate.ToShortDateString), _
                                                                                        Nothing, DataViewRowState.CurrentRows)
                If arrPTMDTRows.Length > 0 Then
                    RestoreOneDayRowByHistory(arrHistoryDTRows, arrPTMDTRows(0))
                    boolChanged = True
                Else
                    DeleteOneDayHistoryRows(arrHistoryDTRows)
                    boolChanged = True
                End If

            End If

            dtDate = DateAdd(DateInterval.Day, 1, dtDate)

        Loop

        If boolChanged Then
            Me.UpdateUsersTable(TableMemberRow.Item(TimeTableMemberGUID))
        End If

    End Sub

    ''' <summary>
    ''' The first history row overwrites the given row and each further one adds a row. FOIDR
    ''' returns to the value saved in RowFOIDR when longer than 8 characters, else null; the history
    ''' rows are then removed or relinked.
    ''' </summary>
    Private Sub RestoreOneDayRowByHistory(ByVal arrHistoryOneDayRows() As DataRow, _
                                          ByVal TimeTableMemberRow As DataRow)
        Dim bolFirstFill As Boolean = True
        Dim objTableRow As DataRow

        objTableRow = TimeTableMemberRow

        For Each objHistoryRow As DataRow In arrHistoryOneDayRows
            If Not bolFirstFill Then
                objTableRow = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Rows.Add
                With objTableRow
                    .Item("TimeTableMemberGUID") = objHistoryRow.Item("TimeTableMemberGUID")
                    .Item("GUID") = Guid.NewGuid
                    .Item("DateD") = objHistoryRow.Item("DateD")
                End With
            End If
            With objTableRow
                .Item("WRDayNumber") = objHistoryRow.Item("WRDayNumber")
                .Item("PersonalTimeCodeID") = objHistoryRow.Item("PersonalTimeCodeID")
                .Item("Hours") = objHistoryRow.Item("Hours")
                .Item("Minutes") = objHistoryRow.Item("Minutes")
                If objHistoryRow.Item("RowFOIDR").ToString.Length > 8 Then
                    .Item("FOIDR") = objHistoryRow.Item("RowFOIDR")
                Else
                    .Item("FOIDR") = DBNull.Value
                End If

            End With

            bolFirstFill = False
        Next

        Me.DeleteOneDayHistoryRows(arrHistoryOneDayRows)

    End Sub

    ''' <summary>
    ''' History rows form a chain: FOIDR is the document that overwrote the day and RowFOIDR the one
    ''' the day carried before. Example: document A replaced the original day (FOIDR A, RowFOIDR
    ''' empty), then B replaced A's rows (FOIDR B, RowFOIDR A). Removing A finds B's rows via
    ''' RowFOIDR = A; with nothing under FOIDR empty, A's rows are given FOIDR B and B's are
    ''' deleted, so removing B later restores the original day.
    ''' </summary>
    Private Sub DeleteOneDayHistoryRows(ByVal arrHistoryOneDayRows() As DataRow)

        Dim arrMinHistoryRow() As DataRow
        Dim arrHistoryRows() As DataRow
        Dim objHistoryRow As DataRow

        arrMinHistoryRow = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRowsHistory").Select(String.Format("TimeTableMemberGUID = '{0}'  AND RowFOIDR = '{1}'  AND DateD = '{2}'",
                                                            arrHistoryOneDayRows(0).Item("TimeTableMemberGUID").ToString, _
                                                            arrHistoryOneDayRows(0).Item("FOIDR"),
                                                            arrHistoryOneDayRows(0).Item("DateD").ToShortDateString),
                                                                        Nothing, DataViewRowState.CurrentRows)

        If arrMinHistoryRow.Length = 0 Then
            For Each objHistoryRow In arrHistoryOneDayRows
                objHistoryRow.Delete()
            Next
            Exit Sub
        End If

        arrHistoryRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRowsHistory").Select(String.Format("TimeTableMemberGUID = '{0}'  AND FOIDR = '{1}'  AND DateD = '{2}'",
                                                            arrHistoryOneDayRows(0).Item("TimeTableMemberGUID").ToString,
                                                            arrHistoryOneDayRows(0).Item("RowFOIDR"),
                                                            arrHistoryOneDayRows(0).Item("DateD").ToShortDateString),
                                                                        Nothing, DataViewRowState.CurrentRows)

        ' When the earlier document's rows do exist, the later document's RowFOIDR is pointed at
        ' it instead, and this document's rows are dropped.
        If arrHistoryRows.Length = 0 Then
            For Each objHistoryRow In arrHistoryOneDayRows
                objHistoryRow.Item("FOIDR") = arrMinHistoryRow(0).Item("FOIDR")
            Next

            For Each objHistoryRow In arrMinHistoryRow
                objHistoryRow.Delete()
            Next
        Else
            For Each objHistoryRow In arrMinHistoryRow
                objHistoryRow.Item("RowFOIDR") = arrHistoryRows(0).Item("FOIDR")
            Next
            For Each objHistoryRow In arrHistoryOneDayRows
                objHistoryRow.Delete()
            Next
        End If

    End Sub


    ''' <summary>
    ''' For each dismissal, the member's rows after its DateFrom are deleted.
    ''' </summary>
    Private Sub CheckForDismissedUsers()

        Dim arrRows() As DataRow

        For Each objRow In dtDocuments.Select("OrderCode = 'DISMISS'", Nothing, DataViewRowState.CurrentRows)

            arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}'  AND DateD > '{1}'", _
                                                                                             objRow.Item("TimeTableMemberGUID").ToString, _
                                                                                             objRow.Item("DateFrom").ToShortDateString), Nothing, DataViewRowState.CurrentRows)

            For Each objTTMRRow In arrRows
                objTTMRRow.Delete()
            Next
        Next
    End Sub

    ''' <summary>
    ''' Applies documents in FOID order and collects the FOIDRs of yearly and additional holidays
    ''' into one string; for a saved timetable, stored holiday rows whose FOIDR is not in that
    ''' string are undone.
    ''' </summary>
    Private Sub UpdateByDocuments()
        Dim strHolidaysOIDRListByDocuments As String = String.Empty

        For Each objRow In dtDocuments.Select("TimeCodeID > 0", "FOID")
            FillTimeCodeInMemberRows(objRow)

            If objRow.Item("OrderCode") = "HOLIDAY_YEARLY" OrElse objRow.Item("OrderCode") = "HOLIDAY_ADDITIONAL" Then
                If Not strHolidaysOIDRListByDocuments.Contains(objRow.Item("FOIDR").ToString) Then
                    strHolidaysOIDRListByDocuments &= objRow.Item("FOIDR")
                End If
            End If

        Next

        If Not Me.BCObjectUIO.Row.IsNull("ID") Then
            DeleteNotActualFOIDR(strHolidaysOIDRListByDocuments)
        End If

    End Sub

    ''' <summary>
    ''' Holiday FOIDRs stored for this timetable that are not contained in the current list get
    ''' their rows restored from history; with no history, FOIDR is cleared to an empty string. The
    ''' test is substring containment within the concatenated list.
    ''' </summary>
    Private Sub DeleteNotActualFOIDR(ByVal HolidaysOIDRListByDocuments As String)

        Dim arrMinHistoryRows() As DataRow
        Dim bolChanged As Boolean
        Dim objBOResult As BOResult
        Dim arrRows() As DataRow

        objBOResult = Me.BCObjectUIO.Properties("GetTimeTableHolidaysOIDR", Me.BCObjectUIO.Fields("ID").ToString)

        If objBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
            Exit Sub
        End If


        For Each objTmpRow As DataRow In objBOResult.Table.Rows
            bolChanged = False
            'Duomenų bazėje esantis FOIDR dokumentas nebeįvedimas sarašą (sunaikintas) - atstatom pradinius darbo laikus
            If InStr(HolidaysOIDRListByDocuments, objTmpRow.Item("FOIDR")) = 0 Then
                arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}' AND NOT FOIDR IS NULL AND FOIDR = '{1}'", _
                                                                                       objTmpRow.Item("GUID").ToString, objTmpRow.Item("FOIDR")), Nothing, DataViewRowState.CurrentRows)
                For Each objPTR As DataRow In arrRows
                    arrMinHistoryRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRowsHistory").Select(String.Format("TimeTableMemberGUID = '{0}'  AND FOIDR = '{1}'  AND DateD = '{2}'", _
                                                                                                         objTmpRow.Item("GUID").ToString, _
                                                                                                         objTmpRow.Item("FOIDR"), _
                                                                                                         objPTR.Item("DateD").ToShortDateString), Nothing, DataViewRowState.CurrentRows)
                    If arrMinHistoryRows.Length > 0 Then
                        RestoreOneDayRowByHistory(arrMinHistoryRows, objPTR)
                    Else
                        objPTR.Item("FOIDR") = String.Empty
                    End If

                    bolChanged = True

                Next
            End If

            If bolChanged Then Me.UpdateUsersTable(objTmpRow.Item("GUID"))

        Next

        objBOResult = Nothing

    End Sub

    ''' <summary>
    ''' Applies one document day by day. A day with no rows gets a document row. For a remote-work
    ''' code, a row with that code is added beside the day's rows, or its FOIDR updated. Otherwise
    ''' the day is overlaid unless FOIDR_IsThere finds the document already applied. Every change
    ''' marks the member.
    ''' </summary>
    Private Sub FillTimeCodeInMemberRows(ByVal DocumentRow As DataRow)
        Dim dtCurrentDate As Date
        Dim dtDateTo As Date
        Dim arrRows() As DataRow
        Dim boolChanged As Boolean
        Dim dtDateFrom As Date


        dtDateTo = DocumentRow.Item("DateTo")
        boolChanged = False
        dtDateFrom = DocumentRow.Item("DateFrom")

        dtCurrentDate = dtDateFrom
        While dtCurrentDate <= dtDateTo
            arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}'  AND DateD = '{1}'", _
                                                                                          DocumentRow.Item("TimeTableMemberGUID").ToString, dtCurrentDate.ToShortDateString))

            If arrRows.Length = 0 Then
                AddTimeCodeInMemberDayRow(DocumentRow, dtCurrentDate)
                boolChanged = True

            ElseIf RemoteJobTime(DocumentRow.Item("TimeCodeID")) Then
                Dim arrTmpRowsTCD() As DataRow

                arrTmpRowsTCD = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}'  AND DateD = '{1}'  AND PersonalTimeCodeID = {2}", _
                                                                                                  DocumentRow.Item("TimeTableMemberGUID").ToString, dtCurrentDate.ToShortDateString, _
                                                                                                  DocumentRow.Item("TimeCodeID").ToString))

                If arrTmpRowsTCD.Length = 0 Then
                    AddTimeCodeInMemberDayRow(DocumentRow, dtCurrentDate)
                    boolChanged = True

                ElseIf DocumentRow.Item("FOIDR").ToString <> arrTmpRowsTCD(0).Item("FOIDR").ToString Then
                    arrTmpRowsTCD(0).Item("FOIDR") = DocumentRow.Item("FOIDR")
                End If

            Else
                If Not FOIDR_IsThere(DocumentRow, arrRows) Then
                    arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}'  AND DateD = '{1}'", _
                                                                                                  DocumentRow.Item("TimeTableMemberGUID").ToString, dtCurrentDate.ToShortDateString))
                    If arrRows.Length > 0 Then
                        FillDocumentTimeCodeInMemberDayRow(DocumentRow, arrRows)
                    Else
                        AddTimeCodeInMemberDayRow(DocumentRow, dtCurrentDate)
                    End If
                    boolChanged = True
                End If
            End If

            dtCurrentDate = dtCurrentDate.AddDays(1)
        End While

        ' For documents with this FOID, rows still carrying the FOIDR outside the current span are
        ' restored, which covers a shortened document.
        If DocumentRow.Item("FOID") = "O0101500" Then
            Dim arrDeletedRows() As DataRow
            Dim arrMinHistoryRows() As DataRow
            Dim objDRRow As DataRow

            arrDeletedRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}'  AND NOT FOIDR IS NULL AND FOIDR = '{1}'",
                                                                        DocumentRow.Item("TimeTableMemberGUID").ToString, DocumentRow.Item("FOIDR")))

            For Each objDRRow In arrDeletedRows
                If objDRRow.Item("DateD") < dtDateFrom OrElse objDRRow.Item("DateD") > dtDateTo Then
                    arrMinHistoryRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRowsHistory").Select(String.Format("TimeTableMemberGUID = '{0}'  AND FOIDR = '{1}'  AND DateD = '{2}'", _
                                                                                                         DocumentRow.Item("TimeTableMemberGUID").ToString, DocumentRow.Item("FOIDR"), _
                                                                                                         objDRRow.Item("DateD").ToShortDateString))
                    If arrMinHistoryRows.Length > 0 Then
                        RestoreOneDayRowByHistory(arrMinHistoryRows, objDRRow)
                    Else
                        objDRRow.Item("FOIDR") = String.Empty
                    End If

                    boolChanged = True

                End If
            Next

        End If

        If boolChanged Then
            Me.UpdateUsersTable(DocumentRow.Item("TimeTableMemberGUID"))
        End If

    End Sub

    ''' <summary>
    ''' Judges by the day's first row: a null FOIDR means not applied, the same FOIDR means applied,
    ''' and otherwise a history row for the date with the document's code also counts as applied.
    ''' </summary>
    Private Function FOIDR_IsThere(ByVal DocumentRow As DataRow, ByVal arrMemberDayRows() As DataRow) As Boolean
        Dim arrRows() As DataRow

        If arrMemberDayRows(0).IsNull("FOIDR") Then Return False
        If arrMemberDayRows(0).Item("FOIDR") = DocumentRow.Item("FOIDR") Then Return True

        arrRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRowsHistory").Select(String.Format("TimeTableMemberGUID = '{0}'  AND DateD = '{1}' AND PersonalTimeCodeID = {2}", _
                                                                                    DocumentRow.Item("TimeTableMemberGUID").ToString, arrMemberDayRows(0).Item("DateD").ToShortDateString, _
                                                                                    DocumentRow.Item("TimeCodeID").ToString), Nothing, DataViewRowState.CurrentRows)


        Return arrRows.Length > 0


    End Function

    ''' <summary>
    ''' True only for a code found in _dtTimeCodes with IsRemoteWorkTime equal to 1; a null flag or
    ''' unknown ID gives False.
    ''' </summary>
    Private Function RemoteJobTime(ByVal PersonalTimeCodeID As Integer) As Boolean
        Dim arrRows() As DataRow


        arrRows = _dtTimeCodes.Select(String.Format("ID = {0}", PersonalTimeCodeID.ToString))

        Return arrRows.Length > 0 AndAlso Not arrRows(0).IsNull("IsRemoteWorkTime") AndAlso arrRows(0).Item("IsRemoteWorkTime") = 1

    End Function

    ''' <summary>
    ''' The document row has zero hours, so the code alone marks the day.
    ''' </summary>
    Private Sub AddTimeCodeInMemberDayRow(ByVal DocumentRow As DataRow, ByVal CurrentDate As Date)

        With Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Rows.Add()
            .Item("TimeTableMemberGUID") = DocumentRow.Item("TimeTableMemberGUID")
            .Item("GUID") = Guid.NewGuid
            .Item("DateD") = CurrentDate.ToShortDate
            .Item("PersonalTimeCodeID") = DocumentRow.Item("TimeCodeID")
            .Item("Hours") = 0
            .Item("Minutes") = 0
            .Item("FOIDR") = DocumentRow.Item("FOIDR")
        End With

    End Sub

    ''' <summary>
    ''' Every row of the day is copied to history with this FOIDR and its previous FOIDR in
    ''' RowFOIDR; the first row becomes the document's zero-hour row and the rest are deleted. A day
    ''' with FD 8 h and DN 2 h gives two history rows and one document row.
    ''' </summary>
    Private Sub FillDocumentTimeCodeInMemberDayRow(ByVal DocumentRow As DataRow, _
                                                   ByVal arrMemberDayRows() As DataRow)

        Dim boolFirstUpdate As Boolean = True
        Dim objHistoryRow As DataRow

        For Each objPTTRRow As DataRow In arrMemberDayRows
            objHistoryRow = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRowsHistory").Rows.Add()
            With objHistoryRow
                .Item("TimeTableMemberGUID") = objPTTRRow.Item("TimeTableMemberGUID")
                .Item("DateD") = objPTTRRow.Item("DateD")
                .Item("PersonalTimeCodeID") = objPTTRRow.Item("PersonalTimeCodeID")
                .Item("Hours") = objPTTRRow.Item("Hours")
                .Item("Minutes") = objPTTRRow.Item("Minutes")
                .Item("WRDayNumber") = objPTTRRow.Item("WRDayNumber")
                .Item("RowFOIDR") = objPTTRRow.Item("FOIDR").ToString
                .Item("FOIDR") = DocumentRow.Item("FOIDR")

            End With

            With objPTTRRow
                If boolFirstUpdate Then
                    .Item("PersonalTimeCodeID") = DocumentRow.Item("TimeCodeID")
                    .Item("Hours") = 0
                    .Item("Minutes") = 0
                    .Item("WRDayNumber") = 0
                    .Item("FOIDR") = DocumentRow.Item("FOIDR")
                    boolFirstUpdate = False
                Else
                    .Delete()
                End If
            End With

        Next

    End Sub
#End Region

    ''' <summary>
    ''' Deletes the member's rows and history in the chosen span, then regenerates them from the
    ''' chosen regime starting at DayNumber. Because a start day is given, month norms are left as
    ''' they were.
    ''' </summary>
    Private Sub UpdateSchedule(ByVal arrMemberRows() As DataRow, ByVal WorkRegimeID As Integer, ByVal DayNumber As Integer, ByVal DateFrom As Date, ByVal DateTo As Date)
        Dim arrTMPDelRows As DataRow()
        Dim guidTimeTableMemberGUID As Guid = arrMemberRows(0).Item("TimeTableMemberGUID")
        Dim objTMPRow As DataRow


        _dtScheduleTemplates = GetScheduleTemplates()

        If _dtScheduleTemplates Is Nothing Then Exit Sub

        For Each objTMPRow In arrMemberRows


            If objTMPRow.Item("DateD") >= DateFrom AndAlso _
                objTMPRow.Item("DateD") <= DateTo Then

                arrTMPDelRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRowsHistory").Select( _
                                                                                    String.Format("TimeTableMemberGUID = '{0}'  AND DateD = '{1}'", _
                                                                                                    guidTimeTableMemberGUID.ToString, objTMPRow.Item("DateD").ToShortDateString), _
                                                                                    Nothing, DataViewRowState.CurrentRows)

                For Each objDR As DataRow In arrTMPDelRows
                    objDR.Delete()
                Next

                objTMPRow.Delete()

            End If
        Next

        Me.CreateMemberRowsByTemplate(guidTimeTableMemberGUID, Nothing, _
                                        DateFrom, DateTo, _
                                        False, _
                                        WorkRegimeID, DayNumber)
    End Sub
End Class
