' Builds purchase documents on top of the order document: it reads purchase lines and document
' properties, checks and saves them, generates their bookkeeping operation and prints the purchase
' invoice. When bookkeeping is enabled, Save runs one transaction in a fixed order: date check,
' header and item preparation, bookkeeping records built from the purchase rows, a first
' bookkeeping save, the document save, and then a second bookkeeping save that links the operation
' back to the document ID. Record generation relies on templates that
' PrepareDocumentTemplatesForSave fills in before any lines are turned into purchase or VAT
' records.
Imports DalriVan
Imports BCSystem2007
Imports BookkeepUI
Imports DataDynamics.ActiveReports

''' <summary>
''' Purchase variant of DocumentOrder, adding purchase lines, bookkeeping records and its own
''' invoice report.
''' </summary>
Public Class DocumentPurchase
    Inherits DocumentOrder
    Public Const conObj_DocumentBRTemplateTypes As String = "O0001612"

    Protected Friend DocumentTemplates As New Collection

#Region " ====== CRUD Interface ====="
    ''' <summary>
    ''' Read indicated Object data
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult

        Dim Sources As New Collection

        'sources
        Dim RSource As DalriVan.BCSource

        ' When dependent sources are not wanted, the base read runs alone and the
        ' purchase-specific tables are not loaded.
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        End If

        'Purchases
        With RSource
            .Table = "Purchases"
            .StProcedure = "GetPurchases OIDR"
            .ParentTable = "Documents"
            .PrimaryKey = "GUID"
            .ForeignKey = "DocumentGUID"
        End With
        Sources.Add(RSource)

        With RSource
            .Table = "DocumentPropertyItems"
            .StProcedure = "GetDocumentPropertyItems OIDR"
            .ParentTable = "Documents"
            .PrimaryKey = "GUID"
            .ForeignKey = "DocumentGUID"
        End With
        Sources.Add(RSource)

        Dim res As DalriVan.BOResult = MyBase.Read(Sources)
        ' Calculated columns are filled in only after a successful read, because the Purchases
        ' table exists only then.
        If res.ErrCode = 0 Then
            Dim DT As DataTable = res.Ds.Tables("Purchases")
            'show calculated values
            CalculateAdditionalValues(DT, True)

        End If

        Return res
    End Function

    Public Overrides Function Save(Optional ByVal ds1 As System.Data.DataSet = Nothing) As DalriVan.BOResult
        ' Without a bookkeeping operation, the base save handles everything and no
        ' purchase-specific checks run.
        If Not boolWithBROper Then
            Return MyBase.Save(ds1)
        End If

        Dim res As New BOResult

        ' This object owns the transaction only when none was open before the call; only the owner
        ' raises the save events and commits or rolls back, and otherwise the enclosing caller
        ' decides.
        Dim IsAppTransaction As Boolean = BCMainUI.GetTransaction() Is Nothing
        If IsAppTransaction Then
            Me.RaiseEvent_BeforeSaveObject(Me)
        End If

        Dim txtTransaction As sqlTransactionResult = BCMainUI.BeginTransaction()
        If txtTransaction.ErrCode <> 0 Then
            res.ErrCode = txtTransaction.ErrCode
            res.ErrDescription = txtTransaction.ErrDescription
            Return res
        End If
        Dim SqlTrans As SqlClient.SqlTransaction = txtTransaction.sqlTransaction

        res = Me.CheckDocumentDate()

        If res.ErrCode <> 0 Then
            If IsAppTransaction Then
                Call BCMainUI.RollbackTransaction()
            End If
            Return res
        End If

        ' Each step runs only if every earlier one succeeded, so the first error code is what is
        ' returned.
        If res.ErrCode = 0 Then
            res = PrepareDocumentPayDateForSave()
        End If
        If res.ErrCode = 0 Then
            res = Me.PrepareDocumentHeaderForSave()
        End If
        If res.ErrCode = 0 Then
            res = Me.PrepareDocumentItemsForSave(SqlTrans)
        End If
        If res.ErrCode = 0 AndAlso Me.boolWithBROper Then
            res = Me.PrepareDocumentBROperForSave(SqlTrans)
        End If

        If res.ErrCode = 0 AndAlso Me.boolWithBROper Then
            res = Me.Bookkeep().Save(Nothing, SqlTrans)
            ' Error code 4 from the bookkeeping save is also accepted, and the re-read result then
            ' replaces it; only a failed re-read stops the save.
            If res.ErrCode = 0 OrElse res.ErrCode = 4 Then
                res = Me.Bookkeep().Read(False)
            End If
        End If

        If res.ErrCode = 0 Then
            res = MyBase.Save(ds1, SqlTrans)
        End If

        ' On failure, the cached bookkeeping object is dropped, and when OIDR has fewer than 9
        ' characters the BROperGUID link is cleared, so no generated records stay attached to this
        ' instance.
        If res.ErrCode <> 0 AndAlso boolWithBROper Then
            If Me.OIDR.Length < 9 Then
                Me.Fields("BROperGUID") = DBNull.Value
            End If
            Me.Bookkeep = Nothing
        End If

        ' The bookkeeping is saved a second time after the document save, so that FOIDR is built
        ' from the document ID as it stands after that save.
        If res.ErrCode = 0 AndAlso Me.boolWithBROper Then
            CType(Me.Bookkeep(), BCObjectUIO).Fields("FOIDR") = "O1000100" & Me.Fields("ID").ToString
            res = Me.Bookkeep().Save(Nothing, SqlTrans)
        End If


        If res.ErrCode = 0 Then
            If IsAppTransaction Then
                Call BCMainUI.CommitTransaction()
                Me.RaiseEvent_AfterSaveObject(Me)
            End If
        Else
            If IsAppTransaction Then
                Call BCMainUI.RollbackTransaction()
            End If
        End If

        Return res
    End Function

    Public Overrides Function AddDocumentItem(Optional ByVal boolAlone As Boolean = False) As DataRow
        Return MyBase.AddDocumentItem(boolAlone)
    End Function

