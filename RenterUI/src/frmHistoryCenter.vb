' Renter history browser with three tabs: the fill button dispatches on the selected tab index to
' the general, client or area loader, and each loader asks the backend for a DataTable and renders
' its rows into a ListView. Every date range and selector choice is read from the RenterHistory
' settings section when the form loads, and is saved back under the same key whenever a picker
' changes or a selector raises AfterSelect. The general tab gets its rows from a BaseHistory
' instance picked by the type combo, and that instance's user control is hosted in CntlPanel.
' Clicking a row in the client or area list passes the DataRow stored in its Tag to detail
' loaders, which query by that row's OriginalID and list one row per revision. In the detail lists
' a cell is drawn bold grey when it differs from the same cell in the row above, and rows whose
' Action is 0 are struck through, so that changes between consecutive revisions stand out.
Imports BCSystem2007
Imports DalriVan
Public Class frmHistoryCenter

    ''' <summary>
    ''' Settings section name passed as the first argument to every GetBCSettings and SaveBCSettings
    ''' call in this form; the constants below are keys within that section.
    ''' </summary>
    Const conRenterHistory As String = "RenterHistory"
    ''' <summary>
    ''' Keys under which the last object id picked in each selector is saved. The AfterSelect
    ''' handlers write them and Init_Area and Init_Client read them back, so a key must stay
    ''' identical in both places or the saved choice is lost.
    ''' </summary>
    Const conRenterHistorySelectedOIDR As String = "RenterHistorySelectedOIDR"
    Const conMunicipalitySelectedOIDR As String = "MunicipalitySelectedOIDR"
    Const conEldershipSelectedOIDR As String = "EldershipSelectedOIDR"
    Const conRegionSelectedOIDR As String = "RegionSelectedOIDR"
    Const conStreetSelectedOIDR As String = "StreetSelectedOIDR"

    ''' <summary>
    ''' Date range keys for the client tab (ClientFrom/ClientTo, bound to dtpValidFrom/dtpValidTo)
    ''' and the area tab (AreaFrom/AreaTo, bound to dtpAreaFrom/dtpAreaTo).
    ''' </summary>
    Const conClientFrom As String = "ClientFrom"
    Const conAreaFrom As String = "AreaFrom"
    Const conClientTo As String = "ClientTo"
    Const conAreaTo As String = "AreaTo"

    ''' <summary>
    ''' Date range keys for the general tab pickers dtpFrom and dtpTo.
    ''' </summary>
    Const conCenterDateFrom As String = "CenterDateFrom"
    Const conCenterDateTo As String = "CenterDateTo"

    Const conSelectedUserOIDR As String = "SelectedUserOIDR"
    Const conSelectedHistoryType As String = "SelectedHistoryType"

    ''' <summary>
    ''' Fonts shared by every list in the form. They are created in Load from lvwClientHistory's
    ''' font, so they are Nothing until Load runs, and every fill method and MakeGroupRow depends on
    ''' that having happened.
    ''' </summary>
    Private BoldFont As Font
    Private RegularFont As Font
    Private StrikeOutBoldFont As Font
    Private StrikeOutFont As Font
    ''' <summary>
    ''' GreyColor marks deleted rows, flagged rows and cells that changed since the previous
    ''' revision. RegularColor is the normal text colour that those cells are reset to.
    ''' </summary>
    Private GreyColor As Color = Color.DarkGray
    Private RegularColor As Color = Color.Black

    ''' <summary>
    ''' Startup order matters. The dates are restored, the fonts are built, then the columns and
    ''' selectors are set up, and the type combo is set last, because changing its index raises the
    ''' handler that builds the first history type.
    ''' </summary>
    Private Sub frmHistoryCenter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Initialize Vraibles

        dtpFrom.DateTimePicker.Value = CDate(BCSystem.BCSettings.GetBCSettings(conRenterHistory, conCenterDateFrom, Date.Now.ToShortDateString))
        dtpTo.DateTimePicker.Value = CDate(BCSystem.BCSettings.GetBCSettings(conRenterHistory, conCenterDateTo, Date.Now.ToShortDateString))

        ' The user selector is bound to a fixed object id. Unlike the area and client selectors,
        ' its choice is not restored from settings.
        txtSUser.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100100")

        ' All four fonts copy the family and size of lvwClientHistory, so the lists differ only in
        ' style: bold, regular, bold with strikeout, or strikeout.
        BoldFont = New Font(lvwClientHistory.Font, FontStyle.Bold)
        RegularFont = New Font(lvwClientHistory.Font, FontStyle.Regular)
        StrikeOutBoldFont = New Font(lvwClientHistory.Font, FontStyle.Bold Or FontStyle.Strikeout)
        StrikeOutFont = New Font(lvwClientHistory.Font, FontStyle.Strikeout)

        ' Init Controls And Columns
        FillHistoryCenterHeader()
        ' These set up the area and client tab selectors and date pickers from saved settings.
        ' Their lists get columns only on the first fill.
        Init_Area()
        Init_Client()

        ' Setting index 0 raises SelectedIndexChanged when the combo was unset, and that handler
        ' builds the history type for index 0 and hosts its control. Select then puts focus on the
        ' combo.
        cmbSelectType.SelectedIndex = 0
        cmbSelectType.Select()

    End Sub

    ''' <summary>
    ''' Tab 0 is the general history, tab 1 the client history and tab 2 the area history. Any other
    ''' tab index does nothing, so adding or reordering tabs requires updating these cases.
    ''' </summary>
    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
        Select Case TabControl1.SelectedIndex
            Case 0
                FillMainHistory()
            Case 1
                fillClientHistory()

            Case 2
                fillAreaHistory()
            Case Else

        End Select


    End Sub

