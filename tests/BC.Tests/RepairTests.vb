' xUnit tests that drive the repair orders, products and statuses through their views, as a user
' would: fill labelled boxes by name, press Save, then read the data back through the same object
' UIs. Open sets the lt-LT UI culture, shows the view (hosting a plain control in its own form)
' and pumps messages so its loading code has run. The tests rely on the seeded group "Garantiniai
' remontai", product "Skalbimo" and status "Taisoma" with two prices. J59 deletes a product and
' J60 rewrites a status and its price list, so they change the data the other tests read.
Imports Xunit
Imports System.Windows.Forms

''' <summary>J58-J60: RepairUI's repair orders, repair products and repair statuses with price lists.</summary>
Public Class RepairTests

    ''' <summary>Shows a view or dialog as the desktop or its caller does (dialogs not modal here).</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        ' Set before Show so that everything the view loads during Show and DoEvents uses the
        ' Lithuanian UI culture the asserted texts are written in.
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        If TypeOf View Is Form Then
            CType(CObj(View), Form).Show()
        Else
            ' A view that is not a form gets a 700x500 host form and fills it.
            Dim Frm As New Form With {.Width = 700, .Height = 500}
            View.Dock = DockStyle.Fill
            Frm.Controls.Add(View)
            Frm.Show()
        End If
        ' Lets the queued load and layout messages run before the caller looks for child controls.
        Application.DoEvents()
        Return View
    End Function

    Private Shared Sub Fill(ByVal Parent As Control, ByVal Name As String, ByVal Text As String)
        ' Writes straight into the inner TextBox of the labelled box, so the view's own text
        ' change handling runs as it does for typing.
        Find(Of BCBaseViews.BCTextBoxWithLabel)(Parent, Name).TextBox.Text = Text
    End Sub

    ''' <summary>The row a pick in the goods catalogue (O0000200, not in RepairUI's data) gives a service.</summary>
    Private Shared Function Service() As DataRow
        ' A one-row table with just the columns a catalogue pick carries; Rows.Add returns the new
        ' row, still attached to its table.
        Dim Goods As New DataTable
        Goods.Columns.Add("ID", GetType(Integer)) : Goods.Columns.Add("OIDR") : Goods.Columns.Add("Preview")
        ' ID 5 is the value J60 later expects in the status's GoodID.
        Return Goods.Rows.Add(5, "O00002005", "Remonto paslauga")
    End Function

    <Fact>
    Public Sub J58_NewRepairOrderOfAClientIsSavedInItsGroup()
        Assert.Equal("O3020100", LoggedIn.GetLayouts()("L30200001").Catalogues(1).ID)
        Dim Orders As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020100")
        Dim Group As DataRow = Orders.GetBCObjectList("").Table.Select("Preview = 'Garantiniai remontai'")(0)
        ' The key is "catalogue#group ID#client OIDR", which opens a new order in that group for
        ' that client.
        Dim View As Control = Open(CType(Orders.PrepareBCObjectForDesktop("O3020100#" & Group("ID") & "#O00001001"), Control))
        Fill(View, "txtName", "Neveikia ekranas")
        Fill(View, "txtNumber", "R-0002")
        ' The first "Skalbimo" product is picked; its ID is the ProductID 2 checked after the
        ' save.
        Find(Of BCViews.txtSelect)(View, "txtSProduct").SelectedRow = LoggedIn.GetObjectUI("O3020000").FindObject("Skalbimo").Table.Rows(0)
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Order As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        ' The group's list shows an order as its number, a space and its name.
        Assert.Equal("R-0002 Neveikia ekranas", Orders.GetBCObjectList("", Group).Table.Select("ID = " & Order.Row("ID"))(0)("Preview"))
        ' Reloaded from the store, so the checks below see saved values rather than the view's
        ' row.
        Dim Saved As BCSystem2007.BCObjectUIO = Orders.GetBCObject(Order.OIDR)
        Assert.Equal("O00001001", Saved.Row("ClientOIDR"))
        Assert.Equal(2, Saved.Row("ProductID"))
        Assert.False(Saved.Row("Completed"))
        Assert.Equal("Garantiniai remontai", Saved.Row("ParentCode"))
    End Sub

    <Fact>
    Public Sub J59_RepairProductIsRenamedFoundAndDeleted()
        Dim Products As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020000")
        Dim Group As DataRow = Products.GetBCObjectList("").Table.Rows(0)
        Assert.Equal("Buitinė technika", Group("Preview"))
        Dim Product As DataRow = Products.GetBCObjectList("", Group).Table.Select("Preview = 'Šaldytuvas'")(0)
        Dim View As Control = Open(CType(Products.PrepareBCObjectForDesktop(CStr(Product("OIDR"))), Control))
        Fill(View, "txtName", "Indaplovė")
        Find(Of Button)(View, "btnSave").PerformClick()
        ' Only the new name "Indaplovė" contains "plov", so the rename must have been saved for
        ' the product to be found.
        Dim Found As DataTable = Products.FindObject("plov").Table
        Assert.Equal(Product("OIDR"), Found.Rows(0)("OIDR"))
        Assert.Equal("O3020000", Products.GetIconKey(Found.Rows(0)).Icon)
        Assert.Equal(0, Products.DeleteBCObject(Found.Rows(0), False).ErrCode)
        Assert.Empty(Products.GetBCObjectList("", Group).Table.Select("Preview = 'Indaplovė'"))
    End Sub

    <Fact>
    Public Sub J60_RepairStatusIsRenamedAndItsPriceListEdited()
        Dim References As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020200")
        ' The first row of the reference list is the statuses folder; its OIDR is then used as the
        ' key to list the statuses themselves.
        Dim Statuses As DataRow = References.GetBCObjectList("O3020200").Table.Rows(0)
        Assert.Equal("Reference", References.GetIconKey(Statuses).Icon)
        Dim Status As DataRow = LoggedIn.GetObjectUI("O3020201").GetBCObjectList(CStr(Statuses("OIDR"))).Table.Select("Preview = 'Taisoma'")(0)
        Dim View As Control = Open(CType(References.PrepareBCObjectForDesktop(CStr(Status("OIDR"))), Control))
        Assert.IsType(Of RepairUI.RepairStatusView)(View)
        ' The seeded status starts with two prices and its third setting selected.
        Assert.Equal(2, Find(Of ListView)(View, "lvwPriceList").Items.Count)
        Assert.Equal(2, Find(Of ComboBox)(View, "cmbSettings").SelectedIndex)
        Fill(View, "txtName", "Remontuojama")
        ' A new name alone leaves Save disabled; it is enabled here only after a service is
        ' picked.
        Assert.False(Find(Of Button)(View, "btnSave").Enabled)
        Find(Of BCViews.txtSelect)(View, "txtSService").SelectedRow = Service()
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Item As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        ' The dialog gets the status row and its current price list; Open shows it non-modally, so
        ' its Save adds "Valymas" at 8 before it is disposed.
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
        ' Removes "Diagnostika" through the orders' UI, so the list goes from three rows back to
        ' two.
        Assert.Equal(0, LoggedIn.GetObjectUI("O3020100").Properties("DeleteFromPriceList", CStr(Prices.Rows(1)("ID"))).ErrCode)
        Assert.Equal(2, Item.Properties("GetPriceList", Item.OIDR, "RepairPriceList").Table.Rows.Count)
        Dim Saved As DataRow = References.GetBCObject(Item.OIDR).Row
        Assert.Equal("Remontuojama", Saved("Name"))
        Assert.Equal(5, Saved("GoodID"))
    End Sub

    <Fact>
    Public Sub NewOrderTakesOnlyALongClientOIDRAndTheTreeMarksGroupsAndOrders()
        Dim Orders As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020100")
        ' "12345678" is too short to be taken as a client OIDR: the order still gets ParentID 7
        ' but no client.
        Dim Order As BCSystem2007.BCObjectUIO = CType(CType(Orders.PrepareBCObjectForDesktop("O3020100#7#12345678"), BCViews.BCBaseUC).BCObjectUIO, BCSystem2007.BCObjectUIO)
        Assert.Equal(7, CInt(Order.Row("ParentID")))
        Assert.True(Order.Row.IsNull("ClientOIDR"))
        ' GroupFlag 0 marks an order, while the tree's top rows are groups with their own icon.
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
        ' The product and status used by a seeded order are refused with ErrCode 547 rather than
        ' deleted.
        Assert.Equal(547, Products.DeleteBCObject(Products.FindObject("Skalbimo").Table.Rows(0), False).ErrCode)
        Dim Statuses As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3020201")
        Dim Status As DataRow = Statuses.GetBCObjectList("O3020201").Table.Select("ID = 2")(0)
        Assert.Equal(547, Statuses.DeleteBCObject(Status, False).ErrCode)
        ' The refused deletion leaves the status's two prices in place.
        Assert.Equal(2, Statuses.Properties("GetPriceList", "O30202012", "RepairPriceList").Table.Rows.Count)
    End Sub

    <Fact>
    Public Sub NewStatusStartsWithoutSettingsAndHasNoPrices()
        ' Without an OIDR a new, unsaved status is made, with no setting chosen yet.
        Dim Status As BCSystem2007.BCObjectUIO = CType(LoggedIn.GetObjectUIO("O3020201"), BCSystem2007.BCObjectUIO)
        Assert.IsType(Of RepairUI.RepairReferenceUIO)(Status)
        Assert.Equal(0, CInt(Status.Row("SettingID")))
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O3020200").PrepareBCObjectForDesktop(Status), Control))
        Assert.Equal(0, Find(Of ListView)(View, "lvwPriceList").Items.Count)
        Assert.True(Find(Of ComboBox)(View, "cmbSettings").Enabled)
    End Sub

End Class
