' Edits one address record held in BCObjectUIO: building number, corps number and mail index text
' fields, a street and a service firm picked through lookup controls, and four lists of areas,
' taxes, area-to-tax assignments and building tax values. InitForm copies the record into the
' controls while boolChange is set, and for a record that already has an ID it fills all four
' lists; saving writes the fields back, rereads the record and refills the lists. Areas and taxes
' are rows of the local dataset Ds, edited in dialogs and listed from it, while assignments and
' tax values come from server calls through Properties keyed by the record's OIDR. Edits make the
' save buttons appear through ShowButtons, which most handlers gate on the mSEC permissions.
Imports BCSystem2007.BCFunctions
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Imports BCObjectUIO = BCSystem2007.BCObjectUIO
Public Class frmRenterObjectAddress
    Inherits BCViews.BCBaseUC
    ''' <summary>
    ''' Permissions are read in InitForm; ValidateControls checks IsInsert or IsUpdate, and area and
    ''' tax deletes check IsUpdate before showing the save buttons.
    ''' </summary>
    Private mSEC As BCSystem2007.BCSecurity.BCPermissionShort
    Private Const conField_StreetID As String = "StreetID"
    Private Const conField_FirmID As String = "FirmID"
    Private Const conField_RegionName As String = "RegionName"
    ''' <summary>
    ''' Set to True while InitForm fills the controls, so the TextChanged events that filling raises
    ''' return early in ValidateControls instead of showing the save buttons. It starts as True, so
    ''' events before the first InitForm are ignored as well.
    ''' </summary>
    Private boolChange As Boolean = True

    Private Sub frmRenterObjectAddress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Text box lengths are capped at the database column sizes so typed values fit their
        ' columns; the schema must contain these three column keys.
        Dim SchemaList As SortedList = BCObjectUIO.GetTableSchema
        With SchemaList
            txtBuildingNumber.MaxLength = .Item("BuildingNumber").ColumnSize
            txtCorpsNumber.MaxLength = .Item("CorpsNumber").ColumnSize
            txtMailIndex.MaxLength = .Item("MailIndex").ColumnSize
        End With

        InitForm()
        ' Lets the assignment list reload itself by calling FillAreasByTaxes.
        lvwAreaAssignment.RefreshDelegate = AddressOf FillAreasByTaxes
    End Sub

    Private Sub InitForm()
        ' Read again on every InitForm, because New and Cancel also call InitForm.
        mSEC = BCMainUI.BCSecurity.GetPermissionShort("CRenterRealEstate", "")
        boolChange = True
        With Me.BCObjectUIO
            ' The street lookup gets a temporary object whose identifier is a fixed prefix joined
            ' to the record's current StreetID, so it opens positioned on the street already
            ' stored.
            txtSStreet.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O1200500" & .Fields(conField_StreetID).ToString, False)
            txtSStreet.Fields = .Fields
            txtSStreet.ColumnName = conField_StreetID
        End With

        With Me.BCObjectUIO.Fields
            txtRegion.Text = .Item(conField_RegionName).ToString
            txtBuildingNumber.Text = .Item("BuildingNumber").ToString
            txtCorpsNumber.Text = .Item("CorpsNumber").ToString
            txtMailIndex.Text = .Item("MailIndex").ToString
        End With

        ' FillTaxes filters taxes by this date, so the tax list first shows what is valid today.
        dtpDate.DateTimePicker.Value = Date.Today

        With Me.BCObjectUIO
            txtSServiceFirm.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0000100" & .Fields(conField_FirmID).ToString, False)
            txtSServiceFirm.Fields = .Fields
            txtSServiceFirm.ColumnName = conField_FirmID

            ' A null ID means the record is not saved yet: there are no child lists to load, and
            ' New stays disabled until a save succeeds.
            If .Fields.IsNull("ID") Then
                boolNew = True
                btnNew.Enabled = False
            Else
                FillAreas(False)
                FillTaxes()
                FillAreasByTaxes()
                FillTaxBuildingValue()
            End If
        End With
        ' Cleared only after every control is filled, so only later user edits reach
        ' ValidateControls.
        boolChange = False
    End Sub

    Private Sub ControlChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBuildingNumber.TextChanged, txtCorpsNumber.TextChanged, txtMailIndex.TextChanged
        ValidateControls()
    End Sub

    Private Sub ValidateControls()
        ' Besides the fill guard, a new record needs insert permission and an existing one needs
        ' update permission; the buttons are then shown only when the street lookup holds a valid
        ' value.
        If boolChange Then Exit Sub
        If boolNew AndAlso Not mSEC.IsInsert Then Exit Sub
        If Not boolNew AndAlso Not mSEC.IsUpdate Then Exit Sub
        ShowButtons(txtSStreet.IsValid)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With Me.BCObjectUIO.Row
            .Item("BuildingNumber") = txtBuildingNumber.Text
            .Item("CorpsNumber") = txtCorpsNumber.Text
            .Item("MailIndex") = txtMailIndex.Text
        End With

        ' The text fields must be copied into Row before Save. The caption passed to Save is the
        ' street text followed by the building number, e.g. a street and "12" give that street
        ' name then " 12". If Save fails, the record stays new and nothing is refilled.
        If Not Save(String.Format("{0} {1}", txtSStreet.textBox.Text, BCObjectUIO.Row("BuildingNumber").ToString), Nothing) Then Exit Sub

        boolNew = False
        btnNew.Enabled = True

        ' Rereads the record so the new ID and the child tables are current before the four lists
        ' are rebuilt from them.
        BCObjectUIO.Read(False)

        FillAreas(False)
        FillTaxes()
        FillAreasByTaxes()
        FillTaxBuildingValue()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' New works only from a saved record. The fresh object copies street, region, mail index
        ' and firm, but not building or corps number, so the next building on the same street
        ' starts prefilled.
        If Me.BCObjectUIO.Row.IsNull("ID") Then Exit Sub
        Dim objNew As RenterObjectAddressUIO = CType(Me.BCObjectUIO.GetBCObject(String.Empty), RenterObjectAddressUIO)
        Dim strOIDR As String

        With Me.BCObjectUIO.Row
            objNew.Row(conField_StreetID) = .Item(conField_StreetID)
            objNew.Row(conField_RegionName) = .Item(conField_RegionName)
            objNew.Row("MailIndex") = .Item("MailIndex")
            objNew.Row(conField_FirmID) = .Item(conField_FirmID)
        End With
        ' OIDR is taken before BCObjectUIO is replaced, so the desktop refresh below targets the
        ' record just left.
        strOIDR = Me.BCObjectUIO.OIDR

        objNew.Preview = My.Resources.con_mnu_BuildingNew

        Me.BCObjectUIO = objNew
        InitForm()

        ' InitForm skips the fills for a record with no ID, so the old rows must be cleared here
        ' or they would stay on screen.
        lvwAreas.Items.Clear()
        lvwTaxes.Items.Clear()
        lvwTaxValues.Items.Clear()
        lvwAreaAssignment.Items.Clear()

        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(strOIDR)
        txtBuildingNumber.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' RejectChanges undoes every unsaved change in Ds, including area and tax rows added,
        ' edited or deleted through the dialogs, before InitForm reloads the controls from the
        ' restored data.
        Me.BCObjectUIO.Ds.RejectChanges()
        InitForm()
        ShowButtons(False)
    End Sub

    Private Sub lvwAreas_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAreas.MouseDoubleClick
        If lvwAreas.SelectedItems.Count <= 0 Then Exit Sub
        EditArea(lvwAreas.SelectedItems(0).Tag)
    End Sub

    Private Sub lvwAreas_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwAreas.MouseUp
        ' The right-click menu is prepared before it opens: New stays off for an unsaved record,
        ' and the row actions need a selected area.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            mnuNewArea.Enabled = Not boolNew
            mnuNewAreas.Enabled = Not boolNew
            If lvwAreas.SelectedItems.Count = 0 Then
                mnuEditArea.Enabled = False
                mnuDeleteArea.Enabled = False
                mnuToDesktopArea.Enabled = False
                mnuChangeAddress.Enabled = False
            Else
                mnuEditArea.Enabled = True
                mnuDeleteArea.Enabled = True
                mnuNewArea.Enabled = True
                mnuChangeAddress.Enabled = True
                ' Desktop is offered only when the selected area row carries an OIDR value.
                mnuToDesktopArea.Enabled = Not (lvwAreas.SelectedItems(0).Tag.isnull("OIDR"))
            End If
        End If
    End Sub

    Private Sub mnuNewArea_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewArea.Click
        EditArea()
    End Sub

    Private Sub mnuNewAreas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewAreas.Click
        EditArea(, True)
    End Sub

    Private Sub mnuEditArea_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditArea.Click
        EditArea(lvwAreas.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuDeleteArea_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteArea.Click
        Dim pRow As DataRow = lvwAreas.SelectedItems(0).Tag
        ' Delete marks the row as deleted in Ds (a row that was only added is removed at once);
        ' FillAreas skips deleted rows, and Cancel can restore the row.
        pRow.Delete()
        FillAreas(False)
        If mSEC.IsUpdate Then ShowButtons(True)
    End Sub

    ''' <summary>
    ''' A null Row opens the dialog for a new area. With boolRepeatInput set, the same dialog is
    ''' reset with Init and shown again after each OK, so several areas can be entered in a row; the
    ''' loop ends when a dialog is closed without OK.
    ''' </summary>
    Private Sub EditArea(Optional ByVal Row As DataRow = Nothing, Optional ByVal boolRepeatInput As Boolean = False)
        Dim objInputArea As New frmInputArea
        Do
            With objInputArea
                .Row = Row
                .DS = Me.BCObjectUIO.Ds
                .ShowDialog()
                If Not .boolOK Then Exit Do
                FillAreas(False)
                If mSEC.IsUpdate Then ShowButtons(True)
                If Not boolRepeatInput Then
                    Exit Do
                Else
                    .Init()
                End If
            End With
        Loop
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the local Ds table, skipping deleted rows. With boolRefresh set, the
    ''' table is first reloaded from its source, which is needed after changes made outside Ds. Each
    ''' item's Tag holds its DataRow for the edit, delete and desktop actions.
    ''' </summary>
    Private Sub FillAreas(Optional ByVal boolRefresh As Boolean = False)
        lvwAreas.Items.Clear()
        If boolRefresh Then BCObjectUIO.RefreshTable("RenterObjectAddressAreas")
        With Me.BCObjectUIO.Ds.Tables("RenterObjectAddressAreas")
            For Each pRow As DataRow In .Rows
                If pRow.RowState <> DataRowState.Deleted Then
                    With lvwAreas.Items.Add(pRow.Item("Number"))
                        .Tag = pRow
                        With .SubItems
                            .Add(pRow.Item("ClientArea").ToString)
                            .Add(pRow.Item("CommonArea").ToString)
                            .Add(pRow.Item("Description").ToString)
                        End With
                    End With
                End If
            Next
        End With
    End Sub

    Private Sub txtSStreet_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSStreet.AfterSelect
        ' Region follows the chosen street, and the street's ID is written straight into Row
        ' before the buttons are re-validated.
        txtRegion.Text = txtSStreet.BCObjectUIO.Fields(conField_RegionName).ToString
        Me.BCObjectUIO.Row(conField_StreetID) = txtSStreet.SelectedRow("ID")
        ValidateControls()
    End Sub

    Private Sub txtSStreet_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSStreet.BCTreeViewNodeClick
        ' Cancels the click when the row has no GroupFlag column or GroupFlag is 1, so only rows
        ' with a GroupFlag other than 1 can be chosen; e.g. GroupFlag 1 gives Cancel True.
        e.Cancel = If(Not e.Row.Table.Columns.Contains("GroupFlag") OrElse e.Row.Item("GroupFlag") = 1, True, False)
    End Sub

    Private Sub mnuToDesktopAre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDesktopArea.Click
        Dim pRow As DataRow = lvwAreas.SelectedItems(0).Tag
        Me.BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CStr(pRow.Item("OIDR")), False)
    End Sub

    Private Sub lvwTaxes_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTaxes.MouseUp
        mnuNewTax.Enabled = Not boolNew
        ' Unlike the area list, this runs for any mouse button; edit, delete and desktop all
        ' depend on having a selection.
        mnuEditTax.Enabled = (lvwTaxes.SelectedItems.Count > 0)
        mnuDeleteTax.Enabled = mnuEditTax.Enabled
        mnuToDesktopTax.Enabled = mnuEditTax.Enabled
    End Sub

    Private Sub mnuDeleteTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteTax.Click
        Dim pRow As DataRow = lvwTaxes.SelectedItems(0).Tag
        pRow.Delete()
        FillTaxes()
        ' Same deletion rules as for areas: the row is only marked in Ds, and FillTaxes reads
        ' CurrentRows, so it disappears from the list.
        If mSEC.IsUpdate Then ShowButtons(True)
    End Sub

    Private Sub mnuEditTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditTax.Click
        EditTax(lvwTaxes.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuNewTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewTax.Click
        EditTax()
    End Sub

    Private Sub mnuToDesktopTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDesktopTax.Click
        Dim pRow As DataRow = lvwTaxes.SelectedItems(0).Tag
        Me.BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CStr(pRow.Item("TaxOIDR")), False)
    End Sub

    Private Sub lvwTaxes_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTaxes.MouseDoubleClick
        If lvwTaxes.SelectedItems.Count = 0 Then Exit Sub
        EditTax(lvwTaxes.SelectedItems(0).Tag)
    End Sub

    ''' <summary>
    ''' A null Row opens the dialog for a new tax. The dialog gets the whole BCObjectUIO as well as
    ''' Ds, and after OK the list is rebuilt and the save buttons shown.
    ''' </summary>
    Private Sub EditTax(Optional ByVal Row As DataRow = Nothing)
        Dim objInputArea As New frmInputAddressTax
        With objInputArea
            .Row = Row
            .DS = Me.BCObjectUIO.Ds
            .BCObjectUIO = Me.BCObjectUIO
            .ShowDialog()
            If .boolOK Then
                FillTaxes()
                ShowButtons(True)
            End If
        End With
    End Sub

    Private Sub FillTaxes()
        lvwTaxes.Items.Clear()
        Dim lvwItem As ListViewItem
        ' Keeps rows whose tariff period and tax period each either have no start or contain the
        ' picker date; the date is put in as a short date string for the DataTable filter to
        ' parse.
        Dim strSelect As String = String.Format(" (TariffValidFrom is null or (TariffValidFrom <='{0}' and TariffValidTo>= '{0}')) and (TaxValidFrom is Null or (TaxValidFrom  <='{0}' and TaxValidTo >= '{0}'))", dtpDate.DateTimePicker.Value.ToShortDateString)
        Dim pRows() As DataRow
        Dim pRow As DataRow
        Try
            ' CurrentRows leaves out deleted rows. Any exception is swallowed, leaving the list
            ' empty or filled only up to the failing row.
            pRows = Me.BCObjectUIO.Ds.Tables("RenterAddressTaxes").Select(strSelect, String.Empty, DataViewRowState.CurrentRows)
            For Each pRow In pRows
                lvwItem = lvwTaxes.Items.Add(pRow.Item("TaxTypeName"))
                If pRow.IsNull("ValidFrom") Then
                    lvwItem.SubItems.Add("")
                Else
                    lvwItem.SubItems.Add(pRow.Item("ValidFrom"))
                End If
                If pRow.IsNull("ValidTo") Then
                    lvwItem.SubItems.Add("")
                Else
                    lvwItem.SubItems.Add(pRow.Item("ValidTo"))
                End If
                lvwItem.SubItems.Add(pRow.Item("Tariff").ToString)
                lvwItem.SubItems.Add(pRow.Item("IndividualTariff").ToString)
                lvwItem.SubItems.Add(pRow.Item("ResultValue").ToString)
                lvwItem.Tag = pRow
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The server rows must come ordered by TaxId: each change of TaxId opens a new group named
    ''' after the row, with the row as Tag. intPreviousTaxId starts at 0, so a first row with a
    ''' non-zero TaxId opens the first group.
    ''' </summary>
    Private Sub FillAreasByTaxes()
        lvwAreaAssignment.Items.Clear()
        Dim boolnFill As DalriVan.BOResult = Me.BCObjectUIO.Properties("GetRenterAddressAreaTaxes", Me.BCObjectUIO.OIDR)
        If boolnFill.ErrCode = 0 Then
            Dim lvwItem As ListViewItem
            Dim lvwGroup As System.Windows.Forms.ListViewGroup
            Dim intPreviousTaxId As Integer
            Dim extraAreas As Decimal = 0
            Dim extraBuildings As Integer = 0
            With boolnFill.Ds.Tables(0)
                For Each pRow As DataRow In .Rows
                    If intPreviousTaxId <> pRow("TaxId") Then
                        ' Before moving to the next tax, the previous group gets an untagged blank
                        ' item if it has none, since a ListView group with no items is not
                        ' displayed.
                        If Not lvwGroup Is Nothing AndAlso lvwGroup.Items.Count = 0 Then
                            With lvwAreaAssignment.Items.Add("")
                                .Group = lvwGroup
                            End With
                        End If

                        If Not lvwGroup Is Nothing AndAlso extraAreas > 0 Then
                            ' The group header gets the summed client area and the count of active
                            ' rows; e.g. two active rows with ClientArea 10 and 15 add totals of
                            ' 25 and 2.
                            lvwGroup.Header &= String.Format(" (priskirtas plotas:{0}, patalpų kiekis:{1})", extraAreas, extraBuildings)
                        End If

                        lvwGroup = lvwAreaAssignment.Groups.Add(pRow("OIDR").ToString, pRow("Name"))
                        lvwGroup.Tag = pRow
                        intPreviousTaxId = pRow("TaxId")

                        extraAreas = 0
                        extraBuildings = 0
                    End If
                    ' Only assignments with no end date or ending today or later are listed and
                    ' counted; a null ClientArea still counts toward the number of areas but adds
                    ' nothing to the area sum.
                    If pRow.IsNull("TaxAreaValidTo") OrElse pRow("TaxAreaValidTo") >= Date.Today Then
                        If Not pRow.IsNull("ClientArea") Then
                            extraAreas += pRow("ClientArea")
                        End If
                        extraBuildings += 1
                        lvwItem = lvwAreaAssignment.Items.Add(pRow.Item("Number").ToString)
                        lvwItem.Group = lvwGroup
                        lvwItem.SubItems.Add(pRow.Item("ClientArea").ToString)
                        lvwItem.Tag = pRow
                    End If
                Next
            End With

            ' The loop finishes a group only when the next tax starts, so the last group gets its
            ' placeholder and totals here.
            If Not lvwGroup Is Nothing AndAlso lvwGroup.Items.Count = 0 Then
                With lvwAreaAssignment.Items.Add("")
                    .Group = lvwGroup
                End With
            End If

            If Not lvwGroup Is Nothing AndAlso extraAreas > 0 Then
                lvwGroup.Header &= String.Format(" (priskirtas plotas:{0}, patalpų kiekis:{1})", extraAreas, extraBuildings)
            End If

        End If
        boolnFill = Nothing
    End Sub


    Private Sub lvwTaxValues_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTaxValues.MouseDoubleClick
        If lvwTaxValues.SelectedItems.Count = 0 Then Exit Sub
        ' Rows with a null CommonValue cannot be edited directly; they can only serve as the
        ' source for New.
        If Not lvwTaxValues.SelectedItems(0).Tag.IsNull("CommonValue") Then
            EditBuildingTaxValue(lvwTaxValues.SelectedItems(0).Tag, False)
        End If
    End Sub

    Private Sub lvwTaxValues_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTaxValues.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            If lvwTaxValues.SelectedItems.Count = 0 Then
                mnuValueNew.Enabled = False
                mnuValueEdit.Enabled = False
                mnuValueDelete.Enabled = False
            Else
                mnuValueNew.Enabled = True
                mnuValueEdit.Enabled = Not lvwTaxValues.SelectedItems(0).Tag.IsNull("CommonValue")
                mnuValueDelete.Enabled = mnuValueEdit.Enabled
            End If
        End If
    End Sub


    Private Sub mnuValueNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuValueNew.Click
        ' The selected row is passed with boolNew set, so the dialog adds a value starting from
        ' that row instead of editing it.
        EditBuildingTaxValue(lvwTaxValues.SelectedItems(0).Tag, True)
    End Sub

    Private Sub mnuValueEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuValueEdit.Click
        EditBuildingTaxValue(lvwTaxValues.SelectedItems(0).Tag, False)
    End Sub

    Private Sub mnuValueDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuValueDelete.Click
        ' Deletion goes straight to the server by the row's ID rather than through Ds; an error is
        ' shown and the list is reloaded only on success.
        Dim bO As DalriVan.BOResult = BCObjectUIO.Properties("DeleteAddressTaxValue", lvwTaxValues.SelectedItems(0).Tag.Item("ID").ToString)
        If bO.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(bO.ErrDescription)
        Else
            FillTaxBuildingValue()
        End If
        bO = Nothing
    End Sub

    Private Sub EditBuildingTaxValue(ByVal Row As DataRow, ByVal boolNew As Boolean)
        Dim frmInput As New frmInputAddresTaxValue()
        With frmInput
            .Row = Row
            .BCObjectUIO = BCObjectUIO
            .boolNew = boolNew

            .ShowDialog()
            If .boolOK Then
                FillTaxBuildingValue()
            End If
        End With
    End Sub

    ''' <summary>
    ''' The server rows must come ordered by TaxId: the tax name is shown only on the first row of
    ''' each run and left blank on the following rows. The end column is computed with DateLastDay
    ''' from ValidFrom, not read from the row.
    ''' </summary>
    Private Sub FillTaxBuildingValue()
        lvwTaxValues.Items.Clear()
        Dim lvwItem As ListViewItem
        Dim bO As BOResult = Me.BCObjectUIO.Properties("GetRenterAddressTaxesValues", Me.BCObjectUIO.OIDR)
        If bO.ErrCode = 0 Then
            Dim intPreviousTaxId As Integer
            With bO.Ds.Tables(0)
                For Each pRow As DataRow In .Rows
                    If intPreviousTaxId <> pRow("TaxId") Then
                        lvwItem = lvwTaxValues.Items.Add(pRow("Name").ToString)
                        intPreviousTaxId = pRow("TaxId")
                    Else
                        lvwItem = lvwTaxValues.Items.Add(String.Empty)
                    End If
                    If pRow.IsNull("ValidFrom") Then
                        lvwItem.SubItems.Add("")
                        lvwItem.SubItems.Add("")
                    Else
                        lvwItem.SubItems.Add(CDate(pRow("ValidFrom")).ToShortDateString)
                        lvwItem.SubItems.Add(DateLastDay(pRow("ValidFrom")))
                    End If
                    lvwItem.SubItems.Add(pRow("CommonValue").ToString)
                    lvwItem.SubItems.Add(pRow("Value").ToString)
                    lvwItem.Tag = pRow
                Next
            End With
        End If
        bO = Nothing
    End Sub

    Private Sub lvwAreaAssignment_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwAreaAssignment.MouseUp
        If e.Button = MouseButtons.Right Then
            mnuTaxSetToAreas.Enabled = (lvwAreaAssignment.SelectedItems.Count > 0)
            ' Blank placeholder items have no Tag, so Desktop needs a tagged row that has an
            ' AreaOIDR value.
            mnuTaxSetToDeskTopArea.Enabled = If(lvwAreaAssignment.SelectedItems.Count > 0 AndAlso lvwAreaAssignment.SelectedItems(0).Tag IsNot Nothing AndAlso Not lvwAreaAssignment.SelectedItems(0).Tag.isnull("AreaOIDR"), True, False)
        End If
    End Sub

    Private Sub mnuTaxSetToAreas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTaxSetToAreas.Click
        Dim Input As New frmAddressTaxSetForAreas()
        ' The header passed on can include the totals suffix added in FillAreasByTaxes.
        Input.txtTax.Text = lvwAreaAssignment.SelectedItems(0).Group.Header
        Input.BCObjectUIO = BCObjectUIO
        ' Group.Tag is the first row of that tax's group, which supplies the ID and TaxID.
        Input.AddressTaxId = lvwAreaAssignment.SelectedItems(0).Group.Tag.item("ID")
        Input.TaxTypeId = lvwAreaAssignment.SelectedItems(0).Group.Tag.item("TaxID")

        Input.ShowDialog()

        If Input.boolOK Then FillAreasByTaxes()

        Input = Nothing
    End Sub

    Private Sub mnuCopyAreaLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopyAreaLink.Click
        Try
            ' Clipboard failures are ignored, so the copy can silently not happen.
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(lvwAreas.SelectedItems(0).Tag.item("OIDR"))
        Catch ex As Exception
        End Try
    End Sub
    Private Sub mnuTaxSetToDeskTopArea_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTaxSetToDeskTopArea.Click
        Dim pRow As DataRow = lvwAreaAssignment.SelectedItems(0).Tag
        Me.BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CStr(pRow.Item("AreaOIDR")), False)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Refreshes only the tax list, filtering again with the date now in the picker.
        FillTaxes()
    End Sub

    Private Sub mnuChangeAddress_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChangeAddress.Click
        Dim objArea As RenterObjectAddressAreaUIO = BCMainUI.GetObjectUI("O1200600")
        ' Collects the OIDR of every selected area so they can all be moved to another address at
        ' once.
        Dim lst As String() = (From vArea As ListViewItem In lvwAreas.SelectedItems
                               Select OIDR = CType(vArea.Tag, DataRow).Item("OIDR").ToString).ToArray
        If objArea.ChangeAreasAddress(lst) Then
            ' The address change is made outside Ds, so the area table is reloaded from its source
            ' before the list is rebuilt.
            FillAreas(True)
        End If
    End Sub
End Class
