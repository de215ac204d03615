' Computes the money columns of a trade document's lines and the document totals built from them.
' CalculateAdditionalValueForRow derives each line's undiscounted and discounted sums, VAT and
' base-currency amounts, and getCashSums supplies a gross-first variant for cash documents.
' getTotaVATs then groups the lines by VAT rate into a summary table cached in _tblTotalVATs,
' which several getTotal functions read while others sum the main table directly.
' RecalculatePricesForDocumentCurrencyHarmony and the private Harmony routines work the other way,
' adjusting per-line rates and sums so that line amounts agree with rounded document totals. The
' cache is rebuilt only when a caller passes True or it is empty, so summary-based totals depend
' on an earlier recalculation.
Imports DalriVan
Partial Public Class DocumentsUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.ITradeDocument

#Region "Calculate sums of all columns"

    ''' <summary>
    ''' Fills a line's derived columns from Price, AmountMeasure, DiscountFactor, VATFactor and
    ''' CurrencyRate, and returns the same row. A null CurrencyRate counts as 1.
    ''' </summary>
    Public Overridable Function CalculateAdditionalValueForRow(ByRef Row As DataRow) As DataRow

        Dim decCurrencyRate As Decimal = 1D
        If Not Row.IsNull("CurrencyRate") Then
            decCurrencyRate = Row.Item("CurrencyRate")
        End If

        ' Sums keep 2 decimals and VAT keeps 6, while cash documents keep 4 for sums and 2 for
        ' VAT. With boolRoundSum set, both sums are rounded to whole units instead.
        Dim intDecimalsForSum = 2
        Dim intDecimalsForVAT = 6
        If IsPayCashDocument Then
            intDecimalsForSum = 4
            intDecimalsForVAT = 2
        End If

        If boolRoundSum Then

            ' The discount applies to the already rounded undiscounted sum: price 10.4 times 3 is
            ' 31.2 and rounds to 31, and 10% off gives 27.9, which rounds to 28.
            Row.Item("SumWitoutDiscount") = CDec(Row.Item("Price") * Row.Item("AmountMeasure")).RoundDecimal(0)

            Row.Item("Suma") = CDec((Row.Item("SumWitoutDiscount")) * (1 - (Row("DiscountFactor") * 0.01))).RoundDecimal(0)

        Else

            Row.Item("SumWitoutDiscount") = CDec((Row.Item("Price") * Row.Item("AmountMeasure"))).RoundDecimal(intDecimalsForSum)

            Row.Item("Suma") = CDec((Row.Item("SumWitoutDiscount")) * (1 - (Row("DiscountFactor") * 0.01))).RoundDecimal(intDecimalsForSum)

        End If

        ' SumANative is not rounded itself, but it still starts from the rounded
        ' SumWitoutDiscount.
        Row.Item("SumANative") = ((Row.Item("SumWitoutDiscount")) * (1 - (Row("DiscountFactor") * 0.01)))


        If IsPayCashDocument Then

            ' Cash documents treat Price as net and derive VAT back out of the gross line sum, as
            ' traced in getCashSums.
            Dim priceNsum As SumCash = getCashSums(Row)
            Row.Item("PriceWithVAT") = priceNsum.priceWithVAT
            Row.Item("SumA") = priceNsum.sumWithoutVAT
            Row.Item("SumAWithVAT") = priceNsum.sumWithVAT
            Row.Item("VAT") = priceNsum.VAT

        Else

            Row.Item("PriceWithVAT") = CDec(Row.Item("Price") * (1 + (Row.Item("VATFactor") / 100))).RoundDecimal(9)

            ' VAT is read from the row's current SumA, not from Suma computed above. With SumA 100
            ' and VATFactor 20, 120 minus 100 gives 20.
            Row.Item("VAT") = CDec((CDec(Row.Item("SumA") * (1 + (Row.Item("VATFactor") * 0.01))).RoundDecimal(
                                    intDecimalsForVAT)) - Row.Item("SumA")).RoundDecimal(intDecimalsForVAT)

            Row.Item("SumAWithVAT") = CDec(Row.Item("SumA") * (1 + (Row.Item("VATFactor") * 0.01))).RoundDecimal(2)

        End If


        ' A rate of 0 is handled like 1, so base-currency columns copy the document-currency
        ' values. Lines that RecalculatePricesForDocumentCurrencyHarmony sets to rate 0 therefore
        ' get copied values.
        If decCurrencyRate = 0 OrElse decCurrencyRate = 1 Then
            Row.Item("PriceBaseCurrency") = Row.Item("Price")
            Row.Item("SumWitoutDiscountBaseCurrency") = Row.Item("SumWitoutDiscount")
            Row.Item("SumABaseCurrency") = CType(Row.Item("Suma"), Decimal).RoundDecimal(2)
            Row.Item("VATBaseCurrency") = Row.Item("VAT")
        Else
            ' Base-currency sums are rebuilt from Price times AmountMeasure and the rate, not from
            ' the rounded document sums. Price 10.5, amount 3, discount 10% and rate 2 give 63.00
            ' undiscounted and 56.70 discounted. In rounded mode the discounted sum is first
            ' rounded to whole units in document currency and then converted.
            Row.Item("PriceBaseCurrency") = CDec(Row.Item("Price") * decCurrencyRate).RoundDecimal(8)
            If boolRoundSum Then
                Row.Item("SumWitoutDiscountBaseCurrency") = CDec((Row.Item("Price") * Row.Item("AmountMeasure")) * decCurrencyRate).RoundDecimal(0)
                Row.Item("SumABaseCurrency") = CDec(CDec(Row.Item("Price") * Row.Item("AmountMeasure") * (1 - (Row("DiscountFactor") * 0.01))).RoundDecimal(0) * decCurrencyRate).RoundDecimal(2)
            Else
                Row.Item("SumWitoutDiscountBaseCurrency") = CDec((Row.Item("Price") * Row.Item("AmountMeasure")) * decCurrencyRate).RoundDecimal(2)
                Row.Item("SumABaseCurrency") = CDec((Row.Item("Price") * Row.Item("AmountMeasure") * (1 - (Row("DiscountFactor") * 0.01))) * decCurrencyRate).RoundDecimal(2)
            End If

            Row.Item("VATBaseCurrency") = CDec((CDec(Row.Item("SumABaseCurrency") * (1 + (Row.Item("VATFactor") * 0.01))).RoundDecimal(
               intDecimalsForVAT)) - Row.Item("SumABaseCurrency")).RoundDecimal(intDecimalsForVAT)

        End If
        Return Row

    End Function

    ''' <summary>
    ''' Builds cash values gross-first. Price plus VAT is rounded to 2 decimals and multiplied by
    ''' amount and discount, and VAT is extracted as gross times f/(100+f). Price 10, VATFactor 20
    ''' and amount 3 give 12.00, gross 36.00, VAT 6.0000 and net 30.00. The local sumWitoutVAT holds
    ''' the VAT-inclusive amount.
    ''' </summary>
    Protected Friend Overridable Function getCashSums(ByVal r As DataRow) As SumCash

        Dim priceWithVAT As Decimal = CDec(r.Item("Price") * (1 + (r.Item("VATFactor") / 100))).RoundDecimal(2)
        Dim sumWitoutVAT As Decimal = CDec(priceWithVAT * r.Item("AmountMeasure") * (1 - (r.Item("DiscountFactor") * 0.01))).RoundDecimal(2)

        Dim VAT As Decimal = CDec(sumWitoutVAT * (r.Item("VATFactor") / (100 + r.Item("VATFactor")))).RoundDecimal(4)

        Dim rslt As New SumCash
        With rslt
            .sumWithVAT = sumWitoutVAT.RoundDecimal(2)
            .sumWithoutVAT = sumWitoutVAT - VAT
            .VAT = VAT
            .priceWithVAT = priceWithVAT
        End With
        Return rslt

    End Function

    ''' <summary>
    ''' Copies the header CurrencyRate to every line and recalculates each line. It then spreads the
    ''' difference between the converted document total and the lines' base-currency total by giving
    ''' lines their own CurrencyRate. Nothing happens when the header rate is null, 0 or 1.
    ''' </summary>
    Public Overridable Sub RecalculatePricesForDocumentCurrencyHarmony(ByRef Table As DataTable)
        'пересчет цен для заголовка при изменения запасов при известной сумме валютного документа
        If Not Row.IsNull("CurrencyRate") Then
            If Row.Item("CurrencyRate") = 0 Then Exit Sub
            If Row.Item("CurrencyRate") = 1 Then Exit Sub

            For Each tableRow As DataRow In Table.Select
                tableRow.Item("CurrencyRate") = Row.Item("CurrencyRate")
                CalculateAdditionalValueForRow(tableRow)
            Next

            Dim decRecalculatedRate As Decimal = Row.Item("CurrencyRate")
            ' getTotalSum(False) reuses the cached VAT summary when it has rows, so the difference
            ' is measured against that summary's SumA.
            Dim difSumBaseCurrency As Decimal = (getTotalSum(False) * decRecalculatedRate).RoundDecimal(2) - getTotalSumInBaseCurrency(False)

            If difSumBaseCurrency = 0 Then Exit Sub

            Dim tblRows As DataRow() = Table.Select
            ' Each line gets an even share, and the leftover cents are handed out one at a time. A
            ' difference of 0.05 over 3 lines gives a share of 0.02 and a deviation of -0.01, so
            ' the first line moved gets 0.01 and the others 0.02, totalling 0.05. A nonzero
            ' difference needs at least one line, because the share divides by the line count.
            Dim spreadSumByRows As Decimal = (difSumBaseCurrency / tblRows.Length).RoundDecimal(2)
            Dim deviation As Decimal = difSumBaseCurrency - (spreadSumByRows * tblRows.Length)
            Dim increment As Decimal = 0

            For Each tableRow As DataRow In tblRows

                ' Lines with zero price or a zero discounted sum get rate 0 and take no share of
                ' the difference.
                If tableRow.Item("Price") = 0 Then
                    tableRow.Item("CurrencyRate") = 0
                Else

                    ' This is the discounted line sum in document currency. The new rate is chosen
                    ' so that this sum times the rate equals the base amount from the overridable
                    ' getter plus the increment.
                    Dim decSumWitoutDiscountBaseCurrency As Decimal = tableRow.Item("Price") * tableRow.Item("AmountMeasure") * (1 - (tableRow.Item("DiscountFactor") * 0.01))
                    If decSumWitoutDiscountBaseCurrency = 0 Then
                        tableRow.Item("CurrencyRate") = 0
                    Else
                        increment = spreadSumByRows 'rows count will summ sumABaseCurrency up to sum needed

                        If deviation <> 0 Then
                            ' Each eligible line absorbs one cent of the leftover, in the
                            ' leftover's sign, until none remains.
                            increment = spreadSumByRows + (0.01 * Math.Sign(deviation))
                            deviation -= (0.01 * Math.Sign(deviation))
                        End If

                        tableRow.Item("CurrencyRate") = ((RecalculatePricesForDocumentCurrencyHarmony_GetSumWitoutDiscountBaseCurrency(tableRow) + increment) / decSumWitoutDiscountBaseCurrency)

                        ' Once nothing remains to distribute, the remaining lines keep the header
                        ' rate copied above.
                        If spreadSumByRows = 0 AndAlso deviation = 0 Then Exit For

                    End If
                End If

            Next

            CalculateAdditionalValues(Table, True)

        End If
    End Sub

    ''' <summary>
    ''' Overridable source of the base amount that the increment is added to. By default it is the
    ''' line's stored undiscounted base-currency sum.
    ''' </summary>
    Protected Friend Overridable Function RecalculatePricesForDocumentCurrencyHarmony_GetSumWitoutDiscountBaseCurrency(ByVal r As DataRow) As Decimal
        Return CType(r("SumWitoutDiscountBaseCurrency"), Decimal)
    End Function


    ''' <summary>
    ''' Builds a fresh VAT summary once and uses that same table for both steps: base-currency net
    ''' sums first, then VAT-inclusive sums.
    ''' </summary>
    Private Sub RecalculateSumsForHarmony(ByVal tbl As DataTable)
        Dim tblTotalVats As DataTable = getTotaVATs(True)
        RecalculateSumsBaseCurrencyWithoutVATForHarmony(tbl, tblTotalVats)
        RecalculateSumsWithVATForHarmony(tbl, tblTotalVats)
    End Sub

    Private Sub RecalculateSumsBaseCurrencyWithoutVATForHarmony(ByVal tbl As DataTable, ByVal tblTotalVats As DataTable)
        ' Totals SumABaseCurrency per VATFactor over non-deleted lines.
        Dim totalVATsGrouped = tbl.Select().Where(
            Function(r1) r1.RowState <> DataRowState.Deleted
           ).GroupBy(
            Function(r1) r1.Item("VATFactor"),
            Function(r1) r1
           ).Select(
            Function(g) New With {.VatFactor = g.Key, .SumABaseCurrency = g.Sum(Function(r1) CDec(r1.Item("SumABaseCurrency")))}
           ).ToArray

        For Each vatRow In totalVATsGrouped
            ' The filter formats the factor with at least two digits, so 20 becomes VatFactor=20.
            ' Groups whose summary row has a null VATFactor find no match and are skipped.
            Dim r = tblTotalVats.Select(String.Format("VatFactor={0:00}", vatRow.VatFactor)).FirstOrDefault
            If r Is Nothing Then Continue For
            Dim deviation As Decimal = r.Item("SumABaseCurrency") - vatRow.SumABaseCurrency

            If deviation = 0 Then Continue For

            ' The whole difference goes to the first line with that rate, so the group's line
            ' total then equals the summary's SumABaseCurrency.
            Dim rWhR = tbl.Select(String.Format("VatFactor={0:00}", vatRow.VatFactor)).FirstOrDefault
            rWhR.Item("SumABaseCurrency") = rWhR.Item("SumABaseCurrency") + deviation
        Next
    End Sub
    Private Sub RecalculateSumsWithVATForHarmony(ByVal tbl As DataTable, ByVal tblTotalVats As DataTable)
        If Me.IsPayCashDocument Then Exit Sub
        Dim deviation As Decimal
        For Each r1 In tblTotalVats.Select("Not VATFactor is null")
            ' Compares the summary's VAT-inclusive sum with the group's net SumA grossed up and
            ' rounded to 2 decimals. Any nonzero difference is added to the last line with that
            ' rate.
            deviation = r1.Item("SumAWithVAT") - CDec(r1.Item("SumA") * (1 + (r1.Item("VATFactor") * 0.01))).RoundDecimal(2)
            If deviation <> 0 Then
                Dim r = tbl.Select(String.Format("VatFactor={0:00}", r1.Item("VATFactor"))).LastOrDefault
                r.Item("SumAWithVAT") = r.Item("SumAWithVAT") + deviation
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the document net total from the VAT summary. For cash documents without currency,
    ''' that SumA is the gross minus the extracted VAT, with VATDifference included.
    ''' </summary>
    Public Overridable Function getTotalSum(ByVal boolRecalculate As Boolean) As Decimal
        Dim tbl As DataTable = getTotaVATs(boolRecalculate)
        getTotalSum = tbl.Select.Sum(Function(row) CType(row("SumA"), Decimal)).RoundDecimal(2)
    End Function

    Public Overridable Function getTotalSumNotRounded() As Decimal
        ' Sums line Suma straight from the main table, bypassing the summary cache.
        getTotalSumNotRounded = Me.GetDocumentMainTable.Select.Sum(Function(row) CType(row("Suma"), Decimal))
    End Function

    Public Overridable Function getTotalVAT(Optional ByVal boolRecalculate As Boolean = False) As Decimal
        Dim tbl As DataTable = getTotaVATs(boolRecalculate)
        getTotalVAT = tbl.Select.Sum(Function(row) CType(row("VAT"), Decimal)).RoundDecimal(2)
        Return getTotalVAT.RoundDecimal(2)
    End Function

    Protected Friend Overridable Function getVATTable() As DataTable
        ' Only one summary table exists. If it is already there, it is emptied and returned, so
        ' earlier references to it lose their rows. Otherwise it is created with the summary
        ' columns.
        If Not _tblTotalVATs Is Nothing Then
            _tblTotalVATs.Rows.Clear()
            Return _tblTotalVATs
        End If
        _tblTotalVATs = New DataTable
        With _tblTotalVATs.Columns
            .Add("VATFactor", GetType(Decimal))
            .Add("VATFlag", GetType(Boolean))
            .Add("SumA", GetType(Decimal))
            .Add("SumAWithVAT", GetType(Decimal))
            .Add("SumABaseCurrency", GetType(Decimal))
            .Add("VAT", GetType(Decimal))
            .Add("VATBaseCurrency", GetType(Decimal))
        End With
        Return _tblTotalVATs
    End Function

    Protected Friend Overridable Function getTotaVATs(ByVal boolRecalculate As Boolean) As DataTable
        ' Reuses the cached summary unless a rebuild is requested or the cache is empty. Changing
        ' lines alone does not clear it.
        If Not boolRecalculate AndAlso (Not _tblTotalVATs Is Nothing) AndAlso _tblTotalVATs.Rows.Count > 0 Then
            Return _tblTotalVATs
        End If

        Dim totalVATTable As DataTable = getVATTable()

        Dim vatDifference As Decimal = 0D
        ' The header's VATDifference applies to the first VAT group only, because it is reset to
        ' zero after each group.
        If Not Row.IsNull("VATDifference") Then vatDifference = Row.Item("VATDifference")


        Dim totalVATsGrouped = GetDocumentMainTable().Select.GroupBy(
                Function(r1) New With {Key .VatFactor = r1.Item("VATFactor"), Key .VATFlag = r1.Item("VATFlag")},
                Function(r1) r1
            ).Select(
                Function(g) New With {
                        .VatFactor = g.Key.VatFactor,
                        .VATFlag = g.Key.VATFlag,
                        .Sum = g.Sum(Function(r1) CDec(r1.Item("SumA"))),
                        .SumABaseCurrency = g.Sum(Function(r1) CDec(r1.Item("SumABaseCurrency"))),
                        .SumWithVAT = g.Sum(Function(r1) CDec(r1.Item("SumAWithVAT")))}
            ).ToArray

        Dim newRow As DataRow

        For Each vatRow In totalVATsGrouped
            newRow = totalVATTable.Rows.Add
            ' A group with VATFlag false and a factor not above zero is stored with a null
            ' VATFactor, which the Harmony routines' filters then skip.
            If CBool(vatRow.VATFlag) = True OrElse vatRow.VatFactor > 0 Then
                newRow("VATFactor") = vatRow.VatFactor
            Else
                newRow("VATFactor") = DBNull.Value
            End If

            newRow("VATFlag") = vatRow.VATFlag
            newRow("SumA") = vatRow.Sum
            newRow("SumABaseCurrency") = vatRow.SumABaseCurrency
            newRow("SumAWithVAT") = vatRow.SumWithVAT

            ' Cash documents start from gross line sums and extract VAT as gross times f/(100+f).
            ' A gross of 120.00 at 20 gives VAT 20.00 and net 100.00. Without currency, the
            ' base-currency values equal the document values.
            If IsPayCashDocument Then
                If IsDocumentWithCurrency Then
                    newRow("VAT") = CDec(vatRow.SumWithVAT * (vatRow.VatFactor / (100 + vatRow.VatFactor))).RoundDecimal(2)
                    newRow("VATBaseCurrency") = CDec(newRow("VAT") * Row("CurrencyRate")).RoundDecimal(2) + vatDifference
                    newRow("SumABaseCurrency") = CDec(vatRow.SumWithVAT * Row("CurrencyRate")).RoundDecimal(2) - newRow("VATBaseCurrency")
                Else
                    newRow("SumAWithVAT") = vatRow.SumWithVAT + vatDifference
                    newRow("VAT") = CDec(vatRow.SumWithVAT * (vatRow.VatFactor / (100 + vatRow.VatFactor))).RoundDecimal(2) + vatDifference
                    newRow("SumABaseCurrency") = newRow("SumAWithVAT") - newRow("VAT")
                    newRow("VATBaseCurrency") = newRow("VAT")
                    newRow("SumA") = newRow("SumABaseCurrency")
                End If
            Else
                If IsDocumentWithCurrency Then
                    ' Other documents gross up the net group total and take VAT as the rounded
                    ' difference. In currency, base VAT is the converted gross minus the lines'
                    ' base-currency net.
                    newRow("VAT") = ((CDec(vatRow.Sum * (1 + (vatRow.VatFactor * 0.01))).RoundDecimal(2)) - vatRow.Sum)
                    newRow("VATBaseCurrency") = ((CDec(vatRow.SumWithVAT * Row("CurrencyRate")).RoundDecimal(2)) - vatRow.SumABaseCurrency) + vatDifference
                Else
                    newRow("VAT") = ((CDec(vatRow.Sum * (1 + (vatRow.VatFactor * 0.01))).RoundDecimal(2)) - vatRow.Sum) + vatDifference
                    newRow("VATBaseCurrency") = ((CDec(vatRow.SumABaseCurrency * (1 + (vatRow.VatFactor * 0.01))).RoundDecimal(2)) + vatDifference) - vatRow.SumABaseCurrency
                End If
            End If
            vatDifference = 0D

        Next
        Return totalVATTable
    End Function

    Public Function getTotalDiscountPercent() As Decimal
        Dim decSumWithoutDiscount As Decimal = GetDocumentMainTable.Select.Sum(Function(row) CType(row("SumWitoutDiscount"), Decimal))
        Dim decSumWithDiscount As Decimal
        getTotalDiscountPercent = 0
        ' Returns 0 when there is no undiscounted total, so nothing is divided by zero. An
        ' undiscounted total of 200 with 180 after discount gives 10.0000.
        If decSumWithoutDiscount = 0 Then Exit Function
        decSumWithDiscount = GetDocumentMainTable.Select.Sum(Function(row) CType(row("Suma"), Decimal))
        getTotalDiscountPercent = ((decSumWithoutDiscount - decSumWithDiscount) * 100 / decSumWithoutDiscount).RoundDecimal(4)
    End Function

    Public Overridable Function getTotalSumWithoutDiscount() As Decimal
        getTotalSumWithoutDiscount = GetDocumentMainTable.Select.Sum(Function(row) CType(row("SumWitoutDiscount"), Decimal))
        ' Cash documents keep four decimals, matching the row sum rounding in
        ' CalculateAdditionalValueForRow.
        If IsPayCashDocument Then Return getTotalSumWithoutDiscount.RoundDecimal(4)
        Return getTotalSumWithoutDiscount.RoundDecimal(2)
    End Function

    Public Overridable Function getTotalSumInBaseCurrencyNotRounded() As Decimal
        Return GetDocumentMainTable.Select.Sum(Function(row) CType(row("SumABaseCurrency"), Decimal))
    End Function

    Public Overridable Function getTotalSumInBaseCurrency(ByVal boolRecalculate As Boolean) As Decimal
        ' Cash documents without currency take the summary, whose base net sums come from the
        ' gross-first VAT and include VATDifference. All other documents add the line values.
        If IsPayCashDocument AndAlso (Not IsDocumentWithCurrency) Then
            Dim tbl As DataTable = getTotaVATs(boolRecalculate)
            getTotalSumInBaseCurrency = tbl.Select.Sum(Function(row) CType(row("SumABaseCurrency"), Decimal)).RoundDecimal(2)
        Else
            getTotalSumInBaseCurrency = GetDocumentMainTable.Select.Sum(Function(row) CType(row("SumABaseCurrency"), Decimal))
        End If
        Return getTotalSumInBaseCurrency.RoundDecimal(2)
    End Function

    Public Overridable Function getTotalVATInBaseCurrency() As Decimal
        ' Reads the cached summary without forcing a rebuild.
        Dim tbl As DataTable = getTotaVATs(False)
        getTotalVATInBaseCurrency = tbl.Select.Sum(Function(row) CType(row("VATBaseCurrency"), Decimal)).RoundDecimal(2)
    End Function

    Public Overridable Function getTotalSumInBaseCurrencyWithoutDiscount() As Decimal
        getTotalSumInBaseCurrencyWithoutDiscount = GetDocumentMainTable.Select.Sum(Function(row) CType(row("SumWitoutDiscountBaseCurrency"), Decimal))
        Return getTotalSumInBaseCurrencyWithoutDiscount.RoundDecimal(2)
    End Function

    Public Overridable Function getTotalAmount() As Decimal
        ' Adds AmountMeasure across all current lines and rounds the total to 2 decimals.
        getTotalAmount = GetDocumentMainTable.Select.Sum(Function(row) CType(row("AmountMeasure"), Decimal))
        Return getTotalAmount.RoundDecimal(2)
    End Function

#End Region

End Class
