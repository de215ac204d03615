' Shows and edits one employee's time-table entries for a month, or for a single day, held in the
' shared dataset of BCObjectUIO. On load the member row matching SalaryPersonalNormID is located.
' InitForm then rebuilds two local tables from PersonalTimeTableRows and binds them to the two
' list views: dtMonthDaysData holds display rows per date, and dtTotals holds day and minute sums
' per time code. Adding, editing and period edits happen in separate dialogs that write to the
' shared rows table, while deletes mark shared rows directly; every accepted change is followed by
' a full InitForm rebuild. IsChanged records any change and is handed back through boolOK on
' close.
Imports DalriVan

Public Class frmPersonalTimeTableDetails
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' Must be set before the form loads; Load expects a non-deleted member row with this value.
    ''' </summary>
    Public SalaryPersonalNormID As Integer
    Public dtTimeCodes As DataTable
    Public dtSalaryPersonalNorms As DataTable
    ''' <summary>
    ''' When greater than zero, only this day of TableDate's month is listed and period editing is
    ''' disabled.
    ''' </summary>
    Public OneDay As Integer = 0
    Public TableDate As Date
    ''' <summary>
    ''' Entries dated on or before this date cannot be added or edited from the context menu or by
    ''' double-click.
    ''' </summary>
    Public LockingDate As Date
    ''' <summary>
    ''' Nonzero locks the three monthly work boxes and every row-editing action.
    ''' </summary>
    Public FixedBySalaryCard As Integer
    ''' <summary>
    ''' Holds one row for a date with no entries, or one row per entry on that date; it is recreated
    ''' on every InitForm.
    ''' </summary>
    Private dtMonthDaysData As DataTable
    Private dtTotals As DataTable
    ''' <summary>
    ''' Set by every accepted edit or delete and by the monthly work boxes; btnClose_Click returns
    ''' it through boolOK.
    ''' </summary>
    Private IsChanged As Boolean = False
    ''' <summary>
    ''' Key that links this member to its rows in PersonalTimeTableRows.
    ''' </summary>
    Private TimeTableMemberGUID As Guid
    Private _tblMembers As DataTable
    Private _tblMemberRows As DataTable
    Private MemberRow As DataRow

    Private Sub frmPersonalTimeTable_OneUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' While boolChanging is set, the TextChanged handlers ignore the text filled in below, so
        ' loading does not mark the form as changed.
        boolChanging = True

        Me.btnSave.Visible = False
        _tblMembers = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableMembers")
        _tblMemberRows = Me.BCObjectUIO.Ds.Tables("PersonalTimeTableRows")

        ' Deleted rows are skipped because reading a field of a deleted DataRow throws.
        Me.MemberRow = (From r As DataRow In _tblMembers.Rows Where Not (r.RowState = DataRowState.Deleted) AndAlso r("SalaryPersonalNormID") = SalaryPersonalNormID).FirstOrDefault
        Me.TimeTableMemberGUID = CType(Me.MemberRow("GUID"), Guid)

        txtMonthWorkHours.Text = MemberRow("MonthWorkHours").ToString
        txtMonthWorkMinutes.Text = MemberRow("MonthWorkMinutes").ToString
        txtMonthWorkDays.Text = MemberRow("MonthWorkDays").ToString

        ' The monthly work figures stay editable only when FixedBySalaryCard is zero.
        txtMonthWorkHours.Enabled = (Me.FixedBySalaryCard = 0)
        txtMonthWorkMinutes.Enabled = (Me.FixedBySalaryCard = 0)
        txtMonthWorkDays.Enabled = (Me.FixedBySalaryCard = 0)
        CreateHeaders()

        lblFixDate.Text = String.Empty
        If Me.LockingDate >= Me.TableDate.ToFirstDateOfMounth Then
            lblFixDate.Text = "Blokavimo data: " & Me.LockingDate.ToShortDateString
        End If
        ' An Integer assigned to Visible becomes True for any nonzero value.
        lblFixedBySalaryCard.Visible = Me.FixedBySalaryCard
        InitForm()
        boolChanging = False
    End Sub
    ''' <summary>
    ''' Order matters: PrepareDataTables discards the old tables, FillDataTables fills fresh ones,
    ''' and FillView binds them. Skipping the first step would duplicate rows on reload.
    ''' </summary>
    Private Sub InitForm()
        PrepareDataTables()
        FillDataTables()
        FillView()
    End Sub
    Private Sub PrepareDataTables()
        dtMonthDaysData = Nothing
        dtMonthDaysData = New DataTable
        With dtMonthDaysData.Columns
            .Add("MonthDay", Type.GetType("System.String"))
            .Add("Hours", Type.GetType("System.String"))
            .Add("TimeCode", Type.GetType("System.String"))
            .Add("TimeCodePreview", Type.GetType("System.String"))
            .Add("DocumentPreview", Type.GetType("System.String"))
            .Add("MonthDate", Type.GetType("System.DateTime"))
            ' Sort key within a date: 0 for code FD, 1 for entries with time, 2 otherwise.
            ' FillHours sets it.
            .Add("InternalRowNumber", Type.GetType("System.Int32"))
            .Add("FOIDR", Type.GetType("System.String"))
            .Add("GUID", Type.GetType("System.Guid"))
        End With

        dtTotals = Nothing
        dtTotals = New DataTable
        With dtTotals.Columns
            .Add("TimeCode", Type.GetType("System.String"))
            .Add("Days", Type.GetType("System.Int32"))
            .Add("Minutes", Type.GetType("System.Int32"))
            .Add("InternalRowNumber", Type.GetType("System.Int32"))
            .Add("TimeHours", Type.GetType("System.String"))
            .Add("TimeMinutes", Type.GetType("System.String"))
        End With
    End Sub
    ''' <summary>
    ''' Builds the list of dates to show. With entries present, only the span from the earliest to
    ''' the latest DateD is shown. For example, entries on the 3rd and the 20th list days 3 to 20.
    ''' Without entries, the bounds come from the ToFirstDateOfMounth and ToLastDateOfMounth
    ''' extensions.
    ''' </summary>
    Private Sub FillDataTables()
        Dim FromDate As Date
        Dim ToDate As Date

        If OneDay > 0 Then
            FromDate = New Date(TableDate.Year, TableDate.Month, OneDay)
            ToDate = FromDate
        Else
            ' Sorting by DateD makes the first and last rows the range bounds.
            Dim Rows() As DataRow = Me._tblMemberRows.Select("TimeTableMemberGUID = '" & TimeTableMemberGUID.ToString & "'", "DateD", DataViewRowState.CurrentRows)
            If Rows.Length = 0 Then
                FromDate = Me.TableDate.ToFirstDateOfMounth
                ToDate = Me.TableDate.ToLastDateOfMounth
            Else
                FromDate = Rows(0)("DateD")
                ToDate = Rows(Rows.Length - 1)("DateD")
            End If
        End If

        Do While FromDate <= ToDate
            FillDayData(FromDate)
            FromDate = DateAdd(DateInterval.Day, 1, FromDate)
        Loop

        Dim HourBySec As Integer

        ' Splits each total into hours and leftover minutes. 485 minutes gives TimeHours "8" and
        ' TimeMinutes "5". 480 gives "8" with TimeMinutes left empty. Zero leaves both empty.
        For Each objRow As DataRow In (Me.dtTotals.Rows)
            objRow("TimeHours") = String.Empty
            objRow("TimeMinutes") = String.Empty

            If objRow("Minutes") > 0 Then
                HourBySec = CInt(Int(objRow("Minutes") / 60))
                objRow("TimeHours") = HourBySec.ToString
                If objRow("Minutes") > (HourBySec * 60) Then
                    objRow("TimeMinutes") = (objRow("Minutes") - (HourBySec * 60)).ToString
                End If
            End If
        Next
    End Sub
    Private Sub FillView()

        ' Holidays are loaded for the year of the object's DateD field, not of TableDate.
        Dim dtHolidays As DataTable = CType(Me.BCObjectUIO, PersonalTimeTableUIO).GetHolidaysTable(Me.BCObjectUIO.Fields("DateD").Year)
        Me.lvwUserRows.Items.Clear()
        ' Sorting MonthDay descending puts the row that carries the day number ahead of the same
        ' date's continuation rows, which have an empty MonthDay.
        lvwUserRows.FillRows(dtMonthDaysData.Select(Nothing, "MonthDate,MonthDay desc,InternalRowNumber"))
        Me.lvwUserTotals.Items.Clear()
        lvwUserTotals.FillRows(dtTotals.Select(Nothing, "InternalRowNumber"))
        For Each objRow As ListViewItem In (Me.lvwUserRows.Items)
            ' Weekday numbers above 5 are painted yellow. The holiday check runs afterwards, so a
            ' holiday on such a day ends up pink.
            If Catalogue.GetWeekDayNumber(objRow.Tag.Item("MonthDate")) > 5 Then
                objRow.BackColor = Color.Yellow
            End If
            If dtHolidays.Select("HolidayIndication = 1 AND DateD = '" + objRow.Tag.Item("MonthDate").ToShortDateString + "'").Length > 0 Then
                objRow.BackColor = Color.LightPink
            End If
        Next
    End Sub
    ''' <summary>
    ''' Appends a blank display row. Only the first row of a date shows the day number, so each date
    ''' is labelled once. InternalRowNumber starts at 2, and FillHours may lower it.
    ''' </summary>
    Private Function AddNewRow(ByVal CurrentDate As Date, ByVal FirstRow As Boolean) As DataRow
        Dim objRow As DataRow
        objRow = dtMonthDaysData.Rows.Add()

        With objRow
            If FirstRow Then
                .Item("MonthDay") = CurrentDate.Day.ToString
            Else
                .Item("MonthDay") = String.Empty
            End If

            .Item("MonthDate") = CurrentDate
            .Item("TimeCode") = String.Empty
            .Item("TimeCodePreview") = String.Empty
            .Item("DocumentPreview") = String.Empty
            .Item("FOIDR") = String.Empty
            .Item("Hours") = String.Empty
            .Item("InternalRowNumber") = 2
        End With
        Return objRow
    End Function
    ''' <summary>
    ''' A date with no entries still gets one empty row, so every date in the range appears in the
    ''' list.
    ''' </summary>
    Private Sub FillDayData(ByVal CurrentDate As Date)

        Dim MonthDayRow As DataRow

        Dim MemberRows() As DataRow = Me._tblMemberRows.Select("TimeTableMemberGUID = '" & TimeTableMemberGUID.ToString & "' and DateD = '" & CurrentDate.ToShortDateString & "'", Nothing, DataViewRowState.CurrentRows)
        Dim boolFirst As Boolean = True

        If MemberRows.Length = 0 Then
            AddNewRow(CurrentDate, boolFirst)
        Else
            For Each MemberRow As DataRow In MemberRows
                MonthDayRow = AddNewRow(CurrentDate, boolFirst)
                With MonthDayRow
                    .Item("GUID") = MemberRow.Item("GUID")
                    ' FOIDR is copied only when it is longer than 8 characters. Shorter values
                    ' leave it empty, so FillDocuments skips the row and the row stays editable.
                    If Not MemberRow.IsNull("FOIDR") Then
                        If MemberRow.Item("FOIDR").ToString.Length > 8 Then
                            .Item("FOIDR") = MemberRow.Item("FOIDR")
                        End If
                    End If

                End With

                ' The time code must be filled before FillHours runs, because FillHours reads
                ' TimeCode for ordering and for grouping the totals.
                If Not MemberRow.IsNull("PersonalTimeCodeID") Then
                    FillTimeCode(MemberRow.Item("PersonalTimeCodeID"), MonthDayRow)
                End If

                FillHours(MemberRow, MonthDayRow)
                FillDocuments(MonthDayRow)
                boolFirst = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Builds the document description for a row that has a FOIDR. A description already built for
    ''' the same FOIDR on another date is reused. Otherwise the object is loaded through
    ''' GetObjectUIOtemp, and a Nothing object or row leaves the preview empty.
    ''' </summary>
    Private Sub FillDocuments(ByVal MonthDayRow As DataRow)
        If MonthDayRow.Item("FOIDR").ToString.Length < 9 Then Exit Sub
        Dim Rows() As DataRow
        Rows = dtMonthDaysData.Select("FOIDR = '" + MonthDayRow.Item("FOIDR") + "' AND MonthDate <> '" + MonthDayRow.Item("MonthDate").ToShortDateString + "'")
        If Rows.Length > 0 Then
            MonthDayRow.Item("DocumentPreview") = Rows(0).Item("DocumentPreview")
        Else
            Dim ObjectUIO As BCSystem2007.BCObjectUIO = BCSystem2007.BCSystem.MainUI.GetObjectUIOtemp(MonthDayRow.Item("FOIDR"), False)
            If ObjectUIO Is Nothing Then Exit Sub
            If ObjectUIO.Row Is Nothing Then Exit Sub
            ' The first 8 characters of OIDR choose the format. One prefix is built from Serija,
            ' Number and DateFrom; any other prefix uses Number, DateD and Name.
            If ObjectUIO.OIDR.ToString.Substring(0, 8) = "O0101500" Then
                With ObjectUIO.Fields
                    MonthDayRow.Item("DocumentPreview") = .Item("Serija") + .Item("Number") + " " + .Item("DateFrom").ToShortDateString
                End With
            Else
                With ObjectUIO.Fields
                    MonthDayRow.Item("DocumentPreview") = String.Format("Nr. {0} {1:yyyy.MM.dd} {2}", .Item("Number").ToString, .Item("DateD"), .Item("Name").ToString)
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' Null or non-positive Hours and Minutes count as zero. Hours 7 and Minutes 5 display as
    ''' "7:05", and both zero display as empty.
    ''' </summary>
    Private Sub FillHours(ByVal Row As DataRow, ByVal MonthDayRow As DataRow)
        Dim HourBySec As Integer = 0
        Dim MinuteBySec As Integer = 0

        If Not Row.IsNull("Hours") AndAlso Row.Item("Hours") > 0 Then
            HourBySec = CInt(Row.Item("Hours"))
        End If

        If Not Row.IsNull("Minutes") AndAlso Row.Item("Minutes") > 0 Then
            MinuteBySec = CInt(Row.Item("Minutes"))
        End If

        With MonthDayRow
            If HourBySec > 0 OrElse MinuteBySec > 0 Then
                .Item("Hours") = String.Format("{0}:{1:00}", HourBySec, MinuteBySec)
            Else
                .Item("Hours") = String.Empty
            End If

            ' FD rows sort first within their date, then rows with time, then the rest.
            If .Item("TimeCode") = "FD" Then
                .Item("InternalRowNumber") = 0
            Else
                If (HourBySec > 0 OrElse MinuteBySec > 0) Then
                    .Item("InternalRowNumber") = 1
                Else
                    .Item("InternalRowNumber") = 2
                End If
            End If
        End With

        ' Totals

        If Row.IsNull("PersonalTimeCodeID") Then
            ' Entries without a time code ID are shown but never counted in dtTotals.
            Exit Sub
        End If

        ' Totals are grouped by the code text, and each entry adds one to Days. Two entries with
        ' the same code on one date therefore count as 2 days. An ID missing from dtTimeCodes
        ' leaves TimeCode empty, so such entries are grouped under an empty code.
        Dim TotalsRows() As DataRow = dtTotals.Select("TimeCode = '" + MonthDayRow.Item("TimeCode") + "'")
        If TotalsRows.Length = 0 Then
            With dtTotals.Rows.Add()
                .Item("TimeCode") = MonthDayRow.Item("TimeCode")
                .Item("Days") = 1
                .Item("Minutes") = HourBySec * 60 + MinuteBySec
                ' InternalRowNumber of a total is decided by the first entry of that code only;
                ' later entries just add to Days and Minutes.
                If .Item("TimeCode") = "FD" Then
                    .Item("InternalRowNumber") = 0
                Else
                    If (HourBySec > 0 OrElse MinuteBySec > 0) Then
                        .Item("InternalRowNumber") = 1
                    Else
                        .Item("InternalRowNumber") = 2
                    End If
                End If
            End With
        Else
            With TotalsRows(0)
                .Item("Days") += 1
                .Item("Minutes") = .Item("Minutes") + HourBySec * 60 + MinuteBySec
            End With
        End If
    End Sub
    ''' <summary>
    ''' An ID not present in dtTimeCodes leaves the code and name columns empty.
    ''' </summary>
    Private Sub FillTimeCode(ByVal PersonalTimeCodeID As Integer, ByVal MonthDayRow As DataRow)

        Dim Rows() As DataRow = dtTimeCodes.Select("ID = " + PersonalTimeCodeID.ToString)
        If Rows.Length = 0 Then Exit Sub

        MonthDayRow.Item("TimeCode") = Rows(0).Item("Code")
        MonthDayRow.Item("TimeCodePreview") = Rows(0).Item("Name")
    End Sub
    ''' <summary>
    ''' The column keys match the column names of dtMonthDaysData and dtTotals, which FillRows
    ''' fills.
    ''' </summary>
    Private Sub CreateHeaders()

        With lvwUserRows
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False
            .Columns.Clear()
            .AddColumn("MonthDay", "Mėnesio dienos", HorizontalAlignment.Left, 30, False, "")
            .AddColumn("Hours", "Darbo valandos", HorizontalAlignment.Center, 70, False, "")
            .AddColumn("TimeCode", "Laiko kodas", HorizontalAlignment.Center, 70, False, "")
            .AddColumn("TimeCodePreview", "Pavadinimas", HorizontalAlignment.Left, 130, False, "")
            .AddColumn("DocumentPreview", "Iš dokumento", HorizontalAlignment.Left, 240, False, "")

        End With

        With lvwUserTotals
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False
            .Columns.Clear()
            .AddColumn("TimeCode", "Kodas", HorizontalAlignment.Left, 50, False, "")
            .AddColumn("Days", "Dienų", HorizontalAlignment.Center, 60, False, "")
            .AddColumn("TimeHours", "Valandų", HorizontalAlignment.Center, 60, False, "")
            .AddColumn("TimeMinutes", "Minučių", HorizontalAlignment.Center, 60, False, "")

        End With
    End Sub
    Private Sub lvwUserRows_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUserRows.DoubleClick
        If Me.lvwUserRows.Items.Count > 0 AndAlso Me.lvwUserRows.SelectedItems.Count > 0 Then
            ' These are the same conditions that enable mnuEdit: unfixed, after LockingDate, a
            ' time code present, and no linked document (FOIDR of 9 or more characters).
            If Me.FixedBySalaryCard = 0 AndAlso Me.LockingDate < Me.lvwUserRows.SelectedItems(0).Tag.Item("MonthDate") AndAlso CStr(Me.lvwUserRows.SelectedItems(0).Tag.Item("TimeCode")).Length > 0 AndAlso (Me.lvwUserRows.SelectedItems(0).Tag.IsNull("FOIDR") OrElse Me.lvwUserRows.SelectedItems(0).Tag.Item("FOIDR").ToString.Length < 9) Then
                UpdateRow(False)
            End If
        End If
    End Sub

    Private Sub txtMonthWorkHours_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonthWorkHours.TextChanged
        If boolChanging Then Exit Sub
        If Not txtMonthWorkHours.IsValid Then Exit Sub
        ' Values are written straight into the shared member row, and only after the box reports
        ' valid input.
        MemberRow("MonthWorkHours") = CInt(txtMonthWorkHours.Text)
        IsChanged = True
    End Sub
    Private Sub txtMonthWorkMinutes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonthWorkMinutes.TextChanged
        If boolChanging Then Exit Sub
        If Not txtMonthWorkMinutes.IsValid Then Exit Sub
        MemberRow("MonthWorkMinutes") = CInt(txtMonthWorkMinutes.Text)
        IsChanged = True
    End Sub
    Private Sub txtMonthWorkDays_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonthWorkDays.TextChanged
        If boolChanging Then Exit Sub
        If Not txtMonthWorkDays.IsValid Then Exit Sub
        MemberRow("MonthWorkDays") = CInt(txtMonthWorkDays.Text)
        IsChanged = True
    End Sub
    Private Sub mnuActions_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuActions.Opening
        ' Adding requires a selection, an unfixed table and a selected date after LockingDate.
        ' Editing also requires a time code and no linked document. Deleting also requires another
        ' current entry on the same date, so the last entry of a date cannot be removed.
        Me.mnuAdd.Enabled = (Me.lvwUserRows.Items.Count > 0 AndAlso Me.lvwUserRows.SelectedItems.Count > 0 AndAlso Me.FixedBySalaryCard = 0 AndAlso Me.LockingDate < Me.lvwUserRows.SelectedItems(0).Tag.Item("MonthDate"))
        Me.mnuEdit.Enabled = (Me.mnuAdd.Enabled AndAlso CStr(Me.lvwUserRows.SelectedItems(0).Tag.Item("TimeCode")).Length > 0) AndAlso (Me.lvwUserRows.SelectedItems(0).Tag.IsNull("FOIDR") OrElse Me.lvwUserRows.SelectedItems(0).Tag.Item("FOIDR").ToString.Length < 9)

        Me.mnuDelete.Enabled = Me.mnuEdit.Enabled AndAlso Not OneRow()

        ' Period editing needs the month not entirely locked and is unavailable in single-day
        ' mode.
        Me.mnuEditPeriod.Enabled = (Me.lvwUserRows.Items.Count > 0 AndAlso Me.lvwUserRows.SelectedItems.Count > 0 AndAlso Me.FixedBySalaryCard = 0 AndAlso Me.LockingDate < Me.TableDate.ToLastDateOfMounth AndAlso Me.OneDay = 0)
    End Sub

    ''' <summary>
    ''' True when the member has exactly one current entry on the selected date; entries marked
    ''' deleted are excluded.
    ''' </summary>
    Private Function OneRow() As Boolean
        Return Me._tblMemberRows.Select("TimeTableMemberGUID = '" + TimeTableMemberGUID.ToString + "' and DateD = '" + Me.lvwUserRows.SelectedItems(0).Tag.Item("MonthDate").ToShortDateString + "'", Nothing, DataViewRowState.CurrentRows).Length = 1
    End Function
    ''' <summary>
    ''' Passes the date and member context to the edit dialog; RowGUID is set only when editing.
    ''' After OK the whole view is rebuilt, and the same list index is reselected. If the number of
    ''' rows changed, that index can point to a different entry.
    ''' </summary>
    Private Sub UpdateRow(ByVal boolAdd As Boolean)

        Dim SelectedIndex As Integer = lvwUserRows.SelectedItems(0).Index
        Dim frmPersonalTimeTableEditViewer As New frmPersonalTimeTableEdit
        If boolAdd Then
            frmPersonalTimeTableEditViewer.Text = My.Resources.con_ItemNew
        Else
            frmPersonalTimeTableEditViewer.Text = "Įrašo redagavimas"
        End If
        frmPersonalTimeTableEditViewer.BCObjectUIO = Me.BCObjectUIO
        frmPersonalTimeTableEditViewer.TimeTableMemberGUID = TimeTableMemberGUID
        frmPersonalTimeTableEditViewer.dtTimeCodes = Me.dtTimeCodes
        frmPersonalTimeTableEditViewer.DateD = Me.lvwUserRows.SelectedItems(0).Tag.Item("MonthDate")
        If Not boolAdd Then
            frmPersonalTimeTableEditViewer.RowGUID = Me.lvwUserRows.SelectedItems(0).Tag.Item("GUID")
        End If
        frmPersonalTimeTableEditViewer.ShowDialog()
        If Not frmPersonalTimeTableEditViewer.boolOK Then Exit Sub
        IsChanged = True
        InitForm()

        If SelectedIndex >= 0 Then
            With Me.lvwUserRows.Items(SelectedIndex)
                .EnsureVisible()
                .Selected = True
            End With
        End If
    End Sub
    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        UpdateRow(True)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        UpdateRow(False)
    End Sub
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Nothing changes unless the user answers yes.
        If BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = DialogResult.No Then Exit Sub

        ' After the rebuild, the item just above the deleted one is reselected, but only when its
        ' index is greater than zero.
        Dim NewIndex As Integer = Me.lvwUserRows.SelectedItems(0).Index - 1

        Dim Rows() As DataRow = Me._tblMemberRows.Select("GUID = '" & Me.lvwUserRows.SelectedItems(0).Tag.Item("GUID").ToString & "'", Nothing, DataViewRowState.CurrentRows)
        If Rows.Length = 0 Then Exit Sub
        ' Delete only marks the shared row. The CurrentRows filters used when rebuilding leave it
        ' out, and the change reaches storage only through the shared dataset.
        Rows(0).Delete()

        IsChanged = True
        InitForm()
        If NewIndex > 0 Then
            With Me.lvwUserRows.Items(NewIndex)
                .EnsureVisible()
                .Selected = True
            End With
        End If
    End Sub

    Private Sub mnuEditPeriod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditPeriod.Click
        Dim frmPersonalTimeTableEditPeriodViewer As New frmPersonalTimeTableEditPeriod
        With frmPersonalTimeTableEditPeriodViewer
            .Text = "Laikotarpio redagavimas"
            .BCObjectUIO = Me.BCObjectUIO
            .TimeTableMemberGUID = TimeTableMemberGUID
            .dtTimeCodes = Me.dtTimeCodes
            .TableMonthDate = Me.TableDate
            ' The selected row's GUID is passed even when the selection is an empty row, whose
            ' GUID is null.
            .RowGUID = Me.lvwUserRows.SelectedItems(0).Tag.Item("GUID")
            .LockingDate = Me.LockingDate
            .ShowDialog()
            If Not .boolOK Then Exit Sub
        End With
        IsChanged = True
        InitForm()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' boolOK reports whether anything changed, not which button was pressed.
        boolOK = Me.IsChanged
        Me.Close()
    End Sub
End Class
