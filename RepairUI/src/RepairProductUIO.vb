' Handles repair-product nodes in the tree UI. It builds the parameter string for list queries,
' checks delete rights before deleting, supplies the context menu and its handlers, and opens
' products on the desktop in a RepairProductView. GetMenu stores the clicked node and row in
' fields that the click handlers read later, so each handler depends on GetMenu having run for
' that node first. List queries go through GetParameters, which joins the clicked row's OIDR with
' a date window taken from the current view mode. Objects are loaded by GetBCObject and wrapped
' for the desktop by the PrepareBCObjectForDesktop pair.
Option Explicit On

Imports DalriVan
Imports System.Data
Imports BCCommonUI
Imports BCSystem2007.ViewMode
Imports BCViews

Public Class RepairProductUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements IAsyncGetObjectListParameters

#Region " Shared variables Declaration "

    'Menu
    Private mvarClickedDataRow As System.Data.DataRow
    Private mvarClickedBCNode As BCTreeNode
    '
    'Parameters
    Private Const conKey As String = "Preview"
    Private ParPreview As String
    ''' <summary>
    ''' Refreshed from GetViewMode on every GetParameters call, so the date window always follows
    ''' the current setting.
    ''' </summary>
    Private ViewMode As typeViewMode
    Private menuViewMode As enumViewMode

