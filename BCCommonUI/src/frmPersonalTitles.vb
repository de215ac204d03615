' Edits one personal title record held in BCObjectUIO.Row through a modal form, and manages the
' list of documents attached to that title. Load sets up the parent selector and calls InitForm,
' which binds the parent, name and code controls and fills the documents list while boolChanging
' suppresses validation. The list reloads through TitleDocumentsRefresh, registered as its refresh
' delegate, after every add, edit or delete. The document menu is usable only once the record has
' an ID.
Imports BCViews
Imports BCSystem2007
Imports BCBaseViews
Imports DalriVan

Public Class frmPersonalTitles

    Private Sub frmPersonalTitles_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        TxtParentSelect.BindingObjectOID = "O0001623"
        TxtParentSelect.BindingObjectIDDefault = 0
        InitForm()
    End Sub

    Private Sub InitForm()
        ' While set, ValidateInput returns early, so the bindings' value-change events cannot
        ' toggle the buttons during setup.
        boolChanging = True
        BindControl(TxtParentSelect, "ParentID", Nothing)
        BindControl(txtName.TextBox, "Name", Nothing)
        BindControl(txtCode.TextBox, "Code", Nothing)
        FillDocuments()
        boolChanging = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A null Code is written as an empty string, so the row is saved with a non-null Code.
        If BCObjectUIO.Row.IsNull("Code") Then BCObjectUIO.Row("Code") = String.Empty
        ' If Save fails the dialog stays open with the user's edits intact.
        If Not Save(BCObjectUIO.Fields("Name").ToString, Nothing) Then Exit Sub
        CloseModalDialog(True)
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles txtName.ValueChanged
        ValidateInput()
    End Sub

    Private Sub TxtParentSelect_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtParentSelect.AfterSelect
        ValidateInput()
    End Sub
    Private Sub TxtParentSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles TxtParentSelect.BCTreeViewNodeAdd
        ' Only group rows reach the parent tree: a row with GroupFlag 0 is cancelled, while
        ' GroupFlag 1 is added, and so is a node with no row.
        e.Cancel = ((Not e.Row Is Nothing) AndAlso (e.Row("GroupFlag") = 0))
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        ' The buttons follow only the name field's validity, so an invalid name keeps Save hidden.
        ShowButtons(txtName.TextBox.IsValid)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' CancelEdit ends any pending edit, then RejectChanges restores the row's original values
        ' before the controls are rebound.
        BCObjectUIO.Row.CancelEdit()
        BCObjectUIO.Row.RejectChanges()
        InitForm()
        ShowButtons(False)
    End Sub

    'Dokumentai
    Private Sub FillDocuments()
        ' Columns are added only on the first call, because InitForm runs again after Cancel and
        ' would otherwise duplicate them.
        If lvwDocuments.Columns.Count = 0 Then
            lvwDocuments.AddColumn("DocumentType", "Dokumento typas", HorizontalAlignment.Left, 150, False, "")
            lvwDocuments.AddColumn("Note", "Pastaba", HorizontalAlignment.Left, 250, False, "")
            lvwDocuments.AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 80, False, "yyyy.MM.dd")
            lvwDocuments.AddColumn("IsRequiredSignature", "Parašas privalomas", HorizontalAlignment.Center, 130, False, AddressOf ConverterSignature)
            lvwDocuments.AddColumn("DocumentName", "Failo pavadinimas", HorizontalAlignment.Left, 250, False, "")
            lvwDocuments.RefreshDelegate = New BCBaseViews.BCListView.ListViewRefreshDelegate(AddressOf TitleDocumentsRefresh)
        End If
        ' A record without an ID has not been saved, so there are no documents to load.
        If Not BCObjectUIO.Row.IsNull("ID") Then lvwDocuments.RefreshFromDelegate()
    End Sub

    Public Sub TitleDocumentsRefresh()
        Dim result As BOResult = BCObjectUIO.Properties("GetTitleDocuments", BCObjectUIO.Row("OIDR").ToString, "PersonalTitleDocuments")
        If result.ErrCode <> 0 Then
            BCMainUI.MessageError(result.ErrDescription)
            Exit Sub
        End If
        ' The empty filter keeps every row, sorted by type and then with required-signature
        ' documents first within each type.
        lvwDocuments.FillRows(result.Table.Select(String.Empty, "DocumentType,IsRequiredSignature desc"))
        result = Nothing
    End Sub

    Private Function ConverterSignature(ByVal Item As Object, ByVal Row As DataRow) As String
        ' Null shows blank, True shows "Taip" and False also shows blank, so only required
        ' signatures are marked.
        If Row.IsNull("IsRequiredSignature") Then Return String.Empty
        Dim boolIsRequiredSignature As Boolean = Item
        If boolIsRequiredSignature Then Return "Taip"
        Return String.Empty
    End Function

    Private Sub mnuDocuments_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDocuments.Opening
        ' Documents cannot be managed until the title has an ID.
        If BCObjectUIO.Row.IsNull("ID") Then
            e.Cancel = True
            Exit Sub
        End If
        ' Show, Edit and Delete act on the first selected item, so they need a selection, while
        ' Add is always available.
        mnuDocumentShow.Enabled = lvwDocuments.SelectedItems.Count > 0
        mnuDocumentEdit.Enabled = mnuDocumentShow.Enabled
        mnuDocumentDelete.Enabled = mnuDocumentShow.Enabled
    End Sub

    Private Sub mnuDocumentAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentAdd.Click
        EditDocument(Nothing)
    End Sub

    Private Sub mnuDocumentEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentEdit.Click
        EditDocument(lvwDocuments.SelectedItems(0).Tag)
    End Sub

    ''' <summary>
    ''' A Nothing row opens the dialog for a new document; the list is reloaded only when the dialog
    ''' returns OK.
    ''' </summary>
    Private Sub EditDocument(ByVal Row As DataRow)
        Dim frmEdit As frmPersonalTitleDocument
        frmEdit = New frmPersonalTitleDocument
        frmEdit.BCObjectUIO = BCObjectUIO
        frmEdit.Row = Row
        Dim dlgResult As System.Windows.Forms.DialogResult = frmEdit.ShowDialog()
        frmEdit.Dispose()
        If dlgResult <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        lvwDocuments.RefreshFromDelegate()
    End Sub

    Private Sub lvwDocuments_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDocuments.DoubleClick
        ' This guard is needed because the show handler reads SelectedItems(0) directly.
        If lvwDocuments.SelectedItems.Count = 0 Then Exit Sub
        mnuDocumentShow_Click(sender, e)
    End Sub

    Private Sub mnuDocumentDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentDelete.Click
        Dim result As BOResult

        ' The ID comes from the DataRow stored in the first selected item's Tag.
        result = BCObjectUIO.Methods("DeleteTitleDocument", _
                 String.Format("@ID={0}", CType(lvwDocuments.SelectedItems(0).Tag, DataRow)("ID")))
        If result.ErrCode <> 0 Then
            BCMainUI.MessageError(result.ErrDescription)
            Exit Sub
        End If
        result = Nothing
        lvwDocuments.RefreshFromDelegate()
    End Sub

    Private Sub mnuDocumentShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentShow.Click
        Dim objBOResult As BOResult
        objBOResult = BCObjectUIO.Properties("GetTitleDocument", String.Format("@ID={0}", CType(lvwDocuments.SelectedItems(0).Tag, DataRow)("ID")))
        If objBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
            Exit Sub
        End If
        ' A missing row or empty Content ends quietly, without an error message.
        If objBOResult.Row Is Nothing Then Exit Sub
        If objBOResult.Row.IsNull("Content") Then Exit Sub
        BCFunctions.ShowFileImage(objBOResult.Row("Content"), objBOResult.Row("DocumentName"))
        objBOResult = Nothing
    End Sub
End Class
