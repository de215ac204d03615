Imports BCBaseViews
Imports DalriVan
Imports BCSystem2007
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports BCViews

Partial Public Class ContactCenterView
    Inherits BCBaseUCSimple

#Region "Firms"
    Private Sub FirmsPrimaryRefresh()
        With lvwFirms
            If .Columns.Count = 0 Then
                'Name, Region, Address, Tel, Email
                .AddColumn("Preview", My.Resources.con_ContactCenterView_lvwFirmColumn_Name, HorizontalAlignment.Left, 300, True, AddressOf ColumnCoverter_Name)
                .AddColumn("Tel", My.Resources.con_ContactCenterView_lvwFirmColumn_Tel, HorizontalAlignment.Left, 100, False, "")
                .AddColumn("EMAIL", My.Resources.con_ContactCenterView_lvwFirmColumn_Email, HorizontalAlignment.Left, 100, False, "")
                .AddColumn("Region", My.Resources.con_ContactCenterView_lvwFirmColumn_Region, HorizontalAlignment.Left, 200)
                .AddColumn("Address", My.Resources.con_ContactCenterView_lvwFirmColumn_Address, HorizontalAlignment.Left, 400, False, "")
                .RefreshDelegate = AddressOf lvwFirms_Refresh
            End If
        End With
    End Sub
    Private sqlCmdFirms As SqlClient.SqlCommand
    Private Sub lvwFirms_Refresh()
        ElapsedTimerFirms.StartTimerWithDisabling(btnFirmRefreshCancel, Nothing)
        Dim Result As BOResultCommon = Me.txtSFirm.BCObjectUIO.PropertiesA("GetFirmsList", GetFirmsParameters, Me, AddressOf Fill_lvwFirms)
        If Result.ErrCode <> 0 Then
            ElapsedTimerFirms.StopTimer(False)
            BCMainUI.MessageExclamation(Result.ErrDescription)
            sqlCmdFirms = Nothing
        Else
            sqlCmdFirms = CType(Result.BCProperty, SqlClient.SqlCommand)
        End If
    End Sub
    Protected Sub Fill_lvwFirms(ByVal tbl As DataTable)
        lvwFirms.FillRows(tbl)
        ElapsedTimerFirms.StopTimer(False)
    End Sub

    Private Sub btnFirmRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirmRefresh.Click
        If txtFind.TextLength > 0 Then
            lvwFirms_Refresh()
        End If
    End Sub
    Private Sub btnFirmRefreshCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirmRefreshCancel.Click
        Me.CancelAsynchSQLCommand(sqlCmdFirms)
        sqlCmdFirms = Nothing
        ElapsedTimerFirms.StopTimer(False)
    End Sub
    Private Function GetFirmsParameters() As String
        Dim Find As String = txtFind.Text.Replace("'", String.Empty).Trim.Replace(" ", "%")
        Return String.Format("'{0}',{1},0,0,{2},{3},{4},{5}", Find, chkName.CheckState.ToInt, chkRegion.CheckState.ToInt, chkAddress.CheckState.ToInt, chkTel.CheckState.ToInt, chkEmail.CheckState.ToInt)
    End Function
    Private Sub lvwFirms_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwFirms.ItemAdd
        e.Item.ImageKey = "O0000100"
    End Sub

    Private Sub mnuFirms_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuFirms.Opening
        e.Cancel = Me.lvwFirms.SelectedItems.Count = 0
    End Sub

    Private Sub mnuFirmToDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFirmToDesktop.Click
        Dim Row As DataRow = CType(lvwFirms.SelectedItems(0).Tag, DataRow)
        BCMainUI.PutBCObjectToDesktop(CType(Row("OIDR"), String), False)
    End Sub

    Private Sub mnuFirmRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFirmRefresh.Click
        txtSFirm.BCObjectUIO = CType(BCMainUI.GetObjectUIO(CStr(CType(lvwFirms.SelectedItems(0).Tag, DataRow).Item("OIDR")), True), BCObjectUIO)
        tcMain.SelectedTab = tbpActuals
        Application.DoEvents()
        btnActualRefresh_Click(Nothing, Nothing)
    End Sub

    Private Sub lvwFirms_ItemDoubleClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwFirms.ItemDoubleClick
        Dim Row As DataRow = TryCast(lvwFirms.SelectedItems(0).Tag, DataRow)
        BCMainUI.PutBCObjectToDesktop(CStr(Row.Item("OIDR")), False)
    End Sub
