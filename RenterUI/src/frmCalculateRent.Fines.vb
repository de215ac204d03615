' Handles the fine (late-payment penalty) side of the rent calculation form: it caps the fine days
' per invoice, builds the parameter strings for the server calls and fills the fine-documents
' list. FillFineDocuments loads invoice and fine documents through DO1200200_GetDocumentsAndFines
' and stores each source DataRow in its list item's Tag. The context-menu handlers read those Tags
' to open documents, show payments or delete fines through DO1200200_DeleteFineDocument. After a
' deletion the list is reloaded. The date pickers are kept in order by CheckPeriod, which uses the
' shared boolChanging flag so that its own Value changes do not start it again.
Imports TradeUI
Imports BCCommonUI
Imports BCViews
Imports DalriVan
Imports BCBaseViews
Imports BCSystem2007

Partial Public Class frmCalculateRent
    Inherits BCBaseUCSimple

    ''' <summary>
    ''' Trims the fine rows so that no invoice has more summed FineDays than the cap in
    ''' txtFineMaxDays, which must hold an integer. Only invoices over the cap are changed, and the
    ''' rows are edited in place in dtFineRows.
    ''' </summary>
    Private Sub PrepareFineRows(ByVal dtFineRows As DataTable)
        'Keiciam delspinigiu eilute reiksmes pagal parametra
        Dim iMaxFineDays As Integer
        ' CInt throws if the box text is not a number, so the cap must be valid before this runs.
        iMaxFineDays = CInt(txtFineMaxDays.TextBox.Text)


        'Atskiriam delspinigiu eilutes pagal soskaita
        Dim gr = From dr As DataRow In dtFineRows.Rows
                Group By key = dr("InvoiceOIDR") Into Group
                Select InvoiceOIDR = key.ToString(), TotalFineDays = Group.Sum(Function(r As DataRow) CDec(r("FineDays")))


        ' Invoices are picked by their summed fine days, compared with the day cap.
        Dim Invs = (From gr1 In gr
                    Where gr1.TotalFineDays > iMaxFineDays
                    Select gr1).ToArray


        ' Inv is declared As Object because the query yields an anonymous type, so the next method
        ' reads its members late-bound.
        Dim Inv As Object
        For Each Inv In Invs
            PrepareFineRows_ChangeFineDays(dtFineRows, Inv, iMaxFineDays)
        Next
    End Sub

    ''' <summary>
    ''' Takes the invoice's excess days (total minus cap) away from its rows, starting at the
    ''' highest RowNumber. Example: rows 1,2,3 with 10, 8 and 5 days and a cap of 15 give a total of
    ''' 23 and an excess of 8. Row 3 (5 days) is removed, which leaves 3 to take. Row 2 then drops
    ''' from 8 to 5. The invoice ends at 10+5=15.
    ''' </summary>
    Private Sub PrepareFineRows_ChangeFineDays(ByVal dtFineRows As DataTable, ByVal Inv As Object, ByVal FineMaxDays As Integer)
        ' These are late-bound reads from the anonymous group object, so the member names must
        ' match the Select in PrepareFineRows.
        Dim strInvoiceOIDR As String = Inv.InvoiceOIDR

        'Pasetiname kiek delspinigiu dienu reikia nekeisti
        '             skaiciuojame tik jeigu atvejis yra kad reikia perskirstyt arba panaikint kazkuria eilute
        Dim iCnt As Integer = Inv.TotalFineDays - FineMaxDays

        ' ToArray takes a snapshot, so removing rows from the table inside the loop does not
        ' disturb the enumeration.
        Dim drs = (From row As DataRow In dtFineRows.Rows
                  Where row("InvoiceOIDR").ToString = strInvoiceOIDR
                  Order By row("RowNumber") Descending
               Select row).ToArray


        Dim dr As DataRow
        For Each dr In drs
            ' If the row holds more days than are still to be taken, only part of the row is cut
            ' and the work ends. A row holding exactly the remaining excess is removed completely.
            If dr("FineDays") > iCnt Then
                dr("FineDays") -= iCnt
                Exit Sub
            End If

            iCnt -= dr("FineDays")
            dr.Table.Rows.Remove(dr)
        Next
    End Sub

    ''' <summary>
    ''' Builds the comma-separated argument list for a fine calculation call. Dates and ids are
    ''' quoted, while the client id and the two trailing numbers are not. The tax date is moved to
    ''' the last day of its month, and the last argument is the fine-day cap re-read through CInt.
    ''' </summary>
    Private Function GetFineParameters() As String
        Dim sFND As String = "'{0}','{1}','{2}','{3}',{4},'{5}',{6},{7}"
        Return String.Format(sFND, _
                             dtpDateTaxes.Value.ToLastDateOfMounth.ToUniversalSQLDateString(),
                             dtpFineDateFrom.Value.ToUniversalSQLDateString,
                             dtpFineDateTo.Value.ToUniversalSQLDateString,
                             txtSTax.SelectedOIDR.iifBC(txtSTax.SelectedOIDR.Length > 8, String.Empty),
                             txtSClient.SelectedOIDR.iifBC(txtSClient.SelectedOIDR.Length > 8, txtSClient.SelectedOIDR.SubstringTry(8), "0"),
                             GetMunicipality(),
                             chkOnlyInvoiceWithDebt.CheckState.ToInt, _
                             CInt(txtFineMaxDays.TextBox.Text).ToString)
    End Function

    ''' <summary>
    ''' The cursor is restored only if FillFinesByPayments returns normally.
    ''' </summary>
    Private Sub btnFillFines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillFines.Click
        SetCursorWait()
        FillFinesByPayments()
        SetCursorDefault()
    End Sub

    ''' <summary>
    ''' When fines are listed by document dates, fines must be included, so the checkbox is forced
    ''' on and locked. Unchecking the option unlocks it but leaves it checked.
    ''' </summary>
    Private Sub rbFineDocDates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFineDocDates.CheckedChanged
        chkWithFines.Enabled = Not rbFineDocDates.Checked
        If rbFineDocDates.Checked Then chkWithFines.Checked = True
    End Sub
    Private Sub btnFillFineDocuments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillFineDocuments.Click
        SetCursorWait()
        FillFineDocuments()
        SetCursorDefault()
    End Sub

    ''' <summary>
    ''' Builds the eight arguments for DO1200200_GetDocumentsAndFines. When the end picker is
    ''' unchecked, the end date sent is 2999-12-31. A municipality shorter than 9 characters,
    ''' including the base class's empty one, is sent as empty.
    ''' </summary>
    Private Function GetFineDocumentsParams() As String
        Dim strMunicipality As String = GetMunicipality()
        If strMunicipality.Length < 9 Then strMunicipality = String.Empty
        Dim strClientOIDR As String = "0"
        ' Only the part after the first 8 characters of the client id is sent. Example: an id of
        ' 11 characters sends its last 3. Ids of 8 characters or fewer send "0".
        If txtSClient.SelectedOIDR.Length > 8 Then
            strClientOIDR = txtSClient.SelectedOIDR.Substring(8)
        End If
        Return String.Format("'{0}','{1}','{2}',{3},'{4}',{5},{6},{7}", _
            New Object() {dtpFineDocumentsFrom.Value.ToUniversalSQLDateString, dtpFineDocumentsTo.Checked.iifBC(dtpFineDocumentsTo.Value.ToUniversalSQLDateString,
                           New Date(2999, 12, 31).ToUniversalSQLDateString),
            (txtSTax.SelectedOIDR.Length > 8).iifBC(txtSTax.SelectedOIDR, String.Empty), _
                          strClientOIDR, strMunicipality, chkWithDebt.Checked.ToInt.ToString, _
                          chkWithFines.Checked.ToInt.ToString, rbFineDocDates.Checked.ToInt.ToString})
    End Function
    ''' <summary>
    ''' Reloads lvwFineDocuments from the server. One list row is made per data row, and a bold
    ''' total row follows when there is any data.
    ''' </summary>
    Protected Sub FillFineDocuments()
        Dim dt As DataTable
        Dim strTaxName As String
        Dim strTaxPeriod As String
        Dim strInvoiceDate As String
        Dim strPayerOIDR As String
        Dim strPayerName As String
        Dim strOldPayerOIDR As String = "#"
        Dim strClientName As String
        Dim strClientInternalCode As String
        Dim strClientOIDR As String
        Dim strInvoiceNumber As String
        Dim strPaymentTerm As String
        Dim strInvoiceOIDR As String
        Dim strDocType As String
        Dim decDocSum As Decimal
        Dim decDebtSum As Decimal
        Dim decPaySum As Decimal
        Dim decTotDebtSum As Decimal = 0
        Dim decTotDocSum As Decimal = 0
        Dim decTotPaySum As Decimal = 0
        Dim strFineDocumentDate As String
        Dim strFineDocumentNumber As String
        Dim strFinePeriod As String
        Dim lvwItem As ListViewItem
        Dim intRows As Integer = 0
        ' The checkbox states are saved before the query, so they persist even if the call fails.
        BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FineDocumentsWithDebt", chkWithDebt.Checked.ToInt.ToString)
        BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FineDocumentsWithFines", chkWithFines.Checked.ToInt.ToString)
        Dim res As BOResult = BCObjectUIO.BCMainUI.Properties("DO1200200_GetDocumentsAndFines", GetFineDocumentsParams())

        ' On error the method returns before BeginUpdate/Clear, so the previous list contents stay
        ' visible.
        If res.ErrCode <> 0 Then
            BCMainUI.MessageError("Klaida!" & vbCrLf & res.ErrDescription)
            Exit Sub
        End If
        dt = res.Table
        res = Nothing
        lvwFineDocuments.BeginUpdate()
        lvwFineDocuments.Items.Clear()
        Dim dr As DataRow
        For Each dr In dt.Rows
            With dr

                strClientOIDR = .Item("ClientOIDR").ToString & ""

                strPayerOIDR = .Item("PayerOIDR").ToString & ""

                strClientInternalCode = .Item("ClientInternalCode").ToString & ""
                strClientName = .Item("ClientName").ToString & ""
                ' Consecutive rows with the same PayerOIDR show the payer name only on the first
                ' of them. Whether a payer appears once therefore depends on the order of the rows
                ' returned. The start value "#" makes the first row print its name.
                If strOldPayerOIDR <> strPayerOIDR Then
                    strOldPayerOIDR = strPayerOIDR
                    strPayerName = .Item("PayerName").ToString & ""
                Else
                    strPayerName = String.Empty
                End If
                strInvoiceOIDR = .Item("InvoiceOIDR").ToString & ""
                strDocType = .Item("DocType").ToString & ""

                decDocSum = CDec(.Item("DocumentSum"))
                decPaySum = CDec(.Item("SumPayment"))
                decDebtSum = CDec(.Item("SumDebt"))
                ' The totals add every row, both invoices and fine documents.
                decTotDocSum += decDocSum
                decTotPaySum += decPaySum
                decTotDebtSum += decDebtSum
                ' INVOICE rows fill the invoice columns. Any other DocType is treated as a fine
                ' document and fills only the fine columns, so each row leaves one group of
                ' columns empty.
                If strDocType = "INVOICE" Then
                    strInvoiceNumber = .Item("DocumentNumber").ToString & ""
                    strInvoiceDate = CDate(.Item("DocumentDate")).ToShortDateString
                    strTaxName = .Item("TaxName").ToString & ""
                    strTaxPeriod = String.Format("{0}-{1}", _
                                                 .Field(Of Date)("TaxDateFrom").ToShortDateString, _
                                                 .Field(Of Date)("TaxDateTo").ToShortDateString)
                    strPaymentTerm = .Field(Of Date?)("PaymentTermin").ToShortDateString()
                    strFineDocumentDate = String.Empty
                    strFineDocumentNumber = String.Empty
                    strFinePeriod = String.Empty
                Else
                    strInvoiceNumber = String.Empty
                    strInvoiceDate = String.Empty
                    strTaxName = String.Empty
                    strTaxPeriod = String.Empty
                    strPaymentTerm = String.Empty

                    strFineDocumentNumber = .Item("DocumentNumber").ToString
                    strFineDocumentDate = CDate(.Item("DocumentDate")).ToShortDateString
                    strFinePeriod = String.Format("{0}-{1}", _
                                                 .Field(Of Date)("TaxDateFrom").ToShortDateString, _
                                                 .Field(Of Date)("TaxDateTo").ToShortDateString)
                End If
            End With
            intRows += 1
            lvwItem = Catalogue.GetNewLI(lvwFineDocuments)
            lvwItem.Text = intRows.ToString
            ' The DataRow kept in Tag is what the menu handlers read DocType, OIDR and the payment
            ' fields from.
            lvwItem.Tag = dr
            With lvwItem.SubItems
                .Item("ClientName").Text = strClientName
                .Item("ClientInternalCode").Text = strClientInternalCode
                .Item("PayerName").Text = strPayerName
                .Item("TaxName").Text = strTaxName
                .Item("TaxPeriod").Text = strTaxPeriod
                .Item("DocumentDate").Text = strInvoiceDate
                .Item("DocumentNumber").Text = strInvoiceNumber
                .Item("PaymentTerm").Text = strPaymentTerm
                .Item("FineDocumentDate").Text = strFineDocumentDate
                .Item("FineDocumentNumber").Text = strFineDocumentNumber
                .Item("FinePeriod").Text = strFinePeriod

                .Item("SumInvoice").Text = FormatNumber(decDocSum, 2, , , TriState.False)
                ' Zero payments and zero debts are left blank rather than shown as 0.00.
                If decPaySum <> 0 Then
                    .Item("SumPayment").Text = FormatNumber(decPaySum, 2, , , TriState.False)
                End If
                If decDebtSum <> 0 Then
                    .Item("SumDebt").Text = FormatNumber(decDebtSum, 2, , , TriState.False)
                End If
            End With
        Next
        ' The total row is recognised later only by its bold font and its empty Tag. The MouseUp,
        ' Opening and delete handlers depend on both.
        If dt.Rows.Count > 0 Then
            lvwItem = Catalogue.GetNewLI(lvwFineDocuments)
            lvwItem.Font = New Font(lvwFineDocuments.Font.Name, lvwFineDocuments.Font.Size, Drawing.FontStyle.Bold)
            lvwItem.Text = "Viso:"

            lvwItem.SubItems.Item("SumInvoice").Text = FormatNumber(decTotDocSum, 2, , , TriState.False)
            lvwItem.SubItems.Item("SumPayment").Text = FormatNumber(decTotPaySum, 2, , , TriState.False)
            lvwItem.SubItems.Item("SumDebt").Text = FormatNumber(decTotDebtSum, 2, , , TriState.False)
        End If
        lvwFineDocuments.EndUpdate()
    End Sub

    ''' <summary>
    ''' Returns an empty value here, so both parameter builders send no municipality unless a
    ''' derived form overrides this.
    ''' </summary>
    Protected Overridable Function GetMunicipality() As String
        Return ""
    End Function
    Private Sub txtFinesPercentage_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFinesPercentage.KeyPress
        ' Setting Handled to True discards the key whenever CheckKeyPress rejects it.
        e.Handled = Not BCMainUI.CheckKeyPress(Asc(e.KeyChar), txtFinesPercentage, True)
    End Sub

    Private Sub txtFinesPercentage_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFinesPercentage.LostFocus
        If txtFinesPercentage.Text.Length = 0 Then txtFinesPercentage.Text = "0"
        ' The point is turned into a comma before CDec, which parses with the current culture, and
        ' the value is rounded to 2 decimals. Example: "12.347" becomes 12.35.
        txtFinesPercentage.Text = Math.Round(CDec(txtFinesPercentage.Text.Replace(".", ",")), 2).ToString
    End Sub
    ''' <summary>
    ''' Keeps dtpFineDateFrom no later than dtpFineDateTo by moving the end date up. Assigning Value
    ''' raises ValueChanged and calls this again, so boolChanging stops that nested call.
    ''' </summary>
    Private Sub CheckPeriod()
        If boolChanging Then Exit Sub
        boolChanging = True
        If dtpFineDateFrom.Value > dtpFineDateTo.Value Then
            dtpFineDateTo.Value = dtpFineDateFrom.Value
        End If
        If dtpFineDateTo.Value < dtpFineDateFrom.Value Then
            dtpFineDateFrom.Value = dtpFineDateTo.Value
        End If
        boolChanging = False
    End Sub

    Private Sub dtpDateTaxes_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTaxes.ValueChanged
        CheckPeriod()
    End Sub

    Private Sub dtpFineDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFineDateFrom.ValueChanged
        CheckPeriod()
    End Sub

    Private Sub dtpFineDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFineDateTo.ValueChanged
        CheckPeriod()
    End Sub

    ''' <summary>
    ''' Does nothing unless there are fine rows, the percentage parses to more than 0 and a fine
    ''' document group is set in the settings. If TryParse fails, the percentage stays 0.
    ''' </summary>
    Private Sub btnCreateFineDocuments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateFineDocuments.Click
        If lvwFines.Items.Count = 0 Then Exit Sub
        Dim decFinesPercentage As Decimal = 0
        Decimal.TryParse(txtFinesPercentage.Text, decFinesPercentage)
        If decFinesPercentage <= 0 Then Exit Sub
        If BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "FinesDocumentGroup", String.Empty).Length = 0 Then
            BCMainUI.MessageExclamation("Nenustatyta dokumentų grupė")
            Exit Sub
        End If
        Using frmGenDoc As New frmGenerateFineDocuments
        With frmGenDoc
            .FineDateTo = dtpFineDateTo.Value
            .FinesPercentage = decFinesPercentage
            .BCObjectUIO = BCObjectUIO
            .LVW = lvwFines
            .ShowDialog()
            ' The fines list is refilled from dtFineRows only when the dialog reports success
            ' through boolOK.
            If .boolOK Then lvwFines.FillRows(dtFineRows)
        End With
        End Using
    End Sub

    Private Sub dtpFineDocumentsFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFineDocumentsFrom.ValueChanged
        ' Raising MinDate keeps the end picker from going before the start date.
        dtpFineDocumentsTo.MinDate = dtpFineDocumentsFrom.Value
    End Sub

    ''' <summary>
    ''' Attaches mnuFines only while something is selected. Clicking the bold total row returns
    ''' early and leaves the menu and its enabled states as they were. With several items selected,
    ''' one FINE row is enough to enable deletion. The two desktop items need exactly one selected
    ''' item.
    ''' </summary>
    Private Sub lvwFineDocuments_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwFineDocuments.MouseUp
        Dim boolOneSelected As Boolean = False
        Dim boolFineSelected As Boolean = False
        If lvwFineDocuments.Items.Count > 0 And lvwFineDocuments.SelectedItems.Count > 0 Then
            If lvwFineDocuments.SelectedItems(0).Font.Bold Then Exit Sub
            If lvwFineDocuments.SelectedItems.Count = 1 Then
                boolOneSelected = True
                With CType(lvwFineDocuments.SelectedItems(0).Tag, DataRow)
                    boolFineSelected = .Item("DocType") = "FINE"

                End With
            Else
                For Each lvwItem As ListViewItem In lvwFineDocuments.SelectedItems
                    With CType(lvwItem.Tag, DataRow)
                        If .Item("DocType") = "FINE" Then
                            boolFineSelected = True
                            Exit For
                        End If
                    End With
                Next
            End If

            lvwFineDocuments.ContextMenuStrip = mnuFines
            mnuInvoiceOnDeskTop.Enabled = boolOneSelected And Not boolFineSelected
            mnuFineOnDeskTop.Enabled = boolOneSelected And boolFineSelected
            mnuDeleteFine.Enabled = boolFineSelected
        Else
            lvwFineDocuments.ContextMenuStrip = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens the first selected row's OIDR on the desktop. The mnuFineOnDeskTop handler does the
    ''' same, and the two differ only in when they are enabled.
    ''' </summary>
    Private Sub mnuInvoiceOnDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInvoiceOnDeskTop.Click
        Dim dr As DataRow
        dr = CType(lvwFineDocuments.SelectedItems(0).Tag, DataRow)
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CStr(dr.Item("OIDR")), False)

    End Sub

    Private Sub mnuFineOnDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFineOnDeskTop.Click
        Dim dr As DataRow
        dr = CType(lvwFineDocuments.SelectedItems(0).Tag, DataRow)
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CStr(dr.Item("OIDR")), False)
    End Sub

    ''' <summary>
    ''' Deletes every selected FINE row on the server, one call each. The first error stops the
    ''' loop, but the list is still reloaded afterwards. Non-fine rows in a multiple selection are
    ''' skipped. A single selected non-fine row is only removed from the list, without a server call
    ''' or reload.
    ''' </summary>
    Private Sub mnuDeleteFine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteFine.Click
        Dim boolOneSelected As Boolean = False
        boolOneSelected = lvwFineDocuments.SelectedItems.Count = 1
        Dim msgText As String
        If Not boolOneSelected Then
            msgText = "Ar tikrai norite panakinti pažymėtus delspinigių dokumentus?"
        Else
            msgText = "Ar tikrai norite panakinti?"
        End If
        If BCMainUI.MessageExclamationQuery(msgText, MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim strPF As String
        For Each lvwItem As ListViewItem In lvwFineDocuments.SelectedItems
            ' The total row has no Tag, so it is skipped here.
            If lvwItem.Tag IsNot Nothing Then
                With CType(lvwItem.Tag, DataRow)
                    If .Item("DocType") = "FINE" Then
                        strPF = "'" & .Item("OIDR").ToString & "'"
                        Dim res As BOResult = BCObjectUIO.BCMainUI.Properties("DO1200200_DeleteFineDocument", strPF)
                        If res.ErrCode <> 0 Then
                            BCMainUI.MessageError("Klaida!" & vbCrLf & res.ErrDescription)
                            Exit For
                        End If
                        res = Nothing
                    Else
                        If boolOneSelected Then
                            lvwItem.Remove()
                            Exit Sub
                        End If
                    End If
                End With
            End If
        Next
        SetCursorWait()
        FillFineDocuments()
        SetCursorDefault()

    End Sub

    ''' <summary>
    ''' Recomputes the menu states when mnuFines opens, after the MouseUp handler. AndAlso ensures
    ''' the Tag is cast only when exactly one non-total row is selected. Payments can be shown only
    ''' when SumPayment is above 0.
    ''' </summary>
    Private Sub mnuFines_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuFines.Opening
        mnuClientOnDeskTop.Enabled = lvwFineDocuments.SelectedItems.Count = 1 AndAlso
            Not lvwFineDocuments.SelectedItems(0).Font.Bold AndAlso lvwFineDocuments.SelectedItems(0).Tag IsNot Nothing
        mnuInvoiceOnDeskTop.Enabled = (mnuClientOnDeskTop.Enabled _
            AndAlso (CType(lvwFineDocuments.SelectedItems(0).Tag, DataRow)("DocType") = "INVOICE")) = True
        mnuFineOnDeskTop.Enabled = (mnuClientOnDeskTop.Enabled _
            AndAlso (CType(lvwFineDocuments.SelectedItems(0).Tag, DataRow)("DocType") = "FINE")) = True
        mnuShowPayments.Enabled = mnuClientOnDeskTop.Enabled AndAlso (CType(lvwFineDocuments.SelectedItems(0).Tag, DataRow)("SumPayment") > 0)
        mnuDeleteFine.Enabled = (lvwFineDocuments.Items.Count > 0)
    End Sub
    ''' <summary>
    ''' The same single-row rule is applied to lvwInvoices. Showing payments also needs a non-empty
    ''' SumCover cell.
    ''' </summary>
    Private Sub mnuDocuments_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDocuments.Opening
        mnuToDesktopClient2.Enabled = lvwInvoices.SelectedItems.Count = 1 AndAlso
            Not lvwInvoices.SelectedItems(0).Font.Bold AndAlso lvwInvoices.SelectedItems(0).Tag IsNot Nothing
        mnuDocumentToDesktop2.Enabled = mnuToDesktopClient2.Enabled
        mnuShowInvoicePayments.Enabled = mnuToDesktopClient2.Enabled AndAlso lvwInvoices.SelectedItems.Count > 0 AndAlso lvwInvoices.SelectedItems(0).SubItems("SumCover").Text.Length > 0
        mnuDeleteInvoice.Enabled = (mnuToDesktopClient2.Enabled OrElse lvwInvoices.SelectedItems.Count > 0)
        mnuPrintOneDocument.Enabled = mnuToDesktopClient2.Enabled
        mnuSelect.Enabled = mnuToDesktopClient2.Enabled
    End Sub

    ''' <summary>
    ''' The dialog caption is built from the invoice date, number and payer, and the invoice list
    ''' supplies the InvoiceID column.
    ''' </summary>
    Protected Overridable Sub mnuShowInvoicePayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowInvoicePayments.Click
        Dim drInv As DataRow = CType(lvwInvoices.SelectedItems(0).Tag, DataRow)
        ShowDocumentPayments(drInv("DocumentDate") & " " & drInv("DocumentNumber") & " " & drInv("PayerName"), CLng(drInv("InvoiceID")))
    End Sub

    ''' <summary>
    ''' For fine-list rows, the payments dialog is given RenterExportedInvoiceID instead of
    ''' InvoiceID.
    ''' </summary>
    Protected Overridable Sub mnuShowPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowPayments.Click
        Dim drInv As DataRow = CType(lvwFineDocuments.SelectedItems(0).Tag, DataRow)
        ShowDocumentPayments(drInv("DocumentDate") & " " & drInv("DocumentNumber") & " " & drInv("PayerName"), CLng(drInv("RenterExportedInvoiceID")))
    End Sub
    ''' <summary>
    ''' Opens the payments dialog modally. Using disposes it when it closes.
    ''' </summary>
    Private Sub ShowDocumentPayments(ByVal DocumentPreview As String, ByVal InvoiceID As Long)

        Using frmPayments As New frmShowPayments
        With frmPayments
            .BCObjectUIO = BCObjectUIO
            .mDocumentPreview = DocumentPreview
            .mInvoiceID = InvoiceID
            .ShowDialog()
        End With
        End Using

    End Sub

End Class
