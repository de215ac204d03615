''' <summary>
''' Shared helpers of the trade module: price conversions of the goods line dialogs, the codes a
''' trade document writes into its BR lines, and the result codes its UIOs compare with.
''' </summary>
Module Catalogue
    Public Const ERR_NO_ERROR As Integer = DalriVan.ErrorCodes.NoError
    Public Const ERR_CHECK_ERROR As Integer = DalriVan.BOResult.errCodes.OtherError
    ''' <summary>Nothing was saved, which the callers count as success.</summary>
    Public Const ERR_NO_SAVED_RECORDS As Integer = 100

    ''' <summary>RestoringSign of a document line: standard or restoring (return).</summary>
    Public Enum enumTradeOperationCommonType
        conStandard = BookkeepUI.enumTradeOperationCommonType.conStandard
        conRestoring = BookkeepUI.enumTradeOperationCommonType.conRestoring
    End Enum

    Public Enum enumTradeOperationType
        conSale = BookkeepUI.enumTradeOperationType.Betarifinisoperacijossaskaitosfaktura
        conPurchase = BookkeepUI.enumTradeOperationType.ACCOUNT12
        Betarifinisoperacijossaskaitosfaktura = conSale
    End Enum

    Public Enum enumVATRegister
        conWithoutVAT = BookkeepUI.enumVATRegister.VATNone
        conTradeSum = BookkeepUI.enumVATRegister.VATPayament
        conVATSum = BookkeepUI.enumVATRegister.OtherVATPayament
        VatNoUsedInOperation = conWithoutVAT
        VatValue = conTradeSum
    End Enum

    Public ReadOnly Property ApplicationSettings() As DalriVan.IApplicationSettings
        Get
            Return BCSystem2007.BCSystem.BCSettings.ApplicationSettings
        End Get
    End Property

    ''' <summary>Unparseable, empty or Nothing input gives 0.</summary>
    Public Function StringToDecimal(ByVal strValue As String) As Decimal
        Dim dValue As Decimal
        If Decimal.TryParse(strValue, dValue) Then Return dValue
        Return 0
    End Function

    ''' <summary>
    ''' ToBaseCurrency: a price in the document currency times the rate; otherwise a base currency
    ''' price divided by it. A rate of 0 (not set) leaves the price as it is.
    ''' </summary>
    Public Function PriceByCurrency(ByVal Price As Decimal, ByVal CurrencyRate As Decimal, ByVal ToBaseCurrency As Boolean) As Decimal
        If CurrencyRate = 0 Then Return Price
        If ToBaseCurrency Then Return Price * CurrencyRate
        Return Price / CurrencyRate
    End Function

    ''' <summary>The unit price with VAT, taken so that the line sum with VAT is whole cents.</summary>
    Public Function FixPriceWithVAT(ByVal Price As Decimal, ByVal Amount As Decimal, ByVal VATFactor As Decimal) As Decimal
        If Amount = 0 Then Return Price * (1 + VATFactor / 100)
        Return Math.Round(Price * Amount * (1 + VATFactor / 100), 2) / Amount
    End Function

    ''' <summary>The unit price without VAT of a price with VAT, so that the line sum is whole cents.</summary>
    Public Function FixPriceWithoutVAT(ByVal Price As Decimal, ByVal Amount As Decimal, ByVal VATFactor As Decimal, ByVal PriceWithVAT As Boolean) As Decimal
        If Amount = 0 Then Return Price / (1 + VATFactor / 100)
        Return Math.Round(Price * Amount / (1 + VATFactor / 100), 2) / Amount
    End Function

    ''' <summary>How many base units one unit of this measure row holds.</summary>
    Public Function GetScale(ByVal MeasureRow As DataRow) As Decimal
        Return CDec(MeasureRow("Scale"))
    End Function

    ''' <summary>A price in a currency of the given rate, in the document currency and measure.</summary>
    Public Function ConvertCustomPrice(ByVal Price As Decimal, ByVal PriceCurrencyRate As Decimal, ByVal DocumentCurrencyRate As Decimal, ByVal Scale As Decimal) As Decimal
        Return PriceByCurrency(PriceByCurrency(Price, PriceCurrencyRate, True), DocumentCurrencyRate, False) * Scale
    End Function

    ''' <summary>The text of a price menu item: the price as listed, its source and what it comes to.</summary>
    Public Function FormatCustomPrice(ByVal Price As Decimal, ByVal CurrencyCode As String, ByVal MeasureCode As String, ByVal Preview As String, ByVal DocumentCurrencyCode As String, ByVal DocumentMeasureCode As String, ByVal FirmName As String, ByVal DocumentPrice As Decimal) As String
        Return String.Format("{0:#0.00##} {1}/{2} ({3}) {4} = {5:#0.00##} {6}/{7}", Price, CurrencyCode, MeasureCode, Preview, FirmName, DocumentPrice, DocumentCurrencyCode, DocumentMeasureCode)
    End Function
End Module
