' A Windows Forms user control that stacks a layout list (BCLayout) and a catalogue tab list
' (BCTab) above a tree (trvMain) showing an object's child items. Picking a layout fills the tabs
' with the catalogues the user has rights to. Picking a tab stores that catalogue description in
' trvMain.Tag. RefreshNode reads the Tag to choose an object UI, fetch a child table and fill the
' tree, either directly or through an asynchronous callback into RefreshNodeEpilog. The Refresh*
' fields carry state between those two steps. The context menu, copy, drag and shortcut keys all
' find the selected node's object through GetBCObjectFromNode.
Imports DalriVan
Imports BCSystem2007

Public Class BCSideView

#Region "Общие переменные"
    'Основные переменные
    Private _BCMainUI As BCMainUI  'Модуль основных функций
    ''' <summary>
    ''' Setting this also hands the main UI's 16-pixel image list to all three lists, but only while
    ''' the tree has no image list yet. Assigning Nothing just stores it.
    ''' </summary>
    Public Property BCMainUI() As BCMainUI
        Get
            Return _BCMainUI
        End Get
        Set(value As BCMainUI)
            _BCMainUI = value
            If _BCMainUI Is Nothing Then Exit Property
            If trvMain.ImageList Is Nothing Then
                imgListExt = value.ImageList16
            End If
        End Set
    End Property
    ''' <summary>
    ''' GetTreeViewBCObjectUIO prefers this object over the catalogue's own when the clicked OID is
    ''' empty or equals its OID.
    ''' </summary>
    Private _BaseUIO As BCObjectUIO 'текущий объект
    Public Property BaseUIO() As BCObjectUIO
        Get
            Return _BaseUIO
        End Get
        Set(value As BCObjectUIO)
            _BaseUIO = value
        End Set
    End Property

