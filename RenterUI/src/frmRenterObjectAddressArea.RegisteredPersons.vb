' Builds and maintains the registered-persons list and the tax context menu on the renter
' address-area control. FillRegisteredPersons draws one bold header line per client row that has
' no ClientArea. For each header it calls FillRegistredPersonsSubItems, which lists that client's
' registered persons beneath it and may call FillOwnSubItems to show the client's own record. Each
' list item keeps the client DataRow in Tag and, for person lines, the person DataRow in
' SubItems(1).Tag. The add, edit and delete handlers read these tags, change the shared DataSet
' and redraw the list without reloading, so unsaved changes stay visible.
Imports BCSystem2007
Imports DalriVan
Imports BCBaseViews
Imports BCViews
Partial Public Class frmRenterObjectAddressArea
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' Must be True before mnuNewPerson, mnuEditPerson or mnuDeletePerson can be enabled in
    ''' lvwRegistredPersons_MouseUp.
    ''' </summary>
    Private boolSecRegPerson As Boolean
    ''' <summary>
    ''' While True, RefreshTable skips reloading from the source and reports success.
    ''' </summary>
    Private boolLoading As Boolean

    Friend WithEvents mnuChangeTax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rbTaxByClientOnlyValid As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Recomputes the tax menu from the current selection each time it opens. A line counts as a
    ''' group when its second column's Tag is a string ending in "TaxGroup". Groups can be edited
    ''' but not deleted, sent to the desktop or cancelled.
    ''' </summary>
    Private Sub mnuTaxes_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuTaxes.Opening
        mnuNewGroup.Enabled = mSec.IsUpdate
        Dim boolIsGroup As Boolean = (lvwTaxByClient.SelectedItems.Count > 0 AndAlso TypeOf (lvwTaxByClient.SelectedItems(0).SubItems(1).Tag) Is String _
                                          AndAlso CStr(lvwTaxByClient.SelectedItems(0).SubItems(1).Tag).EndsWith("TaxGroup"))
        mnuNewTax.Enabled = Not boolNew
        mnuNewTaxBuilding.Enabled = Not boolNew
        mnuNewTaxFromOther.Visible = (lvwTaxByClient.SelectedItems.Count > 0 AndAlso Not boolIsGroup AndAlso Not lvwTaxByClient.SelectedItems(0).Tag.IsNull("RenterAddressAreaID"))
        mnuChangeTax.Visible = (lvwTaxByClient.SelectedItems.Count > 0 AndAlso Not boolIsGroup AndAlso Not lvwTaxByClient.SelectedItems(0).Tag.IsNull("RenterAddressAreaID") AndAlso Not lvwTaxByClient.SelectedItems(0).Tag.IsNull("RenterAreaClientId"))
        mnuEditTax.Enabled = lvwTaxByClient.SelectedItems.Count > 0
        ' This later assignment is the one that takes effect. It needs update rights, at least one
        ' line, a saved record (not new, Save disabled) and a loaded RenterAreaTaxesGroups table.
        mnuNewGroup.Enabled = (mSec.IsUpdate AndAlso lvwTaxByClient.Items.Count > 0 AndAlso boolNew = False AndAlso Me.btnSave.Enabled = False AndAlso Me.BCObjectUIO.Ds.Tables.Contains("RenterAreaTaxesGroups"))

        mnuDeleteTax.Enabled = mnuEditTax.Enabled AndAlso boolIsGroup = False
        mnuToDesktopTax.Enabled = mnuEditTax.Enabled AndAlso boolIsGroup = False
        mnuCancelTax.Enabled = mnuEditTax.Enabled AndAlso boolIsGroup = False
    End Sub

    ''' <summary>
    ''' Pass False to redraw from the in-memory table after a local edit. The default True reloads
    ''' RenterAreaClients first. If that reload fails, the list stays empty.
    ''' </summary>
    Private Sub FillRegisteredPersons(Optional ByVal boolRefreshFromTable As Boolean = True)
        Dim lv As ListViewItem
        Me.lvwRegistredPersons.Items.Clear()
        If (boolRefreshFromTable = True AndAlso RefreshTable("RenterAreaClients") = False) Then
            Exit Sub
        End If

        Dim Filter As String = String.Empty
        ' In "only valid" mode, a client must be valid on the picked date and not cancelled. A
        ' missing ValidTo is treated as open-ended via '2999.12.31'.
        If (rbTaxByClientOnlyValid.Checked = True) Then
            Filter = String.Format("isnull(ValidTo,'2999.12.31')>='{0:yyyy.MM.dd}' and ValidFrom<='{0:yyyy.MM.dd}' and CanceledDate is null", dtpDateTaxByClient.Value)
        End If

        ' CurrentRows excludes rows already marked deleted. Only rows without ClientArea become
        ' header lines.
        For Each r As DataRow In BCObjectUIO.Ds.Tables("RenterAreaClients").Select(Filter, "ClientName,ClientArea", DataViewRowState.CurrentRows)
            If (r.IsNull("ClientArea") = True) Then

                lv = Me.lvwRegistredPersons.Items.Add(r("ClientInternalCode"))
                lv.BackColor = Color.AliceBlue
                lv.Font = New System.Drawing.Font(lv.Font, FontStyle.Bold)
                lv.Tag = r

                Dim boolOwnRowRegistered As Boolean
                ' If IncludeInCount is 0, the header shows just the client name. Otherwise
                ' FillOwnSubItems fills the header's columns and counts the client as one of the
                ' people.
                If r("IncludeInCount") = 0 Then
                    boolOwnRowRegistered = False
                    lv.SubItems.Add(r("ClientName"))
                    lv.SubItems(1).Font = New System.Drawing.Font(lv.Font, FontStyle.Regular)
                Else
                    boolOwnRowRegistered = True
                End If
                FillRegistredPersonsSubItems(lv, dtpDateTaxByClient.DateTimePicker.Value.ToShortDateString, boolOwnRowRegistered)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one child line per registered person of the client in LI.Tag. It then appends the total
    ''' to the header's second column, e.g. "Name" with 2 persons plus a counted own line becomes
    ''' "Name (3)".
    ''' </summary>
    Private Sub FillRegistredPersonsSubItems(ByVal LI As System.Windows.Forms.ListViewItem, ByVal SelectDate As String, ByVal boolOwnRow As Boolean)
        Dim ClientID As Integer = 0
        ' A client row with no ID yet matches persons with RenterareaClientID = 0.
        If CType(LI.Tag, DataRow).IsNull("ID") = False Then
            ClientID = CInt(CType(LI.Tag, DataRow)("ID"))
        End If

        Dim Filter As String = String.Empty
        If (rbTaxByClientOnlyValid.Checked = True) Then
            ' Begins with "and" so it can be appended directly to the client-ID condition below.
            ' Unlike the client filter, it does not check CanceledDate.
            Filter = String.Format("and isnull(ValidTo,'2999.12.31')>='{0:yyyy.MM.dd}' and ValidFrom<='{0:yyyy.MM.dd}'", dtpDateTaxByClient.Value)
        End If
        Dim drs() As DataRow = BCObjectUIO.Ds.Tables("RenterAreaRegisteredPersons").Select(String.Format("RenterareaClientID = {0} {1}", ClientID, Filter), "", DataViewRowState.CurrentRows)

        Dim boolAddOwnline As Boolean = False
        If boolOwnRow Then boolAddOwnline = FillOwnSubItems(LI, SelectDate)

        Dim PeopleCount As Integer = 0
        Dim PersCode As String = String.Empty

        For Each dr As DataRow In drs
            PeopleCount += 1
            ' Loads the person's business object only to read PersCode and its Preview text for
            ' the name column.
            Dim RP As BCSystem2007.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001402" + dr("PersonID").ToString, False)

            Dim LVRP As ListViewItem = Me.lvwRegistredPersons.Items.Add(String.Empty)
            ' Child lines carry the parent client row in Tag, so New works with any selected line.
            ' Their empty Text is how other handlers recognise a person line.
            LVRP.Tag = LI.Tag
            If LVRP.Text.Length = 0 Then
                ' Turned off so the per-column back and fore colours set below are actually drawn.
                LVRP.UseItemStyleForSubItems = False
                LVRP.SubItems.Add(String.Empty)
                LVRP.SubItems(1).BackColor = Color.AliceBlue
                If RP.Fields("PersCode").ToString.Length = 0 Then
                    PersCode = String.Empty
                Else
                    PersCode = RP.Fields("PersCode").ToString + ", "
                End If
                LVRP.SubItems.Add(PersCode + RP.Preview.ToString)
                LVRP.SubItems(2).BackColor = Color.AliceBlue
                If dr.IsNull("ValidFrom") Then
                    LVRP.SubItems.Add(String.Empty)
                Else
                    LVRP.SubItems.Add(dr("ValidFrom"))
                End If

                LVRP.SubItems(3).BackColor = Color.AliceBlue
                If dr.IsNull("ValidTo") Then
                    LVRP.SubItems.Add(String.Empty)
                Else
                    LVRP.SubItems.Add(dr("ValidTo"))
                    ' An expired person greys its own non-bold columns. A still-valid one resets
                    ' the header's columns to black.
                    If dr("ValidTo") >= SelectDate Then
                        For Each si As ListViewItem.ListViewSubItem In LI.SubItems
                            si.ForeColor = Color.Black
                        Next
                    Else
                        For Each ii As ListViewItem.ListViewSubItem In LVRP.SubItems
                            If (ii.Font.Bold = False) Then
                                ii.ForeColor = Color.LightGray
                            End If
                        Next
                    End If
                End If

                LVRP.SubItems(4).BackColor = Color.AliceBlue
                LVRP.SubItems.Add(dr("Note").ToString)
                LVRP.SubItems.Add(dr("CreateDate").ToString)
                LVRP.SubItems.Add(dr("UpdateDate").ToString)
                LVRP.SubItems.Add(dr("UpdatedByUser").ToString)
                ' Edit and delete read the person row from this column's Tag.
                LVRP.SubItems(1).Tag = dr
            End If
        Next
        ' The client's own record counts as one more person when FillOwnSubItems found it.
        If (boolAddOwnline = True) Then PeopleCount += 1
        LI.SubItems(1).Text = String.Format("{0} ({1})", Trim(LI.SubItems(1).Text), PeopleCount)
    End Sub

    ''' <summary>
    ''' Fills the header's columns 1 to 4 from the client row with the same ID whose ValidFrom is on
    ''' or before selectdate. Returns True only when such a row exists. Otherwise it adds four blank
    ''' columns so the header lines up with the child lines.
    ''' </summary>
    Private Function FillOwnSubItems(ByVal LI As System.Windows.Forms.ListViewItem, ByVal selectdate As String) As Boolean
        Dim PersCode As String = String.Empty
        Dim dra() As DataRow
        dra = BCObjectUIO.Ds.Tables("RenterAreaClients").Select(String.Format("ID = {0} AND ValidFrom <= '{1}'", If(CType(LI.Tag, DataRow).IsNull("ID"), 0, CType(LI.Tag, DataRow)("ID")), selectdate), "", DataViewRowState.CurrentRows)

        ' All columns take the item's own style, including the bold font and AliceBlue set in
        ' FillRegisteredPersons.
        LI.UseItemStyleForSubItems = True


        If (dra.Length <> 0) Then

            Dim dr As DataRow = dra(0)
            LI.SubItems.Add(dr("ClientInternalCode").ToString)
            If dr.IsNull("ClientPersCode") Then
                PersCode = String.Empty
            Else
                PersCode = dr("ClientPersCode").ToString + ", "
            End If
            Dim ClientName As String = dr("ClientName").ToString

            Dim ClientNameArray() As String = ClientName.Split(" "c)
            ' When the name has more than two words and its first word occurs in
            ' ClientInternalCode, only the second and third words are shown. E.g. "AB John Smith"
            ' with code "AB12" shows "John Smith".
            If (ClientNameArray.Length > 2 AndAlso dr("ClientInternalCode").ToString.IndexOf(ClientNameArray(0)) >= 0) Then
                LI.SubItems.Add(PersCode + ClientNameArray(1) + " " + ClientNameArray(2))
            Else
                LI.SubItems.Add(PersCode + dr("ClientName").ToString)

            End If
            If dr.IsNull("ValidFrom") Then
                LI.SubItems.Add("")
            Else
                LI.SubItems.Add(dr("ValidFrom"))
            End If

            LI.SubItems(3).BackColor = Color.AliceBlue
            If dr.IsNull("ValidTo") Then
                LI.SubItems.Add("")
            Else
                LI.SubItems.Add(dr("ValidTo"))
                If dr("ValidTo") >= selectdate Then
                    For Each si As ListViewItem.ListViewSubItem In LI.SubItems
                        si.ForeColor = Color.Black
                    Next
                Else
                    For Each ii As ListViewItem.ListViewSubItem In LI.SubItems
                        If (ii.Font.Bold = False) Then
                            ii.ForeColor = Color.LightGray
                        End If
                    Next
                End If
            End If

            For Each ii As ListViewItem.ListViewSubItem In LI.SubItems
                ii.BackColor = Color.AliceBlue
            Next
            Return True
        Else
            LI.SubItems.Add("")
            LI.SubItems.Add("")
            LI.SubItems.Add("")
            LI.SubItems.Add("")
            For Each ii As ListViewItem.ListViewSubItem In LI.SubItems
                ii.BackColor = Color.AliceBlue
            Next

        End If
        Return False
    End Function
    ''' <summary>
    ''' The selected line's Tag is always the client row. With no person row passed, the dialog
    ''' creates a new person.
    ''' </summary>
    Private Sub mnuNewPerson_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewPerson.Click
        EditRegisteredPerson(lvwRegistredPersons.SelectedItems(0).Tag)
    End Sub

    ''' <summary>
    ''' Opens the person dialog on the shared BCObjectUIO, so its changes land in the same DataSet
    ''' this list reads.
    ''' </summary>
    Private Sub EditRegisteredPerson(ByVal ClientRow As DataRow, Optional ByVal Row As DataRow = Nothing)
        With New frmInputRegisteredPerson
            .ClientID = ClientRow("ID")
            .Row = Row
            .BCObjectUIO = Me.BCObjectUIO

            ' Loaded only to show the client's Preview text in the dialog.
            Dim RP As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp(String.Format("{0}{1}", "O1200100", ClientRow("RenterClientID")), False)
            .txtClient.TextBox.Text = RP.Preview

            .ShowDialog()
            If .boolOK Then
                ' Redraws without reloading so the unsaved change stays visible. It then shows the
                ' save buttons and clears boolIsReadyForClients.
                FillRegisteredPersons(False)
                If mSec.IsUpdate Then
                    Me.ShowButtons(True)
                    boolIsReadyForClients = False
                End If
            End If
            .Dispose()
        End With
    End Sub

    Private Sub mnuEditPerson_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditPerson.Click
        EditRegisteredPerson(lvwRegistredPersons.SelectedItems(0).Tag, lvwRegistredPersons.SelectedItems(0).SubItems(1).Tag)
    End Sub

    Private Sub lvwRegistredPersons_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRegistredPersons.DoubleClick
        ' Opens only person lines, which have empty Text and more than one column. Header lines
        ' are ignored.
        If lvwRegistredPersons.SelectedItems.Count > 0 AndAlso lvwRegistredPersons.SelectedItems(0).SubItems.Count > 1 AndAlso boolIsReadyForRegisteredPersons AndAlso lvwRegistredPersons.SelectedItems(0).Text.Length = 0 Then
            EditRegisteredPerson(lvwRegistredPersons.SelectedItems(0).Tag, lvwRegistredPersons.SelectedItems(0).SubItems(1).Tag)
        End If
    End Sub

    Private Sub lvwRegistredPersons_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwRegistredPersons.MouseUp
        ' Recomputed on every mouse release, so the menu reflects the line just clicked. New needs
        ' any selected line. Edit and Delete need a person line.
        Me.mnuNewPerson.Enabled = (Not boolNew AndAlso lvwRegistredPersons.SelectedItems.Count > 0 AndAlso boolIsReadyForRegisteredPersons AndAlso boolSecRegPerson)
        Me.mnuEditPerson.Enabled = (lvwRegistredPersons.SelectedItems.Count > 0 AndAlso lvwRegistredPersons.SelectedItems(0).Text.Length = 0 AndAlso lvwRegistredPersons.SelectedItems(0).SubItems.Count > 1 AndAlso boolIsReadyForRegisteredPersons AndAlso boolSecRegPerson)
        Me.mnuDeletePerson.Enabled = mnuEditPerson.Enabled
    End Sub

    Private Sub mnuDeletePerson_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeletePerson.Click
        Dim dr As DataRow = lvwRegistredPersons.SelectedItems(0).SubItems(1).Tag
        ' Only marks the row in the DataSet. The CurrentRows filter hides it on redraw, and it
        ' persists only when the record is saved.
        dr.Delete()
        FillRegisteredPersons(False)
        If mSec.IsUpdate Then
            Me.ShowButtons(True)
            boolIsReadyForClients = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads one table of the shared DataSet. Returns True without reloading while loading or
    ''' while Save is enabled, so pending edits are not overwritten. On failure it shows the error
    ''' and returns False.
    ''' </summary>
    Private Function RefreshTable(ByVal TableName As String) As Boolean
        If boolLoading OrElse btnSave.Enabled = True Then Return True
        Dim EventResult As DalriVan.BOResult = BCObjectUIO.RefreshTable(TableName)
        If EventResult.ErrCode <> ErrorCode.OK Then
            BCMainUI.MessageExclamation(EventResult.ErrDescription)
            Return False
        End If
        EventResult = Nothing
        Return True
    End Function
    Enum AreaAtions
        ActionNon = 0
        actionSetUpAreaValidTo = 1
        actionChangeDestination = 2
    End Enum

    ''' <summary>
    ''' The date picker is shown only in "only valid" mode, because the filters read its date only
    ''' then.
    ''' </summary>
    Private Sub rbTaxValid_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbTaxByClientAll.CheckedChanged, rbTaxByClientOnlyValid.CheckedChanged
        dtpDateTaxByClient.Visible = rbTaxByClientOnlyValid.Checked
    End Sub
End Class
