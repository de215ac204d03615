' Fills and manages three lists for the employee held in BCObjectUIO: periods at other workplaces,
' contracts, and holiday entitlement per work year of a chosen contract. Each list item keeps its
' source DataRow in Tag, and the edit, delete, set-main and print handlers read the selected
' item's Tag back, mostly its OIDR column. Context menu Opening handlers enable items from
' PersonalSec permissions and the current selection, and edit dialogs trigger a refill only when
' their boolOK is set. The holiday part depends on cmbContracts text matching a contract row in
' lvwContracts and on the shared fields ContractOIDR, dtUserOrders and boolChanging, the last one
' muting change handlers while controls are set in code.
Option Strict Off
Imports BCSystem2007
Imports BCSystem2007.BCSecurity
Imports DalriVan


Partial Public Class frmPersonal
    Inherits BCViews.BCBaseUC

#Region " Darbuotojo darbo vietos "

    ''' <summary>
    ''' Pildomas darbo vietos laikotarpių sąrašas
    ''' </summary>
    Private Sub FillNotMainWorkPlace()
        ' Columns are built only on the first call, so later refills just clear and reload the
        ' items.
        If lvwNotMainWorkPlace.Columns.Count = 0 Then
            With lvwNotMainWorkPlace
                .MultiSelect = False
                .HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False
                .Columns.Clear()
                .AddColumn("DateFrom", "Nuo datos", HorizontalAlignment.Left, 100)
                .AddColumn("DateTo", "Iki datos", HorizontalAlignment.Center, 90)
            End With
        End If
        lvwNotMainWorkPlace.Items.Clear()

        Dim boRet As BOResult
        ' The employee ID is the only parameter; on an error the list stays empty because it was
        ' already cleared above.
        boRet = BCObjectUIO.BCMainUI.Properties("DO0100100_GetNotMainWorkPlacePeriod", BCObjectUIO.Fields("ID").ToString)
        If boRet.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(boRet.ErrDescription)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        Dim dt As DataTable = boRet.Table
        boRet = Nothing
        Dim LI As ListViewItem
        For Each DRow As DataRow In dt.Rows
            LI = lvwNotMainWorkPlace.AddNewLI
            ' The row in Tag is what the edit and delete handlers read back, including its OIDR.
            LI.Tag = DRow
            With DRow
                ' A period with an end date gets the DeletedDocument icon and an open-ended one
                ' gets CheckedDocument, so a null DateTo marks a period still in force.
                If Not .IsNull("DateTo") Then
                    LI.ImageKey = "DeletedDocument"
                Else
                    LI.ImageKey = "CheckedDocument"
                End If
                If Not .IsNull("DateFrom") Then LI.Text = CDate(.Item("DateFrom")).ToShortDateString
                If Not .IsNull("DateTo") Then LI.SubItems("DateTo").Text = CDate(.Item("DateTo")).ToShortDateString
            End With
        Next
    End Sub

    ''' <summary>
    ''' Redaguojamas darbo vietos laikotarpis
    ''' </summary>
    ''' <param name="Row">Redaguojamo darbo vietos laikotarpio duomenų eilutė</param>
    Private Sub UpdateNotMainWorkPlace(ByVal Row As DataRow)
        ' A Nothing row comes from the Add menu; the dialog shares this form's BCObjectUIO, and
        ' the list is reloaded only when the dialog reports boolOK.
        With New frmPersonalNotMainWorkPlace
            .BCObjectUIO = BCObjectUIO
            .ClickedRow = Row
            .ShowDialog()
            If .boolOK Then
                FillNotMainWorkPlace()
            End If
            .Dispose()
        End With
    End Sub

#End Region

#Region " Kontraktai "
    Private Sub EditContract(ByVal Row As DataRow)
        Dim OID_OK As Boolean
        Dim OID As String
        ' OID_OK is True only when a new contract is being added and no contract is listed yet;
        ' editing, or adding while one contract exists, gives False.
        If Not Row Is Nothing OrElse lvwContracts.Items.Count <> 0 Then
            OID_OK = False
        Else
            OID_OK = True
        End If
        If Not Row Is Nothing Then
            OID = Row.Item("OIDR").ToString
        Else
            ' Without a row, the contract type identifier O0101200 is passed instead of a contract
            ' OIDR; the same identifier is used for deleting and for template selection.
            OID = "O0101200"
        End If
        If CType(BCObjectUIO, PersonalUIO).ShowContract(OID, OID_OK) Then
            FillContracts()
            ' Only after adding a new contract, and only when the AutoOrderEmploy setting (default
            ' "0") equals 1, are the user's orders reloaded and the main orders list refilled.
            If Row Is Nothing AndAlso CDbl(BCSystem2007.BCSystem.BCSettings.GetBCSettings("O0100100", "AutoOrderEmploy", "0")) = 1 Then
                dtUserOrders = Catalogue.GetUserOrders(BCObjectUIO, 0)
                FillMainOrders()
            End If
        End If
    End Sub
    Private Sub lvwContracts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwContracts.DoubleClick
        If lvwContracts.SelectedItems.Count = 0 Then Exit Sub
        ' Without update permission a double click does nothing, matching the disabled Edit menu
        ' item.
        If Not PersonalSec.UpdatePermission Then Exit Sub
        EditContract(CType(lvwContracts.SelectedItems(0).Tag, DataRow))
    End Sub
    Private Sub mnuPersonalContracts_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuPersonalContracts.Opening
        mnuPersonalContract_Add.Enabled = PersonalSec.InsertPermission
        mnuPersonalContract_Edit.Enabled = PersonalSec.UpdatePermission AndAlso lvwContracts.SelectedItems.Count > 0
        mnuPersonalContract_Delete.Enabled = PersonalSec.DeletePermission AndAlso lvwContracts.SelectedItems.Count > 0
        mnuPersonalContract_SetMain.Enabled = PersonalSec.UpdatePermission AndAlso lvwContracts.SelectedItems.Count > 0
        ' Printing follows the Edit item, so it needs update permission and a selected contract.
        mnuPersonalContract_Print_Word.Enabled = mnuPersonalContract_Edit.Enabled
    End Sub
    Private Sub mnuPersonalContract_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPersonalContract_Add.Click
        EditContract(Nothing)
    End Sub

    Private Sub mnuPersonalContract_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPersonalContract_Edit.Click
        ' Reads the first selected item without a check, relying on the Opening handler to enable
        ' Edit only when something is selected.
        EditContract(CType(lvwContracts.SelectedItems(0).Tag, DataRow))
    End Sub
    Private Sub mnuPersonalContract_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPersonalContract_Delete.Click
        If BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = DialogResult.No Then Exit Sub
        Dim U As Object = BCObjectUIO.BCMainUI.GetObjectUIO("O0101200")
        ' Late bound under Option Strict Off: the object is typed Object, and the OIDR of the
        ' selected row names the contract to delete.
        Dim ret As Object = U.DeleteBCObject(lvwContracts.SelectedItems(0).Tag.Item("OIDR").ToString)

        If ret.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(ret.ErrDescription)
        Else
            FillContracts()
        End If
        ret = Nothing
    End Sub

    Private Sub mnuPersonalContract_SetMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPersonalContract_SetMain.Click
        Dim boRet As BOResult
        ' The parameter string is the employee ID followed by the quoted contract OIDR, so ID 15
        ' and OIDR abc give 15,'abc'.
        boRet = BCObjectUIO.BCMainUI.Properties("DO0100100_SetMainContractIndication", BCObjectUIO.Fields("ID").ToString & ",'" & lvwContracts.SelectedItems(0).Tag.Item("OIDR").ToString & "'")
        If boRet.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(boRet.ErrDescription)
        Else
            FillContracts()
        End If
        boRet = Nothing
    End Sub

#Region "Spausdinimas"

    ''' <summary>
    ''' Printing a contract
    ''' </summary>
    Private Sub mnuPersonalContract_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPersonalContract_Print_Word.Click
        Dim IPrint As IExportUIO = DirectCast(BCMainUI.GetObjectUIOtemp("O0005000"), IExportUIO)
        Dim OIDR As String = lvwContracts.SelectedItems(0).Tag.Item("OIDR").ToString
        Dim TemplateOIDR As String = String.Empty

        ' TemplateOIDR starts empty, so the template chooser always opens; any result shorter than
        ' 9 characters is treated as no choice and ends printing on the next line.
        If TemplateOIDR.Length < 9 Then
            TemplateOIDR = IPrint.TemplateSelect("O0101200", String.Empty, String.Empty)
        End If
        If TemplateOIDR.Length < 9 Then Exit Sub
        Dim Templeate As BCObjectUIO

        Dim BCObj As BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(OIDR)
        ' The template object is fetched only for its Name, which goes into the document title.
        Templeate = BCMainUI.GetObjectUIOtemp(TemplateOIDR, True)

        ' Format places argument {1} first, so the title reads as the contract preview followed by
        ' the template name in parentheses.
        IPrint.CreateDocumentFromTemplate(TemplateOIDR, String.Empty, _
                                          BCObj, "O0101200", False, _
                                          String.Format("{1} ({0})", Templeate.Row("Name").ToString, BCObj.Preview))

        Exit Sub
    End Sub