#End Region
#Region "CrmRepair"
    Private Sub InitRepairs()
        RepairsPrimaryRefresh()
    End Sub
    Private Sub RepairsPrimaryRefresh()
        With lvwRepairs

            If .Columns.Count = 0 Then
                .AddColumn("Number", My.Resources.con_ContactCenterView_lvwRepairColumn_Number, HorizontalAlignment.Left, 150, True, AddressOf ColumnCoverter_RepairNumber)
                .AddColumn("ProductName", My.Resources.con_ContactCenterView_lvwRepairColumn_Product, HorizontalAlignment.Left, 300)
                .AddColumn("StatusName", My.Resources.con_ContactCenterView_lvwRepairColumn_State, HorizontalAlignment.Left, 180, False, "")
                .AddColumn("Manager", My.Resources.con_ContactCenterView_lvwRepairColumn_Manager, HorizontalAlignment.Left, 180, False, "")
                .RefreshDelegate = AddressOf lvwRepairs_Refresh
            End If
            .ClearItems()
        End With
    End Sub
    Public Function ColumnCoverter_RepairNumber(ByVal Item As System.Object, ByVal Row As System.Data.DataRow) As String
        Return Item.ToString()
    End Function
    Public Function ColumnCoverter_Name(ByVal Item As System.Object, ByVal Row As System.Data.DataRow) As String
        Return Item.ToString()
    End Function
    Private sqlCmdRepair As SqlClient.SqlCommand
    Private Sub lvwRepairs_Refresh()
        If txtSFirm.SelectedOIDR.Length < 9 Then Exit Sub
        ElapsedTimerRepair.StartTimerWithDisabling(btnRepairRefreshCancel, Nothing)
        Dim Result As BOResultCommon = BCObjectUIO.BCMainUI.GetObjectUI("O3020100").PropertiesA("GetRepairList", GetRepairsParameters, Me, AddressOf Fill_lvwRepairs)
        If Result.ErrCode <> 0 Then
            ElapsedTimerRepair.StopTimer(False)
            BCMainUI.MessageExclamation(Result.ErrDescription)
            sqlCmdRepair = Nothing
        Else
            sqlCmdRepair = CType(Result.BCProperty, SqlClient.SqlCommand)
        End If
    End Sub
    Protected Sub Fill_lvwRepairs(ByVal tbl As DataTable)
        lvwRepairs.FillRows(tbl)
        ElapsedTimerRepair.StopTimer(False)
    End Sub
    Private Sub btnRepairRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepairRefresh.Click
        If txtSFirm.SelectedOIDR.Length > 8 Then
            lvwRepairs_Refresh()
        End If
    End Sub

    Private Sub btnRepairRefreshCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepairRefreshCancel.Click
        Me.CancelAsynchSQLCommand(sqlCmdRepair)
        sqlCmdRepair = Nothing
        ElapsedTimerRepair.StopTimer(False)
    End Sub
    Private Function GetRepairsParameters() As String
        Return String.Format("'{0}',1", txtSFirm.SelectedOIDR)
    End Function
    Private Sub lvwRepairs_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwRepairs.ItemAdd
        If e.Row.Item("Completed") = 1 Then
            e.Item.ForeColor = Color.DarkGray
        End If
        e.Item.ImageKey = BCMainUI.GetObjectUI("O3020100").GetIconKey(e.Row).Icon
    End Sub

    Private Sub mnuRepairs_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuRepairs.Opening
        mnuRepairToDesktop.Enabled = lvwRepairs.SelectedItems.Count > 0 AndAlso lvwRepairs.SelectedItems.Item(0).Tag IsNot Nothing
    End Sub

    Private Sub mnuRepairToDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepairToDesktop.Click
        Dim Row As DataRow = CType(lvwRepairs.SelectedItems(0).Tag, DataRow)
        BCMainUI.PutBCObjectToDesktop(CType(Row("OIDR"), String), False)
    End Sub

    Private Sub mnuRepairNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepairNew.Click
        Dim Row As DataRow = CType(CObj(BCMainUI.GetObjectUI("O3020100")).SelectOrderType(Me.txtSFirm), DataRow)
        If Row Is Nothing Then
            Exit Sub
        End If
        BCMainUI.PutBCObjectToDesktop(String.Format("{0}#{1}#{2}", "O3020100", Row.Item("ID"), txtSFirm.SelectedOIDR), AddressOf TradeDocumentSaved, "AfterSaveObject")
    End Sub
    Private Sub TradeDocumentSaved(ByVal BCObjectUIO As IBCObjectEvents, ByVal e As BCObjectEventArgs)
        Dim OUIO As BCSystem2007.BCObjectUIO = TryCast(BCObjectUIO, BCSystem2007.BCObjectUIO)
        If OUIO Is Nothing AndAlso e.OIDR.Length < 8 Then
            BCMainUI.BCHandlerRemove(e.EventGUID)
            Exit Sub
        End If
        If OUIO Is Nothing Then
            OUIO = BCMainUI.GetObjectUIOtemp(e.OIDR, True)
        End If
        BCMainUI.BCHandlerRemove(e.EventGUID)
    End Sub

