' A dialog that creates or edits one contact task: its type, object, target manager, plan date,
' description and priority, a list of dated status steps, an optional link to another task, and
' whether the current user supervises it. The caller sets BCObjectUIO, CRMContactUIO,
' TableContactTasks and, for a new task, RowStatusType before Load. InitForm then runs the Prepare
' steps while boolChanging is set, so bound-control events skip validation, and sets permissions
' last. TaskRow and the current status row stay in edit mode until Save ends the edits and saves
' through BCObjectUIO, or Cancel rolls them back for an existing task. InputValidation runs after
' each edit and enables Save only while the plan date is not before the first listed status date.
Imports DalriVan

Public Class ContactTaskView
  Inherits BCBaseViews.BCDialog
  ''' <summary>
  ''' For a new task, its ID becomes TaskTypeID and its OIDR names the object whose status types
  ''' seed the status list.
  ''' </summary>
  Private _RowStatusType As DataRow
  Public Property RowStatusType() As DataRow
    Get
      Return _RowStatusType
    End Get
    Set(value As DataRow)
      _RowStatusType = value
    End Set
  End Property
  ''' <summary>
  ''' Source of the tasks offered in cmbLinkedTasks as link targets.
  ''' </summary>
  Private _TableContactTasks As DataTable
  Public Property TableContactTasks() As DataTable
    Get
      Return _TableContactTasks
    End Get
    Set(value As DataTable)
      _TableContactTasks = value
    End Set
  End Property
  ''' <summary>
  ''' The contact that owns the task: its Preview becomes the caption and its row ID becomes a new
  ''' task's ContactID.
  ''' </summary>
  Private _CRMContactUIO As BCSystem2007.BCObjectUIO
  Public Property CRMContactUIO() As BCSystem2007.BCObjectUIO
    Get
      Return _CRMContactUIO
    End Get
    Set(value As BCSystem2007.BCObjectUIO)
      _CRMContactUIO = value
    End Set
  End Property
  ''' <summary>
  ''' The task being edited: Row holds its fields, Ds holds the CRMContactTaskStatuses and
  ''' CRMSupervisors tables, and Save persists them all.
  ''' </summary>
  Private _BCObjectUIO As ContactTaskUIO
  Public Property BCObjectUIO() As ContactTaskUIO
    Get
      Return _BCObjectUIO
    End Get
    Set(value As ContactTaskUIO)
      _BCObjectUIO = value
    End Set
  End Property
  Dim TableClone As DataTable = Nothing
  Dim TaskRow As DataRow
  ''' <summary>
  ''' The user name wrapped in underscores, appended to UserRead to mark the task read; the
  ''' underscores stop one name matching inside another, e.g. "_Ann_" is not found in "_Joanna_".
  ''' </summary>
  Dim conMyReadintgMarker As String = "_" & BCSystem2007.BCSystem.BCSettings.UserSettings.Name & "_"
  Private Sub Dialog_Load(sender As Object, e As System.EventArgs) Handles Me.Load
    ' Every Prepare step reads TaskRow, so it must be set before InitForm; a null ID marks a task
    ' not yet saved.
    TaskRow = BCObjectUIO.Row
    Me.Text = CRMContactUIO.Preview
    dtpPlanDate.DateTimePicker.CustomFormat = "yyyy.MM.dd HH:mm"
    dtpPlanDate.DateTimePicker.Format = DateTimePickerFormat.Custom
    dtpStatusDate.DateTimePicker.CustomFormat = "yyyy.MM.dd HH:mm"
    dtpStatusDate.DateTimePicker.Format = DateTimePickerFormat.Custom
    txtSType.SelectEnable = TaskRow.IsNull("ID")
    InitForm()
  End Sub
  Private Sub InitForm()
    ' Binding and filling controls raise their change events; the flag makes InputValidation and
    ' the status and supervise handlers ignore them.
    boolChanging = True
    PrepareTaskRow()
    PrepareStatuses()
    PrepareLinkedTask()
    ' Runs last because it reads CurrentRow, which PrepareStatuses picks.
    PpeparePermissions()
    boolChanging = False
  End Sub
  Private IsUpdateable As Boolean
  Private IsUpdateableStatuses As Boolean
  Private IsUpdatable As Boolean
  ''' <summary>
  ''' A new task is fully editable and keeps the designer's control states. An existing one needs
  ''' the CCRMContacts update right and IsUpdateable(False); failing that, IsUpdateable(True) still
  ''' decides whether statuses and the secondary fields can be edited.
  ''' </summary>
  Private Sub PpeparePermissions()
    If TaskRow.IsNull("ID") Then
      IsUpdateable = True
      IsUpdateableStatuses = True
      Return
    End If
    IsUpdateable = BCSystem2007.BCSystem.BCSecurity.IsUpdate("CCRMContacts", "")
    If IsUpdateable Then IsUpdateable = BCObjectUIO.IsUpdateable(False)
    If Not IsUpdateable Then
      IsUpdateableStatuses = BCObjectUIO.IsUpdateable(True)
    Else
      IsUpdateableStatuses = True
    End If
    dtpPlanDate.Enabled = IsUpdateable
    txtSType.SelectEnable = IsUpdatable
    cmbLinkedTasks.Enabled = IsUpdateableStatuses
    txtSObject.SelectEnable = IsUpdateableStatuses
    btnSetAllTargetManager.Enabled = IsUpdateableStatuses
    txtObjectComment.Enabled = IsUpdateableStatuses
    btnObjectComment.Enabled = IsUpdateableStatuses
    txtDescription.Enabled = IsUpdateableStatuses
    cmbPriority.Enabled = IsUpdateableStatuses
    txtStatusDescription.Enabled = BCObjectUIO.IsUpdateableStatus(CurrentRow)
    dtpStatusDate.Enabled = dtpStatusDate.Enabled
    txtSTargetStepManager.SelectEnable = dtpStatusDate.Enabled
  End Sub
  Private Sub PrepareTaskRow()
    If TaskRow.IsNull("ID") Then
      Dim dtOper As Date
      dtOper = Today()
      ' Today's date with the current hour and minute and zero seconds, matching the
      ' minute-precision picker format; at 14:37:52 this gives 14:37:00.
      dtOper = New Date(dtOper.Year, Today().Month, Today.Day, Now.Hour, Now.Minute, 0)
      dtpPlanDate.ChangeDateWithoutChanged(dtOper)
      ' Written to both picker and row because the picker is only bound to PlanDate later, in
      ' PrepareRow.
      TaskRow("PlanDate") = dtOper
    End If
    PrepareRow()
    cmbPriority.ImageList = BCSystem2007.BCMainUI.IList16
    cmbPriority.Items.Add(New BCBaseViews.ComboBoxIconItem(My.Resources.con_ContactTaskView_PriorityLow, "PriorityLow"))
    cmbPriority.Items.Add(New BCBaseViews.ComboBoxIconItem(My.Resources.con_ContactTaskView_PriorityNormal, String.Empty))
    cmbPriority.Items.Add(New BCBaseViews.ComboBoxIconItem(My.Resources.con_ContactTaskView_PriorityHigh, "PriorityHigh"))
    ' Priority 1, 2 and 3 map to the Low, Normal and High items at indexes 0, 1 and 2; the change
    ' handler below writes index + 1 back.
    cmbPriority.SelectedIndex = TaskRow("Priority") - 1
    gbMain.Text = String.Format(My.Resources.con_ContactTaskView_MainGroupBox, TaskRow("ManagerName"))
    PrepareSupervise()
  End Sub
  Private Sub PrepareRow()
    If TaskRow.IsNull("ID") Then
      ' A new task gets its keys here, and status rows and supervisor rows later refer to this
      ' GUID.
      TaskRow("GUID") = Guid.NewGuid()
      TaskRow("ContactID") = CRMContactUIO.Row("ID")
      TaskRow("TaskTypeID") = RowStatusType("ID")
    Else
      ' An existing task is marked read by this user and saved at once, before BeginEdit, so the
      ' mark persists even if the dialog is cancelled.
      If Not TaskRow("UserRead").ToString.Contains(conMyReadintgMarker) Then
        TaskRow("UserRead") += conMyReadintgMarker
        BCObjectUIO.Save(Nothing)
      End If
    End If
    ' Holds the field changes until EndEdit in Save or CancelEdit in Cancel.
    TaskRow.BeginEdit()
    txtSType.BindingObjectOID = "O3000300"
    ' BindingObjectOID picks the object the selector browses; each binding calls InputValidation
    ' on changes.
    BindControl(TaskRow.Table, txtSType, "TaskTypeID", AddressOf InputValidation, "", "")
    txtSObject.BindingObjectOID = "O3000206"
    BindControl(TaskRow.Table, txtSObject, "ObjectID", AddressOf InputValidation, "", "")
    txtSTargetManager.BindingObjectOID = "O0001401"
    BindControl(TaskRow.Table, txtSTargetManager, "TargetManagerID", AddressOf InputValidation, "", "")
    BindControl(TaskRow.Table, dtpPlanDate, "PlanDate", AddressOf InputValidation, "", "")
    BindControl(TaskRow.Table, txtObjectComment, "ObjectComment", AddressOf InputValidation, "", "")
    BindControl(TaskRow.Table, txtDescription, "Description", AddressOf InputValidation, "", "")
  End Sub
  Private Sub cmbPriority_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbPriority.SelectedValueChanged
    TaskRow("Priority") = cmbPriority.SelectedIndex + 1
    InputValidation(Nothing, Nothing)
  End Sub
  ''' <summary>
  ''' Skipped during initialisation and when the user may edit neither the task nor the current
  ''' step. The first list item is the status with the lowest StatusTypeCode; e.g. with that step
  ''' dated 10:00 and a plan of 09:30 both turn pink and Save is disabled.
  ''' </summary>
  Private Sub InputValidation(ByVal sender As Object, ByVal e As ConvertEventArgs)
    If boolChanging Then Return
    If (Not IsUpdateableStatuses) AndAlso (Not BCObjectUIO.IsUpdateableStatus(CurrentRow)) Then Return
    Dim IsValid As Boolean = True
    Dim objValue As Object = dtpPlanDate.DateTimePicker.Value
    If objValue < lvwSatuses.Items(0).Tag.Item("Date") Then
      dtpPlanDate.BackColor = Color.LightPink
      lvwSatuses.Items(0).BackColor = Color.LightPink
      IsValid = False
    Else
      dtpPlanDate.BackColor = Me.BackColor
      lvwSatuses.Items(0).BackColor = lvwSatuses.BackColor
    End If
    btnSave.Enabled = IsValid
  End Sub
  Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
    ' When IsUpdateable(True) is false the user must confirm before saving; answering No keeps the
    ' dialog open with the edits intact.
    If Not BCObjectUIO.IsUpdateable(True) Then
      If BCSystem2007.BCMainUI.MessageQuestionYesNo("Po išsaugojimo nebegalėsite redaguoti šios užduoties. Ar norite tęsti?") = Windows.Forms.DialogResult.No Then
        Return
      End If
    End If
    TaskRow.EndEdit()
    ' UserRead is reduced to this user's marker, so every other user sees the saved task as
    ' unread.
    TaskRow("UserRead") = conMyReadintgMarker
    If Not CurrentRow Is Nothing Then
      CurrentRow.EndEdit()
    End If
    ' Index 0 is the empty item PrepareLinkedTask adds first, so it and no selection (-1) both
    ' clear the link.
    If cmbLinkedTasks.SelectedIndex < 1 Then
      BCObjectUIO.Row("LinkedTaskID") = DBNull.Value
    Else
      BCObjectUIO.Row("LinkedTaskID") = DirectCast(cmbLinkedTasks.SelectedItem, cmbLinkedItem).Row("ID")
    End If
    Dim ResultObj As DalriVan.BOResult = BCObjectUIO.Save(Nothing)
    ' On error the message is shown and the dialog stays open for another try.
    If ResultObj.ErrCode <> 0 Then
      Call BCSystem2007.BCMainUI.MessageError(ResultObj.ErrDescription)
      Return
    End If
    ResultObj = Nothing
    DialogResult = Windows.Forms.DialogResult.OK
    Close()
  End Sub
  ''' <summary>
  ''' Only an existing task is rolled back; for a new task the rows added here stay in the tables.
  ''' </summary>
  Protected Overrides Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    btnSave.Enabled = False
    DialogResult = Windows.Forms.DialogResult.Cancel
    If Not TaskRow.IsNull("ID") Then
      TaskRow.CancelEdit()
      BCObjectUIO.Ds.Tables("CRMContactTaskStatuses").RejectChanges()
      BCObjectUIO.Ds.Tables("CRMSupervisors").RejectChanges()
    End If
    Me.Close()
  End Sub
  Private tblCRMContactTaskStatuses As DataTable
  Private Sub PrepareStatuses()
    tblCRMContactTaskStatuses = BCObjectUIO.Ds.Tables("CRMContactTaskStatuses")
    ' An empty status table means a new task, so one status row per status type is created first.
    If tblCRMContactTaskStatuses.Rows.Count = 0 Then AddStatusesForNewTask()
    lvwSatuses.SmallImageList = Nothing
    lvwSatuses_Refresh()
    PrepareStatusesRows()
  End Sub
  Private Sub lvwSatuses_Refresh()
    If lvwSatuses.Columns.Count = 0 Then
      lvwSatuses.AddColumn("StatusTypeName", My.Resources.con_ContactTaskView_lvwStatuses_State, HorizontalAlignment.Left, 200)
      lvwSatuses.AddColumn("Date", My.Resources.con_ContactTaskView_lvwStatuses_Date, HorizontalAlignment.Left, 100, True, "yyyy.MM.dd HH:mm")
      lvwSatuses.AddColumn("Description", My.Resources.con_ContactTaskView_lvwStatuses_Comment, HorizontalAlignment.Left, 250,
                           True, New BCBaseViews.BCColumn.ColumnCoverterDelegate(AddressOf ColumnCoverter_Description))
      lvwSatuses.AddColumn("ManagerName", My.Resources.con_ContactTaskView_lvwStatuses_Manager, HorizontalAlignment.Left, 200)
    End If
    ' Rows are listed sorted by StatusTypeCode, and each item's Tag is read elsewhere as its
    ' DataRow.
    lvwSatuses.FillRows(tblCRMContactTaskStatuses.Select(String.Empty, "StatusTypeCode"))
  End Sub
  ''' <summary>
  ''' Strips line breaks so a multi-line comment fits on one list line.
  ''' </summary>
  Public Function ColumnCoverter_Description(Item As Object, Row As DataRow) As String
    Return Item.ToString.RemoveString(vbCrLf, CompareMethod.Binary)
  End Function
  Private CurrentRow As DataRow
  Private Sub PrepareStatusesRows()
    ' The current step is the dated row with the highest StatusTypeCode; with codes 10, 20, 30 and
    ' dates on 10 and 20 it is 20. With no dated row the table's first row is used, and with no
    ' rows Save is hidden.
    CurrentRow = (From r As DataRow In (From r As Object In tblCRMContactTaskStatuses.Rows Select r = DirectCast(r, DataRow) Where Not r.IsNull("Date")) Select r Order By r("StatusTypeCode") Descending).FirstOrDefault
    If CurrentRow Is Nothing Then
      If tblCRMContactTaskStatuses.Rows.Count > 0 Then
        CurrentRow = tblCRMContactTaskStatuses.Rows(0)
      End If
    End If
    If CurrentRow Is Nothing Then
      btnSave.Visible = False
      Return
    End If
    txtSTargetStepManager.BindingObjectOID = "O0001401"
    BindControl(CurrentRow.Table, txtSTargetStepManager, "TargetManagerID", AddressOf InputValidation, "", "")
    BindControl(CurrentRow.Table, dtpStatusDate, "Date", AddressOf InputValidation, "", "")
    BindControl(CurrentRow.Table, txtStatusDescription, "Description", AddressOf InputValidation, "", "")
    For Each Item As ListViewItem In lvwSatuses.Items
      If Item.Tag Is CurrentRow Then Item.Selected = True
    Next
    ' Moving the binding position makes all controls bound in GroupBox1 show CurrentRow.
    GroupBox1.BindingContext(CurrentRow.Table).Position = CurrentRow.Table.Rows.IndexOf(CurrentRow)
    CurrentRow.BeginEdit()
  End Sub
  Private Sub AddStatusesForNewTask()
    ' If the status type's OIDR names no object, no status rows are created.
    Dim objUIO As BCSystem2007.BCObjectUIO = DirectCast(BCObjectUIO.BCMainUI.GetObjectUIO(CStr(RowStatusType("OIDR"))), BCSystem2007.BCObjectUIO)
    If objUIO Is Nothing Then Return
    Dim tblCRMContactStatusTypes As DataTable = objUIO.Ds.Tables("CRMContactStatusTypes")
    Dim rowTaskStatus As DataRow
    For Each rowContactStatusType In tblCRMContactStatusTypes.Rows
      rowTaskStatus = tblCRMContactTaskStatuses.Rows.Add()
      rowTaskStatus("TaskGUID") = TaskRow("GUID")
      rowTaskStatus("StatusTypeID") = rowContactStatusType.Item("ID")
      rowTaskStatus("Description") = String.Empty
      rowTaskStatus("StatusTypeCode") = rowContactStatusType.Item("Code")
      rowTaskStatus("StatusTypeName") = rowContactStatusType.Item("Name")
      ' Only the step whose StandardCode is "Recorded" is dated at creation, with the current
      ' minute.
      If rowContactStatusType.Item("StandardCode") = "Recorded" Then
        rowTaskStatus("Date") = New Date(Today.Year, Today.Month, Today.Day, Now.Hour, Now.Minute, 0)
      End If
    Next
  End Sub
#Region "Statuses"
  ''' <summary>
  ''' Clicking a step makes it current and puts the binding on it; an undated step gets the current
  ''' minute proposed in the picker.
  ''' </summary>
  Private Sub lvwSatuses_ItemClick(sender As Object, e As BCBaseViews.BCListViewEventArgs) Handles lvwSatuses.ItemClick
    If lvwSatuses.SelectedItems.Count = 0 Then Return
    CurrentRow = lvwSatuses.SelectedItems(0).Tag
    GroupBox1.BindingContext(CurrentRow.Table).Position = CurrentRow.Table.Rows.IndexOf(CurrentRow)
    CurrentRow.BeginEdit()
    If CurrentRow.IsNull("Date") Then
      dtpStatusDate.ChangeDateWithoutChanged(New Date(Today.Year, Today.Month, Today.Day, Now.Hour, Now.Minute, 0))
    End If
  End Sub
  Private Sub dtpPlanDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpPlanDate.ValueChanged
    InputValidation(Nothing, Nothing)
  End Sub
  ''' <summary>
  ''' A step can be dated only when the step listed above it is dated, and not earlier than it. If
  ''' that step is undated the box is unchecked; if its date is 10:00, picking 09:00 resets to
  ''' 10:00. The resets are made under boolChanging so they don't re-enter. Unchecking blanks the
  ''' date shown in the list.
  ''' </summary>
  Private Sub dtpStatusDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpStatusDate.ValueChanged
    If boolChanging Then Return
    If lvwSatuses.SelectedItems.Count = 0 Then Return
    If dtpStatusDate.DateTimePicker.Checked Then
      If lvwSatuses.Items.Count > 0 Then
        If lvwSatuses.Items.IndexOf(lvwSatuses.SelectedItems(0)) > 0 Then
          Dim prevRow As DataRow = lvwSatuses.Items(lvwSatuses.Items.IndexOf(lvwSatuses.SelectedItems(0)) - 1).Tag
          If prevRow.IsNull("Date") Then
            boolChanging = True
            dtpStatusDate.DateTimePicker.Checked = False
            boolChanging = False
            Return
          Else
            If prevRow("Date") > dtpStatusDate.DateTimePicker.Value Then
              boolChanging = True
              dtpStatusDate.DateTimePicker.Value = prevRow("Date")
              boolChanging = False
              Return
            End If
          End If
        End If
      End If
    End If
    Dim strDate As String = String.Empty
    If dtpStatusDate.DateTimePicker.Checked Then
      strDate = dtpStatusDate.DateTimePicker.Value.ToString("yyyy.MM.dd HH:mm")
    End If
    lvwSatuses.SelectedItems(0).SubItems("Date").Text = strDate
  End Sub
  Private Sub txtStatusDescription_TextChanged(sender As Object, e As EventArgs) Handles txtStatusDescription.TextChanged
    If lvwSatuses.SelectedItems.Count = 0 Then Return
    lvwSatuses.SelectedItems(0).SubItems("Description").Text = txtStatusDescription.Text.RemoveString(vbCrLf, CompareMethod.Binary)
  End Sub
  Private Sub txtSTargetStepManager_BCTreeViewNodeClick(sender As Object, e As BCViews.ViewEventNodeArgs) Handles txtSTargetStepManager.BCTreeViewNodeClick
    ' A manager can be chosen if statuses are editable, or if this step is editable and the user
    ' picks themselves; otherwise the click is cancelled.
    e.Cancel = Not (IsUpdateableStatuses OrElse (BCObjectUIO.IsUpdateableStatus(CurrentRow) AndAlso e.Row("ID") = BCObjectUIO.BCSettings.UserSettings.Row("ID")))
  End Sub
  Private Sub txtSTargetStepManager_AfterSelect(sender As Object, e As EventArgs) Handles txtSTargetStepManager.AfterSelect
    If lvwSatuses.SelectedItems.Count = 0 Then Return
    lvwSatuses.SelectedItems(0).SubItems("ManagerName").Text = txtSTargetStepManager.textBox.Text
  End Sub
#End Region
#Region "Linked tasks"
  ''' <summary>
  ''' A combo entry for one task row; a Nothing row is the "no link" entry and shows as empty text.
  ''' </summary>
  Private Class cmbLinkedItem
    Public Property Row As DataRow
    ''' <summary>
    ''' Shared across all items, and set by PrepareLinkedTask before any item is built, because the
    ''' indent is computed in the constructor.
    ''' </summary>
    Public Shared Property boolWithHierarchy As Boolean = True
    Public Sub New(Row)
      Me.Row = Row
      If Row Is Nothing Then Return
      strShift = GetShift(Row)
    End Sub
    Dim strShift As String = String.Empty
    Shared conShift As String = " ."
    Private Shared Function GetShift(Row As DataRow) As String
      If Not boolWithHierarchy OrElse Row Is Nothing Then Return String.Empty
      If Row.IsNull("LinkedTaskID") Then Return String.Empty
      ' Finds the parent task, excluding one that links back to this row, and adds " ." per
      ' ancestor; if A is the root, B links to A and C to B, B gets " ." and C " . .".
      Dim arrR As DataRow() = Row.Table.Select(String.Format(" ID={0} and isnull(LinkedTaskID,0)<>{1}", Row("LinkedTaskID"), Row("ID")), "PlanDate")
      If arrR.Length = 0 Then Return String.Empty
      Return conShift & GetShift(arrR(0))
    End Function
    Public Overrides Function ToString() As String
      If Row Is Nothing Then Return String.Empty
      Return String.Format("{0}{1}:{2}", strShift, Row("TaskTypeName"), Row("Description"))
    End Function
  End Class
  Private arrAvailablelForLinkingTasks As DataRow()
  Private Sub PrepareLinkedTask()
    ' A new task is offered only unlinked tasks. An existing one is offered any task but itself
    ' and the tasks linked directly to it.
    Dim strFilter As String = "LinkedTaskID is null"
    If Not BCObjectUIO.Row.IsNull("ID") Then strFilter = String.Format("(ID<>{0} and isnull(LinkedTaskID,0)<>{0})", BCObjectUIO.Row("ID"))
    arrAvailablelForLinkingTasks = TableContactTasks.Select(strFilter, "PlanDate")
    Dim boolWithHierarchy As Boolean = True
    Dim arrDirectLinkedTasks = (From r As DataRow In arrAvailablelForLinkingTasks Where r.IsNull("LinkedTaskID")).ToArray
    ' Indented hierarchy is used only when some offered task is unlinked; otherwise all are listed
    ' flat.
    If arrDirectLinkedTasks.Length = 0 Then
      arrDirectLinkedTasks = arrAvailablelForLinkingTasks
      boolWithHierarchy = False
    End If
    cmbLinkedItem.boolWithHierarchy = boolWithHierarchy
    cmbLinkedTasks.Items.Add(New cmbLinkedItem(Nothing))
    ' Rows are visited by PlanDate; each row not yet listed is added where the order reaches it,
    ' followed by its descendants, and the existence check keeps every task to one entry.
    For Each Row As DataRow In arrAvailablelForLinkingTasks
      If Not IsTaskExistInCmb(Row) Then
        cmbLinkedTasks.Items.Add(New cmbLinkedItem(Row))
        If boolWithHierarchy Then AddDependentRows(Row)
      End If
    Next
    ' Preselects the task this one already links to, if it is among the offered rows.
    If Not BCObjectUIO.Row.IsNull("LinkedTaskID") Then
      Dim arrItems = (From Item As cmbLinkedItem In cmbLinkedTasks.Items Where Not Item.Row Is Nothing AndAlso Item.Row("ID") = BCObjectUIO.Row("LinkedTaskID")).ToArray
      If arrItems.Length > 0 Then
        cmbLinkedTasks.SelectedItem = arrItems(0)
      End If
    End If
  End Sub
  Private Sub AddDependentRows(ParentRow As DataRow)
    ' Descendants are added depth-first, each level sorted by PlanDate, drawn only from the
    ' offered rows.
    Dim arrDependentLinkedTasks = (From r As DataRow In arrAvailablelForLinkingTasks Where Not r.IsNull("LinkedTaskID") AndAlso r("LinkedTaskID") = ParentRow("ID") Order By r("PlanDate") Select r).ToArray
    If arrDependentLinkedTasks.Length = 0 Then Return
    For Each Row As DataRow In arrDependentLinkedTasks
      If Not IsTaskExistInCmb(Row) Then
        cmbLinkedTasks.Items.Add(New cmbLinkedItem(Row))
        AddDependentRows(Row)
      End If
    Next
  End Sub
  Private Function IsTaskExistInCmb(ByVal Row As DataRow) As Boolean
    Dim arrItems = (From Item As cmbLinkedItem In cmbLinkedTasks.Items Where Not Item.Row Is Nothing AndAlso Item.Row("ID") = Row("ID")).ToArray
    Return arrItems.Length > 0
  End Function
  Private Sub cmbLinkedTasks_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbLinkedTasks.SelectedValueChanged
    InputValidation(Nothing, Nothing)
  End Sub