#End Region
#Region "свойства списка"
    ''' <summary>
    ''' One image list is shared by the layouts, the tabs and the tree. The tree's image keys set in
    ''' FillTreeView and the expand handlers resolve against it, and the drag cursor is built from
    ''' it.
    ''' </summary>
    Public WriteOnly Property imgListExt() As ImageList
        Set(value As ImageList)
            BCLayout.imgListExt = value
            BCTab.imgListExt = value
            trvMain.ImageList = value
        End Set
    End Property
    Public Property StateImageList() As ImageList
        Get
            Return trvMain.StateImageList
        End Get
        Set(ByVal value As ImageList)
            trvMain.StateImageList = value
        End Set
    End Property

    ' Индикатор текущего состояния
    Private mvarViewMode As ViewMode
    ' нормальный вид BCSideView и вид выбора BCSelectNode
    <System.ComponentModel.Category("BC Properties"), _
      System.ComponentModel.Description("Вид BCSideView")> _
    Public Overloads Property Mode() As ViewMode
        Get
            Return mvarViewMode
        End Get
        Set(ByVal value As ViewMode)
            ' Each mode repositions the panels using the stored Point fields, then repaints. Any
            ' other value only stores the mode.
            mvarViewMode = value
            Select Case mvarViewMode
                ' Select mode hides both lists and moves the tree to its select position. BCTab is
                ' put back at its original spot so a later switch to the side view lays it out
                ' correctly.
                Case ViewMode.ViewModeBCSelect
                    BCLayout.Visible = False
                    BCTab.Visible = False
                    BCTab.BottomControl = Nothing
                    BCTab.Location = BCTabOriginalLocation
                    trvMain.Location = BCSelectLocation
                ' Catalogue mode hides the layout list, moves the tab list into its slot and docks
                ' the tree below the tabs.
                Case ViewMode.ViewModeSideViewCatalagues
                    BCLayout.Visible = False
                    BCLayout.BottomControl = Nothing
                    BCTab.BottomControl = trvMain
                    BCTab.Location = BCLayout.Location
                    trvMain.Location = BCSideViewLocationCatalagues
                ' Full side view chains layout, then tabs, then tree through BottomControl, so
                ' each sits below the previous one.
                Case ViewMode.ViewModeSideView
                    BCLayout.BottomControl = BCTab
                    BCLayout.Visible = True
                    BCTab.Visible = True
                    BCTab.BottomControl = trvMain
                    trvMain.Location = BCSideViewLocation
                Case Else
            End Select
            Me.Invalidate()
        End Set
    End Property
    ' переменные хранения двух состояний отображения окна SideView
    Private BCSideViewLocation As Point
    ''' <summary>
    ''' These positions are read only by the Mode setter. They decide where the tree sits in each
    ''' view.
    ''' </summary>
    Private BCSelectLocation As Point
    Private BCSideViewLocationCatalagues As Point
    'чтобы вернуть сэлект после изменения
    Private BCTabOriginalLocation As Point
    <System.ComponentModel.Category("BC Properties"), _
           System.ComponentModel.Description("Показывать CheckBoxes")> _
       Public Property CheckBoxes() As Boolean
        Get
            Return trvMain.BCCheckBoxes
        End Get
        Set(ByVal value As Boolean)
            trvMain.BCCheckBoxes = value
        End Set
    End Property
    ''' <summary>
    ''' The check rules for groups and for ordinary items are forwarded to the tree. Nothing here
    ''' enforces them.
    ''' </summary>
    <System.ComponentModel.Category("BC Properties"),
                   System.ComponentModel.Description("можно или нет отмечать группы")>
    Public Property IsCanGroupCheck() As Boolean
        Get
            Return trvMain.IsCanGroupCheck
        End Get
        Set(ByVal value As Boolean)
            trvMain.IsCanGroupCheck = value
        End Set
    End Property
    <System.ComponentModel.Category("BC Properties"),
                   System.ComponentModel.Description("можно или нет отмечать не группы")>
    Public Property IsCanItemCheck() As Boolean
        Get
            Return trvMain.IsCanItemCheck
        End Get
        Set(ByVal value As Boolean)
            trvMain.IsCanItemCheck = value
        End Set
    End Property

    ''' <summary>
    ''' When True, AfterSelect reports a selection as BCTreeViewNodeMouseClick, with two clicks and
    ''' the cursor position, instead of BCTreeViewNodeSelect.
    ''' </summary>
    Private _RaiseClickNodeEventInstedSelectNode As Boolean
    <System.ComponentModel.Category("BC Properties"), _
    System.ComponentModel.Description("Варианты вобора окружения")> _
    Public Property RaiseClickNodeEventInstedSelectNode() As Boolean
        Get
            Return _RaiseClickNodeEventInstedSelectNode
        End Get
        Set(ByVal value As Boolean)
            _RaiseClickNodeEventInstedSelectNode = value
        End Set
    End Property

    Private _BCSideItemMenuBehavior As enumBCSideItemMenuBehavior
    <System.ComponentModel.Category("BC Properties"),
System.ComponentModel.Description("Варианты вобора окружения")>
    Public Property BCSideItemMenuBehavior() As enumBCSideItemMenuBehavior
        Get
            Return _BCSideItemMenuBehavior
        End Get
        Set(ByVal value As enumBCSideItemMenuBehavior)
            ' Pushed to both lists so their item menus behave the same way.
            _BCSideItemMenuBehavior = value
            BCLayout.BCSideItemMenuBehavior = value
            BCTab.BCSideItemMenuBehavior = value
        End Set
    End Property

#End Region
#Region "добавляция элементов (вкладки, вид, список)"
    ''' <summary>
    ''' Replaces only the tab list's images. imgListExt also sets BCTab, so call this one after
    ''' imgListExt or the larger icons are overwritten.
    ''' </summary>
    Public WriteOnly Property imgListExt32() As ImageList
        Set(value As ImageList)
            BCTab.imgListExt = value
        End Set
    End Property
    'Добавляем элементы Layout  и Tab
    Public Sub AddLayout(Key As String, Name As String, ImageKey As String)
        BCLayout.AddListItem(Key, Name, ImageKey)
    End Sub

    ''' <summary>
    ''' Returns the item BCTab created. RefreshLayout sets that item's Tag to the catalogue, which
    ''' BCTab_SelectItem later reads as Item.Tag.Tag. In select mode the key also becomes the tree's
    ''' Tag.
    ''' </summary>
    Public Function AddTab(Key As String, Name As String, ImageKey As String)
        AddTab = BCTab.AddListItem(Key, Name, ImageKey)
        'меняем значение пэренти на ключ вкладки
        If mvarViewMode = ViewMode.ViewModeBCSelect Then trvMain.Tag = Key
    End Function

    ''' <summary>
    ''' Builds a description carrying only the ID. Outside select mode it does nothing.
    ''' </summary>
    Public Sub AddTab(ByVal Key As String)
        If mvarViewMode <> ViewMode.ViewModeBCSelect Then Exit Sub
        Dim Catalogue As New BCCatalogueDescription
        Catalogue.ID = Key
        AddTab(Catalogue)
    End Sub
    ''' <summary>
    ''' Only in select mode does the description land in trvMain.Tag, where Load and RefreshNode
    ''' pick it up.
    ''' </summary>
    Public Sub AddTab(ByVal Catalogue As BCCatalogueDescription)
        If mvarViewMode <> ViewMode.ViewModeBCSelect Then Exit Sub
        trvMain.Tag = Catalogue
    End Sub
    ''' <summary>
    ''' In select mode, a catalogue already placed in Tag before loading makes the tree fill itself
    ''' from its root at load time.
    ''' </summary>
    Private Sub BCSideView_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        trvMain.BusyIndicator = BusyIndicator
        SetUpFonts(Me)
        If mvarViewMode = ViewMode.ViewModeBCSelect AndAlso _
            trvMain.Tag IsNot Nothing Then
            RefreshNode(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Runs only on OS major version 6 or later. It swaps regular (not bold, not italic) sans-serif
    ''' fonts for the message-box font and recurses into those children only. BCSideItemView
    ''' controls and controls with any other font are neither changed nor descended into, so a bold
    ''' panel's children keep their fonts.
    ''' </summary>
    Private Sub SetUpFonts(ByVal ctrlParent As Control)
        ' Set font to Segoe UI if running on Windows Vista(R)
        Dim wVer = System.Environment.OSVersion.Version
        If wVer.Major < 6 Then Exit Sub
        Dim ctrlChild As Control
        For Each ctrlChild In ctrlParent.Controls
            If ctrlChild.Font.Name Like ("*Sans*Serif*") _
            AndAlso Not ctrlChild.Font.Bold _
            AndAlso Not ctrlChild.Font.Italic Then
                If TypeOf ctrlChild Is BCSideItemView Then Continue For
                ctrlChild.Font = System.Drawing.SystemFonts.MessageBoxFont
                SetUpFonts(ctrlChild)
            End If

        Next

    End Sub
    
    Private Sub BCSideView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        BCLayout.ForceResize()
        ' Stretches the tree to one pixel above the bottom edge. For example, a height of 400 and
        ' a tree top of 120 give 279.
        trvMain.Height = Me.Height - trvMain.Top - 1
    End Sub

#End Region
#Region "получение списков или дозаполнение нодов"
    ''' <summary>
    ''' A check toggle selects the node and is reported as a single left click, so listeners treat
    ''' checking and clicking alike. Exceptions are ignored.
    ''' </summary>
    Private Sub trvMain_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterCheck
        Try
            sender.selectednode = e.Node
            Dim args As New TreeNodeMouseClickEventArgs(e.Node, MouseButtons.Left, 1, 0, 0)
            RaiseEvent BCTreeViewNodeMouseClick(sender, args)
        Catch ex As Exception

        End Try

    End Sub
    'Востанавливаем обычные иконки при collapse
    Private Sub trvMain_AfterCollapse(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trvMain.AfterCollapse
        If e.Node Is Nothing Then Exit Sub
        ' Late binding reaches the BCTreeNode icon fields. This handler and AfterExpand keep the
        ' icon matching the expanded state.
        With CObj(e.Node)
            .imagekey = .StandardImage
            .selectedimagekey = .StandardImage
        End With
    End Sub
    'пересоздаем ноду
    Private Sub trvMain_BCNodeRefresh(sender As Object, e As EventArgs) Handles trvMain.BCNodeRefresh
        ' The node that raised the event is reloaded with boolRefresh True, so its existing
        ' children are cleared and fetched again.
        RefreshNode(sender, , , True)
    End Sub
    'Востанавливаем expand иконки при expand
    Private Sub trvMain_AfterExpand(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trvMain.AfterExpand
        If e.Node Is Nothing Then Exit Sub
        With CObj(e.Node)
            .imagekey = .ExpandImage
            .selectedimagekey = .ExpandImage
        End With
    End Sub

    Private Sub trvMain_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvMain.MouseUp
        ' Only right-button releases build a menu. The menu is rebuilt from scratch each time with
        ' separator, Refresh and Copy before the object adds its own items.
        If Not e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        'Menu items
        mnuObjectCopy.Visible = False
        mnuMain.Items.Clear()
        mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator, Me.mnuItemRefresh, Me.mnuObjectCopy})  
        'Дальше только при наличии объекта
        Dim BCObjectUIO As BCObjectUIO = GetBCObjectFromNode(sender)
        If BCObjectUIO Is Nothing Then Exit Sub
        ' Copy is offered only when the node's OIDR is longer than the 8-character object OID
        ' part. GetBCObjectFromNode stored that OIDR on the object just before this line.
        mnuObjectCopy.Visible = BCObjectUIO.OIDR.Length > 8
        'Меню объекта
        Dim objectContextMENU As IBCObjectContextMENU = TryCast(BCObjectUIO, IBCObjectContextMENU)
        ' Objects implementing IBCObjectContextMENU also receive the mouse arguments and modifier
        ' keys. Otherwise GetMenu is used, and if it throws no menu is shown at all.
        If (objectContextMENU IsNot Nothing) Then
            objectContextMENU.GetContextMenu(sender.selectednode, mnuMain.Items, e, ModifierKeys)
        Else
            Try
                BCObjectUIO.GetMenu(sender.selectednode, mnuMain.Items)
            Catch ex As Exception
                Exit Sub
            End Try
        End If
        ' вызываем тач ивент
        Dim Cancel As Boolean = False
        ' Subscribers may edit the items or set Cancel by reference to suppress the menu. An empty
        ' menu is never shown.
        RaiseEvent BCTreeViewBeforeShowMenu(mnuMain.Items, Cancel)
        If Cancel = False AndAlso mnuMain.Items.Count > 0 Then
            mnuMain.Show(trvMain, e.X, e.Y)
            ' Mono sets SourceControl only for a control's own menu; the objects' menus read it (sender.Owner.SourceControl).
            Dim SetSource As Reflection.MethodInfo = GetType(ContextMenuStrip).GetMethod("SetSourceControl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If SetSource IsNot Nothing Then SetSource.Invoke(mnuMain, New Object() {trvMain})
        End If
    End Sub
    ''' <summary>
    ''' The catalogue's Settings object, when it is an object UI, takes priority. Otherwise the OID
    ''' comes from the node: from its Tag (a string or a tag's id) for rowless nodes, or from the
    ''' first 8 characters of the row's OIDR. For example, OIDR "ABCD1234XYZ" yields "ABCD1234" and
    ''' the object gets OIDR "ABCD1234XYZ". The returned object is mutated, so OIDR reflects the
    ''' last lookup.
    ''' </summary>
    Private Function GetBCObjectFromNode(ByVal sender As Object) As BCObjectUIO
        Dim ObjectOID As String = String.Empty
        Dim NODEOID As String = String.Empty
        If sender.selectednode Is Nothing Then Return Nothing
        Dim CatalogueDescriptionDescription As BCCatalogueDescription = TryCast(sender.Tag, BCCatalogueDescription)
        Dim BCObjectUIO As BCObjectUIO = Nothing
        ' When the tree Tag is not a catalogue description the TryCast gives Nothing and the
        ' exception is swallowed, leaving the main-UI lookup below.
        Try
            If TypeOf CatalogueDescriptionDescription.Settings Is BCObjectUIO Then
                BCObjectUIO = CType(CatalogueDescriptionDescription.Settings, BCObjectUIO)
            End If
        Catch ex As Exception
        End Try
        'Находим текущий OBJECT
        If sender.selectednode.Row Is Nothing Then
            If sender.selectednode.tag.GetType Is System.Type.GetType("System.String") Then
                ObjectOID = sender.selectednode.tag
            Else
                ObjectOID = sender.selectednode.tag.id
            End If
        Else
            NODEOID = sender.selectednode.Row.Item("OIDR").ToString
            If NODEOID.Length > 0 Then
                ObjectOID = NODEOID.ToString().Substring(0, 8)
            End If
        End If
        ' BlankNode is the blank prefix plus "*", so Like rejects any OID beginning with that
        ' prefix, as well as OIDs shorter than 8 characters.
        If ObjectOID Like BlankNode OrElse ObjectOID.Length < 8 Then Return Nothing
        'Определяем текущий обьект
        If BCObjectUIO Is Nothing Then BCObjectUIO = _BCMainUI.GetObjectUI(ObjectOID)
        If BCObjectUIO Is Nothing Then Return Nothing
        BCObjectUIO.OIDR = NODEOID
        Return BCObjectUIO
    End Function
    'разтягиваем TRVMAIN по форме
    Private Sub trvMain_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles trvMain.Move
        ' Mode moves the tree, so its height is recomputed here to keep the bottom aligned.
        trvMain.Height = Me.Height - trvMain.Top - 1
    End Sub
#End Region

#Region "Ивенты структуры TREE"
    Public Event BCTreeViewNodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs)
    Public Event BCTreeViewNodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs)
    Public Event BCTreeViewNodeSelect(sender As Object, e As TreeViewEventArgs)
    ''' <summary>
    ''' Raised once per row before its node is created. Setting Cancel on the arguments skips that
    ''' row.
    ''' </summary>
    Public Event BCTreeViewNodeAdd(sender As Object, e As ViewEventNodeArgs)
    Public Event BCTreeViewBeforeShowMenu(mnuCollection As ToolStripItemCollection, ByRef Cancel As Boolean)
    ''' <summary>
    ''' Handlers may replace Params in the arguments. GetObjectlist passes the changed value on to
    ''' the object.
    ''' </summary>
    Public Event BCTreeViewBeforeRefresh(sender As Object, e As ViewEventRefreshArgs)
    Public Event BCTreeViewAfterRefresh(sender As Object, e As ViewEventRefreshArgs)