#End Region
#Region "Tasks"
    Private Sub InitTasks()
        txtSFirm.BCObjectUIO = CType(BCMainUI.GetObjectUIO("O0000100", True), BCObjectUIO)
        txtSTargetManager.BCObjectUIO = CType(BCMainUI.GetObjectUIO(CStr(BCMainUI.BCSettings.UserSettings.Row.Item("OIDR")), True), BCObjectUIO)
        txtSProject.BCObjectUIO = CType(BCMainUI.GetObjectUIO("O3000204", True), BCObjectUIO)
        txtSObject.BCObjectUIO = CType(BCMainUI.GetObjectUIO("O3000206", True), BCObjectUIO)
        txtSContract.BCObjectUIO = CType(BCMainUI.GetObjectUIO("O3010100", True), BCObjectUIO)

        TaskPrimaryRefresh()
    End Sub
    Private Sub btnTaskRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaskRefresh.Click
        TaskRefreshAsync()
    End Sub
    Private Sub TaskPrimaryRefresh()
        Me.lvwTasks.Items.Clear()
        If lvwTasks.Columns.Count = 0 Then
            lvwTasks.AddColumn("ProjectName", My.Resources.con_ContactCenterView_LvwColumn_ContactProject, HorizontalAlignment.Left, 100)
            lvwTasks.AddColumn("TargetManagerName", My.Resources.con_ContactTaskView_lvwStatuses_Manager, HorizontalAlignment.Left, 100)
            lvwTasks.AddColumn("FimName", My.Resources.con_ContactCenterView_LvwColumn_Firm, HorizontalAlignment.Left, 100)
            lvwTasks.AddColumn("TypeName", My.Resources.con_ContactCenterView_LvwColumn_ContactType, HorizontalAlignment.Left, 100)
            lvwTasks.AddColumn("Number", My.Resources.con_ContactCenterView_LvwColumn_ContactNumber, HorizontalAlignment.Left, 100, True, AddressOf ColumnCoverter_TaskNumber)
            lvwTasks.AddColumn("Description", My.Resources.con_ContactCenterView_lvwTasksColumn_Description, HorizontalAlignment.Left, 300, True, AddressOf ColumnCoverter_Description)
            lvwTasks.AddColumn("StatusName", My.Resources.con_ContactTaskView_lvwStatuses_State, HorizontalAlignment.Left, 50)
            lvwTasks.AddColumn("PlanDate", My.Resources.con_ContactCenterView_lvwTasksColumn_PlanDate, HorizontalAlignment.Left, 120, True, AddressOf ColumnCoverter_PlaneDate)
            lvwTasks.AddColumn("CompleteDate", My.Resources.con_ContactCenterView_lvwTasksColumn_CompleteDate, HorizontalAlignment.Left, 120, True, "yyyy.MM.dd HH:mm")
            lvwTasks.AddColumn("Information", My.Resources.con_ContactCenterView_LvwColumn_Information, HorizontalAlignment.Left, 150)
            lvwTasks.AddColumn("ObjectName", My.Resources.con_ContactCenterView_LvwColumn_ContactObject, HorizontalAlignment.Left, 150)

            fntTaskBold = New Font(lvwTasks.Font.FontFamily, lvwTasks.Font.Size, FontStyle.Bold)
            fntTaskStrikeout = New Font(lvwTasks.Font.FontFamily, lvwTasks.Font.Size, FontStyle.Strikeout)

            lvwTasks.RefreshDelegate = AddressOf TaskRefreshAsync
        End If

        Dim Result As BOResult = BCObjectUIO.Properties("GetTaskList", GetTaskParameters)
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            Exit Sub
        End If

        lvwTasks.FillRows(Result.Table.Select(GetTaskFilter, conSortOrder))
        Result = Nothing
    End Sub
    Public Shared Function ColumnCoverter_PlaneDate(ByVal Item As System.Object, ByVal Row As System.Data.DataRow) As String
        If Item Is DBNull.Value Then Return String.Empty
        Return CDate(Item).ToDateString("yyyy.MM.dd", "HH:mm")
    End Function
    Public Function ColumnCoverter_Description(ByVal Item As System.Object, ByVal Row As System.Data.DataRow) As String
        If Item.ToString.Length = 0 Then Return Row.Item("Information").ToString()
        Return Item.ToString()
    End Function
    Public Function ColumnCoverter_TaskNumber(ByVal Item As System.Object, ByVal Row As System.Data.DataRow) As String
        Return Row.Item("Number").ToString + Row.Item("ProjectCode").ToString
    End Function
    Private Function GetTaskParameters() As String
        Dim S As String = "'',"
        If txtSFirm.SelectedRow IsNot Nothing Then
            S = String.Format("'{0}',", txtSFirm.SelectedOIDR)
        ElseIf txtSTargetManager.SelectedRow IsNot Nothing Then
            S = String.Format("'{0}',", txtSTargetManager.SelectedOIDR)
        End If
        If chkCompleted.Checked Then
            If chkNoCompleted.Checked Then
                S += "Null,"
            Else
                S += "1,"
            End If
        Else
            If chkNoCompleted.Checked Then
                S += "0,"
            End If
        End If

        If txtSObject.SelectedRow IsNot Nothing Then
            S = String.Format("{0}'{1}',", S, txtSObject.SelectedOIDR)
        Else
            S = String.Format("{0}'',", S)
        End If
        S += String.Format("'{0}','{1}'", BCMainUI.BCSettings.UserSettings.Name, BCMainUI.BCSettings.ApplicationSettings.CultureName)
        Return S
    End Function
    Private Sub TaskRefreshAsync()
        Me.lvwTasks.Items.Clear()
        ElapsedTimerTasks.StartTimerWithDisabling(btnTaskRefreshCancel, Nothing)
        Dim Result As BOResultCommon = BCObjectUIO.PropertiesA("GetTaskList", GetTaskParameters, Me, AddressOf FillTasks)
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(Result.ErrDescription)
            ElapsedTimerTasks.StopTimer(False)
            sqlCmd = Nothing
        Else
            sqlCmd = CType(Result.BCProperty, SqlClient.SqlCommand)

        End If
    End Sub
    Protected Sub FillTasks(ByVal Table As DataTable)

        lvwTasks.FillRows(Table.Select(GetTaskFilter, conSortOrder))
        ElapsedTimerTasks.StopTimer(False)
    End Sub
    Private Function GetTaskFilter() As String
        Dim Result As String = String.Format("isnull(Plandate,#1/1/2900#) >={0} and isnull(Plandate,#1/1/1900#) <=#{1:MM/dd/yyyy HH:mm:ss}# ", _
                                             PeriodTasks.DateFrom.Value.ToUniversalDateString, _
                                             PeriodTasks.DateTo.Value.AddDays(1).AddSeconds(-1))

        If chkNoCompleted.Checked = False Then
            Result += " and Rejected=0 "
        ElseIf chkRejected.Checked AndAlso chkNoRejected.Checked Then
        ElseIf chkRejected.Checked Then
            Result += " and Rejected=1"
        Else
            Result += " and Rejected=0"
        End If
        If txtSContract.SelectedRow IsNot Nothing Then
            Result = String.Format("{0} and OIDR='{1}'", Result, txtSContract.SelectedOIDR)
        ElseIf txtSProject.SelectedRow IsNot Nothing Then
            Result = String.Format("{0} and ProjectName='{1}'", Result, txtSProject.textBox.Text.Replace("'", "''"))
        End If

        If txtSFirm.SelectedRow IsNot Nothing AndAlso txtSTargetManager.SelectedRow IsNot Nothing Then Result = String.Format("{0} and ManagerOIDR='{1}'", Result, txtSTargetManager.SelectedOIDR)

        Return Result
    End Function
    Private Function CreateParameters() As String
        Return String.Empty
    End Function
    Private Sub btnTaskRefreshCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaskRefreshCancel.Click
        Me.CancelAsynchSQLCommand(sqlCmd)
        sqlCmd = Nothing
        ElapsedTimerTasks.StopTimer(False)
    End Sub
    Private Sub lvwTasks_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwTasks.ItemAdd
        Dim OType As String = e.Row.Item("OIDR").ToString

        Dim i As DateTime

        If OType.StartsWith("O3000100") OrElse OType.StartsWith("O3010100") Then
            'start bold

            If OType.StartsWith("O3000100") AndAlso e.Row.Item("UserRead").ToString.ToUpper.Contains(String.Format("_{0}_", BCMainUI.BCSettings.UserSettings.Name.ToUpper())) = False Then
                e.Item.Font = fntTaskBold
            End If
            If e.Row.Item("Rejected") Then
                e.Item.Font = fntTaskStrikeout
            ElseIf e.Row.IsNull("CompleteDate") AndAlso e.Row.IsNull("PlanDate") = False AndAlso e.Row.Item("PlanDate") < Now() Then
                e.Item.ForeColor = Color.Red
            ElseIf Not e.Row.IsNull("CompleteDate") Then
                e.Item.ForeColor = Color.DarkGray
            End If
            i = If(e.Row.IsNull("PlanDate"), Date.MinValue, CDate(e.Row.Item("PlanDate")))
            If i.Year = Today.Year AndAlso i.Month = Today.Month AndAlso i.Day = Today.Day Then
                e.Item.ForeColor = Color.Blue
            ElseIf i.Year = TomorrowDate.Year AndAlso i.Month = TomorrowDate.Month AndAlso i.Day = TomorrowDate.Day Then
                e.Item.ForeColor = Color.Green
            End If
            If OType.StartsWith("O3000100") AndAlso e.Row.Item("Priority") <> 2 Then
                Dim key As String = "PriorityLow"
                If e.Row.Item("Priority") = 3 Then key = "PriorityHigh"
                lvwTasks.SubItemIcon(e.Item, 3, key)
            End If
        End If
        If OType.StartsWith("O3020100") Then
            If e.Row.Item("UserRead").ToString.Contains(String.Format("_{0}_", BCMainUI.BCSettings.UserSettings.Name)) = False Then
                e.Item.Font = fntTaskBold
            End If
            If e.Row.IsNull("CompleteDate") AndAlso e.Row.IsNull("PlanDate") = False AndAlso e.Row.Item("PlanDate") < Now() Then
                e.Item.ForeColor = Color.Red
            ElseIf Not e.Row.IsNull("CompleteDate") Then
                e.Item.ForeColor = Color.DarkGray
            End If
        End If
        Try
            e.Item.ImageKey = BCObjectUIO.BCMainUI.GetObjectUI(OType).GetIconKey(e.Row.Item("OType")).Icon
        Catch ex As Exception
        End Try
    End Sub
    Private Sub chkNoRejected_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoRejected.CheckStateChanged
        If chkNoRejected.Checked = False Then chkRejected.Checked = True
    End Sub

    Private Sub chkRejected_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRejected.CheckStateChanged
        If chkRejected.Checked = False Then chkNoRejected.Checked = True
    End Sub

    Private Sub chkNoCompleted_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoCompleted.CheckStateChanged
        If chkNoCompleted.Checked = False Then chkCompleted.Checked = True
        chkNoRejected.Visible = chkNoCompleted.Checked
        chkRejected.Visible = chkNoCompleted.Checked
    End Sub

    Private Sub chkCompleted_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCompleted.CheckStateChanged
        If chkCompleted.Checked = False Then chkNoCompleted.Checked = True
    End Sub

    Private Sub lvwTasks_ItemDoubleClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwTasks.ItemDoubleClick
        If Me.lvwTasks.SelectedItems.Count = 0 Then Exit Sub
        Dim Row As DataRow = TryCast(Me.lvwTasks.SelectedItems(0).Tag, DataRow)
        If Row Is Nothing Then Exit Sub
        If Row("OIDR").ToString.StartsWith("O3000100") AndAlso Row.IsNull("TaskID") = False Then
            EditTasks(Row, Nothing)
        Else
            BCMainUI.PutBCObjectToDesktop(Row("OIDR").ToString, False)
        End If
    End Sub
    Private Sub mnuTasks_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuTasks.Opening
        With Me.lvwTasks
            If .SelectedItems.Count = 0 Then
                e.Cancel = True
                Exit Sub
            End If
            Dim Row As DataRow = TryCast(.SelectedItems(0).Tag, DataRow)
            If Row Is Nothing Then
                e.Cancel = True
                Exit Sub
            End If
            mnuTaskEdit.Visible = True
            mnuTaskAdd.Visible = True
            mnuTaskDelete.Visible = True
            If Row("OIDR").ToString.StartsWith("O3000100") Then
                PrepareCrmTasksMenu(Row)
            Else
                mnuTaskEdit.Visible = False
                mnuTaskAdd.Visible = False
                mnuTaskDelete.Visible = False
            End If
        End With
    End Sub
    Private Sub PrepareCrmTasksMenu(ByVal Row As DataRow)
        mnuTaskEdit.Enabled = Row IsNot Nothing
        mnuTaskEdit.Tag = Row
        If mnuTaskEdit.Enabled AndAlso Row("OIDR").ToString.StartsWith("O3000100") Then mnuTaskEdit.Enabled = Row.IsNull("TaskID") = False
        mnuTaskDelete.Enabled = If(mnuTaskEdit.Enabled, BCMainUI.BCSecurity.IsUpdate("CCRMMaster", "") OrElse Row("ManagerOIDR") = BCMainUI.BCSettings.UserSettings.Row.Item("OIDR"), False)
        mnuTaskDelete.Tag = Row
        PrepareMenuNewCrmContacts(mnuTaskAdd, Row)
    End Sub
    Private Sub PrepareMenuNewCrmContacts(ByVal mnuNewCantact As ToolStripMenuItem, ByVal Row As DataRow)
        If mnuNewCantact.DropDownItems.Count > 0 Then Exit Sub
        mnuNewCantact.DropDownItems.Clear()
        Dim item As ToolStripItem
        Dim Result As BOResult = BCObjectUIO.Properties("GetProjectList", String.Format("'{0}'", BCMainUI.BCSettings.UserSettings.Name))
        If Result.ErrCode <> 0 Then
            mnuNewCantact.Enabled = False
            Exit Sub
        End If
        mnuNewCantact.Enabled = True
        For Each ProjectRow As DataRow In Result.Rows
            item = mnuNewCantact.DropDownItems.Add(ProjectRow.Item("Name"))
            item.Tag = ProjectRow
            AddHandler item.Click, AddressOf mnuTaskNewContact_Click
        Next
        Result = Nothing
    End Sub
    Private Sub PrepareCrmTasksMnuAddTask(ByVal mnuTaskAdd As ToolStripMenuItem, ByVal Row As DataRow)

    End Sub
#End Region

End Class
