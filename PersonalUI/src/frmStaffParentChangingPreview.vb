''' <summary>
''' Shows a preview of staff-position reassignments and lets the user restore the previous
''' reassignment for one selected row. The list is filled on demand through the
''' "GetParentHistoryPreview" call. Each list item keeps its source DataRow in Tag, and the restore
''' path reads that row back. A restore is refused while another object's reassignment is still
''' recorded. Otherwise it runs the trigger-disable, restore and trigger-enable calls inside one
''' transaction, then refreshes MainBCNode and reloads the list.
''' </summary>
Public Class frmStaffParentChangingPreview
    Public DatePreview As Date
    ''' <summary>
    ''' Refreshed after a successful commit, so it must be assigned before a restore runs.
    ''' </summary>
    Public MainBCNode As BCViews.BCTreeNode
    Private Sub frmStaffParentChangingPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateColumns()
    End Sub

    Private Sub CreateColumns()
        With lvwHistory
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False


            ' The keys given here must match the SubItems keys that FillHistory writes to, or
            ' those lookups fail.
            .Columns.Clear()
            .AddColumn("Preview", "Objekto pavadinimas", HorizontalAlignment.Left, 150, False, "")
            .AddColumn("DepartmentName", "Padalinys / Skyrius", HorizontalAlignment.Left, 150, False, "")
            .AddColumn("NewParentName", "Pavaldumas", HorizontalAlignment.Left, 150, False, "")
            .AddColumn("DateFrom", "Pakeitimo data", HorizontalAlignment.Center, 90, False, "")
            .AddColumn("OldParentName", "Senas pavaldumas", HorizontalAlignment.Left, 150, False, "")

        End With
    End Sub

    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
        FillHistory()
    End Sub

    Private Sub FillHistory()
        Dim Result As DalriVan.BOResult
        Dim DataTable As DataTable
        Dim LI As ListViewItem
        Dim Row As DataRow
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        lvwHistory.Items.Clear()
        Result = BCObjectUIO.Properties("GetParentHistoryPreview", "None")
        If Not Result.ErrCode = 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(Result.ErrDescription)
            ' Once loading fails, the button stays disabled, so the list cannot be reloaded from
            ' this form.
            btnFill.Enabled = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        DataTable = Result.Table
        Result = Nothing
        For Each Row In DataTable.Rows
            LI = lvwHistory.AddNewLI
            ' The row is kept on the item so RestoreParentConnection can build its parameters from
            ' the selection.
            LI.Tag = Row
            LI.Text = Row.Item("Preview")
            With LI.SubItems
                ' The column key and the source field differ here: the "DepartmentName" column
                ' shows ParentDepartmentName.
                .Item("DepartmentName").Text = Row.Item("ParentDepartmentName")
                .Item("DateFrom").Text = Row.Item("DateFrom")
                .Item("NewParentName").Text = Row.Item("NewParentName")
                .Item("OldParentName").Text = Row.Item("OldParentName")
            End With
        Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub mnuActions_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuActions.Opening
        ' Restore needs a selected row, because RestoreParentConnection reads SelectedItems(0)
        ' without checking.
        mnuAction_Restore.Enabled = lvwHistory.Items.Count > 0 AndAlso lvwHistory.SelectedItems.Count > 0
    End Sub
    Private Sub mnuAction_Restore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_Restore.Click
        If BCSystem2007.BCMainUI.MessageExclamationQuery("Ar tikrai norite atstatyti buvusį pavaldumą?", _
                                                         MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        RestoreParentConnection()
    End Sub

    Private Sub RestoreParentConnection()
        Dim Transaction As BCSystem2007.sqlTransactionResult
        Dim Result As DalriVan.BOResult
        Dim Row As DataRow
        Dim DataTable As DataTable
        Dim Rows() As DataRow
        Row = lvwHistory.SelectedItems(0).Tag
        Result = BCObjectUIO.Properties("GetNodeData", CreateParametersForNodeData(Row))
        If Not Result.ErrCode = 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(Result.ErrDescription)
            Exit Sub
        End If
        DataTable = Result.Table
        Result = Nothing

        ' Any other row in the node data with DateToParentHistory set blocks the restore, and only
        ' the first such row is reported. For example, if the selected PersonalStaffID is 15 and a
        ' row with ID 12 has a date, the user is told to restore object 12's reassignment first.
        Rows = DataTable.Select("ID <> " & Row.Item("PersonalStaffID").ToString & " AND NOT DateToParentHistory IS NULL")
        If Rows.Length > 0 Then
            Result = BCObjectUIO.Properties("GetBCObject", "'" & Rows(0).Item("OIDR").ToString & "'")
            If Not Result.ErrCode = 0 Then
                BCSystem2007.BCMainUI.MessageExclamation(Result.ErrDescription)
                Exit Sub
            End If
            BCSystem2007.BCMainUI.MessageExclamation("Atstatymas neleidžiamas!" & ControlChars.CrLf & _
                                                     "Pirmiau reikia atstatyti objekto" & ControlChars.CrLf & _
                                                     Result.Table.Rows(0).Item("Preview").ToString & ControlChars.CrLf & _
                                                     "pavaldumą.")
            Exit Sub
        End If

        ' Every later failure rolls back this transaction before exiting, so the database calls
        ' are committed together or not at all.
        Transaction = BCSystem2007.BCMainUI.BeginTransaction(0)
        If Not Transaction.ErrCode = 0 Then
            BCSystem2007.BCMainUI.MessageError(Transaction.ErrDescription)
            Exit Sub
        End If


        ' The delete trigger is disabled only for the duration of the restore call and is
        ' re-enabled before commit.
        Result = BCObjectUIO.Properties("DisableTriggerDelete", "NONE")
        If Not Result.ErrCode = 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(Result.ErrDescription)
            BCSystem2007.BCMainUI.RollbackTransaction(0)
            Exit Sub
        End If
        Result = Nothing


        Result = BCObjectUIO.Properties("RestoreParentConnection", CreateParametersForRestore(Row))
        If Not Result.ErrCode = 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(Result.ErrDescription)
            BCSystem2007.BCMainUI.RollbackTransaction(0)
            Exit Sub
        End If
        Result = Nothing


        Result = BCObjectUIO.Properties("EnableTriggerDelete", "NONE")
        If Not Result.ErrCode = 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(Result.ErrDescription)
            BCSystem2007.BCMainUI.RollbackTransaction(0)
            Exit Sub
        End If
        Result = Nothing

        BCSystem2007.BCMainUI.CommitTransaction(0)
        MainBCNode.NodeRefresh()
        BCSystem2007.BCMainUI.MessageInformation("Padaryta!")
        ' Reloading drops the restored row from the list if the preview no longer returns it.
        FillHistory()

    End Sub

    Private Function CreateParametersForNodeData(ByVal Row As DataRow) As String
        ' Produces two quoted values, the prefixed staff ID and the DateFrom short date. The date
        ' text follows the current culture's short date format.
        Return String.Format("'{0}','{1}'", _
                             "O01019" & "00" & Row.Item("PersonalStaffID").ToString, _
                             Row.Item("DateFrom").ToShortDateString)
    End Function
    Private Function CreateParametersForRestore(ByVal Row As DataRow) As String
        ' For example, PersonalStaffID 15 and OldPersonalStaffID 12 give "15,12,'<short date>'".
        ' The IDs are left unquoted, and only the date is quoted.
        Return String.Format("{0},{1},'{2}'", _
                             Row.Item("PersonalStaffID").ToString, _
                             Row.Item("OldPersonalStaffID").ToString, _
                             Row.Item("DateFrom").ToShortDateString)
    End Function
End Class
