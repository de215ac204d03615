Imports BCBaseViews
Imports BCSystem2007

''' <summary>
''' One bookkeeping template of an additional destination (AdditionalDestinationView). Written from its caller: the
''' template (O0201600) and document group (O1000200) are saved with the destination's SaveBRTemplate method, which
''' GetBRTemplates then reads back.
''' </summary>
Public Class AdditionalDestinationTamplateView
    Inherits BCDialog

    Public Property BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Property TemplatesRow As DataRow
    Private WithEvents txtBRTemplate As New BCViews.txtSelect With {.Location = New Point(12, 12), .Size = New Size(360, 20), .LabelText = "Šablonas", .BindingObjectOID = "O0201600"}
    Private WithEvents txtDocumentGroup As New BCViews.txtSelect With {.Location = New Point(12, 40), .Size = New Size(360, 20), .LabelText = "Dokumento grupė", .BindingObjectOID = "O1000200"}

    Private Sub AdditionalDestinationTamplateView_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Controls.AddRange(New Control() {txtBRTemplate, txtDocumentGroup})
        If TemplatesRow IsNot Nothing Then
            txtBRTemplate.BindingObjectID = TemplatesRow("BRTemplateID")
            txtDocumentGroup.BindingObjectID = TemplatesRow("DocumentGroupID")
        End If
        btnSave.Enabled = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        With BCObjectUIO.Methods("SaveBRTemplate", String.Format("'{0}',{1},{2},{3}", BCObjectUIO.OIDR, _
                                 If(TemplatesRow Is Nothing OrElse TemplatesRow.IsNull("ID"), "NULL", TemplatesRow("ID")), _
                                 If(txtBRTemplate.BindingObjectID, 0), If(txtDocumentGroup.BindingObjectID, 0)))
            If .ErrCode <> 0 Then BCMainUI.MessageError(.ErrDescription) : Exit Sub
        End With
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
