' Edits one break interval for a schedule row type: a start time, an end time and a work-time
' flag. On load, the two time pickers are filled from Row, or set to 12:00–13:00 when Row is
' Nothing. Each later picker or checkbox change marks the data as changed and reruns
' ValidateInput, which enables Save only for a break that starts no later than it ends and stays
' within the WorkFrom/WorkTo bounds. Save writes the values into Row, first adding a new row to
' BreaksTable linked to RowGUID when Row is Nothing.
Imports BCSystem2007
Public Class frmPersonalScheduleRowTypeBreak

    Public BreaksTable As DataTable
    Public Row As DataRow
    Public RowGUID As Guid
    Public WorkFromHours As Integer
    Public WorkFromMinutes As Integer
    Public WorkToHours As Integer
    Public WorkToMinutes As Integer

    Private bDataChanged As Boolean = False

    Private Sub frmPersonalScheduleTemplateRowBreak_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' boolChanging stays True while the pickers are filled, so the ValueChanged events this
        ' fires return early in DataChanged instead of marking the data as changed.
        boolChanging = True
        boolOK = False

        If WorkToHours = 0 Then
            WorkToHours = 24
        End If

        If Not Row Is Nothing Then
            With Row
                ' Builds a time string from today's date plus "H:M", with null columns read as 0,
                ' e.g. hours 12 and minutes 5 give "12:5", which CDate then parses.
                dtpBreakFrom.Value = CDate(Today.ToShortDateString & " " & BCFunctions.NullToILong(.Item("BreakBegin_Hours")).ToString & ":" & BCFunctions.NullToILong(.Item("BreakBegin_Minutes")).ToString)

                dtpBreakTo.Value = CDate(Today.ToShortDateString & " " & BCFunctions.NullToILong(.Item("BreakEnd_Hours")).ToString & ":" & BCFunctions.NullToILong(.Item("BreakEnd_Minutes")).ToString)

                chkWorkTimeIndication.Checked = (Row.Item("WorkTimeIndication") <> 0)

            End With
        Else
            dtpBreakFrom.Value = CDate(Today.ToShortDateString & " 12:00")
            dtpBreakTo.Value = CDate(Today.ToShortDateString & " 13:00")

            ' A new break counts as changed from the start, so Save can be enabled for the default
            ' 12:00–13:00 interval without any edit.
            bDataChanged = True
        End If

        ValidateInput()
        boolChanging = False
    End Sub

    Private Sub ValidateInput()
        btnSave.Enabled = False

        '/*Jeigu pabaigos laikas neapibreztas- tikrinti netikrinti- bet viskas okey*/
        If dtpBreakTo.Value.Hour <> 0 OrElse dtpBreakTo.Value.Minute <> 0 Then
            If dtpBreakFrom.Value.Hour > dtpBreakTo.Value.Hour Then
                Exit Sub
            End If

            If dtpBreakFrom.Value.Hour < WorkFromHours Then
                Exit Sub
            End If

            If dtpBreakFrom.Value.Hour = dtpBreakTo.Value.Hour Then
                If dtpBreakFrom.Value.Minute > dtpBreakTo.Value.Minute Then
                    Exit Sub
                End If
            End If
            If dtpBreakFrom.Value.Hour = WorkFromHours Then
                If dtpBreakFrom.Value.Minute < WorkFromMinutes Then
                    Exit Sub
                End If
            End If

            If dtpBreakTo.Value.Hour > WorkToHours Then
                Exit Sub
            End If
            If dtpBreakTo.Value.Hour = WorkToHours Then
                If dtpBreakTo.Value.Minute > WorkToMinutes Then
                    Exit Sub
                End If
            End If

        End If
        ' Even valid input leaves Save disabled for an existing row until something has changed.
        btnSave.Enabled = bDataChanged
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If Row Is Nothing Then
            ' A new break gets a fresh GUID and is tied to its parent row type through RowGUID.
            Row = BreaksTable.Rows.Add()
            Row.Item("GUID") = Guid.NewGuid

            Row.Item("PersonalScheduleRowTypeGUID") = RowGUID
        End If

        With Row
            .Item("BreakBegin_Hours") = dtpBreakFrom.Value.Hour
            .Item("BreakBegin_Minutes") = dtpBreakFrom.Value.Minute
            .Item("BreakEnd_Hours") = dtpBreakTo.Value.Hour
            .Item("BreakEnd_Minutes") = dtpBreakTo.Value.Minute
            ' The checkbox is stored as 1 or 0, matching the nonzero test used on load.
            If chkWorkTimeIndication.Checked Then
                .Item("WorkTimeIndication") = 1
            Else
                .Item("WorkTimeIndication") = 0
            End If
        End With

        ' Within this form, boolOK becomes True only here, after the row has been written.
        boolOK = True
        Me.Close()
    End Sub

    Private Sub DataChanged()
        If boolChanging Then Return

        bDataChanged = True

        ValidateInput()
    End Sub


    Private Sub dtpBreakFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpBreakFrom.ValueChanged
        DataChanged()
    End Sub

    Private Sub dtpBreakTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpBreakTo.ValueChanged
        DataChanged()
    End Sub

    Private Sub chkWorkTimeIndication_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWorkTimeIndication.Click
        DataChanged()
    End Sub
End Class