#End Region

#Region " ====== Document BR "
    Private Function GetDocumentCurrentRows() As DataRow()
        ' CurrentRows leaves out deleted lines, so removed purchase lines never reach the checks
        ' or the bookkeeping.
        Return Ds.Tables("Purchases").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
    End Function

    Private Function CheckDocumentDate() As BOResult
        Dim res As New BOResult
        res.ErrCode = 0
        res.ErrDescription = String.Empty

        ' A document without an ID skips the check and passes with code 0.
        If Me.Fields.IsNull("ID") Then
            Return res
        End If

        res = Me.Properties("GetEarliestSaleDate", "'" + Me.Fields("OIDR").ToString + "'")
        If res.ErrCode <> 0 Then
            Return res
        End If

        If Not res.Row.IsNull("MinDate") Then
            ' The comparison is strict, so a purchase dated on MinDate itself is accepted; a later
            ' date fails with code 777 and the message shows MinDate.
            If Me.Fields("Date") > res.Row("MinDate") Then
                res.ErrCode = 777
                res.ErrDescription = My.Resources.Resources.conMsg_Purchase_Document_Date_Bad + " " + CDate(res.Row("MinDate")).ToShortDateString
            End If
        End If

        Return res
    End Function

    Protected Friend Function PrepareDocumentBROperForSave(ByVal SqlTrans As SqlClient.SqlTransaction) As BOResult
        ' All existing bookkeeping records are cleared first, so every save rebuilds them from the
        ' current lines instead of adding to old ones.
        Me.Bookkeep.BROperBRRecord.DeleteAll()

        Dim res As BOResult = Me.PrepareDocumentTemplatesForSave()
        If res.ErrCode <> 0 Then
            Return res
        End If

        Dim Row As DataRow
        Dim Rows As DataRow() = Me.GetDocumentCurrentRows

        'we calc sum A current only if it greater as zero
        For Each Row In Rows
            If Row("SumA") > 0 Then
                Row = Me.BRRecordPurchaseAdd(Row)
            End If
        Next

        ' VAT is grouped over all current rows, including those skipped above; for example, two
        ' lines at factor 21 with Vat 10.10 and 5.25 give one VAT record of 15.35.
        Dim List = (From v In Rows
                    Group By VatFactor = v("VatFactor") Into Group
                    Select VatFactor, VatSum = BCFunctions.Round(Group.Sum(Function(p) CDec(p("Vat"))), 2)).ToArray

        For Each v In List
            If v.VatSum > 0 Then
                ' The trade operation type 2 is passed to each VAT record.
                Row = Me.BRRecordVatAdd(v.VatSum, v.VatFactor, 2)
            End If
        Next

        'payment plan
        If Not Me.Fields.IsNull("PayDate") Then
            ' A payment plan entry is added only when PayDate is set.
            Me.Bookkeep.BROperPaymentPlan.Add(Me.Fields("PayDate"))
        End If

        Return res
    End Function

    Protected Friend Overrides Function GetGoodsTemplates() As BOResult
        Dim res As BOResult = GetGoodBRTemplatesByTemplateCode("PURCHASE")
        Return res

    End Function

    Protected Friend Function BRRecordPurchaseAdd(ByVal Row As DataRow) As DataRow
        Dim newrow As DataRow = Nothing

        ' A line with no matching template gets no purchase record, and the save still continues.
        Dim RBRTemplate As DataRowView = Me.GetBRTemplate(Row, "PURCHASE")
        If RBRTemplate Is Nothing Then
            Return Nothing
        End If

        With RBRTemplate
            newrow = Me.Bookkeep.BROperBRRecord.Add
            newrow("SumA") = Row("SumA")

            newrow("TAG") = "PURCHASE"
            newrow("AccountD") = .Item("AccountD")
            newrow("AccountC") = .Item("AccountC")
            newrow("BRTemplateAccID") = .Item("BRTemplateAccID")
            newrow("FGUID") = Row("GUID")

            ' The good name is cut to 250 characters and followed directly by amount and price,
            ' for example name "Bolt", amount 3, price 2.5 gives "Bolt3x2.50" (separators follow
            ' the current culture).
            newrow("Info") = Left(Row("GoodName").ToString, 250) + String.Format("{0:0.######}x{1:0.00####}", Row("AmountMeasure"), Row("Price"))

            'default: without VAT; if row has VAT factor set flag to 1 and set tariff
            If Row.IsNull("VATFactor") Then
                newrow("VATTariff") = DBNull.Value
                newrow("VATFlag") = 0
            Else
                newrow("VATFlag") = 1
                newrow("VATTariff") = Row("VATFactor")
                newrow("TradeOperationType") = Catalogue.enumTradeOperationType.conPurchase

                'VAT register 
                If Row.IsNull("VATFactor") Then
                    newrow("VATIndication") = Catalogue.enumVATRegister.conWithoutVAT
                Else
                    newrow("VATIndication") = Catalogue.enumVATRegister.conTradeSum
                End If
            End If

            'common restoring sign: standard
            newrow("RestoringSign") = Catalogue.enumTradeOperationCommonType.conStandard

            ' The row is committed before properties are attached to it.
            newrow.EndEdit()

            'addresse and good
            Me.Bookkeep.BROperBRRecord.PropertyAdd(newrow, CStr(Me.Fields("AddresseeOIDR")), "", CType(-1, BROperRecord.enumSign))
            ' Only lines with AmountFlag 1 get a debit location property built from LocationID and
            ' LocationName.
            If Row("AmountFlag") = 1 Then
                Me.Bookkeep.BROperBRRecord.PropertyAdd(newrow, "O0001605" & Row("LocationID"), Row("LocationName").ToString, BROperRecord.enumSign.enumDebet)
            End If
        End With

        Return newrow
    End Function

    Protected Friend Function GetBRTemplate(row As DataRow, Type As String) As DataRowView
        'really good id 
        Dim rv As DataView = DocumentBRTemplatesView(String.Format("Type='{0}' and GoodID={1}", Type, row("GoodId").ToString))
        If rv.Count > 0 Then
            Return rv(0)
        Else
            rv = Nothing
        End If

        'good or service
        Dim TemplateType As String = "SERVICE"
        If row("AmountFlag") = 1 Then
            TemplateType = "GOOD"
        End If
        rv = DocumentBRTemplatesView(String.Format("Type='{0}' ", TemplateType))
        If rv.Count > 0 Then
            Return rv(0)
        End If

        'template not found
        Return Nothing
    End Function

    Protected Friend Function BRRecordVatAdd(ByVal VATValue As Decimal, ByVal VATFactor As Decimal, ByVal TradeOperationType As Integer) As DataRow

        Dim newrow As DataRow = Nothing
        Dim rv As DataView
        ' Only the first VAT template is used; if there is none, no VAT record is made and Nothing
        ' is returned.
        rv = DocumentBRTemplatesView(("Type='" + "VAT" + "'"))

        If rv.Count > 0 Then
            newrow = Me.Bookkeep.BROperBRRecord.Add
            newrow("SumA") = VATValue
            newrow("TAG") = "VAT"
            newrow("AccountD") = rv(0)("AccountD")
            newrow("AccountC") = rv(0)("AccountC")
            newrow("BRTemplateAccID") = rv(0)("BRTemplateAccID")
            newrow("Info") = "PVM " + VATFactor.ToString + "%"
            ' A zero or negative TradeOperationType leaves the column at its default.
            If TradeOperationType > 0 Then
                newrow("TradeOperationType") = TradeOperationType
            End If
            newrow("VATIndication") = Catalogue.enumVATRegister.conVATSum
            newrow("VATTariff") = VATFactor
            newrow("VATFlag") = 1
            newrow("RestoringSign") = Catalogue.enumTradeOperationCommonType.conStandard
            newrow.EndEdit()

            Me.Bookkeep.BROperBRRecord.PropertyAdd(newrow, CStr(Me.Fields("AddresseeOIDR")), "", CType(-1, BROperRecord.enumSign))
        End If

        rv = Nothing
        Return newrow
    End Function

