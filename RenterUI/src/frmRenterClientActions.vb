''' <summary>
''' Lets the user confirm the follow-up actions after a client's valid-to date changes, using three
''' checklists built from the dataset held in BCObjectUIO: client areas to close, taxes to close,
''' and taxes to reissue. Load fills the lists, and each list's item-added handler asks a backend
''' object for a calculated end date and writes it into the item's ValidTo cell. On save, the
''' checked client and tax rows get that date and the note text, and each checked reissue item is
''' copied into a new tax row. CurrentAction and BCObjectUIO must be set before the form loads,
''' because Load reads both.
''' </summary>
Public Class frmRenterClientActions

#Region "Properties"

    ''' <summary>
    ''' Indexed by the numeric value of CurrentAction, so every action value used needs an entry
    ''' here and in Notes, or Load throws.
    ''' </summary>
    Private Titles() As String = {"", "Veiksmai po kliento galiojimo datos pakeitimo"}
    Private Notes() As String = {"", "Kliento galiojimo datos pakeitimas"}
    ''' <summary>
    ''' Load and Save act only for actionSetUpClientValidTo; any other value leaves the lists empty
    ''' and Save does nothing to the data.
    ''' </summary>
    Private _CurrentAction As frmRenterClient.ClientAtions = frmRenterClient.ClientAtions.ActionNon
    Public Property CurrentAction() As frmRenterClient.ClientAtions
        Get
            Return _CurrentAction
        End Get
        Set(ByVal value As frmRenterClient.ClientAtions)
            _CurrentAction = value
        End Set
    End Property
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return _BCObjectUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            _BCObjectUIO = value
        End Set
    End Property

    ''' <summary>
    ''' Backend object that GetMaxTaxDate and GetMaxClientAreaDate query; it is assigned in Load
    ''' before any list is filled.
    ''' </summary>
    Private RenerAreaUIO As BCSystem2007.BCObjectUIO 'taxu parinkimui

#End Region

    Private Sub frmRenterObjectAddressAreaActions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = Titles(CurrentAction)
        ' Setting the note fires txtNote_TextChanged, which turns the save button on or off
        ' depending on whether the text is empty.
        txtNote.Text = Notes(CurrentAction)
        Me.Cursor = Cursors.WaitCursor 'Start
        ' Lets the wait cursor repaint before the blocking backend lookups that follow.
        Application.DoEvents()
        ' Must come before the Fill calls, since their item-added handlers call the date functions
        ' that use this object.
        Me.RenerAreaUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1200600", True)

        lvwClosedClients.SmallImageList = BCObjectUIO.BCMainUI.ImageList16
        lvwClosedTaxes.SmallImageList = BCObjectUIO.BCMainUI.ImageList16
        lvwNewTaxes.SmallImageList = BCObjectUIO.BCMainUI.ImageList16
        Select Case CurrentAction
            Case frmRenterClient.ClientAtions.actionSetUpClientValidTo
                FillClosedClients()
                FillClosedTaxes()
                FillNewTaxes()
        End Select
        Me.Cursor = Cursors.Default 'End
    End Sub

#Region "Client terminate"

    Private Sub FillClosedClients()
        ' An empty filter with CurrentRows returns every row that is not deleted.
        Dim Rows As DataRow() = BCObjectUIO.Ds.Tables("RenterAreaClients").Select(String.Empty, _
                                                                                  String.Empty, _
                                                                                  DataViewRowState.CurrentRows)

        ' A client area counts as open only when both ValidTo and CanceledDate are null; rows that
        ' are closed or cancelled are left out.
        Dim ActiveRows As DataRow() = Rows.Where(Function(rr As DataRow) rr.IsNull("ValidTo") _
                                                                            AndAlso rr.IsNull("CanceledDate")).ToArray 'aktualus klientas

        With lvwClosedClients
            .EnableColumnAutoResize = True
            .AddColumn("AreaAddress", "Adresas", HorizontalAlignment.Left, 400, False, "")
            .AddColumn("ClientArea", "Plotas", HorizontalAlignment.Right, 80, False, "####0.000")
            .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 70, False, "yyyy.MM.dd")
            .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 70, False, "")
            .FillRows(ActiveRows)
        End With
    End Sub

    Private Sub lvwClosedClients_ListItemAdded(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwClosedClients.ItemAdd
        ' A client row with no ClientArea gets the arrow icon; IsTaxByRegistredPersons uses the
        ' same test for a tax's linked client.
        If e.Row.IsNull("ClientArea") Then e.Item.ImageKey = "ArrowRight16"
        ' Falls back to the ValidTo value in BCObjectUIO.Fields when the backend returns no date
        ' or reports an error.
        Dim MaxAreaDate As Date? = GetMaxClientAreaDate(e.Row("ID"), BCObjectUIO.Fields("ValidTo"))
        ' A null date formats as empty text; the yyyy.MM.dd text written here is what
        ' CloseExistingClientAreas later parses back with CDate.
        e.Item.SubItems("ValidTo").Text = String.Format("{0:yyyy.MM.dd}", MaxAreaDate)
        ' Items start checked, so Save applies to every listed row unless the user unchecks it.
        e.Item.Checked = True
    End Sub

#End Region

#Region "Taxes close actions"

    Private Sub FillClosedTaxes()
        Dim Rows As DataRow() = BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select(String.Empty, _
                                                                          String.Empty, _
                                                                          DataViewRowState.CurrentRows)

        Dim ActiveRows As DataRow() = Rows.Where(Function(rr As DataRow) rr.IsNull("ValidTo") _
                                                                            AndAlso rr.IsNull("CanceledDate")).ToArray

        With lvwClosedTaxes
            .EnableColumnAutoResize = True
            .AddColumn("TaxTypeName", "Pavadinimas", HorizontalAlignment.Left, 200, True, "")
            .AddColumn("address", "Adresas", HorizontalAlignment.Left, 280, True, "")
            .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 70, False, "yyyy.MM.dd")
            .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 70, False, "")
            .FillRows(ActiveRows)
        End With
    End Sub

    Private Sub lvwClosedTaxes_ListItemAdded(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwClosedTaxes.ItemAdd
        If IsTaxByRegistredPersons(e.Row) Then e.Item.ImageKey = "ArrowRight16"
        ' Same fallback as for client areas: the edited ValidTo value is used when no calculated
        ' tax date comes back.
        Dim MaxTaxDate As Date? = GetMaxTaxDate(e.Row("ID"), BCObjectUIO.Fields("ValidTo"))
        e.Item.SubItems("ValidTo").Text = String.Format("{0:yyyy.MM.dd}", MaxTaxDate)
        e.Item.Checked = True
    End Sub

    ''' <summary>
    ''' True when the tax is linked to a client-area row whose ClientArea is null; a tax with no
    ''' RenterAreaClientID returns False.
    ''' </summary>
    Private Function IsTaxByRegistredPersons(ByVal row As DataRow) As Boolean
        If row.IsNull("RenterAreaClientID") Then Return False
        ' The ID is placed straight into the filter text, so RenterAreaClientID must format as a
        ' plain number.
        Dim ContrClieArr() As DataRow = BCObjectUIO.Ds.Tables("RenterAreaClients").Select(String.Format("ID = {0} AND ClientArea IS NULL ", row("RenterAreaClientID")))
        Return ContrClieArr.Length > 0
    End Function


#End Region


#Region "Create new taxes"

    Private Sub FillNewTaxes()
        Dim Rows As DataRow() = BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select(String.Empty, _
                                                                          String.Empty, _
                                                                          DataViewRowState.CurrentRows)

        Dim ActiveRows As DataRow() = Rows.Where(Function(rr As DataRow) rr.IsNull("ValidTo") _
                                                                            AndAlso rr.IsNull("CanceledDate")).ToArray

        With lvwNewTaxes
            .EnableColumnAutoResize = True
            .AddColumn("TaxTypeName", "Pavadinimas", HorizontalAlignment.Left, 200, True, "")
            .AddColumn("address", "Adresas", HorizontalAlignment.Left, 280, True, "")
            .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 70, False, "yyyy.MM.dd")
            .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 70, False, "")
            .FillRows(ActiveRows)
        End With
    End Sub

    Private Sub lvwNewTaxes_ListItemAdded(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwNewTaxes.ItemAdd
        If IsTaxByRegistredPersons(e.Row) Then e.Item.ImageKey = "ArrowRight16"
        ' No fallback date here. A tax without a calculated date is already cancelled in
        ' ItemAdding, so this handler only sees rows that have one.
        Dim MaxTaxDate As Date? = GetMaxTaxDate(e.Row("ID"), Nothing)
        e.Item.SubItems("ValidTo").Text = String.Format("{0:yyyy.MM.dd}", MaxTaxDate)
        ' Appends the marker to the first column's text so reissued taxes can be told apart from
        ' the closed ones.
        e.Item.Text &= " (Naujas)"
        e.Item.Checked = True
    End Sub

    Private Sub lvwNewTaxes_ListItemBeforeAdding(ByVal Source As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwNewTaxes.ItemAdding
        ' Calls the backend once here and again in ItemAdded, so each new-tax row makes two
        ' lookups.
        e.Cancel = GetMaxTaxDate(e.Row("ID"), Nothing) Is Nothing
    End Sub

#End Region

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Marks the dialog as confirmed before the action runs and the form closes.
        Me.boolOK = True
        Me.Cursor = Cursors.WaitCursor 'Start
        Select Case CurrentAction
            Case frmRenterClient.ClientAtions.actionSetUpClientValidTo
                DoAction_SetUpAreaValidTo()
        End Select
        Me.Cursor = Cursors.Default 'End
        Me.Close()
    End Sub

    Private Sub txtNote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNote.TextChanged
        ' Save stays off while the note is empty, because the note is written into every row that
        ' gets closed.
        btnSave.Enabled = txtNote.TextLength > 0
    End Sub

    Private Sub DoAction_SetUpAreaValidTo()
        ' Order matters: tax rows checked in both tax lists are the same DataRow objects, so
        ' CreateNewTaxes copies the ValidTo and note values that CloseExistingTaxes has just
        ' written.
        CloseExistingClientAreas()
        CloseExistingTaxes()
        CreateNewTaxes()
    End Sub

    Private Sub CloseExistingClientAreas()
        Dim ClosedItems As ListViewItem
        For Each ClosedItems In Me.lvwClosedClients.CheckedItems
            With CType(ClosedItems.Tag, DataRow)
                ' The Tag holds the source DataRow set by FillRows, and CDate parses the
                ' yyyy.MM.dd cell text using the current culture.
                .Item("ValidTo") = CDate(ClosedItems.SubItems("ValidTo").Text)
                .Item("note") = txtNote.Text
            End With
        Next

    End Sub

    Private Sub CloseExistingTaxes()
        Dim ClosedItems As ListViewItem
        For Each ClosedItems In Me.lvwClosedTaxes.CheckedItems
            With CType(ClosedItems.Tag, DataRow)
                .Item("ValidTo") = CDate(ClosedItems.SubItems("ValidTo").Text)
                .Item("note") = txtNote.Text
            End With
        Next
    End Sub

    Private Sub CreateNewTaxes()
        Dim NewItems As ListViewItem, NewRow As DataRow
        For Each NewItems In Me.lvwNewTaxes.CheckedItems
            ' Each checked item's source tax row is duplicated into RenterAreaTaxes.
            NewRow = CopyRenterAreaTax(CType(NewItems.Tag, DataRow))
        Next

    End Sub

    Private Function CopyRenterAreaTax(ByVal Row As DataRow) As DataRow
        Dim NewRow As DataRow, Column As DataColumn
        With BCObjectUIO.Ds.Tables("RenterAreaTaxes")

            ' Add with no values puts an empty row into the table first, so the columns are filled
            ' on a row that is already attached.
            NewRow = .Rows.Add()

            For Each Column In .Columns
                ' ID is skipped so the new row keeps its own key, and columns whose names start
                ' with Canceled are skipped so the copy is not marked cancelled. Every other
                ' column, ValidTo included, is copied as is.
                If Not Column.ColumnName.Equals("ID", StringComparison.InvariantCultureIgnoreCase) Then
                    If Not Column.ColumnName.StartsWith("Canceled", StringComparison.InvariantCultureIgnoreCase) Then
                        NewRow(Column.ColumnName) = Row(Column.ColumnName)
                    End If
                End If
            Next
        End With
        Return NewRow
    End Function

#Region "GetCalc kreipiasi į DB - apskaiciuoja datas"

    Private Function GetMaxTaxDate(ByVal RenterAreaTaxID As Integer, ByVal DefaultDate As Date?) As Date?
        ' The ID is sent as text to the backend calculation, which returns a result with an error
        ' code and rows.
        Dim res As DalriVan.BOResult = RenerAreaUIO.Properties("GetCalculatedTaxDate", RenterAreaTaxID.ToString)
        ' On a backend error the message is shown and the caller's default is returned, so one
        ' failure does not stop the list from filling.
        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Return DefaultDate
        End If
        ' Only the first result row is read; an empty result or a null ValueDateTo also returns
        ' the default.
        If res.Rows.Count <> 0 AndAlso Not res.Row.IsNull("ValueDateTo") Then 'rasta max galiojimo data
            Return res.Row("ValueDateTo")
        Else ' nerasta valueDateTo
            Return DefaultDate
        End If
    End Function

    Private Function GetMaxClientAreaDate(ByVal RenterClientAreaID As Integer, ByVal DefaultDate As Date?) As Date?
        Dim res As DalriVan.BOResult = RenerAreaUIO.Properties("GetCalculatedClientAreaDate", RenterClientAreaID.ToString)
        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Return DefaultDate
        End If
        If res.Rows.Count <> 0 AndAlso Not res.Row.IsNull("ValueDateTo") Then 'rasta max galiojimo data
            Return res.Row("ValueDateTo")
        Else ' nerasta valueDateTo
            Return DefaultDate
        End If
    End Function


#End Region

End Class
