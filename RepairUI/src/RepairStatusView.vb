' Edits one repair-status record held in BCObjectUIO.Row and shows the price list that belongs to
' it. Load calls InitForm, which starts an edit on the row, binds the fields and fetches the price
' list through RefreshActual. Save commits the edit, and Cancel reverts it and runs InitForm
' again. Price entries are added or edited in a RepairStatusPriceView dialog or deleted through
' another object, and each change ends with RefreshActual reloading the list.
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Imports BCBaseViews
Imports System.ComponentModel
Public Class RepairStatusView

    ''' <summary>
    ''' Holds the table from the last successful RefreshActual, and EditPrice passes it to the
    ''' dialog as TableSource.
    ''' </summary>
    Private tblPriceList As DataTable

    Private Sub View_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.InitForm()
    End Sub

    Private Sub InitForm()
        ' While boolChanging is set, InputValidation returns early, so the values loaded during
        ' binding cannot change the button state.
        boolChanging = True
        ' A row with no ID counts as new. This also decides whether the setting can be picked and
        ' whether the context menu opens.
        boolNew = Me.BCObjectUIO.Row.IsNull("ID")
        Me.BCObjectUIO.Row.BeginEdit()
        Dim tbl As DataTable = Me.BCObjectUIO.Row.Table
        BindControl(tbl, txtName.TextBox, "Name", AddressOf Me.InputValidation, "", "")
        BindControl(tbl, txtSort.TextBox, "SortField", AddressOf Me.InputValidation, "", "")
        ' SettingID is stored as the combo's position, and btnSave writes SelectedIndex back. The
        ' combo's item order must therefore match the stored numbers: SettingID 2 selects the
        ' third item.
        cmbSettings.SelectedIndex = Me.BCObjectUIO.Row.Item("SettingID")
        cmbSettings.Enabled = boolNew
        txtSService.BindingObjectOID = "O0000200"
        BindControl(tbl, txtSService, "GoodID", AddressOf Me.InputValidation, "", "")
        lblGoodCurrencyCode.Text = Me.BCObjectUIO.Row.Item("GoodCurrencyCode").ToString
        lvwPriceList_Fill()
        boolChanging = False
        ShowButtons(False)
    End Sub

    Private Sub lvwPriceList_Fill()
        ' Columns are added only the first time, so later InitForm calls after Cancel or New do
        ' not add them again.
        If Me.lvwPriceList.Columns.Count = 0 Then
            lvwPriceList.AddColumn("Action", "Atliktas darbas", HorizontalAlignment.Left, 400, True, "")
            lvwPriceList.AddColumn("Price", "Kaina", HorizontalAlignment.Right, 100, False, "#0.00#")
        End If
        RefreshActual()
    End Sub
    Private Sub RefreshActual()
        SetCursorWait()
        ' On error the message is shown, the cursor is restored, and tblPriceList and the list are
        ' left as they were.
        Dim boRez As BOResult = Me.BCObjectUIO.Properties("GetPriceList", Me.BCObjectUIO.OIDR, "RepairPriceList")
        If boRez.ErrCode <> 0 Then
            BCMainUI.MessageError(boRez.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        SetCursorDefault()
        tblPriceList = boRez.Table
        ' The empty filter keeps every row, sorted by Action. The handlers below read each item's
        ' Tag as its DataRow.
        lvwPriceList.FillRows(tblPriceList.Select("", "Action"))
        boRez = Nothing
    End Sub
    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Exit Sub
        ' The buttons are shown only while both the name and the service fields are valid.
        ShowButtons(txtName.IsValid AndAlso txtSService.IsValid)
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' EndEdit commits the bound values first. SettingID is not bound, so it is copied from the
        ' combo before Save.
        Me.BCObjectUIO.Row.EndEdit()
        Me.BCObjectUIO.Row.Item("SettingID") = cmbSettings.SelectedIndex
        Me.Save(txtName.TextBox.Text, Nothing)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' CancelEdit restores the values from the BeginEdit in InitForm, and InitForm then starts
        ' a new edit.
        Me.BCObjectUIO.Row.CancelEdit()
        InitForm()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' If no object is returned, the form stays as it is. The old OIDR is kept so its desktop
        ' entry can be refreshed after the switch.
        Dim objectUIO As BCObjectUIO = Me.BCObjectUIO.GetBCObject("O3020201")
        If objectUIO Is Nothing Then Exit Sub
        boolNew = True
        Dim oidr As String = Me.BCObjectUIO.OIDR
        Me.BCObjectUIO = objectUIO
        InitForm()
        ToolTipText = String.Empty
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(oidr)
    End Sub
    Private Sub mnuMain_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuMain.Opening
        ' A new record opens no menu. Edit and Delete are enabled only while an item is selected.
        If boolNew Then
            e.Cancel = True : Exit Sub
        End If
        mnuEdit.Enabled = lvwPriceList.SelectedItems.Count > 0
        mnuDelete.Enabled = mnuEdit.Enabled
    End Sub

    Private Sub mnuAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        EditPrice(Nothing)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' The question names the Action of the first selected row, and answering No stops the
        ' deletion.
        If BCMainUI.MessageQuestionYesNo(String.Format(My.Resources.Resources.con_Q_Delete, vbCrLf, CType(Me.lvwPriceList.SelectedItems(0).Tag, DataRow).Item("Action").ToString)) = Windows.Forms.DialogResult.No Then Exit Sub
        Dim objectUIO As BCObjectUIO = Me.BCMainUI.GetObjectUI("O3020100")
        If objectUIO Is Nothing Then Exit Sub
        Dim boRez As BOResult
        SetCursorWait()
        ' The entry is deleted by its ID. The list is reloaded only on success.
        boRez = objectUIO.Properties("DeleteFromPriceList", CType(Me.lvwPriceList.SelectedItems(0).Tag, DataRow).Item("ID").ToString)
        If boRez.ErrCode <> 0 Then
            BCMainUI.MessageError(boRez.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        SetCursorDefault()
        RefreshActual()
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        EditPrice(CType(Me.lvwPriceList.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub lvwPriceList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPriceList.DoubleClick
        If Me.lvwPriceList.SelectedItems.Count = 0 Then Exit Sub
        EditPrice(CType(Me.lvwPriceList.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub EditPrice(ByVal row As DataRow)
        ' A Nothing row means a new entry, and ParentRow ties the entry to this status. The list
        ' is reloaded for any result other than Cancel.
        Dim repairStatusPriceView As New RepairStatusPriceView
        repairStatusPriceView.Row = row
        repairStatusPriceView.ParentRow = Me.BCObjectUIO.Row
        repairStatusPriceView.TableSource = Me.tblPriceList
        If repairStatusPriceView.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            repairStatusPriceView.Dispose()
            Exit Sub
        End If
        repairStatusPriceView.Dispose()
        RefreshActual()
        repairStatusPriceView = Nothing
    End Sub

    Private Sub txtSService_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSService.AfterSelect
        ' The currency of the chosen good is looked up by its CurrencyID. The label changes only
        ' when an object is found and its OIDR has at least 9 characters.
        Dim boObject As BCObjectUIO = Me.BCMainUI.GetObjectUI("O0002200").GetBCObject(CStr(Me.txtSService.SelectedRow.Item("CurrencyID")))
        If boObject Is Nothing Then Exit Sub
        If boObject.OIDR.Length < 9 Then Exit Sub
        lblGoodCurrencyCode.Text = CStr(boObject.Row.Item("Code"))
    End Sub

    Private Sub txtSService_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSService.BCTreeViewNodeAdd
        ' Non-group rows with WithRest set are kept out of the tree.
        e.Cancel = Not IsNothing(e.Row) AndAlso e.Row.Item("GroupFlag") = 0 AndAlso e.Row.Item("WithRest")
    End Sub

    Private Sub txtSService_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSService.BCTreeViewNodeClick
        ' Clicks on empty rows, group rows or WithRest rows are cancelled, so only plain items can
        ' be chosen.
        If (IsNothing(e.Row) OrElse e.Row.Item("GroupFlag") = 1) OrElse e.Row.Item("WithRest") Then e.Cancel = True
    End Sub

End Class