#Region "CommonArea"
    ''' <summary>
    ''' Inserts a separator row that has only a first column, drawn bold on an azure background. The
    ''' detail loaders call it each time OriginalID changes, so consecutive revisions of one record
    ''' sit under a single heading. The row has no Tag and never becomes PreviousDR, so the change
    ''' comparisons skip over it.
    ''' </summary>
    Private Sub MakeGroupRow(ByVal lVW As ListView, ByVal GroupHeader As String)
        Dim lvwItem As ListViewItem = lVW.Items.Add(GroupHeader)
        lvwItem.Font = BoldFont
        lvwItem.BackColor = Color.Azure
        lvwItem = Nothing

    End Sub

    ''' <summary>
    ''' Holds the user control of the current history type, so that it can be removed from CntlPanel
    ''' before the next type's control is added.
    ''' </summary>
    Private WithEvents ucTypeControl As UserControl
    Private Sub cmbSelectType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelectType.SelectedIndexChanged
        ' Reselecting the index that is already loaded does nothing. This relies on the ID of the
        ' instance returned by GetInstanceType being equal to the combo index that produced it.
        If (Not history Is Nothing) AndAlso (history.ID = cmbSelectType.SelectedIndex) Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        ' The old control is removed before the Nothing check, so an index with no history type
        ' leaves the panel empty. history is then Nothing, so the guard above lets any later
        ' selection through.
        history = BaseHistory.GetInstanceType(cmbSelectType.SelectedIndex)
        CntlPanel.Controls.Remove(Me.ucTypeControl)
        If history Is Nothing Then Cursor.Current = Cursors.Default : Exit Sub

        ' BCObjectUIO is set on the BaseHistory type itself rather than on the instance, so it is
        ' in place before ucControl is read, and every history instance sees this form's object.
        BaseHistory.BCObjectUIO = Me.BCObjectUIO
        ucTypeControl = history.ucControl
        If Not ucTypeControl Is Nothing Then
            Dim ctrl As Control
            ' Only the direct children of the hosted control are visited. A txtSelect nested
            ' inside a panel or group box inside that control does not get this form as its
            ' ParentControl.
            For Each ctrl In ucTypeControl.Controls
                If TypeOf ctrl Is BCViews.txtSelect Then
                    CType(ctrl, BCViews.txtSelect).ParentControl = Me
                End If
            Next
        End If


        ' The control is added only after its selectors are wired. ParentForm is then set on the
        ' BaseHistory type, again shared across instances.
        CntlPanel.Controls.Add(ucTypeControl)
        BaseHistory.ParentForm = Me

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' The currently selected history type. It is set by cmbSelectType_SelectedIndexChanged and
    ''' read by FillMainHistory.
    ''' </summary>
    Dim history As BaseHistory
    ''' <summary>
    ''' Lists the rows of history.FillHistory, newest first, into lvwHistoryCenter. Column 0 is a
    ''' running number starting at 1. The next five columns are styled from Action and Flag, the
    ''' card column from CardAction, and the last column holds the Flag text.
    ''' </summary>
    Private Sub FillMainHistory()
        Cursor.Current = Cursors.WaitCursor
        lvwHistoryCenter.Items.Clear()
        Dim CountRows As Integer = 1
        If history.FillHistory Is Nothing Then Exit Sub
        ' An empty filter string makes DataTable.Select return every row, and the sort expression
        ' orders them by ActionDate descending. The order of the original table therefore does not
        ' matter.
        For Each DR As DataRow In history.FillHistory.Select(String.Empty, "ActionDate Desc")
            Dim lvw As ListViewItem = lvwHistoryCenter.Items.Add(CountRows.ToString)
            ' Without this, the item's own style would override the per-cell fonts and colours set
            ' below.
            lvw.UseItemStyleForSubItems = False
            Dim tFont As Font
            Dim FontColor As Color
            ' Action 0 gives struck-out grey text. Flag 11 then greys the text without changing
            ' the font. So Action 1 with Flag 11 shows regular grey text, and Action 0 with Flag
            ' 11 stays struck-out grey.
            If DR("Action") = 0 Then
                tFont = StrikeOutFont
                FontColor = GreyColor
            Else
                tFont = RegularFont
                FontColor = RegularColor
            End If
            If DR("Flag") = 11 Then
                FontColor = GreyColor
            End If
            With lvw.SubItems.Add(DR("UserName").ToString)
                .Font = tFont
                .ForeColor = FontColor
            End With

            With lvw.SubItems.Add(DR("ActionDate").ToString)
                .Font = tFont
                .ForeColor = FontColor
            End With

            With lvw.SubItems.Add(DR("Name").ToString)
                .Font = tFont
                .ForeColor = FontColor
            End With

            With lvw.SubItems.Add(DR("Note").ToString)
                .Font = tFont
                .ForeColor = FontColor
            End With

            ' The card cell ignores the row-level Action and Flag. It is struck out only by its
            ' own CardAction value, so a row can show a deleted card on an otherwise normal line.
            With lvw.SubItems.Add(DR("CardName").ToString)
                If DR("CardAction") = 0 Then
                    .Font = StrikeOutFont
                    .ForeColor = GreyColor
                Else
                    .Font = RegularFont
                    .ForeColor = RegularColor
                End If
            End With

            ' This cell is added without explicit styling, so the Flag text keeps the list's
            ' default look whatever the row's Action is.
            lvw.SubItems.Add(GetActionText(DR("Flag")).ToString)


            ' The source DataRow is kept on the item, so that later code can get back from the
            ' list entry to its data.
            lvw.Tag = DR
            lvw = Nothing

            CountRows = CountRows + 1
        Next
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Columns are added only when the list has none, so a repeated call keeps the layout. The
    ''' column order defines the sub-item indexes used in FillMainHistory.
    ''' </summary>
    Private Sub FillHistoryCenterHeader()
        With Me.lvwHistoryCenter
            If .Columns.Count = 0 Then
                .AddColumn("", My.Resources.con_lvwHistoryCenter_Number, HorizontalAlignment.Center, 40, True, "")
                .AddColumn("UserName", My.Resources.con_lvw_HistoryCenter_User, HorizontalAlignment.Left, 130)
                .AddColumn("ActionDate", My.Resources.con_lvw_HistoryCenter_Date, HorizontalAlignment.Left, 120)
                .AddColumn("Name", My.Resources.con_lvw_History_Center_Name, HorizontalAlignment.Left, 160)
                .AddColumn("Note", My.Resources.con_lvw_HistoryCenter_Note, HorizontalAlignment.Left, 150)
                .AddColumn("CardName", My.Resources.con_lvw_HistoryCenter_Card, HorizontalAlignment.Left, 160)
                .AddColumn("ActionSummary", My.Resources.con_lvw_HistoryCenter_Action, HorizontalAlignment.Left, 190)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Cache of Flag value to action text, built on the first call to GetActionText and kept for
    ''' the lifetime of the form.
    ''' </summary>
    Private htActionText As Hashtable

    ''' <summary>
    ''' Flag is an Integer, so the lookup uses a boxed Integer key, which matches the Integer keys
    ''' added below. The table covers the values 0 through 11 only.
    ''' </summary>
    Private Function GetActionText(ByVal Flag As Integer) As String
        If htActionText Is Nothing Then
            htActionText = New Hashtable
            With htActionText
                .Add(0, "Klientas panaikintas")
                .Add(1, "Klientas redaguotas")
                .Add(2, "Patalpos priskyrimas redaguotas")
                .Add(3, "Patalpos priskyrimas panaikintas")
                .Add(4, "Patalpa redaguota")
                .Add(5, "Patalpa panaikinta")
                .Add(6, "Mokestis redaguotas")
                .Add(7, "Mokestis panaikintas")
                .Add(8, "Kliento priskyrimas redaguotas")
                .Add(9, "Kliento priskyrimas panaikintas ")
                .Add(10, "Raginimas pažymėtas spausdinimui")
                .Add(11, "Raginimas nepažymėtas spausdinimui")
            End With
        End If
        Return htActionText(Flag).ToString
    End Function

    ''' <summary>
    ''' Saves the general tab start date as a short date string, the same form that Load parses back
    ''' with CDate.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
        BCSystem.BCSettings.SaveBCSettings(conRenterHistory, conCenterDateFrom, Me.dtpFrom.DateTimePicker.Value.ToShortDateString)
    End Sub

    Private Sub txtSUser_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUser.AfterSelect


    End Sub

    ''' <summary>
    ''' Saves the general tab end date in the same short date form.
    ''' </summary>
    Private Sub dtpTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTo.ValueChanged
        BCSystem.BCSettings.SaveBCSettings(conRenterHistory, conCenterDateTo, Me.dtpTo.DateTimePicker.Value.ToShortDateString)
    End Sub

#End Region

#Region "AreaHistory"
    ''' <summary>
    ''' Cache of Action value to action label, built on the first call to GetActionLT.
    ''' </summary>
    Private htActionLT As Hashtable

    ''' <summary>
    ''' ActionID is untyped, so the lookup uses whatever boxed value the DataRow returns. A
    ''' Hashtable matches keys with Equals on the boxed type, so only an Integer 0 or 1 finds the
    ''' entries added here.
    ''' </summary>
    Private Function GetActionLT(ByVal ActionID) As String
        If htActionLT Is Nothing Then
            htActionLT = New Hashtable
            htActionLT.Add(0, "Panaikino")
            htActionLT.Add(1, "Redagavo")
        End If
        Return htActionLT(ActionID).ToString
    End Function

#Region "Init Controls"
    ''' <summary>
    ''' Restores the area tab's date range and its four address selectors. A selector with no saved
    ''' choice is bound to the fixed default object id given as the third argument.
    ''' </summary>
    Private Sub Init_Area()
        dtpAreaFrom.DateTimePicker.Value = CDate(BCSystem.BCSettings.GetBCSettings(conRenterHistory, conAreaFrom, Date.Now.ToShortDateString))
        dtpAreaTo.DateTimePicker.Value = CDate(BCSystem.BCSettings.GetBCSettings(conRenterHistory, conAreaTo, Date.Now.ToShortDateString))

        txtSMunicipality.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(BCSystem.BCSettings.GetBCSettings(conRenterHistory, conMunicipalitySelectedOIDR, "O0001617"))
        txtSEldership.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(BCSystem.BCSettings.GetBCSettings(conRenterHistory, conEldershipSelectedOIDR, "O0001631"))
        txtSRegions.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(BCSystem.BCSettings.GetBCSettings(conRenterHistory, conRegionSelectedOIDR, "O0001619"))
        txtSStreet.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(BCSystem.BCSettings.GetBCSettings(conRenterHistory, conStreetSelectedOIDR, "O1200500"))

    End Sub
    ''' <summary>
    ''' sender is used late bound to read SelectedOIDR, so the saved value is whatever that control
    ''' reports right after selection.
    ''' </summary>
    Private Sub txtSMunicipality_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMunicipality.AfterSelect
        BCSystem.BCSettings.SaveBCSettings(conRenterHistory, conMunicipalitySelectedOIDR, sender.SelectedOIDR)
    End Sub

    Private Sub txtSEldership_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSEldership.AfterSelect
        BCSystem.BCSettings.SaveBCSettings(conRenterHistory, conEldershipSelectedOIDR, sender.SelectedOIDR)
    End Sub

    Private Sub txtSRegions_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSRegions.AfterSelect
        BCSystem.BCSettings.SaveBCSettings(conRenterHistory, conRegionSelectedOIDR, sender.SelectedOIDR)
    End Sub

    Private Sub txtSStreet_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSStreet.AfterSelect
        BCSystem.BCSettings.SaveBCSettings(conRenterHistory, conStreetSelectedOIDR, sender.SelectedOIDR)
    End Sub
    ''' <summary>
    ''' Saves the area tab start date. The next handler does the same for the end date.
    ''' </summary>
    Private Sub dtpAreaFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAreaFrom.ValueChanged
        BCSystem.BCSettings.SaveBCSettings(conRenterHistory, conAreaFrom, Me.dtpAreaFrom.DateTimePicker.Value.ToShortDateString)
    End Sub

    Private Sub dtpAreaTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAreaTo.ValueChanged
        BCSystem.BCSettings.SaveBCSettings(conRenterHistory, conAreaTo, Me.dtpAreaTo.DateTimePicker.Value.ToShortDateString)

    End Sub
