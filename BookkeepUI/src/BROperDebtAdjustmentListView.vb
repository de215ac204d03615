' Lists, per client, the debts on chosen accounts as of a date, for an optional debt-adjustment
' group, and creates or re-saves adjustment acts from those rows. On load, InitForm sets defaults,
' builds the debt columns and fills the two account lists. Picking a group copies its firm or
' person setting and client group into the settings, locks them and reloads its accounts. Refresh
' sends the checked accounts, date and client group to an asynchronous query; its command is kept
' in sqlCmd for Cancel, and FillListview stores the result in tblDebts. The create commands pass
' rows of tblDebts through CreateNewAjustment, and checkError reports lastBOResult.
Imports System.ComponentModel
Imports System.Linq
Imports DalriVan.Extensions
Imports BCBaseViews
Imports System.Windows.Forms
Imports BCViews
Imports BCSystem2007
Imports DalriVan
Imports System.Data.SqlClient

Public Class BROperDebtAdjustmentListView
    ''' <summary>
    ''' Empty until a caller sets GroupOIDR; InitForm then replaces it with a fixed OIDR.
    ''' </summary>
    Private _GroupOIDR As String = ""
    Private sqlCmd As SqlCommand
    Private tblDebts As DataTable
    ''' <summary>
    ''' Saves the user's own firm or person choice before a selected group overrides it, so clearing
    ''' the group can restore it; starts True, meaning firms.
    ''' </summary>
    Private previousRbFirmCheckedValue As Boolean = True
    Private previousClientGroupOIDR As String

    Public Property GroupOIDR As String
        Get
            Return _GroupOIDR
        End Get
        Set(ByVal value As String)
            _GroupOIDR = value
        End Set
    End Property
    Private Sub BROperDebetAjustmentListView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitForm()
    End Sub

    ''' <summary>
    ''' inicializuojam forma
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm()
        dtpDate.Value = Today
        ' The fallback OIDR has exactly 8 characters, so the length test two lines below does not
        ' fire for it.
        If GroupOIDR.Length = 0 Then
            GroupOIDR = "O0202500"
        End If
        txtSGroup.BCObjectUIO = BCMainUI.GetObjectUIO(GroupOIDR, False)

        txtSClientGroup.BCObjectUIO = BCMainUI.GetObjectUIO("O0000100", True)

        ' Only an OIDR longer than 8 characters runs the group-selection logic here, applying that
        ' group's settings before the lists are prepared.
        If GroupOIDR.Length > 8 Then txtSGroup_AfterSelect(Nothing, Nothing)
        lvwDebts_Prepare()
        lvwAccounts_Fill()
    End Sub

    Private Sub lvwDebts_Prepare()
        lvwDebts.EnableColumnAutoResize = True
        lvwDebts.AddColumn("ClientPreview", My.Resources.BROper_DebtAdjustment_List_caption_Client, HorizontalAlignment.Left, 200)
        ' CalculateSum totals the column, and the converter shows zero amounts as blank cells.
        lvwDebts.AddColumn("ClientDebt", My.Resources.BROper_DebtAdjustment_List_caption_ClientDebt, HorizontalAlignment.Right, 100, False, AddressOf ColumnCoverter_NumberToString).CalculateSum = True
        lvwDebts.AddColumn("MeDebt", My.Resources.BROper_DebtAdjustment_List_caption_OurDebt, HorizontalAlignment.Right, 100, False, AddressOf ColumnCoverter_NumberToString).CalculateSum = True
        lvwDebts.AddColumn("Date", My.Resources.BROper_DebtAdjustment_List_caption_LastAjustmentDate, HorizontalAlignment.Left, 100, False, "d")


        ' Lets the list's own refresh action rerun the debt query.
        lvwDebts.RefreshDelegate = AddressOf RefreshLvw

    End Sub

    ''' <summary>
    ''' Compares with late binding, so 0 becomes an empty string while 12.5 becomes "12.5".
    ''' </summary>
    Public Function ColumnCoverter_NumberToString(Item As Object, Row As DataRow) As String
        If Item = 0 Then
            Return String.Empty
        End If
        Return Item.ToString
    End Function

    ''' <summary>
    ''' Callback that PropertiesA gets when the asynchronous query returns; rows are shown sorted by
    ''' ClientPreview. Create is enabled only if there are rows, a group is selected and the user
    ''' may insert CBROperDebtAdjustments.
    ''' </summary>
    Private Sub FillListview(resultTable As DataTable)
        lvwDebts.FillRows(resultTable.Select(Nothing, "ClientPreview"))
        tblDebts = resultTable
        BcElapsed.StopTimer(False)
        btnCreate.Enabled = tblDebts.Rows.Count > 0 AndAlso txtSGroup.SelectedRow IsNot Nothing AndAlso BCSystem.BCSecurity.IsInsert("CBROperDebtAdjustments", "")
    End Sub

    Private Sub btnCancelFilling_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Cancels the pending command, if any, and forgets it, so a later cancel does not reach a
        ' finished query.
        CancelAsynchSQLCommand(sqlCmd)
        sqlCmd = Nothing
        BcElapsed.StopTimer(False)
    End Sub

    ''' <summary>
    ''' Starts the elapsed timer with btnCancel, then starts the query with FillListview as
    ''' callback. On error the timer stops and sqlCmd is cleared. On success the returned command is
    ''' kept so btnCancel can cancel it.
    ''' </summary>
    Private Sub RefreshLvw()
        BcElapsed.StartTimerWithDisabling(btnCancel, Nothing)
        Dim resultBO As BOResultCommon = BCObjectUIO.BCMainUI.PropertiesA("DO0200500_GetDebtCoordinationFirms",
                                                                          getParameters,
                                                                          Me,
                                                                          AddressOf Me.FillListview)
        If resultBO.ErrCode <> 0 Then
            BCMainUI.MessageError(resultBO.ErrDescription)
            sqlCmd = Nothing
            BcElapsed.StopTimer(False)
            Return
        End If
        sqlCmd = resultBO.BCProperty
    End Sub

    Private Function getParameters() As String
        Dim strDebts, strOwnDebts As String
        ' Joins the Text of checked items with commas, e.g. accounts 2410 and 2411 give
        ' "2410,2411"; nothing checked gives an empty string.
        strDebts = String.Join(",", (From li As ListViewItem In lvwDebtAccounts.CheckedItems Select li.Text).ToArray)
        strOwnDebts = String.Join(",", (From li As ListViewItem In lvwOwnDebtAccounts.CheckedItems Select li.Text).ToArray)

        ' Builds five quoted, comma-separated values in order: date, own-debt accounts, debt
        ' accounts, "O0000100" when rbFirms is checked or "O0001402" otherwise, and the selected
        ' client group OIDR.
        Return String.Format("'{0}','{1}','{2}','{3}','{4}'", ToUniversalSQLDateString(dtpDate.Value), strOwnDebts, strDebts, rbFirms.Checked.iifBC("O0000100", "O0001402"), txtSClientGroup.SelectedOIDR)
    End Function

    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        RefreshLvw()
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(sender As Object, e As ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        ' Nodes whose row comes from a table with a Mode column are not added to the group tree.
        If e.Row IsNot Nothing AndAlso e.Row.Table.Columns.Contains("Mode") Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txtSGroup_AfterSelect(sender As System.Object, e As System.EventArgs) Handles txtSGroup.AfterSelect
        ' An enabled settings page means no group was applied, so the current choices are the
        ' user's own and are saved; if no client group is selected, the control's object OID is
        ' saved.
        If tpSettings.Enabled Then
            previousRbFirmCheckedValue = rbFirms.Checked
            previousClientGroupOIDR = txtSClientGroup.SelectedOIDR
            If previousClientGroupOIDR.Length = 0 Then previousClientGroupOIDR = txtSClientGroup.BCObjectUIO.OID
        End If
        Dim res As Boolean = txtSGroup.SelectedRow IsNot Nothing
        ' With a group, the firm or person flag and client group come from the group's row, and an
        ' empty ClientGroupOIDR falls back to "O0000100". Without one, the saved values come back.
        If res Then
            rbFirms.Checked = txtSGroup.SelectedObject.Row("IsFirms")
            rbPerson.Checked = Not rbFirms.Checked
            Dim clientGroupOIDR As String = txtSGroup.SelectedObject.Row("ClientGroupOIDR").ToString
            If clientGroupOIDR.Length = 0 Then clientGroupOIDR = "O0000100"
            txtSClientGroup.BCObjectUIO = BCSystem.MainUI.GetObjectUIO(clientGroupOIDR, True)
        Else
            rbFirms.Checked = previousRbFirmCheckedValue
            rbPerson.Checked = Not rbFirms.Checked
            txtSClientGroup.BCObjectUIO = BCSystem.MainUI.GetObjectUIO(previousClientGroupOIDR, True)
        End If
        ' Settings stay locked while a group is selected, so the query uses the group's values.
        txtSClientGroup.Enabled = Not res
        tpSettings.Enabled = Not res
        rbFirms.Enabled = tpSettings.Enabled
        rbPerson.Enabled = tpSettings.Enabled

        ' Accounts follow the new group. The debt list and tblDebts are cleared, so create stays
        ' disabled until the next refresh.
        RefreshAccounts()
        lvwDebts.Items.Clear()
        tblDebts = Nothing
        btnCreate.Enabled = False
    End Sub
    Private Sub txtSClientGroup_BCTreeViewNodeAdd(sender As Object, e As ViewEventNodeArgs) Handles txtSClientGroup.BCTreeViewNodeAdd
        ' Rows with GroupFlag 0 are not added, so only rows with a nonzero GroupFlag can be chosen
        ' as client group.
        If e.Row IsNot Nothing AndAlso e.Row("GroupFlag") = 0 Then
            e.Cancel = True
        End If
    End Sub
    Private Sub rb_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbFirms.CheckedChanged, rbPerson.CheckedChanged

        If boolChanging Then Exit Sub
        ' Same mapping as getParameters: person gives "O0001402", firms give "O0000100". The
        ' handler fires for both radio buttons on one switch, and both runs reach the same result.
        Dim clientGroupOIDR As String = "O0000100"
        If rbPerson.Checked Then
            clientGroupOIDR = "O0001402"
        End If
        txtSClientGroup.BCObjectUIO = BCSystem.MainUI.GetObjectUIO(clientGroupOIDR, True)
        txtSClientGroup.textBox.Text = String.Empty
        boolChanging = False
    End Sub


    ''' <summary>
    ''' One table holds both kinds of accounts; the debt and own-debt lists each show a filtered
    ''' part of it.
    ''' </summary>
    Private tblBROperDebtAdjustmentAvailableAccounts As DataTable

    Private Sub lvwAccounts_Fill()
        ' Columns and refresh delegates are added once; both lists reload through RefreshAccounts.
        If lvwDebtAccounts.Columns.Count = 0 Then
            lvwDebtAccounts.AddColumn("Account", "", HorizontalAlignment.Left, 150, False, "")
            lvwDebtAccounts.AddColumn("Name", "", HorizontalAlignment.Left, 700, True, "")
            lvwDebtAccounts.RefreshDelegate = AddressOf RefreshAccounts

            lvwOwnDebtAccounts.AddColumn("Account", "", HorizontalAlignment.Left, 150, False, "")
            lvwOwnDebtAccounts.AddColumn("Name", "", HorizontalAlignment.Left, 700, True, "")
            lvwOwnDebtAccounts.RefreshDelegate = AddressOf RefreshAccounts
        End If

        RefreshAccounts()

    End Sub

    Private Sub RefreshAccounts()
        ' Without a group, the available accounts come from the server; with one, they come from
        ' the group's account settings table. On a server error the lists keep their old rows.
        If txtSGroup.SelectedRow Is Nothing Then

            SetCursorWait()

            Dim res As BOResult = BCObjectUIO.Properties("GetBROperDebtAdjustmentGroupAvailableAccounts", String.Empty)
            If res.ErrCode <> 0 Then
                BCMainUI.MessageError(res.ErrDescription)
                SetCursorDefault()
                Exit Sub
            End If

            SetCursorDefault()

            tblBROperDebtAdjustmentAvailableAccounts = res.Table
        Else
            tblBROperDebtAdjustmentAvailableAccounts = txtSGroup.SelectedObject.Ds.Tables("BROperDebtAdjustmentGroupAccountSettings")
        End If
        ' ISdebt=1 rows fill the debt accounts list and ISdebt=0 rows fill the own-debt list, both
        ' sorted by Account.
        RefreshDebtAccounts()
        RefreshOwnDebtAccounts()
    End Sub
    Private Sub RefreshDebtAccounts()
        lvwDebtAccounts.FillRows(tblBROperDebtAdjustmentAvailableAccounts.Select("ISdebt=1", "Account"))
    End Sub
    Private Sub RefreshOwnDebtAccounts()
        lvwOwnDebtAccounts.FillRows(tblBROperDebtAdjustmentAvailableAccounts.Select("ISdebt=0", "Account"))
    End Sub

    Private Sub lvwAccounts_ItemAdd(sender As Object, e As BCBaseViews.BCListViewEventArgs) Handles lvwDebtAccounts.ItemAdd, lvwOwnDebtAccounts.ItemAdd
        ' Every account starts checked, so getParameters sends all of them until the user unchecks
        ' some.
        e.Item.ImageKey = "O0200400"
        e.Item.Checked = True
    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        lvwDebts.PrintListview()
    End Sub

#Region "Suderinimo akto kurimas"

    Private Sub btnCreate_Click(sender As System.Object, e As System.EventArgs) Handles btnCreate.Click
        If BCMainUI.MessageExclamationQuery(String.Format(My.Resources.BROper_DebtAdjustment_message_Create, txtSGroup.textBox.Text, ToShortDateString(dtpDate.Value)), MessageBoxButtons.OKCancel) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        ' tblDebts is Nothing after a group change, before the next refresh has filled it.
        If tblDebts Is Nothing Then Exit Sub
        ' Creation runs in the background, then checkError reports any failure.
        RunWorkerAsync(AddressOf createAllAdjustments, AddressOf checkError, False)
    End Sub

    Private Sub createAllAdjustments()
        ' Rows are processed in the same ClientPreview order as the display.
        createAdjustments(tblDebts.Select(Nothing, "ClientPreview"))
        lvwDebts.RefreshItems()
    End Sub

    Private Sub createSelectedAdjustments()
        ' Only selected items whose Tag holds a DataRow are processed.
        createAdjustments((From l As ListViewItem In lvwDebts.SelectedItems Where l.Tag IsNot Nothing Select CType(l.Tag, DataRow)).ToArray)
        lvwDebts.RefreshItems(lvwDebts.SelectedItems)
    End Sub

    ''' <summary>
    ''' Shared by createAdjustments and checkError; it holds the first failing result or, with no
    ''' error, the last one.
    ''' </summary>
    Dim lastBOResult As BOResult
    Private Sub checkError()
        If lastBOResult.ErrCode = 0 Then Exit Sub
        BCMainUI.MessageExclamation(lastBOResult.ErrDescription)
    End Sub

    ''' <summary>
    ''' Kuriami visi suderinimo aktai
    ''' </summary>
    ''' <param name="Rows">Eilutes turincios informacija apie sukurimui reikalingus duomenis</param>
    ''' <remarks></remarks>
    Private Sub createAdjustments(Rows() As DataRow)
        ' The bar counts one step per row. The loop stops at the first error, so rows after it are
        ' skipped.
        ProgressBar.Maximum = Rows.Length
        ProgressBar.Visible = True
        lblProgressCaption.Visible = True
        BcElapsed.Visible = False
        ' Reset so checkError does not report an error from an earlier run.
        lastBOResult = New BOResult
        For Each r As DataRow In Rows
            lblProgressCaption.Text = CStr(r("ClientPreview"))

            lastBOResult = CreateNewAjustment(r, txtSGroup.SelectedObject, dtpDate.Value)
            If lastBOResult.ErrCode <> 0 Then
                Exit For
            End If
            ProgressBar.Increment(1)
        Next
        ProgressBar.Visible = False
        lblProgressCaption.Visible = False
        BcElapsed.Visible = True
    End Sub

    Private Function CreateNewAjustment(r As DataRow, BROperAdjustmentUIO As BROperDebtAdjustmentGroupUIO, dateAct As Date) As BOResult
        Dim resBO As BOResult


        Dim BROperAdjust As BROperDebtAdjustmentUIO = Nothing
        ' A new act is made when the row has no date or a different date; a row already done for
        ' the same date reopens its act through AdjustmentOIDR and saves it again.
        If r.IsNull("Date") OrElse r("Date") <> dateAct Then
            Dim resObj As BCObjectUIOResult
            resObj = BCMainUI.GetBCObjectUIOWithErrors("O0202600")
            If resObj.ErrCode <> 0 Then
                Return New BOResult(resObj)
            End If
            BROperAdjust = resObj.BCObjectUIO
            BROperAdjust.Row("BROperDebtAdjustmentGroupID") = BROperAdjustmentUIO.Row.Item("ID")
            BROperAdjust.Row.Item("Date") = dateAct

            BROperAdjust.Row("ClientOIDR") = r("ClientOIDR")
            BROperAdjust.Row.Item("Serija") = BROperAdjustmentUIO.Row.Item("Serija").ToString

            ' An empty Number after auto numbering ends with error code 16 and nothing is saved.
            BROperAdjust.GetAutoNumber(0)

            If BROperAdjust.Row.Item("Number").ToString.Length = 0 Then
                Dim resB As New BOResult
                resB.ErrCode = 16
                resB.ErrDescription = My.Resources.BROper_DebtAdjustment_message_CouldNotCreate
                Return resB
            End If
        End If
        If BROperAdjust Is Nothing Then
            Dim resObj As BCObjectUIOResult
            resObj = BCMainUI.GetBCObjectUIOWithErrors(r("AdjustmentOIDR").ToString)
            If resObj.ErrCode <> 0 Then Return New BOResult(resObj)
            BROperAdjust = resObj.BCObjectUIO
        End If
        ' Details are prepared before saving; on success the row gets the date and the act's OIDR,
        ' so running again for the same date reuses that act instead of creating another.
        resBO = BROperAdjust.prepareDetails
        If resBO.ErrCode <> 0 Then Return resBO
        resBO = BROperAdjust.Save(Nothing)
        If resBO.ErrCode = 0 Then
            r.Item("Date") = dateAct
            r.Item("AdjustmentOIDR") = BROperAdjust.OIDR
        End If
        Return resBO
    End Function

    Private Sub mnuMain_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuMain.Opening
        ' Enabled on the same rules as btnCreate, but requires a selected debt row instead of a
        ' filled table.
        mnuAdjustmentCreate.Enabled = lvwDebts.SelectedItems.Count > 0 AndAlso txtSGroup.SelectedRow IsNot Nothing AndAlso BCSystem.BCSecurity.IsInsert("CBROperDebtAdjustments", "")
    End Sub

    Private Sub mnuAdjustmentCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdjustmentCreate.Click
        ' Several items are confirmed and created in the background; a single item runs at once
        ' without confirmation, and because the menu needs a selection, SelectedItems(0) exists.
        If lvwDebts.SelectedItems.Count > 1 Then
            If BCMainUI.MessageExclamationQuery(String.Format(My.Resources.BROper_DebtAdjustment_message_Create, txtSGroup.textBox.Text, ToShortDateString(dtpDate.Value)), MessageBoxButtons.OKCancel) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            RunWorkerAsync(AddressOf createSelectedAdjustments, AddressOf checkError, False)
        Else
            If lvwDebts.SelectedItems(0).Tag Is Nothing Then Exit Sub
            Dim resBO As BOResult = CreateNewAjustment(lvwDebts.SelectedItems(0).Tag, txtSGroup.SelectedObject, dtpDate.Value)
            If resBO.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(resBO.ErrDescription)
                Exit Sub
            End If

            lvwDebts.RefreshItem(lvwDebts.SelectedItems(0))
            BCMainUI.MessageInformation(My.Resources.BROper_DebtAdjustment_message_Created)
        End If
    End Sub
#End Region

End Class
