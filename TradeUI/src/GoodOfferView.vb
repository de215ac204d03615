''' <summary>
''' The goods line dialog that GoodSaleView builds on: frmEditGood under the name its callers use,
''' with the working row also known as _Row.
''' </summary>
Public Class GoodOfferView
    Inherits frmEditGood

    Protected ReadOnly Property _Row() As DataRow
        Get
            Return mvarRow
        End Get
    End Property
End Class

''' <summary>
''' The goods line dialog of an order (DocumentOrderView): frmEditGood under the name its caller uses.
''' </summary>
Public Class GoodOrderView
    Inherits frmEditGood
End Class
