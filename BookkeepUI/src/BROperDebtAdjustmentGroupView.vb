' Edits one debt adjustment group in a form: name, series, firm or person flag and client group
' are bound to the object's current row, autonumber and export-template settings are loaded into
' their controls, and two checkable lists show the debt accounts (IsDebt 1) and own debt accounts
' (IsDebt 0). Both lists are filled from a copy of the saved account settings, extended with the
' available accounts the object returns, and a tick means the account belongs to the group. Saving
' writes the autonumber values back to the row and turns changed ticks into inserts and deletes on
' the real settings table, then reloads everything. The shared boolChanging flag mutes validation
' and the radio handler while controls are being set up, and boolNew decides which permission
' applies and whether New is offered.
Imports BCSystem2007
Imports System.Data.SqlClient
Imports DalriVan
Imports System.Linq

Public Class BROperDebtAdjustmentGroupView
    ''' <summary>
    ''' Copy of the saved settings table plus rows for available accounts not yet saved; these rows
    ''' back both lists, so ticking items never touches the dataset until mergeOneListView runs.
    ''' </summary>
    Private cloneBROperDebtAdjustmentGroupAccountSettings As DataTable
    ''' <summary>
    ''' Appended to the default tree parameters of both template pickers.
    ''' </summary>
    Protected Friend Const conTypeTemplate As String = "TEMPL"

    '----------------------------------------------------------------------------------------
    Private Sub View_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
        ' Delete requests are routed to IsCanDelete, which checks permission and asks for
        ' confirmation itself.
        AddHandler RequestForDelete, AddressOf IsCanDelete
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub InitForm()
        boolChanging = True
        ' A row with no ID or a negative ID is treated as not yet saved.
        boolNew = IIf(BCObjectUIO.Row.IsNull("ID") OrElse BCObjectUIO.Row("ID") < 0, True, False)


        ' New is only offered on a saved group and only to users with insert permission.
        Me.btnNew.Enabled = If(boolNew OrElse Not BCMainUI.BCSecurity.IsInsert("CBROperDebtAdjustmentGroups"), False, True)
        FillAutonumber()

        ' Opened here so btnCancel_Click can undo every field change with CancelEdit.
        BCObjectUIO.Row.BeginEdit()

        Dim dt As DataTable = BCObjectUIO.Row.Table
        BindControl(dt, Me.txtName.TextBox, "Name", AddressOf InputValidation)
        BindControl(dt, Me.txtSerija.TextBox, "Serija", AddressOf InputValidation)
        BindControl(dt, Me.rbFirms, "IsFirms", AddressOf InputValidation)
        ' The client group tree root depends on the firm flag and must be set before the control
        ' is bound below; setting rbPerson here does not run rb_CheckedChanged because
        ' boolChanging is still True.
        Dim group0OIDR As String = "O0000100"
        If Not CBool(BCObjectUIO.Row("IsFirms")) Then
            group0OIDR = "O0001402"
            rbPerson.Checked = True
        End If
        Me.txtSClientGroup.BindingObjectOID = group0OIDR

        BindControl(dt, Me.txtSClientGroup, "ClientGroupOIDR", AddressOf InputValidation, , "BindingObjectOIDR")

        ' The firm or person choice can only be made while the group is new.
        Me.rbFirms.Enabled = boolNew
        Me.rbPerson.Enabled = boolNew

        ' Moves the binding position to this row, so the bound controls show it rather than
        ' another row of the same table.
        Me.BindingContext(BCObjectUIO.Row.Table).Position = BCObjectUIO.Row.Table.Rows.IndexOf(BCObjectUIO.Row)
        lvwAccounts_Fill()
        initPrintingSettings()
        boolChanging = False
        ShowButtons(False)
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub lvwAccounts_Fill()
        ' Columns and refresh delegates are added only on the first fill, since InitForm runs
        ' again after Cancel and New.
        If Me.lvwDebtAccounts.Columns.Count = 0 Then
            Me.lvwDebtAccounts.AddColumn("Account", "", HorizontalAlignment.Left, 150, False, "")
            Me.lvwDebtAccounts.AddColumn("Name", "", HorizontalAlignment.Left, 700, True, "")
            Me.lvwDebtAccounts.RefreshDelegate = AddressOf RefreshDebtAccounts

            Me.lvwOwnDebtAccounts.AddColumn("Account", "", HorizontalAlignment.Left, 150, False, "")
            Me.lvwOwnDebtAccounts.AddColumn("Name", "", HorizontalAlignment.Left, 700, True, "")
            Me.lvwOwnDebtAccounts.RefreshDelegate = AddressOf RefreshOwnDebtAccounts

        End If
        RefreshActual()
    End Sub

    Private Sub createCloneBROperDebtAdjustmentGroupAccountSettings()

        ' Copy takes schema and data, so rows added below stay out of the dataset that Save sends.
        cloneBROperDebtAdjustmentGroupAccountSettings = BCObjectUIO.Ds.Tables("BROperDebtAdjustmentGroupAccountSettings").Copy()

        SetCursorWait()
        ' On an error the message is shown and the copy keeps only the saved settings, so the
        ' lists show no unsaved accounts.
        Dim boResult As BOResult = BCObjectUIO.Properties("GetBROperDebtAdjustmentGroupAvailableAccounts", BCObjectUIO.OIDR)

        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageError(boResult.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        SetCursorDefault()
        For Each dr As DataRow In boResult.Rows
            ' Adds only accounts not already saved; if the saved settings hold 2410 and the call
            ' returns 2410 and 2420, only 2420 is added, with its ID left unset so it is treated
            ' as unsaved.
            If cloneBROperDebtAdjustmentGroupAccountSettings.Select(String.Format("Account='{0}'", dr("Account"))).Length = 0 Then
                Dim newRow2 As DataRow = cloneBROperDebtAdjustmentGroupAccountSettings.Rows.Add()
                newRow2("Account") = dr("Account")
                newRow2("IsDebt") = dr("IsDebt")
                newRow2("Name") = dr("Name")

            End If
        Next
    End Sub

    Private Sub lvwAccounts_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwOwnDebtAccounts.ItemAdd, lvwDebtAccounts.ItemAdd
        e.Item.ImageKey = "O0200400"
        ' On a new group every listed account starts ticked; on a saved group only accounts with a
        ' saved ID do.
        If boolNew OrElse _
            Not IIf(e.Row.IsNull("ID") OrElse e.Row("ID") < 0, True, False) _
                Then
            e.Item.Checked = True
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the copy first, then both lists from it, so the lists always match the current
    ''' saved settings.
    ''' </summary>
    Private Sub RefreshActual()
        createCloneBROperDebtAdjustmentGroupAccountSettings()
        RefreshDebtAccounts()
        RefreshOwnDebtAccounts()

    End Sub
    Private Sub RefreshDebtAccounts()

        Me.lvwDebtAccounts.FillRows(cloneBROperDebtAdjustmentGroupAccountSettings.Select("ISdebt=1", "Account"))

    End Sub
    Private Sub RefreshOwnDebtAccounts()

        Me.lvwOwnDebtAccounts.FillRows(cloneBROperDebtAdjustmentGroupAccountSettings.Select("ISdebt=0", "Account"))

    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' Ignores changes raised while the form is loading or refilling.
        If boolChanging Then Exit Sub
        If boolNew Then
            If Not BCMainUI.BCSecurity.IsInsert("CBROperDebtAdjustmentGroups") Then
                Exit Sub
            End If
        Else
            If Not BCMainUI.BCSecurity.IsUpdate("CBROperDebtAdjustmentGroups") Then
                Exit Sub
            End If
        End If
        ' Without the needed permission the method returns before this, leaving the buttons as
        ' they were.
        ShowButtons(Me.txtName.IsValid)
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Order matters: autonumber values go into the row and ticks into the settings table
        ' before Save sends them.
        SaveAutoNumber()
        mergeAccountSettings()
        If Me.Save(Me.txtName.TextBox.Text) Then
            boolChanging = True
            ' Reloads the saved settings so new rows carry their real IDs; boolChanging keeps the
            ' refill of the lists from raising validation.
            BCObjectUIO.RefreshTable("BROperDebtAdjustmentGroupAccountSettings")
            RefreshActual()
            Me.btnNew.Enabled = If(boolNew OrElse Not BCMainUI.BCSecurity.IsInsert("CBROperDebtAdjustmentGroups"), False, True)
            boolChanging = False
        Else
            ' Rolls back the merged ticks so the next Save merges them again from the lists.
            BCObjectUIO.Ds.Tables("BROperDebtAdjustmentGroupAccountSettings").RejectChanges()
        End If
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Reverts the row fields changed since BeginEdit; refilling the lists from the unchanged
        ' copy resets the ticks to the saved state before InitForm binds again.
        BCObjectUIO.Row.CancelEdit()
        RefreshDebtAccounts()
        RefreshOwnDebtAccounts()
        InitForm()
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' No object is returned when creating the new one is abandoned, and the form then stays on
        ' the current group.
        Dim BCObjectTemp As BCSystem2007.BCObjectUIO = Me.BCObjectUIO.GetBCObject(String.Empty)
        If BCObjectTemp Is Nothing Then Exit Sub
        boolNew = True
        ' The previous object's OIDR is kept so its desktop entry can be refreshed after the form
        ' switches to the new object.
        Dim OIDR As String = Me.BCObjectUIO.OIDR
        Me.BCObjectUIO = BCObjectTemp
        InitForm()
        ToolTipText = String.Empty

        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)

    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub mergeAccountSettings()
        mergeOneListView(Me.lvwDebtAccounts)
        mergeOneListView(Me.lvwOwnDebtAccounts)

    End Sub
    '-----------------------------------------------------------------------------
    Private Sub mergeOneListView(ByVal lvw As ListView)
        ' Each item's Tag is read as its row in the copy, which tells whether the account is
        ' already saved.
        For Each lvi As ListViewItem In lvw.Items
            Dim dr As DataRow = lvi.Tag
            ' Only two cases change data: a ticked unsaved account is inserted and an unticked
            ' saved one is deleted; a ticked saved or unticked unsaved account is left alone.
            If dr.IsNull("ID") OrElse dr("ID") < 0 Then
                If lvi.Checked Then
                    'insert
                    Dim newRow2 As DataRow = Me.BCObjectUIO.Ds.Tables("BROperDebtAdjustmentGroupAccountSettings").Rows.Add()
                    newRow2("BROperDebtAdjustmentGroupID") = BCObjectUIO.Row("ID")
                    newRow2("Account") = dr("Account")
                    newRow2("IsDebt") = dr("IsDebt")

                End If
            Else
                If Not lvi.Checked Then
                    'delete

                    Dim drs() As DataRow = Me.BCObjectUIO.Ds.Tables("BROperDebtAdjustmentGroupAccountSettings").Select(String.Format("id={0}", dr("ID")))
                    If drs.Length > 0 Then
                        drs(0).Delete()
                    End If
                End If
            End If
        Next
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub IsCanDelete(ByVal Sender As Object, ByVal e As BCViews.BCBaseUC.BCDeleteEventArgs)
        ' Without delete permission the request is cancelled without asking.
        e.Cancel = Not BCMainUI.BCSecurity.IsDelete("CBROperDebtAdjustmentGroups")
        If Not e.Cancel AndAlso BCMainUI.MessageExclamationQuery($"{My.Resources.BROper_DebtAdjustment_question_DeleteGroup}{vbNewLine}{String.Format(DalriVan.My.Resources.con_Q_Delete, vbNewLine, Me.BCObjectUIO.Preview)}", MessageBoxButtons.OKCancel) <> DialogResult.OK Then
            e.Cancel = True
        End If
        ' The question was already asked here, so the caller is told not to ask again.
        e.QueryForDelete = False
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub FillAutonumber()
        ' Copies the autonumber settings from the row into the control; SaveAutoNumber copies the
        ' same fields back before Save.
        Me.BcAutoNumber.BCObjectUIO = Me.BCObjectUIO
        Dim dr As DataRow = BCObjectUIO.Row
        BcAutoNumber.ANCycle = dr("ANCycle")
        BcAutoNumber.ANMinimal = dr("ANMinimal")
        BcAutoNumber.ANPrefix = dr("ANPrefix")
        BcAutoNumber.ANTemplate = dr("ANTemplate")
        BcAutoNumber.ANGroupBy = dr("ANGroupBy")
        BcAutoNumber.ANMask = dr("ANMask")
        BcAutoNumber.ANDateFrom = dr("ANDateFrom")
        ' Only the date format is converted with ToString, so a null value there becomes an empty
        ' string.
        BcAutoNumber.ANDateFormat = dr("ANDateFormat").ToString
        dr = Nothing
        BcAutoNumber.RefreshControl()

    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub SaveAutoNumber()
        Dim dr As DataRow = BCObjectUIO.Row
        dr("ANCycle") = BcAutoNumber.ANCycle
        dr("ANMinimal") = BcAutoNumber.ANMinimal
        dr("ANPrefix") = BcAutoNumber.ANPrefix
        dr("ANTemplate") = BcAutoNumber.ANTemplate
        dr("ANGroupBy") = BcAutoNumber.ANGroupBy
        dr("ANMask") = BcAutoNumber.ANMask
        dr("ANDateFrom") = BcAutoNumber.ANDateFrom
        dr("ANDateFormat") = BcAutoNumber.ANDateFormat
        dr = Nothing
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub BCAutoNumber_BCAutoNumberChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BcAutoNumber.BCAutoNumberChanged
        ' Any autonumber change reruns validation so the Save and Cancel buttons can appear.
        InputValidation(Nothing, Nothing)
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub rb_CheckedChanged(sender As Object, e As EventArgs) Handles rbFirms.CheckedChanged, rbPerson.CheckedChanged
        ' Skips the change made by InitForm when it ticks rbPerson during loading.
        If boolChanging Then Exit Sub
        Dim group0OIDR As String = "O0000100"
        If rbPerson.Checked Then
            group0OIDR = "O0001402"
        End If

        ' The old client group belongs to the other tree, so it is cleared before the control is
        ' rebound to the new root.
        BCObjectUIO.Row("ClientGroupOIDR") = DBNull.Value
        txtSClientGroup.BindingObjectOID = group0OIDR
        txtSClientGroup.ClearForRebinding()
        BindControl(BCObjectUIO.Row.Table, txtSClientGroup, "ClientGroupOIDR", AddressOf InputValidation, , "BindingObjectOIDR")
        txtSClientGroup.textBox.Text = String.Empty
        boolChanging = False
    End Sub

    Private Sub lvwDebtAccounts_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwDebtAccounts.ItemChecked, lvwOwnDebtAccounts.ItemChecked
        InputValidation(Nothing, Nothing)
    End Sub
    Private Sub txtSClientGroup_BCTreeViewNodeAdd(sender As Object, e As BCViews.ViewEventNodeArgs) Handles txtSClientGroup.BCTreeViewNodeAdd
        If Not e.Row Is Nothing Then
            ' Only group nodes, with a non-zero GroupFlag, can be picked as the client group.
            If e.Row("GroupFlag") = 0 Then
                e.Cancel = True
            End If
        End If
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub initPrintingSettings()
        Dim strGroupOIDR As String
        Dim OIDR As String
        With BCObjectUIO.Row
            OIDR = .Item("DocumentExportTemplateOIDR").ToString
            ' Without a saved template the picker is given a fixed fallback object; the group
            ' picker below does the same.
            If OIDR.Length = 0 Then OIDR = "O0005000"
            txtSTemplate.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(OIDR, False)
            strGroupOIDR = .Item("DocumentExportTemplatesGroupOIDR").ToString
            If strGroupOIDR.Length = 0 Then strGroupOIDR = "O0005000"
            txtSTemplatesGroup.BCObjectUIO = DirectCast(BCMainUI.GetObjectUIO(strGroupOIDR, True), BCSystem2007.BCObjectUIO)
            ' Uses the saved group value as is, so with no saved group the start stays empty
            ' instead of using the fallback.
            txtSTemplate.HierarchyStartOIDR = .Item("DocumentExportTemplatesGroupOIDR").ToString
        End With
    End Sub
    Private Sub txtSTemplate_AfterSelect(sender As Object, e As EventArgs) Handles txtSTemplate.AfterSelect
        If Not txtSTemplate.SelectedRow Is Nothing Then
            BCObjectUIO.Row("DocumentExportTemplateOIDR") = txtSTemplate.SelectedOIDR
        Else
            BCObjectUIO.Row("DocumentExportTemplateOIDR") = DBNull.Value
        End If
        InputValidation(Nothing, Nothing)
    End Sub

    Private Sub txtSTemplate_BCTreeViewBeforeRefresh(sender As Object, e As BCViews.ViewEventRefreshArgs) Handles txtSTemplate.BCTreeViewBeforeRefresh
        ' Supplies default parameters only for the root load with no parameters; child loads keep
        ' theirs.
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = $"O0202600{conTypeTemplate}"
        End If
    End Sub

    Private Sub txtSTemplate_BCTreeViewNodeClick(sender As Object, e As BCViews.ViewEventNodeArgs) Handles txtSTemplate.BCTreeViewNodeClick
        ' Group nodes can be expanded but not chosen as the template.
        e.Cancel = e.Row("GroupFlag") = 1
    End Sub

    Private Sub txtSTemplatesGroup_AfterSelect(sender As Object, e As EventArgs) Handles txtSTemplatesGroup.AfterSelect
        ' The chosen group is stored directly in the row, which initPrintingSettings reads on the
        ' next load.
        BCObjectUIO.Row("DocumentExportTemplatesGroupOIDR") = txtSTemplatesGroup.SelectedOIDR
        InputValidation(Nothing, Nothing)
    End Sub

    Private Sub txtSTemplatesGroup_BCTreeViewBeforeRefresh(sender As Object, e As BCViews.ViewEventRefreshArgs) Handles txtSTemplatesGroup.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = $"O0202600{conTypeTemplate}"
        End If
    End Sub

    Private Sub txtSTemplatesGroup_BCTreeViewNodeAdd(sender As Object, e As BCViews.ViewEventNodeArgs) Handles txtSTemplatesGroup.BCTreeViewNodeAdd
        ' Only group nodes are shown in the templates group tree.
        e.Cancel = e.Row("GroupFlag") = 0
    End Sub

    Private Sub txtSTemplatesGroup_BCTreeViewNodeClick(sender As Object, e As BCViews.ViewEventNodeArgs) Handles txtSTemplatesGroup.BCTreeViewNodeClick
        ' Nodes whose OIDR ends with T cannot be chosen as the group.
        e.Cancel = e.Row("OIDR").ToString.EndsWith("T")
    End Sub
End Class
