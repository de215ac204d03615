Imports Xunit

''' <summary>
''' BCHost's main window behind the log-in: the side view's layouts, catalogues and tree menus and the desktop's tabs
''' and menu as the user clicks them, and the log-in's licence refusal.
''' </summary>
Public Class HostTests
    Implements IDisposable

    ''' <summary>Texts of message boxes that came up (answered OK / Yes).</summary>
    Private Shared ReadOnly Messages As New List(Of String)
    ''' <summary>Fills and closes the next shown window it is True for.</summary>
    Private Shared OnDialog As Func(Of Form, Boolean)
    Private Shared WithEvents Guard As New Timer With {.Interval = 200, .Enabled = True}

    Public Sub New()
        Messages.Clear()
    End Sub

    ''' <summary>The test's main windows stop handling the core's events (AddBCObjectToDesktop ...), as the one
    ''' window of the program does when it ends.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        OnDialog = Nothing
        For Each Window As BCHost.MainWindow In Windows
            Window.GetType.GetProperty("MainUI", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Window, Nothing, Nothing)
            Window.Dispose()
        Next
        Windows.Clear()
        ' Mono ends the disposed windows' X windows through the message loop; a next window must not paint over them.
        Application.DoEvents()
    End Sub

    Private Shared ReadOnly Windows As New List(Of BCHost.MainWindow)

    ''' <summary>The program's main window behind the log-in, shown.</summary>
    Private Shared Function Desktop() As BCHost.MainWindow
        Windows.Add(New BCHost.MainWindow(LoggedIn))
        Windows.Last.Show()
        Return Windows.Last
    End Function

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToArray
            If Frm.GetType.Name = "MessageBoxForm" Then
                Messages.Add(String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                              Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
                Console.WriteLine("MESSAGE BOX: " & Messages.Last)
                Frm.DialogResult = If(Frm.Controls.OfType(Of Button).Any(Function(b) b.DialogResult = DialogResult.Yes), DialogResult.Yes, DialogResult.OK)
                Frm.Close()
            ElseIf OnDialog IsNot Nothing AndAlso OnDialog(Frm) Then
                OnDialog = Nothing
            End If
        Next
    End Sub

    <Fact>
    Public Sub SideViewShowsTheModulesLayoutCatalogueAndObjects()
        Using Window As BCHost.MainWindow = Desktop()
            Assert.Contains("Transportas", Texts(Window.BCSideView))
            Window.BCSideView.RefreshLayout("L40010011")
            Dim Until As Date = Now.AddSeconds(10)
            Do Until Texts(Window.BCSideView).Contains("Volvo FH ABC123") OrElse Now > Until
                Application.DoEvents()
            Loop
            Assert.Contains("Automobiliai", Texts(Window.BCSideView))
            Assert.Contains("Volvo FH ABC123", Texts(Window.BCSideView))
        End Using
    End Sub

    ''' <summary>BCHost's Main against the unlicensed database: the log-in's refusal is shown and the program stops.</summary>
    <Fact>
    Public Sub LogInStopsAtTheLicenceRefusal()
        Dim Lists() As ImageList = {LoggedIn.ImageList16, LoggedIn.ImageList32}
        Dim Started As Boolean
        OnDialog = Function(Frm)
                       If TypeOf Frm IsNot BCHost.MainWindow Then Return False
                       Started = True
                       Frm.Close()
                       Return True
                   End Function
        ' The earlier tests' fonts are finalized first: libgdiplus frees fonts on the finalizer thread unsafely beside the message box's.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Try
            BCHost.Program.Main({"/S127.0.0.1", "/M.", "BC", "/Usa", "/Pbc"})
        Finally
            LoggedIn.ImageList16 = Lists(0)
            LoggedIn.ImageList32 = Lists(1)
        End Try
        Assert.Contains(Messages, Function(m) m.Contains("Programa šiai duomenų bazei neužregistruota."))
        Assert.False(Started)
    End Sub

    ''' <summary>Renter › Klientai › "Rasti": the find runs under the program window's wait cursor and shows its clients.</summary>
    <Fact>
    Public Sub ClientsFindShowsTheClientsFound()
        Using Window As BCHost.MainWindow = Desktop()
            Dim Clients As TreeView = FindInTree(Window, "L12100001", "Klientai", "Rasti", "sandėl")
            Assert.Same(Window, BCSystem2007.BCMainUI.BCInterface)
            Assert.Equal({"UAB ""Sandėliai"""}, Texts(Clients.Nodes(1).Nodes))
        End Using
    End Sub

    ''' <summary>Prekyba › Dokumentai › "Ieškoti": the documents found replace the tree.</summary>
    <Fact>
    Public Sub DocumentsFindShowsTheDocumentsFound()
        Using Window As BCHost.MainWindow = Desktop()
            Assert.Equal({"PIR-0001"}, Texts(FindInTree(Window, "L10100011", "Dokumentai", "Ieškoti", "PIR-0001").Nodes(1).Nodes))
        End Using
    End Sub

    ''' <summary>The desktop's "layout order" dialog moves the first layout to the end; the next start shows it last.</summary>
    <Fact>
    Public Sub LayoutOrderSavedOnTheDesktopShowsFromTheNextStart()
        Dim Moved As String
        Using Window As BCHost.MainWindow = Desktop()
            Moved = Layouts(Window).First
            OnDialog = Function(Dlg)
                           If TypeOf Dlg IsNot BCViews.frmLayoutsOrder Then Return False
                           Find(Of Button)(Dlg, "btnUp").PerformClick()
                           Find(Of Button)(Dlg, "btnSave").PerformClick()
                           Return True
                       End Function
            Part(Of ToolStripMenuItem)(Window.DTContainer, "mnuLayoutOrder").PerformClick()
        End Using
        Using Window As BCHost.MainWindow = Desktop()
            Assert.Equal(Moved, Layouts(Window).Last)
        End Using
        LoggedIn.Methods("BC_DeleteLayoutOrderedListByUserID", CStr(BCSystem2007.BCSystem.BCSettings.UserSettings.Row("ID")))
    End Sub

    ''' <summary>The desktop's English item, with a card on the desktop: the setting changes, the resources are re-applied.</summary>
    <Fact>
    Public Sub LanguageItemChangesTheSettingAndReappliesTheResources()
        Dim Culture As String = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName
        Using Window As BCHost.MainWindow = Desktop()
            LoggedIn.PutBCObjectToDesktop("O00001003")
            WaitUntil(Function() Window.DTContainer.Enabled)
            Assert.Equal(1, Tabs(Window).TabCount)
            Dim Label As Label = Find(Of Label)(Window.DTContainer, "lblUnregisteredCompany")
            Label.Text = String.Empty
            Part(Of ToolStripMenuItem)(Window.DTContainer, "mnuEnglishToolStripMenuItem").PerformClick()
            Assert.Equal("en-US", BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName)
            Assert.Equal("Įmonė neužregistruota", Label.Text)
        End Using
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName = Culture
    End Sub

    ''' <summary>The desktop's "change password" asks the old password; with a wrong one the server refuses, the user is told.</summary>
    <Fact>
    Public Sub OwnPasswordIsNotChangedWithAWrongOldPassword()
        Using Window As BCHost.MainWindow = Desktop()
            Dim Asked As Boolean
            OnDialog = Function(Dlg)
                           If TypeOf Dlg IsNot BCViews.Password Then Return False
                           Asked = Find(Of TextBox)(Dlg, "txtOldPassword").Enabled
                           Find(Of TextBox)(Dlg, "txtOldPassword").Text = "neteisingas"
                           Find(Of TextBox)(Dlg, "txtNewPassword").Text = "bc"
                           Dlg.BeginInvoke(Sub() Find(Of Button)(Dlg, "btnSave").PerformClick())
                           Return True
                       End Function
            Part(Of ToolStripMenuItem)(Window.DTContainer, "mnuChangePasword").PerformClick()
            Assert.True(Asked)
            Assert.Contains("Cannot alter the login 'sa'", String.Join(" ", Messages))
        End Using
    End Sub

    ''' <summary>"close all but this" on the second of four tabs, then "close all".</summary>
    <Fact>
    Public Sub CloseAllButThisAndCloseAllCloseTheOtherTabs()
        Using Window As BCHost.MainWindow = Desktop()
            For Each OIDR As String In {"O00001001", "O00001003", "O00001002001", "O00001002002"}
                LoggedIn.PutBCObjectToDesktop(OIDR)
                WaitUntil(Function() Window.DTContainer.Enabled)
            Next
            Dim Pages As TabControl = Tabs(Window)
            Assert.Equal(4, Pages.TabCount)
            Dim Kept As TabPage = Pages.TabPages(1)
            Dim Rect As Rectangle = Pages.GetTabRect(1)
            Raise(Pages, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, Rect.X + 3, Rect.Y + 3, 0))
            Part(Of ToolStripMenuItem)(Window.DTContainer, "mnuCloseAllButNotThis").PerformClick()
            Assert.Equal({Kept}, Pages.TabPages.Cast(Of TabPage))
            LoggedIn.PutBCObjectToDesktop("O00001002003")
            WaitUntil(Function() Window.DTContainer.Enabled)
            Part(Of ToolStripMenuItem)(Window.DTContainer, "mnuCloseAll").PerformClick()
            Assert.Equal(0, Pages.TabCount)
        End Using
    End Sub

    ''' <summary>
    ''' Buhalterija › Skolų suderinimo aktai: a new act, then "…siuntimas el. paštu": the e-mail centre offers the acts'
    ''' kind (registered for the logged-in user; the licence-gated kinds stay out) and sends the act to the SMTP receiver.
    ''' </summary>
    <Fact>
    Public Sub DebtActIsSentFromTheEMailCentreOfTheActsTree()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Using Window As BCHost.MainWindow = Desktop()
            Dim Acts As TreeView = Catalogue(Window, "L02020011", "Skolų suderinimo aktai")
            ClickMenu(Window, Node(Acts, "Pirkėjų skolų suderinimas"), "Naujas skolų suderinimo aktas")
            Dim Act As Control = DesktopView(Window)
            CType(Act, BCViews.BCBaseUC).BCObjectUIO.Fields("ClientOIDR") = "O00001003"
            Find(Of Button)(Act, "btnRefresh").PerformClick()
            Find(Of Button)(Act, "btnSave").Enabled = True
            Find(Of Button)(Act, "btnSave").PerformClick()
            Dim Day As Date = CDate(CType(Act, BCViews.BCBaseUC).BCObjectUIO.Fields("Date")).Date
            ClickMenu(Window, Acts.Nodes(0), "Skolų suderinimo aktų siuntimas el. paštu")
            Dim Centre As Control = DesktopView(Window)
            Dim Kinds As ComboBox = Find(Of ComboBox)(Centre, "cmbDocumentType")
            Assert.Equal({"Skolų suderinimo aktų siuntimas el. paštu"}, From Item As Object In Kinds.Items Select CStr(Item.ToString))
            Find(Of Control)(Centre, "txtServerName").Text = "127.0.0.1" : Find(Of Control)(Centre, "txtServerPort").Text = "18025"
            Find(Of Control)(Centre, "txtSenderEMail").Text = "info@bandymas.lt" : Find(Of RadioButton)(Centre, "optBasic").Checked = True
            Find(Of Control)(Centre, "txtUserName").Text = "info" : Find(Of Control)(Centre, "txtUserPassword").Text = "bandymas"
            With Find(Of BCBaseViews.BCPeriod)(Centre, "Period")
                .DateFrom = Day : .DateTo = Day
            End With
            Find(Of RadioButton)(Centre, "optNotSent").Checked = True
            Find(Of Button)(Centre, "btnFillDocumentList").PerformClick()
            WaitUntil(Function() Find(Of ListView)(Centre, "lvwDocuments").Items.Count > 0)
            Dim Subject As String = "Skolu suderinimo aktas " & Guid.NewGuid.ToString("N")
            Find(Of Control)(Centre, "txtSubject").Text = Subject : Find(Of Control)(Centre, "txtBody").Text = "Siunciame akta."
            Find(Of CheckBox)(Centre, "chkGenerateSubject").Checked = False : Find(Of CheckBox)(Centre, "chkGenerateBody").Checked = False
            Find(Of Button)(Centre, "btnSendByEMail").PerformClick()
            Dim Mail = Function() IO.Directory.GetFiles("/tmp/bc-mail/new").Select(Function(f) IO.File.ReadAllText(f)).FirstOrDefault(Function(t) t.Contains(Subject))
            WaitUntil(Function() Mail() IsNot Nothing, 30)
            Assert.Contains("aktai@klientas.lt", Mail())
            Assert.Empty(Messages)
        End Using
    End Sub

    ''' <summary>A double-click on a bank (Bendri duomenys › Bankai) loads the bank's own children, none: the list of
    ''' banks is not nested under it.</summary>
    <Fact>
    Public Sub DoubleClickOnABankNestsNoListUnderIt()
        Using Window As BCHost.MainWindow = Desktop()
            Dim Bank As TreeNode = Node(Catalogue(Window, "L00001011", "Bankai"), "Swedbank, AB")
            DoubleClick(Window, Bank)
            Assert.Empty(Bank.Nodes)
            Assert.Empty(Messages)
        End Using
    End Sub

    ''' <summary>A double-click on a template folder (Spausdinami dokumentai ir šablonai › Sutarčių šablonai) opens its list, no card.</summary>
    <Fact>
    Public Sub DoubleClickOnATemplateFolderPutsNoCardOnTheDesktop()
        Using Window As BCHost.MainWindow = Desktop()
            DoubleClick(Window, Node(Catalogue(Window, "L30101000", "Spausdinami dokumentai ir šablonai"), "Sutarčių šablonai"))
            Assert.Equal(0, Tabs(Window).TabCount)
            Assert.Empty(Messages)
        End Using
    End Sub

    ''' <summary>A double-click on an administration settings node (Administravimas › Programos nustatymai › Prekių nustatymai) puts its settings on the desktop.</summary>
    <Fact>
    Public Sub DoubleClickOnASettingsNodePutsItsSettingsOnTheDesktop()
        Using Window As BCHost.MainWindow = Desktop()
            Dim Tree As TreeView = Catalogue(Window, "L00010011", "Administravimas")
            DoubleClick(Window, Node(Tree, "Programos nustatymai"))
            DoubleClick(Window, Node(Tree, "Prekių nustatymai"))
            Assert.Equal({"frmAppSetting"}, From Page As TabPage In Tabs(Window).TabPages Select View(Page).GetType.Name)
            Assert.Equal("O0001802", CType(DesktopView(Window), BCViews.BCBaseUC).BCObjectUIO.OIDR)
            Assert.Empty(Messages)
        End Using
    End Sub

    ''' <summary>A new contract type, once saved, moves to its own tab key: the next "Naujas sutarties tipas" is a new card.</summary>
    <Fact>
    Public Sub SavedNewContractTypeLeavesTheNewTypesTab()
        Using Window As BCHost.MainWindow = Desktop()
            Dim Types As TreeView = Catalogue(Window, "L30101000", "Sutarčių tipai")
            ClickMenu(Window, Types.Nodes(0), "Naujas sutarties tipas")
            Dim Saved As Control = DesktopView(Window)
            Find(Of BCBaseViews.BCTextBoxWithLabel)(Saved, "txtName").TextBox.Text = "Paslaugų sutartis"
            Find(Of Button)(Saved, "btnSave").PerformClick()
            ClickMenu(Window, Types.Nodes(0), "Naujas sutarties tipas")
            Dim Saving As BCSystem2007.BCObjectUIO = CType(Saved, BCViews.BCBaseUC).BCObjectUIO
            Assert.Equal({Saving.OIDR, "O3010201"}, From Page As TabPage In Tabs(Window).TabPages Select Page.Name)
            Assert.True(CType(DesktopView(Window), BCViews.BCBaseUC).BCObjectUIO.Row.IsNull("ID"))
            Dim Row As DataRow = Saving.GetBCObjectList("").Table.Select("Preview = 'Paslaugų sutartis'").Single
            Assert.Equal(Saving.OIDR, Row("OIDR"))
            Assert.Equal(0, Saving.DeleteBCObject(Row, False).ErrCode)
        End Using
    End Sub

    ''' <summary>
    ''' A new employee, once saved, moves to its own tab key: the next "Naujas darbuotojas" is a new card; the
    ''' period blocking and the social funds settings each open a tab of their own.
    ''' </summary>
    <Fact>
    Public Sub SavedNewEmployeeLeavesTheNewEmployeesTab()
        Using Window As BCHost.MainWindow = Desktop()
            Dim Staff As TreeView = Catalogue(Window, "L01010011", "Personalo sąrašas")
            ClickMenu(Window, Staff.Nodes(0), "Naujas darbuotojas")
            Dim Card As Control = DesktopView(Window)
            Dim Employee As BCSystem2007.BCObjectUIO = CType(Card, BCViews.BCBaseUC).BCObjectUIO
            Employee.Fields("DepartmentID") = 1
            Find(Of TextBox)(Card, "txtUserName").Text = "Rūta"
            Find(Of TextBox)(Card, "txtUserLastName").Text = "Rūtaitė"
            Find(Of Button)(Card, "btnSaveUserData").PerformClick()
            For Each Item As String In {"Naujas darbuotojas", "Laikotarpių blokavimas", "Socialinių lėšų nustatymai"}
                ClickMenu(Window, Staff.Nodes(0), Item)
            Next
            Dim Views As Control() = (From Page As TabPage In Tabs(Window).TabPages Select View(Page)).ToArray
            Assert.Equal({"frmPersonal", "frmPersonal", "frmPersonalBlockUpdating", "frmPersonalSFSettings"}, Views.Select(Function(v) v.GetType.Name))
            Assert.Equal(Employee.OIDR, Tabs(Window).TabPages(0).Name)
            Assert.Equal("", Find(Of TextBox)(Views(1), "txtUserName").Text)
            Dim Staffs As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
            Dim Added As DataRow = Staffs.GetBCObjectList("", Staffs.GetBCObjectList("").Table.Rows(0)).Table.Select("Preview = 'Rūtaitė Rūta'").Single
            Assert.Equal(0, Staffs.DeleteBCObject(Added, False).ErrCode)
        End Using
    End Sub

    ''' <summary>Buhalterija › Papildomos ataskaitos › "Nauja ataskaita", the only tab: once saved, the card stays on the desktop under its new key.</summary>
    <Fact>
    Public Sub SavedNewReportAsTheOnlyTabStaysOnTheDesktop()
        Using Window As BCHost.MainWindow = Desktop()
            OnDialog = Function(Dlg)
                           If TypeOf Dlg IsNot BCViews.BCGroupSelect OrElse Find(Of ListView)(Dlg, "BCListView").Items.Count = 0 Then Return False
                           Find(Of TextBox)(Dlg, "txtSelect").Tag = Find(Of ListView)(Dlg, "BCListView").Items(0).Tag
                           Find(Of Button)(Dlg, "btnSelect").Enabled = True
                           Find(Of Button)(Dlg, "btnSelect").PerformClick()
                           Return True
                       End Function
            ClickMenu(Window, Catalogue(Window, "L02020011", "Papildomos ataskaitos").Nodes(0), "Nauja ataskaita")
            Dim Card As Control = DesktopView(Window)
            Dim Box As BCBaseViews.BCTextBoxWithLabel = Find(Of BCBaseViews.BCTextBoxWithLabel)(Card, "txtName")
            Box.TextBox.Focus() : Box.TextBox.Text = "Mano apyvartos"
            Find(Of Button)(Card, "btnSave").Focus()
            Find(Of Button)(Card, "btnSave").PerformClick()
            WaitUntil(Function() Window.DTContainer.Enabled)
            Dim Report As BCSystem2007.BCObjectUIO = CType(Card, BCViews.BCBaseUC).BCObjectUIO
            Assert.True(Window.Visible)
            Assert.Equal({Report.OIDR}, From Page As TabPage In Tabs(Window).TabPages Select Page.Name)
            Assert.Same(Card, DesktopView(Window))
            Assert.Equal(0, Report.DeleteBCObject(Report.GetBCObjectList("O0200500").Table.Select("Preview = 'Mano apyvartos'").Single, False).ErrCode)
        End Using
    End Sub

    ''' <summary>Bendri duomenys › Bankai, a bank card the only tab with the focus in "Gatvė", closed from the tab menu: the desktop is empty, the program stays open.</summary>
    <Fact>
    Public Sub ClosingTheOnlyTabWithTheFocusInItsCardLeavesAnEmptyDesktop()
        Using Window As BCHost.MainWindow = Desktop()
            DoubleClick(Window, Node(Catalogue(Window, "L00001011", "Bankai"), "AB SEB bankas"))
            Find(Of BCBaseViews.BCTextBoxWithLabel)(DesktopView(Window), "txtStreet").TextBox.Focus()
            Dim Pages As TabControl = Tabs(Window)
            Dim Rect As Rectangle = Pages.GetTabRect(0)
            Raise(Pages, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, Rect.X + 3, Rect.Y + 3, 0))
            Part(Of ToolStripMenuItem)(Window.DTContainer, "mnuCloseTab").PerformClick()
            Application.DoEvents()
            Assert.False(Window.IsDisposed)
            Assert.Equal(0, Pages.TabCount)
        End Using
    End Sub

    ''' <summary>The texts a user sees: controls, list items and tree nodes.</summary>
    Private Shared Function Texts(ByVal Parent As Control) As List(Of String)
        Dim Result As New List(Of String)
        For Each Child As Control In Parent.Controls
            Result.Add(Child.Text)
            If TypeOf Child Is ListView Then Result.AddRange(From Item As ListViewItem In CType(Child, ListView).Items Select Item.Text)
            If TypeOf Child Is TreeView Then Result.AddRange(Texts(CType(Child, TreeView).Nodes))
            Result.AddRange(Texts(Child))
        Next
        Return Result
    End Function

    Private Shared Function Texts(ByVal Nodes As TreeNodeCollection) As List(Of String)
        Dim Result As New List(Of String)
        For Each Node As TreeNode In Nodes
            Result.Add(Node.Text)
            Result.AddRange(Texts(Node.Nodes))
        Next
        Return Result
    End Function

    ''' <summary>A part of the window that the program keeps to itself (a menu or menu item of the side view or desktop).</summary>
    Private Shared Function Part(Of T)(ByVal Owner As Object, ByVal Name As String) As T
        Return CType(Owner.GetType.GetProperty(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Owner, Nothing), T)
    End Function

    ''' <summary>Raises a control's own mouse event (OnMouseUp, OnDoubleClick ...) as the user's click does.</summary>
    Private Shared Sub Raise(ByVal Target As Control, ByVal Name As String, ByVal e As EventArgs)
        Target.GetType.GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Picks a layout and one of its catalogues in the side view as the user clicks them; its tree once filled.</summary>
    Private Shared Function Catalogue(ByVal Window As BCHost.MainWindow, ByVal LayoutID As String, ByVal Name As String) As TreeView
        Window.BCSideView.RefreshLayout(LayoutID)
        WaitUntil(Function() Window.BCSideView.Enabled)
        Dim Catalogues As ContextMenuStrip = Part(Of ContextMenuStrip)(Find(Of Control)(Window.BCSideView, "BCTab"), "mnuItems")
        Catalogues.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Name).PerformClick()
        WaitUntil(Function() Window.BCSideView.Enabled)
        Return Find(Of TreeView)(Window.BCSideView, "trvMain")
    End Function

    ''' <summary>The names of the side view's layouts, in the order it shows them.</summary>
    Private Shared Function Layouts(ByVal Window As BCHost.MainWindow) As String()
        Dim List As ListView = Find(Of Control)(Window.BCSideView, "BCLayout").Controls.Find("ListItems", True).OfType(Of ListView).First
        Return (From Item As ListViewItem In List.Items Select Item.Text).ToArray
    End Function

    Private Shared Function Node(ByVal Tree As TreeView, ByVal Text As String) As TreeNode
        Dim All As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Nothing
        All = Function(Nodes) Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(All(n.Nodes)))
        WaitUntil(Function() All(Tree.Nodes).Any(Function(n) n.Text = Text))
        Return All(Tree.Nodes).First(Function(n) n.Text = Text)
    End Function

    ''' <summary>Right-clicks a tree node and clicks an item of the menu that the side view shows for it.</summary>
    Private Shared Sub ClickMenu(ByVal Window As BCHost.MainWindow, ByVal Node As TreeNode, ByVal Text As String)
        Node.TreeView.SelectedNode = Node
        Raise(Node.TreeView, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, Node.Bounds.X + 2, Node.Bounds.Y + 2, 0))
        Dim Menu As ContextMenuStrip = Part(Of ContextMenuStrip)(Window.BCSideView, "mnuMain")
        Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Text).PerformClick()
        Menu.Close()
        WaitUntil(Function() Window.DTContainer.Enabled AndAlso Window.BCSideView.Enabled)
    End Sub

    Private Shared Sub DoubleClick(ByVal Window As BCHost.MainWindow, ByVal Node As TreeNode)
        Node.TreeView.SelectedNode = Node
        Raise(Node.TreeView, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 2, 0, 0))
        WaitUntil(Function() Window.DTContainer.Enabled AndAlso Window.BCSideView.Enabled)
    End Sub

    ''' <summary>A catalogue's tree root menu item of finding: the phrase typed in the find dialog (BCFind) once it is shown, OK.</summary>
    Private Shared Function FindInTree(ByVal Window As BCHost.MainWindow, ByVal LayoutID As String, ByVal Name As String, ByVal Item As String, ByVal Phrase As String) As TreeView
        Dim Tree As TreeView = Catalogue(Window, LayoutID, Name)
        OnDialog = Function(Dlg)
                       If TypeOf Dlg IsNot BCViews.BCFind Then Return False
                       Find(Of ComboBox)(Dlg, "cmbSearchLine").Text = Phrase
                       Find(Of Button)(Dlg, "btnOk").PerformClick()
                       Return True
                   End Function
        ClickMenu(Window, Tree.Nodes(0), Item)
        WaitUntil(Function() Window.BCSideView.Enabled AndAlso Tree.Nodes(1).Text.EndsWith(Phrase))
        Return Tree
    End Function

    Private Shared Function Tabs(ByVal Window As BCHost.MainWindow) As TabControl
        Return Find(Of TabControl)(Window.DTContainer, "DTtab")
    End Function

    ''' <summary>The view on a desktop tab; the selected tab's.</summary>
    Private Shared Function View(ByVal Page As TabPage) As Control
        Return CType(Page, BCViews.BCTabPage).GetBCControl
    End Function

    Private Shared Function DesktopView(ByVal Window As BCHost.MainWindow) As Control
        Return View(Tabs(Window).SelectedTab)
    End Function

    ''' <summary>A bank card opened on the desktop loads under the busy indicator, a window of the program's own UI thread
    ''' (under Mono a second UI thread's paints race with it and end the program), closed once the card is loaded.</summary>
    <Fact>
    Public Sub CardLoadsUnderABusyIndicatorOfTheProgramsOwnThread()
        Using Window As BCHost.MainWindow = Desktop()
            Dim Shown As New List(Of Form)
            ' The desktop is enabled again just before the indicator is closed.
            AddHandler Window.DTContainer.EnabledChanged,
                Sub(s, e) If Window.DTContainer.Enabled Then Shown.AddRange(From f In Application.OpenForms.OfType(Of BCViews.frmBusyIndicator).ToArray Where f.IsHandleCreated AndAlso Not f.InvokeRequired AndAlso f.Visible)
            DoubleClick(Window, Node(Catalogue(Window, "L00001011", "Bankai"), "AB SEB bankas"))
            Assert.Equal("BankView", DesktopView(Window).GetType.Name)
            Assert.NotEmpty(Shown)
            Assert.Empty(Application.OpenForms.OfType(Of BCViews.frmBusyIndicator))
        End Using
    End Sub

    ''' <summary>A bank card's "Naujas" puts the card back on the desktop under its new key; the card's next load shows
    ''' one busy indicator and closes it.</summary>
    <Fact>
    Public Sub CardReopenedUnderANewKeyClosesTheBusyIndicatorOfItsNextLoad()
        Using Window As BCHost.MainWindow = Desktop()
            DoubleClick(Window, Node(Catalogue(Window, "L00001011", "Bankai"), "AB SEB bankas"))
            Dim Card As Control = DesktopView(Window)
            Find(Of Button)(Card, "btnNew").PerformClick()
            Assert.Same(Card, DesktopView(Window))
            Card.GetType.GetMethod("RunWorkerAsync", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Card, {New BCViews.BCBaseUC.delegateFillAsync(Sub() Application.DoEvents()), Nothing, False})
            WaitUntil(Function() Window.DTContainer.Enabled)
            Assert.Empty(Application.OpenForms.OfType(Of BCViews.frmBusyIndicator))
        End Using
    End Sub

End Class
