' Shows and edits a renter client's attached areas, client and payer pickers, pending automatic
' actions, file attachments and change history across several list views of one form. Area rows
' live in the "RenterAreaClients" table of BCObjectUIO.Ds. Each list item keeps its DataRow in Tag
' so menus and double-clicks can hand that row to the edit dialog, and edits are then redrawn from
' memory without a reload. The attachment and history lists start with a single placeholder item
' and load server data only on a later call. The loaded tables and fonts are kept in form fields
' that later handlers reuse.
Imports BCSystem2007
Imports BCSystem2007.BCFunctions
Imports BCSystem2007.BCConstants
Imports DalriVan
Imports DalriVan.BOIType
Imports BCViews.Styles
Imports BCViews
Partial Public Class frmRenterClient
    Inherits BCViews.BCBaseUC

#Region "    Atributes"

    ''' <summary>
    ''' Text shown in txtNumber while numbering is automatic and the record has no ID yet;
    ''' chkAuto_CheckedChanged also clears it when manual entry is switched on.
    ''' </summary>
    Private Const conAuto As String = "Autonumeris"

#Region "Asset"
    ''' <summary>
    ''' Each key serves both as the ListViewGroup key in lvwGroupHistory and as the Tag of every
    ''' item placed in that group.
    ''' </summary>
    Private Const conLVG_AREA As String = "lvgArea"
    Private Const conLVG_CLIENT As String = "lvgClient"

