' Shows and edits one renter address area record held in BCObjectUIO.Fields, together with its
' taxes and clients, its kadastras link and its change history. InitForm copies the fields into
' the controls while the boolChanging and boolLoading flags are set, so the change handlers stay
' silent during the fill. After that, each edit shows the Save and Cancel buttons. The client and
' tax menus open modal dialogs on the same BCObjectUIO and rebuild lvwTaxByClient after OK.
' Changing ValidTo or the destination can offer a follow-up action, run through
' frmRenterObjectAddressAreaActions. The history lists load only on the first click in
' lvwGroupHistory.
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Imports BCBaseViews

Partial Public Class frmRenterObjectAddressArea
    Inherits BCBaseUC

#Region "Controls"
    Friend WithEvents txtKadastrasInfo As System.Windows.Forms.TextBox
    Friend WithEvents lblAction As System.Windows.Forms.Label
    Friend WithEvents btnActions As System.Windows.Forms.Button
    Friend WithEvents btnNoAcion As System.Windows.Forms.Button
    Friend WithEvents lvwTaxByClient As BCBaseViews.BCListView
    Friend WithEvents mnuKadastrasLink As System.Windows.Forms.ToolStripMenuItem
#End Region

#Region "Variables"

#Region "Privats"
    ''' <summary>
    ''' Permissions read from "CRenterRealEstate". IsUpdate gates the Save and Cancel buttons and
    ''' every editing menu item, and IsInsert also gates edits on a record that is not saved yet.
    ''' </summary>
    Private mSec As BCSecurity.BCPermissionShort	'Teises

    ''' <summary>
    ''' Set to False after a tax dialog or tax cancel returns OK under update permission. InitForm,
    ''' Save and Cancel set it back to True.
    ''' </summary>
    Private boolIsReadyForRegisteredPersons As Boolean   ' Jei false tai reikia atnaujint registruotu asmenu lentele
    ''' <summary>
    ''' mnuClients_Opening requires this to be True for every editing item and for mnuEditClient.
    ''' </summary>
    Private boolIsReadyForClients As Boolean   ' Jei false tai reikia atnaujint nuomininku lentele

#End Region

#Region "Action"
    ''' <summary>
    ''' Indexed by the integer value of an AreaAtions member in SetCurrentAction, so each member
    ''' needs a text at its own position. Index 0 is the empty text for ActionNon.
    ''' </summary>
    Private msgActions() As String
    Private CurrentAction As AreaAtions
    ''' <summary>
    ''' Once True, SetCurrentAction returns at once for every later call, including resets to
    ''' ActionNon.
    ''' </summary>
    Private IsNotNeedChecking As Boolean
    ''' <summary>
    ''' True until the first SetCurrentAction call, which reads the setting that fills
    ''' IsNotNeedChecking.
    ''' </summary>
    Private IsNotInicialized As Boolean
#End Region

#Region "History"

    'History
    Dim dtHistoryArea As DataTable
    ''' <summary>
    ''' Like dtHistoryArea, this is Nothing when its history query returned an error code.
    ''' </summary>
    Dim dtHistoryTax As DataTable
    Dim dtHistoryClient As DataTable

#End Region
#Region "lvwGroupHistory"
    ''' <summary>
    ''' These keys name the history groups and are also stored as each item's Tag.
    ''' lvwGroupHistory_Click decides what to show from that Tag.
    ''' </summary>
    Private Const conLVG_AREA As String = "lvgArea"
    Private Const conLVG_TAX As String = "lvgTax"
    Private Const conLVG_CLIENT As String = "lvgClient"

#End Region
    ''' <summary>
    ''' Rebuilt from lvwHistory.Font on each FillHistory. MakeMainGroupRow uses BoldFont for the
    ''' header rows.
    ''' </summary>
    Dim BoldFont, RegularFont As Font

    ''' <summary>
    ''' True until the first click on the placeholder item in lvwGroupHistory. Until then no history
    ''' data is loaded.
    ''' </summary>
    Dim boolFirstTimeHistory As Boolean
    ''' <summary>
    ''' Tag of the group last shown in full. A click on an item of the same group does nothing, and
    ''' FillHistory clears this value so that the next click refills.
    ''' </summary>
    Private SelectedHistoryGroup As String

    ''' <summary>
    ''' Guards lvwGroupHistory_Click against re-entry while one of the Fill*FullHistory calls runs.
    ''' </summary>
    Dim boolFilling As Boolean
    ''' <summary>
    ''' Set to -1 after each group fill.
    ''' </summary>
    Private LastSelectedTabIndex As Integer

#End Region

#Region "Subs/Functions"


