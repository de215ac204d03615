' Backs one kind of catalogue object in the UI: it builds list-query parameters, context menus for
' tree nodes, desktop views, new items, icons and debt summaries. GetMenu stores the clicked node,
' its row and an 8-character prefix in fields, and every menu handler reads them, so GetMenu must
' run before any handler fires. Opening or creating an item goes through PrepareBCObjectForDesktop
' or AddNewItem, which may hand the work to the UIO returned for "O0100100". Debt text comes from
' Prepare_MyDebtResult, called directly by GetDebt or later by Fill_DebtResult after
' GetMyDebtAsync has stored its state in ResultMyDebtAsync.
Imports DalriVan
Imports BCSystem2007.BCMainUI
Imports BCViews

Public Class UserUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements IAsyncGetObjectListParameters, IGetDebt

    ''' <summary>
    ''' Node of the last GetMenu call. The click handlers read it, and the name of its tree view's
    ''' parent control picks the creation and desktop path.
    ''' </summary>
    Private mvarClickedBCNode As BCTreeNode
    ''' <summary>
    ''' Row of the clicked node. It is Nothing for nodes without a row, and that case gets its own
    ''' menu layout and parent id of 0.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    ''' <summary>
    ''' First 8 characters of the clicked row's OIDR or of the node Tag. It chooses between the
    ''' "O0001401" and default menu sets and goes into the find query.
    ''' </summary>
    Private clickedOIDR As String

    ''' <summary>
    ''' An empty Params falls back to OID. Params must have at least 8 characters, since
    ''' Substring(0, 8) throws otherwise. For example, "O0001401" gives OID "O0001401" and Params
    ''' "'O0001401'". A longer value paired with a row whose GroupFlag is 0 is marked not browsable.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        If Params.Length = 0 Then Params = OID
        Dim p As New DalriVan.BCParameters
        ' AndAlso checks Columns.Contains before GroupFlag is read, so a row without that column
        ' never throws here.
        If Params.Length > 8 AndAlso DataRow IsNot Nothing AndAlso DataRow.Table.Columns.Contains("GroupFlag") AndAlso DataRow("GroupFlag") = 0 Then
            p.IsNotBrowsable = True
        End If
        p.OID = Params.Substring(0, 8)
        p.Params = String.Format("'{0}'", Params)
        Return p
    End Function


    ''' <summary>
    ''' A not-browsable request returns a new, unfilled BOResult without querying. Any other request
    ''' passes the derived OID and quoted parameters to the base.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        Dim p As DalriVan.BCParameters = GetBCObjectListParemeters(Params, DataRow)
        If p.IsNotBrowsable Then
            Return New BOResult
        End If
        Return MyBase.GetBCObjectList(p.OID, p.Params)
    End Function

