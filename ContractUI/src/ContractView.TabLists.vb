' Builds and edits the lists on the contract's tabs: execution plan, discounts, goods prices,
' attached files, payment documents and payment plan. Most Fill methods add their columns only
' when the list has none, clear the items, and rebuild one item per row of a table in
' BCObjectUIO.Ds, keeping that DataRow in the item's Tag. The New, Edit and Delete menu handlers
' and the double-click handlers read the row back from SelectedItems(0).Tag. Edit methods pass it,
' or Nothing for a new row, to a modal dialog and refill only when the dialog sets boolOK. Payment
' documents and actual payment sums come from BCObjectUIO.Properties queries rather than from the
' dataset.
Imports BCBaseViews
Imports BCSystem2007
Imports BCCommonUI
Imports BCViews

Partial Public Class ContractView
    Inherits BCViews.BCBaseUC

    ' PASIRINKTI SUTARTIES TIPAI
    ' Ar sutarties tipas yra apibrezes konkreciu dokumentu rysi
    ' Valiutu lentele
    ' Bendra suma

#Region "VYKDYMO PLANAS"
    ''' <summary>
    ''' Columns are created only on the first call. Later calls just rebuild the items from
    ''' ContractExecutionPlans and then rerun ValidateInput.
    ''' </summary>
    Private Sub FillExecutionPlan()

        With lvwExecPlan
            If .Columns.Count = 0 Then
                .AddColumn("", "Aprašymas", HorizontalAlignment.Left, 140, True)
                .AddColumn("", conExecutiveLT, HorizontalAlignment.Left, 140, True)
                .AddColumn("", "Pastabos", HorizontalAlignment.Left, 150, True)
                .AddColumn("", "Planas", HorizontalAlignment.Left, 150, True)
                .AddColumn("", "Faktas", HorizontalAlignment.Left, 150, True)
            End If
        End With
        lvwExecPlan.Items.Clear()
        Dim Row As DataRow
        Dim ldlvi As ListViewItem
        ' Select() with no arguments returns only current rows, so rows removed with
        ' DataRow.Delete are left out.
        For Each Row In BCObjectUIO.Ds.Tables("ContractExecutionPlans").Select
            ldlvi = lvwExecPlan.Items.Add(Row("Name").ToString)
            ldlvi.Tag = Row
            With ldlvi.SubItems
                ' The lookup key is a fixed prefix joined to the row's UserID. The Preview of the
                ' object it returns fills the second column.
                .Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401" & Row("UserID").ToString, False).Preview)
                .Add(Row("Description").ToString)
                .Add(String.Format("{0:d} - {1:d}", CDate(Row("PlanDateFrom")), Row("PlanDateTo")))
                ' SubItems(3) is the plan column, because index 0 is the item text. It turns red
                ' when the planned end date falls outside the contract's date range. Any exception
                ' raised here is caught and ignored, so the item just stays uncoloured.
                Try
                    .Add(String.Format("{0:d} - {1:d}", Row("FactDateFrom"), Row("FactDateTo")))
                    If (Row("PlanDateTo") < dtpDateFrom.DateTimePicker.Value) OrElse (Row("PlanDateTo") > dtpDateTo.DateTimePicker.Value) Then
                        ldlvi.SubItems(3).ForeColor = System.Drawing.Color.Red
                    End If
                Catch ex As Exception
                End Try
            End With
        Next

        ValidateInput()
    End Sub

    'Kai papildomai klikinas vel nustatomas kontekstinis meniu
    Private Sub mnuExecutionPlans_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuExecutionPlans.Opening
        ' Edit and Delete are enabled only with a selection, because their handlers index
        ' SelectedItems(0) directly.
        mnuExecPlanEdit.Enabled = lvwExecPlan.SelectedItems.Count > 0
        mnuExecPlanDelete.Enabled = mnuExecPlanEdit.Enabled
    End Sub

    Private Sub EditExecutionPlan(Optional ByVal Row As DataRow = Nothing)
        Dim View As New ExecutionPlanView
        With View
            .BCObjectUIO = BCObjectUIO
            .Row = Row
            .ShowDialog()
            ' On cancel the list is left as it was. FillExecutionPlan calls ValidateInput itself.
            If .boolOK Then FillExecutionPlan()
        End With
    End Sub

    Private Sub mnuExecPlanNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExecPlanNew.Click
        EditExecutionPlan()
    End Sub

    Private Sub mnuExecPlanEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExecPlanEdit.Click
        EditExecutionPlan(lvwExecPlan.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuExecPlanDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExecPlanDelete.Click
        ' Deleting the DataRow marks it as deleted in the dataset. The refill then drops it,
        ' because Select() skips deleted rows.
        With CType(lvwExecPlan.SelectedItems(0).Tag, DataRow)
            .Delete()
        End With
        FillExecutionPlan()
    End Sub

    Private Sub lvwExecPlan_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwExecPlan.DoubleClick
        ' Double-click uses the Edit enabled state that was last set when the context menu opened.
        If mnuExecPlanEdit.Enabled Then mnuExecPlanEdit_Click(Nothing, Nothing)
    End Sub
#End Region

#Region "NUOLAIDOS"
    ''' <summary>
    ''' Same pattern as FillExecutionPlan but for ContractDiscounts. Unlike that method, it does not
    ''' call ValidateInput, so its callers do.
    ''' </summary>
    Private Sub FillDiscounts()

        With lvwDiscount
            If .Columns.Count = 0 Then
                .AddColumn("", "Tipas", HorizontalAlignment.Left, 230, True)
                .AddColumn("", "Dydis(%)", HorizontalAlignment.Right, 90, True)
                .AddColumn("", "Sąlygų aprašymas", HorizontalAlignment.Left, 450, True)
            End If
        End With
        lvwDiscount.Items.Clear()

        Dim Row As DataRow
        Dim ldlvi As ListViewItem
        For Each Row In BCObjectUIO.Ds.Tables("ContractDiscounts").Select
            ' The first column shows the Preview of the discount type, looked up by a fixed prefix
            ' plus DiscountTypeID.
            ldlvi = lvwDiscount.Items.Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001610" & Row("DiscountTypeID").ToString, False).Preview)
            With ldlvi.SubItems
                .Add(Row("DiscountValue").ToString)
                .Add(Row("DiscountDescription").ToString)
            End With
            ldlvi.Tag = Row
        Next

    End Sub

    Private Sub EditDiscount(Optional ByVal Row As DataRow = Nothing)
        Dim View As New DiscountView
        With View
            .BCObjectUIO = BCObjectUIO
            .Row = Row
            .ShowDialog()
            ' A cancelled dialog skips both the refill and the validation.
            If Not .boolOK Then Return
            FillDiscounts()
            ValidateInput()
        End With
    End Sub

    Private Sub mnuDiscountNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDiscountNew.Click
        EditDiscount()
    End Sub

    Private Sub mnuDiscountEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDiscountEdit.Click
        EditDiscount(lvwDiscount.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuDiscountDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDiscountDelete.Click
        With CType(lvwDiscount.SelectedItems(0).Tag, DataRow)
            .Delete()
        End With
        FillDiscounts()
        ValidateInput()
    End Sub

    Private Sub lvwDiscount_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDiscount.DoubleClick
        If mnuDiscountEdit.Enabled Then mnuDiscountEdit_Click(Nothing, Nothing)
    End Sub

    Private Sub lvwDiscount_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwDiscount.MouseUp
        ' Edit and Delete are enabled on mouse-up so that they match the selection before the menu
        ' or a double-click uses them.
        mnuDiscountEdit.Enabled = lvwDiscount.SelectedItems.Count > 0
        mnuDiscountDelete.Enabled = mnuDiscountEdit.Enabled
    End Sub
#End Region

#Region "PREKES"
    ''' <summary>
    ''' Rebuilds the goods price list from GoodPrices. Each row's good object supplies the name, the
    ''' icon and the code.
    ''' </summary>
    Private Sub FillGoods()
        'Prekių kainų lentelė
        With lvwGoods
            If .Columns.Count = 0 Then
                .AddColumn("", "Pavadinimas", HorizontalAlignment.Left, 150, True)
                .AddColumn("", "Kodas", HorizontalAlignment.Left, 90, True)
                .AddColumn("", "Kaina", HorizontalAlignment.Right, 70, True)
                .AddColumn("", "Kainos tipas", HorizontalAlignment.Left, 90, True)
                .AddColumn("", "Valiuta", HorizontalAlignment.Left, 60, True)
                .AddColumn("", "Įmonė", HorizontalAlignment.Left, 130, True)
                .AddColumn("", "Aprašymas", HorizontalAlignment.Left, 220, True)
            End If
        End With
        lvwGoods.Items.Clear()
        Dim Row As DataRow
        Dim ldlvi As ListViewItem
        For Each Row In BCObjectUIO.Ds.Tables("GoodPrices").Select
            ' The good object is fetched once per row and reused for the name, the WithRest flag
            ' and the code.
            Dim ldbcGoodObjectUIO As BCSystem2007.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000200" & Row("GoodID").ToString, False)
            ldlvi = lvwGoods.Items.Add(ldbcGoodObjectUIO.Preview.ToString)
            ' The WithRest field picks the icon: "Good" when it is true, "Service" otherwise.
            If ldbcGoodObjectUIO.Fields("WithRest") Then
                ldlvi.ImageKey = "Good"
            Else
                ldlvi.ImageKey = "Service"
            End If
            ldlvi.SubItems.Add(ldbcGoodObjectUIO.Fields("Code").ToString)
            ldlvi.Tag = Row
            ldbcGoodObjectUIO = Nothing
            With ldlvi.SubItems
                ' This format keeps at least two and at most four decimals. For example, 12.5
                ' becomes "12.50" and 3.14159 becomes "3.1416".
                .Add(String.Format("{0:#0.00##}", Row("Price")))
                .Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001611" & Row("GoodPriceTypeID").ToString, False).Preview)
                .Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0002200" & Row("FCurrencyID").ToString, False).Preview)
                ' When FirmID is null, the company column shows the fixed text "Fizinis asmuo"
                ' instead of a firm lookup.
                If Not Row.IsNull("FirmID") Then
                    .Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100" & Row("FirmID").ToString, False).Preview)
                Else
                    .Add("Fizinis asmuo")
                End If
                .Add(Row("Description").ToString)
            End With

        Next
    End Sub

    Private Sub EditGoods(Optional ByVal Row As DataRow = Nothing)
        Dim View As New GoodView
        With View
            .BCObjectUIO = BCObjectUIO
            .Row = Row
            ' The dialog gets the same currency table that GetCurrencyCode loads on demand.
            .dtCurrency = dtCurrencyList

            .ShowDialog()
            If Not .boolOK Then Return
            FillGoods()
            ValidateInput()
        End With
    End Sub

    Private Sub mnuGoodNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodNew.Click
        EditGoods()
    End Sub

    Private Sub mnuGoodEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodEdit.Click
        EditGoods(lvwGoods.SelectedItems(0).Tag)
    End Sub

    Private Sub lvwGoods_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwGoods.DoubleClick
        If mnuGoodEdit.Enabled Then mnuGoodEdit_Click(Nothing, Nothing)
    End Sub

    Private Sub lvwGoods_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwGoods.MouseUp
        mnuGoodEdit.Enabled = lvwGoods.SelectedItems.Count > 0
        mnuGoodDelete.Enabled = mnuGoodEdit.Enabled
        ' Sending the good to the desktop follows the same selection rule as Edit and Delete.
        mnuGoodToDeskTop.Enabled = mnuGoodEdit.Enabled
    End Sub

    Private Sub mnuGoodToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodToDeskTop.Click
        ' The desktop key is built the same way as the lookup in FillGoods: a prefix plus the
        ' row's GoodID.
        BCMainUI.PutBCObjectToDesktop("O0000200" & CType(lvwGoods.SelectedItems(0).Tag, DataRow)("GoodID").ToString, False)
    End Sub

    Private Sub mnuGoodDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodDelete.Click
        With CType(lvwGoods.SelectedItems(0).Tag, DataRow)
            .Delete()
        End With
        FillGoods()
        ValidateInput()
    End Sub
#End Region

#Region "Kiti dokumentai"
    ''' <summary>
    ''' Attached files are listed in a single unnamed column. The description is the text, and the
    ''' icon comes from the stored file name.
    ''' </summary>
    Private Sub FillOtherDocuments()
        'Prisegti dokumentai
        With lvwOtherDocuments
            If .Columns.Count = 0 Then .AddColumn("", "", HorizontalAlignment.Left, 550, True)
        End With
        lvwOtherDocuments.Items.Clear()
        Dim Row As DataRow
        Dim ldlvi As ListViewItem
        For Each Row In BCObjectUIO.Ds.Tables("ContractImages").Select
            ldlvi = lvwOtherDocuments.Items.Add(Row("Description").ToString)
            ldlvi.ImageKey = getIcon(Row("Name").ToString)
            ldlvi.Tag = Row
        Next
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Picks the icon key from the text after the last dot, compared in upper case. For example,
    ''' "act.final.pdf" gives ".PDF" and returns "PDF", while "scan.jpeg" matches no case and
    ''' returns "OTHER". A name with no dot also returns "OTHER".
    ''' </summary>
    Private Function getIcon(ByVal FileName As String) As String
        If Not FileName.Contains(".") Then Return "OTHER"
        Dim ext As String = FileName.Substring(FileName.LastIndexOf(".")).ToUpper
        Select Case ext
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
            Dim content As Byte()
            ' The file bytes come from the row's Content column, and Name is passed along so the
            ' viewer knows the file name.
            content = CType(lvwOtherDocuments.SelectedItems(0).Tag, DataRow)("Content")

            Dim FileName As String = CType(lvwOtherDocuments.SelectedItems(0).Tag, DataRow)("Name")
            BCFunctions.ShowFileImage(content, FileName)
        End If
    End Sub

    Private Sub lvwOtherDocuments_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwOtherDocuments.MouseUp
        mnuOtherDocEdit.Enabled = lvwOtherDocuments.SelectedItems.Count > 0
        mnuOtherDocDelete.Enabled = mnuOtherDocEdit.Enabled
    End Sub

    Private Sub EditOtherDocuments(Optional ByVal Row As DataRow = Nothing)
        Dim View As New ExternalFileView
        With View
            .Row = Row
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
            If .boolOK Then
                FillOtherDocuments()
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after its result has been read.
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
        CType(lvwOtherDocuments.SelectedItems(0).Tag, DataRow).Delete()
        ' FillOtherDocuments runs ValidateInput itself, so this handler does not call it.
        FillOtherDocuments()
    End Sub
#End Region

#Region "MOKETO DOKUMENTAS"
    ''' <summary>
    ''' Lists payment documents linked to the contract, loaded from the server on each call rather
    ''' than from the dataset.
    ''' </summary>
    Private Sub FillPaymentDocuments()
        With lvwDocPayments
            If .Columns.Count = 0 Then
                .AddColumn("", "Numeris", HorizontalAlignment.Left, 150, True)
                .AddColumn("", "Data", HorizontalAlignment.Left, 80, True)
                .AddColumn("", "Suma", HorizontalAlignment.Right, 80, True)
                .AddColumn("", "Valiuta", HorizontalAlignment.Left, 50, True)
                .AddColumn("", "Likutis", HorizontalAlignment.Right, 70, True)
                .AddColumn("", "Data(planas)", HorizontalAlignment.Center, 100, True)
                .AddColumn("", "Suma(planas)", HorizontalAlignment.Right, 100, True)
                .AddColumn("", "Faktas datai", HorizontalAlignment.Right, 100, True)
                .AddColumn("", "Aprašymas", HorizontalAlignment.Left, 200, True)
            End If
            ' The list keeps a delegate to this method, so it can refill itself.
            .RefreshDelegate = AddressOf FillPaymentDocuments
        End With

        lvwDocPayments.Items.Clear()

        ' A new contract has no stored identifier yet, so the list is left empty after clearing.
        If boolNew Then Exit Sub

        ' The contract's OIDR is passed quoted, as the query's single argument.
        Dim br As DalriVan.BOResult = BCObjectUIO.Properties("GetDocumentPayments", String.Format("'{0}'", BCObjectUIO.OIDR))
        ' On a query error the message is shown and the list stays empty.
        If br.ErrCode <> 0 Then
            BCMainUI.MessageError(br.ErrDescription)
            Exit Sub
        End If
        Dim Tbl As DataTable = br.Ds.Tables(0)
        br = Nothing

        For Each RowDoc As DataRow In Tbl.Select
            Dim ldlvi As ListViewItem = lvwDocPayments.Items.Add(RowDoc("Preview").ToString)
            ' Per-subitem styling is turned off here so that the fonts set on the item and on the
            ' sum cell take effect.
            ldlvi.UseItemStyleForSubItems = False
            ldlvi.Font = ActualInfoHeaderFont
            Dim dDate As DateTime
            With ldlvi.SubItems
                .Add(CDate(RowDoc("Date")).ToShortDateString)
                .Add(String.Format("{0:#0.00}", RowDoc("SumA"))).Font = ActualInfoHeaderFont
                .Add(RowDoc("CurrCode").ToString)
                ' Rows with SortOrder 0 are treated as the main documents and fill every column.
                ' Other rows get blank cells in the debt and plan columns, so their info still
                ' lands in the last column.
                If RowDoc("SortOrder") = 0 Then
                    ldlvi.ImageKey = RowDoc("DocumentTypeCode").ToString
                    .Add(String.Format("{0:#0.00}", RowDoc("DocumentDebt")))
                    .Add(String.Format("{0:d}", RowDoc("PayDate")))
                    .Add(String.Format("{0:#0.00}", RowDoc("SumA")))
                    ' The "Faktas datai" cell totals SumA over the rows whose ParentOIDR equals
                    ' this row's OIDR. For example, child rows of 100 and 50.25 give 150.25, and a
                    ' row with no children gives 0.00.
                    Dim dSum As Decimal = Tbl.Select.Where(Function(row As DataRow) _
                                                                row("ParentOIDR").ToString = RowDoc("OIDR").ToString) _
                                                                          .Sum(Function(row As DataRow) CDec(row("SumA")))

                    .Add(String.Format("{0:#0.00}", dSum))
                    .Add(RowDoc("info").ToString)
                    If RowDoc.IsNull("PayDate") Then
                        dDate = CDate(Now.ToShortDateString)
                    Else
                        dDate = CDate(RowDoc("PayDate"))
                    End If
                Else
                    .Add("")
                    .Add("")
                    .Add("")
                    .Add("")
                    .Add(RowDoc("info").ToString)

                End If

            End With
            ldlvi.Tag = RowDoc
        Next

    End Sub

    Private Sub mnuPaymentDocumentToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaymentDocumentToDeskTop.Click
        BCMainUI.PutBCObjectToDesktop(CStr(CType(lvwDocPayments.SelectedItems(0).Tag, DataRow)("OIDR")), False)
    End Sub

    Private Sub lvwDocPayments_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwDocPayments.MouseUp
        ' The whole payment-document menu is enabled or disabled by the selection, since its
        ' handler reads SelectedItems(0).
        mnuPaymentDocuments.Enabled = lvwDocPayments.SelectedItems.Count <> 0
    End Sub

#End Region

#Region "MOKEJIMU PLANAS"
    ''' <summary>
    ''' With IsRefresh set, the payment plan table is reloaded from its source before the list is
    ''' rebuilt.
    ''' </summary>
    Private Sub FillPaymentPlan(Optional ByVal IsRefresh As Boolean = False)

        With lvwPaymentPlan
            If .Columns.Count = 0 Then
                .AddColumn("", "Data", HorizontalAlignment.Left, 90, True)
                .AddColumn("", "Suma", HorizontalAlignment.Right, 80, True)
                .AddColumn("", "Valiuta", HorizontalAlignment.Left, 70, True)
                .AddColumn("", "Planas datai", HorizontalAlignment.Right, 100, True)
                .AddColumn("", "Faktas datai", HorizontalAlignment.Right, 100, True)
                .AddColumn("", "Aprašymas", HorizontalAlignment.Left, 350, True)
            End If
        End With

        lvwPaymentPlan.Items.Clear()
        ' dPaymentSum is a running total built up row by row, so it must start from zero on every
        ' rebuild.
        dPaymentSum = 0

        ' If the reload fails, the method returns with the list empty and the total at zero.
        If IsRefresh AndAlso BCObjectUIO.RefreshTable("ContractPaymentPlans").ErrCode <> 0 Then Return

        Dim ld As Double
        Dim ldlvi As ListViewItem
        For Each Row As DataRow In BCObjectUIO.Ds.Tables("ContractPaymentPlans").Select
            With lvwPaymentPlan.Items
                ldlvi = .Add(CDate(Row("PaymentDate")).ToShortDateString)
                ' Per-subitem styling is turned off so that the actual-sum cell alone can be
                ' coloured red.
                ldlvi.UseItemStyleForSubItems = False
            End With
            With ldlvi.SubItems
                .Add(String.Format("{0:#0.00}", Row("PaymentSum")))
                ' The plan column shows the cumulative sum in the order that Select returns the
                ' rows. For example, rows of 100 and 200 show 100.00 and then 300.00.
                dPaymentSum += CDec(Row("PaymentSum"))
                .Add(GetCurrencyCode(CInt(Row("CurrencyID")), Row("CurrencyCode").ToString))
                .Add(String.Format("{0:#0.00}", dPaymentSum))
                ' The actual sum counts every payment dated on or before this plan date. That
                ' means one server query per plan row.
                ld = GetPaymentFactSumForDate(CDate(Row("PaymentDate")))
                .Add(String.Format("{0:#0.00}", ld))
                ' SubItems(4) is the actual-sum column. For example, a cumulative plan of 300 with
                ' 250 actually paid is shown in red.
                If (ld < dPaymentSum) Then ldlvi.SubItems(4).ForeColor = Color.Red
                .Add(Row("PaymentDescription"))

            End With
            ldlvi.Tag = Row
        Next

        'VISO TEGIU SAVO
        Dim lstDelta As ListViewItem
        ' The total row has no Tag, which keeps Edit and Delete disabled on it in
        ' lvwPaymentPlan_MouseUp.
        lstDelta = lvwPaymentPlan.Items.Add("Viso:")
        With lstDelta
            .UseItemStyleForSubItems = True
            .Font = New Drawing.Font(lvwPaymentPlan.Font, FontStyle.Bold)
            .SubItems.Add(String.Format("{0:#0.00}", dPaymentSum))


        End With

    End Sub

    ''' <summary>
    ''' A code already stored on the row wins. Otherwise the currency list for today's date is
    ''' loaded on first use and cached, and the code is looked up by ID. An unknown ID gives an
    ''' empty string.
    ''' </summary>
    Private Function GetCurrencyCode(ByVal CurrencyID As Integer, ByVal Code As String) As String
        If Code.Length > 0 Then Return Code
        If dtCurrencyList Is Nothing Then
            dtCurrencyList = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0002200", False).Properties("GetCurrencyList", _
                String.Format("'{0}'", Date.Now.ToShortDateString)).Ds.Tables(0)
        End If
        Dim arrDr As DataRow() = dtCurrencyList.Select(String.Format("ID={0}", CurrencyID))
        If arrDr.Length > 0 Then Return arrDr(0)("Code").ToString
        Return String.Empty
    End Function
    Private Sub EditPlanPayment(Optional ByVal Row As DataRow = Nothing)
        Dim View As New PlanPaymentView
        With View
            .BCObjectUIO = BCObjectUIO
            .Row = Row
            .dtCurrency = dtCurrencyList
            .ShowDialog()
            ' A cancelled dialog leaves the list and the running total as they were.
            If Not .boolOK Then Return
            FillPaymentPlan()
            ValidateInput()
        End With

    End Sub

    Private Sub mnuPlanPaymentNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlanPaymentNew.Click
        EditPlanPayment()
    End Sub

    Private Sub mnuPlanPaymentEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlanPaymentEdit.Click
        EditPlanPayment(lvwPaymentPlan.SelectedItems(0).Tag)
    End Sub

    Private Sub lvwPaymentPlan_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPaymentPlan.DoubleClick
        If mnuPlanPaymentEdit.Enabled Then mnuPlanPaymentEdit_Click(Nothing, Nothing)
    End Sub

    Private Sub lvwPaymentPlan_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwPaymentPlan.MouseUp
        ' The Tag check excludes the "Viso:" total row, so Edit and Delete cannot act on a row
        ' with no DataRow behind it.
        mnuPlanPaymentEdit.Enabled = (lvwPaymentPlan.SelectedItems.Count > 0) AndAlso (lvwPaymentPlan.SelectedItems(0).Tag IsNot Nothing)
        mnuPlanPaymentDelete.Enabled = mnuPlanPaymentEdit.Enabled
    End Sub

    Private Sub mnuPlanPaymentDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlanPaymentDelete.Click
        With CType(lvwPaymentPlan.SelectedItems(0).Tag, DataRow)
            .Delete()
        End With
        FillPaymentPlan()
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Sums SumA over the contract's payment facts dated on or before DateD. When the fact table
    ''' cannot be loaded, Return Nothing from a Double function gives 0.
    ''' </summary>
    Private Function GetPaymentFactSumForDate(ByVal DateD As Date) As Double
        Dim Suma As Double = 0
        Dim PaymentFacts As DataTable = GetPaymentFactTable()
        If IsNothing(PaymentFacts) Then
            Return Nothing
        Else
            ' The filter compares DateD against the date written as a short date string in the
            ' Select expression.
            Dim PaymentFactRows As DataRow() = PaymentFacts.Select(String.Format("DateD <= '{0}'", DateD.ToShortDateString))
            For Each PaymentFactRow As DataRow In PaymentFactRows
                Suma += PaymentFactRow("SumA")
            Next
            Return Suma
        End If
    End Function
    ''' <summary>
    ''' Queries the actual payments for this contract, choosing SALE or PURCHASE from
    ''' boolIsSaleTypeContract. On an error it shows the message and returns Nothing.
    ''' </summary>
    Private Function GetPaymentFactTable() As DataTable
        Dim Resp As DalriVan.BOResult
        Dim strType As String
        If Not boolIsSaleTypeContract Then
            strType = "PURCHASE"
        Else
            strType = "SALE"

        End If
        Resp = BCObjectUIO.Properties("GetContractPaymentFact", String.Format("'{0}','{1}'", BCObjectUIO.OIDR, strType))
        If Resp.ErrCode <> 0 Then
            BCMainUI.MessageError(Resp.ErrDescription)
            Return Nothing
        End If
        Return Resp.Ds.Tables(0)

    End Function
#End Region


End Class
