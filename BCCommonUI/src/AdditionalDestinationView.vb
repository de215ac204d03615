' A form that edits a record's Name, Code and parent group through bound controls, and lists the
' templates attached to that record. InitForm binds the fields and reloads the templates, and runs
' again after Cancel or when a new object replaces the current one. The boolChanging flag stops
' validation while binding is under way, and after that InputValidation shows the buttons only
' when the name is valid. Templates are edited in a modal dialog that shares the same object, and
' the list is reloaded after each accepted edit or delete.
Imports BCBaseViews
Imports BCViews
Imports BCSystem2007

Public Class AdditionalDestinationView

    Private Sub AdditionalDestinationView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub
    Private Sub InitForm()
        boolChanging = True
        ' A row whose ID is null is treated as not yet saved.
        Me.boolNew = BCObjectUIO.Row.IsNull("ID")
        ' BeginEdit gives btnCancel a point that CancelEdit can roll back to.
        BCObjectUIO.Row.BeginEdit()
        With BCObjectUIO.Row
            Me.txtGroup.BindingObjectOID = "O0001615"
            Me.txtGroup.BindingObjectIDDefault = 0
            BindControl(.Table, txtGroup, "ParentID", AddressOf InputValidation, "", "")
            BindControl(.Table, CType(txtName.TextBox, Control), "Name", AddressOf InputValidation, "", "")
            BindControl(.Table, CType(txtCode.TextBox, Control), "Code", AddressOf InputValidation, "", "")
            Me.boolChanging = False
            FillTemplates()
            ShowButtons(False)
        End With
    End Sub
    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Exit Sub
        ShowButtons(txtName.IsValid)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.Save(DirectCast(txtName.TextBox, TextBox).Text, Nothing)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' After CancelEdit restores the row, InitForm rebinds the controls and starts a new edit.
        BCObjectUIO.Row.CancelEdit()
        InitForm()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim objBCnewO As BCSystem2007.BCObjectUIO = BCObjectUIO.GetBCObject("O0001615")
        If objBCnewO Is Nothing Then Exit Sub
        ' The new object is placed under the same parent, and its GroupFlag of 0 marks the kind of
        ' row that the group picker excludes.
        objBCnewO.Row("ParentID") = BCObjectUIO.Row.Item("ParentID")
        objBCnewO.Row("GroupFlag") = 0
        Me.boolNew = True
        ' The old OIDR is saved before BCObjectUIO is replaced, so the desktop can swap that entry
        ' for the new one.
        Dim oidr As String = Me.BCObjectUIO.OIDR
        Me.BCObjectUIO = objBCnewO
        InitForm()
        ToolTipText = String.Empty
        Me.RaiseEventRefreshObjectOnDesktop(oidr, objBCnewO.OIDR)
    End Sub
    Private Sub txtGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtGroup.BCTreeViewNodeAdd
        ' Nodes with GroupFlag 0 are cancelled, so the group picker offers only rows with a
        ' nonzero flag.
        e.Cancel = (e.Row("GroupFlag") = 0)
    End Sub

#Region "Templates"
    Private Sub FillTemplates()
        ' Columns are added only on the first call, and later calls just refresh the rows.
        If lvwTemplates.Columns.Count = 0 Then
            lvwTemplates.AddColumn("TemplateTypeName", "Šablono tipas", HorizontalAlignment.Left, 200, False, "")
            lvwTemplates.AddColumn("BRTemplateName", "Šablonas", HorizontalAlignment.Left, 200, True, AddressOf TamplateNameCoverter)
            lvwTemplates.AddColumn("DocumentGroupName", "Dokumento grupė", HorizontalAlignment.Left, 200, True, "")
        End If
        RefreshTemplates()
    End Sub
    Private Function TamplateNameCoverter(ByVal Item As Object, ByVal Row As DataRow) As String
        ' The suffix is added only when ID is null and ID2 is not. For example, ID null and ID2 =
        ' 5 gives the name plus the suffix.
        If Not Row.IsNull("ID") OrElse Row.IsNull("ID2") Then Return Row("BRTemplateName").ToString
        Return Row("BRTemplateName").ToString & "  (šablonas paveldėtas)"
    End Function

    Private Sub RefreshTemplates()
        Dim objresult As DalriVan.BOResult = BCObjectUIO.Properties("GetBRTemplates", BCObjectUIO.OIDR)
        ' On a nonzero ErrCode the error is shown and the list is left unchanged.
        If objresult.ErrCode <> 0 Then
            BCMainUI.MessageError(objresult.ErrDescription)
        Else
            lvwTemplates.FillRows(objresult.Table)
        End If
        objresult = Nothing
    End Sub
    Private Sub mnuMain_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuMain.Opening
        ' Both items need a selection because their handlers read SelectedItems(0).
        mnuEdit.Enabled = lvwTemplates.SelectedItems.Count > 0
        mnuDelete.Enabled = mnuEdit.Enabled
    End Sub

    Private Sub mnuAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddNew.Click
        EditTemplate(Nothing)
    End Sub
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Tag holds the template's DataRow, and ShowButtons(True) allows the pending deletion to
        ' be saved.
        CType(lvwTemplates.SelectedItems(0).Tag, DataRow).Delete()
        RefreshTemplates()
        ShowButtons(True)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        EditTemplate(CType(lvwTemplates.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub lvwTemplates_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTemplates.DoubleClick
        If lvwTemplates.SelectedItems.Count = 0 Then Exit Sub
        EditTemplate(CType(lvwTemplates.SelectedItems(0).Tag, DataRow))
    End Sub

    ''' <summary>
    ''' A row of Nothing opens the dialog for a new template.
    ''' </summary>
    Private Sub EditTemplate(ByVal row As DataRow)
        Dim frmTamplate As New AdditionalDestinationTamplateView
        frmTamplate.BCObjectUIO = Me.BCObjectUIO
        frmTamplate.TemplatesRow = row
        ' Cancel closes the dialog without a reload, and any other result reloads the list.
        If frmTamplate.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            frmTamplate.Dispose()
            Exit Sub
        End If
        frmTamplate.Dispose()
        RefreshTemplates()
        frmTamplate = Nothing
    End Sub
#End Region

End Class