#Region " Menu Items "

    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewPersonal As ToolStripMenuItem
    Private WithEvents mnuNewPerson As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuNewSubGroup As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem

    Private WithEvents mnuDelete As ToolStripMenuItem


    ''' <summary>
    ''' In legacy interface mode, a returned object that is neither PersonalView nor
    ''' PersonalGroupView came from the other UIO, so the event carries OIDR "O0100100".
    ''' </summary>
    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim o As Object = PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR"))
        Dim EventArgs As New BCDeskTopEventArgs
        EventArgs.Form = o
        If IsLegacyBCInterface AndAlso Not (TypeOf (o) Is PersonalView OrElse TypeOf (o) Is PersonalGroupView) Then EventArgs.OIDR = "O0100100"
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, EventArgs)
    End Sub

    ''' <summary>
    ''' A node in a tree under a control named "MainSideView" always gets this class's own view. Any
    ''' exception while checking that is swallowed, and the code falls through. Otherwise, a
    ''' non-group row not starting with "O0001402" goes to the "O0100100" UIO when
    ''' CheckAuthorization("0101", "0001") passes. Everything else gets this class's own view.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim BCObjectUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp(OIDR)
        If mvarClickedBCNode IsNot Nothing Then
            Try
                ' GetBCObject returns a BCObjectUIO, so this call resolves to the other overload
                ' and does not recurse into this one.
                If mvarClickedBCNode.TreeView.Parent.Name = "MainSideView" Then Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
            Catch ex As Exception

            End Try
        End If
        If Not OIDR.StartsWith("O0001402") AndAlso BCObjectUIO.Row.Item("GroupFlag") = 0 AndAlso BCMainUI.CheckAuthorization("0101", "0001") Then
            Dim View As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUI("O0100100")
            ' Only an "O0001401" prefix is rewritten; other OIDRs pass unchanged. If GetObjectUI
            ' returns Nothing, the method falls through to its own view.
            If View IsNot Nothing Then Return View.PrepareBCObjectForDesktop(OIDR.Replace("O0001401", "O0100100"))
        End If
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    ''' <summary>
    ''' GroupFlag 1 gives PersonalGroupView and anything else gives PersonalView. A missing object
    ''' or row returns Nothing instead of throwing.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        If BCObjectUIO Is Nothing OrElse BCObjectUIO.Row Is Nothing Then Return Nothing
        Dim o As BCBaseUC
        If BCObjectUIO.Row.Item("GroupFlag") = 1 Then
            o = New PersonalGroupView
        Else
            o = New PersonalView
        End If
        o.BCObjectUIO = BCObjectUIO
        Return o
    End Function

    ''' <summary>
    ''' State shared by GetMyDebtAsync, Fill_DebtResult and the one-argument Prepare_MyDebtResult. A
    ''' second async request overwrites it, so a pending callback would then use the newer delegate
    ''' and flag.
    ''' </summary>
    Dim ResultMyDebtAsync As strResultMyDebtAsync

    Private Structure strResultMyDebtAsync
        Public callBackObject As Object
        Public boolOurFirm As Boolean
        Public callBackDelegate As IGetDebt.myDebtDelagate
    End Structure

#Region " Utility members "

    ''' <summary>
    ''' Guarding on mnuToDeskTop alone is enough because all eight items are created together. The
    ''' same instances, and their WithEvents handlers, are reused by every GetMenu call.
    ''' </summary>
    Private Sub CreateMenuItems()
        If mnuToDeskTop IsNot Nothing Then Exit Sub
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewPersonal = New ToolStripMenuItem(My.Resources.con_Personal_mnuNew)
        mnuNewPerson = New ToolStripMenuItem(My.Resources.con_Person_mnuNew)
        mnuNewGroup = New ToolStripMenuItem(My.Resources.con_mnu_GroupNew)
        mnuNewSubGroup = New ToolStripMenuItem(My.Resources.con_mnu_SubGroupNew)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuPreview = New ToolStripMenuItem(My.Resources.con_mnu_Preview)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub

#End Region


    ''' <summary>
    ''' Items are inserted at index 0 onward, and IndexMenuItem keeps them in order ahead of
    ''' anything already in mnuMain. Each call sets Enabled again from BCSecurity, using "CPersonal"
    ''' for "O0001401" and "CPerson" otherwise.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        Dim boolNotSelected As Boolean = mvarClickedDataRow Is Nothing
        Dim boolIsGroup As Boolean
        Dim IndexMenuItem As Integer = 0
        CreateMenuItems()
        ' With no row, the prefix comes from the node Tag. A BCCatalogueDescription supplies its
        ' ID, and any other Tag its first 8 characters. If Tag is Nothing, clickedOIDR keeps the
        ' value from the previous call.
        If mvarClickedDataRow Is Nothing Then
            If mvarClickedBCNode.Tag IsNot Nothing Then
                If TypeOf mvarClickedBCNode.Tag Is String Then
                    clickedOIDR = mvarClickedBCNode.Tag.ToString.Substring(0, 8)
                ElseIf TypeOf (mvarClickedBCNode.Tag) Is BCSystem2007.BCCatalogueDescription Then
                    clickedOIDR = CType(mvarClickedBCNode.Tag, BCSystem2007.BCCatalogueDescription).ID

                Else
                    clickedOIDR = mvarClickedBCNode.Tag.ToString.Substring(0, 8)
                End If
            End If
        Else
            clickedOIDR = mvarClickedDataRow.Item("OIDR").ToString.Substring(0, 8)
            boolIsGroup = mvarClickedDataRow("GroupFlag") = 1
        End If
        ' "O0001400" returns Nothing and adds no items.
        Select Case clickedOIDR
            Case "O0001400"
                Return Nothing
            Case "O0001401"
                ' A node without a row offers only New group and Find, split by a separator.
                If boolNotSelected Then
                    mnuMain.Insert(IndexMenuItem, mnuNewGroup)
                    IndexMenuItem += 1
                    mnuNewGroup.Enabled = BCSecurity.IsInsert("CPersonal")

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuFind)
                    IndexMenuItem += 1

                ElseIf boolIsGroup Then
                    mnuMain.Insert(IndexMenuItem, mnuToDeskTop)
                    IndexMenuItem += 1
                    mnuToDeskTop.Enabled = BCSecurity.IsSelect("CPersonal")

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuNewGroup)
                    IndexMenuItem += 1
                    mnuNewGroup.Enabled = BCSecurity.IsInsert("CPersonal")

                    mnuMain.Insert(IndexMenuItem, mnuNewSubGroup)
                    IndexMenuItem += 1
                    mnuNewSubGroup.Enabled = BCSecurity.IsInsert("CPersonal")


                    mnuMain.Insert(IndexMenuItem, mnuNewPersonal)
                    IndexMenuItem += 1
                    mnuNewPersonal.Enabled = BCSecurity.IsInsert("CPersonal")

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuFind)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuDelete)
                    IndexMenuItem += 1
                    mnuDelete.Enabled = BCSecurity.IsDelete("CPersonal")
                Else

                    mnuMain.Insert(IndexMenuItem, mnuToDeskTop)
                    IndexMenuItem += 1
                    mnuToDeskTop.Enabled = BCSecurity.IsSelect("CPersonal")

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuFind)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuDelete)
                    IndexMenuItem += 1
                    mnuDelete.Enabled = BCSecurity.IsDelete("CPersonal")
                End If
            Case Else
                ' Same three layouts as the "O0001401" case, but with mnuNewPerson and security
                ' name "CPerson".
                If boolNotSelected Then
                    mnuMain.Insert(IndexMenuItem, mnuNewGroup)
                    IndexMenuItem += 1
                    mnuNewGroup.Enabled = BCSecurity.IsInsert("CPerson")

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuFind)
                    IndexMenuItem += 1
                ElseIf boolIsGroup Then
                    mnuMain.Insert(IndexMenuItem, mnuToDeskTop)
                    IndexMenuItem += 1
                    mnuToDeskTop.Enabled = BCSecurity.IsSelect("CPerson")

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuNewGroup)
                    IndexMenuItem += 1
                    mnuNewGroup.Enabled = BCSecurity.IsInsert("CPerson")

                    mnuMain.Insert(IndexMenuItem, mnuNewSubGroup)
                    IndexMenuItem += 1
                    mnuNewSubGroup.Enabled = BCSecurity.IsInsert("CPerson")


                    mnuMain.Insert(IndexMenuItem, mnuNewPerson)
                    IndexMenuItem += 1
                    mnuNewPerson.Enabled = BCSecurity.IsInsert("CPerson")

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuFind)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuDelete)
                    IndexMenuItem += 1
                    mnuDelete.Enabled = BCSecurity.IsDelete("CPerson")
                Else
                    mnuMain.Insert(IndexMenuItem, mnuToDeskTop)
                    IndexMenuItem += 1
                    mnuToDeskTop.Enabled = BCSecurity.IsSelect("CPerson")

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuFind)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, New ToolStripSeparator)
                    IndexMenuItem += 1

                    mnuMain.Insert(IndexMenuItem, mnuDelete)
                    IndexMenuItem += 1
                    mnuDelete.Enabled = BCSecurity.IsDelete("CPerson")
                End If
        End Select

        Return mnuMain
    End Function

    ''' <summary>
    ''' Chooses the parent of the new non-group item. No row gives 0, a group row gives its own ID,
    ''' and a plain row gives its parent node's row ID. The "O0001401" prefix picks the Personal
    ''' caption. Only the default branch falls back to 0 when the parent node has no row.
    ''' </summary>
    Private Sub mnuNewPersonalOrPerson_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewPerson.Click, mnuNewPersonal.Click
        If mvarClickedDataRow Is Nothing Then
            If clickedOIDR = "O0001401" Then
                AddNewItem(0, 0, My.Resources.con_Personal_mnuNew)
            Else
                AddNewItem(0, 0, My.Resources.con_Person_mnuNew)
            End If
        ElseIf mvarClickedDataRow("GroupFlag") = 1 Then
            If clickedOIDR = "O0001401" Then
                AddNewItem(mvarClickedDataRow.Item("ID"), 0, My.Resources.con_Personal_mnuNew)
            Else
                AddNewItem(mvarClickedDataRow.Item("ID"), 0, My.Resources.con_Person_mnuNew)
            End If
        Else
            Dim ParentNode As BCTreeNode = mvarClickedBCNode.Parent
            If clickedOIDR = "O0001401" Then
                AddNewItem(ParentNode.Row.Item("ID"), 0, My.Resources.con_Personal_mnuNew)
            Else
                If ParentNode.Row Is Nothing Then
                    AddNewItem(0, 0, My.Resources.con_Person_mnuNew)
                Else
                    AddNewItem(ParentNode.Row.Item("ID"), 0, My.Resources.con_Person_mnuNew)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletion is left wholly to the base class for the clicked node.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    ''' <summary>
    ''' Ctrl+F reuses the find handler, with the tree view as sender.
    ''' </summary>
    Public Overrides Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control AndAlso e.KeyCode = Keys.F Then mnuFind_Click(BCTreeView, e)
    End Sub

    ''' <summary>
    ''' After OK, builds "'prefix',N'text',1", doubling single quotes so the text cannot end the
    ''' literal. For example, "O0001401" and O'Neil give 'O0001401',N'O''Neil',1. A nonzero ErrCode
    ''' ends the search silently.
    ''' </summary>
    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Dim BCFind As New BCFind
        With BCFind
            .BCObjectUIO = Me
            .ShowCheckBoxes = True
            .ShowDialog()
            If Not .PressOk Then Exit Sub
            Dim Params As String = String.Format("'{0}',N'{1}',1", clickedOIDR, Replace(.FindString, "'", "''"))
            Dim result As BOResult = MyBase.GetBCObjectList(Params)
            With result
                If .ErrCode <> 0 Then Exit Sub
            End With
            Dim Owner As Object = sender
            ' When the sender is a menu item rather than a BCSideView, the late-bound chain
            ' Owner.Sourcecontrol.parent reaches the control whose RefreshNode shows the results.
            If Not TypeOf (sender) Is BCSideView Then Owner = sender.Owner.Sourcecontrol.parent
            Owner.RefreshNode(Nothing, result.Ds.Tables(0), BCFind.FindString)
        End With
    End Sub

    ''' <summary>
    ''' The new group becomes a sibling of the clicked row, taking its ParentID when that column
    ''' exists and is not null. Otherwise it is created at top level with ParentID 0.
    ''' </summary>
    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewGroup.Click
        If mvarClickedDataRow IsNot Nothing AndAlso mvarClickedDataRow.Table.Columns.Contains("ParentID") AndAlso Not mvarClickedDataRow.IsNull("ParentID") Then
            AddNewItem(mvarClickedDataRow.Item("ParentID"), 1, My.Resources.con_GroupNew)
        Else
            AddNewItem(0, 1, My.Resources.con_GroupNew)
        End If
    End Sub

    ''' <summary>
    ''' Offered only in group-row layouts, so the clicked row exists and becomes the parent.
    ''' </summary>
    Private Sub mnuNewSubGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewSubGroup.Click
        AddNewItem(mvarClickedDataRow.Item("ID"), 1, My.Resources.con_GroupNew)
    End Sub

    ''' <summary>
    ''' Non-group items try two routes first. First, under "MainSideView", it builds this class's
    ''' object and raises the desktop event directly, swallowing exceptions. Second, with
    ''' authorization and an OID not starting with "O0001402", it adopts the empty view from the
    ''' "O0100100" UIO as returned. That view gets none of the ParentId, GroupFlag or Preview set
    ''' here.
    ''' </summary>
    Private Sub AddNewItem(ByVal ParentId As Integer, ByVal GroupFlag As Integer, ByVal Preview As String)
        Dim BCObjectView As BCBaseUC = Nothing
        Dim BCObjectUIO As BCSystem2007.BCObjectUIO = Nothing

        If GroupFlag = 0 Then
            If mvarClickedBCNode IsNot Nothing Then
                Try
                    If mvarClickedBCNode.TreeView.Parent.Name = "MainSideView" Then
                        BCObjectUIO = GetBCObject(String.Empty)
                        With BCObjectUIO.Row
                            .Item("GroupFlag") = GroupFlag
                            .Item("ParentID") = ParentId
                        End With
                        BCObjectUIO.Preview = Preview
                        BCObjectView = CType(PrepareBCObjectForDesktop(BCObjectUIO), BCBaseUC)
                        Dim EventArgs As New BCDeskTopEventArgs
                        EventArgs.Form = BCObjectView
                        ' Same legacy OIDR rule as the desktop handler, checking only PersonalView
                        ' because GroupFlag is 0 here.
                        If IsLegacyBCInterface AndAlso Not TypeOf (BCObjectView) Is PersonalView Then EventArgs.OIDR = "O0100100"
                        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, EventArgs)
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            End If
            If BCMainUI.CheckAuthorization("0101", "0001") AndAlso Not OIDR.StartsWith("O0001402") Then
                Dim v_BCObjectView As BCBaseUC = Nothing
                Dim UserView As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUI("O0100100")
                If UserView IsNot Nothing Then
                    v_BCObjectView = UserView.PrepareBCObjectForDesktop(String.Empty)
                    If v_BCObjectView IsNot Nothing Then
                        BCObjectView = v_BCObjectView
                        BCObjectUIO = v_BCObjectView.BCObjectUIO
                    End If
                End If
            End If
        End If
        ' Reached for groups, or when no route produced an object. GetBCObject seeds defaults, and
        ' the caller's GroupFlag and ParentID then overwrite them.
        If BCObjectUIO Is Nothing Then
            BCObjectUIO = GetBCObject(String.Empty)
            With BCObjectUIO.Row
                .Item("GroupFlag") = GroupFlag
                .Item("ParentID") = ParentId
            End With
            BCObjectUIO.Preview = Preview
        End If
        ' The GroupFlag just written decides between PersonalView and PersonalGroupView.
        If BCObjectView Is Nothing Then
            BCObjectView = CType(PrepareBCObjectForDesktop(BCObjectUIO), BCBaseUC)
            BCObjectView.BCObjectUIO = BCObjectUIO
        End If
        ' Unlike the MainSideView route, this event never sets the legacy OIDR.
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCDeskTopEventArgs() With {.Form = BCObjectView})
    End Sub

