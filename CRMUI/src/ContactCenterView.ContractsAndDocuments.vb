' Fills and drives the contact center's actuals, contracts and documents lists for the firm chosen
' in txtSFirm. The Merge routines append rows to _ActualTable. Each group opens with a header row
' whose OIDR is a bare eight-character prefix, followed by one row per source record, and
' lvwActuals_ItemAdd turns each row's color, priority and bold fields into list styling. Contracts
' and documents load asynchronously: the refresh methods start a timer, pass a parameter string
' and a fill callback to PropertiesA, and keep the returned SqlCommand so the cancel buttons can
' abort it. An OIDR longer than eight characters is treated throughout as an object that can be
' opened; shorter ones are headers or placeholders.
Imports System.Data.SqlClient
Imports DalriVan
Partial Public Class ContactCenterView
    Inherits BCViews.BCBaseUCSimple

#Region " Firm Info "
    Private Sub MergeActualContracts(ByVal tbl As DataTable)
        Dim Rows() As DataRow = tbl.Select()
        Dim Description As String
        With _ActualTable.Rows
            ' The header row carries the prefix itself as its OIDR and a trailing 1, while detail
            ' rows use the prefix in the first position and a trailing 0. Because the header's
            ' OIDR is exactly eight characters, mnuActual_Opening hides "to desktop" for it but
            ' still offers the matching "new" item.
            .Add(String.Empty, "O3010100", String.Format("Sutartys: {0}", Rows.Length), 2, DBNull.Value, 1)
            For Each Row As DataRow In Rows
                Description = (String.Format("{0}({1})    Nuo:{2:yyyy.MM.dd}    Iki:{3:yyyy.MM.dd}    Suma:{4:#0.00}    Atsakingas asmuo:{5}", Row("ContractNumber"), Row("State"), Row("DateFrom"), Row("DateTo"), Row("Suma"), Row("Responsible")))
                .Add("O3010100", Row("OIDR"), Description, 2, DBNull.Value, 0)
            Next
        End With
    End Sub
    Private Sub MergeActualCrm(ByVal tbl As DataTable)
        ' Only open, unrejected tasks with a plan date and the given OIDR prefix are counted and
        ' listed, so the header count always equals the number of detail rows added below.
        Dim Rows() As DataRow = tbl.Select("not PlanDate is null AND Completed = 0 AND Rejected=0 and OIDR LIKE 'O3000100%'")
        Dim borderColor As Color
        Dim m, Description As String
        With _ActualTable.Rows
            .Add(String.Empty, "O3000100", String.Format("Neįvykdytų užduočių: {0}", Rows.Length), 2, DBNull.Value, 1)
            For Each row As DataRow In Rows
                borderColor = Color.Black
                ' Falls back to the Information field when Description is empty, so a task with no
                ' description still shows some text.
                If row("Description").ToString.Length > 0 Then
                    m = "Description"
                Else
                    m = "Information"
                End If
                ' Line breaks in the text are flattened to spaces so each task stays on one list
                ' line.
                Description = String.Format("{0}{1}    Įvykdyti iki:{2:yyyy.MM.dd HH:mm}    Aprašymas:{3}", row("Number"), row("ProjectCode"), row("PlanDate"), row.Item(m).ToString.Replace(vbCrLf, " "))
                ' Overdue is measured against midnight today. A task planned for yesterday at
                ' 23:00 turns red, but one planned for today at 08:00 stays black even after that
                ' hour has passed.
                If Not row.IsNull("PlanDate") AndAlso row("PlanDate") < Today Then borderColor = Color.Red
                .Add(row("OType"), row("OIDR"), Description, row("Priority"), borderColor.ToArgb, 0)
            Next
        End With
    End Sub
    Private Sub MergeActualDocument(ByVal tbl As DataTable)
        Dim m, Description As String
        Dim borderColor As Color
        ' A document counts as current if it still has a positive debt or is not completed. A
        ' fully paid but uncompleted document is listed too.
        Dim Rows() As DataRow = tbl.Select("Debt>0 OR Completed=0")
        With _ActualTable.Rows
            .Add(String.Empty, "O1000100", String.Format("Aktualūs dokumentai: {0}", Rows.Length), 2, DBNull.Value, 1)
            For Each row As DataRow In Rows
                borderColor = Color.Black
                ' The debt is shown as an absolute value, so negative balances appear without a
                ' minus sign.
                Description = String.Format("{0} {1} {2:d} {3:#0.00} (Skola: {4:#0.00})", row("DocName"), row("Number"), row("Date"), row("Suma"), Math.Abs(row("Debt")))
                ' The pay-by date is appended only when present; the red overdue marking below
                ' likewise needs it.
                If Not row.IsNull("PayDate") Then
                    Description &= String.Format(" Apmokėti iki:{0:d}", row("PayDate"))
                End If
                If Not row.IsNull("PayDate") AndAlso row("PayDate") < Today Then borderColor = Color.Red
                .Add(row("OType"), row("OIDR"), Description, 2, borderColor.ToArgb, 0)
            Next
        End With
    End Sub
    Private Sub MergeFirmInfo(ByVal tbl As DataTable)
        Dim borderColor, backColor As Color
        With _ActualTable.Rows
            ' The firm itself is added first, with its selected OIDR and displayed name, before
            ' any info lines.
            .Add("O0000100", txtSFirm.SelectedOIDR, txtSFirm.textBox.Text, 2, DBNull.Value, 0)
            For Each Row As DataRow In tbl.Rows
                borderColor = Color.Black
                ' An explicit Color value wins. Otherwise priority 1 gives black, 2 blue and 3
                ' red, and any other priority keeps the default black.
                If Not Row.IsNull("Color") Then
                    borderColor = Color.FromArgb(Row("Color"))
                ElseIf Row("Priority") = 1 Then
                    borderColor = Color.Black
                ElseIf Row("Priority") = 2 Then
                    borderColor = Color.Blue
                ElseIf Row("Priority") = 3 Then
                    borderColor = Color.Red
                End If

                ' SystemColors.Control stands for "no background override"; lvwActuals_ItemAdd
                ' only applies a back color that differs from it.
                backColor = SystemColors.Control
                If Not Row.IsNull("BColor") Then
                    backColor = Color.FromArgb(Row("BColor"))
                End If

                .Add(String.Empty, String.Empty, Row("Info").ToString, 2, borderColor.ToArgb, 0, backColor.ToArgb)
            Next
        End With
    End Sub
    Private Sub MergeFirmDebt(ByVal Row As DataRow)
        Dim Description As String = String.Empty
        With _ActualTable.Rows
            ' The row's Color value is passed through unchanged. If it is DBNull,
            ' lvwActuals_ItemAdd falls back to black.
            .Add("O1001000", String.Empty, String.Format("{0} {1}", Row("Debttext").ToString, Row("CreditText").ToString), 2, Row("Color"), 0)
        End With
    End Sub
