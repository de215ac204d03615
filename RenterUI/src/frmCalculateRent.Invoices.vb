' Handles the rent form's tax-calculation and invoice tabs. It deletes calculated tax values,
' opens invoice generation, loads invoices into a list that ends in a bold totals row, and prints,
' exports or deletes those invoices. Each invoice list item carries its DataRow in Tag, and the
' totals row is the only one without a Tag, which is how printing, export and deletion skip it.
' One row can be marked through mnuSelect, and its index in DocumentRowIndex is where printing and
' export start. It is reset to -1 whenever the list is refilled or rows are deleted. The long
' loops show frmProgressDialog, pump messages with Application.DoEvents and stop once its cancel
' flag is set.
Imports TradeUI, TradeUI.DataSetFactory, TradeUI.DataViewFactory
Imports BCSystem2007, DalriVan, System.Data.SqlClient
Imports BCBaseViews
Imports RenterUI.Catalogue
Imports BCViews

Partial Public Class frmCalculateRent
    Inherits BCBaseUCSimple

#Region "  Variables  "

#End Region

#Region "  Controls  "

#End Region

#Region "  Event Handlers for Calculate tax tab  "

    ''' <summary>
    ''' Deletes the stored tax value of every selected tax row through the business object's
    ''' DeleteRenterTaxValue method, passing the row's "id" field.
    ''' </summary>
    Private Sub mnuDeleteTaxCalculation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteTaxCalculation.Click
        Dim item As ListViewItem
        Dim bo As DalriVan.BOResult
        Dim frm As New frmProgressDialog

        frm.Show(BCMainUI.BCInterface)
        frm.lblAction.Text = "Panaikinimas"
        ' The progress maximum is ten times the number of selected rows, so each PerformStep
        ' advances in proportion to one processed row.
        frm.ProgressBar.Maximum = lvwTaxValues.SelectedItems.Count * 10
        frm.btnCancel.Visible = True

        Me.Cursor = Cursors.WaitCursor
        lvwTaxValues.BeginUpdate()
        For Each item In lvwTaxValues.SelectedItems
            bo = BCObjectUIO.Methods("DeleteRenterTaxValue", item.Tag.Item("id").ToString)
            ' The first failure shows its message and jumps to the cleanup label, so the remaining
            ' selected rows stay untouched.
            If bo.ErrCode <> 0 Then
                MessageBox.Show(bo.ErrDescription, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GoTo FINALLY_END
            End If
            With item
                ' A row with text in its second column is kept, its calculated columns 7 to 10 are
                ' cleared and the sum in its DataRow is reset. A row without that text is removed
                ' from the list.
                If .SubItems(1).Text.Length > 0 Then
                    CType(.Tag, DataRow).Item(My.Resources.con_lvwCalculateRent_Value_Sum) = DBNull.Value
                    Try
                        .SubItems(7).Text = ""
                        .SubItems(8).Text = ""
                        .SubItems(9).Text = ""
                        .SubItems(10).Text = ""
                        .Selected = False
                    Catch ex As Exception

                    End Try
                Else
                    .Remove()
                End If
                frm.ProgressBar.PerformStep()
                Application.DoEvents()
            End With
            bo = Nothing
            ' Cancel is checked only after a row is fully handled, so a row is never left half
            ' processed.
            If frm.boolCancel Then
                GoTo FINALLY_END
            End If
        Next
' The cleanup restores the cursor, closes the progress dialog and ends the list update on every
' path, whether the loop finished, failed or was cancelled.
FINALLY_END:
        Me.Cursor = Cursors.Default
        frm.Close()
        lvwTaxValues.EndUpdate()
    End Sub

    ''' <summary>
    ''' Opens frmGenerateInvoices for the listed tax rows, but only when the list is not empty and a
    ''' document group setting exists.
    ''' </summary>
    Protected Overridable Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        If lvwTaxValues.Items.Count = 0 Then
            Exit Sub
        End If
        ' An empty DocumentGroup setting under RenterTaxCalculation blocks generation with a
        ' warning.
        If BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "DocumentGroup", String.Empty, IBCSettings.conSaveSettings.Save).Length = 0 Then
            BCMainUI.MessageExclamation("Nenustatyta dokumentų grupė")
            Exit Sub
        End If
        Using frm As New frmGenerateInvoices
        With frm
            .BCObjectUIO = BCObjectUIO
            ' Only a multi-row selection limits generation to the selected rows; with one or no
            ' row selected, every listed row is passed.
            If lvwTaxValues.SelectedItems.Count > 1 Then
                .SelectedItems = lvwTaxValues.SelectedItems
            Else
                .SelectedItems = lvwTaxValues.Items
            End If

            ' The dialog gets the same period and the same address and tax filters that were used
            ' for this list.
            .dtpFrom.Value = dtpFrom.Value
            .dtpTo.Value = dtpTo.Value
            .RenterAddressAreaOIDR = txtSAddress.SelectedOIDR
            .RenterTaxOIDR = txtSTax.SelectedOIDR
            .ShowDialog()
        End With
        End Using
    End Sub

