' Builds and maintains the contract view's document, status and content lists from the contract's
' DataSet tables and the trade-document tables returned by TradeDocumentsTable and
' RelatedTradeDocumentsTable. Each of those getters receives a refresh flag. Most list items keep
' their source DataRow in Tag, and the context-menu handlers read that row to open, edit or delete
' the object. RefreshStatuses sets IsCanAddNewStatus, and mnuStatus_Opening reads it later. Status
' changes go through ContractStatusView, and new text documents are created on the desktop. A
' one-time AfterSaveObject callback refreshes the content list once such a document is saved.
Imports BCSystem2007
Imports BCBaseViews
Imports DalriVan
Imports BCViews

Partial Public Class ContractView
    Inherits BCViews.BCBaseUC

#Region "Done - Dokumentu aktuali info"
    ''' <summary>
    ''' Appends to lvwActualInfo without clearing it: a grey header, buy and sell totals, then one
    ''' row per unpaid linked or related document. IsRefresh is passed to both table getters.
    ''' </summary>
    Private Sub FillDocumentActualInfo(Optional ByVal IsRefresh As Boolean = False)
        Dim LW As ListViewItem
        LW = lvwActualInfo.Items.Add("Dokumentai")
        LW.BackColor = Color.LightGray
        LW.Font = ActualInfoHeaderFont

        Dim lwBuy As ListViewItem
        Dim lwSell As ListViewItem

        'surenkami visi sisteminiai pardavimo/pirkimo dokumentai
        Dim dtDocuments As DataTable = RelatedTradeDocumentsTable(IsRefresh)
        ' The copy lets rows be removed below without touching the table the getter returned. The
        ' null-conditional turns a missing table into Nothing.
        Dim dtAllLinkedTradeDocuments As DataTable = TradeDocumentsTable(IsRefresh)?.Copy

        Dim decTradeBuySum As Decimal = 0
        Dim decTradeSellSum As Decimal = 0

        If dtAllLinkedTradeDocuments IsNot Nothing Then
            If dtDocuments IsNot Nothing Then
                'iš jungtinio pirkimo/pardavimo dokumentų sumos išbraukiami pačios sutarties (jei yra) likučiai,
                'kadangi jų suma nereikalinga - principe jie ir taip turėtų būti lygūs sutarties sumai.
                For Each drRelatedDocument As DataRow In dtDocuments.Select()
                    ' Rows are matched on the string form of OIDR against RelatedOIDR. Only the
                    ' first match is removed for each related row.
                    Dim drToRemove = (From dr As DataRow In dtAllLinkedTradeDocuments.Select() Where dr("OIDR").ToString() = drRelatedDocument("RelatedOIDR").ToString()).FirstOrDefault()
                    If (drToRemove IsNot Nothing) Then
                        dtAllLinkedTradeDocuments.Rows.Remove(drToRemove)
                    End If
                Next
            End If
            ' Only CINV rows count toward the buy total and only DINV rows toward the sell total;
            ' other OTypes are ignored. For example, CINV rows of 100 and 50.5 give 150.5, shown
            ' as "150.50".
            decTradeBuySum = (From dr As DataRow In dtAllLinkedTradeDocuments.Select() Where dr("OType") = "CINV" Select dr).Sum(Function(dr As DataRow) CDec(dr("DocumentSum")))
            decTradeSellSum = (From dr As DataRow In dtAllLinkedTradeDocuments.Select() Where dr("OType") = "DINV" Select dr).Sum(Function(dr As DataRow) CDec(dr("DocumentSum")))

            ' The "#0.00" format always shows at least one integer digit and two decimals, so a
            ' zero total reads "0.00".
            lwBuy = lvwActualInfo.Items.Add($"Pirkimo dokumentų suma: {decTradeBuySum:#0.00}")
            lwSell = lvwActualInfo.Items.Add($"Pardavimo dokumentų suma: {decTradeSellSum:#0.00}")
        End If

        ' Without linked documents the list ends after the header, and related documents are not
        ' shown either.
        If dtAllLinkedTradeDocuments Is Nothing Then Return

        Dim drTradeDoc As DataRow
        Dim lw1 As ListViewItem

        'rodom tik neapmokėtus, t.y skola > 0
        For Each drTradeDoc In dtAllLinkedTradeDocuments.Select("DocumentDebt>0")
            ' The Tag holds the DataRow so that the mnuDocumentInfo handlers can open the document
            ' and check its rights. Sum and debt are rounded to two places before formatting.
            lw1 = lvwActualInfo.Items.Add($"{drTradeDoc("Preview").ToString()} {drTradeDoc("DocGroupName").ToString()}")
            With lw1
                .SubItems.Add($"Suma: {BCFunctions.Round(drTradeDoc("DocumentSum"), 2):#0.00}; Skola: {BCFunctions.Round(drTradeDoc("DocumentDebt"), 2):#0.00}")
                ' The icon is picked by the document's OType key.
                .ImageKey = drTradeDoc!OType
                .Tag = drTradeDoc
            End With
        Next

        ' Related documents are added only when the linked table also exists, because the total
        ' rows created above are reused here.
        If dtDocuments Is Nothing Then Return

        ' Related sums are added on top of the linked sums that remain after the removal, and the
        ' existing total rows are relabelled. For example, 200 of remaining CINV plus a related
        ' CINV of 300 shows "500.00".
        decTradeBuySum += (From dr As DataRow In dtDocuments.Select() Where dr("OType") = "CINV" Select dr).Sum(Function(dr As DataRow) CDec(dr("DocumentSum")))
        decTradeSellSum += (From dr As DataRow In dtDocuments.Select() Where dr("OType") = "DINV" Select dr).Sum(Function(dr As DataRow) CDec(dr("DocumentSum")))
        lwBuy.Text = $"Pirkimo dokumentų suma: {decTradeBuySum:#0.00}"
        lwSell.Text = $"Pardavimo dokumentų suma: {decTradeSellSum:#0.00}"

        For Each drTradeDoc In dtDocuments.Select("DocumentDebt>0")
            ' Related rows show only Preview, without the group name used for linked rows.
            lw1 = lvwActualInfo.Items.Add(drTradeDoc("Preview").ToString())
            With lw1
                .SubItems.Add($"Suma: {BCFunctions.Round(drTradeDoc("DocumentSum"), 2):#0.00}; Skola: {BCFunctions.Round(drTradeDoc("DocumentDebt"), 2):#0.00}")
                .ImageKey = drTradeDoc!OType
                .Tag = drTradeDoc
            End With
        Next
    End Sub
