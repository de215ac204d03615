' Builds two list views for a renter address area: a change history of area clients in lvwHistory,
' and a list of clients with their taxes in lvwTaxByClient. For the history,
' CreateClientCurrentListItem adds the current state of a client record in bold and hands that
' item back through its ByRef argument. FillUpdatedClients then adds edited versions and shades
' each cell that differs from the item it is given, and FillDeletedClients adds struck-through
' rows. All three builders use the same cell order, because comparison is by index. The tax list
' gets its columns from InitForm_TaxByClients, is filled by lvwTaxByClient_Refresh from the shared
' data set tables RenterAreaClients and RenterAreaTaxes, and is styled row by row in the
' ItemAdding and ItemAdd handlers.
Imports BCObjectUIO = BCObjectUI.BCObjectUI
Imports BCBaseViews
Imports DalriVan
Imports BCViews
Imports BCCommonUI

Partial Public Class frmRenterObjectAddressArea
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' When checked, lvwTaxByClient_Refresh skips the date filter and shows every current client
    ''' and tax row.
    ''' </summary>
    Friend WithEvents rbTaxByClientAll As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Background given to history cells whose value differs from the compared item in
    ''' SetCurrentFontSettings.
    ''' </summary>
    Private DeletedColor As Color
    ''' <summary>
    ''' Cache for GetActionLT; it stays Nothing until the first lookup fills it.
    ''' </summary>
    Private htActionLT As Hashtable

    ''' <summary>
    ''' Adds one history item for a deleted client record. Cells from the client name onward get a
    ''' bold struck-through font and dark gray text, while the user, action and action date cells
    ''' keep the list's default look. The item is selected only when the row's ID equals ID. Returns
    ''' the item just added.
    ''' </summary>
    Private Function FillDeletedClients(ByVal Row As DataRow, Optional ByVal ID As Integer = 0) As ListViewItem
        Dim DeletedFont As New Font(lvwHistory.Font, FontStyle.Strikeout Or FontStyle.Bold)
        Dim sub1 As ListViewItem.ListViewSubItem
        With lvwHistory
            Dim historyItem As ListViewItem
            historyItem = .Items.Add(Row.Item("UserName").ToString)
            ' Without this, the per-cell Font and ForeColor set below would be ignored and the
            ' item's own style would apply to every cell.
            historyItem.UseItemStyleForSubItems = False
            With historyItem.SubItems
                ' Cell order is fixed: 0 user, 1 action, 2 action date, 3 client name, 4 valid
                ' from, 5 valid to, 6 area, 7 include in count, 8 note, 9 region, 10 post code, 11
                ' street, 12 building, 13 room, 14 email, 15 canceled reason, 16 canceled date.
                .Add(GetActionLT(Row.Item("Action")))
                .Add(Row("ActionDate").ToString)
                With .Add(Row("ClientName").ToString)
                    ' The client cell carries RenterClientID in its tag; FillUpdatedClients
                    ' compares clients by this tag rather than by the shown name.
                    .Tag = Row("RenterClientID")
                    .Font = DeletedFont
                    .ForeColor = Color.DarkGray
                End With

                If Not Row.IsNull("ValidFrom") Then
                    sub1 = .Add(CDate(Row("ValidFrom")).ToShortDateString)
                Else
                    sub1 = .Add(String.Empty)
                End If
                SetFontToSubitem(DeletedFont, Color.DarkGray, sub1)

                If Not Row.IsNull("ValidTo") Then
                    sub1 = .Add(CDate(Row("ValidTo")).ToShortDateString)
                Else
                    sub1 = .Add(String.Empty)
                End If
                SetFontToSubitem(DeletedFont, Color.DarkGray, sub1)

                SetFontToSubitem(DeletedFont, Color.DarkGray, .Add(Row("ClientArea").ToString))

                ' Null shows a blank, 1 shows one fixed label and any other value shows the other
                ' label, exactly as in the other two builders, so equal values give equal texts.
                If Row.IsNull("IncludeInCount") Then
                    sub1 = .Add("")
                ElseIf Row.Item("IncludeInCount") = 1 Then
                    sub1 = .Add("Taip")
                Else
                    sub1 = .Add("Ne")
                End If
                With sub1
                    .Font = DeletedFont
                    .ForeColor = Color.DarkGray
                End With
                SetFontToSubitem(DeletedFont, Color.DarkGray, .Add(Row("Note").ToString))
                SetFontToSubitem(DeletedFont, Color.DarkGray, .Add(Row("Region").ToString))
                SetFontToSubitem(DeletedFont, Color.DarkGray, .Add(Row("PostCode").ToString))
                SetFontToSubitem(DeletedFont, Color.DarkGray, .Add(Row("Street").ToString))
                SetFontToSubitem(DeletedFont, Color.DarkGray, .Add(Row("Building").ToString))
                SetFontToSubitem(DeletedFont, Color.DarkGray, .Add(Row("Room").ToString))
                SetFontToSubitem(DeletedFont, Color.DarkGray, .Add(Row("Email").ToString))
                SetFontToSubitem(DeletedFont, Color.DarkGray, .Add(Row("CanceledReason").ToString))

                If Not Row.IsNull("CanceledDate") Then
                    SetFontToSubitem(DeletedFont, Color.DarkGray, .Add(Row("CanceledDate").ToShortDateString))
                Else
                    ' A single space, not an empty string, stands for a missing canceled date in
                    ' all three builders, so two missing dates compare equal.
                    SetFontToSubitem(DeletedFont, Color.DarkGray, .Add(" "))
                End If
            End With

            historyItem.Selected = Row.Item("ID") = ID
            Return .Items(.Items.Count - 1)
        End With
    End Function
    ''' <summary>
    ''' Sets one cell's font and text color; this shows only when the owning item has
    ''' UseItemStyleForSubItems turned off.
    ''' </summary>
    Private Sub SetFontToSubitem(ByVal currentfont As Font, ByVal CurrentColor As Color, _
                                 ByVal si As System.Windows.Forms.ListViewItem.ListViewSubItem)
        With si
            .Font = currentfont
            .ForeColor = CurrentColor
        End With
    End Sub

    ''' <summary>
    ''' Adds one history item for an edited client record. When LatestListViewItem is given, each
    ''' cell from index 3 to 16 is compared with the same index in that item, and differing cells
    ''' are shaded. With Nothing, no cell is compared or shaded. Example: if cell 11 in
    ''' LatestListViewItem reads street "A" and this row reads "B", cell 11 is shaded; equal texts
    ''' leave it plain.
    ''' </summary>
    Private Function FillUpdatedClients(ByVal Row As DataRow, ByVal LatestListViewItem As ListViewItem, Optional ByVal ID As Integer = 0) As ListViewItem
        With lvwHistory
            Dim sub1 As ListViewItem.ListViewSubItem
            Dim historyItem As ListViewItem
            historyItem = .Items.Add(Row.Item("UserName").ToString)
            historyItem.UseItemStyleForSubItems = False
            With historyItem.SubItems
                .Add(GetActionLT(Row.Item("Action")))
                .Add(Row("ActionDate").ToString)
                sub1 = .Add(Row("ClientName").ToString)
                sub1.Tag = Row("RenterClientID")
                ' Compared on RenterClientID tags, so a renamed client with the same ID is not
                ' shaded, but a different client with the same name is.
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(3).Tag.ToString, CType(sub1.Tag, String), sub1)

                If Not Row.IsNull("ValidFrom") Then
                    sub1 = .Add(CDate(Row("ValidFrom")).ToShortDateString)
                Else
                    sub1 = .Add(String.Empty)
                End If
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(4).Text, sub1.Text, sub1)

                If Not Row.IsNull("ValidTo") Then
                    sub1 = .Add(CDate(Row("ValidTo")).ToShortDateString)
                Else
                    sub1 = .Add(String.Empty)
                End If
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(5).Text, sub1.Text, sub1)

                sub1 = .Add(Row("ClientArea").ToString)
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(6).Text, sub1.Text, sub1)

                ' A null IncludeInCount shows a blank here, as the current row does for null. The
                ' highlight compares these texts.
                If Row.IsNull("IncludeInCount") Then
                    sub1 = .Add("")
                ElseIf Row.Item("IncludeInCount") = 1 Then
                    sub1 = .Add("Taip")
                Else
                    sub1 = .Add("Ne")
                End If
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(7).Text, sub1.Text, sub1)

                sub1 = .Add(Row("Note").ToString)
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(8).Text, sub1.Text, sub1)

                sub1 = .Add(Row("Region").ToString)
                ' Region is compared by RegionID in the tag, because the current item's region
                ' text comes from a lookup while this text is the row's Region column. The check
                ' is skipped when the compared item's region cell has no tag.
                sub1.Tag = Row("RegionID").ToString
                If LatestListViewItem IsNot Nothing Then
                    If LatestListViewItem.SubItems(9).Tag IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(9).Tag.ToString, sub1.Tag.ToString, sub1)
                End If

                sub1 = .Add(Row("PostCode").ToString)
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(10).Text, sub1.Text, sub1)

                sub1 = .Add(Row("Street").ToString)
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(11).Text, sub1.Text, sub1)

                sub1 = .Add(Row("Building").ToString)
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(12).Text, sub1.Text, sub1)

                sub1 = .Add(Row("Room").ToString)
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(13).Text, sub1.Text, sub1)

                sub1 = .Add(Row("Email").ToString)
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(14).Text, sub1.Text, sub1)

                sub1 = .Add(Row("CanceledReason").ToString)
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(15).Text, sub1.Text, sub1)

                If Not Row.IsNull("CanceledDate") Then
                    ' Formatted as a short date, like the current item, so unchanged dates compare
                    ' as equal texts.
                    sub1 = .Add(CDate(Row("CanceledDate")).ToShortDateString)
                Else
                    sub1 = .Add(" ")
                End If
                If LatestListViewItem IsNot Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(16).Text, sub1.Text, sub1)
            End With

            ' Selected only when this row's ID matches ID; the default 0 selects a row only if its
            ' ID is 0.
            historyItem.Selected = Row.Item("ID") = ID
            Return .Items(.Items.Count - 1)
        End With
    End Function
    ''' <summary>
    ''' Builds the bold item for the current state of the RenterAreaClients row with ID
    ''' AreaClientID, adds it to lvwHistory and returns it through li. The caller can then pass it
    ''' to FillUpdatedClients as the item to compare with. If no row matches, li becomes Nothing and
    ''' nothing is added.
    ''' </summary>
    Private Sub CreateClientCurrentListItem(ByRef li As ListViewItem, ByVal AreaClientID As Integer)
        li = New ListViewItem

        ' With item style on, the bold font set below applies to every cell of this item.
        li.UseItemStyleForSubItems = True
        ' The user, action and date cells stay empty so the client name lands at index 3, as in
        ' the history items.
        li.SubItems(0).Text = String.Empty
        li.SubItems.Add(String.Empty)
        li.SubItems.Add(String.Empty)
        li.Font = BoldFont

        ' Only the first matching row is used.
        Dim drs() As DataRow = BCObjectUIO.Ds.Tables("RenterAreaClients").Select("ID=" & AreaClientID.ToString)

        If drs.Length = 0 Then
            li = Nothing
            Exit Sub
        End If

        With li.SubItems.Add(drs(0).Item("ClientName").ToString)
            .Tag = drs(0).Item("RenterClientID")
        End With

        li.SubItems.Add(CDate(drs(0).Item("ValidFrom")).ToShortDateString)

        If Not drs(0).IsNull("ValidTo") Then
            li.SubItems.Add(CDate(drs(0).Item("ValidTo")).ToShortDateString)
        Else
            li.SubItems.Add(String.Empty)
        End If

        li.SubItems.Add(drs(0).Item("ClientArea").ToString)

        If drs(0).IsNull("IncludeInCount") Then
            li.SubItems.Add("")
        ElseIf drs(0).Item("IncludeInCount") = 1 Then
            li.SubItems.Add("Taip")
        Else
            li.SubItems.Add("Ne")
        End If

        li.SubItems.Add(drs(0).Item("Note").ToString)

        ' The region text is the preview of an object looked up by a key built from a fixed prefix
        ' and RegionID. The tag keeps RegionID for the comparison in FillUpdatedClients.
        With li.SubItems.Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001619" + drs(0).Item("RegionID").ToString, False).Preview)
            .Tag = drs(0).Item("RegionID").ToString
        End With
        li.SubItems.Add(drs(0).Item("PostCode").ToString)

        li.SubItems.Add(drs(0).Item("Street").ToString)

        li.SubItems.Add(drs(0).Item("Building").ToString)

        li.SubItems.Add(drs(0).Item("Room").ToString)

        li.SubItems.Add(drs(0).Item("Email").ToString)

        li.SubItems.Add(drs(0).Item("CanceledReason").ToString)

        If Not drs(0).IsNull("CanceledDate") Then
            li.SubItems.Add(CDate(drs(0).Item("CanceledDate")).ToShortDateString)
        Else
            li.SubItems.Add(" ")
        End If

        ' The item is added to the list only after all cells exist, so an ID with no row never
        ' leaves a partial item behind.
        lvwHistory.Items.Add(li)
    End Sub
    ''' <summary>
    ''' Shades the cell when the two strings differ. It never clears a background, so equal values
    ''' keep whatever the cell already had.
    ''' </summary>
    Private Sub SetCurrentFontSettings(ByVal PreviousValue As String, ByVal CurrentValue As String, ByVal SubItem As ListViewItem.ListViewSubItem)
        If PreviousValue <> CurrentValue Then
            SubItem.BackColor = DeletedColor
        End If
    End Sub
    ''' <summary>
    ''' Adds a blank separator item, but only after existing items, so an empty list gets no leading
    ''' blank.
    ''' </summary>
    Private Sub CreateGroupItem()
        If lvwHistory.Items.Count > 0 Then
            lvwHistory.Items.Add(String.Empty)
        End If
    End Sub
    ''' <summary>
    ''' Ignores re-selection of the same tab and any change made while a fill is running, since
    ''' boolFilling is set during the fill. Index 0 fills area history, 1 tax history and 2 client
    ''' history. Any other index clears the flag without recording the index, so a later valid
    ''' choice still fills.
    ''' </summary>
    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged
        If LastSelectedTabIndex = cmbTab.SelectedIndex Then Exit Sub
        If boolFilling Then Exit Sub

        boolFilling = True
        Select Case cmbTab.SelectedIndex
            Case 0
                FillAreaFullHistory(0)
            Case 1
                FillTaxFullHistory(0)
            Case 2
                FillClientFullHistory(0)
            Case Else
                boolFilling = False : Exit Sub
        End Select

        boolFilling = False
        LastSelectedTabIndex = cmbTab.SelectedIndex
        ' A new tab starts with no history group selected.
        SelectedHistoryGroup = ""
    End Sub
    ''' <summary>
    ''' Maps action codes to resource labels: 0 deleted, 1 edited. The table is built on the first
    ''' call and reused. Lookup relies on boxed equality with the Integer keys, so ActionID must
    ''' hold an Integer to be found.
    ''' </summary>
    Private Function GetActionLT(ByVal ActionID As Object) As String
        If htActionLT Is Nothing Then
            htActionLT = New Hashtable
            htActionLT.Add(0, My.Resources.con_Action_Deleted)
            htActionLT.Add(1, My.Resources.con_Action_Edited)
        End If

        Return htActionLT.Item(ActionID).ToString
    End Function

    ''' <summary>
    ''' Struck-through font for canceled tax list rows, created once from the list font on first
    ''' init.
    ''' </summary>
    Private StrikeFont As Font
    ''' <summary>
    ''' Rebuilds lvwTaxByClient's columns. Each AddColumn names the field shown for client rows.
    ''' DependentItemName names the field shown in the same column for that client's tax rows, with
    ''' optional format and converter. The resulting column indexes are the ones ItemAdd relies on:
    ''' 1 client name, 3 tax name, 8 computed value. The refresh delegate is assigned before
    ''' RefreshFromDelegate is called.
    ''' </summary>
    Private Sub InitForm_TaxByClients()
        If StrikeFont Is Nothing Then
            StrikeFont = New Font(lvwTaxByClient.Font, FontStyle.Strikeout)
        End If

        lvwTaxByClient.SmallImageList = BCMainUI.ImageList16
        With lvwTaxByClient
            .Items.Clear()
            .Columns.Clear()

            .AddColumn("ClientInternalCode", "Kodas", HorizontalAlignment.Left, 80).DependentItemName = "None"
            .AddColumn("ClientName", "Klientas", HorizontalAlignment.Left, 240).DependentItemName = "None"
            .AddColumn("PayerName", "Mokėtojas", HorizontalAlignment.Left, 80).DependentItemName = "None"
            With .AddColumn("NonTaxTypeName", "Mokestis", HorizontalAlignment.Left, 280)
                .DependentItemName = "TaxTypeName"
                .DependentItemConverter = AddressOf DependentColumnConverter_TaxTypeName
            End With
            With .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 80, True, "yyyy.MM.dd")
                .DependentItemName = "ValidFrom"
                .DependentItemFormat = "yyyy.MM.dd"
            End With
            With .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 80, True, "yyyy.MM.dd")
                .DependentItemName = "ValidTo"
                .DependentItemFormat = "yyyy.MM.dd"
            End With
            With .AddColumn("ClientArea", "Plotas/Tarifas", HorizontalAlignment.Right, 80)
                .DependentItemName = "ResultTariff"
                .DependentItemFormat = "0.0000"
                .DependentItemConverter = AddressOf DependentColumnConverter_Tariff
            End With

            With .AddColumn("NonYearTariff", "Metinis tarifas", HorizontalAlignment.Right, 80)
                .DependentItemName = "TariffFullPeriod"
                .DependentItemFormat = "0.00"
            End With
            With .AddColumn("NonResultValue", "Apsk. reikšmė", HorizontalAlignment.Right, 80)
                .DependentItemName = "ResultValue"
                .DependentItemConverter = AddressOf DependentColumnConverter_ResultValue
            End With
            With .AddColumn("CreateDate", "Sukurta", HorizontalAlignment.Right, 115, True, "yyyy.MM.dd HH:mm:ss")
                .DependentItemName = "CreateDate"
                .DependentItemFormat = "yyyy.MM.dd HH:mm:ss"
            End With

            With .AddColumn("UpdateDate", "Redaguota", HorizontalAlignment.Right, 115, True, "yyyy.MM.dd HH:mm:ss")
                .Converter = AddressOf ColumnConverter_UpdateDate
                .DependentItemName = "UpdateDate"
                .DependentItemFormat = "yyyy.MM.dd HH:mm:ss"
                .DependentItemConverter = AddressOf DependentColumnConverter_UpdateDate
            End With
            With .AddColumn("NonBuildingTax", "Past. mok.", HorizontalAlignment.Center, 80)
                .DependentItemName = "RenterAddressTaxId"
                .DependentItemConverter = AddressOf DependentColumnConverter_BuildingTax
            End With
            With .AddColumn("CanceledDate", "Anuliav. data", HorizontalAlignment.Left, 80, True, "yyyy.MM.dd")
                .DependentItemFormat = "yyyy.MM.dd"
                .DependentItemName = "CanceledDate"
            End With
            With .AddColumn("CanceledReason", "Anuliav. priežastis", HorizontalAlignment.Left, 80)
                .DependentItemName = "CanceledReason"
            End With
            With .AddColumn("CanceledbyUser", "Vartotojas", HorizontalAlignment.Left, 80)
                .DependentItemName = "CanceledbyUser"
            End With

            ' Tax rows are paired with the client row whose ID equals their RenterAreaClientID.
            .RowKey = "ID"
            .DependentRowForingKey = "RenterAreaClientID"
            .DependentTableName = "RenterAreaTaxes"
            .RefreshDelegate = AddressOf lvwTaxByClient_Refresh
            .RefreshFromDelegate()
        End With
    End Sub
    ''' <summary>
    ''' Collects client rows sorted by name then area, plus tax rows split by whether they have a
    ''' client. In date mode only rows in effect on the picked date pass: a null ValidTo is replaced
    ''' by a far-future literal so open-ended rows pass, ValidFrom must be on or before the date,
    ''' and canceled rows are left out.
    ''' </summary>
    Private Sub lvwTaxByClient_Refresh()
        Dim FilterText As String = String.Empty
        Dim rarcs() As DataRow
        Dim ratxs() As DataRow
        Dim ratxs2() As DataRow
        If rbTaxByClientAll.Checked Then
            rarcs = BCObjectUIO.Ds.Tables("RenterAreaClients").Select(String.Empty, "ClientName,ClientArea", DataViewRowState.CurrentRows)
            ratxs = BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select("not RenterAreaClientID is null", String.Empty, DataViewRowState.CurrentRows)
            ratxs2 = BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select("RenterAreaClientID is null", String.Empty, DataViewRowState.CurrentRows)
        Else
            ' The same filter text is reused for clients and both tax queries, with {0} formatted
            ' from the picker date.
            FilterText = String.Format("isnull(ValidTo,'2999.12.31')>='{0:yyyy.MM.dd}' and ValidFrom<='{0:yyyy.MM.dd}' and CanceledDate is null", dtpDateTaxByClient.Value)

            rarcs = BCObjectUIO.Ds.Tables("RenterAreaClients").Select(FilterText, "ClientName,ClientArea", DataViewRowState.CurrentRows)
            ratxs = BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select(FilterText & " and not RenterAreaClientID is null", String.Empty, DataViewRowState.CurrentRows)
            ratxs2 = BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select(FilterText & " and RenterAreaClientID is null", String.Empty, DataViewRowState.CurrentRows)
        End If

        lvwTaxByClient.FillRows(rarcs, ratxs)

        ' Taxes without a client go under a placeholder client row with a fixed name, made by
        ' NewRow and never added to the table. This is skipped when no client rows matched, so
        ' those taxes are then not shown.
        If rarcs.Length > 0 AndAlso ratxs2.Length > 0 Then
            Dim r As DataRow
            r = BCObjectUIO.Ds.Tables("RenterAreaClients").NewRow
            r.Item("ClientName") = "Be kliento"
            lvwTaxByClient.AddRow(r, ratxs2)
        End If
        ' The registered persons list is refilled on every refresh of this list.
        FillRegisteredPersons(False)
    End Sub
    ''' <summary>
    ''' Starts the date filter at today and wires the registered persons list to refill through
    ''' RefreshClients.
    ''' </summary>
    Private Sub FirstInitTaxByClient()
        dtpDateTaxByClient.DateTimePicker.Value = Today
        lvwRegistredPersons.RefreshDelegate = AddressOf RefreshClients
    End Sub
    Public Sub RefreshClients()
        FillRegisteredPersons(False)
    End Sub

    ''' <summary>
    ''' Grouped taxes are indented by two spaces so they sit under the group header item that
    ''' ItemAdding inserts.
    ''' </summary>
    Private Function DependentColumnConverter_TaxTypeName(ByVal Item As Object, ByVal Row As System.Data.DataRow, ByVal ParentRow As System.Data.DataRow) As String
        If Not Row.IsNull("GroupName") Then
            Return String.Format("  {0}", Row.Item("TaxTypeName"))
        Else
            Return CType(Row.Item("TaxTypeName"), String)
        End If
    End Function
    ''' <summary>
    ''' When the parent client has an area ID but no ClientArea, the value is rounded to a whole
    ''' number, e.g. 12.6 shows as 13; otherwise it is shown as stored. The Contains check keeps
    ''' parent rows without a ClientArea column on the plain path. The same condition puts the arrow
    ''' icon on the row in ItemAdd.
    ''' </summary>
    Private Function DependentColumnConverter_ResultValue(ByVal Item As Object, ByVal Row As System.Data.DataRow, ByVal ParentRow As System.Data.DataRow) As String
        If Not ParentRow.IsNull("RenterAddressAreaID") AndAlso ParentRow.Table.Columns.Contains("ClientArea") AndAlso ParentRow.IsNull("ClientArea") Then
            Return String.Format("{0:0}", Row("ResultValue"))
        Else
            Return Row("ResultValue").ToString
        End If
    End Function
    ''' <summary>
    ''' With both values present, the tariff is multiplied by the factor and rounded to 4 places.
    ''' Example: ResultTariff 0.5 and Factor 1.2 give 0.6, shown as 0.6000. If either is null,
    ''' ResultTariff alone is shown with four decimals.
    ''' </summary>
    Private Function DependentColumnConverter_Tariff(ByVal Item As Object, ByVal Row As System.Data.DataRow, ByVal ParentRow As System.Data.DataRow) As String
        If Not Row.IsNull("Factor") AndAlso Not Row.IsNull("ResultTariff") Then
            Return String.Format("{0:0.0000}", BCSystem2007.BCFunctions.Round(CDec(Row.Item("ResultTariff") * Row.Item("Factor")), 4))
        Else
            Return String.Format("{0:0.0000}", Row.Item("ResultTariff"))
        End If


    End Function
    ''' <summary>
    ''' Shows the fixed label only when RenterAddressTaxId is set; the same field decides the second
    ''' argument of EditTax on double-click.
    ''' </summary>
    Private Function DependentColumnConverter_BuildingTax(ByVal Item As Object, ByVal Row As System.Data.DataRow, ByVal ParentRow As System.Data.DataRow) As String
        If Row.IsNull("RenterAddressTaxId") Then
            Return String.Empty
        Else
            Return "Taip"
        End If
    End Function
    ''' <summary>
    ''' Blank when the update time is null or reads the same as the creation time, so only later
    ''' edits show a date.
    ''' </summary>
    Private Function ColumnConverter_UpdateDate(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        If Row("CreateDate").ToString = Row("UpdateDate").ToString OrElse Row.IsNull("UpdateDate") Then
            Return String.Empty
        Else
            Return String.Format("{0:yyyy.MM.dd HH:mm:ss}", Row.Item("UpdateDate"))
        End If
    End Function
    Private Function DependentColumnConverter_UpdateDate(ByVal Item As Object, ByVal Row As System.Data.DataRow, ByVal ParentRow As System.Data.DataRow) As String
        Return ColumnConverter_UpdateDate(Item, Row)
    End Function
    ''' <summary>
    ''' Per-row styling as items are added. Ended or canceled rows get gray text, client rows get a
    ''' light blue background and canceled rows a struck-through font. Colors and font are set on
    ''' the item first and then copied to cells, because cell styles are used once
    ''' UseItemStyleForSubItems is off.
    ''' </summary>
    Private Sub lvwTaxByClient_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwTaxByClient.ItemAdd
        e.Item.UseItemStyleForSubItems = False

        If Not e.Row.IsNull("ValidTo") OrElse Not e.Row.IsNull("CanceledDate") Then
            e.Item.ForeColor = Color.DarkGray
        End If
        If e.ParentRow Is Nothing Then
            e.Item.BackColor = Color.AliceBlue
        End If
        SetColorForAllSubitem(e.Item)
        If Not e.Row.IsNull("CanceledDate") Then
            e.Item.Font = StrikeFont
        End If
        ' The font goes to cells 0 through 8 only, so creation, update and cancel columns stay
        ' unstruck.
        SetFontForAllSubitem(e.Item, 8)
        ' Client rows with an area ID but no ClientArea get an arrow in the client name column;
        ' their tax rows get it in the tax name column.
        If e.ParentRow Is Nothing Then
            If Not e.Row.IsNull("RenterAddressAreaID") AndAlso e.Row.IsNull("ClientArea") Then
                lvwTaxByClient.SubItemIcon(e.Item.Index, 1, "ArrowRight16")
            End If
        ElseIf Not e.ParentRow.IsNull("RenterAddressAreaID") AndAlso e.ParentRow.IsNull("ClientArea") Then
            lvwTaxByClient.SubItemIcon(e.Item.Index, 3, "ArrowRight16")
        End If

    End Sub
    ''' <summary>
    ''' Copies the item's text and background colors to every cell, itself included.
    ''' </summary>
    Private Sub SetColorForAllSubitem(ByVal Item As ListViewItem)
        Dim Subitem As ListViewItem.ListViewSubItem
        For Each Subitem In Item.SubItems
            With Subitem
                .ForeColor = Item.ForeColor
                .BackColor = Item.BackColor
            End With
        Next
    End Sub
    ''' <summary>
    ''' Copies the item font to cells 0 through MaxIndex inclusive. Example: MaxIndex 8 on a 15-cell
    ''' item covers 9 cells; an item with fewer cells gets all of them.
    ''' </summary>
    Private Sub SetFontForAllSubitem(ByVal Item As ListViewItem, ByVal MaxIndex As Int16)
        Dim i As Integer
        For i = 0 To Item.SubItems.Count - 1
            Item.SubItems(i).Font = Item.Font
            If i = MaxIndex Then Exit Sub
        Next
    End Sub
    Private Sub btnTaxByClient_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxByClient_Refresh.Click
        lvwTaxByClient_Refresh()
    End Sub
    ''' <summary>
    ''' Before a grouped tax row is added, makes sure a header item exists, keyed by group name plus
    ''' client ID, so each group appears once per client and ahead of its first tax. The header's
    ''' cell 1 tag ends in "TaxGroup" so double-click can recognize it. Its Tag is that first tax
    ''' row.
    ''' </summary>
    Private Sub lvwTaxByClient_ItemAdding(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwTaxByClient.ItemAdding
        Dim Row As DataRow = e.Row
        If Row.Table.TableName = "RenterAreaTaxes" Then
            If Row.IsNull("GroupName") Then Exit Sub
            Dim TaxGroupID As String = CType(Row("GroupName"), String) & Row("RenterAreaClientID").ToString
            If Not lvwTaxByClient.Items.ContainsKey(TaxGroupID) Then
                With lvwTaxByClient.Items.Add(TaxGroupID, String.Empty, 0)
                    .Tag = e.Row
                    .UseItemStyleForSubItems = False
                    .SubItems.Add(String.Empty).Tag = String.Format("{0}TaxGroup", Row("RenterAreaTaxesGroupID"))
                    .SubItems.Add(String.Empty)
                    .SubItems.Add(CType(Row("GroupName"), String), lvwTaxByClient.ForeColor, Color.AliceBlue, lvwTaxByClient.Font)
                    .SubItems.Add(String.Empty).BackColor = Color.AliceBlue
                    .SubItems.Add(String.Empty).BackColor = Color.AliceBlue
                    .SubItems.Add(String.Empty).BackColor = Color.AliceBlue
                    .SubItems.Add(String.Empty).BackColor = Color.AliceBlue
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' Client rows open the client editor, group headers open the group editor and other rows open
    ''' the tax editor. The selected item's Tag must hold a DataRow.
    ''' </summary>
    Private Sub lvwTaxByClient_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTaxByClient.MouseDoubleClick
        If lvwTaxByClient.SelectedItems.Count = 0 Then Exit Sub

        Dim Row As DataRow = CType(lvwTaxByClient.SelectedItems(0).Tag, DataRow)

        ' Group headers carry a tax row, so they reach the second branch through their cell 1 tag.
        If Row.Table.TableName = "RenterAreaClients" Then
            EditClient(Row)
        ElseIf TypeOf (lvwTaxByClient.SelectedItems(0).SubItems(1).Tag) Is String AndAlso lvwTaxByClient.SelectedItems(0).SubItems(1).Tag.ToString.EndsWith("TaxGroup") Then
            ' Val reads the leading digits, e.g. "12TaxGroup" gives 12, the RenterAreaTaxesGroupID
            ' stored by ItemAdding.
            Dim intRenterAddressArea As Integer = Val(lvwTaxByClient.SelectedItems(0).SubItems(1).Tag.ToString)
            AddGroup(intRenterAddressArea)
        Else
            ' The second argument is True when the tax row refers to a building tax.
            EditTax(Row, Not Row.IsNull("RenterAddressTaxId"), Nothing, Nothing)
        End If
    End Sub
End Class
