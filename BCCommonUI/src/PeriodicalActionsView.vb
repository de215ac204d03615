' Lists scheduled jobs with their error history, and shows and switches the state of a background
' service. On load the form sets up both lists' columns and wires RefreshSources as the job list's
' refresh delegate. It loads data through that delegate and then asks for the service state.
' RefreshSources fills the job list and keeps the whole history table in tblErrorMessages, which
' the Note column and item clicks filter per job by ScheduledJobID. The service menu items call
' FillState with a requested state, and RefreshServiceState then shows only the item that reverses
' the current state.
Imports DalriVan
Imports BCBaseViews
Imports BCSystem2007

Public Class PeriodicalActionsView
    ''' <summary>
    ''' Holds every history row from the last successful refresh; while it is Nothing, the Note
    ''' column and the history list stay empty.
    ''' </summary>
    Private tblErrorMessages As DataTable

    Private Sub PeriodicalActionsView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub

    Private Sub InitForm()
        With lvwPeriodicalActions
            .AddColumn("Preview", My.Resources.conPeriodicalAction_lvwScheduledJobs_Name, HorizontalAlignment.Left, 300)
            ' Yes/no columns pass their value through ColumnCoverter_YesNo, while the date and
            ' number columns use format strings.
            .AddColumn("IsEnabled", My.Resources.conPeriodicalAction_lvwScheduledJobs_IsEnabled, HorizontalAlignment.Center, 80, True, AddressOf ColumnCoverter_YesNo)
            .AddColumn("FirstRunOn", My.Resources.conPeriodicalAction_lvwScheduledJobs_FirstRun, HorizontalAlignment.Left, 120, True, "yyyy.MM.dd HH:mm:ss")
            .AddColumn("IsRepeatable", My.Resources.conPeriodicalAction_lvwScheduledJobs_IsRepeat, HorizontalAlignment.Center, 120, True, AddressOf ColumnCoverter_YesNo)
            .AddColumn("NextRunOn", My.Resources.conPeriodicalAction_lvwScheduledJobs_NextRun, HorizontalAlignment.Left, 120, True, "yyyy.MM.dd HH:mm:ss")
            .AddColumn("LastStartOn", My.Resources.conPeriodicalAction_lvwScheduledJobs_LastRunStart, HorizontalAlignment.Left, 120, True, "yyyy.MM.dd HH:mm:ss")
            .AddColumn("LastRunOn", My.Resources.conPeriodicalAction_lvwScheduledJobs_LastRunEnd, HorizontalAlignment.Left, 120, True, "yyyy.MM.dd HH:mm:ss")
            .AddColumn("LastRunOK", My.Resources.conPeriodicalAction_lvwScheduledJobs_LastRunOK, HorizontalAlignment.Center, 120, True, AddressOf ColumnCoverter_YesNo)
            ' The Note column is computed from the whole row by ColumnCoverter_Note rather than
            ' shown as stored.
            .AddColumn("Note", My.Resources.conPeriodicalAction_lvwScheduledJobs_Note, HorizontalAlignment.Center, 300, True, AddressOf ColumnCoverter_Note)
            .RefreshDelegate = AddressOf RefreshSources
        End With

        With lvwHistory
            .AddColumn("ErrorDate", My.Resources.conPeriodicalAction_lvwHistory_Date, HorizontalAlignment.Left, 120, True, "yyyy.MM.dd HH:mm:ss")
            .AddColumn("ErrorNumber", My.Resources.conPeriodicalAction_lvwHistory_Number, HorizontalAlignment.Left, 60, True, "#0")
            .AddColumn("ErrorLine", My.Resources.conPeriodicalAction_lvwHistory_Line, HorizontalAlignment.Left, 60, True, "#0")
            .AddColumn("ErrorMessage", My.Resources.conPeriodicalAction_lvwHistory_Text, HorizontalAlignment.Left, 900)
        End With

        ' Runs RefreshSources through the delegate, so jobs and history are loaded before the
        ' service state is queried.
        lvwPeriodicalActions.RefreshFromDelegate()

        Call FillState()
    End Sub

    Public Function ColumnCoverter_YesNo(ByVal Item As Object, ByVal Row As DataRow) As String
        Try
            ' CBool throws on DBNull or on a value it cannot convert, and the catch turns that
            ' into an empty cell.
            If CBool(Item) Then
                Return My.Resources.conPeriodicalAction_Yes
            Else
                Return My.Resources.conPeriodicalAction_No
            End If

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Public Function ColumnCoverter_Note(ByVal Item As Object, ByVal Row As DataRow) As String
        ' A note appears only for a job whose last run failed and only when history is loaded; it
        ' is the history row with the highest ID for that job, e.g. between rows with IDs 5 and 9,
        ' the message of 9.
        If Row.IsNull("LastRunOK") Then Return String.Empty
        If CBool(Row("LastRunOK")) = False AndAlso Not tblErrorMessages Is Nothing Then
            Dim fstRow As DataRow = (From r As DataRow In tblErrorMessages.Rows
                                     Where r("ScheduledJobID") = Row("ID")
                                     Order By r("ID") Descending).FirstOrDefault()
            If Not fstRow Is Nothing Then
                Return fstRow("ErrorMessage").ToString()
            End If
        End If
        Return String.Empty
    End Function


    Private Sub mnuActions_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuActions.Opening
        ' Cancels the context menu when nothing is selected, so Edit runs only with a selection.
        e.Cancel = lvwPeriodicalActions.SelectedItems.Count = 0
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        Call EditItem()
    End Sub

    Private Sub lvwPeriodicalActions_ItemAdd(ByVal sender As Object, ByVal e As BCListViewEventArgs) Handles lvwPeriodicalActions.ItemAdd
        ' Red marks a job whose last run failed and which is disabled or has no enabled value; a
        ' failed job that is still enabled keeps its normal colour.
        If e.Row.IsNull("LastRunOK") = False AndAlso Not e.Row("LastRunOK") AndAlso _
            (e.Row.IsNull("IsEnabled") OrElse Not e.Row("IsEnabled")) Then
            e.Item.ForeColor = Color.Red
        End If
    End Sub

    Private Sub lvwPeriodicalActions_ItemClick(ByVal sender As Object, ByVal e As BCListViewEventArgs) Handles lvwPeriodicalActions.ItemClick
        ' The Tag of the selected item is cast to its job DataRow, so a selected item is required
        ' here.
        Dim row = DirectCast(lvwPeriodicalActions.SelectedItems(0).Tag, DataRow)
        Me.lblDescription.Text = row("Description")
        ' Without a history table only the description changes, and the history list keeps its old
        ' rows.
        If tblErrorMessages Is Nothing Then Exit Sub
        lvwHistory.Items.Clear()
        ' Same job filter as the Note column, newest first by ID.
        Dim rows As DataRow() = tblErrorMessages.Select(String.Format("ScheduledJobID={0}", row("ID")), "ID Desc")
        lvwHistory.FillRows(rows)
    End Sub

    Private Sub lvwPeriodicalActions_ItemDoubleClick(ByVal sender As Object, ByVal e As BCListViewEventArgs) Handles lvwPeriodicalActions.ItemDoubleClick
        Call EditItem()
    End Sub

    Private Sub EditItem()
        Using fmr As New PeriodicalActionItemView
            Dim row = DirectCast(lvwPeriodicalActions.SelectedItems(0).Tag, DataRow)
            fmr.Row = row
            fmr.BCObjectUIO = BCObjectUIO
            ' The editor receives the row itself, and on OK the list is refilled from that row's
            ' table, so edits show without another server call.
            If fmr.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lvwPeriodicalActions.FillRows(row.Table)
            End If
        End Using
    End Sub

    Private Sub RefreshSources()
        Dim res As BOResult
        ' The culture name is passed wrapped in single quotes.
        res = Me.BCObjectUIO.Properties("GetScheduledJobs", String.Format("'{0}'", BCSystem.BCSettings.ApplicationSettings.CultureName))
        ' On error, both lists keep their previous contents.
        If res.ErrCode <> 0 Then BCMainUI.MessageError(res.ErrDescription) : Exit Sub
        res.Table.TableName = "BC_ScheduledJobs"
        Dim tblJobs As DataTable = res.Table
        res = Nothing

        res = Me.BCObjectUIO.Properties("GetScheduledJobsHistory", "NONE")
        ' If history fails, the new jobs are not shown either, and tblErrorMessages keeps its
        ' previous table.
        If res.ErrCode <> 0 Then BCMainUI.MessageError(res.ErrDescription) : Exit Sub
        tblErrorMessages = res.Table
        res = Nothing

        ' Jobs are filled only after the history is stored, so the Note converter sees current
        ' messages; history stays empty until a job is clicked.
        Call lvwPeriodicalActions.FillRows(tblJobs)
        Call lvwHistory.Items.Clear()
    End Sub

    Private Sub FillState(Optional ByVal TurnON As Integer = 2)
        ' Values below 2 come from the menu items (0 to turn off, 1 to turn on) and need
        ' confirmation; the default 2 used at load skips the prompt.
        If TurnON < 2 AndAlso BCMainUI.MessageExclamationQuery(My.Resources.conPeriodicalAction_msg_ServiceOnOff, MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        SetCursorWait()
        Dim res As BOResult = Me.BCObjectUIO.Properties("GetServiceBrokerState", TurnON.ToString(), False)
        ' The wait cursor is reset on both the error path and the success path.
        If res.ErrCode <> 0 Then BCMainUI.MessageError(res.ErrDescription) : SetCursorDefault() : Exit Sub
        SetCursorDefault()
        RefreshServiceState(res.Row)
        res = Nothing
    End Sub

    Private Sub RefreshServiceState(ByVal Row As DataRow)
        ' Exactly one of the two service menu items is visible, the one that switches the current
        ' state.
        If CBool(Row("State")) Then
            lblState.Text = My.Resources.conPeriodicalAction_SeviceOn
            lblState.ForeColor = Me.BcLineWithLabel1.ForeColor
            Me.mnuServiceTurnOff.Visible = True
            Me.mnuServiceTurnOn.Visible = False
        Else
            lblState.Text = My.Resources.conPeriodicalAction_SeviceOFF
            lblState.ForeColor = Color.Red
            Me.mnuServiceTurnOff.Visible = False
            Me.mnuServiceTurnOn.Visible = True
        End If
    End Sub

    Private Sub mnuServiceTurnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServiceTurnOff.Click
        Call FillState(0)
    End Sub

    Private Sub mnuServiceTurnOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServiceTurnOn.Click
        Call FillState(1)
    End Sub
End Class
