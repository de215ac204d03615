' Fills and maintains the contract form's document tabs: linked trade documents, contract texts
' and attached files, each in its own ListView with the source DataRow kept in the item's Tag.
' FillDocuments is the shared redraw point for trade documents. The connect, disconnect and
' new-document handlers edit the ContractDocuments table or open a new document, then call it. New
' trade documents go through a BCSelect group picker, CreateNewTradeDocument and
' GetFirmForNewDocument, and are linked back when they are offers or orders. Attached files live
' in ContractImages, are edited through frmExternalFile and are redrawn by FillOtherDocuments.
' Each fill ends with ValidateInput.
Imports BCSystem2007
Imports TradeUI
Imports DalriVan
Imports BCViews

#Region " frmContract "

Partial Public Class frmContract
    Inherits BCViews.BCBaseUC

    ' Kintami deklaracijos

#Region " Declarations "

#End Region

    'susijusiu dokumentu sarasas
    Private Sub FillDocuments()
        ' Columns are created only on the first call, so later refreshes reuse them and only the
        ' items are rebuilt.
        With lvwDocuments
            'sukuriamos kolonos
            If .Columns.Count = 0 Then
                .AddColumn("", "Dok. grupė", HorizontalAlignment.Left, 190, True, "")
                .AddColumn("", "Dok. Nr", HorizontalAlignment.Left, 170, True, "")
                .AddColumn("", "Data", HorizontalAlignment.Left, 70, True, "")
                .AddColumn("", "Įmonė", HorizontalAlignment.Left, 170, True, "")
                .AddColumn("", "Suma", HorizontalAlignment.Right, 90, True, "")
                .AddColumn("", "Skola", HorizontalAlignment.Right, 90, True, "")
            End If
        End With

        'susietu dokumentu paveiksliukai
        lvwDocuments.SmallImageList = BCMainUI.BCInterface.imlcat

        'isvaloma listview
        lvwDocuments.Items.Clear()

        'kintamieji i kuriuos skaiciuojame suma ir PVM
        Dim decSum As Decimal
        ' Net sum and VAT are totalled across the linked documents and shown in the offer sum
        ' boxes after the loop.
        Dim decVATSum As Decimal
        decSum = 0
        decVATSum = 0

        'irasomi dokumentai
        For Each rowDoc As DataRow In If(TradeDocumentsTable(), New DataTable).Rows
            Dim lviItem As System.Windows.Forms.ListViewItem
            ' The list was just cleared, so the header is added once, before the first linked row;
            ' with no linked rows no header appears.
            If lvwDocuments.Items.Count = 0 Then
                'Isvedama dokumentu antraste
                Dim lviHead As System.Windows.Forms.ListViewItem
                lviHead = lvwDocuments.Items.Add("Prijungti dokumentai")
                lviHead.Font = ActualInfoHeaderFont
            End If
            lviItem = lvwDocuments.Items.Add(rowDoc("DocGroupName").ToString)
            With lviItem
                .SubItems.Add(rowDoc("Preview"))
                .SubItems.Add(rowDoc("Date"))
                .SubItems.Add(rowDoc("FirmName"))
                .SubItems.Add(rowDoc("DocumentSum"))
                .SubItems.Add(rowDoc("DocumentDebt"))

                'skaiciuojrama bendra suma
                If boolIsSaleTypeContract AndAlso rowDoc("OType").ToString = "OFFER" Then
                    ' DocumentSum includes VAT, so the net part is the sum minus VAT; for example,
                    ' a sum of 121 with VAT 21 adds 100 to decSum and 21 to decVATSum.
                    decSum += rowDoc("DocumentSum") - ValueToDecimal(rowDoc("DocumentVAT"))
                    decVATSum += ValueToDecimal(rowDoc("DocumentVAT"))
                ElseIf rowDoc("OType").ToString = "ORDER" Then
                    decSum += rowDoc("DocumentSum") - ValueToDecimal(rowDoc("DocumentVAT"))
                    decVATSum += ValueToDecimal(rowDoc("DocumentVAT"))
                End If

                'turinio nustatymas
                .ImageKey = rowDoc("OType")
                ' The DataRow in Tag lets the menu handlers read OIDR later; header items keep a
                ' Nothing Tag, which lvwDocuments_MouseUp uses to tell them apart.
                .Tag = rowDoc
            End With
        Next

        ' "#0.00" always gives two decimals and at least one integer digit, so 0.5 shows as "0.50"
        ' and 100 as "100.00".
        txtOfferSum.Text = String.Format("{0:#0.00}", decSum)
        txtOfferVATSum.Text = String.Format("{0:#0.00}", decVATSum)

        'isvedamas dokumentu, su kuriais yra susietas sis dokumentas, sarasas. Taip pat tokiu dokumentu su neapmoketa suma liekana sarasas
        With lvwDocuments
            'kintamasis nurodantis ar pirma eilute yra pagrindinio dokumento, prie kurio susieti dokumentai
            '             ar jau Dokumentu su nuoroda dokumento antraste
            Dim boolIsBaseHeaderAviable As Boolean
            boolIsBaseHeaderAviable = False
            'susiejamo dokumento duomenimis papilomas dokumentu sarasas
            For Each rowDoc As DataRow In BCObjectUIO.Properties("GetRelatedDocuments", String.Format("'{0}'", BCObjectUIO.OIDR)).Ds.Tables(0).Select("DocumentDebt > 0")
                ' The flag becomes True after the first header is added, so "Dokumentai su
                ' nuoroda" appears once and only when at least one row passes the filter.
                If Not boolIsBaseHeaderAviable Then
                    'Isvedama dokumentu antraste
                    boolIsBaseHeaderAviable = AddDocumentListHeader(lvwDocuments, "Dokumentai su nuoroda")
                End If
                Dim lviItem As System.Windows.Forms.ListViewItem
                lviItem = lvwDocuments.Items.Add(rowDoc("DocGroupName").ToString)
                With lviItem
                    .SubItems.Add(rowDoc("Preview"))
                    .SubItems.Add(rowDoc("Date"))
                    .SubItems.Add(rowDoc("FirmName"))
                    .SubItems.Add(rowDoc("DocumentSum"))
                    .SubItems.Add(rowDoc("DocumentDebt"))
                    'turinio nustatymas
                    .ImageKey = rowDoc("OType")
                    .Tag = rowDoc
                End With
            Next
        End With
        ' Runs after every rebuild so the form's validation sees the current list.
        ValidateInput()
    End Sub


    ' "Prijungti dokumentai" ir "Dokumentai su nuoroda" antraste
    ' LW - listview
    Private Function AddDocumentListHeader(ByVal LW As ListView, ByVal text As String) As Boolean
        Dim lviHead As System.Windows.Forms.ListViewItem
        ' The header item has no sub-items and no Tag, so it cannot be used as a document by the
        ' menu handlers.
        lviHead = LW.Items.Add(text)
        lviHead.Font = ActualInfoHeaderFont
        Return True
    End Function

    Private Sub lvwDocuments_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwDocuments.MouseUp
        'galima pradeti, tik jei yra pazymetas elementas
        mnuTradeDocBasedOnContext.Enabled = _
        (lvwDocuments.SelectedItems.Count > 0 AndAlso _
        Not lvwDocuments.SelectedItems(0).Tag Is Nothing)
        ' Disconnect and move-to-desktop share the same rule: a real document row must be
        ' selected, not a header or empty space.
        mnuTradeDocDisconnect.Enabled = mnuTradeDocBasedOnContext.Enabled
        mnuTradeDocToDeskTop.Enabled = mnuTradeDocBasedOnContext.Enabled
    End Sub


    ' "Dokumentai su nuoroda" sarasas
    ' Kai paspaudziamas mygtukas "Perkelti i darbo stala" arba menu punktas "Perkelti i darbo stala"
    Private Sub mnuTradeDocToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocToDeskTop.Click
        ' OIDR from the selected row's DataRow identifies the object to put on the desktop.
        BCMainUI.PutBCObjectToDesktop(CType(lvwDocuments.SelectedItems(0).Tag, DataRow)("OIDR"), False)
    End Sub

    ' "Dokumentai su nuoroda" sarasas
    ' Kai paspaudziamas meniu punktas "Atjauninti".
    Private Sub mnuTradeDocRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocRefresh.Click
        FillDocuments()
    End Sub

    ' "Dokumentai su nuoroda" sarasas
    ' Kai paspaudziamas meniu punktas "Prijungti dokumenta".
    Private Sub mnuTradeDocConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocConnect.Click
        Me.frmSelect = New BCSelect
        With frmSelect
            ' The picker is loaded with the same tree that PrepareConnectDocument filters by
            ' prefix.
            .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOTemp("O1000200", False)
            AddHandler .BCTreeViewNodeClick, AddressOf Me.PrepareConnectDocument
            .ShowDialog()

            ' The link is added only when the dialog ends with OK; the picker is disposed in both
            ' cases.
            If .boolOK Then
                Me.ConnectSelectedDocument(.SelectedItem)
            End If
            .Dispose()
        End With
    End Sub

    'Pries praenkant paspausti rodykle paruosia medzio lauko objekti
    Private Sub PrepareConnectDocument(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        ' Cancel is set for nodes whose OIDR starts with the same key the picker was opened with;
        ' any other node leaves Cancel false.
        e.Cancel = e.Row("OIDR").ToString.StartsWith("O1000200") '"Tuscias"
    End Sub

    Private Sub ConnectSelectedDocument(ByVal SelectedRow As DataRow)
        ' A new link row ties the contract's GUID to the chosen document's ID. No duplicate check
        ' is made, so connecting the same document twice adds two link rows.
        With BCObjectUIO.Ds.Tables("ContractDocuments").Rows.Add()
            .Item("ContractGUID") = BCObjectUIO.Fields("GUID")
            .Item("DocumentID") = SelectedRow("ID")
        End With
        ' Redrawing makes the new link and the updated totals visible at once.
        FillDocuments()
    End Sub

    ' "Dokumentai su nuoroda" sarasas
    ' Kai paspaudziamas meniu punktas "Naujas uzsakymas" arba "Naujas pasiulymas".
    Private Sub mnuTradeDocNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocNew.Click
        Me.frmSelect = New BCSelect
        With frmSelect
            .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOTemp("O1000200", False)

            ' Here the picker accepts group nodes only, because the new document needs a group.
            AddHandler .BCTreeViewNodeClick, AddressOf Me.CheckSelectedGroupForDocument
            .ShowDialog()

            If .boolOK Then
                Me.CreateNewTradeDocument(.SelectedItem)
            End If
            .Dispose()
        End With
    End Sub

    Private Sub CheckSelectedGroupForDocument(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        ' Node types are compared in upper case and must end in "GROUP"; any other node is
        ' cancelled.
        e.Cancel = Not e.Row("OType").ToString.ToUpper.EndsWith("GROUP")
    End Sub

    ''' <summary>
    ''' With no ExistingDocumentUIO a new document is built from the chosen group; otherwise the
    ''' given document is reused and only its group is changed.
    ''' </summary>
    Private Function CreateNewTradeDocument(ByVal rowSelectedGroup As DataRow, Optional ByVal ExistingDocumentUIO As BCObjectUIO = Nothing) As BOResult
        Dim result As New BOResult
        result.ErrCode = 0
        Dim CreateNewDocumentUIO As DocumentsUIO
        If ExistingDocumentUIO Is Nothing Then
            ' The group's DocumentTypeID is appended to a fixed prefix to find the document type,
            ' whose Code picks what kind of document GetObjectUIO creates; a type ID of 5 gives
            ' the key "O00016025".
            Dim DocumentTypeID As Integer = CType(BCObjectUIO.BCMainUI.GetObjectUIOTemp(rowSelectedGroup("OIDR"), False).Fields("DocumentTypeID"), Integer)
            Dim rowDocType As BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOTemp(String.Format("{0}{1}", "O0001602", DocumentTypeID), False)
            CreateNewDocumentUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O1000100", CStr(rowDocType.Fields("Code")), False)

            With CreateNewDocumentUIO
                ' The group ID is the OIDR text after its first eight characters, parsed as an
                ' integer.
                .Fields("DocumentGroupID") = CInt(rowSelectedGroup("OIDR").ToString.Substring(8))
                result = .TradeDocumentInicialization(Date.Today.ToShortDateString)
                ' On an initialization error the function returns before the document is shown,
                ' linked or the list redrawn.
                If result.ErrCode <> 0 Then
                    Return result
                End If

                If .OType = "OFFER" OrElse .OType = "ORDER" Then
                    ' Offers and orders get a note carrying this contract's number so they can be
                    ' traced back.
                    .Fields("Info") = "Sutartis N " & txtNumber.TextBox.Text.ToString
                End If
            End With
        Else
            CreateNewDocumentUIO = CType(ExistingDocumentUIO, DocumentsUIO)

            With CreateNewDocumentUIO
                .Fields("DocumentGroupID") = CInt(rowSelectedGroup("OIDR").ToString.Substring(8))
            End With
        End If

        With CreateNewDocumentUIO
            ' The addressee is set on both paths, so a reused document also gets this contract's
            ' party.
            .Fields("AddresseeOIDR") = GetFirmForNewDocument()
            BCObjectUIO.BCMainUI.ShowBCObjectModal(CreateNewDocumentUIO, Nothing)
            ' Only offers and orders are linked; the document's Fields row stands in as the
            ' selected row, so its ID becomes the link's DocumentID.
            If .OType = "OFFER" OrElse .OType = "ORDER" Then
                'cia pajungia dokumenta
                ConnectSelectedDocument(CreateNewDocumentUIO.Fields)
            End If
            ' The list is redrawn after the modal form closes, whether or not the document was
            ' linked.
            FillDocuments()

            Return result
        End With
    End Function

    ''' <summary>
    ''' Picks the contract side whose firm becomes the new document's addressee and returns its
    ''' FOIDR, or an empty string when no side fits.
    ''' </summary>
    Private Function GetFirmForNewDocument() As String
        'Nuo- 2009-01-06
        'Kai yra rastas musu firmos atstovas, naujiem dokumentams imamas pardavejas
        Dim strMyFirmOIDR As String = BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo("OIDR")
        ' Single quotes in the OIDR are doubled so the value cannot break the Select filter
        ' string.
        Dim rowCSides() As DataRow = BCObjectUIO.Ds.Tables("ContractSides").Select(String.Format("Sign=1 and FOIDR ='{0}'", Replace(strMyFirmOIDR, "'", "''")))
        ' If our own firm is not a Sign=1 side, the first Sign=1 side wins; if it is, the code
        ' falls through to the Sign=-1 side instead.
        If rowCSides.Length = 0 Then
            rowCSides = BCObjectUIO.Ds.Tables("ContractSides").Select("Sign=1")
            If rowCSides.Length > 0 Then Return rowCSides(0)("FOIDR")
        End If

        ' This is reached when our firm is the Sign=1 side or no Sign=1 side exists; the first
        ' Sign=-1 side is then returned.
        rowCSides = BCObjectUIO.Ds.Tables("ContractSides").Select("Sign=-1")
        If rowCSides.Length > 0 Then Return rowCSides(0)("FOIDR")
        Return String.Empty
    End Function

    ' "Dokumentai su nuoroda" sarasas
    ' Kai paspaudziamas meniu punktas "Naujas uzsakymas" arba "Naujas pasiulymas" kaip nurodyta kataloge "pagal esama".
    Private Sub mnuTradeDocBasedOnContext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocBasedOnContext.Click
        Me.frmSelect = New BCSelect
        With frmSelect
            .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOTemp("O1000200", False)
            AddHandler .BCTreeViewNodeClick, AddressOf Me.CheckSelectedGroupForDocument
            .ShowDialog()

            ' The selected list row's document is loaded so CreateNewTradeDocument can reuse it as
            ' the base.
            Dim BaseDocUIO As BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOTemp(CType(lvwDocuments.SelectedItems(0).Tag, DataRow)("OIDR"), False)

            If .boolOK Then
                Me.CreateNewTradeDocument(.SelectedItem, BaseDocUIO)
            End If
            .Dispose()
        End With

    End Sub

    Private Sub mnuTradeDocDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocDisconnect.Click
        Dim rowDoc() As DataRow
        ' The DocumentID is cut from the OIDR tail. Every matching link row is deleted. Rows from
        ' the related-documents section have no link row here, so they stay in
        ' the list.
        rowDoc = BCObjectUIO.Ds.Tables("ContractDocuments").Select("DocumentID=" & CType(lvwDocuments.SelectedItems(0).Tag, DataRow)("OIDR").ToString.Substring(8))
        ' Delete only marks the link rows, and Select skips rows already marked deleted, so a
        ' second disconnect of the same item finds nothing and the list is not redrawn.
        If rowDoc.Length > 0 Then
            For Each rowLink As DataRow In rowDoc
                rowLink.Delete()
            Next
            FillDocuments()
        End If
    End Sub

    Private Sub FillContractContents()
        'sutarties tekstu sarasas
        With lvwContent
            'sukuriamos kolonos
            If .Columns.Count = 0 Then
                .AddColumn("", "Pavadinimas", HorizontalAlignment.Left, 150, True, "")
                .AddColumn("", "Sukurimo data", HorizontalAlignment.Left, 100, True, "")
                .AddColumn("", "Sukūrė", HorizontalAlignment.Left, 90, True, "")
                .AddColumn("", "Redagavimo data", HorizontalAlignment.Left, 100, True, "")
                .AddColumn("", "Redagavo", HorizontalAlignment.Left, 90, True, "")
            End If
        End With

        ' Susietu dok paveiksliukai
        lvwContent.SmallImageList = BCMainUI.BCInterface.imlcat

        ' Isvalomas listview
        lvwContent.Items.Clear()

        ' irasomi dokumentai
        For Each rowD As DataRow In BCObjectUIO.Ds.Tables("TextDocuments").Rows
            Dim lviItem As System.Windows.Forms.ListViewItem
            lviItem = lvwContent.Items.Add(rowD("Name").ToString)
            With lviItem
                .ImageKey = rowD("Type")
                .Tag = rowD
                With .SubItems
                    .Add(rowD("CreateDate").ToString)
                    .Add(rowD("Creator").ToString)
                    .Add(rowD("UpdateDate").ToString)
                    .Add(rowD("Editor").ToString)
                End With
            End With
        Next
        ValidateInput()
    End Sub

    Private Sub FillOtherDocuments()
        ' Kitu dokumentu sarasas
        With lvwOtherDocuments
            ' sukuriamos kolonos
            If .Columns.Count = 0 Then
                ' The single wide column shows only the file's description.
                .AddColumn("", "", HorizontalAlignment.Left, 550, True, "")
            End If
        End With

        ' Susietu dok paveiksliukai
        lvwOtherDocuments.SmallImageList = BCMainUI.BCInterface.imlcat

        ' Isvalomas listview
        lvwOtherDocuments.Items.Clear()

        ' irasomi dokumentai
        For Each rowD As DataRow In BCObjectUIO.Ds.Tables("ContractImages").Rows
            ' Deleted rows are skipped because reading a field of a row marked deleted throws an
            ' exception.
            If rowD.RowState = DataRowState.Deleted Then Continue For
            Dim lviItem As System.Windows.Forms.ListViewItem
            lviItem = lvwOtherDocuments.Items.Add(rowD("Description").ToString)
            With lviItem
                ' The icon is chosen from the stored file name, not the description.
                .ImageKey = getIcon(rowD("Name").ToString)
                .Tag = rowD
            End With
        Next
        ValidateInput()
    End Sub

    Private Function getIcon(ByVal FileName As String) As String
        ' A name with no dot has no extension and gets the generic icon.
        If FileName.LastIndexOf(".") < 0 Then Return "OTHER"
        ' The text from the last dot on is upper-cased, so "report.final.Pdf" gives ".PDF" and
        ' maps to "PDF".
        Select Case FileName.Substring(FileName.LastIndexOf(".")).ToUpper
            Case ".DOC", ".DOCX"
                Return "DOCWORD"
            Case ".JPG", ".BMP", ".GIF", ".TIFF", ".PNG"
                Return "JPG"
            Case ".PDF"
                Return "PDF"
            Case ".XLS", ".XLSX"
                Return "DOCEXCEL"
            Case ".RAR", ".ZIP"
                Return "RAR"
            Case Else
                Return "OTHER"
        End Select
    End Function

    Private Sub lvwOtherDocuments_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwOtherDocuments.DoubleClick
        If lvwOtherDocuments.SelectedItems.Count > 0 Then
            Dim bytes() As Byte
            ' The file's bytes and name come from the selected row and are handed to ShowFileImage
            ' together.
            bytes = CType(lvwOtherDocuments.SelectedItems(0).Tag, DataRow)("Content")
            Dim strName As String = CType(lvwOtherDocuments.SelectedItems(0).Tag, DataRow)("Name")
            ShowFileImage(bytes, strName, False)
        End If
    End Sub

    Private Sub lvwOtherDocuments_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwOtherDocuments.MouseUp
        ' Disabled if nothing is selected
        mnuOtherDocEdit.Enabled = (lvwOtherDocuments.SelectedItems.Count > 0)
        ' Delete follows the same enable rule as edit.
        mnuOtherDocDelete.Enabled = mnuOtherDocEdit.Enabled
    End Sub

    ''' <summary>
    ''' A Nothing Row opens the editor for a new file; a given row opens that file. The list is
    ''' redrawn only when the editor returns OK.
    ''' </summary>
    Private Sub EditOtherDocuments(Optional ByVal Row As DataRow = Nothing)
        Dim frmEdit As New frmExternalFile
        With frmEdit
            .Row = Row
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()

            If .boolOK Then
                FillOtherDocuments()
            End If
            .Dispose()
        End With
    End Sub

    Private Sub mnuOtherDocNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOtherDocNew.Click
        EditOtherDocuments()
    End Sub

    Private Sub mnuOtherDocEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOtherDocEdit.Click
        EditOtherDocuments(lvwOtherDocuments.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuOtherDocDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOtherDocDelete.Click
        Dim Row As DataRow = lvwOtherDocuments.SelectedItems(0).Tag
        ' The row is only marked deleted, or dropped if it was newly added; FillOtherDocuments
        ' then skips it when redrawing.
        Row.Delete()
        FillOtherDocuments()
    End Sub

End Class

#End Region