#End Region

#Region "   Base List View Actual"

#Region "Events"
    Private Sub lvwActuals_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwActuals.ItemAdd
        ' Rows from the Firms table only get the firm icon; all other styling below applies to
        ' actuals rows.
        If e.Row.Table.TableName = "Firms" Then
            e.Item.ImageKey = "O0000100"
        Else
            ' Bold "1" (the group headers) gets a bold font on light gray, and "2" gets the
            ' Courier New font. A BColor set later in this method still overrides the gray.
            If e.Row("Bold").ToString = "1" Then
                e.Item.Font = fntActualBold
                e.Item.BackColor = Color.LightGray
            ElseIf e.Row("Bold").ToString = "2" Then
                e.Item.Font = fntActualCourierNew
            End If
            Dim borderColor As Color = Color.Black
            If Not e.Row.IsNull("Color") Then
                borderColor = Color.FromArgb(e.Row("Color"))
            End If
            Dim backColor As Color = SystemColors.Control
            If Not e.Row.IsNull("BColor") Then
                backColor = Color.FromArgb(e.Row("BColor"))
            End If

            e.Item.ForeColor = borderColor
            If backColor <> SystemColors.Control Then
                e.Item.BackColor = backColor
            End If
            ' The priority text is replaced by an icon: 1 shows the low icon, 3 the high one, and
            ' 2 or anything else leaves the cell empty.
            e.Item.SubItems("Priority").Text = String.Empty
            Dim m As String = e.Row("Priority").ToString
            If m = "1" Then
                lvwActuals.SubItemIcon(e.Item, 1, "PriorityLow")
            ElseIf m = "3" Then
                lvwActuals.SubItemIcon(e.Item, 1, "PriorityHigh")
            End If
            ' Header rows pass an empty OType, so they end up without an icon.
            e.Item.ImageKey = e.Row("OType")
        End If
    End Sub
    Private Sub lvwActuals_ItemDoubleClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwActuals.ItemDoubleClick
        If lvwActuals.SelectedItems.Count = 0 Then Exit Sub
        If lvwActuals.Tag Is Nothing Then Exit Sub
        Dim Row As DataRow = TryCast(lvwActuals.SelectedItems(0).Tag, DataRow)
        ' In client-list mode a double-click picks that client as the current firm and reloads the
        ' actuals in the background instead of opening an object.
        If lvwActuals.Tag = ActualListViewMode.ClienList Then
            txtSFirm.BCObjectUIO = BCMainUI.GetObjectUIO(Row("OIDR"))
            RunWorkerAsync(AddressOf ActualRefreshAsync, Nothing, True)
            Exit Sub
        End If
        ' Only identifiers longer than eight characters are opened, so header rows and rows with
        ' an empty OIDR do nothing on double-click.
        If Row.Table.Columns.Contains("OIDR") AndAlso Row("OIDR").ToString.Length > 8 Then
            BCMainUI.PutBCObjectToDesktop(Row("OIDR"), False)
        End If
    End Sub
