''' <summary>
''' Dialog that sets the same extra-holiday day count and comment on every work year number in an
''' inclusive range. It writes into the PersonalContractExtraHolidays table of the
''' PersonalContractUIO dataset supplied by the caller. A caller may set ClickedRow to prefill the
''' range with that row's single year. Text changes rerun ShowFormButtons to gate the save button,
''' and saving calls UpdateObject, sets boolOK and closes the form.
''' </summary>
Public Class frmPersonalExtraHolidays
    Public PersonalContractUIO As PersonalContractUIO
    Public ClickedRow As DataRow = Nothing

    Private Sub frmPersonalExtraHolidays_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Raising boolChanging while the fields are filled makes the TextChanged handlers disable
        ' the save button instead of validating.
        boolChanging = True
        Call InitForm()
        boolChanging = False
    End Sub

    Private Sub InitForm()
        If ClickedRow IsNot Nothing Then
            With ClickedRow
                txtNumberFrom.Text = .Item("WorkYearNumber").ToString
                ' From and To both get the clicked year, so an unchanged save rewrites only that
                ' one year.
                txtNumberTo.Text = .Item("WorkYearNumber").ToString
                txtDays.Text = .Item("ExtraHolidays").ToString
                txtComment.Text = .Item("Comment").ToString
            End With
        End If
    End Sub

    Private Sub ShowFormButtons()
        If boolChanging Then
            btnSave.Enabled = False
        Else
            ' An empty field leaves the save button in whatever state it last had.
            If txtNumberFrom.Text.Length = 0 Then Exit Sub
            If txtNumberTo.Text.Length = 0 Then Exit Sub
            If txtDays.Text.Length = 0 Then Exit Sub

            btnSave.Enabled = If( _
                               CInt(txtNumberFrom.Text) > 0 AndAlso CInt(txtNumberTo.Text) > 0 AndAlso CInt(txtDays.Text) > 0 AndAlso _
                               CInt(txtNumberFrom.Text) <= CInt(txtNumberTo.Text), True, False)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtDays.Text.Length = 0 Then Exit Sub
        If txtNumberFrom.Text.Length = 0 Then Exit Sub
        If txtNumberTo.Text.Length = 0 Then Exit Sub

        UpdateObject()
        boolOK = True
        Me.Close()
    End Sub

    Private Sub UpdateObject()
        Dim intNum As Integer
        Dim aryRows() As DataRow
        Dim rowNew As DataRow

        ' The loop is inclusive: From 3 and To 5 visits years 3, 4 and 5.
        For intNum = CInt(txtNumberFrom.Text) To CInt(txtNumberTo.Text)
            ' Only current rows are searched, so a deleted row for a year is ignored and a fresh
            ' row is added instead.
            aryRows = PersonalContractUIO.Ds.Tables("PersonalContractExtraHolidays").Select("WorkYearNumber = " & intNum.ToString, Nothing, DataViewRowState.CurrentRows)
            If aryRows.Length = 0 Then
                rowNew = PersonalContractUIO.Ds.Tables("PersonalContractExtraHolidays").Rows.Add()
                With rowNew
                    .Item("GUID") = System.Guid.NewGuid
                    .Item("PersonalContractGUID") = PersonalContractUIO.Fields("GUID")
                    .Item("WorkYearNumber") = intNum
                    .Item("ExtraHolidays") = CInt(txtDays.Text)
                    .Item("Comment") = txtComment.Text
                End With
            Else
                ' When several current rows share the year, only the first one returned is
                ' updated.
                With aryRows(0)
                    .Item("WorkYearNumber") = intNum
                    .Item("ExtraHolidays") = CInt(txtDays.Text)
                    .Item("Comment") = txtComment.Text
                End With
            End If
        Next
    End Sub

    Private Sub txtNumberFrom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumberFrom.TextChanged, txtNumberTo.TextChanged, txtComment.TextChanged, txtDays.TextChanged
        Call ShowFormButtons()
    End Sub
End Class
