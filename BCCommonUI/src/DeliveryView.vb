Imports BCBaseViews
Imports BCSystem2007

''' <summary>
''' One document delivery address of a firm or person (FirmView, PersonalView). Written from its callers: a new address
''' (Row Nothing) is added to TableSource on save with the owner's OIDR, and "DocumentDeliveries" is saved as the
''' callers' delete saves it.
''' </summary>
Public Class DeliveryView
    Inherits BCDialog

    Public Property Row As DataRow
    Public Property TableSource As DataTable
    Public Property BCObjectUIO As BCSystem2007.BCObjectUIO
    Private ReadOnly Fields As String() = {"Email", "Country", "City", "Street"}
    Private ReadOnly Boxes As New List(Of TextBox)

    Private Sub DeliveryView_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim Captions As String() = {My.Resources.con_FirmsDocumentDelivery_Captions_Email, My.Resources.con_FirmsDocumentDelivery_Captions_Country, _
                                    My.Resources.con_FirmsDocumentDelivery_Captions_City, My.Resources.con_FirmsDocumentDelivery_Captions_Street}
        For i As Integer = 0 To Fields.Length - 1
            Dim txt As New TextBox With {.Location = New Point(120, 12 + i * 28), .Size = New Size(250, 20), .Text = If(Row Is Nothing, "", Row(Fields(i)).ToString)}
            AddHandler txt.TextChanged, Sub() btnSave.Enabled = True
            Boxes.Add(txt)
            Controls.AddRange(New Control() {New Label With {.Text = Captions(i), .Location = New Point(12, 15 + i * 28), .AutoSize = True}, txt})
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If Row Is Nothing Then Row = TableSource.Rows.Add() : Row("OwnerOIDR") = BCObjectUIO.OIDR
        For i As Integer = 0 To Fields.Length - 1
            Row(Fields(i)) = Boxes(i).Text
        Next
        TableSource.TableName = "DocumentDeliveries"
        With BCSystem.MainUI.SaveProperties(TableSource, "")
            If .ErrCode <> 0 Then BCMainUI.MessageError(.ErrDescription) : Exit Sub
        End With
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
