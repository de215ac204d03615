' Lets the user pick a new account for the account whose object ID is in the row's OIDR column,
' and stores the chosen account's ID in that account's NewID field. Load fills the read-only boxes
' and primes the selector. A selection writes NewID and enables saving. Save then stores the
' account object.
Imports BCSystem2007
Imports BCBaseViews
Imports BCViews

Public Class frmConvert
    Inherits BCBaseViews.BCDialog
    Public BCObjectUIO As BCObjectUIO           'objektas AccountChartUIO
    Public Row As DataRow

    Private AccountUIO As BCObjectUIO           'dabartinė buhalterinė sąskaita

    Private Sub frmConvert_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AccountUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp( _
            CType(Row("OIDR"), String), False)

        With AccountUIO.Fields
            txtNr.Text = .Item("Account").ToString
            txtType.Text = .Item("Type").ToString
            txtName.Text = .Item("Name").ToString
        End With

        ' With no NewID yet, the selector starts from the chart object; otherwise it opens on the
        ' current target, loaded by NewID with a fixed prefix.
        If Row.IsNull("NewID") Then
            txtSNewName.BCObjectUIO = BCObjectUIO
        Else
            txtSNewName.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp( _
            "O0200401" + Row("NewID").ToString, False)
        End If


    End Sub

    Private Sub txtSNewName_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSNewName.AfterSelect
        btnSave.Enabled = True
        ' This only changes the account object in memory; nothing is stored until Save.
        AccountUIO.Fields("NewID") = _
        txtSNewName.BCObjectUIO.Fields("ID")
        With txtSNewName.BCObjectUIO.Fields
            txtNewNr.Text = .Item("Account").ToString
        End With
    End Sub

    Private Sub txtSNewName_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSNewName.BCTreeViewNodeClick
        ' Only nodes whose OType is ITEM, in any letter case, can be picked.
        e.Cancel = e.Row("OType").ToUpper <> "ITEM"
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim result As DalriVan.BOResult

        result = AccountUIO.Save(Nothing)
        ' ErrCode 0 means success, so boolOK is set before closing; on error the message is shown
        ' and the dialog stays open.
        If result.ErrCode = 0 Then
            boolOK = True
            Me.Close()
        Else
            BCMainUI.MessageError(result.ErrDescription)
        End If
    End Sub
End Class