#End Region
#End Region
    ''' <summary>
    ''' With boolRefreshFromTable False the list is redrawn from the in-memory table, so unsaved
    ''' attachments, edits and deletions show at once. Selecting CurrentRows hides rows already
    ''' marked deleted. The order in which subitems are added must match the column order of
    ''' lvwAreas.
    ''' </summary>
    Private Sub FillAreas(Optional ByVal boolRefreshFromTable As Boolean = True)
        Dim Row As DataRow
        Dim Item As ListViewItem
        Dim ItemColor As System.Drawing.Color
        Dim ItemFont As Font
        Dim itemSubItem As ListViewItem.ListViewSubItem

        Dim tblAreas As DataTable
        ' Before refresh or create the tax table we must delete all listViewItens
        lvwAreas.Items.Clear()

        ' The list was cleared first, so a failed refresh leaves it empty.
        If boolRefreshFromTable Then
            'Create or refresh
            If RefreshTable("RenterAreaClients") = False Then Exit Sub
        End If
        tblAreas = BCObjectUIO.Ds.Tables("RenterAreaClients")

        ' We should fill the table here reding it and populating 
        ItemColor = System.Drawing.Color.Black
        ItemFont = lvwTaxes.Font
        For Each Row In tblAreas.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
            Item = lvwAreas.Items.Add(Row.Item("AreaAddress").ToString)
            Item.Tag = Row
            ' Needed so the per-subitem ForeColor and Font set below take effect instead of the
            ' item's style.
            Item.UseItemStyleForSubItems = False
            ' An ended or cancelled row is greyed, but only a cancelled row is struck out. For
            ' example, a row with ValidTo set and CanceledDate null is dark grey in a regular
            ' font.
            If Not Row.IsNull("ValidTo") OrElse Not Row.IsNull("CanceledDate") Then
                ItemColor = System.Drawing.Color.DarkGray
            Else
                ItemColor = System.Drawing.Color.Black
            End If

            If Row.IsNull("CanceledDate") Then
                ItemFont = New System.Drawing.Font(lvwTaxes.Font, FontStyle.Regular)
            Else
                ItemFont = New System.Drawing.Font(lvwTaxes.Font, FontStyle.Strikeout)
            End If

            Item.ForeColor = ItemColor
            Item.Font = ItemFont

            itemSubItem = Item.SubItems.Add(Row.Item("Number").ToString)
            itemSubItem.ForeColor = ItemColor
            itemSubItem.Font = ItemFont

            itemSubItem = Item.SubItems.Add(Row.Item("CommonArea").ToString)
            itemSubItem.ForeColor = ItemColor
            itemSubItem.Font = ItemFont

            itemSubItem = Item.SubItems.Add(Row.Item("ClientArea").ToString)
            itemSubItem.ForeColor = ItemColor
            itemSubItem.Font = ItemFont

            ' Rows with no client area get the arrow image.
            If Row.IsNull("ClientArea") AndAlso Row.IsNull("ClientArea") Then
                Item.ImageKey = "ArrowRight16"
            End If


            itemSubItem = Item.SubItems.Add(Row.Item("Description").ToString)
            itemSubItem.ForeColor = ItemColor
            itemSubItem.Font = ItemFont

            ' An empty subitem is still added for a null date so that later columns stay in their
            ' positions.
            If Row.IsNull("ValidFrom") Then
                Item.SubItems.Add(String.Empty)
            Else
                itemSubItem = Item.SubItems.Add(Row.Item("ValidFrom"))
                itemSubItem.ForeColor = ItemColor
                itemSubItem.Font = ItemFont
            End If
            If Row.IsNull("ValidTo") Then
                Item.SubItems.Add(String.Empty)
            Else
                itemSubItem = Item.SubItems.Add(Row.Item("ValidTo"))
                itemSubItem.ForeColor = ItemColor
                itemSubItem.Font = ItemFont
            End If
            If Row.IsNull("CanceledDate") Then
                Item.SubItems.Add(String.Empty)
            Else
                itemSubItem = Item.SubItems.Add(Row.Item("CanceledDate").ToShortdatestring)
                itemSubItem.ForeColor = ItemColor
            End If

            itemSubItem = Item.SubItems.Add(Row.Item("CanceledReason").ToString)
            itemSubItem.ForeColor = ItemColor
            itemSubItem = Item.SubItems.Add(Row.Item("CanceledbyUser").ToString)
            itemSubItem.ForeColor = ItemColor
        Next
    End Sub

    ''' <summary>
    ''' Stores the chosen client in the object's fields. The OIDR prefix decides whether the
    ''' "CFirms" or the "CPerson" insert right controls creating a new object from the picker.
    ''' </summary>
    Private Sub txtSClient_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSClient.AfterSelect
        With BCObjectUIO.Fields
            .Item("ClientOIDR") = txtSClient.SelectedOIDR
        End With
        If txtSClient.SelectedOIDR.StartsWith("O0000100") Then
            txtSClient.NewObjectCreateEnable = BCObjectUIO.BCSecurity.IsInsert("CFirms")
        Else
            txtSClient.NewObjectCreateEnable = BCObjectUIO.BCSecurity.IsInsert("CPerson")
        End If

        ValidateControls()
    End Sub
    Private Sub txtSClient_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSClient.BCTreeViewNodeClick
        ' Cancels the click when there is no row or when OType contains "GROUP", so only non-group
        ' nodes can be picked.
        e.Cancel = Not (e.Row IsNot Nothing AndAlso e.Row("OType").ToString.ToUpper.IndexOf("GROUP") <= -1)
    End Sub

    ''' <summary>
    ''' Shared by the number, description and note boxes, so any text change revalidates the form.
    ''' </summary>
    Private Sub txtNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged, txtDescription.TextChanged, txtNote.TextChanged
        ValidateControls()
    End Sub

    Private Sub txtSPayer_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSPayer.AfterSelect
        With BCObjectUIO.Fields
            ' An empty selection clears the payer to DBNull. The create permission is updated only
            ' when a payer is actually chosen.
            If txtSPayer.SelectedOIDR.Length = 0 Then
                .Item("PayerOIDR") = DBNull.Value
            Else
                .Item("PayerOIDR") = txtSPayer.SelectedOIDR
                If txtSPayer.SelectedOIDR.StartsWith("O0000100") Then
                    txtSPayer.NewObjectCreateEnable = BCObjectUIO.BCSecurity.IsInsert("CFirms")
                Else
                    txtSPayer.NewObjectCreateEnable = BCObjectUIO.BCSecurity.IsInsert("CPerson")
                End If
            End If
        End With
        ValidateControls()
    End Sub

    ''' <summary>
    ''' Checked means the number is typed by hand. Unchecked makes the box read-only and shows
    ''' either the placeholder for an unsaved record or the ID padded to seven digits, e.g. ID 42
    ''' gives "0000042".
    ''' </summary>
    Private Sub chkAuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAuto.CheckedChanged
        If chkAuto.Checked Then
            txtNumber.ReadOnly = False
            If txtNumber.Text = conAuto Then
                txtNumber.Text = String.Empty
            End If
        Else
            If BCObjectUIO.Fields.IsNull("ID") Then
                txtNumber.Text = conAuto
            Else
                txtNumber.Text = String.Format("{0:0000000}", BCObjectUIO.Fields.Item("ID"))
            End If

            txtNumber.ReadOnly = True
        End If
    End Sub

    Private Sub txtGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.AfterSelect
        ValidateControls()
    End Sub

    Private Sub txtGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtGroup.BCTreeViewNodeAdd
        ' Nodes whose GroupFlag is 0 are neither added to nor clickable in the group picker.
        e.Cancel = e.Row("GroupFlag") = 0
    End Sub
    Private Sub txtGroup_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtGroup.BCTreeViewNodeClick
        e.Cancel = e.Row("GroupFlag") = 0
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ValidateControls()
    End Sub

    ''' <summary>
    ''' A double-click with nothing selected is ignored.
    ''' </summary>
    Private Sub lvwAreas_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwAreas.MouseDoubleClick
        If lvwAreas.SelectedItems.Count = 0 Then Exit Sub
        EditAssetAttachment(lvwAreas.SelectedItems.Item(0).Tag)
    End Sub
    Private Sub mnuToDeskTopArea2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTopArea2.Click
        ' Assumes a selected item; mnuAsssets_Opening disables this entry when nothing is
        ' selected.
        Dim Row As DataRow = lvwAreas.SelectedItems.Item(0).Tag

        Cursor.Current = Cursors.WaitCursor
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(Row.Item("AreaOIDR"), False)
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub mnuAssetAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAssetAttach.Click
        EditAssetAttachment(Nothing)
    End Sub
    Private Sub mnuAssetDetach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAssetDetach.Click
        ' Tag is Object, so Delete is late-bound on the stored DataRow. The row is only marked
        ' deleted in memory, and FillAreas(False) then drops it through its CurrentRows filter.
        ' Save buttons appear only for users with update rights.
        lvwAreas.SelectedItems.Item(0).Tag.Delete()
        FillAreas(False)
        If Not mSec.IsUpdate Then Exit Sub
        ShowButtons(True)
    End Sub
    Private Sub mnuAssetEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAssetEdit.Click
        EditAssetAttachment(lvwAreas.SelectedItems.Item(0).Tag)
    End Sub

    ''' <summary>
    ''' A Nothing row makes the dialog create a new attachment. The dialog works on the same
    ''' BCObjectUIO, so after OK the list is redrawn from memory and the changes wait for the form's
    ''' save.
    ''' </summary>
    Private Sub EditAssetAttachment(ByVal Row As DataRow)
        Dim AssetDialog As New frmAddClient()
        AssetDialog.BCObjectUIO = BCObjectUIO
        AssetDialog.Row = Row
        AssetDialog.IsAreaSettingMode = True        ' use frmAddClient as Settings 
        AssetDialog.ShowDialog()
        If AssetDialog.boolOK Then
            FillAreas(False)
            If Not mSec.IsUpdate Then Exit Sub
            ShowButtons(True)
        End If
        AssetDialog = Nothing
    End Sub
    Private Sub mnuCreateInvoce_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCreateInvoce.Click
        ShowCreateInvoceDialog()
    End Sub

    ''' <summary>
    ''' Shared by the client and payer pickers. A new firm or person is placed under the default
    ''' parent folder that RenterClientUIO supplies for its kind, chosen by the new object's OID.
    ''' </summary>
    Private Sub txtSClient_BeforeCreateNewObject(ByVal NewBCObjectUIO As BCObjectUIO) Handles txtSClient.BeforeCreateNewObject, txtSPayer.BeforeCreateNewObject
        Dim NewObj As RenterClientUIO = BCObjectUIO
        If NewBCObjectUIO.OID = "O0000100" Then     'Folder - Firms
            NewBCObjectUIO.Fields.Item("ParentID") = NewObj.NewFirmParentID
        Else
            NewBCObjectUIO.Fields.Item("ParentID") = NewObj.NewPersonParentID
        End If
    End Sub

    ''' <summary>
    ''' Reloads the tax table from its source rather than redrawing from memory.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FillTaxes(True)
    End Sub

    Private Sub mnuAsssets_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuAsssets.Opening
        ' Attaching is blocked for a record not yet saved. Detach, edit and desktop entries
        ' require a selected area.
        mnuAssetAttach.Enabled = Not boolNew
        If lvwAreas.SelectedItems.Count > 0 Then
            mnuToDeskTopArea2.Enabled = True
            mnuAssetDetach.Enabled = True
            mnuAssetEdit.Enabled = True
        Else
            mnuToDeskTopArea2.Enabled = False
            mnuAssetDetach.Enabled = False
            mnuAssetEdit.Enabled = False
        End If
    End Sub
 
    Private Sub cmbInvoceDelivery_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInvoceDelivery.SelectedValueChanged
        ValidateControls()

        ' Index 1 is the choice that uses e-mail. When the box is empty, the address is fetched
        ' for this object through "GetEmail", and a failure shows the error and leaves the box
        ' blank.
        txtEmail.Visible = (cmbInvoceDelivery.SelectedIndex = 1)
        If txtEmail.Visible Then
            If txtEmail.TextBox.TextLength = 0 Then
                With BCObjectUIO.Properties("GetEmail", BCObjectUIO.OIDR)
                    If .ErrCode <> 0 Then
                        BCMainUI.MessageError(.ErrDescription)
                        Exit Sub
                    End If
                    txtEmail.TextBox.Text = .Row("Email").ToString
                End With
            End If
        End If
    End Sub

    Private Sub txtEmail_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.ValueChanged
        ValidateControls()
    End Sub

    ''' <summary>
    ''' Once IsNotNeedChecking is set, every call returns here, so no action prompt is ever shown
    ''' again. It is set from the server setting, where 0 means manual handling according to the
    ''' inline comment.
    ''' </summary>
    Private Sub SetCurrentAction(ByVal action As ClientAtions)
        If IsNotNeedChecking Then Exit Sub

        'initialize, ---- first time -------------
        If IsNotInicialized Then
            IsNotInicialized = True
            'zjisteni settingu
            'Renter Taxes 
            IsNotNeedChecking = BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "AutoChangingTaxesAndClients", "0", IBCSettings.conSaveSettings.Server) = 0 '0=manual
        End If
        ' msgActions is indexed by the action. The perform and dismiss buttons are hidden for
        ' ActionNon.
        lblAction.Text = msgActions(action)
        btnActions.Visible = action <> ClientAtions.ActionNon
        btnNoAcion.Visible = action <> ClientAtions.ActionNon

        CurrentAction = action
    End Sub

    ''' <summary>
    ''' The dialog carries out the pending action on the shared object. On OK the prompt is cleared
    ''' and taxes and areas are redrawn from memory to show the dialog's changes.
    ''' </summary>
    Private Sub InvokeCurrentAction()
        Dim Dlg As New frmRenterClientActions()
        With Dlg
            .CurrentAction = CurrentAction
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()

            If .boolOK Then
                SetCurrentAction(ClientAtions.ActionNon)
                FillTaxes(False)
                FillAreas(False)

            End If
        End With
    End Sub
    Private Sub btnActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActions.Click
        InvokeCurrentAction()
    End Sub

    Private Sub btnNoAcion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoAcion.Click
        SetCurrentAction(ClientAtions.ActionNon)
    End Sub

    'Nuotolis Attachments
    Public Sub FillAttachments()
        ' The first call only adds columns and a placeholder item and clears the flag, without
        ' contacting the server. Later calls load the rows for this client, and an error keeps the
        ' previous table.
        If boolFirstTimeAttachments Then
            lvwAttachments.AddColumn("Name", "Pavadinimas", HorizontalAlignment.Left, 200)
            lvwAttachments.AddColumn("Note", "Pastabos", HorizontalAlignment.Left, 400)
            lvwAttachments.AddColumn("FileName", "Failo pavadinimas", HorizontalAlignment.Left, 200)
            FillLVWFirstTime(lvwAttachments)
            boolFirstTimeAttachments = False
        Else
            SetCursorWait()
            With BCObjectUIO.Properties("GetRenterClientAttachments", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then
                    BCMainUI.MessageError(.ErrDescription)
                    SetCursorDefault()
                    Exit Sub
                End If
                tblRenterClientAttachments = .Table
                tblRenterClientAttachments.TableName = "RenterClientAttachments"
            End With
            lvwAttachments.FillRows(tblRenterClientAttachments)
            SetCursorDefault()
        End If
    End Sub
    Private Sub mnuAttachments_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuAttachments.Opening

        ' A new record gets no attachment menu at all. The Tag check keeps the placeholder item
        ' from being treated as an attachment.
        If boolNew Then e.Cancel = True : Exit Sub

        If lvwAttachments.SelectedItems.Count > 0 AndAlso lvwAttachments.SelectedItems.Item(0).Tag IsNot Nothing Then
            mnuAttachmentShow.Enabled = True
            mnuAttachmentEdit.Enabled = True
            mnuAttachmentDelete.Enabled = True
        Else
            mnuAttachmentShow.Enabled = False
            mnuAttachmentEdit.Enabled = False
            mnuAttachmentDelete.Enabled = False
        End If
    End Sub
    Private Sub mnuAttachmentShow_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuAttachmentShow.Click
        AttachmentShow(lvwAttachments.SelectedItems(0).Tag)
    End Sub
    Private Sub mnuAttachmentDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAttachmentDelete.Click
        Dim Row As DataRow = lvwAttachments.SelectedItems.Item(0).Tag
        ' Confirm Delete
        Dim conNewLine As String = vbCrLf
        ' Unlike area detaching, the deletion is saved to the server right after confirmation, and
        ' the list is then reloaded.
        If BCMainUI.MessageExclamationQuery(String.Format(My.Resources.Resources.con_Q_Delete, conNewLine, Row.Item("Name")), Windows.Forms.MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.OK Then
            Row.Delete()
            SetCursorWait()
            With BCSystem.MainUI.SaveProperties(tblRenterClientAttachments, "")
                If .ErrCode <> 0 Then
                    BCMainUI.MessageError(.ErrDescription)
                    SetCursorDefault()
                    Exit Sub
                End If
            End With
            SetCursorDefault()
            FillAttachments()
        End If
    End Sub

    Private Sub mnuAttachmentAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAttachmentAdd.Click
        AttachmentEdit(Nothing)

    End Sub
    Private Sub lvwAttachments_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwAttachments.DoubleClick
        If boolNew Then Exit Sub
        If lvwAttachments.SelectedItems.Count = 0 Then Exit Sub
        ' Double-clicking the lone untagged placeholder triggers the real load instead of opening
        ' a file.
        If lvwAttachments.Items.Count = 1 AndAlso lvwAttachments.Items.Item(0).Tag Is Nothing Then
            FillAttachments()
            Exit Sub
        End If
        If lvwAttachments.SelectedItems.Count = 0 Then Exit Sub
        AttachmentShow(lvwAttachments.SelectedItems(0).Tag)
    End Sub
    Private Sub mnuAttachmentEdit_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuAttachmentEdit.Click
        AttachmentEdit(lvwAttachments.SelectedItems(0).Tag)
    End Sub
    ''' <summary>
    ''' Called when no attachment table is held yet. After a dialog closed with anything other than
    ''' Cancel, the list is reloaded from the server.
    ''' </summary>
    Private Sub AttachmentEdit(ByVal row As DataRow)
        If tblRenterClientAttachments Is Nothing Then
            FillAttachments()
        End If

        Using Dlg As New frmClientAttachment
            Dlg.ParentRow = BCObjectUIO.Row
            Dlg.Row = row
            Dlg.TableSource = tblRenterClientAttachments
            Dlg.BCObjectUIO = BCObjectUIO
            ' Leaving through Exit Sub inside Using still disposes the dialog.
            If Dlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            FillAttachments()
        End Using

    End Sub

    Private Sub AttachmentShow(ByVal Row As DataRow)
        SetCursorWait()
        ' The document is fetched separately by the attachment ID. A null DocumentImage shows
        ' nothing without any message, while a present one is opened under the listed file name.
        With BCObjectUIO.Properties("GetRenterClientAttachment", Row.Item("ID").ToString)
            If .ErrCode <> 0 Then
                BCMainUI.MessageError(.ErrDescription)
                SetCursorDefault()
                Exit Sub
            End If
            SetCursorDefault()
            If .Row IsNot Nothing Then
                If .Row.IsNull("DocumentImage") Then
                    Exit Sub
                End If
                BCSystem2007.BCFunctions.ShowFileImage(.Row.Item("DocumentImage"), Row.Item("FileName"))
            End If
        End With
    End Sub

    Private Sub FillHistory()

        ' This branch creates the three fonts used by the history list (BoldFont for area
        ' headers), shows a placeholder and disables cmbTab. The other branch clears the list,
        ' fetches both history tables and rebuilds the grouped view.
        If boolFirstTimeHistory Then
            BoldFont = New Font(lvwHistory.Font, FontStyle.Bold)
            RegularFont = New Font(lvwHistory.Font, FontStyle.Regular)
            ItalicFont = New Font(lvwHistory.Font, FontStyle.Italic)

            FillLVWFirstTime(lvwGroupHistory)
            cmbTab.Enabled = False
            Exit Sub
        End If

        SetCursorWait()
        ' *** Prepare
        SelectedHistoryGroup = String.Empty
        lvwHistory.Items.Clear()

        ' *** read 2 ADOData tables from BO
        GetHistoryDataTables()
        ' *** Fill Grops
        FillGroupHistory()

        cmbTab.Enabled = True
        SetCursorDefault()
    End Sub

    ''' <summary>
    ''' Shared placeholder setup. The single item uses the "More" image from the main 16-pixel image
    ''' list.
    ''' </summary>
    Private Sub FillLVWFirstTime(ByVal lvw As ListView)
        lvw.Items.Clear()
        lvw.SmallImageList = BCMainUI.ImageList16
        lvw.Items.Add("Atnaujinti", "More")

    End Sub

    ''' <summary>
    ''' The two tables are fetched independently. On an error the message is shown and that field
    ''' keeps whatever table it held before.
    ''' </summary>
    Private Sub GetHistoryDataTables()

        Dim bor As DalriVan.BOResult = BCObjectUIO.Properties("GetRenterClientAreaHistory", BCObjectUIO.OIDR)
        If bor.ErrCode = 0 Then
            dtHistoryArea = bor.Table
        Else
            BCMainUI.MessageError(bor.ErrDescription)
        End If

        Dim bor2 As DalriVan.BOResult = BCObjectUIO.Properties("GetRenterClientHistory", BCObjectUIO.OIDR)
        If bor2.ErrCode = 0 Then
            dtHistoryClient = bor2.Table
        Else
            BCMainUI.MessageError(bor2.ErrDescription)
        End If
    End Sub


    ''' <summary>
    ''' The two groups are created only once, the client group first, and redraws are suspended
    ''' while items are rebuilt. Any exception from the fill routines is swallowed so EndUpdate and
    ''' the cursor reset still run. Clearing SmallImageList drops the placeholder's icon setup.
    ''' </summary>
    Private Sub FillGroupHistory()

        Dim ListView As BCBaseViews.BCListView
        Dim exc As Exception

        Cursor.Current = Cursors.WaitCursor

        ListView = lvwGroupHistory
        ListView.SmallImageList = Nothing
        If ListView.Groups.Count = 0 Then
            ListView.Groups.Add(conLVG_CLIENT, "Klientas")
            ListView.Groups.Add(conLVG_AREA, "Patalpos")
        End If

        ListView.BeginUpdate()
        ListView.Items.Clear()

        Try
            FillGroupClientsHistory()
            FillGroupsArea()

        Catch exc

        End Try
        ListView.EndUpdate()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rows are expected to arrive grouped by OriginalID. A header is inserted whenever that value
    ''' changes, e.g. IDs 5, 5, 7 give a header before the first 5 and another before 7. Because
    ''' iLast starts at 0, a first row with OriginalID 0 gets no header. An exception stops the loop
    ''' silently, leaving only the rows added so far.
    ''' </summary>
    Private Sub FillGroupsArea()

        Dim lvw As BCBaseViews.BCListView
        Dim iLast As Integer
        Dim dr As DataRow
        Dim lvwItem As ListViewItem
        Dim Exc As Exception
        Try

            lvw = lvwGroupHistory

            iLast = 0
            For Each dr In dtHistoryArea.Rows
                If iLast <> dr.Item("OriginalID") Then
                    CreateMainGroup(dr.Item("FullAddress").ToString, conLVG_AREA)
                    iLast = dr.Item("OriginalID")
                End If

                lvwItem = lvw.Items.Add(dr.Item("ActionDate").ToString)
                lvwItem.Group = lvwGroupHistory.Groups(conLVG_AREA)
                ' The action subitem keeps its source row in Tag, while the item Tag holds the
                ' group key.
                With lvwItem.SubItems.Add(GetActionLT(dr.Item("Action")))
                    .Tag = dr
                End With
                lvwItem.SubItems.Add(dr.Item("UserName").ToString)
                lvwItem.Tag = conLVG_AREA
            Next
        Catch Exc
        End Try
    End Sub

    ''' <summary>
    ''' Adds a blank spacer line followed by a bold header line, both tagged with the group key like
    ''' the entries below them.
    ''' </summary>
    Private Sub CreateMainGroup(ByVal GroupHeader As String, ByVal sGroup As String)
        Dim Item As ListViewItem
        Item = lvwGroupHistory.Items.Add(String.Empty)
        Item.Group = lvwGroupHistory.Groups(sGroup)
        Item.Tag = sGroup

        Item = lvwGroupHistory.Items.Add(GroupHeader)
        Item.Font = BoldFont
        Item.Group = lvwGroupHistory.Groups(sGroup)
        Item.Tag = sGroup
    End Sub

    ''' <summary>
    ''' Client history has no per-object headers; every row goes straight into the client group in
    ''' table order, and an exception silently ends the fill.
    ''' </summary>
    Private Sub FillGroupClientsHistory()
        Dim lvw As BCBaseViews.BCListView
        Dim Exc As Exception
        Dim dr As DataRow
        Dim lvwItem As ListViewItem
        Dim Created As Boolean

        Try

            lvw = lvwGroupHistory
            For Each dr In dtHistoryClient.Rows
                Created = False

                lvwItem = lvw.Items.Add(dr.Item("ActionDate").ToString)
                lvwItem.Group = lvwGroupHistory.Groups(conLVG_CLIENT)
                With lvwItem.SubItems.Add(GetActionLT(dr.Item("Action")))
                    .Tag = dr
                End With
                lvwItem.SubItems.Add(dr.Item("UserName").ToString)
                lvwItem.Tag = conLVG_CLIENT
            Next
        Catch Exc
        End Try
    End Sub

End Class
