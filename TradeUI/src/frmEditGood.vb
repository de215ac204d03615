' Edits one goods line of a document: the user picks a good, a measure unit, a quantity, a price,
' a discount and VAT, and the line sums are recalculated after each change. The form works on a
' detached copy of the caller's row, or on a new row made by the document object. On Save, a new
' row is added to Rows, and an existing row gets back only the columns whose values changed. The
' caller sets BCObjectUIO, Rows, tblCurrency and optionally Row before the form loads. The
' quantity, price, discount and VAT-rate handlers write the control value into the row, call
' CalculateAdditionalValueForRow and RefreshSums, and then ValidateInput. The shared boolChanging
' flag stops handlers from reacting to values set in code, while pop-up menus filled from backend
' queries feed their choices back into the same controls.
Imports BCSystem2007
Imports BCViews
Imports BCBaseViews
Imports BookkeepUI
Imports DalriVan
Public Class frmEditGood
    Inherits BCDialog
    ''' <summary>
    ''' The document's UI object: its DocumentGroup and Fields (addressee, currency) are read, its
    ''' Properties queries feed the menus, and its CalculateAdditionalValueForRow recomputes the
    ''' line's derived columns.
    ''' </summary>
    Private mvarBCObjectUIO As DocumentsUIO
    ''' <summary>
    ''' True when the document group has RoundSum set; the discount field is then locked and the
    ''' discount menu button disabled.
    ''' </summary>
    Private boolRoundSum As Boolean

    ''' <summary>
    ''' Currency table set by the caller; btnPrice_MouseClick looks rows up by ID, by Code and by
    ''' BaseCurrency = 1 and reads the first match each time, so those rows must exist before the
    ''' price menu is opened.
    ''' </summary>
    Public tblCurrency As DataTable

    ''' <summary>
    ''' Working row that every control edits: a detached copy for an existing line, or the row
    ''' returned by AddDocumentItem for a new one.
    ''' </summary>
    Protected mvarRow As DataRow
    ''' <summary>
    ''' The caller's original row; it is written to only in btnSave_Click.
    ''' </summary>
    Protected mvarOldRow As DataRow
    ''' <summary>
    ''' Collection that receives the new row on Save; it is needed only when no Row was assigned.
    ''' </summary>
    Private mvarRows As DataRowCollection
    ''' <summary>
    ''' Set in Load when no Row was supplied, and decides whether Save adds the row or copies values
    ''' back.
    ''' </summary>
    Protected boolNew As Boolean
    ''' <summary>
    ''' Alternative measure units of the selected good, or Nothing when the GetMeasures query fails.
    ''' </summary>
    Private tblMeasures As DataTable
    Private tblPrices As DataTable
    ''' <summary>
    ''' Factor from the chosen unit to the good's base unit; it is 1 for the base unit.
    ''' </summary>
    Private MeasureScale As Decimal = 1
    ''' <summary>
    ''' Display format for the quantity, built from the good's AmountPrecision; it stays Nothing
    ''' until a good is known.
    ''' </summary>
    Protected AmountTemplate As String

    ''' <summary>
    ''' Discounts from the last successful GetDiscounts query; each discount menu item carries one
    ''' of these rows in its Tag.
    ''' </summary>
    Private tblDiscount As DataTable
    ''' <summary>
    ''' Raised by chkWithVat_Click while it rewrites the displayed price, so that
    ''' txtPrice_TextChanged leaves the row's Price alone.
    ''' </summary>
    Private boolPriceWithVATChanging As Boolean = False

    ''' <summary>
    ''' Setting the document object also reads its group's RoundSum flag; it must be set before the
    ''' form loads, because Load and every menu use it.
    ''' </summary>
    Public Property BCObjectUIO() As BCObjectUIO
        Get
            Return mvarBCObjectUIO
        End Get
        Set(ByVal value As BCObjectUIO)
            mvarBCObjectUIO = value
            ' A null RoundSum counts as False, and AndAlso keeps the field from being read when it
            ' is null.
            boolRoundSum = Not mvarBCObjectUIO.DocumentGroup.Fields.IsNull("RoundSum") _
   AndAlso mvarBCObjectUIO.DocumentGroup.Fields("RoundSum")
            txtDiscount.ReadOnly = boolRoundSum
            btnDiscount.Enabled = Not boolRoundSum
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the working copy, not the row that was assigned.
    ''' </summary>
    Public Property Row() As DataRow
        Get
            Return mvarRow
        End Get
        Set(ByVal value As DataRow)
            ' Assigning Nothing leaves mvarRow empty, so Load treats the dialog as a new line and
            ' creates the row itself.
            If value Is Nothing Then Exit Property
            mvarOldRow = value
            ' The copy is a new, detached row of the same table holding the same values, so the
            ' original stays untouched unless Save copies changes back.
            mvarRow = value.Table.NewRow
            mvarRow.ItemArray = value.ItemArray()
        End Set
    End Property
    Public Property Rows() As DataRowCollection
        Get
            Return mvarRows
        End Get
        Set(ByVal value As DataRowCollection)
            mvarRows = value
        End Set
    End Property
    ''' <summary>
    ''' Load fills the controls from the row, creating one first when none was assigned, and loads
    ''' the good's measures and discount menu.
    ''' </summary>
    Private Sub frmEditGood_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Exit Sub
        ' Suppresses the change handlers while the controls are filled from the row; the flag is
        ' cleared at the end.
        boolChanging = True

        txtSGood.Adjusting = CType(4, BCViews.BCSelect.enumBCSelectAdjusting)
        ' The good selector's drop-down opens just below the selector, as wide as the form, and
        ' reaches down to 50 pixels above the bottom of the main interface window.
        txtSGood.DialogCustomSize = New Rectangle(Me.Left + txtSGood.Left, Me.Bounds.Top + txtSGood.Bottom, Me.Width, BCMainUI.BCInterface.Height - Me.Top - txtSGood.Bottom - 50)

        If mvarRow Is Nothing Then
            boolNew = True
            ' For a new line the document object creates the row, and its derived values are
            ' computed before any control shows them.
            mvarRow = mvarBCObjectUIO.AddDocumentItem(True)
            mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        End If

        With mvarRow
            ' The object key is the fixed prefix followed by GoodID; with no GoodID the key is the
            ' eight-character prefix alone, which the menu handlers treat as "no good selected"
            ' (an OIDR of length 8 or less).
            txtSGood.BCObjectUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000200" & .Item("GoodID"), False)
            txtSGood.Fields = mvarRow

            txtSGood.ColumnName = "GoodID"
            Dim tmpR As BOResult
            ' GetMeasures lists the good's alternative units; on error, the measure menu offers
            ' only the base unit.
            tmpR = txtSGood.BCObjectUIO.Properties("GetMeasures", txtSGood.BCObjectUIO.OIDR)
            If tmpR.ErrCode = 0 Then
                tblMeasures = tmpR.Ds.Tables(0)
            Else
                tblMeasures = Nothing
            End If

            ' CreateAmountTemplate leaves AmountTemplate unchanged when the row has no GoodID, so
            ' a new line falls back to up to six optional decimals.
            CreateAmountTemplate()
            If AmountTemplate Is Nothing Then
                txtAmount.InputFormat = "{0:#0.######}"
            Else
                txtAmount.InputFormat = AmountTemplate
            End If

            txtCode.Text = .Item("GoodCode").ToString
            txtComment.Text = .Item("Comment").ToString
            txtMeasure.Text = CType(.Item("MeasureCode"), String)
            txtAmount.NumericValue = CType(.Item("AmountMeasure"), Decimal)
            txtPrice.NumericValue = CType(.Item("Price"), Decimal)
            txtDiscount.NumericValue = CType(.Item("DiscountFactor"), Decimal)
            ' FillDiscounts builds the discount menu for the addressee and the current good, then
            ' lets RefreshDiscounts check the best matching item.
            FillDiscounts()

            ' VAT counts as applied when the row has a positive rate or its flag is set; otherwise
            ' the rate field stays locked until the box is checked.
            If CBool(.Item("VatFactor") > 0 OrElse .Item("VatFlag")) Then
                chkVatFlag.Checked = True
            Else
                txtVATFactor.ReadOnly = True
            End If
            txtVATFactor.NumericValue = CDec(.Item("VatFactor"))
            ' The VAT checkbox can be changed only while the rate is 0, because a non-zero rate
            ' forces the flag on, just as txtVATFactor_TextChanged does.
            chkVatFlag.Enabled = (.Item("VatFactor") = 0)

            RefreshSums()
        End With
        boolChanging = False
    End Sub
    ''' <summary>
    ''' Copies the row's computed totals into the read-only sum fields; callers run
    ''' CalculateAdditionalValueForRow first so that the row is current.
    ''' </summary>
    Private Sub RefreshSums()
        With mvarRow
            txtSumWithOutDiscount.NumericValue = .Item("SumWitoutDiscount")
            txtSum.NumericValue = .Item("SumA")
            txtSumVAT.NumericValue = .Item("Vat")
            ' The total with VAT is the discounted sum plus VAT; for example, SumA 100 and Vat 21
            ' give 121.
            txtSumWithVAT.NumericValue = .Item("SumA") + .Item("Vat")
        End With
    End Sub
    Private Sub txtSGood_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGood.BCTreeViewNodeClick
        ' Group nodes (GroupFlag = 1) cannot be chosen, so only individual goods are picked.
        e.Cancel = (e.Row.Item("GroupFlag") = 1)
    End Sub

    ''' <summary>
    ''' Takes the chosen good into the row (name, code, base measure, card price and stock flags),
    ''' then sets the default quantity, measures, card VAT and discounts; mnuGoodItem_Click also
    ''' calls it directly after loading a good.
    ''' </summary>
    Protected Friend Overridable Sub txtSGood_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGood.AfterSelect
        ' Ignored while values are being set in code, including during Load.
        If boolChanging Then Exit Sub

        CreateAmountTemplate()

        boolChanging = True

        Dim objBCObjectUIO As BCObjectUIO
        objBCObjectUIO = txtSGood.SelectedObject
        With mvarRow
            .Item("GoodName") = objBCObjectUIO.Preview
            .Item("GoodCode") = objBCObjectUIO.Fields("Code").ToString
            .Item("MeasureID") = objBCObjectUIO.Fields("MeasureId").ToString
            ' A newly chosen good starts on its base unit, so any scale from a previously chosen
            ' unit is dropped.
            MeasureScale = 1
            .Item("MeasureCode") = objBCObjectUIO.Fields("MeasureCode").ToString
            .Item("Price") = objBCObjectUIO.Fields("Price")
            .Item("AmountFlag") = objBCObjectUIO.Fields("WithRest")
            .Item("GoodWithItems") = objBCObjectUIO.Fields("WithItems")
            .Item("GoodWithRest") = objBCObjectUIO.Fields("WithRest")

            txtMeasure.Text = objBCObjectUIO.Fields("MeasureCode").ToString
            txtPrice.NumericValue = objBCObjectUIO.Fields("Price")
        End With

        ' Reads StandardSaleAmount from txtSGood.BCObjectUIO, so the selector must already hold
        ' the new good.
        SetStandardAmountFromGoodCard(mvarRow)
        Dim tmpR As BOResult
        tmpR = objBCObjectUIO.Properties("GetMeasures", objBCObjectUIO.OIDR)
        If tmpR.ErrCode = 0 Then
            tblMeasures = tmpR.Table
        Else
            tblMeasures = Nothing
        End If

        ' The card's VAT rate, when present, overrides the row's: the flag is set, the rate is
        ' copied, and the checkbox is locked unless that rate is 0.
        If Not objBCObjectUIO.Fields.IsNull("VAT") Then
            chkVatFlag.Enabled = (objBCObjectUIO.Fields("VAT") = 0)
            chkVatFlag.Checked = True
            txtVATFactor.Text = objBCObjectUIO.Fields("VAT")
            txtVATFactor.ReadOnly = False
            mvarRow.Item("VatFlag") = True
            mvarRow.Item("VatFactor") = objBCObjectUIO.Fields("VAT")
        End If
        objBCObjectUIO = Nothing
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        ' Cleared before ValidateInput, which does nothing while boolChanging is set.
        boolChanging = False
        ValidateInput()
        txtAmount.Focus()
        ' Discounts are rebuilt after the sums are refreshed, because RefreshDiscounts compares
        ' SUM-type ranges against txtSum.
        FillDiscounts()

        boolChanging = False
    End Sub
    ''' <summary>
    ''' Save is enabled only for a good, plus a price and quantity that stay above zero after
    ''' rounding to 7 decimals, and disabled otherwise.
    ''' </summary>
    Protected Friend Overridable Sub ValidateInput()
        ' Returning early leaves btnSave as it was, both during programmatic updates and before a
        ' good has been chosen.
        If boolChanging Then Exit Sub
        If mvarRow.IsNull("GoodID") Then Exit Sub

        If BCFunctions.Round(CDec(txtPrice.Text), 7) > 0 AndAlso _
          BCFunctions.Round(CDec(txtAmount.Text), 7) > 0 Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' For example, AmountPrecision 3 gives "{0:#0.000}", 0 gives "{0:#0}", and 9 is capped at 6,
    ''' giving "{0:#0.000000}".
    ''' </summary>
    Private Sub CreateAmountTemplate()
        ' Without a good there is no precision to read, so AmountTemplate keeps its previous
        ' value.
        If mvarRow.IsNull("GoodID") Then Exit Sub
        Dim DecimalScale As Integer = txtSGood.BCObjectUIO.Fields("AmountPrecision")
        If DecimalScale = 0 Then
            AmountTemplate = "{0:#0}"
        Else
            If DecimalScale > 6 Then DecimalScale = 6
            AmountTemplate = "{0:#0." & "000000".Substring(0, DecimalScale) & "}"
        End If
    End Sub
    ''' <summary>
    ''' Puts the good card's standard sale quantity into the quantity field and stores it in the
    ''' given row's AmountMeasure.
    ''' </summary>
    Private Sub SetStandardAmountFromGoodCard(ByVal row As DataRow)
        txtAmount.InputFormat = AmountTemplate
        If Not txtSGood.BCObjectUIO.Fields.IsNull("StandardSaleAmount") Then txtAmount.NumericValue = CDec(txtSGood.BCObjectUIO.Fields("StandardSaleAmount"))
        ' A zero standard amount, or a missing one while the field already reads 0, becomes 1, so
        ' a freshly picked good never starts with quantity 0.
        If txtAmount.Text = 0 Then txtAmount.NumericValue = 1
        row.Item("AmountMeasure") = txtAmount.NumericValue
    End Sub

    ''' <summary>
    ''' Stores the typed quantity in AmountMeasure, derives Amount with the current unit scale, and
    ''' recalculates the line.
    ''' </summary>
    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAmount.TextChanged
        If boolChanging Then Exit Sub
        ' Quantity edits are ignored until the selector shows a good.
        If txtSGood.textBox.TextLength = 0 Then Exit Sub
        boolChanging = True
        ' An emptied field is written back as 0, so the row never receives an empty quantity; the
        ' handler re-enters on that write but returns at once because the flag is set.
        If txtAmount.Text.Length = 0 Then txtAmount.Text = 0
        With mvarRow
            .Item("AmountMeasure") = txtAmount.Text
            ' Amount is the quantity in base units: the chosen unit's scale times AmountMeasure.
            .Item("Amount") = .Item("AmountMeasure") * MeasureScale
        End With
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        boolChanging = False
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Stores the typed price in the row as a net unit price and recalculates the line.
    ''' </summary>
    Private Sub txtPrice_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPrice.TextChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        ' Skipped while chkWithVat_Click is only converting the displayed price between gross and
        ' net, so the stored net price is not rewritten.
        If boolPriceWithVATChanging Then Exit Sub
        If txtPrice.Text.Length = 0 Then txtPrice.Text = 0
        boolChanging = True

        ' With the VAT-inclusive box checked, the entered price includes VAT; the result of
        ' FixPriceWithoutVAT divided by the quantity is stored as Price, and a zero quantity
        ' stores 0 instead of dividing.
        If chkWithVat.Checked Then
            If CDec(txtAmount.Text) > 0 Then
                mvarRow.Item("Price") = CType(Catalogue.FixPriceWithoutVAT( _
                   CDec(txtPrice.Text), _
                   txtAmount.NumericValue, _
                   txtVATFactor.NumericValue, _
                   chkWithVat.Checked), Double) / txtAmount.Text
            Else
                mvarRow.Item("Price") = 0
            End If
        Else
            ' A net price entered directly is stored rounded to 7 decimals, the same precision
            ' ValidateInput checks.
            mvarRow.Item("Price") = BCFunctions.Round(CDec(txtPrice.Text), 7)
        End If
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        boolChanging = False
        ValidateInput()
    End Sub
    ''' <summary>
    ''' Commits the working row and closes the dialog, with boolOK marking the result for the
    ''' caller.
    ''' </summary>
    Protected Friend Overridable Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        boolOK = True
        ' Disabled at once, so a second click cannot add the new row twice.
        btnSave.Enabled = False
        If boolNew Then
            mvarRows.Add(mvarRow)
        Else
            Dim iCol As Integer
            ' For an existing line, only columns whose text form differs are copied back, so
            ' unchanged columns of the original row are not reassigned.
            For iCol = 0 To mvarOldRow.Table.Columns.Count - 1
                If mvarOldRow.Item(iCol).ToString <> mvarRow.Item(iCol).ToString Then
                    mvarOldRow.Item(iCol) = mvarRow.Item(iCol)
                End If
            Next
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' A comment changes no sums, so no recalculation follows.
    ''' </summary>
    Private Sub txtComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        mvarRow.Item("Comment") = txtComment.Text
        ValidateInput()
    End Sub

    Private Sub txtDiscount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        If txtDiscount.TextLength = 0 Then
            mvarRow.Item("DiscountFactor") = 0
        Else
            ' Discounts above 100 percent are clamped (for example, 150 becomes 100), and the flag
            ' stops that rewrite from re-entering this handler before the clamped text is stored.
            If CDbl(txtDiscount.Text) > 100 Then
                boolChanging = True
                txtDiscount.Text = 100
                boolChanging = False
            End If
            mvarRow.Item("DiscountFactor") = txtDiscount.Text
        End If
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        ValidateInput()
    End Sub
    ''' <summary>
    ''' An empty rate counts as 0; any non-zero rate forces the VAT flag on and locks the checkbox,
    ''' while a rate of 0 lets the user toggle it again.
    ''' </summary>
    Private Sub txtVATFactor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVATFactor.TextChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        boolChanging = True
        If txtVATFactor.TextLength = 0 Then
            mvarRow.Item("VATFactor") = 0
        Else
            mvarRow.Item("VATFactor") = txtVATFactor.Text
        End If
        If (mvarRow.Item("VATFactor") = 0) Then
            chkVatFlag.Enabled = True
        Else
            mvarRow.Item("VATFlag") = True
            chkVatFlag.Checked = True
            chkVatFlag.Enabled = False
        End If
        boolChanging = False
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Toggling the box only locks or unlocks the rate field and stores the flag; the sums are not
    ''' recalculated here.
    ''' </summary>
    Private Sub chkVatFlag_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVatFlag.CheckStateChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        txtVATFactor.ReadOnly = Not chkVatFlag.Checked
        mvarRow.Item("VATFlag") = chkVatFlag.Checked
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Looks up goods matching the typed code and offers them as "Name [Code]" in a pop-up at the
    ''' click point; an empty code or a failed query shows no menu.
    ''' </summary>
    Private Sub btnCode_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCode.MouseClick
        If Trim(txtCode.Text).Length = 0 Then Exit Sub

        mnuCodeSearch.Items.Clear()

        Dim tmpR As BOResult
        tmpR = BCObjectUIO.Properties("SearchGoods", Trim(txtCode.Text))

        If tmpR.ErrCode <> 0 Then Exit Sub

        Dim DR As DataRowCollection
        DR = tmpR.Ds.Tables(0).Rows
        Dim row As DataRow
        Dim mnuGoodItem As ToolStripMenuItem
        For Each row In DR
            mnuGoodItem = New ToolStripMenuItem(row.Item("Name").ToString & " [" & row.Item("Code").ToString & "]")
            ' The tag keeps the good's OIDR, so the click handler can load that object.
            mnuGoodItem.Tag = row.Item("OIDR")
            With mnuGoodItem
                AddHandler .Click, AddressOf mnuGoodItem_Click
            End With
            mnuCodeSearch.Items.Add(mnuGoodItem)
        Next row
        mnuCodeSearch.Show(btnCode, e.X, e.Y)
    End Sub
    ''' <summary>
    ''' Loads the chosen good into the selector, sets GoodID to the part of its OIDR after the first
    ''' eight characters, and runs the selection handler, so the row is filled as if the good had
    ''' been picked in the selector.
    ''' </summary>
    Private Sub mnuGoodItem_Click(ByVal Sender As Object, ByVal e As System.EventArgs)
        txtCode.Text = String.Empty
        txtSGood.BCObjectUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp(CType(Sender, ToolStripMenuItem).Tag.ToString, False)
        mvarRow.Item("GoodID") = txtSGood.BCObjectUIO.OIDR.Substring(8)
        txtSGood_AfterSelect(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Lists the good's base unit first, then its alternative units from tblMeasures, in a pop-up
    ''' at the click point.
    ''' </summary>
    Private Sub btnMeasure_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMeasure.MouseClick
        mnuMeasure.Items.Clear()
        ' With no good selected (an OIDR of 8 characters or fewer) the menu is cleared and not
        ' shown.
        If txtSGood.BCObjectUIO.OIDR.Length <= 8 Then
            Exit Sub
        End If
        With txtSGood.BCObjectUIO.Fields
            Dim row As DataRow
            Dim mnuMeasureItem As ToolStripMenuItem
            mnuMeasureItem = New ToolStripMenuItem(.Item("MeasureName").ToString)
            ' An empty tag marks the base unit, which mnuMeasureItem_Click handles with scale 1.
            mnuMeasureItem.Tag = String.Empty
            With mnuMeasureItem
                AddHandler .Click, AddressOf mnuMeasureItem_Click
            End With
            mnuMeasure.Items.Add(mnuMeasureItem)

            If Not tblMeasures Is Nothing Then
                For Each row In tblMeasures.Rows
                    mnuMeasureItem = New ToolStripMenuItem(row.Item("MeasureName").ToString)
                    mnuMeasureItem.Tag = row.Item("OIDR")
                    With mnuMeasureItem
                        AddHandler .Click, AddressOf mnuMeasureItem_Click
                    End With
                    mnuMeasure.Items.Add(mnuMeasureItem)
                Next row
            End If

        End With
        mnuMeasure.Show(btnMeasure, e.X, e.Y)
    End Sub

    ''' <summary>
    ''' Switches the row to the chosen unit and recomputes Amount with that unit's scale.
    ''' </summary>
    Private Sub mnuMeasureItem_Click(ByVal Sender As Object, ByVal e As System.EventArgs)
        Dim MeasureRow As DataRow
        If CType(Sender, ToolStripMenuItem).Tag.ToString.Length = 0 Then
            With txtSGood.BCObjectUIO.Fields
                txtMeasure.Text = .Item("MeasureName")
                mvarRow.Item("MeasureID") = .Item("MeasureID")
                mvarRow.Item("MeasureCode") = .Item("MeasureCode")
                MeasureScale = 1
            End With
        Else
            ' An alternative unit is matched by its OIDR in tblMeasures, and its scale comes from
            ' Catalogue.GetScale.
            For Each MeasureRow In tblMeasures.Rows
                If MeasureRow.Item("OIDR") = CType(Sender, ToolStripMenuItem).Tag.ToString Then
                    txtMeasure.Text = MeasureRow.Item("MeasureName").ToString
                    mvarRow.Item("MeasureID") = MeasureRow.Item("MeasureID")
                    mvarRow.Item("MeasureCode") = MeasureRow.Item("MeasureCode")
                    MeasureScale = Catalogue.GetScale(MeasureRow)
                End If
            Next
        End If
        ' The base quantity follows the new unit; for example, AmountMeasure 2 with scale 6 gives
        ' Amount 12, and only Amount is updated here.
        mvarRow.Item("Amount") = mvarRow.Item("AmountMeasure") * MeasureScale
    End Sub

    ''' <summary>
    ''' Rebuilds the discount menu from GetDiscounts for the document's addressee and the current
    ''' good, then checks the best applicable item.
    ''' </summary>
    Private Sub FillDiscounts()
        mnuDiscounts.Items.Clear()

        ' The first item stands for a discount typed by hand; it has no Tag, which
        ' RefreshDiscounts and mnuDiscountItems_Click use to tell it apart.
        Dim mnuDiscounItem As New ToolStripMenuItem
        With mnuDiscounItem
            .Text = "Nuolaida nurodyta ranka"
            .Checked = False
        End With

        mnuDiscounts.Items.Add(mnuDiscounItem)
        AddHandler mnuDiscounItem.Click, AddressOf mnuDiscountItems_Click

        Dim Condition As String = String.Empty
        ' The query argument is the quoted addressee OIDR and good OIDR, with an empty second
        ' value when no good is selected.
        If txtSGood.BCObjectUIO.OIDR.Length > 8 Then
            Condition = String.Format("'{0}','{1}'", BCObjectUIO.Fields("AddresseeOIDR"), txtSGood.BCObjectUIO.OIDR)
        Else
            Condition = String.Format("'{0}',''", BCObjectUIO.Fields("AddresseeOIDR"))
        End If
        Dim tmpR As BOResult
        tmpR = BCObjectUIO.Properties("GetDiscounts", Condition)

        ' On failure the menu keeps only the manual item, tblDiscount keeps its earlier table, and
        ' no automatic choice is made.
        If tmpR.ErrCode <> 0 Then Exit Sub

        tblDiscount = tmpR.Ds.Tables(0)
        For Each row As DataRow In tblDiscount.Rows
            Dim mnuDiscounItem2 As New ToolStripMenuItem
            With mnuDiscounItem2
                .Text = row.Item("Percent").ToString & " %  " & row.Item("DiscountTypeName").ToString
                .Tag = row
            End With
            mnuDiscounItem = mnuDiscounItem2
            mnuDiscounts.Items.Add(mnuDiscounItem)
            AddHandler mnuDiscounItem.Click, AddressOf mnuDiscountItems_Click
        Next

        RefreshDiscounts()
    End Sub

    ''' <summary>
    ''' Checks the discount item with the highest applicable percent; the manual item is checked
    ''' too, and the discount field gets its old text back if the reset leaves it reading "0".
    ''' </summary>
    Private Sub RefreshDiscounts()
     
        ' With On Error Resume Next, a failing statement is skipped and execution goes on with the
        ' next one; for example, a sum that cannot be converted leaves Checked at its previous
        ' value.
        On Error Resume Next

        Dim OldDiscount As String

        OldDiscount = txtDiscount.Text

        ' Setting the field runs txtDiscount_TextChanged, which writes DiscountFactor and
        ' recalculates unless boolChanging is set.
        txtDiscount.NumericValue = 0

        Dim boolTemporal As Boolean
        Dim mnuItemFinal As Double
        Dim Minimum As Double
        Dim Maximum As Double
        Dim Checked As Double
        Dim mnuItem As ToolStripMenuItem
        Dim DiscountRow As DataRow
        ' Counting starts at 1 because item 0 is the manual item; if no discount applies,
        ' CheckedMenu stays 0 and only the manual item ends up checked.
        Dim MenuIndex As Integer = 1
        Dim CheckedMenu As Integer

        If tblDiscount Is Nothing Then Exit Sub

        For Each mnuItem In mnuDiscounts.Items
            DiscountRow = mnuItem.Tag
            ' The manual item carries no discount row.
            If DiscountRow Is Nothing Then Continue For

            Minimum = CDbl(DiscountRow.Item("SumFrom"))
            Maximum = CDbl(DiscountRow.Item("SumTO"))
            ' An upper bound of 0 on a coded discount means no upper bound.
            If Maximum = 0 AndAlso Not DiscountRow.IsNull("Code") Then Maximum = 999999999

            ' The first firm-wide discount (FirmID set, no GoodID) resets the best percent to 0
            ' and switches to firm mode; after that only rows without FirmID compete, and firm
            ' rows are enabled only when they have no Code.
            If Not boolTemporal AndAlso DiscountRow.IsNull("GoodID") AndAlso Not DiscountRow.IsNull("FirmID") Then
                mnuItemFinal = 0
                boolTemporal = True
            End If

            If Not boolTemporal OrElse DiscountRow.IsNull("FirmID") Then

                ' SUM discounts apply when txtSum lies within SumFrom..SumTO, AMOUNT discounts
                ' when the quantity does, and any other code always applies; for example, SUM with
                ' SumFrom 100, SumTO 0 and a sum of 250 applies.
                Select Case UCase(DiscountRow.Item("Code").ToString)
                    Case "SUM"
                        Checked = CDbl(txtSum.Text)
                        If Checked >= Minimum AndAlso Checked <= Maximum Then
                            ' Only a strictly higher percent wins, so on a tie the earlier menu
                            ' item stays chosen.
                            If mnuItemFinal < DiscountRow.Item("Percent") Then
                                mnuItemFinal = DiscountRow.Item("Percent")
                                CheckedMenu = MenuIndex
                            End If
                            mnuItem.Enabled = True
                        End If
                    Case "AMOUNT"
                        Checked = CDbl(txtAmount.Text)
                        If Checked >= Minimum AndAlso Checked <= Maximum Then
                            If mnuItemFinal < DiscountRow.Item("Percent") Then
                                mnuItemFinal = DiscountRow.Item("Percent")
                                CheckedMenu = MenuIndex
                            End If
                            mnuItem.Enabled = True
                        End If
                    Case Else
                        If mnuItemFinal < DiscountRow.Item("Percent") Then
                            mnuItemFinal = DiscountRow.Item("Percent")
                            CheckedMenu = MenuIndex
                        End If
                        mnuItem.Enabled = True
                End Select
            Else
                mnuItem.Enabled = DiscountRow.IsNull("Code")
            End If

            MenuIndex += 1
        Next
        CType(mnuDiscounts.Items.Item(0), ToolStripMenuItem).Checked = True
        CType(mnuDiscounts.Items.Item(CheckedMenu), ToolStripMenuItem).Checked = True

        If txtDiscount.Text = "0" Then txtDiscount.Text = OldDiscount

        RefreshSums()
    End Sub
    ''' <summary>
    ''' Opens the discount menu at the click point on the button.
    ''' </summary>
    Private Sub btnDiscount_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDiscount.MouseClick
        mnuDiscounts.Show(CType(sender, Button), e.X, e.Y)
    End Sub
    ''' <summary>
    ''' Checks only the clicked item; for a discount item, its percent, looked up again by OIDR in
    ''' tblDiscount, goes into the discount field, which updates the row through
    ''' txtDiscount_TextChanged.
    ''' </summary>
    Private Sub mnuDiscountItems_Click(ByVal Sender As Object, ByVal e As System.EventArgs)
        Dim mnuItem As ToolStripMenuItem
        For Each mnuItem In mnuDiscounts.Items
            If mnuItem Is CType(Sender, ToolStripMenuItem) Then
                mnuItem.Checked = True
                If Not CType(mnuItem.Tag, DataRow) Is Nothing AndAlso tblDiscount.Rows.Count > 0 Then
                    Dim DiscountInSelect As DataRow()
                    DiscountInSelect = tblDiscount.Select(String.Format("{0}='{1}'", "OIDR", CType(mnuItem.Tag, DataRow).Item("OIDR")))
                    If DiscountInSelect.Length > 0 Then txtDiscount.NumericValue = DiscountInSelect(0).Item("Percent")
                End If
                ' With a good selected, the discount field is editable only while the manual item
                ' is checked.
                If txtSGood.BCObjectUIO.OIDR.Length > 8 Then
                    txtDiscount.ReadOnly = Not CType(mnuDiscounts.Items.Item(0), ToolStripMenuItem).Checked
                End If
            Else
                mnuItem.Checked = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Converts the displayed price between net and VAT-inclusive when the box is toggled; with
    ''' quantity 0 nothing is converted, because both Catalogue calls take the quantity.
    ''' </summary>
    Private Sub chkWithVat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWithVat.Click
        If boolChanging Then Exit Sub

        If txtAmount.NumericValue = 0 Then Exit Sub
        boolPriceWithVATChanging = True
        If chkWithVat.Checked Then
            txtPrice.NumericValue = Catalogue.FixPriceWithVAT( _
               CDec(txtPrice.Text), CDec(txtAmount.Text), CDec(txtVATFactor.Text))
        Else
            txtPrice.NumericValue = Catalogue.FixPriceWithoutVAT( _
               txtPrice.NumericValue, txtAmount.NumericValue, CDec(txtVATFactor.Text), chkWithVat.Checked)
        End If
        boolPriceWithVATChanging = False
    End Sub
    ''' <summary>
    ''' Builds the price menu: the good card's price first, then the prices from GetPrices, each
    ''' converted to the document's currency rate and the row's unit scale, with the converted value
    ''' kept in the item's Tag.
    ''' </summary>
    Private Sub btnPrice_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrice.MouseClick
        mnuPrice.Items.Clear()
        If txtSGood.BCObjectUIO.OIDR.Length < 9 Then Exit Sub

        Dim sqlR As BOResult

        ' Declared locally, so the form's tblPrices and MeasureScale fields are not changed by
        ' this handler.
        Dim tblPrices As DataTable

        Dim MeasureName As String
        Dim MeasureScale As Decimal
        Dim GoodPrice As Decimal
        Dim rowsBaseCurrency() As DataRow
        Dim rowsGoodCurrency() As DataRow

        With tblMeasures
            ' The row's current unit, found in tblMeasures, gives the scale; when it is not found,
            ' or there is no measure table, the base unit with scale 1 is used.
            Dim rowsMeasure() As DataRow = If(tblMeasures Is Nothing, New DataRow() {}, .Select(" MeasureID = " & mvarRow.Item("MeasureID").ToString))
            If rowsMeasure.Length = 0 Then
                MeasureScale = 1
                MeasureName = txtSGood.BCObjectUIO.Fields("MeasureCode")
            Else
                MeasureScale = Catalogue.GetScale(rowsMeasure(0))
                MeasureName = rowsMeasure(0).Item("MeasureCode")
            End If
        End With

        rowsGoodCurrency = tblCurrency.Select("ID=" & BCObjectUIO.Fields("CurrencyID").ToString)
        rowsBaseCurrency = tblCurrency.Select("BaseCurrency = 1 ")

        With txtSGood.BCObjectUIO.Fields
            ' The card price is taken with rate 1 and converted against the document's
            ' CurrencyRate.
            GoodPrice = Catalogue.ConvertCustomPrice(.Item("Price"), 1, BCObjectUIO.Fields("CurrencyRate"), MeasureScale)
            Dim mnuPriceItem As New ToolStripMenuItem(Catalogue.FormatCustomPrice(.Item("Price"), rowsBaseCurrency(0).Item("Code"), txtSGood.BCObjectUIO.Fields.Item("MeasureCode"), "kaina kortelėje", rowsGoodCurrency(0).Item("Code"), MeasureName, "", GoodPrice))
            mnuPriceItem.Tag = GoodPrice
            With mnuPriceItem
                AddHandler .Click, AddressOf mnuPriceItems_Click
            End With
            mnuPrice.Items.Add(mnuPriceItem)
        End With
        sqlR = txtSGood.BCObjectUIO.Properties("GetPrices", String.Format("'{0}','{1}'", txtSGood.BCObjectUIO.OIDR, BCObjectUIO.Fields("AddresseeOIDR")))
        ' When the query fails, the menu still opens with the card price alone.
        If sqlR.ErrCode <> 0 Then
            mnuPrice.Show(CType(sender, Button), e.X, e.Y)
            Exit Sub
        End If
        tblPrices = sqlR.Ds.Tables(0)

        Dim rowsFiltered() As DataRow

        With tblPrices
            ' An addressee with an id part limits the list to that firm's prices and general ones
            ' (FirmID null); otherwise all rows are listed.
            If BCObjectUIO.Fields("AddresseeOIDR").ToString.Length <= 8 Then
                rowsFiltered = .Select()
            Else
                rowsFiltered = tblPrices.Select(String.Format("FirmID = {0} OR FirmID IS NULL ", BCObjectUIO.Fields("AddresseeOIDR").ToString.Substring(8)))
            End If
        End With

        Dim row As DataRow
        For Each row In rowsFiltered
            Dim rowsCurrency() As DataRow
            rowsCurrency = tblCurrency.Select(String.Format(" Code = '{0}'", row.Item("Code")))

            ' Each price is converted with the Rate of its own currency, found by Code in
            ' tblCurrency.
            GoodPrice = Catalogue.ConvertCustomPrice(row.Item("Price"), rowsCurrency(0).Item("Rate"), BCObjectUIO.Fields("CurrencyRate"), MeasureScale)
            Dim mnuPriceItem As New ToolStripMenuItem(Catalogue.FormatCustomPrice(row.Item("Price"), row.Item("Code"), txtSGood.BCObjectUIO.Fields.Item("MeasureCode"), row.Item("Preview"), rowsGoodCurrency(0).Item("Code"), MeasureName, row.Item("FirmName"), GoodPrice))
            mnuPriceItem.Tag = GoodPrice
            With mnuPriceItem
                AddHandler .Click, AddressOf mnuPriceItems_Click
            End With
            mnuPrice.Items.Add(mnuPriceItem)
        Next

        mnuPrice.Show(CType(sender, Button), e.X, e.Y)
    End Sub

    ''' <summary>
    ''' Writing the price field runs txtPrice_TextChanged, which stores the price in the row and
    ''' recalculates the sums.
    ''' </summary>
    Private Sub mnuPriceItems_Click(ByVal Sender As Object, ByVal e As System.EventArgs)
        txtPrice.NumericValue = CType(Sender, ToolStripMenuItem).Tag

    End Sub
End Class
