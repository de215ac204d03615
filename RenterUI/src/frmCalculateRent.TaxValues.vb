' Loads renter tax values for a chosen month range, tax, client and address into a list view, and
' opens dialogs to calculate or edit them. On load, InitForm binds the three selectors, restores
' the saved period, sets the invoice-form menu check and builds the list columns. btnFill saves
' the period and starts an asynchronous query whose callback, TableFillingCompleted, passes the
' rows to Fill. btnCancel aborts the command held in cmdTaxesList. Fill stores each source DataRow
' in its list item's Tag, and the edit, calculate and desktop handlers read it back from there.
Imports System.Data.SqlClient
Imports BCSystem2007
Imports TradeUI
Imports DalriVan
Imports BCViews
Imports BCBaseViews
Imports BCCommonUI.CommonControls

Partial Public Class frmCalculateRent
    Inherits BCBaseUCSimple
    ''' <summary>
    ''' Its lookup object is set in InitForm, and its SelectedOIDR is used both in the query
    ''' parameters and as the area passed to the calculate dialog.
    ''' </summary>
    Public WithEvents txtSAddress As BCViews.txtSelect


    Private Sub frmCalculateRent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Returns early in the designer so that settings and object lookups are not run at design
        ' time.
        If Me.DesignMode Then Return
        Call InitForm()
    End Sub

    Overridable Sub InitForm()
        DocumentRowIndex = -1
        SetCursorWait()

        Dim sPeriod() As String
        Dim sTmp As String

        With BCObjectUIO.BCMainUI
            ' Each selector gets its lookup object from the main UI by the given code.
            txtSTax.BCObjectUIO = .GetObjectUIOtemp("O1200200", True)
            txtSClient.BCObjectUIO = .GetObjectUIOtemp("O1200100", True)
            txtSAddress.BCObjectUIO = .GetObjectUIOtemp("O1200600", True)
        End With

        ' The pickers default to the current month. The saved setting below overrides this, and
        ' its own default is the same month in the stored "from|to" form.
        dtpFrom.Value = Date.Today.ToFirstDateOfMounth()
        dtpTo.Value = Date.Today.ToLastDateOfMounth()

        sTmp = BCSystem2007.BCMainUI.BCSettings.GetBCSettings( _
            "RenterTaxCalculation", "CalculatePeriod", _
            Date.Today.ToFirstDateOfMounth.ToUniversalDateString + "|" + Date.Today.ToLastDateOfMounth.ToUniversalDateString)
        sPeriod = sTmp.Split(New String() {"|"}, StringSplitOptions.None)
        If sPeriod.Length = 2 Then
            dtpFrom.Value = Date.Parse(sPeriod(0))
            dtpTo.Value = Date.Parse(sPeriod(1))
        End If

        ' The invoice and counter ranges start as copies of the main period. dtpInvoiceTo already
        ' equals dtpTo here, so the counter range gets the same end.
        dtpInvoiceFrom.Value = dtpFrom.Value
        dtpInvoiceTo.Value = dtpTo.Value

        dtpCountersFrom.Value = dtpFrom.Value
        dtpCountersTo.Value = dtpInvoiceTo.Value

        ' The setting is read as a number. A value of 1 checks the standard form and 2 checks the
        ' extended form. Any other value leaves both menu items as they are.
        Select Case CInt(BCSystem2007.BCSystem.BCSettings.GetBCSettings("O1200100", "RenterInvoceType", "1"))
            Case 1
                Me.mnuStandardForm.Checked = True
            Case 2
                Me.mnuExtendedForm.Checked = True
        End Select
        ' Columns are created before any fill, because Fill adds subitems by position and relies
        ' on this column order.
        Call CreateLvwColumns()

        SetCursorDefault()

        Call PrepareForFines()
    End Sub

    Protected Overridable Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
        ' The period is saved before the query, so the next InitForm restores the range that was
        ' just requested.
        SaveCalculateSettings()
        Dim procBO As BOResultCommon

        If rbCalculated.Checked Then
            ' Calculated mode reuses the same parameter string and appends an empty argument plus
            ' the ToInt result of rbCreatedInvoices.Checked.
            procBO = BCObjectUIO.PropertiesA("GetTaxValuesCalculated", CreateParameters() + String.Format(",'',{0}", rbCreatedInvoices.Checked.ToInt()), Me, New BCSystem2007.BCObjectUIO.callbackDelegate(AddressOf Me.TableFillingCompleted))
        Else
            procBO = BCObjectUIO.PropertiesA("GetTaxValuesNoCalculated", CreateParameters(), Me, New BCSystem2007.BCObjectUIO.callbackDelegate(AddressOf Me.TableFillingCompleted))
        End If
        ' On an error code, the command reference is cleared and no timer is started, so there is
        ' nothing for Cancel to abort.
        If procBO.ErrCode <> 0 Then
            cmdTaxesList = Nothing
            BCSystem2007.BCMainUI.MessageError(procBO.ErrDescription)
            Exit Sub
        End If
        ' The command is kept so that btnCancel can cancel it while the callback is pending.
        cmdTaxesList = procBO.BCProperty


        BcElapsedTimerTaxes.StartTimerWithDisabling(btnCancel)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancels the pending command, drops the reference and stops the elapsed timer.
        Call MyBase.CancelAsynchSQLCommand(cmdTaxesList)
        cmdTaxesList = Nothing
        BcElapsedTimerTaxes.StopTimer()
    End Sub

    ''' <summary>
    ''' Callback from the asynchronous query. A Nothing or empty table clears the list, and any
    ''' other table goes through Fill. In both cases the elapsed timer stops here.
    ''' </summary>
    Protected Friend Sub TableFillingCompleted(ByVal tbl As DataTable)
        If tbl Is Nothing OrElse tbl.Rows.Count = 0 Then
            lvwTaxValues.Items.Clear()
        Else
            Call Fill(tbl)
        End If
        BcElapsedTimerTaxes.StopTimer()
    End Sub

    Protected Friend Sub SaveCalculateSettings()
        ' Writes the same "from|to" text that InitForm splits. dtpTo's value is saved even when it
        ' is unchecked.
        BCMainUI.BCSettings.SaveBCSettings("RenterTaxCalculation", "CalculatePeriod", Me.dtpFrom.Value.ToUniversalDateString + "|" + Me.dtpTo.Value.ToUniversalDateString)
    End Sub
    ''' <summary>
    ''' Builds the single-quoted, comma-separated argument list for the query. When dtpTo is
    ''' unchecked, the second argument is an empty pair of quotes. Dates use ToShortDateString, so
    ''' their format follows the current culture.
    ''' </summary>
    Protected Overridable Function CreateParameters() As String

        Dim sTo As String
        If dtpTo.Checked Then
            sTo = dtpTo.Value.ToShortDateString
        Else
            sTo = ""
        End If

        Return String.Format("'{0}','{1}','{2}','{3}','{4}'", dtpFrom.Value.ToShortDateString, sTo, txtSTax.SelectedOIDR, _
                           txtSClient.SelectedOIDR, txtSAddress.SelectedOIDR)


    End Function

    ''' <summary>
    ''' Groups rows only by comparing each row with the one before it. A new ClientOIDR gets the
    ''' next number and the client name, and a repeat gets blanks. Within a client, a TaxType equal
    ''' to the previous one shows blank. For example, rows A/T1, A/T1, A/T2, B/T1 give numbers 1,
    ''' "", "", 2 and tax cells T1, "", T2, T1.
    ''' </summary>
    Protected Sub Fill(ByVal table As DataTable)
        lvwTaxValues.BeginUpdate()
        lvwTaxValues.Items.Clear()
        ' The sorter is removed so items stay in the row order the grouping depends on.
        lvwTaxValues.ListViewItemSorter = Nothing

        Dim sOldClient As String = ""
        Dim sOldTax As String = ""
        Dim nOldTariff As Decimal = 0
        Dim nOldValue As Decimal = 0

        Dim Font As Drawing.Font = lvwTaxValues.Font
        ' The strikeout font marks rows with a CanceledDate, and also document numbers that have a
        ' CreditInvoiceNumber.
        Dim FontCancel As New Drawing.Font(lvwTaxValues.Font, FontStyle.Strikeout)
        Dim nNum As Integer = 0

        For Each row As DataRow In table.Rows
            If row.IsNull("CanceledDate") Then
                Font = lvwTaxValues.Font
            Else
                Font = FontCancel
            End If
            Dim LI As ListViewItem = lvwTaxValues.Items.Add(String.Empty)
            If sOldClient = row.Item("ClientOIDR") Then
                LI.SubItems.Add(String.Empty)
            Else
                LI.SubItems.Add(row.Item("ClientName"))
                sOldClient = CStr(row.Item("ClientOIDR"))
                ' The tax trackers reset on each client change, so the first tax of every client
                ' is always shown.
                sOldTax = String.Empty
                nOldTariff = 0
                nOldValue = 0
                nNum += 1
                LI.Text = nNum.ToString
            End If
            ' Without this, the per-subitem Font and the dark-gray tariff BackColor would be
            ' ignored in favour of the item style.
            LI.UseItemStyleForSubItems = False
            With LI.SubItems
                .Add(row.Item("AddressName").ToString()).Font = Font
                ' Rows with an empty TaxType get only the number, client and address cells, and
                ' the later columns stay absent.
                If row.Item("TaxType").ToString.Length > 0 Then
                    If sOldTax = row.Item("TaxType") Then
                        .Add(String.Empty)
                        .Add(row.Item("TaxTariff").ToString()).BackColor = Drawing.Color.DarkGray
                        .Add(row.Item("TaxValue").ToString())
                        .Add(row.Item("PeriodicityByMonth").ToString())
                    Else
                        .Add(row.Item("TaxType").ToString())
                        .Add(row.Item("TaxTariff").ToString()).BackColor = Drawing.Color.DarkGray
                        .Add(row.Item("TaxValue").ToString())
                        .Add(row.Item("PeriodicityByMonth").ToString())
                        sOldTax = CStr(row.Item("TaxType"))
                    End If
                    nOldTariff = CDec(row.Item("TaxTariff"))
                    ' A TaxValue that cannot convert to Decimal falls back to 0 instead of
                    ' stopping the fill.
                    Try
                        nOldValue = CDec(row.Item("TaxValue"))
                    Catch ex As Exception
                        nOldValue = 0
                    End Try
                    ' When SumA is null, six empty cells keep the sum, date, period and document
                    ' columns aligned.
                    If row.IsNull("SumA") = False Then
                        .Add(row.Item("SumA").ToString())
                        .Add(row.Item("CreateDate").ToString()).Font = Font
                        ' Null dates are shown through ToString, and non-null dates are formatted
                        ' by a late-bound ToShortDateString.
                        If row.IsNull("DateFrom") Then
                            .Add(row.Item("DateFrom").ToString())
                        Else
                            .Add(row.Item("DateFrom").ToShortDateString()).Font = Font
                        End If
                        If row.IsNull("DateTo") Then
                            .Add(row.Item("DateTo").ToString())
                        Else
                            .Add(row.Item("DateTo").ToShortDateString()).Font = Font
                        End If
                        ' The credit-invoice strikeout applies only when the result table has that
                        ' column.
                        If row.Table.Columns.Contains("CreditInvoiceNumber") Then
                            If row.IsNull("CreditInvoiceNumber") Then
                                .Add(row.Item("DocumentNumber").ToString())
                            Else
                                .Add(row.Item("DocumentNumber").ToString()).Font = FontCancel
                            End If
                        Else
                            .Add(row.Item("DocumentNumber").ToString())
                        End If
                        If row.IsNull("DocumentDate") Then
                            .Add(row.Item("DocumentDate").ToString())
                        Else
                            .Add(row.Item("DocumentDate").ToShortDateString())
                        End If
                    Else
                        .Add(String.Empty)
                        .Add(String.Empty)
                        .Add(String.Empty)
                        .Add(String.Empty)
                        .Add(String.Empty)
                        .Add(String.Empty)
                    End If
                End If
            End With
            ' Edit, calculate and desktop handlers recover the DataRow from this Tag.
            LI.Tag = row
        Next

        lvwTaxValues.EndUpdate()
    End Sub

    ''' <summary>
    ''' Column positions fix the subitem indexes used by EditValue and EditCounter: 4 tariff, 5
    ''' value, 7 sum, 8 calculated date. Formats such as "#0.00#" and "d" are passed to AddColumn.
    ''' </summary>
    Private Sub CreateLvwColumns()
        With lvwTaxValues
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .Columns.Clear()
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .LabelTotalColumnIndex = 1

            Call .AddColumn("colRowNumber", My.Resources.con_lvwCalculateRent_Value_Number, HorizontalAlignment.Left, 40, False, "")
            Call .AddColumn("colKlient", My.Resources.con_lvwCalculateRent_Value_Payer, HorizontalAlignment.Left, 168, False, "")
            Call .AddColumn("colAddress", My.Resources.con_lvwCalculateRent_Value_Address, HorizontalAlignment.Left, 190, False, "")
            Call .AddColumn("colTax", My.Resources.con_lvwCalculateRent_Value_Tax, HorizontalAlignment.Left, 189, False, "")
            Call .AddColumn("colTariff", My.Resources.con_lvwCalculateRent_Value_Tariff, HorizontalAlignment.Right, 60, False, "#0.00#")
            Call .AddColumn("colValue", My.Resources.con_lvwCalculateRent_Value_Calculatedvalue, HorizontalAlignment.Right, 79, False, "#0.00#")
            Call .AddColumn("colPeriodicity", My.Resources.con_lvwCalculateRent_Value_Peroid, HorizontalAlignment.Center, 80, False, "")
            Call .AddColumn("colSum", My.Resources.con_lvwCalculateRent_Value_Sum, HorizontalAlignment.Right, 80, False, "#0.00")
            Call .AddColumn("colDate", My.Resources.con_lvwCalculateRent_Value_Calculated, HorizontalAlignment.Center, 80, False, "d")
            Call .AddColumn("colFrom", My.Resources.con_lvwCalculateRent_Value_From, HorizontalAlignment.Center, 80, False, "d")
            Call .AddColumn("colTo", My.Resources.con_lvwCalculateRent_Value_To, HorizontalAlignment.Center, 80, False, "d")
            Call .AddColumn("colInvoice", My.Resources.con_lvwCalculateRent_Value_Account, HorizontalAlignment.Left, 95, False, "")
            Call .AddColumn("colData", My.Resources.con_lvwCalculateRent_Value_Date, HorizontalAlignment.Left, 80, False, "")

        End With
    End Sub

    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        ' Passes every list item, whereas the context-menu command passes only the selected ones.
        ShowCalculateDialog(Me.lvwTaxValues.Items)
    End Sub

    ''' <summary>
    ''' Snaps From to the first day of its month. If that passes To, To moves to the last day of
    ''' From's month, and its checked state is restored afterwards. The handler re-enters once from
    ''' its own assignment, but the value is already snapped then.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
        dtpFrom.Value = BCSystem2007.BCFunctions.DateFirstDay(dtpFrom.Value)
        If dtpFrom.Value > dtpTo.Value Then
            Dim bCheck As Boolean = dtpTo.Checked
            dtpTo.Value = BCSystem2007.BCFunctions.DateLastDay(dtpFrom.Value)
            dtpTo.Checked = bCheck
        End If
    End Sub

    Private Sub dtpTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTo.ValueChanged
        ' An unchecked To is open-ended, so it is neither snapped nor range-checked.
        If dtpTo.Checked = False Then Exit Sub
        dtpTo.Value = BCSystem2007.BCFunctions.DateLastDay(dtpTo.Value)
        If dtpFrom.Value > dtpTo.Value Then
            ' Moving From fires its own handler, which leaves To alone because From is now not
            ' later than To.
            dtpFrom.Value = BCSystem2007.BCFunctions.DateFirstDay(dtpTo.Value)
        End If
    End Sub

    ''' <summary>
    ''' Applies the same first-day and last-day rules as the main period, for the counter range.
    ''' </summary>
    Private Sub dtpCountersFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpCountersFrom.ValueChanged
        dtpCountersFrom.Value = BCSystem2007.BCFunctions.DateFirstDay(dtpCountersFrom.Value)
        If dtpCountersFrom.Value > dtpCountersTo.Value Then
            Dim bCheck As Boolean = dtpCountersTo.Checked
            dtpCountersTo.Value = BCSystem2007.BCFunctions.DateLastDay(dtpCountersFrom.Value)
            dtpCountersTo.Checked = bCheck
        End If
    End Sub

    Private Sub dtpCountersTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpCountersTo.ValueChanged
        If dtpCountersTo.Checked = False Then Exit Sub
        dtpCountersTo.Value = BCSystem2007.BCFunctions.DateLastDay(dtpCountersTo.Value)
        If dtpCountersFrom.Value > dtpCountersTo.Value Then
            dtpCountersFrom.Value = BCSystem2007.BCFunctions.DateFirstDay(dtpCountersTo.Value)
        End If
    End Sub

    Private Sub lvwTaxValues_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lvwTaxValues.KeyPress
        ' Enter opens the same editor as a double-click.
        If e.KeyChar = ChrW(Keys.Enter) Then
            EditTaxeValue()
        End If
    End Sub

    Private Sub lvwTaxValues_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwTaxValues.KeyUp

    End Sub

    Private Sub lvwTaxValues_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTaxValues.MouseDoubleClick
        EditTaxeValue()
    End Sub

    ''' <summary>
    ''' Does nothing without a selection, or when the row has a non-empty DocumentNumber. Otherwise,
    ''' InputType 0 opens the counter dialog. Any other InputType opens the value dialog, but only
    ''' when the column named by the sum resource string is non-null.
    ''' </summary>
    Private Sub EditTaxeValue()
        If Me.lvwTaxValues.SelectedItems.Count = 0 Then Exit Sub
        Dim drRow As DataRow = CType(Me.lvwTaxValues.SelectedItems.Item(0).Tag, DataRow)
        If drRow.Table.Columns.Contains("DocumentNumber") _
        AndAlso drRow.Item("DocumentNumber").ToString.Length > 0 Then Exit Sub

        If drRow.Item("InputType") = 0 Then 'ввод сумматора
            EditCounter(lvwTaxValues.SelectedItems.Item(0))
        Else
            If drRow.IsNull(My.Resources.con_lvwCalculateRent_Value_Sum) = False Then
                EditValue()
            End If
        End If
    End Sub

    Private Sub lvwTaxValues_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTaxValues.MouseUp

    End Sub

    Private Sub mnuToDesktopClient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDesktopClient.Click
        ' These desktop commands read the first selected item, so they need a selection to exist.
        Dim drRow As DataRow = CType(Me.lvwTaxValues.SelectedItems.Item(0).Tag, DataRow)
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CStr(drRow.Item("ClientOIDR")))
    End Sub

    Private Sub mnuToDesktopTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDesktopTax.Click
        Dim drRow As DataRow = CType(Me.lvwTaxValues.SelectedItems.Item(0).Tag, DataRow)
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CStr(drRow.Item("TaxOIDR")))
    End Sub

    Private Sub mnuToDeskTopArea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTopArea.Click
        Dim drRow As DataRow = CType(Me.lvwTaxValues.SelectedItems.Item(0).Tag, DataRow)
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CStr(drRow.Item("AreaOIDR")))
    End Sub

    Private Sub mnuDocumentToDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentToDesktop.Click
        ' The document variant swallows any exception, so no selection or an unconvertible value
        ' simply does nothing.
        Try
            Dim drRow As DataRow = CType(Me.lvwTaxValues.SelectedItems.Item(0).Tag, DataRow)
            BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CStr(drRow.Item("DocumentOIDR")))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuCalculateTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCalculateTax.Click
        ShowCalculateDialog(Me.lvwTaxValues.SelectedItems)
    End Sub
    ''' <summary>
    ''' Receives either the whole item collection or only the selection as Object. It copies the
    ''' period and the address and tax selections into the dialog. Using disposes the dialog once it
    ''' closes.
    ''' </summary>
    Private Sub ShowCalculateDialog(ByVal SelectedItems As Object)
        Using frmO As New frmCalculate
        With frmO
            .BCObjectUIO = BCObjectUIO
            .SelectedItems = SelectedItems
            .dtpFrom.Value = dtpFrom.Value
            .dtpTo.Value = Me.dtpTo.Value
            .RenterAddressAreaOIDR = Me.txtSAddress.SelectedOIDR
            .RenterTaxOIDR = Me.txtSTax.SelectedOIDR
            .ShowDialog()
        End With
        End Using
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        EditValue()
    End Sub

    ''' <summary>
    ''' After OK, re-reads tariff, value, sum and creation date from the same DataRow given to the
    ''' dialog. Changes made through .row therefore appear in subitems 4, 5, 7 and 8 of the selected
    ''' item.
    ''' </summary>
    Private Sub EditValue()
        Using frmO As New frmTaxValue
        With frmO
            Dim drRow As DataRow = CType(Me.lvwTaxValues.SelectedItems.Item(0).Tag, DataRow)
            .row = drRow
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
            If .boolOK Then
                With Me.lvwTaxValues.SelectedItems.Item(0).SubItems
                    .Item(4).Text = CStr(drRow.Item("TaxTariff"))
                    .Item(5).Text = CStr(drRow.Item("TaxValue"))
                    .Item(7).Text = CStr(drRow.Item(My.Resources.con_lvwCalculateRent_Value_Sum))
                    .Item(8).Text = CStr(drRow.Item("CreateDate"))
                End With
            End If
        End With
        End Using
    End Sub

    ''' <summary>
    ''' One dialog instance is reused for consecutive rows. While chkNext is checked and OK is
    ''' pressed, the selection advances to the next item and the dialog reopens on that item's row.
    ''' DateFrom is set once for all of them.
    ''' </summary>
    Private Sub EditCounter(ByVal LI As ListViewItem)
        Using frmO As New frmCounterInput
        Dim drRow As DataRow = CType(LI.Tag, DataRow)

        With frmO
            .BCObjectUIO = BCObjectUIO
            .DateFrom = Me.dtpFrom.Value
            Do
                .row = drRow
                .ShowDialog()
                If .boolOK Then
                    ' Updates the selected item, which after advancing is the new LI, using the
                    ' same subitem indexes as EditValue.
                    With Me.lvwTaxValues.SelectedItems.Item(0).SubItems
                        .Item(4).Text = drRow.Item("TaxTariff").ToString
                        .Item(5).Text = drRow.Item("TaxValue").ToString
                        .Item(7).Text = drRow.Item(My.Resources.con_lvwCalculateRent_Value_Sum).ToString
                        .Item(8).Text = drRow.Item("CreateDate").ToString
                    End With
                    If .chkNext.Checked Then
                        Try
                            LI.Selected = False
                            ' Past the last item the index is out of range. For example, from
                            ' index 4 of 5 items, index 5 throws. The loop then ends with the
                            ' previous item already deselected.
                            LI = lvwTaxValues.Items.Item(LI.Index + 1)
                            LI.Selected = True
                            drRow = CType(LI.Tag, DataRow)
                        Catch ex As Exception
                            Exit Do
                        End Try
                    Else
                        Exit Do
                    End If
                Else
                    Exit Do
                End If
            Loop
        End With
        End Using
    End Sub

End Class