#End Region

#Region " Images "
    ''' <summary>
    ''' An OIDR of exactly 8 characters gets "Users". Group rows take the base icon for an empty
    ''' key. Otherwise OType decides: Null or "C" gives "User", and "UserD" gives "Userr". Any other
    ''' OType returns a BCIcons with nothing set.
    ''' </summary>
    Public Overloads Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        If Row.Item("OIDR").ToString.Length = 8 Then
            Return New DalriVan.BCIcons() With {.EIcon = "Users", .Icon = .EIcon}
        Else
            If Row.Item("GroupFlag") = 1 Then
                Return MyBase.GetIconKey(String.Empty)
            End If
            Dim o As New DalriVan.BCIcons()
            If Row.IsNull("OType") Then
                o.EIcon = "User"
                o.Icon = o.EIcon
            Else
                Select Case Row.Item("OType")
                    Case "C"
                        o.EIcon = "User"
                        o.Icon = o.EIcon
                    Case "UserD"
                        o.EIcon = "Userr"
                        o.Icon = o.EIcon
                End Select
            End If
            Return o
        End If
    End Function

    ''' <summary>
    ''' Uses this object's own Fields row.
    ''' </summary>
    Public Overloads Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Fields)
    End Function

#End Region

    ''' <summary>
    ''' The new instance shares OID, and an empty OIDR reads OID itself as a blank record. If an
    ''' OIDR longer than 8 leaves no Fields after Read, the method returns Nothing. A row with a
    ''' null ID gets defaults: GroupFlag 0, empty ParentCode, and Active and
    ''' PermanentResidenceIndetification set to 1.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim o As New UserUIO
        With o
            .OID = MyBase.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If
        End With
        o.Read(boolWithoutDependedSources)
        If o.OIDR.Length > 8 AndAlso o.Fields Is Nothing Then Return Nothing
        If o.Fields.IsNull("ID") Then
            o.Fields("GroupFlag") = 0
            o.Fields("ParentCode") = String.Empty
            o.Fields("Active") = 1
            o.Fields("PermanentResidenceIndetification") = 1
        End If
        Return o
    End Function

    ''' <summary>
    ''' An AccountOIDR longer than 8 gets the existing-account title; otherwise the new-account
    ''' title is used. The account's FOIDR is linked to this object's OIDR before the dialog shows,
    ''' and the result is the dialog's boolOK.
    ''' </summary>
    Public Function PersonalAccount(ByVal AccountOIDR As String) As Boolean
        Dim PersonalBankAccountView As New PersonalBankAccountView
        With PersonalBankAccountView
            If AccountOIDR.Length > 8 Then
                .Text = My.Resources.con_User_ACCOUNT
            Else
                .Text = My.Resources.con_User_NEW_ACCOUNT
            End If
            .BCGrid.BCObjectUIO = BCMainUI.GetObjectUIO(AccountOIDR)
            .BCGrid.BCObjectUIO.Fields("FOIDR") = Fields.Item("OIDR")
            .ShowDialog()
            Return .boolOK
        End With
    End Function

