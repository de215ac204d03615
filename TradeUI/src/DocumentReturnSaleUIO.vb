' Works out the sale price, return sums, VAT and base-currency figures for each goods line of a
' sales return document, on top of the purchase document's row logic. Each row is filled by
' CalculateAdditionalValueForRow, which uses getCashSums for cash-paid documents. The totals, the
' per-rate VAT table and the printed tags then read the return columns (SumaReturn,
' SumAReturnBaseCurrency and the others) instead of the purchase ones. The header Row supplies the
' currency rate and a VAT difference that the totals add on.
Imports DalriVan.Extensions

Public Class DocumentReturnSaleUIO
	Inherits DocumentPurchaseUIO

	''' <summary>
	''' When True, the return sums in document currency are rounded to whole units, and the
	''' discounted base-currency sum is built from that whole-unit sum.
	''' </summary>
	Private boolRoundSum As Boolean = False

	''' <summary>
	''' Adds the base columns first, then five decimal columns that CalculateAdditionalValueForRow
	''' fills and the total methods add up.
	''' </summary>
	Protected Friend Overrides Sub AddColumnnsForAdditionValues(ByVal tbl As DataTable)
		MyBase.AddColumnnsForAdditionValues(tbl)
		tbl.Columns.Add("PriceReturnBaseCurrency", Type.GetType("System.Decimal"))
		tbl.Columns.Add("SumaReturn", Type.GetType("System.Decimal"))
		tbl.Columns.Add("SumReturnWitoutDiscount", Type.GetType("System.Decimal"))
		tbl.Columns.Add("SumAReturnBaseCurrency", Type.GetType("System.Decimal"))
		tbl.Columns.Add("SumAReturnWitoutDiscountBaseCurrency", Type.GetType("System.Decimal"))
	End Sub

	''' <summary>A new line starts with the sale price at 0, as its Price does: the return sums are calculated from it.</summary>
	Public Overrides Function AddDocumentItem(Optional ByVal boolAlone As Boolean = False) As DataRow
		AddDocumentItem = MyBase.AddDocumentItem(boolAlone)
		AddDocumentItem.Item("PriceSale") = 0
	End Function

	Public Overrides Function CalculateAdditionalValueForRow(ByRef Row As DataRow) As DataRow

		' The base calculation runs first, so the values written below replace whatever it left in
		' PriceWithVAT, VAT and SumAWithVAT.
		MyBase.CalculateAdditionalValueForRow(Row)

		' A null rate counts as 1, which sends the row down the no-conversion branch below.
		Dim CurrencyRate As Decimal = 1
		If Not Row.IsNull("CurrencyRate") Then
			CurrencyRate = CType(Row("CurrencyRate"), Decimal)
		End If

		' Non-cash documents round sums to 2 places and VAT to 6. Cash documents round sums to 4
		' places.
		Dim roundSimbols As Integer = 2
		Dim roundVATSum As Integer = 6
		If IsPayCashDocument Then
			roundSimbols = 4
			roundVATSum = 2
		End If

		If boolRoundSum Then
			Row("SumReturnWitoutDiscount") = RoundDecimal(Row("PriceSale") * Row("AmountMeasure"), 0)
			Row("SumaReturn") = RoundDecimal(Row("SumReturnWitoutDiscount") * (1 - Row("DiscountFactor") * 0.01), 0)
		Else
			' Example: PriceSale 12.5, AmountMeasure 3 and DiscountFactor 10 give 37.5 without
			' discount and 33.75 with it.
			Row("SumReturnWitoutDiscount") = RoundDecimal(Row("PriceSale") * Row("AmountMeasure"), roundSimbols)
			Row("SumaReturn") = RoundDecimal(Row("SumReturnWitoutDiscount") * (1 - Row("DiscountFactor") * 0.01), roundSimbols)
		End If

		If IsPayCashDocument Then
			' For cash documents, SumaReturn is replaced by the net amount worked back from the
			' gross price, so the net and gross figures agree after rounding.
			Dim sums As DocumentsUIO.SumCash = getCashSums(Row)
			Row("PriceWithVAT") = sums.priceWithVAT
			Row("SumaReturn") = sums.sumWithoutVAT
			Row("SumAWithVAT") = sums.sumWithVAT
			Row("VAT") = sums.VAT
		Else
			Row("PriceWithVAT") = RoundDecimal(Row("PriceSale") * (1 + Row("VATFactor") / 100), 9)
			' Example: SumaReturn 33.75 at VATFactor 20 gives a gross of 40.5, so VAT is 6.75.
			Row("VAT") = RoundDecimal(RoundDecimal(Row("SumaReturn") * (1 + Row("VATFactor") * 0.01), roundVATSum) - Row("SumaReturn"), roundVATSum)
			Row("SumAWithVAT") = RoundDecimal(Row("SumaReturn") * (1 + Row("VATFactor") * 0.01), 2)
		End If

		' A rate of 0 or 1 copies the document-currency values unchanged.
		If CurrencyRate = 0 OrElse CurrencyRate = 1 Then
			Row("PriceReturnBaseCurrency") = Row("PriceSale")
			Row("SumAReturnBaseCurrency") = Row("SumaReturn")
			Row("SumAReturnWitoutDiscountBaseCurrency") = Row("SumReturnWitoutDiscount")
		Else
			Row("PriceBaseCurrency") = RoundDecimal(Row("Price") * CurrencyRate, 8)
			Row("PriceReturnBaseCurrency") = RoundDecimal(Row("PriceSale") * CurrencyRate, 8)

			If boolRoundSum Then
				' Base sums are computed again from PriceSale × AmountMeasure times the rate, not
				' from the rounded document sums. Example: 10 × 3 with a 10% discount at rate 2.5
				' gives 75 without discount and 67.5 with it.
				Row("SumAReturnWitoutDiscountBaseCurrency") = RoundDecimal((Row("PriceSale") * Row("AmountMeasure")) * CurrencyRate, 0)
				Row("SumAReturnBaseCurrency") = RoundDecimal(RoundDecimal((Row("PriceSale") * Row("AmountMeasure") * (1 - Row("DiscountFactor") * 0.01)), 0) * CurrencyRate, 2)
			Else
				Row("SumAReturnWitoutDiscountBaseCurrency") = RoundDecimal((Row("PriceSale") * Row("AmountMeasure")) * CurrencyRate, 2)
				Row("SumAReturnBaseCurrency") = RoundDecimal((Row("PriceSale") * Row("AmountMeasure") * (1 - Row("DiscountFactor") * 0.01)) * CurrencyRate, 2)
			End If
		End If

		Return Row
	End Function

	Protected Friend Overrides Function getCashSums(ByVal r As DataRow) As DocumentsUIO.SumCash

		' Example: PriceSale 100 at 20% gives a price with VAT of 120. For 2 units with no
		' discount the sum is 240, VAT is 240 × 20/120 = 40, and the net sum is 200.
		Dim priceWithVAT As Decimal = RoundDecimal(r("PriceSale") * (1 + r("VATFactor") / 100), 2)
		Dim sumAWithVAT As Decimal = RoundDecimal((priceWithVAT * r("AmountMeasure") * (1 - r("DiscountFactor") * 0.01)), 2)
		Dim VAT As Decimal = RoundDecimal(sumAWithVAT * (r("VATFactor") / (100 + r("VATFactor"))), 4)

		Dim sums As New DocumentsUIO.SumCash
		With sums
			.sumWithVAT = RoundDecimal(sumAWithVAT, 2)
			.sumWithoutVAT = sumAWithVAT - VAT
			.VAT = VAT
			.priceWithVAT = priceWithVAT
		End With
		Return sums
	End Function

	''' <summary>
	''' Supplies the base-currency sum without discount, taken from the return column, when prices
	''' are recalculated for the document currency.
	''' </summary>
	Protected Friend Overrides Function RecalculatePricesForDocumentCurrencyHarmony_GetSumWitoutDiscountBaseCurrency(ByVal r As DataRow) As Decimal
		Return CType(r("SumAReturnWitoutDiscountBaseCurrency"), Decimal)
	End Function
	Protected Friend Overrides Function getTotaVATs(ByVal boolRecalculate As Boolean) As DataTable

		' The cached table is returned only when no recalculation is asked for and it already has
		' rows.
		If boolRecalculate = False AndAlso Not _tblTotalVATs Is Nothing AndAlso _tblTotalVATs.Rows.Count > 0 Then Return _tblTotalVATs

		'recalculate flag

		Dim tbl As DataTable = getVATTable()

		Dim VATDifference As Decimal = 0
		If Not Row.IsNull("VATDifference") Then VATDifference = CType(Row("VATDifference"), Decimal)

		' Rows are grouped by VAT rate. VATFlag is 1 if any row in the group has it set.
		Dim ts = (From p1 In Me.GetDocumentMainTable.Select Group By VatFactor = p1("VatFactor") _
				Into Group, VATFlag = Max(If(CBool(p1("VATFlag")), 1, 0)), _
				SumReturnTotal = Sum(CType(p1("SumaReturn"), Decimal)), _
				SumWithVATTotal = Sum(CType(p1("SumAWithVAT"), Decimal)), _
				SumABaseCurrency = Sum(CType(p1("SumAReturnBaseCurrency"), Decimal)) _
				Select VatFactor, VATFlag, Sum = RoundDecimal(SumReturnTotal, 2), _
				SumWithVAT = RoundDecimal(SumWithVATTotal, 2), _
				SumABaseCurrency).ToArray()


		For Each r In ts

			Dim tblRow As DataRow = tbl.Rows.Add()
			' A rate of 0 with no flag set is stored as null.
			If r.VATFlag OrElse r.VatFactor > 0 Then tblRow("VATFactor") = r.VatFactor Else tblRow("VATFactor") = DBNull.Value
			tblRow("SumA") = r.Sum
			tblRow("SumABaseCurrency") = r.SumABaseCurrency
			tblRow("SumAWithVAT") = r.SumWithVAT + VATDifference
			If IsPayCashDocument Then
				' Cash example: a gross of 120 at 20% gives VAT of 20 and a net of 100. The net is
				' used as both SumA and the base-currency sum.
				tblRow("VAT") = RoundDecimal((r.SumWithVAT * (r.VatFactor / (100 + r.VatFactor))), 2) + VATDifference
				tblRow("SumABaseCurrency") = r.SumWithVAT - tblRow("VAT")
				tblRow("VATBaseCurrency") = tblRow("VAT")
				tblRow("SumA") = tblRow("SumABaseCurrency")
			Else
				' Non-cash example: Sum 100 at 20% gives VAT of 120 − 100 = 20.
				tblRow("VAT") = RoundDecimal(r.Sum * (1 + r.VatFactor * 0.01), 2) - r.Sum + VATDifference
				tblRow("VATBaseCurrency") = RoundDecimal(r.SumABaseCurrency * (1 + r.VatFactor * 0.01), 2) + VATDifference - r.SumABaseCurrency
			End If

			' The header's VAT difference goes into the first group only.
			VATDifference = 0
		Next

		Return tbl

	End Function


	Public Overrides Function getTotalSum(ByVal boolRecalculate As Boolean) As Decimal
		' Total of SumaReturn over every goods row, rounded to 2 places.
		Dim sum As Decimal = Me.GetDocumentMainTable.Select.Sum(Function(r) CType(r("SumaReturn"), Decimal))

		Return RoundDecimal(sum, 2)
	End Function

	Public Overrides Function getTotalVAT(Optional ByVal boolRecalculate As Boolean = False) As Decimal
		' Documents in a currency use the base VAT total. Other documents use the base-currency
		' VAT total.
		If IsDocumentWithCurrency Then Return MyBase.getTotalVAT(False)
		Return MyBase.getTotalVATInBaseCurrency()
	End Function

	Public Overrides Function getTotalSumWithoutDiscount() As Decimal
		Dim sum As Decimal = Me.GetDocumentMainTable.Select.Sum(Function(r) CType(r("SumReturnWitoutDiscount"), Decimal))

		Return RoundDecimal(sum, 2)
	End Function

	Public Overrides Function getTotalSumInBaseCurrency(ByVal boolRecalculate As Boolean) As Decimal
		Dim sum As Decimal = Me.GetDocumentMainTable.Select.Sum(Function(r) CType(r("SumAReturnBaseCurrency"), Decimal))

		Return RoundDecimal(sum, 2)
	End Function

	Public Overrides Function getTotalVATInBaseCurrency() As Decimal
		Dim res As Decimal = getTotalVAT(False)
		If IsDocumentWithCurrency Then
			' A missing rate is taken as 1, as in the row calculation, and the header row is
			' left as it is.
			Dim CurrencyRate As Decimal = 1
			If Not Row.IsNull("CurrencyRate") Then CurrencyRate = CType(Row("CurrencyRate"), Decimal)
			Dim VATDifference As Decimal = 0
			If Not Row.IsNull("VATDifference") Then VATDifference = CType(Row("VATDifference"), Decimal)
			' Example: VAT 20 at rate 2.5 with a difference of 0.01 gives 50.01.
			res = BCSystem2007.BCFunctions.Round(res * CurrencyRate + VATDifference, 2)
		End If
		Return res
	End Function

	Public Overrides Function getTotalSumInBaseCurrencyWithoutDiscount() As Decimal
		' These totals add up the return columns, so they follow the same rounding as the row
		' calculation.
		Dim sum As Decimal = Me.GetDocumentMainTable.Select.Sum(Function(r) CType(r("SumAReturnWitoutDiscountBaseCurrency"), Decimal))

		Return RoundDecimal(sum, 2)
	End Function

	Public Overrides Function getTotalAmount() As Decimal
		' Quantities are added and rounded to 2 places.
		Dim amt As Decimal = Me.GetDocumentMainTable.Select.Sum(Function(r) CType(r("AmountMeasure"), Decimal))
		Return RoundDecimal(amt, 2)
	End Function

	''' <summary>
	''' Printing takes the price and sums from the sale-price and return columns.
	''' </summary>
	Protected Overrides ReadOnly Property printingPrice_FieldName_GoodsTable() As String
		Get
			Return "PriceSale"
		End Get
	End Property
	Protected Overrides ReadOnly Property printingSuma_FieldName_GoodsTable() As String
		Get
			Return "SumaReturn"
		End Get
	End Property
	Protected Overrides ReadOnly Property printingSumABaseCurrency_FieldName_GoodsTable() As String
		Get
			Return "SumAReturnBaseCurrency"
		End Get
	End Property

	Protected Overrides Function TagConverter_Prices(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
		Select Case FieldName
			Case "PriceWithDiscount"
				' Example: PriceSale 12.5 with a 10% discount prints as "11.25". The format always
				' shows at least two decimals and at most seven.
				Return String.Format("{0:#0.00#####}", DalriVan.Extensions.RoundDecimal(Row("PriceSale") * (1 - Row("DiscountFactor") * 0.01), 7))

			Case "PriceWithVAT"
				' The discounted price is multiplied by the VAT factor. Example: 11.25 at 20%
				' prints "13.50".
				Return String.Format("{0:#0.00##}", DalriVan.Extensions.RoundDecimal(Row("PriceSale") * (1 - Row("DiscountFactor") * 0.01) * (1 + Row("VATFactor") * 0.01), 4))

		End Select
		' Any field name that is not handled here gives an empty string.
		Return String.Empty
	End Function
	Protected Overrides Function TagConverter_Sums(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
		Select Case FieldName
			Case "SumaWithVAT"
				' Gross sum from SumaReturn, printed with 2 to 4 decimals.
				Return String.Format("{0:#0.00##}", DalriVan.Extensions.RoundDecimal(CType((Row("SumaReturn") * (1 + Row("VATFactor") * 0.01)), Decimal), 4))

		End Select
		Return String.Empty
	End Function

End Class
