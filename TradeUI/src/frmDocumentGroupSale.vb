''' <summary>
''' Loads a sale document group's fields into the location, VAT, return, VAT register and rounding
''' controls, and writes VAT use, VAT factor and rounding back on save. The controls are filled
''' while boolChanging is set, so the change handlers and ValidateInput do nothing until Load clears
''' the flag. After that, each edit calls ValidateInput, which shows the buttons only when the base
''' check passes and both location and finance group have a selected row.
''' </summary>
Public Class frmDocumentGroupSale

    Private Sub frmDocumentGroupPurchase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FormInit()
        ' Cleared only after FormInit so that change events raised while the controls are filled
        ' are ignored.
        boolChanging = False
    End Sub

    Private Sub FormInit()
        txtSDocumentType.SelectEnable = False
        With MyBase.BCObjectUIO
            boolChanging = True

            Dim VatReturn As Short

            ' The lookup object is fetched by a key made of the fixed prefix followed by the
            ' current LocationID.
            txtSLocation.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0001605" & .Fields("LocationID").ToString, False)
            txtSLocation.Fields = .Fields
            txtSLocation.Refresh()
            txtSLocation.ColumnName = "LocationID"
            chkUseVAT.Checked = .Fields("VATIndication")
            txtVATvalue.Text = .Fields("VatFactor")
            ' RestoringSign -1 selects index 1; any other value, such as 0 or 1, selects index 0.
            VatReturn = CType(.Fields("RestoringSign"), Integer)
            If VatReturn = -1 Then VatReturn = 1 Else VatReturn = 0
            cmbReturn.SelectedIndex = VatReturn

            ' The stored indicator is used directly as the list index, so it must fall within the
            ' list's range.
            cmbVATRegistry.SelectedIndex = .Fields("VATRegisterIndication")

            ' AndAlso skips the Boolean read when RoundSum is null, leaving the box unchecked.
            chbRoundSum.Checked = IIf(.Fields.IsNull("RoundSum") = False AndAlso .Fields("RoundSum"), True, False)

        End With

        With Me.BRTemplates
            ' Templates are registered under the SALE tag, each pairing a caption with a code,
            ' before FillControl shows them.
            .TemplateTag = "SALE"
            .AddTemplate("Prekė", "GOOD")
            .AddTemplate("Paslauga", "SERVICE")
            .AddTemplate("PVM", "VAT")
            .FillControl()
        End With
    End Sub

    Private Sub txtSLocation_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect
        ValidateInput()
    End Sub

    Public Overrides Sub SaveControls()
        Dim obj As DataRow = Me.BCObjectUIO.Fields

        ' The VAT register and returns are saved by frmDocumentGroup from its settings tab, where the user picks them.
        obj("VATIndication") = chkUseVAT.Checked
        obj("VatFactor") = txtVATvalue.Text

        ' Mirrors the load rule: checked stores 1, and unchecked stores null rather than 0.
        If chbRoundSum.Checked Then obj("RoundSum") = 1 Else obj("RoundSum") = DBNull.Value

        MyBase.SaveControls()

    End Sub

    Private Sub txtVATValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVATvalue.TextChanged
        If boolChanging = True Then Exit Sub
        ValidateInput()
    End Sub

    Private Sub chkUseVAT_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseVAT.CheckStateChanged
        If boolChanging = True Then Exit Sub
        ValidateInput()
    End Sub

    Private Sub cmbReturn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReturn.SelectedIndexChanged
        If boolChanging = True Then Exit Sub
        ValidateInput()
    End Sub

    Private Sub cmbVATRegistry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVATRegistry.SelectedIndexChanged
        If boolChanging = True Then Exit Sub
        ValidateInput()
    End Sub

    Private Sub chbRoundSum_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbRoundSum.CheckStateChanged
        If boolChanging = True Then Exit Sub
        ValidateInput()
    End Sub

    Protected Overrides Function ValidateInput() As Boolean
        If boolChanging = True Then Return False

        Dim Changed As Boolean = MyBase.ValidateInput
        If Changed = False Then Return False

        ' For example, a chosen location with no finance group gives False, so the buttons stay
        ' hidden.
        Changed = IIf(txtSLocation.SelectedRow Is Nothing OrElse _
                      txtSFinaceGroup.SelectedRow Is Nothing, False, True)

        ShowButtons(Changed)
        Return Changed
    End Function

End Class
