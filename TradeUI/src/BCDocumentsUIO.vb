' Specializes the document UI object for offer documents. Read loads the header together with the
' Sales and DocumentPropertyItems child tables, which are linked from Documents.GUID to
' DocumentGUID, and then recomputes the derived values on Sales. Save runs header preparation, the
' linked BROper object and the base save as one ordered chain inside a SQL transaction. It commits
' or rolls back, and raises the before/after save events, only when no outer transaction was
' already open. CreateNewDocument copies each current line of an existing document into a new
' document and recalculates that document's items, while PreparePrintDocument builds the offer
' invoice report.
Imports DalriVan
Imports BCSystem2007

Partial Public Class DocumentsUIO
    Inherits BCObjectUIO
    Implements ITradeDocument

    ''' <summary>
    ''' Bundles the with-VAT sum, the with-VAT price, the without-VAT sum and the VAT amount as one
    ''' value.
    ''' </summary>
    Protected Friend Structure SumCash
        Public sumWithVAT As Decimal
        Public priceWithVAT As Decimal
        Public sumWithoutVAT As Decimal
        Public VAT As Decimal
    End Structure
End Class

Public Class DocumentOfferUIO
    Inherits DocumentsUIO

    ''' <summary>
    ''' A true argument returns the plain base read, so the child tables are not loaded and
    ''' CalculateAdditionalValues is not run.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        Dim colListSources As New Collection
        Dim cInfo As BCSource
        Dim BOResult As BOResult

        If boolWithoutDependedSources Then Return MyBase.Read(False)

        ' Each source entry names a child table, the stored procedure that fills it, and the key
        ' pair that joins it to its parent Documents row.
        cInfo.Table = "Sales"
        cInfo.StProcedure = "GetSales OIDR"
        cInfo.ParentTable = "Documents"
        cInfo.PrimaryKey = "GUID"
        cInfo.ForeignKey = "DocumentGUID"
        colListSources.Add(cInfo)

        cInfo.Table = "DocumentPropertyItems"
        cInfo.StProcedure = "GetDocumentPropertyItems OIDR"
        cInfo.ParentTable = "Documents"
        cInfo.PrimaryKey = "GUID"
        cInfo.ForeignKey = "DocumentGUID"
        colListSources.Add(cInfo)

        BOResult = MyBase.Read(colListSources)
        ' Recalculation runs only on a successful read, because the Sales table is not guaranteed
        ' to exist after an error.
        If BOResult.ErrCode = 0 Then
            Dim TableSales As DataTable = BOResult.Ds.Tables("Sales")
            CalculateAdditionalValues(TableSales, True)
        End If
        Return BOResult
    End Function

    Public Overrides Function Methods(ByVal PropertyName As String) As BOResult
        ' Matching is case-insensitive, so "save" and "SAVE" both dispatch to Save. Any other name
        ' reaches End Function without an explicit Return.
        If PropertyName.ToUpper = "TradeDocumentInicialization".ToUpper Then
            Return Me.TradeDocumentInicialization
        ElseIf PropertyName.ToUpper = "Save".ToUpper Then
            Return Me.Save
        End If
    End Function

    Public Overrides Function Save(Optional ByVal ds1 As System.Data.DataSet = Nothing) As BOResult

        Dim BOResult As New BOResult
        Dim boolParentalTransactionExist As Boolean
        Dim sqlTRResult As sqlTransactionResult

        ' Without a BROper, the base save runs alone, with no transaction handling and no save
        ' events.
        If Not boolWithBROper Then
            'работаем в обычном режиме, без бизнес-правил
            BOResult = MyBase.Save(ds1)
            Return BOResult
        End If

        'разбираемся- если у нас есть наша собственная транзакция, то будем стартовать событие bcBeforeSave. Иначе означает, что мы находимся
        'в более "старшем" объекте, который уже стартовал такое событие и еще будет его стартовать
        boolParentalTransactionExist = Not BCSystem2007.BCMainUI.GetTransaction(0) Is Nothing
        ' A non-null transaction at slot 0 means an outer object owns the save. In that case this
        ' object leaves the events, commit and rollback to that owner.
        If Not boolParentalTransactionExist Then RaiseEvent_BeforeSaveObject(Me)

        Dim Sqltr As SqlClient.SqlTransaction

        sqlTRResult = BCSystem2007.BCMainUI.BeginTransaction
        ' If the transaction cannot start, its error is copied and returned at once, before any
        ' data is prepared.
        If sqlTRResult.ErrCode <> 0 Then
            BOResult.ErrCode = sqlTRResult.ErrCode
            BOResult.ErrDescription = sqlTRResult.ErrDescription
            Return BOResult
        End If
        Sqltr = sqlTRResult.sqlTransaction

        ' Every later step is gated on ErrCode = 0, so the first failure skips the remaining steps
        ' and falls through to the rollback branch.
        If BOResult.ErrCode = 0 Then BOResult = PrepareDocumentHeaderForSave()

        If BOResult.ErrCode = 0 Then BOResult = PrepareDocumentPayDateForSave()

        If BOResult.ErrCode = 0 And boolWithBROper Then
            BOResult = BROper.Save(Nothing, Sqltr)
            ' Error code 4 from the first BROper save is accepted like success. For example, if
            ' Save returns 4 and Read then returns 0, the chain continues with ErrCode 0.
            If BOResult.ErrCode = 0 OrElse BOResult.ErrCode = 4 Then
                BOResult = BROper.Read()
            End If
        End If

        If BOResult.ErrCode = 0 Then BOResult = MyBase.Save(ds1, Sqltr)

        ' On failure, the BROper link is dropped from the object. The BROperGUID field is cleared
        ' only when OIDR is shorter than 9 characters.
        If BOResult.ErrCode <> 0 AndAlso boolWithBROper Then
            If OIDR.Length < 9 Then
                Me.Fields("BROperGUID") = DBNull.Value
            End If
            Me.BROper(False) = Nothing
        End If

        If BOResult.ErrCode = 0 AndAlso boolWithBROper Then
            ' FOIDR is built from the ID value read after the base save. For example, ID 57 gives
            ' "O100010057". BROper is then saved a second time in the same transaction.
            CType(Me.BROper, BCSystem2007.BCObjectUIO).Fields.Item("FOIDR") = "O1000100" & Fields.Item("ID").ToString

            BOResult = BROper.Save(Nothing, Sqltr)
        End If

        If BOResult.ErrCode = 0 Then
            ' The AfterSave event is raised only after this object commits its own transaction.
            If Not boolParentalTransactionExist Then
                BCSystem2007.BCMainUI.CommitTransaction(0)
                RaiseEvent_AfterSaveObject(Me)
            End If
        Else
            If Not boolParentalTransactionExist Then
                BCSystem2007.BCMainUI.RollbackTransaction(0)
            End If
        End If


        Return BOResult
    End Function

    Public Overrides Function PreparePrintDocument(Optional ByVal boolShow As Boolean = False) As DataDynamics.ActiveReports.ActiveReport3
        Dim r As New rptInvoiceOffer
        ' With boolShow set, the offer report is placed in an rptReport viewer and shown.
        ' Otherwise it is only run. In both cases the offer report itself is returned.
        If boolShow Then
            Dim r1 As New rptReport
            r.BCObjectUIO = Me
            r1.Report = r
            r1.Show()
        Else
            r.BCObjectUIO = Me
            r.Run()
        End If

        Return r
    End Function

    'пока реализован только вариант формирования нового реально документа
    Public Overrides Function CreateNewDocument(ByRef IExistingDocumentUIO As DalriVan.IBCObjectUIO, ByRef ITargetGroupUIO As DalriVan.IBCObjectUIO, ByRef ITargetLocationUIO As DalriVan.IBCObjectUIO, ByRef INewDocument As DalriVan.IBCObjectUIO) As DalriVan.BOResultCommon
        Dim BOResultCommon As BOResultCommon
        ' The interface arguments are cast to concrete document types so that the base method and
        ' the item-copying loop below can use the document members.
        Dim ExistingDocumentUIO As DocumentsUIO = CType(IExistingDocumentUIO, DocumentsUIO)
        Dim TargetGroupUIO As DocumentGroupsUIO = CType(ITargetGroupUIO, DocumentGroupsUIO)
        Dim NewDocument As DocumentsUIO = CType(INewDocument, DocumentsUIO)
        Dim CurrentRowOfExistingDocument As DataRow

        BOResultCommon = MyBase.CreateNewDocument(ExistingDocumentUIO, TargetGroupUIO, ITargetLocationUIO, NewDocument)
        'в некоторых случаях (на входе) мы можем получать от вызывающего без разницы первый объект или второй, перепарковываем
        INewDocument = NewDocument
        ITargetGroupUIO = TargetGroupUIO
        IExistingDocumentUIO = ExistingDocumentUIO

        'из-за того, что пришлось завести отдельный метод в базовом классе Documents иначе не выкрутились

        Dim r1() As DataRow = ExistingDocumentUIO.GetDocumentMainTable.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        ' Select with empty filter and sort, and with CurrentRows, returns the added, modified and
        ' unchanged rows of the main table, excluding deleted rows.
        Dim CurRowNewDocItems As DataRow = Nothing
        Dim BOResult1 As BOResult = Nothing

        ' Each source row becomes a new item. AmountFlag is taken from GoodWithRest, and SourceID
        ' keeps the source row's ID so the copy can be traced back.
        For Each CurrentRowOfExistingDocument In r1
            CurRowNewDocItems = NewDocument.AddDocumentItem(False)
            CurRowNewDocItems.Item("GoodID") = CurrentRowOfExistingDocument.Item("GoodID")
            CurRowNewDocItems.Item("GoodName") = CurrentRowOfExistingDocument.Item("GoodName")
            CurRowNewDocItems.Item("AmountFlag") = CurrentRowOfExistingDocument.Item("GoodWithRest")
            CurRowNewDocItems.Item("AmountMeasure") = CurrentRowOfExistingDocument.Item("AmountMeasure")
            CurRowNewDocItems.Item("Amount") = CurrentRowOfExistingDocument.Item("Amount")
            CurRowNewDocItems.Item("Price") = CurrentRowOfExistingDocument.Item("Price")
            CurRowNewDocItems.Item("MeasureID") = CurrentRowOfExistingDocument.Item("MeasureID")
            CurRowNewDocItems.Item("MeasureCode") = CurrentRowOfExistingDocument.Item("MeasureCode")
            CurRowNewDocItems.Item("DiscountFactor") = CurrentRowOfExistingDocument.Item("DiscountFactor")
            CurRowNewDocItems.Item("Comment") = CurrentRowOfExistingDocument.Item("Comment")
            CurRowNewDocItems.Item("GoodCODE") = CurrentRowOfExistingDocument.Item("GoodCODE")
            CurRowNewDocItems.Item("GoodWithRest") = CurrentRowOfExistingDocument.Item("GoodWithRest")
            CurRowNewDocItems.Item("GoodWithItems") = CurrentRowOfExistingDocument.Item("GoodWithItems")
            CurRowNewDocItems.Item("PPrice") = CurrentRowOfExistingDocument.Item("PPrice")
            CurRowNewDocItems.Item("FirmName") = CurrentRowOfExistingDocument.Item("FirmName")

            CurRowNewDocItems.Item("SourceID") = CurrentRowOfExistingDocument.Item("ID")

        Next

        ' CurRowNewDocItems stays Nothing when the source has no current rows, and the
        ' recalculation is then skipped. Otherwise its Table is the new document's items table.
        If CurRowNewDocItems IsNot Nothing Then
            NewDocument.CalculateAdditionalValues(CurRowNewDocItems.Table, False)
        End If
        ' The caller receives the new document through BCProperty as well as through the ByRef
        ' INewDocument argument.
        BOResultCommon.BCProperty = NewDocument
        Return BOResultCommon
    End Function

End Class
