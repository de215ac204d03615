' Shows and edits the contract record held in BCObjectUIO: payment facts, payment template items,
' contract sides, an "actual info" summary, and the save, cancel, new and print commands. All of
' these share the form state boolNew, boolChanging, dPaymentSum and dFactPaymentSum; this code
' only reads dPaymentSum. ValidateInput is the single gate for showing the save buttons and does
' nothing while boolChanging is True, which FillActualInfo sets around its bulk refill. Saving
' runs PrepareForSave, which copies the control values into Fields, then EndEdit, then Save, so
' the stored row matches what the user sees. Cancelling rejects every pending dataset change and
' reloads the form.
Partial Public Class ContractView
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' Rebuilds lvwPaymentFact from GetPaymentFactTable and adds up dFactPaymentSum along the way.
    ''' It then appends two bold rows: "Viso:" with the paid total and "Likutis:" with the
    ''' remainder. Columns are created only on the first call, and RefreshDelegate lets the list's
    ''' own refresh rerun this method.
    ''' </summary>
    Private Sub FillPaymentFact()
        Dim lItem As ListViewItem
        Dim drPayFact As DataRow
        Dim dLeftSum As Decimal
        With lvwPaymentFact
            If .Columns.Count = 0 Then
                .AddColumn("", "Numeris", HorizontalAlignment.Left, 100)
                .AddColumn("", "Data", HorizontalAlignment.Left, 90)
                .AddColumn("", "Suma", HorizontalAlignment.Right, 80)
                .AddColumn("", "Valiuta", HorizontalAlignment.Left, 70)
                .AddColumn("", "Aprašymas", HorizontalAlignment.Left, 350)
            End If
            .RefreshDelegate = AddressOf FillPaymentFact
        End With
        lvwPaymentFact.Items.Clear()
        ' The sum is reset before any early exit, so a new contract or a failed query leaves
        ' dFactPaymentSum at 0 for FillPaymentPlanInfo to show.
        dFactPaymentSum = 0
        If Not boolNew Then
            ' When the query fails, the error has already been shown and the list stays empty.
            Dim PaymentFacts As DataTable = GetPaymentFactTable()
            If PaymentFacts Is Nothing Then Exit Sub
            For Each drPayFact In PaymentFacts.Select
                lItem = lvwPaymentFact.Items.Add(drPayFact("DocNumber").ToString)
                With lItem.SubItems
                    .Add(CDate(drPayFact("DateD")).ToShortDateString)
                    .Add(String.Format("{0:#0.00}", drPayFact("Suma")))
                    .Add(drPayFact("CurrCode").ToString)
                    .Add(drPayFact("Info").ToString)
                    dFactPaymentSum += drPayFact("SumA")
                End With
                ' The Tag keeps the source row, so the row can later be sent to the desktop; the
                ' total rows added below get no Tag.
                lItem.Tag = drPayFact
            Next
            PrintPaymentFactTotalInfo("Viso:", dFactPaymentSum)
            ' The remainder is clamped at zero: planned 1000 and paid 1200 shows Likutis 0.00, not
            ' -200.00.
            dLeftSum = dPaymentSum - dFactPaymentSum
            If dLeftSum < 0 Then dLeftSum = 0
            PrintPaymentFactTotalInfo("Likutis:", dLeftSum)
        End If
    End Sub

    ''' <summary>
    ''' Adds a bold summary row with the label in the first column, an empty Data cell, and the
    ''' value in the Suma column so it lines up with the amounts. UseItemStyleForSubItems makes the
    ''' bold font apply to the sub-items too.
    ''' </summary>
    Private Sub PrintPaymentFactTotalInfo(ByVal strTotalName As String, ByVal dTotalValue As Decimal)
        With lvwPaymentFact.Items.Add(strTotalName)
            .UseItemStyleForSubItems = True
            .Font = New Font(lvwPaymentFact.Font, FontStyle.Bold)
            .SubItems.Add(String.Empty)
            .SubItems.Add(String.Format("{0:#0.00}", dTotalValue))
        End With
    End Sub

    ''' <summary>
    ''' Lists the days and percent of each item in the contract's payment template; with no
    ''' PaymentTemplateID the list is left empty after clearing.
    ''' </summary>
    Private Sub FillPaymentTemplate()
        Dim lItem As ListViewItem
        Dim dt As DataTable
        Dim dr As DataRow
        With lvwPaymentTemplates
            If .Columns.Count = 0 Then
                .AddColumn("", "Mokėti po (dienų)", HorizontalAlignment.Right, 100)
                .AddColumn("", "Imokos dydis", HorizontalAlignment.Right, 100)
            End If
        End With
        lvwPaymentTemplates.Items.Clear()
        With BCObjectUIO
            If .Fields.IsNull("PaymentTemplateID") Then Exit Sub
            ' The items come from the first table of the "GetPaymentTemplateItemsList" property
            ' result, keyed by the template ID as a string.
            dt = .Properties("GetPaymentTemplateItemsList", .Fields("PaymentTemplateID").ToString).Ds.Tables(0)
        End With
        For Each dr In dt.Select
            lItem = lvwPaymentTemplates.Items.Add(dr("Days"))
            lItem.SubItems.Add(dr("Percent").ToString & "%")
        Next
    End Sub

    Private Sub lvwPaymentFact_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwPaymentFact.MouseUp
        ' The menu item is enabled only when the selected row carries a DataRow, so the "Viso:"
        ' and "Likutis:" total rows cannot be sent to the desktop.
        mnuPaymentFactToDeskTop.Enabled = lvwPaymentFact.SelectedItems.Count > 0 AndAlso (CType(lvwPaymentFact.SelectedItems(0).Tag, DataRow) IsNot Nothing)
    End Sub

    Private Sub mnuPaymentFactToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaymentFactToDeskTop.Click
        ' Opens the operation behind the selected payment via its BROperOIDR column; this relies
        ' on MouseUp having enabled the menu only for real payment rows.
        BCMainUI.PutBCObjectToDesktop(CType(lvwPaymentFact.SelectedItems(0).Tag, DataRow)("BROperOIDR"), False)
    End Sub

    ''' <summary>
    ''' The total is recomputed when the contract sum or VAT field loses focus, not on every
    ''' keystroke.
    ''' </summary>
    Private Sub txtContractSum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContractSum.Leave, txtVAT.Leave
        SetTotalSum()
    End Sub

    ''' <summary>
    ''' Returns early during bulk refills (boolChanging). A record with a null ID needs insert
    ''' rights and an existing one needs update rights; without them the buttons are left as they
    ''' are. Otherwise buttons show only when the number and subject are valid and lvwSides.Items(0)
    ''' has a Tag. FillContractSidesInfo always adds the customer section first, and it gets a Tag
    ''' only when a real customer side exists.
    ''' </summary>
    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        If BCObjectUIO.Row.IsNull("ID") Then
            If Not BCObjectUIO.BCSecurity.IsInsert("CContracts") Then
                Exit Sub
            End If
        Else
            If Not BCObjectUIO.BCSecurity.IsUpdate("CContracts") Then
                Exit Sub
            End If
        End If

        ShowButtons(txtNumber.IsValid AndAlso txtContractObject.IsValid AndAlso lvwSides.Items(0).Tag IsNot Nothing)
    End Sub

    Private Sub cmbCurrency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCurrency.SelectedIndexChanged
        ' The base currency always gets rate 1. Other rates are shown with up to eight decimals
        ' and no trailing zeros, so 3.45280000 displays as 3.4528.
        If CType(cmbCurrency.SelectedItem, DataRowView)("BaseCurrency") = 1 Then
            txtRate.Text = 1
        Else
            txtRate.Text = String.Format("{0:#0.########}", CType(cmbCurrency.SelectedItem, DataRowView)("Rate"))
        End If
    End Sub

    Private Sub txtNumber_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.ValueChanged
        ValidateInput()
    End Sub

    ''' <summary>
    ''' The subject, total, sum, VAT and fine fields all re-run the same validation on every text
    ''' change.
    ''' </summary>
    Private Sub txtContractObject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContractObject.TextChanged, txtTotal.TextChanged, txtContractSum.TextChanged, txtVAT.TextChanged, txtFine.TextChanged
        ValidateInput()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' RejectChanges undoes pending changes in every table of the dataset, including added or
        ' deleted side rows, before the form is reloaded from the restored data.
        BCObjectUIO.Ds.RejectChanges()
        ShowButtons(False)
        frmContract_Load(Nothing, Nothing)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' PrepareForSave must run first so the control values reach Fields before EndEdit commits
        ' the row edit and Save writes it.
        PrepareForSave()
        BCObjectUIO.Row.EndEdit()
        Save(txtNumber.TextBox.Text)
        RefreshStatuses()
    End Sub

    Private Sub PrepareForSave()
        With BCObjectUIO.Fields
            .Item("ContractNumber") = txtNumber.TextBox.Text
            .Item("DateFrom") = dtpDateFrom.DateTimePicker.Value
            ' An unchecked end-date picker is stored as DBNull, meaning no end date; FillActualTab
            ' maps DBNull back to an unchecked picker.
            If dtpDateTo.DateTimePicker.Checked Then
                .Item("DateTo") = dtpDateTo.DateTimePicker.Value
            Else
                .Item("DateTo") = DBNull.Value
            End If
            .Item("ContractObject") = txtContractObject.Text
            .Item("ContractSum") = txtContractSum.Text
            .Item("VATSum") = txtVAT.Text
            .Item("CurrencyID") = cmbCurrency.SelectedValue
            .Item("Fine") = txtFine.Text
            ' New records get creation stamps and existing ones update stamps, both from the
            ' current user's settings row and the local clock.
            If boolNew Then
                .Item("CreateUserID") = BCObjectUIO.BCSettings.UserSettings.Row("ID")
                .Item("CreateDate") = Now
            Else
                .Item("UpdateUserID") = BCObjectUIO.BCSettings.UserSettings.Row("ID")
                .Item("UpdateDate") = Now
            End If
        End With
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged, dtpDateFrom.ValueChanged
        ValidateInput()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' If an export document already exists for this contract, ShowExistingDocument handles it
        ' and printing stops there. Otherwise the template object is built as "O0005000" plus the
        ' contract type's TemplateID. An empty TemplateID leaves the 8-character prefix, which the
        ' Length < 9 test catches, so the user is asked to pick a template from the type's export
        ' group.
        Dim oExport As DalriVan.IExportUIO
        Dim sOIDR As String
        Dim oTemplateUIO As BCSystem2007.BCObjectUIO
        If txtSContractType.SelectedRow Is Nothing Then Exit Sub
        oExport = BCMainUI.GetObjectUIOtemp("O0005000")
        If oExport.ShowExistingDocument(BCObjectUIO.Row("OIDR")) Then Exit Sub

        ' Existing contracts need update rights to create a new document; new ones skip this
        ' check.
        If Not boolNew AndAlso Not BCObjectUIO.BCSecurity.IsUpdate("CContracts") Then
            Exit Sub
        End If

        sOIDR = "O0005000" & txtSContractType.BCObjectUIO.Row("TemplateID").ToString
        oTemplateUIO = BCMainUI.GetObjectUIOtemp(sOIDR)
        If sOIDR.Length < 9 OrElse oTemplateUIO.Row Is Nothing Then
            sOIDR = oExport.TemplateSelect("O3010100", String.Empty, txtSContractType.BCObjectUIO.Row("DocumentExportGroupOIDR").ToString)
        End If
        ' A selection that returns an empty or short identifier cancels printing.
        If sOIDR.Length < 9 Then Exit Sub
        ' The template object is fetched again only if the first lookup found no row, this time
        ' using the identifier the user selected.
        If oTemplateUIO.Row Is Nothing Then
            oTemplateUIO = BCMainUI.GetObjectUIOtemp(sOIDR)
        End If
        If oTemplateUIO.Row Is Nothing Then
            Exit Sub
        End If
        ' The caption puts the contract preview first and the template name in parentheses,
        ' because {1} and {0} are swapped in the format string.
        oExport.CreateDocumentFromTemplate(sOIDR, txtSContractType.BCObjectUIO.Row("DocumentExportGroupOIDR").ToString, BCObjectUIO, "O3010100", , String.Format("{1} ({0})", oTemplateUIO.Row("Name").ToString, BCObjectUIO.Preview))
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        BCObjectUIO.Row.CancelEdit()
        Dim oContract As ContractUIO = CType(BCMainUI.GetObjectUIO("O3010100"), ContractUIO)
        If oContract Is Nothing Then Exit Sub
        With oContract
            .Row("ContractTypeID") = BCObjectUIO.Row("ContractTypeID")
            .Row("ContractNumber") = .GetAutoNumber(.Row("ContractTypeID"), .Row)
            ' boolNew must be set before InitForm so the form fills in new-record mode. The old
            ' OIDR is saved before BCObjectUIO is replaced so the desktop can swap the old object
            ' for the new one.
            boolNew = True
            Dim sOIDR As String = MyBase.BCObjectUIO.OIDR
            BCObjectUIO = oContract
            InitForm()
            ToolTipText = String.Empty
            RaiseEventRefreshObjectOnDesktop(sOIDR, .OIDR)
        End With
    End Sub

    Private Sub FillActualTab()
        txtNumber.TextBox.Text = BCObjectUIO.Row("ContractNumber").ToString

        ' The contract type lookup is bound to the type object whose OIDR is "O3010201" followed
        ' by ContractTypeID.
        Me.txtSContractType.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O3010201" & BCObjectUIO.Fields("ContractTypeID").ToString, False)

        If Not boolNew Then
            ' A missing end date still gives the picker today's date, so it displays a value, but
            ' leaves it unchecked so PrepareForSave writes DBNull.
            If BCObjectUIO.Row.IsNull("DateTo") Then
                dtpDateTo.DateTimePicker.Value = DateTime.Today.ToShortDateString
                dtpDateTo.DateTimePicker.Checked = False
            Else
                dtpDateTo.DateTimePicker.Value = BCObjectUIO.Row("DateTo")
                dtpDateTo.DateTimePicker.Checked = True
            End If

            txtContractObject.Text = BCObjectUIO.Row("ContractObject").ToString
        Else
            ' New contracts take their number and subject from the contract type instead of from
            ' stored values.
            RefreshContractTypeDependentInformation()
        End If
        txtSContractType.Fields = BCObjectUIO.Row
        txtSContractType.ColumnName = "ContractTypeID"
        ' The AfterSelect handler is called directly after binding; it does nothing while
        ' boolChanging is True.
        txtContractType_AfterSelect(Nothing, Nothing)

        ' Sides are filled before FillActualInfo, so ValidateInput can read lvwSides.Items(0) once
        ' the actual-info refill clears boolChanging.
        FillContractSidesInfo()
        FillContractStatuses()
        FillActualInfo()
    End Sub

    Private Sub txtContractType_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSContractType.AfterSelect
        If boolChanging Then Exit Sub
        RefreshContractTypeDependentInformation()

    End Sub

    ''' <summary>
    ''' A new contract is renumbered from the selected type. For an existing contract, the user is
    ''' asked whether to replace the subject with the type's Description; answering No keeps the
    ''' subject and only revalidates.
    ''' </summary>
    Private Sub RefreshContractTypeDependentInformation()
        If txtSContractType.SelectedRow Is Nothing Then Exit Sub 'It can be, when in Load event model is changed
        If boolNew Then
            txtNumber.TextBox.Text = CType(BCObjectUIO, ContractUIO).GetAutoNumber(txtSContractType.SelectedRow("ID"), BCObjectUIO.Row)
        End If
        If Not boolNew Then
            If BCSystem2007.BCMainUI.MessageQuestionYesNo(String.Format("Jūs pakeitėte sutarties tipą.{0}Ar pakeisti sutarties dalyką?", vbCrLf.ToString)) <> Windows.Forms.DialogResult.Yes Then
                ValidateInput()
                Exit Sub
            End If
        End If
        txtContractObject.Text = txtSContractType.BCObjectUIO.Fields("Description").ToString
        ValidateInput()
    End Sub

    Private Sub txtContractType_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSContractType.BCTreeViewNodeClick
        ' Tree nodes whose OType is GROUP, in any letter case, cannot be selected as a contract
        ' type.
        e.Cancel = e.Row("OType").ToString.ToUpper = "GROUP"
    End Sub


    ''' <summary>
    ''' Binds the currency combo to dtCurrencyList. A positive CurrencyID selects the matching row;
    ''' zero or less selects the base currency. The loops do not stop at the first match, so if
    ''' several rows match, the last one stays selected.
    ''' </summary>
    Private Sub RefreshCurrencyList(ByVal CurrencyID As Integer)
        Dim obj, defaultCurrency As Object
        With cmbCurrency
            .DataSource = dtCurrencyList
            .DisplayMember = "Code"
            .ValueMember = "ID"
        End With
        If CurrencyID > 0 Then
            For Each obj In cmbCurrency.Items
                If obj.Item("ID") = CurrencyID Then
                    cmbCurrency.SelectedItem = obj
                End If
            Next
        Else
            For Each defaultCurrency In cmbCurrency.Items
                If defaultCurrency.Item("BaseCurrency") = 1 Then
                    cmbCurrency.SelectedItem = defaultCurrency
                End If
            Next
        End If
    End Sub

    Private Sub SetTotalSum()
        ' Each part goes through ValueToDecimal before adding, so a sum of 100 and VAT of 21 shows
        ' as "121.00".
        txtTotal.Text = String.Format("{0:#0.00}", Catalogue.ValueToDecimal(txtContractSum.Text) + Catalogue.ValueToDecimal(txtVAT.Text))
    End Sub

    ''' <summary>
    ''' Returns True only when the first ContractSides row for the own company has Sign -1, the
    ''' executive side; with no such row the result is False.
    ''' </summary>
    Private Function GetContractSideType() As Boolean
        Dim dr As DataRow() = BCObjectUIO.Ds.Tables("ContractSides").Select(String.Format("FOIDR='{0}'", BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo("OIDR")))
        Return (dr.Length > 0 AndAlso Not dr(0).IsNull("Sign") AndAlso dr(0)("Sign") = -1)
    End Function

    Private Sub FillContractSidesInfo()
        With lvwSides
            If .Columns.Count = 0 Then
                .AddColumn("SideName", String.Empty, HorizontalAlignment.Left, 90)
                .AddColumn("SideValue", String.Empty, HorizontalAlignment.Left, 600)
            End If
        End With
        lvwSides.Items.Clear()
        ' The customer section (sign=1) is always added before the executive section (sign=-1);
        ' ValidateInput depends on this order.
        FillContractSidesDetails("Užsakovas: ", conCustomer, BCObjectUIO.Ds.Tables("ContractSides").Select("sign=1"))
        FillContractSidesDetails("Vykdytojas: ", conExecutive, BCObjectUIO.Ds.Tables("ContractSides").Select("sign=-1"))
    End Sub

    ''' <summary>
    ''' An empty section still gets one row with the section name and no Tag; that placeholder is
    ''' what enables adding a side. With several sides, only the first row shows the label and later
    ''' rows get " ". The responsible person comes from the linked object's Preview when
    ''' ResponsibleOIDR is set, otherwise from the Responsible text.
    ''' </summary>
    Private Sub FillContractSidesDetails(ByVal SideName As String, ByVal SideType As String, ByVal Row() As DataRow)
        Dim lItem As ListViewItem
        If Row Is Nothing OrElse Row.Length = 0 Then
            lItem = lvwSides.Items.Add(SideName)
            lItem.Name = SideType
        Else
            For Each dr As DataRow In Row
                lItem = lvwSides.Items.Add(SideName)
                lItem.Name = SideType
                If Not dr.IsNull("ResponsibleOIDR") Then
                    lItem.SubItems.Add(String.Format("{0} ({1})", BCObjectUIO.BCMainUI.GetObjectUIOtemp(dr("FOIDR"), False).Preview, BCObjectUIO.BCMainUI.GetObjectUIOtemp(dr("ResponsibleOIDR"), False).Preview))
                Else
                    lItem.SubItems.Add(String.Format("{0} ({1})", BCObjectUIO.BCMainUI.GetObjectUIOtemp(dr("FOIDR"), False).Preview, dr("Responsible").ToString))
                End If
                SideName = " "
                lItem.Tag = dr
            Next
        End If
    End Sub

    ' VIENA DUOMENU EILE (LVWITEM) TURINTI DRAUGE DETALES (KLIENTAI)
    Private Sub mnuSideNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSideNew.Click
        EditSides()
    End Sub

    ''' <summary>
    ''' The side kind comes from the selected item's Name: customers get sign 1 and executives sign
    ''' -1. When Row is Nothing, the dialog gets no existing row. After OK, the sale-type flag is
    ''' recomputed from the sides before the list is rebuilt and revalidated.
    ''' </summary>
    Private Sub EditSides(Optional ByVal Row As DataRow = Nothing)
        With New ContractSideView
            If lvwSides.SelectedItems(0).Name = conCustomer Then
                .txtSClient.LabelText = conCustomerLT
                .Text = conCustomerLT
                .iSign = 1
            Else
                .txtSClient.LabelText = conExecutiveLT
                .Text = conExecutiveLT
                .iSign = -1
            End If
            .Row = Row
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
            If .boolOK Then
                boolIsSaleTypeContract = GetContractSideType()
                FillContractSidesInfo()
                ValidateInput()
            End If
        End With
    End Sub

    Private Sub mnuSideEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSideEdit.Click
        EditSides(lvwSides.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuSideOwn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSideOwn.Click
        ' A new ContractSides row is added with FOIDR preset to the own company and then opened in
        ' the side dialog.
        Dim drSide As DataRow = BCObjectUIO.Ds.Tables("ContractSides").Rows.Add()
        drSide("FOIDR") = BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo("OIDR")
        EditSides(drSide)
    End Sub

    Private Sub lvwSides_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSides.DoubleClick
        ' A double-click edits only when the menu item is enabled, which the Opening handler last
        ' decided.
        If mnuSideEdit.Enabled Then mnuSideEdit_Click(Nothing, Nothing)
    End Sub

    Private Sub mnuSides_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuSides.Opening
        ' Add and add-own are allowed only on placeholder rows (Name set, no DataRow Tag) of a new
        ' contract. Edit and desktop are allowed only on real side rows, and delete only for a new
        ' contract.
        mnuSideNew.Enabled = boolNew AndAlso lvwSides.SelectedItems.Count > 0 AndAlso lvwSides.SelectedItems(0).Name.Length > 0 AndAlso Not TypeOf (lvwSides.SelectedItems(0).Tag) Is DataRow
        mnuSideOwn.Enabled = mnuSideNew.Enabled
        mnuSideEdit.Enabled = lvwSides.SelectedItems.Count > 0 AndAlso lvwSides.SelectedItems(0).Name.Length > 0 AndAlso TypeOf (lvwSides.SelectedItems(0).Tag) Is DataRow
        mnuSideDelete.Enabled = boolNew AndAlso mnuSideEdit.Enabled
        mnuSideToDeskTop.Enabled = mnuSideEdit.Enabled
    End Sub

    Private Sub mnuSideDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSideDelete.Click
        Dim dr As DataRow = CType(lvwSides.SelectedItems(0).Tag, DataRow)
        ' The deleted row disappears from the rebuilt list because DataTable.Select returns only
        ' current rows by default.
        dr.Delete()
        FillContractSidesInfo()
        ValidateInput()
    End Sub

    Private Sub mnuSideToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSideToDeskTop.Click
        BCMainUI.PutBCObjectToDesktop(CType(lvwSides.SelectedItems(0).Tag, DataRow)("FOIDR"), False)
    End Sub

    Private Sub Refresh_ActualInfo()
        FillActualInfo(True)
    End Sub

    ''' <summary>
    ''' Sets boolChanging for the whole rebuild so ValidateInput calls triggered by the refills are
    ''' ignored. The list is rebuilt as three sections: open tasks, payments and documents. The
    ''' refresh delegate passes True so each section re-queries its data instead of using cached
    ''' values.
    ''' </summary>
    Private Sub FillActualInfo(Optional ByVal IsRefresh As Boolean = False)
        boolChanging = True
        With lvwActualInfo
            If .Columns.Count = 0 Then
                .AddColumn(String.Empty, String.Empty, HorizontalAlignment.Left, 300)
                .AddColumn(String.Empty, String.Empty, HorizontalAlignment.Left, 250)
                .AddColumn(String.Empty, String.Empty, HorizontalAlignment.Left, 300)
                .RefreshDelegate = AddressOf Refresh_ActualInfo
            End If
        End With
        lvwActualInfo.Items.Clear()
        FillExecutionPlanInfo(IsRefresh)
        FillPaymentPlanInfo(IsRefresh)
        FillDocumentActualInfo(IsRefresh)
        boolChanging = False
    End Sub

    Private Sub FillExecutionPlanInfo(Optional ByVal IsRefresh As Boolean = False)
        Dim lItem As ListViewItem
        lItem = lvwActualInfo.Items.Add("Neįvykdytos užduotys")
        lItem.BackColor = Color.LightGray
        lItem.Font = ActualInfoHeaderFont
        If IsRefresh Then
            ' On refresh the plans are reloaded first; if that fails, only the section header is
            ' shown. On success, FillExecutionPlan is also called before these rows are built.
            If BCObjectUIO.RefreshTable("ContractExecutionPlans").ErrCode = 0 Then
                FillExecutionPlan()
            Else
                Exit Sub
            End If
        End If
        ' Only tasks with no FactDateTo, meaning not yet done, are listed. The responsible user's
        ' name comes from the object "O0001401" followed by UserID.
        For Each dr As DataRow In BCObjectUIO.Ds.Tables("ContractExecutionPlans").Select("FactDateTo IS NULL")
            lItem = lvwActualInfo.Items.Add(String.Format("{0} (Atsakingas asmuo: {1})", dr("Name"), BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401" & dr("UserID").ToString, False).Preview))
            With lItem.SubItems
                .Add(String.Format("Planuojama įvykdymo data: {0}", CType(dr("PlanDateTo"), Date).ToShortDateString))
                .Add(dr("Description").ToString)
            End With
        Next
    End Sub

    Private Sub FillPaymentPlanInfo(Optional ByVal IsRefresh As Boolean = False)
        Dim lItem As ListViewItem
        lItem = lvwActualInfo.Items.Add("Apmokėjimai")
        lItem.BackColor = Color.LightGray
        lItem.Font = ActualInfoHeaderFont
        If IsRefresh Then
            ' On refresh, the payment plan and payment facts are reloaded so both sums are
            ' current; otherwise the sums from the last fill are shown.
            FillPaymentPlan(True)
            FillPaymentFact()
        End If
        lvwActualInfo.Items.Add(String.Format("Planuojama įmokų suma: {0:#0.00}", dPaymentSum))
        lvwActualInfo.Items.Add(String.Format("Padarytų įmokų suma: {0:#0.00}", dFactPaymentSum))
        ' Same zero clamp as in the payment-fact list, so overpayment shows a remainder of 0.00.
        Dim dLeftSum As Decimal = dPaymentSum - dFactPaymentSum
        If dLeftSum < 0 Then dLeftSum = 0
        lvwActualInfo.Items.Add(String.Format("Likutis: {0:#0.00}", dLeftSum))
    End Sub
End Class
