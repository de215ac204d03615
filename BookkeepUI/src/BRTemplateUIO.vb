' Supplies the tree-view context menu, the Ctrl+F search and the desktop views for bookkeeping
' templates and template groups. GetMenu must run before any menu handler, because it stores the
' clicked node and row that the handlers read. New items follow one path: AddNewItem loads an
' empty record through GetBCObject, sets its group flag and parent, then PrepareBCObjectForDesktop
' picks a group view or a template view for it. Three Shared fields are filled on first use and
' then reused by every instance: the two cached property datasets and the dependent-source list
' that Read uses.
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Public Class BRTemplateUIO
    Inherits BCObjectUIO
    Private ViewMode As BCSystem2007.ViewMode.typeViewMode
    Private ParPreview As String
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode

    Public Overrides Function GetBCObjectList(ByVal Params As String, _
                                              Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        Return MyBase.GetBCObjectList(Params, DataRow)
    End Function

    ''' <summary>
    ''' WithEvents means the Handles clauses below only take effect once CreateMenuItems assigns
    ''' these fields.
    ''' </summary>
    Private WithEvents mnuToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuNewGroup As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuNewSubGroup As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTemplateList As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem



    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles mnuToDeskTop.Click

        ' The row's OIDR is loaded through GetBCObject before being wrapped in a view. GetMenu
        ' shows this item only when a row was clicked, so the row is set here.
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR"))})
    End Sub

    Private Sub CreateMenuItems()
        ' All items are created together, so testing one field is enough to create them only once
        ' per instance.
        If mnuToDeskTop Is Nothing Then



            mnuToDeskTop = New System.Windows.Forms.ToolStripMenuItem(My.Resources.Resources.con_mnuToDeskTop)
            mnuNew = New System.Windows.Forms.ToolStripMenuItem(My.Resources.BRTemplate_mnuNewTemplate)
            mnuNewGroup = New System.Windows.Forms.ToolStripMenuItem(My.Resources.Resources.con_mnu_GroupNew)
            mnuNewSubGroup = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnu_SubGroupNew)

            mnuFind = New System.Windows.Forms.ToolStripMenuItem(My.Resources.Resources.con_mnu_Find)
            mnuTemplateList = New System.Windows.Forms.ToolStripMenuItem(My.Resources.BRTemplate_mnuTemplateList)
            mnuDelete = New System.Windows.Forms.ToolStripMenuItem(My.Resources.Resources.con_mnuDelete)
        End If
    End Sub
    ''' <summary>
    ''' Items are inserted at the top of mnuMain, in order, ahead of whatever it already holds.
    ''' Clicking the root (no Row) gives New group, separator, Find, Template list. Clicking a group
    ''' row (GroupFlag = 1) gives To desktop, separator, New group, New subgroup, separator, New,
    ''' separator, Find, Template list, separator, Delete. Any other row gives the same list without
    ''' the group entries and their separator.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection

        CreateMenuItems()

        ' BCTreeViewNode is late-bound, and a Nothing Row marks the root node.
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row

        Dim MenuIndex As Integer

        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(0, mnuNewGroup)
            MenuIndex = MenuIndex + 1
            mnuMain.Insert(MenuIndex, New ToolStripSeparator)
            MenuIndex = MenuIndex + 1
            mnuMain.Insert(MenuIndex, mnuFind)
            MenuIndex = MenuIndex + 1
            mnuMain.Insert(MenuIndex, Me.mnuTemplateList)
            MenuIndex = MenuIndex + 1
        Else
            mnuMain.Insert(0, mnuToDeskTop)
            MenuIndex = MenuIndex + 1
            mnuMain.Insert(MenuIndex, New ToolStripSeparator)
            MenuIndex = MenuIndex + 1
            ' A null GroupFlag is treated as a plain template, so the group entries are left out.
            If Not mvarClickedDataRow.IsNull("GroupFlag") Then
                If mvarClickedDataRow.Item("GroupFlag") = 1 Then
                    mnuMain.Insert(MenuIndex, mnuNewGroup)
                    MenuIndex = MenuIndex + 1
                    mnuMain.Insert(MenuIndex, mnuNewSubGroup)
                    MenuIndex = MenuIndex + 1
                    mnuMain.Insert(MenuIndex, New ToolStripSeparator)
                    MenuIndex = MenuIndex + 1
                End If
            End If
            mnuMain.Insert(MenuIndex, mnuNew)
            MenuIndex = MenuIndex + 1
            mnuMain.Insert(MenuIndex, New ToolStripSeparator)
            MenuIndex = MenuIndex + 1

            mnuMain.Insert(MenuIndex, mnuFind)
            MenuIndex = MenuIndex + 1
            mnuMain.Insert(MenuIndex, Me.mnuTemplateList)
            MenuIndex = MenuIndex + 1

            mnuMain.Insert(MenuIndex, New ToolStripSeparator)
            MenuIndex = MenuIndex + 1
            mnuMain.Insert(MenuIndex, mnuDelete)
            MenuIndex = MenuIndex + 1

        End If

        Return mnuMain

    End Function

    Private Sub mnuDelete_Click(ByVal sender As System.Object, _
  ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Passes the node stored by the last GetMenu call.
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    Public Overrides Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Ctrl+F runs the same search as the Find menu item, with the tree view as sender.
        If e.Control AndAlso e.KeyCode = Keys.F Then
            mnuFind_Click(BCTreeView, e)
        End If

    End Sub

    Private Sub mnuFind_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles mnuFind.Click

        Using Finder As New BCViews.BCFind
        With Finder
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            If Not .PressOk Then
                Return
            End If
            ' The search text is quoted with single quotes doubled, after an empty first argument.
            ' For example, O'Neil gives '','O''Neil', and a Nothing search string gives '',''.
            Dim Prms As String = String.Format("'','{0}'", If(.FindString, String.Empty).Replace("'", "''"))
            Dim res As BOResult = MyBase.GetBCObjectList(Prms)
            With res
                ' A failed query ends the search silently and leaves the tree unchanged.
                If .ErrCode <> 0 Then
                    Return
                End If
            End With
            Dim VID = sender
            ' A BCSideView sender, such as one from ShortcutKeyUp, is used as it is. Any other
            ' sender is taken to be a menu item, and the view is reached late-bound through its
            ' owner's source control's parent.
            If Not TypeOf sender Is BCSideView Then
                VID = sender.Owner.Sourcecontrol.parent
            End If

            VID.RefreshNode(Nothing, res.Ds.Tables(0), .FindString)
        End With
        End Using

    End Sub

    Private Sub mnuTemplateList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTemplateList.Click

        Dim tlist As New BookkeepUI.BRTemplateListView
        With tlist
            ' The list gets its own object with the same OID and an OIDR with "LIST" appended, for
            ' example "X" becomes "XLIST". The icon key matches the one GetIconKey gives plain
            ' templates.
            .BCObjectUIO = New BRTemplateUIO With {.OID = OID, .OIDR = OID & "LIST", .Preview = My.Resources.Catalog_Caption_BookkeepingTemplate}
            BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = tlist, .IconKey = "O0201600"})

        End With
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles mnuNew.Click

        ' The new template goes inside a clicked group, at root level (parent 0) beside a
        ' root-level item, and otherwise beside the clicked item under the same parent.
        If Not mvarClickedDataRow.IsNull("GroupFlag") AndAlso mvarClickedDataRow.Item("GroupFlag") = 1 Then
            AddNewItem(mvarClickedDataRow.Item("ID"), 0, My.Resources.BRTemplate_mnuNewTemplate)
        ElseIf mvarClickedDataRow.IsNull("ParentID") Then
            AddNewItem(0, 0, My.Resources.BRTemplate_mnuNewTemplate)
        Else
            AddNewItem(mvarClickedDataRow.Item("ParentID"), 0, My.Resources.BRTemplate_mnuNewTemplate)
        End If
    End Sub
    Private Sub mnuNewGroup_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuNewGroup.Click

        ' The root menu or a root-level row gives a root group. Otherwise the new group becomes a
        ' sibling of the clicked row, even when that row is a group; New subgroup is the way to
        ' nest one.
        If mvarClickedDataRow Is Nothing OrElse mvarClickedDataRow.Item("ParentID") Is DBNull.Value Then
            AddNewItem(0, 1, My.Resources.Resources.con_mnu_GroupNew)
        Else

            AddNewItem(mvarClickedDataRow.Item("ParentID"), 1, My.Resources.Resources.con_mnu_GroupNew)
        End If
    End Sub
    Private Sub mnuNewSubGroup_Click(ByVal sender As System.Object, _
       ByVal e As System.EventArgs) Handles mnuNewSubGroup.Click
        ' This is only offered on group rows, so the clicked group's ID becomes the parent.
        AddNewItem(mvarClickedDataRow.Item("ID"), 1, My.Resources.con_mnu_SubGroupNew)
    End Sub

    Private Sub AddNewItem(ByVal ParentId As Integer, ByVal GroupFlag As Integer, ByVal Preview As String)
        ' An empty OIDR makes GetBCObject read under the bare OID. If no record is found, the
        ' result is a new record, and the values below then override the defaults GetBCObject set.
        Dim newTemplate As BRTemplateUIO = GetBCObject(String.Empty)
        If newTemplate Is Nothing Then
            Return
        End If
        newTemplate.Row.Item("GroupFlag") = GroupFlag
        newTemplate.Row.Item("ParentID") = ParentId
        newTemplate.Preview = Preview
        Dim Vs = PrepareBCObjectForDesktop(newTemplate)
        If Vs Is Nothing Then
            Return
        End If
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = Vs})
    End Sub

    ''' <summary>
    ''' These caches are Shared, so the first caller that gets a dataset fills them for every
    ''' instance. Later calls return the cached data without asking the base class, and ErrCode and
    ''' ErrDescription are copied only on the call that fills them.
    ''' </summary>
    Private Shared mvarDSEnableAddressee As DataSet
    Private Shared mvarDSAccountList As DataSet
    Public Overrides Function Properties(ByVal PropertyName As String) As DalriVan.BOResult
        If PropertyName = "GetEnabledAddressee" Then
            Dim res As New BOResult
            If mvarDSEnableAddressee Is Nothing Then
                With MyBase.Properties(PropertyName)
                    res.ErrCode = .ErrCode
                    res.ErrDescription = .ErrDescription
                    mvarDSEnableAddressee = .Ds

                End With
            End If
            res.Ds = mvarDSEnableAddressee
            ' Only GetEnabledAddressee also exposes the first table directly; GetAccountList
            ' returns the dataset alone.
            res.Table = mvarDSEnableAddressee.Tables(0)
            Return res
        End If
        If PropertyName = "GetAccountList" Then
            Dim res As New BOResult
            If mvarDSAccountList Is Nothing Then
                With MyBase.Properties(PropertyName)
                    res.ErrCode = .ErrCode
                    res.ErrDescription = .ErrDescription
                    mvarDSAccountList = .Ds
                End With
            End If
            res.Ds = mvarDSAccountList
            Return res
        End If
        ' Any other property name goes to the base class and is not cached.
        Return MyBase.Properties(PropertyName)
    End Function

    Private Shared colBCSources As Collection

    ''' <summary>
    ''' Passing True reads without the dependent tables. Otherwise the base reads through the Shared
    ''' source list, which is built once on first use.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        End If
        If colBCSources Is Nothing Then
            colBCSources = New Collection
            Dim BCSource As BCSource

            ' Account rows hang off BRTemplate, linked from GUID to BRTemplateGUID.
            With BCSource
                .Table = "BRTemplateAcc"
                .StProcedure = "GetBRTemplateAcc OIDR"
                .ParentTable = "BRTemplate"
                .PrimaryKey = "GUID"
                .ForeignKey = "BRTemplateGUID"

            End With
            colBCSources.Add(BCSource)
            ' Addressee rows hang off the account rows through BRTemplateAccGUID, with
            ' NotCreateRelation set, unlike the account source.
            With BCSource
                .Table = "BRTemplateAddr"
                .StProcedure = "GetBRTemplateAddr OIDR"
                .ParentTable = "BRTemplateAcc"
                .PrimaryKey = "GUID"
                .NotCreateRelation = True
                .ForeignKey = "BRTemplateAccGUID"

            End With
            colBCSources.Add(BCSource)
        End If
        Return MyBase.Read(colBCSources)
    End Function
    Public Overloads Overrides Function GetBCObject(ByVal OIDR As String, _
                                                    ByVal OType As String, _
                                                    ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        ' The new object keeps this object's OID, and an empty OIDR falls back to that OID.
        Dim res As New BRTemplateUIO
        res.OID = OID
        If OIDR.Length > 0 Then
            res.OIDR = OIDR
        Else
            res.OIDR = OID
        End If

        res.Read(boolWithoutDependedSources)
        ' When OIDR is longer than 8 characters and nothing was read, the result is Nothing.
        ' Callers such as AddNewItem and PrepareBCObjectForDesktop stop quietly on that.
        If (res.OIDR.Length > 8 AndAlso res.Fields Is Nothing) Then
            Return Nothing
        End If
        ' A null ID marks a record not yet saved, so it gets template defaults and a new-template
        ' caption.
        If res.Row.IsNull("ID") Then
            res.Row.Item("GroupFlag") = 0
            res.Row.Item("ParentCode") = String.Empty
            res.Preview = My.Resources.BRTemplate_mnuNewTemplate
        End If

        Return res

    End Function

    Public Overrides Function DeleteBCObject(ByVal OIDR As String) As BOResult
        ' The single-argument delete always asks for a transaction.
        Return MyBase.DeleteBCObject(OIDR, True)
    End Function

    Public Overrides Function DeleteBCObject(ByVal OIDR As String, ByVal boolWithTransaction As Boolean) As BOResult
        ' Without the CTemplatesLock permission, the delete returns ErrCode 16 and a message
        ' without calling the base class.
        If Not BCSystem.BCSecurity.IsPermission("CTemplatesLock", "") Then
            Dim bores As New BOResult
            bores.ErrCode = 16
            bores.ErrDescription = My.Resources.Resources.con_Message_Have_not_delete_permission
            Return bores
        End If

        Return MyBase.DeleteBCObject(OIDR, boolWithTransaction)
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        If BCObjectUIO Is Nothing Then
            Return Nothing
        End If
        Dim v = New Object
        ' Any non-zero GroupFlag opens the group view, because of CBool. GetMenu only tests for
        ' exactly 1, so a flag of 2 opens a group view but gets the plain-template menu.
        If Not BCObjectUIO.Row.IsNull("GroupFlag") AndAlso CBool(BCObjectUIO.Row.Item("GroupFlag")) Then
            v = New BRTemplateGroupView
        Else
            v = New BookkeepUI.BRTemplateView
            ' Template views are set to allow an unknown account on both the credit and debit
            ' sides.
            v.UseUnknownAccountInCredit = True
            v.UseUnknownAccountInDebt = True

        End If

        v.BCObjectUIO = BCObjectUIO

        Return v
    End Function

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Dim IconKey As DalriVan.BCIcons
        ' A null GroupFlag counts as a group here, the reverse of GetMenu, and gets the base icon.
        ' Plain templates get the fixed template icon with no EIcon.
        If Row.IsNull("GroupFlag") OrElse Row.Item("GroupFlag") = 1 Then
            IconKey = MyBase.GetIconKey(String.Empty)
        Else
            IconKey = New DalriVan.BCIcons
            With IconKey
                .EIcon = String.Empty
                .Icon = "O0201600"
            End With


        End If
        Return IconKey
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        ' Uses this object's own Fields as the row to test.
        Return GetIconKey(Fields)
    End Function

End Class
