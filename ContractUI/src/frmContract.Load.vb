' Loads a contract record into the form and fills every tab. The load handler treats the record as
' new when its identifier is short, copies the stored sums and dates into the editors, and reads a
' currency table once into dtCurrencyList. It then runs a fixed sequence of fill routines.
' boolChanging is set True before any filling and set back to False only after the last fill call.
' The currency combo is bound to the cached table and selects either the stored currency or the
' row flagged as the base currency. Contract sides come from the ContractSides table, where Sign 1
' is the customer and -1 the executive, and each side row is stored in its list item's Tag.
Partial Public Class frmContract
    Inherits BCViews.BCBaseUC


    Private Sub frmContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' An identifier of eight characters or fewer counts as a new contract; longer ones load
        ' the stored sums and the start date below.
        boolNew = BCObjectUIO.OIDR.Length <= 8

        boolChanging = True

        If boolNew = False Then

            Dim dr As DataRow = BCObjectUIO.Fields

            ' True only when the first side row for our own company has Sign -1, which makes us
            ' the executive.
            boolIsSaleTypeContract = GetContractSideType()

            ' The format "#0.00" always gives two decimals and at least one integer digit, so
            ' 1234.5 shows as 1234.50 and 0.5 as 0.50.
            txtContractSum.Text = String.Format("{0:#0.00}", dr("ContractSum"))
            txtVAT.Text = String.Format("{0:#0.00}", dr("VATSum"))
            txtFine.Text = String.Format("{0:#0.00}", dr("Fine"))

            dtpDateFrom.DateTimePicker.Value = CDate(dr("DateFrom"))

            dr = Nothing

        End If

        ' This runs for new records too. An empty DateTo leaves the picker unchecked, holding
        ' today's value; a stored date checks it.
        If BCObjectUIO.Fields.IsNull("DateTo") Then
            dtpDateTo.DateTimePicker.Value = Now
            dtpDateTo.DateTimePicker.Checked = False
        Else
            dtpDateTo.DateTimePicker.Value = CDate(BCObjectUIO.Fields("DateTo"))
            dtpDateTo.DateTimePicker.Checked = True
        End If

        'Čia labai dažnai naudojami tie patys valiutų kursai. tad nėra prasmės apie juos nuolat klausti serverio
        'todėl juos pirmą kartą nusiskaitysime
        dtCurrencyList = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0201500", False).Properties("GetCurrencyList", String.Format("'{0}'", Now.ToShortDateString)).Ds.Tables(0)
        'Užpildom juridinio asmens pavadinimą kuriame dirbam (kurio sutartį tvarkom)
        mnuSideOwn.Text = mnuSideOwn.Text.Insert(mnuSideOwn.Text.Length, BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo.Item("Name").ToString)

        ' This must follow the sum and VAT assignments because it adds their texts, so 100.00 plus
        ' 21.00 shows 121.00.
        SetTotalSum()
        GetAvailableStatuses()
        ' This must run after dtCurrencyList is loaded above. A currency ID of zero or less
        ' selects the base currency instead.
        RefreshCurrencyList(BCSystem2007.BCFunctions.NullToInt(BCObjectUIO.Fields("CurrencyID")))

        'Pirmą kartą įrašinėjant, valiutą keisti dar galima
        cmbCurrency.Enabled = boolNew

        FillExecutionPlan()
        FillDiscounts()
        FillGoods()
        FillDocuments()
        FillContractContents()
        FillOtherDocuments()
        FillPaymentDocuments()

        FillPaymentPlan()
        FillPaymentFact()
        FillPaymentTemplate()

        FillActualTab()

        boolChanging = False


    End Sub


#Region "Valiutu"
    Private Sub RefreshCurrencyList(ByVal CurrencyID As Integer)

        Dim o, ocmbi As Object

        With cmbCurrency
            .DataSource = dtCurrencyList
            .DisplayMember = "Code"
            .ValueMember = "ID"
        End With

        If CurrencyID > 0 Then

            For Each ocmbi In cmbCurrency.Items

                ' Each item is a row of the bound table. The loop does not stop on a match, so
                ' when several rows share the ID the last one stays selected.
                If ocmbi.Item("ID") = CurrencyID Then
                    cmbCurrency.SelectedItem = ocmbi
                End If

            Next
        Else
            ' With no stored currency, the row with BaseCurrency = 1 is selected, or the last such
            ' row if there are several.
            For Each o In cmbCurrency.Items
                If o.Item("BaseCurrency") = 1 Then
                    cmbCurrency.SelectedItem = o
                End If
            Next

        End If


    End Sub
