' Holds a sales document (invoice) and the work done around saving it. Reading loads the document
' header with its sale lines, their serial-item rows and property items. Saving runs inside one
' shared transaction in a fixed order: purchase-date and stock checks, splitting sale lines across
' purchases that still have stock, rebuilding the accounting operation's records (sale, cost, VAT,
' payment plan), saving the document, then linking the operation back to it. The object also
' prints through an invoice report, blocks edits to paid documents, and reports the document's
' debt synchronously or through a callback.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Export.Html
Imports System.Text
Imports BookkeepUI
Imports BCSystem2007
Imports DalriVan
Imports System.Data.SqlClient
Imports System.Drawing
Imports BCBaseViews
Imports BookkeepBaseViews
Imports BCEntities

Public Class DocumentSaleUIO
    Inherits DocumentsUIO
    Implements IGetDebt

    ''' <summary>
    ''' Keyed by a sale row's GUID as text; the value lists purchase IDs as "#id#id#".
    ''' GetPurchasesRests uses that listing to rank which purchases a line draws stock from first.
    ''' </summary>
    Public PurchaseOrderForSales As New Dictionary(Of String, String)
    ''' <summary>
    ''' Cache of purchase rows that still have stock, keyed by the good OIDR followed by the
    ''' location OIDR. It is rebuilt on each PrepareEachGoodItemForSave call, and its Rest values
    ''' are lowered in place as lines consume stock.
    ''' </summary>
    Private PurchasesRest As Dictionary(Of String, DataRowCollection) 'Key - GoodID>AddresseeOIDR, Value=>List of GoodsForSale
    ''' <summary>
    ''' Filled lazily by TradeDocumentGetPrintableFullList and then reused for the life of the
    ''' object.
    ''' </summary>
    Private mvarPrintableDocumentList As Collection

    Protected Friend DocumentTemplates As New Collection

    ''' <summary>
    ''' Result of GetGoodCost for one sale line: the cost to book, the purchase unit cost, the
    ''' purchase's account and supplier, and the query status.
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
    ''' With the flag set, only the base Read(False) runs and no child tables are loaded. Otherwise
    ''' three child sources are registered, each linked to its parent's GUID through the named
    ''' foreign key, and Sales gets its computed columns once the read succeeds.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        Dim objSources As New Collection
        Dim objSource As BCSource

        If boolWithoutDependedSources Then
            Read = MyBase.Read(False)
            Exit Function
        End If

        'Padengimai tipo
        objSource = New BCSource With {.Table = "Sales", _
                                       .StProcedure = "GetSales OIDR", _
                                       .ParentTable = "Documents", _
                                       .PrimaryKey = "GUID", _
                                       .ForeignKey = "DocumentGUID"}
        objSources.Add(objSource)
        'Dokumento pildymo punktai
        objSource = New BCSource With {.Table = "DocumentPropertyItems", _
                                       .StProcedure = "GetDocumentPropertyItems OIDR", _
                                       .ParentTable = "Documents", _
                                       .PrimaryKey = "GUID", _
                                       .ForeignKey = "DocumentGUID"}
        objSources.Add(objSource)

        'Dokumento preke
        objSource = New BCSource With {.Table = "SaleItems", _
                                       .StProcedure = "GetSaleItems OIDR", _
                                       .ParentTable = "Sales", _
                                       .PrimaryKey = "GUID", _
                                       .ForeignKey = "SaleGUID"}
        objSources.Add(objSource)


        Read = MyBase.Read(objSources)

        If Read.ErrCode = ERR_NO_ERROR Then
            Dim tblSales As DataTable = Read.Ds.Tables("Sales")
            CalculateAdditionalValues(tblSales, True)
        End If
    End Function

    ''' <summary>
    ''' Dispatches by name, ignoring case. "Save" first recalculates the main table's computed
    ''' values and then runs Save. Any unknown name returns success without doing anything.
    ''' </summary>
    Public Overrides Function Methods(ByVal PropertyName As String) As BOResult
        If PropertyName.ToUpper = "TradeDocumentInicialization".ToUpper Then
            Methods = TradeDocumentInicialization()
        ElseIf PropertyName.ToUpper = "Save".ToUpper Then
            MyBase.CalculateAdditionalValues(GetDocumentMainTable(), False)
            Methods = Save()
        Else
            Dim oRes As New BOResult()

            oRes.ErrCode = ERR_NO_ERROR
            oRes.ErrDescription = String.Empty

            Return oRes

        End If
    End Function


    ''' <summary>
    ''' Every step runs only while the previous ones succeeded. From the operation-record stage on,
    ''' ERR_NO_SAVED_RECORDS also counts as success. The Before/After save events, commit and
    ''' rollback happen only when this call opened the outermost transaction, so a save nested in a
    ''' caller's transaction leaves the final decision to that caller.
    ''' </summary>
    Public Overrides Function Save(Optional ByVal ds1 As System.Data.DataSet = Nothing) As BOResult
        Dim oRes As New BOResult
        Dim boolMainTransaction As Boolean

        ' Checks for an existing transaction before BeginTransaction, because afterwards there
        ' would always be one.
        boolMainTransaction = BCMainUI.GetTransaction(0) Is Nothing
        If boolMainTransaction Then Me.RaiseEvent_BeforeSaveObject(Me)

        Dim oTrRes As sqlTransactionResult = BCMainUI.BeginTransaction(0)
        If oTrRes.ErrCode <> 0 Then
            oRes.ErrCode = oTrRes.ErrCode
            oRes.ErrDescription = oTrRes.ErrDescription
            Return oRes
        End If
        Dim sqlTrans As SqlClient.SqlTransaction = oTrRes.sqlTransaction

        'Patikrinimas, ar nüra atskiros pardavimo eilutės iš pirkimo, kurio data > pardavimo data
        If oRes.ErrCode = ERR_NO_ERROR Then
            oRes = CheckPurchasesForSale()
        End If
        'Leidžiamas išsaugojimas antai
        'Dokumento antraštės paruošimas:
        If oRes.ErrCode = ERR_NO_ERROR Then
            oRes = PrepareDocumentHeaderForSave()
        End If

        'Dokumento apmokėjimo data:
        If oRes.ErrCode = ERR_NO_ERROR Then
            oRes = PrepareDocumentPayDateForSave()
        End If
        'Dokumento eilučių paruošimas:
        If oRes.ErrCode = ERR_NO_ERROR Then
            oRes = PrepareDocumentItemsForSave(sqlTrans)
        End If
        ' The operation's existing records are cleared and saved, and the operation is re-read,
        ' before PrepareDocumentBROperForSave rebuilds them.
        If (oRes.ErrCode = ERR_NO_ERROR) AndAlso boolWithBROper Then
            Me.BROper(False).BROperBRRecord.DeleteAll()
            oRes = Me.BROper(False).Save(Nothing, sqlTrans)
            If (oRes.ErrCode = ERR_NO_ERROR) OrElse (oRes.ErrCode = ERR_NO_SAVED_RECORDS) Then oRes = Me.BROper(False).Read(False)
        End If
        'Dokumento buhalterinių operacijų paruošimas:
        If (oRes.ErrCode = ERR_NO_ERROR) AndAlso boolWithBROper Then
            oRes = PrepareDocumentBROperForSave(sqlTrans)
        End If


        If (oRes.ErrCode = ERR_NO_ERROR) OrElse (oRes.ErrCode = ERR_NO_SAVED_RECORDS) Then
            If boolWithBROper Then
                oRes = Me.BROper(False).Save(Nothing, sqlTrans)
                If (oRes.ErrCode = ERR_NO_ERROR) OrElse (oRes.ErrCode = ERR_NO_SAVED_RECORDS) Then oRes = Me.BROper(False).Read(False)
            End If
        End If

        If (oRes.ErrCode = ERR_NO_ERROR) OrElse (oRes.ErrCode = ERR_NO_SAVED_RECORDS) Then
            oRes = MyBase.Save(ds1, sqlTrans)
        End If

        ' On failure the in-memory operation is dropped. When OIDR is shorter than 9 characters,
        ' the document's BROperGUID link is cleared too.
        If Not ((oRes.ErrCode = ERR_NO_ERROR) OrElse (oRes.ErrCode = ERR_NO_SAVED_RECORDS)) AndAlso boolWithBROper Then
            If OIDR.Length < 9 Then Fields("BROperGUID") = DBNull.Value
            BROper(False) = Nothing
        End If

        'Rašom dokumento nuorodą į BROper.Fields("FOIDR")
        If (oRes.ErrCode = ERR_NO_ERROR) OrElse (oRes.ErrCode = ERR_NO_SAVED_RECORDS) Then
            If boolWithBROper Then
                BROper(False).Fields("FOIDR") = "O1000100" & Fields("ID").ToString
                oRes = Me.BROper(False).Save(Nothing, sqlTrans)
            End If
        End If

        If (oRes.ErrCode = ERR_NO_ERROR) OrElse (oRes.ErrCode = ERR_NO_SAVED_RECORDS) Then
            If boolMainTransaction Then
                BCSystem2007.BCMainUI.CommitTransaction(0)
                Me.RaiseEvent_AfterSaveObject(Me)
            End If
        Else
            If boolMainTransaction Then BCSystem2007.BCMainUI.RollbackTransaction(0)
        End If

        Save = oRes
    End Function

    ''' <summary>
    ''' Returns the Sales rows that Select() yields with default filtering, so rows marked deleted
    ''' are left out.
    ''' </summary>
    Private Function GetDocumentCurrentRows() As DataRow()
        GetDocumentCurrentRows = Me.Ds.Tables("Sales").Select()
    End Function

    ''' <summary>
    ''' Only stock-tracked lines (AmountFlag=1) are checked. Their PurchaseIDs are joined as "#5#9#"
    ''' and sent with the document date to the CheckPurchases query. Any row it returns makes the
    ''' save fail with code 16, and the message lists the returned good names. A query failure is
    ''' also shown to the user in an error box.
    ''' </summary>
    Protected Friend Function CheckPurchasesForSale() As BOResult
        Dim oRes As New BOResult With {.ErrCode = ERR_NO_ERROR}
        Dim ColPurchaseItemID As String
        Dim StringBuilder As StringBuilder
        Dim ArrRowsToProcess() As DataRow = Me.Ds.Tables("Sales").Select("AmountFlag=1")

        If ArrRowsToProcess.Length = 0 Then
            Return oRes
        End If

        StringBuilder = New StringBuilder
        For Each R As DataRow In ArrRowsToProcess
            StringBuilder.AppendFormat("#{0}", R("PurchaseID"))
        Next
        If ArrRowsToProcess.Length > 0 Then StringBuilder.Append("#")
        ColPurchaseItemID = StringBuilder.ToString
        oRes = Me.Properties("CheckPurchases", String.Format("'{0}','{1}'", ColPurchaseItemID, CType(Me.Row("Date"), Date).ToUniversalSQLDateString("")))

        If oRes.ErrCode <> ERR_NO_ERROR Then
            BCSystem2007.BCMainUI.MessageError(oRes.ErrDescription)
            Return oRes
        End If
        If oRes.Rows.Count = 0 Then
            Return oRes
        End If

        StringBuilder = New StringBuilder(String.Format("Pirkimo data vėlesnė už dokumento datą: {0:d}", Me.Row("Date")))
        For Each R2 As DataRow In oRes.Rows
            StringBuilder.AppendFormat(", {0}", R2("GoodName"))
        Next
        oRes.ErrCode = 16
        oRes.ErrDescription = StringBuilder.ToString
        Return oRes
    End Function

    ''' <summary>
    ''' Copies the lines of an existing document into a new one created by the base method. When no
    ''' target location is given, it is taken from the target group's LocationID. For a
    ''' stock-tracked good, the first active purchase at that location as of the new document's date
    ''' is assigned to the line. If no such purchase exists, creation stops with code 16.
    ''' </summary>
    Public Overrides Function CreateNewDocument(ByRef IExistingDocumentUIO As IBCObjectUIO, ByRef ITargetGroupUIO As IBCObjectUIO, ByRef ITargetLocationUIO As IBCObjectUIO, ByRef INewDocument As IBCObjectUIO) As DalriVan.BOResultCommon
        Dim NewDocument As DocumentsUIO = INewDocument
        Dim ExistingDocumentUIO As DocumentsUIO = IExistingDocumentUIO
        Dim TargetLocationUIO As BCSystem2007.BCObjectUIO = ITargetLocationUIO
        Dim NewDocumentItemRow As DataRow
        Dim ResultCommon As BOResultCommon
        Dim TargetGroupUIO As DocumentGroupsUIO = ITargetGroupUIO

        ResultCommon = MyBase.CreateNewDocument(ExistingDocumentUIO, TargetGroupUIO, ITargetLocationUIO, NewDocument)
        Dim IGoodRow As DataRow
        Dim ItemResult As BOResult


        'Dokumentas sukurtas. Jeigu susietas dokumentas, važiuojam nuosekliai, jeigu ne, statoma pagal prekes
        If ITargetLocationUIO Is Nothing Then
            ITargetLocationUIO = BCSystem2007.BCSystem.MainUI.GetObjectUIOtemp(String.Concat("O0001605", TargetGroupUIO.Row("LocationID")), False)
            TargetLocationUIO = ITargetLocationUIO
        End If

        Dim ArrExistingDocumentItems() As DataRow
        ArrExistingDocumentItems = ExistingDocumentUIO.GetDocumentMainTable.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        NewDocumentItemRow = Nothing
        ItemResult = Nothing
        ' ItemResult is reused across iterations. It is refreshed only for goods with stock, and
        ' only those lines read PurchaseID from it.
        For Each IGoodRow In ArrExistingDocumentItems
            If CBool(IGoodRow("GoodWithRest")) Then
                ItemResult = NewDocument.Properties("GetActivePurchases", _
                                                     String.Format("'{0}{1}','{2}','{3}',0", _
                                                                    "O0000200",
                                                                    IGoodRow("GoodID"),
                                                                    ITargetLocationUIO.OIDR,
                                                                    NewDocument.Row("Date")))
                If ItemResult.ErrCode <> ERR_NO_ERROR Then
                    ResultCommon.ErrCode = ItemResult.ErrCode
                    ResultCommon.ErrDescription = ItemResult.ErrDescription
                    Return ResultCommon
                End If
                If ItemResult.Rows.Count = 0 Then
                    ResultCommon.ErrCode = 16
                    ResultCommon.ErrDescription = My.Resources.conMsg_Sale_NotEnoughGoodRest
                    Return ResultCommon
                End If
            End If

            'Prekės pridėjimas
            NewDocumentItemRow = NewDocument.AddDocumentItem()
            NewDocumentItemRow("GoodID") = IGoodRow("GoodID")
            NewDocumentItemRow("GoodName") = IGoodRow("GoodName")
            NewDocumentItemRow("AmountFlag") = IGoodRow("GoodWithRest")
            NewDocumentItemRow("AmountMeasure") = IGoodRow("AmountMeasure")
            NewDocumentItemRow("Amount") = IGoodRow("Amount")
            NewDocumentItemRow("Price") = IGoodRow("Price")
            NewDocumentItemRow("MeasureID") = IGoodRow("MeasureID")
            NewDocumentItemRow("MeasureCode") = IGoodRow("MeasureCode")
            NewDocumentItemRow("DiscountFactor") = IGoodRow("DiscountFactor")
            NewDocumentItemRow("Comment") = IGoodRow("Comment")
            NewDocumentItemRow("GoodCODE") = IGoodRow("GoodCODE")
            NewDocumentItemRow("GoodWithRest") = IGoodRow("GoodWithRest")
            NewDocumentItemRow("GoodWithItems") = IGoodRow("GoodWithItems")
            NewDocumentItemRow("PPrice") = IGoodRow("PPrice")
            NewDocumentItemRow("FirmName") = IGoodRow("FirmName")
            If CBool(IGoodRow("GoodWithRest")) Then
                NewDocumentItemRow("PurchaseID") = ItemResult.Row("PurchaseID")
            End If

            NewDocumentItemRow("LocationID") = TargetLocationUIO.Row("ID")
            NewDocumentItemRow("LocationName") = TargetLocationUIO.Row("Name")
            ' SourceID keeps the original line's ID, and CheckGoodsForRest later passes it to the
            ' stock query as a reserved-item ID.
            NewDocumentItemRow("SourceID") = IGoodRow("ID")

        Next
        ' Computed values are recalculated once for the whole table after all lines are added. An
        ' empty source document skips this.
        If NewDocumentItemRow IsNot Nothing Then NewDocument.CalculateAdditionalValues(NewDocumentItemRow.Table, False)
        ResultCommon.BCProperty = NewDocument
        Return ResultCommon
    End Function

    ''' <summary>
    ''' The four steps run in this order and the first failure stops the rest: stock availability,
    ''' serial-item purchase dates, splitting lines across purchases, then serial items. A final
    ''' guard rejects any remaining Sales line flagged GoodWithItems with code 16.
    ''' </summary>
    Protected Friend Function PrepareDocumentItemsForSave(sqlTrans As SqlClient.SqlTransaction) As BOResult
        Dim oRes As New BOResult
        With oRes
            .ErrCode = ERR_NO_ERROR
            .ErrDescription = String.Empty
        End With
        'Patikrinam ar nepersistato prekių, kurių nèra, ar nepersistato reikalinkas bendras matas, mažiau nei parduodama
        oRes = CheckGoodsForRest()
        If oRes.ErrCode <> ERR_NO_ERROR Then
            Return oRes
        End If
        'Patikrinam ar turi visos prekės su S/N turi užpildytas atskiras eilutes su S/N
        oRes = CheckGoodsWithSNForPurchaseDates()
        If oRes.ErrCode <> ERR_NO_ERROR Then
            Return oRes
        End If
        'Peržiūrim kiekvieną prekės eilutę, surandam kuris Pirkimas kiek turi. Sugeneruojam atskiras eilutes
        oRes = PrepareEachGoodItemForSave()
        If oRes.ErrCode <> ERR_NO_ERROR Then
            Return oRes
        End If
        'Kiekvieną prekę su S/N ieško pirkimų su tokiu S/N ir iš jo prideda prekę
        oRes = PrepareEachGoodItemWithSNForSave()
        If oRes.ErrCode <> ERR_NO_ERROR Then
            Return oRes
        End If

        'Failsafe :-)
        'Patikrinam ar nepersistatė prekių su S/N
        Dim ArrCurrentRows() As DataRow = GetDocumentCurrentRows()
        If (From R As DataRow In ArrCurrentRows Where Not R.IsNull("GoodWithItems") AndAlso CBool(R("GoodWithItems"))).Count > 0 Then
            With oRes
                .ErrCode = 16
                .ErrDescription = "Prekių su S/N išsaugoti negalima!'"
            End With
            Return oRes
        End If


        Return oRes
    End Function

    ''' <summary>
    ''' Only stock-tracked lines that are new, moved to another location or increased need checking.
    ''' They are sorted by GoodID so each good's demand can be summed and checked once.
    ''' </summary>
    Private Function CheckGoodsForRest() As BOResult
        Dim oRes As New BOResult
        With oRes
            .ErrCode = ERR_NO_ERROR
            .ErrDescription = String.Empty
        End With
        Dim ArrSortedRowsToProcess() As DataRow
        ' OrElse order matters: an Added row has no Original version, so the RowState test must
        ' come first to skip the Original reads.
        ArrSortedRowsToProcess = (From R As DataRow In GetDocumentCurrentRows()
                                 Where R("AmountFlag") = 1 AndAlso ((R.RowState = DataRowState.Added) OrElse (R("LocationID", DataRowVersion.Current) <> R("LocationID", DataRowVersion.Original)) OrElse (R("Amount", DataRowVersion.Current) > R("Amount", DataRowVersion.Original)))
                                 Order By R("GoodID")
                                 Select R).ToArray

        If ArrSortedRowsToProcess.Length = 0 Then Return oRes

        ' With the CSellReservedGoods permission the stock query is told to ignore reservations
        ' (1); otherwise 0 is passed.
        Dim IgnoredRezervation As Integer = 0
        If BCSecurity.IsPermission("CSellReservedGoods", "") Then
            IgnoredRezervation = 1
        End If

        Dim PreviousRow As DataRow = ArrSortedRowsToProcess(0)
        Dim StringBuilder As New StringBuilder
        Dim NeedRest As Decimal = 0
        ' A change of GoodID closes the previous group: its summed need is checked, then the total
        ' and ID list reset. The location sent is the group's last row's.
        For Each R As DataRow In ArrSortedRowsToProcess
            If PreviousRow("GoodID") <> R("GoodID") Then
                oRes = CheckGoodForRest(PreviousRow("GoodID"), PreviousRow("GoodName"), PreviousRow("LocationID"), NeedRest, StringBuilder, IgnoredRezervation)
                If oRes.ErrCode <> ERR_NO_ERROR Then
                    Return oRes
                End If
                NeedRest = 0
                StringBuilder.Remove(0, StringBuilder.Length)
            End If
            ' A new or relocated line needs its full amount; an increased line needs only the
            ' difference. For example, an added line of 3 plus an existing line raised from 5 to 8
            ' gives a need of 3 + 3 = 6.
            If R.RowState = DataRowState.Added OrElse R("LocationID", DataRowVersion.Current) <> R("LocationID", DataRowVersion.Original) Then
                NeedRest += R("Amount")
            Else
                NeedRest += R("Amount", DataRowVersion.Current) - R("Amount", DataRowVersion.Original)
            End If
            ' Collects the line's SourceId as ",12,15", which CheckGoodForRest closes to ",12,15,"
            ' for the stock query.
            If Not R.IsNull("SourceId") Then
                StringBuilder.Append(",")
                StringBuilder.Append(R("SourceId").ToString)
            End If
            PreviousRow = R
        Next
        ' The last group is checked after the loop only when its total need is positive.
        If NeedRest > 0 Then
            oRes = CheckGoodForRest(PreviousRow("GoodID"), PreviousRow("GoodName"), PreviousRow("LocationID"), NeedRest, StringBuilder, IgnoredRezervation)
        End If

        Return oRes
    End Function

    ''' <summary>
    ''' Appends a trailing comma to the caller's builder when it is non-empty, so the caller must
    ''' clear it before the next good. Asks GetGoodRest for the good at the location on the document
    ''' date, passing the reserved list and flag. A returned Rest below NeedRest gives code 777,
    ''' naming the good.
    ''' </summary>
    Private Function CheckGoodForRest(GoodID As Integer, GoodName As String, LocationID As String, NeedRest As Decimal, ReservedListID As StringBuilder, IgnoredRezervation As Integer)
        If ReservedListID.Length > 0 Then
            ReservedListID.Append(",")
        End If
        Dim oRes As BOResult = Properties("GetGoodRest", _
        String.Format("'{0}{1}','{2}{3}','{4}','{5}',{6}", _
                        "O0000200", GoodID,
                        "O0001605", LocationID,
                        CType(Fields("Date"), Date).ToUniversalSQLDateString(""),
                        ReservedListID.ToString, IgnoredRezervation.ToString))
        If oRes.ErrCode <> ERR_NO_ERROR Then
            Return oRes
        End If
        If oRes.Row("Rest") < NeedRest Then
            oRes.ErrCode = 777
            oRes.ErrDescription = String.Format("{0}: {1}", My.Resources.conMsg_Sale_NotEnoughGoodRest, GoodName)
        End If
        Return oRes
    End Function

    ''' <summary>
    ''' Gathers the PurchaseItemID of every current serial-item row as "#a#b#" and sends it with the
    ''' document date to CheckPurchaseItems. Each returned row goes on a new line of the error as
    ''' "good(item)", and the save fails with code 777.
    ''' </summary>
    Private Function CheckGoodsWithSNForPurchaseDates() As BOResult
        Dim oRes As New BOResult
        With oRes
            .ErrCode = ERR_NO_ERROR
            .ErrDescription = String.Empty
        End With
        Dim ArrSortedRowsToProcess() As DataRow
        ArrSortedRowsToProcess = Ds.Tables("SaleItems").Select(String.Empty, _
        String.Empty, _
        DataViewRowState.CurrentRows)
        If ArrSortedRowsToProcess.Length = 0 Then Return oRes
        Dim StringBuilder As New StringBuilder
        Dim NeedRest As Decimal = 0
        For Each R As DataRow In ArrSortedRowsToProcess
            StringBuilder.Append("#")
            StringBuilder.Append(R("PurchaseItemID").ToString)
        Next
        If StringBuilder.Length > 0 Then
            StringBuilder.Append("#")
            oRes = Properties("CheckPurchaseItems", String.Format("'{0}','{1}'", StringBuilder.ToString, CType(Fields("Date"), Date).ToUniversalSQLDateString("")))
            If oRes.ErrCode <> ERR_NO_ERROR Then
                Return oRes
            End If
            If oRes.Rows.Count > 0 Then
                StringBuilder = New StringBuilder
                For Each Row As DataRow In oRes.Rows
                    StringBuilder.Append(vbCrLf)
                    StringBuilder.Append(Row("GoodName"))
                    StringBuilder.Append("(")
                    StringBuilder.Append(Row("PurchaseItemName"))
                    StringBuilder.Append(")")
                Next
                oRes.ErrCode = 777
                oRes.ErrDescription = String.Format("{0}: {1}{2}", My.Resources.conMsg_Sale_NotEnoughGoodRest, CType(Fields("Date"), Date).ToShortDateString, StringBuilder.ToString)
            End If
        End If

        Return oRes
    End Function

    ''' <summary>
    ''' Splits each qualifying line over purchases in the order GetPurchasesRests gives. Example: an
    ''' added line of 10 against purchase A with 4 in stock and B with 10. The line gets A and 4, a
    ''' clone gets 6 and then B, and B keeps 4.
    ''' </summary>
    Private Function PrepareEachGoodItemForSave() As BOResult
        Dim oRes As New BOResult
        With oRes
            .ErrCode = ERR_NO_ERROR
            .ErrDescription = String.Empty
        End With
        Dim ArrSortedRowsToProcess() As DataRow
        ArrSortedRowsToProcess = (From R As DataRow In GetDocumentCurrentRows()
                                 Where R("AmountFlag") = 1 AndAlso (R.IsNull("GoodWithItems") OrElse Not R("GoodWithItems")) AndAlso ((R.RowState = DataRowState.Added) OrElse (R("LocationID", DataRowVersion.Current) <> R("LocationID", DataRowVersion.Original)) OrElse (R("Amount", DataRowVersion.Current) > R("Amount", DataRowVersion.Original)))
                                 Order By R("GoodID")
                                 Select R).ToArray
        If ArrSortedRowsToProcess.Length = 0 Then Return oRes 'Turi būt bent viena

        ' A fresh cache per save, so stock figures come from the database and not from an earlier,
        ' possibly failed, save.
        PurchasesRest = New Dictionary(Of String, DataRowCollection)
        Dim NeedAmount As Decimal = 0

        For Each R As DataRow In ArrSortedRowsToProcess
            NeedAmount = GetNeedAmount(R)
            ' Taken before the loop changes Amount, so every split piece uses the line's original
            ' ratio. A zero Amount makes this division fail.
            Dim PriceScale As Decimal = R("AmountMeasure") / R("Amount")
            Dim RowToProcess As DataRow = R
            Dim boolWithDistributionOnPurchases As Boolean = ((R.RowState = DataRowState.Added) OrElse (R("LocationID", DataRowVersion.Current) <> R("LocationID", DataRowVersion.Original)))
            For Each RPR As DataRow In GetPurchasesRests(R)
                Dim PurchaseAmount As Decimal = RPR("Rest")
                ' New or relocated lines are distributed freely: the line takes the purchase's ID
                ' and at most its remaining stock.
                If boolWithDistributionOnPurchases Then 'Arba pirmas pirkimas arba nėra neto
                    RowToProcess("PurchaseID") = RPR("PurchaseID")
                    If NeedAmount > PurchaseAmount Then
                        RowToProcess("Amount") = PurchaseAmount
                        RowToProcess("AmountMeasure") = PurchaseAmount / PriceScale
                        NeedAmount -= PurchaseAmount
                        PurchaseAmount = 0
                    Else  'NeedAmount<=PurchaseAmount
                        PurchaseAmount -= NeedAmount 'Like your love
                        NeedAmount = 0
                    End If
                Else ' Jeigu tas pats Pirkimas
                    ' For an increased existing line, only the same purchase can absorb the extra
                    ' quantity on that line. Otherwise the line returns to its original amount and
                    ' the increase moves into a new row.
                    If RowToProcess("PurchaseID") = RPR("PurchaseID") Then
                        If NeedAmount > PurchaseAmount Then
                            NeedAmount -= PurchaseAmount
                            RowToProcess("Amount") = RowToProcess("Amount", DataRowVersion.Original) + PurchaseAmount
                            RowToProcess("AmountMeasure") = RowToProcess("Amount") / PriceScale
                            PurchaseAmount = 0
                        Else  'NeedAmount<=PurchaseAmount
                            PurchaseAmount -= NeedAmount
                            NeedAmount = 0 'Like your love
                        End If
                    Else 'Kitas pirkimas, gazuojame kaip ankščiau (pirmas kartas)
                        RowToProcess("Amount") = RowToProcess("Amount", DataRowVersion.Original)
                        RowToProcess("AmountMeasure") = RowToProcess("Amount") / PriceScale
                    End If
                End If
                ' Writes the remaining stock back into the cached row, so later lines of the same
                ' good and location see the reduced figure.
                RPR("Rest") = PurchaseAmount
                CalculateAdditionalValueForRow(RowToProcess)
                If NeedAmount = 0 Then Exit For 'Jeigu paskutinei prekei pakanka, tai išeinam
                'Kas vel vargsta, tas sukuria naują eilutę...
                RowToProcess = CreateNewSaleRow(RowToProcess, NeedAmount, PriceScale)
                'Pirmas kartas, ar ne, vienas zdecas, po to jis vsegda bedet true
                boolWithDistributionOnPurchases = True

            Next
        Next

        'Jeigu nebloga,tai grįžtam
        Return oRes
    End Function

    ''' <summary>
    ''' Same rule as CheckGoodsForRest: the full amount for a new or relocated line, otherwise the
    ''' increase. For example, a line raised from 5 to 8 needs 3.
    ''' </summary>
    Private Function GetNeedAmount(row As DataRow) As Decimal
        If row.RowState = DataRowState.Added OrElse row("LocationID", DataRowVersion.Current) <> row("LocationID", DataRowVersion.Original) Then
            Return CDec(row("Amount"))
        Else
            Return CDec(row("Amount", DataRowVersion.Current) - row("Amount", DataRowVersion.Original))
        End If
    End Function

    ''' <summary>
    ''' The purchase list is fetched once per good and location per save, using
    ''' GetPurchasesByAmount2010 with the document date, and then read from PurchasesRest. Only
    ''' purchases with Rest above 0 are returned. A query error returns Nothing.
    ''' </summary>
    Private Function GetPurchasesRests(Row As DataRow) As DataRow()
        Dim ArrRowsToProcess As DataRow()
        Dim PurchaseOrder As String = String.Empty
        Dim ReversedPurchaseOrder As String = String.Empty
        If Not PurchaseOrderForSales.TryGetValue(Row("GUID").ToString, PurchaseOrder) Then
            PurchaseOrder = String.Empty
        Else
            ReversedPurchaseOrder = StrReverse(PurchaseOrder)
        End If

        ' The same key text as the cache uses: the good OIDR followed by the location OIDR.
        Dim purchaseRestsKey As String = String.Format("{0}{1}{2}{3}", _
                "O0000200", Row("GoodID"), _
                "O0001605", Row("LocationID")
                )
        Dim PurchasesAvailableForSale As DataRowCollection
        If Not PurchasesRest.ContainsKey(purchaseRestsKey) Then
            Dim oRes As BOResult = Properties("GetPurchasesByAmount2010", _
                    String.Format("'{0}{1}','{2}{3}','{4}'", _
                        "O0000200", Row("GoodID"), _
                        "O0001605", Row("LocationID"), _
                        CType(Fields("Date"), Date).ToUniversalSQLDateString("")))
            If oRes.ErrCode <> ERR_NO_ERROR Then
                Return Nothing
            End If
            PurchasesAvailableForSale = oRes.Rows
            PurchasesRest.Add(purchaseRestsKey, PurchasesAvailableForSale)
            oRes = Nothing
        Else
            PurchasesAvailableForSale = PurchasesRest.Item(purchaseRestsKey)
        End If


        'Rūšiuojam pagal kriterijus
        ArrRowsToProcess = (From rPr As DataRow In PurchasesAvailableForSale
                           Where rPr("Rest") > 0
                           Select rPr
                           Order By ReversedPurchaseOrder.IndexOf(StrReverse("#" & rPr("PurchaseID").ToString & "#")) Descending).ToArray


        Return ArrRowsToProcess
    End Function

    ''' <summary>
    ''' Copies every value of the source row but gives it a new GUID, so the clone is a separate
    ''' line. The clone is added to the table before its amounts are set, so it stays in Added state
    ''' and later counts as new.
    ''' </summary>
    Private Function CreateNewSaleRow(Row As DataRow, Amount As Decimal, Scale As Decimal) As DataRow
        Dim R2 As DataRow = Row.Table.NewRow
        R2.ItemArray = Row.ItemArray
        R2("GUID") = System.Guid.NewGuid()
        Row.Table.Rows.Add(R2)
        R2("Amount") = Amount
        R2("AmountMeasure") = Amount / Scale
        CalculateAdditionalValueForRow(R2)
        Return R2
    End Function

    Private Function PrepareEachGoodItemWithSNForSave() As BOResult
        Dim oRes As New BOResult
        With oRes
            .ErrCode = ERR_NO_ERROR
            .ErrDescription = String.Empty
        End With
        Dim ArrSortedRowsToProcess() As DataRow

        ArrSortedRowsToProcess = (From R As DataRow In Ds.Tables("SaleItems").Select(String.Empty, _
                                                                                     String.Empty, _
                                                                                     DataViewRowState.CurrentRows)
                                 Where R.RowState = DataRowState.Added).ToArray
        'Jeigu igi nėra, tai be vietos
        If ArrSortedRowsToProcess.Length = 0 Then Return oRes

        Return oRes
    End Function


    ''' <summary>
    ''' Built on first call with one entry, the invoice, keyed by its Type "SALE". The same
    ''' collection is returned afterwards.
    ''' </summary>
    Public Overrides Function TradeDocumentGetPrintableFullList() As Collection
        If mvarPrintableDocumentList Is Nothing Then
            mvarPrintableDocumentList = New Collection
            Dim R As TradeDocumentPrintableItem
            R = New TradeDocumentPrintableItem
            R.OID = "O1000100"
            R.Text = "Sąskaita faktūra"
            R.Type = "SALE"

            'raunam į kolekciją visus templeitus
            mvarPrintableDocumentList.Add(R, R.Type)
        End If
        Return mvarPrintableDocumentList
    End Function

    ''' <summary>
    ''' Ignores OIDR and always returns the full list.
    ''' </summary>
    Public Overrides Function TradeDocumentGetPrintableList(OIDR As String) As Collection
        Return TradeDocumentGetPrintableFullList()
    End Function

    ''' <summary>
    ''' Ignores all arguments and always opens the invoice in the viewer.
    ''' </summary>
    Public Overrides Sub TradeDocumentPrint(OIDR As String, Type As String, Params As String)
        PreparePrintDocument(True)
    End Sub

    ''' <summary>
    ''' With boolShow the report is handed to a viewer form that is shown; otherwise the report runs
    ''' directly. Either way the report object is returned.
    ''' </summary>
    Public Overrides Function PreparePrintDocument(Optional boolShow As Boolean = False) As DataDynamics.ActiveReports.ActiveReport3
        Dim rptInvoice As New rptInvoiceSale()
        'Jeigu boolShow tada parodom viewerį,jeigu ne tada printinam, kas daroma reporto viduje

        If boolShow Then
            Dim frmRepoo As New rptReport()
            rptInvoice.BCObjectUIO = Me
            frmRepoo.Report = rptInvoice
            frmRepoo.Show()
        Else
            rptInvoice.BCObjectUIO = Me
            rptInvoice.Run()
        End If
        Return rptInvoice


    End Function

    Public Overrides Function Validate() As BOResultCommon
        Return CheckIsPayed()
    End Function

    ''' <summary>
    ''' A document not yet saved (null ID), or a user with CDocumentUpdateAfterPayment, passes
    ''' without a query. Otherwise CheckPayments is run for this document, and IsPaid true returns
    ''' ERR_CHECK_ERROR with the payment-exists message.
    ''' </summary>
    Protected Function CheckIsPayed() As BOResultCommon
        If Row.IsNull("ID") OrElse BCSecurity.IsPermission("CDocumentUpdateAfterPayment", "") Then Return New DalriVan.BOResultCommon With {.ErrCode = ERR_NO_ERROR,
                                                                                                                                                 .ErrDescription = String.Empty}
        Dim oRes As BOResult = Properties("CheckPayments", OIDR)
        If oRes.ErrCode <> ERR_NO_ERROR Then Return New DalriVan.BOResultCommon With {.ErrCode = oRes.ErrCode,
                                                                                         .ErrDescription = oRes.ErrDescription}
        If CBool(oRes.Row("IsPaid")) Then Return New DalriVan.BOResultCommon With {.ErrCode = ERR_CHECK_ERROR,
                                                                                         .ErrDescription = My.Resources.conMsg_DocumentNotSave_PaymentExist}
        Return New DalriVan.BOResultCommon With {.ErrCode = ERR_NO_ERROR,
                                                     .ErrDescription = String.Empty}

    End Function

    ''' <summary>
    ''' Rebuilds the operation's records from scratch. Each line with positive SumA gets a sale
    ''' record, and stock-tracked lines also get a cost record. Then each VAT group above zero gets
    ''' a VAT record, and a payment-plan entry is added when PayDate is set.
    ''' </summary>
    Protected Friend Function PrepareDocumentBROperForSave(sqlTrans As SqlClient.SqlTransaction) As BOResult
        BROper(False).BROperBRRecord.DeleteAll()
        Dim oRes As BOResult = PrepareDocumentTemplatesForSave()
        If oRes.ErrCode <> ERR_NO_ERROR Then Return oRes
        Dim BRRecordRow As DataRow

        Dim ArrRowsToProcess As DataRow() = (From R As DataRow In GetDocumentCurrentRows()
                                             Where R("SumA") > 0).ToArray
        For Each R As DataRow In ArrRowsToProcess
            BRRecordRow = BRRecordSaleAdd(R)
            If R("AmountFlag") = 1 Then
                Dim oResTemp As BOResult = BRRecordCostAdd(R)
                ' A cost result of ERR_NO_SAVED_RECORDS is kept as a warning, its text gathered
                ' line by line while the loop continues. Save treats that code as success. Any
                ' other error stops at once.
                If oResTemp.ErrCode <> ERR_NO_ERROR Then
                    oRes.ErrCode = oResTemp.ErrCode
                    If oResTemp.ErrCode = ERR_NO_SAVED_RECORDS Then
                        oRes.ErrDescription &= String.Format("{0}{1}", oResTemp.ErrDescription, vbCrLf)
                    Else
                        oRes.ErrDescription = oResTemp.ErrDescription
                        Return oRes
                    End If
                End If
                oResTemp = Nothing

            End If
        Next
        ' The VAT>0 filter also keeps BRRecordVATAdd from dividing by a zero VAT.
        Dim ArrVATsToProcess As DataRow() = getTotaVATs(False).Select("VAT>0")
        For Each VatRow As DataRow In ArrVATsToProcess
            BRRecordRow = BRRecordVATAdd(VatRow)
        Next

        If Not Row.IsNull("PayDate") Then
            Me.BROper(False).BROperPaymentPlan.Add(CDate(Fields("PayDate")))
        End If
        Return oRes
    End Function

    ''' <summary>
    ''' Loads the SALE templates and then the COST templates; the second load runs only if the first
    ''' succeeded.
    ''' </summary>
    Protected Friend Overrides Function GetGoodsTemplates() As BOResult
        Dim oRes As BOResult
        oRes = GetGoodBRTemplatesByTemplateCode("SALE")
        If oRes.ErrCode = ERR_NO_ERROR Then
            oRes = GetGoodBRTemplatesByTemplateCode("COST")
        End If
        Return oRes
    End Function

    ''' <summary>
    ''' Picks a template in this order: SALE; then SERVICE for goods without stock tracking or GOOD
    ''' for those with it. With no template the line gets no sale record and Nothing is returned,
    ''' which the caller does not treat as an error.
    ''' </summary>
    Protected Friend Function BRRecordSaleAdd(Row As DataRow) As DataRow
        Dim BRTemplateRowView As DataRowView = Nothing
        Dim BRRecordRow As DataRow = Nothing

        BRTemplateRowView = GetBRTemplate(Row, "SALE")
        If BRTemplateRowView Is Nothing Then
            If Row.IsNull("GoodWithRest") OrElse Not Row("GoodWithRest") Then
                BRTemplateRowView = GetBRTemplate(Row, "SERVICE")
            Else
                BRTemplateRowView = GetBRTemplate(Row, "GOOD")
            End If

        End If
        If BRTemplateRowView Is Nothing Then
            Return Nothing
        End If


        With BRTemplateRowView
            BRRecordRow = Me.BROper(False).BROperBRRecord.Add()
            BRRecordRow("SumA") = Row("SumABaseCurrency")
            BRRecordRow("TAG") = "SALE"
            BRRecordRow("AccountD") = .Item("AccountD")
            BRRecordRow("AccountC") = .Item("AccountC")
            BRRecordRow("BRTemplateAccID") = .Item("BRTemplateAccID")
            BRRecordRow("FGUID") = Row("GUID")
            ' The good name is cut to 250 characters and followed by quantity x price. For
            ' example, AmountMeasure 2.5 and Price 3.1 give "2.5x3.10".
            BRRecordRow("Info") = Left(Row("GoodName").ToString, 250) & String.Format("{0:0.######}x{1:0.00####}", Row("AmountMeasure"), Row("Price"))
            ' A line without VATFactor is booked as non-VAT. Otherwise the record carries the
            ' tariff, the VAT flag and the VAT-value indication.
            If Row.IsNull("VATFactor") Then
                BRRecordRow("VATTariff") = DBNull.Value
                BRRecordRow("VATFlag") = 0
            Else
                BRRecordRow("VATFlag") = 1
                BRRecordRow("VATTariff") = Row("VATFactor")
                BRRecordRow("TradeOperationType") = enumTradeOperationType.Betarifinisoperacijossaskaitosfaktura
                If Row.IsNull("VATFactor") Then
                    BRRecordRow("VATIndication") = enumVATRegister.VatNoUsedInOperation
                Else
                    BRRecordRow("VATIndication") = enumVATRegister.VatValue
                End If
            End If
            BRRecordRow("RestoringSign") = BookkeepUI.enumTradeOperationCommonType.SaleDoc
            BRRecordRow.EndEdit()

            '*************************************************************************
            '* "O0001402"                                                     Pirkejas
            '* &H1                       (Asmenys, gal bût ávesti naujus)
            '*************************************************************************
            Me.BROper(False).BROperBRRecord.PropertyAdd(BRRecordRow, CType(Me.Row("AddresseeOIDR"), String), String.Empty, BROperRecord.enumSign.Debet)
            ' For a foreign-currency document, the debit side also records the line's SumA in the
            ' document currency at the line's rate.
            If IsDocumentWithCurrency Then
                Me.BROper(False).BROperBRRecord.CurrencyAdd(BRRecordRow, BROperRecord.enumSign.Debet, Me.DocumentCurrencyCode, CDec(Row("SumA")), CDec(Row("CurrencyRate")), 0)
            End If


        End With
        Return BRRecordRow
    End Function


    ''' <summary>
    ''' Without a COST template, success is returned with no record. A cost lookup error other than
    ''' ERR_NO_SAVED_RECORDS is returned as is. Otherwise a cost record for the booked cost is added
    ''' and returned in the result's Row.
    ''' </summary>
    Protected Friend Function BRRecordCostAdd(Row As DataRow) As BOResult
        Dim BRTemplateRowView As DataRowView
        Dim oRes As New BOResult
        With oRes
            .ErrCode = ERR_NO_ERROR
        End With
        BRTemplateRowView = GetBRTemplate(Row, "COST")
        If BRTemplateRowView Is Nothing Then
            Return oRes
        End If

        Dim ResGoodCost As GoodCost = GetGoodCost(Row)
        If ResGoodCost.BOResult.ErrCode <> ERR_NO_ERROR AndAlso ResGoodCost.BOResult.ErrCode <> ERR_NO_SAVED_RECORDS Then
            Return ResGoodCost.BOResult
        End If

        Dim BRRecordRow As DataRow = Nothing
        With BRTemplateRowView
            BRRecordRow = Me.BROper(False).BROperBRRecord.Add()
            BRRecordRow("SumA") = ResGoodCost.SaleCost
            BRRecordRow("TAG") = "COST"
            BRRecordRow("AccountD") = .Item("AccountD")
            ' An "*" credit account in the template means the purchase's own account from
            ' GetGoodCost is used.
            If .Item("AccountC") = "*" Then
                BRRecordRow("AccountC") = ResGoodCost.Account
            Else
                BRRecordRow("AccountC") = .Item("AccountC")
            End If
            BRRecordRow("BRTemplateAccID") = .Item("BRTemplateAccID")
            BRRecordRow("FGUID") = Row("GUID")
            BRRecordRow("Info") = Left(Row("GoodName").ToString, 250) & String.Format("{0:0.######}x{1:0.00####}", Row("AmountMeasure"), Row("Price"))
            BRRecordRow("VATTariff") = DBNull.Value
            BRRecordRow("VATFlag") = 0


            BRRecordRow("TradeOperationType") = DBNull.Value
            BRRecordRow("VATIndication") = enumVATRegister.VatNoUsedInOperation
            BRRecordRow("RestoringSign") = BookkeepUI.enumTradeOperationCommonType.SaleDoc
            BRRecordRow.EndEdit()
            '*************************************************************************
            '* "O0001402"                                              Gavêjas
            '* &H2                       (Asmenys, gali bûti įvedami tik jau įvesti)
            '*************************************************************************
            If ResGoodCost.AddresseeOIDR.Length > 0 AndAlso Not ResGoodCost.AddresseeOIDR.StartsWith("O0000100") AndAlso Not ResGoodCost.AddresseeOIDR.StartsWith("O0001402") Then
                Me.BROper(False).BROperBRRecord.PropertyAdd(BRRecordRow, ResGoodCost.AddresseeOIDR, ResGoodCost.AddresseeName, BROperRecord.enumSign.Credit)
            End If
            Me.BROper(False).BROperBRRecord.PropertyAdd(BRRecordRow, "O0001605" & Row("LocationID"), "", BROperRecord.enumSign.Credit) 'Sanaudu/Produkcijos subjektas (sandëlis)

            oRes.Row = BRRecordRow

        End With
        Return oRes
    End Function

    ''' <summary>
    ''' Queries GetGoodCost with the line's purchase, the document date and the document ID (0 when
    ''' unsaved). A query error is returned with no cost filled in.
    ''' </summary>
    Private Function GetGoodCost(Row As DataRow) As GoodCost
        Dim ResGoodCost As New GoodCost, _
        ResTemp As DataRow, _
        DocumentRestCost As Decimal

        Dim DocumentID As Integer = 0
        If Not Fields.IsNull("ID") Then DocumentID = Fields("ID")

        ResGoodCost.BOResult = Properties("GetGoodCost", _
        String.Format("{0},'{1}',{2}", Row("PurchaseID"), _
        CType(Fields("Date"), Date).ToUniversalSQLDateString(""), DocumentID))

        If ResGoodCost.BOResult.ErrCode <> ERR_NO_ERROR Then Return ResGoodCost
        ResTemp = ResGoodCost.BOResult.Row
        ResGoodCost.ItemCost = CDec(ResTemp("ItemCost"))
        ResGoodCost.Account = ResTemp("Account").ToString
        ResGoodCost.AddresseeName = ResTemp("AddresseeName").ToString
        ResGoodCost.AddresseeOIDR = ResTemp("AddresseeOIDR").ToString
        ' The purchase amount not yet used; it is treated as 0 when either field is null.
        If ResTemp.IsNull("Amount") OrElse ResTemp.IsNull("AmountUsed") Then
            DocumentRestCost = 0
        Else
            DocumentRestCost = ResTemp("Amount") - ResTemp("AmountUsed")
        End If

        ' Normally the cost is unit cost x quantity, capped at the purchase's remaining cost. When
        ' the line takes exactly the unused amount, the whole remaining cost is used. Example:
        ' unit cost 2.333 x 3 = 6.999, with CostRest 7.00 and unused amount 3, books 7.00.
        If ResTemp("CostRest") <> 0 Then 'Tai reiškia, kad pirkima turi likuti, reikia skaičiuoti pagal likuti
            ResGoodCost.SaleCost = ResGoodCost.ItemCost * Row("Amount")
            If (CDec(ResTemp("CostRest")) < ResGoodCost.SaleCost) OrElse (DocumentRestCost = Row("Amount")) Then
                ResGoodCost.SaleCost = ResTemp("CostRest")
            End If
        Else
            ResGoodCost.SaleCost = ResTemp.Item("CostRest")
        End If
        ' Compares unit cost scaled by AmountMeasure/Amount with the base price after the percent
        ' discount, both rounded to 2 places. Example: cost 10 against price 12 with 20% off
        ' (9.60) is flagged. With CSaleLowerThanCost the flag is a warning (ERR_NO_SAVED_RECORDS);
        ' without it, ERR_CHECK_ERROR.
        If BCSystem2007.BCFunctions.Round(ResGoodCost.ItemCost * (Row("AmountMeasure") / Row("Amount")), 2) > BCSystem2007.BCFunctions.Round(Row("PriceBaseCurrency") * (1 - Row("DiscountFactor") * 0.01), 2) Then
            If BCSecurity.IsPermission("CSaleLowerThanCost", "") Then
                ResGoodCost.BOResult.ErrCode = ERR_NO_SAVED_RECORDS
            Else
                ResGoodCost.BOResult.ErrCode = ERR_CHECK_ERROR
            End If
            ResGoodCost.BOResult.ErrDescription = "Pardavimas pigiau negu savikaina " & Row("GoodName")
        End If

        Return ResGoodCost
    End Function

    ''' <summary>
    ''' Looks up three levels, most specific first: a template bound to this exact line GUID, then
    ''' one of the given type for the line's good, then the type's default with GoodID 0. Returns
    ''' Nothing when none matches.
    ''' </summary>
    Protected Friend Function GetBRTemplate(row As DataRow, Type As String) As DataRowView
        Dim dv As DataView = DocumentBRTemplatesView(String.Format("ItemGUID='{0}'", row("GUID").ToString))
        If dv.Count > 0 Then
            Return dv(0)
        End If
        dv = Nothing
        dv = DocumentBRTemplatesView(String.Format("Type='{0}' and GoodID={1}", Type, row("GoodId").ToString))
        If dv.Count > 0 Then
            Return dv(0)
        End If
        dv = Nothing
        dv = DocumentBRTemplatesView(String.Format("Type='{0}' and GoodID=0", Type))
        If dv.Count > 0 Then
            Return dv(0)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Uses the first VAT template, or adds nothing when none exists. The amount is the group's VAT
    ''' in base currency, with the buyer on the debit side. The record is marked reversed whenever
    ''' the document group has a VATREVERSED property, whatever its value.
    ''' </summary>
    Protected Friend Function BRRecordVATAdd(rowVAT As DataRow) As DataRow
        Dim BRRecordRow As DataRow = Nothing

        Dim rowTemplate As DataRow = (From trd As DataRow In _tblBRTemplates.Select(String.Format("Type='{0}'", "VAT"))
                                     Select trd).FirstOrDefault
        If rowTemplate Is Nothing Then
            Return Nothing
        End If
        Dim VatReversed As Boolean = (Not DocumentGroupProperty("VATREVERSED") Is Nothing)
        If Not DocumentGroupProperty("VATREVERSED") Is Nothing Then
            VatReversed = True
        End If

        BRRecordRow = Me.BROper(False).BROperBRRecord.Add()
        BRRecordRow("SumA") = rowVAT("VATBaseCurrency")
        BRRecordRow("TAG") = "VAT"

        BRRecordRow("AccountD") = rowTemplate("AccountD")
        BRRecordRow("AccountC") = rowTemplate("AccountC")
        BRRecordRow("BRTemplateAccID") = rowTemplate("BRTemplateAccID")
        BRRecordRow("Info") = String.Format("PVM {0}%", rowVAT("VATFactor"))
        BRRecordRow("TradeOperationType") = BookkeepUI.enumTradeOperationType.Betarifinisoperacijossaskaitosfaktura
        BRRecordRow("VATIndication") = BookkeepUI.enumVATRegister.SaleVAT
        BRRecordRow("VATTariff") = rowVAT("VATFactor")
        BRRecordRow("VATFlag") = 1
        BRRecordRow("RestoringSign") = BookkeepUI.enumTradeOperationCommonType.SaleDoc
        BRRecordRow("VATReversed") = VatReversed
        BRRecordRow.EndEdit()
        Me.BROper(False).BROperBRRecord.PropertyAdd(BRRecordRow, CType(Me.Fields("AddresseeOIDR"), String), "", BROperRecord.enumSign.Debet)


        If IsDocumentWithCurrency Then
            ' The base-to-document currency rate is derived from the group's own figures, rounded
            ' to 12 places, and passed together with its inverse. Example: VAT 10 in currency and
            ' 34.53 in base gives 3.453.
            Dim Scale As Decimal = RoundDecimal(rowVAT("VATBaseCurrency") / rowVAT("VAT"), 12)
            Me.BROper(False).BROperBRRecord.CurrencyAdd(BRRecordRow, BROperRecord.enumSign.Debet, Me.DocumentCurrencyCode, _
                                                 CDec(rowVAT("VAT")), Scale, 1 / Scale)
        End If

        Return BRRecordRow
    End Function

    ''' <summary>
    ''' Holds only one pending callback, so a second GetMyDebtAsync call before the first completes
    ''' replaces its target.
    ''' </summary>
    Private ResultMyDebtAsync As strResultMyDebtAsync
    Private Structure strResultMyDebtAsync
        Dim callBackObject As Object
        Dim callBackDelegate As IGetDebt.myDebtDelagate
    End Structure

    ''' <summary>
    ''' The OIDR argument is not used; the debt is always looked up for this document. An unsaved
    ''' document (empty OIDR) returns ERR_NO_SAVED_RECORDS without a query.
    ''' </summary>
    Public Function GetDebt(OIDR As String) As BOResult Implements IGetDebt.GetDebt
        Dim oRes As New BOResult With {.ErrCode = ERR_NO_ERROR,
                                             .ErrDescription = String.Empty}
        If Me.OIDR.Length = 0 Then
            oRes.ErrCode = ERR_NO_SAVED_RECORDS
            Return oRes
        End If
        Return Properties("GetDocDebt", String.Format("'{0}','{1}'", Me.OIDR, "SALE"))
    End Function


    Public Function GetMyDebt() As BOResult Implements IGetDebt.GetMyDebt
        Return GetDebt(OIDR)
    End Function

    ''' <summary>
    ''' Stores the callback target, then starts the GetDocDebt query through PropertiesA, which is
    ''' given Fill_FirmDebtResult to call with the resulting table. An unsaved document returns
    ''' ERR_NO_SAVED_RECORDS and nothing is stored.
    ''' </summary>
    Private Function GetMyDebtAsync(callBackObject As Object, callBackDelegate As IGetDebt.myDebtDelagate) As BOResultCommon Implements IGetDebt.GetMyDebtAsync
        Dim oRes As New BOResultCommon With {.ErrCode = ERR_NO_ERROR,
                                             .ErrDescription = String.Empty}
        If Me.OIDR.Length = 0 Then
            oRes.ErrCode = ERR_NO_SAVED_RECORDS
            Return oRes
        End If
        ResultMyDebtAsync.callBackObject = callBackObject
        ResultMyDebtAsync.callBackDelegate = callBackDelegate

        oRes = PropertiesA("GetDocDebt", String.Format("'{0}','{1}'", OIDR, "SALE"), Me, AddressOf Fill_FirmDebtResult)
        Return oRes
    End Function

    ''' <summary>
    ''' Builds the display result and passes it through callBackObject.Invoke to the stored
    ''' delegate. Any exception in building or invoking is discarded, so the caller gets no notice
    ''' of it.
    ''' </summary>
    Public Sub Fill_FirmDebtResult(dt As DataTable)
        Try
            ResultMyDebtAsync.callBackObject.Invoke(ResultMyDebtAsync.callBackDelegate, _
                                                   Prepare_MyDebtResult(dt))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Always returns one row: empty text, 0 and blue when no data came back. Otherwise the first
    ''' row's DocDebt fills the text and amount. The colour turns red when the debt is positive and
    ''' the document's PayDate has passed.
    ''' </summary>
    Private Function Prepare_MyDebtResult(dt As DataTable) As BOResult
        Dim ResultDt As New DataTable
        ResultDt.Columns.Add("DebtText", GetType(String))
        ResultDt.Columns.Add("Debt", GetType(Decimal))
        ResultDt.Columns.Add("Color", GetType(Integer))
        Dim ResultRow As DataRow = ResultDt.Rows.Add()
        ResultRow("DebtText") = String.Empty
        ResultRow("Debt") = 0
        ResultRow("Color") = Color.Blue.ToArgb

        Dim res As New BOResult With {.ErrCode = ERR_NO_ERROR, _
                                     .ErrDescription = String.Empty, _
                                     .Table = ResultDt, _
                                     .Row = ResultRow}
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Return res
        End If
        ResultRow("DebtText") = My.Resources.labelCaption_DebtByDocument & String.Format(": {0:0.00}", dt.Rows(0)("DocDebt"))
        ResultRow("Debt") = dt.Rows(0)("DocDebt")

        If ResultRow("Debt") > 0 AndAlso Not Me.Row.IsNull("PayDate") AndAlso Date.Today > Me.Row("PayDate") Then
            ResultRow("Color") = Color.Red.ToArgb
        End If
        Return res
    End Function
End Class
