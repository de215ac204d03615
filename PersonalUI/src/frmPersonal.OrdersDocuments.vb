' Builds and refreshes a person's order lists (business trips, other orders, other-holiday
' orders), printable documents and social fund data, and opens new or existing order forms from
' their context menus. Order lists share the dtUserOrders table: each list filters it, and menu
' actions reload it through Catalogue.GetUserOrders before redrawing. Each list's columns are
' created only on the first fill. Later fills clear and rebuild the rows, and each row's Tag holds
' its source DataRow so menu handlers can read OrderTypeID or OrderOIDR from the selection. Social
' fund filling loads or creates SocialFundsUIO first, then hands that object to the helpers that
' fill its lists.
Imports BCSystem2007
Imports DalriVan
Imports BCBaseViews
Imports BCViews
Imports System.Windows.Forms
Imports System.ComponentModel

Partial Public Class frmPersonal
    Inherits BCBaseUC

#Region " Orders, Holidays, Other Holidays "

    Private Sub FillBusinessTripsOrders()

        With lvwBusinessTripsOrders
            ' Columns are set up only when the list has none, so repeated fills keep the same
            ' layout and only the rows below are rebuilt.
            If .Columns.Count = 0 Then
                With lvwBusinessTripsOrders
                    .MultiSelect = False
                    .HeaderStyle = ColumnHeaderStyle.Nonclickable          'Stulpelio antrašte be paspaudimo mygtukų
                    .EnableLineAutoNumeration = False
                    .ShowTotalRow = False
                    .CheckBoxes = False
                    .Columns.Clear()
                    .AddColumn("ContractNumber", "Darbo sutarties Nr", HorizontalAlignment.Left, 60, False, "")
                    .AddColumn("OrderDate", "Įsakymo data", HorizontalAlignment.Center, 80, False, "")
                    .AddColumn("OrderNumber", "Įsakymo numeris", HorizontalAlignment.Left, 80, False, "")
                    .AddColumn("OrderName", "Įsakymo pavadinimas", HorizontalAlignment.Left, 170, False, "")
                    .AddColumn("DateFrom", "Pradžios data", HorizontalAlignment.Center, 80, False, "")
                    .AddColumn("Days", "Dienos", HorizontalAlignment.Center, 60, False, "")
                End With
            End If
        End With

        ' Rows are cleared before the null check, so the list shows empty rather than stale rows
        ' when no orders are loaded.
        lvwBusinessTripsOrders.Items.Clear()

        If dtUserOrders Is Nothing Then Exit Sub

        'Užpildo įsakymus
        Dim dr As DataRow
        Dim lvi As ListViewItem

        ' Takes only business-trip orders, sorted by contract number, then newest order date
        ' first, then order number within the same date.
        For Each dr In dtUserOrders.Select("OrderCode = 'BUSINESS_TRIP'", "ContractNumber,OrderDate desc, OrderNumber")
            lvi = lvwBusinessTripsOrders.AddNewLI
            ' The DataRow is kept in Tag so the menu handlers can read OrderTypeID and OrderOIDR
            ' from the selected item.
            lvi.Tag = dr

            With dr
                lvi.Text = .Item("ContractNumber").ToString
                lvi.SubItems("OrderDate").Text = CDate(.Item("OrderDate")).ToShortDateString
                lvi.SubItems("OrderNumber").Text = .Item("OrderNumber").ToString
                lvi.SubItems("OrderName").Text = .Item("OrderName").ToString
                lvi.SubItems("DateFrom").Text = .Item("MemberDateFrom").ToShortDateString
                ' A null MemberDays leaves the Days cell blank instead of showing zero.
                If Not .IsNull("MemberDays") Then lvi.SubItems("Days").Text = CInt(.Item("MemberDays")).ToString

            End With
        Next

    End Sub

    'Other Orders List Fill
    Private Sub FillOtherOrders()

        With lvwOtherOrders
            If .Columns.Count = 0 Then
                With lvwOtherOrders
                    .MultiSelect = False
                    .HeaderStyle = ColumnHeaderStyle.Nonclickable          'Stulpelio antrašte be paspaudimo mygtukų
                    .EnableLineAutoNumeration = False
                    .ShowTotalRow = False
                    .CheckBoxes = False
                    .Columns.Clear()
                    .AddColumn("ContractNumber", "Darbo sutarties Nr", HorizontalAlignment.Left, 60, False, "")
                    .AddColumn("OrderDate", "Įsakymo data", HorizontalAlignment.Center, 80, False, "")
                    .AddColumn("OrderNumber", "Įsakymo numeris", HorizontalAlignment.Left, 80, False, "")
                    .AddColumn("OrderName", "Įsakymo pavadinimas", HorizontalAlignment.Left, 300, False, "")
                End With
            End If
        End With

        lvwOtherOrders.Items.Clear()

        If dtUserOrders Is Nothing Then Exit Sub

        'Užpildo įsakymus
        Dim dr As DataRow
        Dim lvi As ListViewItem

        ' Takes every category with CategorySortOrder of 200 or more that is not a business trip,
        ' e.g. 200 is listed and 199 is not. Sorting is the same as the business-trip list.
        For Each dr In dtUserOrders.Select("CategorySortOrder > 199 AND OrderCode <> 'BUSINESS_TRIP'", "ContractNumber,OrderDate desc, OrderNumber")
            lvi = lvwOtherOrders.AddNewLI
            lvi.Tag = dr

            With dr
                lvi.Text = .Item("ContractNumber").ToString
                lvi.SubItems("OrderDate").Text = CDate(.Item("OrderDate")).ToShortDateString
                lvi.SubItems("OrderNumber").Text = .Item("OrderNumber").ToString
                lvi.SubItems("OrderName").Text = .Item("OrderName").ToString
            End With
        Next

    End Sub

    'Atnaujina įsakymus
    Private Sub mnuOrders_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuOrders.Opening
        ' The permission is checked on each menu opening, so the items follow the current user
        ' rights and the current selection.
        Dim lvw As BCListView = GetOrdersLVW()
        Dim sec As BCSystem2007.BCSecurity.BCPermission = BCObjectUIO.BCSecurity.CheckPermission("CPersonalOrders")

        ' When the selected tab has no order list, the handler exits and the menu items keep their
        ' previous Enabled state.
        If lvw Is Nothing Then Exit Sub

        ' Every action requires at least one contract in lvwContracts; with no contracts, even
        ' Refresh is disabled.
        Dim FillOrders As Boolean = lvwContracts.Items.Count > 0
        mnuOrders_New.Enabled = FillOrders AndAlso sec.InsertPermission
        ' Show also needs a selected row, because mnuOrders_Show_Click reads SelectedItems(0)
        ' without checking.
        mnuOrders_Show.Enabled = FillOrders AndAlso sec.UpdatePermission AndAlso lvw.SelectedItems.Count > 0
        mnuOrders_Refresh.Enabled = FillOrders

    End Sub

    ''' <summary>
    ''' Maps the selected tab of tcOrders to its list. Any other tab gives Nothing, which the menu
    ''' opening handler checks for.
    ''' </summary>
    Private Function GetOrdersLVW() As ListView

        If tcOrders.SelectedTab Is tpContracts Then
            Return Me.lvwMainOrders
        ElseIf tcOrders.SelectedTab Is tpOrders_Holidays Then
            Return Me.lvwHolidaysOrders
        ElseIf tcOrders.SelectedTab Is tpOrders_BusinessTrips Then
            Return Me.lvwBusinessTripsOrders
        ElseIf tcOrders.SelectedTab Is tpOrders_Others Then
            Return Me.lvwOtherOrders
        End If

        Return Nothing

    End Function

    Private Sub mnuOrders_Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOrders_Refresh.Click, mnuOtherHolidaysOrders_Refresh.Click

        ' Reloads the shared orders table before redrawing. The same handler serves both the main
        ' and the other-holidays refresh menus.
        dtUserOrders = Catalogue.GetUserOrders(BCObjectUIO, 0)
        FillOrders()

    End Sub

    'Sukurti naują įsakymą
    Private Sub mnuOrders_New_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOrders_New.Click

        Dim lvw As BCListView = GetOrdersLVW()

        'Sukuriama nauja forma
        Dim newORDER As New frmPersonalOrder

        'Sukuriamas naujas įrašas
        With newORDER
            ' A new order object is requested by the "O0100700" code and then prefilled before the
            ' form is shown.
            .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0100700")

            'Institucijos ID įrašymas
            .BCObjectUIO.Fields("OType") = "Order"

            'Apibrėžiamas objekto preview
            .BCObjectUIO.Preview = "Naujas " & "įsakymas"

            'Perduodamas vartotojo ID
            .mUserID = CInt(BCObjectUIO.Fields("ID"))

            ' When a row is selected, its OrderTypeID is copied from the Tag DataRow, so the new
            ' order starts with the same order type.
            If lvw.SelectedItems.Count > 0 Then
                .BCObjectUIO.Fields("OrderTypeID") = lvw.SelectedItems(0).Tag.item("OrderTypeID")
            End If

        End With

        'Įtraukiama forma į desktopą
        BCObjectUIO.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = newORDER})

    End Sub

    'Atverti įsakymą
    Private Sub mnuOrders_Show_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOrders_Show.Click

        ' Opens the existing order whose OrderOIDR is stored in the selected row's DataRow. The
        ' menu enables Show only when a row is selected.
        Dim lvw As BCListView = GetOrdersLVW()

        'Užkraunama forma
        Dim frmPersonalOrder As New frmPersonalOrder

        'Užpildomas formos objektas
        frmPersonalOrder.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO(lvw.SelectedItems(0).Tag.item("OrderOIDR"))

        'Įtraukiama forma į desktopą
        BCObjectUIO.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frmPersonalOrder})

    End Sub

