' Context-menu handlers for the contact center's task list, along with the routine that opens a
' task for editing. Each list item's Tag holds a DataRow, and the menu items' Tags carry the rows
' that the handlers pass on. Both edit and add lead into EditTasks, which loads the contact
' object, its task table and a task object by key, then shows ContactTaskView modally. Delete and
' edit act on the list's first selected item, so one must be selected.
Imports BCSystem2007
Imports DalriVan
Partial Public Class ContactCenterView
    Inherits BCViews.BCBaseUCSimple

    Private Sub mnuTaskNewContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The desktop key joins the literal prefix, the menu row's ID and the selected firm's OIDR
        ' with '#', for example prefix#12#firmOIDR.
        BCMainUI.PutBCObjectToDesktop(String.Format("{0}#{1}#{2}", "O3000100", sender.Tag.Item("ID"), txtSFirm.SelectedOIDR), False)
    End Sub

    Private Sub mnuTaskAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The sender's Tag goes in as the second argument, so it is non-null, and EditTasks then
        ' builds a new-task key instead of opening the row's existing task.
        EditTasks(mnuTaskEdit.Tag, sender.tag)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaskDelete.Click
        Dim taskUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp(String.Concat("O3000400", CType(sender.Tag, DataRow).Item("TaskID")), True)
        If Not taskUIO Is Nothing Then
            Dim result As BOResult = taskUIO.DeleteBCObject(True)
            ' An error code of 4 returns quietly, while any other nonzero code shows its
            ' description; in both cases the list item is kept.
            If result.ErrCode <> 0 Then
                If result.ErrCode = 4 Then
                    Exit Sub
                Else
                    BCMainUI.MessageError(result.ErrDescription)
                    Exit Sub
                End If
            End If
            result = Nothing
        End If

        ' Reached after a successful delete or when no task object could be loaded, so the row is
        ' removed from the list in both cases.
        lvwTasks.SelectedItems(0).Remove()
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaskEdit.Click
        EditTasks(sender.Tag)
    End Sub


    Private Enum ActualListViewMode As Integer
        Client
        ClienList
    End Enum
    ''' <summary>Priority column value: 2 shows no priority icon.</summary>
    Private Enum ActualListViewPriority As Integer
        Quastionable = 2
    End Enum
    ''' <summary>Bold column value: 2 draws the row in Courier New.</summary>
    Private Enum ActualListViewBackground As Integer
        BCModule = 2
    End Enum
    Private Sub EditTasks(ByVal row As DataRow, Optional ByVal RowStatusType As DataRow = Nothing)
        Dim objectOIDR As String = CStr(row.Item("OIDR"))

        ' EditTasks stops silently if the contact object, its row or its task table is
        ' unavailable.
        Dim crmContactUIO As BCObjectUIO = BCMainUI.GetObjectUIOtemp(row.Item("OIDR"), True)
        If crmContactUIO Is Nothing Then
            Exit Sub
        End If
        If crmContactUIO.Row Is Nothing Then
            Exit Sub
        End If

        Dim tableContactTasks As DataTable = crmContactUIO.Properties("GetContactTasks", crmContactUIO.OIDR).Table
        If tableContactTasks Is Nothing Then
            Exit Sub
        End If

        ' With a status row the key is the bare prefix; otherwise the row's TaskID is appended, so
        ' TaskID 57 gives the prefix followed by 57.
        Dim taskOIDR As String = "O3000400"
        If RowStatusType Is Nothing Then
            taskOIDR = String.Concat("O3000400", row.Item("TaskID"))
        End If

        Dim taskView As New ContactTaskView
        taskView.CRMContactUIO = crmContactUIO
        taskView.RowStatusType = RowStatusType
        taskView.TableContactTasks = tableContactTasks
        taskView.BCObjectUIO = CType(BCMainUI.GetObjectUIO(taskOIDR), ContactTaskUIO)
        If taskView.BCObjectUIO Is Nothing Then
            taskView.Dispose()
            Exit Sub
        End If

        ' Opening a task drops the bold font from its list item by resetting it to the list's own
        ' font.
        If lvwTasks.SelectedItems(0).Font.Bold = True Then
            lvwTasks.SelectedItems(0).Font = lvwTasks.Font
        End If

        ' The dialog is disposed as soon as it closes, whatever result it returns.
        Dim DR As Windows.Forms.DialogResult = taskView.ShowDialog()
        taskView.Dispose()
        If DR = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        taskView = Nothing
    End Sub
    Private Sub mnuTaskToDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaskToDesktop.Click
        BCMainUI.PutBCObjectToDesktop(CType(lvwTasks.SelectedItems(0).Tag, DataRow).Item("OIDR"), False)
    End Sub

    ''' <summary>
    ''' Any change to the period or to the project, contract, object or manager filters empties the
    ''' task list.
    ''' </summary>
    Private Sub PeriodTasks_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PeriodTasks.ValueChanged, txtSProject.AfterSelect, txtSContract.AfterSelect, txtSObject.AfterSelect, txtSTargetManager.AfterSelect
        Me.lvwTasks.ClearItems()
    End Sub

End Class
