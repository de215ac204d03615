' Shows a contact's tasks as a list in which linked tasks are indented under the task they link
' to, and drives the task context menu. Right-clicking reads the selected row from whichever tab
' is active and uses it to enable Edit and Delete. The Add submenu is filled once, from a list of
' object types. Add, Edit and double-click all go through EditTasks, which opens the task dialog.
' After a delete or a confirmed dialog, the Actual list and the task list are both refreshed.
Imports BCBaseViews.BCBaseControls, BCBaseViews.BCDialog, BCBaseViews.BCBaseDialogEvents
Imports BCSystem2007
Imports BCSystem2007.BOSearchParameters
Imports System.Drawing.Drawing2D


Partial Public Class ContactView
    Inherits BCViews.BCBaseUC

    Private Enum LVItemType
        lviFirmInfo = 0
        lviTask = 1
        lviDocument = 2
        lviRepair = 3
        lviAttachment = 4
    End Enum
    ''' <summary>
    ''' Pairs a list item's kind with its object identifier and source row.
    ''' </summary>
    Private Structure LVItemTypeInfo
        Public Type As LVItemType
        Public OID As String
        Public Row As DataRow
    End Structure

    ''' <summary>
    ''' Adds one conShift more than GetShift returns for the row. If building the text throws, for
    ''' example when Item is Nothing, the cell is left empty instead of failing the list fill.
    ''' </summary>
    Private Function DependentColumnConverter_TaskTypeName(ByVal Item As Object, ByVal Row As System.Data.DataRow, ByVal ParentRow As System.Data.DataRow) As String
        Try
            Return conShift & GetShift(Row) & Item.ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Walks up the chain of linked tasks recursively and adds one conShift for each ancestor
    ''' found. Example: C links to B, and B links to A, which has no link; GetShift(C) finds B, then
    ''' GetShift(B) finds A, which returns empty, giving two shifts.
    ''' </summary>
    Private Shared Function GetShift(ByVal Row As DataRow) As String
        If Row.IsNull("LinkedTaskID") Then Return String.Empty
#Disable Warning ES0007 ' Painus kintamasis esančiam DataRow objektui
        ' Looks up the parent by ID, skipping a parent whose own link points back to this row, so
        ' that two tasks linked to each other do not recurse endlessly.
        Dim row1() As DataRow = Row.Table.Select(String.Format(" ID={0} and (LinkedTaskID IS NULL OR LinkedTaskID<>{1})", Row("LinkedTaskID"), Row("ID")), "PlanDate")
#Enable Warning ES0007 ' Painus kintamasis esančiam DataRow objektui
        If row1.Length = 0 Then Return String.Empty
        Return conShift & GetShift(row1(0))
    End Function

    Private Sub lvwTasks_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwTasks.ItemAdd
        ' Priority 2 gets no icon, 3 gets PriorityHigh and any other value gets PriorityLow.
        If e.Row("Completed") = 1 Then e.Item.ForeColor = Color.DarkGray
        If e.Row("Priority") <> 2 Then
            Dim imgkey As String = "PriorityLow"
            If e.Row("Priority") = 3 Then imgkey = "PriorityHigh"
            e.Item.ImageKey = imgkey
        End If
        ' Child tasks are those whose LinkedTaskID equals this ID, newest plan date first. IsNull
        ' maps a missing link to 0, so unlinked tasks only match an ID of 0.
        If Not e.ParentRow Is Nothing Then
            e.DependentRows = e.Row.Table.Select(String.Format("IsNull(LinkedTaskID,0)={0}", e.Row("ID")), "PlanDate Desc")
        End If
    End Sub
    Private Sub mnuTask_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuTasks.Opening
        ' An unsaved contact has no tasks to act on, so the menu is suppressed.
        If boolNew Then
            e.Cancel = True
        Else
            Dim lv As ListView = lvwTasks
            Dim Row As DataRow = Nothing
            If tcContact.SelectedTab Is tbpActual Then
                lv = lvwActual
                If lvwActual.SelectedItems.Count > 0 Then
                    Row = lvwActual.SelectedItems.Item(0).Tag.Row
                End If
            ElseIf lv.SelectedItems.Count > 0 Then
                Row = DirectCast(lvwTasks.SelectedItems.Item(0).Tag, DataRow)
            End If
            ' On the Actual tab the Tag is read late-bound through .Row, while the Tasks tab
            ' stores the DataRow directly.
            mnuTaskEdit.Enabled = (lv.SelectedItems.Count > 0 AndAlso Not Row Is Nothing)
            mnuTaskEdit.Tag = Row
            ' Delete requires Edit to be possible, plus either update rights on CCRMMaster or
            ' being the row's manager.
            mnuTaskDelete.Enabled = (mnuTaskEdit.Enabled AndAlso (BCMainUI.BCSecurity.IsUpdate("CCRMMaster", "") OrElse Row("ManagerID") = BCSystem.BCSettings.UserSettings.Row("ID")))
            mnuTaskDelete.Tag = Row
            ' Filled only while empty. A failed load leaves it empty, so the next opening tries
            ' again.
            If mnuTaskAdd.DropDownItems.Count = 0 Then
                'Fill AddCommands

