' Holds the string constants that the ContractUI classes share: object type codes, names of
' related data tables, and file icon keys. It also holds one helper that turns any value into a
' Decimal and falls back to zero.
Imports System

''' _____________________________________________________________________________
''' <summary>Constants shared among business classes</summary>
''' <remarks>
''' </remarks>
''' _____________________________________________________________________________
Module Catalogue
    ''' <summary>
    ''' The constant has no As clause, so it takes its type, String, from the literal.
    ''' </summary>
    Public Const conMyDllName = "ContractUI"

#Region "References"
    ' References - more used
    Public Const conType_Group = "GROUP"
    ''' <summary>
    ''' Type codes are upper-case strings.
    ''' </summary>
    Public Const conType_Purchase As String = "PURCHASE"
    Public Const conType_Sale As String = "SALE"
    Public Const conType_Order As String = "ORDER"
    Public Const conType_Offer As String = "OFFER"
    Public Const conType_Transfer As String = "TRANSFER"
    Public Const conType_WriteOff As String = "WRITEOFF"
    Public Const conType_PriceChange As String = "PRICECHANGE"
    Public Const conType_Production As String = "PRODUCTION"

#End Region

#Region "Referencies for tables referencies"
    ''' <summary>
    ''' Names of related data tables. Constant names and values do not always match, e.g.
    ''' conCONTRACT_GOOD_PRICES holds "GoodPrices".
    ''' </summary>
    Public Const conCONTRACT_SIDES As String = "ContractSides"
    Public Const conCONTRACT_EXECUTION_PLANS As String = "ContractExecutionPlans"
    Public Const conCONTRACT_PAYMENT_PLAN As String = "ContractPaymentPlans"
    Public Const conCONTRACT_DISCOUNT As String = "ContractDiscounts"
    Public Const conCONTRACT_GOOD_PRICES As String = "GoodPrices"
    Public Const conCONTRACT_DOCUMENT As String = "ContractDocuments"
    Public Const conCONTRACT_TEXT_DOCUMENT As String = "TextDocuments"
    Public Const conCONTRACT_STATUSES As String = "ContractStatuses"
    Public Const conCONTRACT_IMAGES As String = "ContractImages"

    ''' <summary>
    ''' Icon keys, one per kind of file.
    ''' </summary>
    Public Const conFILE_ICON_PDF As String = "PDF"
    Public Const conFILE_ICON_EXCEL As String = "DOCEXCEL"
    Public Const conFILE_ICON_WORD As String = "DOCWORD"
    Public Const conFILE_ICON_JPG As String = "JPG"
    Public Const conFILE_ICON_OTHER As String = "OTHER"
    Public Const conFILE_ICON_RAR As String = "RAR"

#End Region


    ''' <summary>
    ''' Take string a,b convert tho decimal
    ''' </summary>
    ''' <param name="Value">string a,b</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValueToDecimal(ByVal Value As Object) As Decimal
        ' ToString runs first, so Value must not be Nothing; a DBNull value gives an empty string,
        ' which then parses to 0.
        Dim strValue As String = Value.ToString
        ValueToDecimal = 0
        ' TryParse overwrites the zero above and sets it back to zero on failure, so "abc" returns
        ' 0. It uses the current culture, so "1,5" gives 1.5 where comma is the decimal separator
        ' but 15 under en-US, where comma groups thousands.
        Decimal.TryParse(strValue, ValueToDecimal)
    End Function


End Module
