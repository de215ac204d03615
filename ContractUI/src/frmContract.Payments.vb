' Fills the contract form's payment tabs (payment documents, payment plan, actual payments and
' payment templates) and handles cancelling, saving and validating the form. The lists come from
' BCObjectUIO.Properties queries and from the object's in-memory ContractPaymentPlans table.
' FillPaymentPlan recomputes the shared field dPaymentSum, and FillPaymentFact subtracts the
' actual total from it. The plan list therefore has to be filled before the actual-payment list
' for the balance row to match. Edits to plan rows stay in the DataSet until btnSave_Click copies
' the controls into Fields and calls Save, or btnCancel_Click rejects them.
Imports DalriVan
Imports BCCommonUI
Imports BCSystem2007

Partial Public Class frmContract

  Inherits BCViews.BCBaseUC

    Private conContract_PROJECT As String = "Projektas"
#Region "Private Methods - Fill Lists"

#Region "Payment Documents"

    ''' <summary>
    ''' Clears and refills the document list from the GetDocumentPayments query. Rows with SortOrder
    ''' 0 become document lines; the other rows become payment lines beneath them. Amount is never
    ''' reset inside the loop, so each document line's last column shows a running total. That total
    ''' covers the earlier payment lines dated on or before the previous document's PayDate.
    ''' Example: doc A (PayDate 10th), payment 100 on the 5th, payment 50 on the 12th, then doc B,
    ''' so B shows 100.
    ''' </summary>
    Private Sub FillPaymentDocuments()

        With lvwDocPayments
            ' Columns are created only on the first fill, so repeated refills do not duplicate
            ' headers.
            If .Columns.Count = 0 Then
                .AddColumn("", "Numeris", HorizontalAlignment.Left, 100, True, "")
                .AddColumn("", "Data", HorizontalAlignment.Left, 100, True, "")
                .AddColumn("", "Suma", HorizontalAlignment.Right, 100, True, "")
                .AddColumn("", "Valiuta", HorizontalAlignment.Left, 70, True, "")
                .AddColumn("", "Likutis", HorizontalAlignment.Right, 100, True, "")
                .AddColumn("", "Data(planas)", HorizontalAlignment.Left, 100, True, "")
                .AddColumn("", "Suma(planas)", HorizontalAlignment.Right, 100, True, "")
                .AddColumn("", "Faktas", HorizontalAlignment.Right, 100, True, "")
            End If
        End With

        lvwDocPayments.Items.Clear()

        With lvwDocPayments
            .SmallImageList = BCMainUI.BCInterface.imlcat
        End With

        ' For a new contract the list is left empty and no query is made.
        If boolNew Then Exit Sub

        Dim ResultD As BOResult
        ' The object's OIDR is passed as a quoted literal inside the argument string.
        ResultD = BCObjectUIO.Properties("GetDocumentPayments", String.Format("'{0}'", BCObjectUIO.OIDR))

        If ResultD.ErrCode <> 0 Then
            BCMainUI.MessageError(ResultD.ErrDescription)
            Exit Sub
        End If

        Dim dt As DataTable = ResultD.Ds.Tables(0)

        Dim itm As ListViewItem
        Dim drow As DataRow

        Dim Amount As Decimal
        Dim DatePayDepo As Date

        For Each drow In dt.Rows

            itm = lvwDocPayments.Items.Add(drow("Preview").ToString())
            ' Turning off the item style lets individual subitems, such as the bold sum, keep
            ' their own font.
            itm.UseItemStyleForSubItems = False
            itm.Font = ActualInfoHeaderFont

            With itm.SubItems
                .Add(CType(drow("Date"), Date).ToShortDateString())
                With .Add(String.Format("{0:#0.00}", drow("SumA")))
                    .Font = ActualInfoHeaderFont
                End With

                .Add(drow("CurrCode").ToString())

                If drow("SortOrder") = 0 Then
                    itm.ImageKey = drow("DocumentTypeCode").ToString()
                    .Add(String.Format("{0:#0.00}", drow("DocumentDebt")))
                    .Add(String.Format("{0:d}", drow("PayDate")))
                    .Add(String.Format("{0:#0.00}", drow("SumA")))
                    ' Amount here holds the payment sums gathered so far, not a value from this
                    ' row.
                    .Add(String.Format("{0:#0.00}", Amount))

                    ' A missing PayDate falls back to today; the string round trip drops the time
                    ' part so the later <= comparison works on whole dates.
                    If drow.IsNull("PayDate") Then
                        DatePayDepo = CType(Now().ToShortDateString(), Date)
                    Else
                        DatePayDepo = CType(drow("PayDate"), Date)

                    End If

                Else

                    .Add("")
                    .Add("")
                    .Add("")
                    .Add("")
                    .Add(drow("info").ToString())

                    ' Before the first document row DatePayDepo is still the default Date value,
                    ' so leading payment rows are not counted.
                    If drow("Date") <= DatePayDepo Then Amount = Amount + drow("SumA")

                End If

            End With

            ' The DataRow in Tag is what the desktop menu handler reads its OIDR from.
            itm.Tag = drow

        Next


    End Sub

    Private Sub mnuPaymentDocumentToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaymentDocumentToDeskTop.Click
        ' Assumes an item is selected; lvwDocPayments_MouseUp enables the menu only when there is
        ' a selection.
        Dim drwSel As DataRow = lvwDocPayments.SelectedItems.Item(0).Tag
        BCMainUI.PutBCObjectToDesktop(drwSel("OIDR"), False)

    End Sub

    Private Sub lvwDocPayments_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwDocPayments.MouseUp
        mnuPaymentDocuments.Enabled = (lvwDocPayments.SelectedItems.Count <> 0)
    End Sub

#End Region

#Region "Payment Plan"

    ''' <summary>
    ''' Lists the plan rows from the in-memory table and keeps a running planned total in
    ''' dPaymentSum. Each row's actual amount paid up to its date is compared with that cumulative
    ''' plan. Example: plans of 100 and 200 with 150 paid by the second date give a cumulative plan
    ''' of 300 against 150, so the cell turns red. Ends by re-running ValidateInput.
    ''' </summary>
    Private Sub FillPaymentPlan()

        With lvwPaymentPlan
            If .Columns.Count = 0 Then
                .AddColumn("", "Data", HorizontalAlignment.Left, 90, True, "")
                .AddColumn("", "Suma", HorizontalAlignment.Right, 80, True, "")
                .AddColumn("", "Valiuta", HorizontalAlignment.Left, 70, True, "")
                .AddColumn("", "Planas datai", HorizontalAlignment.Right, 100, True, "")
                .AddColumn("", "Faktas datai", HorizontalAlignment.Right, 100, True, "")
                .AddColumn("", "Aprašymas", HorizontalAlignment.Left, 350, True, "")
            End If
        End With

        lvwPaymentPlan.Items.Clear()

        ' Reset on every fill because FillPaymentFact reads this field for its balance row.
        dPaymentSum = 0

        Dim drowCurr As DataRow
        Dim dSumPaid As Double

        For Each drowCurr In BCObjectUIO.Ds.Tables("ContractPaymentPlans").Rows

            ' Rows deleted from the plan stay in the table until the changes are accepted, and
            ' reading their current values would throw, so they are skipped.
            If Not drowCurr.RowState = DataRowState.Deleted Then

                With lvwPaymentPlan.Items.Add(CType(drowCurr("PaymentDate"), Date).ToShortDateString())
                    .UseItemStyleForSubItems = False
                    With .SubItems
                        .Add(String.Format("{0:#0.00}", drowCurr("PaymentSum")))
                        dPaymentSum = dPaymentSum + CType(drowCurr("PaymentSum"), Decimal)
                        .Add(GetCurrencyCode(drowCurr("CurrencyID"), drowCurr("CurrencyCode").ToString()))
                        .Add(String.Format("{0:#0.00}", dPaymentSum))
                        ' Each visible plan row triggers its own GetContractPaymentFact query
                        ' through GetPaymentFactSumForDate.
                        dSumPaid = GetPaymentFactSumForDate(drowCurr("PaymentDate"))
                        .Add(String.Format("{0:#0.00}", dSumPaid))
                        ' Subitem 4 is the actual-to-date column; index 0 is the item's own date
                        ' text.
                        If dSumPaid < Convert.ToDouble(dPaymentSum) Then .Item(4).ForeColor = Color.Red
                        .Add(drowCurr("PaymentDescription"))
                    End With
                    .Tag = drowCurr
                End With

            End If

        Next

        ' The totals row gets no Tag, which is how the MouseUp handler keeps Edit and Delete
        ' disabled on it.
        With lvwPaymentPlan.Items.Add("Viso:")
            .UseItemStyleForSubItems = True
            .Font = New Font(lvwPaymentPlan.Font, FontStyle.Bold)
            .SubItems.Add(String.Format("{0:#0.00}", dPaymentSum))

        End With

        ValidateInput()

    End Sub

    ''' <summary>
    ''' Returns the row's own code when it has one. Otherwise it looks up CurrencyID in a currency
    ''' list loaded once and cached in dtCurrencyList, and returns an empty string when no match is
    ''' found.
    ''' </summary>
    Private Function GetCurrencyCode(ByVal CurrencyID As Integer, ByVal Code As String) As String
        If Code.Length > 0 Then Return Code

        If dtCurrencyList Is Nothing Then
            ' The list is fetched with today's date and then reused for the life of the form.
            dtCurrencyList = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0002200", False).Properties("GetCurrencyList", String.Format("'{0}'", Date.Now().ToShortDateString)).Ds.Tables(0)
        End If

        Dim drow() As DataRow
        drow = dtCurrencyList.Select(String.Format("ID={0}", CurrencyID))

        If drow.Length > 0 Then Return drow(0)("Code").ToString()
        Return String.Empty
    End Function


#End Region

    ''' <summary>
    ''' Opens the plan-payment dialog on the given row, or on no row when called without one, and
    ''' refills the plan only when the dialog reports boolOK.
    ''' </summary>
    Private Sub EditPlanPayment(Optional ByVal Row As DataRow = Nothing)

        Dim frmE As New frmPlanPayment()

        With frmE
            .BCObjectUIO = Me.BCObjectUIO
            .Row = Row
            .dtCurrency = dtCurrencyList
            .ShowDialog()
            If .boolOK Then FillPaymentPlan()
        End With

    End Sub

    Private Sub mnuPlanPaymentNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlanPaymentNew.Click
        EditPlanPayment()    ' creates new row
    End Sub

    Private Sub mnuPlanPaymentEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlanPaymentEdit.Click
        Dim drowEditing As DataRow = lvwPaymentPlan.SelectedItems.Item(0).Tag
        EditPlanPayment(drowEditing)

    End Sub

    Private Sub lvwPaymentPlan_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPaymentPlan.DoubleClick
        If mnuPlanPaymentEdit.Enabled Then
            mnuPlanPaymentEdit_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lvwPaymentPlan_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwPaymentPlan.MouseUp
        ' Edit and Delete are enabled only for a selected item that carries a DataRow, which
        ' excludes the totals row.
        mnuPlanPaymentEdit.Enabled = (lvwPaymentPlan.SelectedItems.Count > 0) AndAlso (Not lvwPaymentPlan.SelectedItems.Item(0).Tag Is Nothing)
        mnuPlanPaymentDelete.Enabled = mnuPlanPaymentEdit.Enabled
    End Sub

    Private Sub mnuPlanPaymentDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlanPaymentDelete.Click
        Dim drowDeleting As DataRow = lvwPaymentPlan.SelectedItems.Item(0).Tag
        ' Delete only marks the row as deleted (an unsaved new row is removed outright). Saving
        ' persists the change and Cancel's RejectChanges restores it.
        drowDeleting.Delete()
        FillPaymentPlan()
    End Sub

#Region "Payment Fact"

    ''' <summary>
    ''' Sums SumA over the actual-payment rows dated on or before DateD. When the query fails, Exit
    ''' Function leaves the default result 0.
    ''' </summary>
    Private Function GetPaymentFactSumForDate(ByVal DateD As DateTime) As Double
        Dim dResult As Double = 0
        Dim drow As DataRow
        Dim dt As DataTable = GetPaymentFactTable()
        If dt Is Nothing Then Exit Function

        Dim drowa() As DataRow = dt.Select(String.Format("DateD <= '{0}'", DateD.ToShortDateString()))

        For Each drow In drowa
            dResult = dResult + drow("SumA")
        Next

        Return dResult
    End Function

    ''' <summary>
    ''' Runs the actual-payment query for this contract as either a SALE or a PURCHASE, depending on
    ''' boolIsSaleTypeContract. Returns Nothing after showing the error message when the query
    ''' fails.
    ''' </summary>
    Private Function GetPaymentFactTable() As DataTable
        Dim strBusProcType As String
        If Not boolIsSaleTypeContract Then
            strBusProcType = "PURCHASE"
        Else
            strBusProcType = "SALE"
        End If

        Dim ResultD As BOResult
        ResultD = BCObjectUIO.Properties("GetContractPaymentFact", String.Format("'{0}','{1}'", BCObjectUIO.OIDR, strBusProcType))

        If ResultD.ErrCode <> 0 Then
            BCMainUI.MessageError(ResultD.ErrDescription)
            Return Nothing
        End If

        Return ResultD.Ds.Tables(0)
    End Function

    ''' <summary>
    ''' Lists the actual payments, totals SumA into dFactPaymentSum and appends two bold summary
    ''' rows. For a new contract the list is only cleared.
    ''' </summary>
    Private Sub FillPaymentFact()

        With lvwPaymentFact
            If .Columns.Count = 0 Then
                .AddColumn("", "Numeris", HorizontalAlignment.Left, 100, True, "")
                .AddColumn("", "Data", HorizontalAlignment.Left, 90, True, "")
                .AddColumn("", "Suma", HorizontalAlignment.Right, 80, True, "")
                .AddColumn("", "Valiuta", HorizontalAlignment.Left, 70, True, "")
                .AddColumn("", "Aprašymas", HorizontalAlignment.Left, 350, True, "")
            End If
        End With

        lvwPaymentFact.Items.Clear()

        dFactPaymentSum = 0

        If Not boolNew Then
            Dim dt As DataTable = GetPaymentFactTable()
            ' When the query fails, the error has already been shown and the list stays empty.
            If dt Is Nothing Then Exit Sub
            Dim itm As ListViewItem
            Dim drow As DataRow

            For Each drow In dt.Rows

                itm = lvwPaymentFact.Items.Add(drow("DocNumber").ToString())

                With itm.SubItems
                    .Add(CType(drow("DateD"), Date).ToShortDateString())
                    .Add(String.Format("{0:#0.00}", drow("Suma")))
                    .Add(drow("CurrCode").ToString())
                    .Add(drow("Info").ToString())

                    dFactPaymentSum = dFactPaymentSum + drow("SumA")
                End With

                itm.Tag = drow

            Next

            PrintPaymentFactTotalInfo("Viso:", dFactPaymentSum)
            ' Balance is the plan total minus the actual total, e.g. plan 300 and actual 150 give
            ' 150.
            PrintPaymentFactTotalInfo("Likutis:", dPaymentSum - dFactPaymentSum)
        End If
    End Sub

    ''' <summary>
    ''' The empty first subitem shifts the value under the third column, where the amounts are
    ''' shown.
    ''' </summary>
    Private Sub PrintPaymentFactTotalInfo(ByVal strTotalName As String, ByVal dTotalValue As Decimal)

        With lvwPaymentFact.Items.Add(strTotalName)
            .UseItemStyleForSubItems = True
            .Font = New Font(lvwPaymentFact.Font, FontStyle.Bold)
            .SubItems.Add("")
            .SubItems.Add(String.Format("{0:#0.00}", dTotalValue))

        End With

    End Sub

#End Region

#Region "Payment Templates"

    ''' <summary>
    ''' Shows the selected payment template's items as days and percentage. Nothing is listed when
    ''' PaymentTemplateID is null.
    ''' </summary>
    Private Sub FillPaymentTemplate()

        Dim Result As BOResult

        With lvwPaymentTemplates
            If .Columns.Count = 0 Then
                .AddColumn("", "Mokėti po (dienų)", HorizontalAlignment.Right, 100, True, "")
                .AddColumn("", "Imokos dydis", HorizontalAlignment.Right, 100, True, "")
            End If
        End With

        lvwPaymentTemplates.Items.Clear()

        With BCObjectUIO

            Dim dt As DataTable
            If Not .Fields.IsNull("PaymentTemplateID") Then
                ' Unlike the other queries, the template ID is passed without surrounding quotes.
                Result = BCObjectUIO.Properties("GetPaymentTemplateItemsList", .Fields("PaymentTemplateID").ToString)
                dt = Result.Ds.Tables(0)

                Dim row As DataRow
                Dim itm As ListViewItem

                For Each row In dt.Rows
                    itm = lvwPaymentTemplates.Items.Add(row("Days"))
                    itm.SubItems.Add(row("Percent").ToString() + "%")
                Next
            End If

        End With

    End Sub

    Private Sub lvwPaymentFact_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwPaymentFact.MouseUp
        ' The menu is enabled only for rows carrying a DataRow, so the two summary rows are
        ' excluded.
        mnuPaymentFactToDeskTop.Enabled = (lvwPaymentFact.SelectedItems.Count > 0) AndAlso (Not CType(lvwPaymentFact.SelectedItems.Item(0).Tag, DataRow) Is Nothing)
    End Sub

    Private Sub mnuPaymentFactToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaymentFactToDeskTop.Click
        Dim drwSel As DataRow = lvwPaymentFact.SelectedItems.Item(0).Tag
        ' Actual-payment rows open the object referenced by BROperOIDR rather than OIDR.
        BCMainUI.PutBCObjectToDesktop(drwSel("BROperOIDR"), False)

    End Sub

#End Region

#End Region

#Region " Events "

    ''' <summary>
    ''' Shared by the sum and VAT boxes, so the total is recomputed when leaving either one.
    ''' </summary>
    Private Sub txtContractSum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContractSum.Leave, txtVAT.Leave
        Call SetTotalSum()
    End Sub

    ''' <summary>
    ''' Enables the action buttons only when the number and contract object are filled in and the
    ''' first side entry carries a DataRow. Does nothing while boolChanging is set, and expects
    ''' lvwSides to have at least one item.
    ''' </summary>
    Private Sub ValidateInput()

        If boolChanging = True Then Exit Sub

        ShowButtons(txtNumber.TextBox.TextLength > 0 _
               AndAlso txtContractObject.TextLength > 0 _
               AndAlso Not CType(lvwSides.Items(0).Tag, DataRow) Is Nothing)

    End Sub

#End Region

#Region "Constructor and Destructor"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region " Events"

    Private Sub cmbCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCurrency.SelectedIndexChanged
        ' The base currency always gets rate 1; other currencies show their stored rate with up to
        ' eight decimals.
        If CType(cmbCurrency.SelectedItem, DataRowView)("BaseCurrency") = 1 Then
            txtRate.Text = 1
        Else
            txtRate.Text = String.Format("{0:#0.########}", CType(cmbCurrency.SelectedItem, DataRowView)("Rate"))
        End If


    End Sub

    Private Sub txtNumber_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.BackColorChanged

    End Sub

    Private Sub txtNumber_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.ValueChanged
        ValidateInput()

    End Sub

    Private Sub txtContractObject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContractObject.TextChanged, txtContractSum.TextChanged, txtFine.TextChanged, txtTotal.TextChanged, txtVAT.TextChanged
        ValidateInput()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Rejecting changes on the whole DataSet also undoes plan-row edits and deletions, and the
        ' form is then reloaded from the restored data.
        BCObjectUIO.Ds.RejectChanges()
        ShowButtons(False)
        frmContract_Load(Nothing, Nothing)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Control values must be copied into Fields and the edit ended before Save, or the saved
        ' row would not include them.
        PrepareForSave()
        With BCObjectUIO
            .Fields.EndEdit()

            Save(txtNumber.TextBox.Text, Nothing)
        End With

    End Sub

    ''' <summary>
    ''' Copies the editor controls into the contract's Fields row. It stamps the creating user and
    ''' time for a new contract, or the updating user and time otherwise.
    ''' </summary>
    Private Sub PrepareForSave()

        With BCObjectUIO.Fields


            .Item("ContractNumber") = txtNumber.TextBox.Text
            .Item("DateFrom") = dtpDateFrom.DateTimePicker.Value
            ' An unchecked end-date picker is stored as DBNull instead of its displayed value.
            If dtpDateTo.DateTimePicker.Checked Then
                .Item("DateTo") = dtpDateTo.DateTimePicker.Value
            Else
                .Item("DateTo") = System.DBNull.Value
            End If
            .Item("ContractObject") = txtContractObject.Text
            .Item("ContractSum") = txtContractSum.Text
            .Item("VATSum") = txtVAT.Text


            .Item("CurrencyID") = cmbCurrency.SelectedValue
            .Item("Fine") = txtFine.Text

            If boolNew Then
                .Item("CreateUserID") = BCObjectUIO.BCSettings.UserSettings.Row("ID")
                .Item("CreateDate") = Now()
            Else
                .Item("UpdateUserID") = BCObjectUIO.BCSettings.UserSettings.Row("ID")
                .Item("UpdateDate") = Now()
            End If


        End With
    End Sub

#End Region

    Private conCONTRACT_SIGNED As String = "Pasirašyta"
    Private conCONTRACT_CANCELED As String = "Nutraukta"

    ''' <summary>
    ''' Cumulative planned total written by FillPaymentPlan and read by FillPaymentFact for the
    ''' balance row.
    ''' </summary>
    Private dPaymentSum As Decimal = 0

    ''' <summary>
    ''' Bold font applied to the document number and sum cells in the payment-documents list.
    ''' </summary>
    Private ActualInfoHeaderFont As Object = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged
        ValidateInput()
    End Sub
End Class
