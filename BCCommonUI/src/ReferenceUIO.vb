' Supplies tree, menu and editor behaviour for reference directories and the items inside them.
' GetBCObjectListParemeters turns a node string into an object id plus a quoted parameter list for
' loading lists. GetMenu inspects the clicked row's OIDR length, its Settings text and its
' GroupFlag to decide which menu items to insert. It also stores the clicked node and row in
' fields that every click handler reads, so a menu must be built before any handler runs. The
' preview handlers save a view choice that the next list load reads through
' GetBCObjectListParemeters. GetReferenceForm picks the editor control that is raised onto the
' desktop.
Imports BCSystem2007
Imports DalriVan
Imports BCViews
Imports System.Windows.Forms

Public Class ReferenceUIO
    Inherits BCObjectUIO
    Implements IAsyncGetObjectListParameters

    ''' <summary>
    ''' Set by the most recent GetMenu call. Every menu click handler works on this node and row, so
    ''' both stay Nothing until a menu has been built.
    ''' </summary>
    Dim mvarClickedBCNode As BCTreeNode
    Dim mvarClickedDataRow As DataRow
    ''' <summary>
    ''' Derived in GetMenu from the Settings text of the clicked row or its parent. AddNewItem
    ''' checks these flags, and GetReferenceForm copies them into frmReference.
    ''' </summary>
    Dim boolGroupsDisabled As Boolean
    Dim boolReadOnly As Boolean
    'For preview
    Const conReg_Key As String = "RegionViewSettings"
    ''' <summary>
    ''' Value names stored under conReg_Key. The ByGroup value is also read when list parameters are
    ''' built, not only when the preview menu is shown.
    ''' </summary>
    Const conReg_Key_ByMunicipality As String = "ByMunicipality"
    Const conReg_Key_ByGroup As String = "ByGroup"

    ''' <summary>
    ''' An OID of at least 8 characters is taken from the front of Params; otherwise this object's
    ''' own OID is used. Example: "O0001600123" gives OID "O0001600" and Params "'O0001600123'". A
    ''' string containing "#" keeps this object's OID and is quoted whole, without trimming.
    ''' </summary>
    Overridable Function GetBCObjectListParemeters(ByVal [Params] As String,
     Optional ByVal DataRow As DataRow = Nothing) As BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim l_strParams As BCParameters = New BCParameters
        If [Params].Contains("#") Then
            l_strParams.OID = OID
            l_strParams.Params = String.Format("'{0}'", [Params])
        Else
            ' Example: an empty string has length 0, so Params is replaced by OID and the list
            ' loads this object's own data.
            If [Params].Length < 8 Then
                l_strParams.OID = OID
                [Params] = OID
            Else
                l_strParams.OID = [Params].Substring(0, 8)
            End If
            ' This test matches the id anywhere in Params, while the next test matches only a
            ' prefix. The current user name is added as a second quoted argument.
            If [Params].Contains("O0001605") Then
                l_strParams.Params = String.Format("'{0}','{1}'", [Params], BCSettings.UserSettings.Name)
            ElseIf [Params].StartsWith("O0001619") Then
                ' The third argument is the stored by-group setting as an integer, default 0,
                ' after an empty second argument. Changing the preview choice therefore changes
                ' what a reload returns.
                l_strParams.Params = String.Format("'{0}','',{1}", [Params], CInt(BCSystem.BCSettings.GetBCSettings(conReg_Key, conReg_Key_ByGroup, "0")))
            Else
                l_strParams.Params = String.Format("'{0}'", [Params])
            End If
        End If
        Return l_strParams
    End Function

    Public Overrides Function GetBCObjectList(ByVal [Params] As String,
     Optional ByVal DataRow As DataRow = Nothing) As BOResult
        ' Routing through the interface method means an override of GetBCObjectListParemeters
        ' changes both async and direct list loading.
        Dim l_strParams As BCParameters = GetBCObjectListParemeters([Params], DataRow)
        Return MyBase.GetBCObjectList(l_strParams.OID, l_strParams.Params)
    End Function

#Region "Menu"

    Dim WithEvents mnuToDeskTop As ToolStripMenuItem
    Dim WithEvents mnuNewItem As ToolStripMenuItem
    Dim WithEvents mnuFind As ToolStripMenuItem
    Dim WithEvents mnuPreview As ToolStripMenuItem
    Dim WithEvents mnuNewGroup As ToolStripMenuItem
    Dim WithEvents mnuNewSubGroup As ToolStripMenuItem
    Dim WithEvents mnuDelete As ToolStripMenuItem
    Dim WithEvents mnuPreviewByGroup As ToolStripMenuItem
    Dim WithEvents mnuPreviewByMunicipality As ToolStripMenuItem

    ''' <summary>
    ''' Read once per instance from stored settings, with defaults 0 and 1. They set the initial
    ''' check state of the two preview sub-items, and the preview click handlers overwrite them.
    ''' </summary>
    Dim intByGroup As Integer = BCSystem.BCSettings.GetBCSettings(conReg_Key, conReg_Key_ByGroup, "0")
    Dim intByMunicipality As Integer = BCSystem.BCSettings.GetBCSettings(conReg_Key, conReg_Key_ByMunicipality, "1")

    ''' <summary>
    ''' Builds the items once per instance, with mnuToDeskTop as the marker. The same WithEvents
    ''' items, and their handlers, are reused by every later menu.
    ''' </summary>
    Private Sub CreateMenuItems()
        If mnuToDeskTop IsNot Nothing Then Exit Sub
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewItem = New ToolStripMenuItem(My.Resources.con_Item_mnuNew)
        mnuNewGroup = New ToolStripMenuItem(My.Resources.con_mnu_GroupNew)
        mnuNewSubGroup = New ToolStripMenuItem(My.Resources.con_mnu_SubGroupNew)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuPreview = New ToolStripMenuItem(My.Resources.con_mnu_Preview)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        ' The integer maps onto CheckState, so 0 gives Unchecked and 1 gives Checked.
        mnuPreviewByGroup = New ToolStripMenuItem("Pagal grupę") With {.CheckState = intByGroup}
        mnuPreviewByMunicipality = New ToolStripMenuItem("Pagal savivaldybę, seniūniją") With {.CheckState = intByMunicipality}
    End Sub

    ''' <summary>
    ''' Items are inserted at a running index i, so they appear in the order added and ahead of
    ''' whatever mnuMain already holds. It returns Nothing when the node has no row or the row is
    ''' excluded below.
    ''' </summary>
    Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection

        CreateMenuItems()

        mvarClickedBCNode = BCTreeViewNode

        mvarClickedDataRow = BCTreeViewNode.Row
        If mvarClickedDataRow Is Nothing Then Return Nothing

        Dim strBuff As String = mvarClickedDataRow("OIDR").ToString
        ' For an 8-character OIDR, Substring(6) is its last two characters. A trailing "00", or an
        ' empty OType, suppresses the menu.
        If strBuff.Length = 8 Then
            If strBuff.Substring(6).StartsWith("00") OrElse _
            mvarClickedDataRow("OType").ToString.Length = 0 Then Return Nothing
        End If

        ' An 8-character OIDR marks a reference node; a longer one marks an item inside a
        ' reference.
        Dim boolReference As Boolean = strBuff.Length = 8
        strBuff = Nothing
        ' Nuskaitom, ar direktorija tik skaitoma, ar grupavimas draudžiamas

        Dim parent As BCTreeNode = mvarClickedBCNode.Parent

        ' The row's own Settings column wins over the parent's, and with neither both flags are
        ' False. The flags are substring matches, so a value holding both words sets both flags.
        If mvarClickedDataRow.Table.Columns.Contains("Settings") Then
            With mvarClickedDataRow("Settings")
                boolReadOnly = .ToString.Contains("ReadOnly")
                boolGroupsDisabled = .ToString.Contains("GroupsDisabled")
            End With
        ElseIf parent IsNot Nothing AndAlso parent.Row IsNot Nothing AndAlso parent.Row.Table.Columns.Contains("Settings") Then
            With parent.Row("Settings")
                boolReadOnly = .ToString.Contains("ReadOnly")
                boolGroupsDisabled = .ToString.Contains("GroupsDisabled")
            End With
        Else
            boolReadOnly = False : boolGroupsDisabled = False
        End If

        Dim i As Integer = 0
        ' On a reference node, "new group" appears only when the node is writable, groups are
        ' allowed and the table has no GroupFlag column. "New item" needs only writability. Find
        ' always follows a separator.
        If boolReference Then ' It is reference
            If boolReadOnly = False AndAlso boolGroupsDisabled = False AndAlso _
             mvarClickedDataRow.Table.Columns.Contains("GroupFlag") = False Then
                mnuMain.Insert(i, mnuNewGroup)
                i += 1
            End If

            If boolReadOnly = False Then
                mnuMain.Insert(i, mnuNewItem)
                i += 1
            End If

            mnuMain.Insert(i, New ToolStripSeparator)
            i += 1

            mnuMain.Insert(i, mnuFind)
            i += 1

            ' This tests the object's own OIDR, not the clicked row's. Only objects with this
            ' prefix get Preview and its two view choices.
            If OIDR.StartsWith("O0001619") Then
                mnuMain.Insert(i, mnuPreview)
                i += 1
                mnuPreview.DropDownItems.Insert(0, mnuPreviewByGroup)
                mnuPreview.DropDownItems.Insert(1, mnuPreviewByMunicipality)
            End If
        Else
            ' The characters after the first 8 must be numeric for the row to offer the desktop
            ' entry and, further down, Delete.
            If IsNumeric(mvarClickedDataRow("OIDR").ToString.Substring(8)) Then
                mnuMain.Insert(i, mnuToDeskTop)
                i += 1
                mnuMain.Insert(i, New ToolStripSeparator)
                i += 1
            End If
            If boolReadOnly = False Then
                ' On an item row, "new item" is offered only when groups are disabled or the table
                ' carries GroupFlag.
                If boolGroupsDisabled OrElse mvarClickedDataRow.Table.Columns.Contains("GroupFlag") Then
                    mnuMain.Insert(i, mnuNewItem)
                    i += 1
                End If
            End If
            ' New group and new subgroup appear only on rows whose GroupFlag is 1, and only when
            ' writable with groups allowed.
            If boolReadOnly = False AndAlso boolGroupsDisabled = False AndAlso _
             mvarClickedDataRow.Table.Columns.Contains("GroupFlag") AndAlso _
             Not mvarClickedDataRow.IsNull("GroupFlag") AndAlso _
             mvarClickedDataRow("GroupFlag") = 1 Then
                mnuMain.Insert(i, mnuNewGroup)
                i += 1
                mnuMain.Insert(i, mnuNewSubGroup)
                i += 1
            End If

            mnuMain.Insert(i, New ToolStripSeparator)
            i += 1

            mnuMain.Insert(i, mnuFind)
            i += 1

            If OIDR.StartsWith("O0001619") Then
                mnuMain.Insert(i, mnuPreview)
                i += 1
                mnuPreview.DropDownItems.Insert(0, mnuPreviewByGroup)
                mnuPreview.DropDownItems.Insert(1, mnuPreviewByMunicipality)
            End If

            If IsNumeric(mvarClickedDataRow("OIDR").ToString.Substring(8)) Then
                If boolReadOnly = False Then
                    mnuMain.Insert(i, New ToolStripSeparator)
                    i += 1
                    mnuMain.Insert(i, mnuDelete)
                    i += 1
                End If
            End If
        End If

        Return mnuMain
    End Function

    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        ' Exits without raising an event when no object resolves for the clicked OIDR.
        Dim usrctlFormUsercontrol As BCBaseUC = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        If usrctlFormUsercontrol Is Nothing Then Exit Sub
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = usrctlFormUsercontrol})
    End Sub

    ''' <summary>
    ''' Both overloads end in GetReferenceForm; this one first resolves the object from the OIDR
    ''' string.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim l_BCObjectUIO As BCObjectUIO = BCMainUI.GetObjectUIO(OIDR)
        If l_BCObjectUIO Is Nothing Then Return Nothing
        Return GetReferenceForm(l_BCObjectUIO)
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCObjectUIO) As Object
        If BCObjectUIO Is Nothing Then Return Nothing
        Return GetReferenceForm(BCObjectUIO)
    End Function

    ''' <summary>
    ''' The new group becomes a sibling: it takes the clicked row's ParentID, or 0 for the top level
    ''' when that column is missing or null. Its default preview joins the resource text with the
    ''' clicked row's Preview.
    ''' </summary>
    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewGroup.Click
        Dim strPreviewDefault As String = String.Format("{0} ({1})", My.Resources.con_GroupNew, mvarClickedDataRow("Preview"))
        If mvarClickedDataRow.Table.Columns.Contains("ParentID") = False OrElse _
         mvarClickedDataRow("ParentID") Is DBNull.Value Then
            AddNewItem(0, 1, strPreviewDefault)
        Else
            AddNewItem(mvarClickedDataRow("ParentID"), 1, strPreviewDefault)
        End If
    End Sub

    Private Sub mnuNewSubGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewSubGroup.Click
        Dim strPreviewDefault As String = String.Format("{0} ({1})", My.Resources.con_GroupNew, mvarClickedDataRow("Preview"))
        ' For a subgroup, the clicked row's own ID becomes the parent.
        AddNewItem(mvarClickedDataRow("ID"), 1, strPreviewDefault)
    End Sub

    Private Sub mnuNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        ' This local shadows the field and reads only the clicked row's own Settings, never the
        ' parent's.
        Dim boolGroupsDisabled As Boolean
        If mvarClickedDataRow.Table.Columns.Contains("Settings") Then
            With mvarClickedDataRow("Settings")
                boolGroupsDisabled = .ToString.Contains("GroupsDisabled")
            End With
        End If

        Dim i As Integer
        If boolGroupsDisabled OrElse _
         mvarClickedDataRow.Table.Columns.Contains("GroupFlag") = False Then
            i = 0
        Else
            i = 1
        End If

        ' i is 1 only when GroupFlag exists and groups are allowed. If the clicked row is a group,
        ' the new item goes under it. Otherwise it goes under the parent row's ID when that exists
        ' and groups are allowed, else at top level 0.
        If i <> 0 AndAlso mvarClickedDataRow("GroupFlag") Then
            AddNewItem(mvarClickedDataRow("ID"), 0, My.Resources.con_ItemNew)
        Else

            Dim ParentNode As BCTreeNode = mvarClickedBCNode.Parent
            If ParentNode.Row IsNot Nothing AndAlso _
             ParentNode.Row.Table.Columns.Contains("ID") AndAlso boolGroupsDisabled = False Then
                AddNewItem(ParentNode.Row("ID"), 0, My.Resources.con_ItemNew)
            Else
                AddNewItem(0, 0, My.Resources.con_ItemNew)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves the object for the first 8 characters of the clicked OIDR, defaulting to "O0001600"
    ''' when OIDR is empty. GroupFlag and ParentID are preset only when writable and only where
    ''' those columns exist, before the editor is raised.
    ''' </summary>
    Private Sub AddNewItem(ByVal ParentId As Integer, _
     ByVal GroupFlag As Integer, ByVal Preview As String)
        Dim strBuff As String = "O0001600"
        If mvarClickedDataRow("OIDR") IsNot Nothing AndAlso mvarClickedDataRow("OIDR").ToString.Length > 0 Then _
         strBuff = mvarClickedDataRow("OIDR").ToString.Substring(0, 8)
        Dim l_BCObjectUIO As BCObjectUIO = BCMainUI.GetObjectUIO(strBuff)
        If boolReadOnly = False Then
            If l_BCObjectUIO.Table.Columns.Contains("GroupFlag") Then _
             l_BCObjectUIO.Row("GroupFlag") = GroupFlag
            If l_BCObjectUIO.Table.Columns.Contains("ParentID") Then _
             l_BCObjectUIO.Row("ParentID") = ParentId
        End If
        l_BCObjectUIO.Preview = Preview
        Dim usrctlFormUsercontrol As Object = PrepareBCObjectForDesktop(l_BCObjectUIO)
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = usrctlFormUsercontrol})
    End Sub

    ''' <summary>
    ''' "O0001623" rows with GroupFlag 0 get frmPersonalTitles, and "O0001615" gets
    ''' AdditionalDestinationView. All others get frmReference carrying the current flags, with a
    ''' 200-wide caption for two prefixes.
    ''' </summary>
    Private Function GetReferenceForm(ByVal localBCObjectUIO As BCObjectUIO) As BCBaseUC
        Dim oBCBaseUC As BCBaseUC
        If localBCObjectUIO.OIDR.StartsWith("O0001623") AndAlso _
    localBCObjectUIO.Fields("GroupFlag") = 0 Then
            oBCBaseUC = New frmPersonalTitles
        ElseIf localBCObjectUIO.OIDR.StartsWith("O0001615") Then
            oBCBaseUC = New AdditionalDestinationView
        Else
            Dim l_frmReference As frmReference = New frmReference
            With l_frmReference
                .boolGroupsDisabled = boolGroupsDisabled
                .boolReadOnly = boolReadOnly
                If localBCObjectUIO.OIDR.StartsWith("O0001626") OrElse localBCObjectUIO.OIDR.StartsWith("O3000204") Then .BCGridCaptionWidth = 200
            End With
            oBCBaseUC = l_frmReference
        End If
        oBCBaseUC.BCObjectUIO = localBCObjectUIO
        Return oBCBaseUC
    End Function

    Public Overrides Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+F passes the tree view itself as sender, so the find handler uses it directly
        ' instead of walking up from a menu item.
        If e.Control AndAlso e.KeyCode = Keys.F Then mnuFind_Click(BCTreeView, e)
    End Sub

    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click

        Dim oFind As New BCFind
        With oFind
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            If .PressOk = False Then Exit Sub
            Dim ds As BOResult = FindObject(.FindString)
            If ds.ErrCode Then Exit Sub
            Dim newsender As Object = sender
            ' From a menu, sender is the clicked item, so Owner.Sourcecontrol.parent is followed
            ' up to the view that opened the context menu; that view then shows the results.
            If TypeOf sender Is BCSideView = False Then newsender = sender.Owner.Sourcecontrol.parent
            newsender.RefreshNode(Nothing, ds.Ds.Tables(0), .FindString)
        End With
    End Sub

    Private Function FindItem(ByVal strFind As String) As BOResult
        ' Apostrophes are doubled so the text stays inside its quoted literal; for example, O'Neil
        ' becomes O''Neil.
        If strFind IsNot Nothing Then strFind = strFind.Replace("'", "''")
        Dim strParams As String
        If OID.StartsWith("O0001605") Then
            strParams = String.Format("'{0}',N'{1}',{2}", OID, strFind, BCSettings.UserSettings.Name)
        Else
            strParams = String.Format("'{0}','{1}'", OID, strFind)
        End If
        ' The list call receives an empty first argument and the search text as an N-prefixed
        ' literal.
        strParams = String.Format("'',N'{0}'", strFind)
        Return MyBase.GetBCObjectList(strParams)
    End Function

    Public Overrides Function FindObject(ByVal strFind As String) As BOResult
        Return FindItem(strFind)
    End Function

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Dim l_BCObjectUIO As Object
        ' OIDRs starting "O0001600" are deleted through the base class with confirmation. Any
        ' other OIDR is handed to the object resolved for it, which receives the tree node.
        Dim strOIDR As String = mvarClickedDataRow("OIDR")
        If strOIDR.StartsWith("O0001600") Then ' Reference
            MyBase.DeleteBCObject(mvarClickedBCNode, True)
            Exit Sub
        Else
            l_BCObjectUIO = BCMainUI.GetObjectUIO(strOIDR, True)
            l_BCObjectUIO.DeleteBCObject(mvarClickedBCNode)
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order. Long "O0001604" rows in tables without GroupFlag get icon "O0000100"
    ''' with an empty EIcon. 8-character rows get the reference icon. Group rows get the base
    ''' default.
    ''' </summary>
    Overrides Function GetIconKey(ByVal Row As DataRow) As BCIcons
        If Row("OIDR").ToString.Length > 8 AndAlso _
         Row("OIDR").ToString.StartsWith("O0001604") AndAlso _
         Row.Table.Columns.Contains("GroupFlag") = False Then
            Dim l_BCIcons As New BCIcons
            l_BCIcons.EIcon = String.Empty ' Nekeisim
            l_BCIcons.Icon = "O0000100"
            Return l_BCIcons
        End If
        If Row("OIDR").ToString.Length = 8 Then
            Return New BCIcons With {.EIcon = "Reference", .Icon = "Reference"}
        ElseIf Row.Table.Columns.Contains("GroupFlag") AndAlso (Row("GroupFlag") = 1 OrElse Row("GroupFlag")) Then
            Return MyBase.GetIconKey(String.Empty)
        Else
            Dim l_BCIcons As New BCIcons
            If Row.IsNull("OType") Then
                l_BCIcons.EIcon = "ReferenceItem"
                l_BCIcons.Icon = "ReferenceItem"
            Else
                ' OType "T", like a null OType, gets the item icon; any other value gets the
                ' reference icon.
                Select Case Row("OType")
                    Case "T"
                        l_BCIcons.EIcon = "ReferenceItem"
                        l_BCIcons.Icon = "ReferenceItem"
                    Case Else
                        l_BCIcons.EIcon = "Reference"
                        l_BCIcons.Icon = "Reference"
                End Select
            End If
            Return l_BCIcons
        End If
    End Function

    Overrides Function GetIconKey() As BCIcons
        Return GetIconKey(Fields)
    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String) As BCObjectUIO
        Return GetBCObject(OIDR, String.Empty, False)
    End Function

    ' *** Grąžina objekto kopiją su normaliai nuskaitytais duomenimis
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        ' Builds a fresh instance that shares this OID; an empty OIDR means the OID itself. After
        ' Read, an item-level OIDR with no row gives Nothing, while a root-level one is returned
        ' even without a row.
        Dim l_BCObjectUIO As New ReferenceUIO
        With l_BCObjectUIO
            .OID = OID
            If OIDR.Length > 0 Then .OIDR = OIDR Else .OIDR = OID
        End With
        l_BCObjectUIO.Read(boolWithoutDependedSources)
        If l_BCObjectUIO.OIDR.Length > 8 AndAlso l_BCObjectUIO.Row Is Nothing Then Return Nothing
        InicializeFields(l_BCObjectUIO)
        Return l_BCObjectUIO
    End Function

    ''' <summary>
    ''' Only rows whose ID is null, meaning new records, get defaults: zero for ParentID and
    ''' GroupFlag, and empty text for the code, name and OIDR columns. The DiscountTypes table also
    ''' gets zero amounts.
    ''' </summary>
    Protected Friend Overridable Sub InicializeFields(Optional ByVal BCObjectUIO As BCObjectUIO = Nothing)
        If BCObjectUIO Is Nothing Then BCObjectUIO = Me
        If BCObjectUIO.Row IsNot Nothing AndAlso BCObjectUIO.Row.IsNull("ID") Then
            If BCObjectUIO.Table.Columns.Contains("ParentID") Then _
             BCObjectUIO.Row("ParentID") = 0
            If BCObjectUIO.Table.Columns.Contains("GroupFlag") Then _
             BCObjectUIO.Row("GroupFlag") = 0
            If BCObjectUIO.Table.Columns.Contains("Code") Then
                BCObjectUIO.Row("Code") = String.Empty
            End If
            If BCObjectUIO.Table.Columns.Contains("Name") Then
                BCObjectUIO.Row("Name") = String.Empty
            End If
            If BCObjectUIO.Table.Columns.Contains("ParentCode") Then
                BCObjectUIO.Row("ParentCode") = String.Empty
            End If
            If BCObjectUIO.Table.Columns.Contains("OIDR") Then
                BCObjectUIO.Row("OIDR") = String.Empty
            End If

            If BCObjectUIO.Table.TableName = "DiscountTypes" Then
                BCObjectUIO.Row("Percent") = 0
                BCObjectUIO.Row("SumFrom") = 0
                BCObjectUIO.Row("SumTo") = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both delete overloads require the "CReference" permission. Without it they return ErrCode 16
    ''' and leave the data untouched.
    ''' </summary>
    Overrides Function DeleteBCObject(ByVal BCTreeNode As Object, Optional ByVal boolQuery As Boolean = True) As BOResult
        If BCSecurity.IsPermission("CReference") Then
            Return DeleteBCObject(BCTreeNode, boolQuery, True)
        Else
            Dim l_BOResult As New BOResult
            l_BOResult.ErrCode = 16
            Return l_BOResult
        End If
    End Function

    Public Overrides Function DeleteBCObject(ByVal Row As System.Data.DataRow, _
     Optional ByVal boolQuery As Boolean = True) As BOResult
        If BCSecurity.IsPermission("CReference") Then
            Return MyBase.DeleteBCObject(Row, boolQuery)
        Else
            Dim l_BOResult As New BOResult
            l_BOResult.ErrCode = 16
            Return l_BOResult
        End If
    End Function

