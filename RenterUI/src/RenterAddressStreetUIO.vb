''' <summary>
''' Supplies the tree-view behaviour for address street objects: listing, a context menu, search,
''' creating items, opening them on the desktop, deleting them and choosing icons. GetMenu stores
''' the clicked node and row in fields, and every menu handler reads those fields, so GetMenu must
''' run before any handler fires. Opening and creating both go through PrepareBCObjectForDesktop,
''' which reads a fresh instance through GetBCObject and wraps it in frmRenterAddressStreet before
''' the desktop event is raised. List and search calls build single-quoted parameter strings, with
''' EscapeLiteral doubling any embedded quotes.
''' </summary>
Public Class RenterAddressStreetUIO
    Inherits BCSystem2007.BCObjectUIO

    ''' <summary>
    ''' Set by GetMenu on each right-click. The click handlers act on whatever row was captured
    ''' last, and the value is Nothing for the root node.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCViews.BCTreeNode

    Const conRegionID As String = "RegionID"

    ''' <summary>
    ''' Chooses the parameter string from the row's columns. A short OIDR with a RegionID column
    ''' lists by region and ignores Params; for example, region 42 gives "'','','42'". Otherwise a
    ''' Settings column is placed third after Params, and any other row passes through unchanged.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        ' OIDR values under 9 characters count as grouping nodes here, which matches the "> 8"
        ' tests in GetMenu and GetBCObject for real objects.
        If Not DataRow Is Nothing AndAlso DataRow.Item("OIDR").ToString().Length < 9 AndAlso DataRow.Table.Columns.Contains(conRegionID) Then
            Return MyBase.GetBCObjectList(String.Format("'','','{0}'", EscapeLiteral(DataRow(conRegionID).ToString())))
        ElseIf Not DataRow Is Nothing AndAlso DataRow.Table.Columns.Contains("Settings") Then
            Return MyBase.GetBCObjectList(String.Format("'{0}','','{1}'", Params, EscapeLiteral(DataRow("Settings").ToString())))
        Else
            Return MyBase.GetBCObjectList(Params, DataRow)
        End If
    End Function

    ''' <summary>
    ''' Created once by CreateMenuItems and reused for every menu. WithEvents is what binds the
    ''' Handles clauses below.
    ''' </summary>
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNew As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuNewSubGroup As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem

    Private colDependedSources As Collection

    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToDeskTop.Click
        Dim frm As frmRenterAddressStreet
        ' PrepareBCObjectForDesktop returns Nothing when the object cannot be read, and in that
        ' case no desktop event is raised.
        frm = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        If frm Is Nothing Then Exit Sub
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub

    Private Sub CreateMenuItems()
        ' The guard keeps the items as single instances, which is why GetMenu resets their Enabled
        ' flags on every call.
        If Not mnuToDeskTop Is Nothing Then Exit Sub
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNew = New ToolStripMenuItem(My.Resources.con_mnu_AddressStreetNew)
        mnuNewGroup = New ToolStripMenuItem(My.Resources.con_mnu_GroupNew)
        mnuNewSubGroup = New ToolStripMenuItem(My.Resources.con_mnu_SubGroupNew)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuPreview = New ToolStripMenuItem(My.Resources.con_mnu_Preview)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub
    ''' <summary>
    ''' Inserts items ahead of the existing entries, using iInsert as the next position. A non-root
    ''' row with a long OIDR gets ToDesktop, separator, New, separator, Find, Preview, separator,
    ''' Delete in positions 0 to 7. The root gets only New, separator, Find, Preview.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        Dim iInsert As Integer

        Dim SecCheck As BCSystem2007.BCSecurity.BCPermission = BCSecurity.CheckPermission("CRenterStreets")

        Call CreateMenuItems()

        mvarClickedBCNode = BCTreeViewNode
        ' BCTreeViewNode is late-bound, and a Nothing Row marks the root node.
        mvarClickedDataRow = BCTreeViewNode.Row

        Dim isRoot As Boolean = (mvarClickedDataRow Is Nothing)
        iInsert = 0
        ' Only rows with an OIDR longer than 8 characters can be opened on the desktop.
        If Not isRoot AndAlso mvarClickedDataRow("OIDR").ToString().Length > 8 Then
            mnuMain.Insert(iInsert, mnuToDeskTop)
            iInsert += 1
            mnuMain.Insert(iInsert, New ToolStripSeparator)
            iInsert += 1
            mnuToDeskTop.Enabled = SecCheck.SelectPermission
        End If

        mnuMain.Insert(iInsert, mnuNew)
        iInsert += 1
        mnuMain.Insert(iInsert, New System.Windows.Forms.ToolStripSeparator)
        iInsert += 1
        mnuNew.Enabled = SecCheck.InsertPermission

        mnuMain.Insert(iInsert, mnuFind)
        iInsert += 1
        mnuMain.Insert(iInsert, mnuPreview)
        iInsert += 1
        If Not isRoot Then
            mnuMain.Insert(iInsert, New System.Windows.Forms.ToolStripSeparator)
            iInsert += 1

            mnuMain.Insert(iInsert, mnuDelete)
            iInsert += 1
            mnuDelete.Enabled = SecCheck.DeletePermission
        End If

        Return mnuMain
    End Function

    ''' <summary>
    ''' The new street gets the clicked row's ParentID, so it lands beside that row. It falls back
    ''' to 0 at the root or when the column is absent.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNew.Click
        If mvarClickedDataRow Is Nothing Then
            AddNewItem(0, 0, My.Resources.con_mnu_AddressStreetNew)
        ElseIf mvarClickedDataRow.Table.Columns.Contains("ParentID") Then
            AddNewItem(0, mvarClickedDataRow("ParentID"), My.Resources.con_mnu_AddressStreetNew)
        Else
            AddNewItem(0, 0, My.Resources.con_mnu_AddressStreetNew)
        End If
    End Sub

    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewGroup.Click
        If mvarClickedDataRow Is Nothing Then
            AddNewItem(1, 0, My.Resources.con_mnu_GroupNew)
        ElseIf mvarClickedDataRow.Table.Columns.Contains("ParentID") Then
            AddNewItem(1, mvarClickedDataRow("ParentID"), My.Resources.con_mnu_GroupNew)
        Else
            AddNewItem(1, 0, My.Resources.con_mnu_GroupNew)
        End If
    End Sub

    Private Sub mnuNewSubGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewSubGroup.Click
        ' Expects a clicked row, because the new group's parent is that row's own ID rather than
        ' its ParentID.
        AddNewItem(1, mvarClickedDataRow("ID"), My.Resources.con_mnu_GroupNew)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDelete.Click
        MyBase.DeleteBCObject(mvarClickedBCNode)
    End Sub

    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Dim Res As DalriVan.BOResult
        ' The dialog is modal, and Using disposes it on every exit path, including both early Exit
        ' Sub calls.
        Using f As New BCViews.BCFind With {.BCObjectUIO = Me, .ShowCheckBoxes = False}
        f.ShowDialog()
        If Not f.PressOk Then
            Exit Sub
        End If
        Res = FindObject(f.FindString)
        ' A nonzero ErrCode ends the search without refreshing the view and shows the error.
        If Res.ErrCode <> 0 Then
            BCMainUI.MessageError(Res.ErrDescription)
            Exit Sub
        End If
        Dim SourceControl As Object
        SourceControl = sender
        ' The sender is either the side view itself or a menu item. In the second case the view is
        ' reached late-bound through its owner's source control parent.
        If Not TypeOf sender Is BCViews.BCSideView Then
            SourceControl = sender.Owner.Sourcecontrol.parent
        End If
        SourceControl.RefreshNode(Nothing, Res.Ds.Tables(0), f.FindString)
        End Using
    End Sub


    Private Function FindStreet(ByVal strFind As String) As DalriVan.BOResult
        ' Builds the two-part parameter string; for example, searching "Main" sends "'','Main'".
        Dim strFind2 As String = String.Format("'','{0}'", EscapeLiteral(strFind))
        Return MyBase.GetBCObjectList(strFind2)
    End Function

    ''' <summary>
    ''' Nothing becomes empty, and each single quote is doubled so the value stays inside its quoted
    ''' literal: "O'Neil" becomes "O''Neil".
    ''' </summary>
    Private Shared Function EscapeLiteral(ByVal Value As String) As String
        If Value Is Nothing Then Return String.Empty
        Return Value.Replace("'", "''")
    End Function

    Public Overrides Function FindObject(ByVal strFind As String) As DalriVan.BOResult
        Return FindStreet(strFind)
    End Function

    ''' <summary>
    ''' GroupFlag 0 creates a street and 1 creates a group, which matches GetIconKey giving
    ''' GroupFlag 0 its own icon. RegionID is copied from the clicked row when that column exists.
    ''' </summary>
    Private Sub AddNewItem(ByVal GroupFlag As Integer, ByVal ParentId As Integer, ByVal Preview As String)
        Dim myfrm As frmRenterAddressStreet
        ' An empty OIDR makes GetBCObject fall back to this instance's OID.
        myfrm = PrepareBCObjectForDesktop("")
        With myfrm.BCObjectUIO.Fields
            .Item("GroupFlag") = GroupFlag
            .Item("ParentID") = ParentId
            If Not (mvarClickedDataRow Is Nothing) AndAlso mvarClickedDataRow.Table.Columns.Contains(conRegionID) Then
                .Item(conRegionID) = mvarClickedDataRow(conRegionID)
            End If
        End With
        myfrm.BCObjectUIO.Preview = Preview
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = myfrm})
    End Sub

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim myfrm As New frmRenterAddressStreet
        myfrm.BCObjectUIO = GetBCObject(OIDR)
        If myfrm.BCObjectUIO Is Nothing Then Return Nothing
        Return myfrm
    End Function

    ''' <summary>
    ''' The new instance inherits OID, and OIDR falls back to OID when empty. After Read, Nothing is
    ''' returned only for an OIDR longer than 8 whose Fields stayed empty; shorter OIDRs are
    ''' returned even without fields.
    ''' </summary>
    Public Overloads Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim BO As New RenterAddressStreetUIO
        With BO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        BO.Read(boolWithoutDependedSources)
        If BO.OIDR.Length > 8 AndAlso BO.Fields Is Nothing Then
            Return Nothing
        End If
        Return BO
    End Function

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        ' Handing off to the parameterless overload does not loop, because that overload calls
        ' back only when Fields is not Nothing.
        If Row Is Nothing Then
            Return Me.GetIconKey()
        End If
        If Row.Table.Columns.Contains("GroupFlag") AndAlso Row.Item("GroupFlag") = 0 Then
            Return New DalriVan.BCIcons With {.EIcon = "",
                                                  .Icon = "O1200400"}
        End If
        Return MyBase.GetIconKey("")
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        If MyBase.Fields Is Nothing Then Return MyBase.GetIconKey("")
        Return GetIconKey(MyBase.Fields)
    End Function

    Public Overrides Function DeleteBCObject(Row As System.Data.DataRow, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        ' When the permission check fails, the base delete is skipped and a result with ErrCode 16
        ' is returned instead of raising an error.
        If BCSecurity.IsDelete("CRenterStreets") Then
            Return MyBase.DeleteBCObject(Row, boolQuery)
        Else
            Return New DalriVan.BOResult With {.ErrCode = 16}
        End If
    End Function

End Class
