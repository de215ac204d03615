' Serves the counter, fines and tax-value parts of the rent calculation form. Counter data goes
' from btnFillCounters_Click through CreateParametersForCounters to a server property call, and
' FillInfoForCounters lays the rows into lvwCounters. Each list item keeps its DataRow in Tag, and
' the counter menu and print handlers read it back from there. PrepareForFines loads saved
' settings into the fines controls with boolChanging set, then defines the columns of three lists.
' FillFinesByPayments saves those settings back, fetches the fine rows into dtFineRows and passes
' them to PrepareFineRows and then to lvwFines.
Imports BCBaseViews
Imports DalriVan
Imports BCSystem2007

Partial Public Class frmCalculateRent
    Inherits BCViews.BCBaseUCSimple

    ''' <summary>
    ''' Enables the context menu items from the selected tax row's Tag: whether it has a sum,
    ''' whether it already has a document, and its InputType.
    ''' </summary>
    Private Sub mnuMain_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuMain.Opening
        ' With no items or no selection, every item is turned off, including the to-desktop items
        ' that a selected row always turns on.
        If lvwTaxValues.Items.Count <= 0 OrElse lvwTaxValues.SelectedItems.Count <= 0 Then
            mnuEdit.Enabled = False
            mnuDeleteTaxCalculation.Enabled = False
            mnuCalculateTax.Enabled = False
            mnuCalculateTax.Enabled = False
            mnuCounterInput.Enabled = False
            mnuCounterInput.Enabled = False
            mnuEdit.Enabled = False
            mnuDocumentToDesktop.Enabled = False
            mnuToDesktopClient.Enabled = False
            mnuToDeskTopArea.Enabled = False
            mnuToDesktopTax.Enabled = False
            Exit Sub
        End If
        ' tagItem has no declared type, so isnull and item are resolved late at run time, and the
        ' Tag object must expose both members.
        Dim tagItem

        tagItem = lvwTaxValues.SelectedItems(0).Tag
        ' Edit, and with it delete, is allowed only when the row has a sum and no document yet, so
        ' a row that has a document is locked.
        mnuEdit.Enabled = Not tagItem.isnull(My.Resources.con_lvwCalculateRent_Value_Sum) AndAlso _
                tagItem.isnull("DocumentOIDR")
        mnuDeleteTaxCalculation.Enabled = mnuEdit.Enabled
        ' Calculate is offered only while the sum is still empty, which is the opposite of the
        ' edit condition.
        mnuCalculateTax.Enabled = tagItem.isnull(My.Resources.con_lvwCalculateRent_Value_Sum)
        ' InputType 1 shows Calculate and Edit, and 0 shows counter input; any other value hides
        ' all three items.
        mnuCalculateTax.Visible = (tagItem.item("InputType") = 1)
        mnuCounterInput.Visible = (tagItem.item("InputType") = 0)
        mnuCounterInput.Enabled = tagItem.isnull("DocumentOIDR")
        mnuEdit.Visible = (tagItem.item("InputType") = 1)
        ' A document can only be opened when DocumentOIDR holds a value, the reverse of the
        ' counter-input rule above.
        mnuDocumentToDesktop.Enabled = Not tagItem.isnull("DocumentOIDR")
        mnuToDesktopClient.Enabled = True
        mnuToDeskTopArea.Enabled = True
        mnuToDesktopTax.Enabled = True

        tagItem = Nothing
    End Sub

    ''' <summary>
    ''' The standard and extended items work as a pair: each checks itself, clears the other, and
    ''' stores "1" or "2" in the local setting.
    ''' </summary>
    Private Sub mnuStandardForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStandardForm.Click
        mnuStandardForm.Checked = True
        mnuExtendedForm.Checked = False
        BCSystem.BCSettings.SaveBCSettings("O1200100", "RenterInvoceType", "1", IBCSettings.conSaveSettings.Local)
    End Sub

    Private Sub mnuExtendedForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExtendedForm.Click
        mnuStandardForm.Checked = False
        mnuExtendedForm.Checked = True
        BCSystem.BCSettings.SaveBCSettings("O1200100", "RenterInvoceType", "2", IBCSettings.conSaveSettings.Local)
    End Sub

    Private Sub btnFillCounters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillCounters.Click
        ' The parameters go to the server as one string of quoted values. A non-zero ErrCode shows
        ' the error and leaves the list as it was.
        Dim boResult As BOResult = BCObjectUIO.Properties("GetCounterTaxValues", CreateParametersForCounters())
        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageError(boResult.ErrDescription)
        Else
            FillInfoForCounters(boResult.Ds.Tables(0))
        End If
        boResult = Nothing
    End Sub


    ''' <summary>
    ''' Builds five single-quoted values in this order: start date, end date, tax, client and
    ''' address OIDR. An unchecked end date gives '' as the second value. The dates follow the
    ''' current culture's short date format.
    ''' </summary>
    Protected Overridable Function CreateParametersForCounters() As String
        Dim strBillTo As String
        If dtpCountersTo.Checked = True Then
            strBillTo = dtpCountersTo.Value.ToShortDateString()
        Else
            strBillTo = ""
        End If
        Return String.Format("'{0}','{1}','{2}','{3}','{4}'", _
                             dtpCountersFrom.Value.ToShortDateString(), _
                             strBillTo, _
                             txtSTax.SelectedOIDR, _
                             txtSClient.SelectedOIDR, _
                             txtSAddress.SelectedOIDR)
    End Function

    ''' <summary>
    ''' Rows that repeat the previous row's address, client or group get a blank cell, so the list
    ''' reads as a tree. The check only looks at the row before, so the grouping is right only when
    ''' the rows arrive ordered by address, then client, then group.
    ''' </summary>
    Private Sub FillInfoForCounters(ByVal table As DataTable)
        Dim strClientOIDR As String = String.Empty
        Dim strOIDR As String = String.Empty
        Dim strGroup As String = String.Empty
        Dim bold As New Font(Me.Font, FontStyle.Bold)

        lvwCounters.BeginUpdate()
        lvwCounters.Items.Clear()
        ' The sorter is removed so that items keep the query order, which the blank-cell grouping
        ' relies on.
        lvwCounters.ListViewItemSorter = Nothing

        Dim item As ListViewItem
        For Each dsRow As DataRow In table.Rows
            If dsRow.RowState <> DataRowState.Deleted Then

                ' A new address resets the client and group trackers, so the first row under each
                ' address always shows its client and group. For example, rows A/c1/g1, A/c1/g1,
                ' B/c1/g1 show B, c1 and g1 in full on the third row.
                If strOIDR = dsRow("OIDR") Then
                    item = lvwCounters.Items.Add("")
                Else
                    item = lvwCounters.Items.Add(dsRow("AddressName"))
                    strOIDR = dsRow("OIDR")
                    strClientOIDR = String.Empty
                    strGroup = String.Empty
                End If
                With item.SubItems
                    If dsRow("ClientOIDR") = strClientOIDR Then
                        .Add("")
                    Else
                        .Add(dsRow("ClientName").ToString)
                        strClientOIDR = dsRow("ClientOIDR")
                    End If

                    ' The group is compared through ToString, so a null group reads as an empty
                    ' string and stays blank until a named group appears. Each new group cell is
                    ' shaded aqua.
                    If dsRow("GroupName").ToString = strGroup Then
                        .Add("")
                    Else
                        With .Add(dsRow("GroupName").ToString)
                            .BackColor = Drawing.Color.Aqua
                        End With
                        strGroup = dsRow("GroupName").ToString
                    End If

                    .Add(dsRow("TaxName").ToString)
                    .Add(dsRow("DateFrom").ToShortDateString)
                    .Add(dsRow("CounterFrom").ToString)
                    .Add(dsRow("CounterValue").ToString)
                    .Add(dsRow("Value").ToString)
                    .Add(dsRow("Tariff").ToString)
                    ' Two decimals with the last argument False, so no digit grouping is used:
                    ' 1234.5 shows as 1234.50.
                    .Add(FormatNumber(dsRow("SumA"), 2, , , TriState.False))
                End With
                ' The whole DataRow is kept on the item, and the menu handlers read
                ' RenterClientID, DocumentOIDR and ClientOIDR from it.
                item.Tag = dsRow
            End If
        Next

        lvwCounters.EndUpdate()
    End Sub

    ''' <summary>
    ''' Opens the renter client object on the desktop. Its key is the prefix followed by the numeric
    ''' id, and an id of zero means there is no client.
    ''' </summary>
    Private Sub mnuCounterShowClient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCounterShowClient.Click
        Dim iIDR As Int64 = 0
        If lvwCounters.SelectedItems.Count = 0 Then Exit Sub

        iIDR = CLng(CType(lvwCounters.SelectedItems(0).Tag, DataRow)("RenterClientID"))
        If iIDR = 0 Then Exit Sub
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop("O1200100" & iIDR.ToString, False)
    End Sub

    Private Sub mnuCounterToDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCounterToDesktop.Click
        If lvwCounters.SelectedItems.Count = 0 Then Exit Sub
        Dim dsRow As DataRow
        Dim strOIDR As String

        dsRow = CType(lvwCounters.SelectedItems(0).Tag, DataRow)
        strOIDR = dsRow("DocumentOIDR").ToString

        ' An OIDR of nine characters or fewer counts as no document, and that includes the empty
        ' string a null value gives.
        If strOIDR.Length > 9 Then
            BCObjectUIO.BCMainUI.PutBCObjectToDesktop(strOIDR, False)
        End If
    End Sub

    ''' <summary>
    ''' Prints the act for the selected row's client with a preview. The tax and address values are
    ''' passed as Nothing, which String.Format turns into empty strings between the quotes.
    ''' </summary>
    Private Sub mnuCounterPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCounterPrint.Click
        If lvwCounters.SelectedItems.Count = 0 Then Exit Sub
        Dim strParam As String

        Dim dsRow As DataRow = CType(lvwCounters.SelectedItems(0).Tag, DataRow)
        Dim strClientOIDR As String = dsRow("ClientOIDR").ToString
        If strClientOIDR.Length = 0 Then Exit Sub

        Dim strTo As String
        If dtpCountersTo.Checked = True Then
            strTo = dtpCountersTo.Value.ToShortDateString()
        Else
            strTo = ""
        End If
        strParam = String.Format("'{0}','{1}','{2}','{3}','{4}'", _
                                dtpCountersFrom.Value.ToShortDateString(), _
                                strTo, Nothing, _
                                strClientOIDR, Nothing)
        PrintCounter(strParam, True)
    End Sub

    ''' <summary>
    ''' With boolOneInvoice, the report is handed to a preview window and not run here. Otherwise it
    ''' is run at once and its document is sent straight to Print, which suits the batch loop.
    ''' </summary>
    Private Sub PrintCounter(ByVal Param As String, Optional ByVal boolOneInvoice As Boolean = False)
        Dim counterReport As New rptCounter
        Dim prev As New rptReport

        If boolOneInvoice = True Then
            With counterReport
                .BCObjectUIO = BCObjectUIO
                .ParamString = Param
            End With
            prev.Report = counterReport
            prev.Show()
        Else
            With counterReport
                .BCObjectUIO = BCObjectUIO
                .ParamString = Param
                .Run()
                .Document.Print(False, False)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Nothing prints unless the confirmation is answered OK.
    ''' </summary>
    Private Sub btnPrintCounters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintCounters.Click
        If System.Windows.Forms.MessageBox.Show("Ar tikrai norite spausdinti visus aktus?", "SyroLix", Windows.Forms.MessageBoxButtons.OKCancel, Windows.Forms.MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim strClientOIDR As String
        Dim strParam As String
        ' Remembers every client already seen, so a client with many counter rows gets a single
        ' act.
        Dim lstPrintedClients As New System.Collections.Generic.List(Of String)

        Dim strTo As String
        If dtpCountersTo.Checked = True Then
            strTo = dtpCountersTo.Value.ToShortDateString()
        Else
            strTo = ""
        End If

        Dim progressDialog As New BCViews.frmProgressDialog
        progressDialog.Show(BCMainUI.BCInterface)
        progressDialog.lblAction.Text = "Spausdinimas"
        ' The maximum is ten per list row, and each printed client adds one step. With 5 rows for
        ' 3 clients the bar stops at 30 of 50, assuming the default step of 10.
        progressDialog.ProgressBar.Maximum = lvwCounters.Items.Count * 10
        progressDialog.btnCancel.Visible = True
        For intI As Integer = 0 To lvwCounters.Items.Count - 1
            ' Every row is checked, and each client is printed only once.
            strClientOIDR = CType(lvwCounters.Items(intI).Tag, DataRow)("ClientOIDR").ToString
            If Not lstPrintedClients.Contains(strClientOIDR) Then
                lstPrintedClients.Add(strClientOIDR)
                ' A client OIDR of eight characters or fewer is skipped but stays in the list, so
                ' later rows with the same value are skipped too.
                If strClientOIDR.Length > 8 Then
                    strParam = String.Format("'{0}','{1}','{2}','{3}','{4}'", _
                                             dtpCountersFrom.Value.ToShortDateString(), _
                                             strTo, Nothing, _
                                             strClientOIDR, Nothing)
                    PrintCounter(strParam, False)
                    progressDialog.ProgressBar.PerformStep()
                    ' DoEvents lets the dialog handle a Cancel click. The flag is read only after
                    ' each print, so the current act always finishes.
                    Application.DoEvents()
                    If progressDialog.boolCancel Then Exit For
                End If
            End If
        Next
        progressDialog.Close()
    End Sub

    ''' <summary>
    ''' The counter menu is attached only when a row is selected, so right-clicking an empty area or
    ''' an unselected list shows no menu.
    ''' </summary>
    Private Sub lvwCounters_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwCounters.MouseUp
        If lvwCounters.Items.Count > 0 AndAlso lvwCounters.SelectedItems.Count > 0 Then
            lvwCounters.ContextMenuStrip = mnuCounter
        Else
            lvwCounters.ContextMenuStrip = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, and the invoices group shows only while rbCalculated
    ''' is checked.
    ''' </summary>
    Private Sub rbCalculated_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNoCalculated.CheckedChanged, rbCalculated.CheckedChanged
        gbInvoices.Visible = rbCalculated.Checked
    End Sub

    ''' <summary>
    ''' At least one sending option always stays checked. Clearing the last one checks post again,
    ''' which raises this event once more and then finds a box checked.
    ''' </summary>
    Private Sub chkSendByPost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSendByPost.CheckedChanged, chkSendNone.CheckedChanged, chkSendByEmail.CheckedChanged
        If chkSendByPost.Checked = False AndAlso chkSendByEmail.Checked = False AndAlso chkSendNone.Checked = False Then
            chkSendByPost.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Runs in order: control values from the settings first, then the two fixed lists, then the
    ''' fines list.
    ''' </summary>
    Private Sub PrepareForFines()
        PrepareForFines_CommonControls()
        PrepareForFines_ListViews()
        PrepareForFines_ListViewFines()
    End Sub

    Private Sub PrepareForFines_CommonControls()
        ' The Catch stops at the first failing step and shows the error. Controls after that
        ' step keep their previous values.
        Try
            boolChanging = True
            ' Sets the first day of the previous month: first the current month's first day, then
            ' one month back.
            dtpDateTaxes.Value = DateAdd(DateInterval.Month, -1, BCFunctions.DateFirstDay(Today))
            dtpFineDocumentsFrom.Value = Today.ToFirstDateOfMounth
            dtpFineDocumentsTo.Value = Today.ToLastDateOfMounth

            ' FineMaxDays is kept in the Database scope with a default of 180, while the other
            ' fine settings are Local. FillFinesByPayments saves it to the same scope.
            txtFineMaxDays.TextBox.Text = BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "FineMaxDays", "180", IBCSettings.conSaveSettings.Database)

            ' A non-numeric value throws here and jumps to the Catch, so the dates and checkboxes
            ' below keep their old values. A value of 180 gives a start date 180 days before
            ' today.
            Dim days As Integer = CInt(txtFineMaxDays.TextBox.Text)
            days = days * -1

            dtpFineDateFrom.Value = Today.AddDays(days)
            dtpFineDateTo.Value = Today

            ' The implicit string-to-Decimal conversion uses the current culture, so the "0,02"
            ' default reads as 0.02 only where the comma is the decimal separator.
            Dim percentage As Decimal = BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "FinesPercentage", "0,02", IBCSettings.conSaveSettings.Local)
            txtFinesPercentage.Text = percentage.ToString()

            ' Stored integers map straight onto CheckState: 0 is Unchecked, 1 Checked and 2
            ' Indeterminate.
            chkOnlyInvoiceWithDebt.CheckState = CType(CInt(BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "UsePaymentTermin", "1", IBCSettings.conSaveSettings.Local)), CheckState)
            chkWithDebt.CheckState = CType(CInt(BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "FineDocumentsWithDebt", "1", IBCSettings.conSaveSettings.Local)), CheckState)

            chkWithFines.CheckState = CType(CInt(BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "FineDocumentsWithFines", "1", IBCSettings.conSaveSettings.Local)), CheckState)
        Catch ex As Exception
            BCMainUI.MessageError(ex.Message)
        End Try
        ' boolChanging is cleared after the Try, so it is reset even when loading failed.
        boolChanging = False
    End Sub

    ''' <summary>
    ''' Both lists clear their items and columns before adding them again, so repeated calls do not
    ''' stack columns. The Name of each column gives it a key that does not depend on its header
    ''' text.
    ''' </summary>
    Private Sub PrepareForFines_ListViews()
        With lvwInvoices
            .Items.Clear()
            With .Columns
                .Clear()
                .Add(My.Resources.con_lvwCalculateRent_Value_Number, 50, HorizontalAlignment.Left).Name = "RowNumber"
                .Add(My.Resources.con_lvwCalculateRent_Value_Payer, 150, HorizontalAlignment.Left).Name = "PayerName"
                .Add("Klientas", 50, HorizontalAlignment.Left).Name = "ClientName"
                .Add("Kliento kodas", 80, HorizontalAlignment.Center).Name = "ClientInternalCode"
                .Add(My.Resources.con_lvwCalculateRent_Value_Tax, 100, HorizontalAlignment.Left).Name = "TaxName"
                .Add("Mokesčio laikotarpis", 140, HorizontalAlignment.Center).Name = "TaxPeriod"
                .Add("Dokumento data", 80, HorizontalAlignment.Center).Name = "DocumentDate"
                .Add("Dokumento Nr.", 80, HorizontalAlignment.Left).Name = "DocumentNumber"
                .Add("Mokėjimo terminas", 80, HorizontalAlignment.Center).Name = "PaymentTerm"
                .Add("Dokumento suma", 100, HorizontalAlignment.Right).Name = "SumInvoice"
                .Add("Apmokėta suma", 100, HorizontalAlignment.Right).Name = "SumCover"
                .Add(My.Resources.con_lvwCalculateRent_Value_Address, 150, HorizontalAlignment.Left).Name = "Address"
                .Add("Pranešimo siuntimo būdas", 100, HorizontalAlignment.Right).Name = "SendBy"
            End With
        End With

        With lvwFineDocuments
            .Items.Clear()
            With .Columns
                .Clear()
                .Add(My.Resources.con_lvwCalculateRent_Value_Number, 50, HorizontalAlignment.Left).Name = "RowNumber"
                .Add(My.Resources.con_lvwCalculateRent_Value_Payer, 150, HorizontalAlignment.Left).Name = "PayerName"
                .Add("Klientas", 50, HorizontalAlignment.Left).Name = "ClientName"
                .Add("Kliento kodas", 80, HorizontalAlignment.Center).Name = "ClientInternalCode"
                .Add(My.Resources.con_lvwCalculateRent_Value_Tax, 100, HorizontalAlignment.Left).Name = "TaxName"
                .Add("Mokesčio laikotarpis", 140, HorizontalAlignment.Center).Name = "TaxPeriod"
                .Add("Dokumento data", 80, HorizontalAlignment.Center).Name = "DocumentDate"
                .Add("Dokumento Nr.", 80, HorizontalAlignment.Left).Name = "DocumentNumber"
                .Add("Mokėjimo terminas", 80, HorizontalAlignment.Center).Name = "PaymentTerm"
                .Add("Delspinigių dokumento data", 80, HorizontalAlignment.Center).Name = "FineDocumentDate"
                .Add("Delspinigių dokumento Nr.", 80, HorizontalAlignment.Left).Name = "FineDocumentNumber"
                .Add("Delspinigių laikotarpis", 140, HorizontalAlignment.Center).Name = "FinePeriod"
                .Add("Dokumento suma", 100, HorizontalAlignment.Right).Name = "SumInvoice"
                .Add("Apmokėta suma", 100, HorizontalAlignment.Right).Name = "SumPayment"
                .Add("Skolos suma", 100, HorizontalAlignment.Right).Name = "SumDebt"
            End With
        End With
    End Sub

    ''' <summary>
    ''' Column keys match the field names of the fine rows passed to FillRows, and the date columns
    ''' use the yyyy.MM.dd format.
    ''' </summary>
    Private Sub PrepareForFines_ListViewFines()
        With lvwFines
            .AddColumn("PayerName", My.Resources.con_lvwCalculateRent_Value_Payer, HorizontalAlignment.Left, 150)
            .AddColumn("ClientInternalCode", "Kliento kodas", HorizontalAlignment.Left, 80)
            .AddColumn("TaxPeriod", "Mokesčio laikotarpis", HorizontalAlignment.Left, 120)
            .AddColumn("DocumentDate", "Dok. data", HorizontalAlignment.Left, 70, True, "yyyy.MM.dd")
            .AddColumn("DocumentNumber", "Dok. Nr.", HorizontalAlignment.Left, 80)
            .AddColumn("DocumentSum", "Dok.Suma", HorizontalAlignment.Right, 80)
            .AddColumn("PaymentTermin", "Mokėjimo terminas", HorizontalAlignment.Left, 70, True, "yyyy.MM.dd")
            .AddColumn("FinePeriod", "Delspinigių laikotarpis", HorizontalAlignment.Left, 120)
            .AddColumn("SumPaymentToDate", "Apmokėta iki laikotarpio", HorizontalAlignment.Right, 80, False, "")
            .AddColumn("DebtToDate", "Skola iki apm. datos", HorizontalAlignment.Right, 80, True, "")
            .AddColumn("FineDays", "Uždelsta d.", HorizontalAlignment.Center, 80, True, "0")
            ' SumFine goes through ConverterForSumFine rather than a format string, and
            ' CalculateSum asks the list for a total of this column.
            .AddColumn("SumFine", "Delsp. suma", HorizontalAlignment.Right, 80, True, AddressOf ConverterForSumFine).CalculateSum = True
            .AddColumn("FineDocument", "Delsp. dokumentas", HorizontalAlignment.Left, 150, True, "")
            .AddColumn("DatePayment", "Apmokėjimo data", HorizontalAlignment.Left, 70, True, "yyyy.MM.dd")
            .AddColumn("SumPayment", "Apmokėjimas", HorizontalAlignment.Right, 80, True, "")
        End With
    End Sub

    ''' <summary>
    ''' Recomputes the fine into the row itself at display time as FineDays × DebtToDate ×
    ''' percentage / 100, so the column total and later readers of dtFineRows see the current
    ''' percentage. Example: 30 days on a debt of 100 at 0.02 gives 0.6, then 0.60001, shown as
    ''' "0.60". The 0.00001 pushes a value sitting exactly on half a cent upward before
    ''' RoundDecimal.
    ''' </summary>
    Private Function ConverterForSumFine(ByVal Item As Object, ByVal Row As DataRow) As String
        'CalculateSumDelspinigiu
        Row("SumFine") = CDec((((Row("FineDays") * Row("DebtToDate")) * CDec(txtFinesPercentage.Text)) / 100) + 0.00001).RoundDecimal(2)
        Return String.Format("{0:#0.00}", Row("SumFine"))
    End Function

    Private Sub FillFinesByPayments()
        ' The settings are saved before the request, so they persist even when the server call
        ' fails.
        BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FinesPercentage", txtFinesPercentage.Text, IBCSettings.conSaveSettings.Local)
        BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "UsePaymentTermin", CInt(chkOnlyInvoiceWithDebt.CheckState).ToString, IBCSettings.conSaveSettings.Local)
        BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FineMaxDays", txtFineMaxDays.TextBox.Text, IBCSettings.conSaveSettings.Database)

        Dim boResult As BOResult = BCObjectUIO.BCMainUI.Properties("DO1200200_GetFinesByPayments", GetFineParameters())
        ' On error the method exits, leaving dtFineRows and the fines list unchanged.
        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageError(boResult.ErrDescription)
            Exit Sub
        End If

        ' The table is kept in the field so that other members can use it. PrepareFineRows works
        ' on it before FillRows displays it.
        dtFineRows = boResult.Table
        boResult = Nothing
        PrepareFineRows(dtFineRows)
        lvwFines.FillRows(dtFineRows)
    End Sub
End Class
