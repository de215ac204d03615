' Shows an address in a grid, enables Save only once the address type row has an ID or the record
' already existed, and closes after a successful save.
Imports BCBaseViews
Imports BCViews
Imports BCSystem2007
Public Class frmUserAddress
    Inherits BCDialog

    Private boolNew As Boolean
    Private boolValidate As Boolean = False

    Private Sub frmUserAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BcGrid.Refresh()
        ' The record counts as new when OIDR is shorter than nine characters, so an
        ' eight-character value means new.
        boolNew = BcGrid.BCObjectUIO.OIDR.Length < 9
    End Sub

    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        Dim eg As BCGridEventArgs = CType(e, BCGridEventArgs)
        ValidateInput(eg)
    End Sub

    Private Sub ValidateInput(ByVal e As BCGridEventArgs)

        If e.FieldName = "AddressTypeID" Then
            boolValidate = Not e.Row.IsNull("ID")
        End If
        ' Existing records keep Save enabled on any change, while new ones need the latest
        ' AddressTypeID edit to leave a non-null ID.
        btnSave.Enabled = boolValidate Or boolNew = False

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim ioBOResult As DalriVan.BOResult = Me.BcGrid.BCObjectUIO.Save(Nothing)
        If ioBOResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(ioBOResult.ErrDescription)
        Else
            ' A failed save skips this, leaving the dialog open with the error shown.
            boolOK = True
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
