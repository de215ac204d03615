' Edits a user account in a grid and closes with boolOK set only when Save returns ErrCode 0. A
' record whose OIDR is shorter than nine characters counts as new.
Imports BCSystem2007
Imports DalriVan

Public Class frmUserAccount
    Inherits BCBaseViews.BCDialog

    Private boolNew As Boolean
    Private boolValidate As Boolean = False
    Private Sub frmUserAccount_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        BCGrid.Refresh()
        boolNew = (BCGrid.BCObjectUIO.OIDR.Length < 9)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim boResult As DalriVan.BOResult
        'save data
        boResult = BCGrid.BCObjectUIO.Save(Nothing)
        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(boResult.ErrDescription)
        Else
            boolOK = True
            Me.Close()
        End If
    End Sub

    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BCGrid.Changed
        Dim be As BCViews.BCGridEventArgs = CType(e, BCViews.BCGridEventArgs)
        ValidateInput(be)
    End Sub

    Private Sub ValidateInput(ByVal e As BCViews.BCGridEventArgs)
        If e.FieldName = "BankID" Then
            boolValidate = Not e.Row.IsNull("ID")
        End If
        ' Existing records can always be saved. New ones need a BankID change that left a non-null
        ' ID in the row.
        btnSave.Enabled = boolValidate Or (Not boolNew)
    End Sub
End Class
