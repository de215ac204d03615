' Builds fine (penalty) sale documents from the overdue-debt rows of a caller-supplied ListView,
' one document per source invoice or one per payer. The caller assigns LVW, BCObjectUIO,
' FineDateTo and FinesPercentage before showing the dialog. Load restores the user's last document
' group, fine good and grouping choice. Generate saves those settings, filters out rows that
' already have a fine document, and passes the rest to CreateInvoice. CreateInvoice saves each
' document and writes its OIDR back into the rows' DataRow tags, so a later run skips them.
Imports DalriVan
Imports TradeUI

Public Class frmGenerateFineDocuments
    Inherits BCBaseViews.BCDialog

    ''' <summary>
    ''' Each item's Tag must be a DataRow with InvoiceOIDR, PayerOIDR, FineDocumentOIDR, SortOrder
    ''' and the debt columns. Load reads it, so it must be assigned first.
    ''' </summary>
    Public LVW As ListView

    Private mvarBCObjectUIO As BCSystem2007.BCObjectUIO

    ''' <summary>
    ''' Used only in the Info text of each generated document.
    ''' </summary>
    Private _FineDateTo As DateTime
    ''' <summary>
    ''' Multiplier applied to each row's DebtToDate divided by 100 to get the per-day fine price.
    ''' </summary>
    Private _FinesPercentage As Decimal

    ''' <summary>
    ''' Set by the Cancel button and polled between documents after DoEvents, so a run stops only
    ''' once the current document is saved.
    ''' </summary>
    Dim boolCancel As Boolean

    Dim mvarFinesDocumentGroupOIDR As String
    Dim mvarFineGoodOIDR As String

    Dim MeasureID As Integer
    Dim FineGoodID As Integer
    Dim DocumentGroupUIO As BCSystem2007.BCObjectUIO

    Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            BCObjectUIO = mvarBCObjectUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            mvarBCObjectUIO = value
        End Set
    End Property

    Property FineDateTo() As DateTime
        Get
            Return _FineDateTo
        End Get
        Set(ByVal value As DateTime)
            _FineDateTo = value
        End Set
    End Property

    Property FinesPercentage() As Decimal
        Get
            Return _FinesPercentage
        End Get
        Set(ByVal value As Decimal)
            _FinesPercentage = value
        End Set
    End Property

    Private Sub frmGenerateFineDocuments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' User-scoped settings with hard-coded defaults. btnGenerate_Click writes them back.
        mvarFinesDocumentGroupOIDR = BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "FinesDocumentGroup", "O1000200", IBCSettings.conSaveSettings.User)
        mvarFineGoodOIDR = BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "FineGood", "O0000200", IBCSettings.conSaveSettings.User)

        With BCObjectUIO
            txtSFinesDocumentGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(mvarFinesDocumentGroupOIDR, True)
            txtSFineGood.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(mvarFineGoodOIDR, True)
        End With

        ' The stored "0" or "1" is converted straight to a CheckState value.
        chkToOneInvoice.CheckState = CInt(BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "FineGenerateoOneInvoice", "0", IBCSettings.conSaveSettings.User))

        ' Checked only when more than one list row is selected.
        optSelectedOnly.Checked = LVW.SelectedItems.Count > 1

        dtpIvoiceDate.Value = Today

        ShowButton()

    End Sub
    Private Sub ShowButton()

        btnSave.Enabled = txtSFinesDocumentGroup.BCObjectUIO.OIDR.Length > 8 AndAlso txtSFineGood.BCObjectUIO.OIDR.Length > 8

    End Sub
    ''' <summary>
    ''' Only raises the flag. An in-progress run still finishes its current document.
    ''' </summary>
    Protected Overrides Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        boolCancel = True
    End Sub


#Region "Tika sustatyta tvarka sugeneruoti dokumentai"

    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FinesDocumentGroup", mvarFinesDocumentGroupOIDR, IBCSettings.conSaveSettings.User)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FineGood", mvarFineGoodOIDR, IBCSettings.conSaveSettings.User)
        ' Stored as "0" or "1" so Load can convert it back with CInt.
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FineGenerateoOneInvoice", chkToOneInvoice.CheckState.ToInt().ToString(), IBCSettings.conSaveSettings.User)


        GenerateFineDocuments()

    End Sub
    Private Sub GenerateFineDocuments()


        Dim ListViewItems As ObjectModel.Collection(Of ListViewItem)

        If optSelectedOnly.Checked Then
            'Tik tiedai kuriu delspinigiu dar nesugeneruota.

            Dim FineDocumentIDs() As String

            ' Collects the invoice OIDRs of the selected pending rows. The next query then takes
            ' every pending row of those invoices from the whole list, so selecting one row of an
            ' invoice fines all of its unprocessed rows.
            FineDocumentIDs = (From li As ListViewItem In LVW.SelectedItems Where _
                        li.Tag IsNot Nothing AndAlso li.Tag.item("FineDocumentOIDR").ToString.Length = 0 Group By InvoiceOIDR = li.Tag.item("InvoiceOIDR") Into Group Select CStr(InvoiceOIDR)).ToArray


            ListViewItems = New ObjectModel.Collection(Of ListViewItem)((From li As ListViewItem In LVW.Items Where _
                    li.Tag IsNot Nothing AndAlso li.Tag.item("FineDocumentOIDR").ToString.Length = 0 AndAlso FineDocumentIDs.Contains(CStr(li.Tag.item("InvoiceOIDR"))) Select li).ToList)

        Else
            'neskaicuojam tiedu kuirie jau uzgeneruoti
            ListViewItems = New ObjectModel.Collection(Of ListViewItem)((From li As ListViewItem In LVW.Items Where _
                    li.Tag IsNot Nothing AndAlso li.Tag.item("FineDocumentOIDR").ToString.Length = 0 Select li).ToList)

        End If

        ' Nothing left to fine. The dialog still closes as successful.
        If ListViewItems.Count = 0 Then
            boolOK = True
            Me.Close()
            Exit Sub
        End If

        ' Read once per run and shared by every document line created in CreateInvoice.
        MeasureID = CInt(mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp(mvarFineGoodOIDR, False).Fields("MeasureID"))
        ' For an OIDR of eight prefix characters followed by "57", FineGoodID is 57.
        FineGoodID = CInt(mvarFineGoodOIDR.Substring(8))

        DocumentGroupUIO = GetDocumentGroupUIO()

        With pbCalculate
            .Visible = True
            .Value = 0
            ' The maximum counts rows, not documents. Each saved document advances the bar by its
            ' row count.
            .Maximum = ListViewItems.Count
        End With

        btnSave.Enabled = False

        boolCancel = False

        If chkToOneInvoice.Checked Then
            GenerateFineDocumentsForAllPrimaryDocumentsForEachClient(ListViewItems)
        Else
            GenerateFineDocumentsForEachPrimaryDocument(ListViewItems)
        End If


        ' Also reached after a CreateInvoice failure or a cancel, so rows already processed keep
        ' their new fine-document OIDR.
        boolOK = True

        Me.Close()

    End Sub

    Private Sub GenerateFineDocumentsForEachPrimaryDocument(ByVal ListViewItems As ObjectModel.Collection(Of ListViewItem))

        Dim InvoiceIds() As Object
        ' One document per distinct InvoiceOIDR.
        InvoiceIds = (From li As ListViewItem In ListViewItems Group By InvoiceOIDR = li.Tag.item("InvoiceOIDR") Into Group Select InvoiceOIDR).ToArray

        For Each InvoiceID As String In InvoiceIds

            Dim iLVWItem As String = InvoiceID
            Dim itemList() As DataRow
            ' Orders rows by SortOrder, so within CreateInvoice the first row supplies DateFrom
            ' and the last supplies DateTo.
            itemList = (From li As ListViewItem In ListViewItems Where li.Tag.item("InvoiceOIDR") = iLVWItem Order By li.Tag.item("SortOrder") Select CType(li.Tag, DataRow)).ToArray

            If CreateInvoice(itemList) Then
                pbCalculate.Increment(itemList.Length)
                ' Lets the Cancel click be processed between documents.
                System.Windows.Forms.Application.DoEvents()
                If boolCancel Then Exit For
            Else
                ' The error has already been shown. The remaining invoices are not processed.
                Exit Sub
            End If
        Next

    End Sub

    Private Sub GenerateFineDocumentsForAllPrimaryDocumentsForEachClient(ByVal ListViewItems As ObjectModel.Collection(Of ListViewItem))

        Dim PayerOIDRs() As Object
        ' One document per distinct payer, covering all of that payer's pending invoices.
        PayerOIDRs = (From li As ListViewItem In ListViewItems Group By PayerOIDR = li.Tag.item("PayerOIDR") Into Group Select PayerOIDR).ToArray

        For Each PayerOIDR As String In PayerOIDRs

            Dim iLVWItem As String = PayerOIDR
            Dim itemList() As DataRow
            ' Ordering by invoice then SortOrder keeps each invoice's rows together and in date
            ' order within the combined document.
            itemList = (From li As ListViewItem In ListViewItems Where li.Tag.item("PayerOIDR") = iLVWItem Order By li.Tag.item("InvoiceOIDR"), li.Tag.item("SortOrder") Select CType(li.Tag, DataRow)).ToArray

            If CreateInvoice(itemList) Then
                pbCalculate.Increment(itemList.Length)
                System.Windows.Forms.Application.DoEvents()
                If boolCancel Then Exit Sub
            Else
                Exit Sub
            End If

        Next

    End Sub


    ''' <summary>
    ''' Creates and saves one sale document from rows that may span several invoices. It returns
    ''' False after showing the error if fetching the link table, initialising the document or
    ''' saving fails. Nothing is written back to the rows unless the save succeeds.
    ''' </summary>
    Private Function CreateInvoice(ByVal InvoiceItemList() As DataRow) As Boolean

        'Sukuriam sf
        Dim mvarDocumentsUIO As DocumentsUIO
        Dim mvarDataSet As DataSet
        Dim mvarBCOResult As BOResult

        ' Obtains an empty DocumentFines table whose dataset is saved together with the document
        ' at the end, linking the fine document to each source invoice.
        mvarBCOResult = BCObjectUIO.BCMainUI.Properties("DO1200200_GetDocumentFines", "Null", "DocumentFines")

        If mvarBCOResult.ErrCode <> DalriVan.enumBOErrors.OK Then
            BCSystem2007.BCMainUI.MessageError(mvarBCOResult.ErrDescription)
            Return False
        End If

        mvarDataSet = mvarBCOResult.Ds
        Dim mvarTable As DataTable = mvarBCOResult.Table

        mvarBCOResult = Nothing


        'Multi object Fines
        Dim InvoiceOIDRs() As Object
        ' Distinct invoices inside this batch: a single one in per-invoice mode, possibly many in
        ' per-payer mode.
        InvoiceOIDRs = (From row As DataRow In InvoiceItemList Group By InvoiceOIDR = row("InvoiceOIDR") Into Group Select InvoiceOIDR).ToArray

        mvarDocumentsUIO = CType(mvarBCObjectUIO.BCMainUI.GetObjectUIO("O1000100", "SALE", False), DocumentsUIO)
        ' The group ID is set before initialisation.
        mvarDocumentsUIO.Fields("DocumentGroupID") = DocumentGroupUIO.Fields("ID")

        'initial
        mvarBCOResult = mvarDocumentsUIO.TradeDocumentInicialization(Date.MinValue)
        If mvarBCOResult.ErrCode <> DalriVan.enumBOErrors.OK Then
            BCSystem2007.BCMainUI.MessageError(mvarBCOResult.ErrDescription)
            Return False
        End If

        mvarBCOResult = Nothing

        With mvarDocumentsUIO.Fields
            ' The addressee comes from the first row only.
            .Item("AddresseeOIDR") = InvoiceItemList(0)("PayerOIDR")
            ' The round trip through ToShortDateString drops the time part of the picker value.
            .Item("Date") = CDate(dtpIvoiceDate.Value.ToShortDateString)
            .Item("Info") = String.Format("Delspinigių apskaičiavimas iki {0}", FineDateTo.ToShortDateString)
        End With

        ' Captured after initialisation and date assignment. It is written to the rows'
        ' FineDocument column only after a successful save.
        Dim SeriaNumber As String = String.Format("{0}{1} {2}", mvarDocumentsUIO.Fields("Serija"), mvarDocumentsUIO.Fields("Number"), CDate(mvarDocumentsUIO.Fields("Date")).ToShortDateString)

        For Each InvoiceOIDR As String In InvoiceOIDRs

            Dim iLVWItem As String = InvoiceOIDR
            Dim newInvoice As DataRow() = (From row As DataRow In InvoiceItemList Where row("InvoiceOIDR") = iLVWItem Order By row("SortOrder") Select row).ToArray()

            ' One link row per source invoice, spanning from its first row's DateFineFrom to its
            ' last row's DateFineTo.
            With mvarTable.Rows.Add()
                .Item("DocumentGUID") = newInvoice(0)("InvoiceGUID")
                .Item("FineDocumentGUID") = mvarDocumentsUIO.Fields("GUID")
                .Item("DateFrom") = newInvoice(0)("DateFineFrom")
                .Item("DateTo") = newInvoice(newInvoice.Length - 1)("DateFineTo")
            End With

            For Each ItemRow As DataRow In newInvoice
                With mvarDocumentsUIO.AddDocumentItem(False)
                    .Item("AmountMeasure") = ItemRow("FineDays")
                    ' FineDays is the quantity. For example, DebtToDate 500 and FinesPercentage
                    ' 0.05 give a price of 500 / 100 × 0.05 = 0.25 per day.
                    .Item("Amount") = ItemRow("FineDays")
                    .Item("AmountFlag") = 0
                    .Item("Price") = ItemRow("DebtToDate") / 100 * FinesPercentage
                    .Item("GoodID") = FineGoodID
                    .Item("MeasureID") = MeasureID
                    .Item("VatFactor") = 0
                    .Item("VatFlag") = 0
                    ' The line comment includes the payment date only when the row has one.
                    If ItemRow.IsNull("DatePayment") Then
                        .Item("Comment") = String.Format("(Dok. {0}, Terminas {1}, Skola {2:#0.00}Lt)", ItemRow("DocumentNumber"), CDate(ItemRow.Field(Of DateTime)("PaymentTermin")).ToShortDateString, ItemRow("DebtToDate"))
                    Else
                        .Item("Comment") = String.Format("(Dok. {0}, Terminas {1}, Apmokėjimo data:{2}, Skola {3:#0.00}Lt)", ItemRow("DocumentNumber"), CDate(ItemRow.Field(Of DateTime)("PaymentTermin")).ToShortDateString, ItemRow.Field(Of Date?)("DatePayment").Value.ToShortDateString, ItemRow("DebtToDate"))
                    End If
                End With
            Next

        Next


        mvarDocumentsUIO.CalculateAdditionalValues(mvarDocumentsUIO.Ds.Tables("Sales"), False)
        mvarBCOResult = mvarDocumentsUIO.Save(mvarDataSet)

        If mvarBCOResult.ErrCode <> DalriVan.enumBOErrors.OK Then
            BCSystem2007.BCMainUI.MessageError(mvarBCOResult.ErrDescription)
            Return False
        End If
        mvarBCOResult = Nothing

        ' Marking the tag rows makes the FineDocumentOIDR.Length = 0 filter in
        ' GenerateFineDocuments exclude them next time.
        For Each Item As DataRow In InvoiceItemList
            Item("FineDocumentOIDR") = mvarDocumentsUIO.OIDR
            Item("FineDocument") = SeriaNumber
        Next

        Return True

    End Function

    ''' <summary>
    ''' Overridable so a derived dialog can supply the document group from elsewhere. It is called
    ''' once per run.
    ''' </summary>
    Protected Overridable Function GetDocumentGroupUIO() As BCSystem2007.BCObjectUIO

        Return mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp(mvarFinesDocumentGroupOIDR, False)

    End Function

    Private Sub txtSFinesDocumentGroup_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSFinesDocumentGroup.BCTreeViewNodeClick

        ' Cancels the click unless the node is a group of SALE documents and has no VATIndication.
        e.Cancel = Not (CBool(e.Row("GroupFlag").ToString = "1") AndAlso CBool(e.Row("DocumentTypeCode").ToString = "SALE") AndAlso Not e.Row("VATIndication"))

    End Sub

    Private Sub txtSFinesDocumentGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSFinesDocumentGroup.AfterSelect

        mvarFinesDocumentGroupOIDR = txtSFinesDocumentGroup.SelectedOIDR
        ShowButton()

    End Sub

#End Region

    ''' <summary>
    ''' Accepts only non-group goods whose WithRest flag is false.
    ''' </summary>
    Private Sub txtSFineGood_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSFineGood.BCTreeViewNodeClick

        e.Cancel = Not (CBool((e.Row("GroupFlag").ToString = "0")) AndAlso Not e.Row("WithRest"))

    End Sub

    Private Sub txtSFineGood_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSFineGood.AfterSelect

        ShowButton()
        ' ShowButton reads the control's own object, so calling it before this assignment does not
        ' matter.
        mvarFineGoodOIDR = txtSFineGood.SelectedOIDR

    End Sub
End Class