#End Region

#Region "открытие структуры"
    Private Sub trvMain_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvMain.NodeMouseDoubleClick
        ' The refresh runs first, without forcing. A node that already has children keeps them,
        ' since ClearTreeNodes stops the refresh, so only empty nodes are loaded on double-click.
        RefreshNode(sender.selectednode)
        RaiseEvent BCTreeViewNodeMouseDoubleClick(sender, e)
    End Sub
    Private Sub trvMain_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvMain.NodeMouseClick
        Try
            ' The selection is set before raising, so handlers reading SelectedNode see the
            ' clicked node.
            sender.selectednode = e.Node
            RaiseEvent BCTreeViewNodeMouseClick(sender, e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub trvMain_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        If _RaiseClickNodeEventInstedSelectNode Then
            RaiseEvent BCTreeViewNodeMouseClick(sender, New TreeNodeMouseClickEventArgs(e.Node, MouseButtons.Left, 2, Cursor.Position.X, Cursor.Position.Y))
        Else
            RaiseEvent BCTreeViewNodeSelect(sender, e)
        End If
    End Sub

    'Добавляет элементы всех вкладок Layuot
    Public Sub Inicialize()
        ' Needs BCMainUI set. Layouts with an empty SCName are always added. Others need either
        ' permission or select rights, then the list generates its double-click handling.
        Dim LayuoutDescriptions As Collection = CType(_BCMainUI.GetLayouts, Collection)
        For Each LayuoutDescription As BCLayoutDescription In LayuoutDescriptions
            If LayuoutDescription.SCName.Length Then
                If Not _BCMainUI.BCSecurity.IsPermission(LayuoutDescription.SCName) AndAlso Not _BCMainUI.BCSecurity.IsSelect(LayuoutDescription.SCName) Then Continue For
            End If
            AddLayout(LayuoutDescription.ID, LayuoutDescription.Name, LayuoutDescription.Icon)
        Next
        BCLayout.GenerateItemDoubleClick()
    End Sub

#End Region

#Region "обработка щелчков на LAYOUT  и TAB"
    'щелчек - открытие списока ланных 
    Private Sub BCLayout_SelectItem(ByVal Item) Handles BCLayout.SelectItem
        ' BCLayout.Tag remembers the open layout's key, so choosing the same layout again does not
        ' rebuild the tabs.
        If BCLayout.Tag = Item.Tag.Key Then Exit Sub
        BCLayout.Tag = Item.Tag.key
        RefreshLayout(Item.Tag.Key)
    End Sub
    'обновление списков таб
    Public Sub RefreshLayout(ByVal LayoutID As String)
        ' Clears the tabs and the tree's catalogue, then adds every catalogue the user may see,
        ' using the same empty-SCName rule as Inicialize. Any exception is shown through
        ' MessageError instead of propagating.
        Try

            'Очищаем таб
            BCTab.Clear()
            'Заполняем спиковременно
            Dim Layout, Catalogue
            Layout = _BCMainUI.GetLayouts(LayoutID)
            Dim CatalogueDescriptions As Collection = Layout.Catalogues
            trvMain.Tag = Nothing
            For Each Catalogue In CatalogueDescriptions
                ' The first catalogue of the layout that passes the rights check becomes the
                ' tree's catalogue.
                If Catalogue.SCName.ToString.Length Then
                    If Not _BCMainUI.BCSecurity.IsPermission(Catalogue.SCName) AndAlso Not _BCMainUI.BCSecurity.IsSelect(Catalogue.SCName) Then Continue For
                End If
                If trvMain.Tag Is Nothing Then trvMain.Tag = Catalogue
                Dim t As Object = AddTab(Catalogue.ID, Catalogue.Name, Catalogue.Icon)
                t.Tag = Catalogue
            Next
            BCTab.GenerateItemDoubleClick()
        Catch ex As Exception
            BCMainUI.MessageError(ex.Message)

        End Try
    End Sub

    'щелчек на элемент TAB -  открытие списока
    Private Sub BCTab_SelectItem(ByVal Item) Handles BCTab.SelectItem
        ' Multi-object catalogues skip the object lookup and show their sub-catalogue list. For
        ' others, if no object UI exists for the catalogue ID, the tree and its Tag are left as
        ' they were. Otherwise the tree is rebuilt from its root.
        Dim Catalogue As BCCatalogueDescription = TryCast(Item.Tag.Tag, BCCatalogueDescription)
        If Catalogue.CatalogueType = enumCatalogueType.MultiObject Then
            trvMain.Tag = Catalogue
            RefreshMultiCatalogues(Catalogue.Name, Catalogue.Settings)
            Exit Sub
        End If

        Dim ID As String = Catalogue.ID
        Dim BCObjectUIO As BCObjectUIO = _BCMainUI.GetObjectUI(ID)
        If BCObjectUIO Is Nothing Then Exit Sub
        trvMain.Tag = Catalogue
        RefreshNode(Nothing, Nothing, String.Empty, False)
    End Sub
#End Region
#Region "заполнение дерева объекта"
    ' собираем таблицу с дочерними объектами и вставляем их структуру
    Dim RefreshClickedOID As String
    ''' <summary>
    ''' RefreshNode sets these and RefreshNodeEpilog reads them. The epilog may run later as an
    ''' asynchronous callback, so a new RefreshNode before it arrives overwrites them.
    ''' </summary>
    Dim RefreshClickedOIDR As String
    Dim RefreshSelectedItem As BCTreeNode
    Dim RefreshTableFind As DataTable
    Dim RefreshBCObjectUIO As BCObjectUIO
    Dim RefreshBoolRefresh As Boolean
    ''' <summary>
    ''' It first picks the clicked object OID and the parent's OIDR. It resolves the object UI and,
    ''' for a root refresh, resets the tree. It clears existing children only when forced. Then it
    ''' fetches the child table, or takes TableFind as given, and hands it to RefreshNodeEpilog.
    ''' </summary>
    Public Sub RefreshNode(ByVal SelectedItem As BCTreeNode, Optional ByVal TableFind As DataTable = Nothing, Optional ByVal FindString As String = "", Optional ByVal boolRefresh As Boolean = False)
        'catalogue берется для выбора объекта по дефолту и получения Settings
        Dim catalogue As BCCatalogueDescription = CType(trvMain.Tag, BCCatalogueDescription)
        ' In a multi-object catalogue, the root (or Nothing) shows the sub-catalogue list. Deeper
        ' nodes use the OIDR of their ancestor just below the main node.
        If catalogue.CatalogueType = enumCatalogueType.MultiObject Then
            If SelectedItem Is Nothing OrElse SelectedItem.IsMainNode Then
                RefreshMultiCatalogues(catalogue.Name, catalogue.Settings)
                Return
            End If
            RefreshClickedOID = GetRootMultiobjectOID(SelectedItem)
        Else
            RefreshClickedOID = catalogue.ID
        End If
        'Добавляем первую и вторую ноды
        RefreshClickedOIDR = String.Empty
        RefreshBoolRefresh = boolRefresh
        If TableFind Is Nothing Then
            If SelectedItem IsNot Nothing Then
                If Not SelectedItem.IsMainNode Then
                    RefreshClickedOIDR = SelectedItem.Row.Item("OIDR").ToString
                    ' Rows whose OIDR starts with the blank prefix are placeholders and are never
                    ' expanded.
                    If RefreshClickedOIDR.Substring(0, 8) = conBlankNode Then Return
                End If
            End If
        End If
        RefreshBCObjectUIO = Nothing
        RefreshTableFind = Nothing
        RefreshBCObjectUIO = GetTreeViewBCObjectUIO(catalogue, RefreshClickedOID)
        If RefreshBCObjectUIO Is Nothing Then Exit Sub
        ' With no node, or a main node, the whole tree is rebuilt from the catalogue root and
        ' results go under node "B".
        Dim Clear As Boolean = (SelectedItem Is Nothing OrElse SelectedItem.IsMainNode = True)
        Cursor.Current = Cursors.WaitCursor
        ' Lets the wait cursor appear before the possibly long fetch.
        System.Windows.Forms.Application.DoEvents()
        Dim Param As String = RefreshClickedOIDR
        Dim resultTable As DataTable
        ' For a node directly under the main node of a multi-object tree, the parameter is the
        ' Settings of the sub-catalogue whose GUID matches the row's GUID column, which
        ' RefreshMultiCatalogues filled.
        If catalogue.CatalogueType = enumCatalogueType.MultiObject AndAlso CType(SelectedItem.Parent, BCTreeNode).IsMainNode Then
            Dim descriptions As BCCatalogueDescriptions = catalogue.Settings
            Param = descriptions.GetBCCatalogueDescriptionsByGUID(SelectedItem.Row("GUID")).Settings
        End If
        If Clear Then
            ' A root refresh uses the catalogue's own Settings as the parameter, via
            ' GetMainParameters. SelectedItem becomes the freshly created "B" node.
            Param = GetMainParameters(catalogue, RefreshClickedOIDR)
            SelectedItem = ClearTreeView(RefreshBCObjectUIO.OName, RefreshClickedOID, TableFind, FindString)
        End If
        ' Returns False only when the node already has children and the refresh is not forced.
        ' Those children stay as they are.
        If Not ClearTreeNodes(boolRefresh, SelectedItem) Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        RefreshSelectedItem = SelectedItem
        resultTable = Nothing

        If TableFind Is Nothing Then
            Dim resultObject As BOResult = GetObjectlist(Clear, Param, SelectedItem, RefreshBCObjectUIO)
            ' ErrCode 4 means the fetch went asynchronous. The control stays disabled until
            ' RefreshNodeEpilog re-enables it.
            If resultObject.ErrCode = 4 Then
                Me.Enabled = False
                Exit Sub
            End If
            resultTable = resultObject.Table
            resultObject = Nothing
        Else
            resultTable = TableFind
        End If
        RefreshTableFind = TableFind
        RefreshNodeEpilog(resultTable)
    End Sub

    ''' <summary>
    ''' Shared finish for both the direct and the callback path. A missing table (failed, empty or
    ''' non-browsable fetch) just ends the update, cursor and busy indicator.
    ''' </summary>
    Private Sub RefreshNodeEpilog(resultTable As DataTable)
        Me.Enabled = True
        If resultTable Is Nothing Then
            trvMain.EndUpdate()
            Cursor.Current = Cursors.Default
            trvMain.StopBusyIndicator()
            Exit Sub
        End If
        If Not FillTreeView(resultTable, RefreshSelectedItem) Then
            trvMain.EndUpdate()
            Cursor.Current = Cursors.Default
            trvMain.StopBusyIndicator()
            Exit Sub
        End If
        'Сворачиваем/раскрываем ноду
        With RefreshSelectedItem
            ' VB's And binds tighter than Or. The node collapses when it is not a main node, the
            ' refresh is not forced, and it is either expanded or showing an expand icon different
            ' from its standard one. For example, with Standard "a", Expand "b" and ImageKey "b"
            ' it collapses, while Standard and Expand both "a" make it expand.
            If Not .IsMainNode AndAlso Not RefreshBoolRefresh AndAlso
                (.IsExpanded Or (.ImageKey = .ExpandImage) And Not (.StandardImage = .ExpandImage)) Then
                .Collapse()
            Else
                .Expand()
            End If
        End With
        ' After a search, the first result is selected and announced as a single left click at its
        ' bounds.
        If RefreshTableFind IsNot Nothing AndAlso RefreshSelectedItem.Nodes.Count > 0 Then
            trvMain.SelectedNode = RefreshSelectedItem.Nodes(0)
            RaiseEvent BCTreeViewNodeMouseClick(trvMain, New TreeNodeMouseClickEventArgs(RefreshSelectedItem.Nodes(0), MouseButtons.Left, 1, RefreshSelectedItem.Nodes(0).Bounds.X, RefreshSelectedItem.Nodes(0).Bounds.Y))
        End If
        trvMain.EndUpdate()
        trvMain.StopBusyIndicator()
        Cursor.Current = Cursors.Default
        ' Continues a RefreshNodes chain or raises BCTreeViewAfterRefresh.
        RaiseEventBCTreeViewAfterRefresh(RefreshSelectedItem)
    End Sub

    ''' <summary>
    ''' BeginUpdate is started only when children are actually cleared. The matching EndUpdate comes
    ''' from FillTreeView or RefreshNodeEpilog.
    ''' </summary>
    Private Function ClearTreeNodes(boolRefresh As Boolean, ByRef SelectedItem As BCTreeNode) As Boolean
        With SelectedItem
            If .Nodes.Count > 0 Then
                If Not boolRefresh Then
                    Return False
                End If
                trvMain.BeginUpdate()
                .Nodes.Clear()
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' The order is BaseUIO (when the OID is empty or matches), then the catalogue's Settings if
    ''' they are an object UI, then the main UI lookup. Exceptions in the first two steps just fall
    ''' through to the lookup.
    ''' </summary>
    Private Function GetTreeViewBCObjectUIO(catalogueDescription As BCCatalogueDescription, ClickedOID As String) As BCObjectUIO
        Try
            If BaseUIO IsNot Nothing Then
                If ClickedOID.Length = 0 OrElse ClickedOID = BaseUIO.OID Then Return BaseUIO
            End If
            If TypeOf catalogueDescription.Settings Is BCObjectUIO Then Return catalogueDescription.Settings
        Catch ex As Exception
        End Try
        'Определяем текущий обьект
        Return _BCMainUI.GetObjectUI(ClickedOID)
    End Function

    ''' <summary>
    ''' Objects implementing IAsyncGetObjectListParameters are queried asynchronously, with
    ''' RefreshNodeEpilog as the callback. Others are queried synchronously. Errors are shown to the
    ''' user except exceptions, which become ErrCode 16 with no table.
    ''' </summary>
    Private Function GetObjectlist(boolClear As Boolean, Params As String, Node As BCTreeNode, BCObject As BCObjectUIO) As BOResult
        'Загрузка структуры
        Dim result As New BOResult
        Dim Row As DataRow = Node.Row
        Dim resultCommon As BOResultCommon
        result.ErrCode = 0
        Try
            'вызываем тач ивент
            Dim args As New ViewEventRefreshArgs With {
                .Sender = Me,
                .Params = Params,
                .Row = Row,
                .IsMainNodeRefresh = boolClear
            }
            RaiseEvent BCTreeViewBeforeRefresh(Me, args)
            Params = args.Params
            Dim BCIAsyncGetObjectListParameters As DalriVan.IAsyncGetObjectListParameters = TryCast(BCObject, DalriVan.IAsyncGetObjectListParameters)
            If BCIAsyncGetObjectListParameters IsNot Nothing Then
                Dim GetBCObjectListParemeters As BCParameters = BCIAsyncGetObjectListParameters.GetBCObjectListParemeters(Params, Row)
                ' A non-browsable node returns ErrCode 0 with no table, so the epilog only ends
                ' the update.
                If GetBCObjectListParemeters.IsNotBrowsable Then Return result
                trvMain.StartBusyIndicator()
                resultCommon = BCObject.PropertiesA(GetBCObjectListParemeters.OID, "GetBCObjectList", GetBCObjectListParemeters.Params, Me, New BCObjectUIO.callbackDelegate(AddressOf RefreshNodeEpilog))
                result.ErrCode = resultCommon.ErrCode
                result.ErrDescription = resultCommon.ErrDescription
                If result.ErrCode <> 0 Then
                    BCMainUI.MessageError(result.ErrDescription)
                    trvMain.StopBusyIndicator()
                Else
                    ' A successful asynchronous start is turned into ErrCode 4 so RefreshNode
                    ' stops and waits for the callback.
                    result.ErrCode = 4
                End If
                Return result
            End If
            result = BCObject.GetBCObjectList(Params, Row)
            ' A Nothing result is replaced so ErrCode and Table can be read safely.
            If result Is Nothing Then result = New BOResult
            If result.ErrCode <> 0 Then
                BCMainUI.MessageError(result.ErrDescription)
                trvMain.StopBusyIndicator()
            End If
        Catch ex As Exception
            result.ErrDescription = ex.Message
            result.ErrCode = 16
            trvMain.StopBusyIndicator()
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Rebuilds the tree as two fixed nodes. "A" shows the object name with the clicked OID as Tag.
    ''' "B" holds the results and carries the catalogue as Tag. B's text is blanks of the same
    ''' length as the name (for example "Orders" gives 6 spaces), or the search caption plus
    ''' FindString after a search. Returns B.
    ''' </summary>
    Private Function ClearTreeView(MainNodeText As String, ClickedOID As String, TableFind As DataTable, FindString As String) As BCTreeNode
        'Очищаем дерево
        Dim SelectedItem As BCTreeNode
        With trvMain
            .BeginUpdate()
            .Nodes.Clear()
            With .AddBCNode("A", MainNodeText, True)
                .Tag = ClickedOID
            End With
            'Найти, вставить базу название активен
            If TableFind Is Nothing Then
                SelectedItem = .AddBCNode("B", Space(MainNodeText.Length), True)
            Else
                If FindString.Length > 0 Then
                    SelectedItem = .AddBCNode("B", My.Resources.con_txt_BCSideView & FindString, True)
                Else

                    SelectedItem = .AddBCNode("B", Space(MainNodeText.Length), True)
                End If
            End If
            With SelectedItem
                .Expand()
                .Tag = trvMain.Tag
            End With

            .EndUpdate()
        End With
        Return SelectedItem
    End Function

    ''' <summary>
    ''' For each row it yields to the UI, lets BCTreeViewNodeAdd cancel the row, adds the node and
    ''' sets its icons. Given icons (RefreshMultiCatalogues passes fixed folder keys) apply to every
    ''' row. Otherwise each row's object supplies them through GetIconKey. Rows without OIDR, or
    ''' with the blank prefix, keep the default icons. It returns True whenever it completes.
    ''' </summary>
    Private Function FillTreeView(resultTable As DataTable, SelectedItem As BCTreeNode, Optional NIcons As DalriVan.BCIcons = Nothing) As Boolean
        Dim RowIcons As DalriVan.BCIcons = NIcons
        trvMain.BeginUpdate()
        'заполняем дерево
        For Each Row As DataRow In resultTable.Rows
            System.Windows.Forms.Application.DoEvents()
            Dim Cancel As Boolean = False
            'вызываем тач ивент
            Dim argsnode As New ViewEventNodeArgs With {.Sender = Me,
            .Row = Row
                                                        }
            RaiseEvent BCTreeViewNodeAdd(Me, argsnode)
            Cancel = argsnode.Cancel
            'дабавляем ноду
            If Not Cancel Then
                Dim newnode As BCTreeNode = trvMain.AddBCNode(Row, SelectedItem)
                If Row.Table.Columns.Contains("OIDR") Then
                    If Not Row.Item("OIDR").ToString.StartsWith(conBlankNode) Then
                        Try
                            'PD-3412 SelectedIcon после добавления
                            If NIcons.Icon Is Nothing Then
                                RowIcons = _BCMainUI.GetObjectUI(Row.Item("OIDR").ToString.Substring(0, 8)).GetIconKey(Row)
                            End If
                            newnode.ImageKey = RowIcons.Icon
                            newnode.SelectedImageKey = RowIcons.Icon
                            newnode.StandardImage = RowIcons.Icon
                            ' An empty expand icon falls back to the standard one. The state image
                            ' is set only when non-empty.
                            If RowIcons.EIcon IsNot Nothing AndAlso RowIcons.EIcon.Length > 0 Then
                                newnode.ExpandImage = RowIcons.EIcon
                            Else
                                newnode.ExpandImage = RowIcons.Icon
                            End If
                            If RowIcons.SIcon IsNot Nothing AndAlso RowIcons.SIcon.Length > 0 Then
                                newnode.StateImageKey = RowIcons.SIcon
                            End If
                        Catch ex As Exception
                            'Обычно при переходе на портал
                        End Try
                    End If
                End If
            End If
        Next

        trvMain.EndUpdate()
        Return True

    End Function
    ''' <summary>
    ''' Queue of rows still to be located, consumed one per refresh step by
    ''' GetCurrentRefreshingNode.
    ''' </summary>
    Dim _Nodes As DataRowCollection
    ''' <summary>
    ''' Walks down a path: the first row is matched among B's children and refreshed. Each refresh's
    ''' end then matches the next row among that node's children. Nothing, an empty collection or
    ''' rows without OIDR clear the queue and do nothing.
    ''' </summary>
    Public Sub RefreshNodes(Nodes As DataRowCollection)
        _Nodes = Nothing
        If Nodes Is Nothing Then Exit Sub
        If Nodes.Count = 0 Then Exit Sub
        If Not Nodes(0).Table.Columns.Contains("OIDR") Then Exit Sub
        _Nodes = Nodes
        'Или до сюда, или обновление факались (поэтому обарачиваем)
        ' PD-3398 Дерево должно обновлять только отмеченные объекты
        Dim ParentNode As BCTreeNode = Nothing
        ' If B has exactly one child that either has no row or whose OIDR after the first 8
        ' characters is not numeric, that child is refreshed directly. The queue stays set for the
        ' chain. Any exception here falls through to the normal path.
        Try
            'Если дерево не из объектов, а только одна запись (из нескольких без "*")
            If trvMain.Nodes(1).Nodes.Count = 1 _
            AndAlso (CObj(trvMain.Nodes(1).Nodes.Item(0)).row Is Nothing _
            OrElse Not IsNumeric(CObj(trvMain.Nodes(1).Nodes.Item(0)).row.item("OIDR").ToString.Substring(8))) Then
                ParentNode = trvMain.Nodes(1).Nodes.Item(0)
                RefreshNode(ParentNode)
                Exit Sub
            End If
        Catch  ex As Exception

        End Try


        Dim ParentsNode As BCTreeNode = GetCurrentRefreshingNode(ParentNode)
        If ParentsNode Is Nothing Then Exit Sub
        RefreshNode(ParentsNode)

    End Sub

    ''' <summary>
    ''' Takes the first queued OIDR and finds the child (of ParentNode, or of B) whose row has that
    ''' OIDR. For a queue [X, Y], the first call finds X under B and leaves [Y], and the next
    ''' searches X's children for Y.
    ''' </summary>
    Private Function GetCurrentRefreshingNode(ParentNode As BCTreeNode) As BCTreeNode
        Dim NodeOIDR As String = _Nodes(0).Item("OIDR")
        'Отыскиваем саму высокую ноду
        'находим дочерние элементы выбранной ноды
        Dim SubNode As System.Windows.Forms.TreeNodeCollection
        If ParentNode Is Nothing Then
            SubNode = trvMain.Nodes(1).Nodes
        Else
            SubNode = ParentNode.Nodes
        End If

        Dim CurrentCollection = From n In SubNode Where Not CType(n, BCTreeNode).Row Is Nothing AndAlso CType(n, BCTreeNode).Row.Item("OIDR") = NodeOIDR

        'Есть ошибка (если кликнет на ноду вне структуры)
        Dim Node
        Try
            Node = CurrentCollection.FirstOrDefault
        Catch ex As Exception
            Return Nothing
        End Try

        ' The head row is dropped whether or not it matched. DataRowCollection.Remove also deletes
        ' it from its DataTable.
        _Nodes.Remove(_Nodes(0))
        Return TryCast(Node, BCTreeNode)
    End Function

    ''' <summary>
    ''' An empty queue ends the chain: the node is selected and BCTreeViewAfterRefresh is raised.
    ''' Otherwise the next row is sought under this node. With no match the node is only selected
    ''' and the event is not raised.
    ''' </summary>
    Private Sub RaiseEventBCTreeViewAfterRefresh(Node As BCTreeNode)
        If _Nodes Is Nothing OrElse _Nodes.Count = 0 Then
            trvMain.SelectedNode = Node
            RaiseEvent BCTreeViewAfterRefresh(Me, New ViewEventRefreshArgs With {.Sender = Me, .TreeView = trvMain, .Node = Node})
        Else
            Dim ParentsNode As BCTreeNode = GetCurrentRefreshingNode(Node)
            If ParentsNode Is Nothing Then
                trvMain.SelectedNode = Node
            Else
                RefreshNode(ParentsNode)
            End If
        End If
    End Sub


