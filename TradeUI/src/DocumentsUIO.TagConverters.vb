' Supplies the tag converters that a report template calls to turn document data into printable
' text: currency and rate lines, document totals as numbers and in words, row numbers, serial
' numbers, prices, VAT and discount percentages, and linked purchase documents. Every converter
' takes a field name, a params object, the current DataRow and the DataSet, and returns a string,
' usually empty when the data it needs is absent. The document header row (_rowDocumentInfo) and
' the purchase table (_tblPutchases) are loaded on first use and cached in fields, so later tags
' reuse them without another Properties call. The gross total is cached in _totalSum by the sum
' converters, and the amount converters read that cache as it stands.
Imports BCSystem2007
Imports DalriVan
Imports ActiveReports3
Imports BookkeepUI
Imports System

Partial Public Class DocumentsUIO
    Inherits BCObjectUIO
    Implements ITradeDocument

#Region " Class Variables "
#End Region

#Region " Helper Routines "
    ''' <summary>
    ''' Picks up the "DocumentPropertyItems" table from Ds once; if the DataSet has no such table
    ''' the field stays Nothing and later calls try again.
    ''' </summary>
    Private Sub prepareDocumentProperties()
        If _tblDocumentProperties Is Nothing Then
            If Not Ds.Tables.Contains("DocumentPropertyItems") Then
                Return
            Else
                _tblDocumentProperties = Ds.Tables("DocumentPropertyItems")
            End If
        End If
    End Sub
    Public Function TagConverter_CurrencyAndRate(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String Implements DalriVan.ITradeDocument.TagConverter_CurrencyAndRate
        ' The header row supplies the currency code for every branch below, so without it nothing
        ' is printed.
        prepareDocumentInfo()
        If _rowDocumentInfo Is Nothing Then
            Return String.Empty
        ElseIf FieldName = "CurrencyCode" Then
            Return _rowDocumentInfo.Item("CurrencyCode")
        ElseIf FieldName = "CurrencyCodeX" Then
            If Row.Item("Date") < #1/1/2015# Then Return "EUR" Else Return "LTL"
        End If
        ' A stored rate of 0 means no rate was recorded; it is shown as 1 for the "CurrencyRate"
        ' field, while the text forms below are suppressed.
        Dim nullCurrencyRate As Boolean
        Dim currencyRate As Decimal = Row.Item("CurrencyRate")
        nullCurrencyRate = (currencyRate = 0)
        If currencyRate = 0 Then currencyRate = 1
        ' Under a EUR base currency a non-unit rate is replaced by the row's CurrencyRateEUR
        ' column, so the printed rate is always against the base currency.
        If ApplicationSettings.BaseCurrency = "EUR" AndAlso currencyRate <> 1 Then
            currencyRate = Row.Item("CurrencyRateEUR")
        End If
        If FieldName = "CurrencyRate" Then
            Return currencyRate
        End If
        If nullCurrencyRate Then
            Return String.Empty
        End If

        ' For example, with base currency "LTL", document currency "USD" and rate 3.5, the else
        ' branch yields "Valiuta: USD      Kursas: 1 USD=3.5000 LTL"; the format keeps at least
        ' four and at most eight decimals.
        If ApplicationSettings.BaseCurrency = "EUR" Then
            Return String.Format("Kursas: 1 {2}={1:0.0000####} {0}", _rowDocumentInfo.Item("CurrencyCode"), currencyRate, ApplicationSettings.BaseCurrency)
        Else
            Return String.Format("Valiuta: {0}      Kursas: 1 {0}={1:0.0000####} {2}", _rowDocumentInfo.Item("CurrencyCode"), currencyRate, ApplicationSettings.BaseCurrency)
        End If
    End Function
    Public Function TagConverter_DocumentInfo(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String Implements DalriVan.ITradeDocument.TagConverter_DocumentInfo
        prepareDocumentInfo()
        If _rowDocumentInfo Is Nothing Then
            Return String.Empty
        Else
            ' FieldName is used directly as the column name of the header row, so a template tag
            ' must match a column returned by "GetDocumentInfo".
            Return _rowDocumentInfo.Item(FieldName)
        End If
    End Function
    Private Sub prepareDocumentInfo()
        ' Caches the header row so the business-object call runs at most once per successful load;
        ' a failed call (non-zero ErrCode) leaves the field Nothing and the next tag retries.
        If _rowDocumentInfo IsNot Nothing Then Return
        Dim r As BOResult = Properties("GetDocumentInfo", OIDR)
        If r.ErrCode Then Exit Sub
        _rowDocumentInfo = r.Row
    End Sub
    Public Function TagConverter_DocumentSums(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String Implements DalriVan.ITradeDocument.TagConverter_DocumentSums
        ' The gross total (net plus VAT) is cached in _totalSum; because 0 doubles as "not yet
        ' computed", a document whose total really is zero recomputes it on each call.
        If _totalSum = 0 Then _totalSum = getTotalSum(False) + getTotalVAT(False)
        Select Case FieldName
            Case "Suma" : Return getTotalSum(False).ToString("0.00")
            Case "SumaWithWAT" : Return _totalSum.ToString("0.00")
            Case "SumaInBaseCurrency" : Return getTotalSumInBaseCurrency(False).ToString("0.00")
            Case "VAT"
                Return getTotalVAT(False).ToString("0.00")
            ' The amount format drops trailing zeros, so 12.5 prints as "12.5" and 3 as "3".
            Case "Amount" : Return getTotalAmount().ToString("0.######")
            Case "SumaEUR"
                ' When the base currency is "LTL" or unset, a document in EUR prints its own
                ' total, and any other currency converts the base-currency total by dividing by
                ' the fixed factor 3.4528 and rounding to two decimals.
                If (ApplicationSettings.BaseCurrency = "LTL") OrElse (ApplicationSettings.BaseCurrency = String.Empty) Then
                    prepareDocumentInfo()
                    If _rowDocumentInfo.Item("CurrencyCode") = "EUR" Then
                        Return _totalSum.ToString("0.00")
                    Else
                        Return (Convert.ToDouble(getTotalSumInBaseCurrency(False) + getTotalVATInBaseCurrency()) / 3.4528).Round(2).ToString("0.00")
                    End If
                Else
                    Return (getTotalSumInBaseCurrency(False) + getTotalVATInBaseCurrency()).ToString("0.00")
                End If
            ' The result depends on the base currency, on whether the row's Date falls before the
            ' cutoff date in the code, and on the document currency; each branch returns a
            ' two-decimal string, either the document's own total or the base-currency total
            ' multiplied or divided by 3.4528.
            Case "SumaX"
                prepareDocumentInfo()
                If ApplicationSettings.BaseCurrency <> "EUR" Then
                    If Row.Item("Date") < #1/1/2015# Then
                        If _rowDocumentInfo.Item("CurrencyCode") = "EUR" Then
                            Return _totalSum.ToString("0.00")
                        Else
                            Return (Convert.ToDouble(getTotalSumInBaseCurrency(False) + getTotalVATInBaseCurrency()) / 3.4528).Round(2).ToString("0.00")
                        End If
                    Else
                        If _rowDocumentInfo.Item("CurrencyCode") = "EUR" Then 'uzsienio valiuta eur
                            Return (CType(_totalSum, Double) * 3.4528).Round(2).ToString("0.00")
                        ElseIf _rowDocumentInfo.Item("CurrencyCode") = "LTL" Then 'uzsienio valiuta ltl
                            Return _totalSum.ToString("0.00") 'lt suma tik rodom 
                        End If
                        ' Reached only when the document currency is neither "EUR" nor "LTL".
                        If BCSystem.BCSettings.ApplicationSettings.BaseCurrency = "LTL" Then  'uzsienio valiuta kita
                            Return (getTotalSumInBaseCurrency(False) + getTotalVATInBaseCurrency()).ToString("0.00") 'eur suma=lt suma
                        Else
                            Return (CType((getTotalSumInBaseCurrency(False) + getTotalVATInBaseCurrency()), Double) * 3.4528).ToString("0.00")
                        End If
                    End If
                Else
                    If Row.Item("Date") < #1/1/2015# Then
                        Return (getTotalSumInBaseCurrency(False) + getTotalVATInBaseCurrency()).ToString("0.00")
                    ElseIf _rowDocumentInfo Is Nothing Then
                        Return (CType(getTotalSumInBaseCurrency(False) + getTotalVATInBaseCurrency(), Double) * 3.4528).Round(2).ToString("0.00")
                    Else
                        If _rowDocumentInfo.Item("CurrencyCode") = "LTL" Then
                            Return (getTotalSum(False) + getTotalVAT(False)).ToString("0.00")
                        Else
                            Return (CType(getTotalSumInBaseCurrency(False) + getTotalVATInBaseCurrency(), Double) * 3.4528).Round(2).ToString("0.00")
                        End If
                    End If
                End If
        End Select
        Return String.Empty
    End Function
    Public Function TagConverter_DocumentSumsInText(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String Implements DalriVan.ITradeDocument.TagConverter_DocumentSumsInText
        ' Fills the same _totalSum cache as TagConverter_DocumentSums, so either converter may run
        ' first.
        If _totalSum = 0 Then _totalSum = getTotalSum(False) + getTotalVAT(False)
        prepareDocumentInfo()
        Select Case FieldName
            ' _rowDocumentInfo is loaded by prepareDocumentInfo above, so no earlier tag has to
            ' fill it.
            Case "SumaT" : Return BCMainUI.Properties("SumByWords", getTotalSum(False), _rowDocumentInfo.Item("CurrencyCode").ToString).BCProperty
            Case "SumaTWithVAT" : Return BCMainUI.Properties("SumByWords", _totalSum, _rowDocumentInfo.Item("CurrencyCode").ToString).BCProperty
            Case "SumaTInBaseCurrency"
                Return BCMainUI.Properties("SumByWords", getTotalSumInBaseCurrency(False) + getTotalVATInBaseCurrency(), _rowDocumentInfo.Item("CurrencyCode").ToString).BCProperty
            Case "SumaT_RU" : Return BCMainUI.Properties("SumByWords", _totalSum, _rowDocumentInfo.Item("CurrencyCode").ToString, True, "RU").BCProperty
            Case "SumaT_EN" : Return BCMainUI.Properties("SumByWords", _totalSum, _rowDocumentInfo.Item("CurrencyCode").ToString, True, "EN").BCProperty
            Case "AmountT" : Return BCMainUI.Properties("SumByWords", getTotalAmount, String.Empty, False).BCProperty
            ' Any unrecognised tag falls back to the gross total as digits rather than words.
            Case Else : Return _totalSum.ToString("0.00")
        End Select
    End Function
    Public Function TagConverter_DocumentSumInTextInBaseCurrency(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String Implements DalriVan.ITradeDocument.TagConverter_DocumentSumInTextInBaseCurrency
        ' No currency code is passed, so the words carry no currency name from the document.
        Return BCMainUI.Properties("SumByWords", getTotalSumInBaseCurrency(False) + getTotalVATInBaseCurrency(), String.Empty).BCProperty
    End Function
    Public Function TagConverter_DocumentAmount(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String Implements DalriVan.ITradeDocument.TagConverter_DocumentAmount
        ' Returns the cached _totalSum as it stands; in this file it is filled only by
        ' TagConverter_DocumentSums and TagConverter_DocumentSumsInText, so before either has run
        ' it prints "0.00".
        Return _totalSum.ToString("0.00")
    End Function
    Public Function TagConverter_DocumentAmountInText(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String Implements DalriVan.ITradeDocument.TagConverter_DocumentAmountInText
        Return _totalSum.ToString("0.00")
    End Function
    Public Function TagConverter_Nr(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String Implements DalriVan.ITradeDocument.TagConverter_Nr
        ' Row numbers are 1-based positions in the row's own table, so the first line prints "1";
        ' a row that is not in its table gives IndexOf -1 and prints "0".
        Return (Row.Table.Rows.IndexOf(Row) + 1).ToString
    End Function
    Public Function TagConverter_SerialsWithNewLine(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String Implements DalriVan.ITradeDocument.TagConverter_SerialsWithNewLine
        ' A precomputed SerialNumbersL value on the row wins; only when it is missing or blank are
        ' the serials gathered from the serial item table.
        If Row.Table.Columns.Contains("SerialNumbersL") AndAlso Row.Item("SerialNumbersL").ToString.Length > 0 Then Return Row.Item("SerialNumbersL").ToString

        Dim SerialItems As DataTable = GetDocumentGoodSerialItems(ds)
        If SerialItems Is Nothing Then Return String.Empty
        ' Selects serial rows whose SaleGUID matches this row's GUID, groups them, and joins their
        ' SerialNumber values, each preceded by a line break.
        Dim SerialsInfo = (From r As DataRow In SerialItems.Select(String.Format("SaleGUID='{0}'", Row.Item("GUID"), "ID")) Group By SaleGUID = r.Item("SaleGUID").ToString Into Serials = Group Select SaleGUID, SerNumbers = Serials.Aggregate(New System.Text.StringBuilder, Function(sb, s) sb.Append(vbCrLf).Append(s.Item("SerialNumber")))).FirstOrDefault
        If SerialsInfo Is Nothing OrElse SerialsInfo.SerNumbers.Length = 0 Then Return String.Empty
        ' Both vbCrLf and ", " are two characters long, so Substring(2) strips just the leading
        ' separator; serials "A1" and "B2" build ", A1, B2" in the comma variants and print "A1,
        ' B2".
        Return SerialsInfo.SerNumbers.ToString.Substring(2)
    End Function
    Public Function TagConverter_Serials(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String Implements DalriVan.ITradeDocument.TagConverter_Serials
        ' Same lookup as TagConverter_SerialsWithNewLine, but reads the SerialNumbers column first
        ' and joins with commas.
        If Row.Table.Columns.Contains("SerialNumbers") AndAlso Row.Item("SerialNumbers").ToString.Length > 0 Then Return Row.Item("SerialNumbers").ToString

        Dim SerialItems As DataTable = GetDocumentGoodSerialItems(ds)
        If SerialItems Is Nothing Then Return String.Empty
        Dim SerialsInfo = (From r As DataRow In SerialItems.Select(String.Format("SaleGUID='{0}'", Row.Item("GUID"), "ID")) Group By SaleGUID = r.Item("SaleGUID").ToString Into Serials = Group Select SaleGUID, SerNumbers = Serials.Aggregate(New System.Text.StringBuilder, Function(sb, s) sb.Append(", ").Append(s.Item("SerialNumber")))).FirstOrDefault
        If SerialsInfo Is Nothing OrElse SerialsInfo.SerNumbers.Length = 0 Then Return String.Empty
        Return SerialsInfo.SerNumbers.ToString.Substring(2)
    End Function
    Public Function TagConverter_SerialsSN(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String Implements DalriVan.ITradeDocument.TagConverter_SerialsSN
        ' Checks the SerialNumbersWithSN column first; when it is blank the serials are joined
        ' with commas exactly as in TagConverter_Serials.
        If Row.Table.Columns.Contains("SerialNumbersWithSN") AndAlso Row.Item("SerialNumbersWithSN").ToString.Length > 0 Then Return Row.Item("SerialNumbersWithSN").ToString
        Dim SerialItems As DataTable = GetDocumentGoodSerialItems(ds)
        If SerialItems Is Nothing Then Return String.Empty
        Dim SerialsInfo = (From r As DataRow In SerialItems.Select(String.Format("SaleGUID='{0}'", Row.Item("GUID"), "ID")) Group By SaleGUID = r.Item("SaleGUID").ToString Into Serials = Group Select SaleGUID, SerNumbers = Serials.Aggregate(New System.Text.StringBuilder, Function(sb, s) sb.Append(", ").Append(s.Item("SerialNumber")))).FirstOrDefault
        If SerialsInfo Is Nothing OrElse SerialsInfo.SerNumbers.Length = 0 Then Return String.Empty
        Return SerialsInfo.SerNumbers.ToString.Substring(2)
    End Function
    Protected Overridable Function TagConverter_Prices(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String
        Select Case FieldName
            Case "PriceWithDiscount"
                ' DiscountFactor is a percentage, so Price 100 with DiscountFactor 15 gives 100 *
                ' (1 - 0.15) = 85, printed as "85.00"; rounding to seven places matches the seven
                ' decimals the format can show.
                Return String.Format("{0:#0.00#####}", CDec(Row.Item("Price") * (1 - Row.Item("DiscountFactor") * 0.01)).RoundDecimal(7))
            Case "PriceWithVAT"
                Return String.Format("{0:#0.00##}", Row.Item("PriceWithVAT"))
            Case Else : Return String.Empty
        End Select
    End Function
    Protected Overridable Function TagConverter_Sums(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String
        ' FieldName "SumaWithVAT" is served from the SumAWithVAT column, with two to four
        ' decimals.
        If FieldName = "SumaWithVAT" Then Return String.Format("{0:#0.00##}", Row.Item("SumAWithVAT"))
        Return String.Empty
    End Function
    Public Function TagConverter_VATFactor(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String
        ' Rows of the "Documents" table always print the percentage; line rows print it only when
        ' VATFlag is set or VATFactor is positive, so 21 prints as "21%".
        If Row IsNot Nothing AndAlso Row.Table.TableName = "Documents" Then
            Return String.Format("{0:0}%", Row.Item(FieldName))
        Else
            If Row.Table.Columns.Contains("VATFlag") AndAlso Row.Item("VATFlag") OrElse Row.Item("VATFactor") > 0 Then
                Return String.Format("{0:0}%", Row.Item(FieldName))
            Else
                Return String.Empty
            End If
        End If
    End Function
    Public Function TagConverter_DiscountFactor(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String
        ' Null and zero discounts print nothing; 2.5 prints as "2.5%" with up to three decimals.
        If Not Row.IsNull(FieldName) AndAlso Row.Item(FieldName) > 0 Then
            Return String.Format("{0:0.###}%", Row.Item(FieldName))
        Else
            Return String.Empty
        End If
    End Function
    Public Function TagConverter_PurchaseDoc(ByVal FieldName As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String
        ' Purchases linked to the sale are fetched once through "GetPurchasesForSale" and cached;
        ' on error the tag prints nothing and the next call retries.
        If _tblPutchases Is Nothing Then
            Dim r As BOResult = Properties("GetPurchasesForSale", OIDR)
            If r.ErrCode Then Return String.Empty
            _tblPutchases = r.Table
        End If
        Dim rows As DataRow() = _tblPutchases.Select(String.Format("ID={0}", Row.Item("ID")))
        If rows.Length = 0 Then Return String.Empty
        ' Uses the first matching purchase, printing its FullNumber followed by its Date in the
        ' current culture's short date format.
        Return String.Format("{0} {1:d}", rows(0).Item("FullNumber"), rows(0).Item("Date"))
    End Function
#End Region

End Class
