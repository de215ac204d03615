' Drives TradeUI's document cards, document-group tree, properties and discounts as a user would,
' and checks both the views and the stored data. A shared Windows Forms timer closes every message
' box that comes up and records its text, so PressSave can fail on any message raised during a
' save. Views are reached through tree menus (ClickMenu) and put on a form (Open). They are edited
' with helpers that call the cards' private handlers by reflection, then read back through the UI
' objects. J97 and J99 add or change documents that are later looked up by number, and J97's
' lookup by today's date needs the tree left in date grouping, which J101 restores.
Imports Xunit
Imports System.Windows.Forms

''' <summary>J97-J105: TradeUI's documents catalogue and cards, printing, document groups, properties and discounts.</summary>
Public Class TradeTests

    ''' <summary>Texts of message boxes that came up (and were closed at once) during the tests.</summary>
    Private Shared ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks only while messages are pumped, by DoEvents here or by a modal
    ''' dialog's own loop, which is when a message box is up; enabled at type load, it serves every
    ''' test in the class.
    ''' </summary>
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        ' The forms are copied to an array first, because closing a form changes
        ' Application.OpenForms and would break a live enumeration.
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Frm.GetType.Name <> "MessageBoxForm" Then Continue For
            ' The box's text is taken from its non-public string fields of any name, joined with
            ' spaces.
            Messages.Add(String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                          Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Console.WriteLine("MESSAGE BOX: " & Messages.Last)
            Frm.Close()
        Next
    End Sub

    ''' <summary>Behind the log-in, with the firm and base currency that Authorize reads.</summary>
    Public Sub New()
        ' xUnit builds a new instance for every test, so the firm and base currency are set again
        ' before each one.
        Dim Firm As DataRow = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        With BCSystem2007.BCSystem.BCSettings.ApplicationSettings
            .MyCompanyInfo = Firm
            .BaseCurrency = CStr(Firm("BaseCurrency"))
            .BaseCurrencyID = CInt(Firm("BaseCurrencyID"))
        End With
    End Sub

    ''' <summary>Shows a view as the desktop does.</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        ' The UI culture is set before the view loads, so its captions and menus come up in lt-LT,
        ' the texts the tests compare against.
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        Dim Frm As New Form With {.Width = 1000, .Height = 700}
        View.Dock = DockStyle.Fill
        Frm.Controls.Add(View)
        Frm.Show()
        ' DoEvents lets the form's load handling and any posted messages run before the test reads
        ' the view.
        Application.DoEvents()
        Return View
    End Function

    ''' <summary>The view's own Save button, pressed as the user does; no message box may come up meanwhile.</summary>
    Private Shared Sub PressSave(ByVal View As Control)
        ' Messages collected before the click are skipped, so only those raised by this save
        ' count.
        Dim Count As Integer = Messages.Count
        Dim Btn As Button = Find(Of Button)(View, "btnSave")
        ' PerformClick does nothing on a disabled button, so the button is checked to be enabled
        ' first.
        Assert.True(Btn.Enabled)
        Btn.PerformClick()
        Application.DoEvents()
        ' Any message box text caught during the save appears in the failure; an empty string
        ' means none came up.
        Assert.Equal(String.Empty, String.Join(" | ", Messages.Skip(Count)))
    End Sub

    ''' <summary>Picks a row in a selector as its pick list does.</summary>
    Private Shared Sub Pick(ByVal Selector As BCViews.txtSelect, ByVal Row As DataRow)
        ' Calling the selector's private after-select handler applies the row without opening its
        ' pick list window.
        GetType(BCViews.txtSelect).GetMethod("frmAutoComplete_AfterSelect", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Selector, {Row})
    End Sub

    ''' <summary>Clicks the tree menu item of a row as the side view does, and returns the view put on the desktop.</summary>
    Private Shared Function ClickMenu(ByVal UIO As BCSystem2007.BCObjectUIO, ByVal Row As DataRow, ByVal Text As String, Optional ByVal SubText As String = Nothing) As Control
        Dim Shown As Object = Nothing
        ' The handler keeps the form of the last AddBCObjectToDesktop event the click raises;
        ' Shown stays Nothing when the item raises none.
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Shown = e.Form
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Try
            Dim Menu As New ContextMenuStrip
            ' GetMenu fills the strip for a tree node wrapping the row; the tests pass Nothing for
            ' the menu of the tree's top level.
            UIO.GetMenu(New BCViews.BCTreeNode With {.Row = Row}, Menu.Items)
            ' First throws when no item has the text, so a missing menu entry fails the test here.
            Dim Item As ToolStripMenuItem = Menu.Items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = Text)
            Assert.True(Item.Enabled)
            ' With SubText, the click goes to the matching item in the found item's drop-down.
            If SubText IsNot Nothing Then Item = Item.DropDownItems.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = SubText)
            Item.PerformClick()
        Finally
            ' The handler is removed in Finally, so handlers do not pile up on the shared main UI
            ' across tests, even when the click throws.
            RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        End Try
        Return CType(Shown, Control)
    End Function

    Private Shared Function Previews(ByVal Table As DataTable) As String()
        Return (From Row As DataRow In Table.Rows Select CStr(Row("Preview"))).ToArray
    End Function

    Private Shared Function Groups() As BCSystem2007.BCObjectUIO
        Return LoggedIn.GetObjectUI("O1000200")
    End Function

    ''' <summary>A row of the catalogue tree under the given path of previews (documents groups, then view nodes).</summary>
    Private Shared Function Node(ByVal ParamArray Path() As String) As DataRow
        Dim Row As DataRow = Nothing
        For Each Preview As String In Path
            ' The first path element is looked up at the top of the tree; each further element
            ' among the children of the row found before it, listed by that row's OIDR.
            Dim List As DataTable = If(Row Is Nothing, Groups.GetBCObjectList(""), Groups.GetBCObjectList(CStr(Row("OIDR")), Row)).Table
            ' The first row whose preview matches is taken; when none does, indexing throws and
            ' the test fails.
            Row = List.Select(String.Format("Preview = '{0}'", Preview))(0)
        Next
        Return Row
    End Function

    Private Shared Function Today() As String
        ' Date nodes show today's date in this yyyy-MM-dd form, which is how J97 finds the node
        ' its new purchase is filed under.
        Return Date.Today.ToString("yyyy-MM-dd")
    End Function

    ''' <summary>A goods line added to the document as its goods dialog adds one.</summary>
    Private Shared Function AddLine(ByVal View As Control, ByVal GoodID As Integer, ByVal Amount As Decimal, ByVal Price As Decimal) As DataRow
        ' The line goes into the document object behind the view, not into its list; LinesEdited
        ' then brings the view up to date.
        Dim Document As TradeUI.DocumentsUIO = CType(CType(View, BCViews.BCBaseUC).BCObjectUIO, TradeUI.DocumentsUIO)
        ' The good's OIDR is "O0000200" followed by its ID: GoodID 2 gives "O00002002", the good
        ' that J105 picks too.
        Dim Good As DataRow = LoggedIn.GetObjectUIOtemp("O0000200" & GoodID).Row
        Dim Line As DataRow = Document.AddDocumentItem()
        Line("GoodID") = GoodID
        Line("GoodCode") = Good("Code")
        Line("GoodName") = Good("Name")
        Line("Amount") = Amount
        Line("AmountMeasure") = Amount
        ' AmountFlag is 1 when the good has WithRest set, and 0 otherwise.
        Line("AmountFlag") = If(CBool(Good("WithRest")), 1, 0)
        Line("Price") = Price
        Line("LocationID") = 1
        Return Line
    End Function

    ''' <summary>What the card does when its goods dialog closes with OK: recalculate, refresh the list and footer, validate.</summary>
    Private Shared Sub LinesEdited(ByVal View As Control)
        ' Recalculation comes first, so the list and footer refresh from the recalculated values,
        ' and validation runs last over that state.
        CType(CType(View, BCViews.BCBaseUC).BCObjectUIO, TradeUI.DocumentsUIO).ReCalculateAdditionalValues()
        For Each Name As String In {"RefreshGoods", "RefreshFooter", "ValidateInput"}
            ' The handlers are private members of DocumentOrderView, looked up on that type and
            ' invoked on the purchase or sale view passed in.
            GetType(TradeUI.DocumentOrderView).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(View, Nothing)
        Next
    End Sub

    ''' <summary>Waits, as the user does, for the purchase card's debt line: a background query on the shared connection.</summary>
    Private Shared Function DebtShown(ByVal View As Control) As Control
        ' bwAsync is a private property, read through reflection.
        Dim Worker As System.ComponentModel.BackgroundWorker = CType(View.GetType.GetProperty("bwAsync", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(View), System.ComponentModel.BackgroundWorker)
        Dim Until As Date = Now.AddSeconds(30)
        ' Messages are pumped while the worker is busy, for at most 30 seconds, so a hung query
        ' ends the wait rather than the test run.
        While Worker.IsBusy AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        ' A last DoEvents lets completion handling posted to the UI thread run before the view is
        ' read.
        Application.DoEvents()
        Return View
    End Function

    <Fact>
    Public Sub J97_NewPurchaseIsFiledUnderItsDateOpenedAndDeleted()
        Dim Purchases As DataRow = Node("Prekyba", "Pirkimai")
        Dim View As Control = DebtShown(Open(ClickMenu(Groups, Purchases, "Naujas dokumentas")))
        Assert.Equal("DocumentPurchaseView", View.GetType.Name)
        ' The new card proposes PIR-0002, the number after the PIR-0001 purchase that J100's tag
        ' reads.
        Assert.Equal("PIR-0002", Find(Of BCBaseViews.BCTextBox)(View, "txtNumber").Text)
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        ' Picking the addressee starts the debt query again, so it is awaited before lines are
        ' added.
        DebtShown(View)
        ' A single line of 5 units at 6 each gives 5 × 6 = 30.00, the sum checked on the reopened
        ' card.
        AddLine(View, 2, 5, 6)
        LinesEdited(View)
        PressSave(View)
        Dim DateNode As DataRow = Node("Prekyba", "Pirkimai", Today)
        ' The saved purchase is found under today's date node in the purchases group.
        Dim Saved As DataRow = Groups.GetBCObjectList(CStr(DateNode("OIDR")), DateNode).Table.Select("Preview = 'PIR-0002'")(0)
        Dim Documents As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100")
        Dim Card As Control = DebtShown(Open(ClickMenu(Documents, Saved, "Į darbalaukį")))
        Assert.Equal("30.00", Find(Of Label)(Card, "lblSum").Text)
        Assert.Equal(0, Documents.DeleteBCObject(Saved, False).ErrCode)
        ' Searching by number, as J99 and J100 do, finds nothing once the document is deleted.
        Assert.Empty(Groups.GetBCObjectList("O1000200", "'','PIR-0002','sa'").Table.Rows)
    End Sub

    ''' <summary>The user types a value into a footer box (VAT or discount) and presses Enter.</summary>
    Private Shared Sub TypeInFooter(ByVal Box As BCBaseViews.BCTextBox, ByVal Text As String)
        ' Open makes the view its form's only control, so the handlers are invoked on Controls(0);
        ' the click comes first, then the text, then Enter.
        GetType(TradeUI.DocumentOrderView).GetMethod(Box.Name & "_MouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box.FindForm.Controls(0), {Box, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        Box.Text = Text
        GetType(TradeUI.DocumentOrderView).GetMethod(Box.Name & "_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box.FindForm.Controls(0), {Box, New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub J98_SaleTakesGoodsFromThePurchaseWithDiscountAndProperty()
        Dim View As Control = Open(ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Naujas dokumentas"))
        Assert.Equal("DocumentSaleView", View.GetType.Name)
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        Dim Info As BCBaseViews.BCTextBox = Find(Of BCBaseViews.BCTextBox)(View, "TextBox1")
        ' The info box starts with the property's fixed text; the replaced text is what lands in
        ' DocumentPropertyItems.
        Assert.Equal("Pristatoma per 3 d.d.", Info.Text)
        Info.Text = "Atsiėmimas sandėlyje"
        ' The lines come to 3 × 10 = 30 and 1 × 50 = 50.
        AddLine(View, 2, 3, 10)
        AddLine(View, 3, 1, 50)
        LinesEdited(View)
        TypeInFooter(Find(Of BCBaseViews.BCTextBox)(View, "txtDiscountPercent"), "10")
        ' Column 6 holds the line sums after the 10 percent discount, 30 → 27.00 and 50 → 45.00;
        ' the sum is 72.00, and 87.12 = 72 × 1.21.
        Assert.Equal({"27.00", "45.00"}, From Item As ListViewItem In Find(Of ListView)(View, "lvwGoods").Items Select Item.SubItems(6).Text)
        Assert.Equal("72.00", Find(Of Label)(View, "lblSum").Text)
        Assert.Equal("87.12", Find(Of Label)(View, "lblTotal").Text)
        PressSave(View)
        ' The saved document is reloaded by the OIDR its view now carries.
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100").GetBCObject(CType(View, BCViews.BCBaseUC).BCObjectUIO.OIDR, "")
        ' The three units of good 2 take PurchaseID 1 from the purchase. The other line has a
        ' DBNull PurchaseID, which formats as empty and leaves two spaces. Both lines carry factor
        ' 10.
        Assert.Equal({"3 1 10", "1  10"}, From Line As DataRow In Saved.Ds.Tables("Sales").Rows Select String.Format("{0:0} {1} {2:0}", Line("Amount"), Line("PurchaseID"), Line("DiscountFactor")))
        Assert.Equal("Atsiėmimas sandėlyje", Saved.Ds.Tables("DocumentPropertyItems").Rows(0)("Info"))
    End Sub

    Private Shared Sub WaitForMessage(ByVal Count As Integer)
        ' This waits up to 5 seconds for Messages to grow past Count, pumping messages meanwhile.
        Dim Until As Date = Now.AddSeconds(5)
        While Messages.Count = Count AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Answers the dialog of the given type as the user does, once it comes up (its ShowDialog keeps the timers running).</summary>
    Private Shared Sub Answer(Of T As Form)(ByVal Action As Action(Of T))
        ' Every 100 ms the timer looks for a visible dialog of type T.
        Dim Tmr As New Timer With {.Interval = 100}
        AddHandler Tmr.Tick, Sub()
                                 Dim Dlg As T = Application.OpenForms.OfType(Of T).FirstOrDefault
                                 If Dlg Is Nothing OrElse Not Dlg.Visible Then Exit Sub
                                 ' The timer is disposed before the action runs, so a dialog is
                                 ' answered once even if it is still open at the next tick.
                                 Tmr.Dispose()
                                 Action(Dlg)
                             End Sub
        Tmr.Start()
    End Sub

    ''' <summary>Opens a list's context menu on its selected row and returns the item with the given text.</summary>
    Private Shared Function MenuItem(ByVal List As ListView, ByVal Text As String) As ToolStripItem
        ' Showing the strip lets its opening handling set the items' text and state for the
        ' selected row; it is closed once the item is found.
        List.ContextMenuStrip.Show(List, 5, 5)
        Dim Item As ToolStripItem = List.ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Text)
        List.ContextMenuStrip.Close()
        Return Item
    End Function

    <Fact>
    Public Sub J99_SaleLineGetsItsResponsiblePersonAndOpensBuyerContacts()
        Dim Documents As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100")
        Dim Sale As DataRow = Groups.GetBCObjectList("O1000200", "'','PR-0002','sa'").Table.Rows(0)
        ' The sale is put straight on a form by its OIDR, without going through the tree menu.
        Dim View As Control = Open(CType(Documents.PrepareBCObjectForDesktop(CStr(Sale("OIDR"))), Control))
        Dim Goods As ListView = Find(Of ListView)(View, "lvwGoods")
        Goods.Items(0).Selected = True
        ' The answer is set up before the click: the dialog is modal, so the click returns only
        ' after the dialog closes.
        Answer(Of TradeUI.GoodPersonalView)(Sub(Dlg)
                                                Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSPersonal"), LoggedIn.GetObjectUIOtemp("O00014011").Row)
                                                Find(Of Button)(Dlg, "btnSave").PerformClick()
                                            End Sub)
        MenuItem(Goods, "Atsakingas darbuotojas").PerformClick()
        ' Once a person is set, the menu item's text changes to end in "(...)".
        Assert.Equal("Atsakingas darbuotojas(...)", MenuItem(Goods, "Atsakingas darbuotojas(...)").Text)
        PressSave(View)
        Dim Line As DataRow = Documents.GetBCObject(CStr(Sale("OIDR")), "").Ds.Tables("Sales").Rows(0)
        Assert.Equal(1, CInt(Line("PersonalID")))
        Dim Listed As String = Nothing
        Answer(Of TradeUI.GoodBuyerContactPersonsView)(Sub(Dlg)
                                                           Listed = Find(Of ListView)(Dlg, "lvwDetails").Items(0).Text
                                                           Find(Of Button)(Dlg, "btnCancel").PerformClick()
                                                           ' If Cancel left the dialog open, it is closed so
                                                           ' the call below can return.
                                                           If Dlg.Visible Then Dlg.Close()
                                                       End Sub)
        ' The call gets "<line ID>#O00001003" and must return "-1"; the contacts dialog it shows
        ' is read and cancelled by the answer set up above.
        Assert.Equal("-1", New NetHosting.WrapperSyroLix2008().DocumentUIO_Methods("ShowGoodBuyerContactPersons", Line("ID").ToString & "#O00001003"))
        Assert.Equal("Naujas įrašas", Listed)
    End Sub

    ''' <summary>The report a print button shows, as text; its preview window is closed.</summary>
    Private Shared Function Printed(ByVal Print As Button) As String
        Print.PerformClick()
        ' The click opens a preview; the last open rptReport is that window.
        Dim Preview As ReportUI.rptReport = Application.OpenForms.OfType(Of ReportUI.rptReport).Last
        Dim Text As String = Find(Of DataDynamics.ActiveReports.Viewer.Viewer)(Preview, "rptViewer").ReportViewer.Text
        Preview.Close()
        ' Commas become periods, so amounts compare the same under any culture.
        Return Text.Replace(",", ".")
    End Function

    <Fact>
    Public Sub J102_ResourceRestsAndMovementAreShownAndPrinted()
        ' The culture is saved and restored in Finally, so later tests do not format numbers under
        ' lt-LT.
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("lt-LT")
        Try
            Dim View As Control = Open(ClickMenu(Groups, Nothing, "Išteklių apskaita"))
            Assert.Equal("frmBuildingObjects", View.GetType.Name)
            Dim Tabs As TabControl = Find(Of TabControl)(View, "Tabs")
            Dim Rests As ListView = Find(Of ListView)(View, "lvwRest")
            Tabs.SelectedTab = CType(Rests.Parent, TabPage)
            ' Rests are read as of yesterday.
            Find(Of DateTimePicker)(View, "DTPRest").Value = Date.Today.AddDays(-1)
            Find(Of Button)(View, "btnRestFill").PerformClick()
            ' The last cell is 48 = 8 × 6.00.
            Assert.Equal({"Centrinis sandėlis", "Kava", "kg", "6.00", "8", "2", "48"}, From Cell As ListViewItem.ListViewSubItem In Rests.Items(0).SubItems Select Cell.Text.Replace(",", "."))
            Dim Report As String = Printed(Find(Of Button)(View, "btnRestPrint"))
            Assert.Contains("Išteklių likučiai", Report)
            Assert.Contains("Suma: 48.00", Report)
            Dim Movement As ListView = Find(Of ListView)(View, "lvwMovement")
            Tabs.SelectedTab = CType(Movement.Parent, TabPage)
            Find(Of DateTimePicker)(View, "dtpDateSelect").Value = Date.Today.AddDays(-1)
            Find(Of Button)(View, "btnMoveFill").PerformClick()
            ' Column tags name the fields, so cells are found by field, whatever the column order.
            Dim Fields() As String = (From Column As ColumnHeader In Movement.Columns Select CStr(Column.Tag)).ToArray
            Dim Row As ListViewItem = Movement.Items(0)
            ' The first movement row shows 10 received ten days ago, 2 used, 8 left.
            Assert.Equal({"Kava", Date.Today.AddDays(-10).ToString("yyyy-MM-dd"), "10", "2", "8"}, From f In {"Good", "Date", "Received", "Used", "Rest"} Select Row.SubItems(Array.IndexOf(Fields, f)).Text)
            ' The last row's totals at price 6: 10 × 6 = 60.00 bought, 2 × 6 = 12.00 moved out,
            ' and 60 − 12 = 48.00 left.
            Assert.Equal({"60.00", "12.00", "48.00"}, From f In {"PurchaseSum", "TransferSum", "RestSum"} Select Movement.Items(Movement.Items.Count - 1).SubItems(Array.IndexOf(Fields, f)).Text.Replace(",", "."))
            Assert.Contains("Judėjimo ataskaita", Printed(Find(Of Button)(View, "btnMovePrint")))
            Dim Shown As BCSystem2007.BCMainUI.BCDeskTopEventArgs = Nothing
            Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Shown = e
            Row.Selected = True
            AddHandler LoggedIn.AddBCObjectToDesktop, Handler
            MenuItem(Movement, "Parodyti pirkimo dokumentą").PerformClick()
            RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
            ' The opened purchase for the selected row is the one with OIDR O10001001.
            Assert.Equal("O10001001", Shown.OIDR)
            ' Waiting for the opened card's debt query keeps it from running on the shared
            ' connection after the test ends.
            DebtShown(CType(Shown.Form, Control))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    ''' <summary>J103 is blocked: without licence 0104 the overdue invoice reminders are no document type of the e-mail centre.</summary>
    <Fact>
    Public Sub J103_OverdueInvoiceRemindersStayBehindTheirLicence()
        Assert.False(LoggedIn.CheckAuthorization("0104", "0000"))
        Dim Center As Control = ClickMenu(Groups, Nothing, "Priminimai apie pradelstas sąskaitas")
        ' The menu still gives a view, and its ExtenderOID names the groups object.
        Assert.Equal("O1000200", CallByName(Center, "ExtenderOID", CallType.Get))
        ' The e-mail centre's registered extenders do not include that object.
        Assert.DoesNotContain("O1000200", From Extender In DalriVan.BCCommonViews.GetBCCommonView("O0002700", "O0002700").RegisteredExtenders Select Extender.ExtenderOID)
    End Sub

    <Fact>
    Public Sub J101_CommonAndOfferGroupsAreMadeViewedByFirmAndDeleted()
        Dim Common As Control = Open(ClickMenu(Groups, Nothing, "Nauja bendra grupė"))
        Find(Of TextBox)(Common, "txtName").Text = "Didmena"
        PressSave(Common)
        Dim Wholesale As DataRow = Node("Didmena")
        Assert.Equal("GroupGROUP", Wholesale("OType"))
        ' The drop-down item picks the offer kind of document group under the new common group.
        Dim Card As Control = Open(ClickMenu(Groups, Wholesale, "Nauja dokumentų grupė", "Pasiūlymas"))
        Assert.Equal("frmDocumentGroupOffer", Card.GetType.Name)
        Find(Of TextBox)(Card, "txtName").Text = "Kainų pasiūlymai"
        PressSave(Card)
        Dim Offers As DataRow = Node("Didmena", "Kainų pasiūlymai")
        Assert.Equal("OFFER", LoggedIn.GetObjectUIO(CStr(Offers("OIDR"))).Row("DocumentTypeCode"))
        Assert.Equal("DocumentGroup", Groups.GetIconKey(Offers).Icon)
        ' Sales are switched to grouping by firm; the firm node then lists the sale documents
        ' beneath it.
        ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Peržiūra", "Grupav&imas pagal įmonę")
        Dim Firm As DataRow = Node("Prekyba", "Pardavimai", "UAB ""Klientas""")
        Assert.Equal("O0000100", Groups.GetIconKey(Firm).Icon)
        Assert.Contains("BND PR-0001", Previews(Groups.GetBCObjectList(CStr(Firm("OIDR")), Firm).Table))
        ' Grouping goes back to dates, which J97's lookup of today's node depends on.
        ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Peržiūra", "Grupavimas pagal datą")
        ' Prekyba still holds the purchase and sale groups, and deleting it must give a non-zero
        ' ErrCode.
        Assert.NotEqual(0, Groups.DeleteBCObject(Node("Prekyba"), False).ErrCode)
        ' The inner offer group is deleted before its parent; the top level then holds only
        ' Prekyba again.
        Assert.Equal(0, Groups.DeleteBCObject(Offers, False).ErrCode)
        Assert.Equal(0, Groups.DeleteBCObject(Wholesale, False).ErrCode)
        Assert.Equal({"Prekyba"}, Previews(Groups.GetBCObjectList("").Table))
    End Sub

    <Fact>
    Public Sub J104_PropertyIsAddedToItsTypeAndDeleted()
        Dim Props As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000500")
        Dim Types As DataTable = Props.GetBCObjectList("").Table
        Assert.Equal({"Papildoma informacija", "Grynųjų pinigų dokumentas"}, Previews(Types))
        Dim Info As DataRow = Types.Rows(0)
        Dim Card As Control = Open(ClickMenu(Props, Info, "Nauja savybė"))
        Dim Grid As BCViews.BCGrid = Find(Of BCViews.BCGrid)(Card, "BcGrid")
        ' The grid's edit controls are found by field name.
        Grid.GetControl("Name").Text = "Garantija"
        Grid.GetControl("FixedValue").Text = "12 mėn."
        PressSave(Card)
        Dim Added As DataRow = Props.GetBCObjectList(CStr(Info("OIDR")), Info).Table.Select("Preview = 'Garantija'")(0)
        Assert.Equal("O1000500", Props.GetIconKey(Added).Icon)
        Assert.Equal("12 mėn.", Props.GetBCObject(CStr(Added("OIDR"))).Row("FixedValue"))
        Dim Used As DataRow = Props.GetBCObjectList(CStr(Info("OIDR")), Info).Table.Select("Preview = 'Pristatymo sąlygos'")(0)
        ' "Pristatymo sąlygos" is in use on sale documents, as J100's header tag shows, so
        ' deleting it must fail.
        Assert.NotEqual(0, Props.DeleteBCObject(Used, False).ErrCode)
        Assert.Equal(0, Props.DeleteBCObject(Added, False).ErrCode)
        Assert.Equal({"Pristatymo sąlygos"}, Previews(Props.GetBCObjectList(CStr(Info("OIDR")), Info).Table))
    End Sub

    <Fact>
    Public Sub J105_FirmDiscountForAGoodIsMadeListedAndDeleted()
        Dim Discounts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000600")
        Assert.Equal({"Pastovaus kliento nuolaida 5% UAB ""Klientas"""}, Previews(Discounts.GetBCObjectList("").Table))
        ' Editing the new discount's row before its view is prepared makes the firm selector show
        ' firm 3.
        Dim Discount As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUIO("O1000600")
        Discount.Row("FirmID") = 3
        Dim View As Control = CType(Discount.PrepareBCObjectForDesktop(Discount), Control)
        ' The view is bound to this same object, so Save writes the row edited above.
        CType(View, BCViews.BCBaseUC).BCObjectUIO = Discount
        Open(View)
        ' Selectors and boxes are taken in their order among the view's direct controls: kind,
        ' firm, then good.
        Dim Selectors() As BCViews.txtSelect = View.Controls.OfType(Of BCViews.txtSelect).ToArray
        Assert.Equal("UAB ""Klientas""", Selectors(1).textBox.Text)
        Pick(Selectors(0), LoggedIn.GetObjectUI("O0001610").GetBCObjectList("").Table.Select("Name = 'Kiekio nuolaida'")(0))
        Pick(Selectors(2), LoggedIn.GetObjectUIOtemp("O00002002").Row)
        Dim Boxes() As BCBaseViews.BCTextBox = View.Controls.OfType(Of BCBaseViews.BCTextBox).ToArray
        ' The picked kind brings its 10 percent into the first box.
        Assert.Equal(10D, CDec(Boxes(0).Text))
        Boxes(1).Text = "100"
        PressSave(View)
        Dim Listed As DataRow = Discounts.GetBCObjectList("").Table.Select("Preview LIKE 'Kiekio nuolaida%'")(0)
        Assert.Equal("Kiekio nuolaida 10% UAB ""Klientas"" / Kava", Listed("Preview"))
        Dim Saved As DataRow = Discounts.GetBCObject(CStr(Listed("OIDR"))).Row
        ' The saved discount holds good 2, firm 3 and a SumFrom of 100.
        Assert.Equal({"2", "3", "100"}, {CStr(Saved("GoodID")), CStr(Saved("FirmID")), CDec(Saved("SumFrom")).ToString("0")})
        Assert.Equal(0, Discounts.DeleteBCObject(Listed, False).ErrCode)
        ' Only the discount present before the test remains.
        Assert.Single(Discounts.GetBCObjectList("").Table.Rows)
    End Sub

    ''' <summary>The plain tag of the trade document's template set with the given field.</summary>
    Private Shared Function PlainTag(ByVal Tags As BCSystem2007.documentTags, ByVal FieldName As String) As String
        ' This takes the first plain tag of the documents object's set whose FieldName matches;
        ' none matching throws.
        Return CStr(Tags.PlainTagsItem("O1000100").plainTags.First(Function(t) t.FieldName = FieldName).TagValue)
    End Function

    <Fact>
    Public Sub J100_SaleIsPrintedFromThePrintMenuAndGivesItsTemplateTags()
        Dim Documents As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100")
        Dim Sale As DataRow = Groups.GetBCObjectList("O1000200", "'','PR-0001','sa'").Table.Rows(0)
        Dim View As Control = Open(CType(Documents.PrepareBCObjectForDesktop(CStr(Sale("OIDR"))), Control))
        Dim Print As Button = Find(Of Button)(View, "btnPrint")
        ' A right-button mouse-up on Print builds its context menu through the card's private
        ' handler.
        GetType(TradeUI.DocumentOrderView).GetMethod("btnPrint_MouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(View, {Print, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)})
        Dim Item As ToolStripItem = Print.ContextMenuStrip.Items(0)
        Assert.Equal("Sąskaita faktūra", Item.Text)
        Print.ContextMenuStrip.Close()
        ' The item is clicked after the strip is closed, and it opens the report preview.
        Item.PerformClick()
        Dim Preview As ReportUI.rptReport = Application.OpenForms.OfType(Of ReportUI.rptReport).Last
        Dim Text As String = Find(Of DataDynamics.ActiveReports.Viewer.Viewer)(Preview, "rptViewer").ReportViewer.Text
        Preview.Close()
        Assert.Contains("BND PR-0001", Text)
        Assert.Contains("UAB ""Klientas""", Text)
        Assert.Contains("Kava", Text)
        ' The total is 24.20 EUR: the tags give 20.00 net, and 20.00 × 1.21 = 24.20.
        Assert.Contains("Iš viso: 24.20 EUR", Text.Replace(",", "."))
        Dim Tags As BCSystem2007.documentTags = CType(View, BCViews.BCBaseUC).BCObjectUIO.PrintableDocumentTags(False)
        ' FullNumber carries no space, unlike the "BND PR-0001" on the printed page.
        Assert.Equal({"UAB ""Klientas""", "BNDPR-0001", "20.00", "24.20", "EUR"}, {"Name", "FullNumber", "Suma", "SumaWithWAT", "CurrencyCode"}.Select(Function(f) PlainTag(Tags, f).Replace(",", ".")))
        Assert.Equal("Pristatymo sąlygos:Pristatoma per 3 d.d.", PlainTag(Tags, "Header").Trim)
        ' A table row tag computes its value from a row: for the first sale line, PurchaseDoc
        ' gives the purchase number and its date ten days ago, in the current culture's short date
        ' form.
        Assert.Equal("PIR-0001 " & Date.Today.AddDays(-10).ToString("d"), CStr(Tags.TableTagsItem("{Prekių lentelė}").tableRowTags.First(Function(t) t.FieldName = "PurchaseDoc").TagValue(CType(View, BCViews.BCBaseUC).BCObjectUIO.Ds.Tables("Sales").Rows(0))))
    End Sub

End Class
