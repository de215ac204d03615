''' <summary>
''' Dialog that adds or edits one contract status entry. The combo box lists the Statuses array, and
''' an existing Row fills the date, comment and status. Save stays disabled until any field changes.
''' It then writes the chosen status, date, comment and contract GUID to Row or to a new
''' ContractStatuses row.
''' </summary>
Public Class frmContractStatus
  Public BCObjectUIO As BCSystem2007.BCObjectUIO
  Public Statuses() As ContractStatus
  Public Row As DataRow

  Private Sub frmContractStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    FillStatuses()
    If Not Row Is Nothing Then
      dtpDate.DateTimePicker.Value = Row("Date")
      txtComments.Text = Row("Comment").ToString
      ' StatusID is used directly as the combo position, so entries must sit at the index equal to
      ' their id.
      cmbStatus.SelectedIndex = Row("StatusID")
    End If
    ' The assignments above fire the change handlers that enable Save, so it is disabled again
    ' here.
    btnSave.Enabled = False
  End Sub

  Private Sub FillStatuses()
    Dim cStatus As ContractStatus
    For Each cStatus In Statuses
      cmbStatus.Items.Add(cStatus)
    Next
  End Sub

  Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
    ' With no status chosen, the dialog stays open and nothing is written.
    If cmbStatus.SelectedItem Is Nothing Then Exit Sub
    If Row Is Nothing Then Row = BCObjectUIO.Ds.Tables("ContractStatuses").Rows.Add()
    With Row
      ' The items are ContractStatus objects, so casting the selected item gets its id back.
      .Item("StatusID") = CType(cmbStatus.SelectedItem, ContractStatus).StatusID
      .Item("ContractGUID") = BCObjectUIO.Fields("GUID")
      .Item("Date") = dtpDate.DateTimePicker.Value
      .Item("Comment") = txtComments.Text
    End With
    boolOK = True
    Close()
  End Sub

  Private Sub txtComments_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComments.TextChanged
    btnSave.Enabled = True
  End Sub

  Private Sub cmbStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStatus.SelectedIndexChanged
    btnSave.Enabled = True
  End Sub

  Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
    btnSave.Enabled = True
  End Sub
End Class