#Region " Kiti nemokamos atostogos - kiti pavėjavimai "

    'Atnaujina įsakymus
    Private Sub mnuOtherHolidaysOrders_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuOtherHolidaysOrders.Opening

        ' Uses the same "CPersonalOrders" permission as the main orders menu.
        Dim sec As BCSystem2007.BCSecurity.BCPermission = BCObjectUIO.BCSecurity.CheckPermission("CPersonalOrders")


        'Ar Bus užpildytas OtherHolidayOrders listView ?
        Dim FillOrders As Boolean = lvwContracts.Items.Count > 0

        ' LeaveDays and Show both need update permission and a selected row, since their handlers
        ' read SelectedItems(0).
        mnuOtherHolidaysOrders_LeaveDays.Enabled = FillOrders AndAlso sec.UpdatePermission AndAlso lvwOtherHolidaysOrders.SelectedItems.Count > 0
        mnuOtherHolidaysOrders_Add.Enabled = FillOrders AndAlso sec.InsertPermission
        mnuOtherHolidaysOrders_Show.Enabled = FillOrders AndAlso sec.UpdatePermission AndAlso lvwOtherHolidaysOrders.SelectedItems.Count > 0
        mnuOtherHolidaysOrders_Refresh.Enabled = FillOrders

    End Sub

    'Sukurti naują įsakymą
    Private Sub mnuOtherHolidaysOrders_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOtherHolidaysOrders_Add.Click

        'Sukuriama nauja forma
        Dim newORDER As New frmPersonalOrder

        'Sukuriamas naujas įrašas
        With newORDER
            ' Same creation steps as mnuOrders_New_Click, but the order type is taken from the
            ' other-holidays list selection.
            .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0100700")

            'Institucijos ID įrašymas
            .BCObjectUIO.Fields("OType") = "Order"

            'Apibrėžiamas objekto preview
            .BCObjectUIO.Preview = "Naujas " & "įsakymas"

            'Perduodamas vartotojo ID
            .mUserID = CInt(BCObjectUIO.Fields("ID"))

            ' Without a selection, OrderTypeID stays unset on the new order.
            If lvwOtherHolidaysOrders.SelectedItems.Count > 0 Then
                .BCObjectUIO.Fields("OrderTypeID") = lvwOtherHolidaysOrders.SelectedItems(0).Tag.item("OrderTypeID")
            End If

        End With

        'Įtraukiama forma į desktopą
        BCObjectUIO.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = newORDER})

    End Sub

    ''' <summary>
    ''' Shows a modal dialog for the selected order row. The orders are reloaded only when the
    ''' dialog reports boolOK, and Using disposes the dialog even on the early exit.
    ''' </summary>
    Private Sub mnuOtherHolidaysOrders_LeaveDays_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOtherHolidaysOrders_LeaveDays.Click
        'Užkraunama forma
        Using frmPersonalNotExperienceDays As New frmPersonalNotExperienceDays

        With frmPersonalNotExperienceDays
            'Užpildomas formos objektas
            .BCObjectUIO = BCObjectUIO
            ' ClickedRow receives the selected item's Tag, which is the DataRow stored when the
            ' list was filled.
            .ClickedRow = lvwOtherHolidaysOrders.SelectedItems(0).Tag
            'Parodomas dialogas
            .ShowDialog()

            'Jei nebuvo paspaustas bet kuris mygtukas tai neatnaujinam
            If Not .boolOK Then Exit Sub

            ' Reloads the shared orders table, then redraws only the other-holidays list.
            dtUserOrders = Catalogue.GetUserOrders(BCObjectUIO, 0)
            FillOtherHolidaysOrders()

        End With
        End Using
    End Sub

    'Atverti įsakymą
    Private Sub mnuOtherHolidaysOrders_Show_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOtherHolidaysOrders_Show.Click

        'Užkraunama forma
        Dim frmPersonalOrder As New frmPersonalOrder

        ' Opens the selected order by its OrderOIDR, like mnuOrders_Show_Click.
        With frmPersonalOrder
            'Užpildomas formos objektas
            .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO(lvwOtherHolidaysOrders.SelectedItems(0).Tag.item("OrderOIDR"))

            'Įtraukiama forma į desktopą
            BCObjectUIO.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frmPersonalOrder})
        End With

    End Sub

