' Handlers for the fine-document list: a menu item puts the selected row's renter client on the
' desktop, and a double-click opens the payments of the selected invoice.
#Region "Imports"

Imports BCBaseViews
Imports BCObjectUIO
Imports BCViews

#End Region

Partial Public Class frmCalculateRent
    Inherits BCBaseUCSimple

    Private Sub mnuClientOnDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClientOnDeskTop.Click
        Dim ClientOnDeskTopID As Int64 = 0

        ClientOnDeskTopID = CLng(CType(lvwFineDocuments.SelectedItems(0).Tag, DataRow)("RenterClientID"))

        ' An ID of zero means the row has no client, so nothing is opened.
        If ClientOnDeskTopID = 0 Then Exit Sub

        ' The object key is the fixed prefix plus the ID, so ID 42 gives "O120010042".
        BCMainUI.PutBCObjectToDesktop("O1200100" & ClientOnDeskTopID.ToString, False)
    End Sub

    Private Sub lvwFineDocuments_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwFineDocuments.DoubleClick
        Dim SelItem As ListViewItem

        ' Only one selected, non-bold row with a non-empty SumPayment cell opens payments.
        If lvwFineDocuments.SelectedItems.Count <> 1 OrElse _
            lvwFineDocuments.SelectedItems(0).Font.Bold OrElse lvwFineDocuments.SelectedItems(0).SubItems("SumPayment").Text.Length = 0 Then Exit Sub

        SelItem = lvwFineDocuments.SelectedItems(0)
        With CType(SelItem.Tag, DataRow)
            ' The caption joins date, number and payer with spaces.
            ShowDocumentPayments(CStr(.Item("DocumentDate") & " " & .Item("DocumentNumber") & " " & .Item("PayerName")), CLng(.Item("RenterExportedInvoiceID")))
        End With
    End Sub
End Class
