Imports Xunit
Imports System.Windows.Forms

''' <summary>RepairUI's repair orders, repair products and repair statuses with price lists.</summary>
Public Class RepairTests

    ''' <summary>Shows a view or dialog as the desktop or its caller does (dialogs not modal here).</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        If TypeOf View Is Form Then
            CType(CObj(View), Form).Show()
        Else
            Dim Frm As New Form With {.Width = 700, .Height = 500}
            View.Dock = DockStyle.Fill
            Frm.Controls.Add(View)
            Frm.Show()
        End If
        Application.DoEvents()
        Return View
    End Function

    Private Shared Sub Fill(ByVal Parent As Control, ByVal Name As String, ByVal Text As String)
        Find(Of BCBaseViews.BCTextBoxWithLabel)(Parent, Name).TextBox.Text = Text
    End Sub

    ''' <summary>The test's answers to the modal dialogs the program shows, by type; a message box is printed and closed.</summary>
    Private Shared ReadOnly Answers As New Dictionary(Of Type, Action(Of Form))
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToArray
            If Frm.GetType.Name = "MessageBoxForm" Then
                Console.WriteLine("MESSAGE BOX: " & String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                                      Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
                Frm.Close()
            ElseIf Answers.ContainsKey(Frm.GetType) Then
                Dim Act As Action(Of Form) = Answers(Frm.GetType)
                Answers.Remove(Frm.GetType) : Act(Frm)
            End If
        Next
    End Sub

    ''' <summary>The row a pick in the goods catalogue (O0000200, not in RepairUI's data) gives a service.</summary>
    Private Shared Function Service() As DataRow
        Dim Goods As New DataTable
        Goods.Columns.Add("ID", GetType(Integer)) : Goods.Columns.Add("OIDR") : Goods.Columns.Add("Preview")
        Return Goods.Rows.Add(5, "O00002005", "Remonto paslauga")
    End Function

    <Fact>
    Public Sub NewRepairOrderOfAClientIsSavedInItsGroup()
        Assert.Equal("O3020100", LoggedIn.GetLayouts()("L30200001").Catalogues(1).ID)
        Dim Orders As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020100")
        Dim Group As DataRow = Orders.GetBCObjectList("").Table.Select("Preview = 'Garantiniai remontai'")(0)
        Dim View As Control = Open(CType(Orders.PrepareBCObjectForDesktop("O3020100#" & Group("ID") & "#O00001001"), Control))
        Fill(View, "txtName", "Neveikia ekranas")
        Fill(View, "txtNumber", "R-0002")
        Find(Of BCViews.txtSelect)(View, "txtSProduct").SelectedRow = LoggedIn.GetObjectUI("O3020000").FindObject("Skalbimo").Table.Rows(0)
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Order As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Assert.Equal("R-0002 Neveikia ekranas", Orders.GetBCObjectList("", Group).Table.Select("ID = " & Order.Row("ID"))(0)("Preview"))
        Dim Saved As BCSystem2007.BCObjectUIO = Orders.GetBCObject(Order.OIDR)
        Assert.Equal("O00001001", Saved.Row("ClientOIDR"))
        Assert.Equal(2, Saved.Row("ProductID"))
        Assert.False(Saved.Row("Completed"))
        Assert.Equal("Garantiniai remontai", Saved.Row("ParentCode"))
    End Sub

    <Fact>
    Public Sub RepairProductIsRenamedFoundAndDeleted()
        Dim Products As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020000")
        Dim Group As DataRow = Products.GetBCObjectList("").Table.Rows(0)
        Assert.Equal("Buitinė technika", Group("Preview"))
        Dim Product As DataRow = Products.GetBCObjectList("", Group).Table.Select("Preview = 'Šaldytuvas'")(0)
        Dim View As Control = Open(CType(Products.PrepareBCObjectForDesktop(CStr(Product("OIDR"))), Control))
        Fill(View, "txtName", "Indaplovė")
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Found As DataTable = Products.FindObject("plov").Table
        Assert.Equal(Product("OIDR"), Found.Rows(0)("OIDR"))
        Assert.Equal("O3020000", Products.GetIconKey(Found.Rows(0)).Icon)
        Assert.Equal(0, Products.DeleteBCObject(Found.Rows(0), False).ErrCode)
        Assert.Empty(Products.GetBCObjectList("", Group).Table.Select("Preview = 'Indaplovė'"))
    End Sub

    <Fact>
    Public Sub RepairStatusIsRenamedAndItsPriceListEdited()
        Dim References As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020200")
        Dim Statuses As DataRow = References.GetBCObjectList("O3020200").Table.Rows(0)
        Assert.Equal("Reference", References.GetIconKey(Statuses).Icon)
        Dim Status As DataRow = LoggedIn.GetObjectUI("O3020201").GetBCObjectList(CStr(Statuses("OIDR"))).Table.Select("Preview = 'Taisoma'")(0)
        Dim View As Control = Open(CType(References.PrepareBCObjectForDesktop(CStr(Status("OIDR"))), Control))
        Assert.IsType(Of RepairUI.RepairStatusView)(View)
        Assert.Equal(2, Find(Of ListView)(View, "lvwPriceList").Items.Count)
        Assert.Equal(2, Find(Of ComboBox)(View, "cmbSettings").SelectedIndex)
        Fill(View, "txtName", "Remontuojama")
        Assert.False(Find(Of Button)(View, "btnSave").Enabled)
        Find(Of BCViews.txtSelect)(View, "txtSService").SelectedRow = Service()
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Item As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New RepairUI.RepairStatusPriceView With {.ParentRow = Item.Row,
                .TableSource = Item.Properties("GetPriceList", Item.OIDR, "RepairPriceList").Table}
            Open(Dlg)
            Fill(Dlg, "txtAction", "Valymas")
            Fill(Dlg, "txtPrice", "8")
            Find(Of Button)(Dlg, "btnSave").PerformClick()
        End Using
        Dim Prices As DataTable = Item.Properties("GetPriceList", Item.OIDR, "RepairPriceList").Table
        Assert.Equal({"Detalių keitimas", "Diagnostika", "Valymas"}, From Row As DataRow In Prices.Rows Select CStr(Row("Action")))
        Assert.Equal(8D, CDec(Prices.Rows(2)("Price")))
        Assert.Equal(0, LoggedIn.GetObjectUI("O3020100").Properties("DeleteFromPriceList", CStr(Prices.Rows(1)("ID"))).ErrCode)
        Assert.Equal(2, Item.Properties("GetPriceList", Item.OIDR, "RepairPriceList").Table.Rows.Count)
        Dim Saved As DataRow = References.GetBCObject(Item.OIDR).Row
        Assert.Equal("Remontuojama", Saved("Name"))
        Assert.Equal(5, Saved("GoodID"))
    End Sub

    <Fact>
    Public Sub NewStatusTakesAServiceAndThePricesAddedToItsList()
        ' The firm the log-in reads (a new good's currency); the references' tree as the side view shows it.
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim References As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020200")
        Dim Tree As BCViews.BCTreeView = Open(New BCViews.BCTreeView)
        Dim Node As BCViews.BCTreeNode = Tree.AddBCNode(References.GetBCObjectList("O3020200").Table.Rows(0), Tree.AddBCNode("B", " ", True))
        Dim View As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) View = CType(e.Form, Control)
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Dim Menu As New ContextMenuStrip
        References.GetMenu(Node, Menu.Items)
        Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Naujas įrašas").PerformClick()
        RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        Open(View)
        Fill(View, "txtName", "Patikrinta")
        ' The service picked in the goods tree: the group opened, then the service.
        Answers(GetType(BCViews.BCSelect)) = Sub(Dlg)
                                                 Dim All As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Nothing
                                                 All = Function(Nodes) Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(All(n.Nodes)))
                                                 Dim Goods As TreeView = Find(Of TreeView)(Dlg, "trvMain")
                                                 For Each Text As String In {"Prekės", "Konsultacija"}
                                                     WaitUntil(Function() All(Goods.Nodes).Any(Function(n) n.Text.EndsWith(Text)))
                                                     Goods.SelectedNode = All(Goods.Nodes).First(Function(n) n.Text.EndsWith(Text))
                                                     If Text = "Prekės" Then CType(CType(Dlg, BCViews.BCSelect).BCSideView, BCViews.BCSideView).RefreshNode(CType(Goods.SelectedNode, BCViews.BCTreeNode))
                                                 Next
                                                 Find(Of Button)(Dlg, "btnSelect").PerformClick()
                                             End Sub
        Find(Of Button)(Find(Of BCViews.txtSelect)(View, "txtSService"), "btnSelect").PerformClick()
        Assert.Empty(Answers)
        Assert.Equal("EUR", Find(Of Label)(View, "lblGoodCurrencyCode").Text)
        Find(Of Button)(View, "btnSave").PerformClick()
        ' Two prices added through the list's "Pridėti", each in its dialog.
        Dim Prices As ListView = Find(Of ListView)(View, "lvwPriceList")
        For Each Price As String() In {New String() {"Diagnostika", "12"}, New String() {"Valymas", "30"}}
            Answers(GetType(RepairUI.RepairStatusPriceView)) = Sub(Dlg)
                                                                   Fill(Dlg, "txtAction", Price(0))
                                                                   Fill(Dlg, "txtPrice", Price(1))
                                                                   Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                               End Sub
            Prices.ContextMenuStrip.Items("mnuAdd").PerformClick()
            Assert.Empty(Answers)
        Next
        Dim Status As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Dim Read As DataRow = References.GetBCObject(Status.OIDR).Row
        Assert.Equal({"3", "EUR"}, {Read("GoodID").ToString, Read("GoodCurrencyCode").ToString})
        Dim Saved As DataTable = Status.Properties("GetPriceList", Status.OIDR, "RepairPriceList").Table
        Assert.Equal({"Diagnostika 12", "Valymas 30"}, From Row As DataRow In Saved.Rows Select String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1:0.##}", Row("Action"), Row("Price")))
        Assert.Equal({"Diagnostika", "Valymas"}, From Item As ListViewItem In Prices.Items Select Item.Text)
        Tree.FindForm.Dispose() : View.FindForm.Dispose()
    End Sub

    ''' <summary>"Į darbalaukį" in the menu of an order's and of a product's node opens that record.</summary>
    <Fact>
    Public Sub OrderAndProductOpenOnTheDesktopFromTheirNodesMenu()
        Dim Sources As BCSystem2007.BCObjectUIO() = {LoggedIn.GetObjectUI("O3020100"), LoggedIn.GetObjectUI("O3020000")}
        Dim Rows As DataRow() = {Sources(0).GetBCObjectList("", Sources(0).GetBCObjectList("").Table.Rows(0)).Table.Select("Preview LIKE 'R-0001%'")(0), Sources(1).FindObject("Skalbimo").Table.Rows(0)}
        Dim Tree As BCViews.BCTreeView = Open(New BCViews.BCTreeView)
        Dim Opened As New List(Of String)
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Opened.Add(CType(e.Form, BCViews.BCBaseUC).BCObjectUIO.OIDR)
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        For i As Integer = 0 To 1
            Dim Menu As New ContextMenuStrip
            Sources(i).GetMenu(Tree.AddBCNode(Rows(i), Tree.AddBCNode("B", " ", True)), Menu.Items)
            Menu.Items.Cast(Of ToolStripItem).First(Function(Item) Item.Text = "Į darbalaukį").PerformClick()
        Next
        RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        Assert.Equal(Rows.Select(Function(Row) CStr(Row("OIDR"))), Opened)
        Tree.FindForm.Dispose()
    End Sub

    <Fact>
    Public Sub NewOrderTakesOnlyALongClientOIDRAndTheTreeMarksGroupsAndOrders()
        Dim Orders As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020100")
        Dim Order As BCSystem2007.BCObjectUIO = CType(CType(Orders.PrepareBCObjectForDesktop("O3020100#7#12345678"), BCViews.BCBaseUC).BCObjectUIO, BCSystem2007.BCObjectUIO)
        Assert.Equal(7, CInt(Order.Row("ParentID")))
        Assert.True(Order.Row.IsNull("ClientOIDR"))
        Assert.Equal(0, CInt(Order.Row("GroupFlag")))
        Dim Group As DataRow = Orders.GetBCObjectList("").Table.Rows(0)
        Assert.Equal("Group", Group("OType"))
        Dim Repair As DataRow = Orders.GetBCObjectList("", Group).Table.Select("Preview LIKE 'R-0001%'")(0)
        Assert.Equal("NewOrder", Repair("OType"))
        Assert.Equal("O3020100", Orders.GetIconKey(Repair).Icon)
        Assert.NotEqual("O3020100", Orders.GetIconKey(Group).Icon)
    End Sub

    <Fact>
    Public Sub ProductAndStatusOfAnOrderAreNotDeleted()
        Dim Products As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020000")
        Assert.Equal(547, Products.DeleteBCObject(Products.FindObject("Skalbimo").Table.Rows(0), False).ErrCode)
        Dim Statuses As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020201")
        Dim Status As DataRow = Statuses.GetBCObjectList("O3020201").Table.Select("ID = 2")(0)
        Assert.Equal(547, Statuses.DeleteBCObject(Status, False).ErrCode)
        Assert.Equal(2, Statuses.Properties("GetPriceList", "O30202012", "RepairPriceList").Table.Rows.Count)
    End Sub

    <Fact>
    Public Sub NewStatusStartsWithoutSettingsAndHasNoPrices()
        Dim Status As BCSystem2007.BCObjectUIO = CType(LoggedIn.GetObjectUIO("O3020201"), BCSystem2007.BCObjectUIO)
        Assert.IsType(Of RepairUI.RepairReferenceUIO)(Status)
        Assert.Equal(0, CInt(Status.Row("SettingID")))
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O3020200").PrepareBCObjectForDesktop(Status), Control))
        Assert.Equal(0, Find(Of ListView)(View, "lvwPriceList").Items.Count)
        Assert.True(Find(Of ComboBox)(View, "cmbSettings").Enabled)
    End Sub

End Class
