' Drives the security user and group tree. It loads child lists, builds the context menu, picks
' icons and opens frmSecurity forms for editing. GetMenu stores the clicked node and row, and the
' menu click handlers then read them, so GetMenu must run before any handler. New users and groups
' are opened through PrepareBCObjectForDesktop with an empty OIDR, which GetBCObject turns into a
' record rooted at the object's own OID.
Imports BCSystem2007
Imports DalriVan
Imports BCViews

Public Class SecUserUIO
    Inherits BCObjectUIO
    Dim mvarClickedDataRow As DataRow
    Dim mvarClickedBCNode As BCTreeNode

    ''' <summary>
    ''' An empty Params lists children of this object's OID. A Params longer than eight characters
    ''' lists children only when the row's OType is Group, and a missing or unreadable row gives an
    ''' empty result. The first eight characters, together with the quoted full value, go to the
    ''' base lookup, so Params must have at least eight characters.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As BOResult
        If Params.Length = 0 Then
            Params = OID
        ElseIf Params.Length > 8 Then
            Try
                If Not DataRow("OType") = "Group" Then Return New BOResult
            Catch ex As Exception
                Return New BOResult
            End Try
        End If

        Return MyBase.GetBCObjectList(Params.Substring(0, 8), String.Format("'{0}'", Params))
    End Function

    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewUser As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem

    ''' <summary>
    ''' Builds the four menu items only once. WithEvents keeps their Click handlers wired across
    ''' later GetMenu calls.
    ''' </summary>
    Private Sub CreateMenuItems()
        If mnuToDeskTop IsNot Nothing Then Return

        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewUser = New ToolStripMenuItem(My.Resources.con_User_mnuNew)
        mnuNewGroup = New ToolStripMenuItem(My.Resources.con_mnu_GroupNew)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        mvarClickedBCNode = BCTreeViewNode
        ' Both values are stored for the click handlers, which have no other way to know which
        ' node was clicked.
        mvarClickedDataRow = BCTreeViewNode.Row

        ' A node without a row only gets New Group at the top of the menu.
        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(0, mnuNewGroup)
            Return mnuMain
        End If

        ' The items go in at positions 0 to 4 in order, ahead of the items already in mnuMain.
        Dim intIndex As Integer = 0
        mnuMain.Insert(intIndex, mnuToDeskTop)
        intIndex += 1
        mnuMain.Insert(intIndex, mnuNewUser)
        intIndex += 1
        mnuMain.Insert(intIndex, mnuNewGroup)
        intIndex += 1
        mnuMain.Insert(intIndex, New ToolStripSeparator)
        intIndex += 1
        mnuMain.Insert(intIndex, mnuDelete)
        Return mnuMain
    End Function

    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim frm As frmSecurity = New frmSecurity
        frm = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs() With {.Form = frm})
    End Sub
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim frm As New frmSecurity()
        frm.BCObjectUIO = GetBCObject(OIDR)
        If frm.BCObjectUIO Is Nothing Then Return Nothing
        Return frm
    End Function

    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewGroup.Click
        Dim frm As frmSecurity = PrepareBCObjectForDesktop(String.Empty)
        frm.ParentID = 0
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs() With {.Form = frm})
    End Sub
    Private Sub mnuNewWorker_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewUser.Click
        Dim frm As frmSecurity = PrepareBCObjectForDesktop(String.Empty)
        ' A new user clicked from a group is placed under that group. From a user, it goes under
        ' the parent node's row ID.
        If mvarClickedDataRow("OType") = "Group" Then
            frm.BCObjectUIO.Row("ParentID") = mvarClickedDataRow("ID")
        Else
            Dim treeNode As BCTreeNode = mvarClickedBCNode.Parent
            frm.BCObjectUIO.Row("ParentID") = treeNode.Row("ID")
        End If
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs() With {.Form = frm})
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        DeleteBCObject(mvarClickedBCNode, True, False)
    End Sub

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        ' An eight-character OIDR always gets the secUser icon. Groups use the base icon and all
        ' other rows get secUser.
        If Row("OIDR").ToString.Length = 8 Then
            Dim BCIcons As New BCIcons
            BCIcons.EIcon = "secUser"
            BCIcons.Icon = BCIcons.EIcon
            Return BCIcons
        End If

        If Row("OType") = "Group" Then Return MyBase.GetIconKey(String.Empty)
        Dim BCIcon As New BCIcons
        BCIcon.EIcon = "secUser"
        BCIcon.Icon = BCIcon.EIcon
        Return BCIcon
    End Function
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Fields)
    End Function
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim bo As New SecUserUIO
        With bo
            .OID = OID
            ' An empty OIDR falls back to this object's OID, which gives a new record under it.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = OID
            End If
        End With
        bo.Read(boolWithoutDependedSources)
        ' A record with an OIDR longer than eight characters and no fields after Read returns
        ' Nothing, which PrepareBCObjectForDesktop passes on instead of a form.
        If bo.OIDR.Length > 8 AndAlso bo.Fields Is Nothing Then Return Nothing
        Return bo
    End Function

End Class