#End Region

#End Region

#Region "  Printable Documents "

    Private Sub FillPrintableDocuments()

        With lvwPrintableDocuments

            ' Columns, header and refresh delegate are set once. Later calls only refresh the
            ' rows.
            If .Columns.Count = 0 Then
                ' The FOID column text is produced by ConvertFOIDToType instead of the raw value.
                .AddColumn("FOID", "Tipas", HorizontalAlignment.Left, 150, False, AddressOf Me.ConvertFOIDToType)
                .AddColumn("Name", "Pavadinimas", HorizontalAlignment.Left, 200)
                .AddColumn("CreateDate", "Sukūrimo data", HorizontalAlignment.Left, 130, False, "yyyy.MM.dd HH:mm:ss")
                .AddColumn("CreatedByUser", "Sukūrė", HorizontalAlignment.Left, 150)
                .AddColumn("UpdateDate", "Redagavimo data", HorizontalAlignment.Left, 130, False, "yyyy.MM.dd HH:mm:ss")
                .AddColumn("UpdatedByUser", "Redagavo", HorizontalAlignment.Left, 150)

                .Header = tbpPrintableDocuments.Text
                ' RefreshDelegate links the list to PrintableDocumentsRefresh, which
                ' RefreshFromDelegate below runs.
                .RefreshDelegate = AddressOf Me.PrintableDocumentsRefresh
            End If

        End With

        ' Documents are loaded only when the person row has an ID; for a row without one the list
        ' stays empty.
        If Not BCObjectUIO.Row.IsNull("ID") Then
            lvwPrintableDocuments.RefreshFromDelegate()
        End If

    End Sub

    Public Sub PrintableDocumentsRefresh()

        ' The UserID parameter is the person's OIDR with its first eight characters dropped. For a
        ' twelve-character OIDR, the last four characters are passed.
        With BCObjectUIO.Properties("GetPrintableDocumentList", String.Format("@UserID={0}", BCObjectUIO.Row.Item("OIDR").ToString.Substring(8)))

            ' On error the message is shown and the list is left as it was.
            If .ErrCode <> 0 Then
                BCMainUI.MessageError(.ErrDescription)
            Else
                ' An empty filter selects all rows, sorted newest CreateDate first.
                lvwPrintableDocuments.FillRows(.Table.Select(String.Empty, "CreateDate Desc"))
            End If

        End With

    End Sub

    ''' <summary>
    ''' Returns a display name for three FOID values and an empty string for any other value.
    ''' DirectCast requires the cell value to be a String.
    ''' </summary>
    Public Function ConvertFOIDToType(ByVal Item As Object, ByVal Row As DataRow) As String

        Dim FOID As String = DirectCast(Item, String)

        Select Case FOID

            'Asmens duomenų anketa
            Case "O0100100"
                Return "Asmens duomenys"

                'Darbo sutartis
            Case "O0101200"
                Return My.Resources.con_Obj_Name_PersonalContract

                'Įsakymai
            Case "O0100700"
                Return "Įsakymai"

        End Select

        Return String.Empty

    End Function

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        'Spausdinimui
        Dim objExportUIO As IExportUIO
        Dim TemplateOIDR As String

        'Pagal nuoroda sukuriamas nurodyto objekto controlis
        objExportUIO = BCMainUI.GetObjectUIOtemp("O0005000", False)
        ' The template comes from a shared setting first, with an empty string as the default when
        ' the setting is absent.
        TemplateOIDR = BCSystem.BCSettings.GetBCSettings("O0100100", "PersonalCardTemplate", String.Empty, IBCSettings.conSaveSettings.SharedSettings)

        ' A value shorter than nine characters counts as no template, so the user is asked to
        ' choose one.
        If TemplateOIDR.Length < 9 Then
            TemplateOIDR = objExportUIO.TemplateSelect("O0100100", String.Empty, String.Empty, False)
        End If

        ' If no template was chosen either, nothing is printed.
        If TemplateOIDR.Length < 9 Then Exit Sub

        objExportUIO.CreateDocumentFromTemplate(TemplateOIDR, String.Empty, BCObjectUIO, "O0100100", False, "", True)

    End Sub

