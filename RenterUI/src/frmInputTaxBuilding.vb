''' <summary>
''' Lets the user pick a tax tied to the renter object's address, then a tax of that tax's type.
''' Load sets up the address lookup and locks it when a row already exists. Each address selection
''' rebuilds the second lookup, and saving stores the chosen address tax's ID.
''' </summary>
Public Class frmInputTaxBuilding

    Private Sub frmInputTaxBuilding_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSTax.Visible = False
        txtSTaxBuilding.SQLCommandText = "GetAddressTaxesList"
        ' The parameter string is the same prefix passed to GetObjectUIOtemp with the address ID
        ' appended.
        txtSTaxBuilding.SQLCommandParameters = "O1200400" & BCObjectUIO.Fields("RenterObjectAddressID").ToString
        txtSTaxBuilding.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1200400", True)
        ' An existing row keeps its address tax, so the lookup is locked and only shows the
        ' current text.
        If Row IsNot Nothing Then
            txtSTaxBuilding.Button.Enabled = False
            txtSTaxBuilding.textBox.Text = txtSTax.textBox.Text
        End If
        txtSTax.Button.Enabled = False
    End Sub

    Private Sub txtSTaxBuilding_AfterSelect(ByVal sender As Object, _
                                            ByVal e As _
                                             System.EventArgs) Handles txtSTaxBuilding.AfterSelect

        ' The second lookup depends on the selected row's tax type, so it is rebuilt on every
        ' selection.
        txtSTax.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1200200" & txtSTaxBuilding.SelectedRow("RenterTaxTypeID").ToString, True)
        txtSTax_AfterSelect(sender, e)
    End Sub

    Protected Overrides Sub UpdateRow()
        ' Only an empty ID is filled, so saving an existing row never replaces its address tax.
        If Row.IsNull("RenterAddressTaxID") Then
            Row("RenterAddressTaxID") = txtSTaxBuilding.SelectedRow("ID")
        End If
        MyBase.UpdateRow()

    End Sub

End Class
