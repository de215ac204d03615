''' <summary>
''' Edits one task type record held in BCObjectUIO.Row, binding its name, code and project fields
''' and listing its states from the CRMContactStatusTypes table. InitForm opens an edit on the row
''' and binds the controls. After that, each bound change runs InputValidation, which shows the
''' buttons only when a name is entered and the project is valid. Save stores the record and closes
''' the dialog. Cancel rolls back both the row and the state table and rebinds. New swaps in a fresh
''' object and rebinds. State edits and deletes refresh the list and rerun validation.
''' </summary>
Public Class ContactTaskTypeView

    Private Sub ContactTaskTypeView_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        ' While set, InputValidation ignores the conversions that binding raises, so the buttons
        ' stay hidden until the user edits.
        boolChanging = True

        ' A row without an ID counts as new, and mnuStates_Opening then disables adding states.
        boolNew = BCObjectUIO.Row.IsNull("ID")

        BCObjectUIO.Row.BeginEdit()
        With BCObjectUIO.Row
            BindControl(.Table, txtName.TextBox, "Name", AddressOf InputValidation, "", "")
            BindControl(.Table, txtCode.TextBox, "Code", AddressOf InputValidation, "", "")
            txtSProject.BindingObjectOID = "O3000204"
            BindControl(.Table, txtSProject, "ProjectID", AddressOf InputValidation, "", "")
            FillStates()
        End With

        boolChanging = False

        ShowButtons(False)
    End Sub

    Private Sub FillStates()
        ' FillStates runs again after every state change, so columns are added only on the first
        ' fill.
        If lvwStates.Columns.Count = 0 Then
            lvwStates.AddColumn("Name", My.Resources.con_ContactTaskTypeView_lvw_Name, HorizontalAlignment.Left, 100)
            lvwStates.AddColumn("Code", My.Resources.con_ContactTaskTypeView_lvw_SortNumber, HorizontalAlignment.Center, 80)
            lvwStates.AddColumn("StandardName", My.Resources.con_ContactTaskTypeView_lvw_stdState, HorizontalAlignment.Left, 100)
        End If

        lvwStates.FillRows(BCObjectUIO.Ds.Tables("CRMContactStatusTypes"))
    End Sub

    Private Sub InputValidation(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Exit Sub

        ShowButtons(txtName.TextBox.TextLength > 0 AndAlso txtSProject.IsValid)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save(txtName.TextBox.Text, Nothing)

        CloseModalDialog(True)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        BCObjectUIO.Row.CancelEdit()
        ' State edits live in the shared table, so they must be rejected along with the row;
        ' InitForm then starts a fresh edit.
        BCObjectUIO.Ds.Tables("CRMContactStatusTypes").RejectChanges()

        InitForm()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim UIO As BCSystem2007.BCObjectUIO = BCObjectUIO.GetBCObject("O3000300")
        If UIO Is Nothing Then
            Return
        End If

        ' The new record takes the current project.
        UIO.Row.Item("ProjectID") = BCObjectUIO.Row.Item("ProjectID")
        UIO.Row.Item("GroupFlag") = 0

        boolNew = True

        ' The old OIDR is kept so the desktop can replace the old entry with the new object.
        Dim strOldOIDR As String = BCObjectUIO.OIDR
        Me.BCObjectUIO = UIO

        InitForm()

        Me.ToolTipText = String.Empty

        RaiseEventRefreshObjectOnDesktop(strOldOIDR, UIO.OIDR)
    End Sub

    Private Sub mnuStates_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuStates.Opening
        mnuStateAdd.Enabled = Not boolNew
        mnuStateEdit.Enabled = lvwStates.SelectedItems.Count > 0
        mnuStateDelete.Enabled = mnuStateEdit.Enabled
    End Sub

    Private Sub mnuStateAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStateAdd.Click
        EditState(Nothing)
    End Sub

    Private Sub mnuStateEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStateEdit.Click
        EditState(CType(lvwStates.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub lvwStates_ItemDoubleClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwStates.ItemDoubleClick
        EditState(e.Row)
    End Sub

    Private Sub mnuStateDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStateDelete.Click
        CType(lvwStates.SelectedItems(0).Tag, DataRow).Delete()

        FillStates()
        InputValidation(Nothing, Nothing)
    End Sub

    Private Sub EditState(ByVal Row As DataRow)
        Dim frm As New ContactTaskTypeStateAddView

        frm.Row = Row
        frm.ParentRow = BCObjectUIO.Row
        frm.BCObjectUIO = BCObjectUIO
        frm.TableSource = BCObjectUIO.Ds.Tables("CRMContactStatusTypes")

        ' A cancelled state dialog leaves the list and buttons unchanged.
        If frm.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        FillStates()
        InputValidation(Nothing, Nothing)
    End Sub
End Class