#End Region

#Region "  Fill Social funds "

    ''' <summary>
    ''' Validation runs only after all social fund fields and lists have been filled.
    ''' </summary>
    Private Sub FillSocialFunds()
        FillUserSFData()
        ValidateWriteSF()
    End Sub

    Private Sub FillUserSFData()

        Dim tb As DataTable
        Dim MonthsBeforeStart As Integer

        ' Looks up the person's social fund record by its OIDR, passed as a quoted parameter.
        Dim bo As BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetSocialFunds", String.Format("'{0}'", BCObjectUIO.Fields("OIDR").ToString))

        ' On error, nothing below runs, so SocialFundsUIO and the fund lists are left unchanged.
        If bo.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(bo.ErrDescription)
            Exit Sub
        End If

        tb = bo.Table
        bo = Nothing

        ' No record exists yet, so defaults are computed and a new fund object is created.
        If tb.Rows.Count = 0 Then 'UIO automatiškai nesukurs rašo ID, todėl reikia jį pačiam sukurti
            ' SF_MonthsToStart defaults to "0" when the setting is absent.
            MonthsBeforeStart = CInt(BCSystem.BCSettings.GetBCSettings("SocialFundSettings", "SF_MonthsToStart", "0", IBCSettings.conSaveSettings.SharedSettings))

            ' An empty accession date is filled with the value of Today.ToFirstDateOfMounth and
            ' written into the person's own fields.
            If BCObjectUIO.Fields.IsNull("UsrAccDate") Then BCObjectUIO.Fields("UsrAccDate") = Today.ToFirstDateOfMounth

            ' DateFrom is the accession month plus SF_MonthsToStart plus one, passed through
            ' ToFirstDateOfMounth. With a setting of 2 and accession in month M, it falls in month
            ' M+3.
            dtpSFDateFrom.Value = DateAdd(DateInterval.Month, MonthsBeforeStart + 1, CDate(BCObjectUIO.Fields("UsrAccDate"))).ToFirstDateOfMounth
            dtpSFStartDate.Value = Today.ToFirstDateOfMounth
            SocialFundsUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0101800")
        Else
            ' An existing record switches the details to the calculated-sums tab and loads the
            ' first returned row's object.
            tcSFDetails.SelectedTab = tcSFDetails.TabPages(tpSF_SumRest.Name)
            SocialFundsUIO = BCObjectUIO.BCMainUI.GetObjectUIO(tb.Rows(0)("OIDR"))
            With SocialFundsUIO.Fields
                dtpSFDateFrom.Value = CDate(.Item("DateFrom"))
                If Not .IsNull("StartDate") Then
                    dtpSFStartDate.Value = CDate(.Item("StartDate"))
                    dtpSFStartDate.Checked = True
                End If
                If Not .IsNull("StartSum") Then
                    ' Two decimals without digit grouping, e.g. 1234.5 is shown as "1234.50". A
                    ' null StartSum is shown as "0".
                    txtSFStartSum.Text = FormatNumber(.Item("StartSum"), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                Else
                    txtSFStartSum.Text = "0"
                End If
                If Not .IsNull("Months") Then txtSFMonths.Text = .Item("Months").ToString Else txtSFMonths.Text = "0"
            End With

        End If

        ' All four helpers read the SocialFundsUIO chosen above. FillCalculatedValues may disable
        ' the start fields before the permission checks below run.
        FillSFUserSums(SocialFundsUIO)
        FillCalculatedValues(SocialFundsUIO)
        FillUsedSum(SocialFundsUIO)
        FillSFSuspendReason(SocialFundsUIO)

        AccountOIDR = BCSystem.BCSettings.GetBCSettings("SocialFundSettings", "SF_Account", String.Empty, IBCSettings.conSaveSettings.SharedSettings)

        ' Each field is ANDed with its current state, so a lock set by FillCalculatedValues is
        ' kept. Editing also needs update permission and an SF_Account setting of at least nine
        ' characters.
        dtpSFDateFrom.Enabled = dtpSFDateFrom.Enabled AndAlso SocialFundsSec.UpdatePermission AndAlso AccountOIDR.Length > 8
        dtpSFStartDate.Enabled = dtpSFStartDate.Enabled AndAlso SocialFundsSec.UpdatePermission AndAlso AccountOIDR.Length > 8
        txtSFStartSum.Enabled = txtSFStartSum.Enabled AndAlso SocialFundsSec.UpdatePermission AndAlso AccountOIDR.Length > 8
        txtSFMonths.Enabled = txtSFMonths.Enabled AndAlso SocialFundsSec.UpdatePermission AndAlso AccountOIDR.Length > 8

    End Sub

    Private Sub FillSFUserSums(ByVal SocialFundsUIO As BCSystem2007.BCObjectUIO)

        With lvwSFUserSum
            If .Columns.Count = 0 Then
                With lvwSFUserSum
                    .MultiSelect = False
                    .HeaderStyle = ColumnHeaderStyle.Nonclickable          'Stulpelio antrašte be paspaudimo mygtukų
                    .EnableLineAutoNumeration = False
                    .ShowTotalRow = False
                    .CheckBoxes = False
                    .Columns.Clear()
                    .AddColumn("DateFrom", "Galioja nuo", HorizontalAlignment.Left, 100, False, "")
                    .AddColumn("DateTo", "Galioja iki", HorizontalAlignment.Center, 100, False, "")
                    .AddColumn("SumPerMonth", "Suma, Lt", HorizontalAlignment.Right, 80, False, "")
                End With
            End If
        End With

        lvwSFUserSum.Items.Clear()

        Dim dr As DataRow
        Dim lvi As ListViewItem

        ' CurrentRows leaves out deleted rows. The periods are listed in ascending DateFrom order.
        For Each dr In SocialFundsUIO.Ds.Tables("SocialFundUserSums").Select("", "DateFrom", DataViewRowState.CurrentRows)
            lvi = lvwSFUserSum.AddNewLI
            lvi.Tag = dr

            With dr
                lvi.Text = CDate(.Item("DateFrom")).ToShortDateString
                ' An open-ended period with a null DateTo shows a blank cell.
                If Not .IsNull("DateTo") Then lvi.SubItems("DateTo").Text = CDate(.Item("DateTo")).ToShortDateString
                lvi.SubItems("SumPerMonth").Text = FormatNumber(.Item("SumPerMonth"), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
            End With
        Next

    End Sub

    Private Sub FillCalculatedValues(ByVal SocialFundsUIO As BCSystem2007.BCObjectUIO)

        With lvwSFSumRest
            If .Columns.Count = 0 Then
                With lvwSFSumRest
                    .MultiSelect = False
                    .HeaderStyle = ColumnHeaderStyle.Nonclickable          'Stulpelio antrašte be paspaudimo mygtukų
                    .EnableLineAutoNumeration = False
                    .ShowTotalRow = False
                    .CheckBoxes = False
                    .Columns.Clear()
                    .AddColumn("DateD", "Data", HorizontalAlignment.Left, 80, False, "yyyy.MM.dd")
                    .AddColumn("SumA", "Priskaičiuota mėnesio suma", HorizontalAlignment.Right, 85, False, "#0.00")
                    .AddColumn("CreatedByUser", "Apskaičiavo", HorizontalAlignment.Left, 150, False, "")
                    .AddColumn("CreatedDate", "Apskaičiavimo data", HorizontalAlignment.Center, 100, False, "")
                    .AddColumn("RestSum", "Likutis", HorizontalAlignment.Right, 80, False, "#0.00")
                End With
            End If
        End With

        lvwSFSumRest.Items.Clear()

        ' On error the list stays empty, and the start fields are not locked by the step below.
        Dim ds As BOResult = SocialFundsUIO.Properties("GetSFCalculatedValues", String.Format("'{0}'", SocialFundsUIO.OIDR))

        If ds.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(ds.ErrDescription)
            Exit Sub
        End If

        lvwSFSumRest.FillRows(ds.Table)
        ds = Nothing

        'Jei jau yra įrašų sutartims yra net daugiau nei 1, t.y., kaupiamos sumos yra pačios pradžios,tai negalima keisti utrupinimų datų ir pradinių sumų
        If lvwSFSumRest.Items.Count > 1 Then
            ' With more than one calculated row, the start date, initial sum and months are
            ' locked. FillUserSFData then keeps them locked because it ANDs with the current
            ' Enabled state.
            dtpSFDateFrom.Enabled = False
            dtpSFStartDate.Enabled = False
            txtSFStartSum.Enabled = False
            txtSFMonths.Enabled = False
        End If

    End Sub

    Private Sub FillSFSuspendReason(ByVal SocialFundsUIO As BCSystem2007.BCObjectUIO)

        Dim dt As DataTable
        Dim lvi As ListViewItem
        Dim dr As DataRow

        With lvwSFSuspendReason
            If .Columns.Count = 0 Then
                With lvwSFSuspendReason
                    .MultiSelect = False
                    .HeaderStyle = ColumnHeaderStyle.Nonclickable          'Stulpelio antrašte be paspaudimo mygtukų
                    .EnableLineAutoNumeration = False
                    .ShowTotalRow = False
                    .CheckBoxes = False
                    .Columns.Clear()
                    .AddColumn("DateD", "Data", HorizontalAlignment.Left, 80, False, "")
                    .AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 300, False, "")
                End With
            End If
        End With

        lvwSFSuspendReason.Items.Clear()

        ' Suspension rows are fetched for the fund object's OIDR, passed as a quoted parameter.
        Dim bo As BOResult = SocialFundsUIO.Properties("GetSFSuspensionInfo", "'" & SocialFundsUIO.OIDR & "'")

        If bo.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(bo.ErrDescription)
            Exit Sub
        End If

        dt = bo.Table
        bo = Nothing

        ' Rows are listed in the order the query returns them, and each row's DataRow is kept in
        ' Tag.
        For Each dr In dt.Rows
            lvi = lvwSFSuspendReason.AddNewLI
            lvi.Tag = dr

            With dr
                lvi.Text = CDate(.Item("DateD")).ToShortDateString
                lvi.SubItems("Comment").Text = .Item("Comment").ToString
            End With
        Next

    End Sub

#End Region

End Class