#Region "DataChange"
    ''' <summary>
    ''' msgActions and the flags must be set before InitForm(True), because the first
    ''' SetCurrentAction reads both.
    ''' </summary>
    Private Sub frmRenterObjectAddressArea_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Indexed by AreaAtions; the texts follow frmRenterObjectAddressAreaActions' titles.
        msgActions = New String() {"", "Ar pageidaujate atlikti klientų uždarymą patalpoje bei mokesčių perskaičiavimą?", "Ar pageidaujate uždaryti plotams netaikomus mokesčius?"}
        ' Makes the first SetCurrentAction call read the AutoChangingTaxesAndClients setting.
        IsNotInicialized = True
        boolFirstTimeHistory = True
        DeletedColor = Color.DarkGray
        InitForm(True)
    End Sub

    ''' <summary>
    ''' Fills the card from BCObjectUIO.Fields. The lists are built on the first call only and
    ''' refilled from the data set afterwards.
    ''' </summary>
    Private Sub InitForm(ByVal boolFirstTime As Boolean)
        ' While both flags are True, the TextChanged, ValueChanged and AfterSelect handlers exit
        ' at once. Writing the controls here therefore neither shows Save and Cancel nor sets an
        ' action.
        boolChanging = True
        boolLoading = True
        mSec = BCMainUI.BCSecurity.GetPermissionShort("CRenterRealEstate", "")
        boolSecRegPerson = BCObjectUIO.BCSecurity.IsPermission("CRenterRegisteredPersons")
        With BCObjectUIO.Fields
            ' For example, BuildingNumber 12 and an empty CorpsNumber give "12 ", which Trim turns
            ' into "12".
            txtBuilding.Text = String.Format("{0} {1}", .Item("BuildingNumber"), .Item("CorpsNumber")).Trim
            txtNumber.Text = .Item("Number").ToString
            txtCommonArea.Text = .Item("CommonArea").ToString
            txtClientArea.Text = .Item("ClientArea").ToString
            txtDescription.Text = .Item("Description").ToString
            txtValidToDescription.Text = .Item("ValidToDescription").ToString
            ' A null ValidFrom leaves the picker at whatever value it already had.
            If Not .IsNull("ValidFrom") Then dtpValidFrom.DateTimePicker.Value = .Item("ValidFrom")
            ' The picker's check box reflects whether ValidTo exists. Its value is written only
            ' when it does.
            dtpValidTo.DateTimePicker.Checked = Not .IsNull("ValidTo")
            If Not .IsNull("ValidTo") Then dtpValidTo.DateTimePicker.Value = .Item("ValidTo")
            ' The destination selector gets the object id made from the "O1200700" prefix and
            ' DestinationID, so DestinationID 5 gives "O12007005". It is then bound to the
            ' DestinationID column of the same Fields.
            txtSDestination.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O1200700" & .Item("DestinationID").ToString, False)
            txtSDestination.Fields = BCObjectUIO.Fields
            txtSDestination.ColumnName = "DestinationID"
            ' A null ID marks a record that is not saved yet. Such a record disables btnNew and
            ' the client editing items and offers no action on a destination change.
            boolNew = .IsNull("ID")
        End With
        btnNew.Enabled = Not boolNew
        ' The first call builds the tax list and the history placeholder. Later calls, from Cancel
        ' and New, only rebuild the tax list from the data set.
        If boolFirstTime Then
            FirstInitTaxByClient()
            InitForm_TaxByClients()
            FillHistory()
        Else
            lvwTaxByClient_Refresh()
        End If
        FillKadastras()
        boolIsReadyForRegisteredPersons = True
        boolIsReadyForClients = True
        boolLoading = False
        boolChanging = False
    End Sub

    ''' <summary>
    ''' ValidTo is written into Fields here, not only on Save, because
    ''' frmRenterObjectAddressAreaActions closes the clients and taxes at that date. Unchecking
    ''' writes DBNull but leaves any pending action in place.
    ''' </summary>
    Private Sub dtpValidTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpValidTo.ValueChanged
        If boolChanging Then Exit Sub
        ' Calls the shared edit handler so that the Save and Cancel buttons appear under the same
        ' permission rules.
        txtNumber_TextChanged(sender, e)
        ' frmRenterObjectAddressAreaActions closes the clients and taxes at the picked date (BCObjectUIO.Fields("ValidTo")).
        BCObjectUIO.Fields("ValidTo") = If(dtpValidTo.DateTimePicker.Checked, CObj(dtpValidTo.DateTimePicker.Value), DBNull.Value)
        If dtpValidTo.DateTimePicker.Checked Then SetCurrentAction(AreaAtions.actionSetUpAreaValidTo)
    End Sub

    ''' <summary>
    ''' Offers the destination follow-up action only for a saved record.
    ''' </summary>
    Private Sub txtSDestination_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDestination.AfterSelect
        If boolChanging Then Exit Sub
        txtNumber_TextChanged(sender, e)
        If Not boolNew Then SetCurrentAction(AreaAtions.actionChangeDestination)
    End Sub

