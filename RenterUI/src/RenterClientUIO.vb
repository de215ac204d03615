' Drives the tree-node behaviour for renter clients and their groups. It builds a context menu for
' the clicked node, and its click handlers open, create, search, delete or batch-process clients
' through the base object class and the main UI's desktop event. GetMenu must run first, because
' it stores the clicked node and row that the node-level handlers read. Rows with GroupFlag 1 are
' groups and open in a group view; other rows are clients and open in the client form. A user
' setting under O1200100/Preview is shared by the menu check mark and the list query parameters,
' and Read attaches two dependent table sources that are built once per instance.
Imports BCSystem2007
Imports DalriVan
Imports BCBaseViews
Imports TradeUI
Imports BCViews

Public Class RenterClientUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IAsyncGetObjectListParameters


    ''' <summary>
    ''' Clicked row and node captured by GetMenu for the click handlers; a Nothing row means the
    ''' root was clicked, which GetMenu and mnuNewGroup_Click treat as the top level.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode

    ''' <summary>
    ''' These items are created once by CreateMenuItems and reused by every GetMenu call; WithEvents
    ''' binds them to the Handles clauses below.
    ''' </summary>
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNew As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuCalculate As ToolStripMenuItem
    Private WithEvents mnuRuatisImport As ToolStripMenuItem
    Private WithEvents mnuRuatisCreateABC As ToolStripMenuItem
    Private WithEvents mnuSettings As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem
    Private WithEvents mnuDeleteAllInGroup As ToolStripMenuItem
    Private WithEvents mnuNewSubGroup As ToolStripMenuItem
    Private WithEvents mnuHistoryCenter As ToolStripMenuItem

    'be kurio negalima nenaudojant surikiuoti 
    Private colDependedSources As Collection
    Private mvarNewFirmParentID As Integer
    Private mvarNewPersonParentID As Integer


    Public Function GetBCObjectListParemeters(Params As String, Optional DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        ' The caller's value is quoted, the second argument is empty, and the stored preview flag
        ' is left unquoted, so Params X with Preview 1 gives 'X','',1.
        Return New BCParameters With {.Params = String.Format("'{0}','',{1}", Params, BCSystem.BCSettings.GetBCSettings("O1200100", "Preview", "1"))}
    End Function

    ''' <summary>
    ''' List requests through this override get the preview flag appended; FindObject and the
    ''' delete-all handler call the base directly and send their own argument lists.
    ''' </summary>
    Public Overrides Function GetBCObjectList(Params As String, Optional DataRow As DataRow = Nothing) As DalriVan.BOResult
        Dim BCParams = GetBCObjectListParemeters(Params, DataRow)
        Return MyBase.GetBCObjectList(BCParams.Params, DataRow)
    End Function

    Private Sub mnuToDeskTop_Click(sender As System.Object, e As System.EventArgs) Handles mnuToDeskTop.Click
        ' Loads the object by the clicked row's OIDR, then picks the form from GroupFlag on the
        ' loaded row.
        Dim bcRenterObjectUIO As BCObjectUIO = GetBCObject(mvarClickedDataRow.Item("OIDR"))
        Dim frm As BCBaseUC

        If bcRenterObjectUIO.Row.Item("GroupFlag") = 1 Then
            frm = New RenterClientGroupView
        Else
            frm = New frmRenterClient
        End If

        frm.BCObjectUIO = bcRenterObjectUIO

        ' The form is shown by the main UI's desktop handler, with this object as the event
        ' sender.
        Dim arg As New BCMainUI.BCDeskTopEventArgs
        arg.Form = frm
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, arg)
    End Sub

    Private Sub CreateMenuItems()

        ' An existing mnuToDeskTop means the items were already built, so the items and their
        ' handler bindings are created only once per instance.
        If mnuToDeskTop IsNot Nothing Then
            Exit Sub
        End If

        ' When object O1205000 is found (ErrCode 0), the tax calculation item is not created;
        ' mnuCalculate stays Nothing and GetMenu leaves it out.
        Dim booAfterTax As Boolean = (BCMainUI.Properties(BCMainUI.enumProperties.Prop_IsObjectExist, "O1205000").ErrCode = 0)

        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNew = New ToolStripMenuItem(My.Resources.con_mnu_RenterObjectNew)
        mnuNewGroup = New ToolStripMenuItem(My.Resources.con_mnu_GroupNew)
        If booAfterTax Then
        Else
            mnuCalculate = New ToolStripMenuItem(My.Resources.con_mnu_TaxCalculate)
        End If
        mnuSettings = New ToolStripMenuItem(My.Resources.con_mnu_Settings)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuPreview = New ToolStripMenuItem("Peržiūra su kiekiais")
        ' The stored string is converted to a CheckState, so 1 shows a check and 0 clears it;
        ' mnuPreview_Click writes the same key back as the numeric state.
        mnuPreview.CheckState = BCSystem.BCSettings.GetBCSettings("O1200100", "Preview", "1")

        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        mnuDeleteAllInGroup = New ToolStripMenuItem("Panaikinti visus grupės klientus")

        mnuNewSubGroup = New ToolStripMenuItem(My.Resources.con_mnu_SubGroupNew)
        mnuHistoryCenter = New ToolStripMenuItem("Vieksmų centras")
    End Sub

    Public Overrides Function GetMenu(BCTreeViewNode As Object, mnuMain As ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        ' Insert, select and delete rights for CRenterClients control which items are enabled;
        ' settings and history use their own permission keys.
        Dim BCPermission As BCSecurity.BCPermission = BCSecurity.CheckPermission("CRenterClients")

        ' Index starts at 0, so items are inserted at the top of mnuMain in the order shown, ahead
        ' of anything the caller already placed there.
        Dim Index As Integer

        CreateMenuItems()

        ' These two fields are the only link between this menu and the node-level click handlers
        ' that run later.
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row

        ' With no row the root was clicked, so only top-level actions are offered: new group,
        ' find, preview, optional calculate and import, settings and history.
        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(Index, mnuNewGroup)
            Index += 1
            mnuMain.Insert(Index, New ToolStripSeparator)
            Index += 1

            mnuNewGroup.Enabled = BCPermission.InsertPermission
            mnuMain.Insert(Index, mnuFind)
            Index += 1
            mnuMain.Insert(Index, mnuPreview)
            Index += 1

            If mnuCalculate IsNot Nothing Then
                mnuMain.Insert(Index, New ToolStripSeparator)
                Index += 1
                mnuMain.Insert(Index, mnuCalculate)
                Index += 1
            End If

            If Me.mnuRuatisImport IsNot Nothing Then
                mnuMain.Insert(Index, New ToolStripSeparator)
                Index += 1
                mnuMain.Insert(Index, mnuRuatisImport)
                Index += 1
            End If

            mnuMain.Insert(Index, New ToolStripSeparator)
            Index += 1
            mnuMain.Insert(Index, mnuSettings)
            Index += 1
            mnuSettings.Enabled = BCSecurity.IsPermission("CRenterCalculateSettings")
            mnuMain.Insert(Index, mnuHistoryCenter)
            Index += 1
            mnuHistoryCenter.Enabled = BCSecurity.IsPermission("CRenterHistory")
        Else
            mnuMain.Insert(Index, mnuToDeskTop)
            Index += 1
            mnuToDeskTop.Enabled = BCPermission.SelectPermission

            ' Group rows additionally get new group, new subgroup and delete-all-in-group; the new
            ' client item, find, preview and delete follow for every row.
            If mvarClickedDataRow.Item("GroupFlag") = 1 Then
                mnuMain.Insert(Index, New ToolStripSeparator)
                Index += 1
                mnuMain.Insert(Index, mnuNewGroup)
                Index += 1
                mnuNewGroup.Enabled = BCPermission.InsertPermission
                mnuMain.Insert(Index, mnuNewSubGroup)
                Index += 1
                mnuNewSubGroup.Enabled = BCPermission.InsertPermission
                mnuMain.Insert(Index, mnuDeleteAllInGroup)
                Index += 1
                mnuDeleteAllInGroup.Enabled = BCPermission.DeletePermission

                If Me.mnuRuatisImport IsNot Nothing Then
                    mnuMain.Insert(Index, New ToolStripSeparator)
                    Index += 1
                    mnuMain.Insert(Index, mnuRuatisCreateABC)
                    Index += 1
                    mnuMain.Insert(Index, New ToolStripSeparator)
                    Index += 1
                End If
            End If
            mnuMain.Insert(Index, mnuNew)
            Index += 1
            mnuMain.Insert(Index, New ToolStripSeparator)
            Index += 1
            mnuNew.Enabled = BCPermission.InsertPermission
            mnuMain.Insert(Index, mnuFind)
            Index += 1
            mnuMain.Insert(Index, mnuPreview)
            Index += 1

            mnuMain.Insert(Index, New ToolStripSeparator)
            Index += 1
            mnuMain.Insert(Index, mnuDelete)
            Index += 1
            mnuDelete.Enabled = BCPermission.DeletePermission
        End If

        Return mnuMain
    End Function


    Public Overrides Sub ShortcutKeyUp(BCTreeView As Object, e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+F reuses the find handler and passes the tree view as sender; mnuFind_Click relies
        ' on that sender type to locate the view to refresh.
        If e.Control = True AndAlso e.KeyCode = System.Windows.Forms.Keys.F Then
            mnuFind_Click(BCTreeView, e)
        End If
    End Sub

    Private Sub mnuNewRenter_Click(sender As System.Object, e As System.EventArgs) Handles mnuNew.Click
        ' On a group the new client goes inside it (its ID); on a client it becomes a sibling
        ' under the same ParentID.
        If mvarClickedDataRow.Item("GroupFlag") = 1 Then
            AddNewItem(mvarClickedDataRow.Item("ID"), 0, My.Resources.con_mnu_RenterObjectNew)
        Else
            AddNewItem(mvarClickedDataRow.Item("ParentID"), 0, My.Resources.con_mnu_RenterObjectNew)
        End If
    End Sub

    Private Sub mnuNewGroup_Click(sender As System.Object, e As System.EventArgs) Handles mnuNewGroup.Click
        ' From the root the group is created at ParentID 0; from any row, group or client, it
        ' becomes a sibling at that row's ParentID, while mnuNewSubGroup_Click nests it under the
        ' row's ID.
        If mvarClickedDataRow Is Nothing Then
            AddNewItem(0, 1, My.Resources.con_mnu_GroupNew)
        Else
            AddNewItem(mvarClickedDataRow.Item("ParentID"), 1, My.Resources.con_mnu_GroupNew)
        End If
    End Sub

    Private Sub mnuNewSubGroup_Click(sender As System.Object, e As System.EventArgs) Handles mnuNewSubGroup.Click
        If mvarClickedDataRow IsNot Nothing Then
            AddNewItem(mvarClickedDataRow.Item("ID"), 1, My.Resources.con_mnu_GroupNew)
        End If
    End Sub

    Private Sub mnuDelete_Click(sender As System.Object, e As System.EventArgs) Handles mnuDelete.Click
        ' Passes the tree node rather than the row, with the confirmation query on; only a
        ' non-zero ErrCode is reported.
        Dim BOResult As BOResult = MyBase.DeleteBCObject(mvarClickedBCNode, True)
        If BOResult.ErrCode <> 0 Then
            MessageBox.Show(BOResult.ErrDescription, BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        BOResult = Nothing
    End Sub

    Private Sub mnuFind_Click(sender As System.Object, e As System.EventArgs) Handles mnuFind.Click
        ' Using disposes the find dialog on every exit, including the early Exit Sub paths inside
        ' the block.
        Using FindForm As New BCFind

        With FindForm
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            If .PressOk = False Then
                Exit Sub
            End If

            BCMainUI.BCInterface.Cursor = Cursors.WaitCursor
            Dim BOResult As BOResult = FindObject(.FindString)
            ' The cursor is restored before the error check, so a failed search exits with a
            ' normal cursor.
            BCMainUI.BCInterface.Cursor = Cursors.Default
            With BOResult
                If .ErrCode <> 0 Then
                    BCMainUI.MessageError(.ErrDescription)
                    Exit Sub
                End If
            End With

            ' From a menu click, the view is reached through the item's owner, that owner's source
            ' control and the control's parent; from Ctrl+F on a BCSideView the sender already is
            ' the view. Both paths are late-bound calls on Object.
            Dim M As Object = sender
            If TypeOf sender IsNot BCSideView Then
                M = sender.Owner.Sourcecontrol.parent
            End If
            ' The node is refreshed from the first table of the search result, with the search
            ' text passed along.
            M.RefreshNode(Nothing, BOResult.Ds.Tables(0), .FindString)
        End With
        End Using
    End Sub


    Public Overloads Overrides Function FindObject(strFind As String) As BOResult
        ' Single quotes are doubled before formatting, so O'Neil becomes '','O''Neil'; the search
        ' text goes in the second argument and, unlike GetBCObjectList here, no preview flag is
        ' added.
        Return MyBase.GetBCObjectList(String.Format("'','{0}'", Replace(strFind, "'", "''")))
    End Function

    Private Sub mnuCalculate_Click(sender As System.Object, e As System.EventArgs) Handles mnuCalculate.Click
        ' Both tax actions are delegated to the tax-types object O1200200, which shows the
        ' calculation and settings forms.
        Dim objTaxTypes As RenterTaxTypesUIO = BCMainUI.GetObjectUIOtemp("O1200200")
        objTaxTypes.ShowFormCalculateOnDesktop()
    End Sub
    Private Sub mnuSettings_Click(sender As System.Object, e As System.EventArgs) Handles mnuSettings.Click
        Dim objTaxTypes As RenterTaxTypesUIO = BCMainUI.GetObjectUIOtemp("O1200200")
        objTaxTypes.ShowFormSettingsOnDesktop()
    End Sub

    Private Sub mnuDeleteAllInGroup_Click(sender As System.Object, e As System.EventArgs) Handles mnuDeleteAllInGroup.Click
        ' Cancel returns before any data is read or deleted.
        If BCMainUI.MessageExclamationQuery("Ar tikrai norite panaikinti?", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub

        BCMainUI.BCInterface.Cursor = Cursors.WaitCursor

        ' Calls the base list directly with the group's OIDR and row, bypassing this class's
        ' parameter formatting, to get the clients to delete.
        Dim BOResult As BOResult = MyBase.GetBCObjectList(mvarClickedDataRow.Item("OIDR"), mvarClickedDataRow)
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(BOResult.ErrDescription)
            BCMainUI.BCInterface.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim frm As New frmProgressDialog
        frm.Show(BCMainUI.BCInterface)
        frm.lblAction.Text = "Panaikinimas"
        ' The maximum is ten per row because PerformStep uses the ProgressBar default Step of 10;
        ' with 4 clients the bar runs from 0 to 40.
        frm.ProgressBar.Maximum = BOResult.Ds.Tables(0).Rows.Count * 10
        frm.btnCancel.Visible = True

        For Each dr As DataRow In BOResult.Ds.Tables(0).Rows
            frm.lblAction.Text = dr.Item("Preview")
            ' Each client is deleted separately together with its dependents; the first failure
            ' shows that client's Preview with the error and stops the loop, and earlier deletions
            ' stay done.
            BOResult = Methods("DeleteClientWithDependent", String.Format("'{0}'", dr.Item("OIDR")))
            If BOResult.ErrCode <> 0 Then
                BCMainUI.MessageError(dr.Item("Preview") & vbCrLf & BOResult.ErrDescription)
                BCMainUI.BCInterface.Cursor = Cursors.Default
                Exit For
            End If
            BOResult = Nothing
            frm.ProgressBar.PerformStep()
            ' DoEvents lets the Cancel button register; the flag is read only after the current
            ' client has been deleted, so a cancel never interrupts a deletion.
            Application.DoEvents()
            If frm.boolCancel = True Then Exit For
        Next
        frm.Close()
        frm = Nothing

        BCMainUI.BCInterface.Cursor = Cursors.Default
        BOResult = Nothing
    End Sub

    ''' <summary>
    ''' Opens an unsaved object on the desktop. GetBCObject with an empty OIDR returns a fresh
    ''' instance with default fields, which are then overwritten with the requested parent and group
    ''' flag, and Preview is set to the passed menu text.
    ''' </summary>
    Private Sub AddNewItem(ParentID As Integer, GroupFlag As Integer, Preview As String)
        Dim frmClientUserControl As BCBaseUC
        Dim objClientRenterUIO As RenterClientUIO

        If GroupFlag = 1 Then
            frmClientUserControl = New RenterClientGroupView
        Else
            frmClientUserControl = New frmRenterClient
        End If
        objClientRenterUIO = GetBCObject(String.Empty)
        frmClientUserControl.BCObjectUIO = objClientRenterUIO
        With objClientRenterUIO.Fields
            .Item("GroupFlag") = GroupFlag
            .Item("ParentID") = ParentID
        End With


        objClientRenterUIO.Preview = Preview

        Dim arg As New BCMainUI.BCDeskTopEventArgs
        arg.Form = frmClientUserControl
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, arg)
    End Sub

    Public Overrides Function Read(Optional boolWithoutDependedSources As Boolean = False) As BOResult
        ' True skips the dependent sources; otherwise the collection is built on first use and
        ' reused for every later read of this instance.
        If boolWithoutDependedSources = True Then Return MyBase.Read

        If colDependedSources Is Nothing Then colDependedSources = PrepareDependedSources()

        Return MyBase.Read(colDependedSources)
    End Function

    Private Function PrepareDependedSources() As Collection
        ' Each source names a result table, the stored procedure text that fills it, and
        ' NotCreateRelation; the Collection key is the table name, so a duplicate Table would make
        ' Add raise an error.
        Dim col As New Collection
        Dim oSource As New DalriVan.BCSource

        With oSource
            .Table = "RenterAreaTaxes"
            .StProcedure = "GetRenterTaxes OIDR"
            .NotCreateRelation = True
        End With
        col.Add(oSource, oSource.Table)

        oSource = New DalriVan.BCSource
        With oSource
            .Table = "RenterAreaClients"
            .StProcedure = "GetRenterClientAreas OIDR"
            .NotCreateRelation = True
        End With
        col.Add(oSource, oSource.Table)

        Return col
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(OIDR As String) As Object
        ' Loads by OIDR and hands the result to the object overload, which returns Nothing when
        ' the load found no record.
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(BCObjectUIO As BCObjectUIO) As Object
        Dim frm As BCBaseUC
        ' Returns Nothing for a missing object, and also when the form's BCObjectUIO reads back as
        ' Nothing after assignment.
        If BCObjectUIO Is Nothing Then Return Nothing

        If BCObjectUIO.Row.Item("GroupFlag") = 1 Then
            frm = New RenterClientGroupView
        Else
            frm = New frmRenterClient
        End If
        frm.BCObjectUIO = BCObjectUIO
        If frm.BCObjectUIO Is Nothing Then Return Nothing
        Return frm
    End Function

    Public Overrides Function GetBCObject(OIDR As String, OType As String, boolWithoutDependedSources As Boolean) As BCObjectUIO
        ' Each call builds a new instance that shares this OID; an empty OIDR falls back to the
        ' OID itself.
        Dim objRenterClientUIO As New RenterClientUIO

        With objRenterClientUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        objRenterClientUIO.Read(boolWithoutDependedSources)

        ' An OIDR longer than 8 characters names an existing record, so missing Fields after Read
        ' means it was not found and Nothing is returned.
        If objRenterClientUIO.OIDR.Length > 8 AndAlso objRenterClientUIO.Fields Is Nothing Then Return Nothing

        ' An OIDR of 8 characters or fewer, such as one equal to an 8-character OID like O1200100,
        ' is treated as new and gets top-level client defaults.
        If objRenterClientUIO.OIDR.Length < 9 Then 'čia naujas
            With objRenterClientUIO.Fields
                .Item("GroupFlag") = 0
                .Item("ParentID") = 0
                .Item("ParentCode") = String.Empty
            End With
        End If

        Return objRenterClientUIO
    End Function

    Public Overrides Function GetIconKey(Row As System.Data.DataRow) As DalriVan.BCIcons
        If Row Is Nothing Then
            Dim bci As New BCIcons
            bci.EIcon = ""
            ' Only the history object built by ShowHistoryOnDesktop carries OType ico_History and
            ' gets that icon; any other row-less call returns the set with Icon left unset.
            If OType = "ico_History" Then
                bci.Icon = "ico_History"
            End If
            Return bci
        End If

        ' Clients (GroupFlag 0) use the O1200100 icon; groups take the base class icon for an
        ' empty key.
        If Row.Item("GroupFlag") = 0 Then 'objektams
            Dim bci As New BCIcons
            bci.EIcon = ""
            bci.Icon = "O1200100"
            Return bci
        Else
            Return MyBase.GetIconKey("")
        End If
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons 'Gali būti perdengta modulyje
        ' Uses this object's own Fields as the row.
        Return GetIconKey(Fields)
    End Function

    Private Sub mnuRuatisImport_Click(sender As System.Object, e As System.EventArgs) Handles mnuRuatisImport.Click
        BCMainUI.PutBCObjectToDesktop("O1205000")
    End Sub

    Private Sub mnuRuatisCreateABC_Click(sender As System.Object, e As System.EventArgs) Handles mnuRuatisCreateABC.Click
        ' The procedure returns one row per folder for the clicked group; each row is then passed
        ' to ResetParent together with the group's OIDR.
        Dim BOResult As BOResult = Methods("CreateABCFolders", String.Format("'{0}'", mvarClickedDataRow.Item("OIDR")))
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(BOResult.ErrDescription)
            Exit Sub
        End If

        Dim frm As New BCViews.frmProgressDialog

        ' Step is set to 10 explicitly, so a maximum of rows times 10 fills the bar exactly; 3
        ' rows give 30, reached in three steps.
        frm.ProgressBar.Maximum = BOResult.Ds.Tables(0).Rows.Count * 10
        frm.ProgressBar.Step = 10
        frm.btnCancel.Visible = True
        frm.lblAction.Text = "Sukūrimas..."
        frm.Show(BCMainUI.BCInterface)
        BCMainUI.BCInterface.Cursor = Cursors.WaitCursor
        For Each row As DataRow In BOResult.Ds.Tables(0).Rows
            ' Cancel is checked before each row, unlike the delete-all loop, so a cancel stops
            ' before the next ResetParent call.
            If frm.boolCancel = True Then Exit For
            ' The group OIDR and the row's OwnCode and Name are quoted, with quotes doubled in the
            ' last two, while ID is unquoted; ID 7, code A and name Bob's give
            ' 'oidr',7,'A','Bob''s' followed by a trailing space.
            BOResult = Me.Methods("ResetParent", String.Format("'{0}',{1},'{2}','{3}' ", mvarClickedDataRow.Item("OIDR"), row.Item("ID"), Replace(row.Item("OwnCode").ToString(), "'", "''"), Replace(row.Item("Name").ToString(), "'", "''")))
            If BOResult.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(BOResult.ErrDescription)
                Exit For
            End If
            BOResult = Nothing
            frm.ProgressBar.PerformStep()
            Application.DoEvents()
        Next
        BCMainUI.BCInterface.Cursor = Cursors.Default
        frm.Close()

        BOResult = Nothing
    End Sub

    Private Sub mnuPreview_Click(sender As System.Object, e As System.EventArgs) Handles mnuPreview.Click
        ' The check mark is toggled here by hand and its new state saved as the numeric CheckState
        ' (1 checked, 0 unchecked), which GetBCObjectListParemeters then sends with later list
        ' requests.
        Me.mnuPreview.Checked = Not Me.mnuPreview.Checked
        BCSystem.BCSettings.SaveBCSettings("O1200100", "Preview", CType(Me.mnuPreview.CheckState, Short).ToString())
    End Sub

    Public Property NewFirmParentID As Integer
        Get
            Return mvarNewFirmParentID
        End Get
        Set(ByVal value As Integer)
            mvarNewFirmParentID = value
        End Set
    End Property
    Public Property NewPersonParentID As Integer
        Get
            Return mvarNewPersonParentID
        End Get
        Set(ByVal value As Integer)
            mvarNewPersonParentID = value
        End Set
    End Property

    Public Overrides Function DeleteBCObject(Row As System.Data.DataRow, Optional boolQuery As Boolean = True) As DalriVan.BOResult
        ' Without delete rights for CRenterClients the base delete is never called, and ErrCode 16
        ' is returned with no description.
        If BCSecurity.IsDelete("CRenterClients") Then
            Return MyBase.DeleteBCObject(Row, boolQuery)
        Else
            Dim BOResult As New DalriVan.BOResult
            BOResult.ErrCode = 16
            Return BOResult
        End If
    End Function

    Public Overrides Function DeleteBCObject(OIDR As String) As DalriVan.BOResult
        ' Delegates to the base three-argument overload with both extra arguments empty.
        Return MyBase.DeleteBCObject(OIDR, String.Empty, String.Empty)
    End Function

    Private Sub mnuHistoryCenter_Click(sender As System.Object, e As System.EventArgs) Handles mnuHistoryCenter.Click
        ShowHistoryOnDesktop()
    End Sub

    Public Sub ShowHistoryOnDesktop()
        Dim frm As New frmHistoryCenter
        ' Builds an in-memory object without calling Read: OIDR becomes O1200100History and OType
        ' ico_History, which GetIconKey uses to pick the history icon.
        Dim rcHistoryUIO As New RenterClientUIO
        With rcHistoryUIO
            .OID = "O1200100"
            .OIDR = .OID & "History"
            .OType = "ico_History"
            .Preview = My.Resources.con_obj_HistoryCenter
        End With
        frm.BCObjectUIO = rcHistoryUIO

        Dim arg As New BCMainUI.BCDeskTopEventArgs
        arg.Form = frm
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, arg)
    End Sub

End Class
