Imports BCViews.frmControl
Imports BCSystem2007.BCFunctions

Friend Class frmDocumentOffer
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' Typed view of the object the base class holds. The BCObjectUIO setter keeps both in step, so
    ''' code here reaches document members through it without casting.
    ''' </summary>
    Protected _DocumentUIO As DocumentsUIO
    ''' <summary>
    ''' Currency rows for the document date. RefreshCurrency loads them, cmbCurrency is bound to
    ''' them, and EditGood passes them on to the goods dialog.
    ''' </summary>
    Protected tblCurrency As DataTable
    ''' <summary>
    ''' Insert and update rights for the document's group. frm_Load reads them, and
    ''' SetDocumentSecurityByDocumentDate then only lowers them. ValidateInput, the addressee picker
    ''' and the New button all read them.
    ''' </summary>
    Private mDocumentSecurity As BCSystem2007.BCSecurity.BCPermissionShort
    ''' <summary>
    ''' Totals that RefreshGoods rebuilds from the current detail rows. RefreshFooter,
    ''' RecalculateVAT and lblPayTo_DoubleClick read them, so RefreshGoods must run first after any
    ''' goods change.
    ''' </summary>
    Protected SumWithoutDiscount As Decimal
    Protected SumWithoutVATTotal As Decimal
    Protected SumTotal As Decimal
    Protected VATTotal As Decimal

    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return _DocumentUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            ' The cast accepts only a DocumentsUIO. The base property still gets the value, so
            ' base behaviour works on the same object.
            _DocumentUIO = CType(value, DocumentsUIO)
            MyBase.BCObjectUIO = value
        End Set
    End Property

    Private Sub lvwGoods_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwGoods.MouseDoubleClick
        ' Each list item carries its detail DataRow in Tag, set in RefreshGoods, so the dialog
        ' edits that row in place.
        If lvwGoods.SelectedItems.Count > 0 Then EditGood(CType(lvwGoods.SelectedItems(0).Tag, DataRow))
    End Sub
    Private Sub lvwGoods_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwGoods.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        ' The edit, remove and desktop entries read SelectedItems(0), so a right click with
        ' nothing selected turns them off.
        mnuGoodEdit.Enabled = lvwGoods.SelectedItems.Count > 0
        mnuGoodRemove.Enabled = mnuGoodEdit.Enabled
        mnuGoodToDesktop.Enabled = mnuGoodEdit.Enabled
    End Sub
    Private Sub lvwGoods_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwGoods.Resize
        Dim n As Integer = 0, i As Integer
        Dim c As System.Windows.Forms.ColumnHeader
        For Each c In lvwGoods.Columns
            n += c.Width
        Next
        ' Column 1 takes the width the other columns leave, less 20 pixels for the scroll bar.
        ' Example: list width 800 and all columns 620, with column 1 at 150, gives 800 + 150 - 640
        ' = 310. A result below 200 is raised to 200.
        i = lvwGoods.Width + lvwGoods.Columns(1).Width - (n + 20) 'Space for vertical scroll
        If i < 200 Then
            lvwGoods.Columns(1).Width = 200
        Else
            lvwGoods.Columns(1).Width = i
        End If
    End Sub
    Protected Overridable Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.Load
        ' In the designer the form is only being drawn, so nothing is loaded.
        If Me.DesignMode Then Exit Sub
        txtGroup.SelectEnable = BCMainUI.BCSecurity.IsUpdate("CAllowGroupChangeInDocuments", "")

        ' The permission key is the fixed prefix joined to the group ID, so each document group
        ' has its own rights. The date check then narrows them before InitForm reads them.
        mDocumentSecurity = BCMainUI.BCSecurity.GetPermissionShort("CDocumentGroupLock" & BCObjectUIO.Fields("DocumentGroupID").ToString, "")
        SetDocumentSecurityByDocumentDate()

        ' InitForm goes to RunWorkerAsync instead of being called directly. The rights above must
        ' already be set, because InitForm reads them.
        RunWorkerAsync(AddressOf InitForm, Nothing, False)
    End Sub
    Protected Overridable Sub InitForm()

        ' While boolChanging is set, the change handlers return early. Filling the controls
        ' therefore writes nothing back and triggers no validation. It is cleared again below.
        boolChanging = True
        ' InitControls also sets boolNew, which the button and addressee rules further down depend
        ' on.
        InitControls()

        RefreshCurrency()
        ' RefreshGoods fills the totals that RefreshFooter then formats, so this order must stay.
        RefreshGoods()
        RefreshFooter()

        With CType(BCObjectUIO, DocumentsUIO)
            ToolTipText = .GetProtocol
        End With

        boolChanging = False

        txtAddressee.SelectEnable = mDocumentSecurity.IsUpdate
        txtAddressee.ShowButtonAdd = True
        ' The picker may create a new addressee only when the document is unsaved, update is
        ' allowed, and both named objects allow insert.
        txtAddressee.NewObjectCreateEnable = (boolNew AndAlso mDocumentSecurity.IsUpdate AndAlso _
            BCMainUI.BCSecurity.IsInsert("CFirms", "") AndAlso BCMainUI.BCSecurity.IsInsert("CPerson", ""))

        ' Copying as new starts from a saved document, so the New button stays off until the first
        ' save.
        btnNew.Enabled = (Not boolNew AndAlso mDocumentSecurity.IsInsert)
        ' Only a new document is validated here, so its buttons start from the rules in
        ' ValidateInput.
        If boolNew Then ValidateInput()

    End Sub
    Protected Sub InitControls()
        Dim tblMulti As BCViews.BCMultiObject
        Dim colInit As Collection

        With BCObjectUIO
            ' The group picker is bound to the DocumentGroupID column of the document row, so
            ' choosing a group writes straight into Fields.
            txtGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O1000200" & .Fields("DocumentGroupID").ToString, False)
            txtGroup.Fields = .Fields
            txtGroup.ColumnName = "DocumentGroupID"

            ' An OIDR shorter than nine characters marks a document not yet saved. For example, an
            ' OIDR of 8 characters makes boolNew True.
            boolNew = (.OIDR.Length < 9)
        End With

        With BCObjectUIO
            ' Bindings are cleared before adding because InitForm runs again after Cancel and New.
            ' A second binding to the same property raises an ArgumentException in Windows Forms.
            txtSerija.DataBindings.Clear()
            txtSerija.DataBindings.Add("Text", .Ds.Tables("Documents"), "Serija")
            txtNumber.DataBindings.Clear()
            txtNumber.DataBindings.Add("Text", .Ds.Tables("Documents"), "Number")
            dtpDate.DataBindings.Clear()
            dtpDate.DataBindings.Add("Value", .Ds.Tables("Documents"), "Date")
            txtInfo.DataBindings.Clear()
            txtInfo.DataBindings.Add("Text", .Ds.Tables("Documents"), "Info")
        End With

        With BCObjectUIO.Fields
            lblDebt.Text = ""
            ' Only a positive rate is shown. The "#.######" format shows a rate of 0.5 as ".5". A
            ' zero or negative rate leaves the box blank.
            If .Item("CurrencyRate") > 0 Then
                txtRate.Text = String.Format("{0:#.######}", .Item("CurrencyRate"))
            Else
                txtRate.Text = ""
            End If
            ' A missing pay date unchecks the picker and leaves its shown date as it was.
            If .IsNull("PayDate") Then
                dtpPayDate.Checked = False
            Else
                dtpPayDate.Value = .Item("PayDate")
            End If
        End With

        ' The addressee picker offers two object kinds. Each is described by a BCMultiObject entry
        ' added to this collection.
        colInit = New Collection

        With tblMulti
            .Caption = "Įmonės"
            .OID = "O0000100"
            colInit.Add(tblMulti)
            .Caption = "Fiziniai asmenys"
            .OID = "O0001402"
            colInit.Add(tblMulti)
        End With

        With txtAddressee
            .MultiObject = True
            .Objects = colInit

            ' With no addressee yet, the picker starts from the first of the two kinds; otherwise
            ' it opens on the stored addressee object.
            If BCObjectUIO.Fields.IsNull("AddresseeOIDR") Then
                .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100", False)
            Else
                .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(CType(BCObjectUIO.Fields("AddresseeOIDR"), String), False)
            End If
            .Fields = BCObjectUIO.Fields
            .ColumnName = "AddresseeOIDR"
        End With

    End Sub
    Protected Sub RefreshCurrency()
        With BCObjectUIO
            ' The currency list is requested for the date in dtpDate at this moment, passed as a
            ' quoted universal date string.
            tblCurrency = .BCMainUI.GetObjectUI("O0002200").Properties("GetCurrencyList", _
            String.Format("'{0}'", DateToUniversalDateString(dtpDate.Value))).Ds.Tables(0)
            With cmbCurrency
                .DataSource = tblCurrency
                .DisplayMember = "Code"
                .ValueMember = "ID"
            End With
            cmbCurrency.DataBindings.Clear()
            ' CurrencyID binds through SelectedValue, which matches the ID value member set above;
            ' the user sees the Code.
            cmbCurrency.DataBindings.Add("SelectedValue", .Ds.Tables("Documents"), "CurrencyID")
        End With
    End Sub
    ''' <summary>
    ''' Both flags can only be lowered here; only frm_Load resets them from the permission store.
    ''' With update allowed, update follows the date check and insert needs update too. Without
    ''' update, insert depends on the date check alone.
    ''' </summary>
    Private Sub SetDocumentSecurityByDocumentDate()
        'Jei leidziamas atnaujinimas tikrinam ar dokumentas tinka esamu teisiu pagrindu pagal data
        If mDocumentSecurity.IsUpdate Then
            With CType(BCObjectUIO, DocumentsUIO)
                mDocumentSecurity.IsUpdate = _DocumentUIO.CheckDatePermission(#1/1/1900#)
                mDocumentSecurity.IsInsert = mDocumentSecurity.IsInsert AndAlso mDocumentSecurity.IsUpdate
            End With
        Else
            mDocumentSecurity.IsInsert = mDocumentSecurity.IsInsert AndAlso _DocumentUIO.CheckDatePermission(#1/1/1900#)
        End If
    End Sub

    ''' <summary>
    ''' The save buttons appear only when all of these hold: insert rights for a new document or
    ''' update rights for a saved one, a non-blank number, an addressee, and at least one goods
    ''' line. The parentheses keep the rights test apart from the AndAlso chain.
    ''' </summary>
    Protected Overridable Sub ValidateInput()
        'CanSave CanSaveNew
        ShowButtons((boolNew AndAlso mDocumentSecurity.IsInsert _
            OrElse Not boolNew AndAlso mDocumentSecurity.IsUpdate) AndAlso _
            txtNumber.Text.Trim.Length > 0 AndAlso Not BCObjectUIO.Fields.IsNull("AddresseeOIDR") _
            AndAlso lvwGoods.Items.Count > 0)
    End Sub
    ''' <summary>
    ''' Sums are zeroed before each rebuild because RefreshGoods adds to them row by row.
    ''' </summary>
    Protected Sub ClearTotalSums()
        SumWithoutDiscount = 0
        SumWithoutVATTotal = 0
        SumTotal = 0
        VATTotal = 0
    End Sub
    Protected Overridable Sub RefreshGoods()
        Dim DocumentDetailRow As DataRow
        Dim Item As ListViewItem

        ClearTotalSums()

        lvwGoods.BeginUpdate()
        lvwGoods.Items.Clear()
        ' CurrentRows skips rows marked deleted. A line removed through mnuGoodRemove leaves the
        ' list and the totals, while its DataRow stays in the table as deleted.
        For Each DocumentDetailRow In _DocumentUIO.GetDocumentMainTable.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
            Item = lvwGoods.Items.Add(DocumentDetailRow.Item("GoodCode").ToString)
            ' Tag keeps the row itself, so the edit, remove and desktop actions reach it without a
            ' lookup.
            Item.Tag = DocumentDetailRow
            With Item.SubItems
                .Add(DocumentDetailRow.Item("GoodName").ToString & " " & DocumentDetailRow.Item("Comment").ToString)
                .Add(DocumentDetailRow.Item("MeasureCode").ToString)
                .Add(String.Format("{0:0.######}", DocumentDetailRow.Item("AmountMeasure")))
                .Add(String.Format("{0:0.00####}", DocumentDetailRow.Item("Price")))
                ' The "#.##" and "##" formats print nothing for zero, so a line with no discount
                ' or a zero VAT rate shows an empty cell.
                .Add(String.Format("{0:#.##}", DocumentDetailRow.Item("DiscountFactor")))
                .Add(String.Format("{0:0.00}", DocumentDetailRow.Item("SumA")))
                .Add(String.Format("{0:##}", DocumentDetailRow.Item("VatFactor")))
                With DocumentDetailRow
                    ' The loop adds unrounded row values; rounding to two places happens once
                    ' after it, not per line.
                    SumTotal += .Item("SumA")
                    SumWithoutDiscount += .Item("SumWitoutDiscount")
                    VATTotal += .Item("Vat")
                End With
            End With
        Next
        lvwGoods.EndUpdate()
        SumTotal = BCSystem2007.BCFunctions.Round(SumTotal, 2)
        SumWithoutDiscount = BCSystem2007.BCFunctions.Round(SumWithoutDiscount, 2)
        VATTotal = BCSystem2007.BCFunctions.Round(VATTotal, 2)
    End Sub
    ''' <summary>
    ''' Called with no row, it adds a new line. The dialog also gets all detail rows and the
    ''' currency table, so it can add or change rows there.
    ''' </summary>
    Protected Overridable Sub EditGood(Optional ByVal Row As DataRow = Nothing)
        Dim frm As New frmEditGood

        frm.Row = Row
        frm.Rows = _DocumentUIO.GetDocumentMainTable.Rows
        frm.BCObjectUIO = BCObjectUIO
        frm.tblCurrency = tblCurrency
        frm.ShowDialog()
        ' The result is read before Dispose. A cancelled dialog refreshes nothing.
        Dim boolOK As Boolean = frm.boolOK
        frm.Dispose()

        If Not boolOK Then Exit Sub

        RefreshGoods()
        RefreshFooter()

        ValidateInput()
        frm = Nothing
    End Sub
    Protected Sub RefreshFooter()
        lblSumWithoutDiscount.Text = String.Format("{0:#0.00}", SumWithoutDiscount)
        lblSum.Text = String.Format("{0:#0.00}", SumTotal)
        ' The grand total subtracts the manual VAT correction. Example: SumTotal 100, VATTotal 21
        ' and VATDifference 0.01 give 120.99, and the VAT box then shows 20.99.
        lblTotal.Text = String.Format("{0:#0.00}", SumTotal + VATTotal - BCObjectUIO.Fields("VATDifference"))
        If SumWithoutDiscount = 0 Then
            txtDiscountPercent.Text = "0.00"
        Else
            ' The discount is the share taken off the undiscounted sum. Example: 200 before and
            ' 150 after gives (200 - 150) * 100 / 200 = 25.00. A zero base is handled above, so
            ' there is no division by zero.
            txtDiscountPercent.Text = String.Format("{0:#0.00}", (SumWithoutDiscount - SumTotal) * 100 / SumWithoutDiscount)
        End If
        txtVAT.Text = String.Format("{0:#0.00##}", VATTotal - BCObjectUIO.Fields("VATDifference"))
    End Sub

    Private Sub txtRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.TextChanged
        If boolChanging Then Exit Sub
        ' The typed rate is written straight into the document row. During loading, boolChanging
        ' stops the value set by InitControls from being written back.
        BCObjectUIO.Fields("CurrencyRate") = Catalogue.StringToDecimal(Me.txtRate.Text)
    End Sub

    Private Sub cmbCurrency_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCurrency.SelectedValueChanged
        If boolChanging Then Exit Sub
        ' boolChanging stays set during validation, so any change event fired meanwhile returns
        ' early.
        boolChanging = True
        ValidateInput()
        boolChanging = False
    End Sub
    Private Sub txtAddressee_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressee.AfterSelect
        ValidateInput()
    End Sub

    Private Sub txtAddressee_BCTreeViewNodeClick( _
        ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtAddressee.BCTreeViewNodeClick
        ' Entries with GroupFlag 1 cannot be picked, so only non-group entries become the
        ' addressee.
        e.Cancel = e.Row.Item("GroupFlag") = 1
    End Sub

    Private Sub txtVAT_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtVAT.KeyUp
        ' ReadOnly doubles as the edit state. The box becomes editable only after a click, so keys
        ' pressed while it is read-only are ignored.
        If txtVAT.ReadOnly Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Enter
                txtVAT.ReadOnly = True
                ' Tag holds the text from before the edit, stored by the click handler, so the new
                ' value can be compared with it.
                RecalculateVAT(txtVAT.Text, CType(txtVAT.Tag, String))
            Case Keys.Escape
                txtVAT.ReadOnly = True
                ' Escape restores the value from before the edit and leaves the document alone.
                txtVAT.Text = CType(txtVAT.Tag, String)
        End Select
    End Sub
    Private Sub txtVAT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVAT.LostFocus
        ' After Enter or Escape the box is already read-only, so leaving it does not apply the
        ' value a second time.
        If txtVAT.ReadOnly Then Exit Sub
        txtVAT.ReadOnly = True
        RecalculateVAT(txtVAT.Text, CType(txtVAT.Tag, String))
    End Sub
    Protected Sub RecalculateVAT(ByVal NewVAT As String, ByVal OldVAT As String)
        ' A change that rounds to zero at two decimals, such as 0.004, changes nothing.
        If Round(CType(NewVAT, Decimal) - CType(OldVAT, Decimal), 2) = 0 Then Exit Sub
        ' The correction is measured against the computed VAT, so it replaces any earlier one.
        ' Example: computed VAT 21.00 and an entry of 20.99 store 0.01, which RefreshFooter
        ' subtracts.
        BCObjectUIO.Fields("VATDifference") = Round(VATTotal - CType(NewVAT, Decimal), 2)
        RefreshFooter()
        ' The document row has changed, so the save buttons are shown directly instead of through
        ' ValidateInput.
        ShowButtons(True)
    End Sub
    Private Sub txtVAT_MouseClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtVAT.MouseClick

        txtVAT.Tag = txtVAT.Text
        txtVAT.ReadOnly = False
    End Sub
    Private Sub txtDiscountPercent_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtDiscountPercent.KeyUp
        If txtDiscountPercent.ReadOnly Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Enter
                ' Percentages above 100 are capped at 100 before use. The Enter path applies the
                ' value even when it did not change.
                If CType(txtDiscountPercent.Text, Double) > 100 Then txtDiscountPercent.Text = 100
                txtDiscountPercent.ReadOnly = True
                RecalculateDiscount()
            Case Keys.Escape
                txtDiscountPercent.ReadOnly = True
                txtDiscountPercent.Text = CType(txtDiscountPercent.Tag, String)
        End Select
    End Sub
    Private Sub txtDiscountPercent_MouseClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDiscountPercent.MouseClick
        txtDiscountPercent.Tag = txtDiscountPercent.Text
        txtDiscountPercent.ReadOnly = False
    End Sub
    Private Sub txtDiscountPercent_LostFocus(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles txtDiscountPercent.LostFocus
        ' Only an edit started by a click is applied; a box left read-only (after Enter or Escape,
        ' or never clicked) changes nothing.
        If txtDiscountPercent.ReadOnly Then Exit Sub
        txtDiscountPercent.ReadOnly = True
        ' Unlike Enter, leaving the box applies the discount only when the text differs from the
        ' value stored at the click.
        If txtDiscountPercent.Text <> txtDiscountPercent.Tag Then RecalculateDiscount()
    End Sub
    Protected Sub RecalculateDiscount()
        ' The one footer percentage overwrites the discount on every current detail row. The
        ' document object recalculates each row before the totals are rebuilt.
        Dim DiscountPercent As Decimal = CType(txtDiscountPercent.Text, Decimal)
        Dim DocumentDetailRow As DataRow

        For Each DocumentDetailRow In _
            _DocumentUIO.GetDocumentMainTable.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
            DocumentDetailRow.Item("DiscountFactor") = DiscountPercent
            _DocumentUIO.CalculateAdditionalValueForRow(DocumentDetailRow)
        Next
        ' The list and footer are refreshed only after every row is updated, so they show the new
        ' discount together.
        RefreshGoods()
        RefreshFooter()
        ShowButtons(True)
    End Sub

    Private Sub txtControl_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtNumber.TextChanged, txtSerija.TextChanged, txtInfo.TextChanged, txtVAT.TextChanged
        ' The number belongs to the save rule, so edits to number, series, info and the VAT box
        ' all revalidate.
        If boolChanging Then Exit Sub
        ValidateInput()
    End Sub
    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dtpDate.ValueChanged
        If boolChanging Then Exit Sub
        ' A new date can lower the rights through the date check, so they are rechecked before
        ' validation.
        SetDocumentSecurityByDocumentDate()
        ValidateInput()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' RejectChanges returns every table in the data set to its last accepted state, deleted
        ' goods rows included. InitForm then rebuilds the controls from it.
        BCObjectUIO.Ds.RejectChanges()
        ShowButtons(False)
        InitForm()
    End Sub
    Private Sub mnuGoodAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuGoodAdd.Click
        EditGood()
    End Sub
    Private Sub mnuGoodEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuGoodEdit.Click
        EditGood(CType(lvwGoods.SelectedItems(0).Tag, DataRow))
    End Sub
    Private Sub mnuGoodToDesktop_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuGoodToDesktop.Click
        Dim row As DataRow
        row = CType(lvwGoods.SelectedItems(0).Tag, DataRow)
        ' The desktop object ID is the fixed prefix joined to the line's GoodID.
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop("O0000200" & row("GoodID"), False)
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnSave.Click
        With BCObjectUIO
            ' EndEdit commits pending edits on the document row, so Save sees the values bound
            ' from the controls.
            .Fields.EndEdit()
            ' Save gets the series and number joined, so "AB" and "123" give "AB123". Only a
            ' successful save turns a new document into a saved one and enables New.
            If Save(txtSerija.Text & txtNumber.Text, Nothing) Then
                boolNew = False
                btnNew.Enabled = mDocumentSecurity.IsInsert
            End If
        End With
        ' The list is rebuilt whether or not the save worked.
        RefreshGoods()
    End Sub

    Private Sub dtpPayDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dtpPayDate.ValueChanged

        If boolChanging Then Exit Sub

        ' When the payment plan refuses the change, PayDate keeps its previous value.
        If Not CheckPaymentDate() Then Exit Sub

        If dtpPayDate.Checked Then
            ' A checked picker stores its date; an unchecked one sets the pay date to DBNull.
            BCObjectUIO.Fields("PayDate") = dtpPayDate.Value
        Else
            BCObjectUIO.Fields("PayDate") = DBNull.Value
        End If

        ValidateInput()
    End Sub

#Region " Payment plan dialog "
    ''' <summary>
    ''' <br>Tikrina ir tvarko mokejimo plano pagalba priskirtas apmokejimo datas</br>
    ''' </summary>
    ''' <returns>grazina False jei kazkas nepavyko</returns>
    Private Function CheckPaymentDate() As Boolean
        ' A plan is kept in step only for sale and purchase documents with boolWithBROper set.
        ' Every other case returns True and lets the caller store the picker value.
        Dim mPAymentPlan As BookkeepUI.BROperPaymentPlan
        Dim mDoc As DocumentsUIO

        With BCObjectUIO
            Select Case .Fields("DocumentTypeCode").ToString
                Case "SALE", "PURCHASE"
                    mDoc = CType(BCObjectUIO, DocumentsUIO)
                    If mDoc.boolWithBROper = False Then Return True
                    mPAymentPlan = mDoc.BROperUIO(False).BROperPaymentPlan
                    If dtpPayDate.Checked Then
                        ' A date the plan accepts stands. Otherwise the picker moves to the last
                        ' payment's DateTO, with boolChanging set so this handler does not run
                        ' again. True is still returned, so the caller stores the moved date.
                        If Not mPAymentPlan.Add(dtpPayDate.Value) Then
                            ' Tikriausiai pasinaudota kita mokejimu, tad naudojama paskutine data kuri nera panaudota jokiam mokejimui
                            boolChanging = True
                            dtpPayDate.Value = CDate(mPAymentPlan.GetLastPayment.Item("DateTO"))
                            boolChanging = False
                        End If
                    Else
                        ' Unchecking removes the whole plan. If a payment with a sum exists, the
                        ' user must confirm. Refusing re-checks the picker quietly and returns
                        ' False, so PayDate stays unchanged.
                        If mPAymentPlan.IsExistsPaymentWithSum Then
                            ' Atitoliname mokejimai, paklausiam ar tikrai norime panaikinti plana
                            If BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti visą apmokėjimo planą?") = DialogResult.Yes Then
                                mPAymentPlan.DeleteAll()
                            Else
                                boolChanging = True
                                dtpPayDate.Checked = True
                                boolChanging = False
                                Return False
                            End If
                        Else
                            ' A plan with no sums is removed without asking.
                            mPAymentPlan.DeleteAll()
                        End If
                    End If
            End Select
        End With


        Return True
    End Function
#End Region


    Private Sub mnuGoodRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGoodRemove.Click
        Dim row As DataRow

        row = CType(lvwGoods.SelectedItems(0).Tag, DataRow)
        ' Delete only marks the row. RefreshGoods drops it from the list, and Cancel brings it
        ' back through RejectChanges.
        row.Delete()

        RefreshGoods()
        RefreshFooter()
        ValidateInput()

    End Sub
    Private Sub lblPayTo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPayTo.DoubleClick
        Dim mBROper As BookkeepUI.BROperUIO
        Dim row As DataRow

        With CType(BCObjectUIO, DocumentsUIO)
            Select Case BCObjectUIO.Fields("DocumentTypeCode").ToString
                Case "SALE", "PURCHASE"
                    If .boolWithBROper = False Then Exit Sub
                    mBROper = CType(.BROperUIO(False), BookkeepUI.BROperUIO)
                    ' The plan dialog gets the gross amount, goods sum plus computed VAT. When the
                    ' dialog is confirmed, the picker follows the last planned payment, or is
                    ' unchecked when the plan is empty.
                    If mBROper.BROperPaymentPlan.Show(SumTotal + VATTotal) Then
                        row = mBROper.BROperPaymentPlan.GetLastPayment
                        If row Is Nothing Then
                            dtpPayDate.Checked = False
                        Else
                            dtpPayDate.Checked = True
                            dtpPayDate.Value = CDate(row.Item("DateTo"))
                        End If
                        ValidateInput()
                    End If
            End Select
        End With
    End Sub
    Protected Overridable Sub btnNew_Click(ByVal Sender As Object, ByVal e As System.EventArgs) _
        Handles btnNew.Click
        Dim Doc As DocumentsUIO
        Dim Result As DalriVan.BOResult
        Dim row As DataRow
        Dim oldDocumentID As String
        ' A blank document of the same object type is created and given the current group. If the
        ' group does not resolve, the handler ends here with nothing changed.
        Doc = CType(BCObjectUIO.GetBCObject("", BCObjectUIO.OType, False), DocumentsUIO)
        row = BCObjectUIO.Fields
        Doc.Fields.Item("DocumentGroupID") = row.Item("DocumentGroupID")
        If Doc.DocumentGroup Is Nothing Then Exit Sub

        ' Any nonzero ErrCode from the initialization is shown, and the current document stays
        ' open.
        Result = Doc.TradeDocumentInicialization(Date.MinValue)
        If Result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(Result.ErrDescription)
            Exit Sub
        End If
        row = Nothing
        ' The old OIDR is read before the swap, because assigning BCObjectUIO also replaces
        ' _DocumentUIO.
        oldDocumentID = _DocumentUIO.OIDR
        ' The setter swaps both references. InitForm then rebinds every control to the new
        ' document, and the desktop is asked to refresh the old one.
        BCObjectUIO = Doc
        InitForm()
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(oldDocumentID)
    End Sub
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim dgTypePrintOid As String
        Dim dgTypePrint As String
        dgTypePrintOid = _DocumentUIO.DocumentGroup.Fields("DefaultPrintingOID").ToString
        dgTypePrint = _DocumentUIO.DocumentGroup.Fields("DefaultPrintingType").ToString
        ' An empty default or this fixed OID prints through the document object itself. Any other
        ' OID names the object whose print routine is used.
        If dgTypePrintOid = "O1000100" OrElse dgTypePrintOid.Length = 0 Then
            _DocumentUIO.TradeDocumentPrint(_DocumentUIO.OIDR, dgTypePrint, String.Empty)
        Else
            Try
                BCMainUI.GetObjectUI(dgTypePrintOid).TradeDocumentPrint(_DocumentUIO.OIDR, dgTypePrint, String.Empty)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub btnPrint_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        ' The menu is built on the first right click and shown at the button's corner. Once it is
        ' assigned, Windows Forms opens it on later right clicks and this branch is skipped.
        If btnPrint.ContextMenuStrip Is Nothing Then
            PrepareContextMenu()
            ' If building failed, the menu stays unset and the next right click tries again.
            If btnPrint.ContextMenuStrip IsNot Nothing Then btnPrint.ContextMenuStrip.Show(btnPrint, 0, 0)
        End If

    End Sub
    Private Sub PrepareContextMenu()
        Dim res As DalriVan.BOResult
        Dim mnu As System.Windows.Forms.ContextMenuStrip
        Dim mnuItem As System.Windows.Forms.ToolStripMenuItem
        Dim Dt As DataTable
        Dim row As DataRow
        Dim Obj As BCSystem2007.BCObjectUIO
        Dim Item As BCSystem2007.BCObjectUIO.TradeDocumentPrintableItem

        ' The printable types come from the document group. On an error, the message is shown and
        ' no menu is attached.
        res = _DocumentUIO.DocumentGroup.Properties("GetPrintableDocumentTypes", _DocumentUIO.DocumentGroup.Fields("ID").ToString)
        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Exit Sub
        End If

        Dt = res.Ds.Tables(0)

        mnu = New System.Windows.Forms.ContextMenuStrip

        For Each row In Dt.Rows
            ' Each row names the object that supplies print items. This fixed OID means the
            ' current document; any other is loaded by its OID.
            If row.Item("FOID").ToString = "O1000100" Then                                              ' BCFramework4 Document
                Obj = _DocumentUIO
            Else
                Obj = BCMainUI.GetObjectUI(CType(row.Item("FOID"), String))                             ' Concrete document
            End If

            For Each Item In Obj.TradeDocumentGetPrintableList(_DocumentUIO.OIDR)
                mnuItem = New System.Windows.Forms.ToolStripMenuItem
                mnuItem.Text = Item.Text
                ' The item rides in Tag, so the one shared click handler knows what to print, with
                ' which type and parameters.
                mnuItem.Tag = Item
                mnu.Items.Add(mnuItem)
                AddHandler mnuItem.Click, AddressOf Me.mnuContextMenuStrip_Click
            Next

        Next
        btnPrint.ContextMenuStrip = mnu

    End Sub

    Private Sub mnuContextMenuStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' sender.tag is resolved late-bound, then cast back to the printable item stored in
        ' PrepareContextMenu.
        With CType(sender.tag, BCSystem2007.BCObjectUIO.TradeDocumentPrintableItem)
            If .OID = "O1000100" Then                                              ' BCFramework4 Document
                _DocumentUIO.TradeDocumentPrint(_DocumentUIO.OIDR, .Type, .Params)
            Else
                Try
                    ' Failures from the other object's print routine are shown to the user as an
                    ' error message.
                    BCMainUI.GetObjectUI(.OID).TradeDocumentPrint(_DocumentUIO.OIDR, .Type, .Params)    ' Concrete document
                Catch ex As Exception
                    BCSystem2007.BCMainUI.MessageError(ex.Message)
                End Try
            End If
        End With
    End Sub
    Private Sub mnuDocuments_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDocuments.Opening
        ' The menu state is worked out each time the menu opens. The operation entry needs a saved
        ' document that has an operation object, and copying needs a saved document.
        mnuBROperation.Enabled = (Not boolNew AndAlso Not CType(BCObjectUIO, DocumentsUIO).BROperUIO(False) Is Nothing)
        mnuNewDocumentWithCopy.Visible = TypeOf (BCObjectUIO) Is DocumentsUIO
        mnuNewDocumentWithCopy.Enabled = Not boolNew
    End Sub
    Private Sub mnuBROperation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBROperation.Click

    End Sub

    Private Sub mnuNewDocumentWithCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewDocumentWithCopy.Click
        Using dlg As New BCViews.BCSelect
            AddHandler dlg.BCTreeViewNodeAdd, AddressOf BCSelect_BCTreeViewNodeAdd
            AddHandler dlg.BCTreeViewNodeClick, AddressOf BCSelect_BCTreeViewNodeClick
            dlg.BCObjectUIO = BCMainUI.GetObjectUI("O1000200")
            dlg.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.asAdjustBranch

            ' The handlers are attached before the dialog opens and removed before Using disposes
            ' it. Only an OK result starts the copy.
            If dlg.ShowDialog = DialogResult.OK Then
                CreateNewDocumentWithCopy(dlg.SelectedItem)
            End If

            RemoveHandler dlg.BCTreeViewNodeAdd, AddressOf BCSelect_BCTreeViewNodeAdd
            RemoveHandler dlg.BCTreeViewNodeClick, AddressOf BCSelect_BCTreeViewNodeClick

        End Using

    End Sub
    Private Sub BCSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        ' Not applies after the comparison, so a node is refused unless it is a group and its
        ' DocumentTypeCode is SALE. Only sale groups can be picked as the copy target.
        e.Cancel = Not e.Row.Item("OType") = "Group" OrElse Not e.Row.Item("DocumentTypeCode") = "SALE"
    End Sub

    Private Sub BCSelect_BCTreeViewNodeAdd(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs)

    End Sub

    Private Sub CreateNewDocumentWithCopy(ByVal Row As DataRow)
        Dim m_Document As DocumentSaleUIO
        Dim doc2add As BCSystem2007.BCObjectUIO
        Dim mRes As DalriVan.BOResultCommon
        Dim frmResult As Object
        Dim eBC As BCSystem2007.BCMainUI.BCDeskTopEventArgs

        doc2add = BCMainUI.GetObjectUIOtemp(CType(Row("OIDR"), String), True)
        ' The current document object creates the copy, from its own OIDR into the chosen group's
        ' OIDR. On an error, the message is shown and nothing reaches the desktop.
        mRes = _DocumentUIO.CreateNewDocument(BCObjectUIO.OIDR, CType(Row("OIDR"), String))

        If mRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(mRes.ErrDescription)
            Exit Sub
        End If

        ' pridedam i desktop prezidujanti dokumenta
        m_Document = CType(mRes.BCProperty, DocumentSaleUIO)
        CType(m_Document, DocumentsUIO).PrepareBCObjectForDesktop(m_Document)

        frmResult = (CType(m_Document, DocumentsUIO)).PrepareBCObjectForDesktop(m_Document)

        'pildo w/o object
        With BCMainUI
            eBC = New BCSystem2007.BCMainUI.BCDeskTopEventArgs
            eBC.Form = frmResult
            ' The desktop entry gets the new OIDR with a "COPY" suffix and the prepared form, and
            ' the event is raised with this form as sender.
            eBC.OIDR = m_Document.OIDR & "COPY"
            .RaiseEventAddBCObjectToDesktop(Me, eBC)
        End With
    End Sub

End Class
