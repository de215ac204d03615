' Offer documents are read, saved, printed and copied here on top of the shared document base
' class. Reading adds the Sales and DocumentPropertyItems child tables and then recomputes derived
' values on Sales. When BoolWithBROper is set, saving runs several steps inside one transaction:
' pay-date and header preparation, saving and re-reading the linked object Me(False), the base
' save, and a second save of the linked object. Copying builds item rows in a new document from
' the current rows of an existing one.
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Imports System.Data.SqlClient
Imports BCBaseViews
Imports BookkeepUI
Imports BCWPFControls

Public Class DocumentOffer
    Inherits DocumentsUIO

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        Dim Colection As New Collection()
        Dim LocalBCSource As New BCSource
        Dim objBOResult As BOResult

        ' With boolWithoutDependedSources set, only the base read runs, so Sales and
        ' DocumentPropertyItems are not loaded and no derived values are computed.
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        End If

        '*************************************************
        LocalBCSource.Table = "Sales"
        ' Each source names the stored procedure that loads the child table and joins it to
        ' Documents through GUID = DocumentGUID.
        LocalBCSource.StProcedure = "GetSales OIDR"
        LocalBCSource.ParentTable = "Documents"
        LocalBCSource.PrimaryKey = "GUID"
        LocalBCSource.ForeignKey = "DocumentGUID"
        Colection.Add(LocalBCSource)
        '*************************************************
        LocalBCSource.Table = "DocumentPropertyItems"
        LocalBCSource.StProcedure = "GetDocumentPropertyItems OIDR"
        LocalBCSource.ParentTable = "Documents"
        LocalBCSource.PrimaryKey = "GUID"
        LocalBCSource.ForeignKey = "DocumentGUID"
        Colection.Add(LocalBCSource)

        objBOResult = MyBase.Read(Colection)

        ' Derived values are recomputed only after a successful read, because Sales exists only
        ' then.
        If objBOResult.ErrCode = 0 Then
            Dim dt As DataTable = objBOResult.Ds.Tables("Sales")
            CalculateAdditionalValues(dt, True)
        End If

        Return objBOResult
    End Function

    Public Overrides Function Methods(ByVal PropertyName As String) As DalriVan.BOResult
        ' Names are compared case-insensitively, so "save" also matches; any other name falls
        ' through and the function returns Nothing.
        If PropertyName.ToUpper = "TradeDocumentInicialization".ToUpper Then
            Return TradeDocumentInicialization()
        End If
        If PropertyName.ToUpper = "Save".ToUpper Then
            Return Save(Nothing)
        End If
    End Function

    Public Overrides Function Save(Optional ByVal ds1 As DataSet = Nothing) As DalriVan.BOResult
        Dim boolOuterTransaction As Boolean
        Dim sqlTrans As SqlClient.SqlTransaction
        Dim objBOResult As New BOResult(), sqlTransactionResult As sqlTransactionResult

        ' Without BoolWithBROper this is a plain base save, with no transaction or event handling
        ' here.
        If Not BoolWithBROper Then
            objBOResult = MyBase.Save(ds1)
            Return objBOResult
        End If

        ' True only when no transaction is open yet, so this call owns it; only then does it raise
        ' the before/after events and commit or roll back, while a nested call leaves that to its
        ' caller.
        boolOuterTransaction = BCMainUI.GetTransaction() Is Nothing
        If boolOuterTransaction Then
            RaiseEvent_BeforeSaveObject(Me)
        End If

        ' If the transaction cannot start, the error is copied and returned before any preparation
        ' runs.
        sqlTransactionResult = BCMainUI.BeginTransaction()
        If sqlTransactionResult.ErrCode <> 0 Then
            objBOResult.ErrCode = sqlTransactionResult.ErrCode
            objBOResult.ErrDescription = sqlTransactionResult.ErrDescription
            'ÊÀÊÈÒÎ ÏÐÎÁËÅÌÛ ÏÐÈ ÏÅÐÅÕÎÔÅ ÑÎÕÐÀÍßÒÜ ÄÎÊÓÌÅÍÒ ÍÎÂÛÉ - Start
            Return objBOResult
            'ÊÀÊÈÒÎ ÏÐÎÁËÅÌÛ ÏÐÈ ÏÅÐÅÕÎÔÅ ÑÎÕÐÀÍßÒÜ ÄÎÊÓÌÅÍÒ ÍÎÂÛÉ - Finish
        End If

        sqlTrans = sqlTransactionResult.sqlTransaction
        '================ ÊÀÊÈÒÎ ÏÐÎÁËÅÌÛ ÏÐÈ ÏÅÐÅÕÎÔÅ ÑÎÕÐÀÍßÒÜ ÄÎÊÓÌÅÍÒ ÍÎÂÛÉ - Start
        If objBOResult.ErrCode = 0 Then objBOResult = PrepareDocumentPayDateForSave()
        '================ ÊÀÊÈÒÎ ÏÐÎÁËÅÌÛ ÏÐÈ ÏÅÐÅÕÎÔÅ ÑÎÕÐÀÍßÒÜ ÄÎÊÓÌÅÍÒ ÍÎÂÛÉ - Finish

        If objBOResult.ErrCode = 0 Then objBOResult = PrepareDocumentHeaderForSave()
        If objBOResult.ErrCode = 0 AndAlso BoolWithBROper Then
            objBOResult = Me(False).Save(, sqlTrans)
            ' Error code 4 is treated like success: the linked object is re-read, and the read
            ' result replaces it, so Save returning 4 followed by a read returning 0 continues to
            ' the base save.
            If objBOResult.ErrCode = 0 OrElse objBOResult.ErrCode = 4 Then
                objBOResult = Me(False).Read()
            End If
        End If
        If objBOResult.ErrCode = 0 Then objBOResult = MyBase.Save(ds1, sqlTrans)

        ' On any failure the linked object is dropped, so the next save starts without it;
        ' BROperGUID is also cleared when OIDR is shorter than 9 characters.
        If objBOResult.ErrCode <> 0 AndAlso BoolWithBROper Then
            'ÊÀÊÈÒÎ ÏÐÎÁËÅÌÛ ÏÐÈ ÏÅÐÅÕÎÔÅ ÑÎÕÐÀÍßÒÜ ÄÎÊÓÌÅÍÒ ÍÎÂÛÉ - Start
            If OIDR.Length < 9 Then Fields("BROperGUID") = DBNull.Value
            'ÊÀÊÈÒÎ ÏÐÎÁËÅÌÛ ÏÐÈ ÏÅÐÅÕÎÔÅ ÑÎÕÐÀÍßÒÜ ÄÎÊÓÌÅÍÒ ÍÎÂÛÉ - Finish
            Me(False) = Nothing
        End If
        '═══════ ÊÀÊÈÒÎ ÏÐÎÁËÅÌÛ ÏÐÈ ÏÅÐÅÕÎÔÅ ÑÎÕÐÀÍßÒÜ ÄÎÊÓÌÅÍÒ ÍÎÂÛÉ - Close
        '========== Ïðåíîñ /*9. Áàëàíñ èç Êàðìàíó â Ïåðåìåùåíèå (ðàñõîä)*/ - Start
        If objBOResult.ErrCode = 0 AndAlso BoolWithBROper Then
            ' Runs after the base save and uses this document's ID as it stands then; for example,
            ' ID 57 gives FOIDR "O100010057".
            CType(Me(False), BCObjectUIO).Fields("FOIDR") = "O1000100" & Fields("ID").ToString
            objBOResult = Me(False).Save(, sqlTrans)
        End If
        '========== Ïðåíîñ /*9. Áàëàíñ èç Êàðìàíó â Ïåðåìåùåíèå (ðàñõîä)*/ - Finish
        If objBOResult.ErrCode = 0 Then
            If boolOuterTransaction Then
                BCMainUI.CommitTransaction()
                RaiseEvent_AfterSaveObject(Me)
            End If
        ElseIf boolOuterTransaction Then
            ' Only the owning call rolls back; a nested call just returns the error so the outer
            ' caller rolls back.
            BCMainUI.RollbackTransaction()
        End If
        Return objBOResult
    End Function

    Public Overrides Function PreparePrintDocument(Optional ByVal boolShow As Boolean = False) As DataDynamics.ActiveReports.ActiveReport3
        Dim printDocument As New rptInvoiceOffer
        ' With boolShow the report opens in a viewer; otherwise it only runs. The report is
        ' returned in both cases.
        If boolShow Then
            Dim actrep As New rptReport
            printDocument.BCObjectUIO = Me
            actrep.Report = printDocument
            actrep.Show()

        Else
            printDocument.BCObjectUIO = Me
            printDocument.Run()
        End If
        Return printDocument
    End Function

    Public Overrides Function CreateNewDocument(ByRef ExistingDocumentUIO As BCSystem2007.DocumentsUIO, ByRef TargetGroupUIO As BCSystem2007.DocumentGroupsUIO, ByRef TargetLocationUIO As BCSystem2007.BCObjectUIO, ByRef NewDocument As BCSystem2007.DocumentsUIO) As DalriVan.BOResultCommon
        Dim BOR As BOResultCommon
        Dim CurRow() As DataRow
        Dim NewRow As DataRow
        Dim Row As DataRow

        BOR = MyBase.CreateNewDocument(ExistingDocumentUIO, TargetGroupUIO, TargetLocationUIO, NewDocument)

        ' CurrentRows leaves out deleted rows, so removed lines are not copied.
        CurRow = ExistingDocumentUIO.GetDocumentMainTable.Select("", "", DataViewRowState.CurrentRows)
        NewRow = Nothing

        For Each Row In CurRow
            NewRow = NewDocument.AddDocumentItem(False)
            NewRow("GoodID") = Row("GoodID")
            NewRow("GoodName") = Row("GoodName")
            ' AmountFlag is filled from the source's GoodWithRest column.
            NewRow("AmountFlag") = Row("GoodWithRest")
            NewRow("AmountMeasure") = Row("AmountMeasure")
            NewRow("Amount") = Row("Amount")
            NewRow("Price") = Row("Price")
            NewRow("MeasureID") = Row("MeasureID")
            NewRow("MeasureCode") = Row("MeasureCode")
            NewRow("DiscountFactor") = Row("DiscountFactor")
            NewRow("Comment") = Row("Comment")
            NewRow("GoodCODE") = Row("GoodCODE")
            NewRow("GoodWithRest") = Row("GoodWithRest")
            NewRow("GoodWithItems") = Row("GoodWithItems")
            NewRow("PPrice") = Row("PPrice")
            NewRow("FirmName") = Row("FirmName")
            ' SourceID keeps the source row's ID, which links each copy to its original line.
            NewRow("SourceID") = Row("ID")

        Next

        ' NewRow stays Nothing when the source has no current rows, so the recalculation is
        ' skipped; otherwise it runs once on the table that holds the new rows.
        If NewRow IsNot Nothing Then
            NewDocument.CalculateAdditionalValues(NewRow.Table, False)
        End If
        ' The new document is returned both in BOR.BCProperty and through the ByRef NewDocument.
        BOR.BCProperty = NewDocument
        Return BOR
    End Function
End Class
