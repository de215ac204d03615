' Edits one timetable member's daily rows in the shared dataset over a date range inside one
' month. On load the range is clamped to the days after LockingDate, the time code is preselected
' from the row whose GUID is RowGUID, and the hours and minutes fields are enabled only for hourly
' codes. The caller must set the public fields before showing the form. ValidateInput gates Save
' on every change. Save adds, replaces or deletes rows in PersonalTimeTableRows, with matching
' history rows, then sets boolOK and closes.
Imports BCSystem2007
Imports DalriVan
Public Class frmPersonalTimeTableEditPeriod

    Public BCObjectUIO As BCObjectUIO

    Public TableMonthDate As Date
    Public dtTimeCodes As DataTable
    Public TimeTableMemberGUID As Guid
    Public RowGUID As Object
    Public LockingDate As Date

    ''' <summary>
    ''' Holds the result of the latest Select: at load, the row matching RowGUID; in ChangeRows and
    ''' DeleteRows, the rows that DeletePeriodRows removes.
    ''' </summary>
    Private arrMemberRows() As DataRow

    Private Sub frmPersonalTimeTableEditByPeriod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' While the flag is set, ValidateInput keeps Save disabled, including in its own call at
        ' the end of this handler, so Save is enabled by the first later change event.
        BoolChanging = True

        With dtpDateFrom
            ' For March locked through 10 March, From becomes 11 March; if the lock is still in
            ' February, From becomes 1 March.
            If LockingDate >= TableMonthDate.ToFirstDateOfMounth Then
                .Value = DateAdd(DateInterval.Day, 1, LockingDate).ToShortDate
            Else
                .Value = TableMonthDate.ToFirstDateOfMounth.ToShortDate
            End If
            ' When the whole month is locked, the range is the last day only. The caller offers no
            ' period editing then (mnuEditPeriod needs LockingDate before the month's last day).
            If .Value > TableMonthDate.ToLastDateOfMounth.ToShortDate Then
                .Value = TableMonthDate.ToLastDateOfMounth.ToShortDate
            End If
            ' Making the start value the minimum stops either picker from reaching locked days.
            .MinDate = .Value
            .MaxDate = TableMonthDate.ToLastDateOfMounth.ToShortDate
        End With

        With dtpDateTo
            .Value = TableMonthDate.ToLastDateOfMounth.ToShortDate
            .MinDate = dtpDateFrom.MinDate
            .MaxDate = .Value
        End With

        ' The clicked row's time code ID is appended to the identifier to get the time code object
        ' preselected; with no matching row, the bare identifier is used.
        arrMemberRows = BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select("GUID = '" & RowGUID.ToString & "'", Nothing, DataViewRowState.CurrentRows)
        If arrMemberRows.Length > 0 Then
            txtTimeCode.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100800" & arrMemberRows(0)("PersonalTimeCodeID").ToString, False)
        Else : txtTimeCode.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100800", False)
        End If

        ' Order matters: ValidateTimeValues resets the fields and enables them only for hourly
        ' codes, and FillTimeValues copies the row's values only into enabled fields.
        ValidateTimeValues()
        FillTimeValues()
        ValidateInput()

        BoolChanging = False
    End Sub

    Private Sub ValidateTimeValues()
        ' Pagal nutylėjimą nustatyti - 0 val. ir 0 min
        txtHours.Text = CStr(0)
        txtMinutes.Text = CStr(0)
        txtHours.Enabled = False
        txtMinutes.Enabled = False
        If Not txtTimeCode.SelectedRow Is Nothing Then
            ' A code with ByHours 0 leaves both fields disabled at zero, so its saved rows get 0
            ' hours and 0 minutes.
            If txtTimeCode.SelectedRow("ByHours") = 0 Then
                Exit Sub
            Else
                txtHours.Enabled = True
                txtMinutes.Enabled = True
            End If
        End If
    End Sub

    Private Sub FillTimeValues()
        If txtHours.Enabled Then
            If arrMemberRows Is Nothing Then
                Exit Sub
            ElseIf arrMemberRows.Length = 0 Then
                Exit Sub
            Else
                With arrMemberRows(0)
                    If Not .IsNull("Hours") Then
                        txtHours.Text = .Item("Hours")
                    End If
                    If Not .IsNull("Minutes") Then
                        txtMinutes.Text = .Item("Minutes")
                    End If
                End With
            End If
        End If
    End Sub

    Private Sub ValidateInput()
        If BoolChanging OrElse txtTimeCode.SelectedRow Is Nothing Then
            btnSave.Enabled = False
            Exit Sub
        End If

        ' Save needs From no later than To, so one day is a period too. When the time fields are
        ' enabled, at least one must be above zero: 0 h 30 min passes, 0 h 0 min does not.
        btnSave.Enabled = dtpDateFrom.Value <= dtpDateTo.Value AndAlso _
            (Not txtHours.Enabled OrElse _
            txtHours.IsValid AndAlso txtMinutes.IsValid AndAlso (CInt(txtHours.Text) > 0 OrElse CInt(txtMinutes.Text) > 0))
    End Sub

    Private Sub txtHours_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHours.TextChanged
        ValidateInput()
    End Sub

    Private Sub txtMinutes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinutes.TextChanged
        ValidateInput()
    End Sub

    Private Sub txtTimeCode_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTimeCode.AfterSelect
        ValidateTimeValues()
        ValidateInput()
    End Sub

    Private Sub txtTimeCode_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtTimeCode.BCTreeViewNodeClick
        ' Group nodes, where GroupFlag is nonzero, are cancelled, so only leaf time codes can be
        ' chosen.
        e.Cancel = e.Row("GroupFlag") <> 0
    End Sub

    Private Sub optAdd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAdd.CheckedChanged, optChange.CheckedChanged, optDelete.CheckedChanged
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If optAdd.Checked Then
            AddRows()
        ElseIf optChange.Checked Then
            ChangeRows()
        Else : DeleteRows()
        End If
        ' boolOK tells the caller that the dataset was changed.
        boolOK = True
        Me.Close()
    End Sub

    Private Sub AddMemberRow(ByVal CurrentDate As Date)
        ' Each new row gets a fresh GUID and the current hours and minutes, which are zero for
        ' non-hourly codes.
        With BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Rows.Add()
            .Item("TimeTableMemberGUID") = TimeTableMemberGUID
            .Item("GUID") = Guid.NewGuid
            .Item("DateD") = CurrentDate
            .Item("PersonalTimeCodeID") = txtTimeCode.SelectedRow("ID")
            .Item("Hours") = CInt(txtHours.Text)
            .Item("Minutes") = CInt(txtMinutes.Text)
        End With
    End Sub

    Private Sub AddRows()
        Dim CurrentDate As Date
        CurrentDate = dtpDateFrom.Value.ToShortDate
        ' Both range ends are included. A day that already has a row for this member and code is
        ' skipped, not updated. For 1–3 March with the code already on the 2nd, rows are added for
        ' the 1st and 3rd only.
        While CurrentDate <= dtpDateTo.Value
            Me.arrMemberRows = BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(
                    "TimeTableMemberGUID = '" & TimeTableMemberGUID.ToString & "' AND " &
                    "DateD = '" & CurrentDate.ToShortDateString & "' AND " &
                    "PersonalTimeCodeID = " & txtTimeCode.SelectedRow("ID").ToString, Nothing, DataViewRowState.CurrentRows)
            If arrMemberRows.Length = 0 Then
                AddMemberRow(CurrentDate)
            End If
            CurrentDate = DateAdd(DateInterval.Day, 1, CurrentDate)

        End While
    End Sub

    Private Sub ChangeRows()
        Dim CurrentDate As Date
        ' Unlike DeleteRows, this filter ignores the time code, so every code of the member in the
        ' range is removed. One row per day is then added with the selected code.
        Me.arrMemberRows = BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(
                  "TimeTableMemberGUID = '" & TimeTableMemberGUID.ToString & "' AND " &
                  "DateD >= '" & dtpDateFrom.Value.ToShortDateString & "' AND " &
                  "DateD <= '" & dtpDateTo.Value.ToShortDateString & "'", Nothing, DataViewRowState.CurrentRows)
        DeletePeriodRows()
        CurrentDate = dtpDateFrom.Value.ToShortDate
        While CurrentDate <= dtpDateTo.Value
            AddMemberRow(CurrentDate)
            CurrentDate = DateAdd(DateInterval.Day, 1, CurrentDate)
        End While
    End Sub

    Private Sub DeletePeriodRows()
        Dim arrPreviousRows() As DataRow
        ' Deletion iterates the selected array, not the table's collection. This keeps enumeration
        ' valid when an Added row is dropped from the table outright. History rows of the same
        ' member and date go first, whatever their code.
        For Each DRow As DataRow In arrMemberRows
            arrPreviousRows = BCObjectUIO.Ds.Tables("PersonalTimeTableRowsHistory").Select("TimeTableMemberGUID = '" & TimeTableMemberGUID.ToString & "' AND " &
                                        "DateD = '" + DRow("DateD").ToShortDateString + "'", Nothing, DataViewRowState.CurrentRows)
            For Each PreviousRow As DataRow In arrPreviousRows
                PreviousRow.Delete()
            Next
            DRow.Delete()
        Next

    End Sub

    Private Sub DeleteRows()
        ' Only rows with the selected code are removed. DeletePeriodRows still clears all history
        ' rows for those dates.
        Me.arrMemberRows = BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select(
                 "TimeTableMemberGUID = '" & TimeTableMemberGUID.ToString & "' AND " &
                 "DateD >= '" & dtpDateFrom.Value.ToShortDateString & "' AND " &
                 "DateD <= '" & dtpDateTo.Value.ToShortDateString & "' AND " &
                 "PersonalTimeCodeID = " & txtTimeCode.SelectedRow("ID").ToString, Nothing, DataViewRowState.CurrentRows)
        DeletePeriodRows()
    End Sub

End Class
