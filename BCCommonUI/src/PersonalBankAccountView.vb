' Edits a personal bank account in a grid dialog, in the same way as the address view. Load
' decides whether the record is new, grid changes gate Save, and a successful save sets boolOK and
' closes the form.
Imports BCSystem2007
Imports BCViews
Imports DalriVan
Imports System.ComponentModel
Public Class PersonalBankAccountView
    Private boolNew As Boolean
    Private boolValidate As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub frmUserAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        BCGrid.Refresh()
        ' An OIDR shorter than nine characters counts as new, so Save stays disabled until a bank
        ' is chosen.
        boolNew = BCGrid.BCObjectUIO.OIDR.Length < 9
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With BCGrid
            Dim boResult As BOResult = .BCObjectUIO.Save(Nothing)
            ' A failed save leaves the form open so the user can correct the input.
            If boResult.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(boResult.ErrDescription)
                Return
            End If
        End With
        boolOK = True
        Me.Close()
    End Sub

    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BCGrid.Changed
        Dim argsE As BCGridEventArgs = e
        ValidateInput(argsE)
    End Sub

    Private Sub ValidateInput(ByVal e As BCGridEventArgs)
        If e.FieldName = "BankID" Then
            ' Only a BankID edit changes the flag: true when the edited row's ID is not null.
            boolValidate = Not e.Row.IsNull("ID")
        End If
        Me.btnSave.Enabled = If(boolValidate OrElse Not boolNew, True, False)
    End Sub
End Class