#End Region

#Region "  Event handlers for invoices tab  "

    ''' <summary>
    ''' Reloads the invoice list from the business object's GetInvoices property. On an error code
    ''' the list is left as it was.
    ''' </summary>
    Protected Overridable Sub btnFillInvoceList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillInvoceList.Click
        Dim bo As BOResult
        bo = BCObjectUIO.Properties("GetInvoices", CreateParametersForInvoice)
        If bo.ErrCode = 0 Then
            FillInvoices(bo.Ds.Tables(0))
        End If
        bo = Nothing

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        PrintInvoices()
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ExportInvoices()
    End Sub

    Private Sub lvwInvoices_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwInvoices.MouseUp
        ' The context menu appears only when something is selected, and Deselect is enabled only
        ' while a row is marked.
        If lvwInvoices.Items.Count > 0 AndAlso lvwInvoices.SelectedItems.Count > 0 Then
            lvwInvoices.ContextMenuStrip = mnuDocuments
            mnuDeselect.Enabled = (DocumentRowIndex > -1)
        Else
            lvwInvoices.ContextMenuStrip = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Prints the first selected invoice in single mode, which changes how PrintInvoice outputs it.
    ''' </summary>
    Private Sub mnuPrintOneDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintOneDocument.Click
        PrintInvoice(CType(lvwInvoices.SelectedItems.Item(0).Tag, DataRow), True)
    End Sub

    Private Sub mnuDocumentToDesktop2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentToDesktop2.Click
        ' Errors are swallowed, so using this item on a row without a DataRow, such as the totals
        ' row, does nothing.
        Try
            Dim DR As DataRow = DirectCast(lvwInvoices.SelectedItems.Item(0).Tag, DataRow)
            BCObjectUIO.BCMainUI.PutBCObjectToDesktop(DR("DocumentOIDR"), False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuToDesktopClient2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDesktopClient2.Click
        Dim ClientID As Long = 0
        ' The client object reference is built by prefixing RenterClientID with a fixed code. An
        ' ID of 0 means there is no client, so nothing is opened.
        ClientID = DirectCast(lvwInvoices.SelectedItems.Item(0).Tag, DataRow)("RenterClientID")
        If ClientID = 0 Then Exit Sub
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop("O1200100" & ClientID.ToString, False)
    End Sub

    ''' <summary>
    ''' Marks the first selected row as the start for printing and export. The previously marked row
    ''' gets its white background back, so at most one row is dark gray.
    ''' </summary>
    Private Sub mnuSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect.Click
        If Me.DocumentRowIndex > -1 Then
            lvwInvoices.Items(Me.DocumentRowIndex).BackColor = Color.White
        End If
        lvwInvoices.SelectedItems.Item(0).BackColor = Color.DarkGray
        Me.DocumentRowIndex = lvwInvoices.Items.IndexOf(lvwInvoices.SelectedItems.Item(0))
    End Sub

    Private Sub mnuDeselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeselect.Click
        ' The catch covers a stored index that no longer points to an item in the list.
        Try
            lvwInvoices.Items(Me.DocumentRowIndex).BackColor = Color.White
        Catch ex As Exception

        End Try
        Me.DocumentRowIndex = -1
    End Sub

    ''' <summary>
    ''' Builds the parameter text for GetInvoices. Dates and object references are quoted, then come
    ''' a fixed empty text and a 0, and finally the ToInt values of the three delivery check boxes.
    ''' The order of the placeholders must match what GetInvoices expects.
    ''' </summary>
    Protected Overridable Function CreateParametersForInvoice() As String
        Dim invoicetodate As String
        ' An unchecked end date gives an empty quoted value (''). ToShortDateString follows the
        ' current culture, so the date text depends on the user's settings.
        If dtpInvoiceTo.Checked Then
            invoicetodate = dtpInvoiceTo.Value.ToShortDateString
        Else
            invoicetodate = String.Empty
        End If
        Dim parametrai As String = "'{0}','{1}','{2}','{3}','{4}','',0,{5},{6},{7}"

        Return String.Format(parametrai, dtpInvoiceFrom.Value.ToShortDateString, invoicetodate, _
            txtSTax.SelectedOIDR, txtSClient.SelectedOIDR, txtSAddress.SelectedOIDR, chkSendByPost.Checked.ToInt, _
            chkSendByEmail.Checked.ToInt, chkSendNone.Checked.ToInt)
    End Function
    ''' <summary>
    ''' Rebuilds lvwInvoices from the table: one numbered item per non-deleted row, with its DataRow
    ''' in Tag, followed by a bold "Viso:" totals row when at least one invoice was added.
    ''' </summary>
    Protected Sub FillInvoices(ByVal table As DataTable)
        Dim item As ListViewItem
        Dim docnr As Integer = 0
        Dim invoicedate, scod, docnumber As String
        Dim icover, isum, sumisum, sumicover As Decimal
        sumicover = 0
        sumisum = 0
        Dim invoicedeliverytype As String 'pvz. siųsti paštu
        Dim taxtime As String 'mokesčio laikotarpis pvz. 2011.06.01-2011.06.30
        Dim paymenttermin As String 'galutinis mokėjimo terminas
        Dim propertyname As String 'kliento pavadinimas pvz. aikšteles pavadinimas
        Dim clientinternalcode, clientname, payername, address, perscod, persname As String
        Dim dr As DataRow

        lvwInvoices.BeginUpdate()
        lvwInvoices.Items.Clear()
        Me.DocumentRowIndex = -1
        ' The sorter is cleared so items stay in table order, which both the payer grouping and
        ' the trailing totals row rely on.
        lvwInvoices.ListViewItemSorter = Nothing
        ' scod holds the previous row's payer. The payer name is written only when it differs from
        ' that payer, so consecutive rows of one payer show the name once.
        scod = "#"
        For Each dr In table.Rows
            If dr.RowState <> DataRowState.Deleted Then
                With dr
                    persname = .Item("ClientOIDR") & ""
                    perscod = .Item("PayerOIDR") & ""
                    clientinternalcode = .Item("ClientInternalCode") & ""
                    clientname = .Item("ClientName") & ""
                    If scod <> perscod Then
                        scod = perscod
                        payername = .Item("PayerName") & ""
                    Else
                        payername = ""
                    End If
                    ' The running totals add every row. For example, rows with SumA 10.50 and 4.25
                    ' give a total of 14.75 in the totals row.
                    isum = CDec(.Item("SumA"))
                    sumisum = sumisum + isum
                    icover = CDec(.Item("SumCover"))
                    sumicover = sumicover + icover

                    docnumber = .Item("DocumentNumber") & ""
                    invoicedate = CDate(.Item("DocumentDate")).ToShortDateString
                    propertyname = .Item("TaxName") & ""
                    taxtime = CDate(.Item("TaxDateFrom")).ToShortDateString & " - " & _
                        CDate(.Item("TaxDateTo")).ToShortDateString

                    ' A null payment term leaves its column blank; the other dates are converted
                    ' without a null check.
                    If .IsNull("PaymentTermin") Then
                        paymenttermin = String.Empty
                    Else
                        paymenttermin = CDate(.Item("PaymentTermin")).ToShortDateString
                    End If
                    address = .Item("Address") & ""
                End With

                docnr += 1
                ' Sub-items are addressed by key, so the item returned by GetNewLI needs sub-items
                ' with these names.
                item = GetNewLI(lvwInvoices)
                item.Text = docnr.ToString
                item.Tag = dr
                With item.SubItems
                    .Item("ClientName").Text = clientname
                    .Item("ClientInternalCode").Text = clientinternalcode
                    .Item("PayerName").Text = payername
                    .Item("TaxName").Text = propertyname
                    .Item("TaxPeriod").Text = taxtime
                    .Item("DocumentDate").Text = invoicedate
                    .Item("DocumentNumber").Text = docnumber
                    .Item("PaymentTerm").Text = paymenttermin
                    .Item("SumInvoice").Text = FormatNumber(isum, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                    ' A zero cover sum is left blank on the invoice row, but the totals row always
                    ' shows its cover total, even when it is zero.
                    If icover <> 0 Then
                        .Item("SumCover").Text = FormatNumber(icover, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                    End If
                    .Item("Address").Text = address
                    ' Delivery type 0 and 1 each get their own text, and any other value falls to
                    ' the third text.
                    If dr.Item("InvoiceDeliveryType") = 0 Then
                        invoicedeliverytype = "siųsti paštu"
                    ElseIf dr.Item("InvoiceDeliveryType") = 1 Then
                        invoicedeliverytype = "siųsti el.paštu"
                    Else
                        invoicedeliverytype = "nesiųsti"
                    End If
                    .Item("SendBy").Text = invoicedeliverytype
                End With
            End If
        Next
        If lvwInvoices.Items.Count > 0 Then
            ' The totals row has no Tag. This is what makes print, export and delete pass over it,
            ' and its bold font is how deletion finds it again.
            item = GetNewLI(lvwInvoices)
            item.Font = New Font(lvwInvoices.Font.Name, lvwInvoices.Font.Size, FontStyle.Bold)
            item.Text = "Viso:"
            item.SubItems("SumInvoice").Text = FormatNumber(sumisum, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
            item.SubItems("SumCover").Text = FormatNumber(sumicover, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End If
        lvwInvoices.EndUpdate()
    End Sub

    ''' <summary>
    ''' After confirmation, prints every row from the marked one, or from the top if none is marked.
    ''' The wording of the question depends on whether a row is marked.
    ''' </summary>
    Protected Overridable Sub PrintInvoices()
        If Me.DocumentRowIndex > -1 Then
            If MessageBox.Show("Ar tikrai norite spausdinti visas sąskaitas nuo pažymėtos sąskaitos?", "SyroLix", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Else
            If MessageBox.Show("Ar tikrai norite spausdinti visas sąskaitas?", "SyroLix", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        Dim item As ListViewItem
        Dim frm As New frmProgressDialog
        frm.Show(BCMainUI.BCInterface)
        frm.lblAction.Text = "Spausdinimas"
        frm.ProgressBar.Maximum = lvwInvoices.Items.Count * 10
        frm.btnCancel.Visible = True

        Dim i0 As Integer = 0
        If Me.DocumentRowIndex > -1 Then
            i0 = Me.DocumentRowIndex
        End If
        ' The loop also reaches the totals row, which the Tag check below skips.
        For i As Integer = i0 To lvwInvoices.Items.Count - 1
            item = lvwInvoices.Items(i)

            frm.ProgressBar.PerformStep()
            Application.DoEvents()

            If frm.boolCancel Then
                Exit For
            End If

            If (item.Tag Is Nothing) = False Then
                PrintInvoice(CType(item.Tag, DataRow))
            End If

        Next
        frm.Close()
    End Sub

    ''' <summary>
    ''' Loads the invoice document and prints it in the way chosen by the system setting
    ''' RenterInvoceType, which defaults to "1". Any value other than 1 or 2 prints nothing.
    ''' </summary>
    Protected Overridable Sub PrintInvoice(ByVal Row As DataRow, Optional ByVal boolOneInvoice As Boolean = False)
        Dim OIDR As String = Row.Item("DocumentOIDR").ToString
        ' One document object is created on first use and then reused: later calls only change its
        ' OIDR and read it again.
        If DocumentUIO Is Nothing Then
            DocumentUIO = BCObjectUIO.BCMainUI.GetObjectUIO(OIDR, "SALE")
        Else
            DocumentUIO.OIDR = OIDR
            DocumentUIO.Read()
        End If

        Select Case CInt(BCSystem.BCSettings.GetBCSettings("O1200100", "RenterInvoceType", "1", IBCSettings.conSaveSettings.conSaveSystemSettings))
            Case 1
                With DocumentUIO
                    ' In mode 1, a single invoice only calls PreparePrintDocument(True), while a
                    ' batch prints the prepared document directly.
                    If boolOneInvoice Then
                        .PreparePrintDocument(True)
                    Else
                        .PreparePrintDocument(False).Document.Print()
                    End If
                End With
            Case 2
                Dim rpt As New rptInvoice
                Dim frm As New rptReport
                ' In mode 2, a single invoice is shown in a report window, while a batch runs the
                ' report and prints it with both Print flags set to False.
                If boolOneInvoice Then
                    With rpt
                        .BCObjectUIO = DocumentUIO
                        .InvoiceListRow = Row
                    End With
                    frm.Report = rpt
                    frm.Show()
                Else
                    With rpt
                        .BCObjectUIO = DocumentUIO
                        .InvoiceListRow = Row
                        .Run()
                        .Document.Print(False, False)
                    End With
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Writes the listed invoices to a UTF-8 text file chosen by the user, overwriting any existing
    ''' file. An empty path means the user cancelled.
    ''' </summary>
    Protected Overridable Sub ExportInvoices()
        Dim item As ListViewItem
        Dim path As String = GetExportPath()
        If path.Length = 0 Then Exit Sub
        Dim frm As New frmProgressDialog
        frm.Show(BCMainUI.BCInterface)
        frm.lblAction.Text = "Sąskaitų eksportas"
        frm.ProgressBar.Maximum = lvwInvoices.Items.Count * 10
        frm.btnCancel.Visible = True

        Dim writer As New IO.StreamWriter(path, False, System.Text.Encoding.UTF8)
        For Each item In lvwInvoices.Items
            frm.ProgressBar.PerformStep()
            Application.DoEvents()

            If frm.boolCancel Then
                Exit For
            End If
            ' One tab-separated line per invoice row as listed, from the marked row on; the totals
            ' row has no Tag and is left out, as in PrintInvoices.
            If item.Tag IsNot Nothing AndAlso item.Index >= DocumentRowIndex Then
                writer.WriteLine(String.Join(vbTab, (From s As ListViewItem.ListViewSubItem In item.SubItems Select s.Text).ToArray))
            End If
        Next
        writer.Close()
        frm.Close()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then lets the user pick a .txt file. It returns an empty string on
    ''' either cancel.
    ''' </summary>
    Protected Overridable Function GetExportPath() As String
        If Me.DocumentRowIndex > -1 Then
            If BCMainUI.MessageExclamationQuery("Ar tikrai norite eksportuoti sąskaitas nuo pažymėtos sąskaitos?", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                Return String.Empty
            End If
        Else
            If BCMainUI.MessageExclamationQuery("Ar tikrai norite eksportuoti sąskaitas?", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                Return String.Empty
            End If
        End If

        With dlgSaveFile
            ' The dialog starts in the folder saved from the last export. Without a saved folder
            ' it uses the current directory.
            .InitialDirectory = BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "InvoiceExportPath", My.Computer.FileSystem.CurrentDirectory, IBCSettings.conSaveSettings.conSaveSystemSettings)
            .FileName = GetExportName()
            .DefaultExt = "*.txt"
            .Filter = "(*.txt)|*.txt"
            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Return String.Empty
            Else
                ' The folder of the chosen file becomes the starting folder for the next export.
                BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "InvoiceExportPath", IO.Path.GetDirectoryName(.FileName), IBCSettings.conSaveSettings.conSaveSystemSettings)
                Return .FileName
            End If
        End With

    End Function
    ''' <summary>
    ''' Builds a name from the last two digits of the year and the zero-padded month and day, then
    ''' "_00.txt". For example, month 3 and day 5 give "0305".
    ''' </summary>
    Protected Overridable Function GetExportName() As String
        Return "Renter_" & Today.Year.ToString.Substring(2) & Strings.Right("0" & Today.Month.ToString, 2) & Strings.Right("0" & Today.Day.ToString, 2) & "_00.txt"
    End Function

    ''' <summary>
    ''' Deletes the selected invoice documents through DeleteInvoice, passing each row's
    ''' DocumentOIDR and DocumentGUID, and removes them from the list.
    ''' </summary>
    Private Sub mnuDeleteInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteInvoice.Click
        Dim bo As BOResult
        Dim LIRow As ListViewItem
        Dim invoicedeleted As Boolean = False

        If lvwInvoices.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        If BCMainUI.MessageExclamationQuery("Ar tikrai norite panakinti pažymėtą dokumentą?", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' The mark is dropped because removing items shifts the indices it refers to.
        Me.DocumentRowIndex = -1
        Dim frm As New frmProgressDialog
        frm.Show(BCMainUI.BCInterface)
        frm.lblAction.Text = "Panaikinimas"
        frm.ProgressBar.Maximum = lvwInvoices.SelectedItems.Count * 10
        frm.btnCancel.Visible = True

        lvwInvoices.BeginUpdate()
        Me.Cursor = Cursors.WaitCursor
        For Each LIRow In lvwInvoices.SelectedItems
            If LIRow.Tag Is Nothing = False Then
                bo = BCObjectUIO.Methods("DeleteInvoice", String.Format("'{0}','{1}'", LIRow.Tag.item("DocumentOIDR").ToString, LIRow.Tag.item("DocumentGUID").ToString))
                ' The first failure stops the loop, so invoices deleted before it stay deleted and
                ' stay removed from the list.
                If bo.ErrCode <> 0 Then
                    BCMainUI.MessageError(bo.ErrDescription)
                    GoTo FINALLY_END
                End If
                LIRow.Remove()
                frm.ProgressBar.PerformStep()
                Application.DoEvents()
                invoicedeleted = True
                bo = Nothing
                If frm.boolCancel Then
                    GoTo FINALLY_END
                End If
            End If
        Next
FINALLY_END:
        ' Once any invoice is gone, the totals no longer match, so a bold last row (the totals
        ' row) is removed instead of being recalculated.
        If invoicedeleted And lvwInvoices.Items.Count > 0 Then  'dokumentu grupavimas uzpildant eilute "viso"...
            LIRow = lvwInvoices.Items(lvwInvoices.Items.Count - 1)
            If LIRow.Font.Bold = True Then
                LIRow.Remove()
            End If
        End If
        Me.Cursor = Cursors.Default
        lvwInvoices.EndUpdate()
        frm.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Accepts an address node only if its OIDR starts with the first prefix, or starts with the
    ''' second prefix and is longer than its 8 characters. A node without a row, or any other node,
    ''' is cancelled.
    ''' </summary>
    Private Sub txtSAddress_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSAddress.BCTreeViewNodeClick
        If e.Row Is Nothing Then
            e.Cancel = True
        ElseIf e.Row.Item("OIDR").ToString.StartsWith("O1200600") Then
            'OK
        ElseIf e.Row.Item("OIDR").ToString.StartsWith("O1200400") AndAlso e.Row.Item("OIDR").ToString.Length > 8 Then
            'OK
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub txtSAddress_BeforePasteLinkToObject(ByVal OIDR As String, ByRef Accept As Boolean) Handles txtSAddress.BeforePasteLinkToObject
        ' A pasted link is accepted for either prefix, ignoring case, and unlike the tree check
        ' there is no length rule.
        Accept = OIDR.StartsWith("O1200600", StringComparison.InvariantCultureIgnoreCase) OrElse OIDR.StartsWith("O1200400", StringComparison.InvariantCultureIgnoreCase)
    End Sub

    Private Sub mnuCounterInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCounterInput.Click
        ' Opens counter input for the first selected tax row.
        EditCounter(lvwTaxValues.SelectedItems.Item(0))
    End Sub

    ''' <summary>
    ''' Leaves the node click uncancelled, so every tax node is accepted.
    ''' </summary>
    Private Sub txtSTax_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtSTax.BCTreeViewNodeClick

    End Sub

    ''' <summary>
    ''' Leaves the node click uncancelled, so every client node is accepted.
    ''' </summary>
    Private Sub txtSClient_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtSClient.BCTreeViewNodeClick

    End Sub
End Class
