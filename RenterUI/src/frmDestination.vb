' Edits one destination's Code and Name on the desktop, reading and writing the Fields row of the
' attached RenterDestinationUIO.
Imports BCSystem2007

Public Class frmDestination
    Inherits BCViews.BCBaseUC

    Private Sub frmDestination_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub
    Private Sub InitForm()
        ' boolChanging stops ValidateInput from running while the text boxes are filled from code.
        boolChanging = True
        txtCode.TextBox.Text = BCObjectUIO.Fields("Code").ToString
        txtName.TextBox.Text = BCObjectUIO.Fields("Name").ToString
        btnNew.Enabled = BCObjectUIO.BCSecurity.IsInsert("CRenterDestination")
        boolChanging = False
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The key is kept before Save because Save rewrites OIDR for a new record, and the desktop
        ' refresh needs the key it already knows.
        Dim tmpOIDR As String = BCObjectUIO.OIDR
        Dim dr As DataRow = BCObjectUIO.Fields
        dr("Name") = txtName.TextBox.Text
        dr("Code") = txtCode.TextBox.Text
        dr = Nothing
        Dim rez As DalriVan.BOResult = BCObjectUIO.Save()
        If rez.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(rez.ErrDescription)
            ShowButtons(True)
        Else
            BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(tmpOIDR)
            ShowButtons(False)
        End If
        rez = Nothing
    End Sub
    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        ' Saving needs a non-empty Name, plus insert rights for a new record or update rights for
        ' an existing one; Code may stay empty.
        If boolNew Then
            Me.ShowButtons((txtName.TextBox.TextLength > 0) AndAlso BCObjectUIO.BCSecurity.IsInsert("CRenterDestination"))
        Else
            Me.ShowButtons((txtName.TextBox.TextLength > 0) AndAlso BCObjectUIO.BCSecurity.IsUpdate("CRenterDestination"))
        End If
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged, txtCode.ValueChanged
        ValidateInput()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' New swaps in a blank record, keeping the typed Name, then refreshes the desktop entry
        ' under the old key.
        Dim tmpBCO As RenterDestinationUIO = CType(BCObjectUIO.GetBCObject(""), RenterDestinationUIO)
        Dim dr As DataRow = tmpBCO.Fields
        dr("Name") = txtName.TextBox.Text
        dr = Nothing
        Dim tmpOIDR As String = BCObjectUIO.OIDR
        BCObjectUIO = tmpBCO
        InitForm()
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(tmpOIDR)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel re-reads the record, dropping unsaved edits in Fields; on a read error the form
        ' keeps its text.
        Dim rez As DalriVan.BOResult = BCObjectUIO.Read(False)
        If rez.ErrCode <> 0 Then
            MessageBox.Show(rez.ErrDescription, BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            InitForm()
            ShowButtons(False)
        End If
        rez = Nothing
    End Sub

End Class