#End Region

#End Region

#Region "Actual: CRM DropDown Menu"
    Private Sub PrepareCrmActualsMenu(ByVal Row As DataRow)
    End Sub
    Private Sub mnuActualAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
#End Region

#Region "  mnuActual"
    Private Sub mnuActual_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuActual.Opening
        If lvwActuals.SelectedItems.Count = 0 Then
            e.Cancel = True
            Exit Sub
        End If

        Dim row As DataRow = CType(lvwActuals.SelectedItems(0).Tag, DataRow)
        ' Every optional item is hidden first and then re-shown by the checks below, so nothing
        ' stays visible from a previously selected row.
        mnuActualNewDocument.Visible = False
        mnuActualNewCRMContact.Visible = False
        mnuActualNewContract.Visible = False
        mnuActualNewRepair.Visible = False
        mnuActualToDesktop.Visible = False

        If row("OIDR").ToString.Length > 8 AndAlso Not row("OIDR").ToString.StartsWith("O1001000") Then
            mnuActualToDesktop.Visible = True
        End If

        ' The "new" items all need a selected firm, so without one only "to desktop" can appear.
        If txtSFirm.SelectedRow Is Nothing Then Exit Sub
        If row("OIDR").ToString.StartsWith("O1000100") Then
            mnuActualNewDocument.Visible = True
        ElseIf row("OIDR").ToString.StartsWith("O3010100") Then
            mnuActualNewContract.Visible = True
        ElseIf row("OIDR").ToString.StartsWith("O3020100") Then
            mnuActualNewRepair.Visible = True
        End If

        If row("OIDR").ToString.StartsWith("O3000100") Then
            PrepareMenuNewCrmContacts(mnuActualNewCRMContact, row)
            ' The CRM contact submenu is shown only if PrepareMenuNewCrmContacts actually added
            ' entries for this row.
            mnuActualNewCRMContact.Visible = mnuActualNewCRMContact.DropDownItems.Count > 0
        End If
    End Sub

    Private Sub mnuActualToDesktop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuActualToDesktop.Click
        ' Relies on mnuActual_Opening having cancelled the menu when nothing is selected.
        Dim Row As DataRow = CType(lvwActuals.SelectedItems(0).Tag, DataRow)
        BCMainUI.PutBCObjectToDesktop(Row("OIDR"), False)
    End Sub

    Private Sub mnuActualNewContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuActualNewContract.Click
        Call mnuContractNew_Click(sender, e)
    End Sub
    Private Sub mnuActualNewDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuActualNewDocument.Click
        Call mnuDocumentNew_Click(sender, e)
    End Sub
    Private Sub mnuActualNewRepair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuActualNewRepair.Click
        Call mnuRepairNew_Click(sender, e)
    End Sub

#End Region

