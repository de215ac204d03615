''' <summary>
''' Edits the settings held in BCObjectUIO.Fields: location, VAT use and factor, return sign and VAT
''' register choice. On load, FormInit copies the field values into the controls while boolChanging
''' is True, so change events skip validation. SaveControls writes the control values back to the
''' fields and then calls the base save. Every control change re-runs ValidateInput, which shows the
''' buttons only when both txtSLocation and txtSFinaceGroup have a selected row.
''' </summary>
Public Class frmDocumentGroupPurchase

    Private Sub frmDocumentGroupPurchase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormInit()
        ' Cleared only after FormInit, so the change events raised while the controls are filled
        ' do not validate.
        boolChanging = False
    End Sub

    Private Sub FormInit()
        txtSDocumentType.SelectEnable = False
        boolChanging = True

        With BCObjectUIO
            txtSLocation.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0001605" & .Fields("LocationID").ToString, False)
            txtSLocation.Fields = .Fields
            txtSLocation.Refresh()
            txtSLocation.ColumnName = "LocationID"

            chkUseVAT.Checked = CType(.Fields("VATIndication"), Boolean)
            txtVATValue.Text = .Fields("VatFactor")

            Dim shtRestoringSign As Int16 = CType(.Fields("RestoringSign"), Integer)
            ' The stored -1 becomes combo index 1, and any other value becomes 0; for example, a
            ' stored 1 gives index 0.
            If shtRestoringSign = -1 Then           'lentelėje -1 (gala būti tik 1 arba -1), formoje - 0/1
                shtRestoringSign = 1
            Else
                shtRestoringSign = 0
            End If

            cmbReturn.SelectedIndex = shtRestoringSign
            cmbVATRegistry.SelectedIndex = CType(.Fields("VATRegisterIndication"), Integer)
        End With

        FillBRTemplates()
    End Sub

    ''' <summary>
    ''' This handler has no boolChanging check, but ValidateInput checks the flag itself.
    ''' </summary>
    Private Sub txtSLocation_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect
        ValidateInput()
    End Sub

    Public Overrides Sub SaveControls()
        With BCObjectUIO.Fields
            .Item("VATRegisterIndication") = cmbVATRegistry.SelectedIndex

            Dim shtRestoringSign As Int16 = CType(cmbReturn.SelectedIndex, Int16)
            ' This reverses the load mapping: index 0 stores 1, and any other index, including -1
            ' when nothing is selected, stores -1.
            If shtRestoringSign = 0 Then
                shtRestoringSign = 1
            Else
                shtRestoringSign = -1
            End If

            .Item("RestoringSign") = shtRestoringSign
            .Item("VATIndication") = chkUseVAT.Checked
            .Item("VatFactor") = txtVATValue.Text
        End With

        MyBase.SaveControls()
    End Sub

    Private Sub txtVATValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVATValue.TextChanged
        If boolChanging Then Exit Sub

        ValidateInput()
    End Sub

    Private Sub chkUseVAT_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseVAT.CheckStateChanged
        If boolChanging Then Exit Sub

        ValidateInput()
    End Sub

    Private Sub cmbReturn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReturn.SelectedIndexChanged
        If boolChanging Then Exit Sub

        ValidateInput()
    End Sub

    Private Sub cmbVATRegistry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVATRegistry.SelectedIndexChanged
        If boolChanging Then Exit Sub

        ValidateInput()
    End Sub

    Protected Overrides Function ValidateInput() As Boolean
        ' During initialisation this returns the default False without touching the buttons.
        If boolChanging Then Exit Function

        Dim boolValid As Boolean = MyBase.ValidateInput
        ' When the base check fails, the buttons are left as they are.
        If Not boolValid Then Return False


        ' Both pickers must have a selected row for the input to count as valid.
        boolValid = (Not txtSLocation.SelectedRow Is Nothing AndAlso _
                    Not txtSFinaceGroup.SelectedRow Is Nothing)

        ShowButtons(boolValid)
        Return boolValid
    End Function

    Private Sub FillBRTemplates()
    End Sub
End Class
