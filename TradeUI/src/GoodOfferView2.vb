' Edits one item row of a document in a dialog, covering good, amount, measure, price, VAT and
' discount, and writes it back on save. Load calls InitForm, which calls prepareRow. When no Row
' was given, prepareRow creates one in a clone of TableSource through _BCObjectUIO, fills it from
' the selected good and binds the controls. After each bound value reaches the row,
' BindingComplete recalculates the derived values and refreshes the sums. The code-search,
' measure, discount and price menus feed values into the controls. btnSave commits the row and
' merges a cloned table back, while the shared boolChanging flag stops handlers from re-entering
' each other during programmatic updates.
Imports BCSystem2007
Imports DalriVan
Imports DalriVan.Extensions

Public Class GoodOfferView2
    Inherits BCBaseViews.BCDialog
    Public Property ParentRow As DataRow
    ''' <summary>
    ''' Item row being edited. When it is Nothing at load, a new row is built in TableClone;
    ''' otherwise the given row is edited in place between BeginEdit and EndEdit or CancelEdit.
    ''' </summary>
    Public Property Row As DataRow
    ''' <summary>
    ''' Supplies the schema for new rows and receives TableClone in a merge when Save is clicked.
    ''' </summary>
    Public Property TableSource As DataTable
    ''' <summary>
    ''' Good whose card values seed a new row; replaced by whatever is picked in txtSGood.
    ''' </summary>
    Public Property GoodUIO As BCObjectUIO
    Public Property DefaulLocationID As Integer
    ''' <summary>
    ''' Taken from the document group's RoundSum column; when True the discount box is read-only and
    ''' the discount button is disabled.
    ''' </summary>
    Private boolRoundSum As Boolean

    Private _BCObjectUIO As DocumentsUIO

    ''' <summary>
    ''' Must be assigned before the form loads, because prepareRow and refreshCaptions dereference
    ''' _BCObjectUIO. A null RoundSum counts as False.
    ''' </summary>
    Public Property BCObjectUIO() As BCObjectUIO
        Get
            Return _BCObjectUIO
        End Get
        Set(ByVal value As BCObjectUIO)
            If Me.DesignMode Then Return
            _BCObjectUIO = value
            boolRoundSum = If(Not _BCObjectUIO.DocumentGroup.Row.IsNull("RoundSum") AndAlso _BCObjectUIO.DocumentGroup.Row("RoundSum"), True, False)
            txtDiscount.ReadOnly = boolRoundSum
            btnDiscount.Enabled = Not boolRoundSum
        End Set
    End Property

    Protected Friend tblCurrency As DataTable
    Protected Friend tblMeasures As DataTable
    Protected Friend tblPrices As DataTable
    Protected Friend TableClone As DataTable = Nothing
    ''' <summary>
    ''' Multiplier from AmountMeasure, expressed in the chosen measure, to Amount. It is 1 for the
    ''' good's own measure; AmountMeasure 3 with a scale of 12 gives Amount 36.
    ''' </summary>
    Private MeasureScale As Decimal = 1
    ''' <summary>
    ''' True when the row is in the Added state, whether it was created here or was added earlier
    ''' and not yet accepted.
    ''' </summary>
    Protected boolNew As Boolean = False
    Private tblDiscount As DataTable
    ''' <summary>
    ''' Raised while chkWithVat_Click rewrites txtPrice, so txtPrice_TextChanged skips validation
    ''' during the conversion.
    ''' </summary>
    Private boolPriceWithVATChanging As Boolean = False

    Protected Overridable Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Return
        InitForm()
    End Sub

    ''' <summary>
    ''' boolChanging is raised while preparing so that bindings and handlers fired by setup do not
    ''' validate a half-built row. Afterwards a new row that already has a good is validated once to
    ''' set btnSave.
    ''' </summary>
    Protected Sub InitForm()
        boolChanging = True
        prepareRow()
        prepareControls()
        refreshCaptions()
        boolChanging = False
        If boolNew AndAlso Not Row.IsNull("GoodID") Then InputValidation(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Sizes the good selector's drop-down to open just under the selector, as wide as the dialog,
    ''' and reaching down to 50 pixels above the bottom of the main interface.
    ''' </summary>
    Private Sub prepareControls()
        txtSGood.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.ControlToAdjusting
        txtSGood.DialogCustomSize = New Rectangle(Me.Left + txtSGood.Left, Me.Bounds.Top + txtSGood.Bottom, Me.Width, BCMainUI.BCInterface.Height - Me.Top - txtSGood.Bottom - 50)
    End Sub

    'Load data
    Private Sub prepareRow()
        ' The clone is an empty table with the same columns, so the new row stays outside
        ' TableSource until Save merges it.
        If Row Is Nothing Then
            TableClone = TableSource.Clone()
            Row = _BCObjectUIO.AddDocumentItem(TableClone)
            _BCObjectUIO.CalculateAdditionalValueForRow(Row)
            PrepareRowFromSelectedGood(GoodUIO)
        End If
        boolNew = (Row.RowState = DataRowState.Added)
        Row.BeginEdit()
        ' Removing before adding keeps a single subscription, although prepareRow runs again after
        ' every good selection.
        RemoveHandler BindingContext(Row.Table).BindingComplete, AddressOf BindingComplete
        AddHandler BindingContext(Row.Table).BindingComplete, AddressOf BindingComplete
        ' The price box is unbound. For pay-cash documents it shows the stored price passed
        ' through FixPriceWithVAT with the amount and VAT factor, and btnSave converts it back
        ' with FixPriceWithoutVAT.
        chkWithVat.Checked = _BCObjectUIO.IsPayCashDocument
        If chkWithVat.Checked Then
            txtPrice.NumericValue = FixPriceWithVAT(Row("Price"), Row("AmountMeasure"), Row("VatFactor"))
        Else
            txtPrice.NumericValue = Row("Price")
        End If

        txtSGood.BindingObjectOID = "O0000200"
        BindControl(Row.Table, txtSGood, "GoodID", AddressOf InputValidation)
        BindControl(Row.Table, txtComment, "Comment", AddressOf InputValidation)
        BindControl(Row.Table, txtCode, "GoodCode", AddressOf InputValidation)
        BindControl(Row.Table, txtMeasure, "MeasureCode", AddressOf InputValidation)
        ' The format is set before binding so the amount is displayed with the selected good's
        ' precision.
        txtAmount.InputFormat = getAmountTemplate()
        BindControl(Row.Table, txtAmount, "AmountMeasure", AddressOf InputValidation)
        BindControl(Row.Table, txtDiscount, "DiscountFactor", AddressOf InputValidation)
        BindControl(Row.Table, txtComment, "Comment", AddressOf InputValidation)

        ' Measures and discounts are loaded after the good is bound, because both queries read
        ' txtSGood.BCObjectUIO.
        GetTableMeasures()

        fillDiscounts()

        BindControl(Row.Table, chkVatFlag, "VatFlag", AddressOf InputValidation)
        ' The VAT factor can be edited only while the VAT flag is checked.
        txtVATFactor.ReadOnly = Not chkVatFlag.Checked
        BindControl(Row.Table, txtVATFactor, "VatFactor", AddressOf InputValidation)

        ' Moving the currency manager to this row makes the bound controls show it instead of the
        ' table's first row.
        BindingContext(Row.Table).Position = Row.Table.Rows.IndexOf(Row)

        RefreshSums()

    End Sub
    ''' <summary>
    ''' Uses the document currency when the document has one, otherwise the base currency from
    ''' application settings, and inserts it into the price and sum captions through resource format
    ''' strings.
    ''' </summary>
    Protected Friend Sub refreshCaptions()
        Dim pCurrencyCode As String
        If _BCObjectUIO.IsDocumentWithCurrency Then
            pCurrencyCode = _BCObjectUIO.DocumentCurrencyCode
        Else
            pCurrencyCode = _BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency
        End If
        lblCaptionPrice.Text = String.Format(My.Resources.labelCaption_Price, pCurrencyCode)
        gpbSum.Text = String.Format(My.Resources.labelCaption_Sum, pCurrencyCode)
    End Sub

    ''' <summary>
    ''' Reacts only when a control has pushed its value into the row, not when a row value is
    ''' formatted into a control. It then recalculates the row's derived values and refreshes the
    ''' sum fields.
    ''' </summary>
    Private Sub BindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.BindingCompleteEventArgs)
        If e.BindingCompleteContext <> BindingCompleteContext.DataSourceUpdate Then Return
        _BCObjectUIO.CalculateAdditionalValueForRow(Row)
        RefreshSums()
    End Sub

    ''' <summary>
    ''' txtSumWithVAT has no binding, so it is recomputed on every call; for example, SumA 100 and
    ''' VAT 21 display 121.
    ''' </summary>
    Private Sub RefreshSums()
        BindControl(Row.Table, txtSumWithOutDiscount, "SumWitoutDiscount")
        BindControl(Row.Table, txtSum, "SumA")
        BindControl(Row.Table, txtSumVAT, "VAT", AddressOf InputValidation)
        txtSumWithVAT.NumericValue = Row("SumA") + Row("VAT")
    End Sub

    Private Sub txtSGood_BCTreeViewNodeClick(sender As Object, e As BCViews.ViewEventNodeArgs) Handles txtSGood.BCTreeViewNodeClick
        ' Group nodes, where GroupFlag is 1, cannot be picked in the tree.
        e.Cancel = e.Row("GroupFlag") = 1
    End Sub

    ''' <summary>
    ''' Drops the current Row reference and reruns prepareRow, so a new row in a fresh TableClone is
    ''' built from the picked good. Validation then runs and focus moves to the amount box.
    ''' </summary>
    Protected Friend Overridable Sub txtSGood_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGood.AfterSelect
        If boolChanging Then Return
        GoodUIO = txtSGood.SelectedObject
        boolChanging = True
        Row = Nothing
        prepareRow()
        boolChanging = False
        InputValidation(Nothing, Nothing)
        txtAmount.Focus()
    End Sub

    'Populate fields by selected good from bc listing
    Protected Overridable Sub PrepareRowFromSelectedGood(ByVal GoodUIO As BCSystem2007.BCObjectUIO)
        If GoodUIO Is Nothing Then Exit Sub

        Row("GoodID") = GoodUIO.Row("ID")
        Row("GoodName") = GoodUIO.Preview
        Row("GoodCode") = GoodUIO.Row("Code").ToString

        Row("MeasureID") = GoodUIO.Row("MeasureId")
        MeasureScale = 1
        Row("MeasureCode") = GoodUIO.Row("MeasureCode").ToString
        Row("AmountFlag") = 0

        Row("GoodWithItems") = GoodUIO.Row("WithItems") 'Part's selection is asked
        Row("GoodWithRest") = GoodUIO.Row("WithRest")
        'this is used in sale from rests and in documents of sale

        Row("AmountMeasure") = 0 ' setting value for event

        ' Amount and VAT are set before the price because preparePriceForNewGood passes
        ' AmountMeasure and VatFactor into FixPriceWithoutVAT.
        SetStandardAmountFromGoodCard(Row, GoodUIO)
        prepareVatForNewGood(Row, GoodUIO.Row)
        preparePriceForNewGood(Row, GoodUIO.Row)
        _BCObjectUIO.CalculateAdditionalValueForRow(Row)

    End Sub

    ''' <summary>
    ''' When the card's PriceWithVAT is set, the stored price comes from FixPriceWithoutVAT with the
    ''' card price, amount and VAT factor; otherwise the card price is copied unchanged.
    ''' </summary>
    Private Sub preparePriceForNewGood(ByVal Row As DataRow, ByVal goodRow As DataRow)
        If Not goodRow("PriceWithVAT") Then
            Row("Price") = goodRow("Price")
        Else
            Row("Price") = FixPriceWithoutVAT(goodRow("Price"), Row("AmountMeasure"), Row("VatFactor"), False)
        End If
    End Sub

    ''' <summary>
    ''' The VAT flag comes from VATIndication when that column exists, and a null flag defaults to
    ''' True. The factor is the good's VAT, falling back to the document's VatFactor, and is 0 when
    ''' the flag is off.
    ''' </summary>
    Private Sub prepareVatForNewGood(ByVal Row As DataRow, ByVal goodRow As DataRow)
        If goodRow.Table.Columns.Contains("VATIndication") Then Row("VatFlag") = goodRow("VATIndication")
        If Row.IsNull("VATFlag") Then Row("VatFlag") = True
        If Row("VatFlag") Then
            'pridedam vat faktoriu
            If Not goodRow.IsNull("VAT") Then
                Row("VatFactor") = goodRow("VAT")
            Else
                Row("VatFactor") = _BCObjectUIO.Row("VatFactor")
            End If
        Else
            'PVM faktoriu padarom 0
            Row("VatFactor") = 0
        End If
    End Sub

    ''' <summary>
    ''' On a non-zero ErrCode tblMeasures becomes Nothing; btnMeasure then lists only the base
    ''' measure, and btnPrice uses scale 1.
    ''' </summary>
    Private Sub GetTableMeasures()
        With txtSGood.BCObjectUIO
            With .Properties("GetMeasures", .OIDR)
                If .ErrCode = 0 Then
                    tblMeasures = .Table
                Else
                    tblMeasures = Nothing
                End If
            End With
        End With
    End Sub

    ''' <summary>
    ''' Enables Save only when a good is set and both price and amount stay positive after rounding
    ''' to 7 places, so a price of 0.00000001 disables it. While boolChanging is set, or when GoodID
    ''' is null, the button state is left as it is.
    ''' </summary>
    Protected Friend Overridable Sub InputValidation(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Return
        If Row.IsNull("GoodID") Then Exit Sub
        If txtPrice.NumericValue.RoundDecimal(7) > 0 _
            AndAlso txtAmount.NumericValue.RoundDecimal(7) > 0 Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a display format from the good's AmountPrecision, capped at 6. Precision 3 gives
    ''' "#0.000" and 0 gives "#0"; with no good, up to six optional decimals are shown.
    ''' </summary>
    Private Function getAmountTemplate() As String

        If Row.IsNull("GoodID") Then Return "#0.######"

        Dim iPrecision As Integer = txtSGood.BCObjectUIO.Row("AmountPrecision")

        If iPrecision = 0 Then
            Return "#0"
        Else
            If iPrecision > 6 Then iPrecision = 6
            Return "#0." & "000000".Substring(0, iPrecision)
        End If

    End Function

    ''' <summary>
    ''' Takes the card's standard sale amount when present. A resulting amount of 0 becomes 1, so a
    ''' new row never starts with a zero amount.
    ''' </summary>
    Private Sub SetStandardAmountFromGoodCard(ByVal itemRow As DataRow, ByVal GoodUIO As BCSystem2007.BCObjectUIO)
        If Not GoodUIO.Row.IsNull("StandardSaleAmount") Then
            itemRow("AmountMeasure") = GoodUIO.Row("StandardSaleAmount")
        End If
        If itemRow("AmountMeasure") = 0 Then itemRow("AmountMeasure") = 1
    End Sub

    ''' <summary>
    ''' An emptied amount box is reset to 1. Amount is then recomputed as AmountMeasure times
    ''' MeasureScale.
    ''' </summary>
    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        If boolChanging Then Exit Sub
        If txtSGood.textBox.TextLength = 0 Then Exit Sub
        boolChanging = True
        If txtAmount.Text.Length = 0 Then txtAmount.NumericValue = 1
        With Row
            .Item("Amount") = .Item("AmountMeasure") * MeasureScale
        End With
        boolChanging = False
        InputValidation(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The price box is unbound, so typing only re-runs validation, and this is skipped during the
    ''' VAT conversion in chkWithVat_Click.
    ''' </summary>
    Private Sub txtPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged
        If Not boolChanging Then
            If Row Is Nothing Then Exit Sub
            If boolPriceWithVATChanging Then Exit Sub
            boolChanging = False
            InputValidation(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The button is disabled first so a second click cannot save twice. When the with-VAT view is
    ''' active, the typed price is converted back with FixPriceWithoutVAT before storing. Only a row
    ''' built here in TableClone is merged into TableSource; an existing row was already edited in
    ''' place.
    ''' </summary>
    Protected Friend Overridable Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        btnSave.Enabled = False
        Row.EndEdit()
        If chkWithVat.Checked Then
            'Here need to fix price
            Row("Price") = FixPriceWithoutVAT(txtPrice.NumericValue, txtAmount.NumericValue, txtVATFactor.Text, chkWithVat.Checked)
        Else : Row("Price") = txtPrice.NumericValue
        End If
        _BCObjectUIO.CalculateAdditionalValueForRow(Row)
        If TableClone IsNot Nothing Then TableSource.Merge(TableClone)
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Protected Overrides Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Restores the row values captured at BeginEdit in prepareRow.
        Row.CancelEdit()
        MyBase.btnCancel_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A non-zero VAT factor checks the VAT flag, and zero unchecks it; boolChanging stops the
    ''' checkbox handler from zeroing the factor again.
    ''' </summary>
    Private Sub txtVATFactor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVATFactor.TextChanged
        If boolChanging Then Exit Sub
        If Row Is Nothing Then Exit Sub
        boolChanging = True
        chkVatFlag.Checked = Not Row("VATFactor") = 0
        boolChanging = False
        InputValidation(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Unchecking the flag locks the factor and sets it to 0, and boolChanging keeps
    ''' txtVATFactor_TextChanged from flipping the flag back.
    ''' </summary>
    Private Sub chkVatFlag_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVatFlag.CheckStateChanged
        If boolChanging Then Exit Sub
        If Row Is Nothing Then Exit Sub
        txtVATFactor.ReadOnly = Not chkVatFlag.Checked
        boolChanging = True
        If Not chkVatFlag.Checked Then txtVATFactor.NumericValue = 0
        boolChanging = False
        InputValidation(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Sends the trimmed code to SearchGoods and adds one menu item per match, with the good's OIDR
    ''' in Tag. An empty code or an error leaves the menu unshown.
    ''' </summary>
    Private Sub btnCode_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCode.MouseClick
        'Attempt find good by code
        If Trim(txtCode.Text).Length = 0 Then Exit Sub

        mnuCodeSearch.Items.Clear()
        Dim rows As DataRowCollection
        Dim goodRow As DataRow
        With BCObjectUIO.Properties("SearchGoods", Trim(txtCode.Text))
            If .ErrCode <> 0 Then Exit Sub
            rows = .Rows
        End With

        Dim mnuItemFound As ToolStripMenuItem
        For Each goodRow In rows
            mnuItemFound = New ToolStripMenuItem(String.Format("{0} [{1}]", goodRow("Name").ToString, goodRow("Code").ToString))
            mnuItemFound.Tag = goodRow("OIDR")
            mnuCodeSearch.Items.Add(mnuItemFound)
            AddHandler mnuItemFound.Click, AddressOf mnuGoodItem_Click
        Next
        mnuCodeSearch.Show(btnCode, e.X, e.Y)
    End Sub

    ''' <summary>
    ''' Loads the picked good through GetObjectUIOtemp and writes GoodID from the OIDR text after
    ''' its first eight characters. It then follows the AfterSelect path, which rebuilds the row.
    ''' </summary>
    Private Sub mnuGoodItem_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        txtCode.Text = String.Empty
        txtSGood.BCObjectUIO = _BCObjectUIO.BCMainUI.GetObjectUIOtemp(CType(Sender, ToolStripMenuItem).Tag.ToString, False)
        Row("GoodID") = txtSGood.BCObjectUIO.OIDR.Substring(8)

        txtSGood_AfterSelect(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' When the selector's OIDR has eight characters or fewer, no menu is shown. Otherwise the
    ''' first item is the good's base measure with an empty Tag, followed by one item per
    ''' tblMeasures row tagged with its FOIDR.
    ''' </summary>
    Private Sub btnMeasure_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMeasure.MouseClick
        mnuMeasure.Items.Clear()
        If txtSGood.BCObjectUIO.OIDR.Length <= 8 Then Exit Sub
        Dim measureRow As DataRow
        With txtSGood.BCObjectUIO.Fields
            Dim mnuItemFound As New ToolStripMenuItem(.Item("MeasureName").ToString)
            mnuItemFound.Tag = String.Empty
            mnuMeasure.Items.Add(mnuItemFound)
            AddHandler mnuItemFound.Click, AddressOf mnuMeasureItem_Click
        End With

        If Not tblMeasures Is Nothing Then
            For Each measureRow In tblMeasures.Rows
                Dim mnuItemFound As New ToolStripMenuItem(measureRow("MeasureName").ToString)
                mnuItemFound.Tag = measureRow("FOIDR")
                mnuMeasure.Items.Add(mnuItemFound)
                AddHandler mnuItemFound.Click, AddressOf mnuMeasureItem_Click
            Next
        End If
        mnuMeasure.Show(btnMeasure, e.X, e.Y)
    End Sub

    ''' <summary>
    ''' An empty Tag selects the base measure with scale 1; otherwise the tblMeasures row with the
    ''' matching FOIDR sets the measure and GetScale's factor. Amount is then recomputed, so 2 with
    ''' scale 6 gives 12.
    ''' </summary>
    Private Sub mnuMeasureItem_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        Dim measureRow As DataRow
        If CType(Sender, ToolStripMenuItem).Tag.ToString.Length = 0 Then
            With txtSGood.BCObjectUIO.Fields
                txtMeasure.Text() = .Item("MeasureName")
                Row("MeasureID") = .Item("MeasureID")
                MeasureScale = 1
            End With
        Else
            For Each measureRow In tblMeasures.Rows
                If measureRow("FOIDR") = CType(Sender, ToolStripMenuItem).Tag.ToString Then
                    txtMeasure.Text() = measureRow("MeasureName").ToString
                    Row("MeasureID") = measureRow("MeasureID")
                    MeasureScale = GetScale(measureRow)
                End If
            Next
        End If
        Row("Amount") = Row("AmountMeasure") * MeasureScale
    End Sub

    ''' <summary>
    ''' Item 0 is the untagged manual entry and later code treats it as the fallback. The
    ''' GetDiscounts argument is the quoted addressee OIDR and the good's OIDR, which is empty when
    ''' no good is chosen. On an error the menu keeps only item 0 and RefreshDiscounts is not run.
    ''' </summary>
    Private Sub fillDiscounts()
        mnuDiscounts.Items.Clear()
        Dim mnuItemFound As New ToolStripMenuItem
        mnuItemFound.Text = "Nuolaida nurodyta ranka"
        mnuItemFound.Checked = False
        Dim mnuit As ToolStripMenuItem = mnuItemFound
        mnuDiscounts.Items.Add(mnuit)
        AddHandler mnuit.Click, AddressOf mnuDiscountItems_Click
        Dim addressee As String
        If txtSGood.BCObjectUIO.OIDR.Length > 8 Then
            addressee = String.Format("'{0}','{1}'", BCObjectUIO.Fields("AddresseeOIDR"), txtSGood.BCObjectUIO.OIDR)
        Else
            addressee = String.Format("'{0}',''", BCObjectUIO.Fields("AddresseeOIDR"))
        End If
        With BCObjectUIO.Properties("GetDiscounts", addressee)
            If .ErrCode <> 0 Then Exit Sub
            tblDiscount = .Table
        End With
        Dim discountRow As DataRow
        For Each discountRow In tblDiscount.Rows
            mnuItemFound = New ToolStripMenuItem(String.Format("{0}% {1}", discountRow("Percent").ToString, discountRow("DiscountTypeName").ToString))
            mnuItemFound.Tag = discountRow
            mnuit = mnuItemFound
            mnuDiscounts.Items.Add(mnuit)
            AddHandler mnuit.Click, AddressOf mnuDiscountItems_Click
        Next
        RefreshDiscounts()
    End Sub

    ''' <summary>
    ''' Checks the tagged rule with the largest percent that applies. SUM rules test txtSum within
    ''' SumFrom to SumTO, AMOUNT rules test txtAmount, other codes always apply, and a null SumTO is
    ''' open-ended. With SUM rules of 5% from 100 and 10% from 500, a sum of 300 selects 5%. Only a
    ''' strictly larger percent replaces the current pick, so ties keep the earlier menu item.
    ''' </summary>
    Private Sub RefreshDiscounts()
        CType(mnuDiscounts.Items(0), ToolStripMenuItem).Checked = True
        If mnuDiscounts.Items.Count < 2 Then Exit Sub
        If tblDiscount Is Nothing Then Exit Sub
        Dim maxDiscount As Decimal = 0D
        ' The current discount value is saved and zeroed, then put back afterwards if the box is
        ' still zero.
        Dim amount As Decimal = txtDiscount.NumericValue
        txtDiscount.NumericValue = 0D

        Dim mnuFound As ToolStripMenuItem = Nothing
        Dim Menuitems() As ToolStripMenuItem
        Dim discountRow As DataRow
        Menuitems = (From it As ToolStripMenuItem In mnuDiscounts.Items Where Not it.Tag Is Nothing AndAlso CType(it.Tag, DataRow).IsNull("GoodID") AndAlso Not CType(it.Tag, DataRow).IsNull("FirmID")).ToArray
        If Menuitems.Length <> 0 Then
            Menuitems = (From it As ToolStripMenuItem In mnuDiscounts.Items Where Not it.Tag Is Nothing).ToArray
        End If
        For Each item As ToolStripMenuItem In mnuDiscounts.Items
            If item.Tag Is Nothing Then Continue For
            discountRow = CType(item.Tag, DataRow)
            Select Case UCase(discountRow("Code").ToString)
                Case "SUM"
                    If maxDiscount < discountRow("Percent") Then
                        If txtSum.NumericValue >= discountRow("SumFrom") Then
                            If discountRow.IsNull("SumTO") OrElse txtSum.NumericValue <= discountRow("SumTO") Then
                                maxDiscount = discountRow("Percent")
                                mnuFound = item
                            End If
                        End If
                        item.Enabled = True
                    End If
                Case "AMOUNT"
                    If maxDiscount < discountRow("Percent") Then
                        If txtAmount.NumericValue >= discountRow("SumFrom") Then
                            If discountRow.IsNull("SumTO") OrElse txtAmount.NumericValue <= discountRow("SumTO") Then
                                maxDiscount = discountRow("Percent")
                                mnuFound = item
                            End If
                        End If
                        item.Enabled = True
                    End If
                Case Else
                    If maxDiscount < discountRow("Percent") Then
                        maxDiscount = discountRow("Percent")
                        mnuFound = item
                    End If
                    item.Enabled = True
            End Select
        Next

        CType(mnuDiscounts.Items(0), ToolStripMenuItem).Checked = False
        ' When no rule fits, the manual entry at item 0 is checked instead.
        If mnuFound Is Nothing Then mnuFound = CType(mnuDiscounts.Items(0), ToolStripMenuItem)
        mnuFound.Checked = True
        If txtDiscount.Text.ToDecimal() = 0D Then txtDiscount.NumericValue = amount
        RefreshSums()
    End Sub


    Private Sub btnDiscount_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDiscount.MouseClick
        mnuDiscounts.Show(CType(sender, Button), e.X, e.Y)
    End Sub

    ''' <summary>
    ''' Makes the menu check exclusive. A tagged item copies its Percent, looked up in tblDiscount
    ''' by OIDR, into txtDiscount. When a good is chosen, the box is read-only unless the manual
    ''' entry is the checked one.
    ''' </summary>
    Private Sub mnuDiscountItems_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        For Each mnuitem As ToolStripMenuItem In mnuDiscounts.Items
            If Not mnuitem Is CType(Sender, ToolStripMenuItem) Then
                mnuitem.Checked = False
            Else
                mnuitem.Checked = True
                If Not CType(mnuitem.Tag, DataRow) Is Nothing AndAlso tblDiscount.Rows.Count > 0 Then
                    Dim Discount As DataRow() = tblDiscount.Select(String.Format("{0}='{1}'", "OIDR", CType(mnuitem.Tag, DataRow)("OIDR")))
                    If Discount.Length > 0 Then txtDiscount.NumericValue = Discount(0)("Percent")
                End If
                If txtSGood.BCObjectUIO.OIDR.Length > 8 Then txtDiscount.ReadOnly = CType(mnuDiscounts.Items(0), ToolStripMenuItem).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Converts the displayed price between the with-VAT and without-VAT forms when the box is
    ''' toggled, and does nothing while the amount is 0.
    ''' </summary>
    Private Sub chkWithVat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWithVat.Click
        If boolChanging Then Exit Sub
        If txtAmount.NumericValue = 0 Then Exit Sub
        boolPriceWithVATChanging = True
        If chkWithVat.Checked Then
            txtPrice.NumericValue = FixPriceWithVAT(txtPrice.Text, txtAmount.Text, txtVATFactor.Text)
        Else
            txtPrice.NumericValue = FixPriceWithoutVAT(txtPrice.NumericValue, txtAmount.NumericValue, txtVATFactor.Text, chkWithVat.Checked)
        End If
        boolPriceWithVATChanging = False
    End Sub

    ''' <summary>
    ''' The scale and measure code come from the tblMeasures row matching the row's MeasureID;
    ''' otherwise the scale is 1 and the good's base measure code is used. The first item is the
    ''' card price converted with rate 1 and the document's CurrencyRate.
    ''' </summary>
    Private Sub btnPrice_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrice.MouseClick
        mnuPrice.Items.Clear()
        Dim strMeasureCode As String
        If txtSGood.BCObjectUIO.OIDR.Length < 9 Then Exit Sub
        Dim rows As DataRow() = If(tblMeasures Is Nothing, New DataRow() {}, tblMeasures.Select(" MeasureID = " + Row("MeasureID").ToString))
        Dim priceTable As DataTable
        Dim scale As Decimal
        If rows.Length = 0 Then
            scale = 1
            strMeasureCode = txtSGood.BCObjectUIO.Row("MeasureCode")
        Else
            scale = GetScale(rows(0))
            strMeasureCode = rows(0)("MeasureCode")
        End If

        Dim rowsSelect As DataRow() = tblCurrency.Select("ID=" + BCObjectUIO.Fields("CurrencyID").ToString)
        Dim rowsSelectCurrency As DataRow() = tblCurrency.Select("BaseCurrency = 1 ")
        Dim price As Decimal = ConvertCustomPrice(txtSGood.BCObjectUIO.Row("Price"), 1D, BCObjectUIO.Fields("CurrencyRate"), scale)
        Dim MnuItem As New ToolStripMenuItem(FormatCustomPrice(txtSGood.BCObjectUIO.Row("Price"), rowsSelectCurrency(0)("Code"), txtSGood.BCObjectUIO.Fields("MeasureCode"), "kaina kortelėje", rowsSelect(0)("Code"), strMeasureCode, "", price))
        MnuItem.Tag = price
        Dim mnu As ToolStripMenuItem = MnuItem
        AddHandler mnu.Click, AddressOf mnuPriceItems_Click
        mnuPrice.Items.Add(mnu)
        With txtSGood.BCObjectUIO
            ' If GetPrices fails, the menu is shown with only the card price.
            With .Properties("GetPrices", String.Format("'{0}','{1}'", .OIDR, BCObjectUIO.Fields("AddresseeOIDR")))
                If .ErrCode <> 0 Then
                    mnuPrice.Show(CType(sender, Button), e.X, e.Y)
                    Exit Sub
                End If
                priceTable = .Table
            End With

            Dim srcPrice As DataTable = priceTable
            ' When the addressee OIDR is longer than eight characters, only prices for that firm
            ' id or with no firm are listed.
            If BCObjectUIO.Row("AddresseeOIDR").ToString.Length <= 8 Then
                rows = srcPrice.Select()
            Else
                rows = priceTable.Select(String.Format("FirmID = {0} OR FirmID IS NULL ", BCObjectUIO.Fields("AddresseeOIDR").ToString.Substring(8)))
            End If

            Dim rowsCurrency() As DataRow

            For Each priceRow As DataRow In rows
                rowsCurrency = tblCurrency.Select(String.Format(" Code = '{0}'", priceRow("Code")))
                ' Each price is converted using the rate of its own currency, found by Code in
                ' tblCurrency, and the converted value is kept in Tag.
                price = ConvertCustomPrice(priceRow("Price"), rowsCurrency(0)("Rate"), BCObjectUIO.Fields("CurrencyRate"), scale)
                MnuItem = New ToolStripMenuItem(FormatCustomPrice(priceRow("Price"), priceRow("Code"), txtSGood.BCObjectUIO.Fields("MeasureCode"), priceRow("Preview"), rowsSelect(0)("Code"), strMeasureCode, priceRow("FirmName"), price))
                MnuItem.Tag = price
                mnu = MnuItem
                AddHandler mnu.Click, AddressOf mnuPriceItems_Click
                mnuPrice.Items.Add(mnu)
            Next
            mnuPrice.Show(CType(sender, Button), e.X, e.Y)
        End With

    End Sub

    ''' <summary>
    ''' Writes the converted price from Tag into the price box, whose TextChanged handler then
    ''' re-runs validation.
    ''' </summary>
    Private Sub mnuPriceItems_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        txtPrice.NumericValue = CType(Sender, ToolStripMenuItem).Tag
    End Sub
End Class