#Region "Contracts"
    Private Sub InitContracts()
        ContractsPrimaryRefresh()
    End Sub
    Private Sub ContractsPrimaryRefresh()
        With lvwContracts
            ' Columns and the refresh delegate are set up only on the first call; later calls just
            ' clear the existing items.
            If .Columns.Count = 0 Then
                .AddColumn("ContractNumber", My.Resources.con_ContactCenterView_lvwContractColumn_Number, HorizontalAlignment.Left, 150)
                .AddColumn("DateFrom", My.Resources.con_ContactCenterView_lvwContractColumn_ValidFrom, HorizontalAlignment.Left, 80, False, "yyyy.MM.dd")
                .AddColumn("DateTo", My.Resources.con_ContactCenterView_lvwContractColumn_ValidTo, HorizontalAlignment.Left, 80, False, "yyyy.MM.dd")
                .AddColumn("Suma", My.Resources.con_ContactCenterView_lvwContractColumn_Sum, HorizontalAlignment.Right, 100)
                .AddColumn("state", My.Resources.con_ContactCenterView_lvwContractColumn_State, HorizontalAlignment.Left, 180, False, "")
                .AddColumn("Responsible", My.Resources.con_ContactCenterView_lvwContractColumn_Manager, HorizontalAlignment.Left, 300, False, "")

                .RefreshDelegate = AddressOf lvwContracts_Refresh
            End If
            .ClearItems()
        End With
    End Sub
    Private sqlCmdContract As SqlCommand
    Private Sub lvwContracts_Refresh()
        ' Needs a real firm OIDR of at least nine characters, matching the length rule used
        ' elsewhere in this file.
        If txtSFirm.SelectedOIDR.Length < 9 Then Exit Sub
        ElapsedTimerContract.StartTimerWithDisabling(Me.btnContractRefreshCancel, Nothing)

        ' The query runs asynchronously; Fill_lvwContracts receives the result table later. On
        ' success the command is kept so btnContractRefreshCancel can cancel it.
        Dim crmContracts As BOResultCommon = BCMainUI.GetObjectUI("O3010100").PropertiesA("GetContractsList", GetContractsParameters, Me, AddressOf Fill_lvwContracts)
        If crmContracts.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(crmContracts.ErrDescription)
            ElapsedTimerContract.StopTimer(False)
            sqlCmdContract = Nothing
        Else
            sqlCmdContract = CType(crmContracts.BCProperty, SqlCommand)
        End If
    End Sub
    Protected Sub Fill_lvwContracts(ByVal tbl As DataTable)
        ' Rows are shown newest first by DateFrom, and the timer started by the refresh stops once
        ' they are filled.
        lvwContracts.FillRows(tbl.Select(String.Empty, "DateFrom desc"))
        ElapsedTimerContract.StopTimer(False)
    End Sub
    Private Sub btnContractRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContractRefresh.Click
        If txtSFirm.SelectedOIDR.Length > 8 Then lvwContracts_Refresh()
    End Sub
    Private Sub btnContractRefreshCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContractRefreshCancel.Click
        Me.CancelAsynchSQLCommand(sqlCmdContract)
        sqlCmdContract = Nothing
        ElapsedTimerContract.StopTimer(False)
    End Sub
    Private Function GetContractsParameters() As String
        ' Quotes in the firm id are doubled so it stays inside the quoted literal. For example,
        ' A'B becomes 'A''B',1.
        Return String.Format("'{0}',1", txtSFirm.SelectedOIDR.Replace("'", "''"))
    End Function

    Private Sub lvwContracts_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwContracts.ItemAdd
        e.Item.ImageKey = BCMainUI.GetObjectUI("O3010100").GetIconKey(e.Row).Icon
    End Sub

    Private Sub mnuContracts_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuContracts.Opening
        ' "To desktop" stays disabled when the selected item has no row in its Tag.
        mnuContractToDesktop.Enabled = lvwContracts.SelectedItems.Count > 0 AndAlso Not lvwContracts.SelectedItems(0).Tag Is Nothing
    End Sub
    Private Sub mnuContractToDesktop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContractToDesktop.Click
        Dim Row As DataRow = CType(lvwContracts.SelectedItems(0).Tag, DataRow)
        BCMainUI.PutBCObjectToDesktop(Row("OIDR"), False)
    End Sub


    Private Sub mnuContractNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContractNew.Click
        ' Late-bound call through CObj: SelectContractType is resolved at run time, and a Nothing
        ' result means the user cancelled.
        Dim Row As DataRow = CObj(BCMainUI.GetObjectUI("O3010100")).SelectContractType(txtSFirm)
        If Row Is Nothing Then Exit Sub
        ' Builds a creation key of prefix, contract type id and firm OIDR. For example, type 5 for
        ' firm X gives O3010100#5#X.
        BCMainUI.PutBCObjectToDesktop(String.Format("{0}#{1}#{2}", "O3010100", Row("ID"), txtSFirm.SelectedOIDR), False)
    End Sub