#Disable Warning ES0007 ' Painus kintamasis esančiam DataRow objektui
                Dim BOResult As DalriVan.BOResult = BCMainUI.GetObjectUI("O3000300").Properties("GetBCObjectList", String.Format("'{0}',Null,'{1}'", BCObjectUIO.OID, ProjectUIO.OIDR))
#Enable Warning ES0007 ' Painus kintamasis esančiam DataRow objektui
                If BOResult.ErrCode <> 0 Then
                    mnuTaskAdd.Enabled = False
                    Exit Sub
                End If
                mnuTaskAdd.Enabled = True
                ' Only types with at least one status are offered, sorted by Preview. Each item's
                ' Tag keeps its row, which becomes EditTasks' RowStatusType.
                Dim rows() As DataRow = BOResult.Table.Select("StatusesCount>0", "Preview")
                Dim TaskItem As ToolStripItem
                For Each statusRow As DataRow In rows
                    TaskItem = mnuTaskAdd.DropDownItems.Add(statusRow("Preview"))
                    TaskItem.Tag = statusRow
                    AddHandler TaskItem.Click, AddressOf mnuTaskAdd_Click
                Next
                BOResult = Nothing
            End If
        End If
    End Sub

    Private Sub mnuTaskAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
        EditTasks(Nothing, DirectCast(sender.tag, DataRow))
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaskDelete.Click
        Dim BCObjectUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIO(DirectCast(sender.Tag, DataRow)("OIDR"))
        If Not BCObjectUIO Is Nothing Then
            Dim BOResult As DalriVan.BOResult = BCObjectUIO.DeleteBCObject(True)
            If BOResult.ErrCode <> 0 Then
                ' Error code 4 ends the delete silently. Any other error is shown and skips the
                ' refresh.
                If BOResult.ErrCode = 4 Then
                    Exit Sub
                Else
                    BCMainUI.MessageError(BOResult.ErrDescription)
                    Exit Sub
                End If
            End If
            BOResult = Nothing
        End If
        ' Also reached when no UIO is found for the row's OIDR.
        RefreshActual(True)

        lvwTasks_Refresh(True) 'kad buvo galima prisegti dokumentą
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaskEdit.Click
        EditTasks(sender.Tag, Nothing)
    End Sub

    Private Sub lvwTasks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTasks.DoubleClick
        If lvwTasks.SelectedItems.Count = 0 Then Exit Sub
        EditTasks(DirectCast(lvwTasks.SelectedItems.Item(0).Tag, DataRow), Nothing)

    End Sub
    ''' <summary>
    ''' A Nothing row means a new task, using the default OIDR. Otherwise the row's own OIDR selects
    ''' the object to edit.
    ''' </summary>
    Private Sub EditTasks(ByVal row As DataRow, Optional ByVal RowStatusType As DataRow = Nothing)
        Dim OIDR As String = "O3000400"
        If Not row Is Nothing Then OIDR = row("OIDR")
        Dim frmTask As New ContactTaskView
        frmTask.CRMContactUIO = BCObjectUIO
        frmTask.RowStatusType = RowStatusType
        frmTask.TableContactTasks = GetContactTasks(False).Table
        frmTask.BCObjectUIO = BCMainUI.GetObjectUIO(OIDR)
        ' If no UIO can be obtained, the dialog is disposed without being shown.
        If frmTask.BCObjectUIO Is Nothing Then
            frmTask.Dispose()
            Exit Sub
        End If
        Dim DR As DialogResult = frmTask.ShowDialog
        frmTask.Dispose()
        ' The lists are reloaded only when the dialog closes with something other than Cancel.
        If DR = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        RefreshActual(True)
        lvwTasks_Refresh(False)
        frmTask = Nothing
    End Sub

End Class
