''' <summary>
''' Edits the RenterTaxCalculation settings: five group or item identifiers picked in tree
''' selectors, a minimum yearly tax value, two check boxes, and a list of group templates held in a
''' DataSet. Load reads each setting from the database, using a fallback value when one is missing.
''' It then binds the selectors through RefreshControls and fills the list from the DataSet. Each
''' selector's AfterSelect handler copies the pick into its mvar field and calls ShowButton. Save
''' writes the fields, controls and DataSet back, and Cancel rolls back the DataSet and reruns Load.
''' </summary>
Public Class frmSettings
    Inherits BCViews.BCBaseUC

    Private mvarDocumentGroupOIDR As String
    Private mvarFinesDocumentGroupOIDR As String
    Private mvarGoodGroupOIDR As String
    Private mvarFinePaymentsGroupOIDR As String
    Private mvarFineGoodOIDR As String

    Private RenterObjectUIO As BCSystem2007.BCObjectUIO
    Private DS As DataSet
    ''' <summary>
    ''' True while Load fills the controls, so that the change events those assignments raise are
    ''' ignored by ShowButton.
    ''' </summary>
    Private boolChange As Boolean

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChange = True

        mvarDocumentGroupOIDR = BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "DocumentGroup", "O1000200", DalriVan.IBCSettings.conSaveSettings.DataBase)
        mvarFinesDocumentGroupOIDR = BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "FinesDocumentGroup", "O1000200", DalriVan.IBCSettings.conSaveSettings.DataBase)
        mvarGoodGroupOIDR = BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "GoodGroup", "O0000200", DalriVan.IBCSettings.conSaveSettings.DataBase)
        mvarFinePaymentsGroupOIDR = BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "FinePaymentsGroup", "O0201400", DalriVan.IBCSettings.conSaveSettings.DataBase)
        mvarFineGoodOIDR = BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "FineGood", "O0000200", DalriVan.IBCSettings.conSaveSettings.DataBase)
        bctxtMinYearTaxValue.TextBox.Text = BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "MinYearTaxValue", "0", DalriVan.IBCSettings.conSaveSettings.DataBase)
        ' CInt turns the stored text into a CheckState value, so "0" gives Unchecked and "1" gives
        ' Checked; stored text that is not numeric makes CInt throw.
        chkNonCalculateZeroValue.CheckState = CInt(BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", _
            "NonCalculateZeroValue", "0", DalriVan.IBCSettings.conSaveSettings.DataBase))
        chkAutoChangingTaxesAndClients.CheckState = CInt(BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "AutoChangingTaxesAndClients", "0", DalriVan.IBCSettings.conSaveSettings.DataBase))

        ' Binds the five selectors to the identifiers just read; it must run after the mvar fields
        ' are loaded.
        Call RefreshControls()

        With BCObjectUIO
            RenterObjectUIO = .BCMainUI.GetObjectUIO("O1200600")
        End With

        ' The templates DataSet comes from the object opened with "O1200600"; rows are added,
        ' edited and deleted in it until Save or Cancel.
        DS = RenterObjectUIO.Properties("GetTemplates").Ds
        ' Renamed so that the SaveProperties call in btnSave_Click can name the table as
        ' "RenterGroupTemplates".
        DS.Tables(0).TableName = "RenterGroupTemplates"

        Call FillTemplates()

        lvwTemplates.Columns(0).Width = Me.Width - 60

        ' From here on, control events may reach ShowButton.
        boolChange = False
    End Sub

    ''' <summary>
    ''' Rebinds every selector from its mvar field, so any selection not yet copied into a field is
    ''' undone.
    ''' </summary>
    Private Sub RefreshControls()
        With BCObjectUIO
            txtSDocumentGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(mvarDocumentGroupOIDR, True)
            txtSFinesDocumentGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(mvarFinesDocumentGroupOIDR, True)
            txtSGoodGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(mvarGoodGroupOIDR, True)
            txtSFinesPaymentsGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(mvarFinePaymentsGroupOIDR, True)
            txtSFineGood.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(mvarFineGoodOIDR, True)
        End With
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "DocumentGroup", mvarDocumentGroupOIDR, DalriVan.IBCSettings.conSaveSettings.DataBase)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FinesDocumentGroup", mvarFinesDocumentGroupOIDR, DalriVan.IBCSettings.conSaveSettings.DataBase)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "GoodGroup", mvarGoodGroupOIDR, DalriVan.IBCSettings.conSaveSettings.DataBase)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FinePaymentsGroup", mvarFinePaymentsGroupOIDR, DalriVan.IBCSettings.conSaveSettings.DataBase)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FineGood", mvarFineGoodOIDR, DalriVan.IBCSettings.conSaveSettings.DataBase)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "MinYearTaxValue", bctxtMinYearTaxValue.TextBox.Text, DalriVan.IBCSettings.conSaveSettings.DataBase)
        ' CStr of the enum gives its number, such as "1" for Checked, which is the form Load
        ' parses back with CInt.
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "NonCalculateZeroValue", CStr(chkNonCalculateZeroValue.CheckState), DalriVan.IBCSettings.conSaveSettings.DataBase)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "AutoChangingTaxesAndClients", CStr(chkAutoChangingTaxesAndClients.CheckState), DalriVan.IBCSettings.conSaveSettings.DataBase)

        ' Sends the DataSet's pending template changes to storage under the table name set in
        ' Load.
        BCObjectUIO.BCMainUI.SaveProperties(DS, "", "RenterGroupTemplates")

        ShowButtons(False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Undoes template edits made since the last accepted state before Load reads the settings
        ' again.
        DS.RejectChanges()
        Call frmSettings_Load(Nothing, Nothing)
        ShowButtons(False)
    End Sub

    ''' <summary>
    ''' Decides the flag passed to ShowButtons from the five selectors' SelectedOIDR values, not
    ''' from the mvar fields.
    ''' </summary>
    Private Sub ShowButton()
        Dim boolChanged As Integer

        If boolChange Then Exit Sub
        ' Any selected identifier of 8 characters or fewer gives 0. For example, if four selectors
        ' hold 12-character values and one holds 8 characters, the result is 0.
        If txtSDocumentGroup.SelectedOIDR.Length <= 8 OrElse txtSFinesDocumentGroup.SelectedOIDR.Length <= 8 OrElse _
             txtSGoodGroup.SelectedOIDR.Length <= 8 OrElse txtSFinesPaymentsGroup.SelectedOIDR.Length <= 8 OrElse _
             txtSFineGood.SelectedOIDR.Length <= 8 Then
            boolChanged = 0
        Else
            boolChanged = 1
        End If
        ShowButtons(boolChanged)
    End Sub

    Private Sub txtSDocumentGroup_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSDocumentGroup.AfterSelect
        ' A group whose DocumentTypeCode is not "SALE" is rejected: RefreshControls puts back the
        ' stored value. Because the other fields already hold their latest picks, only this
        ' selector reverts.
        If txtSDocumentGroup.BCObjectUIO.Fields("DocumentTypeCode") <> "SALE" Then
            RefreshControls()
        Else
            mvarDocumentGroupOIDR = txtSDocumentGroup.SelectedOIDR
            ShowButton()
        End If
    End Sub

    Private Sub txtSDocumentGroup_BCTreeViewNodeAdd(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSDocumentGroup.BCTreeViewNodeAdd
        ' Nodes are added only when OType is GROUP or GROUPGROUP, in any letter case.
        e.Cancel = (e.Row.Item("OType").ToString.ToUpper <> "GROUP" AndAlso e.Row.Item("OType").ToString.ToUpper <> "GROUPGROUP")
    End Sub

    Private Sub txtSDocumentGroup_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSDocumentGroup.BCTreeViewNodeClick
        ' Clicks are cancelled except on GROUP nodes, so GROUPGROUP nodes appear in the tree but
        ' their clicks are cancelled.
        e.Cancel = (e.Row.Item("OType").ToString().ToUpper() <> "GROUP")
    End Sub

    Private Sub txtSFinesDocumentGroup_BCTreeViewNodeAdd(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSFinesDocumentGroup.BCTreeViewNodeAdd
        e.Cancel = (e.Row.Item("OType").ToString.ToUpper <> "GROUP" AndAlso e.Row.Item("OType").ToString.ToUpper <> "GROUPGROUP")
    End Sub

    Private Sub txtSFinesDocumentGroup_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSFinesDocumentGroup.BCTreeViewNodeClick
        e.Cancel = (e.Row.Item("OType").ToString().ToUpper() <> "GROUP")
    End Sub

    Private Sub txtSFinesDocumentGroup_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSFinesDocumentGroup.AfterSelect
        mvarFinesDocumentGroupOIDR = txtSFinesDocumentGroup.SelectedOIDR
        ShowButton()
    End Sub

    Private Sub txtSGoodGroup_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGoodGroup.AfterSelect
        ' ShowButton reads the control rather than mvarGoodGroupOIDR, so calling it before the
        ' field is updated does not change its result.
        ShowButton()
        mvarGoodGroupOIDR = txtSGoodGroup.SelectedOIDR
    End Sub

    Private Sub txtSGoodGroup_BCTreeViewNodeAdd(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGoodGroup.BCTreeViewNodeAdd
        ' This comparison is case-sensitive, unlike the document group filters, so only the exact
        ' text "Group" is added.
        e.Cancel = (e.Row.Item("OType").ToString <> "Group")
    End Sub

    Private Sub txtSFinesPaymentsGroup_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSFinesPaymentsGroup.BCTreeViewNodeClick
        ' The click is cancelled unless GroupFlag is "0" and FormOID is "O0201500".
        e.Cancel = (e.Row.Item("GroupFlag").ToString() <> "0" OrElse e.Row.Item("FormOID").ToString() <> "O0201500")
    End Sub

    Private Sub txtSFinesPaymentsGroup_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSFinesPaymentsGroup.AfterSelect
        ShowButton()
        mvarFinePaymentsGroupOIDR = txtSFinesPaymentsGroup.SelectedOIDR
    End Sub

    Private Sub txtSFineGood_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSFineGood.BCTreeViewNodeClick
        ' The click goes through only when GroupFlag is "0" and WithRest is false; for example,
        ' GroupFlag "0" with WithRest true is cancelled.
        e.Cancel = Not IIf(e.Row.Item("GroupFlag").ToString() = "0" AndAlso Not e.Row.Item("WithRest"), True, False)
    End Sub

    Private Sub txtSFineGood_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSFineGood.AfterSelect
        ShowButton()
        mvarFineGoodOIDR = txtSFineGood.SelectedOIDR
    End Sub

    Private Sub lvwTemplates_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwTemplates.DoubleClick
        ' mnuEdit_Click reads SelectedItems(0), so an empty selection must stop here.
        If lvwTemplates.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Call mnuEdit_Click(Nothing, Nothing)
    End Sub

    Private Sub lvwTemplates_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTemplates.MouseUp
        ' Add is always offered, while Edit and Delete appear only when an item is selected,
        ' because both read the first selected item.
        mnuAdd.Visible = True

        If lvwTemplates.SelectedItems.Count > 0 Then
            mnuEdit.Visible = True
            mnuDelete.Visible = True
        Else
            mnuEdit.Visible = False
            mnuDelete.Visible = False
        End If
    End Sub

    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        Dim objForm As New frmTemplates
        ' The dialog works on the same DataSet, so its changes become pending rows that Save
        ' persists or Cancel rejects.
        objForm.Ds = DS
        objForm.ShowDialog()

        If objForm.boolOK Then
            Call FillTemplates()
            Call ShowButton()
        End If
    End Sub

    Private Sub FillTemplates()
        Dim objItem As ListViewItem
        lvwTemplates.Items.Clear()

        ' The list is rebuilt from the table on every call. Rows marked Deleted are skipped
        ' because reading their fields throws.
        For Each objRow As DataRow In DS.Tables(0).Rows
            If objRow.RowState <> DataRowState.Deleted Then
                objItem = lvwTemplates.Items.Add(objRow("Text").ToString)
                ' The Tag keeps the DataRow itself, so edit and delete act on the DataSet
                ' directly.
                objItem.Tag = objRow
            End If
        Next
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        With New frmTemplates
            .Row = CType(lvwTemplates.SelectedItems.Item(0).Tag, DataRow)
            .ShowDialog()

            If .boolOK Then
                Call FillTemplates()
                Call ShowButton()
            End If
        End With
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Dim objRow As DataRow = CType(lvwTemplates.SelectedItems.Item(0).Tag, DataRow)
        ' This only marks the row; it is removed from storage by SaveProperties, or restored by
        ' RejectChanges on Cancel.
        objRow.Delete()
        Call FillTemplates()
        Call ShowButton()
    End Sub

    ''' <summary>
    ''' This handler is shared by the tax value box and both check boxes, so any of them re-runs
    ''' ShowButton.
    ''' </summary>
    Private Sub bctxtMinYearTaxValue_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles bctxtMinYearTaxValue.ValueChanged, chkAutoChangingTaxesAndClients.CheckStateChanged, chkNonCalculateZeroValue.CheckStateChanged
        Call ShowButton()
    End Sub
End Class
