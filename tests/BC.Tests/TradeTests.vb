Imports Xunit
Imports System.Windows.Forms

''' <summary>TradeUI's documents catalogue and cards, printing, document groups, properties and discounts.</summary>
Public Class TradeTests
    Implements IDisposable

    ''' <summary>Texts of message boxes that came up (and were closed at once) during the tests.</summary>
    Private Shared ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Dialogs are answered on Application.Idle: it comes only from a modal dialog's own message loop, which waits for the
    ''' user once the dialog's Load and Shown are over (Application.DoEvents, which a Load may call, raises none). An error
    ''' of a window meanwhile is printed; unhandled, Mono would close every window.
    ''' </summary>
    Shared Sub New()
        AddHandler Application.Idle, AddressOf CloseMessageBoxes
        AddHandler Application.ThreadException, Sub(s, e) Console.WriteLine("UI EXCEPTION: " & e.Exception.ToString)
    End Sub

    Private Shared Sub CloseMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Frm.GetType.Name <> "MessageBoxForm" OrElse Not Frm.Visible Then Continue For
            Messages.Add(String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                          Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Console.WriteLine("MESSAGE BOX: " & Messages.Last)
            Frm.Close()
        Next
    End Sub

    ''' <summary>The answers (Idle handlers) of a test that no dialog has taken yet.</summary>
    Private ReadOnly Answers As New List(Of EventHandler)

    ''' <summary>What a test opened is closed when it ends: its windows, and the answers no dialog took.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Handler As EventHandler In Answers
            RemoveHandler Application.Idle, Handler
        Next
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            Frm.Dispose()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>Behind the log-in, with the firm and base currency that Authorize reads.</summary>
    Public Sub New()
        Dim Firm As DataRow = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        With BCSystem2007.BCSystem.BCSettings.ApplicationSettings
            .MyCompanyInfo = Firm
            .BaseCurrency = CStr(Firm("BaseCurrency"))
            .BaseCurrencyID = CInt(Firm("BaseCurrencyID"))
        End With
    End Sub

    ''' <summary>Shows a view as the desktop does (a dialog not modal here).</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        Dim Frm As Form = TryCast(View, Form)
        If Frm Is Nothing Then
            Frm = New Form With {.Width = 1000, .Height = 700}
            View.Dock = DockStyle.Fill
            Frm.Controls.Add(View)
        End If
        Frm.Show()
        Application.DoEvents()
        Return View
    End Function

    ''' <summary>The view's own Save button, pressed as the user does; no message box may come up meanwhile.</summary>
    Private Shared Sub PressSave(ByVal View As Control)
        Dim Count As Integer = Messages.Count
        Dim Btn As Button = Find(Of Button)(View, "btnSave")
        Assert.True(Btn.Enabled)
        Btn.PerformClick()
        Application.DoEvents()
        Assert.Equal(String.Empty, String.Join(" | ", Messages.Skip(Count)))
    End Sub

    ''' <summary>Picks a row in a selector as its pick list does.</summary>
    Private Shared Sub Pick(ByVal Selector As BCViews.txtSelect, ByVal Row As DataRow)
        GetType(BCViews.txtSelect).GetMethod("frmAutoComplete_AfterSelect", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Selector, {Row})
    End Sub

    ''' <summary>Runs what the user does and returns the view it put on the desktop.</summary>
    Private Shared Function Desktop(ByVal Act As Action) As Control
        Dim Shown As Object = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Shown = e.Form
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Try
            Act()
        Finally
            RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        End Try
        Return CType(Shown, Control)
    End Function

    ''' <summary>Clicks the tree menu item of a row as the side view does, and returns the view put on the desktop.</summary>
    Private Shared Function ClickMenu(ByVal UIO As BCSystem2007.BCObjectUIO, ByVal Row As DataRow, ByVal Text As String, Optional ByVal SubText As String = Nothing) As Control
        Return Desktop(Sub()
                           Dim Menu As New ContextMenuStrip
                           UIO.GetMenu(New BCViews.BCTreeNode With {.Row = Row}, Menu.Items)
                           Dim Item As ToolStripMenuItem = Menu.Items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = Text)
                           Assert.True(Item.Enabled)
                           If SubText IsNot Nothing Then Item = Item.DropDownItems.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = SubText)
                           Item.PerformClick()
                       End Sub)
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
            Dim List As DataTable = If(Row Is Nothing, Groups.GetBCObjectList(""), Groups.GetBCObjectList(CStr(Row("OIDR")), Row)).Table
            Row = List.Select(String.Format("Preview = '{0}'", Preview))(0)
        Next
        Return Row
    End Function

    Private Shared Function Today() As String
        Return Date.Today.ToString("yyyy-MM-dd")
    End Function

    ''' <summary>A goods line added to the document as its goods dialog adds one.</summary>
    Private Shared Function AddLine(ByVal View As Control, ByVal GoodID As Integer, ByVal Amount As Decimal, ByVal Price As Decimal) As DataRow
        Dim Document As TradeUI.DocumentsUIO = CType(CType(View, BCViews.BCBaseUC).BCObjectUIO, TradeUI.DocumentsUIO)
        Dim Good As DataRow = LoggedIn.GetObjectUIOtemp("O0000200" & GoodID).Row
        Dim Line As DataRow = Document.AddDocumentItem()
        Line("GoodID") = GoodID
        Line("GoodCode") = Good("Code")
        Line("GoodName") = Good("Name")
        Line("Amount") = Amount
        Line("AmountMeasure") = Amount
        Line("AmountFlag") = If(CBool(Good("WithRest")), 1, 0)
        Line("Price") = Price
        Line("LocationID") = 1
        Return Line
    End Function

    ''' <summary>What the card does when its goods dialog closes with OK: recalculate, refresh the list and footer, validate.</summary>
    Private Shared Sub LinesEdited(ByVal View As Control)
        CType(CType(View, BCViews.BCBaseUC).BCObjectUIO, TradeUI.DocumentsUIO).ReCalculateAdditionalValues()
        For Each Name As String In {"RefreshGoods", "RefreshFooter", "ValidateInput"}
            GetType(TradeUI.DocumentOrderView).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(View, Nothing)
        Next
    End Sub

    ''' <summary>Waits, as the user does, for the purchase card's debt line: a background query on the shared connection.</summary>
    Private Shared Function DebtShown(ByVal View As Control) As Control
        Dim Worker As System.ComponentModel.BackgroundWorker = CType(View.GetType.GetProperty("bwAsync", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(View), System.ComponentModel.BackgroundWorker)
        Dim Until As Date = Now.AddSeconds(30)
        While Worker.IsBusy AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Application.DoEvents()
        Return View
    End Function

    <Fact>
    Public Sub NewPurchaseIsFiledUnderItsDateOpenedAndDeleted()
        Dim Purchases As DataRow = Node("Prekyba", "Pirkimai")
        Dim View As Control = DebtShown(Open(ClickMenu(Groups, Purchases, "Naujas dokumentas")))
        Assert.Equal("DocumentPurchaseView", View.GetType.Name)
        Assert.Equal("PIR-0002", Find(Of BCBaseViews.BCTextBox)(View, "txtNumber").Text)
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        DebtShown(View)
        AddLine(View, 2, 5, 6.3D)
        LinesEdited(View)
        PressSave(View)
        Dim DateNode As DataRow = Node("Prekyba", "Pirkimai", Today)
        Dim Saved As DataRow = Groups.GetBCObjectList(CStr(DateNode("OIDR")), DateNode).Table.Select("Preview = 'PIR-0002'")(0)
        Dim Documents As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100")
        Dim Card As Control = DebtShown(Open(ClickMenu(Documents, Saved, "Į darbalaukį")))
        Assert.Equal("31.50", Find(Of Label)(Card, "lblSum").Text)
        Assert.Equal(0, Documents.DeleteBCObject(Saved, False).ErrCode)
        Assert.Empty(Groups.GetBCObjectList("O1000200", "'','PIR-0002','sa'").Table.Rows)
    End Sub

    ''' <summary>The user types a value into a footer box (VAT or discount) and presses Enter.</summary>
    Private Shared Sub TypeInFooter(ByVal Box As BCBaseViews.BCTextBox, ByVal Text As String)
        GetType(TradeUI.DocumentOrderView).GetMethod(Box.Name & "_MouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box.FindForm.Controls(0), {Box, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        Box.Text = Text
        GetType(TradeUI.DocumentOrderView).GetMethod(Box.Name & "_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box.FindForm.Controls(0), {Box, New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub SaleTakesGoodsFromThePurchaseWithDiscountAndProperty()
        Dim View As Control = Open(ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Naujas dokumentas"))
        Assert.Equal("DocumentSaleView", View.GetType.Name)
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        Dim Info As BCBaseViews.BCTextBox = Find(Of BCBaseViews.BCTextBox)(View, "TextBox1")
        Assert.Equal("Pristatoma per 3 d.d.", Info.Text)
        Info.Text = "Atsiėmimas sandėlyje"
        AddLine(View, 2, 3, 10.5D)
        AddLine(View, 3, 1, 50)
        LinesEdited(View)
        TypeInFooter(Find(Of BCBaseViews.BCTextBox)(View, "txtDiscountPercent"), "10")
        Assert.Equal({"28.35", "45.00"}, From Item As ListViewItem In Find(Of ListView)(View, "lvwGoods").Items Select Item.SubItems(6).Text)
        Assert.Equal("73.35", Find(Of Label)(View, "lblSum").Text)
        Assert.Equal("88.75", Find(Of Label)(View, "lblTotal").Text)
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100").GetBCObject(CType(View, BCViews.BCBaseUC).BCObjectUIO.OIDR, "")
        Assert.Equal({"3 1 10", "1  10"}, From Line As DataRow In Saved.Ds.Tables("Sales").Rows Select String.Format("{0:0} {1} {2:0}", Line("Amount"), Line("PurchaseID"), Line("DiscountFactor")))
        Assert.Equal("Atsiėmimas sandėlyje", Saved.Ds.Tables("DocumentPropertyItems").Rows(0)("Info"))
    End Sub

    <Fact>
    Public Sub SalePaymentsListTheBankOperationThatPaysIt()
        ' A bank operation paying 24 of the sale BND PR-0001, made on the operation card: its line names the sale as the debt.
        Dim OperGroups As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201400")
        Dim Card As Control = Open(ClickMenu(OperGroups, OperGroups.GetBCObjectList("O02014001").Table.Select("Preview = 'Banko operacijos'")(0), "Nauja operacija"))
        Dim Oper As BCSystem2007.BCObjectUIO = CType(Card, BCViews.BCBaseUC).BCObjectUIO
        Dim Number As String = Find(Of BCBaseViews.BCTextBoxWithLabel)(Card, "txtNumber").TextBox.Text
        Dim Dlg As Form = Open(New BookkeepUI.frmBROperRecord With {.BCObjectUIO = Oper})
        Find(Of TextBox)(Dlg, "txtSum").Text = "24"
        Dim Debit As ComboBox = Find(Of ComboBox)(Dlg, "cmbAccountD"), Credit As ComboBox = Find(Of ComboBox)(Dlg, "cmbAccountC")
        Debit.SelectedIndex = Debit.FindString("2710")
        Credit.SelectedIndex = Credit.FindString("2410")
        Find(Of Button)(Dlg, "btnSave").PerformClick()
        Dim Paid As DataRow = Oper.Ds.Tables("BRProperties").NewRow
        Paid("BRGUID") = Oper.Ds.Tables("BR").Rows(0)("GUID") : Paid("FOIDR") = "O10001002" : Paid("ShowString") = "BND PR-0001" : Paid("Sign") = -1
        Oper.Ds.Tables("BRProperties").Rows.Add(Paid)
        Find(Of BCBaseViews.BCTextBoxWithLabel)(Card, "txtComment").TextBox.Text = "Už BND PR-0001"
        Find(Of Button)(Card, "btnSave").Enabled = True
        PressSave(Card)
        ' The sale's "Mokėjimai" lists it.
        Dim Listed As String = Nothing
        Answer(Of TradeUI.PaymentsSaleView)(Sub(Payments)
                                                Listed = String.Join(" ", From Cell As ListViewItem.ListViewSubItem In Find(Of ListView)(Payments, "lvwPayment").Items(0).SubItems Select Cell.Text) &
                                                         " / " & Find(Of Label)(Payments, "lblTotal").Text
                                                Payments.Close()
                                            End Sub)
        Dim Sale As Control = Open(CType(LoggedIn.GetObjectUI("O1000100").PrepareBCObjectForDesktop("O10001002"), Control))
        Sale.ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Mokėjimai").PerformClick()
        Assert.Equal(String.Format("{0} {1} 24.00 Už BND PR-0001 / 24.00", Date.Today.ToString("d"), Number), Listed.Replace(",", "."))
        Dim Opers As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201500")
        Assert.Equal(0, Opers.DeleteBCObject(Opers.FindObject(Number).Table.Rows(0), False).ErrCode)
    End Sub

    <Fact>
    Public Sub SaleInAGroupWithAFinanceGroupGetsItsBROperationAndPaymentPlan()
        ' A new sale of "Pardavimai" (its finance group "Pardavimų operacijos"), numbered by the group, paid in two weeks.
        Dim View As Control = Open(ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Naujas dokumentas"))
        Dim Number As String = Find(Of BCBaseViews.BCTextBox)(View, "txtNumber").Text
        Assert.StartsWith("PR-", Number)
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        AddLine(View, 3, 2, 50)
        LinesEdited(View)
        Dim PayDate As DateTimePicker = Find(Of DateTimePicker)(View, "dtpPayDate")
        PayDate.Checked = True
        PayDate.Value = Date.Today.AddDays(14)
        PressSave(View)
        ' Opened again, its "Buhalterinė operacija" shows the lines made by the group's templates, and its payment plan the date.
        Dim Documents As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100")
        Dim Sale As Control = Open(CType(Documents.PrepareBCObjectForDesktop(CType(View, BCViews.BCBaseUC).BCObjectUIO.OIDR), Control))
        Dim Lines As String = Nothing, Plan As String = Nothing
        Answer(Of BCSystem2007.frmBCObjectModal)(Sub(Dlg)
                                                     Lines = String.Join(" | ", From Item As ListViewItem In Find(Of ListView)(Dlg, "lvwBRRecord").Items
                                                                                Select String.Join(" ", Item.SubItems(1).Text, Item.SubItems(2).Text, Item.SubItems(3).Text))
                                                     Dlg.Close()
                                                 End Sub)
        MenuItem(Sale, "Buhalterinė operacija").PerformClick()
        Answer(Of BookkeepUI.frmBROperPaymentPlan)(Sub(Dlg)
                                                       Plan = String.Join(" | ", From Item As ListViewItem In Find(Of ListView)(Dlg, "lvwPaymentsPlan").Items Select Item.SubItems(0).Text)
                                                       Dlg.Close()
                                                   End Sub)
        GetType(TradeUI.DocumentOrderView).GetMethod("lblPayTo_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Sale, {Find(Of Label)(Sale, "lblPayTo"), EventArgs.Empty})
        Assert.Empty(Answers)
        Assert.Equal("2410 5000 100.00 | 2410 4492 21.00", Lines.Replace(",", "."))
        Assert.Equal(Date.Today.AddDays(14).ToString("d"), Plan)
        ' Read back: the operation of the sale's number, its comment (the group's INFO property and the pay date), its lines and payment plan.
        Dim Oper As BCSystem2007.BCObjectUIO = CType(CType(Sale, BCViews.BCBaseUC).BCObjectUIO, TradeUI.DocumentsUIO).BROper
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201500").GetBCObject(Oper.OIDR)
        Assert.Equal(Number, Saved.Fields("Number"))
        Assert.Equal(String.Format("Pristatoma per 3 d.d. - Apmokėti iki {0}", Date.Today.AddDays(14)), Saved.Fields("Comment"))
        Assert.Equal({"2410 5000 100", "2410 4492 21"}, From Row As DataRow In Saved.Ds.Tables("BR").Rows Select String.Format("{0} {1} {2:0.##}", Row("AccountD"), Row("AccountC"), Row("SumA")))
        Assert.Equal(Date.Today.AddDays(14), CDate(Saved.Ds.Tables("BROperPaymentPlan").Rows(0)("DateTo")))
    End Sub

    <Fact>
    Public Sub TheGoodsOwnSaleTemplateComesBeforeTheFinanceGroups()
        ' The service's sale template "Kasos pajamos" (2720/5000), as its card's template dialog saves it (O0000800).
        Dim Template As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0000800").GetBCObject("")
        Template.Fields("GoodID") = 3 : Template.Fields("GoodBRTemplateTypeID") = 1 : Template.Fields("BRTemplateID") = 4
        Assert.Equal(0, Template.Save(Nothing).ErrCode)
        Try
            Assert.Equal({"2720 5000 40", "2410 4492 8.4"}, OperationOfANewSaleOfTheService())
        Finally
            Template.DeleteBCObject(False)
        End Try
    End Sub

    ''' <summary>A finance group whose template pairs end with a "#" (7 parts) still gives a sale the operation of its three pairs.</summary>
    <Fact>
    Public Sub SaleTakesTheFinanceGroupsTemplatePairsEndingWithASeparator()
        Dim Finance As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201400").GetBCObject("O0201400" & LoggedIn.GetObjectUIO(CStr(Node("Prekyba", "Pardavimai")("OIDR"))).Row("BROperGroupID").ToString)
        Dim Pairs As String = CStr(Finance.Fields("Parameters"))
        Finance.Fields("Parameters") = Pairs & "#"
        Assert.Equal(0, Finance.Save().ErrCode)
        Try
            Assert.Equal({"2410 5000 40", "2410 4492 8.4"}, OperationOfANewSaleOfTheService())
        Finally
            Finance.Fields("Parameters") = Pairs
            Assert.Equal(0, Finance.Save().ErrCode)
        End Try
    End Sub

    ''' <summary>The operation lines ("debit credit sum") of a new sale of one service at 40, saved from its window.</summary>
    Private Shared Function OperationOfANewSaleOfTheService() As IEnumerable(Of String)
        Dim View As Control = Open(ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Naujas dokumentas"))
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        AddLine(View, 3, 1, 40)
        LinesEdited(View)
        PressSave(View)
        Dim Oper As BCSystem2007.BCObjectUIO = CType(CType(View, BCViews.BCBaseUC).BCObjectUIO, TradeUI.DocumentsUIO).BROper
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201500").GetBCObject(Oper.OIDR)
        Return From Row As DataRow In Saved.Ds.Tables("BR").Rows Select String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1} {2:0.##}", Row("AccountD"), Row("AccountC"), Row("SumA"))
    End Function

    Private Shared Sub WaitForMessage(ByVal Count As Integer)
        Dim Until As Date = Now.AddSeconds(5)
        While Messages.Count = Count AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Answers the next dialog of the given type as the user does, once it waits for the user (see Shared Sub New).
    ''' An error of the answer is printed and closes the dialog, so that the test goes on to fail on what it reads back.</summary>
    Private Sub Answer(Of T As Form)(ByVal Action As Action(Of T))
        Dim Handler As EventHandler = Nothing
        Handler = Sub()
                      Dim Dlg As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                      If Dlg Is Nothing Then Exit Sub
                      RemoveHandler Application.Idle, Handler
                      Answers.Remove(Handler)
                      Try
                          Action(Dlg)
                      Catch ex As Exception
                          Console.WriteLine("ANSWER FAILED: " & ex.ToString)
                          Dlg.Close()
                      End Try
                  End Sub
        Answers.Add(Handler)
        AddHandler Application.Idle, Handler
    End Sub

    ''' <summary>Opens a list's (a view's) context menu on its selected row and returns the item with the given text.</summary>
    Private Shared Function MenuItem(ByVal List As Control, ByVal Text As String) As ToolStripItem
        List.ContextMenuStrip.Show(List, 5, 5)
        Dim Item As ToolStripItem = List.ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Text)
        List.ContextMenuStrip.Close()
        Return Item
    End Function

    <Fact>
    Public Sub SaleLineGetsItsResponsiblePersonAndOpensBuyerContacts()
        Dim Documents As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100")
        Dim Sale As DataRow = Groups.GetBCObjectList("O1000200", "'','PR-0002','sa'").Table.Rows(0)
        Dim View As Control = Open(CType(Documents.PrepareBCObjectForDesktop(CStr(Sale("OIDR"))), Control))
        Dim Goods As ListView = Find(Of ListView)(View, "lvwGoods")
        Goods.Items(0).Selected = True
        Answer(Of TradeUI.GoodPersonalView)(Sub(Dlg)
                                                Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSPersonal"), LoggedIn.GetObjectUIOtemp("O00014011").Row)
                                                Find(Of Button)(Dlg, "btnSave").PerformClick()
                                            End Sub)
        MenuItem(Goods, "Atsakingas darbuotojas").PerformClick()
        Assert.Equal("Atsakingas darbuotojas(...)", MenuItem(Goods, "Atsakingas darbuotojas(...)").Text)
        PressSave(View)
        Dim Line As DataRow = Documents.GetBCObject(CStr(Sale("OIDR")), "").Ds.Tables("Sales").Rows(0)
        Assert.Equal(1, CInt(Line("PersonalID")))
        ' The buyer's contact person picked in the list is kept: the list shows it (and a new placeholder) and Save stores it.
        Dim Listed As String = Nothing
        Answer(Of TradeUI.GoodBuyerContactPersonsView)(Sub(Dlg)
                                                           Dim Items As ListView = Find(Of ListView)(Dlg, "lvwDetails")
                                                           Listed = Items.Items(0).Text
                                                           Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSContactPerson"), LoggedIn.GetObjectUIOtemp("O00021001").Row)
                                                           Listed &= " > " & String.Join(", ", From Item As ListViewItem In Items.Items Select Item.Text)
                                                           Find(Of Button)(Dlg, If(Find(Of Button)(Dlg, "btnSave").Enabled, "btnSave", "btnCancel")).PerformClick()
                                                       End Sub)
        Assert.Equal("0", New NetHosting.WrapperSyroLix2008().DocumentUIO_Methods("ShowGoodBuyerContactPersons", Line("ID").ToString & "#O00001003"))
        Assert.Equal("Naujas įrašas > Petras Petraitis, Naujas įrašas", Listed)
        Assert.Equal("1", CStr(Documents.Properties("GetSaleContacts", Line("ID").ToString).Table.Rows(0)("FirmContactID")))
        ' A second contact of the buyer is added on the placeholder row below the kept one.
        Dim Contact As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0002100").GetBCObject(String.Empty)
        Contact.Fields("FirmID") = 3 : Contact.Fields("Name") = "Jonas" : Contact.Fields("LastName") = "Jonaitis"
        Assert.Equal(0, Contact.Save().ErrCode)
        Answer(Of TradeUI.GoodBuyerContactPersonsView)(Sub(Dlg)
                                                           Dim Items As ListView = Find(Of ListView)(Dlg, "lvwDetails")
                                                           Items.Items(0).Selected = False
                                                           Items.Items(1).Selected = True
                                                           Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSContactPerson"), LoggedIn.GetObjectUIOtemp("O0002100" & CStr(Contact.Row("ID"))).Row)
                                                           Listed = String.Join(", ", From Item As ListViewItem In Items.Items Select Item.Text)
                                                           Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                       End Sub)
        Assert.Equal("0", New NetHosting.WrapperSyroLix2008().DocumentUIO_Methods("ShowGoodBuyerContactPersons", Line("ID").ToString & "#O00001003"))
        Assert.Equal("Petras Petraitis, Jonas Jonaitis, Naujas įrašas", Listed)
        Assert.Equal({"1", CStr(Contact.Row("ID"))}, From Row As DataRow In Documents.Properties("GetSaleContacts", Line("ID").ToString).Table.Rows Select CStr(Row("FirmContactID")))
    End Sub

    ''' <summary>The report a print button or menu item shows, as text; its preview window is closed.</summary>
    Private Shared Function Printed(ByVal Print As Object) As String
        Print.PerformClick()
        Dim Preview As ReportUI.rptReport = Application.OpenForms.OfType(Of ReportUI.rptReport).Last
        Dim Text As String = Find(Of DataDynamics.ActiveReports.Viewer.Viewer)(Preview, "rptViewer").ReportViewer.Text
        Preview.Close()
        Return Text.Replace(",", ".")
    End Function

    <Fact>
    Public Sub ResourceRestsAndMovementAreShownAndPrinted()
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("lt-LT")
        Try
            Dim View As Control = Open(ClickMenu(Groups, Nothing, "Išteklių apskaita"))
            Assert.Equal("frmBuildingObjects", View.GetType.Name)
            Dim Tabs As TabControl = Find(Of TabControl)(View, "Tabs")
            Dim Rests As ListView = Find(Of ListView)(View, "lvwRest")
            Tabs.SelectedTab = CType(Rests.Parent, TabPage)
            Find(Of DateTimePicker)(View, "DTPRest").Value = Date.Today.AddDays(-1)
            Find(Of Button)(View, "btnRestFill").PerformClick()
            Assert.Equal({"Centrinis sandėlis", "Kava", "kg", "6.00", "8", "2", "48"}, From Cell As ListViewItem.ListViewSubItem In Rests.Items(0).SubItems Select Cell.Text.Replace(",", "."))
            Dim Report As String = Printed(Find(Of Button)(View, "btnRestPrint"))
            Assert.Contains("Išteklių likučiai", Report)
            Assert.Contains("Suma: 48.00", Report)
            Dim Movement As ListView = Find(Of ListView)(View, "lvwMovement")
            Tabs.SelectedTab = CType(Movement.Parent, TabPage)
            Find(Of DateTimePicker)(View, "dtpDateSelect").Value = Date.Today.AddDays(-1)
            Find(Of Button)(View, "btnMoveFill").PerformClick()
            Dim Fields() As String = (From Column As ColumnHeader In Movement.Columns Select CStr(Column.Tag)).ToArray
            Dim Row As ListViewItem = Movement.Items(0)
            Assert.Equal({"Kava", Date.Today.AddDays(-10).ToString("yyyy-MM-dd"), "10", "2", "8"}, From f In {"Good", "Date", "Received", "Used", "Rest"} Select Row.SubItems(Array.IndexOf(Fields, f)).Text)
            Assert.Equal({"60.00", "12.00", "48.00"}, From f In {"PurchaseSum", "TransferSum", "RestSum"} Select Movement.Items(Movement.Items.Count - 1).SubItems(Array.IndexOf(Fields, f)).Text.Replace(",", "."))
            Assert.Contains("Judėjimo ataskaita", Printed(Find(Of Button)(View, "btnMovePrint")))
            Dim Shown As BCSystem2007.BCMainUI.BCDeskTopEventArgs = Nothing
            Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Shown = e
            Row.Selected = True
            AddHandler LoggedIn.AddBCObjectToDesktop, Handler
            MenuItem(Movement, "Parodyti pirkimo dokumentą").PerformClick()
            RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
            Assert.Equal("O10001001", Shown.OIDR)
            DebtShown(CType(Shown.Form, Control))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    ''' <summary>Is blocked: without licence 0104 the overdue invoice reminders are no document type of the e-mail centre.</summary>
    <Fact>
    Public Sub OverdueInvoiceRemindersStayBehindTheirLicence()
        Assert.False(LoggedIn.CheckAuthorization("0104", "0000"))
        Dim Center As Control = ClickMenu(Groups, Nothing, "Priminimai apie pradelstas sąskaitas")
        Assert.Equal("O1000200", CallByName(Center, "ExtenderOID", CallType.Get))
        Assert.DoesNotContain("O1000200", From Extender In DalriVan.BCCommonViews.GetBCCommonView("O0002700", "O0002700").RegisteredExtenders Select Extender.ExtenderOID)
    End Sub

    <Fact>
    Public Sub CommonGroupIsMadeViewedByFirmAndDeletedAndOfferGroupsNeedTheLicence()
        Dim Common As Control = Open(ClickMenu(Groups, Nothing, "Nauja bendra grupė"))
        Find(Of TextBox)(Common, "txtName").Text = "Didmena"
        PressSave(Common)
        Dim Wholesale As DataRow = Node("Didmena")
        Assert.Equal("GroupGROUP", Wholesale("OType"))
        ' Groups of other documents than sales are the trade module's (its licence check, which the stand-in refuses).
        Dim Card As Control = Open(ClickMenu(Groups, Wholesale, "Nauja dokumentų grupė", "Pasiūlymas"))
        Assert.Equal("frmDocumentGroupOffer", Card.GetType.Name)
        Find(Of BCViews.BCGrid)(Card, "BcGrid").GetControl("Name").Text = "Kainų pasiūlymai"
        Dim Count As Integer = Messages.Count
        Find(Of Button)(Card, "btnSave").PerformClick()
        Assert.Contains("Dokumentų grupės sukurti negalima!", String.Join(" ", Messages.Skip(Count)))
        Assert.Empty(Groups.GetBCObjectList(CStr(Wholesale("OIDR")), Wholesale).Table.Rows)
        ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Peržiūra", "Grupav&imas pagal įmonę")
        Dim Firm As DataRow = Node("Prekyba", "Pardavimai", "UAB ""Klientas""")
        Assert.Equal("O0000100", Groups.GetIconKey(Firm).Icon)
        Assert.Contains("BND PR-0001", Previews(Groups.GetBCObjectList(CStr(Firm("OIDR")), Firm).Table))
        ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Peržiūra", "Grupavimas pagal datą")
        Assert.NotEqual(0, Groups.DeleteBCObject(Node("Prekyba"), False).ErrCode)
        Assert.Equal(0, Groups.DeleteBCObject(Wholesale, False).ErrCode)
        Assert.Equal({"Prekyba"}, Previews(Groups.GetBCObjectList("").Table))
    End Sub

    ''' <summary>Clicks a check box as the user does.</summary>
    Private Shared Sub Click(ByVal Box As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub SaleGroupGetsNumberingSeriesAndPrintTemplateThatItsSaleTakes()
        ' A Word template of the trade documents that prints a document's series and number.
        Dim Documents As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100")
        Dim NumberTag As String = Documents.GetBCObject("O10001002", "").PrintableDocumentTags(True).PlainTagsItem("O1000100").plainTags.First(Function(t) t.FieldName = "FullNumber").TAG
        Dim Template As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0005000").GetBCObject(String.Empty)
        With Template.Row
            .Item("FOID") = "O1000100" : .Item("TYPE") = BCCommonUI.ExportUIO.conTypeWordTemplate : .Item("Name") = "Sąskaita"
            .Item("ImageContent") = WordFile("Sąskaita " & NumberTag)
        End With
        Assert.Equal(0, Template.Save().ErrCode)
        Dim TemplateOIDR As String = "O0005000" & Template.Row("ID").ToString
        Dim Count As Integer = Messages.Count
        ' A new sale group with its warehouse, finance group, numbering (the example follows what is typed), a property (the
        ' series of its sales) and the print template.
        Dim Card As Control = Open(ClickMenu(Groups, Node("Prekyba"), "Nauja dokumentų grupė", "Pardavimas"))
        Dim Grid As BCViews.BCGrid = Find(Of BCViews.BCGrid)(Card, "BcGrid")
        Grid.GetControl("Name").Text = "Didmeninė prekyba"
        Pick(Find(Of BCViews.txtSelect)(Card, "txtSLocation"), LoggedIn.GetObjectUIOtemp("O00016051").Row)
        Pick(Find(Of BCViews.txtSelect)(Card, "txtSFinaceGroup"), LoggedIn.GetObjectUIOtemp("O02014003").Row)
        Dim Mask As CheckedListBox = Find(Of CheckedListBox)(Card, "CheckedListBox")
        Mask.SetItemChecked(2, True)
        Mask.SetItemChecked(3, True)
        Find(Of TextBox)(Card, "txtPrefix").Text = "DG"
        Find(Of TextBox)(Card, "txtANTemplate").Text = "3"
        Find(Of CheckBox)(Card, "chbUserPrefInSN").Checked = True
        Assert.Equal("000-DG", Find(Of TextBox)(Card, "txtExample").Text)
        Click(Grid.GetControl("SerijaIndication"))
        Grid.GetControl("Serija").Text = "A"
        Grid.GetControl("DocumentExportTemplateOIDR").Text = TemplateOIDR
        PressSave(Card)
        ' Saved, it is a sale group and a security component; reopened, it reads them back.
        Dim Group As DataRow = Node("Prekyba", "Didmeninė prekyba")
        Dim Components As BCCommonUI.ComponentUIO = LoggedIn.GetObjectUI("O0000900")
        Assert.Single(Components.GetBCObjectList("").Table.Select(String.Format("ComponentID = 'CDocumentGroupLock{0}' AND Preview = 'Didmeninė prekyba'", Group("ID"))))
        Assert.Equal({"SALE", "DocumentGroup"}, {CStr(LoggedIn.GetObjectUIO(CStr(Group("OIDR"))).Row("DocumentTypeCode")), Groups.GetIconKey(Group).Icon})
        Card = Open(ClickMenu(Groups, Group, "Į darbalaukį"))
        Grid = Find(Of BCViews.BCGrid)(Card, "BcGrid")
        Assert.Equal({"DG", "3", "000-DG", "True", "True", "A", TemplateOIDR},
                     {Find(Of TextBox)(Card, "txtPrefix").Text, Find(Of TextBox)(Card, "txtANTemplate").Text, Find(Of TextBox)(Card, "txtExample").Text,
                      CStr(Find(Of CheckBox)(Card, "chbUserPrefInSN").Checked), CStr(CType(Grid.GetControl("SerijaIndication"), CheckBox).Checked),
                      Grid.GetControl("Serija").Text, Grid.GetControl("DocumentExportTemplateOIDR").Text})
        ' A new sale of the group takes its numbering and series; its Print writes the document of the group's template.
        Dim Sale As Control = Open(ClickMenu(Groups, Group, "Naujas dokumentas"))
        Assert.Equal("001-DG", Find(Of BCBaseViews.BCTextBox)(Sale, "txtNumber").Text)
        Pick(Find(Of BCViews.txtSelect)(Sale, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        Dim Text As Control = Open(Desktop(Sub() Find(Of Button)(Sale, "btnPrint").PerformClick()))
        Using Doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Find(Of BCCommonUI.WinWordControl)(Text, "WinWordControl").filename, False)
            Assert.Equal("Sąskaita A001-DG", Doc.MainDocumentPart.Document.Body.InnerText)
        End Using
        Assert.Equal(String.Empty, String.Join(" | ", Messages.Skip(Count)))
        Assert.Equal(0, Groups.DeleteBCObject(Group, False).ErrCode)
        Assert.DoesNotContain("Didmeninė prekyba", Previews(Groups.GetBCObjectList(CStr(Node("Prekyba")("OIDR")), Node("Prekyba")).Table))
    End Sub

    ''' <summary>The VAT register and returns of a sale group, picked on its card's settings tab ("Nustatymai").</summary>
    Private Shared Function Settings(ByVal Card As Control) As ComboBox()
        Dim Page As TabPage = CType(Find(Of GroupBox)(Card, "gbParameters").Parent, TabPage)
        CType(Page.Parent, TabControl).SelectedTab = Page
        Application.DoEvents()
        Return {Find(Of ComboBox)(Card, "cmbVATRegister"), Find(Of ComboBox)(Card, "cmbGoodsRestoring")}
    End Function

    <Fact>
    Public Sub SaleGroupSavesTheVATRegisterAndReturnsPickedOnItsSettingsTab()
        Dim Group As DataRow = Node("Prekyba", "Pardavimai")
        Dim Card As Control = Open(ClickMenu(Groups, Group, "Į darbalaukį"))
        Assert.Equal("frmDocumentGroupSale", Card.GetType.Name)
        Dim Picked() As ComboBox = Settings(Card)
        Assert.True(Picked(0).Visible AndAlso Picked(1).Visible)
        Assert.Equal({0, 0}, From Box In Picked Select Box.SelectedIndex)
        Picked(0).SelectedIndex = 2
        Picked(1).SelectedIndex = 1
        PressSave(Card)
        Dim Saved As DataRow = LoggedIn.GetObjectUIO(CStr(Group("OIDR"))).Row
        Assert.Equal({2, -1}, {CInt(Saved("VATRegisterIndication")), CInt(Saved("RestoringSign"))})
        ' Opened again, the card shows them; put back, the group is saved as before.
        Card = Open(ClickMenu(Groups, Group, "Į darbalaukį"))
        Picked = Settings(Card)
        Assert.Equal({2, 1}, From Box In Picked Select Box.SelectedIndex)
        Picked(0).SelectedIndex = 0
        Picked(1).SelectedIndex = 0
        PressSave(Card)
        Saved = LoggedIn.GetObjectUIO(CStr(Group("OIDR"))).Row
        Assert.Equal({0, 1}, {CInt(Saved("VATRegisterIndication")), CInt(Saved("RestoringSign"))})
    End Sub

    <Fact>
    Public Sub PropertyIsAddedToItsTypeAndDeleted()
        Dim Props As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000500")
        Dim Types As DataTable = Props.GetBCObjectList("").Table
        Assert.Equal({"Papildoma informacija", "Grynųjų pinigų dokumentas"}, Previews(Types))
        Dim Info As DataRow = Types.Rows(0)
        Dim Card As Control = Open(ClickMenu(Props, Info, "Nauja savybė"))
        Dim Grid As BCViews.BCGrid = Find(Of BCViews.BCGrid)(Card, "BcGrid")
        Grid.GetControl("Name").Text = "Garantija"
        Grid.GetControl("FixedValue").Text = "12 mėn."
        PressSave(Card)
        Dim Added As DataRow = Props.GetBCObjectList(CStr(Info("OIDR")), Info).Table.Select("Preview = 'Garantija'")(0)
        Assert.Equal("O1000500", Props.GetIconKey(Added).Icon)
        Assert.Equal("12 mėn.", Props.GetBCObject(CStr(Added("OIDR"))).Row("FixedValue"))
        Dim Used As DataRow = Props.GetBCObjectList(CStr(Info("OIDR")), Info).Table.Select("Preview = 'Pristatymo sąlygos'")(0)
        Assert.NotEqual(0, Props.DeleteBCObject(Used, False).ErrCode)
        Assert.Equal(0, Props.DeleteBCObject(Added, False).ErrCode)
        Assert.Equal({"Pristatymo sąlygos"}, Previews(Props.GetBCObjectList(CStr(Info("OIDR")), Info).Table))
    End Sub

    <Fact>
    Public Sub FirmDiscountForAGoodIsMadeListedAndDeleted()
        Dim Discounts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000600")
        Assert.Equal({"Pastovaus kliento nuolaida 5% UAB ""Klientas"""}, Previews(Discounts.GetBCObjectList("").Table))
        Dim Discount As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUIO("O1000600")
        Discount.Row("FirmID") = 3
        Dim View As Control = CType(Discount.PrepareBCObjectForDesktop(Discount), Control)
        CType(View, BCViews.BCBaseUC).BCObjectUIO = Discount
        Open(View)
        Dim Selectors() As BCViews.txtSelect = View.Controls.OfType(Of BCViews.txtSelect).ToArray
        Assert.Equal("UAB ""Klientas""", Selectors(1).textBox.Text)
        Pick(Selectors(0), LoggedIn.GetObjectUI("O0001610").GetBCObjectList("").Table.Select("Name = 'Kiekio nuolaida'")(0))
        Pick(Selectors(2), LoggedIn.GetObjectUIOtemp("O00002002").Row)
        Dim Boxes() As BCBaseViews.BCTextBox = View.Controls.OfType(Of BCBaseViews.BCTextBox).ToArray
        Assert.Equal(10D, CDec(Boxes(0).Text))
        Boxes(1).Text = "100"
        PressSave(View)
        Dim Listed As DataRow = Discounts.GetBCObjectList("").Table.Select("Preview LIKE 'Kiekio nuolaida%'")(0)
        Assert.Equal("Kiekio nuolaida 10% UAB ""Klientas"" / Kava", Listed("Preview"))
        Dim Saved As DataRow = Discounts.GetBCObject(CStr(Listed("OIDR"))).Row
        Assert.Equal({"2", "3", "100"}, {CStr(Saved("GoodID")), CStr(Saved("FirmID")), CDec(Saved("SumFrom")).ToString("0")})
        Assert.Equal(0, Discounts.DeleteBCObject(Listed, False).ErrCode)
        Assert.Single(Discounts.GetBCObjectList("").Table.Rows)
    End Sub

    ''' <summary>The plain tag of the trade document's template set with the given field.</summary>
    Private Shared Function PlainTag(ByVal Tags As BCSystem2007.documentTags, ByVal FieldName As String) As String
        Return CStr(Tags.PlainTagsItem("O1000100").plainTags.First(Function(t) t.FieldName = FieldName).TagValue)
    End Function

    ''' <summary>The report that a document card's print menu (the print button's right click) shows from its first item.</summary>
    Private Shared Function MenuPrinted(ByVal View As Control, ByVal Text As String) As String
        Dim Print As Button = Find(Of Button)(View, "btnPrint")
        GetType(TradeUI.DocumentOrderView).GetMethod("btnPrint_MouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(View, {Print, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)})
        Dim Item As ToolStripItem = Print.ContextMenuStrip.Items(0)
        Assert.Equal(Text, Item.Text)
        Print.ContextMenuStrip.Close()
        Return Printed(Item)
    End Function

    <Fact>
    Public Sub SaleIsPrintedFromThePrintMenuAndGivesItsTemplateTags()
        Dim Documents As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100")
        Dim Sale As DataRow = Groups.GetBCObjectList("O1000200", "'','PR-0001','sa'").Table.Rows(0)
        Dim View As Control = Open(CType(Documents.PrepareBCObjectForDesktop(CStr(Sale("OIDR"))), Control))
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Ds.Tables("Sales").Rows(0)("Price") = 10.38D
        LinesEdited(View)
        Dim Text As String = MenuPrinted(View, "Sąskaita faktūra")
        Assert.Contains("BND PR-0001", Text)
        Assert.Contains("UAB ""Klientas""", Text)
        Assert.Contains("Kava", Text)
        Assert.Contains("Suma: 20.76", Text.Replace(",", "."))
        Assert.Contains("Iš viso: 25.12 EUR", Text.Replace(",", "."))
        Dim Tags As BCSystem2007.documentTags = CType(View, BCViews.BCBaseUC).BCObjectUIO.PrintableDocumentTags(False)
        Assert.Equal({"UAB ""Klientas""", "BNDPR-0001", "20.76", "25.12", "EUR"}, {"Name", "FullNumber", "Suma", "SumaWithWAT", "CurrencyCode"}.Select(Function(f) PlainTag(Tags, f).Replace(",", ".")))
        Assert.Equal("Pristatymo sąlygos:Pristatoma per 3 d.d.", PlainTag(Tags, "Header").Trim)
        Assert.Equal("PIR-0001 " & Date.Today.AddDays(-10).ToString("d"), CStr(Tags.TableTagsItem("{Prekių lentelė}").tableRowTags.First(Function(t) t.FieldName = "PurchaseDoc").TagValue(CType(View, BCViews.BCBaseUC).BCObjectUIO.Ds.Tables("Sales").Rows(0))))
    End Sub

    <Fact>
    Public Sub SaleWhosePayDateIsUntickedByAClickIsSavedWithoutIt()
        Dim View As Control = Open(ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Naujas dokumentas"))
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        AddLine(View, 3, 2, 50)
        LinesEdited(View)
        ' "Apmokėti iki" (ticked on a new sale) dated in two weeks, then unticked by a click in its box.
        Dim PayDate As DateTimePicker = Find(Of DateTimePicker)(View, "dtpPayDate")
        PayDate.Value = Date.Today.AddDays(14)
        Dim Click As New MouseEventArgs(MouseButtons.Left, 1, 8, PayDate.ClientSize.Height \ 2, 0)
        For Each Name As String In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(PayDate, {Click})
        Next
        Assert.False(PayDate.Checked)
        PressSave(View)
        Dim Document As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Assert.True(LoggedIn.GetObjectUI("O1000100").GetBCObject(Document.OIDR, "").Fields.IsNull("PayDate"))
        Dim Oper As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201500").GetBCObject(CType(Document, TradeUI.DocumentsUIO).BROper.OIDR)
        Assert.DoesNotContain("Apmokėti iki", Oper.Fields("Comment").ToString)
        Assert.Empty(Oper.Ds.Tables("BROperPaymentPlan").Rows)
    End Sub

    <Fact>
    Public Sub CustomerReturnTakesALineAndIsSavedWithItsReturnSums()
        ' A group set to returns of the purchase type makes customers' returns; its line is bought back at the sale price.
        Dim View As Control = DebtShown(Open(ClickMenu(Groups, Node("Prekyba", "Pirkėjų grąžinimai"), "Naujas dokumentas")))
        Assert.Equal("DocumentReturnSaleView", View.GetType.Name)
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        DebtShown(View)
        AddLine(View, 2, 2, 6)("PriceSale") = 10
        LinesEdited(View)
        Assert.Equal("20.00", Find(Of ListView)(View, "lvwGoods").Items(0).SubItems(6).Text)
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100").GetBCObject(CType(View, BCViews.BCBaseUC).BCObjectUIO.OIDR, "")
        Assert.Equal("DocumentReturnSaleUIO", Saved.GetType.Name)
        Assert.Equal({"2 10 20 20 4.2"}, From Line As DataRow In Saved.Ds.Tables("Purchases").Rows Select String.Format(Globalization.CultureInfo.InvariantCulture,
                     "{0:0.##} {1:0.##} {2:0.##} {3:0.##} {4:0.##}", Line("AmountMeasure"), Line("PriceSale"), Line("SumaReturn"), Line("SumAReturnBaseCurrency"), Line("VAT")))
    End Sub

    <Fact>
    Public Sub ReturnToTheSupplierIsSavedAndReadBack()
        ' A group set to returns of the sale type makes returns to suppliers: goods go back out of the purchase they came with.
        Dim View As Control = Open(ClickMenu(Groups, Node("Prekyba", "Grąžinimai tiekėjams"), "Naujas dokumentas"))
        Assert.Equal("DocumentReturnPurchaseView", View.GetType.Name)
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        AddLine(View, 2, 1, 6)
        LinesEdited(View)
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100").GetBCObject(CType(View, BCViews.BCBaseUC).BCObjectUIO.OIDR, "")
        Assert.Equal("DocumentReturnPurchaseUIO", Saved.GetType.Name)
        Assert.Equal({"1 1 6"}, From Line As DataRow In Saved.Ds.Tables("Sales").Rows Select String.Format("{0:0} {1} {2:0}", Line("Amount"), Line("PurchaseID"), Line("SumA")))
    End Sub

    <Fact>
    Public Sub CustomerReturnsNewGoodsLineIsCalculatedAsItsDialogLoads()
        ' What the goods dialog's Load does for a new line (the dialog holds WPF and can't open here).
        Dim View As Control = DebtShown(Open(ClickMenu(Groups, Node("Prekyba", "Pirkėjų grąžinimai"), "Naujas dokumentas")))
        Dim Document As TradeUI.DocumentsUIO = CType(CType(View, BCViews.BCBaseUC).BCObjectUIO, TradeUI.DocumentsUIO)
        Dim Line As DataRow = Document.AddDocumentItem(True)
        Document.CalculateAdditionalValueForRow(Line)
        Assert.Equal({0D, 0D, 0D}, {CDec(Line("SumaReturn")), CDec(Line("VAT")), CDec(Line("SumAWithVAT"))})
    End Sub

    <Fact>
    Public Sub UserWithoutUpdateAfterPaymentSavesAnUnpaidSaleButNotAPaidOne()
        ' Birutė, logged in, may change the sales of "Pardavimai" of any date, but not the paid ones (CDocumentUpdateAfterPayment).
        Dim Main As BCSystem2007.BCMainUI = LoggedIn(), Documents As BCSystem2007.BCObjectUIO = Main.GetObjectUI("O1000100")
        BCSystem2007.BCSystem.BCSettings.UserSettings.Row = Main.Properties("DOMain_GetUserInfo", "'birute'").Row
        BCSystem2007.BCSystem.BCSettings.UserSettings.Name = "birute"
        For Each Right As String In {"CDocumentGroupLock3", "COldDocumentUpdate"}
            Main.BCSecurity.SetPermission(Right, New BCSystem2007.BCSecurity.BCPermission With {.UpdatePermission = True, .InsertPermission = True}, "birute")
        Next
        Dim Sale As Control = Open(CType(Documents.PrepareBCObjectForDesktop("O10001003"), Control))
        Find(Of BCBaseViews.BCTextBox)(Sale, "txtInfo").Text = "Nuotolinė konsultacija"
        PressSave(Sale)
        Assert.Equal("Nuotolinė konsultacija", Documents.GetBCObject("O10001003", "").Fields("Info"))
        ' Once a bank operation pays 10 of it, the sale is not saved.
        Dim Pay As BookkeepUI.BROperUIO = CType(Main.GetObjectUI("O0201500").GetBCObject(""), BookkeepUI.BROperUIO)
        Pay.Fields("BROperGroupID") = 2
        Pay.BROperInicialization(False)
        Dim Line As DataRow = Pay.AddBRRecordWithoutTemplate()
        Line("AccountD") = "2710" : Line("AccountC") = "2410" : Line("SumA") = 10
        Pay.Ds.Tables("BR").Rows.Add(Line)
        Pay.Ds.Tables("BRProperties").Rows.Add(Nothing, Line("GUID"), "O10001003", "BND PR-0002", -1)
        Assert.Equal(0, Pay.Save().ErrCode)
        Find(Of BCBaseViews.BCTextBox)(Sale, "txtInfo").Text = "Konsultacija"
        Find(Of Button)(Sale, "btnSave").PerformClick()
        Application.DoEvents()
        Assert.Equal(0, Pay.DeleteBCObject(False).ErrCode)
        Assert.StartsWith("Dokumento išsaugoti negalima: jam jau yra mokėjimų!", Messages.Last)
        Assert.Equal("Nuotolinė konsultacija", Documents.GetBCObject("O10001003", "").Fields("Info"))
    End Sub

    ''' <summary>A context menu of the goods dialog (frmEditGood).</summary>
    Private Shared Function DialogMenu(ByVal Dlg As Form, ByVal Name As String) As ContextMenuStrip
        Return CType(GetType(TradeUI.frmEditGood).GetProperty(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Dlg), ContextMenuStrip)
    End Function

    ''' <summary>A button of the goods dialog clicked with the mouse, as its menu buttons are.</summary>
    Private Shared Sub Press(ByVal Dlg As Form, ByVal Name As String)
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Find(Of Button)(Dlg, Name), {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    ''' <summary>A button's menu shown, and its item clicked once it is closed; the item's text.</summary>
    Private Shared Function Choose(ByVal Dlg As Form, ByVal Button As String, ByVal Menu As String, ByVal Index As Integer) As String
        Press(Dlg, Button)
        Dim Item As ToolStripItem = DialogMenu(Dlg, Menu).Items(Index)
        DialogMenu(Dlg, Menu).Close()
        Item.PerformClick()
        Return Item.Text
    End Function

    ''' <summary>A new document of the group for the client, whose goods dialog ('Pridėti') runs the steps; the document's card.</summary>
    Private Function WithGoodsDialog(ByVal Group As String, ByVal Steps As Action(Of Form)) As Control
        Dim View As Control = Open(ClickMenu(Groups, Node("Prekyba", Group), "Naujas dokumentas"))
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        ' The card's window is the program's main window, whose height the dialog's goods selector reads.
        Dim Host As Object = BCSystem2007.BCMainUI.BCInterface
        BCSystem2007.BCMainUI.BCInterface = View.FindForm
        Answer(Of TradeUI.GoodOrderView)(Steps)
        Try
            MenuItem(Find(Of ListView)(View, "lvwGoods"), "&Pridėti").PerformClick()
        Finally
            BCSystem2007.BCMainUI.BCInterface = Host
        End Try
        Assert.Empty(Answers)
        Return View
    End Function

    <Fact>
    Public Sub OfferLineIsAddedByPickingTheGoodInTheDialogsTreeWithItsMeasureAndDiscount()
        ' The card's price (another test of the class may have changed it) per kg, per vnt (half a kg), and less 5 % on the saved line.
        Dim Price As Decimal = LoggedIn.GetObjectUIOtemp("O00002002", False).Fields("Price")
        Dim Shown As String = Nothing
        Dim View As Control = WithGoodsDialog("Pasiūlymai", Sub(Dlg)
                                                                 ' "Kodas": the goods whose code has the typed text.
                                                                 Find(Of TextBox)(Dlg, "txtCode").Text = "P00"
                                                                 Press(Dlg, "btnCode")
                                                                 Shown = String.Join(", ", From Item As ToolStripItem In DialogMenu(Dlg, "mnuCodeSearch").Items Select Item.Text)
                                                                 DialogMenu(Dlg, "mnuCodeSearch").Close()
                                                                 ' The good picked in the selector's tree, then the client's discount from the menu.
                                                                 Answer(Of BCViews.BCSelect)(Sub(Picker)
                                                                                                 Dim Tree As TreeView = Find(Of TreeView)(Picker, "trvMain")
                                                                                                 WaitUntil(Function() NodeByText(Tree.Nodes, "Prekės") IsNot Nothing)
                                                                                                 CType(Picker.BCSideView, BCViews.BCSideView).RefreshNode(CType(NodeByText(Tree.Nodes, "Prekės"), BCViews.BCTreeNode))
                                                                                                 WaitUntil(Function() NodeByText(Tree.Nodes, "P001 Kava") IsNot Nothing)
                                                                                                 Tree.SelectedNode = NodeByText(Tree.Nodes, "P001 Kava")
                                                                                                 Find(Of Button)(Picker, "btnSelect").PerformClick()
                                                                                             End Sub)
                                                                 Find(Of Button)(Find(Of BCViews.txtSelect)(Dlg, "txtSGood"), "btnSelect").PerformClick()
                                                                 ' The good's other unit from the unit menu shows the card's price in it; then back to its own unit.
                                                                 Choose(Dlg, "btnMeasure", "mnuMeasure", 1)
                                                                 Press(Dlg, "btnPrice")
                                                                 Shown &= " / " & DialogMenu(Dlg, "mnuPrice").Items(0).Text
                                                                 DialogMenu(Dlg, "mnuPrice").Close()
                                                                 Choose(Dlg, "btnMeasure", "mnuMeasure", 0)
                                                                 Shown &= " / " & Choose(Dlg, "btnDiscount", "mnuDiscounts", 1)
                                                                 Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                             End Sub)
        Assert.Equal("DocumentOfferView", View.GetType.Name)
        Assert.Equal(String.Format("Kava [P001] / {0:#0.00##} EUR/kg (kaina kortelėje)  = {1:#0.00##} EUR/vnt / 5 %  Pastovaus kliento nuolaida", Price, Price / 2), Shown.Replace(",0000", "").Replace(".0000", ""))
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100").GetBCObject(CType(View, BCViews.BCBaseUC).BCObjectUIO.OIDR, "")
        Assert.Equal({String.Format(Globalization.CultureInfo.InvariantCulture, "Kava 1 kg 2 5 {0:0.##}", Price * 0.95D)}, From Line As DataRow In Saved.Ds.Tables("Sales").Rows Select String.Format(Globalization.CultureInfo.InvariantCulture,
                     "{0} {1:0} {2} {3} {4:0} {5:0.##}", Line("GoodName"), Line("AmountMeasure"), Line("MeasureCode"), Line("MeasureID"), Line("DiscountFactor"), Line("SumA")))
    End Sub

    <Fact>
    Public Sub PurchaseGoodsPickTakesTheMeasureAndLastPurchasePrice()
        ' What GoodPurchaseView's pick of Kava does (the dialog holds WPF and can't open here): the good's measure, then the
        ' price of its last purchase (PIR-0001) in that measure and the document's currency.
        Dim View As Control = DebtShown(Open(ClickMenu(Groups, Node("Prekyba", "Pirkimai"), "Naujas dokumentas")))
        Dim Document As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Dim Line As DataRow = CType(Document, TradeUI.DocumentsUIO).AddDocumentItem(True)
        With LoggedIn.GetObjectUIOtemp("O00002002", False)
            Line("MeasureID") = .Fields.Item("MeasureId").ToString
            Line("MeasureCode") = .Fields.Item("MeasureCode").ToString
            With Document.Properties("GetLastPurchasePrice", String.Format("'{0}','{1}',{2}", .OIDR, "O0001606" & Line("MeasureID").ToString, Document.Fields.Item("CurrencyID")))
                Assert.Equal(0, .ErrCode)
                Line("Price") = .Row.Item("Price")
            End With
        End With
        Assert.Equal("kg 6", String.Format("{0} {1:0.##}", Line("MeasureCode"), Line("Price")))
    End Sub

    <Fact>
    Public Sub PurchaseLineIsLockedOnceASaleTakesGoodsFromItAndShowsItsRest()
        ' What GoodPurchaseView's Load does for a saved stock line (the dialog holds WPF and can't open here): its rest
        ' (GetGoodRestByPurchase) and IsGoodSaled (CheckSales: a failed check or a sale line taking goods from it locks it).
        Dim Purchase As Control = DebtShown(Open(ClickMenu(Groups, Node("Prekyba", "Pirkimai"), "Naujas dokumentas")))
        Pick(Find(Of BCViews.txtSelect)(Purchase, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        DebtShown(Purchase)
        AddLine(Purchase, 2, 3, 6)
        LinesEdited(Purchase)
        PressSave(Purchase)
        Dim Document As BCSystem2007.BCObjectUIO = CType(Purchase, BCViews.BCBaseUC).BCObjectUIO
        Dim ID As String = LoggedIn.GetObjectUI("O1000100").GetBCObject(Document.OIDR, "").Ds.Tables("Purchases").Rows(0)("ID").ToString
        Dim Edited As Func(Of String) = Function()
                                            Dim Rest As DalriVan.BOResult = Document.Properties("GetGoodRestByPurchase", ID), Sales As DalriVan.BOResult = Document.Properties("CheckSales", ID)
                                            Return String.Format("{0} {1:0.##}", Sales.ErrCode <> 0 OrElse Sales.Rows.Count > 0, If(Rest.ErrCode = 0, CDec(Rest.Row("Rest")), -1D))
                                        End Function
        Assert.Equal("False 3", Edited())
        ' A sale of 1 kg whose lot list has this purchase on top (GoodSaleView.SavePurchasesOrder).
        Dim Sale As Control = Open(ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Naujas dokumentas"))
        Pick(Find(Of BCViews.txtSelect)(Sale, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        Dim SaleLine As DataRow = AddLine(Sale, 2, 1, 10)
        CType(CType(Sale, BCViews.BCBaseUC).BCObjectUIO, TradeUI.DocumentSaleUIO).PurchaseOrderForSales(SaleLine("GUID").ToString) = "#" & ID & "#"
        LinesEdited(Sale)
        PressSave(Sale)
        Dim Locked As String = Edited()
        Assert.Equal(0, CType(Sale, BCViews.BCBaseUC).BCObjectUIO.DeleteBCObject(False).ErrCode)
        Assert.Equal(0, Document.DeleteBCObject(False).ErrCode)
        Assert.Equal("True 2", Locked)
    End Sub

    <Fact>
    Public Sub SavedOfferIsShownFromItsPrintMenu()
        ' A new offer of 3 kg of Kava at 4 EUR, saved; the print menu's "Pasiūlymas" shows it with its line and sums.
        Dim View As Control = Open(ClickMenu(Groups, Node("Prekyba", "Pasiūlymai"), "Naujas dokumentas"))
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        AddLine(View, 2, 3, 4)
        LinesEdited(View)
        PressSave(View)
        Dim Text As String = MenuPrinted(View, "Pasiūlymas")
        Assert.Contains("Kava", Text)
        Assert.Contains("Suma: 12.00", Text)
        Assert.Contains("Iš viso: 14.52 EUR", Text)
    End Sub

    ''' <summary>A new offer, the only card on the program's desktop, with a line from its goods dialog, saved by a click: it stays there under its new number.</summary>
    <Fact>
    Public Sub NewOfferSavedAsTheOnlyCardStaysOnTheDesktop()
        Dim Host As Object = BCSystem2007.BCMainUI.BCInterface
        Dim Window As New BCHost.MainWindow(LoggedIn)
        Try
            Window.Show()
            Dim View As Control = ClickMenu(Groups, Node("Prekyba", "Pasiūlymai"), "Naujas dokumentas")
            WaitUntil(Function() Window.DTContainer.Enabled)
            Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
            ' The goods dialog adds the line; under Mono the focus it took goes back to no control of the window.
            Answer(Of TradeUI.GoodOrderView)(Sub(Dlg)
                                                 AddLine(View, 2, 1, 6)
                                                 Dlg.Close()
                                             End Sub)
            MenuItem(Find(Of ListView)(View, "lvwGoods"), "&Pridėti").PerformClick()
            LinesEdited(View)
            ' The click selects the button (the container's active control), then presses it.
            Find(Of Button)(View, "btnSave").Select()
            PressSave(View)
            WaitUntil(Function() Window.DTContainer.Enabled)
            Dim Offer As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
            Dim Tabs As TabControl = Find(Of TabControl)(Window.DTContainer, "DTtab")
            Assert.Equal({Offer.OIDR}, From Page As TabPage In Tabs.TabPages Select Page.Name)
            Assert.Same(View, CType(Tabs.SelectedTab, BCViews.BCTabPage).GetBCControl)
            Assert.Equal(0, Offer.DeleteBCObject(False).ErrCode)
        Finally
            ' The window stops handling the core's events (AddBCObjectToDesktop ...), as when the program ends.
            Window.GetType.GetProperty("MainUI", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Window, Nothing, Nothing)
            BCSystem2007.BCMainUI.BCInterface = Host
        End Try
    End Sub

    <Fact>
    Public Sub OrderGoodsDialogsPriceButtonShowsItsMenuWithTheCardsPrice()
        Dim Price As Decimal = LoggedIn.GetObjectUIOtemp("O00002002", False).Fields("Price")
        Dim Shown As String = Nothing
        WithGoodsDialog("Užsakymai", Sub(Dlg)
                                        Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSGood"), LoggedIn.GetObjectUI("O0000200").FindObject("Kava").Table.Rows(0))
                                        Press(Dlg, "btnPrice")
                                        Shown = String.Format("{0} {1}", DialogMenu(Dlg, "mnuPrice").Visible, DialogMenu(Dlg, "mnuPrice").Items(0).Text)
                                        DialogMenu(Dlg, "mnuPrice").Close()
                                        Dlg.Close()
                                    End Sub)
        Assert.Equal(String.Format("True {0:#0.00##} EUR/kg (kaina kortelėje)  = {0:#0.00##} EUR/kg", Price), Shown)
    End Sub

    <Fact>
    Public Sub OfferAndOrderLinesWhoseUnitIsChangedShowAndReadBackInThatUnit()
        ' An offer keeps its lines as sales, an order as purchases.
        For Each Kind As KeyValuePair(Of String, String) In New Dictionary(Of String, String) From {{"Pasiūlymai", "Sales"}, {"Užsakymai", "Purchases"}}
            Dim View As Control = WithGoodsDialog(Kind.Key, Sub(Dlg)
                                                                Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSGood"), LoggedIn.GetObjectUI("O0000200").FindObject("Kava").Table.Rows(0))
                                                                Choose(Dlg, "btnMeasure", "mnuMeasure", 1)
                                                                Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                            End Sub)
            ' The open card's goods list (good, unit), read without reopening it: as the dialog closes, then once the card is saved.
            Dim Listed As Func(Of String) = Function() String.Join(" / ", From Item As ListViewItem In Find(Of ListView)(View, "lvwGoods").Items Select Item.SubItems(1).Text & " " & Item.SubItems(2).Text)
            Dim Before As String = Listed()
            PressSave(View)
            Assert.Equal({"Kava vnt", "Kava vnt"}, {Before, Listed()})
            Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100").GetBCObject(CType(View, BCViews.BCBaseUC).BCObjectUIO.OIDR, "")
            Assert.Equal({"Kava 1 vnt"}, From Line As DataRow In Saved.Ds.Tables(Kind.Value).Rows Select String.Format("{0} {1} {2}", Line("GoodName"), Line("MeasureID"), Line("MeasureCode")))
        Next
    End Sub

    <Fact>
    Public Sub OrderPriceMenuListsTheClientsContractPriceInTheContractsCurrency()
        ' A contract's price of Kava for the client, kept as the contract's GoodView writes it: of a price type, with no currency of its own.
        Dim Contract As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010100").GetBCObject("O30101003", "")
        Dim Price As DataRow = Contract.Ds.Tables("GoodPrices").Rows.Add
        For Each Field As KeyValuePair(Of String, Object) In New Dictionary(Of String, Object) From {{"ContractGUID", Contract.Fields("GUID")}, {"GoodID", 2}, {"FirmID", 3}, {"GoodPriceTypeID", 1}, {"Price", 9.5D}, {"GUID", Guid.NewGuid}}
            Price(Field.Key) = Field.Value
        Next
        Assert.Equal(0, Contract.Save().ErrCode)
        Dim Items As String() = Nothing
        WithGoodsDialog("Užsakymai", Sub(Dlg)
                                        Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSGood"), LoggedIn.GetObjectUI("O0000200").FindObject("Kava").Table.Rows(0))
                                        Press(Dlg, "btnPrice")
                                        Items = (From Item As ToolStripItem In DialogMenu(Dlg, "mnuPrice").Items Select Item.Text).ToArray
                                        DialogMenu(Dlg, "mnuPrice").Close()
                                        Dlg.Close()
                                    End Sub)
        Contract = LoggedIn.GetObjectUI("O3010100").GetBCObject("O30101003", "")
        Contract.Ds.Tables("GoodPrices").Select("Price = 9.5").Single.Delete()
        Assert.Equal(0, Contract.Save().ErrCode)
        Assert.Contains(Items, Function(Text) Text.StartsWith(String.Format("{0:#0.00##} EUR/kg (Sutartinė kaina)", 9.5D)) AndAlso Text.Contains("Klientas"))
    End Sub

    ''' <summary>A sale of a group that sorts its goods by name lists its lines by name, then comment.</summary>
    <Fact>
    Public Sub SaleOfAGroupSortingItsGoodsByNameListsTheLinesByName()
        Dim View As Control = Open(ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Naujas dokumentas"))
        Dim Document As TradeUI.DocumentsUIO = CType(CType(View, BCViews.BCBaseUC).BCObjectUIO, TradeUI.DocumentsUIO)
        Dim Group As DataRow = CType(GetType(TradeUI.DocumentsUIO).GetMethod("DocumentGroup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Document, Nothing), BCSystem2007.BCObjectUIO).Row
        Dim Sorted As Object = Group("GoodsSortOrder")
        Group("GoodsSortOrder") = True
        Try
            AddLine(View, 3, 1, 50)
            AddLine(View, 2, 2, 10)("Comment") = "pupelės"
            AddLine(View, 2, 1, 10)("Comment") = "malta"
            LinesEdited(View)
            Assert.Equal({"Kava malta", "Kava pupelės", "Konsultacija"}, From Item As ListViewItem In Find(Of ListView)(View, "lvwGoods").Items Select Item.SubItems(1).Text)
        Finally
            Group("GoodsSortOrder") = Sorted
        End Try
    End Sub

    ''' <summary>The discount and VAT boxes of a sale's footer, left without a click into them, change neither the lines' own discounts nor the VAT.</summary>
    <Fact>
    Public Sub FooterBoxesLeftWithoutAnEditKeepTheLinesDiscountsAndTheVAT()
        Dim View As Control = Open(ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Naujas dokumentas"))
        Pick(Find(Of BCViews.txtSelect)(View, "txtAddressee"), LoggedIn.GetObjectUI("O0000100").FindObject("Klientas").Table.Rows(0))
        AddLine(View, 2, 3, 10)("DiscountFactor") = 10
        AddLine(View, 3, 1, 50)
        LinesEdited(View)
        Dim Total As String = Find(Of Label)(View, "lblTotal").Text
        For Each Name As String In {"txtDiscountPercent_LostFocus", "txtVAT_LostFocus"}
            GetType(TradeUI.DocumentOrderView).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(View, {View, EventArgs.Empty})
        Next
        Dim Document As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Assert.Equal({10D, 0D}, From Line As DataRow In Document.Ds.Tables("Sales").Rows Select CDec(Line("DiscountFactor")))
        Assert.Equal(0D, CDec(Document.Fields("VATDifference")))
        Assert.Equal(Total, Find(Of Label)(View, "lblTotal").Text)
    End Sub

    ''' <summary>A saved sale whose line is deleted on its card gives its print tags, with goods tables that leave the line out.</summary>
    <Fact>
    Public Sub SaleWithALineDeletedOnItsCardGivesItsGoodsTablesWithoutIt()
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O1000100").PrepareBCObjectForDesktop("O10001002"), Control))
        Dim Document As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Document.Ds.Tables("Sales").Rows(0).Delete()
        LinesEdited(View)
        Dim Tags As BCSystem2007.documentTags = Document.PrintableDocumentTags(False)
        For Each Table As String In {"Prekių lentelė", "Prekių lentelė (surikiuota)", "Prekių lentelė be pasikartojimų", "Prekių lentelė be pasikartojimų (pagal eilę)"}
            Assert.Null(Tags.TableTagsItem("{" & Table & "}").tableRows)
        Next
    End Sub

    ''' <summary>In an order's goods dialog a line's quantity in another unit is kept in the good's base unit too.</summary>
    <Fact>
    Public Sub OrderLineInAnotherUnitKeepsItsQuantityInTheBaseUnit()
        Dim View As Control = WithGoodsDialog("Užsakymai", Sub(Dlg)
                                                               Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSGood"), LoggedIn.GetObjectUI("O0000200").FindObject("Kava").Table.Rows(0))
                                                               Choose(Dlg, "btnMeasure", "mnuMeasure", 1)
                                                               Find(Of BCBaseViews.BCTextBox)(Dlg, "txtAmount").Text = "4"
                                                               Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                           End Sub)
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000100").GetBCObject(CType(View, BCViews.BCBaseUC).BCObjectUIO.OIDR, "")
        Assert.Equal({"vnt 4 2"}, From Line As DataRow In Saved.Ds.Tables("Purchases").Rows Select String.Format("{0} {1:0.##} {2:0.##}", Line("MeasureCode"), Line("AmountMeasure"), Line("Amount")))
    End Sub

    ''' <summary>An order's goods dialog can't save a line whose quantity is changed to zero.</summary>
    <Fact>
    Public Sub OrderGoodsDialogCantSaveALineOfZeroQuantity()
        Dim Enabled As String = Nothing
        WithGoodsDialog("Užsakymai", Sub(Dlg)
                                        Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSGood"), LoggedIn.GetObjectUI("O0000200").FindObject("Kava").Table.Rows(0))
                                        Enabled = CStr(Find(Of Button)(Dlg, "btnSave").Enabled)
                                        Find(Of BCBaseViews.BCTextBox)(Dlg, "txtAmount").Text = "0"
                                        Enabled &= " " & CStr(Find(Of Button)(Dlg, "btnSave").Enabled)
                                        Dlg.Close()
                                    End Sub)
        Assert.Equal("True False", Enabled)
    End Sub

    ''' <summary>The checked marks of the goods dialog's discount menu for Konsultacija, given its own discounts (type, percent, SumTo).</summary>
    Private Function DiscountsMarked(ByVal ParamArray Discounts As Integer()()) As String
        Dim Marked As String = Nothing
        Dim List As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1000600")
        Try
            For Each Values As Integer() In Discounts
                Dim Discount As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUIO("O1000600")
                Discount.Row("GoodID") = 3 : Discount.Row("DiscountTypeID") = Values(0) : Discount.Row("Percent") = Values(1) : Discount.Row("SumTo") = Values(2)
                Assert.Equal(0, Discount.Save().ErrCode)
            Next
            WithGoodsDialog("Užsakymai", Sub(Dlg)
                                            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSGood"), LoggedIn.GetObjectUI("O0000200").FindObject("Konsultacija").Table.Rows(0))
                                            Marked = String.Join(" ", From Item As ToolStripMenuItem In DialogMenu(Dlg, "mnuDiscounts").Items Select CStr(Item.Checked))
                                            Dlg.Close()
                                        End Sub)
        Finally
            For Each Row As DataRow In List.GetBCObjectList("").Table.Select("Preview LIKE '%Konsultacija'")
                Assert.Equal(0, List.DeleteBCObject(Row, False).ErrCode)
            Next
        End Try
        Return Marked
    End Function

    ''' <summary>Beside its manual item, the goods dialog's discount menu checks the good's own discount that fits the line, after the client's: one with a sum range (SumTo 1000) or a plain one.</summary>
    <Theory, InlineData(1000), InlineData(0)>
    Public Sub GoodsDialogChecksTheGoodsDiscountThatFitsTheLine(ByVal SumTo As Integer)
        Assert.Equal("True False True", DiscountsMarked({1, 3, SumTo}))
    End Sub

    ''' <summary>Of two discounts of the good that fit the line, a plain one and one with a sum range, the higher is checked.</summary>
    <Fact>
    Public Sub GoodsDialogChecksTheHigherOfTheGoodsDiscounts()
        Assert.Equal("True True False False", DiscountsMarked({2, 10, 0}, {2, 5, 1000}))
    End Sub

    ''' <summary>A sale in another currency whose lines' base sums fall 0.01 short of its total times the rate (3 × 1.02 at 0.7: 2.13, not 2.14) has its lines brought up to it.</summary>
    <Fact>
    Public Sub ForeignCurrencySalesLinesAreBroughtToItsTotalTimesTheRate()
        Dim View As Control = Open(ClickMenu(Groups, Node("Prekyba", "Pardavimai"), "Naujas dokumentas"))
        Dim Document As TradeUI.DocumentsUIO = CType(CType(View, BCViews.BCBaseUC).BCObjectUIO, TradeUI.DocumentsUIO)
        Document.Row("CurrencyRate") = 0.7D
        For Line As Integer = 1 To 3
            AddLine(View, 3, 1, 1.02D)
        Next
        LinesEdited(View)
        Document.RecalculatePricesForDocumentCurrencyHarmony(Document.Ds.Tables("Sales"))
        Assert.Equal(2.14D, Document.getTotalSumInBaseCurrency(False))
    End Sub

End Class
