' Edits a personal address in a grid dialog. On load the form records whether the address is new,
' each grid change decides whether Save is enabled, and Save writes through the grid's object and
' closes the form only when that succeeds.
Imports BCSystem2007
Imports DalriVan
Public Class PersonalAddressView
    Private boolNew As Boolean
    Private boolValidate As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub frmUserAddress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        BcGrid.Refresh()
        ' An OIDR shorter than nine characters marks a new record, and ValidateInput then keeps
        ' Save enabled for any existing record.
        boolNew = BcGrid.BCObjectUIO.OIDR.Length < 9
    End Sub

    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        Dim argsE As BCViews.BCGridEventArgs = e
        ValidateInput(argsE)
    End Sub

    Private Sub ValidateInput(ByVal e As BCViews.BCGridEventArgs)
        If e.FieldName = "AddressTypeID" Then
            ' Only an AddressTypeID edit updates the flag, to true when the changed row has a
            ' non-null ID; other edits keep the last value.
            boolValidate = Not e.Row.IsNull("ID")
        End If
        Me.btnSave.Enabled = If(boolValidate OrElse Not boolNew, True, False)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With BcGrid
            Dim boResult As BOResult = .BCObjectUIO.Save(Nothing)
            ' On a nonzero ErrCode the message is shown and the form stays open with boolOK unset.
            If boResult.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(boResult.ErrDescription)
                Return
            End If
        End With
        boolOK = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