#End Region

    Private Sub SetTotalSum()
        txtTotal.Text = String.Format("{0:#0.00}", Catalogue.ValueToDecimal(txtContractSum.Text) + Catalogue.ValueToDecimal(txtVAT.Text))
    End Sub

    Private Function GetContractSideType() As Boolean
        Dim rssign() As DataRow
        rssign = BCObjectUIO.Ds.Tables("ContractSides").Select(String.Format("FOIDR='{0}'", BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo.Item("OIDR")))
        ' Only the first matching side row is checked; with no match the result is False.
        If rssign.Length > 0 AndAlso rssign(0).Item("Sign") = -1 Then
            Return True
        Else
            Return False
        End If
    End Function


#Region "Pagrindinio lango datos uzpildymas"

    Private Sub FillActualTab()

        If boolNew = False Then
            Dim drOToriginal As DataRow = BCObjectUIO.Fields
            If drOToriginal.IsNull("DateTo") = True Then
                dtpDateTo.DateTimePicker.Value = Date.Today.ToShortDateString
                dtpDateTo.DateTimePicker.Checked = False
            Else
                dtpDateTo.DateTimePicker.Value = CDate(drOToriginal("DateTo"))
                dtpDateTo.DateTimePicker.Checked = True
            End If
            txtContractObject.Text = drOToriginal("ContractObject").ToString
            drOToriginal = Nothing

        End If


        txtNumber.TextBox.Text = BCObjectUIO.Fields("ContractNumber").ToString
        'Sutarties tipas
        txtContractType.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O3010201" & BCObjectUIO.Fields.Item("ContractTypeID").ToString, False)
        txtContractType.Fields = BCObjectUIO.Fields()
        txtContractType.ColumnName = "ContractTypeID"
        ' The type-selection handler is called directly, with no sender or event arguments, once
        ' the lookup is bound to the contract row.
        txtContractType_AfterSelect(Nothing, Nothing)
        FillContractSidesInfo()
        FillContractStatuses()
        FillExecutionPlanInfo()

    End Sub

    Private Sub FillContractSidesInfo()

        With lvwSides
            ' Columns are added only on the first fill, so refilling keeps one label column of
            ' width 90 and one description column of width 600.
            If .Columns.Count = 0 Then
                .AddColumn("", "", HorizontalAlignment.Left, 90, True, "")
                .AddColumn("", "", HorizontalAlignment.Left, 600, True, "")
            End If
        End With

        lvwSides.Items.Clear()

        FillContractSidesDetails("Užsakovas: ", conCustomer, BCObjectUIO.Ds.Tables("ContractSides").Select("sign=1"))
        FillContractSidesDetails("Vykdytojas: ", conExecutive, BCObjectUIO.Ds.Tables("ContractSides").Select("sign=-1"))

        ValidateInput()

    End Sub

    Private Sub FillContractSidesDetails(ByVal SideName As String, ByVal SideType As String, ByVal Row() As DataRow)
        ' With no rows, a single label-only item is still added, so the side always appears in the
        ' list under its type name.
        If Row Is Nothing OrElse Row.Length = 0 Then
            Dim newlvwi As ListViewItem = lvwSides.Items.Add(SideName)
            newlvwi.Name = SideType
        Else
            Dim newlvwi As ListViewItem
            For Each dr As DataRow In Row
                newlvwi = lvwSides.Items.Add(SideName)
                newlvwi.Name = SideType
                ' When no responsible person is named, the manager object's preview goes in
                ' parentheses after the side's preview.
                If dr.IsNull("Responsible") = True Then
                    newlvwi.SubItems.Add(String.Format("{0} ({1})", BCObjectUIO.BCMainUI.GetObjectUIOtemp(dr.Item("FOIDR"), False).Preview, BCObjectUIO.BCMainUI.GetObjectUIOtemp(dr.Item("ManagerOIDR"), False).Preview))
                Else
                    newlvwi.SubItems.Add(String.Format("{0} ({1})", BCObjectUIO.BCMainUI.GetObjectUIOtemp(dr.Item("FOIDR"), False).Preview, dr.Item("Responsible").ToString))
                End If

                ' Only the first row of a side shows the label; later rows get a blank label, so
                ' they read as continuation lines.
                SideName = " "

                'Irašom sutarties šalies eilutę į Tag savybę
                newlvwi.Tag = dr
            Next
        End If

    End Sub


    Private Sub mnuSideNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSideNew.Click
        ' List item Tags hold side rows, and this menu passes Nothing in place of such a row.
        EditSides(Nothing)
    End Sub

#End Region

End Class
