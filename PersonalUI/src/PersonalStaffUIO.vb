' Backs the staff-structure tree, which holds groups, departments and titles. It builds list
' parameters from a preview date and the user name, and it reads records together with a
' parent-history source. It picks tree icons by OType, builds a context menu that depends on the
' clicked row and the user's permissions, and opens forms on the desktop or as dialogs. GetMenu
' stores the clicked row, the clicked node, its parent, the root node and the permission set in
' fields. Every menu handler reads those fields, so a handler acts on whichever node last opened
' the menu. After a change succeeds, the handlers refresh one of those nodes.
Imports BCSystem2007
Imports Microsoft.VisualBasic.Collection
Imports System.Windows.Forms
Imports System.Data
Imports BCViews
Imports BCCommonUI
Imports DalriVan
Imports DalriVan.Extensions

Public Class PersonalStaffUIO
    Inherits BCObjectUIO
    Implements IAsyncGetObjectListParameters
    ''' <summary>
    ''' Date the tree is viewed at. It goes into list parameters, find parameters and several forms,
    ''' and it changes only when the preview settings dialog is confirmed with OK.
    ''' </summary>
    Private mDatePreview As Date = Today().ToShortDate

    ''' <summary>
    ''' Built once by PrepareDependedSources on the first full Read, then reused by later reads on
    ''' this instance.
    ''' </summary>
    Private colDependedSources As Collection
    ''' <summary>
    ''' Returns three single-quoted, comma-separated values: the parent OIDR (or empty), the preview
    ''' date and the user name. For example, row OIDR "X1" and user name "ab'c" give
    ''' 'X1','&lt;date&gt;','ab''c'. Doubling the quote keeps the name from ending the quoted value
    ''' early.
    ''' </summary>
    Public Overloads Function GetBCObjectListParemeters(ByVal [Params] As String, Optional ByVal DataRow As DataRow = Nothing) As BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim par As New BCParameters
        Dim strParent As String = String.Empty

        ' Without a row, the first slot stays empty.
        If DataRow IsNot Nothing Then
            strParent = CStr(DataRow("OIDR"))
        End If

        par.Params = String.Format("'{0}','{1}','{2}'", strParent, mDatePreview.ToShortDateString, Replace(BCSettings.UserSettings.Name, "'", "''"))
        Return par
    End Function
    ''' <summary>
    ''' Passes no row to the parameter builder, so the parent slot here is always empty and only the
    ''' date and user name vary.
    ''' </summary>
    Public Overloads Overrides Function GetBCObjectList(ByVal [Params] As String, Optional ByVal DataRow As DataRow = Nothing) As BOResult
        Dim br As BOResult
        br = MyBase.GetBCObjectList(GetBCObjectListParemeters([Params]).Params)

        Return br
    End Function
    ''' <summary>
    ''' Creates a fresh instance that shares this OID. An empty OIDR falls back to the OID, so
    ''' GetBCObject("") yields an object keyed on the OID itself.
    ''' </summary>
    Public Overloads Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim rObjectUIO As New PersonalStaffUIO
        With rObjectUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        rObjectUIO.Read(boolWithoutDependedSources)
        ' Returns Nothing only for a long key whose read produced no fields. An 8-character key
        ' such as "O0101900" fails the length test, so it still returns an object even when the
        ' fields are empty.
        If rObjectUIO.OIDR.Length > 8 AndAlso rObjectUIO.Fields Is Nothing Then
            Return Nothing
        End If

        ' A blank record (null ID) gets neutral defaults. The "new item" handlers then set OType
        ' and GroupFlag on top of these.
        If rObjectUIO.Fields IsNot Nothing Then
            With rObjectUIO.Fields
                If .IsNull("ID") Then
                    .Item("GroupFlag") = 0
                    .Item("ParentID") = 0
                    .Item("Name") = String.Empty
                    .Item("ParentCode") = String.Empty
                End If
            End With
        End If

        Return rObjectUIO
    End Function
    ''' <summary>
    ''' With the flag set, this does a plain base read. Otherwise it lazily builds the dependent
    ''' sources and reads them along with the main record.
    ''' </summary>
    Public Overloads Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read()
        End If

        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        Dim BOResult = MyBase.Read(colDependedSources)

        If BOResult.ErrCode = 0 Then
        End If

        Return BOResult
    End Function
    ''' <summary>
    ''' Matches the method name without regard to case. Every other name goes to the base class with
    ''' Params turned into text.
    ''' </summary>
    Public Overloads Overrides Function Methods(ByVal PropertyName As String, ByVal Params As Object) As BOResult
        If PropertyName.ToUpper = "ConnectUserToStaff".ToUpper Then
            Return ConnectUserToStaff(Params.ToString)
        Else
            Return MyBase.Methods(PropertyName, Params.ToString)
        End If

    End Function
    ''' <summary>
    ''' Shows a BCSelect dialog over a fresh object for the "O0101900" key, with a null choice not
    ''' allowed. It returns the chosen row in BOResult.Row, or Nothing when the dialog is not
    ''' confirmed.
    ''' </summary>
    Private Function ConnectUserToStaff(ByVal UserID As Integer) As BOResult
        Dim BOResult As New BOResult
        Dim rSelect As New BCSelect
        With rSelect
            .BCObjectUIO = GetBCObject("O0101900")
            .boolAllowNull = False
            .ShowDialog()
            If .boolOK Then
                BOResult.Row = .SelectedItem
            Else
                BOResult.Row = Nothing
            End If
        End With
        Return BOResult

    End Function
    ''' <summary>
    ''' Holds a single source: the PersonalStaffParentHistory table, loaded by the
    ''' GetStaffParentHistory procedure, with the flags set so that no relation or constraint is
    ''' made.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection
        Dim rColDependedSources As New Collection
        Dim rDependedSource As BCSource

        rDependedSource.Table = "PersonalStaffParentHistory"
        rDependedSource.StProcedure = "GetStaffParentHistory OIDR"
        rDependedSource.NotCreateRelation = True
        rDependedSource.NotCreateConstraint = True

        rColDependedSources.Add(rDependedSource)
        Return rColDependedSources
    End Function

    ''' <summary>
    ''' Reads the row's OType as text and delegates to the string overload.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As BCIcons
        Return GetIconKey(Row("OType").ToString)
    End Function
    ''' <summary>
    ''' Compares the upper-cased OType with each case, so "titleuser" and "TitleUser" both map to
    ''' "StaffTitleUser". Any type not listed, "Group" among them, gets the base class icon for an
    ''' empty type.
    ''' </summary>
    Public Overloads Overrides Function GetIconKey(ByVal OType As String) As BCIcons
        Dim pr As New BCIcons
        pr.EIcon = String.Empty
        Select Case OType.ToUpper
            Case "Department".ToUpper
                pr.Icon = "Department"
            Case "TitleBoss".ToUpper
                pr.Icon = "StaffTitleBoss"
            Case "TitleBossUser".ToUpper
                pr.Icon = "StaffTitleBossUser"
            Case "Title".ToUpper
                pr.Icon = "StaffTitle"
            Case "TitleUser".ToUpper
                pr.Icon = "StaffTitleUser"
            Case "Document".ToUpper
                pr.Icon = "Document"
            Case Else
                Return MyBase.GetIconKey(String.Empty)
        End Select

        Return pr
    End Function

    ''' <summary>
    ''' Uses the icon of this object's own Fields row.
    ''' </summary>
    Public Overrides Function GetIconKey() As BCIcons
        Return GetIconKey(Me.Fields)
    End Function
    ''------------------ Meniu
    Dim WithEvents mnuPreviewSettings As ToolStripMenuItem
    ''' <summary>
    ''' CreateMenuItems creates these WithEvents items once, and each GetMenu call inserts the same
    ''' instances again, so the Handles clauses below stay wired across menus.
    ''' </summary>
    Dim WithEvents mnuToDeskTop As ToolStripMenuItem
    Dim WithEvents mnuNewItem_Group As ToolStripMenuItem
    Dim WithEvents mnuNewItem_Depatment As ToolStripMenuItem
    Dim WithEvents mnuNewItem_Title As ToolStripMenuItem
    Dim WithEvents mnuPretenders As ToolStripMenuItem
    Dim WithEvents mnuDeleteItem As ToolStripMenuItem
    Dim WithEvents mnuItemCopying As ToolStripMenuItem
    Dim WithEvents mnuParentChanging As ToolStripMenuItem
    Dim WithEvents mnuParentChangingPreview As ToolStripMenuItem
    Dim WithEvents mnuUserConnecting As ToolStripMenuItem
    Dim WithEvents mnuUserDisconnecting As ToolStripMenuItem
    Dim WithEvents mnuFind As ToolStripMenuItem
    Dim WithEvents mnuStaffPreview As ToolStripMenuItem
    Dim WithEvents mnuShowOrganizationChart As ToolStripMenuItem


    ''' <summary>
    ''' GetMenu sets these four fields. The row is Nothing when the clicked node carries no row, and
    ''' that case also decides between preview settings and the open item.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode
    Private mvarClickedBCNodeParent As BCTreeNode
    ''' <summary>
    ''' The root of the clicked node's tree. It is refreshed after a parent change, because the
    ''' moved item can leave its branch.
    ''' </summary>
    Private mvarMainBCNode As BCTreeNode

    ''' <summary>
    ''' Permissions for "CPersonalStaff", read on each GetMenu. They drive the Enabled state of
    ''' every item.
    ''' </summary>
    Dim mvarSec As BCSystem2007.BCSecurity.BCPermission

    ''' <summary>
    ''' The null check on the first item makes creation happen once per instance, so items are never
    ''' duplicated or rewired.
    ''' </summary>
    Private Sub CreateMenuItems()
        If mnuPreviewSettings IsNot Nothing Then Exit Sub

        mnuPreviewSettings = New ToolStripMenuItem(My.Resources.con_mnuPreviewSettings)
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewItem_Group = New ToolStripMenuItem(My.Resources.con_GroupNew)
        mnuNewItem_Depatment = New ToolStripMenuItem(My.Resources.con_mnuDepartmentNew)
        mnuNewItem_Title = New ToolStripMenuItem("Nauja pareigybė")
        mnuPretenders = New ToolStripMenuItem("Pretendentai")
        mnuStaffPreview = New ToolStripMenuItem("Etato sąrašo peržiūra")
        mnuItemCopying = New ToolStripMenuItem("Sukurti kopijas")
        mnuDeleteItem = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        mnuParentChanging = New ToolStripMenuItem("Pakeisti pavaldumą")
        mnuParentChangingPreview = New ToolStripMenuItem("Pavaldumo pakeitimų peržiūra")
        mnuUserConnecting = New ToolStripMenuItem("Priskirti darbuotoją")
        mnuUserDisconnecting = New ToolStripMenuItem("Atskirti darbuotoją")
        mnuShowOrganizationChart = New ToolStripMenuItem("Etatų struktūros peržiūra")
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)

    End Sub
    ''' <summary>
    ''' Inserts items at a running Index, so this class's items sit above whatever mnuMain already
    ''' held, in the order shown.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        Dim Index As Integer
        ' The setting is true only when its stored value equals 1. The default "0" leaves it
        ' false.
        Dim boolIsStaffUsed As Boolean = BCSystem.BCSettings.GetBCSettings("O0100100", "IsStaffUsed", "0", IBCSettings.conSaveSettings.SaveToBase) = 1

        ' An unregistered company gets no menu. The clicked-node fields then keep their previous
        ' values.
        If BCMainUI.IsCompanyRegistered(True) = False Then Return Nothing

        CreateMenuItems()
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row()
        mvarClickedBCNodeParent = mvarClickedBCNode.Parent
        mvarMainBCNode = GetMainNode()

        mvarSec = BCSecurity.CheckPermission("CPersonalStaff")

        Index = 0

        ' A node with no row offers preview settings. A node with a row offers opening the item
        ' instead, and that needs update permission.
        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(Index, mnuPreviewSettings) : Index += 1
            mnuMain.Insert(Index, New ToolStripSeparator) : Index += 1
        Else
            mnuMain.Insert(Index, mnuToDeskTop) : Index += 1
            mnuToDeskTop.Enabled = mvarSec.UpdatePermission
            mnuMain.Insert(Index, New ToolStripSeparator) : Index += 1
        End If

        ' These items are shown for every node and are enabled by select permission alone.
        mnuMain.Insert(Index, mnuStaffPreview) : Index += 1
        mnuStaffPreview.Enabled = mvarSec.SelectPermission
        mnuMain.Insert(Index, mnuShowOrganizationChart) : Index += 1
        mnuShowOrganizationChart.Enabled = mvarSec.SelectPermission

        mnuMain.Insert(Index, mnuParentChangingPreview) : Index += 1
        mnuParentChangingPreview.Enabled = mvarSec.SelectPermission
        mnuMain.Insert(Index, New ToolStripSeparator) : Index += 1

        mnuMain.Insert(Index, mnuNewItem_Group) : Index += 1
        mnuNewItem_Group.Enabled = mvarSec.InsertPermission
        mnuMain.Insert(Index, mnuNewItem_Depatment) : Index += 1
        mnuNewItem_Depatment.Enabled = mvarSec.InsertPermission
        mnuMain.Insert(Index, mnuNewItem_Title) : Index += 1
        mnuNewItem_Title.Enabled = mvarSec.InsertPermission

        mnuMain.Insert(Index, New ToolStripSeparator) : Index += 1
        mnuMain.Insert(Index, mnuFind) : Index += 1
        mnuFind.Enabled = mvarSec.SelectPermission

        If mvarClickedDataRow IsNot Nothing Then
            ' Rows with a PersonalTitleID are titles. With update permission, a row whose
            ' StaffUserOIDR is filled gets connect disabled and disconnect enabled, and an empty
            ' StaffUserOIDR gives the reverse. Connect also stays disabled while the IsStaffUsed
            ' setting is 1.
            If Not mvarClickedDataRow.IsNull("PersonalTitleID") Then
                mnuMain.Insert(Index, New ToolStripSeparator) : Index += 1
                mnuMain.Insert(Index, mnuPretenders) : Index += 1
                mnuPretenders.Enabled = mvarSec.InsertPermission
                mnuMain.Insert(Index, New ToolStripSeparator) : Index += 1
                mnuMain.Insert(Index, mnuUserConnecting) : Index += 1
                mnuUserConnecting.Enabled = mvarSec.UpdatePermission _
                                            AndAlso mvarClickedDataRow.IsNull("StaffUserOIDR") _
                                            AndAlso boolIsStaffUsed = False
                mnuMain.Insert(Index, mnuUserDisconnecting) : Index += 1
                mnuUserDisconnecting.Enabled = mvarSec.UpdatePermission _
                                           AndAlso mvarClickedDataRow.IsNull("StaffUserOIDR") = False

                mnuMain.Insert(Index, New ToolStripSeparator) : Index += 1

                ' Only non-group rows (GroupFlag 0) can be copied.
                If mvarClickedDataRow("GroupFlag") = 0 Then 'un-group item
                    mnuMain.Insert(Index, mnuItemCopying) : Index += 1
                    mnuItemCopying.Enabled = mvarSec.InsertPermission
                Else 'Group item

                End If
            Else
                ' Rows that are not titles get only the connect item. Its click handler sends
                ' these rows to the multi-user form.
                mnuMain.Insert(Index, New ToolStripSeparator) : Index += 1

                mnuMain.Insert(Index, mnuUserConnecting) : Index += 1
                mnuUserConnecting.Enabled = mvarSec.UpdatePermission _
                                            AndAlso mvarClickedDataRow.IsNull("StaffUserOIDR") _
                                            AndAlso boolIsStaffUsed = False
            End If


            ' Enabled only with update permission and a ParentID above 0. The row must also have
            ' no parent-history date, or that date's short-date text must compare lower than the
            ' preview date's text.
            mnuMain.Insert(Index, mnuParentChanging) : Index += 1
            mnuParentChanging.Enabled = mvarSec.UpdatePermission AndAlso mvarClickedDataRow("ParentID") > 0 _
                                        AndAlso (mvarClickedDataRow.IsNull("DateFromParentHistory") _
                                                 OrElse mvarClickedDataRow("DateFromParentHistory").ToShortDateString < mDatePreview.ToShortDateString)
            mnuMain.Insert(Index, New ToolStripSeparator) : Index += 1

            mnuMain.Insert(Index, mnuDeleteItem) : Index += 1
            ' A row with a user attached cannot be deleted.
            mnuDeleteItem.Enabled = mvarSec.DeletePermission AndAlso mvarClickedDataRow.IsNull("StaffUserOIDR")

        End If

        Return mnuMain
    End Function
    ''' <summary>
    ''' Climbs Parent links until it reaches a node with no parent. The result is Nothing only when
    ''' the clicked node is Nothing.
    ''' </summary>
    Private Function GetMainNode() As BCTreeNode
        Dim rBCTreeNode As BCTreeNode

        rBCTreeNode = mvarClickedBCNode
        Do While rBCTreeNode IsNot Nothing
            If rBCTreeNode.Parent Is Nothing Then Exit Do
            rBCTreeNode = rBCTreeNode.Parent
        Loop

        Return rBCTreeNode
    End Function
    ''' <summary>
    ''' Shows the find dialog and, on OK, asks the base list for four slots: empty, the preview
    ''' date, empty, and the find text with quotes doubled. For example, "a'b" becomes
    ''' '','&lt;date&gt;','','a''b'. The first result table then goes to the tree's RefreshNode
    ''' through late-bound calls on the sender.
    ''' </summary>
    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Using rFind As New BCFind
        With rFind
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            ' Leaving here still disposes the dialog through the Using block.
            If Not .PressOk Then Exit Sub

            Dim strParams As String = String.Format("'','{0}','','{1}'", mDatePreview.ToShortDateString, Replace(.FindString, "'", "''"))
            Dim BOResult As BOResult = MyBase.GetBCObjectList(strParams)

            With BOResult
                If .ErrCode = 0 Then  'All is OK
                    sender.Owner.Sourcecontrol.parent.RefreshNode(Nothing, BOResult.Ds.Tables(0), rFind.FindString)
                Else 'Error
                    BCMainUI.MessageError(.ErrDescription)
                End If
            End With
        End With
        End Using
    End Sub
    ''' <summary>
    ''' Seeds the dialog with the current date. On OK it stores the new date and refreshes the
    ''' clicked node, so its list is fetched again with that date.
    ''' </summary>
    Private Sub mnuPreviewSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPreviewSettings.Click
        Dim rfrmStaffPreviewSettings As New frmStaffPreviewSettings
        With rfrmStaffPreviewSettings
            .mDatePreview = mDatePreview
            .ShowDialog()
            If .boolOK Then
                Me.mDatePreview = .mDatePreview
                mvarClickedBCNode.NodeRefresh()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Builds a blank object for the "O0101900" key and marks it as a Group with GroupFlag 1. When
    ''' a row was clicked, it passes that row and node along as context. The form opens through the
    ''' desktop event rather than as a dialog.
    ''' </summary>
    Private Sub mnuNewItem_Group_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem_Group.Click
        Dim rStaffItem As New frmStaffGroup
        With rStaffItem

            rStaffItem.BCObjectUIO = Me.GetBCObject("O0101900")

            If rStaffItem.BCObjectUIO Is Nothing Then Exit Sub
            rStaffItem.BCObjectUIO.Fields("OType") = "Group"
            rStaffItem.BCObjectUIO.Fields("GroupFlag") = 1
            rStaffItem.BCObjectUIO.Preview = My.Resources.con_GroupNew

            If mvarClickedDataRow IsNot Nothing Then
                rStaffItem.ClickedRow = mvarClickedDataRow
                rStaffItem.ClickedBCNode = mvarClickedBCNode
            End If

            Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = rStaffItem})


        End With


    End Sub
    ''' <summary>
    ''' Same flow as a new group, but the OType is "Department". GroupFlag stays 1, so departments
    ''' count as groups.
    ''' </summary>
    Private Sub mnuNewItem_Depatment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem_Depatment.Click
        Dim rStaffItem As New frmStaffDepartment
        With rStaffItem

            rStaffItem.BCObjectUIO = Me.GetBCObject("O0101900")

            If rStaffItem.BCObjectUIO Is Nothing Then Exit Sub
            rStaffItem.BCObjectUIO.Fields("OType") = "Department"
            rStaffItem.BCObjectUIO.Fields("GroupFlag") = 1
            rStaffItem.BCObjectUIO.Preview = My.Resources.con_mnuDepartmentNew

            If mvarClickedDataRow IsNot Nothing Then
                rStaffItem.ClickedRow = mvarClickedDataRow
                rStaffItem.ClickedBCNode = mvarClickedBCNode
            End If

            Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = rStaffItem})


        End With
    End Sub
    ''' <summary>
    ''' Gets its form from PrepareBCObjectForDesktop, which wraps the object in frmStaffItem.
    ''' GroupFlag 0 marks the new title as a non-group item.
    ''' </summary>
    Private Sub mnuNewItem_Title_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem_Title.Click
        Dim rStaffItem As frmStaffItem


        rStaffItem = Me.PrepareBCObjectForDesktop("O0101900")

        With rStaffItem
            If rStaffItem.BCObjectUIO Is Nothing Then Exit Sub
            rStaffItem.BCObjectUIO.Fields("OType") = "Title"
            rStaffItem.BCObjectUIO.Fields("GroupFlag") = 0
            rStaffItem.BCObjectUIO.Preview = My.Resources.con_ItemNew

            If mvarClickedDataRow IsNot Nothing Then
                rStaffItem.ClickedRow = mvarClickedDataRow
                rStaffItem.ClickedBCNode = mvarClickedBCNode
            End If

            Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = rStaffItem})
        End With
    End Sub
    ''' <summary>
    ''' Opens the list as a Document form. Its object's OIDR is replaced before the form is raised,
    ''' and the clicked title row goes along as ClickedRow.
    ''' </summary>
    Private Sub mnuPretenders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPretenders.Click
        Dim rStaffPretendent As New frmStaffPretenders

        With rStaffPretendent
            .BCObjectUIO = Me.GetBCObject("O0101900")
            .BCObjectUIO.OIDR = "O01019000" 'Pretendentams atidarome pagrindinį lango mazgą

            .ClickedRow = mvarClickedDataRow
            .BCObjectUIO.Preview = "Pretendentų sąrašas"
            .BCObjectUIO.Fields("OType") = "Document"
            Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = rStaffPretendent})
        End With
    End Sub
    ''' <summary>
    ''' Loads the clicked group by its OIDR. Unlike departments and titles, it passes the clicked
    ''' node itself as ClickedBCNode rather than its parent.
    ''' </summary>
    Private Sub ShowGroup()
        Dim rStaffGroup As New frmStaffGroup
        With rStaffGroup
            .BCObjectUIO = Me.GetBCObject(mvarClickedDataRow("OIDR"))
            If .BCObjectUIO Is Nothing Then Exit Sub
            .ClickedBCNode = mvarClickedBCNode
            .ClickedRow = mvarClickedDataRow
            Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = rStaffGroup})
        End With
    End Sub
    ''' <summary>
    ''' Loads the clicked department and hands over the parent node as ClickedBCNode.
    ''' </summary>
    Private Sub ShowDepartment()
        Dim rStaffDepartment As New frmStaffDepartment
        With rStaffDepartment
            .BCObjectUIO = Me.GetBCObject(mvarClickedDataRow("OIDR"))
            If .BCObjectUIO Is Nothing Then Exit Sub
            .ClickedBCNode = mvarClickedBCNodeParent
            .ClickedRow = mvarClickedDataRow
            Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = rStaffDepartment})
        End With
    End Sub

    ''' <summary>
    ''' Groups and departments go to their own forms. All other rows open in frmStaffItem with the
    ''' parent node as context.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        If mvarClickedDataRow("OType") = "Group" Then ShowGroup() : Exit Sub
        If mvarClickedDataRow("OType") = "Department" Then ShowDepartment() : Exit Sub
        Dim rStaffItem As New frmStaffItem

        rStaffItem = Me.PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        If rStaffItem Is Nothing Then Exit Sub

        With rStaffItem
            .ClickedBCNode = mvarClickedBCNodeParent

            If mvarClickedDataRow IsNot Nothing Then
                .ClickedRow = mvarClickedDataRow

                ' A StaffUserOIDR longer than 8 characters means a user is attached. The OType
                ' then switches so GetIconKey picks the user variant: "Title" becomes "TitleUser",
                ' and any other type, such as "TitleBoss", becomes "TitleBossUser".
                If mvarClickedDataRow("StaffUserOIDR").ToString.Length > 8 Then
                    With .BCObjectUIO.Fields
                        If .Item("OType").ToString.ToUpper = "Title".ToUpper Then
                            .Item("OType") = "TitleUser"
                        Else
                            .Item("OType") = "TitleBossUser"
                        End If
                    End With
                End If


            End If

            Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = rStaffItem})

        End With
    End Sub
    ''' <summary>
    ''' Delegates deletion of the clicked node to the base class, passing True.
    ''' </summary>
    Private Sub mnuDeleteItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub
    ''' <summary>
    ''' Runs as a modal dialog. On OK the parent node is refreshed so the new copies appear next to
    ''' the original.
    ''' </summary>
    Private Sub mnuItemCopying_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuItemCopying.Click
        Dim rStaffItemCopying As New frmStaffItemCopying

        With rStaffItemCopying
            .BCObjectUIO = GetBCObject(mvarClickedDataRow("OIDR"))

            .ShowDialog()
            If .boolOK Then
                mvarClickedBCNodeParent.NodeRefresh()
            End If
        End With


    End Sub
    ''' <summary>
    ''' The preview date serves as the date of the change. On OK the root is refreshed, because the
    ''' item can move to another branch.
    ''' </summary>
    Private Sub mnuParentChanging_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuParentChanging.Click
        Dim rStaffParentChanging As New frmStaffParentChanging

        With rStaffParentChanging
            .BCObjectUIO = GetBCObject(mvarClickedDataRow("OIDR"))
            .ClickedRow = mvarClickedDataRow
            .DateChanging = mDatePreview
            .ShowDialog()
            If .boolOK Then
                mvarMainBCNode.NodeRefresh()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Opens a Document form over the "O0101900" key, given the root node and the preview date.
    ''' </summary>
    Private Sub mnuParentChangingPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuParentChangingPreview.Click
        Dim rStaffParentChangingPreview As New frmStaffParentChangingPreview

        With rStaffParentChangingPreview
            .BCObjectUIO = GetBCObject("O0101900")
            .DatePreview = mDatePreview
            .MainBCNode = mvarMainBCNode
            .BCObjectUIO.Preview = "Pavaldumo pakeitimų peržiūra"
            .BCObjectUIO.Fields("OType") = "Document"
            Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = rStaffParentChangingPreview})
        End With
    End Sub
    ''' <summary>
    ''' Uses the clicked row's object, or the "O0101900" key when no row was clicked. The form is
    ''' opened as a Document at the preview date.
    ''' </summary>
    Private Sub mnuStaffPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStaffPreview.Click
        Dim frmStaffNodePreview As New frmStaffNodePreview

        With frmStaffNodePreview
            If mvarClickedDataRow IsNot Nothing Then
                .BCObjectUIO = GetBCObject(mvarClickedDataRow("OIDR"))
            Else
                .BCObjectUIO = GetBCObject("O0101900")
            End If

            .DatePreview = mDatePreview
            .ClickedRow = mvarClickedDataRow
            .BCObjectUIO.Preview = "Etatų sąrašo peržiūra"
            .BCObjectUIO.Fields("OType") = "Document"
            Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = frmStaffNodePreview})
        End With
    End Sub
    ''' <summary>
    ''' Title rows go to the single-user form, and all other rows go to the form that connects
    ''' several users.
    ''' </summary>
    Private Sub mnuUserConnecting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUserConnecting.Click
        If Not mvarClickedDataRow.IsNull("PersonalTitleID") Then
            UserConnection()
        Else
            UsersConnection()
        End If

    End Sub
    ''' <summary>
    ''' Builds the department key by prefixing "O0001604" to DepartmentID, so DepartmentID 12 gives
    ''' "O000160412". With no department the key is empty. On OK the parent node is refreshed.
    ''' </summary>
    Private Sub UserConnection()
        Dim rFrmStaffUserConnecting As New frmStaffUserConnecting
        With rFrmStaffUserConnecting
            .BCObjectUIO = Me.GetBCObject(mvarClickedDataRow("OIDR"))
            If Not mvarClickedDataRow.IsNull("DepartmentID") Then
                .mDepartmentOIDR = "O0001604" & mvarClickedDataRow("DepartmentID").ToString
            Else
                .mDepartmentOIDR = String.Empty
            End If
            .ShowDialog()
            If .boolOK Then
                mvarClickedBCNodeParent.NodeRefresh()
            End If
        End With
    End Sub
    ''' <summary>
    ''' The empty OIDR makes GetBCObject fall back to the OID. On OK the clicked node itself is
    ''' refreshed, since its children are the ones that change.
    ''' </summary>
    Private Sub UsersConnection()
        Dim rFrmStaffUsersConnecting As New frmStaffUsersConnecting
        With rFrmStaffUsersConnecting
            .BCObjectUIO = Me.GetBCObject(String.Empty)
            .ClickedRow = mvarClickedDataRow

            .DatePreview = mDatePreview
            .ShowDialog()
            If .boolOK Then
                mvarClickedBCNode.NodeRefresh()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Only Cancel stops here. Any other answer goes on to disconnect.
    ''' </summary>
    Private Sub mnuUserDisconnecting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUserDisconnecting.Click
        If BCMainUI.MessageExclamationQuery("Ar tikrai norite atskirti darbuotoją?", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub

        DisconnectUser()
    End Sub
    ''' <summary>
    ''' Deletes the record named by the row's StaffUserOIDR, passed as one quoted value. On an error
    ''' it shows the message and skips the refresh. On success it refreshes the parent node.
    ''' </summary>
    Private Sub DisconnectUser()
        Dim rBOResult As BOResult

        rBOResult = BCMainUI.Properties("DO0102000_DeleteBCObject", String.Format("'{0}'", mvarClickedDataRow("StaffUserOIDR")))
        If rBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(rBOResult.ErrDescription)
            Exit Sub
        End If

        rBOResult = Nothing

        mvarClickedBCNodeParent.NodeRefresh()
    End Sub

    ''' <summary>
    ''' Loads the object first. When GetBCObject returns Nothing, the overload below returns Nothing
    ''' as well.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(Me.GetBCObject(OIDR))
    End Function
    ''' <summary>
    ''' Wraps the object in a new frmStaffItem. It returns Nothing instead of a form with no object.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCObjectUIO) As Object
        Dim rfrmStaffItem As New frmStaffItem

        With rfrmStaffItem
            .BCObjectUIO = BCObjectUIO
            If .BCObjectUIO Is Nothing Then Return Nothing

            Return rfrmStaffItem
        End With

    End Function

    ''' <summary>
    ''' Uses the clicked row's object, or the "O0101900" key when no row was clicked. It appends "A"
    ''' to the OIDR, so "O0101900" becomes "O0101900A", and then opens the chart as a Document form
    ''' at the preview date.
    ''' </summary>
    Private Sub mnuShowOrganizationChart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowOrganizationChart.Click
        Dim rForm As New frmOrganizationChart

        With rForm
            If mvarClickedDataRow IsNot Nothing Then
                .BCObjectUIO = GetBCObject(mvarClickedDataRow("OIDR"))
            Else
                .BCObjectUIO = GetBCObject("O0101900")
            End If

            .BCObjectUIO.OIDR = .BCObjectUIO.OIDR & "A"
            .DatePreview = mDatePreview
            .ClickedRow = mvarClickedDataRow
            .BCObjectUIO.Preview = "Organizacijos struktūra"
            .BCObjectUIO.Fields("OType") = "Document"
            Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = rForm})

        End With


    End Sub


End Class