#Region "Clients"
    ''' <summary>
    ''' The client row (RenterAreaClients) of the selected line, or Nothing; the "Be kliento" line
    ''' is not in the table.
    ''' </summary>
    Private Function SelectedClientRow() As DataRow
        ' The selected line's Tag can also hold a tax row or something that is not a DataRow. Only
        ' a row of RenterAreaClients that is still in its table counts as a client.
        If lvwTaxByClient.SelectedItems.Count = 0 Then Return Nothing
        Dim Row As DataRow = TryCast(lvwTaxByClient.SelectedItems(0).Tag, DataRow)
        If Row Is Nothing OrElse Row.RowState = DataRowState.Detached OrElse Row.Table.TableName <> "RenterAreaClients" Then Return Nothing
        Return Row
    End Function

    ''' <summary>
    ''' Recomputed each time the menu opens. Editing needs update permission, a saved record and the
    ''' ready flag, and most items also need a selected client row.
    ''' </summary>
    Private Sub mnuClients_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuClients.Opening
        Dim boolEdit As Boolean = mSec.IsUpdate AndAlso Not boolNew AndAlso boolIsReadyForClients
        Dim boolRow As Boolean = SelectedClientRow() IsNot Nothing
        mnuNewClient.Enabled = boolEdit
        mnuNewClientWithClose.Enabled = boolEdit AndAlso boolRow
        mnuNewClientWithTax.Enabled = boolEdit AndAlso boolRow
        mnuNewTaxFromClient.Enabled = boolEdit AndAlso boolRow
        mnuClientCancel.Enabled = boolEdit AndAlso boolRow
        mnuDeleteClient.Enabled = boolEdit AndAlso boolRow
        ' Opening an existing client needs no update permission, only a client row and the ready
        ' flag.
        mnuEditClient.Enabled = boolRow AndAlso boolIsReadyForClients
        mnuToDesktopClient.Enabled = boolRow
    End Sub

    Private Sub EditClient(ByVal Row As DataRow)
        ' A row of Nothing makes frmAddClient create a new client.
        ShowClientDialog(New frmAddClient With {.Row = Row})
    End Sub

    ''' <summary>
    ''' Shared by all client dialogs. The list is rebuilt only after OK, and the Save and Cancel
    ''' buttons appear only with update permission.
    ''' </summary>
    Private Sub ShowClientDialog(ByVal frm As frmAddClient)
        With frm
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
            If .boolOK Then
                lvwTaxByClient_Refresh()
                If mSec.IsUpdate Then ShowButtons(True)
            End If
        End With
    End Sub

    Private Sub mnuNewClient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewClient.Click
        EditClient(Nothing)
    End Sub

    Private Sub mnuEditClient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditClient.Click
        EditClient(SelectedClientRow())
    End Sub

    Private Sub mnuNewClientWithClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewClientWithClose.Click
        ' The selected client row goes to the dialog as OldRow.
        ShowClientDialog(New frmAddClientWithClose With {.OldRow = SelectedClientRow()})
    End Sub

    Private Sub mnuNewClientWithTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewClientWithTax.Click
        ShowClientDialog(New frmAddClientWithTax With {.OldRow = SelectedClientRow()})
    End Sub

    Private Sub mnuNewTaxFromClient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewTaxFromClient.Click
        EditTax(Nothing, False, Nothing, SelectedClientRow())
    End Sub

    Private Sub mnuToDesktopClient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDesktopClient.Click
        ' The menu enables this item only when a client row is selected, so SelectedClientRow is
        ' not Nothing here.
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(SelectedClientRow().Item("ClientOIDR").ToString, False)
    End Sub

    Private Sub mnuClientCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClientCancel.Click
        With New frmCancel
            .BCObjectUIO = Me.BCObjectUIO
            .Row = SelectedClientRow()
            .ShowDialog()
            If .boolOK Then
                lvwTaxByClient_Refresh()
                If mSec.IsUpdate Then ShowButtons(True)
            End If
        End With
    End Sub

    Private Sub mnuDeleteClient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteClient.Click
        ' For a row already saved, Delete only marks it, so btnCancel's RejectChanges can restore
        ' it. A row added since the last load is removed at once.
        SelectedClientRow().Delete()
        lvwTaxByClient_Refresh()
        If mSec.IsUpdate Then ShowButtons(True)
    End Sub