#Region "My Debt "

    ''' <summary>
    ''' Returns ErrCode 4 for an empty OIDR or missing company info. Matching the company's OIDR
    ''' picks "GetOurDebt", otherwise "GetFirmDebt", both run on the "O0000100" UIO. Errors pass
    ''' through unchanged. The flag goes to Prepare_MyDebtResult explicitly, so the async state is
    ''' not touched.
    ''' </summary>
    Public Function GetDebt(ByVal OIDR As String) As DalriVan.BOResult Implements IGetDebt.GetDebt
        Dim _BOResult As New DalriVan.BOResult
        With _BOResult
            .ErrCode = 0
            .ErrDescription = String.Empty
        End With
        If OIDR.Length = 0 Then
            _BOResult.ErrCode = 4
            Return _BOResult
        End If
        Dim ApplicationSettings As DalriVan.IApplicationSettings = BCSystem2007.BCSystem.BCSettings.ApplicationSettings
        If ApplicationSettings.MyCompanyInfo Is Nothing Then
            _BOResult.ErrCode = 4
            Return _BOResult
        End If
        Dim boolOurFirm As Boolean = ApplicationSettings.MyCompanyInfo.Item("OIDR") = OIDR
        ApplicationSettings = Nothing
        Dim GeneralView As BCSystem2007.BCObjectUIO = BCSystem2007.BCSystem.MainUI.GetObjectUIOtemp("O0000100", False)
        If boolOurFirm Then
            _BOResult = GeneralView.Properties("GetOurDebt", OIDR, False)
        Else
            _BOResult = GeneralView.Properties("GetFirmDebt", OIDR, False)
        End If
        If _BOResult.ErrCode <> 0 Then
            Return _BOResult
        End If
        Return Prepare_MyDebtResult(_BOResult.Table, boolOurFirm)
    End Function

    Public Function GetMyDebt() As DalriVan.BOResult Implements IGetDebt.GetMyDebt
        Return GetDebt(OIDR)
    End Function

    ''' <summary>
    ''' Runs the same checks as GetDebt, then stores the flag, callback object and delegate before
    ''' calling PropertiesA, because Fill_DebtResult reads them. The caller gets PropertiesA's
    ''' immediate result, and the formatted debt arrives only through the callback.
    ''' </summary>
    Private Function GetMyDebtAsync(ByVal callBackObject As Object, ByVal callBackDelegate As IGetDebt.myDebtDelagate) As DalriVan.BOResultCommon Implements DalriVan.IGetDebt.GetMyDebtAsync
        Dim _BOResult As New DalriVan.BOResultCommon
        With _BOResult
            .ErrCode = 0
            .ErrDescription = String.Empty
        End With
        If OIDR.Length = 0 Then
            _BOResult.ErrCode = 4
            Return _BOResult
        End If
        Dim ApplicationSettings As DalriVan.IApplicationSettings = BCSystem2007.BCSystem.BCSettings.ApplicationSettings
        If ApplicationSettings.MyCompanyInfo Is Nothing Then
            _BOResult.ErrCode = 4
            Return _BOResult
        End If
        With ResultMyDebtAsync
            .boolOurFirm = ApplicationSettings.MyCompanyInfo.Item("OIDR") = OIDR
        End With
        ApplicationSettings = Nothing
        With ResultMyDebtAsync
            .callBackObject = callBackObject
            .callBackDelegate = callBackDelegate
        End With
        If ResultMyDebtAsync.boolOurFirm Then
            _BOResult = PropertiesA("GetOurDebt", OIDR, Me, AddressOf Fill_DebtResult)
        Else
            _BOResult = PropertiesA("GetFirmDebt", OIDR, Me, AddressOf Fill_DebtResult)
        End If
        Return _BOResult
    End Function

    ''' <summary>
    ''' Calls Invoke late-bound on the stored object with the stored delegate and the formatted
    ''' result. Any exception is swallowed, so a failure delivers nothing.
    ''' </summary>
    Public Sub Fill_DebtResult(ByVal dt As DataTable)
        Try
            ResultMyDebtAsync.callBackObject.Invoke(ResultMyDebtAsync.callBackDelegate, Prepare_MyDebtResult(dt))
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Reads the flag from the shared async state, which only GetMyDebtAsync sets.
    ''' </summary>
    Private Function Prepare_MyDebtResult(ByVal dt As DataTable) As DalriVan.BOResult
        Return Prepare_MyDebtResult(dt, ResultMyDebtAsync.boolOurFirm)
    End Function

    ''' <summary>
    ''' Each row overwrites the sums, so the last row wins, and a row that throws midway keeps the
    ''' fields read before the throw. Debt is Sum240 + Sum460. For the own company, Debt, the limit
    ''' and the terms stay 0.
    ''' </summary>
    Private Function Prepare_MyDebtResult(ByVal dt As DataTable, ByVal boolOurFirm As Boolean) As DalriVan.BOResult
        Dim Debt As Decimal, CreditLimit As Decimal, MaxTermDebt As Long, MaxTermCredit As Long
        Dim Sum220, Sum240, Sum450, Sum460 As Decimal
        For Each r As DataRow In dt.Rows
            With r
                Try
                    Sum220 = .Item("Sum220")
                    Sum240 = .Item("Sum240")
                    Sum450 = .Item("Sum450")
                    Sum460 = .Item("Sum460")
                    If Not boolOurFirm Then
                        Debt = Sum240 + Sum460
                        CreditLimit = .Item("Limit")
                        MaxTermDebt = .Item("LimitTerm")
                        MaxTermCredit = .Item("LimitDays")
                    End If
                Catch ex As Exception

                End Try
            End With
        Next

        Dim DebetText1 As String = String.Empty, DebetText2 As String = String.Empty, retText As String = String.Empty
        ' Example: Sum240 = 100 and Sum460 = -30 use DebtText2 with 100 and 30. Sum450 = -50 and
        ' Sum220 = 0 use DebtText3 with 50. The two parts are joined with "; ", and if both are
        ' empty the default text is used.
        If Sum240 <> 0 Or Sum460 <> 0 Then
            DebetText1 = String.Format(My.Resources.con_DebtText1, Sum240, BCSettings.ApplicationSettings.BaseCurrency)
            If Sum460 <> 0 Then DebetText1 = String.Format(My.Resources.con_DebtText2,
                                                          Sum240, Sum460 * (-1), BCSettings.ApplicationSettings.BaseCurrency)
        End If
        If Sum450 <> 0 Or Sum220 <> 0 Then
            DebetText2 = String.Format(My.Resources.con_DebtText3,
                                                      Sum450 * (-1), BCSettings.ApplicationSettings.BaseCurrency)
            If Sum220 <> 0 Then DebetText2 = String.Format(My.Resources.con_DebtText4,
                                                           Sum450 * (-1), Sum220, BCSettings.ApplicationSettings.BaseCurrency)
        End If
        If DebetText1.Length = 0 And DebetText2.Length = 0 Then
            retText = My.Resources.con_DebtDefault
        Else
            retText = DebetText1
            If DebetText2.Length <> 0 Then
                If retText.Length <> 0 Then retText = retText + "; "
                retText = retText + DebetText2
            End If
        End If

        ' d holds the same row and table instances that are filled afterwards, so those values are
        ' visible through it.
        With New DataTable()
            .Columns.Add("DebtText", GetType(String))
            .Columns.Add("CreditText", GetType(String))
            .Columns.Add("Debt", GetType(Decimal))
            .Columns.Add("Advance", GetType(Decimal))
            .Columns.Add("Color", GetType(Integer))
            Dim row As DataRow = .Rows.Add()
            With row


                Dim d As New DalriVan.BOResult With {
                        .ErrCode = 0,
                        .ErrDescription = String.Empty,
                        .Table = row.Table,
                        .Row = row
                    }

                ' "Debttext" finds the "DebtText" column because DataRow name lookup falls back to
                ' a case-insensitive match.
                row.Item("Debttext") = retText
                row.Item("CreditText") = String.Empty
                row.Item("Color") = Drawing.Color.Black.ToArgb
                row.Item("Debt") = Debt
                row.Item("Advance") = Sum460 * (-1)
                If Not boolOurFirm Then
                    ' Example: a limit of 500 and Debt of 700 append the over-limit message and
                    ' turn the row red. A positive MaxTermDebt with positive Debt then rebuilds
                    ' the text from retText, replacing that message, and the color stays red.
                    If CreditLimit < Debt Then
                        row.Item("Debttext") = String.Format("{0} ({1}, {2}{3}.).", retText, My.Resources.con_firm_msg_OverCreditLimit,
                                                             CreditLimit, BCSettings.ApplicationSettings.BaseCurrency)
                        row.Item("Color") = Drawing.Color.Red.ToArgb
                    End If
                    If MaxTermDebt > 0 And Debt > 0 Then
                        row.Item("Debttext") = String.Format("{0} ({1}, {2}).", retText, MaxTermDebt, My.Resources.con_firm_msg_OverCreditDate)
                        row.Item("Color") = Drawing.Color.Red.ToArgb
                    End If
                End If
                ' Shown only for other firms with a limit under 1000000. FormatNumber gives 2
                ' decimals without digit grouping, so 12500 prints as 12500.00.
                If CreditLimit < 1000000 And Not boolOurFirm Then
                    row.Item("CreditText") = String.Format(My.Resources.con_DebtText5, FormatNumber(CreditLimit, 2, , , TriState.False), MaxTermCredit)
                End If
                Return d
            End With
        End With
    End Function

#End Region


End Class
