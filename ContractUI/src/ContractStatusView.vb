' Shows a dialog that adds a new contract status row, or edits an existing one, in the
' ContractStatuses table of the owning ContractUIO's dataset; the caller sets BCObjectUIO and,
' when editing, Row before the form loads. On load, FillStatuses decides which statuses the combo
' offers and SetUpDateTO shows the optional end date with a status-specific label, its minimum
' tied to the start date. The boolChanging flag suppresses ValidateInput while controls are filled
' by code, so Save stays disabled until the user edits something. Saving writes every field into
' the row, creating it if needed, and closes with OK.
Imports DalriVan.Extensions

Public Class ContractStatusView
    Public BCObjectUIO As ContractUIO
    Public Row As DataRow
    ''' <summary>
    ''' Loaded when the form is constructed; if it comes back Nothing, the Load handler cancels the
    ''' dialog before any control is filled.
    ''' </summary>
    Private ContractStatusTypes As DataTable = ContractUIO.GetContractStatusTypes()
    Private NextStatuses As Integer()

    Private Sub frmContractStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        If ContractStatusTypes Is Nothing Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If
        FillStatuses()
        DateTo.Value = Nothing
        If Not Row Is Nothing Then
            dtpDate.DateTimePicker.Value = CDate(Row.Item("Date")).ToShortDate()
            txtComments.Text = Row.Item("Comment").ToString
            If Row.IsNull("DateTo") Then
                Me.DateTo.Value = Nothing
            Else
                Me.DateTo.Value = Row.Item("DateTo")
                DateTo.Checked = True
            End If
        Else
            ' For a new row, selects the first entry of NextStatuses. For example, if the latest
            ' status is Follow, NextStatuses is {FollowProlongation, ProlongedContract}, so
            ' FollowProlongation is chosen. If no combo item matches, FirstOrDefault yields
            ' Nothing.
            Me.cmbStatus.SelectedItem = (From T As Object In cmbStatus.Items Where DirectCast(T, ContractStatus).StatusID = Me.NextStatuses(0) Select T).FirstOrDefault
            Me.dtpDate.DateTimePicker.Value = Today
        End If
        SetUpDateTO()
        boolChanging = False
        btnSave.Enabled = False
    End Sub

    Private Sub SetUpDateTO()
        If cmbStatus.SelectedItem Is Nothing Then
            DateTo.Visible = False
        Else
            DateTo.Visible = True
        End If

        ' Keeps the end date's checked state as it was before its minimum is moved to the start
        ' date.
        Dim BState As Boolean = DateTo.Checked
        DateTo.DateTimePicker.MinDate = dtpDate.Value
        DateTo.Checked = BState

        If Not cmbStatus.SelectedItem Is Nothing Then
            Select Case DirectCast(cmbStatus.SelectedItem, ContractStatus).StatusID
                Case ContractStatus.enumStatuses.Active
                    DateTo.LabelTextType = BCBaseViews.enumLabelTextType.From
                Case ContractStatus.enumStatuses.Follow
                    DateTo.LabelTextType = BCBaseViews.enumLabelTextType.From
                Case ContractStatus.enumStatuses.FollowProlongation
                    DateTo.LabelTextType = BCBaseViews.enumLabelTextType.Until
                Case ContractStatus.enumStatuses.ProlongedContract
                    DateTo.LabelTextType = BCBaseViews.enumLabelTextType.ValidUntil
            End Select
        End If
    End Sub

    Private Sub FillStatuses()
        ' Takes the latest existing status by date, using the higher ID to break ties on the same
        ' date.
        Dim BLastContractStatus = BCObjectUIO.Ds.Tables("ContractStatuses").Select(String.Empty, "Date desc,ID desc").FirstOrDefault
        Dim BDRStatus As DataRow
        NextStatuses = {ContractStatus.enumStatuses.Active, _
                        ContractStatus.enumStatuses.Follow, _
                        ContractStatus.enumStatuses.FollowProlongation, _
                        ContractStatus.enumStatuses.ProlongedContract}
        ' Narrowing happens only when adding a row to a contract that already has statuses. With
        ' no history, all four initial statuses stay available. A last status not listed below,
        ' such as ExpiredProlongation, leaves {Active, Follow}.
        If Not BLastContractStatus Is Nothing AndAlso Row Is Nothing Then
            Me.NextStatuses = {ContractStatus.enumStatuses.Active, _
                               ContractStatus.enumStatuses.Follow}
            Select Case CInt(BLastContractStatus("StatusID"))
                Case ContractStatus.enumStatuses.Active
                    Me.NextStatuses = {ContractStatus.enumStatuses.Follow}
                Case ContractStatus.enumStatuses.Follow
                    Me.NextStatuses = {ContractStatus.enumStatuses.FollowProlongation, _
                                       ContractStatus.enumStatuses.ProlongedContract}
                Case ContractStatus.enumStatuses.FollowProlongation
                    Me.NextStatuses = {ContractStatus.enumStatuses.ExpiredProlongation}
                Case ContractStatus.enumStatuses.ProlongedContract
                    Me.NextStatuses = {ContractStatus.enumStatuses.FollowProlongation, _
                                       ContractStatus.enumStatuses.ProlongedContract}
            End Select
        End If

        ' Items are added in ID order, so index 0 is the lowest allowed ID. When editing, every
        ' type is listed so the row's own status can be found.
        For Each BDRStatus In ContractStatusTypes.Select(String.Empty, "ID")
            If Not Row Is Nothing OrElse NextStatuses.Contains(CInt(BDRStatus.Item("ID"))) Then
                cmbStatus.Items.Add(New ContractStatus(BDRStatus))
            End If
        Next

        If Not Row Is Nothing Then
            Me.cmbStatus.SelectedItem = (From T As Object In cmbStatus.Items Where DirectCast(T, ContractStatus).StatusID = Row.Item("StatusID") Select T).FirstOrDefault
            ' An existing row's status cannot be changed, only its dates and comment.
            cmbStatus.Enabled = False
        Else
            cmbStatus.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Adds a row filled with column defaults; the With block below then sets each field.
        If Row Is Nothing Then Row = BCObjectUIO.Ds.Tables("ContractStatuses").Rows.Add(New Object() {})
        With Row
            .Item("StatusID") = DirectCast(cmbStatus.SelectedItem, ContractStatus).StatusID
            .Item("ContractGUID") = BCObjectUIO.Fields("GUID")
            .Item("Date") = dtpDate.DateTimePicker.Value.ToShortDate()
            .Item("Comment") = Me.txtComments.Text
            If DateTo.Value.HasValue Then
                .Item("DateTo") = DateTo.Value
            Else
                ' An unchecked end date is stored as a database null rather than a date.
                .Item("DateTo") = DBNull.Value
            End If
        End With
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtComments_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComments.TextChanged
        Me.ValidateInput()
    End Sub

    Private Sub cmbStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStatus.SelectedIndexChanged
        Me.ValidateInput()
        SetUpDateTO()
    End Sub


    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        ' Sets the flag while MinDate is adjusted so the DateTo change this may raise does not
        ' enable Save by itself. The caller's flag value is restored afterwards, so a user edit
        ' enables Save once through the call below.
        Dim BState As Boolean = Me.boolChanging
        Me.boolChanging = True

        Dim BCheckStatus As Boolean = DateTo.Checked
        DateTo.DateTimePicker.MinDate = dtpDate.Value
        DateTo.Checked = BCheckStatus

        Me.boolChanging = BState
        Me.ValidateInput()
    End Sub

    Private Sub ValidateInput()
        ' Ignores changes made by code during Load and date adjustment; only user edits enable
        ' Save.
        If boolChanging Then Exit Sub
        btnSave.Enabled = True
    End Sub

    Private Sub DateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTo.ValueChanged
        Me.ValidateInput()
    End Sub

End Class
