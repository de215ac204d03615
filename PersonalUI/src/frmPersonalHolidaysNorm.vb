''' <summary>
''' Dialog that adds or edits one holiday-norm row, a start date with a positive day count, in the
''' PersonalContractHolidays table of the caller's PersonalContractUIO dataset. With ClickedRow set,
''' that row is loaded and later overwritten in place. Without it, a new row linked to the
''' contract's GUID is added on save. Text and date changes rerun ShowFormButtons, and saving calls
''' UpdateObject, sets boolOK and closes.
''' </summary>
Public Class frmPersonalHolidaysNorm
    Public PersonalContractUIO As PersonalContractUIO
    Public ClickedRow As DataRow = Nothing
    Public WorkFromDate As Date

    Private Sub frmPesonalHolidaysNorm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        Call InitForm()
        boolChanging = False
    End Sub

    Private Sub InitForm()
        If ClickedRow IsNot Nothing Then
            With ClickedRow
                dtpDateFrom.Value = CDate(.Item("DateFrom"))
                txtHolidays.Text = .Item("HolidaysNorm").ToString
            End With
        Else
            ' For a contract with no current holiday rows, the first norm defaults to WorkFromDate
            ' and save is enabled at once. Enabling comes after the date is set because the
            ' ValueChanged it raises disables save while boolChanging is still up.
            If PersonalContractUIO.Ds.Tables("PersonalContractHolidays").Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then
                dtpDateFrom.Value = WorkFromDate
                btnSave.Enabled = True
            End If
        End If
    End Sub

    Private Sub ShowFormButtons()
        If boolChanging Then
            btnSave.Enabled = False
        Else
            If txtHolidays.Text.Length = 0 Then Exit Sub

            Dim intDays As Integer
            ' TryParse rejects non-numeric text, so "12" enables save while "0" or "abc" disables
            ' it.
            btnSave.Enabled = Integer.TryParse(txtHolidays.Text, intDays) AndAlso intDays > 0
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtHolidays.Text.Length = 0 Then Exit Sub

        UpdateObject()
        boolOK = True
        Me.Close()
    End Sub

    Private Sub UpdateObject()
        If ClickedRow Is Nothing Then
            Dim rowNew As DataRow = PersonalContractUIO.Ds.Tables("PersonalContractHolidays").Rows.Add()
            With rowNew
                .Item("GUID") = System.Guid.NewGuid
                .Item("PersonalContractGUID") = PersonalContractUIO.Fields("GUID")
                .Item("DateFrom") = dtpDateFrom.Value
                .Item("HolidaysNorm") = CInt(txtHolidays.Text)
            End With
        Else
            With ClickedRow
                .Item("DateFrom") = dtpDateFrom.Value
                .Item("HolidaysNorm") = CInt(txtHolidays.Text)
            End With
        End If
    End Sub

    Private Sub txtHolidays_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHolidays.TextChanged
        Call ShowFormButtons()
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        ' A date change alone re-checks the holidays text, since the date itself has no rule here.
        Call ShowFormButtons()
    End Sub
End Class
