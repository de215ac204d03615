''' <summary>
''' The offer card, and the base of the sale and return-purchase cards: the order card
''' (DocumentOrderView) with the goods menu opening, a payments item and a goods line editor
''' that may start from a chosen good.
''' </summary>
Public Class DocumentOfferView
    Inherits DocumentOrderView

    Private WithEvents mnuShowPayments As New ToolStripMenuItem("Mokėjimai")

    Protected Overrides Sub InitForm()
        If Not mnuDocuments.Items.Contains(mnuShowPayments) Then mnuDocuments.Items.Add(mnuShowPayments)
        MyBase.InitForm()
    End Sub

    Protected Friend Overridable Sub mnuGoods_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGoods.Opening
    End Sub

    Protected Friend Overridable Sub mnuShowPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowPayments.Click
    End Sub

    Protected Overloads Overrides Sub EditGood(Optional ByVal Row As DataRow = Nothing)
        EditGood(Row, Nothing)
    End Sub

    Protected Overridable Overloads Sub EditGood(Optional ByVal Row As DataRow = Nothing, Optional ByVal GoodUIO As BCSystem2007.BCObjectUIO = Nothing)
        MyBase.EditGood(Row)
    End Sub
End Class