#End Region

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Records whether the record was new before Save, because a successful Save clears
        ' boolNew.
        Dim boolNewSave As Boolean = boolNew
        SetCursorWait()
        ' Clears any pending follow-up action before the values are written.
        SetCurrentAction(AreaAtions.ActionNon)

        'Issaugojimas
        With BCObjectUIO.Fields()
            .Item("Number") = txtNumber.Text
            ' An empty client area is stored as DBNull. An empty common area, by contrast, leaves
            ' the stored value unchanged.
            If (txtClientArea.Text.Length = 0) Then
                .Item("ClientArea") = DBNull.Value
            Else
                .Item("ClientArea") = txtClientArea.Text
            End If
            If txtCommonArea.TextLength > 0 Then .Item("CommonArea") = txtCommonArea.Text
            .Item("Description") = txtDescription.Text
            .Item("ValidToDescription") = txtValidToDescription.Text
            ' Disabled pickers leave ValidFrom and ValidTo as they are in Fields.
            If dtpValidFrom.Enabled Then .Item("ValidFrom") = dtpValidFrom.DateTimePicker.Value
            If dtpValidTo.Enabled Then
                If dtpValidTo.DateTimePicker.Checked Then
                    .Item("ValidTo") = dtpValidTo.DateTimePicker.Value
                Else
                    .Item("ValidTo") = DBNull.Value
                End If
            End If
        End With

        With BCObjectUIO.Fields()
            Dim Preview As String = BCObjectUIO.Preview

            ' A new record gets a preview built from its own fields, for example 12, "A", 3 and
            ' "Office" give "12 A 3 Office". A saved record keeps BCObjectUIO.Preview.
            If boolNew Then
                Preview = String.Format("{0} {1} {2} {3}", .Item("BuildingNumber").ToString, .Item("CorpsNumber").ToString, .Item("Number").ToString, .Item("Description").ToString)
            End If

            ' boolNew and btnNew change only when the inherited Save reports success.
            If Save(Preview, Nothing) Then
                boolNew = False
                btnNew.Enabled = True
            End If
        End With

        ' This step runs whether or not Save succeeded. A record that was saved before rebuilds
        ' its tax list and registered persons, while a new one only reloads the kadastras info.
        If Not boolNewSave Then
            lvwTaxByClient_Refresh()
            FillRegisteredPersons(False)
        Else
            FillKadastras()
        End If

        boolIsReadyForRegisteredPersons = True
        boolIsReadyForClients = True

        SetCursorDefault()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' RejectChanges on the whole data set undoes the field edits and the client and tax edits
        ' alike. InitForm(False) then redraws the card from the restored data.
        BCObjectUIO.Ds.RejectChanges()
        InitForm(False)
        ShowButtons(False)

        boolIsReadyForRegisteredPersons = True
    End Sub

    ''' <summary>
    ''' One handler serves the text boxes and dtpValidFrom, and the other handlers call it too. For
    ''' a new record the buttons need both insert and update permission.
    ''' </summary>
    Private Sub txtNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged, txtClientArea.TextChanged, txtCommonArea.TextChanged, txtDescription.TextChanged, txtValidToDescription.TextChanged, dtpValidFrom.ValueChanged
        If boolChanging Then Exit Sub
        If boolNew AndAlso Not mSec.IsInsert Then Exit Sub

        If mSec.IsUpdate Then
            ShowButtons(True)
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Runs only from a saved record, which is why InitForm keeps btnNew disabled while ID is
        ' null.
        If BCObjectUIO.Fields.IsNull("ID") Then Exit Sub

        Dim BCObjectUIONew As RenterObjectAddressAreaUIO = BCObjectUIO.GetBCObject("")

        txtNumber.Text = String.Empty
        txtDescription.Text = String.Empty

        With BCObjectUIO.Fields()
            ' The new record belongs to the same address as the current one.
            BCObjectUIONew.Fields("RenterObjectAddressId") = .Item("RenterObjectAddressId")
        End With

        ' Captured before BCObjectUIO is swapped, so that the desktop entry of the previous record
        ' gets refreshed.
        Dim OldOIDR As String = BCObjectUIO.OIDR

        BCObjectUIONew.Preview = My.Resources.con_mnu_BuildingNew
        BCObjectUIO = BCObjectUIONew

        InitForm(False)
        ShowButtons(False)
        ' The tax list of the previous record is cleared explicitly after InitForm(False) has
        ' rebuilt it.
        lvwTaxByClient.Items.Clear()

        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OldOIDR)

        txtNumber.Focus()
    End Sub

