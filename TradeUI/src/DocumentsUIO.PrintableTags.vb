' Builds the printable tags for a trade document: a group of plain tags that map to fields of the
' document row, plus named tables of document property rows and goods rows for a print template to
' fill. The PrintableDocumentTags property drives the work. It takes the base class tag set once
' and resets the shared fields _totalSum, _rowClient, _rowDocumentInfo, _tblDocumentProperties and
' _tblPutchases. It calls prepareDocumentInfo only for a full build, then calls AddPlaneTags and
' AddTableTags, which hands off to the goods and VAT table builders. A description-only build
' registers tag names and descriptions but leaves every row array Nothing.
Imports BCBaseViews
Imports TDBCore
Imports BCSystem2007.TM
Imports BCSystem
Imports BCSystem2007
Imports BCWPFControls
Imports DalriVan
Imports System.Collections.ObjectModel
Imports System.Windows

Partial Public Class DocumentsUIO : Inherits BCSystem2007.BCObjectUIO
    Implements ITradeDocument

    ''' <summary>
    ''' Returns the shared tag set, filled with real values unless IsOnlyDescription is True. A full
    ''' request always rebuilds. A description-only request rebuilds only when the plain tag group
    ''' is not there yet.
    ''' </summary>
    Public Overrides ReadOnly Property PrintableDocumentTags(Optional ByVal IsOnlyDescription As Boolean = False) As documentTags
        Get
            ' The base tag set is fetched only on the first call, using that call's
            ' IsOnlyDescription. Every later call reuses and extends this same object.
            If _PrintableDocumentTags Is Nothing Then
                _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)
            End If

            If IsOnlyDescription Then
                ' This key must match the one AddPlaneTags registers. A description-only request
                ' that finds no such group falls through and builds it like any other call.
                If _PrintableDocumentTags.ContainsPlainTags("O1000100") Then

                    Return _PrintableDocumentTags
                End If
            End If

            ' The shared fields are reset before the rebuild so that values from an earlier call
            ' are not carried into this one.
            _totalSum = 0
            _rowClient = Nothing
            _rowDocumentInfo = Nothing
            _tblDocumentProperties = Nothing
            _tblPutchases = Nothing

            ' A description-only build needs tag names, not data, so document info is loaded only
            ' for a full build.
            If Not IsOnlyDescription Then
                prepareDocumentInfo()
            End If
            AddPlaneTags()

            AddTableTags(IsOnlyDescription)
            Return _PrintableDocumentTags
        End Get
    End Property

    ''' <summary>
    ''' Collects the document-level plain tags and registers them as one group bound to the document
    ''' row. Tags without a converter carry only a field name, and the date tags also carry a
    ''' format.
    ''' </summary>
    Private Sub AddPlaneTags()
        '-----------------------------------------------------------------------
        '***   ŠaŽóšg Š š˘ŚŠ ą   ***
        '-----------------------------------------------------------------------
        Dim citmPlainTags As New Collection(Of documentTag)

        ' These eight client tags share TagConverter_Client and differ only in FieldName and
        ' Description.
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Client_Name, .FieldName = "Name", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_Client)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Client_Code, .FieldName = "Code", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_Client)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Client_VATCode, .FieldName = "VATCode", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_Client)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Client_Address, .FieldName = "Address", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_Client)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Client_Telephone, .FieldName = "Tel", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_Client)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Client_PostCode, .FieldName = "PostCode", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_Client)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Client_Fax, .FieldName = "Fax", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_Client)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Client_Email, .FieldName = "email", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_Client)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Series, .FieldName = "Serija"}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Number, .FieldName = "Number"}) '  IAt3
        ' The full number goes through TagConverter_Document, while the separate series and number
        ' above have no converter.
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_NumberAndSeries, .FieldName = "FullNumber", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_Document)}) '  IAt3
        ' "d" is the .NET standard short date format, so the printed date follows the current
        ' culture's short date pattern.
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Date, .FieldName = "Date", .Format = "d"}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Info, .FieldName = "Info"}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Pay_Date, .FieldName = "PayDate", .Format = "d"}) 'IAt3
        ' The header and footer tags share one converter, just as the sum, currency and text-sum
        ' tags below each share theirs.
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Header, .FieldName = "Header", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_HeaderFooter)}) '  IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Footer, .FieldName = "Footer", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_HeaderFooter)}) '  IAt3
        ' The numeric sum variants, and Amount and VAT further down, all use
        ' TagConverter_DocumentSums and are told apart only by FieldName.
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Sum, .FieldName = "Suma", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSums)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_SumWithVAT, .FieldName = "SumaWithWAT", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSums)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_SumWithVATEUR, .FieldName = "SumaEUR", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSums)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_SumWithVATX, .FieldName = "SumaX", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSums)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_SumWithVATInBaseCurrency, .FieldName = "SumaInBaseCurrency", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSums)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Currency, .FieldName = "CurrencyCode", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_CurrencyAndRate)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_CurrencyX, .FieldName = "CurrencyCodeX", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_CurrencyAndRate)}) '        IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_CurrencyRate, .FieldName = "CurrencyRate", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_CurrencyAndRate)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_CurrencyAndRate, .FieldName = "CurrrencyAndRate", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_CurrencyAndRate)}) 'IAt3
        ' The sum in words in base currency has its own converter. The other in-words tags,
        ' including the RU and EN variants and AmountT, share TagConverter_DocumentSumsInText.
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_SumWithVAT_Text_In_Base_Currency, .FieldName = "SumaTInBaseCurrency", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSumInTextInBaseCurrency)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Sum_Text, .FieldName = "SumaT", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSumsInText)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_SumWithVAT_Text, .FieldName = "SumaTWithVAT", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSumsInText)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_SumWithVAT_Text_RU, .FieldName = "SumaT_RU", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSumsInText)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_SumWithVAT_Text_EN, .FieldName = "SumaT_EN", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSumsInText)}) 'IAt3
        ' IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Amount, .FieldName = "Amount", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSums)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Amount_Text, .FieldName = "AmountT", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSumsInText)}) 'IAt3
        ' The VAT factor has its own converter, and the manager name and title tags share
        ' TagConverter_DocumentInfo.
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_VAT_Factor, .FieldName = "VATFactor", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_VATFactor)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_VAT_Sum, .FieldName = "VAT", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentSums)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Manager, .FieldName = "ManagerName", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentInfo)}) 'IAt3
        citmPlainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Document_Manager_Title, .FieldName = "ManagerTitleName", .Converter = New BCSystem2007.tagValueConverter(AddressOf TagConverter_DocumentInfo)}) 'IAt3

        ' The group is registered under the key that the property checks for its early return,
        ' with plainTagsRow set to this object's Row.
        _PrintableDocumentTags.AddPlainTags(New documentPlainTags With {.Key = "O1000100", .Description = My.Resources.conTAG_Document, .plainTags = citmPlainTags, .plainTagsRow = Row})
    End Sub


    ''' <summary>
    ''' Registers three tables of document property items (all items, header items and footer
    ''' items), then the goods and VAT tables.
    ''' </summary>
    Private Sub AddTableTags(IsOnlyDescription As Boolean)
        Dim ctblRowTags As New Collection(Of documentTag)
        ' This two-column layout, property name and its info text, is shared by all three property
        ' tables and passed on to the goods and VAT builders.
        ctblRowTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_AdddionalInformation_Name, .FieldName = "DocumentPropertyName"}) 'IAt3
        ctblRowTags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Document_Table_AdddionalInformation_Value, .FieldName = "Info"}) 'IAt3


        Dim rowsInfo() As DataRow = Nothing
        Dim rowsHeader() As DataRow = Nothing
        Dim rowsFooter() As DataRow = Nothing
        ' For a description-only build the three row arrays stay Nothing, so only the table keys
        ' and columns are registered.
        If Not IsOnlyDescription Then
            ' An empty filter with sort "ID" returns every row of DocumentPropertyItems in
            ' ascending ID order.
            rowsInfo = Ds.Tables("DocumentPropertyItems").Select("", "ID")
            ' Header rows have Footer null or 0 and a type code of INFO, TRANSPORTCARS or
            ' CONTRACTS, or a code starting with BRDESTINATION. For example, Footer=0 with code
            ' BRDESTINATION2 lands here. A row with Footer=2 or any other code appears only in the
            ' all-items table.
            rowsHeader = Ds.Tables("DocumentPropertyItems").Select("(Footer is null or Footer=0) and( DocumentPropertyTypeCode = 'INFO' OR DocumentPropertyTypeCode LIKE 'BRDESTINATION%' OR DocumentPropertyTypeCode = 'TRANSPORTCARS' OR DocumentPropertyTypeCode = 'CONTRACTS')", "ID")
            rowsFooter = Ds.Tables("DocumentPropertyItems").Select("Footer=1 and( DocumentPropertyTypeCode = 'INFO' OR DocumentPropertyTypeCode LIKE 'BRDESTINATION%' OR DocumentPropertyTypeCode = 'TRANSPORTCARS' OR DocumentPropertyTypeCode = 'CONTRACTS')", "ID")
        End If
        ' The doubled braces in the format string are escapes, so a resource text X becomes the
        ' key {X}. The property tables pass no DataSet.
        _PrintableDocumentTags.AddTableTags(New documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.conTAG_Document_Table_AdddionalInformation), .tableRowTags = ctblRowTags, .tableRows = rowsInfo, .ds = Nothing})
        _PrintableDocumentTags.AddTableTags(New documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.conTAG_Document_Table_AdddionalInformationHeader), .tableRowTags = ctblRowTags, .tableRows = rowsHeader, .ds = Nothing})
        _PrintableDocumentTags.AddTableTags(New documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.conTAG_Document_Table_AdddionalInformationFooter), .tableRowTags = ctblRowTags, .tableRows = rowsFooter, .ds = Nothing})
        '' IAt3
        addGoodsTables(IsOnlyDescription, ctblRowTags)
        ' The VAT tables receive the same property column layout as the property tables.
        addGVATTables(IsOnlyDescription, ctblRowTags)
        ' IAt3
    End Sub


    ''' <summary>
    ''' Column names used by the goods tables; a derived class can override them to print different
    ''' price and sum columns.
    ''' </summary>
    Protected Overridable ReadOnly Property printingPrice_FieldName_GoodsTable As String
        Get
            Return "Price"
        End Get
    End Property
    Protected Overridable ReadOnly Property printingSuma_FieldName_GoodsTable As String
        Get
            Return "Suma"
        End Get
    End Property
    Protected Overridable ReadOnly Property printingSumABaseCurrency_FieldName_GoodsTable As String
        Get
            Return "SumABaseCurrency"
        End Get
    End Property

    ' IAt3

    '####################################################################################################################################################################

    ' IAt3
    Private Sub addGoodsTables(ByVal IsOnlyDescription As Boolean, ByVal TableTags As Collection(Of documentTag))
        ' This single array is reassigned for each of the four goods tables. In a description-only
        ' build it is never assigned, so all four tables get Nothing.
        Dim goodsRows() As DataRow = Nothing 'IAt3

        ' Each goods table gets a fresh field collection from addGoodsFields. The two full tables
        ' pass True and the two de-duplicated ones pass False.
        TableTags = addGoodsFields(True)
        If Not IsOnlyDescription Then
            ' IsNull is tested first because reading a DBNull value as a Boolean throws. A null or
            ' False GoodsSortOrder falls back to ID order.
            If ((DocumentGroup.Row.IsNull("GoodsSortOrder") = False) AndAlso (DocumentGroup.Row("GoodsSortOrder"))) Then
                ' Orders by KanceliarinesPrekesKodas, then by Kodas within equal codes.
                goodsRows = (From row In GetDocumentMainTable.Select Order By row("KanceliarinesPrekesKodas") Ascending, row("Kodas") Ascending Select row).ToArray
            Else
                goodsRows = (From row In GetDocumentMainTable().Select Order By row("ID") Ascending Select row).ToArray
            End If
        End If
        ' Unlike the property tables, the goods tables pass this object's DataSet along with the
        ' rows.
        _PrintableDocumentTags.AddTableTags(New documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.conTAG_Document_Table_Goods), .tableRowTags = TableTags, .tableRows = goodsRows, .ds = Me.Ds})

        TableTags = addGoodsFields(True)
        If Not IsOnlyDescription Then
            ' IAt3

            ' IAt3


            ' IAt3

            goodsRows = (From row As DataRow In GetDocumentMainTable.Select Order By row.Item("KanceliarinesPrekesKodas") Ascending, row.Item("Kodas") Ascending Select row).ToArray ' IAt3

            ' IAt3
        End If
        _PrintableDocumentTags.AddTableTags(New documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.conTAG_Document_Table_GoodsSorted), .tableRowTags = TableTags, .tableRows = goodsRows, .ds = Me.Ds})

        TableTags = addGoodsFields(False)
        ' The de-duplicated rows come from prepareGoodsWithoutDublicate.
        If Not IsOnlyDescription Then goodsRows = prepareGoodsWithoutDublicate() ' IAt3
        _PrintableDocumentTags.AddTableTags(New documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.conTAG_Document_Table_GoodsWithoutDublicate), .tableRowTags = TableTags, .tableRows = goodsRows, .ds = Me.Ds})

        TableTags = addGoodsFields(False)
        ' This table takes its rows from prepareGoodsSortByIDWithoutDublicate and, like the one
        ' before, uses the False field layout.
        If Not IsOnlyDescription Then goodsRows = prepareGoodsSortByIDWithoutDublicate() ' IAt3
        _PrintableDocumentTags.AddTableTags(New documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.conTAG_Document_Table_GoodsSortByIDWithoutDublicate), .tableRowTags = TableTags, .tableRows = goodsRows, .ds = Me.Ds})
        '' IAt3
    End Sub

End Class
