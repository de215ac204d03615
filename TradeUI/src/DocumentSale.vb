' Extends the trade document base class for sales. It reads the sale header, property items and
' serial-number items together, and on save it builds the bookkeeping operation. Save first
' prepares the pay date and header, then runs the item checks: stock rests and purchase dates. It
' then splits each changed sale row across purchases and fills booking records for sale, cost and
' VAT before the base save. A purchase-rest cache lives only for one item preparation, and
' `PurchaseOrderForSales` lets callers choose which purchases a sale row draws from first.
' Printing offers one invoice report, either previewed in a form or run in the background.
Imports System.Text
Imports BCSystem2007
Imports DalriVan

Public Class DocumentSale
    Inherits DocumentsUIO
    Public Const conObj_DocumentBRTemplateTypes As String = "O0001612"

    ''' <summary>
    ''' Template rows held at document level, alongside the template views used when booking records
    ''' are built.
    ''' </summary>
    Protected Friend DocumentTemplates As New Collection
    ''' <summary>
    ''' Keyed by a sale row's GUID as text, and read by GetPurchasesRests. The value is a list of
    ''' purchase IDs, each wrapped in '#' as in "#5#9#", and gives the order in which those
    ''' purchases are used before any others.
    ''' </summary>
    Public PurchaseOrderForSales As New Dictionary(Of String, String)
    ''' <summary>
    ''' Built on first use by TradeDocumentGetPrintableFullList and reused on later calls.
    ''' </summary>
    Private mvarPrintableDocumentList As Collection

    ''' <summary>
    ''' Passing True skips the dependent tables and runs only the base read. Otherwise the three
    ''' child sources are registered first so that the base read can load them with the document.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        Dim collSources As New Collection, TmpBCSource As BCSource, result As BOResult

        TmpBCSource = New BCSource


        If boolWithoutDependedSources = True Then
            result = MyBase.Read()
            Return result
        End If

        ' Sales hangs off Documents by DocumentGUID, DocumentPropertyItems also hangs off
        ' Documents, and SaleItems hangs off Sales by SaleGUID.
        With TmpBCSource
            .Table = "Sales"
            .StProcedure = "GetSales OIDR"
            .ParentTable = "Documents"
            .PrimaryKey = "GUID"
            .ForeignKey = "DocumentGUID"
            collSources.Add(TmpBCSource)

            .Table = "DocumentPropertyItems"
            .StProcedure = "GetDocumentPropertyItems OIDR"
            .ParentTable = "Documents"
            .PrimaryKey = "GUID"
            .ForeignKey = "DocumentGUID"
            collSources.Add(TmpBCSource)

            .Table = "SaleItems"
            .StProcedure = "GetSaleItems OIDR"
            .ParentTable = "Sales"
            .PrimaryKey = "GUID"
            .ForeignKey = "SaleGUID"
            collSources.Add(TmpBCSource)
        End With

        result = MyBase.Read(collSources)
        ' Derived values are only calculated on a successful read, because on error the Sales
        ' table may not exist in the returned dataset.
        If result.ErrCode = 0 Then CalculateAdditionalValues(result.Ds.Tables("Sales"), True)
        Return result
    End Function

    ''' <summary>
    ''' Dispatches a method name without regard to case. Any name that matches no case falls through
    ''' and returns the function's default value, Nothing.
    ''' </summary>
    Public Overrides Function Methods(ByVal PropertyName As String) As BOResult
        Select Case PropertyName.ToUpper
            Case "TradeDocumentInicialization".ToUpper
                Return TradeDocumentInicialization()
            Case "Save".ToUpper
                Return Save()
        End Select
    End Function

    ''' <summary>
    ''' Error code 4 is treated like success throughout, so processing continues. Any other non-zero
    ''' code stops the later steps and, when this call opened the transaction, rolls it back.
    ''' </summary>
    Public Overloads Overrides Function Save(Optional ByVal ds1 As DataSet = Nothing) As BOResult
        Dim boolExternalTransaction As Boolean, Result As New BOResult, Trans As SqlClient.SqlTransaction
        Dim sqlTransactionResult As sqlTransactionResult

        ' True only when no transaction is open yet. In that case this call owns the transaction,
        ' raises the before and after save events, and commits or rolls back itself; inside an
        ' outer transaction that is left to the caller.
        boolExternalTransaction = (BCMainUI.GetTransaction Is Nothing)
        'NotInTransaction
        If boolExternalTransaction Then RaiseEvent_BeforeSaveObject(Me)

        sqlTransactionResult = BCMainUI.BeginTransaction
        If sqlTransactionResult.ErrCode <> 0 Then
            Result.ErrCode = sqlTransactionResult.ErrCode
            Result.ErrDescription = sqlTransactionResult.ErrDescription
            Return Result
        Else
            Trans = sqlTransactionResult.sqlTransaction
        End If

        ' The prepare steps run in a fixed order, and each one runs only if every earlier step
        ' returned no error. The bookkeeping step comes last because it books the rows that item
        ' preparation may have split.
        If Result.ErrCode = BOResult.conErr_NoError Then Result = PrepareDocumentPayDateForSave()
        If Result.ErrCode = BOResult.conErr_NoError Then Result = PrepareDocumentHeaderForSave()
        If Result.ErrCode = BOResult.conErr_NoError Then Result = PrepareDocumentItemsForSave(Trans)
        If Result.ErrCode = BOResult.conErr_NoError AndAlso boolWithBROper Then Result = PrepareDocumentBROperForSave(Trans)

        'StartSave
        If Result.ErrCode = 0 OrElse Result.ErrCode = 4 Then
            If boolWithBROper Then
                ' The bookkeeping object is saved and then re-read inside the same transaction,
                ' before the document itself is saved.
                Result = Me(False).Save(, Trans)
                If Result.ErrCode = BOResult.conErr_NoError OrElse Result.ErrCode = 4 Then Result = Me(False).Read()
            End If
        End If

        If Result.ErrCode = 0 OrElse Result.ErrCode = 4 Then Result = MyBase.Save(ds1, Trans)

        ' On failure the bookkeeping link is dropped. BROperGUID is cleared only when OIDR is
        ' shorter than 9 characters.
        If Result.ErrCode <> 0 AndAlso Result.ErrCode <> 4 AndAlso boolWithBROper Then
            If OIDR.Length < 9 Then
                Fields("BROperGUID") = DBNull.Value
            End If
            Me(False) = Nothing
        End If

        If Result.ErrCode = 0 OrElse Result.ErrCode = 4 Then
            If boolWithBROper Then
                ' This runs after MyBase.Save, so the document's ID field is read after the header
                ' has been saved. The bookkeeping object is then saved a second time with FOIDR
                ' built from that ID.
                Me(False).Fields("FOIDR") = "O1000100" & Me.Fields("ID").ToString
                Result = Me(False).Save(, Trans)
            End If
        End If

        If Result.ErrCode = 0 OrElse Result.ErrCode = 4 Then
            'IF Document was selfbegined THEN commit it and Raise AfterSaveObjectEvent
            If boolExternalTransaction Then
                BCMainUI.CommitTransaction()
                RaiseEvent_AfterSaveObject(Me)
            End If
        Else 'Error
            'IF Document was selfbegined THEN rollback it
            If boolExternalTransaction Then BCMainUI.RollbackTransaction()
        End If

        Return Result
    End Function

    ''' <summary>
    ''' An empty filter and sort with CurrentRows returns every Sales row except deleted ones, in
    ''' table order.
    ''' </summary>
    Private Function GetDocumentCurrentRows() As DataRow()
        Return Ds.Tables("Sales").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
    End Function

    ''' <summary>
    ''' Copies each current row of the existing document into a new item of NewDocument. When no
    ''' target location is given, it is looked up from the target group's LocationID.
    ''' </summary>
    Public Overrides Function CreateNewDocument(ByRef ExistingDocumentUIO As DocumentsUIO, ByRef TargetGroupUIO As DocumentGroupsUIO, ByRef TargetLocationUIO As BCObjectUIO, ByRef NewDocument As DocumentsUIO) As BOResultCommon
        Dim CommonResult As BOResultCommon, rows() As DataRow, BOResult As BOResult, NewRow As DataRow

        CommonResult = MyBase.CreateNewDocument(ExistingDocumentUIO, TargetGroupUIO, TargetLocationUIO, NewDocument)

        If TargetLocationUIO Is Nothing Then TargetLocationUIO = BCSystem.MainUI.GetObjectUIOtemp(String.Concat("O0001605", TargetGroupUIO.Row("LocationID")))
        'sale document have location from grouplocation
        rows = ExistingDocumentUIO.GetDocumentMainTable.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        NewRow = Nothing
        BOResult = New BOResult
        For Each row As DataRow In rows
            ' Rows for goods with rest need an active purchase at the target location on the new
            ' document's date. If there is none, creation stops with error 16, and items added so
            ' far stay in NewDocument.
            If CBool(row("GoodWithRest")) = True Then
                BOResult = NewDocument.Properties("GetActivePurchases", String.Format("'{0}{1}','{2}','{3}',0", "O0000200", row("GoodID"), TargetLocationUIO.OIDR, NewDocument.Row("Date")))
                If BOResult.ErrCode <> 0 Then
                    CommonResult.ErrCode = BOResult.ErrCode
                    CommonResult.ErrDescription = BOResult.ErrDescription
                    Return CommonResult
                Else
                    If BOResult.Rows.Count = 0 Then
                        CommonResult.ErrCode = 16
                        CommonResult.ErrDescription = My.Resources.conMsg_Sale_NotEnoughGoodRest
                        Return CommonResult
                    End If
                End If
            End If
            NewRow = NewDocument.AddDocumentItem()
            NewRow("GoodID") = row("GoodID")
            NewRow("GoodName") = row("GoodName")
            NewRow("AmountFlag") = row("GoodWithRest")
            NewRow("AmountMeasure") = row("AmountMeasure")
            NewRow("Amount") = row("Amount")
            NewRow("Price") = row("Price")
            NewRow("MeasureID") = row("MeasureID")
            NewRow("MeasureCode") = row("MeasureCode")
            NewRow("DiscountFactor") = row("DiscountFactor")
            NewRow("Comment") = row("Comment")
            NewRow("GoodCODE") = row("GoodCODE")
            NewRow("GoodWithRest") = row("GoodWithRest")
            NewRow("GoodWithItems") = row("GoodWithItems")
            NewRow("PPrice") = row("PPrice")
            NewRow("FirmName") = row("FirmName")

            ' The first row returned by the active-purchase query provides the PurchaseID for this
            ' item.
            If CBool(row("GoodWithRest")) = True Then NewRow("PurchaseID") = BOResult.Row("PurchaseID")
            NewRow("LocationID") = TargetLocationUIO.Row("ID")
            NewRow("LocationName") = TargetLocationUIO.Row("Name")

            ' SourceID keeps the source row's ID. CheckGoodsForRest later passes these IDs so that
            ' amounts reserved for the source are taken into account.
            NewRow("SourceID") = row("ID") 'keep source document id
        Next row

        ' Runs once after the loop on the table of the last added item, so derived values are
        ' calculated for all new items together.
        NewDocument.CalculateAdditionalValues(NewRow.Table)
        CommonResult.BCProperty = NewDocument

        Return CommonResult
    End Function

#Region " Document BROper For Save "
    ''' <summary>
    ''' Rebuilds the bookkeeping records from scratch: all existing records are deleted first, so a
    ''' repeated save does not double them.
    ''' </summary>
    Protected Friend Function PrepareDocumentBROperForSave(ByVal SqlTrans As SqlClient.SqlTransaction) As DalriVan.BOResult
        Dim result As BOResult, RowView As DataRow, currentRows() As DataRow, VATSumRow As Object, costResult As BOResult
        Me(False).BROperBRRecord.DeleteAll()

        result = PrepareDocumentTemplatesForSave()
        If result.ErrCode <> 0 Then Return result

        currentRows = GetDocumentCurrentRows()

        'bind sum of sales and sum of cost    
        For Each currentRow As DataRow In currentRows
            ' Only rows with a positive SumA are booked. Rows with AmountFlag 1 also get a cost
            ' record.
            If currentRow("SumA") > 0 Then
                RowView = BRRecordSaleAdd(currentRow)
                If currentRow("AmountFlag") = 1 Then
                    'add cost of sale
                    costResult = BRRecordCostAdd(currentRow)
                    If costResult.ErrCode <> 0 Then
                        result.ErrCode = costResult.ErrCode
                        ' Code 4 from the cost step is gathered, one description per line, and the
                        ' loop goes on. Any other error ends the preparation at once.
                        If costResult.ErrCode = 4 Then
                            result.ErrDescription &= String.Format("{0}{1}", costResult.ErrDescription, vbCrLf)
                        Else
                            result.ErrDescription = costResult.ErrDescription
                            Return result
                        End If
                    End If
                End If
            End If
        Next

        'load vat to bookkeep operation
        Dim VatSums = (From RowVat In currentRows _
            Group By VatFactor = RowVat("VatFactor") Into Group _
            Select VatFactor, VatSum = Round(Group.Sum(Function(GroupRow As DataRow) CDec(GroupRow("Vat"))), 2)).ToArray

        ' VAT is summed per VatFactor and rounded to 2 places. For example, two rows at the same
        ' factor with Vat 1.234 and 2.345 give one record of 3.58. Groups whose sum is not
        ' positive are skipped.
        For Each VATSumRow In VatSums
            If VATSumRow.VatSum > 0 Then
                RowView = BRRecordVatAdd(CDec(VATSumRow.VatSum), CDec(VATSumRow.VatFactor), 2)
            End If
        Next VATSumRow

        'Payment Paln
        If Fields.IsNull("PayDate") = False Then
            ' A payment plan entry is added only when PayDate is set.
            Me(False).BROperPaymentPlan().Add(CDate(Fields("PayDate")))
        End If

        Return result
    End Function

    ''' <summary>
    ''' Loads the SALE templates and then the COST templates; the COST load is skipped if the SALE
    ''' load fails.
    ''' </summary>
    Protected Friend Overrides Function GetGoodsTemplates() As BOResult
        Dim result As BOResult

        result = GetGoodBRTemplatesByTemplateCode("SALE")
        If result.ErrCode = BOResult.conErr_NoError Then result = GetGoodBRTemplatesByTemplateCode("COST")
        Return result
    End Function

    ''' <summary>
    ''' Template lookup falls back from SALE to SERVICE when GoodWithRest is null or false, and to
    ''' GOOD otherwise. With no template at all, no record is added and Nothing is returned.
    ''' </summary>
    Protected Friend Function BRRecordSaleAdd(ByVal Row As DataRow) As DataRow
        Dim AddedRow As DataRow, RowViewBRConfig As DataRowView
        AddedRow = Nothing

        RowViewBRConfig = GetBRTemplate(Row, "SALE")
        If RowViewBRConfig Is Nothing Then
            If CBool(Row.IsNull("GoodWithRest") OrElse Not Row("GoodWithRest")) = True Then
                RowViewBRConfig = GetBRTemplate(Row, "SERVICE")
            Else
                RowViewBRConfig = GetBRTemplate(Row, "GOOD")
            End If
        End If

        If RowViewBRConfig Is Nothing Then Return Nothing

        With RowViewBRConfig
            AddedRow = Me(False).BROperBRRecord.Add()
            AddedRow("SumA") = Row("SumA")
            AddedRow("TAG") = "SALE"
            AddedRow("AccountD") = .Item("AccountD")
            AddedRow("AccountC") = .Item("AccountC")
            AddedRow("BRTemplateAccID") = .Item("BRTemplateAccID")
            AddedRow("FGUID") = Row("GUID")
            ' Info is the good name cut to 250 characters followed by amount x price. For example,
            ' AmountMeasure 2.5 and Price 3.1 add "2.5x3.10".
            AddedRow("Info") = String.Concat(Left(Row("GoodName").ToString, 250), String.Format("{0:0.######}x{1:0.00####}", Row("AmountMeasure"), Row("Price")))

            ' A row without VATFactor is booked with VATFlag 0 and no tariff. Otherwise VATFlag 1
            ' carries the row's factor and marks the entry as a sale.
            If Row.IsNull("VATFactor") Then
                AddedRow("VATTariff") = DBNull.Value
                AddedRow("VATFlag") = 0
            Else
                AddedRow("VATFlag") = 1
                AddedRow("VATTariff") = Row("VATFactor")
                AddedRow("TradeOperationType") = Catalogue.enumTradeOperationType.conSale
                If Row.IsNull("VATFactor") Then
                    AddedRow("VATIndication") = Catalogue.enumVATRegister.conWithoutVAT
                Else
                    AddedRow("VATIndication") = Catalogue.enumVATRegister.conTradeSum
                End If
            End If

            AddedRow("RestoringSign") = Catalogue.enumTradeOperationCommonType.conStandard

            AddedRow.EndEdit()

            ' The addressee is attached to the sale record with the Plus sign. Cost records use
            ' Minus.
            Me(False).BROperBRRecord.PropertyAdd(AddedRow, Fields("AddresseeOIDR"), , BookkeepUI.BROperRecord.enumSign.Plus)
        End With
        Return AddedRow
    End Function

    ''' <summary>
    ''' Carries the computed cost values together with the status of the query that produced them,
    ''' so that callers can check BOResult before using the numbers.
    ''' </summary>
    Private Structure GoodCost
        Dim SaleCost As Decimal
        Dim ItemCost As Decimal
        Dim Account As String
        Dim AddresseeName As String
        Dim AddresseeOIDR As String
        Dim BOResult As BOResult
    End Structure

    ''' <summary>
    ''' Asks the database for the cost of the row's purchase as of the document date. Before the
    ''' document has an ID, DocID is sent as 0.
    ''' </summary>
    Private Function GetGoodCost(ByVal Row As DataRow) As GoodCost
        Dim GoodCostRow As DataRow, GoodCost As New GoodCost, ItemRest As Decimal
        Dim DocID As Integer = 0
        If Fields.IsNull("ID") = False Then DocID = CInt(Me.Fields("ID")) '§R00205a
        GoodCost.BOResult = Properties("GetGoodCost", String.Format("{0},'{1}',{2}", Row("PurchaseID"), CDate(Fields("Date")).ToUniversalSQLDateString, DocID)) '§R00205a
        If GoodCost.BOResult.ErrCode <> 0 Then Return GoodCost

        GoodCostRow = GoodCost.BOResult.Row
        GoodCost.ItemCost = GoodCostRow("ItemCost")
        GoodCost.Account = GoodCostRow("Account").ToString
        GoodCost.AddresseeName = GoodCostRow("AddresseeName").ToString
        GoodCost.AddresseeOIDR = GoodCostRow("AddresseeOIDR").ToString
        If GoodCostRow.IsNull("Amount") OrElse GoodCostRow.IsNull("AmountUsed") Then
            ItemRest = 0
        Else
            ' ItemRest is the purchased amount that no other sale has used yet. It counts as 0
            ' when either column is null.
            ItemRest = GoodCostRow("Amount") - GoodCostRow("AmountUsed") 'this amount was not covered by others sales document
        End If
        'cost rest is not zero
        If GoodCostRow("CostRest") <> 0 Then
            ' The cost is the unit cost times Amount, capped at the remaining cost. When this sale
            ' uses up the whole remaining amount, all of CostRest is taken. For example, ItemCost
            ' 1.333 and Amount 3 give 3.999, but with ItemRest 3 and CostRest 4.00 the sale is
            ' booked at 4.00.
            GoodCost.SaleCost = GoodCost.ItemCost * Row("Amount")
            'if item rest (CostRest) lower than SaleCost OR full sale
            If CDec(GoodCostRow("CostRest")) < GoodCost.SaleCost OrElse (ItemRest = Row("Amount")) Then GoodCost.SaleCost = GoodCostRow("CostRest")
        Else
            ' With CostRest at zero, the sale cost is zero.
            GoodCost.SaleCost = GoodCostRow("CostRest")
        End If

        ' Compares the cost per measure unit with the discounted local price, both rounded to 2
        ' places. For example, cost 10 against price 12 with a 20% discount (9.60) is below cost.
        ' Users with CSaleLowerThanCost get code 4 and may continue; everyone else gets 16.
        If Round(GoodCost.ItemCost * (Row("AmountMeasure") / Row("Amount")), 2) > Round(Row("PriceLocalCurrency") * (1 - (Row("DiscountFactor") * 0.01)), 2) Then
            If BCSecurity.IsPermission("CSaleLowerThanCost") Then
                GoodCost.BOResult.ErrCode = 4
            Else
                GoodCost.BOResult.ErrCode = 16
            End If
            GoodCost.BOResult.ErrDescription = "Pardavimas pigiau negu savikaina " & Row("GoodName")
        End If

        Return GoodCost
    End Function

    ''' <summary>
    ''' Tries three filters in order and returns the first row found: a template bound to this
    ''' item's GUID, then one for this type and good, then the type's default with GoodID 0. Returns
    ''' Nothing when none matches.
    ''' </summary>
    Protected Friend Function GetBRTemplate(ByVal row As DataRow, ByVal Type As String) As DataRowView
        'getting BR template
        Dim view As DataView
        view = DocumentBRTemplatesView(String.Format("ItemGUID='{0}'", CStr(row("GUID").ToString))) 'accounting templates according to document
        If view.Count > 0 Then
            Return view.Item(0)
        Else
            view = Nothing
            view = DocumentBRTemplatesView(String.Format("Type='{0}' and GoodID={1}", Type, row("GoodId").ToString)) 'accounting templates according to good
            If view.Count > 0 Then
                Return view.Item(0)
            Else
                view = Nothing
                view = DocumentBRTemplatesView(String.Format("Type='{0}' and GoodID=0", Type))
                If view.Count > 0 Then
                    Return view.Item(0)
                End If
            End If
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Books the cost of sale with the COST template. Query errors other than 0 and 4 are returned
    ''' as they are.
    ''' </summary>
    Protected Friend Function BRRecordCostAdd(ByVal Row As DataRow) As BOResult
        Dim AddedRow As DataRow = Nothing, RowView As DataRowView, GoodCost As GoodCost, result As New BOResult

        result.ErrCode = BOResult.conErr_NoError

        RowView = GetBRTemplate(Row, "COST")
        If RowView Is Nothing Then Return Nothing

        GoodCost = GetGoodCost(Row)
        If GoodCost.BOResult.ErrCode <> BOResult.conErr_NoError AndAlso GoodCost.BOResult.ErrCode <> 4 Then
            Return GoodCost.BOResult
        End If

        With RowView
            AddedRow = Me(False).BROperBRRecord.Add()
            AddedRow("SumA") = GoodCost.SaleCost
            AddedRow("TAG") = "COST"
            AddedRow("AccountD") = .Item("AccountD")

            ' An AccountC of "*" in the template means the credit account is taken from the
            ' purchase cost query.
            If .Item("AccountC") = "*" Then
                AddedRow("AccountC") = GoodCost.Account
            Else
                AddedRow("AccountC") = .Item("AccountC")
            End If
            AddedRow("BRTemplateAccID") = .Item("BRTemplateAccID")
            AddedRow("FGUID") = Row("GUID")

            AddedRow("Info") = String.Concat(Left(Row("GoodName").ToString, 250), String.Format("{0:0.######}x{1:0.00####}", Row("AmountMeasure"), Row("Price")))
            AddedRow("VATTariff") = DBNull.Value
            AddedRow("VATFlag") = 0
            AddedRow("TradeOperationType") = DBNull.Value
            AddedRow("VATIndication") = Catalogue.enumVATRegister.conWithoutVAT
            AddedRow("RestoringSign") = Catalogue.enumTradeOperationCommonType.conStandard

            AddedRow.EndEdit()

            ' The purchase's addressee is attached only when it is not empty and does not start
            ' with either of the two excluded prefixes. The location is always attached, both with
            ' the Minus sign.
            If GoodCost.AddresseeOIDR.Length > 0 AndAlso GoodCost.AddresseeOIDR.StartsWith("O0000100") = False AndAlso GoodCost.AddresseeOIDR.StartsWith("O0001402") = False Then Me(False).BROperBRRecord.PropertyAdd(AddedRow, GoodCost.AddresseeOIDR, GoodCost.AddresseeName, BookkeepUI.BROperRecord.enumSign.Minus)
            Me(False).BROperBRRecord.PropertyAdd(AddedRow, "O0001605" & Row("LocationID"), , BookkeepUI.BROperRecord.enumSign.Minus)
            result.Row = AddedRow
        End With
        Return result
    End Function

    ''' <summary>
    ''' Uses the first VAT template found. Without one, nothing is booked and Nothing is returned.
    ''' </summary>
    Protected Friend Function BRRecordVatAdd(ByVal VATValue As Decimal, ByVal VATFactor As Decimal, ByVal TradeOperationType As Integer) As DataRow
        Dim AddedRow As DataRow = Nothing, view As DataView
        view = DocumentBRTemplatesView(String.Format("Type='{0}'", "VAT"))
        If view.Count > 0 Then
            AddedRow = Me(False).BROperBRRecord.Add()
            AddedRow("SumA") = VATValue
            AddedRow("TAG") = "VAT"
            AddedRow("AccountD") = view(0).Item("AccountD")
            AddedRow("AccountC") = view(0).Item("AccountC")
            AddedRow("BRTemplateAccID") = view(0).Item("BRTemplateAccID")
            AddedRow("Info") = String.Format("PVM {0}%", VATFactor)
            ' A TradeOperationType of 0 or less leaves the column unset.
            If TradeOperationType > 0 Then AddedRow("TradeOperationType") = TradeOperationType
            AddedRow("VATIndication") = Catalogue.enumVATRegister.conVATSum
            AddedRow("VATTariff") = VATFactor

            AddedRow("VATFlag") = 1
            AddedRow("RestoringSign") = Catalogue.enumTradeOperationCommonType.conStandard

            AddedRow.EndEdit()

            Me(False).BROperBRRecord.PropertyAdd(AddedRow, Fields("AddresseeOIDR"), , BookkeepUI.BROperRecord.enumSign.Plus)
        End If
        view = Nothing
        Return AddedRow
    End Function

#End Region

#Region " Document Items For Save "
    ''' <summary>
    ''' Checks run before any rows are changed: rests first, then purchase dates of serial-number
    ''' items. Only after both pass are sale rows split across purchases.
    ''' </summary>
    Protected Friend Function PrepareDocumentItemsForSave(ByVal SqlTrans As SqlClient.SqlTransaction) As BOResult
        Dim result As New BOResult, currentRows As DataRow(), query As System.Collections.Generic.IEnumerable(Of DataRow)

        result.ErrCode = BOResult.conErr_NoError
        result.ErrDescription = String.Empty

        result = CheckGoodsForRest()
        If result.ErrCode <> BOResult.conErr_NoError Then Return result

        result = CheckGoodsWithSNForPurchaseDates()
        If result.ErrCode <> BOResult.conErr_NoError Then Return result

        result = PrepareEachGoodItemForSave()
        If result.ErrCode <> BOResult.conErr_NoError Then Return result

        result = PrepareEachGoodItemWithSNForSave()
        If result.ErrCode <> BOResult.conErr_NoError Then Return result

        currentRows = GetDocumentCurrentRows()
        ' A document that has any current row with GoodWithItems true is refused with error 16,
        ' and this check runs after the rows have already been split.
        query = From R In currentRows Where (R.IsNull("GoodWithItems") = False) AndAlso CBool(R("GoodWithItems"))

        If query.Count > 0 Then
            result.ErrCode = 16
            result.ErrDescription = "Prekių su S/N išsaugoti negalima!'"
            Return result
        End If

        Return result
    End Function

#Region " Items For Save - Rest checks "
    ''' <summary>
    ''' Works out how much extra stock the changed rows need, good by good, and checks it against
    ''' the rest at the location.
    ''' </summary>
    Private Function CheckGoodsForRest() As BOResult
        Dim GoodRows As DataRow(), IgnoredRezervation As Integer, result As New BOResult

        result.ErrCode = BOResult.conErr_NoError
        result.ErrDescription = String.Empty

        Dim Good As System.Collections.Generic.IEnumerable(Of DataRow)

        'select rows which have good with reset flag, sort them by good id
        'select them, if document was created from another document (source) load previouse reserved good to this document, 
        'we are using data querries
        Good = From R In GetDocumentCurrentRows _
               Where R("AmountFlag") = 1 AndAlso (R.RowState = DataRowState.Added OrElse R("LocationID", DataRowVersion.Current) <> R("LocationID", DataRowVersion.Original) OrElse R("Amount", DataRowVersion.Current) > R("Amount", DataRowVersion.Original)) _
               Order By R("GoodID") _
               Select R

        ' Only rows with AmountFlag 1 that are new, moved to another location, or increased are
        ' kept, sorted by GoodID. OrElse stops before reading the Original version of an added
        ' row, which a DataRow does not have.
        GoodRows = Good.ToArray

        'no goods for processing
        If GoodRows.Length = 0 Then Return result

        'ignore this document reserved amount(some prices associated with document)
        IgnoredRezervation = 0
        'only persons with permission can sell reserverd goods
        If BCSecurity.IsPermission("CSellReservedGoods") Then IgnoredRezervation = 1

        Dim PrevRow As DataRow, ReservedListID As StringBuilder
        ' Rows of one good follow each other after the sort. When GoodID changes, the previous
        ' good's total is checked, and the total and the reserved-ID list are reset.
        PrevRow = GoodRows(0)
        ReservedListID = New StringBuilder

        Dim NeedRest As Decimal = 0
        For Each Row As DataRow In GoodRows
            If PrevRow("GoodID") <> Row("GoodID") Then
                '§R01203b begin
                result = CheckGoodForRest(PrevRow("GoodID"), PrevRow("GoodName"), PrevRow("LocationID"), NeedRest, ReservedListID, IgnoredRezervation)
                If result.ErrCode <> BOResult.conErr_NoError Then Return result
                '§R01203b end
                NeedRest = 0
                ReservedListID.Remove(0, ReservedListID.Length)
            End If

            ' New or moved rows need their full amount; an increased row needs only the
            ' difference. For example, a new row of 5 and an existing row raised from 3 to 7
            ' together need 9.
            If (Row.RowState = DataRowState.Added) OrElse (Row("LocationID", DataRowVersion.Current) <> Row("LocationID", DataRowVersion.Original)) Then
                NeedRest += Row("Amount")
            Else
                NeedRest += Row("Amount", DataRowVersion.Current) - Row("Amount", DataRowVersion.Original)
            End If

            ' SourceIds are gathered with a leading comma each, such as ",12,15". CheckGoodForRest
            ' adds the closing comma.
            If Row.IsNull("SourceId") = False Then
                ReservedListID.Append(",")
                ReservedListID.Append(Row("SourceId").ToString)
            End If
            PrevRow = Row
        Next

        ' The last good is checked after the loop, and only when its total is positive. Each
        ' group's check uses the GoodID, name and LocationID of that group's last row.
        If NeedRest > 0 Then
            '§R01203b begin
            result = CheckGoodForRest(PrevRow("GoodID"), PrevRow("GoodName"), PrevRow("LocationID"), NeedRest, ReservedListID, IgnoredRezervation)
            '§R01203b end
        End If

        Return result
    End Function

    Private Function CheckGoodForRest(ByVal GoodID As Integer, ByVal GoodName As String, ByVal LocationID As String, ByVal NeedRest As Decimal, ByVal ReservedListID As StringBuilder, ByVal IgnoredRezervation As Integer) As BOResult
        Dim RestResult As BOResult

        If ReservedListID.Length > 0 Then ReservedListID.Append(",")
        ' IgnoredRezervation is 1 only for users with CSellReservedGoods.
        RestResult = Properties("GetGoodRest", String.Format("'{0}{1}','{2}{3}','{4}','{5}',{6}", "O0000200", GoodID, "O0001605", LocationID, CDate(Fields("Date")).ToUniversalSQLDateString(), ReservedListID.ToString, IgnoredRezervation.ToString))

        If RestResult.ErrCode <> BOResult.conErr_NoError Then Return RestResult

        ' A rest below the needed amount becomes error 777, with the good's name added to the
        ' message.
        If (RestResult.Row("Rest") < NeedRest) Then
            'not enough good
            RestResult.ErrCode = 777
            RestResult.ErrDescription = String.Format("{0}: {1}", My.Resources.conMsg_Sale_NotEnoughGoodRest, GoodName)
        End If

        Return RestResult
    End Function

    ''' <summary>
    ''' Sends the PurchaseItemID of every current serial-number item to the database as one
    ''' '#'-separated list, such as "#4#7#", together with the document date.
    ''' </summary>
    Private Function CheckGoodsWithSNForPurchaseDates() As BOResult
        Dim result As New BOResult
        result.ErrCode = BOResult.conErr_NoError
        result.ErrDescription = String.Empty

        Dim rowsWithItem As DataRow() = Ds.Tables("SaleItems").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        If rowsWithItem.Length = 0 Then Return result

        Dim listPurchaseItem As New StringBuilder, price As Decimal = 0

        For Each row As DataRow In rowsWithItem
            listPurchaseItem.Append("#")
            listPurchaseItem.Append(row("PurchaseItemID").ToString)
        Next

        If listPurchaseItem.Length > 0 Then
            listPurchaseItem.Append("#")

            result = Properties("CheckPurchaseItems", String.Format("'{0}','{1}'", listPurchaseItem.ToString, CDate(Fields("Date")).ToUniversalSQLDateString))
            If result.ErrCode <> BOResult.conErr_NoError Then Return result

            ' Every row returned by the check is a blocked item. All of them are listed by good
            ' and item name under error 777.
            If result.Rows.Count > 0 Then 'present row where rest more than 0 without sold date 
                Dim listProhibitedSales As New StringBuilder
                For Each itemPurchase As DataRow In result.Rows
                    listProhibitedSales.Append(vbNewLine)
                    listProhibitedSales.Append(itemPurchase("GoodName"))
                    listProhibitedSales.Append("(")
                    listProhibitedSales.Append(itemPurchase("PurchaseItemName"))
                    listProhibitedSales.Append(")")
                Next
                result.ErrCode = 777
                result.ErrDescription = String.Format("{0}: {1}{2}", My.Resources.conMsg_Sale_NotEnoughGoodRest, CDate(Fields("Date")).ToShortDateString, listProhibitedSales.ToString) 'check is all sold goods was bought in present date
            End If
        End If

        Return result
    End Function

#End Region

#Region " Divide changes across purchases "
    ''' <summary>
    ''' Splits each changed sale row so that every resulting row is covered by one purchase, and
    ''' lowers the cached purchase rests as amounts are used.
    ''' </summary>
    Private Function PrepareEachGoodItemForSave() As BOResult
        Dim currentRows As System.Collections.Generic.IEnumerable(Of DataRow), rows As DataRow(), result As New BOResult

        result.ErrCode = BOResult.conErr_NoError
        result.ErrDescription = String.Empty

        currentRows = From R In GetDocumentCurrentRows _
                      Where R("AmountFlag") = 1 AndAlso _
                      (R.IsNull("GoodWithItems") OrElse Not R("GoodWithItems")) AndAlso _
                      (R.RowState = DataRowState.Added OrElse R("LocationID", DataRowVersion.Current) <> R("LocationID", DataRowVersion.Original) OrElse R("Amount", DataRowVersion.Current) > R("Amount", DataRowVersion.Original)) _
                      Order By R("GoodID") _
                      Select R

        rows = currentRows.ToArray

        If rows.Length = 0 Then Return result

        'Keep the purchase rests because they can be changed, and the appropriate change need to reflect in dataset
        'load each purchase rest by selecting in query. Good ID-s can be duplicated and need to differentiate them
        'Dictionary key is good id and location id, and they can be appear one or many time
        PurchasesRest = New Dictionary(Of String, DataRowCollection)
        ' For example, a new row of 10 with purchases P1 (rest 4) and P2 (rest 8) becomes a row of
        ' 4 on P1 plus a new row of 6 on P2, leaving P2 a rest of 2.
        Dim NeedRest As Decimal = 0, RestRowDocumentSale As Boolean, Scale As Decimal, NewCurrentSaleRow As DataRow, SumRest As Decimal, rowsPurchase As DataRow()

        ' Rows are handled in GoodID order against the shared cache, so a later row of the same
        ' good sees the rests that earlier rows have already taken.
        For Each PrimaryRow As DataRow In rows
            NeedRest = GetNeedAmount(PrimaryRow)
            Scale = PrimaryRow("AmountMeasure") / PrimaryRow("Amount")
            NewCurrentSaleRow = PrimaryRow 'The first sales item primary is the current object
            'Do we need this amount rest and the how is it move from existing row
            RestRowDocumentSale = PrimaryRow.RowState = DataRowState.Added OrElse PrimaryRow("LocationID", DataRowVersion.Current) <> PrimaryRow("LocationID", DataRowVersion.Original)
            rowsPurchase = GetPurchasesRests(PrimaryRow)
            For Each PurchaseRow As DataRow In rowsPurchase
                SumRest = PurchaseRow("Rest")
                ' A new or moved row is written straight onto the purchase, and any amount the
                ' purchase cannot cover moves to a new row.
                If RestRowDocumentSale = True Then
                    'we modify sale object (new or existing), all rests go each to other object, but sale object we need modified
                    'distribute to Purchase rest
                    'rows:PurchasesRest,NewCurrentSaleRow
                    NewCurrentSaleRow("PurchaseID") = PurchaseRow("PurchaseID")
                    If NeedRest > SumRest Then
                        NewCurrentSaleRow("Amount") = SumRest
                        NewCurrentSaleRow("AmountMeasure") = SumRest / Scale
                        NeedRest -= SumRest
                        SumRest = 0
                    Else
                        SumRest = SumRest - NeedRest
                        NeedRest = 0
                    End If
                Else
                    'because amount was not changed by user we need save original not modified changed amount
                    If NewCurrentSaleRow("PurchaseID") = PurchaseRow("PurchaseID") Then
                        ' For an increased row, the increase is first taken from the row's own
                        ' purchase. If that is too small, the row grows by whatever rest is left
                        ' there, and the remainder continues to a new row.
                        If NeedRest > SumRest Then
                            NeedRest = NeedRest - SumRest
                            NewCurrentSaleRow("Amount") = NewCurrentSaleRow("Amount", DataRowVersion.Original) + SumRest
                            NewCurrentSaleRow("AmountMeasure") = NewCurrentSaleRow("Amount") / Scale
                            SumRest = 0
                        Else
                            SumRest = SumRest - NeedRest
                            NeedRest = 0
                        End If
                    Else
                        ' When the purchase differs from the row's own purchase, the row goes back
                        ' to its original amount, and the needed amount goes to a new row that
                        ' takes the following purchases.
                        NewCurrentSaleRow("Amount") = NewCurrentSaleRow("Amount", DataRowVersion.Original)
                        NewCurrentSaleRow("AmountMeasure") = NewCurrentSaleRow("Amount") / Scale
                    End If
                End If
                ' The lowered rest is written back to the cached row, so later sale rows of the
                ' same good and location see it.
                PurchaseRow("Rest") = SumRest
                If NeedRest = 0 Then Exit For
                ' Each extra row is cloned from the current one. From then on it is treated as
                ' new, so the next purchase is assigned to it directly.
                NewCurrentSaleRow = CreateNewSaleRow(NewCurrentSaleRow, NeedRest, Scale)
                RestRowDocumentSale = True
            Next
        Next
        
        Return result
    End Function

    ''' <summary>
    ''' Follows the same rule as CheckGoodsForRest: the full amount for new or moved rows, and only
    ''' the increase otherwise.
    ''' </summary>
    Private Function GetNeedAmount(ByVal row As DataRow) As Decimal
        If (row.RowState = DataRowState.Added) OrElse row("LocationID", DataRowVersion.Current) <> row("LocationID", DataRowVersion.Original) Then
            Return row("Amount")
        Else
            Return CDec(row("Amount", DataRowVersion.Current) - row("Amount", DataRowVersion.Original))
        End If
    End Function

    ''' <summary>
    ''' Holds purchase rests per good and location. It is recreated on each
    ''' PrepareEachGoodItemForSave call and filled lazily by GetPurchasesRests.
    ''' </summary>
    Private PurchasesRest As Dictionary(Of String, DataRowCollection)

    Private Function GetPurchasesRests(ByVal Row As DataRow) As DataRow()
        Dim rows As DataRow(), cachedPurchases As DataRowCollection, key As String
        Dim purchaseOrder As String = String.Empty, reverseOrder As String = String.Empty
        ' Without an order entry, reverseOrder stays empty, every IndexOf below gives -1, and
        ' purchases keep the query's order.
        If PurchaseOrderForSales.TryGetValue(Row("GUID").ToString, purchaseOrder) = False Then
            purchaseOrder = String.Empty
        Else
            reverseOrder = StrReverse(purchaseOrder)
        End If
        ' One purchase query is made per good and location key; later rows with the same key reuse
        ' the cached rows.
        key = String.Format("{0}{1}{2}{3}", "O0000200", Row("GoodID"), "O0001605", Row("LocationID"))
        'keep each loading purchases load once optimization in address :
        If PurchasesRest.ContainsKey(key) = False Then
            Dim result As BOResult = Properties("GetPurchasesByAmount2010", String.Format("'{0}{1}','{2}{3}','{4}'", "O0000200", Row("GoodID"), "O0001605", Row("LocationID"), CDate(Fields("Date")).ToUniversalSQLDateString))
            If result.ErrCode <> BOResult.conErr_NoError Then Return Nothing
            cachedPurchases = result.Rows
            PurchasesRest.Add(key, cachedPurchases)
        Else
            cachedPurchases = PurchasesRest(key)
        End If

        ' Only purchases with positive rest are kept. Searching the reversed "#id#" in the
        ' reversed order string puts listed purchases first, in list order. For example, with
        ' "#5#9#", purchase 5 scores 2, purchase 9 scores 0 and unlisted purchases score -1.
        rows = (From R As DataRow In cachedPurchases _
               Where R("Rest") > 0 _
               Select R _
               Order By reverseOrder.IndexOf(StrReverse("#" & R("PurchaseID").ToString & "#")) Descending).ToArray

        Return rows
    End Function
    ''' <summary>
    ''' The clone copies every value of the source row, takes a fresh GUID so that it becomes a
    ''' separate item, and is added to the same table in Added state before its amount is set.
    ''' </summary>
    Private Function CreateNewSaleRow(ByVal Row As DataRow, ByVal Amount As Decimal, ByVal Scale As Decimal) As DataRow
        Dim newRow As DataRow = Row.Table.NewRow
        newRow.ItemArray = Row.ItemArray
        newRow("GUID") = System.Guid.NewGuid
        Row.Table.Rows.Add(newRow)
        newRow("Amount") = Amount
        newRow("AmountMeasure") = Amount / Scale
        Return newRow
    End Function
#End Region

    Private Function PrepareEachGoodItemWithSNForSave() As BOResult
        Dim currentRows As DataRow(), rows As DataRow(), result As New BOResult

        result.ErrCode = BOResult.conErr_NoError
        result.ErrDescription = String.Empty
        currentRows = Ds.Tables("SaleItems").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        rows = currentRows.Where(Function(ByVal r As DataRow) r.RowState = DataRowState.Added).ToArray

        If rows.Length = 0 Then Return result

        Return result
    End Function
#End Region

#Region " Print "
    ''' <summary>
    ''' The single printable entry is stored under its Type "SALE" as the collection key.
    ''' </summary>
    Public Overrides Function TradeDocumentGetPrintableFullList() As Collection
        If mvarPrintableDocumentList Is Nothing Then
            mvarPrintableDocumentList = New Collection
            Dim PrintableItem As New BCObjectUIO.TradeDocumentPrintableItem
            PrintableItem.OID = "O1000100"
            PrintableItem.Text = "Sąskaita faktūra"
            PrintableItem.Type = "SALE"
            mvarPrintableDocumentList.Add(PrintableItem, PrintableItem.Type)
        End If
        Return mvarPrintableDocumentList
    End Function

    ''' <summary>
    ''' Every OIDR gets the same full list.
    ''' </summary>
    Public Overrides Function TradeDocumentGetPrintableList(ByVal OIDR As String) As Collection
        Return TradeDocumentGetPrintableFullList()
    End Function

    ''' <summary>
    ''' Always previews the invoice in a form; the OIDR, Type and Params arguments are not used.
    ''' </summary>
    Public Overrides Sub TradeDocumentPrint(ByVal OIDR As String, ByVal Type As String, ByVal Params As String)
        PreparePrintDocument(True)
    End Sub

    ''' <summary>
    ''' With boolShow the report is handed to a new form that shows it. Otherwise it is run here,
    ''' and the built report is returned for the caller to use.
    ''' </summary>
    Public Overrides Function PreparePrintDocument(Optional ByVal boolShow As Boolean = False) As DataDynamics.ActiveReports.ActiveReport3
        Dim rpt As New rptInvoiceSale
        If boolShow = True Then
            Dim frm As New rptReport
            rpt.BCObjectUIO = Me
            frm.Report = rpt
            frm.Show()
        Else
            rpt.BCObjectUIO = Me
            rpt.Run()
        End If

        Return rpt
    End Function
#End Region

End Class
