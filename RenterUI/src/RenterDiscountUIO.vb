' Supplies the tree-view behaviour for renter discount objects: a context menu whose items act on
' the node it was opened for, a search that reloads the tree, and a factory that builds and reads
' a single discount object. GetMenu must run before any menu click, because it records the clicked
' node and row in fields that the handlers read.
Imports DalriVan
Imports RenterUI.RD
Imports BCSystem2007
Imports BCViews
Imports BCSystem2007.RF
Imports BCSystem2007.AF
Imports BCSystem2007.SF
Imports BCSystem2007.ConstFuncEventArgsReference
Imports BCSystem2007.ConstsFunc
Imports BCSystem2007.Const
Imports BCSystem2007.ConstValue
Imports BCSystem2007.ConstException


Public Class RenterDiscountUIO
    Inherits BCObjectUIO

    ''' <summary>
    ''' Set on each GetMenu call and read by the To Desktop and Delete handlers, so both act on the
    ''' node the menu was last opened for.
    ''' </summary>
    Dim mvarClickedDataRow As DataRow
    Dim mvarClickedBCNode As BCTreeNode

#Region " Menu "
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNew As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem

    Private Sub mnuToDeskTop_Click(sender As Object, e As EventArgs) Handles mnuToDeskTop.Click
        Dim frm As New frmRenterDiscount
        ' GetMenu shows this item only for nodes that carry a DataRow; that row's OIDR column
        ' selects the object to read.
        frm.BCObjectUIO = GetBCObject(CStr(mvarClickedDataRow("OIDR")))
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs() With {.Form = frm})
    End Sub
    Private Sub CreateMenuItems()
        ' Items are built once and reused, so later calls only reinsert the same instances.
        If Not mnuToDeskTop Is Nothing Then Return
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNew = New ToolStripMenuItem(My.Resources.con_mnu_RenterObjectNew)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuPreview = New ToolStripMenuItem(My.Resources.con_mnu_Preview)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, mnuMain As ToolStripItemCollection) As ToolStripItemCollection
        CreateMenuItems()

        mvarClickedBCNode = CType(BCTreeViewNode, BCTreeNode)
        mvarClickedDataRow = BCTreeViewNode.Row

        ' Items are inserted from index 0 with a running counter, so they come ahead of whatever
        ' mnuMain already holds, in insertion order; a node without a row gets no To Desktop or
        ' Delete.
        Dim i As Integer = 0
        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(i, mnuNew) : i += 1
            mnuMain.Insert(i, New ToolStripSeparator()) : i += 1
            mnuMain.Insert(i, mnuFind) : i += 1
            mnuMain.Insert(i, mnuPreview) : i += 1
        Else
            mnuMain.Insert(i, mnuToDeskTop) : i += 1

            mnuMain.Insert(i, New ToolStripSeparator()) : i += 1
            mnuMain.Insert(i, mnuNew) : i += 1

            mnuMain.Insert(i, New ToolStripSeparator()) : i += 1
            mnuMain.Insert(i, mnuFind) : i += 1
            mnuMain.Insert(i, mnuPreview) : i += 1

            mnuMain.Insert(i, New ToolStripSeparator()) : i += 1
            mnuMain.Insert(i, mnuDelete) : i += 1
        End If


        Return mnuMain
    End Function

    Private Sub mnuNewRenter_Click(sender As Object, e As EventArgs) Handles mnuNew.Click
        AddNewItem(My.Resources.con_mnu_RenterObjectNew)
    End Sub

    Private Sub mnuDelete_Click(sender As Object, e As EventArgs) Handles mnuDelete.Click
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    Private Sub mnuFind_Click(sender As Object, e As EventArgs) Handles mnuFind.Click
        Using f As New BCFind
        With f
            .BCObjectUIO = Me
            .ShowCheckBoxes = False

            .ShowDialog()

            If Not .PressOk Then
                Exit Sub
            End If

            ' Builds two quoted arguments, the first empty, and doubles apostrophes so the search
            ' text stays inside its quotes, e.g. a'b becomes '','a''b'.
            Dim strParam As String = String.Format("'','{0}'", .FindString.Replace("'", "''"))
            Dim boRes As BOResult = MyBase.GetBCObjectList(strParam)
            With boRes
                ' On a non-zero error code the tree is left as it was and the error is shown.
                If (.ErrCode) Then
                    BCMainUI.MessageError(.ErrDescription)
                    Exit Sub
                End If
            End With

            BCMainUI.RaiseEventRefreshNode(Nothing, boRes.Ds.Tables(0), .FindString)
        End With
        End Using

    End Sub

    Private Sub AddNewItem(Preview As String)
        Dim frm As New frmRenterDiscount
        ' The empty key asks for an object with no existing record, and Preview is set to the
        ' caption passed in.
        Dim obj = CType(GetBCObject(""), RenterDiscountUIO)
        frm.BCObjectUIO = obj
        With obj.Fields
        End With
        obj.Preview = Preview

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs() With {.Form = frm})
    End Sub

#End Region

    Public Overrides Function GetBCObjectList(Params As String, Optional DataRow As DataRow = Nothing) As BOResult
        Return MyBase.GetBCObjectList(Params, DataRow)
    End Function

    Public Overrides Function GetIconKey(Row As DataRow) As BCIcons
        Dim f As New BCIcons
        ' Every row gets the same fixed icon key; the Row argument is not consulted.
        f.EIcon = ""
        f.Icon = "O1200100"
        Return f
    End Function

    Public Overrides Function GetBCObject(OIDR As String, OType As String, boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim Obj As New RenterDiscountUIO
        With Obj
            .OID = Me.OID
            ' An empty OIDR falls back to the OID alone, which names no specific record.
            If OIDR.Length > 0 Then .OIDR = OIDR Else .OIDR = Me.OID
        End With
        Obj.Read(boolWithoutDependedSources)
        ' Nothing is returned only when a key longer than 8 characters was read and produced no
        ' Fields; a key of 8 characters or fewer yields the object even when empty.
        If Obj.OIDR.Length > 8 AndAlso Obj.Fields Is Nothing Then
            Return Nothing
        End If
        Return Obj
    End Function

    Public Overrides Function GetIconKey() As BCIcons
        Return GetIconKey(Fields)
    End Function


End Class
