' Supplies the tree-view behaviour for repair orders. It builds the comma-separated parameter
' string used to fetch list rows, adds desktop and find items to a node's context menu, and opens
' orders as RepairOrderView forms. The synchronous GetBCObjectList override and the asynchronous
' parameter interface both go through GetParameters, so they send the same parameter layout.
' GetMenu stores the clicked node and row in fields that the menu handlers read later, so GetMenu
' must run before those handlers. The PrepareBCObjectForDesktop overloads turn an OIDR into a view
' through GetBCObject, and an OIDR containing '#' is treated as a new order that carries extra
' values.
Imports BCSystem2007
Imports DalriVan
Imports BCViews
Imports BCCommonUI

Public Class RepairOrderUIO

    Inherits BCObjectUIO

    Implements DalriVan.IAsyncGetObjectListParameters

    ''' <summary>
    ''' Row of the node last passed to GetMenu, read later by the desktop handler; it is Nothing
    ''' when that node has no row.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    ''' <summary>
    ''' Node last passed to GetMenu, used by the delete handler.
    ''' </summary>
    Private mvarClickedBCNode As BCViews.BCTreeNode

    Private Const conKey As String = "Preview"

    Private ParPreview As String
    Private ViewMode As BCSystem2007.ViewMode.typeViewMode

    Private menuViewMode As BCSystem2007.ViewMode.enumViewMode ' Вид списка - по датам (дата 1, дата 2), по предприятиям или пользователям

    ''' <summary>
    ''' Wraps the string that GetParameters builds in a BCParameters object for the asynchronous
    ''' loader, so the async path sends the same layout as GetBCObjectList.
    ''' </summary>
    Public Function GetBCObjectListParemeters(Params As String, Optional DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Return New BCParameters() With {.Params = GetParameters(Params, DataRow)}
    End Function

    Public Overrides Function GetBCObjectList(Params As String, Optional DataRow As DataRow = Nothing) As DalriVan.BOResult
        Return MyBase.GetBCObjectList(GetParameters(Params, DataRow), DataRow)
    End Function

    Private Function GetParameters(Params As String, Optional DataRow As DataRow = Nothing) As String

        ' The view mode is re-read on every call, so the date range follows the current global
        ' setting.
        ViewMode = BCSystem2007.ViewMode.GetViewMode

        Dim intNumbersByDays As Integer
        Dim intFromTableAll As Integer
        Dim intToTableAll As Integer
        Dim intIAS_Equipment As Integer

        Dim strKey As String = ""
        Select Case Me.menuViewMode
            Case BCSystem2007.ViewMode.enumViewMode.Date_
                strKey = "Date"
            Case BCSystem2007.ViewMode.enumViewMode.Firm
                strKey = "Firm"
            Case BCSystem2007.ViewMode.enumViewMode.User
                strKey = "User"
        End Select

        ' Если по периоду то
        Dim DaFrom As DateTime
        Dim DaTo As DateTime
        ' By period, the user's own from and to dates are used. Otherwise the range runs from
        ' ViewDays days before today up to the last day DateTime can hold, which leaves it
        ' open-ended; with ViewDays 7 the range starts seven days before today.
        If ViewMode.boolByPeriod = True Then
            DaFrom = ViewMode.DateFrom
            DaTo = ViewMode.DateTo
        Else
            DaFrom = DateAdd(DateInterval.Day, -ViewMode.ViewDays, Date.Today)
            DaTo = New DateTime(9999, 12, 31)
        End If

        Dim curParentOIDR As String = ""

        ' Если вызвали по ДобавитьПоКлючу
        If DataRow IsNot Nothing Then

            ' Only a row passed by the caller supplies a parent; without one curParentOIDR stays
            ' empty.
            curParentOIDR = DataRow!OIDR

        End If

        'DONE: Если OIDR Предка не содержит запятой то это старый формат и его нужно привести к новому. По счёту - новое
        ' сделано по правильному, а старое для обратной совместимости и так должно продолжаться год-два, чтоб успеть обновить версию
        Dim ParentOIDR = Params

        ' A parent without a comma is wrapped as a quoted OIDR followed by an empty quoted second
        ' field, so both formats reach the query as two values. For example, abc becomes 'abc',''
        ' while 'abc','x' passes through unchanged; with no row the result is '',''.
        If curParentOIDR.Contains(",") = False Then
            ParentOIDR = String.Format("'{0}',''", curParentOIDR)
        Else
            ParentOIDR = curParentOIDR
        End If
        'DONE: Если OIDR Предка не содержит запятой то это старый формат и его нужно привести к новому. По счёту - новое

        Dim ViewModeSettings As String = String.Empty

        ' All four integer flags are fixed at 1 and fill the last four placeholders.
        intToTableAll = 1
        intFromTableAll = 1
        intIAS_Equipment = 1
        intNumbersByDays = 1

        If DataRow IsNot Nothing Then
            If DataRow.Table.Columns.Contains("Settings") Then
                ' Settings is read only when the row's table has that column, and its single
                ' quotes are doubled because the value is placed inside a quoted literal.
                ViewModeSettings = DataRow("Settings").ToString.Replace("'", "''")
            End If
        End If

        ' Layout: the parent pair, the quoted from and to dates, the quoted settings, then the
        ' four flags. With no row this gives '','', the two date strings, '' and then 1,1,1,1.
        Dim strParameters As String = "{0},'{1}','{2}','{3}',{4},{5},{6},{7}"

        Return String.Format(strParameters, ParentOIDR, DaFrom.ToUniversalSQLDateString, DaTo.ToUniversalSQLDateString, _
                             ViewModeSettings, intNumbersByDays, intFromTableAll, intToTableAll, intIAS_Equipment)

    End Function

    ''' <summary>
    ''' Passes straight to the base deletion with the same confirmation flag.
    ''' </summary>
    Public Overrides Function DeleteBCObject(Row As DataRow, Optional boolQuery As Boolean = True) As DalriVan.BOResult
        Return MyBase.DeleteBCObject(Row, boolQuery)
    End Function

    Private WithEvents mnuToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuNewRepairOrder As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuPreview As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuNewGroup As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuNewSubGroup As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem

    Private Sub mnuToDeskTop_Click(sender As Object, e As EventArgs) Handles mnuToDeskTop.Click

        ' Opens the OIDR of the row stored by GetMenu as a view and raises it for the desktop.
        Dim o As RepairOrderView = PrepareBCObjectForDesktop(mvarClickedDataRow!OIDR)

        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs() With {.Form = o})

    End Sub

    Private Sub CreateMenuItems()

        ' Items are built once per instance, and the desktop item serves as the marker that they
        ' exist; the entries created here are the desktop and find items.
        If mnuToDeskTop IsNot Nothing Then Exit Sub
        Me.mnuToDeskTop = New ToolStripMenuItem(My.Resources.Resources.con_mnuToDeskTop)
        Me.mnuFind = New ToolStripMenuItem(My.Resources.Resources.con_mnu_Find)

    End Sub

    Public Overrides Function GetMenu(BCTreeViewNode As Object, mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        ' The node is cast to BCTreeNode, while Row is read late-bound from the Object argument.
        mvarClickedBCNode = CType(BCTreeViewNode, BCTreeNode)
        mvarClickedDataRow = BCTreeViewNode.Row
        If mvarClickedDataRow Is Nothing Then
        End If
        Dim intCurInd As Integer = 0
        ' A node with a row opens on the desktop; the root has none. Find follows, both at the
        ' top of the menu that is passed in.
        If mvarClickedDataRow IsNot Nothing Then mnuMain.Insert(intCurInd, Me.mnuToDeskTop) : intCurInd += 1
        ' Find is always inserted, at index 0 for a node without a row and at index 1, under the
        ' desktop item, otherwise.
        mnuMain.Insert(intCurInd, Me.mnuFind) : intCurInd += 1
        Return mnuMain
    End Function

    Private Sub mnuNewRepairOrder_Click(sender As Object, e As EventArgs) Handles mnuNewRepairOrder.Click

    End Sub

    Private Sub mnuDelete_Click(sender As Object, e As EventArgs) Handles mnuDelete.Click
        ' Deletes through the node stored by GetMenu.
        DeleteBCObject(mvarClickedBCNode)
    End Sub

    Private Sub mnuFind_Click(sender As Object, e As EventArgs) Handles mnuFind.Click
        ' Using disposes the dialog even when the user cancels and the handler exits early.
        Using F As BCViews.BCFind = New BCViews.BCFind()
        F.BCObjectUIO = Me
        F.ShowCheckBoxes = True
        F.ShowDialog()
        If F.PressOk = False Then Exit Sub
        ' Search parameters are an empty parent, the find text with its quotes doubled, then the
        ' two checkbox states; for example, the text it's becomes '','it''s' followed by the two
        ' checkbox values.
        Dim strParam = String.Format("'','{0}',{1},{2}", F.FindString.Replace("'", "''"), F.CheckBox1ToInt.ToString, F.CheckBox2ToInt.ToString)
        ' Calls the base list directly instead of GetParameters, so no date range or parent pair
        ' is added.
        Dim Result As DalriVan.BOResult = MyBase.GetBCObjectList(strParam)
        If Result.ErrCode <> 0 Then Exit Sub
        ' From the side view the sender is the tree itself; from a context menu the tree is
        ' reached late-bound through the item's owner strip and the parent of its source control.
        Dim tree As Object = sender
        If Not TypeOf sender Is BCViews.BCSideView Then
            tree = sender.Owner.Sourcecontrol.parent
        End If
        tree.RefreshNode(Nothing, Result.Ds.Tables(0), F.FindString)
        End Using
    End Sub

    Private Sub mnuNewGroup_Click(sender As Object, e As EventArgs) Handles mnuNewGroup.Click

    End Sub

    Private Sub mnuNewSubGroup_Click(sender As Object, e As EventArgs) Handles mnuNewSubGroup.Click

    End Sub

    ''' <summary>
    ''' Opens an empty order on the desktop. GetBCObject with an empty OIDR falls back to this
    ''' object's OID, then the group flag, parent and Preview are set on the new instance before its
    ''' view is raised.
    ''' </summary>
    Private Sub AddNewItem(ParentId As Integer, GroupFlag As Integer, Preview As String)
        Dim U As RepairOrderView = New RepairOrderView, CRUIO As RepairUI.RepairOrderUIO = GetBCObject(String.Empty)
        U.BCObjectUIO = CRUIO
        With CRUIO.Fields
            !GroupFlag = GroupFlag
            !ParentID = ParentId
        End With
        CRUIO.Preview = Preview
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs() With {.Form = U})
    End Sub

