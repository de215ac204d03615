' Edits one personal insurance record in a dialog. On load the form obtains a PersonalInsuranceUIO
' from the main UI, either for a new record or for the row the caller clicked, fills a combo with
' salary codes filtered to the Sodra rule, and copies the record's fields into the pickers and
' text boxes. Each edit event re-runs ShowControls, which enables Save only for a positive sum
' with at least one salary code loaded. Saving validates the period, writes the controls back into
' Fields, saves, and closes the form only on success.
Imports BCSystem2007
Imports DalriVan
Public Class frmPersonalInsurance

  ''' <summary>
  ''' Caller-supplied parent object; its BCMainUI supplies the record and the salary codes, and its
  ''' ID becomes the UserID of a new record.
  ''' </summary>
  Public BCObjectUIO As BCObjectUIO
  ''' <summary>
  ''' When Nothing the form works on a new record; otherwise this row's ID selects the record to
  ''' edit.
  ''' </summary>
  Public ClickedRow As DataRow
  Private PersonalInsuranceUIO As PersonalInsuranceUIO
  ''' <summary>
  ''' Salary-code rows kept in the same order as the cmbSalaryCodes items, so a combo index maps
  ''' directly to a row here.
  ''' </summary>
  Private arrDataRows As DataRow()

  Private Sub frmPersonalInsurance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Held True while controls are filled, so change events raised by FillControls keep Save
    ' disabled.
    boolChanging = True

    If ClickedRow Is Nothing Then
      PersonalInsuranceUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0101600")
    Else
      ' The row ID is appended to the 8-character type code, e.g. ID 42 gives "O010160042".
      PersonalInsuranceUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0101600" & ClickedRow("ID").ToString)
    End If

    FillControls()

    boolChanging = False
  End Sub

  Private Sub FillControls()
    cmbSalaryCodes.Items.Clear()
    Dim BOResult As BOResult = BCObjectUIO.BCMainUI.Properties("DO0400100_GetSalaryCodes", "None")
    If BOResult.ErrCode <> 0 Then
      BCMainUI.MessageExclamation(BOResult.ErrDescription)
      Cursor.Current = Cursors.Default
      ' An empty array rather than Nothing, so the Length test in ShowControls keeps Save
      ' disabled.
      arrDataRows = New DataRow() {}
      Exit Sub
    End If
    arrDataRows = BOResult.Table.Select("RuleCode = 'Sodra'")
    BOResult = Nothing

    Dim intIndexComboBox = 0
    Dim intCodeIndex = -1
    ' Items are added in array order while the index of the row whose ID equals SalaryCodeID is
    ' remembered, e.g. IDs 5, 7, 9 with SalaryCodeID 7 select index 1. With no match or a null
    ' SalaryCodeID the first code is selected; with duplicate IDs the last match wins.
    For Each drCode In arrDataRows
      intCodeIndex = intCodeIndex + 1
      cmbSalaryCodes.Items.Add(drCode("Preview").ToString)
      If Not PersonalInsuranceUIO.Fields.IsNull("SalaryCodeID") _
      AndAlso PersonalInsuranceUIO.Fields("SalaryCodeID") = drCode("ID") Then
        intIndexComboBox = intCodeIndex
      End If
    Next
    If cmbSalaryCodes.Items.Count > 0 Then
      cmbSalaryCodes.SelectedIndex = intIndexComboBox
    End If

    With PersonalInsuranceUIO.Fields
      If Not .IsNull("DateFrom") Then dtpDateFrom.Value = .Item("DateFrom")
      ' A null DateTo is shown as an unchecked picker, which UpdateObject turns back into DBNull.
      If Not .IsNull("DateTo") Then
        dtpDateTo.Value = .Item("DateTo")
        dtpDateTo.Checked = True
      Else
        dtpDateTo.Checked = False
      End If

      If Not .IsNull("SumInsurance") Then
        ' Two decimals with digit grouping switched off, e.g. 1234.5 is shown as 1234.50 using the
        ' current decimal separator.
        txtSumInsurance.Text = FormatNumber(.Item("SumInsurance"), 2, , , TriState.False)
      End If
      txtComment.Text = .Item("Comment").ToString

    End With
    ShowControls()
  End Sub

  Private Sub ShowControls()
    If boolChanging Then
      btnSave.Enabled = False
      Exit Sub
    End If
    ' CInt rounds the text, so a sum of 0.4 gives 0 and keeps Save disabled; an empty salary-code
    ' list disables it as well.
    btnSave.Enabled = (txtSumInsurance.Text.Length > 0 AndAlso CInt(txtSumInsurance.Text) > 0 _
    AndAlso arrDataRows.Length > 0)
  End Sub

  Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

    ' The period is checked only when an end date is set, so an open-ended period always passes.
    If dtpDateTo.Checked Then
      If dtpDateFrom.Value > dtpDateTo.Value Then
        BCMainUI.MessageExclamation("Blogas laikotarpis")
        Exit Sub
      End If
    End If

    ' Reset before saving so the form closes only when UpdateObject reaches a successful save.
    boolOK = False
    UpdateObject()
    If boolOK Then Me.Close()
  End Sub

  Private Sub UpdateObject()
    With PersonalInsuranceUIO
      ' An OIDR shorter than 9 characters is the bare type code of a new record, which takes its
      ' owning user from the parent object.
      If .OIDR.Length < 9 Then
        .Fields.Item("UserID") = BCObjectUIO.Fields.Item("ID")
      End If
      .Fields.Item("DateFrom") = dtpDateFrom.Value
      If dtpDateTo.Checked Then
        .Fields.Item("DateTo") = dtpDateTo.Value
      Else
        .Fields.Item("DateTo") = DBNull.Value
      End If
      .Fields.Item("SumInsurance") = CDec(txtSumInsurance.Text)
      ' Relies on the combo and arrDataRows sharing the same order.
      .Fields.Item("SalaryCodeID") = arrDataRows(cmbSalaryCodes.SelectedIndex)("ID")
      .Fields.Item("Comment") = txtComment.Text


      Dim BOResult As BOResult = .Save()
      ' On failure boolOK stays False and the dialog stays open with the user's input intact.
      If BOResult.ErrCode <> 0 Then
        BCMainUI.MessageError(BOResult.ErrDescription)
        Exit Sub
      End If
      boolOK = True
      BOResult = Nothing

    End With

  End Sub

  Private Sub dtpDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
    ShowControls()
  End Sub

  Private Sub dtpDateTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged
    ShowControls()
  End Sub

  ''' <summary>
  ''' Handles both the comment and the sum text boxes.
  ''' </summary>
  Private Sub txtComment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged, txtSumInsurance.TextChanged
    ShowControls()
  End Sub

Private Sub cmbSalaryCodes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSalaryCodes.SelectedIndexChanged
  ShowControls()
End Sub
End Class
