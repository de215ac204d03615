' Loads, validates, saves and prints a purchase document on top of the order document base class.
' Read adds the Purchases item table and DocumentPropertyItems to the base sources, then derives
' extra item values. When boolWithBROper is set, Save runs in one shared transaction: date check,
' then header, pay date and item preparation, then rebuilding the linked BROper with one record
' per positive item and per positive VAT total. It saves the BROper, saves the document, and saves
' the BROper a second time once the document ID is known. Validate blocks changes to paid
' documents unless the user holds the update-after-payment permission.
Imports System.Data.SqlClient
Imports BCSystem2007
Imports DalriVan
Imports BookkeepUI.BookkeepUIO
Imports DD = DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class DocumentPurchaseUIO
    Inherits DocumentOrderUIO

#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region "Methods"
    '- Public Methods
    Protected Friend DocumentTemplates As New Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' Adds the purchase-specific child tables to the base load and computes extra values on the
    ''' item rows once the load succeeds.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        Dim sourceOper As BCSource
        Dim srcs As Collection = New Collection
        Dim result As BOResult
        '20110415
        If boolWithoutDependedSources Then Return MyBase.Read(False)
        '-Purchases
        sourceOper.Table = "Purchases"
        ' Both sources link to Documents through GUID and DocumentGUID, so their rows load as
        ' children of the document header.
        sourceOper.StProcedure = "GetPurchases OIDR"
        sourceOper.ParentTable = "Documents"
        sourceOper.PrimaryKey = "GUID"
        sourceOper.ForeignKey = "DocumentGUID"
        srcs.Add(sourceOper)
        '--DocumentPropertyItems
        sourceOper.Table = "DocumentPropertyItems"
        sourceOper.StProcedure = "GetDocumentPropertyItems OIDR"
        sourceOper.ParentTable = "Documents"
        sourceOper.PrimaryKey = "GUID"
        sourceOper.ForeignKey = "DocumentGUID"
        srcs.Add(sourceOper)
        result = MyBase.Read(srcs)
        If result.ErrCode = BCErrorCodes.NoError Then
            Dim tbl As DataTable = result.Ds.Tables("Purchases")
            ' Extra item values are derived only after a load with no error; a failed read is
            ' returned unchanged.
            CalculateAdditionalValues(tbl)
        End If
        Return result
    End Function
    ''' <summary>
    ''' Without bookkeeping the base save runs alone; otherwise the document and its BROper are
    ''' saved together in one transaction.
    ''' </summary>
    Public Overrides Function Save(Optional ByVal ds1 As System.Data.DataSet = Nothing) As BOResult
        Dim sqlTrans As SqlTransaction
        Dim boolTrans As Boolean
        Dim resultTrans As sqlTransactionResult
        Dim result As BOResult

        If boolWithBROper = False Then
            Return MyBase.Save(ds1)
        End If

        result = New BOResult
        ' Only the call that finds no open transaction owns it; only that call raises the before
        ' and after events and commits or rolls back. When called inside an outer transaction, a
        ' failure is left for the caller to roll back.
        boolTrans = (BCMainUI.GetTransaction(0) Is Nothing)
        If boolTrans Then RaiseEvent_BeforeSaveObject(Me)

        resultTrans = BCMainUI.BeginTransaction(0)
        If resultTrans.ErrCode <> BCErrorCodes.NoError Then
            result.ErrCode = resultTrans.ErrCode
            result.ErrDescription = resultTrans.ErrDescription
            Return result
        End If
        sqlTrans = resultTrans.sqlTransaction

        ' The date check runs before any preparation, so a purchase dated after an existing sale
        ' is rejected before the BROper is touched.
        result = CheckDocumentDate() '-- 20100201
        If result.ErrCode <> BCErrorCodes.NoError Then
            If boolTrans Then BCMainUI.RollbackTransaction(0)
            Return result '---
        End If

        If (result.ErrCode = BCErrorCodes.NoError) Then result = PrepareDocumentHeaderForSave()
        If (result.ErrCode = BCErrorCodes.NoError) Then result = PrepareDocumentPayDateForSave()
        ' Item preparation rejects any item flagged GoodWithItems, which stops the save here.
        If (result.ErrCode = BCErrorCodes.NoError) Then result = PrepareDocumentItemsForSave(sqlTrans)
        '------BR
        If (result.ErrCode = BCErrorCodes.NoError) AndAlso boolWithBROper Then
            result = PrepareDocumentBROperForSave(sqlTrans)
        End If
        '-------
        If (result.ErrCode = BCErrorCodes.NoError) AndAlso boolWithBROper Then
            result = BROper.Save(Nothing, sqlTrans)
            ' A closed-date error from this save is replaced by the result of re-reading the
            ' BROper, so the save goes on when that read succeeds.
            If (result.ErrCode = BCErrorCodes.NoError) OrElse (result.ErrCode = BCErrorCodes.DocumentNoSaveByClosedDate) Then
                result = BROper.Read()
            End If
        End If
        '------BR
        If (result.ErrCode = BCErrorCodes.NoError) Then result = MyBase.Save(ds1, sqlTrans)
        If (result.ErrCode <> BCErrorCodes.NoError) AndAlso boolWithBROper Then
            ' On failure the BROper reference is dropped; for an OIDR shorter than nine characters
            ' the BROperGUID link is also cleared.
            If OIDR.Length < 9 Then Me.Fields("BROperGUID") = System.DBNull.Value
            BROper = Nothing
        End If
        '-------
        If (result.ErrCode = BCErrorCodes.NoError) AndAlso boolWithBROper Then
            ' The BROper is saved again after the base save, when Fields("ID") is available, to
            ' store the document's reference in FOIDR.
            BROper.Fields("FOIDR") = "O1000100" & Fields("ID").ToString()
            result = BROper.Save(Nothing, sqlTrans)
        End If
        '-------
        If result.ErrCode = BCErrorCodes.NoError Then
            If boolTrans Then
                BCMainUI.CommitTransaction(0)
                RaiseEvent_AfterSaveObject(Me)
            End If
        Else
            If boolTrans Then BCMainUI.RollbackTransaction(0)
        End If
        Return result
    End Function
    Public Overloads Overrides Function AddDocumentItem(Optional ByVal boolAlone As Boolean = False) As System.Data.DataRow
        Return MyBase.AddDocumentItem(boolAlone)
    End Function
    ''' <summary>
    ''' Select() without a filter returns the current rows of Purchases, leaving out rows marked as
    ''' deleted.
    ''' </summary>
    Private Function GetDocumentCurrentRows() As DataRow()
        Return Ds.Tables("Purchases").Select()
    End Function
    ''' <summary>
    ''' A document with no ID yet passes at once. Otherwise the earliest sale date for this OIDR is
    ''' read, and the document is rejected only when its Date is strictly later; an equal date
    ''' passes, as does a null MinDate.
    ''' </summary>
    Private Function CheckDocumentDate() As BOResult
        Dim result As New BOResult
        result.ErrCode = 0
        result.ErrDescription = String.Empty
        '--
        If Fields.IsNull("ID") Then Return result
        result = Properties("GetEarliestSaleDate", String.Format("'{0}'", Fields("OIDR")))
        If result.ErrCode <> BCErrorCodes.NoError Then Return result
        If (result.Row.IsNull("MinDate") = False) AndAlso (Fields("Date") > result.Row("MinDate")) Then
            result.ErrCode = BCErrorCodes.DocumentNoSaveByWrongDocumentDate
            result.ErrDescription = String.Format("{0} {1}", My.Resources.conMsg_Purchase_Document_Date_Bad, CDate(result.Row("MinDate")).ToShortDateString)
        End If
        Return result
    End Function
    ''' <summary>
    ''' The OIDR, Type and Params arguments are not used; the document always prints itself and the
    ''' report is shown on screen.
    ''' </summary>
    Public Overrides Sub TradeDocumentPrint(ByVal OIDR As String, ByVal Type As String, ByVal Params As String)
        PreparePrintDocument(True)
    End Sub

    ''' <summary>
    ''' Creates the purchase invoice report bound to this object. With boolShow it opens in a report
    ''' form; otherwise it runs in place. The report is returned in both cases.
    ''' </summary>
    Public Overrides Function PreparePrintDocument(Optional boolShow As Boolean = False) As DD.ActiveReport3
        '--20100615
        Dim rpt As New rptInvoicePurchase()
        If boolShow Then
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
#Region "Methods Virtual"
    Public Overrides Function Validate() As BOResultCommon
        Return CheckIsPayed()
    End Function
    ''' <summary>
    ''' A new document (null ID) or a user with the CDocumentUpdateAfterPayment permission passes
    ''' without a query. Otherwise CheckPayments is asked for this OIDR: a query error is passed on,
    ''' IsPaid true gives DocumentNoSaveByPaymentExist, and false passes.
    ''' </summary>
    Protected Function CheckIsPayed() As BOResultCommon
        Dim result1, result As BOResultCommon
        Dim result2 As BOResult
        If Row.IsNull("ID") OrElse BCSecurity.IsPermission("CDocumentUpdateAfterPayment", "") Then
            result1 = New BOResultCommon
            result = result1
            result.ErrCode = BCErrorCodes.NoError
            result.ErrDescription = String.Empty
            Return result
        End If
        result2 = Properties("CheckPayments", OIDR)
        If result2.ErrCode <> BCErrorCodes.NoError Then
            result1 = New BOResultCommon
            result = result1
            result.ErrCode = result2.ErrCode
            result.ErrDescription = result2.ErrDescription
            Return result
        End If
        If CBool(result2.Row("IsPaid")) Then
            result1 = New BOResultCommon
            result = result1
            result.ErrCode = BCErrorCodes.DocumentNoSaveByPaymentExist
            result.ErrDescription = My.Resources.conMsg_DocumentNotSave_PaymentExist
            Return result
        Else
            result1 = New BOResultCommon
            result = result1
            result.ErrCode = BCErrorCodes.NoError
            result.ErrDescription = String.Empty
            Return result
        End If
    End Function
    '---
    Protected Friend Function PrepareDocumentBROperForSave(ByVal SqlTrans As SqlTransaction) As BOResult
        Dim result As BOResult
        Dim rowBRRecord As DataRow
        Dim vrows() As DataRow
        Dim tblVAT As DataTable

        ' All existing records are removed first; the rows added below then fully replace them.
        BROper.BROperBRRecord.DeleteAll()
        '---------
        result = PrepareDocumentTemplatesForSave()
        If result.ErrCode <> BCErrorCodes.NoError Then Return result

        vrows = GetDocumentCurrentRows()
        For Each rowD As DataRow In vrows
            ' Only items with a positive SumA get a record. An item with no matching template
            ' returns Nothing and is skipped without an error.
            If rowD("SumA") > 0 Then
                rowBRRecord = BRRecordPurchaseAdd(rowD)
            End If
        Next
        '12--VAT
        tblVAT = getTotaVATs(False)
        Dim rowsVat As DataRow()
        rowsVat = tblVAT.Select()
        For Each rowV As DataRow In rowsVat
            If rowV("VAT") > 0 Then
                rowBRRecord = BRRecordVatAdd(CDec(rowV("VATBaseCurrency")), CDec(rowV("VATFactor")))
            End If
        Next
        '20111104
        If Fields.IsNull("PayDate") = False Then
            ' A pay date, when set, adds one payment plan entry on that date.
            BROper.BROperPaymentPlan().Add(CDate(Fields("PayDate")))
        End If
        Return result
    End Function
    Protected Friend Overrides Function GetGoodsTemplates() As BOResult
        Dim result As BOResult

        result = GetGoodBRTemplatesByTemplateCode("PURCHASE")
        Return result
    End Function
    ''' <summary>
    ''' Builds one purchase record from an item row and its template, then attaches the supplier,
    ''' the location for goods, and the currency amount. Returns Nothing without adding a record
    ''' when no template matches.
    ''' </summary>
    Protected Friend Function BRRecordPurchaseAdd(ByVal Row As DataRow) As DataRow
        Dim BRRecordRow As DataRow
        Dim DocumentBRTemplate As DataRowView

        BRRecordRow = Nothing
        DocumentBRTemplate = GetBRTemplate(Row, "PURCHASE")
        If DocumentBRTemplate Is Nothing Then Return Nothing

        With DocumentBRTemplate
            BRRecordRow = BROper.BROperBRRecord.Add()
            ' The record amount is the item's base-currency sum; the document-currency SumA goes
            ' into the currency entry below.
            BRRecordRow("SumA") = Row("SumABaseCurrency")
            BRRecordRow("TAG") = "PURCHASE"
            BRRecordRow("AccountD") = .Item("AccountD")
            BRRecordRow("AccountC") = .Item("AccountC")
            BRRecordRow("BRTemplateAccID") = .Item("BRTemplateAccID")
            BRRecordRow("FGUID") = Row("GUID")
            ' The good name, cut to 250 characters, is followed directly by amount x price; for
            ' example amount 2.5 and price 1.2 give "2.5x1.20" after the name.
            BRRecordRow("Info") = String.Concat(Left(Row("GoodName").ToString(), 250), String.Format("{0:0.######}x{1:0.00####}", Row("AmountMeasure"), Row("Price")))
            ' An item without a VAT rate is marked VATFlag 0 with a null tariff; an item with a
            ' rate gets VATFlag 1, that rate as tariff, and the VAT payment indication.
            If Row.IsNull("VATFactor") Then
                BRRecordRow("VATTariff") = System.DBNull.Value
                BRRecordRow("VATFlag") = 0
            Else
                BRRecordRow("VATFlag") = 1
                BRRecordRow("VATTariff") = Row("VATFactor")
                BRRecordRow("TradeOperationType") = BookkeepUI.enumTradeOperationType.ACCOUNT12
                If Row.IsNull("VATFactor") Then
                    BRRecordRow("VATIndication") = BookkeepUI.enumVATRegister.VATNone
                Else
                    BRRecordRow("VATIndication") = BookkeepUI.enumVATRegister.VATPayament
                End If
            End If
            BRRecordRow("RestoringSign") = BookkeepUI.enumTradeOperationCommonType.ACCOUNT1
            BRRecordRow.EndEdit()

            '--BRRecordProperty
            '10--
            BROper.BROperBRRecord.PropertyAdd(BRRecordRow, Fields("AddresseeOIDR"), "", BookkeepUI.BROperRecord.enumSign.Minus)
            '--
            If Row("AmountFlag") = 1 Then
                ' Only goods (AmountFlag = 1) carry a stock location property, built from the
                ' "O0001605" prefix plus LocationID and added with a plus sign.
                BROper.BROperBRRecord.PropertyAdd(BRRecordRow, "O0001605" & Row("LocationID"), Row("LocationName").ToString, BookkeepUI.BROperRecord.enumSign.Plus)
            End If
            '-------------20121023
            If IsDocumentWithCurrency Then
                BROper.BROperBRRecord.CurrencyAdd(BRRecordRow, BookkeepUI.BROperRecord.enumSign.Minus, DocumentCurrencyCode, CDec(Row("SumA")), CDec(Me.Row("CurrencyRate")), 0D)
            End If
        End With
        Return BRRecordRow
    End Function


    ''' <summary>
    ''' A template for this exact GoodID and type is used first. Otherwise the first GOOD template
    ''' is used for goods (AmountFlag = 1) and the first SERVICE template for anything else; the
    ''' fallback does not filter by the Type argument. Returns Nothing when neither lookup finds a
    ''' row.
    ''' </summary>
    Protected Friend Function GetBRTemplate(ByVal row As DataRow, ByVal Type As String) As DataRowView
        Dim tp As String
        Dim view As DataView

        view = DocumentBRTemplatesView(String.Format("Type='{0}' and GoodID={1}", Type, row("GoodId").ToString()))
        If view.Count > 0 Then Return view(0)
        view = Nothing

        tp = "SERVICE"
        If row("AmountFlag") = 1 Then tp = "GOOD"
        view = DocumentBRTemplatesView(String.Format("Type='{0}' ", tp))
        If view.Count > 0 Then Return view(0)

        Return Nothing
    End Function

    Protected Friend Function BRRecordVatAdd( _
        ByVal VATValue As Decimal _
        , ByVal VATFactor As Decimal) As DataRow
        Dim rowBRRecord As DataRow
        Dim DocumentBRTemplateVAT As DataRow
        Dim flgReversed As Boolean

        rowBRRecord = Nothing
        ' The first template of type VAT is used; without one, no VAT record is added.
        DocumentBRTemplateVAT = _tblBRTemplates.Select(String.Format("Type='{0}'", "VAT")).Select(Function(r) r).FirstOrDefault
        If DocumentBRTemplateVAT Is Nothing Then Return Nothing

        ' The VAT record is flagged as reversed when the document group has a VATREVERSED
        ' property.
        flgReversed = _
            (Me.DocumentGroupProperty("VATREVERSED") Is Nothing = False) _
            OrElse (Me.DocumentGroupProperty("VATREVERSED") Is Nothing = False)

        With DocumentBRTemplateVAT
            rowBRRecord = BROper.BROperBRRecord.Add()

            If IsDocumentWithCurrency Then
                ' For a currency document the amount is multiplied by the document rate and
                ' rounded to 2 places; for example 21 at rate 3.4528 gives 72.5088, stored as
                ' 72.51.
                rowBRRecord("SumA") = CDec(VATValue * Me.Row("CurrencyRate")).RoundDecimal(2)
            Else
                rowBRRecord("SumA") = VATValue
            End If
            rowBRRecord("TAG") = "VAT"
            rowBRRecord("AccountD") = .Item("AccountD")
            rowBRRecord("AccountC") = .Item("AccountC")
            rowBRRecord("BRTemplateAccID") = .Item("BRTemplateAccID")
            ' For a VATFactor of 21 the info text reads "PVM 21%".
            rowBRRecord("Info") = String.Format("PVM {0}%", VATFactor)
            rowBRRecord("TradeOperationType") = BookkeepUI.enumTradeOperationType.ACCOUNT12
            rowBRRecord("VATIndication") = BookkeepUI.enumVATRegister.OtherVATPayament
            rowBRRecord("VATTariff") = VATFactor
            rowBRRecord("VATFlag") = 1
            rowBRRecord("RestoringSign") = BookkeepUI.enumTradeOperationCommonType.ACCOUNT1
            rowBRRecord("VATReversed") = flgReversed

            rowBRRecord.EndEdit()
            '------------------------------
            BROper.BROperBRRecord.PropertyAdd(rowBRRecord, Fields("AddresseeOIDR"), "", BookkeepUI.BROperRecord.enumSign.Minus)
            '-------------20121023
            If IsDocumentWithCurrency Then
                ' The currency entry keeps the unconverted VATValue with the document rate.
                BROper.BROperBRRecord.CurrencyAdd(rowBRRecord, BookkeepUI.BROperRecord.enumSign.Minus, DocumentCurrencyCode, VATValue, CDec(Row("CurrencyRate")), 0D)
            End If
        End With
        Return rowBRRecord
    End Function
    ''' <summary>
    ''' Fails when any current item row is flagged GoodWithItems, returning
    ''' DocumentNoSaveByPaymentExist with a fixed message; otherwise returns no error.
    ''' </summary>
    Protected Friend Function PrepareDocumentItemsForSave(ByVal SqlTrans As SqlTransaction) As BOResult
        '11--SN
        Dim result As New BOResult
        result.ErrCode = BCErrorCodes.NoError
        result.ErrDescription = String.Empty
        '10--
        If GetDocumentCurrentRows().Where(Function(r) CBool(r("GoodWithItems"))).Count() > 0 Then
            result.ErrCode = BCErrorCodes.DocumentNoSaveByPaymentExist
            result.ErrDescription = "Prekių su S/N išsaugoti negalima!'"
        End If
        Return result
    End Function

#End Region
End Class
