Imports DalriVan
Imports BCSystem2007
Imports BCViews

''' <summary>
''' Chart of accounts (O0200400): classes (ParentID 0, BRAccountPlanClassView), accounts
''' (GroupFlag 1) and sub-accounts (GroupFlag 0), both in BRAccountPlanAccountView.
''' </summary>
Public Class BRAccountPlanUIO
    Inherits BCObjectUIO

    Private Const conRights As String = "CAccountPlanRights"
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode

    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewClass As ToolStripMenuItem
    Private WithEvents mnuNewAccount As ToolStripMenuItem
    Private WithEvents mnuNewSubAccount As ToolStripMenuItem
    Private WithEvents mnuAccountPlanList As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem

    Private Sub CreateMenuItems()
        If mnuToDeskTop IsNot Nothing Then Exit Sub
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewClass = New ToolStripMenuItem(My.Resources.conAccountPlan_Mnu_NewClass)
        mnuNewAccount = New ToolStripMenuItem(My.Resources.conAccountPlan_Mnu_NewAccount)
        mnuNewSubAccount = New ToolStripMenuItem(My.Resources.conAccountPlan_Mnu_NewSubAccount)
        mnuAccountPlanList = New ToolStripMenuItem(My.Resources.conAccountPlan_Mnu_AccountPlanList)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        Dim mSec As BCSecurity.BCPermission = BCSecurity.GetPermission(conRights, "")
        Dim i As Integer = 0

        If mvarClickedDataRow Is Nothing OrElse IsClass(mvarClickedDataRow) Then
            If mvarClickedDataRow IsNot Nothing Then
                mnuMain.Insert(i, mnuToDeskTop) : i += 1
                mnuMain.Insert(i, New ToolStripSeparator) : i += 1
            End If
            mnuMain.Insert(i, mnuNewClass) : i += 1
            mnuNewClass.Enabled = mSec.InsertPermission
        Else
            mnuMain.Insert(i, mnuToDeskTop) : i += 1
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1
        End If
        If mvarClickedDataRow IsNot Nothing Then
            ' A class takes accounts; an account or a sub-account takes sub-accounts.
            If IsClass(mvarClickedDataRow) Then
                mnuMain.Insert(i, mnuNewAccount) : i += 1
                mnuNewAccount.Enabled = mSec.InsertPermission
            Else
                mnuMain.Insert(i, mnuNewSubAccount) : i += 1
                mnuNewSubAccount.Enabled = mSec.InsertPermission
            End If
        End If
        mnuMain.Insert(i, New ToolStripSeparator) : i += 1
        mnuMain.Insert(i, mnuAccountPlanList) : i += 1
        If mvarClickedDataRow IsNot Nothing Then
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1
            mnuMain.Insert(i, mnuDelete) : i += 1
            mnuDelete.Enabled = mSec.DeletePermission
        End If
        Return mnuMain
    End Function

    Private Shared Function IsClass(ByVal Row As DataRow) As Boolean
        Return Row.IsNull("ParentID") OrElse Row("ParentID") = 0
    End Function

    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim frm As Object = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR").ToString)
        If frm Is Nothing Then Exit Sub
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub

    Private Sub mnuNewClass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewClass.Click
        AddNewItem(0, 1, String.Empty, "D", CType(sender, ToolStripMenuItem).Text)
    End Sub

    Private Sub mnuNewAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewAccount.Click
        With mvarClickedDataRow
            AddNewItem(.Item("ID"), 1, .Item("Account").ToString, .Item("Type").ToString, CType(sender, ToolStripMenuItem).Text)
        End With
    End Sub

    Private Sub mnuNewSubAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewSubAccount.Click
        With mvarClickedDataRow
            AddNewItem(.Item("ID"), 0, .Item("Account").ToString, .Item("Type").ToString, CType(sender, ToolStripMenuItem).Text)
        End With
    End Sub

    Private Sub AddNewItem(ByVal ParentID As Integer, ByVal GroupFlag As Integer, ByVal Account As String, ByVal Type As String, ByVal Preview As String)
        Dim objNew As BRAccountPlanUIO = GetBCObject(String.Empty)
        If objNew Is Nothing Then Exit Sub
        With objNew.Row
            .Item("ParentID") = ParentID
            .Item("GroupFlag") = GroupFlag
            .Item("Account") = Account
            .Item("Type") = Type
        End With
        objNew.Preview = Preview
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = PrepareBCObjectForDesktop(objNew)})
    End Sub

    Private Sub mnuAccountPlanList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAccountPlanList.Click
        Dim frm As New AccountPlanListView
        frm.BCObjectUIO = New BRAccountPlanUIO With {.OID = OID, .OIDR = OID & "LIST", .Preview = My.Resources.conAccountPlan_Mnu_AccountPlanList}
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = frm, .IconKey = "SubAccount"})
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim objAccount As New BRAccountPlanUIO
        objAccount.OID = OID
        objAccount.OIDR = If(OIDR.Length > 0, OIDR, OID)
        If objAccount.Read(boolWithoutDependedSources).ErrCode <> 0 Then Return Nothing
        If objAccount.Row Is Nothing Then Return Nothing
        If objAccount.Row.IsNull("ID") Then
            With objAccount.Row
                .Item("ParentID") = 0
                .Item("GroupFlag") = 1
                .Item("Type") = "D"
            End With
        End If
        Return objAccount
    End Function

    ''' <summary>
    ''' The class the account belongs to: the top of its ParentID chain.
    ''' </summary>
    Public Function GetAccountClass() As BCObjectUIO
        Dim objClass As BCObjectUIO = Me
        Do Until IsClass(objClass.Fields)
            objClass = GetBCObject(OID & objClass.Fields("ParentID").ToString, String.Empty, True)
            If objClass Is Nothing Then Return Me
        Loop
        Return objClass
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCObjectUIO) As Object
        If BCObjectUIO Is Nothing Then Return Nothing
        Dim frm As Object
        If IsClass(BCObjectUIO.Fields) Then
            frm = New BRAccountPlanClassView
        Else
            frm = New BRAccountPlanAccountView
        End If
        frm.BCObjectUIO = BCObjectUIO
        Return frm
    End Function

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As BCIcons
        If Row Is Nothing Then Return MyBase.GetIconKey(Row)
        If IsClass(Row) Then Return New BCIcons With {.Icon = "Class", .EIcon = String.Empty}
        If Row("GroupFlag") = 1 Then Return New BCIcons With {.Icon = "NewFolderAccountPlan", .EIcon = String.Empty}
        Return New BCIcons With {.Icon = "SubAccount", .EIcon = String.Empty}
    End Function

    Public Overrides Function GetIconKey() As BCIcons
        Return GetIconKey(Fields)
    End Function
End Class