#End Region

    ''' <summary>
    ''' Only Params is filled in, with the same string GetBCObjectList sends, so asynchronous and
    ''' direct loads query alike.
    ''' </summary>
    Public Function GetBCObjectListParemeters(Params As String, Optional ByVal DataRow As DataRow = Nothing) As BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        GetBCObjectListParemeters = New BCParameters
        GetBCObjectListParemeters.Params = GetParameters(Params, DataRow)
    End Function


    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        ' The caller's Params are replaced by the string GetParameters builds from the row and
        ' view mode before the base query runs.
        GetBCObjectList = MyBase.GetBCObjectList(GetParameters(Params, DataRow), DataRow)
    End Function

    Private Function GetParameters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As String
        ViewMode = GetViewMode()
        'DateFrom,DateTo-> by viewmode
        Dim DateFrom As Date
        Dim DateTo As Date
        'BY GROUP
        Dim SelectOrderType As String = ""
        ' Maps the menu view mode onto a grouping label; any other mode leaves it empty.
        Select Case menuViewMode
            Case enumViewMode.ViewByDate
                SelectOrderType = "Date"
            Case enumViewMode.ViewByFirm
                SelectOrderType = "Firm"
            Case enumViewMode.ViewByUser
                SelectOrderType = "User"
        End Select
        ' Without a fixed period the window is open-ended: with ViewDays 7 it runs from seven days
        ' before today up to 31 December 9999.
        If ViewMode.boolByPeriod Then
            DateFrom = ViewMode.DateFrom
            DateTo = ViewMode.DateTo
        Else
            DateFrom = DateAdd("d", (-1) * ViewMode.ViewDays, Date.Today)
            DateTo = New Date(9999, 12, 31)
        End If
        'OIDR
        Dim OIDRParams As String = ""
        ' The row's OIDR seeds the argument list; with no row it stays empty and the next step
        ' gives '',''.
        If Not DataRow Is Nothing Then OIDRParams = CStr(DataRow("OIDR"))
        'OIDRParams,SelectOrderType,DateFrom.DateTo
        Dim ParametersString As String = Params
        ' A single key is quoted and paired with an empty second argument, so OIDR ABC becomes
        ' 'ABC',''; a value that already contains a comma is treated as a ready-made argument list
        ' and used verbatim.
        If OIDRParams.Contains(",") = False Then
            ParametersString = String.Format("'{0}',''", OIDRParams)
        Else
            ParametersString = OIDRParams
        End If
        ' Both dates are appended as quoted strings, so a single key ends up as four arguments:
        ' key, empty, from date, to date.
        ParametersString = String.Format("{0},'{1}','{2}'", ParametersString, _
                                                                     DateFrom.ToUniversalSQLDateString, _
                                                                     DateTo.ToUniversalSQLDateString)
        GetParameters = ParametersString
    End Function

    Public Overrides Function DeleteBCObject(ByVal Row As DataRow, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        ' Deleting needs the CRepairProduct delete right; without it the base is never called and
        ' a result with ErrCode 16 is returned instead.
        If BCSecurity.IsDelete("CRepairProduct") Then
            Return MyBase.DeleteBCObject(Row, boolQuery)
        Else
            Dim localBOResult As New DalriVan.BOResult
            With localBOResult
                .ErrCode = 16
            End With
            Return localBOResult
        End If
    End Function

#Region " Menus"
    'Menu
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewRepairProduct As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuNewSubGroup As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem

    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim localDataRow = mvarClickedDataRow
        ' The row remembered by GetMenu supplies the key; the string overload loads the object and
        ' wraps it in a RepairProductView.
        Dim localRepairProductView = CType(PrepareBCObjectForDesktop(localDataRow.Item("OIDR")), RepairProductView)
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = localRepairProductView})
    End Sub

    Private Sub CreateMenuItems()
        ' Both items are created once, on the first GetMenu call, and reused after that;
        ' mnuToDeskTop doubles as the already-created flag.
        If Not mnuToDeskTop Is Nothing Then Exit Sub
        'Menu
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
    End Sub

    ''' <summary>
    ''' This stores the clicked node and row for the click handlers. The desktop item (for a node
    ''' with a row) and Find go in from index 0, so they head the menu passed in.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        mvarClickedBCNode = CType(BCTreeViewNode, BCTreeNode)
        'Node that user has choose
        mvarClickedDataRow = CType(BCTreeViewNode.Row, System.Data.DataRow)

        Dim localIndex As Integer
        localIndex = 0
        ' A node with a row opens on the desktop; the root has none.
        If Not mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(localIndex, mnuToDeskTop)
            localIndex = localIndex + 1
        End If
        mnuMain.Insert(localIndex, mnuFind)
        localIndex = localIndex + 1

        Return mnuMain
    End Function

    Private Sub mnuNewRepairProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewRepairProduct.Click
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Dim localBCFind As New BCFind
        With localBCFind
            .BCObjectUIO = Me
            .ShowCheckBoxes = True
            .ShowDialog()
            If Not .PressOk Then
                Exit Sub
            End If
            ' The first argument is an empty key. The search text has its single quotes doubled,
            ' so O'Brien becomes 'O''Brien'. Each check box follows as an integer.
            Dim Params As String = String.Format("'','{0}',{1},{2}", Replace(.FindString, "'", "''"), .CheckBox1ToInt.ToString, .CheckBox2ToInt.ToString)
            ' MyBase is called directly so GetParameters does not rewrite this search string.
            Dim localBOResult As DalriVan.BOResult = MyBase.GetBCObjectList(Params)

            ' Any nonzero error code ends the search without touching the tree.
            If localBOResult.ErrCode <> 0 Then
                Exit Sub
            End If
            Dim localsender = sender
            ' When the click comes from a menu item, the tree is reached through the item's owner
            ' menu, its source control and that control's parent; RefreshNode is then bound late.
            If TypeOf sender Is BCSideView = False Then
                localsender = sender.Owner.Sourcecontrol.parent
            End If
            localsender.RefreshNode(Nothing, localBOResult.Ds.Tables(0), .FindString)
        End With
    End Sub

    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewGroup.Click
    End Sub

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        ' Loads through the single-key GetBCObject overload, then wraps the result.
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        Dim productView As New RepairProductView
        productView.BCObjectUIO = BCObjectUIO
        ' A Nothing object yields Nothing rather than an empty view.
        If productView.BCObjectUIO Is Nothing Then Return Nothing
        Return productView
    End Function

    Private Sub mnuNewSubGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewSubGroup.Click
    End Sub

    ''' <summary>
    ''' Creates a fresh product keyed by this object's OID and sets its group flag and parent before
    ''' its view loads and binds, then puts the view on the desktop.
    ''' </summary>
    Private Sub AddNewItem(ByVal ParentId As Integer, ByVal GroupFlag As Integer, ByVal Preview As String)
        Dim productView As New RepairProductView
        Dim localRepairProduct As RepairProductUIO = CType(GetBCObject(String.Empty), RepairProductUIO)
        productView.BCObjectUIO = localRepairProduct
        With localRepairProduct.Fields
            .Item("GroupFlag") = GroupFlag
            .Item("ParentID") = ParentId
        End With
        localRepairProduct.Preview = Preview
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = productView})
    End Sub


    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim localRepairProduct As New RepairProductUIO
        ' The new instance shares this object's OID; an empty OIDR falls back to that OID.
        With localRepairProduct
            'Key
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        'Read DS
        localRepairProduct.Read(boolWithoutDependedSources)
        ' Only keys longer than eight characters can come back empty: when reading leaves Fields
        ' as Nothing the method returns Nothing, so callers such as PrepareBCObjectForDesktop must
        ' handle Nothing.
        If localRepairProduct.OIDR.Length > 8 AndAlso localRepairProduct.Fields Is Nothing Then Return Nothing
        With localRepairProduct
            If .Row.IsNull("ID") Then
            End If
        End With
        Return localRepairProduct
    End Function
#End Region

#Region "GetIconKey"
    Public Overrides Function GetIconKey(ByVal Row As DataRow) As DalriVan.BCIcons
        ' The row's OType column decides the icon.
        Return GetIconKey(Row.Item("OType").ToString)
    End Function

    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        ' Group rows take the base class default icon; every other type gets the fixed product
        ' icon key and no extra icon.
        Select Case OType
            Case "Group"
                Return MyBase.GetIconKey(String.Empty)
            Case Else
                GetIconKey.EIcon = String.Empty
                GetIconKey.Icon = "O3020000"
                Return GetIconKey
        End Select
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        ' Passes the object's own Fields to the row overload.
        Return GetIconKey(Fields)
    End Function
#End Region

End Class
