Imports Xunit
Imports System.Windows.Forms

''' <summary>BCCommonUI's catalogues and cards through their UIOs and views.</summary>
Public Class CommonTests
    Implements IDisposable

    ''' <summary>Texts of message boxes that came up (and were closed at once) during these tests.</summary>
    Private Shared ReadOnly Messages As New List(Of String)
    Private Shared WithEvents Guard As New Timer With {.Interval = 300}

    Private ReadOnly UICulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
    Private ReadOnly Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    ''' <summary>An error painting a control meanwhile (Mono's text box) is printed; unhandled, Mono would close every window.</summary>
    Shared Sub New()
        AddHandler Application.ThreadException, Sub(s, e) Console.WriteLine("UI EXCEPTION: " & e.Exception.Message)
    End Sub

    ''' <summary>
    ''' The views run as on a Lithuanian desktop (UI culture lt-LT: the forms keep their built-in texts);
    ''' afterwards the test's forms are closed and the cultures are restored.
    ''' </summary>
    Public Sub New()
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        Guard.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Frm As Form In Shown
            Frm.Dispose()
        Next
        Shown.Clear()
        Guard.Stop()
        Threading.Thread.CurrentThread.CurrentUICulture = UICulture
        Threading.Thread.CurrentThread.CurrentCulture = Culture
    End Sub

    ''' <summary>How the user answers the next modal dialog of a type, once it is shown.</summary>
    Private Shared ReadOnly Answers As New Dictionary(Of Type, Action(Of Form))

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        Dim Dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) Answers.ContainsKey(f.GetType))
        If Dialog IsNot Nothing Then
            Dim Answer As Action(Of Form) = Answers(Dialog.GetType)
            Answers.Remove(Dialog.GetType) : Answer(Dialog)
        End If
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Frm.GetType.Name <> "MessageBoxForm" Then Continue For
            Messages.Add(String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                          Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Console.WriteLine("MESSAGE BOX: " & Messages.Last)
            Frm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Puts a view on a form as the desktop does and waits for its background fill. A message box
    ''' that pops up meanwhile is closed and its text fails the test.
    ''' </summary>
    Private Shared ReadOnly Shown As New List(Of Form)
    Private Shared Function Open(ByVal View As Control) As Control
        Messages.Clear()
        Dim Started, Done As Boolean
        If TypeOf View Is BCViews.BCBaseUC Then
            AddHandler CType(View, BCViews.BCBaseUC).BWorkerStart, Sub(s, e) Started = True
            AddHandler CType(View, BCViews.BCBaseUC).BWorkerComplete, Sub(s, e) Done = True
        End If
        Dim Frm As Form = TryCast(View, Form)
        If Frm Is Nothing Then
            Frm = New Form With {.Width = 900, .Height = 700}
            View.Dock = DockStyle.Fill
            Frm.Controls.Add(View)
        End If
        Shown.Add(Frm)
        Frm.Show()
        Application.DoEvents()
        Dim Until As Date = Now.AddSeconds(20)
        While Started AndAlso Not Done AndAlso Now < Until
            Application.DoEvents()
        End While
        Application.DoEvents()
        Return View
    End Function

    ''' <summary>The view's own Save button, pressed as the user does.</summary>
    Private Shared Sub PressSave(ByVal View As Control)
        Dim Btn As Button = CType(View.Controls.Find("btnSave", True)(0), Button)
        Btn.Enabled = True
        Btn.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Behind the log-in as sa, whatever user name an earlier test left in the settings.</summary>
    Private Shared Function Ready() As BCSystem2007.BCMainUI
        BCSystem2007.BCSystem.BCSettings.UserSettings.Name = "sa"
        Return LoggedIn()
    End Function

    ''' <summary>Dates and numbers written as on a Lithuanian desktop (LANG=lt_LT), as the cards' lists send their periods.</summary>
    Private Shared Sub LithuanianDesktop()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("lt-LT")
    End Sub

    ''' <summary>A double-click on a list's item, as the user reloads a list through its "More" row.</summary>
    Private Shared Sub DoubleClick(ByVal Lvw As ListView, ByVal Item As ListViewItem)
        Item.Selected = True
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Lvw, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>The list (tab) named Key that a view filled.</summary>
    Private Shared Function List(ByVal View As Control, ByVal Key As String) As ListView
        Return View.Controls.Find(Key, True).OfType(Of ListView).First
    End Function

    <Fact>
    Public Sub FirmCardShowsItsListsAndSavesEdits()
        Dim Firms As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0000100")
        Dim Group As DataRow = Firms.GetBCObjectList("").Table.Select("Preview = 'Klientai'")(0)
        Dim Client As DataRow = Firms.GetBCObjectList(Group("OIDR").ToString).Table.Rows(0)
        Dim View As Control = Open(Firms.PrepareBCObjectForDesktop(Client("OIDR").ToString))
        Assert.IsType(Of BCCommonUI.FirmView)(View)
        Assert.Equal("LT730000000000000002", List(View, "Accounts").Items(0).Text)
        Assert.Equal("Petraitis", List(View, "FirmContacts").Items(0).SubItems(1).Text)
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Fields("Tel") = "+370 37 211 111"
        PressSave(View)
        Assert.Empty(Messages)
        Assert.Equal("+370 37 211 111", Firms.GetBCObject(Client("OIDR").ToString).Fields("Tel"))
    End Sub

    <Fact>
    Public Sub CurrencyCardListsRatesAndTheRateDialogAddsOne()
        Dim Currencies As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0002200")
        Dim Usd As DataRow = Currencies.GetBCObjectList("").Table.Select("Code = 'USD'")(0)
        Dim View As Control = Open(Currencies.PrepareBCObjectForDesktop(Usd("OIDR").ToString))
        Assert.Equal(1, List(View, "lvwCurrencyRates").Items.Count)
        ' The host's currency-rate dialog (CurrencyUIO_ShowCurrencyRateDialog) for a day without a rate.
        Dim Day As Date = Today.AddDays(-1)
        Dim Rates As DataTable = Currencies.Properties("GetCurrencyRates", String.Format("'{0}','{1:yyyyMMdd}','{1:yyyyMMdd}'", Usd("OIDR"), Day)).Table
        Dim Dialog As New BCCommonUI.CurrencyRateView With {.ParentRow = CType(View, BCViews.BCBaseUC).BCObjectUIO.Row, .TableSource = Rates, .BCObjectUIO = Currencies}
        Open(Dialog)
        Dialog.Controls.OfType(Of DateTimePicker).First.Value = Day
        Dialog.Controls.OfType(Of TextBox).First.Text = "1.1"
        PressSave(Dialog)
        Assert.Empty(Messages)
        Assert.Equal(1.1D, CDec(Currencies.Properties("GetCurrencyRates", String.Format("'{0}','{1:yyyyMMdd}','{1:yyyyMMdd}'", Usd("OIDR"), Day)).Row("currencyRate")))
    End Sub

    <Fact>
    Public Sub GoodCardShowsItsUnitsAndSavesThePrice()
        Dim Goods As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0000200")
        Dim Group As DataRow = Goods.GetBCObjectList("").Table.Select("Preview = 'Prekės'")(0)
        Dim Good As DataRow = Goods.GetBCObjectList(Group("OIDR").ToString).Table.Select("Preview LIKE '%Kava'")(0)
        Dim View As Control = Open(Goods.PrepareBCObjectForDesktop(Good("OIDR").ToString))
        Assert.IsType(Of BCCommonUI.GoodView)(View)
        Assert.Equal("vnt.", List(View, "Measures").Items(0).Text)
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Fields("Price") = 12.5D
        PressSave(View)
        Assert.Empty(Messages)
        Assert.Equal(12.5D, CDec(Goods.GetBCObject(Good("OIDR").ToString).Fields("Price")))
    End Sub

    <Fact>
    Public Sub PriceChangeLowersTheGroupsPricesByPercent()
        Dim Goods As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0000200")
        Dim Group As DataRow = Goods.GetBCObjectList("").Table.Select("Preview = 'Prekės'")(0)
        Dim Before As Decimal = CDec(Goods.GetBCObject("O00002003").Fields("Price"))
        Dim Dialog As Form = Open(New BCCommonUI.frmPriceChange With {.BCObjectUIO = Goods.GetBCObject(Group("OIDR").ToString)})
        CType(Dialog.Controls.Find("rbtDown", True)(0), RadioButton).Checked = True
        Dialog.Controls.Find("txtPrice", True)(0).Text = "7"
        PressSave(Dialog)
        Assert.Empty(Messages)
        Assert.Equal(Math.Round(Before * 0.93D, 2), CDec(Goods.GetBCObject("O00002003").Fields("Price")))
    End Sub

    <Fact>
    Public Sub BankCardListsItsClientsAndSavesEdits()
        Dim Banks As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0000300")
        Dim Active As DataTable = Banks.GetBCObjectList("").Table
        Assert.Empty(Active.Select("Preview = 'Senasis bankas'"))
        Dim Bank As DataRow = Active.Select("Preview = 'Swedbank, AB'")(0)
        Dim View As Control = Open(Banks.PrepareBCObjectForDesktop(Bank("OIDR").ToString))
        Assert.Equal("UAB ""Klientas""", List(View, "lvwFirms").Items(0).Text)
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Fields("Street") = "Konstitucijos pr. 20A"
        PressSave(View)
        Assert.Empty(Messages)
        Assert.Equal("Konstitucijos pr. 20A", Banks.GetBCObject(Bank("OIDR").ToString).Fields("Street"))
    End Sub

    <Fact>
    Public Sub ReferenceItemIsAddedUnderItsKind()
        Dim References As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0001600")
        Dim Kind As DataRow = References.GetBCObjectList("").Table.Select("Preview = 'Matavimo vienetai'")(0)
        Dim Measures As BCSystem2007.BCObjectUIO = MainUI.GetObjectUI(Kind("OIDR").ToString)
        Dim Item As BCSystem2007.BCObjectUIO = Measures.GetBCObject("")
        Dim View As Control = Open(References.PrepareBCObjectForDesktop(Item))
        Assert.IsType(Of BCCommonUI.frmReference)(View)
        Item.Fields("Code") = "m"
        Item.Fields("Name") = "metras"
        PressSave(View)
        Assert.Empty(Messages)
        Assert.Single(Measures.GetBCObjectList(Kind("OIDR").ToString).Table.Select("Preview = 'metras'"))
    End Sub

    <Fact>
    Public Sub GoodsSettingIsSavedAndReadByTheApplication()
        Dim Administration As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0001800")
        Dim Node As DataRow = Administration.GetBCObjectList("O00018000").Table.Select("OIDR = 'O0001802'")(0)
        Dim View As Control = Open(Administration.PrepareBCObjectForDesktop(Node("OIDR").ToString))
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Fields("StructuredCode") = True
        PressSave(View)
        Assert.Empty(Messages)
        Assert.True(CBool(MainUI.GetObjectUIO("O00018021").Fields("StructuredCode")))
    End Sub

    ''' <summary>The card of the first person of the "Klientai" group, as the tree opens it; Group is that group's row.</summary>
    Private Shared Function FirstClientsCard(ByVal Persons As BCSystem2007.BCObjectUIO, ByRef Group As DataRow) As Object
        Group = Persons.GetBCObjectList("").Table.Select("Preview = 'Klientai'")(0)
        Dim Person As DataRow = Persons.GetBCObjectList(Group("OIDR").ToString, Group).Table.Rows(0)
        Return Persons.PrepareBCObjectForDesktop(Person("OIDR").ToString)
    End Function

    <Fact>
    Public Sub PersonCardShowsAccountsAndANewPersonIsSavedInTheGroup()
        Dim Persons As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0001402")
        Dim Group As DataRow = Nothing
        Dim View As Control = Open(FirstClientsCard(Persons, Group))
        Assert.IsType(Of BCCommonUI.PersonalView)(View)
        Assert.Equal("LT120000000000000099", List(View, "ACC").Items(0).Text)
        ' A new person in the group, as the tree's "new person" item opens it.
        Dim NewPerson As BCSystem2007.BCObjectUIO = Persons.GetBCObject("")
        NewPerson.Fields("ParentID") = Group("ID")
        NewPerson.Fields("Name") = "Rasa"
        NewPerson.Fields("LastName") = "Rasaitė"
        View = Open(Persons.PrepareBCObjectForDesktop(NewPerson))
        PressSave(View)
        Assert.Empty(Messages)
        Assert.Single(Persons.GetBCObjectList(Group("OIDR").ToString, Group).Table.Select("Preview = 'Rasa Rasaitė'"))
    End Sub

    <Fact>
    Public Sub NewRoleIsSavedAndGetsAComponentPermission()
        Dim Security As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0001500")
        Dim View As Control = Open(Security.PrepareBCObjectForDesktop(String.Empty))
        View.Controls.Find("txtUser", True)(0).Text = "Vadybininkai"
        PressSave(View)
        Assert.Empty(Messages)
        Assert.Single(Security.GetBCObjectList("").Table.Select("Preview = 'Vadybininkai' AND OType = 'Group'"))
        ' The Permission frame's check boxes store the role's permission on a component.
        Dim Access As New BCSystem2007.BCSecurity.BCPermission With {.SelectPermission = True, .InsertPermission = True}
        Assert.Equal(0, Security.BCSecurity.SetPermission("CBanks", Access, "Vadybininkai").ErrCode)
        Dim Components As BCCommonUI.ComponentUIO = MainUI.GetObjectUI("O0000900")
        Components.SecName = "Vadybininkai"
        Dim Common As DataRow = Components.GetBCObjectList("").Table.Select("Preview = 'Bendrieji duomenys'")(0)
        Dim Banks As DataRow = Components.GetBCObjectList(Common("OIDR").ToString, Common).Table.Select("ComponentID = 'CBanks'")(0)
        Assert.NotEqual(0, CInt(Banks("Access")))
    End Sub

    <Fact>
    Public Sub PrintableTagsCarryOurFirmItsBankAndSumsInWords()
        Dim Firms As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0000100")
        ' Authorize keeps the registered firm's row for the tags; the licence check stops it before that here.
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = MainUI.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Tags As BCSystem2007.documentTags = Firms.GetBCObject("O00001003").PrintableDocumentTags(False)
        Dim Tag = Function(Key As String, Field As String) Tags.plainTags.First(Function(t) t.Key = Key).plainTags.First(Function(t) t.FieldName = Field).TagValue()
        Assert.Equal("300000001", Tag("Company", "Code"))
        Assert.Equal("LT120000000000000001", Tag("BankAccount", "AccountNumber"))
        Assert.StartsWith("Vienas šimtas dvidešimt trys", MainUI.GetSumByWords(123.45D, "EUR"))
    End Sub

    <Fact>
    Public Sub PeriodicProcedureIsSwitchedOnAndScheduled()
        ' The tree hands the menu of the system settings node to the object of its OIDR (O0001801).
        Dim Administration As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0001801")
        Dim View As New BCCommonUI.PeriodicalActionsView With {.BCObjectUIO = Administration.GetBCObject("O0001801")}
        Open(View)
        Dim Jobs As ListView = List(View, "lvwPeriodicalActions")
        Assert.Equal(2, Jobs.Items.Count)
        Assert.Equal("Periodinių procedūrų tarnyba įjungta", View.Controls.Find("lblState", True)(0).Text)
        Dim Job As DataRow = Jobs.Items.Cast(Of ListViewItem).Select(Function(i) CType(i.Tag, DataRow)).First(Function(r) Not CBool(r("IsEnabled")))
        Dim Item As Form = Open(New BCCommonUI.PeriodicalActionItemView With {.Row = Job, .BCObjectUIO = View.BCObjectUIO})
        CType(Item.Controls.Find("chkIsEnabled", True)(0), CheckBox).Checked = True
        CType(Item.Controls.Find("dtpFirstRunOn", True)(0), BCViews.BCDate).Value = #1/15/2027 4:30:00 AM#
        PressSave(Item)
        Assert.Empty(Messages)
        Dim Saved As DataRow = Administration.Properties("GetScheduledJobs", "'lt-LT'").Table.Select("ID = " & Job("ID").ToString)(0)
        Assert.True(CBool(Saved("IsEnabled")))
        Assert.Equal(#1/15/2027 4:30:00 AM#, CDate(Saved("FirstRunOn")))
        Assert.Equal(#1/15/2027 4:30:00 AM#, CDate(Saved("NextRunOn")))
    End Sub

    <Fact>
    Public Sub ConsistencyCheckRunsEachCheck()
        Dim View As New BCCommonUI.CheckConsistencyView With {.BCObjectUIO = Ready.GetObjectUI("O0001800").GetBCObject("O0001801")}
        Open(View)
        CType(View.Controls.Find("btnCheck", True)(0), Button).PerformClick()
        Dim Results = List(View, "lvwCheckResult").Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToList
        Assert.True(Results.Count >= 3)
        Assert.DoesNotContain(Results, Function(r) r.StartsWith("Tikrinimo klaida"))
    End Sub

    <Fact>
    Public Sub DatabaseIsRestoredFromABackupItMade()
        Dim Runner As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0001300")
        Dim Backup As DalriVan.BOResult = MainUI.Properties("BackUpDB", "NONE", String.Empty, False)
        Assert.Equal(0, Backup.ErrCode)
        Assert.True(IO.File.Exists(Backup.Row(0).ToString))
        ' A firm saved after the backup is gone once the database is restored from it; the backup stays listed.
        Dim Firms As BCSystem2007.BCObjectUIO = MainUI.GetObjectUI("O0000100")
        Dim Firm As BCSystem2007.BCObjectUIO = Firms.GetBCObject(String.Empty)
        Firm.Fields("Name") = "UAB ""Po kopijos""" : Firm.Fields("Code") = "300000099"
        Assert.Equal(0, Firm.Save().ErrCode)
        Dim Listed As DataRow = Runner.GetBCObjectList("O00013001").Table.Select("Preview = '" & Backup.Row(0).ToString & "'")(0)
        Dim Menu As New ContextMenuStrip
        Runner.GetMenu(New BCViews.BCTreeNode With {.Row = Listed}, Menu.Items)
        Menu.Items(0).PerformClick()
        Assert.Empty(Firms.FindObject("Po kopijos").Table.Rows)
        Assert.Single(Runner.GetBCObjectList("O00013001").Table.Select("Preview = '" & Backup.Row(0).ToString & "'"))
        IO.File.Delete(Backup.Row(0).ToString)
    End Sub

    <Fact>
    Public Sub UserActionCentreOpensWithTheRegisteredHistoryKinds()
        Dim Opened As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Opened = CType(e.Form, Control)
        AddHandler Ready.AddBCObjectToDesktop, Handler
        CType(MainUI.GetObjectUI("O0002800"), DalriVan.IBCCommonOwnerView).PutViewToDeskTop("O0002800", String.Empty)
        RemoveHandler MainUI.AddBCObjectToDesktop, Handler
        Assert.IsType(Of BCCommonUI.UserActionCenterView)(Open(Opened))
        ' No module of this repository registers a history kind (an O0002800 view extender), so the list stays empty.
        Assert.Empty(CType(Opened.Controls.Find("cmbHistoryType", True)(0), ComboBox).Items)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub BankRatesOfADayAreListedAndWrittenAsDayRates()
        Dim Currencies As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0002200")
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency = "EUR"
        ' As the catalogue's "rates from the bank" item opens it; the rates come from the bank's service (its stand-in).
        Dim View As Control = Open(New BCCommonUI.CurrencyInternetRatesView With {.BCObjectUIO = Currencies.GetBCObject(String.Empty)})
        Find(Of BCBaseViews.BCDate)(View, "dtpDate").Value = #1/3/2025#
        Find(Of Button)(View, "btnFill").PerformClick()
        Dim Rates As ListView = List(View, "lvwRates")
        Dim Usd As ListViewItem = Rates.Items.Cast(Of ListViewItem).First(Function(i) CType(i.Tag, DataRow)("FCurrencyCode").ToString = "USD")
        Assert.Equal(1.0299D, CDec(CType(Usd.Tag, DataRow)("RateService")))
        Usd.Selected = True
        Rates.ContextMenuStrip.Items("mnuWriteRate").PerformClick()
        Assert.Empty(Messages)
        Dim Usd1 As DataRow = Currencies.GetBCObjectList("").Table.Select("Code = 'USD'")(0)
        Assert.Equal(1.0299D, CDec(Currencies.Properties("GetCurrencyRates", String.Format("'{0}','20250103','20250103'", Usd1("OIDR"))).Row("currencyRate")))
    End Sub

    <Fact>
    Public Sub GoodCardBuildsItsEditorsAndSavesWhatIsTyped()
        Dim Goods As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0000200")
        Dim View As Control = Open(Goods.PrepareBCObjectForDesktop("O00002003"))
        Dim Grid As BCViews.BCGrid = Find(Of BCViews.BCGrid)(View, "BcGrid")
        Assert.NotNull(Grid.GetControl("Price"))
        Grid.GetControl("Comment").Text = "Valandinis įkainis"
        PressSave(View)
        Assert.Empty(Messages)
        Assert.Equal("Valandinis įkainis", Goods.GetBCObject("O00002003").Fields("Comment"))
    End Sub

    <Fact>
    Public Sub GoodCardListsItsRestAndMovement()
        LithuanianDesktop()
        Dim View As Control = Open(Ready.GetObjectUI("O0000200").PrepareBCObjectForDesktop("O00002002"))
        ' Kava: 10 kg bought, 2 kg of them sold.
        Dim Rests As ListView = List(View, "Rests")
        DoubleClick(Rests, Rests.Items(0))
        Assert.Equal({"8", "8"}, From i As ListViewItem In Rests.Items Select i.SubItems(8).Text)
        Dim Traffic As ListView = List(View, "Traffic")
        DoubleClick(Traffic, Traffic.Items(0))
        Dim Numbers As String() = (From i As ListViewItem In Traffic.Items Select i.SubItems("Number").Text).ToArray
        Assert.Contains("PIR-0001", Numbers) : Assert.Contains("PR-0001", Numbers)
    End Sub

    <Fact>
    Public Sub PackAddedOnTheGoodCardIsListedWithItsCategoryAndType()
        Dim View As Control = Open(Ready.GetObjectUI("O0000200").PrepareBCObjectForDesktop("O00002002"))
        Dim Packs As ListView = List(View, "GoodPacks")
        Answers(GetType(BCCommonUI.frmGoodPack)) = Sub(Dlg)
                                                       Find(Of BCViews.txtSelect)(Dlg, "txtPackCategory").SelectedRow = MainUI.GetObjectUI("O0001632").GetBCObjectList("O0001632").Table.Rows(0)
                                                       Find(Of BCViews.txtSelect)(Dlg, "txtPackType").SelectedRow = MainUI.GetObjectUI("O0001633").GetBCObjectList("O0001633").Table.Rows(0)
                                                       Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtWeight").TextBox.Text = "250"
                                                       Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                   End Sub
        Packs.ContextMenuStrip.Items("mnuPack_Add").PerformClick()
        Assert.Empty(Answers) : Assert.Empty(Messages)
        Assert.Equal({"Dėžė", "Kartoninė"}, {Packs.Items(0).Text, Packs.Items(0).SubItems(1).Text})
    End Sub

    <Fact>
    Public Sub GoodCardTakesABRTemplateForAKind()
        Dim View As Control = Open(Ready.GetObjectUI("O0000200").PrepareBCObjectForDesktop("O00002002"))
        Dim Templates As ListView = List(View, "BRTemplates")
        Assert.Equal({"Pardavimas", "Savikaina", "Pirkimas"}, From i As ListViewItem In Templates.Items Select i.Text)
        Templates.Items(0).Selected = True
        ' "Taisyti" on the sale kind: the template is picked in its selector's tree (Kasos šablonai, Prekių pardavimas), then saved.
        Answers(GetType(BCCommonUI.frmGoodProperty)) =
            Sub(Dlg) Dlg.BeginInvoke(Sub()
                                         Answers(GetType(BCViews.BCSelect)) = Sub(Sel) PickInTree(CType(Sel, BCViews.BCSelect), "Kasos šablonai", "Prekių pardavimas")
                                         Dim All As Func(Of Control, IEnumerable(Of Control)) = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(All(k)))
                                         Find(Of Button)(All(Dlg).OfType(Of BCViews.txtSelect).First(Function(t) CStr(CType(t.Tag, DataRow)("Name")) = "BRTemplateID"), "btnSelect").PerformClick()
                                         Find(Of Button)(Dlg, "btnSave").PerformClick()
                                     End Sub)
        MenuOf(Templates).Items("mnuEdit").PerformClick()
        Assert.Empty(Answers) : Assert.Empty(Messages)
        Assert.Equal("Prekių pardavimas", List(View, "BRTemplates").Items(0).SubItems(1).Text)
    End Sub

    ''' <summary>A selector's tree: the folder's children are loaded, and the item is clicked and taken with "Pasirinkti".</summary>
    Private Shared Sub PickInTree(ByVal Sel As BCViews.BCSelect, ByVal Folder As String, ByVal Item As String)
        Dim Tree As TreeView = Find(Of TreeView)(Sel, "trvMain")
        WaitUntil(Function() Tree.Nodes.Count > 1 AndAlso Tree.Nodes(1).Nodes.Count > 0)
        Tree.SelectedNode = Tree.Nodes(1).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = Folder)
        CType(Sel.BCSideView, BCViews.BCSideView).RefreshNode(CType(Tree.SelectedNode, BCViews.BCTreeNode))
        WaitUntil(Function() Tree.SelectedNode.Nodes.Count > 0)
        Tree.SelectedNode = Tree.SelectedNode.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = Item)
        GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tree, {New TreeNodeMouseClickEventArgs(Tree.SelectedNode, MouseButtons.Left, 1, 0, 0)})
        Find(Of Button)(Sel, "btnSelect").PerformClick()
    End Sub

    <Fact>
    Public Sub GoodCardShowsItsGroupsTemplateAsInherited()
        ' The group "Prekės" takes "Kasos pajamos" for purchases, as its card's template dialog saves it (O0000800).
        Dim Template As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0000800").GetBCObject("")
        Template.Fields("GoodID") = 1 : Template.Fields("GoodBRTemplateTypeID") = 3 : Template.Fields("BRTemplateID") = 4
        Assert.Equal(0, Template.Save(Nothing).ErrCode)
        Try
            Dim View As Control = Open(MainUI.GetObjectUI("O0000200").PrepareBCObjectForDesktop("O00002003"))
            Assert.Equal("Kasos pajamos (šablonas paveldėtas)", List(View, "BRTemplates").Items(2).SubItems(1).Text)
        Finally
            Template.DeleteBCObject(False)
        End Try
    End Sub

    <Fact>
    Public Sub NewGoodInACodedGroupGetsTheNextStructuredCode()
        ' The goods setting "StructuredCode" on, and a group coded 7 (a new good takes the log-in firm's currency).
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = Ready.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Settings As BCSystem2007.BCObjectUIO = CType(Ready.GetObjectUIO("O00018021"), BCSystem2007.BCObjectUIO)
        Settings.Fields("StructuredCode") = True
        Assert.Equal(0, Settings.Save(Nothing).ErrCode)
        Dim Goods As BCSystem2007.BCObjectUIO = MainUI.GetObjectUI("O0000200")
        Dim Group As BCSystem2007.BCObjectUIO = Goods.GetBCObject("")
        Group.Fields("GroupFlag") = 1 : Group.Fields("ParentID") = 0 : Group.Fields("Code") = "7" : Group.Fields("Name") = "Arbatos"
        Assert.Equal(0, Group.Save(Nothing).ErrCode)
        Dim Node As New BCViews.BCTreeNode With {.Row = Goods.GetBCObjectList("").Table.Select("Preview = 'Arbatos'")(0)}
        ' "Nauja prekė" on the group: the first good's code is left for the user to finish, the next one follows it.
        Dim Codes As New List(Of String)
        For Each Name As String In {"Žalioji arbata", "Juodoji arbata"}
            Dim View As Control = Nothing
            Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) View = CType(e.Form, Control)
            AddHandler MainUI.AddBCObjectToDesktop, Handler
            Dim Menu As New ContextMenuStrip
            Goods.GetMenu(Node, Menu.Items)
            Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Nauja prekė").PerformClick()
            RemoveHandler MainUI.AddBCObjectToDesktop, Handler
            Dim Good As BCSystem2007.BCObjectUIO = CType(Open(View), BCViews.BCBaseUC).BCObjectUIO
            Codes.Add(Good.Fields("Code").ToString)
            If Codes.Count = 1 Then Good.Fields("Code") = "7001"
            Good.Fields("Name") = Name
            PressSave(View)
            Assert.Empty(Messages)
        Next
        Assert.Equal({"7???", "7002"}, Codes)
        Assert.Equal({"7001", "7002"}, From Row As DataRow In Goods.GetBCObjectList(CStr(Node.Row("OIDR"))).Table.Rows Order By Row("Code") Select CStr(Row("Code")))
    End Sub

    <Fact>
    Public Sub GoodCardOnTheDesktopShowsTheStructuredCodeOfANewAndACopiedGood()
        ' The goods setting "StructuredCode" on, a group coded 64 and its good 64005.
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = Ready.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Settings As BCSystem2007.BCObjectUIO = CType(MainUI.GetObjectUIO("O00018021"), BCSystem2007.BCObjectUIO)
        Settings.Fields("StructuredCode") = True
        Assert.Equal(0, Settings.Save(Nothing).ErrCode)
        Dim Goods As BCSystem2007.BCObjectUIO = MainUI.GetObjectUI("O0000200")
        Dim Group As BCSystem2007.BCObjectUIO = Goods.GetBCObject("")
        Group.Fields("GroupFlag") = 1 : Group.Fields("ParentID") = 0 : Group.Fields("Code") = "64" : Group.Fields("Name") = "Sultys"
        Assert.Equal(0, Group.Save(Nothing).ErrCode)
        Dim Good As BCSystem2007.BCObjectUIO = Goods.GetBCObject("")
        Good.Fields("GroupFlag") = 0 : Good.Fields("ParentID") = Group.Fields("ID") : Good.Fields("Code") = "64005" : Good.Fields("Name") = "Obuolių sultys"
        Good.Fields("MeasureID") = 1 : Good.Fields("CurrencyID") = 1
        Assert.Equal(0, Good.Save(Nothing).ErrCode)
        ' "Nauja prekė" on the group, its card on the desktop of the program's window (its busy indicator disables the desktop
        ' while the card fills); saved, the card's copy button.
        Dim Host As Object = BCSystem2007.BCMainUI.BCInterface
        Dim Window As New BCHost.MainWindow(MainUI)
        Shown.Add(Window)
        Window.Show()
        Try
            Dim Menu As New ContextMenuStrip
            Goods.GetMenu(New BCViews.BCTreeNode With {.Row = Goods.GetBCObjectList("").Table.Select("Preview = 'Sultys'")(0)}, Menu.Items)
            Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Nauja prekė").PerformClick()
            Dim Card As Control = CType(Find(Of TabControl)(Window.DTContainer, "DTtab").SelectedTab, BCViews.BCTabPage).GetBCControl
            Dim Grid As BCViews.BCGrid = Find(Of BCViews.BCGrid)(Card, "BcGrid")
            WaitUntil(Function() Window.DTContainer.Enabled AndAlso Grid.GetControl("Code") IsNot Nothing)
            Dim Codes As New List(Of String) From {Grid.GetControl("Code").Text}
            Grid.GetControl("Name").Text = "Vyšnių sultys"
            PressSave(Card)
            Find(Of Button)(Card, "btnNew").PerformClick()
            Codes.Add(Grid.GetControl("Code").Text)
            Assert.Empty(Messages)
            Assert.Equal({"64006", "64007"}, Codes)
        Finally
            Window.GetType.GetProperty("MainUI", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Window, Nothing, Nothing)
            BCSystem2007.BCMainUI.BCInterface = Host
        End Try
    End Sub

    <Fact>
    Public Sub FirmCardListsItsDocumentsContractsAndDiscounts()
        LithuanianDesktop()
        Dim View As Control = Open(Ready.GetObjectUI("O0000100").PrepareBCObjectForDesktop("O00001003"))
        Dim Documents As ListView = List(View, "Traffic")
        DoubleClick(Documents, Documents.Items(0))
        Dim Numbers As String() = (From i As ListViewItem In Documents.Items Select i.SubItems(1).Text).ToArray
        Assert.Contains("PR-0002", Numbers) : Assert.Contains("PIR-0001", Numbers)
        Dim Contracts As ListView = List(View, "FIRM_Contracts")
        DoubleClick(Contracts, Contracts.Items(0))
        Assert.Contains("S-001", From i As ListViewItem In Contracts.Items Select i.Text)
        Assert.Equal("Pastovaus kliento nuolaida", List(View, "Discounts").Items(0).Text)
        Assert.Equal("", List(View, "Discounts").Items(0).SubItems(3).Text)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub ContractSidesPrintTheFirmsDataAndBanks()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = Ready.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Tags As BCSystem2007.documentTags = MainUI.GetObjectUI("O3010100").GetBCObject("O30101001").PrintableDocumentTags(False)
        Dim Tag = Function(Field As String) Tags.plainTags.First(Function(t) t.Key = "Contract").plainTags.First(Function(t) t.FieldName = Field).TagValue()
        Assert.Equal("UAB ""Klientas""", Tag("CustomerOriginalName"))
        Assert.Equal("73000", Tag("CustomerBankCode"))
        Assert.Equal("300000001", Tag("ExecutorOriginalCode"))
    End Sub

    <Fact>
    Public Sub RegistrationListsTheModulesAndTheServiceHasNoCodeForThem()
        Dim Administration As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0001800")
        Dim None As Object() = Nothing
        Dim View As Control = Open(CType(Administration.Properties("GetFirmAithorizationView", None).BCProperty, Control))
        Dim Components As ListView = List(View, "lvwComponents")
        Assert.Equal("  Personalas", Components.Items(0).Text)
        ' Online registration asks the registration service (its stand-in, which refuses) for the firm's codes.
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(
            Find(Of Button)(View, "btnOnlineRegistration"), {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Assert.All(Components.Items.Cast(Of ListViewItem), Sub(i) Assert.NotEqual(String.Empty, i.SubItems(4).Text))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub NewUsersPermissionsAndPasswordAreItsOwn()
        Dim Security As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0001500")
        Dim Role As DataRow = Security.GetBCObjectList("").Table.Select("Preview = 'Buhalteriai'")(0)
        ' As the role's "new user" item opens the card.
        Dim Card As BCCommonUI.frmSecurity = CType(Security.PrepareBCObjectForDesktop(String.Empty), BCCommonUI.frmSecurity)
        Card.BCObjectUIO.Row("ParentID") = Role("ID")
        Open(Card)
        WaitFor(Function() Card.Controls.Find("chkUpdate", True).Any)
        Find(Of BCViews.txtSelect)(Card, "txtSelectWorker").SelectedRow = MainUI.GetObjectUI("O0001401").GetBCObject("O00014011").Row
        Find(Of TextBox)(Card, "txtUser").Text = "vadybininkas"
        PressSave(Card)
        ' A folder of the permissions tree (a layout) is allowed to the new user.
        Dim Tree As TreeView = Find(Of TreeView)(Card, "trvMain")
        Dim Folder As Func(Of TreeNode) = Function() Tree.Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(n.Nodes.Cast(Of TreeNode))).FirstOrDefault(Function(n) n.Text = "Bendrieji duomenys")
        WaitFor(Function() Folder() IsNot Nothing AndAlso Card.Controls.Find("chkUpdate", True).Any)
        Tree.SelectedNode = Folder()
        Find(Of CheckBox)(Card, "chkUpdate").Checked = True
        Assert.NotEqual(0, CInt(MainUI.Properties("DO_Security_GetPermission", "'COMLayout','vadybininkas'").Row("AccessDeny")))
        Assert.Equal(0, CInt(MainUI.Properties("DO_Security_GetPermission", "'COMLayout','sa'").Row("AccessDeny")))
        ' Its password is set, and it logs in with it.
        Answers(GetType(BCViews.Password)) = Sub(Dialog)
                                                 Find(Of TextBox)(Dialog, "txtNewPassword").Text = "Slaptas1"
                                                 Find(Of Button)(Dialog, "btnSave").PerformClick()
                                             End Sub
        Find(Of Button)(Card, "btnChangePassword").PerformClick()
        Assert.Empty(Messages)
        Using Connection As New SqlClient.SqlConnection("Data Source=127.0.0.1;Initial Catalog=BC;User ID=vadybininkas;Password=Slaptas1")
            Connection.Open()
        End Using
    End Sub

    <Fact>
    Public Sub DocumentIsMadeFromAWordTemplateAndSaved()
        Dim Export As BCCommonUI.ExportUIO = Ready.GetObjectUI("O0005000")
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = MainUI.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Client As BCSystem2007.BCObjectUIO = MainUI.GetObjectUI("O0000100").GetBCObject("O00001003")
        Dim NameTag As String = Client.PrintableDocumentTags(True).plainTags.First(Function(t) t.Key = "Company").plainTags.First(Function(t) t.FieldName = "Name").TAG
        ' A Word template of the firms' templates folder, as "new Word template" makes it.
        Dim Folder As DataRow = Export.GetBCObjectList("O0000100Templ").Table.Select("OIDR = 'O0005000T'")(0)
        Dim Template As BCSystem2007.BCObjectUIO = Export.GetBCObject(String.Empty)
        With Template.Row
            .Item("FOID") = "O0000100" : .Item("TYPE") = BCCommonUI.ExportUIO.conTypeWordTemplate : .Item("Name") = "Pažyma"
            .Item("ImageContent") = WordFile("Išdavė " & NameTag)
        End With
        Assert.Equal(0, Template.Save().ErrCode)
        Dim Listed As DataRow = Export.GetBCObjectList(Folder("OIDR").ToString, Folder).Table.Select("Preview = 'Pažyma'")(0)
        ' Printing the firm from the template opens the new document in the Word editor; its Save stores it.
        Dim Opened As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Opened = CType(e.Form, Control)
        AddHandler MainUI.AddBCObjectToDesktop, Handler
        Export.CreateDocumentFromTemplate(Listed("OIDR").ToString, String.Empty, Client)
        RemoveHandler MainUI.AddBCObjectToDesktop, Handler
        Assert.IsType(Of BCCommonUI.frmWordDocument)(Open(Opened))
        PressSave(Opened)
        Assert.Empty(Messages)
        Dim Saved As BCSystem2007.BCObjectUIO = Export.GetObjectUIOByFOIDR(Client.OIDR)
        Assert.Equal("DOCWORD", Saved.Row("TYPE"))
        Using Doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(New IO.MemoryStream(CType(Saved.Row("ImageContent"), Byte())), False)
            Assert.Contains("Išdavė UAB ""Bandymas""", Doc.MainDocumentPart.Document.Body.InnerText)
        End Using
    End Sub

    <Fact>
    Public Sub ExcelTemplateTypedInItsEditorIsSavedToTheCatalogue()
        Dim Export As BCCommonUI.ExportUIO = Ready.GetObjectUI("O0005000")
        Dim Folder As DataRow = Export.GetBCObjectList("O3010100Templ").Table.Select("OIDR = 'O0005000T'")(0)
        ' "New Excel template" on the contracts' templates folder opens the Excel editor; a cell is typed and saved.
        Dim Opened As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Opened = CType(e.Form, Control)
        AddHandler MainUI.AddBCObjectToDesktop, Handler
        Export.GetMenu(New BCViews.BCTreeNode With {.Row = Folder}, New ToolStrip().Items).OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "Naujas dokumento šablonas(Excel)").PerformClick()
        RemoveHandler MainUI.AddBCObjectToDesktop, Handler
        Dim Editor As Control = Open(Opened)
        Find(Of BCCommonUI.WinExcelControl)(Editor, "WinExcelControl").Workbook.ActiveSheet.Cells(1, 1).Value = "Sąskaita"
        Find(Of BCBaseViews.BCTextBoxWithLabel)(Editor, "txtlName").TextBox.Text = "Sąskaitų lentelė"
        PressSave(Editor)
        Assert.Empty(Messages)
        Dim Listed As DataRow = Export.GetBCObjectList(Folder("OIDR").ToString, Folder).Table.Select("Preview = 'Sąskaitų lentelė'")(0)
        Using Book = DocumentFormat.OpenXml.Packaging.SpreadsheetDocument.Open(New IO.MemoryStream(CType(Export.GetBCObject(Listed("OIDR").ToString).Row("ImageContent"), Byte())), False)
            Assert.Equal("Sąskaita", Book.WorkbookPart.WorksheetParts.First.Worksheet.InnerText)
        End Using
        ' Closed as the desktop closes it: its saved-state timer, which sets en-US at each tick, stops.
        CType(Editor, BCViews.BCBaseUC).QueryRemove()
    End Sub

    ''' <summary>An Excel template kept only as an XML Spreadsheet in Content opens in the editor with its cells.</summary>
    <Fact>
    Public Sub ExcelTemplateKeptAsXmlOpensWithItsCellsInTheEditor()
        Dim Export As BCCommonUI.ExportUIO = Ready.GetObjectUI("O0005000")
        Dim Template As BCSystem2007.BCObjectUIO = Export.GetBCObject(String.Empty)
        With Template.Row
            .Item("FOID") = "O3010100" : .Item("TYPE") = BCCommonUI.ExportUIO.conTypeExcelTemplate : .Item("Name") = "Sąskaitų XML"
            .Item("Content") = "<Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet""><Worksheet ss:Name=""Lapas1""><Table>" &
                "<Row><Cell><Data ss:Type=""String"">SA-7</Data></Cell><Cell><Data ss:Type=""Number"">12.5</Data></Cell></Row></Table></Worksheet></Workbook>"
        End With
        Assert.Equal(0, Template.Save().ErrCode)
        Dim Editor As Control = Open(CType(Export.PrepareBCObjectForDesktop(Export.GetBCObject(Template.OIDR)), Control))
        Assert.Empty(Messages)
        Dim Sheet = Find(Of BCCommonUI.WinExcelControl)(Editor, "WinExcelControl").Workbook.ActiveSheet
        Assert.Equal({"SA-7", 12.5}, {Sheet.Cells(1, 1).Value, Sheet.Cells(1, 2).Value})
        CType(Editor, BCViews.BCBaseUC).QueryRemove()
    End Sub

    ''' <summary>The SMTP receiver that tests/run starts (Debian's python3-aiosmtpd): it keeps each message it gets in a maildir.</summary>
    Private Const SmtpPort As String = "18025", MailFolder As String = "/tmp/bc-mail/new"

    ''' <summary>Lets the view work (background fills, sending timer) until Done or 30 seconds.</summary>
    Private Shared Sub WaitFor(ByVal Done As Func(Of Boolean))
        Dim Until As Date = Now.AddSeconds(30)
        While Not Done() AndAlso Now < Until
            Application.DoEvents()
        End While
    End Sub

    <Fact>
    Public Sub EMailCentreSendsAnActToTheSmtpServerAndRegistersItAsSent()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = Ready.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Opened As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Opened = CType(e.Form, Control)
        AddHandler MainUI.AddBCObjectToDesktop, Handler
        ' As the debt adjustment tree's "...el. paštu" item opens it (the kind registered by BookkeepUI).
        DalriVan.BCCommonViews.PutViewToDeskTop("O0002700", "O0002700", "O0202500")
        RemoveHandler MainUI.AddBCObjectToDesktop, Handler
        Dim View As Control = Open(Opened)
        Dim Find = Function(Name As String) View.Controls.Find(Name, True)(0)
        ' The server settings are kept on the computer and point at the SMTP receiver on 127.0.0.1 (with a name and password:
        ' Mono's SmtpClient has no Windows default credentials, which "None" and NTLM use).
        Find("txtServerName").Text = "127.0.0.1" : Find("txtServerPort").Text = SmtpPort : Find("txtSenderEMail").Text = "info@bandymas.lt"
        CType(Find("optBasic"), RadioButton).Checked = True : Find("txtUserName").Text = "info" : Find("txtUserPassword").Text = "bandymas"
        CType(Find("btnSaveSettings"), Button).PerformClick()
        ' The acts of October 2026, sent or not.
        With CType(Find("Period"), BCBaseViews.BCPeriod)
            .DateFrom = #10/1/2026# : .DateTo = #10/31/2026#
        End With
        CType(Find("optAll"), RadioButton).Checked = True
        Dim Documents As ListView = CType(Find("lvwDocuments"), ListView)
        CType(Find("btnFillDocumentList"), Button).PerformClick()
        WaitFor(Function() Documents.Items.Count > 0)
        Dim Act As ListViewItem = Documents.Items.Cast(Of ListViewItem).First(Function(i) CType(i.Tag, DataRow)("Number").ToString = "SA-001")
        ' A subject of this run's own; the generated subject and body are left out.
        Dim Subject As String = "Skolu suderinimo aktas " & Guid.NewGuid.ToString("N")
        Find("txtSubject").Text = Subject : Find("txtBody").Text = "Siunciame skolu suderinimo akta."
        CType(Find("chkGenerateSubject"), CheckBox).Checked = False : CType(Find("chkGenerateBody"), CheckBox).Checked = False
        CType(Find("btnSendByEMail"), Button).PerformClick()
        WaitFor(Function() Act.ImageKey = "CheckedDocument")
        Assert.Empty(Messages)
        Assert.False(CType(Act.Tag, DataRow).IsNull("SentDate"))
        ' The message reached the server, addressed to the client's e-mail.
        WaitFor(Function() IO.Directory.GetFiles(MailFolder).Any(Function(f) IO.File.ReadAllText(f).Contains(Subject)))
        Dim Mail As String = IO.Directory.GetFiles(MailFolder).Select(Function(f) IO.File.ReadAllText(f)).First(Function(t) t.Contains(Subject))
        Assert.Contains("aktai@klientas.lt", Mail)
        ' The register keeps it: the sent acts' list now holds it.
        CType(Find("optSent"), RadioButton).Checked = True
        CType(Find("btnFillDocumentList"), Button).PerformClick()
        WaitFor(Function() Documents.Items.Count > 0 AndAlso Documents.Items(0) IsNot Act)
        Assert.Contains("SA-001", From i As ListViewItem In Documents.Items Select CStr(CType(i.Tag, DataRow)("Number")))
    End Sub

    ''' <summary>The centre opened from the payment notices, the acts' type then chosen in its combo: an act sent is registered under the acts' type.</summary>
    <Fact>
    Public Sub EMailCentreRegistersAnActUnderTheDocumentTypeChosenInItsCombo()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = Ready.Properties("BC_A_GetAuthorizedFirm").Row
        ' An act of November, which the October acts' test leaves out (its ID the next free one: the database is shared with the other classes).
        Ready.Properties("INSERT INTO [BROperDebtAdjustments] ([BROperDebtAdjustmentGroupID], [Date], [Serija], [Number], [AutoNumber], [ClientOIDR]) VALUES (1, '2026-11-30 00:00:00', '', 'SA-111', 111, 'O00001003')", "NATIVE")
        Dim Opened As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Opened = CType(e.Form, Control)
        AddHandler MainUI.AddBCObjectToDesktop, Handler
        DalriVan.BCCommonViews.PutViewToDeskTop("O0002700", "O0002700", "O0500100")
        RemoveHandler MainUI.AddBCObjectToDesktop, Handler
        Dim View As Control = Open(Opened)
        Dim Find = Function(Name As String) View.Controls.Find(Name, True)(0)
        With CType(Find("cmbDocumentType"), ComboBox)
            .SelectedItem = .Items.Cast(Of DalriVan.BCCommonViewExtender).First(Function(x) x.ExtenderOID = "O0202500")
        End With
        Find("txtServerName").Text = "127.0.0.1" : Find("txtServerPort").Text = SmtpPort : Find("txtSenderEMail").Text = "info@bandymas.lt"
        CType(Find("optBasic"), RadioButton).Checked = True : Find("txtUserName").Text = "info" : Find("txtUserPassword").Text = "bandymas"
        With CType(Find("Period"), BCBaseViews.BCPeriod)
            .DateFrom = #11/1/2026# : .DateTo = #11/30/2026#
        End With
        Find("txtSubject").Text = "Skolu suderinimo aktas" : Find("txtBody").Text = "Siunciame skolu suderinimo akta."
        CType(Find("chkGenerateSubject"), CheckBox).Checked = False : CType(Find("chkGenerateBody"), CheckBox).Checked = False
        Dim Documents As ListView = CType(Find("lvwDocuments"), ListView)
        CType(Find("btnFillDocumentList"), Button).PerformClick()
        WaitFor(Function() Documents.Items.Count > 0)
        Dim Act As ListViewItem = Documents.Items.Cast(Of ListViewItem).First(Function(i) CType(i.Tag, DataRow)("Number").ToString = "SA-111")
        CType(Find("btnSendByEMail"), Button).PerformClick()
        WaitFor(Function() Act.ImageKey = "CheckedDocument")
        Assert.Empty(Messages)
        Assert.Equal("CheckedDocument", Act.ImageKey)
        ' The register keeps it under the acts' type, the type that lists it as sent.
        Assert.Equal("O0202500", Ready.Properties("SELECT [ExtenderOID] FROM [BC_EMailRegistry] WHERE [UID] = '" & CStr(CType(Act.Tag, DataRow)("UID")) & "'", "NATIVE").Row("ExtenderOID"))
        ' The acts' filter, which their type keeps for the next centre, leaves the view before the view is disposed (the desktop disposes none).
        Find("gbCommonFilter").Controls.Remove(Find("gbCommonFilter").Controls.OfType(Of BookkeepUI.EmailFilter_View).First)
    End Sub

    <Fact>
    Public Sub FirmsAreFoundByNameAndADuplicateCodeIsNotSaved()
        Dim Firms As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0000100")
        Assert.Equal({"UAB ""Klientas"""}, From r As DataRow In Firms.FindObject("Klient").Table.Rows Select CStr(r("Preview")))
        Dim Firm As BCSystem2007.BCObjectUIO = Firms.GetBCObject(String.Empty)
        Firm.Fields("Name") = "UAB ""Kopija"""
        Firm.Fields("Code") = "300000002"
        Dim Result As DalriVan.BOResult = Firm.Save()
        Assert.Equal(DalriVan.ErrorCode.ERROR_NO_RIGTS, Result.ErrCode)
        Assert.Empty(Firms.FindObject("Kopija").Table.Rows)
    End Sub

    <Fact>
    Public Sub GroupsThatHoldMembersAreNotDeleted()
        Ready()
        For Each Catalogue In {"O0000200|Prekės", "O0001500|Buhalteriai"}
            Dim Uio As BCSystem2007.BCObjectUIO = MainUI.GetObjectUI(Catalogue.Split("|"c)(0))
            Dim Group As DataRow = Uio.GetBCObjectList(String.Empty).Table.Rows.Cast(Of DataRow).First(Function(r) CStr(r("Preview")) = Catalogue.Split("|"c)(1))
            Assert.Equal(547, Uio.DeleteBCObject(Group, False).ErrCode)
        Next
        Assert.Single(MainUI.GetObjectUI("O0000200").GetBCObjectList(String.Empty).Table.Select("Preview = 'Prekės'"))
    End Sub

    ''' <summary>A list's menu as a right-click opens it (its SourceControl the list, set as Mono's right-click sets it).</summary>
    Private Shared Function MenuOf(ByVal Lvw As ListView) As ContextMenuStrip
        GetType(ContextMenuStrip).GetMethod("SetSourceControl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Lvw.ContextMenuStrip, {Lvw})
        Lvw.ContextMenuStrip.Show(Lvw, 5, 5)
        Lvw.ContextMenuStrip.Close()
        Return Lvw.ContextMenuStrip
    End Function

    <Fact>
    Public Sub PersonCardListsItsAddressesAndAddsOneThroughPrideti()
        Dim View As Control = Open(Ready.GetObjectUI("O0001402").PrepareBCObjectForDesktop("O00014022"))
        Dim Addresses As ListView = List(View, "UserAddresses")
        Assert.Equal({"Gyvenamoji", "Pilies g."}, {Addresses.Items(0).Text, Addresses.Items(0).SubItems(3).Text})
        ' "Pridėti": the address dialog, its type picked in the selector's tree, the street typed, saved.
        Answers(GetType(BCCommonUI.PersonalAddressView)) =
            Sub(Dlg) Dlg.BeginInvoke(Sub()
                                         Dim Grid As BCViews.BCGrid = Find(Of BCViews.BCGrid)(Dlg, "BcGrid")
                                         Answers(GetType(BCViews.BCSelect)) = Sub(Sel)
                                                                                  Dim Tree As TreeView = Find(Of TreeView)(Sel, "trvMain")
                                                                                  Dim Node = Function() Tree.Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(n.Nodes.Cast(Of TreeNode))).FirstOrDefault(Function(n) n.Text = "Korespondencijos")
                                                                                  WaitUntil(Function() Node() IsNot Nothing)
                                                                                  Tree.SelectedNode = Node()
                                                                                  Find(Of Button)(Sel, "btnSelect").PerformClick()
                                                                              End Sub
                                         Find(Of Button)(Grid.Controls.OfType(Of BCViews.txtSelect).First(Function(t) t.ColumnName = "AddressTypeID"), "btnSelect").PerformClick()
                                         Grid.GetControl("Street").Text = "Gedimino pr."
                                         Find(Of Button)(Dlg, "btnSave").PerformClick()
                                     End Sub)
        MenuOf(Addresses).Items("mnuItemAdd").PerformClick()
        Assert.Empty(Answers) : Assert.Empty(Messages)
        Assert.Contains({"Korespondencijos", "Gedimino pr."}, From i As ListViewItem In List(View, "UserAddresses").Items Select {i.Text, i.SubItems(3).Text})
    End Sub

    <Fact>
    Public Sub HistoryOfASaleRowListsItsPurchaseAndTheSale()
        LithuanianDesktop()
        Dim View As Control = Open(Ready.GetObjectUI("O0000200").PrepareBCObjectForDesktop("O00002002"))
        Dim Traffic As ListView = List(View, "Traffic")
        DoubleClick(Traffic, Traffic.Items(0))
        Traffic.SelectedItems.Clear()
        Traffic.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems("Number").Text = "PR-0001").Selected = True
        ' "Prekės istorija" on the sale row.
        Dim Rows As String()() = Nothing
        ' Read once its Load has filled it: Load's SetCursorWait runs DoEvents, which lets the guard's timer in before the fill,
        ' with the wait cursor on until the fill ends.
        Dim Read As Action(Of Form) = Nothing
        Read = Sub(Dlg)
                   If Cursor.Current Is Cursors.WaitCursor Then Answers(GetType(BCCommonUI.frmHistory)) = Read : Return
                   Rows = (From i As ListViewItem In Find(Of ListView)(Dlg, "lvwHistory").Items Select {i.SubItems(1).Text, i.SubItems(3).Text, i.SubItems(4).Text}).ToArray
                   Dlg.Close()
               End Sub
        Answers(GetType(BCCommonUI.frmHistory)) = Read
        MenuOf(Traffic).Items("mnuTrafficHistory").PerformClick()
        Assert.Empty(Answers) : Assert.Empty(Messages)
        Assert.Equal({({"PIR-0001", "UAB ""Klientas""", "10"}), ({"PR-0001", "UAB ""Klientas""", "2"})}, Rows)
    End Sub

    ''' <summary>A note added to a firm card through its Informacija list's "add" item, from a day and, if given, to a day.</summary>
    Private Shared Function AddFirmNote(ByVal View As Control, ByVal Info As String, ByVal From As Date, ByVal [To] As Date?) As ListView
        Answers(GetType(BCCommonUI.frmFirmInfo)) = Sub(Dialog)
                                                        Find(Of TextBox)(Dialog, "txtInfo").Text = Info
                                                        Find(Of BCViews.BCDate)(Dialog, "dtFrom").DateTimePicker.Value = From
                                                        If [To].HasValue Then Find(Of BCViews.BCDate)(Dialog, "dtTo").DateTimePicker.Value = [To].Value
                                                        PressSave(Dialog)
                                                    End Sub
        Dim Notes As ListView = List(View, "FirmInfo")
        MenuOf(Notes).Items("mnuAddNewInfo").PerformClick()
        Return Notes
    End Function

    <Fact>
    Public Sub FirmNoteFromALaterDayWithNoEndReopensOpenAndIsReadBack()
        Dim View As Control = Open(Ready.GetObjectUI("O0000100").PrepareBCObjectForDesktop("O00001003"))
        Dim From As New Date(Today.Year + 1, 2, 1)
        Dim Notes As ListView = AddFirmNote(View, "Sandėlis uždarytas", From, Nothing)
        ' Reopened by a double-click, its "iki" stays unticked, and it is saved again as it is.
        Dim Ticked As Boolean = True
        Answers(GetType(BCCommonUI.frmFirmInfo)) = Sub(Dialog)
                                                        Ticked = Find(Of BCViews.BCDate)(Dialog, "dtTo").DateTimePicker.Checked
                                                        PressSave(Dialog)
                                                    End Sub
        DoubleClick(Notes, Notes.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Sandėlis uždarytas"))
        Assert.Empty(Answers) : Assert.Empty(Messages)
        Assert.False(Ticked)
        Dim Note As DataRow = CType(View, BCViews.BCBaseUC).BCObjectUIO.Properties("GetFirmInfo", "O00001003").Table.Select("Info = 'Sandėlis uždarytas'")(0)
        Assert.Equal(From, CDate(Note("DateFrom")))
        Assert.True(Note.IsNull("DateTo"))
    End Sub

    <Fact>
    Public Sub FirmNoteWithAnEndDateIsReadBackWithBothDates()
        Dim View As Control = Open(Ready.GetObjectUI("O0000100").PrepareBCObjectForDesktop("O00001003"))
        Dim From As New Date(Today.Year + 1, 3, 1)
        AddFirmNote(View, "Inventorizacija", From, From.AddDays(6))
        Assert.Empty(Answers) : Assert.Empty(Messages)
        Dim Note As DataRow = CType(View, BCViews.BCBaseUC).BCObjectUIO.Properties("GetFirmInfo", "O00001003").Table.Select("Info = 'Inventorizacija'")(0)
        Assert.Equal({From, From.AddDays(6)}, {CDate(Note("DateFrom")), CDate(Note("DateTo"))})
    End Sub

    <Fact>
    Public Sub SecondDocumentOfATitleIsEditedAndGetsItsEndDate()
        Dim View As Control = Open(Ready.GetObjectUI("O0001600").PrepareBCObjectForDesktop("O00016231"))
        Dim Documents As ListView = List(View, "lvwDocuments")
        ' "Redaguoti" on the second document: the note it shows is read, an end date set, saved.
        Dim Note As String = Nothing
        Answers(GetType(BCCommonUI.frmPersonalTitleDocument)) =
            Sub(Dlg) Dlg.BeginInvoke(Sub()
                                         Note = Find(Of TextBox)(Dlg, "txtNote").Text
                                         Find(Of BCViews.BCDate)(Dlg, "dtpValidTo").DateTimePicker.Value = New Date(2027, 6, 30)
                                         ' A save that fails leaves the dialog open: it is closed, so that the test ends.
                                         Try
                                             Find(Of Button)(Dlg, "btnSave").PerformClick()
                                         Finally
                                             If Dlg.DialogResult = DialogResult.None Then Dlg.Close()
                                         End Try
                                     End Sub)
        Documents.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "Įgaliojimų aprašas").Selected = True
        MenuOf(Documents).Items("mnuDocumentEdit").PerformClick()
        Assert.Empty(Answers) : Assert.Empty(Messages)
        Assert.Equal("Įgaliojimų aprašas", Note)
        Dim Rows As DataTable = MainUI.GetObjectUI("O0001623").Properties("GetTitleDocuments", "O00016231", "PersonalTitleDocuments").Table
        Assert.Equal({"Direktoriaus instrukcija 2030-12-31", "Įgaliojimų aprašas 2027-06-30"},
                     From r As DataRow In Rows.Rows Select r("Note").ToString & " " & CDate(r("ValidTo")).ToString("yyyy-MM-dd"))
    End Sub

    <Fact>
    Public Sub NewFirmGroupFromTheTreeRootIsNamedAndSaved()
        Dim Firms As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0000100")
        ' "Nauja grupė" on the firms' tree root opens the group card; its name is typed in the card's box and saved.
        Dim View As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) View = CType(e.Form, Control)
        AddHandler MainUI.AddBCObjectToDesktop, Handler
        Dim Menu As New ContextMenuStrip
        Firms.GetMenu(New BCViews.BCTreeNode, Menu.Items)
        Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Nauja grupė").PerformClick()
        RemoveHandler MainUI.AddBCObjectToDesktop, Handler
        Assert.IsType(Of BCCommonUI.FirmGroupView)(Open(View))
        Find(Of BCViews.BCGrid)(View, "BcGrid").GetControl("Name").Text = "Tiekėjai"
        Dim Save As Button = Find(Of Button)(View, "btnSave")
        Assert.True(Save.Enabled)
        Save.PerformClick()
        Assert.Empty(Messages)
        Assert.Single(Firms.GetBCObjectList("").Table.Select("Preview = 'Tiekėjai' AND GroupFlag = 1"))
    End Sub

    ''' <summary>A contact's phones or e-mails dialog: what it lists read into Listed, if given; the entry Deleted, if given, deleted
    ''' with the list's menu; each value typed into the list's last (blank) entry; then saved, unless it was only read.</summary>
    Private Shared Function ContactDetails(ByVal Values As String(), Optional ByVal Listed As List(Of String) = Nothing, Optional ByVal Deleted As String = Nothing) As Action(Of Form)
        Return Sub(Dlg) Dlg.BeginInvoke(Sub()
                                             Dim Lvw As ListView = Find(Of ListView)(Dlg, "lvwDetails")
                                             Try
                                                 If Listed IsNot Nothing Then Listed.AddRange(From i As ListViewItem In Lvw.Items Select i.Text)
                                                 If Deleted IsNot Nothing Then
                                                     Lvw.Items.Cast(Of ListViewItem).First(Function(i) i.Text = Deleted).Selected = True
                                                     MenuOf(Lvw).Items("mnuDelete").PerformClick()
                                                 End If
                                                 For Each Value As String In Values
                                                     Lvw.SelectedItems.Clear()
                                                     Lvw.Items(Lvw.Items.Count - 1).Selected = True
                                                     Find(Of TextBox)(Dlg, "txtDetailValue").Text = Value
                                                 Next
                                                 If Listed Is Nothing OrElse Deleted IsNot Nothing Then PressSave(Dlg)
                                             Finally
                                                 ' Closed also where it failed, so that the test ends.
                                                 If Dlg.Visible Then Dlg.Close()
                                             End Try
                                         End Sub)
    End Function

    ''' <summary>A new contact keeps the phones and the e-mail typed in its dialogs; "Redaguoti" on it, a saved phone deleted
    ''' and another typed in one edit of its phones, saved: reopened, it lists the phone kept and the one typed.</summary>
    <Fact>
    Public Sub NewContactKeepsThePhonesAndTheEMailTypedInItsDialogsAndAnEditsDeletedAndAddedPhone()
        Dim View As Control = Open(Ready.GetObjectUI("O0000100").PrepareBCObjectForDesktop("O00001003"))
        ' "Naujas kontaktas": two phones and an e-mail typed in their dialogs, the name typed, saved.
        Answers(GetType(BCCommonUI.FirmContactView)) =
            Sub(Dlg) Dlg.BeginInvoke(Sub()
                                         Answers(GetType(BCCommonUI.FirmContactDetailsView)) = ContactDetails({"+370 600 11111", "+370 600 22222"})
                                         Find(Of Button)(Dlg, "btnTelephons").PerformClick()
                                         Answers(GetType(BCCommonUI.FirmContactDetailsView)) = ContactDetails({"ona@klientas.lt"})
                                         Find(Of Button)(Dlg, "btnEmails").PerformClick()
                                         Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtName").TextBox.Text = "Ona"
                                         Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtLastName").TextBox.Text = "Onaitytė"
                                         PressSave(Dlg)
                                     End Sub)
        Dim Contacts As ListView = List(View, "FirmContacts")
        MenuOf(Contacts).Items("mnuContactNew").PerformClick()
        Assert.Empty(Answers) : Assert.Empty(Messages)
        ' "Redaguoti" on it: its phones and e-mails dialogs list what was typed; the first phone is deleted with the list's menu
        ' and a third typed in the same edit, saved.
        Dim Phones As New List(Of String), Emails As New List(Of String)
        Answers(GetType(BCCommonUI.FirmContactView)) =
            Sub(Dlg) Dlg.BeginInvoke(Sub()
                                         Answers(GetType(BCCommonUI.FirmContactDetailsView)) = ContactDetails({"+370 600 33333"}, Phones, "+370 600 11111")
                                         Find(Of Button)(Dlg, "btnTelephons").PerformClick()
                                         Answers(GetType(BCCommonUI.FirmContactDetailsView)) = ContactDetails({}, Emails)
                                         Find(Of Button)(Dlg, "btnEmails").PerformClick()
                                         PressSave(Dlg)
                                         ' A save that fails leaves the dialog open: it is closed, so that the test ends.
                                         If Dlg.Visible Then Dlg.Close()
                                     End Sub)
        Contacts.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "Onaitytė").Selected = True
        MenuOf(Contacts).Items("mnuContactEdit").PerformClick()
        Assert.Empty(Answers) : Assert.Empty(Messages)
        Assert.Equal({"+370 600 11111", "+370 600 22222", "<naujas įrašas>"}, Phones)
        Assert.Equal({"ona@klientas.lt", "<naujas įrašas>"}, Emails)
        ' Reopened from the card's list: the phone kept and the one typed.
        Phones.Clear()
        Answers(GetType(BCCommonUI.FirmContactView)) =
            Sub(Dlg) Dlg.BeginInvoke(Sub()
                                         Answers(GetType(BCCommonUI.FirmContactDetailsView)) = ContactDetails({}, Phones)
                                         Find(Of Button)(Dlg, "btnTelephons").PerformClick()
                                         Dlg.Close()
                                     End Sub)
        DoubleClick(Contacts, Contacts.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "Onaitytė"))
        Assert.Empty(Answers) : Assert.Empty(Messages)
        Assert.Equal({"+370 600 22222", "+370 600 33333", "<naujas įrašas>"}, Phones)
    End Sub

    ''' <summary>"Naujas" on the base currency's card: the new currency's code can be typed and its active box ticked.</summary>
    <Fact>
    Public Sub NewCurrencyFromTheBaseCurrencysCardTakesACode()
        Dim Currencies As BCSystem2007.BCObjectUIO = Ready.GetObjectUI("O0002200")
        Dim Base As DataRow = Currencies.GetBCObjectList("").Table.Select("BaseCurrency = 1")(0)
        Dim View As Control = Open(Currencies.PrepareBCObjectForDesktop(Base("OIDR").ToString))
        Find(Of Button)(View, "btnNew").PerformClick()
        Application.DoEvents()
        Assert.False(Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtCode").ReadOnlyTextBox)
        Assert.True(Find(Of CheckBox)(View, "chkActive").Enabled)
        Assert.Empty(Messages)
    End Sub

    ''' <summary>A firm's contact opened with "Redaguoti" whose note alone is changed can be saved.</summary>
    <Fact>
    Public Sub ContactWithOnlyItsNoteChangedCanBeSaved()
        Dim View As Control = Open(Ready.GetObjectUI("O0000100").PrepareBCObjectForDesktop("O00001003"))
        Dim SaveOn As Boolean
        Answers(GetType(BCCommonUI.FirmContactView)) =
            Sub(Dlg) Dlg.BeginInvoke(Sub()
                                         Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtNote").TextBox.Text = "Skambinti po pietų"
                                         SaveOn = Find(Of Button)(Dlg, "btnSave").Enabled
                                         Dlg.Close()
                                     End Sub)
        Dim Contacts As ListView = List(View, "FirmContacts")
        Contacts.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "Petraitis").Selected = True
        MenuOf(Contacts).Items("mnuContactEdit").PerformClick()
        Assert.Empty(Answers) : Assert.Empty(Messages)
        Assert.True(SaveOn)
    End Sub

    ''' <summary>"Naujas" on a person's card: Save stays off while only the new person's last name is typed.</summary>
    <Fact>
    Public Sub NewPersonFromACardIsNotSavedWithoutAName()
        Dim View As Control = Open(FirstClientsCard(Ready.GetObjectUI("O0001402"), Nothing))
        Find(Of Button)(View, "btnNew").PerformClick()
        Find(Of BCViews.BCGrid)(View, "BcGrid").GetControl("LastName").Text = "Rimkutė"
        Assert.False(Find(Of Button)(View, "btnSave").Enabled)
        Assert.Empty(Messages)
    End Sub

    ''' <summary>A price typed on a good's card on a Lithuanian desktop and cancelled gives way to the stored price again.</summary>
    <Fact>
    Public Sub CancelOnTheGoodCardShowsTheStoredPriceAgain()
        LithuanianDesktop()
        Dim View As Control = Open(Ready.GetObjectUI("O0000200").PrepareBCObjectForDesktop("O00002003"))
        Dim Price As Control = Find(Of BCViews.BCGrid)(View, "BcGrid").GetControl("Price")
        Dim Stored As String = Price.Text
        Price.Text = "987"
        Find(Of Button)(View, "btnCancel").PerformClick()
        Assert.Empty(Messages)
        Assert.Equal(Stored, Price.Text)
    End Sub

    ''' <summary>While a template opens in the Excel editor and after it, the desktop keeps its own culture.</summary>
    <Fact>
    Public Sub ExcelEditorKeepsTheDesktopsCultureWhileItIsOpen()
        LithuanianDesktop()
        Dim Export As BCCommonUI.ExportUIO = Ready.GetObjectUI("O0005000")
        Dim Folder As DataRow = Export.GetBCObjectList("O3010100Templ").Table.Select("OIDR = 'O0005000T'")(0)
        Dim Opened As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Opened = CType(e.Form, Control)
        AddHandler MainUI.AddBCObjectToDesktop, Handler
        Export.GetMenu(New BCViews.BCTreeNode With {.Row = Folder}, New ToolStrip().Items).OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "Naujas dokumento šablonas(Excel)").PerformClick()
        RemoveHandler MainUI.AddBCObjectToDesktop, Handler
        Dim Editor As Control = Open(Opened)
        ' The saved-state timer ticks after 5 seconds, then every second.
        Dim Until As Date = Now.AddSeconds(8.5)
        While Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Dim Culture As String = Threading.Thread.CurrentThread.CurrentCulture.Name
        CType(Editor, BCViews.BCBaseUC).QueryRemove()
        Assert.Equal("lt-LT", Culture)
    End Sub

    ''' <summary>A pack weight typed with a dot on a Lithuanian desktop is saved as typed.</summary>
    <Fact>
    Public Sub PackWeightTypedWithADotOnALithuanianDesktopIsSavedAsTyped()
        LithuanianDesktop()
        Dim View As Control = Open(Ready.GetObjectUI("O0000200").PrepareBCObjectForDesktop("O00002002"))
        Dim Packs As ListView = List(View, "GoodPacks")
        Answers(GetType(BCCommonUI.frmGoodPack)) = Sub(Dlg)
                                                       Find(Of BCViews.txtSelect)(Dlg, "txtPackCategory").SelectedRow = MainUI.GetObjectUI("O0001632").GetBCObjectList("O0001632").Table.Rows(0)
                                                       Find(Of BCViews.txtSelect)(Dlg, "txtPackType").SelectedRow = MainUI.GetObjectUI("O0001633").GetBCObjectList("O0001633").Table.Rows(0)
                                                       ' The keys as typed (WM_CHAR), then the box is left.
                                                       Dim Box As BCBaseViews.BCTextBox = Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtWeight").TextBox
                                                       For Each Key As Char In "250.5"
                                                           GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {Message.Create(Box.Handle, &H102, New IntPtr(AscW(Key)), IntPtr.Zero)})
                                                       Next
                                                       Dlg.ValidateChildren()
                                                       Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                   End Sub
        Packs.ContextMenuStrip.Items("mnuPack_Add").PerformClick()
        Assert.Empty(Answers) : Assert.Empty(Messages)
        Assert.Contains(250.5D, From Item As ListViewItem In Packs.Items Where TypeOf Item.Tag Is DataRow Select CDec(CType(Item.Tag, DataRow)("Weight")))
    End Sub

End Class
