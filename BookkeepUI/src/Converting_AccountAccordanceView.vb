' Lets the user map an existing account to a replacement account. On load, it reads the account
' named by the caller's Row (OIDR) and shows its number, type and name; picking an entry in
' txtSNewName writes that entry's ID into the account's NewID. Saving persists the account, copies
' the new number, name and ID back into Row, and closes with OK. Callers must set BCObjectUIO and
' Row before the form loads.
Imports System.Windows.Forms
Imports System
Imports BCBaseViews
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Imports System.Data

Public Class Converting_AccountAccordanceView

    Public BCObjectUIO As BCObjectUIO

    Public Row As DataRow

    Private AccountUIO As BCObjectUIO

    Private Sub frmConvert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' AccountUIO, loaded here, is the object that the selection and save handlers later
        ' modify.
        AccountUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(CStr(Row("OIDR")), False)

        With AccountUIO.Fields
            txtNr.Text = .Item("Account").ToString
            txtType.Text = .Item("Type").ToString
            txtName.Text = .Item("Name").ToString
        End With

        ' With no mapping yet, the selector is bound to the caller's object and the new-number box
        ' stays empty.
        If Row.IsNull("NewID") Then
            txtSNewName.BCObjectUIO = BCObjectUIO
            Exit Sub
        End If

        txtNewNr.Text = Row("AccountN").ToString

        ' An existing mapping binds the selector to the object whose key is a fixed prefix
        ' followed by NewID.
        Dim vBObjectUIO As BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0200401" & Row("NewID").ToString, False)
        txtSNewName.BCObjectUIO = vBObjectUIO

    End Sub

    Private Sub txtSNewName_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSNewName.AfterSelect

        ' Any selection change enables saving, including clearing the selection.
        btnSave.Enabled = True

        If txtSNewName.SelectedRow Is Nothing Then
            AccountUIO.Row("NewID") = DBNull.Value

            txtNewNr.Text = String.Empty
        Else
            AccountUIO.Row("NewID") = txtSNewName.BCObjectUIO.Row("ID")

            txtNewNr.Text = txtSNewName.BCObjectUIO.Row("Account").ToString
        End If
    End Sub

    Private Sub txtSNewName_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSNewName.BCTreeViewNodeClick
        ' Only nodes whose OType is ITEM, in any letter case, can be chosen; all other nodes are
        ' cancelled.
        e.Cancel = e.Row("OType").ToUpper <> "ITEM"
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Row is changed only after a successful save, so a failed save leaves the caller's row
        ' untouched and the dialog open.
        Dim vBORes As BOResult = AccountUIO.Save(Nothing)

        If vBORes.ErrCode <> 0 Then
            BCMainUI.MessageError(vBORes.ErrDescription)
            Exit Sub
        End If

        If txtSNewName.SelectedRow Is Nothing Then
            Row("AccountN") = String.Empty
            Row("NameN") = String.Empty
            Row("NewID") = DBNull.Value
        Else
            Row("AccountN") = txtSNewName.BCObjectUIO.Row("Account").ToString
            Row("NameN") = txtSNewName.BCObjectUIO.Row("Name").ToString
            Row("NewID") = txtSNewName.BCObjectUIO.Row("ID")
        End If

        Me.DialogResult = DialogResult.OK

        Me.Close()

    End Sub
End Class
