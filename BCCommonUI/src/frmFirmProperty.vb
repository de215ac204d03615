''' <summary>
''' Edit dialog for the grid's bound object. Load classifies the OIDR into two flags, each later
''' grid change uses them to decide whether Save is enabled, and Save closes the form only on a zero
''' error code.
''' </summary>
Public Class frmFirmProperty

    Private boolNew As Boolean
    Private boolFirmAddress As Boolean = False
    Private boolValidate As Boolean = False

    Private Sub frmFirmProperty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BCGrid.Refresh()
        boolNew = BCGrid.BCObjectUIO.OIDR.Length < 9
        boolFirmAddress = BCGrid.BCObjectUIO.OIDR.StartsWith("O0002000")
    End Sub

    Private Sub BCGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BCGrid.Changed
        If boolFirmAddress Then
            Dim ga As BCViews.BCGridEventArgs = CType(e, BCViews.BCGridEventArgs)
            ValidateInput(ga)
        Else
            btnSave.Enabled = True
        End If
    End Sub

    Private Sub ValidateInput(ByVal e As BCViews.BCGridEventArgs)
        If e.FieldName = "FirmAddressTypeID" Then
            boolValidate = Not e.Row.IsNull("ID")
        End If
        ' A new address gets Save only after a FirmAddressTypeID edit leaves ID non-null, and that
        ' result sticks through later edits of other fields. Records with OIDR of nine or more
        ' characters are enabled at once.
        btnSave.Enabled = boolValidate OrElse Not boolNew
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim r As DalriVan.BOResult = BCGrid.BCObjectUIO.Save(Nothing)
        If r.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(r.ErrDescription)
        Else
            Me.boolOK = True
            Me.Close()
        End If
    End Sub
End Class