#End Region
#Region "поддержка фунуций правой кнопки мыши"
    Private Sub mnuItemRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemRefresh.Click
        ' Forces a reload of the selected node. For a main node this rebuilds the whole tree.
        RefreshNode(trvMain.SelectedNode, , , True)
    End Sub
    ''' <summary>
    ''' Copies the OIDR, plus "|" and Preview when that column exists. For example, "ABCD12345" with
    ''' Preview "Invoice" gives "ABCD12345|Invoice". Main nodes, blank-prefix rows and OIDRs of 8
    ''' characters or fewer copy nothing. Clipboard errors are ignored.
    ''' </summary>
    Private Sub mnuObjectCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObjectCopy.Click
        Try
            Dim sWord As String = String.Empty
            Dim N As BCTreeNode = trvMain.SelectedNode

            If (N IsNot Nothing AndAlso Not N.IsMainNode) Then
                sWord = N.Row.Item("OIDR").ToString

                If sWord.Substring(0, 8) = conBlankNode Then Exit Sub
            End If
            If sWord.Length < 9 Then Exit Sub

            If N.Row.Table.Columns.Contains("Preview") Then
                sWord = sWord & "|" & N.Row.Item("Preview").ToString
            End If
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(sWord)
        Catch Ex As Exception

        End Try
    End Sub
#End Region
#Region "поддержка drag&drop"

    Private Sub trvMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvMain.MouseMove

        ' Any move with the left button held over a selected node starts a drag. DoDragDrop blocks
        ' until the drop ends, after which Finally releases the cursor and icon.
        If ((e.Button And MouseButtons.Left) = MouseButtons.Left) AndAlso (trvMain.SelectedNode IsNot Nothing) Then
            Dim hIcon As IntPtr = IntPtr.Zero
            Try
                ' Перетаскивание начинается после нажатия кноки мыши

                Dim myNode As BCTreeNode = CType(trvMain.SelectedNode, BCTreeNode)

                ' The cursor image is the node's current icon. A missing image, or a node without
                ' a row, aborts the drag silently through the catch.
                Dim mnuObjectIcon As Bitmap = CType(CType(trvMain.ImageList.Images(trvMain.SelectedNode.ImageKey), Object), Bitmap)
                hIcon = mnuObjectIcon.GetHicon()
                DragCursor = New Cursor(hIcon)
                Dim dragData As DataObject = New DataObject


                With dragData
                    .SetData(myNode.Row.Item("OIDR").ToString)
                    ' The data carries both the OIDR string and the node itself, each retrievable
                    ' by its type.
                    .SetData(myNode)
                End With

                trvMain.DoDragDrop(dragData, DragDropEffects.Copy)

            Catch Ex As Exception
            Finally
                Cursor.Current = Cursors.Default
                If DragCursor IsNot Nothing Then
                    DragCursor.Dispose()
                    DragCursor = Nothing
                End If
                ' Mono has no user32.dll to free the handle with.
                If hIcon <> IntPtr.Zero AndAlso Type.GetType("Mono.Runtime") Is Nothing Then DestroyIcon(hIcon)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Set only while DoDragDrop runs. GiveFeedback shows it during the drag.
    ''' </summary>
    Private DragCursor As Cursor

    ''' <summary>
    ''' GetHicon creates an unmanaged icon handle that the Cursor does not own, so it is freed here
    ''' after the drag.
    ''' </summary>
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    Private Sub trvMain_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles trvMain.GiveFeedback
        ' Keeps the node-icon cursor instead of the system drag cursors.
        e.UseDefaultCursors = False
        Cursor.Current = DragCursor
    End Sub

    Private Sub trvMain_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles trvMain.DragOver

        ' Every drag over the tree is accepted as Copy, the only effect DoDragDrop offers.
        e.Effect = DragDropEffects.Copy

    End Sub