#End Region

#End Region

#Region " Darbo kitose darbovietose laikotarpiai "
    Private Sub mnuNotMainWorkPlace_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuNotMainWorkPlace.Opening
        mnuNotMainWorkPlace_Add.Enabled = PersonalSec.InsertPermission
        mnuNotMainWorkPlace_Edit.Enabled = PersonalSec.UpdatePermission AndAlso lvwNotMainWorkPlace.SelectedItems.Count > 0
        mnuNotMainWorkPlace_Delete.Enabled = PersonalSec.DeletePermission AndAlso lvwNotMainWorkPlace.SelectedItems.Count > 0
    End Sub

    Private Sub mnuNotMainWorkPlace_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotMainWorkPlace_Add.Click
        UpdateNotMainWorkPlace(Nothing)
    End Sub

    Private Sub mnuNotMainWorkPlace_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotMainWorkPlace_Edit.Click
        UpdateNotMainWorkPlace(CType(lvwNotMainWorkPlace.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub mnuNotMainWorkPlace_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotMainWorkPlace_Delete.Click
        If BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = DialogResult.No Then Exit Sub
        ' Other-workplace periods are deleted through the O0101700 object, keyed by the OIDR of
        ' the selected row.
        Dim U As Object = BCObjectUIO.BCMainUI.GetObjectUIO("O0101700")
        Dim ret As Object = U.DeleteBCObject(lvwNotMainWorkPlace.SelectedItems(0).Tag.Item("OIDR").ToString)
        If ret.ErrCode = 0 Then
            FillNotMainWorkPlace()
        Else
            BCSystem2007.BCMainUI.MessageError(ret.ErrDescription)
        End If
        ret = Nothing
    End Sub
    Private Sub lvwNotMainWorkPlace_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNotMainWorkPlace.DoubleClick
        If lvwNotMainWorkPlace.SelectedItems.Count = 0 Then Exit Sub
        If Not PersonalSec.UpdatePermission Then Exit Sub
        UpdateNotMainWorkPlace(CType(lvwNotMainWorkPlace.SelectedItems(0).Tag, DataRow))
    End Sub


#End Region

#Region " Atostogos "

    ''' <summary>
    ''' Pildomas atostogų aprašymas
    ''' </summary>
    Private Sub FillHolidays()
        ' Same build-once pattern as the workplace list: columns are added only when none exist.
        If lvwWorkYears.Columns.Count = 0 Then
            With lvwWorkYears
                .MultiSelect = False
                .HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False
                .Columns.Clear()
                .AddColumn("WorkYearNumber", "Eil. Nr", HorizontalAlignment.Left, 50)
                .AddColumn("YearPeriod", "Darbo metų laikotarpis", HorizontalAlignment.Left, 150)
                .AddColumn("NotWorkDays", "Neįskaitomos į darbo stažą dienos", HorizontalAlignment.Center, 80)
                .AddColumn("HolidaysNorm", "Atostogų dienų norma", HorizontalAlignment.Center, 80)
                .AddColumn("ExtraHolidays", "Papildomos dienos", HorizontalAlignment.Center, 80)
                .AddColumn("ExtraHolidaysFixed", "Papildomos atostogos (nuo dirbtų valandų)", HorizontalAlignment.Center, 80)
                .AddColumn("UsedHolidaysUntilDateRest", "Panaudotos atostostogų dienos iki pradinio likučio datos", HorizontalAlignment.Center, 80)
                .AddColumn("UsedHolidaysPastDateRest", "Panaudotos atostostogų dienos po pradinio likučio datos", HorizontalAlignment.Center, 80)
            End With
        End If
        lvwWorkYears.Items.Clear()

        ' The rest date picker stays disabled, and the list empty, unless a contract row is found
        ' for the combo selection.
        dtpHolidaysRest.Enabled = False
        If cmbContracts.Items.Count = 0 Then Exit Sub
        Dim PersonUIO As PersonalUIO = CType(BCObjectUIO, PersonalUIO)
        Dim PosWorkYear As Integer = 0

        Dim ContractRow As DataRow = GetContractRow()

        If ContractRow Is Nothing Then
            ' An empty ContractOIDR makes FillHolidaysRestByDate and the settings menu item, which
            ' both require at least 9 characters, do nothing.
            ContractOIDR = String.Empty
        Else
            With dtpHolidaysRest
                .Enabled = True
                ' Bounds are first widened so that assigning the new MinDate can never exceed a
                ' MaxDate left over from the previous contract, which DateTimePicker would reject.
                .MinDate = CDate("1900.01.01")
                .MaxDate = CDate("2999.12.31")
                ' The earliest selectable date is the initial holiday balance date when set,
                ' otherwise the work start date; the latest is the break-off date when the
                ' contract has one.
                If Not ContractRow.IsNull("HolidaysRestDate") Then
                    .MinDate = CDate(ContractRow.Item("HolidaysRestDate").ToShortDateString)
                Else
                    .MinDate = CDate(ContractRow.Item("WorkFromDate").ToShortDateString)
                End If
                If Not ContractRow.IsNull("BreakOffDate") Then
                    .MaxDate = CDate(ContractRow.Item("BreakOffDate").ToShortDateString)
                End If
            End With
            ContractOIDR = CType(ContractRow.Item("OIDR"), String)
            FillContractData(ContractRow)
            ' The result may hold several rows for one work year, hence the grouping below.
            Dim dtHol As DataTable = PersonUIO.GetHolidaysByWorkYears(ContractOIDR, dtUserOrders)

            Dim LI As ListViewItem
            Dim dtrow As DataRow
            For Each dtrow In dtHol.Rows
                With dtrow
                    LI = lvwWorkYears.AddNewLI
                    ' Only the first row of each work year fills the year columns; later rows with
                    ' the same number show just their own HolidaysNorm. Rows numbered 1, 1, 2 give
                    ' three items, the second holding only a norm. Rows must arrive grouped by
                    ' year, and PosWorkYear starting at 0 makes year 1 count as new.
                    If PosWorkYear <> CInt(.Item("WorkYearNumber")) Then
                        LI.Text = .Item("WorkYearNumber").ToString
                        If CInt(.Item("NotWorkDays")) > 0 Then LI.SubItems("NotWorkDays").Text = .Item("NotWorkDays").ToString
                        LI.SubItems("YearPeriod").Text = .Item("DateFrom_WorkYear").ToShortDateString & " - " & .Item("DateTo_WorkYear").ToShortDateString
                        If CInt(.Item("ExtraHolidays")) > 0 Then LI.SubItems("ExtraHolidays").Text = .Item("ExtraHolidays").ToString
                        If Not .IsNull("ExtraHolidaysFixed") Then LI.SubItems("ExtraHolidaysFixed").Text = .Item("ExtraHolidaysFixed").ToString
                        ' Zero or negative values are left blank; positive ones are rounded to
                        ' three decimals.
                        If CDbl(.Item("UsedHolidaysUntilDateRest")) > 0 Then LI.SubItems("UsedHolidaysUntilDateRest").Text = Round(.Item("UsedHolidaysUntilDateRest"), 3).ToString
                        If CDbl(dtrow("UsedHolidays")) > 0 Then LI.SubItems("UsedHolidaysPastDateRest").Text = Round(.Item("UsedHolidays"), 3).ToString
                        PosWorkYear = CInt(.Item("WorkYearNumber"))
                    End If
                    If CDbl(dtrow("HolidaysNorm")) > 0 Then LI.SubItems("HolidaysNorm").Text = Round(dtrow("HolidaysNorm"), 3).ToString
                End With
            Next
        End If
    End Sub

    Private Sub FillContractData(ByVal ContractRow As DataRow)
        ' boolChanging is set so that assigning picker values here does not fire
        ' dtpHolidaysRest_ValueChanged or other guarded handlers.
        Dim boolOldChanging As Boolean = boolChanging
        boolChanging = True

        ' Fields are cleared first so values from the previously selected contract never remain.
        dtpPrimaryHolidaysRestDate.Checked = False
        txtPrimaryHolidaysRest.Text = String.Empty
        dtpHolidaysRest.Checked = False
        txtHolidaysRest.Text = String.Empty


        If ContractRow Is Nothing Then Exit Sub

        With ContractRow
            If Not .IsNull("HolidaysRestDate") Then
                dtpPrimaryHolidaysRestDate.Value = CDate(.Item("HolidaysRestDate"))
                dtpPrimaryHolidaysRestDate.Checked = True
                txtPrimaryHolidaysRest.Text = .Item("HolidaysRest").ToString
            End If
        End With

        boolChanging = boolOldChanging
    End Sub

    Private Function GetContractRow() As DataRow
        ' The first 15 characters of the combo text are dropped and the rest is compared with each
        ' contract item's first-column text; no match returns Nothing.
        Dim ContractNumber As String = cmbContracts.SelectedItem.ToString.Substring(15)
        For Each LI As ListViewItem In lvwContracts.Items
            If LI.Text = ContractNumber Then
                Return CType(LI.Tag, DataRow)
            End If
        Next
        Return Nothing
    End Function

    Private Sub cmbContracts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbContracts.SelectedIndexChanged
        ' Ignored during programmatic updates and when nothing is selected.
        If boolChanging OrElse cmbContracts.SelectedIndex <= -1 Then Exit Sub
        FillHolidays()
    End Sub

    Private Sub dtpHolidaysRest_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpHolidaysRest.ValueChanged
        ' The balance is recalculated only for user changes while the picker is checked.
        If boolChanging OrElse Not dtpHolidaysRest.Checked Then Exit Sub
        FillHolidaysRestByDate()
    End Sub

    Private Sub FillHolidaysRestByDate()
        Dim PersonUIO As PersonalUIO = CType(BCObjectUIO, PersonalUIO)

        If Me.ContractOIDR.Length < 9 Then Exit Sub
        ' The time part is dropped before the query, and the balance is shown with four decimals
        ' and no digit grouping, so 1234.5 becomes 1234.5000.
        txtHolidaysRest.Text = FormatNumber(PersonUIO.GetHolidaysRestByDate(ContractOIDR, dtUserOrders, CDate(dtpHolidaysRest.Value.ToShortDateString)), 4, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Sub

#Region "Holidays settings"
    Private Sub mnuHolidays_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuHolidays.Opening
        ' ContractOIDR longer than 8 characters is the same test as the 9-character minimum used
        ' above.
        mnuHolidays_Settings.Enabled = PersonalSec.UpdatePermission AndAlso ContractOIDR.Length > 8
    End Sub

    Private Sub mnuHolidays_Settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHolidays_Settings.Click
        Dim ContractUI As frmPersonalContract = New frmPersonalContract
        ' When no contract object is returned, the unused dialog is disposed and nothing opens.
        Dim ContractUIO As PersonalContractUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO(Me.ContractOIDR), PersonalContractUIO)
        If ContractUIO Is Nothing Then
            ContractUI.Dispose()
            Exit Sub
        End If

        With ContractUI
            .PersonalUIO = CType(BCObjectUIO, PersonalUIO)
            .PersonalContractUIO = ContractUIO
            .boolFirstContract = False

            .ShowDialog()
            If .boolOK Then
                ' Contracts are refilled first because FillHolidays reads the contract row from
                ' the refreshed lvwContracts items.
                FillContracts()
                FillHolidays()
            End If
            .Dispose()
        End With
    End Sub
#End Region

#End Region

End Class
