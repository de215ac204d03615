' Edits a single "PersonalTimeTableRows" entry for one member and date, or adds a new one. On
' load, it finds any existing row by RowGUID, points the time-code picker at it, shows or hides
' the hour and minute fields, copies the stored values, and then decides whether Save is enabled.
' boolChanging stays True during this sequence, so Save is kept disabled. Tree events limit which
' codes can be shown and picked. Save writes to the table, sets boolOK and closes.
Imports BCSystem2007
Public Class frmPersonalTimeTableEdit
    Public BCObjectUIO As BCObjectUIO
    Public DateD As Date
    Public dtTimeCodes As DataTable
    Public TimeTableMemberGUID As Guid
    Public RowGUID As Object
    Private arrMemberRow() As DataRow
    Private IsPrimaryTimeCodeFD As Boolean = False

    Private Sub PersonalTimeTableEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        dtpDate.Value = DateD
        FillTimeCode()
        ValidateTimeValues()
        FillTimeValues()
        ValidateInput()
        boolChanging = False
    End Sub

    Private Sub FillTimeCode()
        If RowGUID Is Nothing Then
            txtTimeCode.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100800", False)
        Else
            ' RowGUID is put into the filter as text, so it must match the stored GUID's string
            ' form.
            arrMemberRow = BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Select("GUID = '" & RowGUID.ToString & "'")

            If arrMemberRow.Length > 0 Then
                txtTimeCode.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100800" & arrMemberRow(0).Item("PersonalTimeCodeID").ToString(), False)
                ' This takes the ID of the first code whose CodeByDefinition is 'FD', so
                ' dtTimeCodes must contain at least one such code. ValidateFD later relies on this
                ' flag.
                If arrMemberRow(0).Item("PersonalTimeCodeID") = dtTimeCodes.Select("CodeByDefinition = 'FD'")(0).Item("ID") Then
                    IsPrimaryTimeCodeFD = True
                Else
                    IsPrimaryTimeCodeFD = False
                End If
            Else
                txtTimeCode.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100800", False)
                IsPrimaryTimeCodeFD = False
            End If
        End If
    End Sub

    Private Sub ValidateTimeValues()
        ' Resetting both fields to 0 here means a code without hours is saved as 0 hours and 0
        ' minutes.
        txtHours.Text = 0
        txtMinutes.Text = 0
        ' A ByHours value of 0, or no selected code, hides the hour and minute inputs.
        If txtTimeCode.SelectedRow Is Nothing OrElse txtTimeCode.SelectedRow.Item("ByHours") = 0 Then
            txtHours.Visible = False
            lblHour.Visible = False
            txtMinutes.Visible = False
            lblMinute.Visible = False
        Else
            txtHours.Visible = True
            lblHour.Visible = True
            txtMinutes.Visible = True
            lblMinute.Visible = True
        End If
    End Sub

    Private Sub FillTimeValues()
        ' Stored values are copied only when an existing row was found, and they overwrite the
        ' zeros set earlier.
        If txtHours.Enabled = True Then
            If arrMemberRow Is Nothing OrElse arrMemberRow.Length = 0 Then Exit Sub
            With arrMemberRow(0)
                If Not .IsNull("Hours") Then txtHours.Text = .Item("Hours")
                If Not .IsNull("Minutes") Then txtMinutes.Text = .Item("Minutes")
            End With
        End If
    End Sub

    Private Sub ValidateInput()
        If boolChanging OrElse txtTimeCode.SelectedRow Is Nothing Then
            btnSave.Enabled = False
        Else
            ' Save is enabled whenever a code is selected, unless the hour fields are shown and
            ' hold invalid or all-zero values. For example, hours "0" and minutes "30" enable
            ' Save, while "0" and "0" do not.
            btnSave.Enabled = Not (txtHours.Visible AndAlso (Not txtHours.IsValid OrElse Not txtMinutes.IsValid OrElse (CInt(txtHours.Text) <= 0 AndAlso CInt(txtMinutes.Text) <= 0)))
        End If
    End Sub

    Private Sub txtTimeCode_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTimeCode.AfterSelect
        ValidateTimeValues()
        ValidateInput()
    End Sub

    Private Sub txtTimeCode_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtTimeCode.BCTreeViewNodeAdd
        ' Group nodes are always added. Other nodes are hidden when ValidateFD returns True.
        e.Cancel = Not e.Row.Item("GroupFlag") = 1 AndAlso ValidateFD(e.Row)
    End Sub

    Private Sub txtTimeCode_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtTimeCode.BCTreeViewNodeClick
        ' Only nodes with GroupFlag 0 can be clicked, and ValidateFD must also return False for
        ' them.
        e.Cancel = Not e.Row.Item("GroupFlag") = 0 OrElse ValidateFD(e.Row)
    End Sub

    ''' <summary>
    ''' Returns True only when the edited row's original code is the FD code and the candidate row
    ''' has a non-null, nonzero IsWorkTime.
    ''' </summary>
    Private Function ValidateFD(ByVal Row As System.Data.DataRow) As Boolean
        If IsPrimaryTimeCodeFD Then
            If Not Row.IsNull("IsWorkTime") AndAlso Row.Item("IsWorkTime") <> 0 Then
                Return True
            End If
        End If
        Return False
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' OrElse stops before Length is read, because arrMemberRow is still Nothing when RowGUID
        ' was never set.
        If RowGUID Is Nothing OrElse RowGUID.ToString = String.Empty OrElse arrMemberRow.Length = 0 Then
            With BCObjectUIO.Ds.Tables("PersonalTimeTableRows").Rows.Add()
                .Item("TimeTableMemberGUID") = TimeTableMemberGUID
                .Item("GUID") = Guid.NewGuid
                .Item("DateD") = DateD
                .Item("PersonalTimeCodeID") = txtTimeCode.SelectedRow.Item("ID")
                .Item("Hours") = CInt(txtHours.Text)
                .Item("Minutes") = CInt(txtMinutes.Text)
            End With
        Else
            If Not arrMemberRow Is Nothing Then
                With arrMemberRow(0)
                    .Item("PersonalTimeCodeID") = txtTimeCode.SelectedRow.Item("ID")
                    .Item("Hours") = CInt(txtHours.Text)
                    .Item("Minutes") = CInt(txtMinutes.Text)
                End With
            End If
        End If
        ' boolOK tells the caller that the table was changed before the form closes.
        boolOK = True
        Me.Close()
    End Sub

    Private Sub txtHours_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHours.TextChanged
        ValidateInput()
    End Sub

    Private Sub txtMinutes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinutes.TextChanged
        ValidateInput()
    End Sub
End Class