#Region "Taxes"

    Private Sub mnuNewTaxBuilding_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewTaxBuilding.Click
        Dim Client As DataRow = Nothing
        With lvwTaxByClient
            If .SelectedItems.Count > 0 Then
                ' For a building tax the client comes from the selected line's second column Tag.
                Client = .SelectedItems.Item(0).SubItems(1).Tag
            End If
            EditTax(Nothing, True, Nothing, Client)
        End With
    End Sub

    Private Sub mnuNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewGroup.Click
        If mSec.IsUpdate Then AddGroup()
    End Sub

    ''' <summary>
    ''' A GroupID of 0 opens frmTaxGroups for a new group. A positive id edits that group under the
    ''' name held by the selected line's row.
    ''' </summary>
    Private Sub AddGroup(Optional ByVal GroupID As Integer = 0)
        Dim frm As frmTaxGroups = New frmTaxGroups

        With frm
            If GroupID > 0 Then
                .sGroupName = lvwTaxByClient.SelectedItems.Item(0).Tag.Item("GroupName")
                .GroupID = GroupID
            End If
            .IsCanUpdate = mSec.IsUpdate
            .DS = BCObjectUIO.Ds
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
            If .boolOK Then
                ' frmTaxGroups saved the groups itself; the card's taxes are read again with them, so that
                ' the card's Save does not write the taxes back with the groups they had before.
                RefreshTable("RenterAreaTaxes")
                RefreshTable("RenterAreaTaxesGroups")
                lvwTaxByClient_Refresh()
            End If

        End With
    End Sub

    ''' <summary>
    ''' Assumes a selected line whose Tag is the tax row. As with clients, a saved row is only
    ''' marked as deleted until Save or Cancel.
    ''' </summary>
    Private Sub mnuDeleteTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteTax.Click
        Dim Row As DataRow = lvwTaxByClient.SelectedItems(0).Tag
        Row.Delete()
        lvwTaxByClient_Refresh()

        If mSec.IsUpdate Then
            ShowButtons(True)
        End If
    End Sub

    Private Sub mnuChangeTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChangeTax.Click
        Dim frm As frmInputTaxes_OtherTaxBase = New frmInputTaxes_OtherTaxBase
        With frm
            .OldTaxRow = lvwTaxByClient.SelectedItems(0).Tag
            .ClientRow = TryCast(lvwTaxByClient.SelectedItems(0).SubItems(1).Tag, DataRow)
            .DS = BCObjectUIO.Ds
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
            If .boolOK Then
                lvwTaxByClient_Refresh()

                If mSec.IsUpdate Then
                    ShowButtons(True)
                    ' A tax change means the registered persons table must be rebuilt before it is
                    ' used.
                    boolIsReadyForRegisteredPersons = False
                End If
            End If

        End With
    End Sub

    Private Sub mnuEditTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditTax.Click
        ' A DataRow Tag whose second column Tag is not a string ending in "TaxGroup" is edited as
        ' a tax, and as a building tax when RenterAddressTaxId is set. Any other line is treated
        ' as a group: Val reads the leading digits, so a Tag such as "12TaxGroup" gives 12.
        If TypeOf lvwTaxByClient.SelectedItems.Item(0).Tag Is DataRow AndAlso Not (TypeOf (lvwTaxByClient.SelectedItems.Item(0).SubItems(1).Tag) Is String AndAlso lvwTaxByClient.SelectedItems.Item(0).SubItems(1).Tag.ToString.EndsWith("TaxGroup")) Then
            EditTax(lvwTaxByClient.SelectedItems.Item(0).Tag, Not (lvwTaxByClient.SelectedItems(0).Tag.isnull("RenterAddressTaxId")))
        Else
            AddGroup(Val(lvwTaxByClient.SelectedItems.Item(0).SubItems(1).Tag.ToString())) 'Taisim grupe
        End If

    End Sub

    Private Sub mnuNewTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewTax.Click
        Dim Client As DataRow = Nothing
        With lvwTaxByClient
            If .SelectedItems.Count > 0 Then
                ' The line's own Tag is the first candidate for the client. A second column Tag,
                ' when present, replaces it.
                Client = .SelectedItems.Item(0).Tag

                If lvwTaxByClient.SelectedItems.Count > 0 AndAlso lvwTaxByClient.SelectedItems(0).SubItems(1).Tag IsNot Nothing Then
                    Client = lvwTaxByClient.SelectedItems(0).SubItems(1).Tag
                End If

            End If
            EditTax(Nothing, False, Nothing, Client)
        End With
    End Sub

    Private Sub mnuToDesktopTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDesktopTax.Click
        Dim Row As DataRow = lvwTaxByClient.SelectedItems(0).Tag
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CType(Row.Item("TaxOIDR"), String), False)
    End Sub

    Private Sub mnuNewTaxFromOld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewTaxFromOther.Click
        ' A new tax is created from the selected tax row, with that line's client.
        EditTax(Nothing, False, lvwTaxByClient.SelectedItems.Item(0).Tag, lvwTaxByClient.SelectedItems.Item(0).SubItems(1).Tag)
    End Sub

    Private Sub mnuCancelTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCancelTax.Click
        Dim frm As frmCancel = New frmCancel
        With frm
            .BCObjectUIO = Me.BCObjectUIO
            .Row = lvwTaxByClient.SelectedItems(0).Tag
            .ShowDialog()
            If .boolOK Then
                lvwTaxByClient_Refresh()

                If mSec.IsUpdate Then
                    ShowButtons(True)
                    boolIsReadyForRegisteredPersons = False
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' With boolBuildingTax set, frmInputTaxBuilding is used and OldTaxRow is not passed. A Row of
    ''' Nothing makes the dialog create a new tax.
    ''' </summary>
    Private Sub EditTax(Optional ByVal Row As DataRow = Nothing, Optional ByVal boolBuildingTax As Boolean = False, Optional ByVal OldTaxRow As DataRow = Nothing, Optional ByVal ClientRow As DataRow = Nothing)
        Dim frm As frmInputTaxes
        If boolBuildingTax Then
            frm = New frmInputTaxBuilding
        Else
            frm = New frmInputTaxes
            frm.OldTaxRow = OldTaxRow
        End If

        With frm
            .Row = Row
            .ClientRow = ClientRow
            .DS = BCObjectUIO.Ds
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
            If .boolOK Then
                lvwTaxByClient_Refresh()

                If mSec.IsUpdate Then
                    ShowButtons(True)
                    boolIsReadyForRegisteredPersons = False
                End If
            End If
        End With
    End Sub

#End Region

