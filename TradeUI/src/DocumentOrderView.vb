' Edits one trade order document: header fields, a goods list, a totals footer and the payment
' date. On Load, InitForm sets up security, binds the header controls, loads currencies and fills
' the goods list and footer. Edits to goods, VAT or discount all follow one path: change the rows,
' call ReCalculateAdditionalValues, then run RefreshGoods, RefreshFooter and ValidateInput.
' ValidateInput alone decides whether the save buttons show. The shared boolChanging flag is
' raised while controls are being filled, so change handlers and binding callbacks return early
' instead of writing back or validating.
Imports System.ComponentModel
Imports DalriVan
Imports BCViews.BCListViewSubItems
Imports BCWPFControls
Imports System.Runtime.CompilerServices

''' <summary>
''' User control for one document; the document object is kept both in the base class and in the
''' typed _DocumentUIO field.
''' </summary>
Public Class DocumentOrderView
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' Typed reference used by most methods; it is only kept in step with the base when assigned
    ''' through the BCObjectUIO property.
    ''' </summary>
    Protected _DocumentUIO As DocumentsUIO
    ''' <summary>
    ''' Currency list for the document date, loaded by BindCurrency; it feeds cmbCurrency and is
    ''' handed to GoodOrderView.
    ''' </summary>
    Protected tblCurrency As DataTable
    ''' <summary>
    ''' Permissions for the document's group, narrowed in place by the document date; ValidateInput
    ''' reads IsInsert for new documents and IsUpdate for saved ones.
    ''' </summary>
    Protected mDocumentSecurity As BCSystem2007.BCSecurity.BCPermissionShort

    'Document totals
    Protected SumWithoutDiscount As Decimal
    Protected SumWithoutVATTotal As Decimal
    ''' <summary>
    ''' SumTotal and VATTotal are written at the end of RefreshFooter and later read by
    ''' lblPayTo_DoubleClick.
    ''' </summary>
    Protected SumTotal As Decimal
    Protected VATTotal As Decimal

    ''' <summary>
    ''' The setter writes both the typed field and the base property, so later code sees the same
    ''' object through either; the value is converted to DocumentsUIO on assignment.
    ''' </summary>
    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return Me._DocumentUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            _DocumentUIO = value
            MyBase.BCObjectUIO = value
        End Set
    End Property

    ''' <summary>
    ''' DesignMode returns early so the designer does not run InitForm, which needs a live document.
    ''' </summary>
    Protected Overridable Sub frmOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.DesignMode Then Exit Sub 'Works During Normal execution, not design
        'Инициалищируем закладку
        InitForm()
    End Sub

    ''' <summary>
    ''' Also rerun by Cancel and btnNew to rebuild from the current object, so it must be
    ''' repeatable. boolNew is set before InitSecurity because InitSecurity reads it. InitControls
    ''' runs before BindCurrency because BindCurrency reads dtpDate, which InitControls binds.
    ''' </summary>
    Protected Overridable Sub InitForm()
        boolChanging = True 'Нельзя проверять на пустоту перед заполнением полей
        ' A document whose OIDR is shorter than 9 characters is treated as new (unsaved).
        boolNew = IIf(BCObjectUIO.OIDR.Length < 9, True, False)
        InitSecurity()
        '============================
        'Привязки
        InitControls()
        BindCurrency()


        ' The columns must exist before RefreshGoods fills rows into them.
        prepareLvwGoods()
        RefreshGoods()
        RefreshFooter()
        refreshCaptions()

        Dim objDocumentUIO As DocumentsUIO = BCObjectUIO
        Me.ToolTipText = objDocumentUIO.GetProtocol
        boolChanging = False 'Перед заполнением полей
    End Sub

    ''' <summary>
    ''' Builds the permission key from the group ID, so group 5 gives "CDocumentGroupLock5", then
    ''' narrows it by date. Creating a new addressee is allowed only on a new document with update
    ''' rights and insert rights on both "CFirms" and "CPerson". btnNew is enabled only on a saved
    ''' document whose group allows insert.
    ''' </summary>
    Protected Sub InitSecurity()
        'Security change for current document group
        mDocumentSecurity = BCMainUI.BCSecurity.GetPermissionShort("CDocumentGroupLock" & BCObjectUIO.Fields("DocumentGroupID").ToString)
        SetDocumentSecurityByDocumentDate()
        txtGroup.SelectEnable = BCMainUI.BCSecurity.IsUpdate("CAllowGroupChangeInDocuments")
        txtAddressee.SelectEnable = mDocumentSecurity.IsUpdate
        txtAddressee.NewObjectCreateEnable = boolNew AndAlso mDocumentSecurity.IsUpdate AndAlso BCMainUI.BCSecurity.IsInsert("CFirms") AndAlso BCMainUI.BCSecurity.IsInsert("CPerson")

        btnNew.Enabled = Not boolNew AndAlso mDocumentSecurity.IsInsert

    End Sub

    Protected Sub InitControls()
        ' Only documents with their own currency can toggle the view; they open checked, showing
        ' document-currency amounts.
        mnuShowInCurrency.Enabled = _DocumentUIO.IsDocumentWithCurrency
        mnuShowInCurrency.Checked = _DocumentUIO.IsDocumentWithCurrency

        DocumentProperties.DocumentUIO = BCObjectUIO

        txtGroup.BCObjectUIO = _
                    BCObjectUIO.BCMainUI.GetObjectUIO("O1000200" & BCObjectUIO.Row("DocumentGroupID").ToString)
        '----------------------------  
        'Основные поля
        BindControl(BCObjectUIO.Table, txtGroup, "DocumentGroupID", AddressOf InputValidation)
        BindControl(BCObjectUIO.Table, txtSerija, "Serija", AddressOf InputValidation)
        BindControl(BCObjectUIO.Table, txtNumber, "Number", AddressOf InputValidation)
        BindControl(BCObjectUIO.Table, dtpDate, "Date", AddressOf InputValidation)
        BindControl(BCObjectUIO.Table, txtInfo, "Info", AddressOf InputValidation)

        ' VAT can be typed only in the base-currency view, which is when the menu is unchecked.
        txtVAT.Enabled = Not mnuShowInCurrency.Checked

        With BCObjectUIO.Row
            lblDebt.Text = String.Empty
            ' A zero or negative rate leaves the box empty instead of showing 0.
            If .Item("CurrencyRate") > 0 Then
                txtRate.NumericValue = .Item("CurrencyRate")
            Else
                txtRate.Text = ""
            End If
            ' A null PayDate shows as an unchecked picker.
            If .IsNull("PayDate") Then
                dtpPayDate.Checked = False
            Else
                dtpPayDate.Value = .Item("PayDate")
            End If
        End With


        '============================
        'Дополнительные данные 
        'Возможно два типа объектов 
        Dim oDSourse As New Collection
        ' The addressee picker can choose from two object types, listed here as captioned entries.
        With oDSourse
            'Плательщики (O0000100) 
            .Add(New BCViews.BCMultiObject With {.Caption = "Įmonės", .OID = "O0000100"})

            'Физики (O0001402) 
            .Add(New BCViews.BCMultiObject With {.Caption = "Fiziniai asmenys", .OID = "O0001402"})
        End With


        'Плательщики 
        txtAddressee.MultiObject = True
        txtAddressee.Objects = oDSourse
        ' With no addressee yet, the picker gets a temporary object of the first type so it still
        ' has a type to browse.
        If BCObjectUIO.Fields.IsNull("AddresseeOIDR") Then
            txtAddressee.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100")
        Else
            txtAddressee.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(CStr(BCObjectUIO.Fields.Item("AddresseeOIDR")))
        End If
        ' The picker writes its selection into the AddresseeOIDR column of the document row.
        txtAddressee.Fields = BCObjectUIO.Row
        txtAddressee.ColumnName = "AddresseeOIDR"
        '--------------------------------------

    End Sub

    ''' <summary>
    ''' The currency list depends on dtpDate's value, wrapped in single quotes as an SQL date
    ''' string. It is loaded once per InitForm.
    ''' </summary>
    Protected Sub BindCurrency()
        tblCurrency = BCObjectUIO.BCMainUI.GetObjectUI("O0002200").Properties("GetCurrencyList", String.Format("'{0}'", dtpDate.Value.ToUniversalSQLDateString)).Table
        cmbCurrency.DataSource = tblCurrency
        cmbCurrency.DisplayMember = "Code"
        cmbCurrency.ValueMember = "ID"
        BindControl(BCObjectUIO.Table, cmbCurrency, "CurrencyID", AddressOf InputValidation)
        ' The rate box binds to CurrencyRate when the base-currency setting is "LTL" and to
        ' CurrencyRateEUR otherwise.
        If BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency = "LTL" Then
            BindControl(BCObjectUIO.Table, txtRate, "CurrencyRate", AddressOf InputValidation)
        Else
            BindControl(BCObjectUIO.Table, txtRate, "CurrencyRateEUR", AddressOf InputValidation)
        End If
    End Sub

    ''' <summary>
    ''' If update is allowed, update becomes the date check and insert needs both. For example,
    ''' IsUpdate True, IsInsert True and a failing check give both False. If update is not allowed,
    ''' insert becomes the date check alone. The values are overwritten in place, so later calls
    ''' start from the narrowed values until InitSecurity reloads them.
    ''' </summary>
    Private Sub SetDocumentSecurityByDocumentDate()
        If mDocumentSecurity.IsUpdate Then
            Dim objDocumentUIO As DocumentsUIO = BCObjectUIO
            mDocumentSecurity.IsUpdate = Me._DocumentUIO.CheckDatePermission(#1/1/1900#)
            mDocumentSecurity.IsInsert = mDocumentSecurity.IsInsert AndAlso mDocumentSecurity.IsUpdate
        Else
            mDocumentSecurity.IsInsert = Me._DocumentUIO.CheckDatePermission(#1/1/1900#)
        End If
    End Sub

    ''' <summary>
    ''' Binding callback for the header fields. It does nothing while boolChanging is set, so
    ''' loading does not trigger checks.
    ''' </summary>
    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        'Отмена проверок на время загрузки
        If boolChanging Then Exit Sub
        If dtpDate.Name = "dtpDate" Then
            SetDocumentSecurityByDocumentDate()
        End If
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Save shows only when the right permission holds, the number and addressee are valid and at
    ''' least one goods row exists. For example, a saved document with update rights but an empty
    ''' list gives ShowButtons(False). Subclasses may override this to add checks.
    ''' </summary>
    Protected Overridable Sub ValidateInput()
        Dim boolOK As Boolean

        boolOK = IIf(boolNew, mDocumentSecurity.IsInsert, mDocumentSecurity.IsUpdate)
        boolOK = boolOK AndAlso txtNumber.IsValid AndAlso txtAddressee.IsValid
        boolOK = boolOK AndAlso ((lvwGoods.Items.Count > 0))

        ShowButtons(boolOK)
    End Sub

    ''' <summary>
    ''' Resets all four total fields to zero.
    ''' </summary>
    Protected Sub ClearTotalSums()
        SumWithoutDiscount = 0
        SumWithoutVATTotal = 0
        SumTotal = 0
        VATTotal = 0
    End Sub

    Protected Overridable Sub RefreshGoods()
        Dim aryRows As DataRow()
        ' Sorting by name needs GoodsSortOrder to be non-null and True. Name and comment are
        ' compared as strings, so "Bolt"/"A" comes before "Bolt"/"B". Otherwise rows follow their
        ' position in _DocumentUIO.Table.Rows.
        If Not _DocumentUIO.DocumentGroup.Row.IsNull("GoodsSortOrder") AndAlso _DocumentUIO.DocumentGroup.Row("GoodsSortOrder") = True Then
            ' Select() with no arguments returns current rows only, so rows removed with Delete
            ' drop out of the list.
            aryRows = (From r As DataRow In _DocumentUIO.GetDocumentMainTable.Select() _
                       Order By r("GoodName").ToString, r("Comment").ToString _
                       Select r).ToArray
        Else
            aryRows = (From r As DataRow In _DocumentUIO.GetDocumentMainTable.Select() _
                              Order By _DocumentUIO.Table.Rows.IndexOf(r) Select r).ToArray
        End If

        ' The edit, remove and desktop handlers read each list item's Tag as its DataRow.
        lvwGoods.FillRows(aryRows)

        lvwGoods.ForceColumnResize()

    End Sub

    ''' <summary>
    ''' Captions carry the document currency code when amounts are shown in it, and the base
    ''' currency code otherwise. Each code is placed into a resource format string.
    ''' </summary>
    Protected Friend Sub refreshCaptions()
        Dim strCurrencyCode As String

        If IsShowDocumentInCurrency() Then
            strCurrencyCode = _DocumentUIO.DocumentCurrencyCode
        Else
            strCurrencyCode = _DocumentUIO.BCSettings.ApplicationSettings.BaseCurrency
        End If
        lblCaptionSumWithoutDiscount.Text = String.Format( _
            My.Resources.Resources.labelCaption_SumWithoutDiscount, strCurrencyCode)
        lblCaptionSuma.Text = String.Format(My.Resources.Resources.labelCaption_Sum, strCurrencyCode)
        lblCaptionVAT.Text = String.Format(My.Resources.Resources.labelCaption_VAT, strCurrencyCode)
        lblCaptionTotal.Text = String.Format(My.Resources.Resources.labelCaption_Total, strCurrencyCode)
    End Sub

    ''' <summary>
    ''' The total comes from the document currency or the base currency, following
    ''' IsShowDocumentInCurrency. The sum without discount equals that total unless the discount
    ''' percent is above 0; only then is it fetched separately. For example, with no discount both
    ''' labels show the same value. The grand total is the total plus VAT, so 100.00 and 21.00 show
    ''' as 121.00.
    ''' </summary>
    Protected Sub RefreshFooter()
        Dim intSumWithoutDiscount As Decimal
        ' This local hides the protected SumTotal field; the field is set from it at the end.
        ' The same holds for the VATTotal local below.
        Dim SumTotal As Decimal
        Dim decDiscountPercent As Decimal

        If IsShowDocumentInCurrency() Then
            SumTotal = _DocumentUIO.getTotalSum(False)
        Else
            SumTotal = _DocumentUIO.getTotalSumInBaseCurrency(False)
        End If

        intSumWithoutDiscount = SumTotal


        decDiscountPercent = _DocumentUIO.getTotalDiscountPercent()
        If decDiscountPercent > 0 Then
            If IsShowDocumentInCurrency() Then
                intSumWithoutDiscount = _DocumentUIO.getTotalSumWithoutDiscount
                lblCaptionTotal.Text = String.Format(My.Resources.Resources.labelCaption_Total, _DocumentUIO.DocumentCurrencyCode)
            Else
                intSumWithoutDiscount = _DocumentUIO.getTotalSumInBaseCurrencyWithoutDiscount
                lblCaptionTotal.Text = String.Format(My.Resources.Resources.labelCaption_Total, _DocumentUIO.BCSettings.ApplicationSettings.BaseCurrency)
            End If
        End If
        ' "#0.00##" keeps 2 to 4 decimals: 12.34567 shows as 12.3457, and 5 shows as 5.00.
        lblSumWithoutDiscount.Text = String.Format("{0:#0.00##}", intSumWithoutDiscount)
        txtDiscountPercent.Text = String.Format("{0:#0.00###}", decDiscountPercent)

        lblSum.Text = String.Format("{0:#0.00}", SumTotal)
        Dim VATTotal As Decimal
        If IsShowDocumentInCurrency() Then
            VATTotal = _DocumentUIO.getTotalVAT()
        Else
            VATTotal = _DocumentUIO.getTotalVATInBaseCurrency()
        End If
        lblTotal.Text = String.Format("{0:#0.00}", SumTotal + VATTotal)
        txtVAT.Text = String.Format("{0:#0.00##}", VATTotal)
        Me.SumTotal = SumTotal
        Me.VATTotal = VATTotal
    End Sub

    ''' <summary>
    ''' Black for rows with no TargetID or a TargetID of 0. Blue when AmountMeasure equals
    ''' UsedAmountMeasure. Green in every other case.
    ''' </summary>
    Private Function GetListItemColor(ByVal Row As DataRow) As Color
        If Row.IsNull("TargetID") OrElse Row.Item("TargetID") = 0 Then Return Color.Black
        If Row.Item("AmountMeasure") = Row.Item("UsedAmountMeasure") Then Return Color.DeepSkyBlue
        Return Color.DarkSeaGreen
    End Function

    ''' <summary>
    ''' A Nothing row lets GoodOrderView add a new row; otherwise it edits the given row. boolOK is
    ''' read before Dispose. If the dialog was not confirmed, nothing is recalculated or refreshed.
    ''' </summary>
    Protected Overridable Sub EditGood(Optional ByVal Row As DataRow = Nothing)
        Dim frmGood As New GoodOrderView

        frmGood.Row = Row
        frmGood.Rows = _DocumentUIO.GetDocumentMainTable.Rows
        frmGood.BCObjectUIO = BCObjectUIO
        frmGood.tblCurrency = tblCurrency
        frmGood.ShowDialog()
        Dim boolGoodOK As Boolean = frmGood.boolOK
        frmGood.Dispose()
        If Not boolGoodOK Then Exit Sub

        _DocumentUIO.ReCalculateAdditionalValues()

        RefreshGoods()
        RefreshFooter()
        ValidateInput()

        frmGood = Nothing
    End Sub

    ''' <summary>
    ''' VAT editing runs in steps: a click saves the text in Tag and unlocks the box; Enter commits;
    ''' Escape restores Tag. ReadOnly is set before RecalculateVAT so the Validated handler does not
    ''' commit a second time.
    ''' </summary>
    Private Sub txtVAT_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVAT.KeyUp
        If txtVAT.ReadOnly Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Return
                txtVAT.ReadOnly = True
                RecalculateVAT(txtVAT.Text, txtVAT.Tag)
            Case Keys.Escape
                txtVAT.ReadOnly = True
                txtVAT.Text = txtVAT.Tag
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' When focus leaves the box with the edit still open, the edit is committed; an edit already
    ''' committed by Enter or Escape is skipped.
    ''' </summary>
    Private Sub txtVAT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVAT.Validated
        If txtVAT.ReadOnly Then Exit Sub
        txtVAT.ReadOnly = True
        RecalculateVAT(txtVAT.Text, txtVAT.Tag)
    End Sub

    ''' <summary>
    ''' A change that rounds to 0 at 2 decimals is ignored. Otherwise VATDifference becomes New −
    ''' (Old − difference): shown 21.00 with difference 0.50 and new 21.20 gives 0.70. Tag then
    ''' holds the new value for the next edit. Text that CDec cannot convert raises an exception.
    ''' </summary>
    Protected Sub RecalculateVAT(ByVal NewVAT As String, ByVal OldVAT As String)
        If BCSystem2007.BCFunctions.Round(CDec(NewVAT) - CDec(OldVAT), 2) = 0 Then Exit Sub
        BCObjectUIO.Row("VATDifference") = BCSystem2007.BCFunctions.Round(CDec(NewVAT) - (CDec(OldVAT) - BCObjectUIO.Row("VATDifference")), 2)
        _DocumentUIO.ReCalculateAdditionalValues()
        txtVAT.Tag = NewVAT
        RefreshFooter()
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Starts a VAT edit; Tag keeps the value to compare against or restore.
    ''' </summary>
    Private Sub txtVAT_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtVAT.MouseClick
        txtVAT.Tag = txtVAT.Text
        txtVAT.ReadOnly = False
    End Sub

    Private Sub txtDiscountPercent_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscountPercent.KeyUp
        If txtDiscountPercent.ReadOnly Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Return
                ' A percent above 100 is clamped to 100 before committing; non-numeric text makes
                ' CDbl raise an exception.
                If CDbl(txtDiscountPercent.Text) > 100 Then txtDiscountPercent.Text = 100
                txtDiscountPercent.ReadOnly = True
                RecalculateDiscount()
            Case Keys.Escape
                txtDiscountPercent.ReadOnly = True
                txtDiscountPercent.Text = txtDiscountPercent.Tag
                Exit Sub
        End Select


    End Sub

    Private Sub txtDiscountPercent_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDiscountPercent.MouseClick
        txtDiscountPercent.Tag = txtDiscountPercent.Text
        txtDiscountPercent.ReadOnly = False
    End Sub

    ''' <summary>
    ''' Recalculates only when the text differs from the value saved at click.
    ''' </summary>
    Private Sub txtDiscountPercent_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscountPercent.LostFocus
        If txtDiscountPercent.ReadOnly Then Exit Sub
        txtDiscountPercent.ReadOnly = True
        If txtDiscountPercent.Text <> txtDiscountPercent.Tag Then
            RecalculateDiscount()
        End If
    End Sub

    ''' <summary>
    ''' Writes the same DiscountFactor to every current row (deleted rows are excluded), then
    ''' recalculates and refreshes. For example, entering 10 sets 10 on each row.
    ''' </summary>
    Protected Sub RecalculateDiscount()
        Dim decNewDiscountPercent As Decimal
        Dim Row As DataRow

        decNewDiscountPercent = CDec(txtDiscountPercent.Text)
        For Each Row In _DocumentUIO.GetDocumentMainTable.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
            Row.Item("DiscountFactor") = decNewDiscountPercent
        Next
        _DocumentUIO.ReCalculateAdditionalValues()

        RefreshGoods()
        RefreshFooter()
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Columns are keyed by row column names. Some use a format string, and others use a converter
    ''' that picks the currency column per view.
    ''' </summary>
    Protected Overridable Sub prepareLvwGoods()

        'Заполнение элементами
        lvwGoods.Items.Clear()
        'Формирование столбцов
        lvwGoods.Columns.Clear()
        'Item - элемент коллекции для которого формируется значение
        'Row - строка таблицы в которой находятся данные с которых берутся данные
        'RowValue - значение ячейки в строке таблице, не всегда заполнено, смотри сигнатуру делегата BCColumnCoverter

        lvwGoods.AddColumn("GoodCode", "Kodas", HorizontalAlignment.Left, 89)
        lvwGoods.AddColumn("GoodName", "Pavadinimas", HorizontalAlignment.Left, 181, True, AddressOf ColumnCoverter_GoodName)
        lvwGoods.AddColumn("MeasureCode", "Mat.vnt.", HorizontalAlignment.Left, 55)
        lvwGoods.AddColumn("AmountMeasure", "Kiekis", HorizontalAlignment.Right, 82, False, "0.######")
        lvwGoods.AddColumn("Price", "Kaina", HorizontalAlignment.Right, 88, False, AddressOf ColumnCoverter_Price)

        lvwGoods.AddColumn("DiscountFactor", "Nuol.%", HorizontalAlignment.Right, 60, False, "#.##")
        lvwGoods.AddColumn("SumA", "Suma", HorizontalAlignment.Right, 88, False, AddressOf ColumnCoverter_SumA)
        lvwGoods.AddColumn("VATFactor", "PVM.%", HorizontalAlignment.Right, 60, False, "##")

        lvwGoods.ForceColumnResize()
    End Sub

    ''' <summary>
    ''' Trim removes the trailing space when Comment is empty, so "Bolt" and "" give "Bolt".
    ''' </summary>
    Private Function ColumnCoverter_GoodName(ByVal Item As Object, ByVal Row As DataRow) As String
        Return String.Concat(Row("GoodName"), " ", Row("Comment").ToString).Trim
    End Function
    ''' <summary>
    ''' False only for a document with its own currency shown in base currency; every other case
    ''' shows the document's amounts.
    ''' </summary>
    Private Function IsShowDocumentInCurrency() As Boolean
        Return Not _DocumentUIO.IsDocumentWithCurrency OrElse mnuShowInCurrency.Checked
    End Function

    ''' <summary>
    ''' "0.00####" keeps 2 to 6 decimals. The column comes from Price or PriceBaseCurrency,
    ''' following the current view.
    ''' </summary>
    Private Function ColumnCoverter_Price(ByVal Item As Object, ByVal Row As DataRow) As String
        If IsShowDocumentInCurrency() Then
            Return String.Format("{0:0.00####}", Row("Price"))
        Else
            Return String.Format("{0:0.00####}", Row("PriceBaseCurrency"))
        End If
    End Function
    ''' <summary>
    ''' Uses the same condition as IsShowDocumentInCurrency, written inline.
    ''' </summary>
    Private Function ColumnCoverter_SumA(ByVal Item As Object, ByVal Row As DataRow) As String
        If Not _DocumentUIO.IsDocumentWithCurrency OrElse mnuShowInCurrency.Checked Then
            Return String.Format("{0:0.00##}", Row("SumA"))
        Else
            Return String.Format("{0:0.00##}", Row("SumABaseCurrency"))
        End If
    End Function

    Private Sub lvwGoods_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                Handles lvwGoods.MouseDoubleClick
        If lvwGoods.SelectedItems.Count > 0 Then EditGood(lvwGoods.SelectedItems.Item(0).Tag)
    End Sub

    ''' <summary>
    ''' The edit, remove and desktop items index SelectedItems(0), so they are enabled only when
    ''' something is selected.
    ''' </summary>
    Private Sub lvwGoods_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                Handles lvwGoods.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        mnuGoodEdit.Enabled = lvwGoods.SelectedItems.Count > 0
        mnuGoodRemove.Enabled = mnuGoodEdit.Enabled
        mnuGoodToDesktop.Enabled = mnuGoodEdit.Enabled
    End Sub

    Private Sub txtRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.TextChanged
        If boolChanging Then Exit Sub
        ' Writes the parsed rate to CurrencyRate, skipped while loading.
        BCObjectUIO.Fields("CurrencyRate") = Catalogue.StringToDecimal(txtRate.Text)

    End Sub

    Private Sub cmbCurrency_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCurrency.SelectedValueChanged
        If boolChanging Then Exit Sub
        ' boolChanging is held around validation so binding callbacks fired meanwhile return
        ' early.
        boolChanging = True
        ValidateInput()
        boolChanging = False
    End Sub

    Private Sub txtAddressee_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressee.AfterSelect
        ValidateInput()
    End Sub

    Private Sub txtAddressee_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtAddressee.BCTreeViewNodeClick
        ' Rows with GroupFlag 1 cancel the click, so a group node cannot be chosen as the
        ' addressee.
        e.Cancel = e.Row.Item("GroupFlag") = 1
    End Sub

    Private Sub txtControl_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged, txtInfo.TextChanged, txtSerija.TextChanged, txtVAT.TextChanged
        If boolChanging Then Exit Sub
        ValidateInput()
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        If boolChanging Then Exit Sub
        ' A new date can change the permissions and therefore whether Save shows.
        SetDocumentSecurityByDocumentDate()
        ValidateInput()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Rolls back every change in the dataset, then InitForm rereads the restored values into
        ' the controls.
        BCObjectUIO.Ds.RejectChanges()
        ShowButtons(False)


        InitForm()
    End Sub

    Private Sub mnuGoodAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodAdd.Click
        EditGood()
    End Sub

    Private Sub mnuGoodEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodEdit.Click
        EditGood(lvwGoods.SelectedItems.Item(0).Tag)
    End Sub

    Private Sub mnuGoodToDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodToDesktop.Click
        Dim row As DataRow = lvwGoods.SelectedItems.Item(0).Tag
        ' The desktop object ID is the fixed prefix followed by the row's GoodID.
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop("O0000200" & row("GoodID"))
    End Sub

    Public Overridable Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        With Me.BCObjectUIO
            ' EndEdit commits the pending row edit before saving. Save receives series plus
            ' number, so "AB" and "123" give "AB123". On success the document counts as saved, and
            ' btnNew follows insert rights.
            .Row.EndEdit()
            If Save(txtSerija.Text & txtNumber.Text) Then
                boolNew = False
                btnNew.Enabled = Me.mDocumentSecurity.IsInsert
            End If
        End With
    End Sub

    Private Sub dtpPayDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPayDate.ValueChanged
        If boolChanging Then Exit Sub
        ' CheckPaymentDate can veto the change, which leaves PayDate untouched.
        If Not CheckPaymentDate() Then Exit Sub

        If dtpPayDate.Checked Then
            Me.BCObjectUIO.Fields("PayDate") = dtpPayDate.Value
        Else
            Me.BCObjectUIO.Fields("PayDate") = DBNull.Value
        End If

        ValidateInput()
    End Sub

    ''' <summary>
    ''' Only SALE and PURCHASE documents with a bookkeeping operation are checked; all others return
    ''' True. Checking adds a payment. If Add fails, the picker is reset to the last payment's
    ''' DateTO under boolChanging so this handler does not rerun. Unchecking when payments with sums
    ''' exist asks the user first. Answering No re-checks the picker and returns False.
    ''' </summary>
    Private Function CheckPaymentDate() As Boolean
        Dim strDocumentTypeCode As String = BCObjectUIO.Fields("DocumentTypeCode").ToString

        If strDocumentTypeCode = "SALE" OrElse strDocumentTypeCode = "PURCHASE" Then
            Dim objDocumentUIO As DocumentsUIO = BCObjectUIO
            If Not objDocumentUIO.boolWithBROper Then Return True

            Dim BROperPaymentPlan As BookkeepUI.BROperPaymentPlan
            BROperPaymentPlan = objDocumentUIO.BROper.BROperPaymentPlan

            If dtpPayDate.Checked Then 'Add Payment
                If Not BROperPaymentPlan.Add(dtpPayDate.Value) Then
                    'Set max PayDate
                    boolChanging = True
                    dtpPayDate.Value = BROperPaymentPlan.GetLastPayment.Item("DateTO")
                    boolChanging = False
                End If
            Else 'delete Payment
                If BROperPaymentPlan.IsExistsPaymentWithSum Then
                    If BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti visą apmokėjimo planą?") = Windows.Forms.DialogResult.Yes Then
                        BROperPaymentPlan.DeleteAll()
                    Else
                        boolChanging = True
                        dtpPayDate.Checked = True
                        boolChanging = False
                        Return False
                    End If
                Else
                    BROperPaymentPlan.DeleteAll()
                End If
            End If
        End If
        Return True
    End Function

    Private Sub mnuGoodRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodRemove.Click
        Dim Row As DataRow

        Row = lvwGoods.SelectedItems.Item(0).Tag
        ' Delete marks the row, and Select() in RefreshGoods skips it, so it leaves the list
        ' before the totals are recalculated.
        Row.Delete()
        _DocumentUIO.ReCalculateAdditionalValues()
        RefreshGoods()
        RefreshFooter()
        ValidateInput()
    End Sub

    ''' <summary>
    ''' After a confirmed plan dialog, the picker is unchecked if there is no last payment;
    ''' otherwise it is set to that payment's DateTo.
    ''' </summary>
    Private Sub lblPayTo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPayTo.DoubleClick
        Dim row As DataRow
        Dim strDocumentTypeCode As String = BCObjectUIO.Fields("DocumentTypeCode").ToString

        If strDocumentTypeCode = "SALE" OrElse strDocumentTypeCode = "PURCHASE" Then
            Dim objDocumentUIO As DocumentsUIO = BCObjectUIO
            If Not objDocumentUIO.boolWithBROper Then Exit Sub
            Dim objBROperUIO As BookkeepUI.BROperUIO = objDocumentUIO.BROper

            ' The plan dialog gets the protected SumTotal and VATTotal fields, which hold the values
            ' shown in the footer. These assignments are not wrapped in boolChanging, so
            ' dtpPayDate_ValueChanged runs and writes PayDate.
            If objBROperUIO.BROperPaymentPlan.Show(SumTotal + VATTotal) Then
                row = objBROperUIO.BROperPaymentPlan.GetLastPayment
                If row Is Nothing Then
                    dtpPayDate.Checked = False
                Else
                    dtpPayDate.Checked = True
                    dtpPayDate.Value = row("DateTo")
                End If
                ValidateInput()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates a same-type document in the same group. It stops if the group cannot be resolved,
    ''' and shows the error text if initialization fails. The old OIDR is kept before the swap, so
    ''' the desktop can replace the old entry with the new one. Assigning BCObjectUIO also updates
    ''' _DocumentUIO before InitForm rebuilds.
    ''' </summary>
    Protected Overridable Sub btnNew_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        Dim objNewDoc As DocumentsUIO = BCObjectUIO.GetBCObject(String.Empty, BCObjectUIO.OType)
        Dim strObjectOIDR As String
        Dim brStatus As DalriVan.BOResult

        objNewDoc.Fields.Item("DocumentGroupID") = BCObjectUIO.Fields.Item("DocumentGroupID")

        If objNewDoc.DocumentGroup Is Nothing Then Exit Sub


        brStatus = objNewDoc.TradeDocumentInicialization()

        If brStatus.ErrCode Then
            BCMainUI.MessageError(brStatus.ErrDescription)
            Exit Sub
        End If

        strObjectOIDR = _DocumentUIO.OIDR
        BCObjectUIO = objNewDoc

        InitForm()

        RaiseEventRefreshObjectOnDesktop(strObjectOIDR, objNewDoc.OIDR)
    End Sub

    Private Sub DocumentProperties_Inicialized(ByVal sender As Object, ByVal e As EventArgs) Handles DocumentProperties.Inicialized
        Dim intPropertiesHeight As Integer

        ' The list moves below the properties block and its bottom edge stays put. For example,
        ' Top 100, Height 300 and a computed 160 give Top 160 and Height 240, so the bottom stays
        ' at 400.
        intPropertiesHeight = DocumentProperties.Bottom + txtInfo.Bottom - DocumentProperties.Top
        lvwGoods.Height = lvwGoods.Height - intPropertiesHeight + lvwGoods.Top
        lvwGoods.Top = intPropertiesHeight
    End Sub

    Private Sub DocumentProperties_PropertyChanged(ByVal sender As Object, ByVal e As ucDocumentProperties.DocPropertyEventArgs) Handles DocumentProperties.PropertyChanged
        ValidateInput()
    End Sub

    Private Sub mnuDocuments_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDocuments.Opening
        ' Enabled only for a saved document that has a bookkeeping operation.
        mnuBROperation.Enabled = Not boolNew AndAlso CType(BCObjectUIO, DocumentsUIO).BROper IsNot Nothing
    End Sub

    Protected Friend Overridable Sub mnuBROperation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBROperation.Click
        DirectCast(BCObjectUIO, DocumentsUIO).BROper.ShowBROperModal()
    End Sub

    Protected Friend Overridable Sub mnuShowInCurrency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowInCurrency.Click
        mnuShowInCurrency.Checked = Not mnuShowInCurrency.Checked
        ' boolChanging keeps handlers from writing back while amounts switch currency. VAT stays
        ' editable only in the base view.
        boolChanging = True
        RefreshGoods()
        RefreshFooter()
        refreshCaptions()
        txtVAT.Enabled = Not mnuShowInCurrency.Checked
        boolChanging = False
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim objDocumentExportUIO As DalriVan.IExportUIO = BCMainUI.GetObjectUIOtemp("O0005000")
        Dim strDocumentTemplateOIDR As String

        ' The template comes from the document group. The template group defaults to "O0005000" &
        ' "T" when empty.
        strDocumentTemplateOIDR = _DocumentUIO.DocumentGroup.Row("DocumentExportTemplateOIDR").ToString
        Dim objTemplateUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp(strDocumentTemplateOIDR)
        Dim strDocumentTemplateGroupOIDR As String
        strDocumentTemplateGroupOIDR = _DocumentUIO.DocumentGroup.Row("DocumentExportTemplatesGroupOIDR").ToString
        If strDocumentTemplateGroupOIDR.Length = 0 Then strDocumentTemplateGroupOIDR = "O0005000" & "T"

        ' A template ID shorter than 9 characters, or one with no row, makes the user pick a
        ' template; printing stops if there is still none.
        If strDocumentTemplateOIDR.Length < 9 OrElse objTemplateUIO.Row Is Nothing Then
            strDocumentTemplateOIDR = objDocumentExportUIO.TemplateSelect("O1000100", String.Empty, strDocumentTemplateGroupOIDR)
            objTemplateUIO = BCMainUI.GetObjectUIOtemp(strDocumentTemplateOIDR)
        End If
        If strDocumentTemplateOIDR.Length < 9 Then Exit Sub
        'Print document template
        If objTemplateUIO.Row Is Nothing Then Exit Sub

        If objTemplateUIO.Row Is Nothing Then objTemplateUIO = BCMainUI.GetObjectUIOtemp(strDocumentTemplateOIDR)
        If objTemplateUIO.Row Is Nothing Then Exit Sub
        objDocumentExportUIO.CreateDocumentFromTemplate(strDocumentTemplateOIDR, _
                                                        String.Empty, DirectCast(BCObjectUIO, DalriVan.IBCObjectUIO), "O1000100", _
                                                        True, BCObjectUIO.Preview, False)
    End Sub

    Private Sub btnPrint_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        ' The menu is built and shown only on the first right-click. Once attached, WinForms shows
        ' it by itself. A failed build leaves it Nothing, so the next click retries.
        If btnPrint.ContextMenuStrip Is Nothing Then
            PrepareContextMenu()
            If btnPrint.ContextMenuStrip IsNot Nothing Then btnPrint.ContextMenuStrip.Show(btnPrint, 0, 0)
        End If
    End Sub

    Private Sub PrepareContextMenu()
        Dim Item As System.Windows.Forms.ToolStripItem
        Dim mnu As ContextMenuStrip
        Dim objUIO As BCSystem2007.BCObjectUIO
        Dim tbl As DataTable
        Dim Row As DataRow
        Dim objItem As BCSystem2007.BCObjectUIO.TradeDocumentPrintableItem

        ' Errors show a message and attach no menu.
        Dim brStatus As DalriVan.BOResult = _DocumentUIO.DocumentGroup.Properties("GetPrintableDocumentTypes", _DocumentUIO.DocumentGroup.Fields("ID").ToString)
        If brStatus.ErrCode Then
            BCSystem2007.BCMainUI.MessageError(brStatus.ErrDescription)
            Exit Sub
        End If
        tbl = brStatus.Ds.Tables(0)
        brStatus = Nothing
        mnu = New ContextMenuStrip

        For Each Row In tbl.Rows
            ' Rows whose FOID is "O1000100" use this document object; other rows load the UI
            ' object named by FOID.
            If Row("FOID").ToString = "O1000100" Then
                objUIO = _DocumentUIO
            Else
                objUIO = BCMainUI.GetObjectUI(CStr(Row.Item("FOID")))
            End If

            For Each objPrintableItem As BCSystem2007.BCObjectUIO.TradeDocumentPrintableItem In objUIO.TradeDocumentGetPrintableList(_DocumentUIO.OIDR)
                objItem = objPrintableItem
                Item = New System.Windows.Forms.ToolStripMenuItem
                Item.Text = objItem.Text
                Item.Tag = objItem
                mnu.Items.Add(Item)
                ' Each entry stores its printable item in Tag for mnuContextMenuStrip_Click.
                AddHandler Item.Click, AddressOf mnuContextMenuStrip_Click
            Next


        Next
        btnPrint.ContextMenuStrip = mnu
    End Sub

    Private Sub mnuContextMenuStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objItem As BCSystem2007.BCObjectUIO.TradeDocumentPrintableItem = sender.tag

        ' The same FOID test as PrepareContextMenu sends the print either to this document or to
        ' the UI object named by the item.
        If objItem.OID = "O1000100" Then
            _DocumentUIO.TradeDocumentPrint(_DocumentUIO.OIDR, objItem.Type, objItem.Params)
        Else
            BCMainUI.GetObjectUI(objItem.OID).TradeDocumentPrint(_DocumentUIO.OIDR, objItem.Type, objItem.Params)
        End If

    End Sub


End Class