#End Region

    Protected Friend Function PrepareDocumentItemsForSave(ByVal SqlTrans As SqlClient.SqlTransaction) As BOResult
        Dim res As New BOResult
        res.ErrCode = 0
        res.ErrDescription = String.Empty

        ' Any current line flagged GoodWithItems blocks the whole save with code 16 and its
        ' message.
        Dim atw = From Rr As DataRow In Me.GetDocumentCurrentRows Where CBool(Rr("GoodWithItems"))
        If atw.Count > 0 Then
            res.ErrCode = 16
            res.ErrDescription = "Prekių su S/N išsaugoti negalima!'"
        End If

        Return res
    End Function

    Public Overrides Sub TradeDocumentPrint(OIDR As String, Type As String, ByVal Params As String)
        ' The parameters are not used; the invoice is always built from this object and shown in a
        ' viewer.
        Me.PreparePrintDocument(True)
    End Sub

    Public Overrides Function PreparePrintDocument(Optional boolShow As Boolean = False) As ActiveReport3
        Dim rpt = New rptInvoicePurchase
        ' Without boolShow, the report is only run and handed back to the caller; with it, the
        ' report is placed in a new viewer window that is shown.
        If Not (boolShow) Then
            rpt.BCObjectUIO = Me
            rpt.Run()
        Else
            Dim rptViewer = New rptReport()
            rpt.BCObjectUIO = Me
            rptViewer.Report = rpt
            rptViewer.Show()
        End If
        Return rpt
    End Function
End Class