#Region "IBCSelect - выбрать тип сотрудника или сотрудника - как карточку"

    ''' <summary>
    ''' Shows a selection dialog over the list of object O3020100, optionally placed relative to a
    ''' control, and returns the row held in SelectedItem. The two handlers filter which nodes
    ''' appear and which can be picked.
    ''' </summary>
    Public Function SelectOrderType(Optional ControlToAjusting As Control = Nothing) As DataRow
        Using BCS As New BCSelect()
            BCS.BCObjectUIO = BCSystem.MainUI.GetObjectUI("O3020100")
            If ControlToAjusting IsNot Nothing Then
                BCS.ControlToAdjusting = ControlToAjusting
                BCS.Adjusting = BCSelect.enumBCSelectAdjusting.Section40
            End If
            AddHandler BCS.BCTreeViewNodeAdd, AddressOf SelectOrderType_BCTreeNodeAdd
            AddHandler BCS.BCTreeViewNodeClick, AddressOf SelectOrderType_BCTreeNodeClick
            BCS.ShowDialog()
            ' Handlers are detached before returning, so the disposed dialog keeps no reference to
            ' them.
            RemoveHandler BCS.BCTreeViewNodeAdd, AddressOf SelectOrderType_BCTreeNodeAdd
            RemoveHandler BCS.BCTreeViewNodeClick, AddressOf SelectOrderType_BCTreeNodeClick
            Return BCS.SelectedItem
        End Using
    End Function

    Private Shared Sub SelectOrderType_BCTreeNodeAdd(sender As Object, e As BCViews.ViewEventNodeArgs)
        Dim strOType As String = e.Row!OType.ToString
        ' Cancels adding a node unless its OType contains Group but not Date, case-sensitively;
        ' for example, Group is shown, while DateGroup and Order are not.
        e.Cancel = If(strOType.Contains("Group") = True AndAlso strOType.Contains("Date") = False, False, True)


    End Sub

    Private Shared Sub SelectOrderType_BCTreeNodeClick(sender As Object, e As BCViews.ViewEventNodeArgs)
        Dim strOType As String = e.Row!OType.ToString
        ' Only an exact Group OType can be clicked; SubGroup, for example, is rejected.
        e.Cancel = If(strOType = "Group", False, True)
    End Sub

    Public Function SelectOrder(Optional ControlToAjusting As Control = Nothing) As DataRow
        Using BCS As New BCSelect()
            BCS.BCObjectUIO = BCSystem.MainUI.GetObjectUI("O3020100")
            If ControlToAjusting IsNot Nothing Then
                BCS.ControlToAdjusting = ControlToAjusting
                BCS.Adjusting = BCSelect.enumBCSelectAdjusting.Section40
            End If

            AddHandler BCS.BCTreeViewNodeClick, AddressOf SelectOrder_BCTreeNodeClick
            BCS.ShowDialog()
            RemoveHandler BCS.BCTreeViewNodeClick, AddressOf SelectOrder_BCTreeNodeClick
            Return BCS.SelectedItem
        End Using
    End Function

    Private Sub SelectOrder_BCTreeNodeClick(sender As Object, e As BCViews.ViewEventNodeArgs)
        Dim strOType As String = e.Row!OType.ToString
        ' Allows the click only for an OType containing NewOrder, matched case-sensitively.
        e.Cancel = If(strOType.Contains("NewOrder"), False, True)
    End Sub

#End Region

    ''' <summary>
    ''' Wraps an already loaded object in a new view and returns Nothing when the view's object is
    ''' Nothing after assignment.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(BCObjectUIO As BCSystem2007.BCObjectUIO) As System.Object
        Dim o As RepairOrderView = New RepairOrderView
        o.BCObjectUIO = BCObjectUIO
        If o.BCObjectUIO Is Nothing Then Return Nothing
        Return o
    End Function

    ''' <summary>ОБЪЕКТ (Функция) - Подготовка объекта к отображению</summary>
    Public Overrides Function PrepareBCObjectForDesktop(OIDR As String, OType As String) As Object
        ' OType is ignored, so an object is resolved by its OIDR alone.
        Return PrepareBCObjectForDesktop(OIDR)
    End Function

    ''' <summary>ОБЪЕКТ (Функция) - Подготовка объекта к отображению</summary>
    Public Overrides Function PrepareBCObjectForDesktop(OIDR As String) As Object

        If OIDR.Contains("#") Then ' это новый заказ (или заказ на ремонт) передаётся с OIDRом фирмы через решётку
            Return PrepareBCObjectForDesktop(PrepareBCObjectForDesktopNewRrepairOrder(OIDR))
        End If

        Return PrepareBCObjectForDesktop(Me.GetBCObject(OIDR))

    End Function

    ''' <summary>
    ''' Splits on '#': the first part is the OIDR to load, the second is written to ParentID, and a
    ''' third part longer than eight characters becomes ClientOIDR. For example, X#5#ABCDEFGHI loads
    ''' X with ParentID 5 and that client, while X#5#ABC leaves the client unset. ByRef writes the
    ''' stripped OIDR back to the caller's variable.
    ''' </summary>
    Private Function PrepareBCObjectForDesktopNewRrepairOrder(ByRef OIDR As String) As BCSystem2007.BCObjectUIO
        Dim a = OIDR.Split("#"c)
        OIDR = a(0)
        Dim o As RepairUI.RepairOrderUIO = GetBCObject(OIDR)
        If a IsNot Nothing Then
            If a.Length > 1 Then
                o.Row.Item("ParentID") = a(1)
            End If
            If a.Length > 2 Then
                If a(2).Length > 8 Then
                    o.Row.Item("ClientOIDR") = a(2)
                End If
            End If
        End If
        Return o
    End Function

    ''' <summary>
    ''' Builds a fresh instance that shares this OID; an empty OIDR makes the OID itself serve as
    ''' the OIDR to read.
    ''' </summary>
    Public Overrides Function GetBCObject(OIDR As String, OType As String, boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim o As New RepairUI.RepairOrderUIO
        With o
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            o.Read(boolWithoutDependedSources)
            ' For an OIDR longer than eight characters, a read that leaves Fields empty yields
            ' Nothing.
            If o.OIDR.Length > 8 Then
                If o.Fields Is Nothing Then Return Nothing
            End If
            ' A row with a null ID is treated as new and gets GroupFlag 0, ParentID 0 and an empty
            ' ParentCode.
            If .Row.IsNull("ID") = True Then
                .Row!GroupFlag = 0 : .Row!ParentID = 0 : .Row!ParentCode = String.Empty
            End If
        End With
        Return o
    End Function

    Public Overrides Function GetIconKey(Row As System.Data.DataRow) As DalriVan.BCIcons
        ' Rows without an OType column go to the empty-string case, which falls to the default
        ' icon.
        If Row.Table.Columns.Contains("OType") Then
            Return Me.GetIconKey(Row!OType.ToString)
        Else
            Return Me.GetIconKey(String.Empty)
        End If
    End Function

    Public Overrides Function GetIconKey(OType As String) As DalriVan.BCIcons
        ' Group uses the base icon for an empty type, CLOCK uses a time folder, and any other
        ' value, empty included, uses the O3020100 icon.
        Select Case OType
            Case "Group"
                Return MyBase.GetIconKey(String.Empty)

            Case "CLOCK"
                Return New DalriVan.BCIcons() With {.EIcon = String.Empty, .Icon = "folder_time"}

            Case Else
                Return New DalriVan.BCIcons() With {.EIcon = String.Empty, .Icon = "O3020100"}

        End Select
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        ' Looks up the icon from this object's own Fields.
        Return Me.GetIconKey(Fields)
    End Function

    Private Sub mnuPreview_Click(sender As Object, e As EventArgs) Handles mnuPreview.Click

    End Sub

End Class