#End Region

#Region "Done - Dokumentu informacija"
    Private Sub mnuDocumentInfoShow_Click(sender As Object, e As EventArgs) Handles mnuDocumentInfoShow.Click
        ' Relies on the Opening handler, which enables this item only when the selected row
        ' carries a DataRow the user may view. The object is opened by its OIDR.
        BCMainUI.PutBCObjectToDesktop(CType(lvwActualInfo.SelectedItems(0).Tag, DataRow).Item("OIDR"), False)
    End Sub

    Private Sub mnuDocumentInfo_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuDocumentInfo.Opening
        If lvwActualInfo.SelectedItems.Count = 0 Then
            mnuDocumentInfoShow.Enabled = False
            Return
        End If
        ' TryCast is used because header and total rows have no DataRow in Tag, and for them the
        ' item stays disabled.
        Dim drActualInfoRow As DataRow = TryCast(lvwActualInfo.SelectedItems(0).Tag, DataRow)
        mnuDocumentInfoShow.Enabled = (Not drActualInfoRow Is Nothing AndAlso IsCanShowDocument(drActualInfoRow))
    End Sub

    Private Function IsCanShowDocument(ByVal Row As DataRow) As Boolean
        ' Rows from tables without a GroupID column are shown without any rights check.
        If Not Row.Table.Columns.Contains("GroupID") Then Return True

        ' The OIDR prefix chooses which security key is checked, and GroupID is appended to it.
        ' For example, GroupID 7 on any other prefix checks "CBROperRights7".
        If Row.Item("OIDR").ToString().StartsWith("O1000100") Then
            Return BCObjectUIO.BCSecurity.IsSelect("CDocumentGroupLock" & Row.Item("GroupID").ToString())
        Else
            Return BCObjectUIO.BCSecurity.IsSelect("CBROperRights" & Row.Item("GroupID").ToString())
        End If
    End Function