#End Region

    Public Overrides Function Save(Optional ByVal ds1 As DataSet = Nothing) As BOResult
        Dim l_BOResult As BOResult = MyBase.Save(ds1)
        If l_BOResult.ErrCode Then Return l_BOResult
        ' After a successful base save, these three OIDs call "Update_Component" with the OID
        ' followed by the row ID. For example, "O0001604" with ID 12 gives "O000160412". That
        ' call's result replaces the save result.
        If OID = "O0001605" OrElse OID = "O0001604" OrElse OID = "O3000204" Then
            l_BOResult = Methods("Update_Component", String.Format("{0}{1}", OID, Row("ID")))
        End If
        Return l_BOResult
    End Function

    ''' <summary>
    ''' Keeps the two choices mutually exclusive. It saves both values before the global refresh, so
    ''' the reload reads the new ByGroup value in GetBCObjectListParemeters.
    ''' </summary>
    Private Sub mnuPreviewByGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPreviewByGroup.Click
        mnuPreviewByGroup.Checked = True
        mnuPreviewByMunicipality.Checked = False
        intByGroup = 1 : intByMunicipality = 0
        BCSystem.BCSettings.SaveBCSettings(conReg_Key, conReg_Key_ByGroup, intByGroup)
        BCSystem.BCSettings.SaveBCSettings(conReg_Key, conReg_Key_ByMunicipality, intByMunicipality)
        BCMainUI.RaiseEventRefreshNode(Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Mirrors the by-group handler with the roles swapped. Both values are written before the
    ''' refresh, whatever order they are saved in.
    ''' </summary>
    Private Sub mnuPreviewByMunicipality_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPreviewByMunicipality.Click
        mnuPreviewByMunicipality.Checked = True
        mnuPreviewByGroup.Checked = False
        intByGroup = 0 : intByMunicipality = 1
        BCSystem.BCSettings.SaveBCSettings(conReg_Key, conReg_Key_ByMunicipality, intByMunicipality)
        BCSystem.BCSettings.SaveBCSettings(conReg_Key, conReg_Key_ByGroup, intByGroup)
        BCMainUI.RaiseEventRefreshNode(Nothing, Nothing, Nothing)
    End Sub


End Class
