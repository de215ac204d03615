''' <summary>
''' The extended invoice form (setting RenterInvoceType = 2): TradeUI's printout of the sale document,
''' with the row of the invoice list it was printed from.
''' </summary>
Public Class rptInvoice
    Inherits TradeUI.rptInvoiceOffer

    Public InvoiceListRow As DataRow
End Class