#End Region
#Region "Keyboard support"
    Private Sub trvMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvMain.MouseDown
        ' Any button press selects the node under the pointer, so a right-click also moves the
        ' selection before MouseUp builds the menu.
        Dim iTreeView As TreeView = CType(sender, TreeView)
        Dim n As TreeNode = iTreeView.GetNodeAt(e.X, e.Y)
        If Not n Is Nothing Then
            iTreeView.SelectedNode = n
        End If
    End Sub
    Private Sub trvMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyUp
        Try
            ' Key releases go to the selected node's object as shortcuts. Errors are ignored.
            Dim bcobject As BCObjectUIO = GetBCObjectFromNode(sender)
            If bcobject Is Nothing Then Exit Sub
            bcobject.ShortcutKeyUp(Me, e)
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "multi objects"
    ''' <summary>
    ''' Builds an in-memory table with one row per sub-catalogue the user may see: OIDR is the ID,
    ''' Preview the name, plus Settings and GUID. Unlike Inicialize and RefreshLayout there is no
    ''' bypass for an empty SCName. The tree is reset and these rows go under B with fixed
    ''' closed/open folder icons.
    ''' </summary>
    Private Sub RefreshMultiCatalogues(MainNodeText As String, BCCatalogueDescriptions As BCCatalogueDescriptions)
        'Получаем таблицу главного меню
        Dim dataTableMainMenu As New Data.DataTable
        With dataTableMainMenu
            .Columns.Add("OIDR", System.Type.GetType("System.String"))
            .Columns.Add("Preview", System.Type.GetType("System.String"))
            .Columns.Add("Settings", System.Type.GetType("System.String"))
            .Columns.Add("GUID", System.Type.GetType("System.Guid"))
            For Each catalogue As BCCatalogueDescription In BCCatalogueDescriptions.BCCatalogues
                If BCSystem.BCSecurity.IsPermission(catalogue.SCName) OrElse BCSystem.BCSecurity.IsSelect(catalogue.SCName) Then
                    .Rows.Add(catalogue.ID, catalogue.Name, catalogue.Settings, catalogue.GUID)
                End If
            Next
        End With
        Dim SelectedItem As BCTreeNode = ClearTreeView(MainNodeText, String.Empty, Nothing, String.Empty)
        Dim BCIcon As New DalriVan.BCIcons With {.EIcon = "stdOpen",
           .Icon = "stdClose"}
        FillTreeView(dataTableMainMenu, SelectedItem, BCIcon)
        SelectedItem.Expand()
    End Sub
    ''' <summary>
    ''' Climbs parents until the first ancestor flagged IsMainNode and returns the OIDR of the node
    ''' just below it. For B &gt; X &gt; Y &gt; Z, Z gives X's OIDR. A node without a BCTreeNode
    ''' parent gives an empty string.
    ''' </summary>
    Private Function GetRootMultiobjectOID(Node As BCTreeNode) As String
        Dim Parent As BCTreeNode = TryCast(Node.Parent, BCTreeNode)
        If Parent Is Nothing Then Return String.Empty
        If Parent.IsMainNode Then Return Node.Row.Item("OIDR")
        Return GetRootMultiobjectOID(Parent)
    End Function
    ''' <summary>
    ''' String Settings are used as given and object-UI Settings give their OID. Other types give an
    ''' empty string, and Nothing keeps the default.
    ''' </summary>
    Private Function GetMainParameters(catalogueDescription As BCCatalogueDescription, DefaultParameters As String) As String
        Dim ParamOIDR As String = DefaultParameters
        If catalogueDescription.Settings IsNot Nothing Then
            If TypeOf catalogueDescription.Settings Is String Then
                ParamOIDR = catalogueDescription.Settings
            Else
                Try
                    ParamOIDR = CType(catalogueDescription.Settings, BCObjectUIO).OID
                Catch ex As Exception
                    ParamOIDR = String.Empty
                End Try
            End If
        End If
        Return ParamOIDR
    End Function
#End Region

#Region "Koncst и enum"
    ''' <summary>
    ''' Compared against the first 8 characters of an OIDR. BlankNode adds "*" so that Like matches
    ''' the prefix.
    ''' </summary>
    Private Const conBlankNode As String = "O0000000"
    Private Const BlankNode As String = "O0000000*"
    Public Enum ViewMode
        ViewModeSideView
        ViewModeBCSelect
        ViewModeSideViewCatalagues
        ''' <summary>
        ''' An alias sharing ViewModeBCSelect's value, so both names select the same Mode branch.
        ''' </summary>
        PermissionComponents = ViewModeBCSelect
    End Enum
#End Region

End Class