#End Region
#Region "Supervise"
  Private Sub PrepareSupervise()
    ' The checkbox is shown only when a target manager other than the current user is chosen and
    ' the user has the CCRMMaster permission.
    Dim ISOtherUser As Boolean = txtSTargetManager.SelectedOIDR.Length > 0 AndAlso Not txtSTargetManager.SelectedOIDR = BCSystem2007.BCSystem.BCSettings.UserSettings.Row("OIDR").ToString
    chkSupervise.Visible = (ISOtherUser AndAlso BCSystem2007.BCSystem.BCSecurity.IsPermission("CCRMMaster", ""))
    If Not ISOtherUser Then
      If chkSupervise.Checked Then
        chkSupervise.Checked = False
        ' Called directly because boolChanging is set here in both callers, so the
        ' CheckStateChanged handler would not remove the supervisor row.
        ManageSupervise()
      End If
    Else
      ' Reflects an existing supervisor row; set under boolChanging, so no row is added by this.
      chkSupervise.Checked = IsSupervisor()
    End If
  End Sub
  ''' <summary>
  ''' Keeps at most one CRMSupervisors row for the current user: checking adds one unless it exists,
  ''' unchecking deletes the first one found.
  ''' </summary>
  Private Sub ManageSupervise()
    Dim ManagerID As Integer = CInt(BCSystem2007.BCSystem.BCSettings.UserSettings.Row("ID"))
    Dim arrSupervise As DataRow() = BCObjectUIO.Ds.Tables("CRMSupervisors").Select("ManagerID=" & ManagerID.ToString)
    If chkSupervise.Checked Then
      If arrSupervise.Length = 1 Then Return
      Dim rowSup As DataRow = BCObjectUIO.Ds.Tables("CRMSupervisors").Rows.Add()
      rowSup("CRMContactTaskGUID") = BCObjectUIO.Row("GUID")
      rowSup("ManagerID") = ManagerID
    Else
      If arrSupervise.Length = 0 Then Return
      arrSupervise(0).Delete()
    End If
  End Sub
  Private Function IsSupervisor() As Boolean
    If Not BCSystem2007.BCSystem.BCSecurity.IsPermission("CCRMMaster", "") Then Return False
    ' CurrentRows leaves out deleted rows, so a supervision removed in this session counts as
    ' absent.
    Dim arrSup As DataRow() = BCObjectUIO.Ds.Tables("CRMSupervisors").Select("ManagerID=" & BCSystem2007.BCSystem.BCSettings.UserSettings.Row("ID").ToString, String.Empty, DataViewRowState.CurrentRows)
    Return arrSup.Length > 0
  End Function
  Private Sub chkSupervise_CheckStateChanged(sender As Object, e As EventArgs) Handles chkSupervise.CheckStateChanged
    If boolChanging Then Return
    InputValidation(Nothing, Nothing)
    ManageSupervise()
  End Sub
  Private Sub txtSTargetManager_AfterSelect(sender As Object, e As EventArgs) Handles txtSTargetManager.AfterSelect
    boolChanging = True
    PrepareSupervise()
    boolChanging = False
  End Sub
  Private Sub lvwSatuses_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwSatuses.ItemSelectionChanged
    Dim boolEnable As Boolean = False
    ' Step controls are enabled only while a selected step is editable; a deselection disables
    ' them.
    If e.IsSelected Then boolEnable = e.IsSelected AndAlso BCObjectUIO.IsUpdateableStatus(DirectCast(e.Item.Tag, DataRow))
    txtSTargetStepManager.SelectEnable = boolEnable
    dtpStatusDate.Enabled = boolEnable
    txtStatusDescription.Enabled = boolEnable
    btnSetAllTargetManager.Enabled = boolEnable
  End Sub
#End Region
  Private Sub btnSetAllTargetManager_Click(sender As Object, e As EventArgs) Handles btnSetAllTargetManager.Click
    ' Copies the current step's target manager to every editable step, then refreshes the list so
    ' the new names appear.
    For Each Row As DataRow In tblCRMContactTaskStatuses.Select
      If BCObjectUIO.IsUpdateableStatus(Row) Then
        Row("TargetManagerID") = CurrentRow("TargetManagerID")
        Row("ManagerName") = txtSTargetStepManager.textBox.Text
      End If
    Next
    lvwSatuses_Refresh()
    InputValidation(Nothing, Nothing)
  End Sub
End Class
