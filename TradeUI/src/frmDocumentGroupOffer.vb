' Binds the VAT indication and VAT factor fields of the form's business object to a check box and
' a text box. The fields are loaded when the form loads and written back in SaveControls before
' the base save runs.
Imports BCSystem2007
Public Class frmDocumentGroupOffer
    Private Sub frmDocumentGroupOffer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormInit()
        ' Cleared only after FormInit, so the change events raised while the controls are filled
        ' skip validation.
        boolChanging = False
    End Sub

    Private Sub FormInit()
        Me.txtSDocumentType.SelectEnable = False
        boolChanging = True

        With Me.BCObjectUIO
            ' chek boxes and text boxes
            Me.chkUseVAT.Checked = .Fields.Item("VATIndication")
            Me.txtVATvalue.Text = .Fields.Item("VatFactor")
        End With

    End Sub

    Public Overrides Sub SaveControls()
        With Me.BCObjectUIO.Fields()
            .Item("VATIndication") = Me.chkUseVAT.Checked
            .Item("VatFactor") = Me.txtVATvalue.Text
        End With
        MyBase.SaveControls()
    End Sub


    ''' <summary>
    ''' After loading, any edit of the VAT value reruns ValidateInput.
    ''' </summary>
    Private Sub txtVATValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVATvalue.TextChanged
        If Me.boolChanging Then Return
        ValidateInput()
    End Sub

    Private Sub chkUseVAT_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseVAT.CheckStateChanged
        If Me.boolChanging Then Return
        ValidateInput()
    End Sub
End Class