#End Region

#Region "FillAreaHistory"
    ''' <summary>
    ''' Runs when the area tab is active and Fill is pressed. It builds the columns once, clears the
    ''' list, queries GetAreaCenterHistory for the selected address and date range, and lists one
    ''' row per record.
    ''' </summary>
    Private Sub fillAreaHistory()


        Cursor.Current = Cursors.WaitCursor


        With Me.lvwAreaHistory
            If .Columns.Count = 0 Then
                .AddColumn("FullAddress", "Adresas", HorizontalAlignment.Left, 400)
                .AddColumn("ActionDate", "Panaikinimo data", HorizontalAlignment.Left, 140)
                .AddColumn("UserName", "Vartotojas", HorizontalAlignment.Left, 170)
            End If
        End With

        lvwAreaHistory.Items.Clear()
        ' The argument string is six single-quoted values separated by commas, in the order
        ' municipality, eldership, region, street, start date, end date. The dates are sent as
        ' short date strings in the current culture.
        Dim oResult As DalriVan.BOResult = Me.BCObjectUIO.Properties("GetAreaCenterHistory", "'" & txtSMunicipality.SelectedOIDR & "','" & txtSEldership.SelectedOIDR & "','" & txtSRegions.SelectedOIDR & "','" & txtSStreet.SelectedOIDR & "','" & dtpAreaFrom.DateTimePicker.Value.ToShortDateString & "','" & dtpAreaTo.DateTimePicker.Value.ToShortDateString & "'")
        ' On a backend error the message is shown, the cursor is restored and the list stays
        ' empty, because it was already cleared above.
        If oResult.ErrCode <> ErrorCode.OK Then MessageError(oResult.ErrDescription) : Cursor.Current = Cursors.Default : Exit Sub
        Dim dt As DataTable = oResult.Ds.Tables(0)
        oResult = Nothing
        ' Only the first table of the result set is read. Its row order is kept as it arrives.
        For Each dr As DataRow In dt.Rows
            With lvwAreaHistory.Items.Add(dr("FullAddress").ToString)
                .SubItems.Add(dr("ActionDate").ToString)
                .SubItems.Add(dr("UserName").ToString)

                ' The DataRow on the Tag is what lvwAreaHistory_MouseUp passes to the three area
                ' detail loaders, which read its OriginalID column.
                .Tag = dr
            End With
        Next
        Cursor.Current = Cursors.Default
    End Sub

#End Region
#Region "FillAreaDetails" '----------------------------FILL AREA DETAILS-----------------------------------

    ''' <summary>
    ''' Lists every revision of the selected area, as returned by GetAreaCenterHistoryDetails for
    ''' its OriginalID. Sub-item indexes follow the column order below (3 Number, 4 CommonArea, 5
    ''' ClientArea, 6 Description, 7 DestinationName, 8 ValidFrom, 9 ValidTo, 10
    ''' ValidTODescription), so reordering the columns requires changing every PreviousDR.SubItems
    ''' index in this method.
    ''' </summary>
    Private Sub FillAreaDetails(ByVal selectedRow As DataRow)
        Cursor.Current = Cursors.WaitCursor
        lvwAreaDetails.Items.Clear()
        With Me.lvwAreaDetails
            If .Columns.Count = 0 Then
                .AddColumn("UserName", "Vartotojas", HorizontalAlignment.Left, 150)
                .AddColumn("ActionLT", "Veiksmas", HorizontalAlignment.Left, 120)
                .AddColumn("ActionDate", "Koreg. data", HorizontalAlignment.Left, 120)
                .AddColumn("Number", "Numeris", HorizontalAlignment.Left, 90)
                .AddColumn("CommonArea", "Bendras plotas", HorizontalAlignment.Right, 80)
                .AddColumn("ClientArea", "Plotas", HorizontalAlignment.Right, 80)
                .AddColumn("Description", "Aprašymas", HorizontalAlignment.Left, 150)
                .AddColumn("DestinationName", "Turto paskirtis", HorizontalAlignment.Left, 110)
                .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 80)
                .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 80)
                .AddColumn("ValidTODescription", "Pastaba", HorizontalAlignment.Left, 130)
            End If
        End With

        ' Unlike the tax and client loaders, this call goes through the form's own object UIO and
        ' passes OriginalID as text with no prefix.
        Dim oResult As DalriVan.BOResult = Me.BCObjectUIO.Properties("GetAreaCenterHistoryDetails", selectedRow("OriginalID").ToString)
        Dim dt As DataTable
        If oResult.ErrCode = ErrorCode.OK Then
            dt = oResult.Ds.Tables(0)
        Else
            MessageError(oResult.ErrDescription)
            Exit Sub
        End If
        oResult = Nothing

        ' PreviousDR is the item built on the previous loop pass. It stays Nothing for the first
        ' row, so the first revision never gets change highlighting.
        Dim PreviousDR As ListViewItem = Nothing
        For Each dr As DataRow In dt.Rows
            With lvwAreaDetails.Items.Add(dr("UserName").ToString)
                ' For a deleted revision the item style applies to the whole row, so the
                ' struck-out bold grey look overrides every per-cell highlight set below. Other
                ' rows let each cell keep its own font and colour.
                If dr("Action") = 0 Then
                    .UseItemStyleForSubItems = True
                    .Font = StrikeOutBoldFont
                    .ForeColor = GreyColor
                Else
                    .UseItemStyleForSubItems = False
                End If

                With .SubItems
                    .Add(GetActionLT(dr("Action")))
                    .Add(dr("ActionDate").ToString)
                    Dim lvItem As ListViewItem.ListViewSubItem = .Add(dr("Number").ToString)
                    ' A cell turns bold grey when its text differs from the same column in the row
                    ' above. For example, a Number of "12" after a previous "12A" is highlighted,
                    ' while an unchanged value gets the regular font and colour.
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(3).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("CommonArea").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(4).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("ClientArea").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(5).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Description").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(6).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("DestinationName").ToString)
                    ' The destination is compared by its DestinationID, stored as a string in the
                    ' Tag, rather than by its name. So a renamed destination with the same id is
                    ' not highlighted.
                    lvItem.Tag = dr("DestinationID").ToString
                    ' Highlighting happens only when the previous row had a non-empty
                    ' DestinationID. A change from an empty id to a set one therefore stays
                    ' regular.
                    If (Not PreviousDR Is Nothing) AndAlso ((Not String.IsNullOrEmpty(PreviousDR.SubItems(7).Tag)) AndAlso (PreviousDR.SubItems(7).Tag <> lvItem.Tag)) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    ' A null date is shown as an empty cell but is still compared. A change
                    ' between a date and no date is highlighted like any other change.
                    If Not dr.IsNull("ValidFrom") Then
                        lvItem = .Add(CDate(dr("ValidFrom")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(8).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add("")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(8).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If

                    If Not dr.IsNull("ValidTo") Then
                        lvItem = .Add(CDate(dr("ValidTo")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(9).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add(String.Empty)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(9).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If


                    lvItem = .Add(dr("ValidTODescription").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(10).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If
                End With
            End With
            ' The last item in the list is the one just built on this pass, so it becomes the
            ' reference row for the next revision.
            PreviousDR = lvwAreaDetails.Items(lvwAreaDetails.Items.Count - 1)
        Next
        Cursor.Current = Cursors.Default
    End Sub
#End Region
#Region "FillAreaTaxes" '-----------------------------FILL AREA TAXES-----------------------------------
    ''' <summary>
    ''' Lists the tax history of the selected area, grouped by tax record. A heading with the
    ''' TaxType is inserted each time OriginalID changes. The backend key is the fixed prefix
    ''' followed by the area's OriginalID, and the call goes through BCMainUI rather than the form's
    ''' object UIO.
    ''' </summary>
    Private Sub FillAreaTaxes(ByVal selectedRow As DataRow)
        Cursor.Current = Cursors.WaitCursor
        lvwAreaTaxes.Items.Clear()
        With Me.lvwAreaTaxes
            If .Columns.Count = 0 Then
                .AddColumn("UserName", "Vartotojas", HorizontalAlignment.Left, 150)
                .AddColumn("ActionLT", "Veiksmas", HorizontalAlignment.Left, 120)
                .AddColumn("ActionDate", "Koreg. data", HorizontalAlignment.Left, 140)
                .AddColumn("TaxType", "Mokesčio tipas", HorizontalAlignment.Left, 165)
                .AddColumn("ClientName", "Klientas", HorizontalAlignment.Left, 140)
                .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 80)
                .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 80)
                .AddColumn("IndividualTariff", "Individualus", HorizontalAlignment.Right, 80)
                .AddColumn("Factor", "Koeficientas", HorizontalAlignment.Right, 90)
                .AddColumn("IndividualValue", "Individuali reikšmė", HorizontalAlignment.Right, 80)
                .AddColumn("SumValueInInvoice", "Sumuoti sąskaitoje", HorizontalAlignment.Left, 80)
                .AddColumn("Note", "Pastaba", HorizontalAlignment.Left, 140)
                .AddColumn("CanceledReason", "Anuliavimo priežastis", HorizontalAlignment.Left, 100)
                .AddColumn("CanceledDate", "Anuliavimo data", HorizontalAlignment.Left, 80)
            End If
        End With

        ' The prefix is joined directly to OriginalID with no separator. For example, an
        ' OriginalID of 57 becomes the prefix immediately followed by 57.
        Dim oResult As DalriVan.BOResult = BCMainUI.Properties("DO1200600_GetRenterTaxHistory", "O1200600" & selectedRow("OriginalID").ToString)
        Dim dt As DataTable
        If oResult.ErrCode = ErrorCode.OK Then
            dt = oResult.Ds.Tables(0)
        Else
            MessageError(oResult.ErrDescription)
            Exit Sub
        End If
        oResult = Nothing
        ' MasterID starts at 0, so the first row gets a heading unless its OriginalID is 0. A
        ' heading is added only when the value changes from one row to the next, so rows of one
        ' record need to arrive together to share a heading.
        Dim MasterID As Integer = 0
        Dim PreviousDR As ListViewItem = Nothing
        For Each dr As DataRow In dt.Rows
            ' Group rows are not assigned to PreviousDR. The first revision of a new group is
            ' therefore compared with the last revision of the previous group, and it is
            ' highlighted wherever those two differ.
            If MasterID <> dr("OriginalID") Then
                MakeGroupRow(lvwAreaTaxes, dr("TaxType").ToString)
                MasterID = dr("OriginalID")
            End If
            With lvwAreaTaxes.Items.Add(dr("UserName").ToString)
                If dr("Action") = 0 Then
                    .UseItemStyleForSubItems = True
                    .Font = StrikeOutBoldFont
                    .ForeColor = GreyColor
                Else
                    .UseItemStyleForSubItems = False
                End If

                With .SubItems
                    .Add(GetActionLT(dr("Action")))
                    .Add(dr("ActionDate").ToString)
                    .Add(dr("TaxType").ToString)
                    Dim lvItem As ListViewItem.ListViewSubItem = .Add(dr("ClientName").ToString)
                    lvItem.Tag = dr("RenterClientID")
                    ' The client cell is compared by the RenterClientID stored in its Tag, so two
                    ' different clients with the same name still count as a change.
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(4).Tag <> lvItem.Tag) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    If Not dr.IsNull("ValidFrom") Then
                        lvItem = .Add(CDate(dr("ValidFrom")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(5).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add(String.Empty)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(5).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If


                    If Not dr.IsNull("ValidTo") Then
                        lvItem = .Add(CDate(dr("ValidTo")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(6).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add(String.Empty)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(6).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If

                    lvItem = .Add(dr("IndividualTariff").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(7).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Factor").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(8).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("IndividualValue").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(9).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If


                    ' A SumValueInInvoice of 1 shows "Taip" and any other value shows "Ne". The
                    ' comparison is on that text, so only a change between 1 and anything else is
                    ' highlighted.
                    If dr("SumValueInInvoice") = 1 Then
                        lvItem = .Add("Taip")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(10).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add("Ne")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(10).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If

                    lvItem = .Add(dr("Note").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(11).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("CanceledReason").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(12).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    If Not dr.IsNull("CanceledDate") Then
                        lvItem = .Add(CDate(dr("CanceledDate")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(13).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add(String.Empty)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(13).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If
                End With
            End With
            ' The data row just added, not a group heading, becomes the reference for the next
            ' comparison.
            PreviousDR = lvwAreaTaxes.Items(lvwAreaTaxes.Items.Count - 1)
        Next
    End Sub
#End Region
#Region "FillAreaClients" '--------------------------FILL AREA CLIENTS----------------------------------
    ''' <summary>
    ''' Lists the client assignments of the selected area, grouped under the client name each time
    ''' OriginalID changes. It uses the same prefix, key and comparison scheme as FillAreaTaxes:
    ''' sub-items 3 through 16 follow the column order below.
    ''' </summary>
    Private Sub FillAreaClients(ByVal selectedRow As DataRow)
        Cursor.Current = Cursors.WaitCursor
        lvwAreaClients.Items.Clear()
        With Me.lvwAreaClients
            If .Columns.Count = 0 Then
                .AddColumn("UserName", "Vartotojas", HorizontalAlignment.Left, 150)
                .AddColumn("ActionLT", "Veiksmas", HorizontalAlignment.Left, 120)
                .AddColumn("ActionDate", "Koreg. data", HorizontalAlignment.Left, 140)
                .AddColumn("ClientName", "Klientas", HorizontalAlignment.Left, 180)
                .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 80)
                .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 80)
                .AddColumn("ClientArea", "Pagal plotą", HorizontalAlignment.Right, 80)
                .AddColumn("IncludeInCount", "Įtraukti į reg. asm. skaičių", HorizontalAlignment.Left, 90)
                .AddColumn("Note", "Pastaba", HorizontalAlignment.Left, 140)
                .AddColumn("Region", "Gyvenvietė", HorizontalAlignment.Left, 140)
                .AddColumn("PostCode", "Indeksas", HorizontalAlignment.Left, 60)
                .AddColumn("Street", "Gatvė", HorizontalAlignment.Left, 100)
                .AddColumn("Building", "Namo num.", HorizontalAlignment.Left, 80)
                .AddColumn("Room", "Patalpos num.", HorizontalAlignment.Left, 80)
                .AddColumn("EMAil", "El.paštas", HorizontalAlignment.Left, 80)
                .AddColumn("CanceledReason", "Anuliavimo priežastis", HorizontalAlignment.Left, 120)
                .AddColumn("CanceledDate", "Anuliavimo data", HorizontalAlignment.Left, 80)
            End If
        End With

        ' The query is keyed by the same prefixed id as the tax history, but it asks for the
        ' renter client history.
        Dim oResult As DalriVan.BOResult = BCMainUI.Properties("DO1200600_GetRenterClientHistory", "O1200600" & selectedRow("OriginalID").ToString)
        Dim dt As DataTable
        If oResult.ErrCode = ErrorCode.OK Then
            dt = oResult.Ds.Tables(0)
        Else
            MessageError(oResult.ErrDescription)
            Exit Sub
        End If
        oResult = Nothing
        Dim PreviousDR As ListViewItem
        PreviousDR = Nothing
        Dim MasterID As Integer = 0
        For Each dr As DataRow In dt.Rows
            ' A heading is added only when OriginalID changes between consecutive rows, with the
            ' same first-row behaviour as in FillAreaTaxes.
            If MasterID <> dr("OriginalID") Then
                MakeGroupRow(lvwAreaClients, dr("ClientName").ToString)
                MasterID = dr("OriginalID")
            End If
            With lvwAreaClients.Items.Add(dr("UserName").ToString)
                If dr("Action") = 0 Then
                    .UseItemStyleForSubItems = True
                    .Font = StrikeOutBoldFont
                    .ForeColor = GreyColor
                Else
                    .UseItemStyleForSubItems = False
                End If

                With .SubItems
                    .Add(GetActionLT(dr("Action")))
                    .Add(dr("ActionDate").ToString)
                    Dim lvItem As ListViewItem.ListViewSubItem = .Add(dr("ClientName").ToString)
                    lvItem.Tag = dr("RenterClientID")
                    ' The client cell is compared by its RenterClientID Tag, not by the displayed
                    ' name.
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(3).Tag <> lvItem.Tag) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    If Not dr.IsNull("ValidFrom") Then
                        lvItem = .Add(CDate(dr("ValidFrom")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(4).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add(String.Empty)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(4).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If

                    If Not dr.IsNull("ValidTo") Then
                        lvItem = .Add(CDate(dr("ValidTo")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(5).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add(String.Empty)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(5).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If

                    lvItem = .Add(dr("ClientArea").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(6).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    ' A null IncludeInCount is shown as "Ne", the same as 0. A change between null
                    ' and 0 is therefore not highlighted.
                    If Not dr.IsNull("IncludeInCount") AndAlso dr("IncludeInCount") = 1 Then
                        lvItem = .Add("Taip")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(7).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add("Ne")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(7).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If

                    lvItem = .Add(dr("Note").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(8).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If
                    lvItem = .Add(dr("Region").ToString)
                    lvItem.Tag = dr("RegionID").ToString
                    ' The region is compared by its RegionID stored as a string, so a change of
                    ' region name without a change of id is not highlighted.
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(9).Tag <> lvItem.Tag) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("PostCode").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(10).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Street").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(11).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Building").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(12).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Room").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(13).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Email").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(14).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("CanceledReason").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(15).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    If Not dr.IsNull("CanceledDate") Then
                        lvItem = .Add(CDate(dr("CanceledDate")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(16).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add(String.Empty)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(16).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If
                End With
            End With
            PreviousDR = lvwAreaClients.Items(lvwAreaClients.Items.Count - 1)
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Only the first selected item is used. Its DataRow is passed to the three area loaders in
    ''' turn, and each makes its own backend call. A click on empty space or on a row without a Tag
    ''' leaves the detail lists unchanged.
    ''' </summary>
    Private Sub lvwAreaHistory_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwAreaHistory.MouseUp

        If Me.lvwAreaHistory.SelectedItems.Count = 0 Then Exit Sub
        If Me.lvwAreaHistory.SelectedItems(0).Tag Is Nothing Then Exit Sub
        ' All three loaders read OriginalID from the same row, so the details, taxes and clients
        ' panes always describe one area record.
        FillAreaDetails(Me.lvwAreaHistory.SelectedItems(0).Tag)
        FillAreaTaxes(Me.lvwAreaHistory.SelectedItems(0).Tag)
        FillAreaClients(Me.lvwAreaHistory.SelectedItems(0).Tag)

    End Sub
#End Region

#Region "ClientHistory"
#Region "Init_Controls"
    ''' <summary>
    ''' Restores the client tab's selector and date range. With no saved choice, the selector is
    ''' bound to the default id shown, which is the same string FillClientAreaDetails uses as its
    ''' key prefix.
    ''' </summary>
    Private Sub Init_Client()
        ' The saved value is an object id written by txtSClient_AfterSelect under the same key.
        txtSClient.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(BCSystem.BCSettings.GetBCSettings(conRenterHistory, conRenterHistorySelectedOIDR, "O1200100"))
        dtpValidFrom.DateTimePicker.Value = CDate(BCSystem.BCSettings.GetBCSettings(conRenterHistory, conClientFrom, Date.Now.ToShortDateString))
        dtpValidTo.DateTimePicker.Value = CDate(BCSystem.BCSettings.GetBCSettings(conRenterHistory, conClientTo, Date.Now.ToShortDateString))
    End Sub
    Private Sub dtpValidFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpValidFrom.ValueChanged
        BCSystem.BCSettings.SaveBCSettings(conRenterHistory, conClientFrom, Me.dtpValidFrom.DateTimePicker.Value.ToShortDateString)
    End Sub

    Private Sub dtpValidTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpValidTo.ValueChanged
        BCSystem.BCSettings.SaveBCSettings(conRenterHistory, conClientTo, Me.dtpValidTo.DateTimePicker.Value.ToShortDateString)
    End Sub

    ''' <summary>
    ''' Reads SelectedOIDR from the named control rather than from sender. Both refer to the same
    ''' selector here.
    ''' </summary>
    Private Sub txtSClient_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSClient.AfterSelect
        BCSystem.BCSettings.SaveBCSettings(conRenterHistory, conRenterHistorySelectedOIDR, Me.txtSClient.SelectedOIDR)
    End Sub


#End Region

    ''' <summary>
    ''' Runs when the client tab is active and Fill is pressed. It builds the columns once, clears
    ''' the list, queries GetRenterClientCenterHistory and lists one row per client record, keeping
    ''' each DataRow on the item's Tag.
    ''' </summary>
    Private Sub fillClientHistory()

        Cursor.Current = Cursors.WaitCursor

        With Me.lvwClientHistory
            If .Columns.Count = 0 Then
                .AddColumn("ClientName", "Pavadinimas", HorizontalAlignment.Left, 200)
                .AddColumn("ActionDate", "Panaikinimo data", HorizontalAlignment.Left, 140)
                .AddColumn("UserName", "Vartotojas", HorizontalAlignment.Left, 170)
            End If
        End With

        lvwClientHistory.Items.Clear()
        ' Three single-quoted, comma-separated values in the order client, start date, end date.
        ' The dates are short date strings in the current culture.
        Dim oResult As DalriVan.BOResult = Me.BCObjectUIO.Properties("GetRenterClientCenterHistory", "'" & txtSClient.SelectedOIDR & "','" & dtpValidFrom.DateTimePicker.Value.ToShortDateString & "','" & dtpValidTo.DateTimePicker.Value.ToShortDateString & "'")
        If oResult.ErrCode <> ErrorCode.OK Then MessageError(oResult.ErrDescription) : Cursor.Current = Cursors.Default : Exit Sub
        Dim dt As DataTable = oResult.Ds.Tables(0)
        oResult = Nothing
        For Each dr As DataRow In dt.Rows
            With lvwClientHistory.Items.Add(dr("ClientName").ToString)
                .SubItems.Add(dr("ActionDate").ToString)
                .SubItems.Add(dr("UserName").ToString)

                .Tag = dr
            End With
        Next
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Cancel is set to the result of comparing GroupFlag with 0. Nodes whose row has GroupFlag 0
    ''' cannot be chosen, and any other value lets the click through.
    ''' </summary>
    Private Sub txtSClient_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSClient.BCTreeViewNodeClick
        e.Cancel = e.Row("GroupFlag") = 0
    End Sub
#Region "FillRenterClientDetails"

    ''' <summary>
    ''' Lists every revision of the selected client, as returned by
    ''' GetRenterClientCenterHistoryDetails. Sub-item indexes follow the column order below (3 code,
    ''' 4 client, 5 payer, 6 and 7 dates, 8 description, 9 note).
    ''' </summary>
    Private Sub FillRenterClientDetails(ByVal SelectedRow As DataRow)

        ' The columns are cleared on every call, so the block below rebuilds them each time, and
        ' any column resizing by the user is lost on the next click.
        Me.lvwClientHistoryDetails.Columns.Clear()
        Me.lvwClientHistoryDetails.Items.Clear()
        With Me.lvwClientHistoryDetails
            If .Columns.Count = 0 Then
                .AddColumn("UserName", "Vartotojas", HorizontalAlignment.Left, 150)
                .AddColumn("ActionLT", "Veiksmas", HorizontalAlignment.Left, 120)
                .AddColumn("ActionDate", "Koreg. data", HorizontalAlignment.Left, 120)
                .AddColumn("ClientInternalCode", "Numeris", HorizontalAlignment.Left, 90)
                .AddColumn("ClientName", "Klientas", HorizontalAlignment.Left, 140)
                .AddColumn("PayerName", "Mokėtojas", HorizontalAlignment.Left, 140)
                .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 80)
                .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 80)
                .AddColumn("Description", "Papildoma informacija", HorizontalAlignment.Left, 150)
                .AddColumn("Note", "Pastaba", HorizontalAlignment.Left, 130)
            End If
        End With

        Dim oResult As DalriVan.BOResult = Me.BCObjectUIO.Properties("GetRenterClientCenterHistoryDetails", SelectedRow("OriginalID").ToString)
        Dim dt As DataTable
        If oResult.ErrCode = ErrorCode.OK Then
            dt = oResult.Ds.Tables(0)
        Else
            MessageError(oResult.ErrDescription)
            Exit Sub
        End If
        oResult = Nothing


        Dim PreviousDR As ListViewItem = Nothing
        For Each dr As DataRow In dt.Rows
            With lvwClientHistoryDetails.Items.Add(dr("UserName").ToString)
                If dr("Action") = 0 Then
                    .UseItemStyleForSubItems = True
                    .Font = StrikeOutBoldFont
                    .ForeColor = GreyColor
                Else
                    .UseItemStyleForSubItems = False
                End If

                With .SubItems
                    .Add(GetActionLT(dr("Action")))
                    .Add(dr("ActionDate").ToString)
                    Dim lvItem As ListViewItem.ListViewSubItem = .Add(dr("ClientInternalCode").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(3).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("ClientName").ToString)
                    ' The client cell is compared by ClientOIDR stored as a string, so a renamed
                    ' client with the same id is not highlighted.
                    lvItem.Tag = dr("ClientOIDR").ToString
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(4).Tag <> lvItem.Tag) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("PayerName").ToString)
                    lvItem.Tag = dr("PayerOIDR").ToString
                    ' The payer is compared by its PayerOIDR Tag in the same way as the client.
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(5).Tag <> lvItem.Tag) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    If Not dr.IsNull("ValidFrom") Then
                        lvItem = .Add(CDate(dr("ValidFrom")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(6).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add("")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(6).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If

                    If Not dr.IsNull("ValidTo") Then
                        lvItem = .Add(CDate(dr("ValidTo")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(7).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add("")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(7).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If

                    lvItem = .Add(dr("Description").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(8).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Note").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(9).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If
                End With
            End With
            PreviousDR = lvwClientHistoryDetails.Items(lvwClientHistoryDetails.Items.Count - 1)
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Wired to lvwClientHistory despite its name. It passes the first selected row's DataRow to
    ''' both client detail loaders, and does nothing when nothing is selected or the item has no
    ''' Tag.
    ''' </summary>
    Private Sub lvwHistory_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwClientHistory.MouseUp
        If Me.lvwClientHistory.SelectedItems.Count = 0 Then Exit Sub
        If Me.lvwClientHistory.SelectedItems(0).Tag Is Nothing Then Exit Sub
        ' Both loaders read OriginalID from the same row, so the two lower lists always describe
        ' one client record.
        FillRenterClientDetails(Me.lvwClientHistory.SelectedItems(0).Tag)
        FillClientAreaDetails(Me.lvwClientHistory.SelectedItems(0).Tag)

    End Sub

#Region "FillClientAreaDetails"
    ''' <summary>
    ''' Lists the area assignments of the selected client, grouped under FullAddress each time
    ''' OriginalID changes. The backend key is the fixed prefix joined to the client's OriginalID,
    ''' and sub-items 3 through 16 follow the column order below.
    ''' </summary>
    Private Sub FillClientAreaDetails(ByVal selectedRow As DataRow)
        Cursor.Current = Cursors.WaitCursor
        lvwClientAreaDetails.Items.Clear()
        With Me.lvwClientAreaDetails
            If .Columns.Count = 0 Then
                .AddColumn("UserName", "Vartotojas", HorizontalAlignment.Left, 150)
                .AddColumn("ActionLT", "Veiksmas", HorizontalAlignment.Left, 120)
                .AddColumn("ActionDate", "Koreg. data", HorizontalAlignment.Left, 140)
                .AddColumn("Address", "Adresas", HorizontalAlignment.Left, 250)
                .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 80)
                .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 80)
                .AddColumn("ClientArea", "Pagal plotą", HorizontalAlignment.Right, 80)
                .AddColumn("IncludeInCount", "Įtraukti į reg. asm. skaičių", HorizontalAlignment.Left, 90)
                .AddColumn("Note", "Pastaba", HorizontalAlignment.Left, 140)
                .AddColumn("Region", "Gyvenvietė", HorizontalAlignment.Left, 140)
                .AddColumn("PostCode", "Indeksas", HorizontalAlignment.Left, 60)
                .AddColumn("Street", "Gatvė", HorizontalAlignment.Left, 100)
                .AddColumn("Building", "Namo num.", HorizontalAlignment.Left, 80)
                .AddColumn("Room", "Patalpos num.", HorizontalAlignment.Left, 80)
                .AddColumn("EMAil", "El.paštas", HorizontalAlignment.Left, 80)
                .AddColumn("CanceledReason", "Anuliavimo priežastis", HorizontalAlignment.Left, 120)
                .AddColumn("CanceledDate", "Anuliavimo data", HorizontalAlignment.Left, 80)
            End If
        End With

        ' This uses the form's object UIO, whereas the two area-side loaders call BCMainUI.
        Dim oResult As DalriVan.BOResult = Me.BCObjectUIO.Properties("GetRenterClientAreaHistory", "O1200100" & selectedRow("OriginalID").ToString)
        Dim dt As DataTable
        If oResult.ErrCode = ErrorCode.OK Then
            dt = oResult.Ds.Tables(0)
        Else
            MessageError(oResult.ErrDescription)
            Exit Sub
        End If
        oResult = Nothing
        Dim PreviousDR As ListViewItem = Nothing
        Dim MasterID As Integer = 0
        For Each dr As DataRow In dt.Rows
            ' A heading is added only when OriginalID changes between consecutive rows. The
            ' heading text is the address of the first row in the group.
            If MasterID <> dr("OriginalID") Then
                MakeGroupRow(lvwClientAreaDetails, dr("FullAddress").ToString)
                MasterID = dr("OriginalID")
            End If
            With lvwClientAreaDetails.Items.Add(dr("UserName").ToString)
                If dr("Action") = 0 Then
                    .UseItemStyleForSubItems = True
                    .Font = StrikeOutBoldFont
                    .ForeColor = GreyColor
                Else
                    .UseItemStyleForSubItems = False
                End If

                With .SubItems
                    .Add(GetActionLT(dr("Action")))
                    .Add(dr("ActionDate").ToString)
                    Dim lvItem As ListViewItem.ListViewSubItem = .Add(dr("FullAddress").ToString)
                    ' The address cell is compared by RenterAddressAreaID, so a different area
                    ' with the same address text still counts as a change.
                    lvItem.Tag = dr("RenterAddressAreaID")
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(3).Tag <> lvItem.Tag) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    If Not dr.IsNull("ValidFrom") Then
                        lvItem = .Add(CDate(dr("ValidFrom")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(4).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add("")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(4).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If

                    If Not dr.IsNull("ValidTo") Then
                        lvItem = .Add(CDate(dr("ValidTo")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(5).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add("")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(5).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If

                    lvItem = .Add(dr("ClientArea").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(6).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    ' Here a null IncludeInCount adds an empty cell with default styling and no
                    ' comparison, unlike FillAreaClients, which shows "Ne". A later row with
                    ' "Taip" or "Ne" is then compared with that empty text and highlighted.
                    If dr.IsNull("IncludeInCount") Then
                        .Add("")
                    ElseIf dr("IncludeInCount") = 1 Then
                        lvItem = .Add("Taip")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(7).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add("Ne")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(7).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    End If

                    lvItem = .Add(dr("Note").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(8).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Region").ToString)
                    lvItem.Tag = dr("RegionID").ToString
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(9).Tag <> lvItem.Tag) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("PostCode").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(10).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Street").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(11).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Building").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(12).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Room").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(13).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("Email").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(14).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    lvItem = .Add(dr("CanceledReason").ToString)
                    If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(15).Text <> lvItem.Text) Then
                        lvItem.Font = BoldFont
                        lvItem.ForeColor = GreyColor
                    Else
                        lvItem.Font = RegularFont
                        lvItem.ForeColor = RegularColor
                    End If

                    If Not dr.IsNull("CanceledDate") Then
                        lvItem = .Add(CDate(dr("CanceledDate")).ToShortDateString)
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(16).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If
                    Else
                        lvItem = .Add("")
                        If (Not PreviousDR Is Nothing) AndAlso (PreviousDR.SubItems(16).Text <> lvItem.Text) Then
                            lvItem.Font = BoldFont
                            lvItem.ForeColor = GreyColor
                        Else
                            lvItem.Font = RegularFont
                            lvItem.ForeColor = RegularColor
                        End If

                    End If
                End With
            End With
            ' The row just built becomes the reference for the next revision. Group headings never
            ' take this role.
            PreviousDR = lvwClientAreaDetails.Items(lvwClientAreaDetails.Items.Count - 1)
        Next
        Cursor.Current = Cursors.Default
    End Sub
#End Region
#End Region

End Class
