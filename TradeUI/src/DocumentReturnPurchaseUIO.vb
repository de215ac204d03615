''' <summary>
''' IO document objektas: Pirkimo Gr.grąžinimas
''' </summary>
Public Class DocumentReturnPurchaseUIO
	Inherits TradeUI.DocumentSaleUIO
#Region "initialization of object"

#End Region

End Class
