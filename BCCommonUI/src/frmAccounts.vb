' Edits accounts through a bound grid that is refreshed on load. Save becomes enabled only when a
' bank and a non-empty account number are present, and a successful save closes the form.
Imports DalriVan
Imports BCSystem2007
Imports BCViews

Public Class frmAccounts

    Private Sub frmAccounts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BCGrid.Refresh()
	End Sub 

	Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
		Dim sqlBOR As BOResult = _
		BCGrid.BCObjectUIO.Save(Nothing)
		' A failed save keeps the form open with the edits intact.
		If sqlBOR.ErrCode <> 0 Then
			MessageBox.Show(sqlBOR.ErrDescription, BCGrid.BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		boolOK = True
		Me.Close()
	End Sub

	Private Sub BCGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BCGrid.Changed
        btnSave.Enabled = Not BCGrid.BCObjectUIO.Fields.IsNull("BankID") AndAlso _
                    BCGrid.BCObjectUIO.Fields.Item("AccountNumber").ToString.Length > 0
    End Sub
End Class
