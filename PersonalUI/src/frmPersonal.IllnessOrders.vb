' Loads and maintains the illness, insurance and order lists of the personal form for the person
' whose OIDR is in BCObjectUIO.Fields. The illness and insurance lists are filled from named
' queries through BCMainUI.Properties, and each list item keeps its DataRow in Tag. Add and edit
' open a modal dialog and reload the list only when the dialog sets boolOK. Delete goes through an
' object UIO and reloads only on ErrCode 0. The order lists are filtered, sorted views of the
' shared dtUserOrders table and stay empty while it is Nothing.
Imports BCSystem2007
Imports DalriVan
Imports BCBaseViews
Imports BCViews

Partial Class frmPersonal
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' Columns are built only on the first call, when the list has none, so later calls act as a
    ''' refresh that clears and reloads the items without adding duplicate columns.
    ''' </summary>
    Private Sub FillIllness()
        If lvwIllness.Columns.Count = 0 Then
            With lvwIllness
                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False

                .Columns.Clear()
                ' The first key names the item's own Text, and the other keys are the names later
                ' used to reach each cell through SubItems(key).
                .AddColumn("DateFrom", "Nuo datos", HorizontalAlignment.Left, 80)
                .AddColumn("DateTo", "Iki datos", HorizontalAlignment.Center, 80)
                .AddColumn("Number", "Pažymėjimo serija, numeris", HorizontalAlignment.Left, 80)
                .AddColumn("IllnessType", "Priežastis", HorizontalAlignment.Left, 170)
                .AddColumn("DocType", "Tipas", HorizontalAlignment.Left, 60)
                .AddColumn("Diagnosis", "Diagnozė", HorizontalAlignment.Left, 60)
                .AddColumn("IllnessDateFrom", "Ligos pradžia", HorizontalAlignment.Center, 80)
                .AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 100)
                .AddColumn("DateCard", "Apskaičiavimo data", HorizontalAlignment.Center, 70)
            End With
        End If

        lvwIllness.Items.Clear()

        ' The OIDR is wrapped in single quotes with any inner quote doubled, so an OIDR of O'1 is
        ' passed as 'O''1' to the query.
        Dim result As DalriVan.BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetIllness", "'" & BCObjectUIO.Fields("OIDR").ToString.Replace("'", "''") & "'")
        ' The items were already cleared, so on error the list stays empty under its headers after
        ' the message.
        If result.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(result.ErrDescription)
            Return
        Else
            Dim Table As DataTable = result.Table
            Dim lvItem As ListViewItem
            For Each Row As DataRow In Table.Rows
                lvItem = lvwIllness.AddNewLI
                ' Keeping the row in Tag lets edit pass it to the dialog and lets delete read its
                ' OIDR back.
                lvItem.Tag = Row
                With Row
                    If Not .IsNull("DateFrom") Then lvItem.Text = CDate(.Item("DateFrom")).ToShortDateString
                    If Not .IsNull("DateTo") Then lvItem.SubItems("DateTo").Text = CDate(.Item("DateTo")).ToShortDateString

                    ' Series and number are joined with no separator, so "AB" and "123" show as
                    ' "AB123". A null part becomes an empty string through ToString.
                    lvItem.SubItems("Number").Text = .Item("Serija").ToString & .Item("Number").ToString
                    lvItem.SubItems("IllnessType").Text = .Item("Name").ToString

                    ' A DocType of 0 is shown as Pirminis, and any other value as Tęsinys.
                    If .Item("DocType") = 0 Then
                        lvItem.SubItems("DocType").Text = "Pirminis"
                    Else
                        lvItem.SubItems("DocType").Text = "Tęsinys"
                    End If

                    lvItem.SubItems("Diagnosis").Text = .Item("Diagnosis").ToString
                    lvItem.SubItems("Comment").Text = .Item("Comment").ToString

                    If Not .IsNull("IllnessDateFrom") Then lvItem.SubItems("IllnessDateFrom").Text = CDate(.Item("IllnessDateFrom")).ToShortDateString
                    ' Only the first seven characters of the culture's short date are kept. With a
                    ' yyyy-MM-dd pattern this leaves yyyy-MM, so the result depends on the
                    ' culture's date format.
                    If Not .IsNull("DateCard") Then lvItem.SubItems("DateCard").Text = CDate(.Item("DateCard")).ToShortDateString.Substring(0, 7)
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' A Row of Nothing opens the dialog for a new record, and a row opens it to edit that record.
    ''' The dialog shares this form's BCObjectUIO, and it is disposed explicitly because a form
    ''' shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub UpdateIllness(ByVal Row As DataRow)
        Dim Dialog As New frmPersonalIllness

        With Dialog
            .BCObjectUIO = Me.BCObjectUIO
            .ClickedRow = Row
            .ShowDialog()
            If .boolOK Then FillIllness()
        End With
        Dialog.Dispose()
    End Sub

    ''' <summary>
    ''' Enablement is recomputed every time the menu opens. Edit and Delete also need a selection,
    ''' because their handlers read SelectedItems(0) without checking.
    ''' </summary>
    Private Sub mnuIllness_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuIllness.Opening
        mnuIllness_Add.Enabled = Me.PersonalSec.InsertPermission
        mnuIllness_Edit.Enabled = Me.PersonalSec.UpdatePermission AndAlso lvwIllness.SelectedItems.Count > 0
        mnuIllness_Delete.Enabled = Me.PersonalSec.DeletePermission AndAlso lvwIllness.SelectedItems.Count > 0
    End Sub

    Private Sub mnuIllness_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIllness_Add.Click
        UpdateIllness(Nothing)
    End Sub

    Private Sub mnuIllness_Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIllness_Edit.Click
        ' This relies on the Opening handler having disabled Edit while nothing is selected.
        UpdateIllness(lvwIllness.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuIllness_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIllness_Delete.Click
        ' Only an explicit No cancels, and any other answer goes on to delete.
        If BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = Windows.Forms.DialogResult.No Then Return

        ' Deletion goes through the object for the illness record. The list is refreshed only on
        ' ErrCode 0, and a failed delete shows its error.
        Dim ObjUIO As Object = BCObjectUIO.BCMainUI.GetObjectUIO("O0101500")
        ' The call is late-bound on Object. Tag holds the DataRow placed by FillIllness, so its
        ' OIDR identifies the record to delete.
        Dim ret As Object = ObjUIO.DeleteBCObject(lvwIllness.SelectedItems(0).Tag.item("OIDR").ToString)
        If ret.ErrCode = 0 Then FillIllness() Else BCMainUI.MessageError(ret.ErrDescription)
    End Sub

    Private Sub lvwIllness_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwIllness.DoubleClick
        ' These checks match those of the Edit menu item, so double-click never opens the dialog
        ' in cases where Edit would be disabled.
        If lvwIllness.SelectedItems.Count = 0 Then Return
        If Not Me.PersonalSec.UpdatePermission Then Return

        Call UpdateIllness(lvwIllness.SelectedItems(0).Tag)
    End Sub

    ''' <summary>
    ''' This follows the same build-once-then-reload pattern as FillIllness, but uses the insurance
    ''' query and a numeric column layout.
    ''' </summary>
    Private Sub FillInsurance()
        If lvwInsurance.Columns.Count = 0 Then
            With lvwInsurance
                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False

                .Columns.Clear()
                .AddColumn("DateFrom", "Nuo datos", HorizontalAlignment.Left, 80)
                .AddColumn("DateTo", "Iki datos", HorizontalAlignment.Center, 80)
                .AddColumn("SumInsurance", "Draudimo suma", HorizontalAlignment.Right, 100)
                .AddColumn("Tariff", "Soc. draudimo tarifas", HorizontalAlignment.Right, 100)
                .AddColumn("SumSodra", "Soc. draudimo mokestis", HorizontalAlignment.Right, 100)
                .AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 300)
            End With
        End If

        lvwInsurance.Items.Clear()

        Dim result As DalriVan.BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetInsurance", "'" & BCObjectUIO.Fields("OIDR").ToString.Replace("'", "''") & "'")
        If result.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(result.ErrDescription)
            Return
        Else
            Dim Table As DataTable = result.Table
            Dim lvItem As ListViewItem
            For Each Row As DataRow In Table.Rows
                lvItem = lvwInsurance.AddNewLI
                lvItem.Tag = Row

                With Row
                    ' Rows with an end date get the DeletedDocument image, and open-ended rows get
                    ' CheckedDocument.
                    If Not .IsNull("DateTo") Then lvItem.ImageKey = "DeletedDocument" Else lvItem.ImageKey = "CheckedDocument"
                    If Not .IsNull("DateFrom") Then lvItem.Text = CDate(.Item("DateFrom")).ToShortDateString
                    If Not .IsNull("DateTo") Then lvItem.SubItems("DateTo").Text = CDate(.Item("DateTo")).ToShortDateString

                    ' The amount is shown with two decimals, and TriState.False turns off digit
                    ' grouping, so 12345.6 shows as 12345.60.
                    lvItem.SubItems("SumInsurance").Text = FormatNumber(.Item("SumInsurance"), 2, , , TriState.False)
                    ' The tariff is shown as stored, with a percent sign appended.
                    lvItem.SubItems("Tariff").Text = .Item("Tariff").ToString & " %"
                    ' The fee is not read from the row but worked out as sum × tariff / 100. For
                    ' example, 1000 × 1.5 / 100 shows as 15.00.
                    lvItem.SubItems("SumSodra").Text = FormatNumber(.Item("SumInsurance") * .Item("Tariff") / 100, 2, , , TriState.False)
                    lvItem.SubItems("Comment").Text = .Item("Comment").ToString
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' This works like UpdateIllness but uses the insurance dialog and reloads the insurance list.
    ''' </summary>
    Private Sub UpdateInsurance(ByVal Row As DataRow)
        Dim Dialog As New frmPersonalInsurance

        With Dialog
            .BCObjectUIO = Me.BCObjectUIO
            .ClickedRow = Row
            .ShowDialog()
            If .boolOK Then FillInsurance()
        End With
        Dialog.Dispose()
    End Sub

    ''' <summary>
    ''' The rules match those of the illness menu: Add needs insert permission, and Edit or Delete
    ''' need their permission plus a selected item.
    ''' </summary>
    Private Sub mnuInsurance_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuInsurance.Opening
        mnuInsurance_Add.Enabled = Me.PersonalSec.InsertPermission
        mnuInsurance_Edit.Enabled = Me.PersonalSec.UpdatePermission AndAlso lvwInsurance.SelectedItems.Count > 0
        mnuInsurance_Delete.Enabled = Me.PersonalSec.DeletePermission AndAlso lvwInsurance.SelectedItems.Count > 0
    End Sub

    Private Sub mnuInsurance_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInsurance_Add.Click
        UpdateInsurance(Nothing)
    End Sub

    Private Sub mnuInsurance_Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInsurance_Edit.Click
        ' This depends on the Opening handler to keep Edit disabled without a selection.
        UpdateInsurance(lvwInsurance.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuInsurance_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInsurance_Delete.Click
        If BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = Windows.Forms.DialogResult.No Then Return

        ' Deletion goes through the object for the insurance record. The list is refreshed only on
        ' ErrCode 0, and a failed delete shows its error.
        Dim ObjUIO As Object = BCObjectUIO.BCMainUI.GetObjectUIO("O0101600")
        ' Deletion goes through the insurance object UIO, using the OIDR of the row held in the
        ' selected item's Tag.
        Dim ret As Object = ObjUIO.DeleteBCObject(lvwInsurance.SelectedItems(0).Tag.item("OIDR").ToString)
        If ret.ErrCode = 0 Then FillInsurance() Else BCMainUI.MessageError(ret.ErrDescription)
    End Sub

    Private Sub lvwInsurance_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwInsurance.DoubleClick
        ' The checks here are the same as those that enable the Edit menu item.
        If lvwInsurance.SelectedItems.Count = 0 Then Return
        If Not Me.PersonalSec.UpdatePermission Then Return

        Call UpdateInsurance(lvwInsurance.SelectedItems(0).Tag)
    End Sub

#Region " Orders "
    ''' <summary>
    ''' This refreshes all five order lists in turn from the shared dtUserOrders table.
    ''' </summary>
    Private Sub FillOrders()
        FillMainOrders()
        FillHolidaysOrders()
        FillOtherHolidaysOrders()
        FillBusinessTripsOrders()
        FillOtherOrders()
    End Sub

    ''' <summary>
    ''' The main list keeps orders with CategorySortOrder below 100. Converter columns derive their
    ''' text from the whole row, not just their own field.
    ''' </summary>
    Private Sub FillMainOrders()
        If lvwMainOrders.Columns.Count = 0 Then
            With lvwMainOrders
                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable

                .Columns.Clear()
                .AddColumn("ContractNumber", "Darbo sutarties Nr", HorizontalAlignment.Left, 60)
                .AddColumn("OrderDate", "Įsakymo data", HorizontalAlignment.Center, 80, , "d")
                .AddColumn("OrderNumber", "Įsakymo numeris", HorizontalAlignment.Left, 80)
                .AddColumn("OrderName", "Įsakymo pavadinimas", HorizontalAlignment.Left, 170)
                ' Columns given True and a converter get their cell text from that function, which
                ' receives the field value and the row.
                .AddColumn("ValidityPeriod", "Duomenų galiojimo laikotarpis", HorizontalAlignment.Left, 130, True, AddressOf ColumnCoverter_ValidityPeriod)
                .AddColumn("Salary", "Atlyginimas", HorizontalAlignment.Right, 60, True, AddressOf ColumnCoverter_Salary)
                .AddColumn("PersonalTitle", "Pareigos", HorizontalAlignment.Left, 170, True, AddressOf ColumnCoverter_OtherFields)
                .AddColumn("DepartmentName", "Skyrius", HorizontalAlignment.Left, 100, True, AddressOf ColumnCoverter_OtherFields)
                .AddColumn("TimeNormName", "Darbo grafiko šablonas", HorizontalAlignment.Left, 170, True, AddressOf ColumnCoverter_OtherFields)
                .AddColumn("UserGroupName", "Personalo grupė", HorizontalAlignment.Left, 150, True, AddressOf ColumnCoverter_OtherFields)
            End With
        End If

        lvwMainOrders.Items.Clear()
        ' Without loaded orders the list is left empty under its headers.
        If dtUserOrders Is Nothing Then Return

        ' The sort groups rows by contract and shows the newest order first within each contract.
        ' Orders on the same date are ordered by number, which lvwMainOrders_ItemAdd needs to
        ' blank repeated contract numbers.
        lvwMainOrders.FillRows(dtUserOrders.Select("CategorySortOrder < 100", "ContractNumber,OrderDate desc, OrderNumber"))
    End Sub

    ''' <summary>
    ''' Returns empty when there is no start date. With no end date it returns just the start date
    ''' in the culture's short date format. Otherwise it returns a fixed yyyy.MM.dd - yyyy.MM.dd
    ''' range.
    ''' </summary>
    Public Function ColumnCoverter_ValidityPeriod(ByVal Item As Object, ByVal Row As DataRow) As String
        If Row.IsNull("NormDateFrom") Then Return String.Empty
        If Row.IsNull("NormDateTo") Then
            Return CDate(Row("NormDateFrom")).ToShortDateString
        Else
            Return String.Format("{0:yyyy.MM.dd} - {1:yyyy.MM.dd}", Row("NormDateFrom"), Row("NormDateTo"))
        End If
    End Function

    ''' <summary>
    ''' Returns empty unless the row has both a salary norm ID and a salary type. A monthly salary
    ''' multiplies MonthTariff by whichever coefficients are present and rounds to two decimals, so
    ''' 1000 × 1.2 × 1.1 shows as 1320.00. TariffKoeff2 is applied only together with TariffKoeff.
    ''' An hourly rate shows HourTariff, and any other type shows empty.
    ''' </summary>
    Public Function ColumnCoverter_Salary(ByVal Item As Object, ByVal Row As DataRow) As String
        If Row.IsNull("SalaryPersonalNormID") OrElse Row.IsNull("SalaryTypeIndication") Then Return String.Empty

        Select Case Row("SalaryTypeIndication")
            Case Catalogue.enumSalaryTypes.conMonthlySalary
                If Not Row.IsNull("TariffKoeff") AndAlso Not Row.IsNull("TariffKoeff2") Then
                    Return CDec(Row("MonthTariff") * Row("TariffKoeff") * Row("TariffKoeff2")).RoundDecimal(2).ToString("#0.00")
                ElseIf Not Row.IsNull("TariffKoeff") Then
                    Return CDec(Row("MonthTariff") * Row("TariffKoeff")).RoundDecimal(2).ToString("#0.00")
                Else
                    Return CDec(Row("MonthTariff")).ToString("#0.00")
                End If
            Case Catalogue.enumSalaryTypes.conHourlyRate
                Return CDec(Row("HourTariff")).ToString("#0.00")
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' A cell is left blank when the order has no salary norm ID or the value is Nothing. Otherwise
    ''' the value's own ToString is shown.
    ''' </summary>
    Public Function ColumnCoverter_OtherFields(ByVal Item As Object, ByVal Row As DataRow) As String
        If Row.IsNull("SalaryPersonalNormID") OrElse Item Is Nothing Then Return String.Empty

        Return Item.ToString
    End Function

    ''' <summary>
    ''' This runs as each row is added, so the new item is already last and the previous one sits at
    ''' Count - 2. The first row of each contract is shaded grey, and later rows of the same
    ''' contract blank the contract number. For contracts 1, 1, 2 the rows show grey, blank, grey.
    ''' This works only because FillMainOrders sorts by ContractNumber.
    ''' </summary>
    Private Sub lvwMainOrders_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwMainOrders.ItemAdd
        Dim PreviousRow As DataRow

        If lvwMainOrders.Items.Count = 1 Then
            e.Item.BackColor = Color.LightGray
        Else
            PreviousRow = lvwMainOrders.Items(lvwMainOrders.Items.Count - 2).Tag
            If PreviousRow.Item("ContractNumber") = e.Row.Item("ContractNumber") Then
                e.Item.SubItems(0).Text = String.Empty
            Else
                e.Item.BackColor = Color.LightGray
            End If
        End If
    End Sub

    ''' <summary>
    ''' This list keeps orders with TimeIndicationCode 'A' of any category, sorted the same way as
    ''' the main list.
    ''' </summary>
    Private Sub FillHolidaysOrders()
        If lvwHolidaysOrders.Columns.Count = 0 Then
            With lvwHolidaysOrders
                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False

                .Columns.Clear()
                .AddColumn("ContractNumber", "Darbo sutarties Nr", HorizontalAlignment.Left, 60)
                .AddColumn("OrderDate", "Įsakymo data", HorizontalAlignment.Center, 80)
                .AddColumn("OrderNumber", "Įsakymo numeris", HorizontalAlignment.Left, 80)
                .AddColumn("OrderName", "Įsakymo pavadinimas", HorizontalAlignment.Left, 170)
                .AddColumn("DateFrom", "Pradžios data", HorizontalAlignment.Center, 80)
                .AddColumn("Days", "Dienos", HorizontalAlignment.Center, 60)
                .AddColumn("DateTo", "Pabaigos data", HorizontalAlignment.Center, 80)
            End With
        End If

        lvwHolidaysOrders.Items.Clear()
        If dtUserOrders Is Nothing Then Return


        Dim lvItem As ListViewItem
        For Each Row As DataRow In dtUserOrders.Select("TimeIndicationCode = 'A'", "ContractNumber,OrderDate desc, OrderNumber")
            lvItem = lvwHolidaysOrders.AddNewLI
            lvItem.Tag = Row

            With Row
                lvItem.Text = .Item("ContractNumber").ToString
                lvItem.SubItems("OrderDate").Text = CDate(.Item("OrderDate")).ToShortDateString
                lvItem.SubItems("OrderNumber").Text = .Item("OrderNumber").ToString
                lvItem.SubItems("OrderName").Text = .Item("OrderName").ToString
                ' ToShortDateString is called late-bound on the stored value here, while OrderDate
                ' above is first converted with CDate.
                lvItem.SubItems("DateFrom").Text = .Item("MemberDateFrom").ToShortDateString
                If Not .IsNull("MemberDays") Then
                    ' Recall orders show their days negated, so a recall of 5 days shows as -5.
                    If .Item("OrderCode") = "HOLIDAY_RECALL" Then
                        lvItem.SubItems("Days").Text = CInt(.Item("MemberDays") * -1).ToString
                    Else
                        lvItem.SubItems("Days").Text = CInt(.Item("MemberDays")).ToString
                    End If
                End If
                If Not .IsNull("MemberDateTo") Then lvItem.SubItems("DateTo").Text = .Item("MemberDateTo").ToShortDateString
            End With
        Next
    End Sub

    ''' <summary>
    ''' This list keeps orders with CategorySortOrder from 100 to 199 whose TimeIndicationCode is
    ''' not 'A'. Those rows appear in neither the main list (below 100) nor the holidays list ('A').
    ''' </summary>
    Private Sub FillOtherHolidaysOrders()
        If lvwOtherHolidaysOrders.Columns.Count = 0 Then
            With lvwOtherHolidaysOrders
                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False

                .Columns.Clear()
                .AddColumn("ContractNumber", "Darbo sutarties Nr", HorizontalAlignment.Left, 60)
                .AddColumn("OrderDate", "Įsakymo data", HorizontalAlignment.Center, 80)
                .AddColumn("OrderNumber", "Įsakymo numeris", HorizontalAlignment.Left, 80)
                .AddColumn("OrderName", "Įsakymo pavadinimas", HorizontalAlignment.Left, 170)
                .AddColumn("DateFrom", "Pradžios data", HorizontalAlignment.Center, 80)
                .AddColumn("Days", "Dienos", HorizontalAlignment.Center, 60)
                .AddColumn("NotInvolveInHolidays", "Neįskaitomos į darbo stažą, kasmetinėms atostogoms gauti, dienos", HorizontalAlignment.Center, 60)
                .AddColumn("DateTo", "Pabaigos data", HorizontalAlignment.Center, 80)
            End With
        End If

        lvwOtherHolidaysOrders.Items.Clear()
        If dtUserOrders Is Nothing Then Return


        Dim lvItem As ListViewItem
        For Each Row As DataRow In dtUserOrders.Select("CategorySortOrder > 99 AND CategorySortOrder < 200 AND TimeIndicationCode <> 'A'", "ContractNumber,OrderDate desc, OrderNumber")
            lvItem = lvwOtherHolidaysOrders.AddNewLI
            lvItem.Tag = Row

            With Row
                lvItem.Text = .Item("ContractNumber").ToString
                lvItem.SubItems("OrderDate").Text = CDate(.Item("OrderDate")).ToShortDateString
                lvItem.SubItems("OrderNumber").Text = .Item("OrderNumber").ToString
                lvItem.SubItems("OrderName").Text = .Item("OrderName").ToString
                lvItem.SubItems("DateFrom").Text = .Item("MemberDateFrom").ToShortDateString
                ' CInt rounds fractional days to the nearest even integer at .5, so 2.5 shows as
                ' 2.
                If Not .IsNull("MemberDays") Then lvItem.SubItems("Days").Text = CInt(.Item("MemberDays")).ToString
                ' The excluded days are shown only when the value is present and non-zero, so a
                ' zero leaves the cell blank.
                If Not .IsNull("NotInvolveInHolidays") AndAlso .Item("NotInvolveInHolidays") <> 0 Then lvItem.SubItems("NotInvolveInHolidays").Text = CInt(.Item("NotInvolveInHolidays")).ToString
                If Not .IsNull("MemberDateTo") Then lvItem.SubItems("DateTo").Text = .Item("MemberDateTo").ToShortDateString
            End With
        Next
    End Sub

#End Region

End Class
