' Gives tree, menu and desktop behaviour to a reference of groups and items, plus a second object
' type that only loads records and shows one fixed icon. PersonalSReferenceUIO loads lists and
' single records through the base class and picks node icons from the OIDR length, GroupFlag and
' OType. GetMenu stores the clicked node, its row and the groups-disabled flag in fields, and the
' click handlers read those fields, so GetMenu must run before any of its menu items is clicked.
' New items, groups and subgroups all go through AddNewItem, which reads a fresh record, presets
' its group flag and parent, and raises the desktop event with a form. WorkSafetyBookUIO shares
' the same record-loading rule but keeps no menu state.
Option Explicit On

Imports BCSystem2007
Imports BCSystem2007.BCMainUI
Imports BCSystem2007.BCSecurity
Imports BCViews
Imports DalriVan

Public Class PersonalSReferenceUIO : Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IAsyncGetObjectListParameters

    ''' <summary>
    ''' Set by GetMenu from the node that was right-clicked, then read by every menu click handler
    ''' and by AddNewItem.
    ''' </summary>
    Private mvarClickedBCNode As BCViews.BCTreeNode, mvarClickedDataRow As DataRow
    ''' <summary>
    ''' Filled in GetMenu from a "Settings" value and copied onto each form this class opens, so
    ''' those forms follow the same group rule as the menu.
    ''' </summary>
    Private boolGroupsDisabled As Boolean
    '===============================================================================
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        ' Turns the raw list argument into parameters first, then hands them to the base list
        ' call.
        Dim BCParameters As DalriVan.BCParameters, boResult As DalriVan.BOResult
        BCParameters = GetBCObjectListParemeters(Params, DataRow)
        boResult = MyBase.GetBCObjectList(BCParameters.OIDR, BCParameters.Params)
        Return boResult
    End Function
    ''' <summary>
    ''' If Params has at least eight characters, its first eight become the OID; otherwise the
    ''' object's own OID is kept. The whole string is then wrapped in single quotes: "ABCDEFGH12"
    ''' gives OID "ABCDEFGH" and Params "'ABCDEFGH12'".
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim BCParameters As DalriVan.BCParameters
        With BCParameters
            .OID = Me.OID
            If Params.Length >= 8 Then .OID = Params.Substring(0, 8)
            .Params = String.Format("'{0}'", Params)
        End With
        Return BCParameters
    End Function
    '===============================================================================
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        ' An empty OIDR falls back to the object's own OID, which loads the reference itself
        ' rather than one of its items.
        Dim Obj As New PersonalSReferenceUIO
        With Obj
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        Obj.Read(boolWithoutDependedSources)
        ' An OIDR of exactly eight characters names the reference itself, so a failed read counts
        ' as "not found" only for longer, item-level OIDRs.
        If Obj.OIDR.Length > 8 AndAlso Obj.Fields Is Nothing Then Return Nothing
        If Not Obj.Fields Is Nothing Then
            With Obj.Fields
                ' A null ID means the loaded row has not been saved yet. It becomes a top-level
                ' non-group entry with empty codes, so callers never meet nulls in these four
                ' columns.
                If .IsNull("ID") Then
                    .Item("GroupFlag") = 0
                    .Item("ParentID") = 0
                    .Item("ParentCode") = String.Empty
                    .Item("OwnCode") = String.Empty
                End If
            End With
        End If
        ' The reference name is appended to every preview, e.g. "Item (Name)".
        Obj.Preview = String.Format("{0} ({1})", Obj.Preview, Me.OName)
        Return Obj
    End Function
    '===============================================================================
    Public Overrides Function DeleteBCObject(ByVal Row As System.Data.DataRow, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        ' Deleting requires the "CPersonalSReference" permission. Without it, the base delete is
        ' never called and the result carries ecPermissionOnDelete.
        If BCSecurity.IsPermission("CPersonalSReference", "") Then
            Return MyBase.DeleteBCObject(Row, boolQuery)
        Else
            Dim boResult As New DalriVan.BOResult
            boResult.ErrCode = DalriVan.ErrorCodes.ecPermissionOnDelete
            Return boResult
        End If
    End Function
    '===============================================================================
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Dim BCIcons As DalriVan.BCIcons
        ' An eight-character OIDR marks the reference node itself, which always gets the
        ' "Reference" icon.
        If Row.Item("OIDR").ToString.Length = 8 Then
            BCIcons.EIcon = "Reference"
            BCIcons.Icon = "Reference"
        Else
            ' Group rows take the base class default icon. Other rows get "ReferenceItem" when
            ' OType is null or "T" and "Reference" for any other OType. For example, OIDR
            ' "ABCDEFGH5" with GroupFlag 0 and OType "T" gives "ReferenceItem".
            If Row.Item("GroupFlag") = 1 OrElse Row.Item("GroupFlag") Then
                Return MyBase.GetIconKey("")
            Else
                If Row.IsNull("OType") Then
                    BCIcons.EIcon = "ReferenceItem"
                    BCIcons.Icon = "ReferenceItem"
                Else
                    Select Case Row.Item("OType")
                        Case "T"
                            BCIcons.EIcon = "ReferenceItem"
                            BCIcons.Icon = "ReferenceItem"
                        Case Else
                            BCIcons.EIcon = "Reference"
                            BCIcons.Icon = "Reference"
                    End Select
                End If
            End If
        End If
        Return BCIcons
    End Function
    '===============================================================================
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        ' Picks the icon for the object's own loaded row with the same rules as for a tree row.
        Return GetIconKey(Me.Fields)
    End Function
    '===============================================================================
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewItem As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuNewSubGroup As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem

    '===============================================================================
    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        ' If the clicked record cannot be loaded, nothing is sent to the desktop.
        Dim frmForm As New frmPersonalSReference
        frmForm = PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR"))
        If frmForm Is Nothing Then Exit Sub
        With frmForm
            .boolGroupsDisabled = boolGroupsDisabled
        End With
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCDeskTopEventArgs With {.Form = frmForm})
    End Sub
    '===============================================================================
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim frmForm As New frmPersonalSReference
        ' Returns Nothing instead of an empty form when the record cannot be read, so callers must
        ' check the result.
        frmForm.BCObjectUIO = GetBCObject(OIDR)
        If frmForm.BCObjectUIO Is Nothing Then Return Nothing
        Return frmForm
    End Function
    '===============================================================================
    Private Sub CreateMenuItems()
        ' The items are built only on the first call; later calls reuse the same instances and
        ' their handlers.
        If mnuToDeskTop Is Nothing Then
            mnuToDeskTop = New ToolStripMenuItem(My.Resources.Resources.con_mnuToDeskTop)
            mnuNewItem = New ToolStripMenuItem(My.Resources.Resources.con_Item_mnuNew)
            mnuNewGroup = New ToolStripMenuItem(My.Resources.Resources.con_mnu_GroupNew)
            mnuNewSubGroup = New ToolStripMenuItem(My.Resources.Resources.con_mnu_SubGroupNew)
            mnuFind = New ToolStripMenuItem(My.Resources.Resources.con_mnu_Find)
            mnuDelete = New ToolStripMenuItem(My.Resources.Resources.con_mnuDelete)
        End If
    End Sub
    '===============================================================================
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        Dim intNewMenuPos As Integer, boolIsDocument As Boolean
        Dim BCNode As BCTreeNode
        '--
        Dim BCPermission As BCSecurity.BCPermission = BCSecurity.CheckPermission("CPersonalSReference")
        '--
        CreateMenuItems()
        mvarClickedBCNode = CType(BCTreeViewNode, BCTreeNode)
        ' The late-bound Row property must exist on the node passed in, and its row is kept for
        ' the click handlers.
        mvarClickedDataRow = BCTreeViewNode.Row
        '--
        If mvarClickedDataRow Is Nothing Then Return Nothing
        With mvarClickedDataRow.Item("OIDR").ToString
            ' On the reference node itself, no menu is added when the last two OIDR characters are
            ' "00" or OType is empty. For example, "ABCDEF00" returns Nothing.
            If .Length = 8 Then
                If .Substring(6, 2) = "00" OrElse mvarClickedDataRow.Item("OType").ToString.Length = 0 Then
                    Return Nothing
                End If
            End If
            '--
            boolIsDocument = (.Length = 8)
        End With
        '--
        BCNode = mvarClickedBCNode.Parent
        '--
        If mvarClickedDataRow.Table.Columns.Contains("Settings") Then
            With mvarClickedDataRow.Item("Settings")
                boolGroupsDisabled = .ToString Like "*GroupsDisabled*"
            End With
        ElseIf Not BCNode Is Nothing AndAlso BCNode.Row IsNot Nothing AndAlso BCNode.Row.Table.Columns.Contains("Settings") Then
            With BCNode.Row.Item("Settings")
                boolGroupsDisabled = .ToString Like "*GroupsDisabled*"
            End With
        Else
            boolGroupsDisabled = False
        End If
        '--
        intNewMenuPos = 0
        ' Reference node menu: New Group and a separator (only when groups are allowed), then New
        ' Item, a separator and Find.
        If boolIsDocument Then
            If Not boolGroupsDisabled Then
                mnuMain.Insert(intNewMenuPos, mnuNewGroup)
                intNewMenuPos += 1
                mnuNewGroup.Enabled = BCPermission.InsertPermission
                '--
                mnuMain.Insert(intNewMenuPos, New ToolStripSeparator)
                intNewMenuPos += 1
            End If
            '--
            mnuMain.Insert(intNewMenuPos, mnuNewItem)
            intNewMenuPos += 1
            mnuNewItem.Enabled = BCPermission.InsertPermission
            '--
            mnuMain.Insert(intNewMenuPos, New ToolStripSeparator)
            intNewMenuPos += 1
            '--
            mnuMain.Insert(intNewMenuPos, mnuFind)
            intNewMenuPos += 1
        Else
            ' Desktop opening is offered only when the characters after the eighth are numeric,
            ' e.g. "ABCDEFGH17" gives "17".
            If IsNumeric(mvarClickedDataRow.Item("OIDR").ToString.Substring(8)) Then
                mnuMain.Insert(intNewMenuPos, mnuToDeskTop)
                intNewMenuPos += 1
                mnuMain.Insert(intNewMenuPos, New ToolStripSeparator)
                intNewMenuPos += 1
            End If
            '--
            mnuMain.Insert(intNewMenuPos, mnuNewItem)
            intNewMenuPos += 1
            mnuNewItem.Enabled = BCPermission.InsertPermission
            '--
            If Not boolGroupsDisabled AndAlso Not mvarClickedDataRow.IsNull("GroupFlag") AndAlso mvarClickedDataRow.Item("GroupFlag") = 1 Then
                mnuMain.Insert(intNewMenuPos, mnuNewGroup)
                intNewMenuPos += 1
                mnuNewGroup.Enabled = BCPermission.InsertPermission
                '--
                mnuMain.Insert(intNewMenuPos, mnuNewSubGroup)
                intNewMenuPos += 1
                mnuNewSubGroup.Enabled = BCPermission.InsertPermission
            End If

            '--
            mnuMain.Insert(intNewMenuPos, New ToolStripSeparator)
            intNewMenuPos += 1
            '--
            mnuMain.Insert(intNewMenuPos, mnuFind)
            intNewMenuPos += 1
            '--
            If IsNumeric(mvarClickedDataRow.Item("OIDR").ToString.Substring(8)) Then
                mnuMain.Insert(intNewMenuPos, New ToolStripSeparator)
                intNewMenuPos += 1
                mnuMain.Insert(intNewMenuPos, mnuDelete)
                intNewMenuPos += 1
                mnuDelete.Enabled = BCPermission.DeletePermission
            End If
        End If
        '--
        Return mnuMain
    End Function
    '===============================================================================
    Private Sub mnuNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        ' The new item's parent is chosen this way: a clicked group gives its own ID; a clicked
        ' non-group item whose parent row has an ID gives that parent's ID; anything else gives 0,
        ' i.e. top level.
        Dim Parent As BCTreeNode = mvarClickedBCNode.Parent
        Dim strPreview As String = String.Format("{0} ({1})", My.Resources.Resources.con_ItemNew, Me.OName)
        If mvarClickedDataRow.Table.Columns.Contains("GroupFlag") AndAlso mvarClickedDataRow.Item("GroupFlag") = 1 Then
            AddNewItem(mvarClickedDataRow.Item("ID"), 0, strPreview)
        ElseIf Parent IsNot Nothing AndAlso Parent.Row IsNot Nothing AndAlso Parent.Row.Table.Columns.Contains("ID") AndAlso mvarClickedDataRow.Table.Columns.Contains("GroupFlag") AndAlso mvarClickedDataRow.Item("GroupFlag") = 0 Then
            AddNewItem(Parent.Row.Item("ID"), 0, strPreview)
        Else
            AddNewItem(0, 0, strPreview)
        End If
    End Sub
    '===============================================================================
    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' This goes through the base overload that takes the tree node, not the row-based override
        ' above; the item is enabled only when GetMenu found DeletePermission.
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub
    '===============================================================================
    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        ' The dialog is disposed on every exit path. Cancelling, or a search that returns an error
        ' code, leaves the tree unchanged.
        Using frmFind As New BCFind
        Dim BCResult As DalriVan.BOResult
        With frmFind
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            If .PressOk = False Then Exit Sub
            '--
            BCResult = FindObject(.FindString)
            With BCResult
                If .ErrCode <> DalriVan.ErrorCodes.ecNoError Then Exit Sub
            End With
            ' The refresh is resolved at run time: the menu's owner must expose Sourcecontrol, and
            ' its parent must expose RefreshNode.
            sender.Owner.Sourcecontrol.parent.RefreshNode(Nothing, BCResult.Ds.Tables(0), .FindString)
        End With
        End Using
    End Sub
    '===============================================================================
    Private Function FindItem(ByVal strFind As String) As DalriVan.BOResult
        Dim Params As String = String.Format("'{0}','{1}'", Me.OID, strFind)
        ' The search sends an empty first argument plus the text, with each single quote doubled:
        ' O'Neil gives "'','O''Neil'".
        Params = String.Format("'','{0}'", Replace(strFind, "'", "''"))
        Return MyBase.GetBCObjectList(Params)
    End Function
    '===============================================================================
    Public Overrides Function FindObject(ByVal strFind As String) As DalriVan.BOResult
        ' Searching from outside this class runs the same query as the Find menu.
        Return FindItem(strFind)
    End Function
    '===============================================================================
    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewGroup.Click
        Dim strPreview As String = String.Format("{0} ({1})", My.Resources.Resources.con_GroupNew, Me.OName)
        ' A new group becomes a sibling of the clicked row, under its ParentID, or at top level
        ' when that column is missing or null.
        If mvarClickedDataRow.Table.Columns.Contains("ParentID") AndAlso mvarClickedDataRow.Item("ParentID") IsNot DBNull.Value Then
            AddNewItem(mvarClickedDataRow.Item("ParentID"), 1, strPreview)
        Else
            AddNewItem(0, 1, strPreview)
        End If
    End Sub
    '===============================================================================
    Private Sub mnuNewSubGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewSubGroup.Click
        Dim strPreview As String = String.Format("{0} ({1})", My.Resources.Resources.con_GroupNew, Me.OName)
        ' A subgroup becomes a child of the clicked row, using its ID.
        AddNewItem(mvarClickedDataRow.Item("ID"), 1, strPreview)
    End Sub
    '===============================================================================
    Private Sub AddNewItem(ByVal ParentId As Integer, ByVal GroupFlag As Integer, ByVal Preview As String)
        Dim NewUIO As PersonalSReferenceUIO
        Dim Obj As New frmPersonalSReference
        NewUIO = New PersonalSReferenceUIO
        With NewUIO
            If Not mvarClickedDataRow.Item("OIDR") Is Nothing AndAlso mvarClickedDataRow.Item("OIDR").ToString.Length > 0 Then
                .OID = mvarClickedDataRow.Item("OIDR").ToString.Substring(0, 8)
                .OIDR = .OID
            Else
                .OIDR = .OID
            End If
            '--
            .Read(False)
            Obj.BCObjectUIO = NewUIO
            Obj.boolGroupsDisabled = boolGroupsDisabled
            '--
            With .Fields
                ' GroupFlag 1 creates a group and 0 an item; ParentID 0 means top level.
                .Item("GroupFlag") = GroupFlag
                .Item("ParentID") = ParentId
                .Item("ParentCode") = ""
            End With
            .Preview = Preview
        End With
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCDeskTopEventArgs With {.Form = Obj})
    End Sub
    '===============================================================================
End Class
''' <summary>
''' Reads single records by the same rule as PersonalSReferenceUIO.GetBCObject: an empty OIDR means
''' the object's own OID, and a failed read of an OIDR longer than eight characters returns Nothing.
''' It applies no field defaults and does not change the preview.
''' </summary>
Public Class WorkSafetyBookUIO : Inherits BCSystem2007.BCObjectUIO

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim Obj As New WorkSafetyBookUIO
        With Obj
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            Obj.Read(boolWithoutDependedSources)
            If Obj.OIDR.Length > 8 AndAlso Obj.Fields Is Nothing Then Return Nothing
        End With
        '--
        Return Obj
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Me.Fields)
    End Function
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        ' Every row gets "ValidCertificate" as its icon and an empty EIcon, whatever its contents.
        Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "ValidCertificate"}
    End Function
End Class