#End Region

#Region "   Documents"
    Private sqlCmdDocument As SqlCommand
    Private Sub InitDocuments()
        DocumentsPrimaryRefresh()
    End Sub
    Private Sub DocumentsPrimaryRefresh()
        With lvwDocuments
            If .Columns.Count = 0 Then
                .AddColumn("DocName", My.Resources.con_ContactCenterView_lvwDocumentColumn_DocumentGroup, HorizontalAlignment.Left, 150)
                .AddColumn("Number", My.Resources.con_ContactvView_lvwDocumentColumn_DocumentNumber, HorizontalAlignment.Left, 120)
                .AddColumn("Date", My.Resources.con_ContactCenterView_lvwDocumentColumn_DocumentDate, HorizontalAlignment.Left, 100, False, "yyyy.MM.dd")
                .AddColumn("Comment", My.Resources.con_ContactCenterView_lvwDocumentColumn_DocumentInfo, HorizontalAlignment.Left, 250)
                .AddColumn("Suma", My.Resources.con_ContactCenterView_lvwDocumentColumn_DocumentSum, HorizontalAlignment.Right, 80, False, "")

                ' Each cell shows the absolute debt through ColumnCoverter_Debt, while the column
                ' total uses the signed ADebt column added in Fill_lvwDocument.
                Dim bcCd As BCBaseViews.BCColumn = .AddColumn("Debt", My.Resources.con_ContactCenterView_lvwDocumentColumn_DocumentDebt, HorizontalAlignment.Right, 80, False, AddressOf ColumnCoverter_Debt)
                bcCd.CalculateSum = True
                bcCd.CalculateSumFormula = "Sum(ADebt)"

                bcCd = Nothing
                ' Index 4 is the Suma column when counted from zero in the order the columns were
                ' added above.
                .LabelTotalColumnIndex = 4
                .RefreshDelegate = AddressOf lvwDocument_Refresh
            End If
            .ClearItems()
        End With
    End Sub

    Public Function ColumnCoverter_Debt(ByVal Item As Object, ByVal Row As DataRow) As String
        Return String.Format("{0:#0.00}", Math.Abs(Row("Debt")))
    End Function
    Private Sub lvwDocument_Refresh()
        If txtSFirm.SelectedOIDR.Length < 9 Then Exit Sub
        ElapsedTimerDocument.StartTimerWithDisabling(Me.btnDocumentRefreshCancel, Nothing)

        ' Follows the same asynchronous pattern as the contracts refresh, with Fill_lvwDocument as
        ' the callback and the command kept for cancelling.
        Dim objResult As BOResultCommon = txtSFirm.BCObjectUIO.PropertiesA("GetTraffic", GetDocumentParameters, Me, AddressOf Fill_lvwDocument)


        If objResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(objResult.ErrDescription)
            ElapsedTimerDocument.StopTimer(False)
            sqlCmdDocument = Nothing
        Else
            sqlCmdDocument = CType(objResult.BCProperty, SqlCommand)
        End If
    End Sub
    Protected Sub Fill_lvwDocument(ByVal tbl As DataTable)
        ' ADebt must exist before FillRows, because the Debt column total is computed as
        ' Sum(ADebt). For example, debts 100 with Sign 1 and 40 with Sign -1 show as 100.00 and
        ' 40.00 but total 60.
        tbl.Columns.Add("ADebt", GetType(Decimal), "Debt*Sign")
        tblDocuments = tbl
        lvwDocuments.FillRows(tbl)
        ElapsedTimerDocument.StopTimer(False)
    End Sub
    Private Sub btnDocumentRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDocumentRefresh.Click
        If txtSFirm.SelectedOIDR.Length > 8 Then lvwDocument_Refresh()
    End Sub
    Private Sub btnDocumentRefreshCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDocumentRefreshCancel.Click
        Me.CancelAsynchSQLCommand(sqlCmdDocument)
        sqlCmdDocument = Nothing
        ElapsedTimerDocument.StopTimer(False)
    End Sub
    Private Function GetDocumentParameters() As String
        ' Passes the escaped firm id and the two period bounds as quoted SQL date strings, in that
        ' order.
        Return String.Format("'{0}','{1}','{2}'", txtSFirm.SelectedOIDR.Replace("'", "''"), PeriodDocuments.DateFrom.Value.ToUniversalSQLDateString(""), PeriodDocuments.DateTo.Value.ToUniversalSQLDateString(""))
    End Function

    Private Sub lvwDocuments_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwDocuments.ItemAdd
        Dim dOType As String

        e.Item.ImageKey = BCMainUI.GetObjectUI("O1000100").GetIconKey(e.Row).Icon
        dOType = e.Row("OType")

        ' Red means a positive debt whose pay-by date is before today. This check takes precedence
        ' over the gray below.
        If Not e.Row.IsNull("PayDate") AndAlso e.Row("Debt") > 0 AndAlso e.Row("PayDate") < Today Then
            e.Item.ForeColor = Color.Red
        ElseIf (e.Row("Debt") = 0 AndAlso Not dOType Like "*ORDER*" AndAlso Not dOType Like "*OFFER*") OrElse dOType Like "*COMPLETED*" Then
            e.Item.ForeColor = Color.DarkGray
        End If

        If dOType Like "*OFFER*" Then
            ' The debt cell is blanked for offers, but the row's Debt value still feeds the total.
            e.Item.SubItems("Debt").Text = String.Empty
        End If

        ' Clearing Tag without the group permission makes mnuDocuments_Opening disable "to
        ' desktop" for that document. The permission name is the fixed text followed by the row's
        ' GID.
        If e.Row("OIDR").ToString.StartsWith("O1000100") AndAlso _
                Not BCMainUI.BCSecurity.IsPermission("CDocumentGroupLock" & e.Row("GID").ToString, "") Then
            e.Item.Tag = Nothing
        ElseIf e.Row("OIDR").ToString.StartsWith("O1014000") AndAlso _
                Not BCMainUI.BCSecurity.IsPermission("CBROperRights" & e.Row("GID").ToString, "") Then
            e.Item.Tag = Nothing
        End If
    End Sub

    Private Sub mnuDocuments_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDocuments.Opening
        mnuDocumentToDesktop.Enabled = lvwDocuments.SelectedItems.Count > 0 AndAlso Not lvwDocuments.SelectedItems(0).Tag Is Nothing
    End Sub
    Private Sub mnuDocumentToDesktop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDocumentToDesktop.Click
        Dim Row As DataRow = CType(lvwDocuments.SelectedItems(0).Tag, DataRow)
        BCMainUI.PutBCObjectToDesktop(Row("OIDR"), False)
    End Sub

    Private Sub mnuDocumentNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDocumentNew.Click
        Dim Row As DataRow = TradeUI.DocumentsUIO.SelectDocumentGroup(txtSFirm, BCViews.BCSelect.enumBCSelectAdjusting.None)
        If Row Is Nothing Then Exit Sub
        BCMainUI.PutBCObjectToDesktop(String.Format("{0}#{1}#{2}", "O1000100", Row("ID"), txtSFirm.SelectedOIDR), False)
    End Sub

    Private Sub PeriodDocuments_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PeriodDocuments.ValueChanged
        ' Changing the period clears the list, so rows from the old period are never shown under
        ' the new dates until the user refreshes.
        lvwDocuments.ClearItems()
    End Sub
#End Region

#Region "   Frimos"
    ''' <summary>
    ''' Follows the same pattern as InitContracts and InitDocuments by delegating to
    ''' FirmsPrimaryRefresh.
    ''' </summary>
    Private Sub InitFirms()
        FirmsPrimaryRefresh()
    End Sub

#End Region

End Class