#End Region

#Region "Done - Sutarties būsenos"
    ''' <summary>
    ''' Columns are created only on the first call, so later calls after a dialog or a delete only
    ''' refill rows. Statuses are refreshed first, then the end-date picker is set, and
    ''' ValidateInput runs last.
    ''' </summary>
    Private Sub FillContractStatuses()
        With lvwStatus
            If .Columns.Count = 0 Then
                .AddColumn("Date", "Data", HorizontalAlignment.Left, 90, False, "d")
                .AddColumn("StatusName", "Būsena", HorizontalAlignment.Left, 200, True, AddressOf ColumnCoverter_StatusName)
                ' The DateTo column has an empty header; its text comes from
                ' ColumnCoverter_DateTo, which varies by status.
                .AddColumn("DateTo", String.Empty, HorizontalAlignment.Left, 200, True, AddressOf ColumnCoverter_DateTo)
                .AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 500)
            End If
        End With

        RefreshStatuses()
        SetUpContractDateTo()
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Adds an in-memory status row dated today with StatusID 0, tied to the contract through its
    ''' GUID field.
    ''' </summary>
    Private Sub AndFirstStatus()
        With BCObjectUIO.Ds.Tables("ContractStatuses").Rows.Add()
            .Item("Date") = Today
            .Item("StatusID") = 0
            .Item("ContractGUID") = BCObjectUIO.Fields.Item("GUID")
        End With
    End Sub

    Private Sub RefreshStatuses()
        ' DataTable.Select skips deleted rows. Sorting by Date then ID makes the last list item
        ' the newest status, which the delete rule in mnuStatus_Opening depends on.
        lvwStatus.FillRows(BCObjectUIO.Ds.Tables("ContractStatuses").Select(String.Empty, "Date asc,ID asc"))
        ' Adding stays allowed only while no row has StatusID 2. Deleting that row and refilling
        ' re-enables adding.
        IsCanAddNewStatus = BCObjectUIO.Ds.Tables("ContractStatuses").Select().Count(Function(dr As DataRow) CInt(dr("StatusID")) = 2) = 0
    End Sub

    Public Function ColumnCoverter_DateTo(Item As Object, Row As DataRow) As String

        ' A null DateTo gives an empty cell whatever the status.
        If Row.IsNull("DateTo") Then Return String.Empty

        ' Statuses 0 and 1 share the same wording. An unknown StatusID falls through to the raw
        ' value's ToString.
        Select Case CInt(Row.Item("StatusID"))
            Case 0 : Return $"Galioja iki {Item:d}" 'Old 5.1.0
            Case 1 : Return $"Galioja iki {Item:d}" 'Old 5.2.0
            Case 2 : Return $"Nutraukta nuo {Item:d}"
            Case 3 : Return $"Pratęsta iki {Item:d}" 'Old 5.3.0
            Case Else
        End Select

        Return Item.ToString()
    End Function

    Public Function ColumnCoverter_StatusName(Item As Object, Row As DataRow) As String

        ' The status types are fetched for every cell drawn. A missing table or an unknown id
        ' yields an empty name rather than an error.
        Dim dtStatuses As DataTable = ContractUIO.GetContractStatusTypes()

        If dtStatuses Is Nothing Then Return String.Empty

        Dim dr As DataRow = dtStatuses.Select($"id={Row.Item("StatusID")}").FirstOrDefault()

        If dr Is Nothing Then Return String.Empty

        Return dr!Name.ToString()
    End Function

    Private Sub mnuStatus_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuStatus.Opening
        mnuStatusAdd.Enabled = IsCanAddNewStatus
        mnuStatusEdit.Enabled = lvwStatus.SelectedItems.Count > 0
        ' Only the last row, the newest by date then ID, can be deleted. With three rows,
        ' selecting index 2 enables Delete and selecting index 1 does not.
        mnuStatusDelete.Enabled = mnuStatusEdit.Enabled AndAlso lvwStatus.SelectedItems(0).Index = lvwStatus.Items.Count - 1
    End Sub

    Private Sub mnuStatusAdd_Click(sender As Object, e As EventArgs) Handles mnuStatusAdd.Click
        EditStatus()
    End Sub

    ''' <summary>
    ''' Passing Nothing opens the dialog for a new status, and passing a row edits it. The lists are
    ''' refilled only on OK, and the dialog is disposed either way.
    ''' </summary>
    Private Sub EditStatus(Optional row As DataRow = Nothing)

        Dim dlg As New ContractStatusView With {
            .BCObjectUIO = CType(BCObjectUIO, ContractUIO),
            .Row = row
        }

        If dlg.ShowDialog = DialogResult.OK Then
            FillContractStatuses()
        End If
        dlg.Dispose()
    End Sub

    Private Sub SetUpContractDateTo()
        ' Takes the newest status by date. With no statuses, the picker is left unchanged.
        Dim row As DataRow = BCObjectUIO.Ds.Tables("ContractStatuses").Select("", "Date asc").LastOrDefault()

        If row Is Nothing Then Return

        ' A null DateTo unchecks the picker; otherwise the picker takes that status's end date.
        If row.IsNull("DateTo") Then
            dtpDateTo.Checked = False
        Else
            dtpDateTo.Value = row("DateTo")
        End If
    End Sub

    Private Sub mnuStatusEdit_Click(sender As Object, e As EventArgs) Handles mnuStatusEdit.Click
        If lvwStatus.SelectedItems.Count = 0 Then Return
        ' The selected item's Tag is passed as the status row to edit.
        EditStatus(lvwStatus.SelectedItems(0).Tag)
    End Sub

    Private Sub lvwStatus_ItemDoubleClick(sender As Object, e As BCBaseViews.BCListViewEventArgs) Handles lvwStatus.ItemDoubleClick
        If lvwStatus.SelectedItems.Count = 0 Then Return

        EditStatus(lvwStatus.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuStatusDelete_Click(sender As Object, e As EventArgs) Handles mnuStatusDelete.Click
        ' Delete marks the row as deleted in the dataset. The refill below then drops it from the
        ' list and recomputes IsCanAddNewStatus.
        Dim row As DataRow = lvwStatus.SelectedItems(0).Tag

        row.Delete()

        FillContractStatuses()

    End Sub
#End Region

#Region "Done - Sutarties turinys"
    ' 5.2.0
    ' Sutarties profilyje atsirado nauja tekstinių dokumentų vedimo dalis
    Private Sub FillContractContents(Optional ByVal boolRefresh As Boolean = False)
        With lvwContent
            If .Columns.Count = 0 Then
                .AddColumn("Name", "Pavadinimas", HorizontalAlignment.Left, 250)
                .AddColumn("CreateDate", "Sukūrimo data", HorizontalAlignment.Left, 120, True, "yyyy.MM.dd HH:mm")
                .AddColumn("Creator", "Sukūrė", HorizontalAlignment.Left, 150)
                .AddColumn("UpdateDate", "Redagavimo data", HorizontalAlignment.Left, 120, True, "yyyy.MM.dd HH:mm")
                .AddColumn("Editor", "Redagavo", HorizontalAlignment.Left, 120)
            End If
        End With


        ' Reloads TextDocuments only when asked; otherwise the rows already in the dataset are
        ' shown.
        If boolRefresh Then BCObjectUIO.RefreshTable("TextDocuments")

        lvwContent.FillRows(BCObjectUIO.Ds.Tables("TextDocuments"))
    End Sub

    Private Sub lvwContent_ItemAdding(sender As Object, e As BCBaseViews.BCListViewEventArgs) Handles lvwContent.ItemAdding
        ' Each content row's icon is keyed by its Type column as the row is added.
        e.Item.ImageKey = e.Row.Item("Type")
    End Sub

    Private Sub mnuContent_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuContent.Opening
        ' For an unsaved contract the menu does not open at all.
        If boolNew Then
            e.Cancel = True
            Return
        End If

        ' Every content action requires update rights on CContracts, and edit and delete also need
        ' a selection.
        mnuContractNew.Enabled = Not boolNew AndAlso BCObjectUIO.BCSecurity.IsUpdate("CContracts", "")
        mnuContentDocumentNew.Enabled = mnuContractNew.Enabled

        mnuContentEdit.Enabled = lvwContent.SelectedItems.Count > 0 AndAlso mnuContractNew.Enabled
        mnuContentDelete.Enabled = lvwContent.SelectedItems.Count > 0 AndAlso mnuContractNew.Enabled
    End Sub

    Private Sub mnuContractNew_Click(sender As Object, e As EventArgs) Handles mnuContractNew.Click
        ' Builds a '#'-separated descriptor: a type code, DOCWORD, the contract OIDR, an empty
        ' field, the contract type's TemplateID and a title. Contract number 15 gives the title
        ' "Sutartis N 15". AddedNewContextDocument is hooked to AfterSaveObject.
        BCMainUI.PutBCObjectToDesktop(String.Format("{0}#{1}#{2}##{3}#{4}", "O0005000", "DOCWORD", BCObjectUIO.OIDR, txtSContractType.BCObjectUIO.Row.Item("TemplateID").ToString(), "Sutartis N " & txtNumber.TextBox.Text), AddressOf AddedNewContextDocument, "AfterSaveObject")
    End Sub

    Private Sub mnuContentDocumentNew_Click(sender As Object, e As EventArgs) Handles mnuContentDocumentNew.Click
        ' Same descriptor but with the template field left empty, hence the three separators
        ' before the title.
        BCMainUI.PutBCObjectToDesktop(String.Format("{0}#{1}#{2}###{3}", "O0005000", "DOCWORD", BCObjectUIO.OIDR, "Sutartis N " & txtNumber.TextBox.Text), AddressOf AddedNewContextDocument, "AfterSaveObject")

    End Sub

    Private Sub mnuContentEdit_Click(sender As Object, e As EventArgs) Handles mnuContentEdit.Click
        BCMainUI.PutBCObjectToDesktop(CType(lvwContent.SelectedItems(0).Tag, DataRow).Item("OIDR"), False)
    End Sub

    Private Sub mnuContentDelete_Click(sender As Object, e As EventArgs) Handles mnuContentDelete.Click

        ' Asks the object for its own deletion. ErrCode 0 reloads the content list from storage,
        ' ErrCode 4 is passed over silently, and any other code shows its description. When no UIO
        ' is found, nothing happens.
        Dim objUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIO(CType(lvwContent.SelectedItems(0).Tag, DataRow).Item("OIDR"))
        If objUIO IsNot Nothing Then
            Dim Result As BOResult = objUIO.DeleteBCObject(True)
            Select Case Result.ErrCode
                Case 0
                    FillContractContents(True)
                Case 4
                Case Else
                    BCMainUI.MessageError(Result.ErrDescription)
            End Select
        End If

    End Sub

    Private Sub AddedNewContextDocument(ByVal BCObjectUIO As IBCObjectEvents, ByVal e As BCObjectEventArgs)
        ' Reloads so the saved document appears, then detaches the handler so it runs only once.
        ' When no sender object is given, the handler is removed through BCMainUI by the event's
        ' GUID.
        FillContractContents(True)
        If BCObjectUIO IsNot Nothing Then
            '4424
            RemoveHandler CType(BCObjectUIO, BCSystem2007.BCObjectUIO).AfterSaveObject, AddressOf AddedNewContextDocument
        Else
            BCMainUI.BCHandlerRemove(e.EventGUID)
        End If
    End Sub

    Private Sub lvwContent_DoubleClick(sender As Object, e As EventArgs) Handles lvwContent.DoubleClick
        If lvwContent.SelectedItems.Count = 0 Then Return
        ' Unlike the menu, a double-click also opens the item for an unsaved contract. A saved
        ' contract still needs update rights.
        If Not boolNew AndAlso Not BCObjectUIO.BCSecurity.IsUpdate("CContracts", "") Then Return

        BCMainUI.PutBCObjectToDesktop(CType(lvwContent.SelectedItems(0).Tag, DataRow).Item("OIDR"), False)
    End Sub
#End Region

    ''' <summary>
    ''' Clears and rebuilds lvwDocuments in two sections, linked documents then related ones, and
    ''' sets the offer sum boxes from the linked rows.
    ''' </summary>
    Private Sub FillDocuments(ByVal IsRefresh As Boolean)
        With lvwDocuments
            If .Columns.Count = 0 Then
                .AddColumn("", "Dok. grupė", HorizontalAlignment.Left, 190)
                .AddColumn("", "Dok. Nr", HorizontalAlignment.Left, 170)
                .AddColumn("", "Data", HorizontalAlignment.Left, 70)
                .AddColumn("", "Įmonė", HorizontalAlignment.Left, 170)
                .AddColumn("", "Suma", HorizontalAlignment.Right, 90)
                .AddColumn("", "Skola", HorizontalAlignment.Right, 90)
            End If
        End With

        lvwDocuments.Items.Clear()

        ' 5.2.0
        Dim decTradeOfferSum As Decimal = 0
        Dim decTradeOfferVATSum As Decimal = 0

        Dim LW As ListViewItem
        Dim dr As DataRow

        ' A missing table is treated as empty. Then no header is added and both sums show "0.00".
        For Each dr In If(TradeDocumentsTable(IsRefresh), New DataTable).Select()    'Her 5.3.0
            ' The section header is added only before the first linked row.
            If lvwDocuments.Items.Count = 0 Then
                LW = lvwDocuments.Items.Add("Prijungti dokumentai")
                LW.Font = ActualInfoHeaderFont
            End If

            LW = lvwDocuments.Items.Add(dr.Item("DocGroupName").ToString)
            With LW
                .SubItems.Add(dr!Preview)
                .SubItems.Add(CDate(dr("Date")).ToShortDateString)
                .SubItems.Add(dr!FirmName)
                .SubItems.Add(dr!DocumentSum)
                .SubItems.Add(dr!DocumentDebt)
                ' For a sale-type contract an OFFER, and an ORDER always, adds its net amount.
                ' For example, DocumentSum 121 with VAT 21 adds 100, and VAT 21. An OFFER on any
                ' other contract type is not counted.
                If boolIsSaleTypeContract AndAlso (dr!OType.ToString = "OFFER") Then
                    decTradeOfferSum += dr!DocumentSum - Catalogue.ValueToDecimal(dr!DocumentVAT)
                    decTradeOfferVATSum += Catalogue.ValueToDecimal(dr!DocumentVAT)
                ElseIf dr!OType.ToString = "ORDER" Then
                    decTradeOfferSum += dr!DocumentSum - Catalogue.ValueToDecimal(dr!DocumentVAT)
                    decTradeOfferVATSum += Catalogue.ValueToDecimal(dr!DocumentVAT)
                End If

                .ImageKey = dr!OType
                .Tag = dr
            End With
        Next
        'Her 5.3.0
        txtOfferSum.Text = String.Format("{0:#0.00}", decTradeOfferSum)
        txtOfferVATSum.Text = String.Format("{0:#0.00}", decTradeOfferVATSum)

        ' end Here 5.2.0

        AddDocumentListHeader(lvwDocuments, "Dokumentai su nuoroda")

        'Check relatyvius trade dokus
        If RelatedTradeDocumentsTable(IsRefresh) Is Nothing Then Return

        ' Related rows are listed whatever their debt, unlike the actual-info list, and they do
        ' not feed the offer sums.
        For Each dr In RelatedTradeDocumentsTable(False).Select()
            LW = lvwDocuments.Items.Add(dr("DocGroupName").ToString)
            With LW
                .SubItems.Add(dr!Preview)
                .SubItems.Add(CDate(dr("Date")).ToShortDateString)
                .SubItems.Add(dr!FirmName)
                .SubItems.Add(dr!DocumentSum)
                .SubItems.Add(dr!DocumentDebt)
                .ImageKey = dr!OType
                .Tag = dr
            End With
        Next

    End Sub


#Region "Overrides/Overload"
    ''' <summary>
    ''' Adds a bold-style header row using the shared header font and always returns True.
    ''' </summary>
    Private Function AddDocumentListHeader(LW As ListView, text As String) As Boolean
        Dim dr As ListViewItem = LW.Items.Add(text)
        dr.Font = ActualInfoHeaderFont
        Return True
    End Function
#End Region

End Class
