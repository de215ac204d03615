''' <summary>
''' Period not counted as service of a contract (PersonalContractNotWorkDays), written from its
''' caller frmPersonalContract.EditNotExperiencePeriod: a new row is linked to the contract by its
''' GUID, a clicked row is edited in place; the contract is saved by its own dialog.
''' </summary>
Public Class frmPersonalNotExperiencePeriod
    Public PersonalContractUIO As PersonalContractUIO
    Public ClickedRow As DataRow = Nothing

    Private Sub frmPersonalNotExperiencePeriod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        If ClickedRow IsNot Nothing Then
            With ClickedRow
                dtpDateFrom.Value = CDate(.Item("DateFrom"))
                txtDays.Text = .Item("NotWorkDays").ToString
                txtComment.Text = .Item("Comment").ToString
            End With
        End If
        boolChanging = False
        ShowFormButtons()
    End Sub

    Private Sub ShowFormButtons()
        btnSave.Enabled = Not boolChanging AndAlso txtDays.Text.Length > 0 AndAlso Val(txtDays.Text) > 0
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ClickedRow Is Nothing Then
            ClickedRow = PersonalContractUIO.Ds.Tables("PersonalContractNotWorkDays").Rows.Add()
            ClickedRow.Item("GUID") = System.Guid.NewGuid
            ClickedRow.Item("PersonalContractGUID") = PersonalContractUIO.Fields("GUID")
        End If
        With ClickedRow
            .Item("DateFrom") = dtpDateFrom.Value.Date
            .Item("NotWorkDays") = CInt(txtDays.Text)
            .Item("Comment") = txtComment.Text
        End With
        boolOK = True
        Me.Close()
    End Sub

    Private Sub txtDays_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDays.TextChanged, dtpDateFrom.ValueChanged, txtComment.TextChanged
        ShowFormButtons()
    End Sub
End Class
