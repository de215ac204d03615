' Builds the tag definitions and row sets that a printable trade document uses for its tables and
' header fields. addGoodsFields describes each goods-table column. It either formats the value
' directly or routes it through a converter. Two routines merge goods lines that share a GoodID,
' Comment and Price into one printed line, and prepareSerialNumbers gathers the serial numbers of
' the merged lines. addGVATTables registers a VAT breakdown table and a totals table with
' _PrintableDocumentTags. The TagConverter_ functions serve single fields from state cached in
' _rowClient and _tblDocumentProperties.
Imports System.Collections.ObjectModel
Imports System.Text
Imports DalriVan
Imports BCSystem2007

Partial Public Class DocumentsUIO
    Inherits BCObjectUIO
    Implements DalriVan.ITradeDocument

#Region "Document tags"
    ''' <summary>
    ''' Returns one documentTag per goods-table column. A tag with a Converter gets its text from
    ''' that function; a tag with only a Format has its value formatted with that pattern.
    ''' </summary>
    Private Function addGoodsFields(ByVal IsFieldPurchaseDoc As Boolean) As Collection(Of documentTag)
        Dim TableTags As New Collection(Of documentTag)
        ' sumFormat must be set before the sum tags below are built, because each tag stores the
        ' string it holds at that moment. Pay-cash documents print four decimals, for example
        ' 12.3456, and others print two, for example 12.35.
        sumFormat = "#0.00"
        If IsPayCashDocument Then sumFormat = "#0.0000"
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Nr, _
                                          .FieldName = "Nr", _
                                          .Converter = AddressOf TagConverter_Nr})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Code, _
                                          .FieldName = "GoodCode"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Code2, _
                                          .FieldName = "GoodCode2"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Name, _
                                          .FieldName = "GoodName"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Serials, _
                                          .FieldName = "Serials", _
                                          .Converter = AddressOf TagConverter_Serials})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_SerialsSN, _
                                          .FieldName = "SerialsSN", _
                                          .Converter = AddressOf TagConverter_SerialsSN})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_SerialsSeparateLines, _
                                          .FieldName = "SerialsSeparateLines", _
                                          .Converter = AddressOf TagConverter_SerialsWithNewLine})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Comment, _
                                          .FieldName = "Comment"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Name2, _
                                          .FieldName = "GoodName2"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Name3, _
                                          .FieldName = "GoodName3"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Measure, _
                                          .FieldName = "MeasureCode"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Price, _
                                         .FieldName = printingPrice_FieldName_GoodsTable, _
                                         .Format = "#0.00#####"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_PriceWithDiscount, _
                                          .FieldName = "PriceWithDiscount", _
                                          .Converter = AddressOf TagConverter_Prices})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_PriceWithVAT, _
                                           .FieldName = "PriceWithVAT", _
                                           .Converter = AddressOf TagConverter_Prices})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Discount, _
                                          .FieldName = "DiscountFactor", _
                                          .Converter = AddressOf TagConverter_DiscountFactor})
        ' In this pattern trailing zeros are dropped, so 2.5000000 prints as 2.5 and 3 prints as
        ' 3.
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Amount, _
                                         .FieldName = "AmountMeasure", _
                                         .Format = "#0.#######"})

        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Sum, _
                                         .FieldName = printingSuma_FieldName_GoodsTable, _
                                         .Format = sumFormat})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_SumBaseCurr, _
                                         .FieldName = printingSumABaseCurrency_FieldName_GoodsTable, _
                                         .Format = sumFormat})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_SumaWithVAT, _
                                         .FieldName = "SumaWithVAT", _
                                         .Converter = AddressOf TagConverter_Sums})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_VAT, _
                                          .FieldName = "VATFactor", _
                                          .Converter = AddressOf TagConverter_VATFactor})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Location, _
                                        .FieldName = "LocationName"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Supplier, _
                                        .FieldName = "FirmName"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Description, _
                                        .FieldName = "Description"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Producer, _
                                        .FieldName = "ProducerName"})

        ' expiration date and Certificate
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_CertValidTo, _
                                       .FieldName = "ValidTo"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Certificate, _
                                      .FieldName = "Certificate"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Warranty, _
                                       .FieldName = "Guaranty"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_WarrantyTo, _
                                       .FieldName = "GuarantyTo"})

        ' The purchase-document column is added only on request, and _tblPutchases is set to
        ' Nothing before its tag is added.
        If IsFieldPurchaseDoc Then
            _tblPutchases = Nothing
            TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_PurchaseDoc, _
                                                .FieldName = "PurchaseDoc", _
                                                .Converter = AddressOf TagConverter_PurchaseDoc})
        End If

        Return TableTags

    End Function

    ''' <summary>
    ''' Merges goods lines that have the same GoodID, Comment and Price, wherever they sit in the
    ''' table. It works on a copy of the main table, so the document's own rows are not changed. The
    ''' result is sorted by Nr, then by ID.
    ''' </summary>
    Private Function prepareGoodsWithoutDublicate() As DataRow()
        Dim tblGoods As DataTable = GetDocumentMainTable.Copy
        ' The copy's deleted lines are dropped, as Select() drops them for the other goods tables.
        tblGoods.AcceptChanges()
        ' These three columns receive the serial lists built by prepareSerialNumbers: numbers
        ' only, names or inventory labels with numbers, and names with SN.
        tblGoods.Columns.Add("SerialNumbersL", GetType(String)) '"L" = list only SNs
        tblGoods.Columns.Add("SerialNumbersWithSN", GetType(String)) 'with sn
        tblGoods.Columns.Add("SerialNumbers", GetType(String)) 'INV and SN


        ' The group key is the three values joined as text, for example GoodID 7, an empty Comment
        ' and Price 2.50 give "72.50". Each group keeps the ID of its first row and the sums of
        ' the quantity and amount columns over all of its rows.
        Dim distinctGoods = (From rowGood As DataRow In tblGoods.Rows _
                            Group By goodId = CStr(rowGood("GoodID")) & CStr(rowGood("Comment")) & CStr(rowGood("Price")) Into grpRows = Group _
                            Select ID = grpRows.First.Item("ID"), GoodID = goodId, _
                            AmountMeasure = grpRows.Sum(Function(row) CDec(row("AmountMeasure"))), _
                            Sum = grpRows.Sum(Function(row) CDec(row("Suma"))), _
                            SumAWithVAT = grpRows.Sum(Function(row) CDec(row("SumaWithVAT"))), _
                            SumABaseCurrency = grpRows.Sum(Function(row) CDec(row("SumABaseCurrency")))).ToArray

        'If goods with dublicate exists then
        'prepapre quantities of it (sum).
        'prepape serialnumbers for it
        Dim drTarget As DataRow = Nothing
        ' The duplicates are collected into an array first. Rows are removed from tblGoods inside
        ' the loop, and enumerating the live Rows collection while doing so would throw.
        Dim drsGoodsDub As DataRow()

        For Each itemDistinctGood In distinctGoods
            ' Every group is merged and gets its serial columns filled, whatever its summed
            ' quantity.

            drsGoodsDub = tblGoods.Rows.Cast(Of Object).Select(Function(row) DirectCast(row, DataRow)). _
                                              Where(Function(rowFindDub) itemDistinctGood.GoodID = CStr(rowFindDub("GoodID")) & CStr(rowFindDub("Comment")) & CStr(rowFindDub("Price")) _
                                                    AndAlso Not rowFindDub("ID").Equals(itemDistinctGood.ID) _
                                              ).ToArray

            ' The row that keeps the group's first ID becomes the single printed line for the
            ' group.
            drTarget = tblGoods.Select(String.Format("id={0}", itemDistinctGood.ID)).FirstOrDefault
            ' The target's own serials are appended first, so they lead the list, before the
            ' serials of the duplicates.
            prepareSerialNumbers(drTarget, drTarget)

            For Each drgooddub In drsGoodsDub
                prepareSerialNumbers(drTarget, drgooddub)
                ' Each duplicate is removed only after its serials have been copied into the
                ' target.
                tblGoods.Rows.Remove(drgooddub)
            Next

            ' The totals replace the target's own values, since the group sums already include the
            ' target row.
            drTarget("AmountMeasure") = itemDistinctGood.AmountMeasure
            drTarget("Suma") = itemDistinctGood.Sum
            drTarget("SumAWithVAT") = itemDistinctGood.SumAWithVAT
            drTarget("SumABaseCurrency") = itemDistinctGood.SumABaseCurrency

            ' prepareSerialNumbers puts ", " in front of every entry. Dropping the first two
            ' characters turns ", A1, B2" into "A1, B2".
            If CBool(drTarget("GoodWithItems")) Then
                If drTarget("SerialNumbersL").ToString.Length > 0 Then drTarget("SerialNumbersL") = drTarget("SerialNumbersL").ToString.Substring(2) 'remove first 2 spaces
                If drTarget("SerialNumbersWithSN").ToString.Length > 0 Then drTarget("SerialNumbersWithSN") = drTarget("SerialNumbersWithSN").ToString.Substring(2) 'remove first 2 spaces
                If drTarget("SerialNumbers").ToString.Length > 0 Then drTarget("SerialNumbers") = drTarget("SerialNumbers").ToString.Substring(2) 'remove first 2 spaces
            End If
        Next

        ' Nr and ID are compared as text, not as numbers.
        Dim rowsGoodsSort = From DataRow In tblGoods.Rows.Cast(Of Object) _
                            Order By CStr(DirectCast(DataRow, DataRow)("Nr")), _
                                CStr(DirectCast(DataRow, DataRow)("ID")) Ascending _
                            Select DirectCast(DataRow, DataRow)

        Return rowsGoodsSort.ToArray

    End Function

    Private Function prepareGoodsSortByIDWithoutDublicate() As DataRow()
        ' Clone copies the schema without rows, so tblNew holds only the merged output.
        Dim tblNew As DataTable = GetDocumentMainTable.Clone
        tblNew.Columns.Add("SerialNumbersL", GetType(String)) '"L" = list only SNs
        tblNew.Columns.Add("SerialNumbersWithSN", GetType(String)) 'with sn
        tblNew.Columns.Add("SerialNumbers", GetType(String)) 'INV and SN
        ' Select() with no filter leaves deleted rows out.
        Dim dataRow = GetDocumentMainTable().Select()
        Dim SortedRows = From row In dataRow Order By CInt(row("ID"))
        Dim arrayRows = (From item In SortedRows Select item).ToArray
        Dim rowTarget As DataRow = Nothing
        Dim currentRowIndex As Integer
        For Each item In arrayRows
            ' This gives the position of the previous row in the sorted array, or -1 for the first
            ' row.
            currentRowIndex = Array.IndexOf(arrayRows, item) - 1
            ' A new output row starts on the first row or whenever the joined key differs from the
            ' previous row's key.
            If currentRowIndex = -1 OrElse ((item("GoodID").ToString() + item("Comment").ToString() + item("Price").ToString() <> arrayRows(currentRowIndex)("GoodID").ToString() + arrayRows(currentRowIndex)("Comment").ToString() + arrayRows(currentRowIndex)("Price").ToString())) Then
                rowTarget = tblNew.Rows.Add
                ' The source ItemArray is shorter than tblNew's columns, so the three added serial
                ' columns stay empty until prepareSerialNumbers fills them.
                rowTarget.ItemArray = DirectCast(item.ItemArray.Clone(), Object())
                prepareSerialNumbers(rowTarget, rowTarget)
                ' The leading separator is removed right away for the first row of a run. Later
                ' rows append ", X", so the merged text reads "A1, X".
                If CBool(rowTarget("GoodWithItems")) Then
                    If rowTarget("SerialNumbersL").ToString.Length > 0 Then rowTarget("SerialNumbersL") = rowTarget("SerialNumbersL").ToString.Substring(2) 'remove first 2 spaces
                    If rowTarget("SerialNumbersWithSN").ToString.Length > 0 Then rowTarget("SerialNumbersWithSN") = rowTarget("SerialNumbersWithSN").ToString.Substring(2) 'remove first 2 spaces
                    If rowTarget("SerialNumbers").ToString.Length > 0 Then rowTarget("SerialNumbers") = rowTarget("SerialNumbers").ToString.Substring(2) 'remove first 2 spaces
                End If
            Else
                ' The arithmetic runs on Object values through late binding, adding each following
                ' row's amounts into the run's output row.
                rowTarget("AmountMeasure") += item("AmountMeasure")
                rowTarget("Suma") += item("Suma")
                rowTarget("SumABaseCurrency") += item("SumABaseCurrency")
                rowTarget("SumAWithVAT") += item("SumAWithVAT")

                prepareSerialNumbers(rowTarget, item)
            End If
        Next
        ' Returns the merged rows ordered by ID, which is the ID of the first row of each run.
        Return tblNew.Select(String.Empty, "ID")
    End Function
    '---------------------------------------------------------
    Private Sub prepareSerialNumbers(ByVal rowTarget As DataRow, ByVal rowSource As DataRow)
        ' Appends the serial numbers of rowSource's line to the serial columns of rowTarget. It
        ' does nothing when the target good has no items, and the flag is checked on the target,
        ' not the source.
        If Not rowTarget("GoodWithItems") Then Return
        Dim tblGoodSerials As DataTable
        ' When the dataset has no serial table, the target's serial columns are left unchanged.
        tblGoodSerials = GetDocumentGoodSerialItems(Ds)
        If tblGoodSerials Is Nothing Then Return
        ' Serials whose SaleGUID matches the source line are taken in ID order and grouped by
        ' GoodGUID, and only the first group is used. Each of the three texts puts ", " before
        ' every entry. For two serials A1 and B2 of a good named Lamp, SerNumbers becomes ", Lamp
        ' SN: A1, Lamp SN: B2". SerNumbersSN uses "Inv. Nr.: A1" for an entry whose UseSerial is
        ' false.
        Dim result = (From DataRowGoodSerial In tblGoodSerials.Select(String.Format("SaleGUID='{0}'", rowSource("GUID")), "ID") _
                      Group By goodGuid = CStr(DataRowGoodSerial("GoodGUID")) Into rowsSerial = Group _
                      Select goodGuid, _
                             SerNumbersL = rowsSerial.Aggregate(New StringBuilder, Function(sb, rowSerial) sb.Append(", ").Append(rowSerial("SerialNumber").ToString.Trim)), _
                             SerNumbersSN = rowsSerial.Aggregate(New StringBuilder, Function(sb, rowSerial) sb.Append(", ").Append(If(CBool(rowSerial("UseSerial")), rowSerial("Name").ToString.Trim & " SN: ", "Inv. Nr.: ")).Append(rowSerial("SerialNumber").ToString.Trim)), _
                             SerNumbers = rowsSerial.Aggregate(New StringBuilder, Function(sb, rowSerial) sb.Append(", ").Append(rowSerial("Name").ToString.Trim).Append(" SN: ").Append(rowSerial("SerialNumber").ToString.Trim))).FirstOrDefault()
        ' When the line has no serials, the target is left unchanged.
        If result Is Nothing Then Return
        If result.SerNumbers.Length = 0 Then Return
        ' String.Concat treats a DBNull column as empty text, so the first append produces just
        ' the new list.
        rowTarget("SerialNumbersL") = String.Concat(rowTarget("SerialNumbersL"), result.SerNumbersL)
        rowTarget("SerialNumbersWithSN") = String.Concat(rowTarget("SerialNumbersWithSN"), result.SerNumbersSN)
        rowTarget("SerialNumbers") = String.Concat(rowTarget("SerialNumbers"), result.SerNumbers)
    End Sub

    ''' <summary>
    ''' Registers two tables with _PrintableDocumentTags: the VAT breakdown and the totals list.
    ''' When IsOnlyDescription is True, only the column descriptions are registered and the row sets
    ''' stay Nothing, so no totals are computed.
    ''' </summary>
    Private Sub addGVATTables(ByVal IsOnlyDescription As Boolean, ByVal TableTags As Collection(Of documentTag))
        Dim rowsSource As DataRow() = Nothing
        TableTags = New Collection(Of documentTag)
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_VAT_Sum, _
                                         .FieldName = "SumA", _
                                         .Format = "0.00"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_VAT_Factor, _
                                         .FieldName = "VATFactor", _
                                         .Converter = AddressOf TagConverter_VATFactor})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_VAT_VATSum, _
                                         .FieldName = "VAT", _
                                         .Format = "0.00"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_VAT_VATSumBaseCurr, _
                                       .FieldName = "VATBaseCurrency", _
                                       .Format = "0.00"})

        If Not IsOnlyDescription Then rowsSource = prepareVATs()
        ' The key wraps the resource text in braces. A resource value X gives the key "{X}",
        ' because "{{" and "}}" in the format produce literal braces.
        _PrintableDocumentTags.AddTableTags(New documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.conTAG_Document_Table_VATSums), _
                                                                        .tableRowTags = TableTags, _
                                                                        .tableRows = rowsSource, _
                                                                        .ds = Nothing})
        ' A new collection is created so the VAT table keeps its own tag list.
        TableTags = New Collection(Of documentTag)
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_Goods_Field_Name, _
                                          .FieldName = "Caption", _
                                          .Format = "0.00"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_VAT_Sum, _
                                         .FieldName = "SumA", _
                                         .Format = "0.00"})
        TableTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_VAT_VATSumBaseCurr, _
                                         .FieldName = "SumABaseCurrency", _
                                         .Format = "0.00"})

        ' rowsSource is reassigned here only when rows are needed, and otherwise stays Nothing for
        ' the second table too.
        If Not IsOnlyDescription Then rowsSource = prepateAllSums()
        _PrintableDocumentTags.AddTableTags(New documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.conTAG_Document_Table_Sums), _
                                                                       .tableRowTags = TableTags, _
                                                                       .tableRows = rowsSource, _
                                                                       .ds = Nothing})

    End Sub

    ''' <summary>
    ''' getTotaVATs supplies one row per VAT rate, and the rows are returned with the highest rate
    ''' first.
    ''' </summary>
    Private Function prepareVATs() As DataRow()
        'get row for each VAT ordered DESC
        Return getTotaVATs(False).Select(String.Empty, "VATFactor desc")
    End Function
    ''' <summary>
    ''' Builds the totals list in a table that is kept between calls. The order is a subtotal, then
    ''' for each rate an optional "Sum" row and a VAT row, then the total. For rates 21 and 9 this
    ''' gives Subtotal, Sum, VAT 21, Sum, VAT 9 and Total, with IDs 0 to 5.
    ''' </summary>
    Private Function prepateAllSums() As DataRow()
        Dim newRow As DataRow
        ' The schema is created once, and each call then empties and refills the same table.
        If _tblAllSums Is Nothing Then
            _tblAllSums = New DataTable
            With _tblAllSums.Columns
                .Add("ID", GetType(Integer))
                .Add("Caption", GetType(String))
                .Add("SumA", GetType(Decimal))
                .Add("SumABaseCurrency", GetType(Decimal))
            End With
        End If
        ' Clearing detaches the rows returned by the previous call, so callers must not keep them
        ' across calls.
        _tblAllSums.Rows.Clear()


        newRow = _tblAllSums.Rows.Add
        ' ID is the row's position at insertion, so sorting by Id on return gives the insertion
        ' order.
        newRow("ID") = _tblAllSums.Rows.IndexOf(newRow)
        newRow("Caption") = My.Resources.conTAG_Document_Table_Sums_Caption_SubTotal
        newRow("SumA") = getTotalSum(False)
        newRow("SumABaseCurrency") = getTotalSumInBaseCurrency(False)

        Dim tblVAT As DataTable = getTotaVATs(False)
        ' Only rates with a factor and VATFlag=1 get rows here, taken in descending rate order.
        For Each rowVAT As DataRow In tblVAT.Select("not VATFactor is null and VATFlag=1", "VATFactor desc")
            ' Rows.Count counts every row of tblVAT, including the ones the filter above leaves
            ' out. A per-rate "Sum" row is added only when the table has more than one row.
            If tblVAT.Rows.Count > 1 Then
                newRow = _tblAllSums.Rows.Add
                newRow("ID") = _tblAllSums.Rows.IndexOf(newRow)
                newRow("Caption") = My.Resources.conTAG_Document_Table_Sums_Caption_Sum
                newRow("SumA") = rowVAT("SumA")
                newRow("SumABaseCurrency") = rowVAT("SumABaseCurrency")
            End If
            newRow = _tblAllSums.Rows.Add
            newRow("ID") = _tblAllSums.Rows.IndexOf(newRow)
            newRow("Caption") = String.Format(My.Resources.conTAG_Document_Table_Sums_Caption_VAT, rowVAT("VATFactor"))
            newRow("SumA") = rowVAT("VAT")
            ' The base-currency VAT is this rate's VAT times the document row's CurrencyRate,
            ' passed to RoundDecimal with 2.
            newRow("SumABaseCurrency") = RoundDecimal(CDec(rowVAT("VAT") * Row("CurrencyRate")), 2)
        Next

        ' The total is the subtotal plus all VAT, worked out separately for the document currency
        ' and for the base currency.
        newRow = _tblAllSums.Rows.Add
        newRow("ID") = _tblAllSums.Rows.IndexOf(newRow)
        newRow("Caption") = My.Resources.conTAG_Document_Table_Sums_Caption_Total
        newRow("SumA") = getTotalSum(False) + getTotalVAT(False)
        newRow("SumABaseCurrency") = getTotalSumInBaseCurrency(False) + getTotalVATInBaseCurrency()
        Return _tblAllSums.Select(String.Empty, "Id")
    End Function


    ''' <summary>
    ''' This is a converter for client fields. The Row parameter is not used here, and prepareClient
    ''' reads the class's own Row instead. "Address" joins Street and City as "Street, City". When
    ''' Street is empty the result is empty, even if City is set.
    ''' </summary>
    Public Function TagConverter_Client(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        prepareClient()
        If _rowClient Is Nothing Then Return String.Empty
        ' Any other field name is returned as the cached client row's value for that column.
        If FieldName = "Address" Then
            Dim addr As String = _rowClient("Street").ToString.Trim
            If addr.Length > 0 AndAlso _rowClient("City").ToString.Trim.Length > 0 Then addr &= ", " & _rowClient("City").ToString.Trim
            Return addr
        Else
            Return _rowClient(FieldName).ToString
        End If
    End Function
    ''' <summary>
    ''' Loads the addressee's client row through the "GetClientInfo" property call and caches it in
    ''' _rowClient.
    ''' </summary>
    Private Sub prepareClient()
        ' The cached row is reused while its OIDR value equals this object's OIDR.
        If (Not _rowClient Is Nothing) AndAlso _rowClient("OIDR") = OIDR Then Return
        Dim res As BOResult = Properties("GetClientInfo", Row("AddresseeOIDR").ToString)
        ' When the call fails, _rowClient is left as it was, which may be Nothing, and the
        ' converter then returns empty text.
        If res.ErrCode <> ErrorCode.Ok Then Return
        _rowClient = res.Row
    End Sub

    ''' <summary>
    ''' Unlike the client converter, this one reads the Row it is passed.
    ''' </summary>
    Public Function TagConverter_Document(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' The series and the number are joined with no separator, for example "AB" and "123" give
        ' "AB123".
        If FieldName = "FullNumber" Then
            Return String.Concat(Row("Serija"), Row("Number"))
        Else
            Return CStr(Row(FieldName))
        End If
    End Function

    ''' <summary>
    ''' Returns the document properties for the header or the footer as one text. Each property is
    ''' written as "Name:Info", followed by a new line and a space.
    ''' </summary>
    Public Function TagConverter_HeaderFooter(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        Dim res As String = String.Empty
        Dim rowsPr() As DataRow
        prepareDocumentProperties()
        ' When no property table is available, the header and footer are empty.
        If _tblDocumentProperties Is Nothing Then Return res
        ' Any FieldName other than "Header" selects the footer rows. A property whose Footer value
        ' is neither null, 0 nor 1 appears in neither.
        If FieldName = "Header" Then
            rowsPr = _tblDocumentProperties.Select("(Footer is null or Footer=0) and( DocumentPropertyTypeCode = 'INFO' OR DocumentPropertyTypeCode LIKE 'BRDESTINATION%' OR DocumentPropertyTypeCode = 'TRANSPORTCARS' OR DocumentPropertyTypeCode = 'CONTRACTS')", "ID")
        Else
            rowsPr = _tblDocumentProperties.Select("Footer=1 and( DocumentPropertyTypeCode = 'INFO' OR DocumentPropertyTypeCode LIKE 'BRDESTINATION%' OR DocumentPropertyTypeCode = 'TRANSPORTCARS' OR DocumentPropertyTypeCode = 'CONTRACTS')", "ID")
        End If
        ' Only the INFO, BRDESTINATION-prefixed, TRANSPORTCARS and CONTRACTS property types are
        ' printed, in ID order.
        For Each rowPr As DataRow In rowsPr
            ' A property named Car with Info X1 adds "Car:X1", then a new line and a space.
            res &= String.Format("{0}:{1}{2} ", rowPr("DocumentPropertyName"), rowPr("Info"), vbNewLine)
        Next
        Return res
    End Function

#End Region

End Class
