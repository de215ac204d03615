''' <summary>
''' Dialog that creates or edits one contract side row, made of a firm and a manager. On load it
''' either starts empty with the manager picker disabled, or fills both pickers from Row. Choosing a
''' firm sets up the manager picker in one of two ways. If the firm is the application's own
''' company, the manager is chosen as an object. Otherwise the manager comes from the
''' GetFirmContacts command for that firm. Save is enabled only when both identifiers are long
''' enough, and it writes to Row or to a new ContractSides row.
''' </summary>
Public Class frmContractSide
  Public BCObjectUIO As BCSystem2007.BCObjectUIO
  Public Row As DataRow
  Public iSign As Integer

  Private Sub frmContractSide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    If Row Is Nothing Then
      txtSFirm.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100", False)
      txtSManager.Enabled = False
    Else
      txtSFirm.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(CStr(Row("FOIDR")), False)
      ' Sets up the manager picker for the loaded firm and clears its Tag first, so the manager
      ' text and Tag must be set after this call.
      txtSFirm_AfterSelect(Nothing, Nothing)
      If Row.IsNull("ManagerOIDR") Then
        ' With no manager id, only the free text is shown and Tag stays empty, so Save waits for a
        ' real pick.
        txtSManager.textBox.Text = Row("Responsible").ToString
      Else
        txtSManager.textBox.Text = BCObjectUIO.BCMainUI.GetObjectUIOtemp(CStr(Row("ManagerOIDR")), False).Preview
        txtSManager.textBox.Tag = Row("ManagerOIDR")
      End If
    End If
  End Sub

  Private Sub txtSFirm_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSFirm.AfterSelect
    ' Clears the manager id kept from an earlier firm so it cannot be saved with the new one.
    txtSManager.textBox.Tag = String.Empty
    If txtSFirm.SelectedOIDR = BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo("OIDR").ToString Then
      txtSManager.SelectType = BCViews.txtSelect.enumTxtSelectType.ObjectSelect
      txtSManager.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401", False)
    Else
      txtSManager.textBox.Text = String.Empty
      txtSManager.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100", False)
      txtSManager.SelectType = BCViews.txtSelect.enumTxtSelectType.SQLCommand
      txtSManager.SQLCommandText = "GetFirmContacts"
      txtSManager.SQLCommandParameters = txtSFirm.SelectedOIDR
    End If
    txtSManager.Enabled = True
    ValidateInput()
  End Sub

  Private Sub ValidateInput()
    ' An identifier of 8 characters or fewer counts as unset. The manager may come from a fresh
    ' pick or from the Tag filled on load.
    btnSave.Enabled = (txtSFirm.SelectedOIDR.Length > 8 AndAlso _
                      (txtSManager.SelectedOIDR.Length > 8 OrElse txtSManager.textBox.Tag.ToString.Length > 8))
  End Sub

  Private Sub txtSManager_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSManager.AfterSelect
    ValidateInput()
  End Sub

  Private Sub txtSFirm_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSFirm.BCTreeViewNodeClick
    ' Clicks on nodes whose GroupFlag is 1 are cancelled, so only non-group entries can be chosen
    ' as the firm.
    e.Cancel = (e.Row("GroupFlag") = 1)
  End Sub

  Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
    If Row Is Nothing Then Row = BCObjectUIO.Ds.Tables("ContractSides").Rows.Add()
    ' A fresh pick takes priority over the identifier loaded into Tag.
    If txtSManager.SelectedOIDR.Length > 8 Then
      Row("ManagerOIDR") = txtSManager.SelectedOIDR
    Else
      Row("ManagerOIDR") = txtSManager.textBox.Tag
    End If
    Row("FOIDR") = txtSFirm.SelectedOIDR
    With Row
      .Item("Sign") = iSign
      .Item("ContractGUID") = BCObjectUIO.Fields("GUID")
    End With
    boolOK = True
    Close()
  End Sub

End Class