#Region "kadastras"
    Private Sub FillKadastras()
        ' When the data set has no RuatisObjectID column, the kadastras controls keep their
        ' designer state.
        If Not BCObjectUIO.Fields.Table.Columns.Contains("RuatisObjectID") Then Exit Sub

        mnuKadastrasLink.Visible = False

        If BCObjectUIO.Fields.IsNull("RuatisObjectID") Then
            mnuKadastrasCreate.Visible = Not boolNew
            mnuKadastrasShow.Visible = False
        End If
        Dim br As BOResult
        ' The OIDR is sent wrapped in single quotes, so an OIDR X is passed as 'X'.
        br = BCObjectUIO.Properties("RuatisGetKadastrasInfoForArea", String.Format("'{0}'", BCObjectUIO.OIDR))
        ' On an error the message is shown, and the label and info box are not made visible.
        If br.ErrCode <> 0 Then BCMainUI.MessageExclamation(br.ErrDescription) : Exit Sub

        lblKadastras1.Visible = True
        txtKadastrasInfo.Visible = True

        ' With no rows the box shows the not-found text, and Create is offered only for a saved
        ' record. Otherwise the first row's code and name are shown and only Show is offered.
        If br.Rows.Count = 0 Then
            txtKadastrasInfo.Text = My.Resources.con_Not_Found
            mnuKadastrasCreate.Visible = Not boolNew
            mnuKadastrasShow.Visible = False
        Else
            With br.Rows(0)
                txtKadastrasInfo.Text = String.Format("{0} {1}", .Item("OBJ_KODAS").ToString(), .Item("OBJ_PAV").ToString())
            End With
            mnuKadastrasShow.Visible = True
            mnuKadastrasCreate.Visible = False
        End If
        ' Create becomes visible from the lookup result but enabled only by its own permission.
        mnuKadastrasCreate.Enabled = BCObjectUIO.BCSecurity.IsPermission("CCreateKadastraRecord")
    End Sub

    Private Sub mnuKadastrasShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKadastrasShow.Click
        ' The kadastras object id is the "O1205200" prefix followed by RuatisObjectID.
        Dim frm As Object = BCMainUI.PutBCObjectToDesktop("O1205200" & BCObjectUIO.Row.Item("RuatisObjectID").ToString, True)

        AddEventHandlerToKadastraForm(frm)
    End Sub

    Private Sub mnuKadastraCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKadastrasCreate.Click
        Dim frm As Object = BCMainUI.PutBCObjectToDesktop("O1205200", True)
        ' The text of OIDR after its first eight characters is parsed as the area id, to match the
        ' eight-character object prefixes used here. Integer.Parse throws when that text is not a
        ' whole number.
        frm.ObjectAddressAreaID = Integer.Parse(BCObjectUIO.OIDR.Substring(8))
        AddEventHandlerToKadastraForm(frm)

    End Sub

    Private Sub mnuKadastrasLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKadastrasLink.Click

    End Sub

    ''' <summary>
    ''' The form comes back as Object, so its AfterUpdate event is found by reflection. The handler
    ''' is bound by the method name "AfterUpdateKadastra", so renaming that method, or giving the
    ''' event a handler type whose signature it does not match, fails only at run time.
    ''' </summary>
    Private Sub AddEventHandlerToKadastraForm(ByVal frm As Object)
        Dim t As Type = frm.GetType
        Dim ev As System.Reflection.EventInfo = t.GetEvent("AfterUpdate")
        Dim X As [Delegate] = [Delegate].CreateDelegate(ev.EventHandlerType, Me, "AfterUpdateKadastra")
        ev.AddEventHandler(frm, X)
    End Sub

    ''' <summary>
    ''' Rereads the object so that a RuatisObjectID written by the kadastras form reaches Fields
    ''' before the info is reloaded.
    ''' </summary>
    Private Sub AfterUpdateKadastra()
        SetCursorWait()
        BCObjectUIO.Read(False)

        FillKadastras()
        SetCursorDefault()
    End Sub

#End Region

#Region "Action"

    Private Sub SetCurrentAction(ByVal action As AreaAtions)
        If IsNotNeedChecking Then Exit Sub

        ' The setting is read on the first call rather than at load. With its default "0",
        ' IsNotNeedChecking becomes True and this first call, like every later one, changes
        ' nothing.
        If IsNotInicialized Then
            IsNotInicialized = False
            ' AND jeigu laukas Value tuscias ir kodas grazina tarpa, tuomet sis palyginimas yra teigiamas :)
            IsNotNeedChecking = (BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "AutoChangingTaxesAndClients", "0", IBCSettings.conSaveSettings.Save) = 0)
        End If

        ' For example, an action whose value is 1 shows msgActions(1). The two buttons appear for
        ' every action except ActionNon.
        lblAction.Text = msgActions(action)
        btnActions.Visible = action <> AreaAtions.ActionNon
        btnNoAcion.Visible = action <> AreaAtions.ActionNon
        CurrentAction = action
    End Sub

    ''' <summary>
    ''' The action form works on the same BCObjectUIO. Only after OK is the action cleared and the
    ''' tax list rebuilt.
    ''' </summary>
    Private Sub InvokeCurrentAction()
        Dim frm As frmRenterObjectAddressAreaActions = New frmRenterObjectAddressAreaActions()
        With frm
            .CurrentAction = CurrentAction
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
            If .boolOK Then
                SetCurrentAction(AreaAtions.ActionNon)
                lvwTaxByClient_Refresh()
            End If
        End With
    End Sub

    Private Sub btnActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActions.Click
        InvokeCurrentAction()
    End Sub

    Private Sub btnNoAcion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoAcion.Click
        SetCurrentAction(AreaAtions.ActionNon)
    End Sub

#End Region

#End Region

#End Region

#Region "History Functins"

    ''' <summary>
    ''' On the first call only the placeholder item is added and cmbTab stays disabled. Later calls
    ''' reload all three history tables and rebuild the groups.
    ''' </summary>
    Private Sub FillHistory()
        SetCursorWait()

        Dim OldBoldFont As Font = BoldFont
        Dim OldRegularFont As Font = RegularFont
        BoldFont = New Font(lvwHistory.Font, FontStyle.Bold)
        RegularFont = New Font(lvwHistory.Font, FontStyle.Regular)

        If boolFirstTimeHistory Then
            FillGroupsFirstTime()
            cmbTab.Enabled = False
        Else
            SelectedHistoryGroup = String.Empty
            lvwHistory.Items.Clear()
            GetHistoryDataTables()
            FillGroupHistory()
            ' The fonts replaced here are disposed after the list has been rebuilt with the new
            ' ones.
            If OldBoldFont IsNot Nothing Then OldBoldFont.Dispose()
            If OldRegularFont IsNot Nothing Then OldRegularFont.Dispose()
            cmbTab.Enabled = True
        End If

        SetCursorDefault()

    End Sub

    Private Sub FillGroupsFirstTime()
        lvwGroupHistory.Items.Clear()
        lvwGroupHistory.SmallImageList = BCMainUI.ImageList16
        ' A single placeholder item, with the "More" image, that the user clicks to load the
        ' history.
        lvwGroupHistory.Items.Add(My.Resources.con_Refresh, "More")
    End Sub

    ''' <summary>
    ''' Each history query is independent, so one failure empties only its own group.
    ''' </summary>
    Private Sub GetHistoryDataTables()
        Dim br As BOResult

        br = BCObjectUIO.Properties("GetRenterAreaHistory", BCObjectUIO.OIDR)
        If br.ErrCode = 0 Then dtHistoryArea = br.Table Else dtHistoryArea = Nothing

        br = BCObjectUIO.Properties("GetRenterTaxHistory", BCObjectUIO.OIDR)
        If br.ErrCode = 0 Then dtHistoryTax = br.Table Else dtHistoryTax = Nothing

        br = BCObjectUIO.Properties("GetRenterClientHistory", BCObjectUIO.OIDR)
        If br.ErrCode = 0 Then dtHistoryClient = br.Table Else dtHistoryClient = Nothing

    End Sub

    ''' <summary>
    ''' The three groups are created once. The items are cleared and refilled between BeginUpdate
    ''' and EndUpdate.
    ''' </summary>
    Private Sub FillGroupHistory()
        SetCursorWait()

        With lvwGroupHistory
            .SmallImageList = Nothing
            If .Groups.Count = 0 Then
                .Groups.Add(conLVG_AREA, My.Resources.con_HistoryGroup_AddressArea)
                .Groups.Add(conLVG_TAX, My.Resources.con_HistoryGroup_Taxes)
                .Groups.Add(conLVG_CLIENT, My.Resources.con_HistoryGroup_Clients)
            End If

            .Items.Clear()
            .BeginUpdate()

            Try
                FillGroupsArea()
                FillGroupTax()
                FillGroupClients()
            Catch ex As Exception
            End Try

            .EndUpdate()
        End With

        SetCursorDefault()
    End Sub

    Private Sub FillGroupsArea()
        Try
            With lvwGroupHistory
                ' A failed history query leaves the table as Nothing. The
                ' resulting exception is swallowed and the group stays empty.
                For Each dr As DataRow In dtHistoryArea.Rows
                    Dim boolBreak As Boolean = False
                    With .Items.Add(dr.Item("ActionDate").ToString())
                        .Group = lvwGroupHistory.Groups.Item(conLVG_AREA)
                        With .SubItems
                            With .Add(GetActionLT(dr.Item("Action")))
                                .Tag = dr
                            End With
                            .Add(dr.Item("UserName").ToString)
                        End With
                        .Tag = conLVG_AREA
                    End With
                Next

            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds a blank spacer line and a bold header line, both tagged with the group key. Because
    ''' they have no second column, clicking them fills the full history with id 0.
    ''' </summary>
    Private Sub MakeMainGroupRow(ByVal GroupHeader As String, ByVal sGroup As String)
        With lvwGroupHistory.Items.Add(String.Empty)
            .Group = lvwGroupHistory.Groups.Item(sGroup)
            .Tag = sGroup
        End With

        With lvwGroupHistory.Items.Add(GroupHeader)
            .Font = BoldFont
            .Group = lvwGroupHistory.Groups(sGroup)
            .Tag = sGroup
        End With
    End Sub

    Private Sub FillGroupTax()
        Try
            With lvwGroupHistory
                Dim iTaxID As Integer = 0
                ' A header is added each time OriginalID changes, so the rows must come grouped by
                ' OriginalID. For example, the ids 5, 5, 7 give a header, two rows, a header and
                ' one row.
                For Each dr As DataRow In dtHistoryTax.Rows
                    If iTaxID <> dr.Item("OriginalID") Then
                        MakeMainGroupRow(dr.Item("TaxType").ToString(), conLVG_TAX)
                        iTaxID = dr.Item("OriginalID")
                    End If
                    With .Items.Add(dr.Item("ActionDate").ToString())
                        .Group = lvwGroupHistory.Groups.Item(conLVG_TAX)
                        With .SubItems
                            With .Add(GetActionLT(dr.Item("Action")))
                                .Tag = dr
                            End With
                            .Add(dr.Item("UserName").ToString)
                        End With
                        .Tag = conLVG_TAX
                    End With
                Next

            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FillGroupClients()

        Try
            With lvwGroupHistory
                Dim iClientID As Integer = 0
                ' Works like FillGroupTax, with the client name as the header of each OriginalID.
                For Each dr As DataRow In dtHistoryClient.Rows
                    If iClientID <> dr.Item("OriginalID") Then
                        MakeMainGroupRow(dr.Item("ClientName").ToString(), conLVG_CLIENT)
                        iClientID = dr.Item("OriginalID")
                    End If
                    With .Items.Add(dr.Item("ActionDate").ToString())
                        .Group = lvwGroupHistory.Groups.Item(conLVG_CLIENT)
                        With .SubItems
                            With .Add(GetActionLT(dr.Item("Action")))
                                .Tag = dr
                            End With
                            .Add(dr.Item("UserName").ToString)
                        End With
                        .Tag = conLVG_CLIENT
                    End With
                Next

            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The first click on any item replaces the placeholder with the loaded history and shows
    ''' nothing further.
    ''' </summary>
    Private Sub lvwGroupHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwGroupHistory.Click
        If boolFirstTimeHistory Then
            If lvwGroupHistory.SelectedItems.Count = 0 Then Exit Sub
            boolFirstTimeHistory = False
            FillHistory()
            Exit Sub
        End If

        If lvwGroupHistory.SelectedItems.Count = 0 Then Exit Sub
        If lvwGroupHistory.SelectedItems(0) Is Nothing Then Exit Sub
        ' A click on another item of the group already shown does nothing.
        If SelectedHistoryGroup = lvwGroupHistory.SelectedItems(0).Tag.ToString Then Exit Sub

        If boolFilling Then Exit Sub
        boolFilling = True

        Select Case lvwGroupHistory.SelectedItems(0).Tag.ToString

            Case conLVG_AREA
                ' A history line carries its row in the second column Tag, and that row's ID is
                ' passed on. Header and spacer lines pass 0.
                If lvwGroupHistory.SelectedItems(0).SubItems.Count > 1 AndAlso Not lvwGroupHistory.SelectedItems(0).SubItems(1).Tag Is Nothing Then
                    FillAreaFullHistory(lvwGroupHistory.SelectedItems(0).SubItems(1).Tag.item("ID"))
                Else
                    FillAreaFullHistory(0)
                End If

                ' Each group switches cmbTab to its own tab: 0 for area, 1 for taxes and 2 for
                ' clients.
                cmbTab.SelectedIndex = 0
            Case conLVG_TAX
                If lvwGroupHistory.SelectedItems(0).SubItems.Count > 1 AndAlso Not lvwGroupHistory.SelectedItems(0).SubItems(1).Tag Is Nothing Then
                    FillTaxFullHistory(lvwGroupHistory.SelectedItems(0).SubItems(1).Tag.item("ID"))
                Else
                    FillTaxFullHistory(0)
                End If
                cmbTab.SelectedIndex = 1
            Case conLVG_CLIENT
                If lvwGroupHistory.SelectedItems(0).SubItems.Count > 1 AndAlso Not lvwGroupHistory.SelectedItems(0).SubItems(1).Tag Is Nothing Then
                    FillClientFullHistory(lvwGroupHistory.SelectedItems(0).SubItems(1).Tag.item("ID"))
                Else
                    FillClientFullHistory(0)
                End If

                cmbTab.SelectedIndex = 2
            ' A line tagged with no group key resets the guard and leaves SelectedHistoryGroup
            ' unchanged.
            Case Else
                boolFilling = False
                Exit Sub
        End Select

        boolFilling = False

        SelectedHistoryGroup = lvwGroupHistory.SelectedItems(0).Tag.ToString
        LastSelectedTabIndex = -1
    End Sub

#End Region
End Class
