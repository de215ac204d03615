' Drives the tree view for personal time codes, which are arranged as groups (GroupFlag 1) holding
' leaf codes (OType "T"). It builds list parameters from the clicked row, loads single objects and
' seeds defaults for new ones, picks icons by OType, and builds a context menu whose items depend
' on whether the root, a group or a leaf was clicked. GetMenu stores the clicked node, its row,
' its parent, the tree root and the permissions, and the click handlers read all of these later.
' New and opened records go through PrepareBCObjectForDesktop, are tied to a tree node and are
' raised to the desktop. Find runs its own list query and hands the result to the tree for
' display.
Option Strict Off
Option Explicit On

Imports BCViews

Public Class PersonalTimeCodeUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IAsyncGetObjectListParameters

    ''' <summary>
    ''' The OType of a leaf time code. GetIconKey compares the upper-cased OType against it, and
    ''' mnuNewItem stamps it on new items.
    ''' </summary>
    Private Const conPersonalTimeCodeOType As String = "T"

    Private colDependedSources As Collection

    Public Overloads Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        Dim BCParams As DalriVan.BCParameters = GetBCObjectListParemeters(Params, DataRow)
        Return MyBase.GetBCObjectList(BCParams.Params)
    End Function

    ''' <summary>
    ''' A row supplies its OIDR as the only list parameter, and no row (the root) gives an empty
    ''' string. Params is not used.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim BCParams As New DalriVan.BCParameters
        If DataRow Is Nothing Then
            BCParams.Params = String.Empty
        Else
            BCParams.Params = DataRow("OIDR")
        End If

        Return BCParams
    End Function

    ''' <summary>
    ''' Builds a fresh instance that carries this object's OID. An empty OIDR falls back to that
    ''' OID, so the root object is read.
    ''' </summary>
    Public Overloads Overrides Function GetBCObject(ByVal OIDR As String, _
        ByVal OType As String, _
        ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim BCObjectUIO As BCSystem2007.BCObjectUIO = New PersonalUI.PersonalTimeCodeUIO
        With BCObjectUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            BCObjectUIO.Read(boolWithoutDependedSources)
        End With
        ' If an OIDR over 8 characters reads no Fields, the method gives Nothing for a missing
        ' record. A shorter code returns the instance so that it can become a new record.
        If BCObjectUIO.OIDR.Length > 8 AndAlso BCObjectUIO.Fields Is Nothing Then Return Nothing
        With BCObjectUIO
            ' A null ID marks a new record, so its editable fields are seeded with zeros and empty
            ' strings before a form binds them. The result is a non-group entry with no parent,
            ' name or code, and the new-item handlers then overwrite OType and GroupFlag.
            If BCObjectUIO.Fields IsNot Nothing Then
                With BCObjectUIO.Fields
                    If .IsNull("ID") Then
                        .Item("GroupFlag") = 0
                        .Item("ParentID") = 0
                        .Item("Name") = String.Empty
                        .Item("ParentCode") = String.Empty
                        .Item("Code") = String.Empty
                        .Item("ByHours") = 0
                    End If
                End With
            End If
        End With
        Return BCObjectUIO
    End Function

#Region "Inherited methods to override"
    ''' <summary>
    ''' The argument is ignored and every read includes dependent sources.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        Return MyBase.Read(False)
    End Function

#Region "Icon information"
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return GetIconKey(Row("OType").ToString)
    End Function
    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        Dim Icons As DalriVan.BCIcons
        ' OType is upper-cased before the comparison, so "t" and "T" both get the time-code icon.
        ' Any other value, including "Group", falls back to the base class icon for an empty
        ' OType.
        Select Case OType.ToUpper
            Case conPersonalTimeCodeOType
                Icons = New DalriVan.BCIcons
                Icons.EIcon = String.Empty
                Icons.Icon = "PersonalTimeCodes"
            Case Else
                Return MyBase.GetIconKey(String.Empty)
        End Select
        Return Icons
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(MyBase.Fields)
    End Function
#End Region

#End Region

#Region "Context menu items"
#Region "Context menu declaration"

    WithEvents mnuToDeskTop As ToolStripMenuItem
    WithEvents mnuNewItem_Group As ToolStripMenuItem
    WithEvents mnuNewItem As ToolStripMenuItem
    WithEvents mnuDeleteItem As ToolStripMenuItem
    WithEvents mnuFind As ToolStripMenuItem

    Private mvarClickedDataRow As System.Data.DataRow
    Private mvarClickedBCNode As BCTreeNode
    Private mvarClickedBCNodeParent As BCTreeNode
    Private mvarMainBCNode As BCTreeNode
    Private mvarSec As BCSystem2007.BCSecurity.BCPermission
#End Region

    Private Sub CreateMenuItems()
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewItem_Group = New ToolStripMenuItem(My.Resources.con_GroupNew)
        mnuNewItem = New ToolStripMenuItem(My.Resources.con_ItemNew)
        mnuDeleteItem = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
    End Sub

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        'Create menu items
        CreateMenuItems()
        ' Discover which tree node was clicked
        mvarClickedBCNode = BCTreeViewNode
        ' Row is Nothing when the clicked node has no data row, such as the root.
        mvarClickedDataRow = BCTreeViewNode.Row
        mvarClickedBCNodeParent = mvarClickedBCNode.Parent
        mvarMainBCNode = GetMainNode()

        'Setup dataviewuio security
        mvarSec = BCSecurity.CheckPermission("CPersonalTimeTableCodes")

        'Are there indication types?
        Dim lTimeIndicationExists As Boolean = Properties("GetPersonalTimeIndications", String.Empty).Table.Rows.Count > 0


        'Visible buttons
        Dim lMenuCounter As Integer = 0
        ' There are three layouts. The root offers new group and new item. A group row adds open
        ' before those and a separator plus delete after them. Any other row offers open, new item
        ' and delete but no new group, so groups can be created only at the root or inside a
        ' group.
        If mvarClickedDataRow Is Nothing Then
            'Insert group
            mnuMain.Insert(lMenuCounter, mnuNewItem_Group)
            lMenuCounter += 1
            mnuNewItem_Group.Enabled = mvarSec.InsertPermission

            'Insert item
            mnuMain.Insert(lMenuCounter, mnuNewItem)
            lMenuCounter += 1
            mnuNewItem.Enabled = mvarSec.InsertPermission AndAlso lTimeIndicationExists
        ElseIf mvarClickedDataRow.Item("GroupFlag") = 1 Then
            'Open item

            mnuMain.Insert(lMenuCounter, mnuToDeskTop)
            lMenuCounter += 1
            ' Opening an existing code requires update permission, not select permission.
            mnuToDeskTop.Enabled = mvarSec.UpdatePermission
            'Insert group
            mnuMain.Insert(lMenuCounter, mnuNewItem_Group)
            lMenuCounter += 1
            mnuNewItem_Group.Enabled = mvarSec.InsertPermission

            'Insert item
            mnuMain.Insert(lMenuCounter, mnuNewItem)
            lMenuCounter += 1
            mnuNewItem.Enabled = mvarSec.InsertPermission AndAlso lTimeIndicationExists

            mnuMain.Insert(lMenuCounter, New ToolStripSeparator)
            lMenuCounter += 1
            'Delete
            mnuMain.Insert(lMenuCounter, mnuDeleteItem)
            lMenuCounter += 1
            mnuDeleteItem.Enabled = mvarSec.DeletePermission
        Else
            'Open item

            mnuMain.Insert(lMenuCounter, mnuToDeskTop)
            lMenuCounter += 1
            mnuToDeskTop.Enabled = mvarSec.UpdatePermission


            'Insert item
            mnuMain.Insert(lMenuCounter, mnuNewItem)
            lMenuCounter += 1
            mnuNewItem.Enabled = mvarSec.InsertPermission AndAlso lTimeIndicationExists

            mnuMain.Insert(lMenuCounter, New ToolStripSeparator)
            lMenuCounter += 1
            'Delete
            mnuMain.Insert(lMenuCounter, mnuDeleteItem)
            lMenuCounter += 1
            mnuDeleteItem.Enabled = mvarSec.DeletePermission
        End If

        ' Find is added after every layout, behind a separator, and is enabled by select
        ' permission.
        mnuMain.Insert(lMenuCounter, New ToolStripSeparator)
        lMenuCounter += 1
        mnuMain.Insert(lMenuCounter, mnuFind)
        lMenuCounter += 1
        mnuFind.Enabled = mvarSec.SelectPermission


        Return mnuMain
    End Function

    ''' <summary>
    ''' Walks up Parent links to the tree root. It returns Nothing only when no node was clicked.
    ''' </summary>
    Private Function GetMainNode() As BCTreeNode
        Dim tmpNode As BCTreeNode = mvarClickedBCNode
        While tmpNode IsNot Nothing
            If tmpNode.Parent Is Nothing Then
                Exit While
            End If
            tmpNode = tmpNode.Parent
        End While
        Return tmpNode
    End Function

    Private Sub mnuNewItem_Group_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewItem_Group.Click
        Dim frmPersonalTimeCodeinstance As New frmPersonalTimeCode
        frmPersonalTimeCodeinstance = PrepareBCObjectForDesktop("O0100800")
        With frmPersonalTimeCodeinstance
            If .BCObjectUIO Is Nothing Then Exit Sub
            ' Marks the new record as a group: OType "Group" and GroupFlag 1.
            .BCObjectUIO.Fields("OType") = "Group"
            .BCObjectUIO.Fields("GroupFlag") = 1
            .BCObjectUIO.Preview = My.Resources.con_GroupNew

            ' A new record is tied to the clicked node, or to the tree root when the menu was
            ' opened on the root.
            If mvarClickedDataRow IsNot Nothing Then
                .ClickedBCNode = mvarClickedBCNode
            Else
                .ClickedBCNode = mvarMainBCNode
            End If
            BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs() With {.Form = frmPersonalTimeCodeinstance})
        End With
    End Sub

    Private Sub mnuNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        Dim frmPersonalTimeCodeinstance As New frmPersonalTimeCode
        frmPersonalTimeCodeinstance = PrepareBCObjectForDesktop("O0100800")
        With frmPersonalTimeCodeinstance
            If .BCObjectUIO Is Nothing Then Exit Sub
            ' A new leaf gets the "T" OType and GroupFlag 0, which matches the icon check in
            ' GetIconKey.
            .BCObjectUIO.Fields("OType") = conPersonalTimeCodeOType
            .BCObjectUIO.Fields("GroupFlag") = 0
            .BCObjectUIO.Preview = My.Resources.con_ItemNew

            If mvarClickedDataRow IsNot Nothing Then
                .ClickedBCNode = mvarClickedBCNode
            Else
                .ClickedBCNode = mvarMainBCNode
            End If
            BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs() With {.Form = frmPersonalTimeCodeinstance})
        End With
    End Sub

    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click

        Dim frmPersonalTimeCodeinstance As New frmPersonalTimeCode
        frmPersonalTimeCodeinstance = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        ' Nothing here means GetBCObject found no record for the row's OIDR, so no form is shown.
        If frmPersonalTimeCodeinstance Is Nothing Then Exit Sub

        frmPersonalTimeCodeinstance.BCObjectUIO.Preview = mvarClickedDataRow("Preview")
        With frmPersonalTimeCodeinstance
            If mvarClickedDataRow IsNot Nothing Then
                ' Unlike the new-record handlers, an opened record is tied to the clicked node's
                ' parent, which is the node that lists it.
                .ClickedBCNode = mvarClickedBCNodeParent
            Else
                .ClickedBCNode = mvarMainBCNode
            End If
            BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs() With {.Form = frmPersonalTimeCodeinstance})
        End With
    End Sub


    Private Sub mnuDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click
        ' Deletion is handed to the base DeleteBCObject together with the clicked node.
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    Private Sub mnuFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Using objFind As New BCFind
        With objFind
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            ' Cancelling the dialog leaves without querying.
            If .PressOk = False Then Exit Sub

            Dim Params As String
            ' Builds two quoted arguments: an empty first one and the search text, with each
            ' single quote doubled so that it stays inside its quotes. Searching for a'b gives
            ' '','a''b'.
            Params = String.Format("'','{0}'", Replace(.FindString, "'", "''"))

            Dim objBOResult As DalriVan.BOResult

            ' Calls the base list method directly, which bypasses this class's override that would
            ' replace the parameters with a row's OIDR. An error ends the search with no message.
            objBOResult = MyBase.GetBCObjectList(Params)
            With objBOResult
                If .ErrCode <> 0 Then Exit Sub
            End With


            ' This chain is late-bound, which Option Strict Off permits. It goes from the clicked
            ' menu item through its owning strip to the control that opened the strip and then to
            ' that control's parent, which is asked to refresh using the found rows and the search
            ' text.
            sender.Owner.Sourcecontrol.parent.RefreshNode((Nothing), objBOResult.Ds.Tables(0), objFind.FindString)

        End With
        End Using
    End Sub
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    ''' <summary>
    ''' Wraps the object in a frmPersonalTimeCode form. It returns Nothing when there is no object,
    ''' and mnuToDeskTop checks for that.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        Dim frmPersonalTimeCodeinstance As New frmPersonalTimeCode
        With frmPersonalTimeCodeinstance
            .BCObjectUIO = BCObjectUIO
            If .BCObjectUIO Is Nothing Then Return Nothing
        End With


        Return frmPersonalTimeCodeinstance
    End Function

#End Region

End Class
