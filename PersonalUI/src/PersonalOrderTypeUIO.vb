' Supplies the tree-view behaviour for personal order types and their groups: list loading, icons,
' a context menu and the forms it opens on the desktop. GetMenu stores the clicked node, its row
' and the user's permissions in fields, and the click handlers read those fields later, so each
' handler acts on the node from the latest GetMenu call. The handlers open forms through
' PrepareBCObjectForDesktop, which loads an object with GetBCObject, wraps it in a
' frmPersonalOrderType and hands it to the main UI by event. Rows are told apart by their OType
' value: "OrderType" for items and "Group" for groups.
Option Explicit On

Imports System.Windows.Forms
Imports DalriVan
Imports BCSystem2007
Imports BCCommonUI

Public Class PersonalOrderTypeUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IAsyncGetObjectListParameters
    Private colDependedSources As Collection
    ''' <summary>
    ''' OType value for a single order type; GetIconKey and GetMenu branch on it, and new items are
    ''' stamped with it.
    ''' </summary>
    Private conOType As String = "OrderType"
    ''' <summary>
    ''' OType value stamped on new groups; any OType other than conOType is handled as a group by
    ''' GetMenu.
    ''' </summary>
    Private conGroupOType As String = "Group"
    'mnu
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewItem As ToolStripMenuItem
    Private WithEvents mnuDeleteItem As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    'vars
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCViews.BCTreeNode
    Private mvarClickedBCNodeParent As BCViews.BCTreeNode
    Private mvarMainBCNode As BCViews.BCTreeNode
    Private mvarSec As BCSystem2007.BCSecurity.BCPermission

    Public Overloads Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        ' Turns the caller's row into the parameter string before the base class loads the list.
        GetBCObjectList = MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, DataRow).Params)
    End Function

    Overloads Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        GetBCObjectListParemeters = Nothing
        ' With no row the list is requested with an empty parameter; otherwise the row's OIDR is
        ' used, so children are listed under that record.
        If DataRow Is Nothing Then
            GetBCObjectListParemeters.Params = String.Empty
        Else
            GetBCObjectListParemeters.Params = CStr(DataRow.Item("OIDR"))
        End If
    End Function
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        GetBCObject = New PersonalOrderTypeUIO
        With GetBCObject
            .OID = MyBase.OID
            ' An empty OIDR falls back to this object's own OID, so GetBCObject("") reads the
            ' record this object stands for.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If
            GetBCObject.Read(boolWithoutDependedSources)
            ' Only an OIDR longer than 8 characters that matches no row gives Nothing; a shorter
            ' OIDR returns the object even when Read found no row.
            If GetBCObject.OIDR.Length > 8 Then
                If GetBCObject.Row Is Nothing Then
                    Return Nothing
                End If
            End If
            If GetBCObject.Row IsNot Nothing Then
                If GetBCObject.OIDR.Length <= 8 Then
                End If
            End If
        End With
    End Function
    Public Overloads Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        ' The base read is always called with False, whatever value the caller passes.
        Read = MyBase.Read(False)
    End Function
    Private Function PrepareDependedSources() As Collection
        PrepareDependedSources = New Collection
    End Function
    Public Overloads Overrides Function GetIconKey(ByVal Row As DataRow) As DalriVan.BCIcons
        GetIconKey = GetIconKey(Row.Item("OType").ToString)
    End Function
    Public Overloads Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        ' The match ignores case, so "ORDERTYPE" also gets the PersonalOrderType icon; "Group" and
        ' every other value fall to the base icon for an empty type.
        Select Case OType.ToUpper
            Case conOType.ToUpper
                GetIconKey.EIcon = String.Empty
                GetIconKey.Icon = "PersonalOrderType"
            Case Else
                Return MyBase.GetIconKey(String.Empty)
        End Select
    End Function
    Public Overloads Overrides Function GetIconKey() As DalriVan.BCIcons
        ' Resolves the icon from this object's own Fields rather than from a row passed in.
        GetIconKey = GetIconKey(MyBase.Fields)
    End Function
    Private Sub CreateMenuItems()
        ' New menu items are built on every GetMenu call, and the WithEvents fields attach the
        ' click handlers to the new instances.
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewItem = New ToolStripMenuItem(My.Resources.con_mnuNewOrderType)
        mnuDeleteItem = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        mnuNewGroup = New ToolStripMenuItem(My.Resources.con_GroupNew)

    End Sub
    Public Overloads Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As ToolStripItemCollection) As ToolStripItemCollection
        CreateMenuItems()
        mvarClickedBCNode = CType(BCTreeViewNode, BCViews.BCTreeNode)
        ' These fields carry the clicked context to the click handlers, which run after GetMenu
        ' returns.
        mvarClickedDataRow = CType(BCTreeViewNode.Row, DataRow)
        mvarClickedBCNodeParent = CType(mvarClickedBCNode.Parent, BCViews.BCTreeNode)
        mvarMainBCNode = GetMainNode()
        mvarSec = BCSecurity.CheckPermission("CPersonalOrderTypes")
        ' Items are inserted from index 0 upward, so they come ahead of anything already in
        ' mnuMain, in the order written.
        Dim i As Integer = 0
        ' No row on the node: only creation is offered (new group, new item), with nothing to open
        ' or delete.
        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(i, mnuNewGroup)
            i += 1
            mnuNewGroup.Enabled = mvarSec.InsertPermission
            mnuMain.Insert(i, mnuNewItem)
            i += 1
            mnuNewItem.Enabled = mvarSec.InsertPermission
            mnuMain.Insert(i, New ToolStripSeparator)
            i += 1
        Else
            ' A single order type can't hold children, so its menu offers open, new item beside
            ' it, and delete, but no new group.
            If mvarClickedDataRow.Item("OType") = conOType Then
                mnuMain.Insert(i, mnuToDeskTop)
                i += 1
                mnuToDeskTop.Enabled = mvarSec.SelectPermission
                mnuMain.Insert(i, New ToolStripSeparator)
                i += 1
                mnuMain.Insert(i, mnuNewItem)
                i += 1
                mnuNewItem.Enabled = mvarSec.InsertPermission
                mnuMain.Insert(i, New ToolStripSeparator)
                i += 1
                mnuMain.Insert(i, mnuDeleteItem)
                i += 1
                mnuDeleteItem.Enabled = mvarSec.DeletePermission
            Else
                mnuMain.Insert(i, mnuToDeskTop)
                i += 1
                mnuToDeskTop.Enabled = mvarSec.SelectPermission
                mnuMain.Insert(i, New ToolStripSeparator)
                i += 1
                mnuMain.Insert(i, mnuNewGroup)
                i += 1
                mnuNewGroup.Enabled = mvarSec.InsertPermission
                mnuMain.Insert(i, mnuNewItem)
                i += 1
                mnuNewItem.Enabled = mvarSec.InsertPermission
                mnuMain.Insert(i, New ToolStripSeparator)
                i += 1
                mnuMain.Insert(i, mnuDeleteItem)
                i += 1
                mnuDeleteItem.Enabled = mvarSec.DeletePermission
            End If
        End If
        Return mnuMain
    End Function

    Private Function GetMainNode() As BCViews.BCTreeNode
        ' Climbs parent links until a node with no parent, the root of the clicked node's tree.
        Dim myBCTreeNode As BCViews.BCTreeNode = mvarClickedBCNode
        Do While myBCTreeNode IsNot Nothing
            If myBCTreeNode.Parent Is Nothing Then
                'This is mainNode
                Exit Do
            End If
            myBCTreeNode = CType(myBCTreeNode.Parent, BCViews.BCTreeNode)
        Loop
        Return myBCTreeNode
    End Function
    Private Sub mnuNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewGroup.Click
        Dim frm As frmPersonalOrderType = DirectCast(PrepareBCObjectForDesktop("O0100600"), frmPersonalOrderType)
        With frm.BCObjectUIO
            .OType = conGroupOType
            .Fields("OType") = conGroupOType
            .Fields("GroupFlag") = 1
            .Preview = My.Resources.con_GroupNew
            ' The new group takes the clicked row's ParentID, so it is created beside the clicked
            ' row rather than inside it.
            If mvarClickedDataRow IsNot Nothing Then
                .Fields("ParentID") = mvarClickedDataRow.Item("ParentID")
            End If
        End With
        MyBase.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, _
                                                     New BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub
    Private Sub mnuNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        Dim frm As frmPersonalOrderType = DirectCast(PrepareBCObjectForDesktop("O0100600"), frmPersonalOrderType)
        With frm.BCObjectUIO
            .OType = conOType
            .Fields("OType") = conOType
            .Fields("GroupFlag") = 0
            .Preview = My.Resources.con_mnuNewOrderType
            If mvarClickedDataRow IsNot Nothing Then
                ' GroupFlag 0 marks an item, so the new item goes beside it under the same
                ' ParentID; on a group with ID 5 the new item gets ParentID 5 and lands inside it.
                If mvarClickedDataRow.Item("GroupFlag") = 0 Then
                    .Fields("ParentID") = mvarClickedDataRow.Item("ParentID")
                Else
                    .Fields("ParentID") = mvarClickedDataRow.Item("ID")
                End If
                ' The clicked row's OrderCategoryID is copied only when set, so a DBNull never
                ' reaches the new record.
                If Not mvarClickedDataRow.IsNull("OrderCategoryID") Then
                    .Fields("OrderCategoryID") = mvarClickedDataRow.Item("OrderCategoryID")
                End If
            End If
        End With
        MyBase.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, _
                                                     New BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub
    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        ' Opens the record the menu was shown for, looked up by its OIDR.
        Dim frm As frmPersonalOrderType = DirectCast(PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR")), frmPersonalOrderType)
        MyBase.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, _
                                                  New BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub
    Private Sub mnuDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click
        ' Deletes the node that GetMenu stored, not the current tree selection.
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub
    Public Overloads Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        ' Loads the object by OIDR through GetBCObject, then wraps it in a form using the overload
        ' below.
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function
    Public Overloads Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        Dim newfrmBOEntity As New frmPersonalOrderType
        newfrmBOEntity.BCObjectUIO = BCObjectUIO
        ' When no object was loaded, Nothing is returned instead of an empty form.
        If newfrmBOEntity.BCObjectUIO Is Nothing Then
            Return Nothing
        End If
        Return newfrmBOEntity
    End Function

End Class
