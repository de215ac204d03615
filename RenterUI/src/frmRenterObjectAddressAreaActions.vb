' Shows and applies the follow-up changes needed after a premise's valid-to date or purpose has
' been changed, chosen by CurrentAction. Load fills up to three list views from the open rows of
' BCObjectUIO.Ds. The ItemAdd and ItemAdding handlers work out each row's end date through server
' calls made via BCObjectUIO.Properties, falling back to a local date. On save, the checked items
' are written back into the same DataRows: ValidTo and note are set, and the new taxes are copied
' as added rows. CurrentAction and BCObjectUIO must both be set before the form loads.
Imports System
Imports BCBaseViews
Imports BCViews
Imports DalriVan

Imports BCSystem2007

Public Class frmRenterObjectAddressAreaActions

    ''' <summary>
    ''' Load indexes this array and Notes by the numeric value of CurrentAction, so the entries must
    ''' follow the enum's order. A value outside 0 to 2 throws.
    ''' </summary>
    Private Titles() As String = New String() {"", _
                                               "Veiksmai po kliento galiojimo datos pakeitimo", _
                                               "Veiksmai po objekto paskirties pakeitimo"}
    Private Notes() As String = New String() {"", _
                      "Kliento galiojimo datos pakeitimas", _
                      "Objekto paskirties pakeitimas"}

    ''' <summary>
    ''' With the default ActionNon, Load matches no case and leaves every list empty. The note text
    ''' is also empty, so Save stays disabled.
    ''' </summary>
    Public Property CurrentAction As frmRenterObjectAddressArea.AreaAtions = frmRenterObjectAddressArea.AreaAtions.ActionNon

    ''' <summary>
    ''' Supplies the DataSet, the premise's Fields, the image list and the server lookups used
    ''' throughout the form. A Nothing value makes Load throw.
    ''' </summary>
    Public Property BCObjectUIO As BCSystem2007.BCObjectUIO


    Private Sub frmRenterObjectAddressAreaActions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Titles(CurrentAction)
        ' Setting the note fires txtNote_TextChanged, so Save starts enabled whenever the preset
        ' note is non-empty.
        txtNote.Text = Notes(CurrentAction)

        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor repaint before the slow list filling and per-row server calls
        ' start.
        Windows.Forms.Application.DoEvents()

        '========================================
        lvwClosedClients.SmallImageList = BCObjectUIO.BCMainUI.ImageList16
        lvwClosedTaxes.SmallImageList = BCObjectUIO.BCMainUI.ImageList16
        lvwNewTaxes.SmallImageList = BCObjectUIO.BCMainUI.ImageList16
        '
        Select Case CurrentAction
            ' Only the closed-taxes tab remains. Taxes tied to registered persons are filtered
            ' out, so only area taxes are closed.
            Case frmRenterObjectAddressArea.AreaAtions.actionChangeDestination
                ' Šiame variante keičiamas paskirtis, todėl: neliečiami klientai, uždaromi visi plotams netaikomi mokesčiai, 
                ' o tie kurie taikomi plotui -paliekami (t.y. nei veiksmų, nei pakeitimų neatliekama)

                tbcMain.TabPages.Remove(tbpCloseClients)
                tbcMain.TabPages.Remove(tbpNewTaxes)
                ' The True argument excludes rows for which IsTaxByRegistredPersons holds.
                FillClosedTaxes(True)
            ' All three lists are filled. The picker must be set before FillClosedTaxes, because
            ' lvwClosedTaxes_ListItemAdded reads it as the fallback end date.
            Case frmRenterObjectAddressArea.AreaAtions.actionSetUpAreaValidTo
                ' Šiame variante keičiamas kliento galiojimo data (tik plotas), todėl: uždaromi visi klientai ir visi mokesčiai.
                ' Naujai paskaičiuojamas mokesčių galiojimo pabaigos data

                TaxValidTo.Visible = False
                ' The hidden picker holds the premise's new valid-to, which the taxes close at.
                TaxValidTo.DateTimePicker.Value = BCObjectUIO.Fields("ValidTo")
                lvwClosedTaxes.Dock = DockStyle.Fill

                FillClosedClients()
                FillClosedTaxes()
                FillNewTaxes()
        End Select

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub FillClosedClients()
        ' An empty filter and sort with CurrentRows returns every row that is not deleted,
        ' including rows added or modified in this session.
        Dim rows() As DataRow = BCObjectUIO.Ds.Tables("RenterAreaClients").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        ' A client assignment counts as open when it has no ValidTo and is not canceled.
        Dim filteredRows As DataRow() = (From rr As DataRow In rows
                                         Where rr.IsNull("ValidTo") _
                                             AndAlso rr.IsNull("CanceledDate") _
                                         Select rr).ToArray()
        With lvwClosedClients
            .EnableColumnAutoResize = True
            .AddColumn("ClientInternalCode", "Kodas", HorizontalAlignment.Left, 100, False)
            .AddColumn("ClientName", "Pavadinimas", HorizontalAlignment.Left, 300, True)
            .AddColumn("ClientArea", "Plotas", HorizontalAlignment.Right, 80, False, "####0.000")
            .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 70, False, "yyyy.MM.dd")
            ' This column has no format, because lvwClosedClients_ListItemAdded fills its text
            ' with the calculated date.
            .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 70, False)
            .FillRows(filteredRows)
        End With
    End Sub


    Private Sub lvwClosedClients_ListItemAdded(ByVal sender As Object, ByVal e As BCListViewEventArgs) Handles lvwClosedClients.ItemAdd
        ' A client assignment without ClientArea is the same condition that
        ' IsTaxByRegistredPersons checks, and such rows get the arrow icon.
        If (e.Row.IsNull("ClientArea")) Then
            e.Item.ImageKey = "ArrowRight16"
        End If

        ' Uses the server-calculated end date for this assignment. When the call fails or returns
        ' no date, the premise's ValidTo is used instead. If both are null, the cell stays empty.
        Dim calcDateTo As Date? = GetMaxClientAreaDate(e.Row("ID"), BCObjectUIO.Fields("ValidTo"))
        e.Item.SubItems("ValidTo").Text = String.Format("{0:yyyy.MM.dd}", calcDateTo)

        ' If calcDateTo is Nothing, the comparison yields Nothing and the branch is skipped. Only
        ' a real, different date greys the cell.
        If calcDateTo <> BCObjectUIO.Fields("ValidTo") Then
            e.Item.UseItemStyleForSubItems = False
            e.Item.SubItems("ValidTo").BackColor = Color.LightGray
        End If

        ' Every client starts checked, and CloseExistingClientAreas processes only checked items.
        e.Item.Checked = True
    End Sub
    ''' <summary>
    ''' Lists the open taxes, meaning those with no ValidTo and not canceled, that will be closed.
    ''' </summary>
    Private Sub FillClosedTaxes(Optional ByVal boolOnlyTaxesByArea As Boolean = False)
        Dim rows() As DataRow = BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        Dim filteredRows As DataRow() = (From rr As DataRow In rows
                                         Where rr.IsNull("ValidTo") _
                                             AndAlso rr.IsNull("CanceledDate") _
                                             AndAlso If(boolOnlyTaxesByArea = True, Not IsTaxByRegistredPersons(rr), True) _
                                         Select rr).ToArray()
        With lvwClosedTaxes
            .EnableColumnAutoResize = True
            .AddColumn("TaxTypeName", "Pavadinimas", HorizontalAlignment.Left, 280, True)
            .AddColumn("Preview", "Klientas", HorizontalAlignment.Left, 200, True)
            .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 70, False, "yyyy.MM.dd")
            .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 70, False)
            .FillRows(filteredRows)
        End With
    End Sub

    Private Sub lvwClosedTaxes_ListItemAdded(ByVal sender As Object, ByVal e As BCListViewEventArgs) Handles lvwClosedTaxes.ItemAdd
        Dim calcDateTo As Date?

        ' Taxes for registered persons can appear only in the valid-to mode, because the other
        ' mode filters them out.
        If IsTaxByRegistredPersons(e.Row) = True Then
            e.Item.ImageKey = "ArrowRight16"
        End If

        Dim lastActionDate As Date
        Select Case CurrentAction
            Case frmRenterObjectAddressArea.AreaAtions.actionChangeDestination
                lastActionDate = BCObjectUIO.Fields("ValidTo")
            Case frmRenterObjectAddressArea.AreaAtions.actionSetUpAreaValidTo
                ' In this mode the picker is hidden; it holds the premise's new valid-to (Load), the
                ' fallback end date.
                lastActionDate = TaxValidTo.DateTimePicker.Value
        End Select

        ' Example: if the server returns a date earlier than lastActionDate, that date is shown
        ' and greyed. If it returns nothing, lastActionDate is shown and the item stays ungreyed.
        calcDateTo = GetMaxTaxDate(e.Row("ID"), lastActionDate)

        e.Item.SubItems("ValidTo").Text = String.Format("{0:yyyy.MM.dd}", calcDateTo)

        ' Ungreyed items keep UseItemStyleForSubItems True, and TaxValidTo_ValueChanged relies on
        ' that to know which end dates it may rewrite.
        If calcDateTo IsNot Nothing Then
            If calcDateTo <> lastActionDate Then
                e.Item.UseItemStyleForSubItems = False
                e.Item.SubItems("ValidTo").BackColor = Color.LightGray
            End If
        End If

        ' Automatiškai tie kurie uždarinėjasi pažymimi
        e.Item.Checked = True
    End Sub

    ''' <summary>
    ''' Rewrites the end date only of items whose date was not calculated by the server. If a tax
    ''' starts after the picked date, its end is set to its own start so it never ends before it
    ''' begins.
    ''' </summary>
    Private Sub TaxValidTo_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TaxValidTo.ValueChanged
        For Each item As ListViewItem In lvwClosedTaxes.Items
            If item.UseItemStyleForSubItems = True Then
                ' CDate parses the displayed start text using the current culture.
                If CDate(item.SubItems("ValidFrom").Text) <= TaxValidTo.DateTimePicker.Value Then
                    item.SubItems("ValidTo").Text = TaxValidTo.DateTimePicker.Value.ToShortDateString
                Else
                    item.SubItems("ValidTo").Text = item.SubItems("ValidFrom").Text
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Used both to choose the arrow icon and, in the purpose-change mode, to drop these taxes from
    ''' the list.
    ''' </summary>
    Private Function IsTaxByRegistredPersons(ByVal row As DataRow) As Boolean
        ' A tax counts as tied to registered persons only when it has a RenterClientID and its
        ' client assignment has no ClientArea. RenterClientID and RenterAreaClientID are checked
        ' before the lookup runs.
        Return Not row.IsNull("RenterClientID") AndAlso Not row.IsNull("RenterAreaClientID") _
            AndAlso BCObjectUIO.Ds.Tables("RenterAreaClients").Select(String.Format("ID = {0} AND ClientArea IS NULL ", row("RenterAreaClientID"))).Length > 0
    End Function

    ''' <summary>
    ''' Offers the same open taxes as FillClosedTaxes. lvwNewTaxes_ListItemBeforeAdding keeps only
    ''' those that have a calculated date.
    ''' </summary>
    Private Sub FillNewTaxes(Optional ByVal boolOnlyTaxesByArea As Boolean = False)
        Dim rows() As DataRow = BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        Dim filteredRows As DataRow() = (From rr As DataRow In rows
                                         Where rr.IsNull("ValidTo") _
                                             AndAlso rr.IsNull("CanceledDate") _
                                             AndAlso If(boolOnlyTaxesByArea = True, Not IsTaxByRegistredPersons(rr), True) _
                                         Select rr).ToArray()

        With lvwNewTaxes
            .EnableColumnAutoResize = True
            .AddColumn("TaxTypeName", "Pavadinimas", HorizontalAlignment.Left, 280, True)
            .AddColumn("Preview", "Klientas", HorizontalAlignment.Left, 200, True)
            .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 70, False, "yyyy.MM.dd")
            .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 70, False)
            .FillRows(filteredRows)
        End With
    End Sub

    Private Sub lvwNewTaxes_ListItemAdded(ByVal sender As Object, ByVal e As BCListViewEventArgs) Handles lvwNewTaxes.ItemAdd
        Dim maxTaxDate As Date?
        If IsTaxByRegistredPersons(e.Row) = True Then
            e.Item.ImageKey = "ArrowRight16"
        End If
        ' A second server call for the same row. Rows without a date were already cancelled in
        ' ItemAdding, so the text normally gets set here.
        maxTaxDate = GetMaxTaxDate(e.Row("ID"), Nothing)

        If maxTaxDate IsNot Nothing Then
            e.Item.SubItems("ValidTo").Text = String.Format("{0:yyyy.MM.dd}", maxTaxDate)
        End If
        e.Item.Text = e.Item.Text & " (Naujas)"


        ' Automatiškai visi nauji pažymimi
        e.Item.Checked = True
    End Sub
    ''' <summary>
    ''' Runs before each row is added. A failed call or a missing calculated date returns Nothing,
    ''' which cancels the row.
    ''' </summary>
    Private Sub lvwNewTaxes_ListItemBeforeAdding(ByVal [Source] As Object, ByVal e As BCListViewEventArgs) Handles lvwNewTaxes.ItemAdding
        Dim maxTaxDate As Date?
        maxTaxDate = GetMaxTaxDate(e.Row("ID"), Nothing)

        e.Cancel = maxTaxDate Is Nothing
    End Sub

    ''' <summary>
    ''' Changes are made only in the in-memory DataSet rows, and then the form closes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        boolOK = True

        Cursor = Cursors.WaitCursor

        Select Case CurrentAction
            Case frmRenterObjectAddressArea.AreaAtions.actionChangeDestination
                DoAction_ChangeDestination()
            Case frmRenterObjectAddressArea.AreaAtions.actionSetUpAreaValidTo
                DoAction_SetUpAreaValidTo()
        End Select

        Cursor = Cursors.[Default]

        Close()
    End Sub

    Private Sub txtNote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNote.TextChanged
        ' Every closed or copied row receives this note, so Save requires a non-empty one.
        btnSave.Enabled = txtNote.TextLength > 0
    End Sub

    ''' <summary>
    ''' CreateNewTaxes runs after CloseExistingTaxes. A tax checked in both lists is therefore
    ''' copied with its just-set ValidTo and note.
    ''' </summary>
    Private Sub DoAction_SetUpAreaValidTo()
        CloseExistingClientAreas()
        CloseExistingTaxes()
        CreateNewTaxes()
    End Sub
    Private Sub DoAction_ChangeDestination()
        ' Šiame variante keičiamas paskirtis, todėl: neliečiami klientai, uždaromi visi plotams netaikomi mokesčiai, 
        ' o tie kurie taikomi plotui -paliekami (t.y. nei veiksmų, nei pakeitimų neatliekama)
        ' NOTE: changes ValidTo dates for pointed taxes
        CloseExistingTaxes()
    End Sub


    Private Sub CloseExistingClientAreas()
        For Each item As ListViewItem In lvwClosedClients.CheckedItems
            Dim row As DataRow = item.Tag

            ' Parses the text shown in the cell. An empty cell, left when no date could be found,
            ' makes CDate throw.
            row("ValidTo") = CDate(item.SubItems("ValidTo").Text)
            row("note") = txtNote.Text
        Next
    End Sub
    Private Sub CloseExistingTaxes()
        For Each item As ListViewItem In lvwClosedTaxes.CheckedItems
            Dim row As DataRow = item.Tag

            row("ValidTo") = CDate(item.SubItems("ValidTo").Text)
            row("note") = txtNote.Text
        Next
    End Sub

    Private Sub CreateNewTaxes()
        Dim newRow As DataRow
        For Each item As ListViewItem In lvwNewTaxes.CheckedItems
            ' Only the side effect of adding the copied row to the table is used.
            newRow = CopyRenterAreaTax(item.Tag)
        Next
    End Sub

    ''' <summary>
    ''' Rows.Add() appends a row with column defaults first. Every column except ID and those
    ''' starting with "Canceled" (case-insensitive) is then copied, so those columns keep the
    ''' defaults.
    ''' </summary>
    Private Function CopyRenterAreaTax(ByVal Row As DataRow) As DataRow
        Dim tbl As DataTable = BCObjectUIO.Ds.Tables("RenterAreaTaxes")
        Dim newRow As DataRow = tbl.Rows.Add()

        For Each dc As DataColumn In tbl.Columns
            If Not (dc.ColumnName.Equals("ID", StringComparison.InvariantCultureIgnoreCase) _
                    OrElse dc.ColumnName.StartsWith("Canceled", StringComparison.InvariantCultureIgnoreCase)) Then
                newRow(dc.ColumnName) = Row(dc.ColumnName)
            End If
        Next

        Return newRow
    End Function


    ''' <summary>
    ''' Asks the server for the tax's calculated end date. On an error it shows the message and
    ''' returns DefaultDate. Otherwise it returns ValueDateTo from the first result row, or
    ''' DefaultDate when there are no rows or the value is null.
    ''' </summary>
    Private Function GetMaxTaxDate(ByVal RenterAreaTaxID As Integer, ByVal DefaultDate As Date?) As Date?
        Dim res As DalriVan.BOResult = BCObjectUIO.Properties("GetCalculatedTaxDate", RenterAreaTaxID.ToString)

        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Return DefaultDate
        End If

        Dim Result As Date? = Nothing

        If res.Rows.Count <> 0 AndAlso Not res.Row.IsNull("ValueDateTo") Then
            Return res.Row("ValueDateTo")
        Else
            Return DefaultDate
        End If
    End Function

    ''' <summary>
    ''' Follows the same steps as GetMaxTaxDate, but looks up the client-area date.
    ''' </summary>
    Private Function GetMaxClientAreaDate(ByVal RenterClientAreaID As Integer, ByVal DefaultDate As Date?) As Date?
        Dim res As DalriVan.BOResult = BCObjectUIO.Properties("GetCalculatedClientAreaDate", RenterClientAreaID.ToString)

        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Return DefaultDate
        End If

        Dim Result As Date? = Nothing

        If res.Rows.Count <> 0 AndAlso Not res.Row.IsNull("ValueDateTo") Then
            Return res.Row("ValueDateTo")
        Else
            Return DefaultDate
        End If
    End Function


End Class
