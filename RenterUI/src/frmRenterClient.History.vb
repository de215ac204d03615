' Builds the change-history list lvwHistory for a renter client, switching between client-record
' history and area-assignment history when a group in lvwGroupHistory is clicked. Each fill clears
' and recreates the columns, can insert a bold row built from the current form values or from the
' stored area record, then appends one row per history DataRow. Each cell is compared with the
' same column of the row directly above it, and a cell that differs gets DeletedColor as its
' background, so the list reads as a chain of changes. Deleted area rows are drawn struck through
' in gray, and the row whose ID matches the requested one is selected and scrolled into view.
Partial Public Class frmRenterClient
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' Bold strikeout font for deleted area rows; it stays Nothing until FillDeletedClients first
    ''' needs it, is then built from lvwHistory's font, and is reused for every later deleted row.
    ''' </summary>
    Private DeletedRowFont As Font

    ''' <summary>
    ''' On the first click with a selection this handler only clears the first-time flag and runs
    ''' FillHistory. On later clicks it rebuilds lvwHistory for the chosen group, unless that group
    ''' is already shown.
    ''' </summary>
    Private Sub lvwGroupHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwGroupHistory.Click
        'Jei buvo paspaustas "Klientai" arba "Klientų plotas" group antraste, užkraunama istorija.
        If boolFirstTimeHistory Then
            If Not lvwGroupHistory.SelectedItems.Count = 0 Then
                boolFirstTimeHistory = False
                FillHistory()
            End If
            Exit Sub
        End If


        If Not lvwGroupHistory.SelectedItems.Count = 0 Then
            If lvwGroupHistory.SelectedItems(0) Is Nothing Then Exit Sub
            ' Clicking the group that is already displayed does nothing, which keeps its selection
            ' and scroll position from being rebuilt.
            If SelectedHistoryGroup = lvwGroupHistory.SelectedItems(0).Tag.ToString() Then Exit Sub

            ' boolFilling stays raised for the whole fill and the tab change, so a click arriving
            ' while it is set returns here instead of starting a second fill over a half-built
            ' list.
            If boolFilling Then Exit Sub
            boolFilling = True
            Select Case lvwGroupHistory.SelectedItems(0).Tag.ToString()
                Case conLVG_CLIENT
                    ' When the second subitem carries a Tag, its "ID" entry is passed on so that
                    ' the matching history row gets selected; otherwise ID defaults to 0.
                    If lvwGroupHistory.SelectedItems(0).SubItems.Count > 1 AndAlso lvwGroupHistory.SelectedItems(0).SubItems(1).Tag IsNot Nothing Then
                        FillRenterClientFullHistory(lvwGroupHistory.SelectedItems(0).SubItems(1).Tag.item("ID"))
                    Else
                        FillRenterClientFullHistory()
                    End If
                    ' The tab selection follows the group: index 0 for client history and index 1
                    ' for area history.
                    cmbTab.SelectedIndex = 0

                Case conLVG_AREA
                    If lvwGroupHistory.SelectedItems(0).SubItems.Count > 1 AndAlso lvwGroupHistory.SelectedItems(0).SubItems(1).Tag IsNot Nothing Then
                        FillAreatFullHistory(lvwGroupHistory.SelectedItems(0).SubItems(1).Tag.item("ID"))
                    Else
                        FillAreatFullHistory()
                    End If
                    cmbTab.SelectedIndex = 1

            End Select
            boolFilling = False

            ' Remembering the group is what makes the early exit above work on the next click;
            ' LastSelectedTabIndex is set to -1, which differs from any valid tab index.
            SelectedHistoryGroup = lvwGroupHistory.SelectedItems(0).Tag.ToString()
            LastSelectedTabIndex = -1
        End If
    End Sub

#Region "History item filling"
    ''' <summary>
    ''' Rebuilds lvwHistory from dtHistoryClient. The subitem order (3 number, 4 client, 5 payer, 6
    ''' valid from, 7 valid to, 8 description, 9 note, 10 delivery type, 11 email) must match both
    ''' the columns and CreateRenterClientCurrentListItem, because every cell is compared by index
    ''' with the row above.
    ''' </summary>
    Private Sub FillRenterClientFullHistory(Optional ByVal ID As Integer = 0)
        SetCursorWait()

        ' Columns are cleared along with the items because the area history uses a different
        ' column set in the same control.
        lvwHistory.Columns.Clear()
        lvwHistory.Items.Clear()

        With lvwHistory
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
            .AddColumn("InvoiceDeliveryType", "Pranešimo siuntimo būdas", HorizontalAlignment.Left, 130)
            .AddColumn("InvoiceDeliveryEMail", "El. paštas", HorizontalAlignment.Left, 130)

        End With

        ' With no history, the list keeps only its headers, and the bold current row is not added.
        If dtHistoryClient Is Nothing OrElse dtHistoryClient.Rows.Count = 0 Then
            SetCursorDefault()
            Exit Sub
        End If

        Dim LatestListViewItem As System.Windows.Forms.ListViewItem = Nothing
        ' The current-values row is added first and is the comparison base for the first history
        ' row; CreateRenterClientCurrentListItem always assigns an item, so every Nothing check in
        ' the loop below passes here.
        CreateRenterClientCurrentListItem(LatestListViewItem)

        For Each dr As DataRow In dtHistoryClient.Rows
            Dim li As ListViewItem = lvwHistory.Items.Add(dr("UserName").ToString())
            ' Per-subitem styling must be on, or the BackColor set by SetCurrentFontSettings would
            ' be overridden by the item's own style.
            li.UseItemStyleForSubItems = False

            With li.SubItems
                .Add(GetActionLT(dr("Action")))
                .Add(dr("ActionDate").ToString())

                Dim sub1 As ListViewItem.ListViewSubItem
                sub1 = .Add(dr("ClientInternalCode").ToString())
                If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
                    ' Each cell is compared with the same column in the row above. For example, if
                    ' the row above shows number A12 and this row shows A10, this cell's
                    ' background becomes DeletedColor.
                    SetCurrentFontSettings(LatestListViewItem.SubItems(3).Text, sub1.Text, sub1)
                End If


                sub1 = .Add(dr("ClientName").ToString())
                ' The client is compared through the OIDR stored in Tag rather than by displayed
                ' name, so a different name with the same OIDR is not highlighted; the current row
                ' supplies txtSClient.SelectedOIDR at index 4.
                sub1.Tag = dr("ClientOIDR").ToString()

                If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
                    SetCurrentFontSettings(LatestListViewItem.SubItems(4).Tag.ToString(), sub1.Tag.ToString(), sub1)
                End If


                sub1 = .Add(dr("PayerName").ToString())
                sub1.Tag = dr("PayerOIDR").ToString()
                If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
                    SetCurrentFontSettings(LatestListViewItem.SubItems(5).Tag.ToString(), sub1.Tag.ToString(), sub1)
                End If


                ' A null date becomes a single space, the same text the current row uses for an
                ' unchecked ValidTo picker, so an open-ended period on both rows compares equal
                ' and is not highlighted.
                If Not dr.IsNull("ValidFrom") Then
                    sub1 = .Add(CDate(dr("ValidFrom")).ToShortDateString())
                Else
                    sub1 = .Add(" ")
                End If
                If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
                    SetCurrentFontSettings(LatestListViewItem.SubItems(6).Text, sub1.Text, sub1)
                End If


                If Not dr.IsNull("ValidTo") Then
                    sub1 = .Add(CDate(dr("ValidTo")).ToShortDateString())
                Else
                    sub1 = .Add(" ")
                End If
                If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
                    SetCurrentFontSettings(LatestListViewItem.SubItems(7).Text, sub1.Text, sub1)
                End If


                sub1 = .Add(dr("Description").ToString())
                If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
                    SetCurrentFontSettings(LatestListViewItem.SubItems(8).Text, sub1.Text, sub1)
                End If


                sub1 = .Add(dr("Note").ToString())
                If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
                    SetCurrentFontSettings(LatestListViewItem.SubItems(9).Text, sub1.Text, sub1)
                End If


                ' Delivery type is compared as text with the combo box text held in the current
                ' row, so the names returned by getInvoiceDeliveryTypeName decide whether the
                ' first row's cell is highlighted.
                sub1 = .Add(getInvoiceDeliveryTypeName(dr))
                If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
                    SetCurrentFontSettings(LatestListViewItem.SubItems(10).Text, sub1.Text, sub1)
                End If


                sub1 = .Add(dr("InvoiceDeliveryEMail").ToString())
                If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
                    SetCurrentFontSettings(LatestListViewItem.SubItems(11).Text, sub1.Text, sub1)
                End If


                ' Only the row whose ID equals the requested ID is selected; with the default 0, a
                ' row is selected only if its ID is 0.
                li.Selected = (dr("ID") = ID)
            End With

            ' The row just added becomes the base for the next row, so highlights mark differences
            ' between neighbouring rows, not differences from the current values.
            LatestListViewItem = lvwHistory.Items(lvwHistory.Items.Count - 1)
        Next

        ' Scrolls the selected row to the top of the visible area, and Select then gives the list
        ' focus.
        If lvwHistory.SelectedItems.Count > 0 Then
            lvwHistory.TopItem = lvwHistory.SelectedItems(0)
        End If

        lvwHistory.Select()

        SetCursorDefault()
    End Sub

    ''' <summary>
    ''' Maps the stored delivery code to display text. A table without the column yields an empty
    ''' string, null or 0 yields the postal option, 1 yields the e-mail option, and any other value
    ''' yields the do-not-send option.
    ''' </summary>
    Private Function getInvoiceDeliveryTypeName(ByVal r As DataRow) As String
        If Not r.Table.Columns.Contains("InvoiceDeliveryType") Then Return String.Empty
        If r.IsNull("InvoiceDeliveryType") OrElse r("InvoiceDeliveryType") = 0 Then Return "Siųsti paštu"
        If r("InvoiceDeliveryType") = 1 Then Return "Siųsti el.paštu"
        Return "Nesiųsti"
    End Function

    ''' <summary>
    ''' Builds the bold row from the values now on the form and appends it to lvwHistory, returning
    ''' it through li. The first three cells are blank because user, action and date apply only to
    ''' history rows; the rest follow the column order of FillRenterClientFullHistory, with the
    ''' client and payer OIDRs kept in Tag for comparison.
    ''' </summary>
    Private Sub CreateRenterClientCurrentListItem(ByRef li As ListViewItem)
        li = New ListViewItem
        ' Item-level style is used so the whole row, including every subitem, shows in BoldFont.
        li.UseItemStyleForSubItems = True
        li.Font = BoldFont

        li.SubItems(0).Text = String.Empty
        li.SubItems.Add(String.Empty)
        li.SubItems.Add(String.Empty)

        li.SubItems.Add(txtNumber.Text)

        Dim sub1 As ListViewItem.ListViewSubItem
        sub1 = li.SubItems.Add(txtSClient.textBox.Text)
        sub1.Tag = txtSClient.SelectedOIDR

        sub1 = li.SubItems.Add(txtSPayer.textBox.Text)
        sub1.Tag = txtSPayer.SelectedOIDR


        li.SubItems.Add(dtpValidFrom.DateTimePicker.Value.ToShortDateString)
        ' An unchecked ValidTo picker is shown as a single space, matching how null ValidTo values
        ' appear in history rows.
        If dtpValidTo.DateTimePicker.Checked Then
            li.SubItems.Add(dtpValidTo.DateTimePicker.Value.ToShortDateString)
        Else
            li.SubItems.Add(" ")
        End If

        li.SubItems.Add(txtDescription.Text)
        li.SubItems.Add(txtNote.Text)

        li.SubItems.Add(cmbInvoceDelivery.Text)
        li.SubItems.Add(txtEmail.Text)


        lvwHistory.Items.Add(li)
    End Sub


    ''' <summary>
    ''' Rebuilds lvwHistory from dtHistoryArea in table order, grouped by OriginalID. Each group
    ''' starts with a group item and, when its first record is not deleted, a bold row of the stored
    ''' current values that the first history row is compared with.
    ''' </summary>
    Private Sub FillAreatFullHistory(Optional ByVal ID As Integer = 0)
        SetCursorWait()

        lvwHistory.Columns.Clear()
        lvwHistory.Items.Clear()

        With lvwHistory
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
            .AddColumn("ostCode", "Indeksas", HorizontalAlignment.Left, 60)
            .AddColumn("Street", "Gatvė", HorizontalAlignment.Left, 100)
            .AddColumn("Building", "Namo num.", HorizontalAlignment.Left, 80)
            .AddColumn("Room", "Patalpos num.", HorizontalAlignment.Left, 80)
            .AddColumn("EMAil", "El.paštas", HorizontalAlignment.Left, 80)
            .AddColumn("CanceledReason", "Anuliavimo priežastis", HorizontalAlignment.Left, 120)
            .AddColumn("CanceledDate", "Anuliavimo data", HorizontalAlignment.Left, 80)
        End With

        ' Empty or missing history leaves only the headers.
        If dtHistoryArea Is Nothing OrElse dtHistoryArea.Rows.Count = 0 Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim LatestListViewItem As System.Windows.Forms.ListViewItem = Nothing
        ' Holds the OriginalID of the previous row. Rows sharing an OriginalID must be adjacent,
        ' or a group item and a current row are emitted again each time the value reappears.
        ' Because this starts at 0, a first row whose OriginalID is 0 does not open a group.
        Dim PreviosOriginalID As Integer = 0

        For Each dr As DataRow In dtHistoryArea.Rows
            If PreviosOriginalID <> dr("OriginalID") Then
                '1 Prideti grupe
                CreateGroupItem(dr)
                PreviosOriginalID = dr("OriginalID")

                '2 Prideti Pagrindini nauja irasa, jei keitimas itpacti laikotarpyje
                If dr("Action") > 0 Then
                    ' The stored record is looked up and appended as the comparison base. If the
                    ' lookup finds nothing, LatestListViewItem becomes Nothing and the next
                    ' updated row is drawn without highlights; a group that starts with a deleted
                    ' row gets no current row.
                    CreateClientCurrentListItem(LatestListViewItem, PreviosOriginalID)
                End If
            End If

            ' Action 0 marks a deleted record, which is drawn struck through with no comparison.
            ' In both branches the returned row becomes the base for the next row of the group.
            If dr("Action") = 0 Then
                '3 Jei trinta
                LatestListViewItem = FillDeletedClients(dr, ID)
            Else
                LatestListViewItem = FillUpdatedArea(dr, LatestListViewItem, ID)
            End If

        Next

        lvwHistory.Select()

        If lvwHistory.SelectedItems.Count > 0 Then
            lvwHistory.TopItem = lvwHistory.SelectedItems(0)
        End If

        SetCursorDefault()

    End Sub


    ''' <summary>
    ''' Appends a deleted area record, with its data cells in DeletedRowFont and dark gray, and
    ''' makes no comparison with the previous row. The address and region Tags are still set because
    ''' a following updated row compares its Tags with this row's Tags at indexes 3 and 9.
    ''' </summary>
    Private Function FillDeletedClients(ByVal Row As DataRow, Optional ByVal ID As Integer = 0) As ListViewItem
        If DeletedRowFont Is Nothing Then DeletedRowFont = New Font(lvwHistory.Font, FontStyle.Bold Or FontStyle.Strikeout)
        Dim li As ListViewItem = lvwHistory.Items.Add(Row("UserName").ToString())
        li.UseItemStyleForSubItems = False
        With li.SubItems
            .Add(GetActionLT(Row("Action")))
            .Add(Row("ActionDate").ToString())

            Dim sub1 As ListViewItem.ListViewSubItem
            sub1 = .Add(Row("FullAddress").ToString())
            sub1.Tag = Row("RenterAddressAreaID")
            sub1.Font = DeletedRowFont
            sub1.ForeColor = Drawing.Color.DarkGray

            If Not Row.IsNull("ValidFrom") Then
                sub1 = .Add(CDate(Row("ValidFrom")).ToShortDateString())
                sub1.Font = DeletedRowFont
                sub1.ForeColor = Drawing.Color.DarkGray
            Else
                ' A null date is added as a plain space without the strikeout style.
                .Add(" ")
            End If

            If Not Row.IsNull("ValidTo") Then
                sub1 = .Add(CDate(Row("ValidTo")).ToShortDateString())
                sub1.Font = DeletedRowFont
                sub1.ForeColor = Drawing.Color.DarkGray
            Else
                .Add(" ")
            End If

            sub1 = .Add(Row("ClientArea").ToString())
            sub1.Font = DeletedRowFont
            sub1.ForeColor = Drawing.Color.DarkGray

            If Row.IsNull("IncludeInCount") Then
                .Add(String.Empty)
            ElseIf Row("IncludeInCount") = 1 Then
                sub1 = .Add("Taip")
                sub1.Font = DeletedRowFont
                sub1.ForeColor = Drawing.Color.DarkGray
            Else
                sub1 = .Add("Ne")
                sub1.Font = DeletedRowFont
                sub1.ForeColor = Drawing.Color.DarkGray
            End If

            sub1 = .Add(Row("Note").ToString())
            sub1.Font = DeletedRowFont
            sub1.ForeColor = Drawing.Color.DarkGray

            ' The region name is the Preview of the object that
            ' BCObjectUIO.BCMainUI.GetObjectUIOtemp returns for a key made of a fixed prefix and
            ' RegionID; this cell and the cancel reason keep the normal font.
            sub1 = .Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001619" & Row("RegionID").ToString, False).Preview)
            sub1.Tag = Row("RegionID").ToString

            sub1 = .Add(Row("PostCode").ToString())
            sub1.Font = DeletedRowFont
            sub1.ForeColor = Drawing.Color.DarkGray

            sub1 = .Add(Row("Street").ToString())
            sub1.Font = DeletedRowFont
            sub1.ForeColor = Drawing.Color.DarkGray

            sub1 = .Add(Row("Building").ToString())
            sub1.Font = DeletedRowFont
            sub1.ForeColor = Drawing.Color.DarkGray

            sub1 = .Add(Row("Room").ToString())
            sub1.Font = DeletedRowFont
            sub1.ForeColor = Drawing.Color.DarkGray

            sub1 = .Add(Row("Email").ToString())
            sub1.Font = DeletedRowFont
            sub1.ForeColor = Drawing.Color.DarkGray

            .Add(Row("CanceledReason").ToString())

            If Not Row.IsNull("CanceledDate") Then
                sub1 = .Add(CDate(Row("CanceledDate")).ToShortDateString())
                sub1.Font = DeletedRowFont
                sub1.ForeColor = Drawing.Color.DarkGray
            Else
                .Add(" ")
            End If

            ' Selection uses the same ID match as the other fills.
            li.Selected = (Row("ID") = ID)
        End With

        ' The last item in the list is the one just added, so this returns li.
        Return lvwHistory.Items(lvwHistory.Items.Count - 1)
    End Function

    ''' <summary>
    ''' Appends an updated area record and highlights each cell that differs from the same column of
    ''' LatestListViewItem, which is the group's current row, a deleted row or the previous updated
    ''' row. When LatestListViewItem is Nothing, the row is added with no highlights.
    ''' </summary>
    Private Function FillUpdatedArea(ByVal Row As DataRow, ByVal LatestListViewItem As ListViewItem, Optional ByVal ID As Integer = 0) As ListViewItem
        Dim li As ListViewItem = lvwHistory.Items.Add(Row("UserName").ToString())
        li.UseItemStyleForSubItems = False

        Dim sub1 As ListViewItem.ListViewSubItem = li.SubItems.Add(GetActionLT(Row("Action")))
        ' The area ID is also stored on the action cell.
        sub1.Tag = Row("RenterAddressAreaID")

        li.SubItems.Add(Row("ActionDate").ToString())

        sub1 = li.SubItems.Add(Row("FullAddress").ToString())
        sub1.Tag = Row("RenterAddressAreaID")

        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            ' The address is compared by the RenterAddressAreaID held in Tag, not by text, because
            ' the current row shows the address with the area in brackets and its text would
            ' always differ.
            SetCurrentFontSettings(LatestListViewItem.SubItems(3).Tag.ToString(), Row("RenterAddressAreaID").ToString(), sub1)
        End If

        If Not Row.IsNull("ValidFrom") Then
            sub1 = li.SubItems.Add(CDate(Row("ValidFrom")).ToShortDateString())
        Else
            sub1 = li.SubItems.Add(" ")
        End If
        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            SetCurrentFontSettings(LatestListViewItem.SubItems(4).Text, sub1.Text, sub1)
        End If

        If Not Row.IsNull("ValidTo") Then
            sub1 = li.SubItems.Add(CDate(Row("ValidTo")).ToShortDateString())
        Else
            sub1 = li.SubItems.Add(" ")
        End If
        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            SetCurrentFontSettings(LatestListViewItem.SubItems(5).Text, sub1.Text, sub1)
        End If

        sub1 = li.SubItems.Add(Row("ClientArea").ToString())
        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            SetCurrentFontSettings(LatestListViewItem.SubItems(6).Text, Row("ClientArea").ToString(), sub1)
        End If

        ' A null IncludeInCount shows a space and is never highlighted, whatever the row above
        ' shows.
        If Row.IsNull("IncludeInCount") Then
            sub1 = li.SubItems.Add(" ")
        ElseIf Row("IncludeInCount") = 1 Then
            sub1 = li.SubItems.Add("Taip")
            If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
                SetCurrentFontSettings(LatestListViewItem.SubItems(7).Text, sub1.Text, sub1)
            End If
        Else
            sub1 = li.SubItems.Add("Ne")
            If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
                SetCurrentFontSettings(LatestListViewItem.SubItems(7).Text, sub1.Text, sub1)
            End If
        End If

        sub1 = li.SubItems.Add(Row("Note").ToString())
        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            SetCurrentFontSettings(LatestListViewItem.SubItems(8).Text, sub1.Text, sub1)
        End If

        sub1 = li.SubItems.Add(Row("Region").ToString())
        sub1.Tag = Row("RegionID").ToString()

        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            ' Region is compared by the RegionID in Tag, because the row above may show region
            ' text from the object Preview rather than from this row's Region column.
            SetCurrentFontSettings(LatestListViewItem.SubItems(9).Tag.ToString(), sub1.Tag.ToString(), sub1)
        End If

        sub1 = li.SubItems.Add(Row("PostCode").ToString())
        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            SetCurrentFontSettings(LatestListViewItem.SubItems(10).Text, sub1.Text, sub1)
        End If

        sub1 = li.SubItems.Add(Row("Street").ToString())
        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            SetCurrentFontSettings(LatestListViewItem.SubItems(11).Text, sub1.Text, sub1)
        End If


        sub1 = li.SubItems.Add(Row("Building").ToString())
        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            SetCurrentFontSettings(LatestListViewItem.SubItems(12).Text, sub1.Text, sub1)
        End If


        sub1 = li.SubItems.Add(Row("Room").ToString())
        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            SetCurrentFontSettings(LatestListViewItem.SubItems(13).Text, sub1.Text, sub1)
        End If


        sub1 = li.SubItems.Add(Row("Email").ToString())
        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            SetCurrentFontSettings(LatestListViewItem.SubItems(14).Text, sub1.Text, sub1)
        End If


        sub1 = li.SubItems.Add(Row("CanceledReason").ToString())
        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            SetCurrentFontSettings(LatestListViewItem.SubItems(15).Text, sub1.Text, sub1)
        End If

        If Not Row.IsNull("CanceledDate") Then
            sub1 = li.SubItems.Add(CDate(Row("CanceledDate")).ToShortDateString())
        Else
            sub1 = li.SubItems.Add(" ")
        End If
        If LatestListViewItem IsNot Nothing Then 'Jei keitimas itpacti laikotarpyje
            SetCurrentFontSettings(LatestListViewItem.SubItems(16).Text, sub1.Text, sub1)
        End If

        li.Selected = (Row("ID") = ID)

        Return lvwHistory.Items(lvwHistory.Items.Count - 1)
    End Function

    ''' <summary>
    ''' Highlights a cell by setting its background to DeletedColor when the previous and current
    ''' strings differ; equal values leave the background untouched. It changes only BackColor, and
    ''' the change shows only on items whose UseItemStyleForSubItems is False.
    ''' </summary>
    Private Sub SetCurrentFontSettings(ByVal PreviousValue As String, ByVal CurrentValue As String, ByVal SubItem As ListViewItem.ListViewSubItem)
        If PreviousValue <> CurrentValue Then
            SubItem.BackColor = DeletedColor
        End If
    End Sub

    ''' <summary>
    ''' Looks up the record with ID AreaClientID in the RenterAreaClients table of BCObjectUIO.Ds.
    ''' When found, it appends the record as a bold current row laid out in the same 17 cells as
    ''' FillUpdatedArea; when not found, li is set to Nothing and nothing is added.
    ''' </summary>
    Private Sub CreateClientCurrentListItem(ByRef li As ListViewItem, ByVal AreaClientID As Integer)
        li = New ListViewItem

        ' The With block runs the filter once; when several rows match, only the first is used.
        With BCObjectUIO.Ds.Tables("RenterAreaClients").Select("ID=" & AreaClientID.ToString())
            Dim sAddress As String = String.Empty
            If .Length > 0 Then
                li.UseItemStyleForSubItems = True
                li.Font = BoldFont

                li.SubItems(0).Text = String.Empty
                li.SubItems.Add(String.Empty)
                li.SubItems.Add(String.Empty)
                If .First.IsNull("ClientArea") Then
                    sAddress = .First()("AreaAddress").ToString()
                Else
                    ' When ClientArea is present, the address shows it in brackets, e.g.
                    ' AreaAddress A and ClientArea 40 give "A [40]". This text is never compared;
                    ' the Tag below is.
                    sAddress = String.Format("{0} [{1}]", .First()("AreaAddress"), .First()("ClientArea"))
                End If

                Dim sub1 As ListViewItem.ListViewSubItem
                sub1 = li.SubItems.Add(sAddress)
                sub1.Tag = .First()("RenterAddressAreaID")

                ' ValidFrom must be non-null here, since CDate is applied to it directly.
                li.SubItems.Add(CDate(.First()("ValidFrom")).ToShortDateString())

                If Not .First.IsNull("ValidTo") Then
                    li.SubItems.Add(CDate(.First()("ValidTo")).ToShortDateString())
                Else
                    li.SubItems.Add(" ")
                End If

                li.SubItems.Add(.First()("ClientArea").ToString())

                ' A null IncludeInCount is shown as an empty string here, so a following history
                ' row showing Taip or Ne is highlighted against it.
                If .First.IsNull("IncludeInCount") Then
                    li.SubItems.Add("")
                ElseIf .First()("IncludeInCount") = 1 Then
                    li.SubItems.Add("Taip")
                Else
                    li.SubItems.Add("Ne")
                End If

                li.SubItems.Add(.First()("Note").ToString())

                sub1 = li.SubItems.Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001619" & .First()("RegionID").ToString, False).Preview)
                sub1.Tag = .First()("RegionID").ToString

                li.SubItems.Add(.First()("PostCode").ToString())

                li.SubItems.Add(.First()("Street").ToString())

                li.SubItems.Add(.First()("Building").ToString())

                li.SubItems.Add(.First()("Room").ToString())

                li.SubItems.Add(.First()("Email").ToString())

                li.SubItems.Add(.First()("CanceledReason").ToString())

                If Not .First.IsNull("CanceledDate") Then
                    li.SubItems.Add(CDate(.First()("CanceledDate")).ToShortDateString())
                Else
                    li.SubItems.Add(" ")
                End If

                lvwHistory.Items.Add(li)
            Else
                ' Returning Nothing makes the following updated row skip all comparisons.
                li = Nothing
            End If
        End With
    End Sub
#End Region

End Class
