' Edits one contract execution plan in a form. On load it fills the controls from Row, or keeps
' today's defaults when Row is Nothing; on save it writes them back, first adding a row to the
' ContractExecutionPlans table when needed. While boolChanging is set during loading, validation
' is skipped. Every name, description, date and manager change then runs ValidateInput, which
' enables Save only when a name and a manager are present.
Imports System.Windows.Forms
Public Class ExecutionPlanView
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' Nothing means a new plan is being created.
    ''' </summary>
    Public Row As System.Data.DataRow
    Private Sub frmExecutionPlan_Load(sender As Object, e As EventArgs) Handles Me.Load
        boolChanging = True

        dtpPlanFrom.DateTimePicker.Value = Now.ToShortDateString
        dtpPlanTo.DateTimePicker.Value = Now.ToShortDateString
        dtpFactFrom.DateTimePicker.Value = Now.ToShortDateString
        dtpFactTo.DateTimePicker.Value = Now.ToShortDateString

        ' Fact dates start unchecked, so a new plan has no actual dates.
        dtpFactFrom.DateTimePicker.Checked = False
        dtpFactTo.DateTimePicker.Checked = False

        If Row Is Nothing Then
            txtSManager.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401", False)
        Else
            With Row
                ' The manager key is the fixed eight-character prefix plus UserID; saving strips
                ' those eight characters again.
                txtSManager.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401" & .Item("UserID").ToString, False)
                txtName.Text = .Item("Name").ToString
                txtDescription.Text = .Item("Description").ToString
                dtpPlanFrom.DateTimePicker.Value = .Item("PlanDateFrom")
                dtpPlanTo.DateTimePicker.Value = .Item("PlanDateTo")
                ' Null fact dates keep the default value, and the checkbox alone records their
                ' absence.
                If Not .IsNull("FactDateFrom") Then dtpFactFrom.DateTimePicker.Value = .Item("FactDateFrom")
                dtpFactFrom.DateTimePicker.Checked = Not .IsNull("FactDateFrom")
                If Not .IsNull("FactDateTo") Then dtpFactTo.DateTimePicker.Value = .Item("FactDateTo")
                dtpFactTo.DateTimePicker.Checked = Not .IsNull("FactDateTo")
            End With
        End If
        boolChanging = False
    End Sub

    Private Sub txtDescription_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged, txtDescription.TextChanged
        ValidateInput()
    End Sub

    Private Sub ValidateInput()
        ' Skips validation while the load is filling controls.
        If boolChanging Then Exit Sub
        btnSave.Enabled = txtName.TextLength > 0 AndAlso txtSManager.SelectedOIDR.Length > 0
    End Sub

    Private Sub txtSManager_AfterSelect(sender As Object, e As EventArgs) Handles txtSManager.AfterSelect
        ValidateInput()
    End Sub

    Private Sub dtpFactFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpFactFrom.ValueChanged
        If boolChanging Then Exit Sub
        ' Unchecking the start date also clears the end date; an end earlier than the start is
        ' moved up to it without raising its change event, e.g. start 10th and end 5th gives end
        ' 10th.
        If Not dtpFactFrom.Checked Then
            dtpFactTo.Checked = False
        Else
            If dtpFactTo.DateTimePicker.Value < dtpFactFrom.DateTimePicker.Value Then
                dtpFactTo.ChangeDateWithoutChanged(dtpFactFrom.Value)
            End If
        End If
        ValidateInput()
    End Sub

    Private Sub dtp_ValueChanged(sender As Object, e As EventArgs) Handles dtpFactTo.ValueChanged, dtpPlanTo.ValueChanged, dtpPlanFrom.ValueChanged
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A new row is added to the table before its fields are filled.
        If Row Is Nothing Then Row = BCObjectUIO.Ds.Tables("ContractExecutionPlans").Rows.Add

        With Row
            .Item("ContractGUID") = BCObjectUIO.Fields.Item("GUID")
            .Item("Name") = txtName.Text
            .Item("Description") = txtDescription.Text
            .Item("PlanDateFrom") = dtpPlanFrom.DateTimePicker.Value
            .Item("PlanDateTo") = dtpPlanTo.DateTimePicker.Value
            ' For example, "O000140125" yields UserID 25.
            .Item("UserID") = CInt(txtSManager.SelectedOIDR.Substring(8))
            ' Unchecked fact dates are stored as DBNull.
            If dtpFactFrom.DateTimePicker.Checked Then .Item("FactDateFrom") = dtpFactFrom.DateTimePicker.Value Else .Item("FactDateFrom") = DBNull.Value
            If dtpFactTo.DateTimePicker.Checked Then .Item("FactDateTo") = dtpFactTo.DateTimePicker.Value Else .Item("FactDateTo") = DBNull.Value
        End With
        boolOK = True
        Me.Close()
    End Sub

End Class
