Imports DalriVan
Imports BCSystem2007
Imports BCViews

''' <summary>
''' Groups of BR operations (O0201400): common groups (GroupFlag 1, frmBRGroupCommon) hold other
''' groups; operation groups (GroupFlag 0, frmBRGroup) hold the operations, with their series,
''' numbering and templates.
''' </summary>
Public Class OperGroupUIO
    Inherits BCObjectUIO
    Implements IAsyncGetObjectListParameters

    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode

    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuNewBROperGroup As ToolStripMenuItem
    Private WithEvents mnuNewBROper As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem

    ''' <summary>
    ''' The tree lists groups and operations together, over the operations' period.
    ''' </summary>
    Private ReadOnly Property BROper() As BROperUIO
        Get
            Return CType(BCMainUI.GetObjectUI("O0201500"), BROperUIO)
        End Get
    End Property

    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Return BROper.GetBCObjectListParemeters(Params, DataRow)
    End Function

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As BOResult
        Return MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, DataRow).Params, DataRow)
    End Function

    Private Sub CreateMenuItems()
        If mnuToDeskTop IsNot Nothing Then Exit Sub
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewGroup = New ToolStripMenuItem(My.Resources.BROper_mnuGroupNew)
        mnuNewBROperGroup = New ToolStripMenuItem(My.Resources.BROper_mnuBRGroupNew)
        mnuNewBROper = New ToolStripMenuItem(My.Resources.BROper_mnuNewBROper)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        Dim boolPermission As Boolean = BCSecurity.IsPermission("CBROperGroupRights", "")
        Dim i As Integer = 0

        If mvarClickedDataRow IsNot Nothing Then
            mnuMain.Insert(i, mnuToDeskTop) : i += 1
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1
        End If
        ' Groups go into common groups only; operations go into operation groups only.
        If mvarClickedDataRow Is Nothing OrElse mvarClickedDataRow("GroupFlag") = 1 Then
            mnuMain.Insert(i, mnuNewGroup) : i += 1
            mnuMain.Insert(i, mnuNewBROperGroup) : i += 1
            mnuNewGroup.Enabled = boolPermission
            mnuNewBROperGroup.Enabled = boolPermission
        Else
            mnuMain.Insert(i, mnuNewBROper) : i += 1
            mnuNewBROper.Enabled = BCSecurity.IsInsert("CBROperRights" & mvarClickedDataRow("Settings").ToString, "")
        End If
        mnuMain.Insert(i, New ToolStripSeparator) : i += 1
        mnuMain.Insert(i, mnuFind) : i += 1
        If mvarClickedDataRow IsNot Nothing Then
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1
            mnuMain.Insert(i, mnuDelete) : i += 1
            mnuDelete.Enabled = boolPermission
        End If
        Return mnuMain
    End Function

    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim frm As Object = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR").ToString)
        If frm Is Nothing Then Exit Sub
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub

    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewGroup.Click, mnuNewBROperGroup.Click
        Dim objNew As OperGroupUIO = GetBCObject(String.Empty)
        If objNew Is Nothing Then Exit Sub
        With objNew
            .Fields("GroupFlag") = If(sender Is mnuNewGroup, 1, 0)
            .Fields("ParentID") = If(mvarClickedDataRow Is Nothing, 0, mvarClickedDataRow("ID"))
            .Preview = CType(sender, ToolStripMenuItem).Text
        End With
        Dim frm As Object = PrepareBCObjectForDesktop(objNew)
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub

    Private Sub mnuNewBROper_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewBROper.Click
        BROper.AddNewItem(mvarClickedDataRow("ID"), My.Resources.BROper_mnuNewBROper, mvarClickedDataRow("OType").ToString)
    End Sub

    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        BROper.FindBROper()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    ''' <summary>
    ''' An empty OIDR gives a new group: an operation group for BR operations, without template,
    ''' series or numbering.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim objGroup As New OperGroupUIO
        objGroup.OID = OID
        objGroup.OIDR = If(OIDR.Length > 0, OIDR, OID)
        If objGroup.Read(boolWithoutDependedSources).ErrCode <> 0 Then Return Nothing
        If objGroup.Row Is Nothing Then Return Nothing
        If objGroup.Row.IsNull("ID") Then
            With objGroup.Row
                .Item("GroupFlag") = 0
                .Item("ParentID") = 0
                .Item("FormOID") = "O0201500"
                .Item("OType") = "O0201500"
                .Item("DefaultTemplateID") = 0
                .Item("BRTemplateID") = 0
                .Item("SerijaIndication") = 0
                .Item("ANMask") = String.Empty
                .Item("ANPrefix") = String.Empty
                .Item("ANGroupBy") = 0
                .Item("ANCycle") = 0
                .Item("ANMinimal") = 0
                .Item("ANTemplate") = 0
            End With
        End If
        Return objGroup
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCObjectUIO) As Object
        If BCObjectUIO Is Nothing Then Return Nothing
        Dim frm As Object
        If BCObjectUIO.Fields("GroupFlag") = 1 Then
            frm = New frmBRGroupCommon
        Else
            frm = New frmBRGroup
        End If
        frm.BCObjectUIO = BCObjectUIO
        Return frm
    End Function

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As BCIcons
        If Row Is Nothing OrElse Row.IsNull("GroupFlag") OrElse Row("GroupFlag") = 1 Then Return MyBase.GetIconKey(Row)
        Return New BCIcons With {.Icon = "O0201400", .EIcon = String.Empty}
    End Function

    Public Overrides Function GetIconKey() As BCIcons
        Return GetIconKey(Fields)
    End Function
End Class
