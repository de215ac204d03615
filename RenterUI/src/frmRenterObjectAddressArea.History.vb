' Fills the shared history list view of the renter object address area control with one of three
' histories: area records, taxes or renter clients. Each Fill…FullHistory method rebuilds
' lvwHistory's columns, then walks its DataTable (dtHistoryArea, dtHistoryTax or dtHistoryClient)
' and appends one row per history record. For the area and tax histories, a bold reference row of
' current values is added first. After that, most cells of each record are handed to
' SetCurrentFontSettings together with the matching cell of the row above. Tax and client records
' are split into groups by OriginalID, and Action 0 tax records are drawn struck out in gray. The
' record whose ID equals the requested ID is selected and scrolled to the top.
Imports System.Windows.Forms
Imports CDBNull = TradeUtilities.ConvertDBNull
Imports System.Data.SqlClient
Imports TradeUtilities
Imports BCineraries

Partial Public Class frmRenterObjectAddressArea
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' Rebuilds lvwHistory for the area history. ID picks the row to select; with the default 0,
    ''' only a record whose ID is 0 would be selected.
    ''' </summary>
    Private Sub FillAreaFullHistory(Optional ByVal ID As Integer = 0)

        SetCursorWait()

        ' Both columns and items are cleared because the same list view shows area, tax and client
        ' histories, each with its own column layout.
        lvwHistory.Columns.Clear()
        lvwHistory.Items.Clear()

        ' The subitem indexes used below follow this order: 0 user, 1 action, 2 date, 3 number,
        ' then up to 10 for the note. CreateAreaCurrentListItem must add its cells in the same
        ' order.
        With lvwHistory
            .AddColumn("UserName", My.Resources.con_lvw_HistoryCenter_User, HorizontalAlignment.Left, 150)
            .AddColumn("ActionLT", My.Resources.con_lvw_HistoryCenter_Action, HorizontalAlignment.Left, 120)
            .AddColumn("ActionDate", My.Resources.con_HistoryUpdateDate, HorizontalAlignment.Left, 120)
            .AddColumn("Number", My.Resources.con_lvw_HistoryAreaNumber, HorizontalAlignment.Left, 90)
            .AddColumn("CommonArea", My.Resources.con_lvw_History_CommonArea, HorizontalAlignment.Right, 80)
            .AddColumn("ClientArea", My.Resources.con_lvw_History_Area, HorizontalAlignment.Right, 80)
            .AddColumn("Description", My.Resources.con_lvw_History_Description, HorizontalAlignment.Left, 150)
            .AddColumn("DestinationName", My.Resources.con_Obj_DestinationName, HorizontalAlignment.Left, 110)
            .AddColumn("ValidFrom", My.Resources.con_lvw_HistoryValidFrom, HorizontalAlignment.Left, 80)
            .AddColumn("ValidTo", My.Resources.con_lvw_HistoryValidTO, HorizontalAlignment.Left, 80)
            .AddColumn("ValidTODescription", My.Resources.con_lvw_HistoryCenter_Note, HorizontalAlignment.Left, 130)
        End With

        ' With no history, the columns stay visible but no reference row is added, and the wait
        ' cursor is restored before leaving.
        If dtHistoryArea Is Nothing OrElse dtHistoryArea.Rows.Count = 0 Then
            SetCursorDefault()
            Exit Sub
        End If

        ' li always holds the row above the one being built. It starts as the reference row from
        ' CreateAreaCurrentListItem and then becomes each history row in turn, so every record is
        ' paired with its neighbour above rather than with the current state.
        Dim li As ListViewItem = Nothing
        Dim si As ListViewItem.ListViewSubItem
        Dim SelectedItem As ListViewItem

        'Poreikis nubraižyti pirmą eilutę, nuo kurios buvo atliekami pakeitimai
        CreateAreaCurrentListItem(li)
        For Each dtRow As DataRow In dtHistoryArea.Rows
            SelectedItem = lvwHistory.Items.Add(dtRow("UserName").ToString)
            ' With item style off, each subitem keeps its own font and colour, so the style given
            ' to a cell by SetCurrentFontSettings is shown instead of the item's style.
            SelectedItem.UseItemStyleForSubItems = False

            With SelectedItem.SubItems
                ' User, action and date are never paired with the row above. GetActionLT supplies
                ' the display text for the Action code.
                .Add(GetActionLT(dtRow("Action")))
                .Add(dtRow("ActionDate").ToString)

                si = .Add(dtRow("Number").ToString)
                ' li.SubItems(3) is the Number cell of the row above. The calls that follow use
                ' indexes 4 to 10 in column order.
                If Not li Is Nothing Then SetCurrentFontSettings(li.SubItems(3).Text, si.Text, si)

                si = .Add(dtRow("CommonArea").ToString)
                If Not li Is Nothing Then SetCurrentFontSettings(li.SubItems(4).Text, si.Text, si)

                si = .Add(dtRow("ClientArea").ToString)
                If Not li Is Nothing Then SetCurrentFontSettings(li.SubItems(5).Text, si.Text, si)

                si = .Add(dtRow("Description").ToString)
                If Not li Is Nothing Then SetCurrentFontSettings(li.SubItems(6).Text, si.Text, si)

                si = .Add(dtRow("DestinationName").ToString)
                si.Tag = dtRow("DestinationID").ToString
                ' The values handed over here are the destination IDs kept in Tag, not the
                ' displayed names. The current row tags this cell with
                ' txtSDestination.SelectedOIDR.
                If Not li Is Nothing Then SetCurrentFontSettings(li.SubItems(7).Tag.ToString, si.Tag.ToString, si)

                ' A null date is shown as a single space, the same text the reference row uses for
                ' an unchecked ValidTo, so two blanks are passed as equal strings.
                If Not dtRow.IsNull("ValidFrom") Then
                    si = .Add(CDate(dtRow("ValidFrom")).ToShortDateString)
                Else
                    si = .Add(" ")
                End If
                If Not li Is Nothing Then SetCurrentFontSettings(li.SubItems(8).Text, si.Text, si)

                If Not dtRow.IsNull("ValidTo") Then
                    si = .Add(CDate(dtRow("ValidTo")).ToShortDateString)
                Else
                    si = .Add(" ")
                End If
                If Not li Is Nothing Then SetCurrentFontSettings(li.SubItems(9).Text, si.Text, si)

                si = .Add(dtRow("ValidTODescription").ToString)
                If Not li Is Nothing Then SetCurrentFontSettings(li.SubItems(10).Text, si.Text, si)
            End With

            ' dtRow("ID") is compared late-bound with the integer ID. The resulting selection is
            ' used below to scroll the list.
            SelectedItem.Selected = (dtRow("ID") = ID)
            ' The item just added becomes the row above for the next record.
            li = lvwHistory.Items(lvwHistory.Items.Count - 1)
        Next

        SetCursorDefault()
        ' Making the selected row the TopItem scrolls it into view, and the list then receives
        ' focus.
        If lvwHistory.SelectedItems.Count > 0 Then
            lvwHistory.TopItem = lvwHistory.SelectedItems(0)
        End If
        lvwHistory.Select()
    End Sub

    ''' <summary>
    ''' Builds the bold reference row from the values now in the editors, appends it to lvwHistory
    ''' and returns it through the ByRef li. UseItemStyleForSubItems True makes every cell use
    ''' BoldFont. The first three cells stay empty because this row has no user, action or date.
    ''' </summary>
    Private Sub CreateAreaCurrentListItem(ByRef li As ListViewItem)
        li = New ListViewItem
        li.UseItemStyleForSubItems = True
        li.Font = BoldFont
        li.SubItems(0).Text = String.Empty
        li.SubItems.Add(String.Empty)
        li.SubItems.Add(String.Empty)

        li.SubItems.Add(txtNumber.Text)
        li.SubItems.Add(txtCommonArea.Text)
        li.SubItems.Add(txtClientArea.Text)
        li.SubItems.Add(txtDescription.Text)

        ' The destination cell's Tag holds SelectedOIDR, because history rows are paired with this
        ' cell by Tag rather than by text.
        With li.SubItems.Add(txtSDestination.textBox.Text)
            .Tag = txtSDestination.SelectedOIDR
        End With

        ' ValidFrom is always taken from the picker. ValidTo becomes a single space when its
        ' picker is unchecked, matching how history rows show a null ValidTo.
        li.SubItems.Add(dtpValidFrom.DateTimePicker.Value.ToShortDateString)

        If dtpValidTo.DateTimePicker.Checked Then
            li.SubItems.Add(dtpValidTo.DateTimePicker.Value.ToShortDateString)
        Else
            li.SubItems.Add(" ")
        End If

        li.SubItems.Add(txtValidToDescription.Text)

        lvwHistory.Items.Add(li)
    End Sub

#Region "Taxes"

    ''' <summary>
    ''' Rebuilds lvwHistory for the tax history. A new group starts whenever OriginalID differs from
    ''' the previous row's, so records of one tax must be adjacent to appear in a single group. Each
    ''' group begins with CreateGroupItem.
    ''' </summary>
    Private Sub FillTaxFullHistory(Optional ByVal ID As Integer = 0)
        SetCursorWait()

        lvwHistory.Columns.Clear()
        lvwHistory.Items.Clear()

        With lvwHistory
            .AddColumn("UserName", My.Resources.con_lvw_HistoryCenter_User, HorizontalAlignment.Left, 150)
            .AddColumn("ActionLT", My.Resources.con_lvw_HistoryCenter_Action, HorizontalAlignment.Left, 120)
            .AddColumn("ActionDate", My.Resources.con_HistoryUpdateDate, HorizontalAlignment.Left, 140)
            .AddColumn("TaxType", My.Resources.con_lvw_History_TaxType, HorizontalAlignment.Left, 165)
            .AddColumn("ClientName", My.Resources.con_lvw_History_RenterClient, HorizontalAlignment.Left, 140)
            .AddColumn("ValidFrom", My.Resources.con_lvw_HistoryValidFrom, HorizontalAlignment.Left, 80)
            .AddColumn("ValidTo", My.Resources.con_lvw_HistoryValidTO, HorizontalAlignment.Left, 80)
            .AddColumn("IndividualTariff", My.Resources.con_lvw_History_IndividualTariff, HorizontalAlignment.Right, 80)
            .AddColumn("Factor", My.Resources.con_lve_history_Rate, HorizontalAlignment.Right, 90)
            .AddColumn("IndividualValue", My.Resources.con_lvw_History_IndividualValue, HorizontalAlignment.Right, 80)
            .AddColumn("SumValueInInvoice", My.Resources.con_lvw_history_ToSum, HorizontalAlignment.Left, 80)
            .AddColumn("Note", My.Resources.con_lvw_HistoryCenter_Note, HorizontalAlignment.Left, 140)
            .AddColumn("CanceledReason", My.Resources.con_lvw_History_CancelReason, HorizontalAlignment.Left, 100)
            .AddColumn("CanceledDate", My.Resources.con_lvw_History_cancelDate, HorizontalAlignment.Left, 80)
        End With

        If dtHistoryTax Is Nothing OrElse dtHistoryTax.Rows.Count = 0 Then
            SetCursorDefault()
            Exit Sub
        End If

        Dim li As ListViewItem = Nothing
        ' OriginalGroupID starts at 0, so the first row opens a group unless its OriginalID is 0.
        Dim OriginalGroupID As Integer = 0

        For Each dtRow As DataRow In dtHistoryTax.Rows

            If OriginalGroupID <> dtRow("OriginalID") Then
                CreateGroupItem()

                OriginalGroupID = CInt(dtRow("OriginalID"))

                ' When a group's first record has Action 0, no reference row is built and li is
                ' not reset here.
                If dtRow("Action") > 0 Then
                    CreateTaxCurrentListItem(li, OriginalGroupID)
                End If
            End If

            ' Action 0 records go to FillDeletedTaxes with no pairing; any other action goes to
            ' FillUpdatedTaxes against li. Both return the row they added, which becomes li.
            ' Example: with reference row C followed by updates U1 and U2, U1 is paired with C and
            ' U2 with U1.
            If dtRow("Action") = 0 Then
                li = FillDeletedTaxes(dtRow, ID)
            Else
                li = FillUpdatedTaxes(dtRow, li, ID)
            End If
        Next

        ' Scrolling happens before the list is focused, and the wait cursor is restored last.
        If lvwHistory.SelectedItems.Count > 0 Then
            lvwHistory.TopItem = lvwHistory.SelectedItems(0)
        End If
        lvwHistory.Select()
        SetCursorDefault()
    End Sub

    ''' <summary>
    ''' Appends one non-deleted tax record and hands most of its cells, each with the same cell of
    ''' LatestListViewItem, to SetCurrentFontSettings. When LatestListViewItem is Nothing, for
    ''' example when no reference row was found, no cell is passed on. Returns the new item, which
    ''' is the last in the list.
    ''' </summary>
    Private Function FillUpdatedTaxes(ByVal Row As DataRow, ByVal LatestListViewItem As ListViewItem, Optional ByVal ID As Integer = 0) As ListViewItem
        Dim si As ListViewItem.ListViewSubItem
        Dim SelectedItem As ListViewItem
        SelectedItem = lvwHistory.Items.Add(Row("UserName").ToString)
        SelectedItem.UseItemStyleForSubItems = False

        With SelectedItem.SubItems
            .Add(GetActionLT(Row("Action")))
            .Add(Row("ActionDate").ToString)
            'Pakeitimas

            si = .Add(Row("TaxType").ToString)

            ' The tax type added just above is never paired with the row above. The client is
            ' paired through RenterClientID in Tag, passed here as an object, while the Tag of the
            ' row above is turned into a string.
            si = .Add(Row("ClientName").ToString)
            si.Tag = Row("RenterClientID")
            If Not LatestListViewItem Is Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(4).Tag.ToString, si.Tag, si)

            If Not Row.IsNull("ValidFrom") Then
                si = .Add(CDate(Row("ValidFrom")).ToShortDateString)
            Else
                si = .Add(" ")
            End If
            If Not LatestListViewItem Is Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(5).Text, si.Text, si)

            ' A null ValidTo is added as an empty string, the same text CreateTaxCurrentListItem
            ' uses. Null ValidFrom and CanceledDate become a single space instead.
            If Not Row.IsNull("ValidTo") Then
                si = .Add(CDate(Row("ValidTo")).ToShortDateString)
            Else
                si = .Add(String.Empty)
            End If
            If Not LatestListViewItem Is Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(6).Text, si.Text, si)

            si = .Add(Row("IndividualTariff").ToString)
            If Not LatestListViewItem Is Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(7).Text, si.Text, si)

            si = .Add(Row("Factor").ToString)
            If Not LatestListViewItem Is Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(8).Text, si.Text, si)

            si = .Add(Row("IndividualValue").ToString)
            If Not LatestListViewItem Is Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(9).Text, si.Text, si)

            ' SumValueInInvoice shows "Taip" only when the value equals 1; any other value gives
            ' "Ne".
            If Row("SumValueInInvoice") = 1 Then
                si = .Add("Taip")
            Else
                si = .Add("Ne")
            End If
            If Not LatestListViewItem Is Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(10).Text, si.Text, si)

            si = .Add(Row("Note").ToString)
            If Not LatestListViewItem Is Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(11).Text, si.Text, si)

            si = .Add(Row("CanceledReason").ToString)
            If Not LatestListViewItem Is Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(12).Text, si.Text, si)

            If Not Row.IsNull("CanceledDate") Then
                si = .Add(CDate(Row("CanceledDate")).ToShortDateString)
            Else
                si = .Add(" ")
            End If
            If Not LatestListViewItem Is Nothing Then SetCurrentFontSettings(LatestListViewItem.SubItems(13).Text, si.Text, si)
        End With

        ' The row whose ID matches is selected so FillTaxFullHistory can scroll to it.
        SelectedItem.Selected = (Row("ID") = ID)
        Return lvwHistory.Items(lvwHistory.Items.Count - 1)
    End Function

    ''' <summary>
    ''' Appends one Action 0 tax record with no pairing to any other row. The item gets a bold
    ''' struck-out font in dark gray, and each cell from the client onward is given NewFont and
    ''' DarkGray through SetFontToSubitem. Because UseItemStyleForSubItems is False, the action,
    ''' date and tax type cells do not take on the item's style.
    ''' </summary>
    Private Function FillDeletedTaxes(ByVal Row As DataRow, Optional ByVal ID As Integer = 0) As ListViewItem
        Dim NewFont As New Drawing.Font(lvwHistory.Font, Drawing.FontStyle.Bold Or Drawing.FontStyle.Strikeout)
        Dim si As ListViewItem.ListViewSubItem

        Dim SelectedItem As ListViewItem
        SelectedItem = lvwHistory.Items.Add(Row("UserName").ToString)
        SelectedItem.Font = New Drawing.Font(lvwHistory.Font, Drawing.FontStyle.Bold Or Drawing.FontStyle.Strikeout)
        SelectedItem.ForeColor = Drawing.Color.DarkGray
        SelectedItem.UseItemStyleForSubItems = False

        With SelectedItem.SubItems
            .Add(GetActionLT(Row("Action")))
            .Add(Row("ActionDate").ToString)

            .Add(Row("TaxType").ToString)

            si = .Add(Row("ClientName").ToString)
            si.Tag = Row("RenterClientID")
            SetFontToSubitem(NewFont, Drawing.Color.DarkGray, si)

            If Not Row.IsNull("ValidFrom") Then
                SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add(CDate(Row("ValidFrom")).ToShortDateString))
            Else
                SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add(" "))
            End If

            If Not Row.IsNull("ValidTo") Then
                SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add(CDate(Row("ValidTo")).ToShortDateString))
            Else
                SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add(String.Empty))
            End If

            SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add(Row("IndividualTariff").ToString))
            SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add(Row("Factor").ToString))
            SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add(Row("IndividualValue").ToString))

            If Row("SumValueInInvoice") = 1 Then
                SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add("Taip"))
            Else
                SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add("Ne"))
            End If

            SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add(Row("Note").ToString))
            SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add(Row("CanceledReason").ToString))

            If Not Row.IsNull("CanceledDate") Then
                SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add(CDate(Row("CanceledDate")).ToShortDateString))
            Else
                SetFontToSubitem(NewFont, Drawing.Color.DarkGray, .Add(" "))
            End If
        End With

        SelectedItem.Selected = (Row("ID") = ID)
        ' The returned row becomes li, so the next updated record in the same group is paired with
        ' this row's values.
        Return lvwHistory.Items(lvwHistory.Items.Count - 1)
    End Function

    ''' <summary>
    ''' Builds the bold reference row for the tax whose ID is TaxID, reads it from the
    ''' RenterAreaTaxes table of BCObjectUIO.Ds and appends it. Its cell order matches the tax
    ''' columns so FillUpdatedTaxes can pair cells by index.
    ''' </summary>
    Private Sub CreateTaxCurrentListItem(ByRef li As ListViewItem, ByVal TaxID As Integer)
        li = New ListViewItem
        li.UseItemStyleForSubItems = True
        li.Font = BoldFont

        Dim TaxRow() As DataRow = BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select("ID=" & TaxID.ToString)
        ' If no tax has this ID, li becomes Nothing and no row is added, so the group's first
        ' record is shown without pairing.
        If TaxRow.Length = 0 Then
            li = Nothing
            Exit Sub
        End If

        li.SubItems(0).Text = String.Empty
        li.SubItems.Add(String.Empty)
        li.SubItems.Add(String.Empty)

        ' The tax type text is the Preview of the object returned by BCMainUI.GetObjectUIO. Its
        ' key is a fixed prefix joined with RenterTaxTypeId.
        li.SubItems.Add(BCMainUI.GetObjectUIO("O1200200" & TaxRow(0)("RenterTaxTypeId").ToString).Preview)

        With li.SubItems.Add(TaxRow(0)("ClientName").ToString)
            ' A null client is tagged 0, so the Tag always holds a value when FillUpdatedTaxes
            ' calls ToString on it.
            If TaxRow(0).IsNull("RenterClientID") Then
                .Tag = 0
            Else
                .Tag = TaxRow(0)("RenterClientID")
            End If

        End With

        ' ValidFrom is read without a null check, so the tax row must carry a date.
        li.SubItems.Add(CDate(TaxRow(0)("ValidFrom")).ToShortDateString)

        If Not TaxRow(0).IsNull("ValidTo") Then
            li.SubItems.Add(CDate(TaxRow(0)("ValidTo")).ToShortDateString)
        Else
            li.SubItems.Add("")
        End If

        li.SubItems.Add(TaxRow(0)("IndividualTariff").ToString)
        li.SubItems.Add(TaxRow(0)("Factor").ToString)
        li.SubItems.Add(TaxRow(0)("IndividualValue").ToString)

        ' IsNull is tested first, so a null SumValueInInvoice yields "Ne" instead of being
        ' compared with 1.
        If Not TaxRow(0).IsNull("SumValueInInvoice") AndAlso TaxRow(0)("SumValueInInvoice") = 1 Then
            li.SubItems.Add("Taip")
        Else
            li.SubItems.Add("Ne")
        End If

        li.SubItems.Add(TaxRow(0)("Note").ToString)
        li.SubItems.Add(TaxRow(0)("CanceledReason").ToString)

        If Not TaxRow(0).IsNull("CanceledDate") Then
            li.SubItems.Add(CDate(TaxRow(0)("CanceledDate")).ToShortDateString)
        Else
            li.SubItems.Add(" ")
        End If

        lvwHistory.Items.Add(li)
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds lvwHistory for the renter-client history, grouping by OriginalID just as the tax
    ''' history does. CreateClientCurrentListItem supplies a group's reference row when its first
    ''' record's Action is above 0. Action 0 records go to FillDeletedClients, and the others go to
    ''' FillUpdatedClients with li as the row above.
    ''' </summary>
    Private Sub FillClientFullHistory(Optional ByVal ID As Integer = 0)

        SetCursorWait()

        lvwHistory.Columns.Clear()
        lvwHistory.Items.Clear()

        With lvwHistory
            .AddColumn("UserName", My.Resources.con_lvw_HistoryCenter_User, HorizontalAlignment.Left, 150)
            .AddColumn("ActionLT", My.Resources.con_lvw_HistoryCenter_Action, HorizontalAlignment.Left, 120)
            .AddColumn("ActionDate", My.Resources.con_HistoryUpdateDate, HorizontalAlignment.Left, 140)
            .AddColumn("ClientName", My.Resources.con_lvw_History_RenterClient, HorizontalAlignment.Left, 180)
            .AddColumn("ValidFrom", My.Resources.con_lvw_HistoryValidFrom, HorizontalAlignment.Left, 80)
            .AddColumn("ValidTo", My.Resources.con_lvw_HistoryValidTO, HorizontalAlignment.Left, 80)
            .AddColumn("ClientArea", My.Resources.con_lvw_History_ByArea, HorizontalAlignment.Right, 80)
            .AddColumn("IncludeInCount", My.Resources.con_lvw_History_IncludeInCount, HorizontalAlignment.Left, 90)
            .AddColumn("Note", My.Resources.con_lvw_HistoryCenter_Note, HorizontalAlignment.Left, 140)
            'Galima gyvenvietė
            'Indekas
            'Gatvė
            'Namo nr
            'Buto nr
            'El pastas
            .AddColumn("Region", "Gyvenvietė", HorizontalAlignment.Left, 140)
            ' The Region header is a literal string, while this header and the remaining address,
            ' e-mail and cancel headers come from resources.
            .AddColumn("PostCode", My.Resources.con_lvw_History_Index, HorizontalAlignment.Left, 60)
            .AddColumn("Street", My.Resources.con_lvw_History_Street, HorizontalAlignment.Left, 100)
            .AddColumn("Building", My.Resources.con_lvw_History_HomeNumber, HorizontalAlignment.Left, 80)
            .AddColumn("Room", My.Resources.con_lvw_History_BuildingNimber, HorizontalAlignment.Left, 80)
            .AddColumn("EMAil", My.Resources.con_lvw_History_Email, HorizontalAlignment.Left, 80)
            .AddColumn("CanceledReason", My.Resources.con_lvw_History_CancelReason, HorizontalAlignment.Left, 120)
            .AddColumn("CanceledDate", My.Resources.con_lvw_History_cancelDate, HorizontalAlignment.Left, 80)
        End With

        If dtHistoryClient Is Nothing OrElse dtHistoryClient.Rows.Count = 0 Then
            SetCursorDefault()
            Exit Sub
        End If

        Dim li As ListViewItem = Nothing
        Dim OriginalGroupID As Integer = 0

        For Each dtRow As DataRow In dtHistoryClient.Rows

            ' OriginalGroupID starts at 0, so the first row opens a group unless its OriginalID is
            ' 0.
            If OriginalGroupID <> dtRow("OriginalID") Then
                CreateGroupItem()

                OriginalGroupID = CInt(dtRow("OriginalID"))

                If dtRow("Action") > 0 Then
                    CreateClientCurrentListItem(li, OriginalGroupID)
                End If
            End If

            ' Each Fill call returns the row it added, and that row becomes li for the next record
            ' in the group.
            If dtRow("Action") = 0 Then
                li = FillDeletedClients(dtRow, ID)
            Else
                li = FillUpdatedClients(dtRow, li, ID)
            End If

        Next

        ' The list is focused before the selected row is scrolled to the top, the reverse of the
        ' tax history's order.
        lvwHistory.Select()

        If lvwHistory.SelectedItems.Count > 0 Then
            lvwHistory.TopItem = lvwHistory.SelectedItems(0)
        End If

        SetCursorDefault()
    End Sub

End Class
