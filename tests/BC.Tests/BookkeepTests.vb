Imports Xunit
Imports System.Windows.Forms

''' <summary>BookkeepUI's operations, groups, chart of accounts, templates, debt adjustment acts and journals.</summary>
Public Class BookkeepTests

    ''' <summary>Texts of message boxes that came up (and were closed at once) during the tests.</summary>
    Private Shared ReadOnly Messages As New List(Of String)
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Frm.GetType.Name <> "MessageBoxForm" Then Continue For
            Messages.Add(String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                          Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Console.WriteLine("MESSAGE BOX: " & Messages.Last)
            Frm.Close()
        Next
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Answers.Count > 0 AndAlso Frm.Visible AndAlso Answers.Peek()(Frm) Then Answers.Dequeue()
        Next
    End Sub

    ''' <summary>Answers to the modal dialogs the program opens, in turn: the first one waiting gets the next dialog of its type.</summary>
    Private Shared ReadOnly Answers As New Queue(Of Func(Of Form, Boolean))

    ''' <summary>The next modal dialog of type T is answered by Act.</summary>
    Private Shared Sub Answer(Of T As Form)(ByVal Act As Action(Of T))
        Answers.Enqueue(Function(f)
                            If Not TypeOf f Is T Then Return False
                            Act(CType(f, T))
                            Return True
                        End Function)
    End Sub

    ''' <summary>Shows a view or dialog as the desktop or its caller does (dialogs not modal here).</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        If TypeOf View Is Form Then
            CType(CObj(View), Form).Show()
        Else
            Dim Frm As New Form With {.Width = 1000, .Height = 700}
            View.Dock = DockStyle.Fill
            Frm.Controls.Add(View)
            Frm.Show()
        End If
        Application.DoEvents()
        Return View
    End Function

    ''' <summary>The view's own Save button, pressed as the user does; no message box may come up meanwhile.</summary>
    Private Shared Sub PressSave(ByVal View As Control)
        Dim Count As Integer = Messages.Count
        Dim Btn As Button = Find(Of Button)(View, "btnSave")
        Btn.Enabled = True
        Btn.PerformClick()
        Application.DoEvents()
        Assert.Equal(String.Empty, String.Join(" | ", Messages.Skip(Count)))
    End Sub

    ''' <summary>Clicks the tree menu item of a row as the side view does, and returns the view put on the desktop.</summary>
    Private Shared Function ClickMenu(ByVal UIO As BCSystem2007.BCObjectUIO, ByVal Row As DataRow, ByVal Text As String) As Control
        Dim Shown As Object = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Shown = e.Form
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Try
            Dim Menu As New ContextMenuStrip
            UIO.GetMenu(New BCViews.BCTreeNode With {.Row = Row}, Menu.Items)
            Dim Item As ToolStripItem = Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Text)
            Assert.True(Item.Enabled)
            Item.PerformClick()
        Finally
            RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        End Try
        Return CType(Shown, Control)
    End Function

    ''' <summary>Clicks the tree menu item of a node as the side view does (the menu shown on the node's tree, its
    ''' SourceControl set as BCSideView sets it under Mono), and returns the view put on the desktop.</summary>
    Private Shared Function ClickMenu(ByVal UIO As BCSystem2007.BCObjectUIO, ByVal Node As BCViews.BCTreeNode, ByVal Text As String) As Control
        Dim Shown As Object = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Shown = e.Form
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Dim Menu As New ContextMenuStrip
        Try
            UIO.GetMenu(Node, Menu.Items)
            Menu.Show(Node.TreeView, Drawing.Point.Empty)
            GetType(ContextMenuStrip).GetMethod("SetSourceControl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.Invoke(Menu, New Object() {Node.TreeView})
            Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Text).PerformClick()
        Finally
            Menu.Close()
            RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        End Try
        Return CType(Shown, Control)
    End Function

    Private Shared Function Texts(ByVal List As ListView) As String()
        Return (From Item As ListViewItem In List.Items Select Item.Text).ToArray
    End Function

    Private Shared Function Previews(ByVal Table As DataTable) As String()
        Return (From Row As DataRow In Table.Rows Select CStr(Row("Preview"))).ToArray
    End Function

    <Fact>
    Public Sub OperationIsAddedToItsGroupFoundAndDeleted()
        Dim Groups As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201400")
        Assert.Equal({"Įmonės operacijos"}, Previews(Groups.GetBCObjectList("").Table))
        Dim Bank As DataRow = Groups.GetBCObjectList("O02014001").Table.Select("Preview = 'Banko operacijos'")(0)
        Dim View As Control = Open(ClickMenu(Groups, Bank, "Nauja operacija"))
        Assert.Equal("B-0002", Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtNumber").TextBox.Text)
        Dim Oper As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New BookkeepUI.frmBROperRecord With {.BCObjectUIO = Oper}
            Open(Dlg)
            Find(Of TextBox)(Dlg, "txtSum").Text = "25"
            Dim Debit As ComboBox = Find(Of ComboBox)(Dlg, "cmbAccountD"), Credit As ComboBox = Find(Of ComboBox)(Dlg, "cmbAccountC")
            Debit.SelectedIndex = Debit.FindString("2710")
            Credit.SelectedIndex = Credit.FindString("2410")
            Find(Of Button)(Dlg, "btnSave").PerformClick()
        End Using
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtComment").TextBox.Text = "Avansas"
        PressSave(View)
        Dim Saved As DataRow = Groups.GetBCObjectList(CStr(Bank("OIDR"))).Table.Select("Preview = 'B-0002 Avansas'")(0)
        Assert.Equal("BNK", Saved("Serija"))
        Dim Opers As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201500")
        Dim Found As DataRow = Opers.FindObject("B-0002").Table.Rows(0)
        Assert.Equal(Saved("OIDR"), Found("OIDR"))
        Assert.Equal(25D, CDec(Opers.GetBCObject(CStr(Found("OIDR"))).Ds.Tables("BR").Rows(0)("SumA")))
        Assert.Equal(0, Opers.DeleteBCObject(Found, False).ErrCode)
        Assert.Empty(Opers.FindObject("B-0002").Table.Rows)
    End Sub

    <Fact>
    Public Sub OperationCardTakesLinesByTemplateAndWithoutAndDropsOne()
        Dim Opers As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201500")
        Dim View As Control = Open(ClickMenu(Opers, Opers.FindObject("B-0001").Table.Rows(0), "Į darbalaukį"))
        Dim Lines As ListView = Find(Of ListView)(View, "lvwBRRecord")
        Assert.Equal({"2710"}, From Item As ListViewItem In Lines.Items Select Item.SubItems(1).Text)
        Dim Oper As BookkeepUI.BROperUIO = CType(CType(View, BCViews.BCBaseUC).BCObjectUIO, BookkeepUI.BROperUIO)
        Using Dlg As New BookkeepUI.frmTemplateSelect With {.BCObjectUIO = Oper, .BRRow = Oper.AddBRRecordWithoutTemplate()}
            Open(Dlg)
            Assert.Equal("Pirkėjo apmokėjimas", Find(Of TextBox)(Dlg, "txtSelectedTemplate").Text)
            Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtSum").TextBox.Text = "80"
            Find(Of Button)(Dlg, "btnSave").PerformClick()
        End Using
        Using Dlg As New BookkeepUI.frmBROperRecord With {.BCObjectUIO = Oper}
            Open(Dlg)
            Find(Of TextBox)(Dlg, "txtSum").Text = "15"
            Dim Debit As ComboBox = Find(Of ComboBox)(Dlg, "cmbAccountD"), Credit As ComboBox = Find(Of ComboBox)(Dlg, "cmbAccountC")
            Debit.SelectedIndex = Debit.FindString("2720")
            Credit.SelectedIndex = Credit.FindString("5000")
            Find(Of Button)(Dlg, "btnSave").PerformClick()
        End Using
        Lines.Items(0).Selected = True
        Lines.ContextMenuStrip.Items("mnuDeleteSelectedRecord").PerformClick()
        Assert.Equal({"80.00", "15.00"}, From Item As ListViewItem In Lines.Items Select Item.SubItems(3).Text)
        Assert.True(Find(Of Button)(View, "btnSave").Enabled)
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = Opers.GetBCObject("O02015001")
        Assert.Equal({80D, 15D}, From Row As DataRow In Saved.Ds.Tables("BR").Rows Select CDec(Row("SumA")))
        Dim ByTemplate As DataRow = Saved.Ds.Tables("BR").Rows(0)
        Assert.Equal("O02016003", ByTemplate("BRTemplateOIDR"))
        Assert.Equal("O00001003", Saved.Ds.Tables("BRProperties").Select(String.Format("BRGUID = '{0}' AND Sign = -1", ByTemplate("GUID")))(0)("FOIDR"))
        Using Dlg As New BookkeepUI.frmProtocol With {.BCObjectUIO = Saved}
            Open(Dlg)
            Assert.Equal(2, Find(Of ListView)(Dlg, "lvwBRLog").Items.Count)
            Assert.Equal("sa", Find(Of Label)(Dlg, "lblUpdateUserName").Text)
        End Using
    End Sub

    ''' <summary>
    ''' An operation opened by a double-click on its node (BCMainUI.PutBCObjectToDesktop) takes another template for its
    ''' lines ("Pakeisti šabloną": a line that requires no addressee) and is saved.
    ''' </summary>
    <Fact>
    Public Sub OperationOpenedByDoubleClickChangesItsTemplateAndIsSaved()
        Dim View As Control = Open(CType(LoggedIn.PutBCObjectToDesktop("O02015002", True), Control))
        Dim Lines As ListView = Find(Of ListView)(View, "lvwBRRecord")
        Lines.Items(0).Selected = True
        Answer(Of BookkeepUI.frmTemplateSelect)(Sub(Dlg)
                                                    Assert.Equal("Kasos pajamos", Find(Of TextBox)(Dlg, "txtSelectedTemplate").Text)
                                                    Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtSum").TextBox.Text = "70"
                                                    Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                End Sub)
        Lines.ContextMenuStrip.Items("mnuChangeTemplate").PerformClick()
        Assert.Empty(Answers)
        PressSave(View)
        Dim Saved As DataTable = LoggedIn.GetObjectUI("O0201500").GetBCObject("O02015002").Ds.Tables("BR")
        Assert.Equal("2720 5000 70 O02016004", String.Format("{0} {1} {2:0.##} {3}", Saved.Rows(0)("AccountD"), Saved.Rows(0)("AccountC"), Saved.Rows(0)("SumA"), Saved.Rows(0)("BRTemplateOIDR")))
    End Sub

    ''' <summary>
    ''' The pay-to date of an operation card ("Apmokėti iki"): the date set makes the final payment; the payment plan dialog
    ''' (from the label) takes an instalment before it through the item dialog; both are saved with the operation.
    ''' </summary>
    <Fact>
    Public Sub PayToDateAndAnInstalmentAreSavedAsTheOperationsPaymentPlan()
        Dim Opers As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201500")
        Dim View As Control = Open(CType(Opers.PrepareBCObjectForDesktop("O02015002", "O0201500"), Control))
        Dim PayDate As DateTimePicker = Find(Of DateTimePicker)(View, "dtpPayDate")
        PayDate.Checked = True
        PayDate.Value = #12/31/2026#
        Answer(Of BookkeepUI.frmBROperPaymentPlan)(Sub(Dlg)
                                                       Assert.Equal({"Galutins apmokėjimas"}, From Item As ListViewItem In Find(Of ListView)(Dlg, "lvwPaymentsPlan").Items Select Item.SubItems(2).Text)
                                                       Dlg.BeginInvoke(Sub() Find(Of ListView)(Dlg, "lvwPaymentsPlan").ContextMenuStrip.Items("mnuAdd").PerformClick())
                                                   End Sub)
        Answer(Of BookkeepUI.frmBROperPaymentPlanItem)(Sub(Dlg)
                                                           Find(Of BCViews.BCDate)(Dlg, "bcdtpData").DateTimePicker.Value = #12/20/2026#
                                                           Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "bctxtSuma").TextBox.Text = "20"
                                                           Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                       End Sub)
        Answer(Of BookkeepUI.frmBROperPaymentPlan)(Sub(Dlg)
                                                       Assert.Equal(2, Find(Of ListView)(Dlg, "lvwPaymentsPlan").Items.Count)
                                                       Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                   End Sub)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Find(Of Label)(View, "lblPayDate"), {EventArgs.Empty})
        Assert.Empty(Answers)
        Assert.Equal(#12/31/2026#, PayDate.Value.Date)
        PressSave(View)
        Dim Plan As DataTable = Opers.GetBCObject("O02015002").Ds.Tables("BROperPaymentPlan")
        Assert.Equal({"2026-12-20 20", "2026-12-31 "}, From Row As DataRow In Plan.Select("", "DateTo") Select String.Format("{0:yyyy-MM-dd} {1:0.##}", Row("DateTo"), Row("SumA")))
    End Sub

    ''' <summary>
    ''' The e-mail centre's filter of the debt adjustment acts (EmailFilter_View, the extender O0202500 of the centre's view
    ''' O0002700): the group and period chosen give the centre's query, and its rows fill the centre's list.
    ''' </summary>
    <Fact>
    Public Sub EMailFilterGivesTheActsOfTheChosenGroupAndPeriod()
        Dim Groups As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0202500")
        Dim Extender As DalriVan.IBCCommonExtenderView = CType(Groups, DalriVan.IBCCommonExtenderView)
        Dim Filter As UserControl = Open(Extender.GetFilterControl("O0002700"))
        Find(Of BCBaseViews.BCPeriod)(Filter, "Period").DateFrom = #10/1/2026#
        Find(Of BCBaseViews.BCPeriod)(Filter, "Period").DateTo = #10/31/2026#
        Find(Of BCViews.txtSelect)(Filter, "txtSGroup").BCObjectUIO = Groups.GetBCObject("O02025001")
        Dim Par As String = Extender.GetParameters("O0002700", New DalriVan.BCCommonView.ViewEmailSendingFilters With {.booAllEmails = True})
        Assert.Equal("DO0202600_GetListForEmailSending 1,'','20261001','20261031',2,0", Par)
        Dim Acts As DalriVan.BOResult = LoggedIn.Properties(Par, "NATIVE")
        Dim List As BCBaseViews.BCListView = Open(New BCBaseViews.BCListView)
        Extender.AddColumns("O0002700", List)
        CType(Extender.GetFillingDelegate("O0002700"), DalriVan.BCCommonView.callbackViewDelegateDS).Invoke(List, Acts.Ds)
        Assert.Equal({"UAB ""Klientas"" SA-001"}, From Item As ListViewItem In List.Items Select Item.Text & " " & Item.SubItems(1).Text)
        Assert.Empty(LoggedIn.Properties(Par.Replace(",2,0", ",1,0"), "NATIVE").Table.Rows)
    End Sub

    <Fact>
    Public Sub DebtIsCoveredAgainstTheCorrespondentAccount()
        Dim Oper As BookkeepUI.BROperUIO = CType(LoggedIn.GetObjectUI("O0201500").GetBCObject(""), BookkeepUI.BROperUIO)
        Oper.Fields("BROperGroupID") = 3
        Oper.BROperInicialization(False)
        Dim Base As String = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency = "EUR"
        Try
            Using Dlg As New BookkeepUI.broperCoverDebtsDialog With {.BROper = Oper}
                Open(Dlg)
                Find(Of BCBaseViews.BCDate)(Dlg, "dateDebts").Value = Today
                Find(Of ComboBox)(Dlg, "cmbAccount").SelectedValue = "2410"
                Find(Of ComboBox)(Dlg, "cmbAddresseType").SelectedValue = "O0000100"
                Find(Of BCViews.txtSelect)(Dlg, "txtSCorrespoondentAccout").BCObjectUIO = LoggedIn.GetObjectUIO("O02004008")
                Find(Of Button)(Dlg, "btnFill").PerformClick()
                Dim Debts As ListView = Find(Of ListView)(Dlg, "lvwBROpers")
                WaitUntil(Function() Debts.Items.Count > 0)
                Assert.Equal({"UAB ""Klientas""", "P-0001"}, {Debts.Items(0).Text, Debts.Items(0).SubItems(1).Text})
                Dim Rest As Decimal = CDec(CType(Debts.Items(0).Tag, DataRow)("RestInBaseCurrency"))
                Debts.Items(0).Checked = True
                PressSave(Dlg)
                Dim Line As DataRow = Oper.Ds.Tables("BR").Rows(0)
                Assert.Equal({"2720", "2410", Rest.ToString}, {Line("AccountD"), Line("AccountC"), CDec(Line("SumA")).ToString})
                Assert.Equal({"O00001003", "O02015003"}, From Row As DataRow In Oper.Ds.Tables("BRProperties").Select("Sign = -1", "FOIDR") Select CStr(Row("FOIDR")))
            End Using
        Finally
            BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency = Base
        End Try
        Assert.Equal(0, Oper.Save().ErrCode)
    End Sub

    <Fact>
    Public Sub GroupCardKeepsItsSeriesAndMainTemplate()
        Dim Groups As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201400")
        Dim View As Control = Open(CType(Groups.PrepareBCObjectForDesktop("O02014003"), Control))
        Assert.IsType(Of BookkeepUI.frmBRGroup)(View)
        Dim Main As TreeNode = Find(Of TreeView)(View, "trwTemplates").Nodes.Find("4K", True)(0)
        Assert.Equal("Kasos pajamos", Main.Text)
        Assert.Equal(Drawing.Color.Blue, Main.ForeColor)
        Find(Of CheckBox)(View, "chkSerija").Checked = True
        Find(Of Control)(View, "txtSerija").Text = "KAS"
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Kasos operacijos (EUR)"
        Assert.True(Find(Of Button)(View, "btnSave").Enabled)
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = Groups.GetBCObject("O02014003")
        Assert.Equal({"Kasos operacijos (EUR)", "1", "KAS", "4", "O0201500"}, {Saved.Fields("Name"), Saved.Fields("SerijaIndication").ToString,
                     Saved.Fields("Serija"), Saved.Fields("DefaultTemplateID").ToString, Saved.Fields("FormOID")})
    End Sub

    ''' <summary>A new group's main template, picked in the tree, is cleared from the selector and the tree as well when the group's type changes.</summary>
    <Fact>
    Public Sub NewGroupsTypeChangeClearsTheShownMainTemplate()
        Dim Groups As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201400")
        Dim View As Control = Open(ClickMenu(Groups, Groups.GetBCObjectList("").Table.Rows(0), "Nauja operacijų grupė"))
        Dim Tree As TreeView = Find(Of TreeView)(View, "trwTemplates")
        Tree.SelectedNode = Tree.Nodes.Find("4K", True)(0)
        Tree.ContextMenuStrip.Items("mnuMakeMainTemplate").PerformClick()
        Assert.Equal("O02016004", Find(Of BCViews.txtSelect)(View, "txtMainTemplate").SelectedOIDR)
        Dim Types As ComboBox = Find(Of ComboBox)(View, "cmbFormTypes")
        Types.SelectedIndex = 1 : Types.SelectedIndex = 0
        Assert.Equal(String.Empty, Find(Of BCViews.txtSelect)(View, "txtMainTemplate").SelectedOIDR)
        Assert.Equal(Drawing.Color.Black, Tree.Nodes.Find("4K", True)(0).ForeColor)
    End Sub

    ''' <summary>A right-click on the template tree's empty area, with no node selected, leaves "make main template" disabled.</summary>
    <Fact>
    Public Sub RightClickOnEmptyTemplateTreeDisablesMakeMainTemplate()
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O0201400").PrepareBCObjectForDesktop("O02014003"), Control))
        Dim Tree As TreeView = Find(Of TreeView)(View, "trwTemplates")
        Tree.SelectedNode = Nothing
        GetType(TreeView).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tree, {New MouseEventArgs(MouseButtons.Right, 1, 2, Tree.ClientSize.Height - 2, 0)})
        Assert.False(Tree.ContextMenuStrip.Items("mnuMakeMainTemplate").Enabled)
    End Sub

    ''' <summary>New, pressed on a group with a printing templates group, shows the new group's empty printing selectors.</summary>
    <Fact>
    Public Sub NewGroupAfterOneWithPrintingTemplatesShowsNone()
        Dim View As BCViews.BCBaseUC = CType(LoggedIn.GetObjectUI("O0201400").PrepareBCObjectForDesktop("O02014003"), BCViews.BCBaseUC)
        View.BCObjectUIO.Fields("DocumentExportTemplatesGroupOIDR") = "O00050001"
        NewEmptiesThePrintingTemplatesGroup(Open(View))
    End Sub

    ''' <summary>The sales' finance group, opened by a double-click, shows each of its three template kinds with its template.</summary>
    <Fact>
    Public Sub GroupWithThreeTemplateKindsOpensWithTheirSections()
        Dim Sales As DataRow = LoggedIn.GetObjectUI("O0201400").GetBCObjectList("O02014001").Table.Select("Preview = 'Pardavimų operacijos'")(0)
        Dim View As Control = Open(CType(LoggedIn.PutBCObjectToDesktop(CStr(Sales("OIDR")), True), Control))
        Assert.Equal({"Prekė", "Prekių pardavimas", "Paslauga", "Prekių pardavimas", "PVM", "Pardavimo PVM"}, From Node As TreeNode In Find(Of TreeView)(View, "trwTemplates").Nodes Select Node.Text)
    End Sub

    <Fact>
    Public Sub SubAccountIsAddedUnderItsAccountAndListed()
        Dim Plan As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0200400")
        Assert.Equal({"2 Trumpalaikis turtas", "4 Mokėtinos sumos ir įsipareigojimai", "5 Pajamos"}, Previews(Plan.GetBCObjectList("").Table))
        Dim Money As DataRow = Plan.GetBCObjectList("O02004001").Table.Select("Account = '27'")(0)
        Dim View As Control = Open(ClickMenu(Plan, Money, "Nauja subsąskaita"))
        Assert.Equal("2", Find(Of TextBox)(View, "txtAccountClass").Text)
        Dim Number As TextBox = Find(Of TextBox)(View, "txtAccountNr")
        Assert.Equal("27", Number.Text)
        Number.Text = "2730"
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtAccountName").TextBox.Text = "Pinigai kelyje"
        Find(Of ListView)(View, "lvwProperty").Items(1).Checked = True
        Assert.True(Find(Of Button)(View, "btnSave").Enabled)
        PressSave(View)
        Dim Added As DataRow = Plan.GetBCObjectList(CStr(Money("OIDR"))).Table.Select("Account = '2730'")(0)
        Assert.Equal("SubAccount", Plan.GetIconKey(Added).Icon)
        Assert.Equal(2, CInt(Plan.GetBCObject(CStr(Added("OIDR"))).Fields("BRAPropertyID")))
        Dim List As Control = Open(New BookkeepUI.AccountPlanListView With {.BCObjectUIO = Plan})
        Assert.Contains("2730", Texts(Find(Of ListView)(List, "lvwList")))
        Assert.Equal(0, Plan.DeleteBCObject(Added, False).ErrCode)
    End Sub

    <Fact>
    Public Sub TemplateTakesASecondLineWithItsFactorAndAddressee()
        Dim Templates As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201600")
        Assert.Equal({"Banko šablonai", "Kasos šablonai"}, Previews(Templates.GetBCObjectList("").Table))
        Dim Template As DataRow = Templates.GetBCObjectList("O02016002").Table.Rows(0)
        Assert.Equal("O0201600", Templates.GetIconKey(Template).Icon)
        Dim View As Control = Open(CType(Templates.PrepareBCObjectForDesktop(CStr(Template("OIDR"))), Control))
        Dim Rows As ListView = Find(Of ListView)(View, "lvwRows")
        Assert.Equal({"2720 Pinigai kasoje"}, Texts(Rows))
        Rows.ContextMenuStrip.Items("mnuAdd").PerformClick()
        Dim Debit As ComboBox = Find(Of ComboBox)(View, "cmbAccountD"), Credit As ComboBox = Find(Of ComboBox)(View, "cmbAccountC")
        Debit.SelectedIndex = Debit.FindString("2410")
        Credit.SelectedIndex = Credit.FindString("5000")
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtFactor").TextBox.Text = "0.5"
        Find(Of ListView)(View, "lvwAddrD").Items("O0000100").Checked = True
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = Templates.GetBCObject(CStr(Template("OIDR")))
        Dim Lines As DataTable = Saved.Ds.Tables("BRTemplateAcc")
        Assert.Equal({"2720 5000 1", "2410 5000 0.5"}, From Row As DataRow In Lines.Rows Select String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1} {2:0.##}", Row("AccountD"), Row("AccountC"), Row("Factor")))
        Dim Addressee As DataRow = Saved.Ds.Tables("BRTemplateAddr").Rows(0)
        Assert.Equal({"O0000100", "1", Lines.Rows(1)("GUID").ToString}, {Addressee("FOID"), Addressee("Sign").ToString, Addressee("BRTemplateAccGUID").ToString})
    End Sub

    ''' <summary>The catalogue's "Šablonų sąrašas" lists each group with its templates (indented) and their lines.</summary>
    <Fact>
    Public Sub TemplateListShowsTheGroupsTemplatesAndTheirLines()
        Dim View As Control = Open(ClickMenu(LoggedIn.GetObjectUI("O0201600"), CType(Nothing, DataRow), "Šablonų sąrašas"))
        Dim Rows As String() = (From Item As ListViewItem In Find(Of ListView)(View, "lvwList").Items Select String.Join("|", Item.Text, Item.SubItems(1).Text, Item.SubItems(2).Text)).ToArray
        Assert.Equal({"Banko šablonai||", "     Pirkėjo apmokėjimas|2710|2410", "Kasos šablonai||", "     Kasos pajamos|2720|5000"}, Rows.Take(4))
    End Sub

    ''' <summary>The social-fund settings' account selector (the chart of accounts) takes a sub-account, not a class.</summary>
    <Fact>
    Public Sub SocialFundAccountIsASubAccountOfTheChart()
        Dim SF As Control = Open(New PersonalUI.frmPersonalSFSettings With {.BCObjectUIO = LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100")})
        Dim Account As BCViews.txtSelect = Find(Of BCViews.txtSelect)(SF, "txtAccount")
        Dim ClassTaken As Boolean = True, Found As Boolean
        Answer(Of BCViews.BCSelect)(Sub(Dlg)
                                        Dim Tree As TreeView = Find(Of TreeView)(Dlg, "trvMain")
                                        Dim SelectButton As Button = Find(Of Button)(Dlg, "btnSelect")
                                        Dim Node As TreeNode = Nothing
                                        For Each Text As String In {"2 Trumpalaikis turtas", "27 Pinigai ir pinigų ekvivalentai", "2720 Pinigai kasoje"}
                                            Node = NodeByText(Tree.Nodes, Text)
                                            If Node Is Nothing Then Exit For
                                            Tree.SelectedNode = Node
                                            If Text.StartsWith("2 ") Then ClassTaken = SelectButton.Enabled
                                            ' As a double-click on the node does: its children are listed.
                                            CType(Dlg.BCSideView, BCViews.BCSideView).RefreshNode(CType(Node, BCViews.BCTreeNode))
                                        Next
                                        Found = Node IsNot Nothing
                                        If Found Then SelectButton.PerformClick() Else Dlg.Close()
                                    End Sub)
        Find(Of Button)(Account, "btnSelect").PerformClick()
        Assert.Empty(Answers)
        Assert.Equal({False, True}, {ClassTaken, Found})
        Assert.Equal("O02004008", Account.SelectedOIDR)
    End Sub

    <Fact>
    Public Sub NewActTakesTheClientsDocumentsAndIsSaved()
        Dim Adjustments As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0202500")
        Dim Group As DataRow = Adjustments.GetBCObjectList("").Table.Rows(0)
        Assert.Equal({"SA-001 UAB ""Klientas"""}, Previews(Adjustments.GetBCObjectList(CStr(Group("OIDR"))).Table))
        Dim View As Control = Open(ClickMenu(Adjustments, Group, "Naujas skolų suderinimo aktas"))
        Assert.Equal("SA-002", Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtNumber").TextBox.Text)
        Dim Act As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Act.Fields("ClientOIDR") = "O00001003"
        Find(Of Button)(View, "btnRefresh").PerformClick()
        Dim Documents As ListView = Find(Of ListView)(View, "lvwDocuments")
        Assert.Equal("P-0001", Documents.Items(0).Text)
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0202600").GetBCObject(Act.OIDR)
        Assert.Equal({"SA-002", "O00001003", "UAB ""Klientas"""}, {Saved.Fields("Number"), Saved.Fields("ClientOIDR"), Saved.Fields("ClientName")})
        Dim Sale As DataRow = Saved.Ds.Tables("BROperDebtAdjustmentDetails").Select("DocumentName = 'P-0001'")(0)
        Assert.Equal({"O02015003", "300"}, {Sale("DocumentOIDR"), CDec(Sale("DebtBaseCurrency")).ToString("0.##")})
    End Sub

    ''' <summary>A debt adjustment act's printed number (its series and number, as the act's card shows them).</summary>
    <Fact>
    Public Sub ActsPrintedNumberIsItsSeriesAndNumber()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O0202600").PrepareBCObjectForDesktop("O02026001"), Control))
        Dim Tags As BCSystem2007.documentTags = CType(View, BCViews.BCBaseUC).BCObjectUIO.PrintableDocumentTags(False)
        Dim Shown As String = (Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtSerija").TextBox.Text & Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtNumber").TextBox.Text)
        Assert.Equal({"SA-001", "SA-001"}, {Shown, CStr(Tags.plainTags.First(Function(t) t.Key = "O1000100").plainTags.First(Function(t) t.FieldName = "Number").TagValue())})
    End Sub

    ''' <summary>
    ''' A journal of the bookkeeping layout's journals catalogue (its Settings a CommonJournalUIO) as the side view shows it:
    ''' the catalogue's rows as tree nodes, the journal put on the desktop from its node's tree menu.
    ''' </summary>
    Private Shared Function OpenJournal(ByVal Name As String) As Control
        Dim Catalogue As BCSystem2007.BCCatalogueDescription = CType(CType(LoggedIn.GetLayouts, Collection)("L02020011"), BCSystem2007.BCLayoutDescription).Catalogues.Cast(Of BCSystem2007.BCCatalogueDescription).First(Function(c) TypeOf c.Settings Is BookkeepUI.CommonJournalUIO)
        Dim Journals As BookkeepUI.CommonJournalUIO = CType(Catalogue.Settings, BookkeepUI.CommonJournalUIO)
        Dim Tree As BCViews.BCTreeView = Open(New BCViews.BCTreeView With {.Tag = Catalogue})
        Tree.AddBCNode("A", "Žurnalai", True).Tag = "O0003000"
        Dim Main As BCViews.BCTreeNode = Tree.AddBCNode("B", " ", True)
        Main.Tag = Catalogue
        ' The side view asks for the rows with the object's own parameters (IAsyncGetObjectListParameters).
        Dim List As DalriVan.BOResult = Journals.Properties("GetBCObjectList", Journals.GetBCObjectListParemeters(Journals.OID).Params)
        For Each Row As DataRow In List.Table.Rows
            Tree.AddBCNode(Row, Main)
        Next
        Dim Node As BCViews.BCTreeNode = Main.Nodes.Cast(Of BCViews.BCTreeNode).First(Function(n) n.Text = Name)
        Journals.OIDR = CStr(Node.Row("OIDR"))
        Return Open(ClickMenu(Journals, Node, "Į darbalaukį"))
    End Function

    ''' <summary>Each journal opened from its catalogue, its period (and account) set as its filter sets them, and filled.</summary>
    <Fact>
    Public Sub JournalsOpenFromTheirCatalogueAndFill()
        Dim Count As Integer = Messages.Count
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("lt-LT")
        Try
            ' The texts of the journal's rows.
            Dim Fill = Function(Name As String, Period As String, Account As String) As String()
                           Dim View As Control = OpenJournal(Name)
                           Dim Journal As BCReport3UI.BCReport3UIO = CType(CType(View, BCViews.BCBaseUC).BCObjectUIO, BCReport3UI.BCReport3UIO)
                           Journal.UpdateParameter(1, Period, Period)
                           If Account.Length > 0 Then Journal.UpdateParameter(2, Account, Account)
                           Journal.UpdateParameter("ShowGroupAccounts", "1", "Taip")
                           Journal.UpdateParameter("ShowSubAccounts", "1", "Taip")
                           Dim Button As Button = Find(Of Button)(View, "btnFill")
                           Button.PerformClick()
                           WaitUntil(Function() Button.Enabled)
                           Dim Cells As String() = (From Item As ListViewItem In Find(Of ListView)(View, "lvwReport").Items, Cell As ListViewItem.ListViewSubItem In Item.SubItems Select Cell.Text).ToArray
                           Return Cells
                       End Function
            Dim Main1 As String() = Fill("Didžioji knyga", "2026-11-01_2026-11-10", "")
            Assert.Contains("2410", Main1)
            Assert.Contains("Pinigai kasoje", Main1)
            Dim Ledger As String() = Fill("Finansinių operacijų žurnalas", "2026-11-01_2026-11-10", "")
            Assert.Equal({True, True, False}, {Ledger.Contains("K-0001"), Ledger.Contains("P-0001"), Ledger.Contains("B-0001")})
            Assert.Contains("P-0001", Fill("Sąskaitos apyvartos žurnalas", "2026-11-01_2026-11-10", "2410"))
            Assert.Contains("K-0001", Fill("Kasos knyga", "2026-11-01_2026-11-10", "2720"))
            Dim Sales As String() = Fill("Pardavimų ir apmokėjimų žurnalas", "2026-11-01_2026-11-10", "")
            Assert.Equal({True, True}, {Sales.Contains("P-0001"), Sales.Contains("300,00")})
            Dim Purchases As String() = Fill("Pirkimų ir mokėjimų žurnalas", "2026-11-01_2026-11-30", "")
            Assert.Equal({True, True}, {Purchases.Contains("T-0001"), Purchases.Contains("200,00")})
            Assert.Empty(Messages.Skip(Count))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    ''' <summary>Buhalterija › the catalogue in the side view of BCHost's window, once its tree shows the node Name.</summary>
    Private Shared Function SideCatalogue(ByVal Window As BCHost.MainWindow, ByVal Catalogue As String, ByVal Name As String) As TreeView
        Window.BCSideView.RefreshLayout("L02020011")
        WaitUntil(Function() Window.BCSideView.Enabled)
        Dim Tab As Control = Find(Of Control)(Window.BCSideView, "BCTab")
        CType(Tab.GetType.GetProperty("mnuItems", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Tab, Nothing), ContextMenuStrip).Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Catalogue).PerformClick()
        Dim Tree As TreeView = Find(Of TreeView)(Window.BCSideView, "trvMain")
        WaitUntil(Function() Window.BCSideView.Enabled AndAlso NodeByText(Tree.Nodes, Name) IsNot Nothing)
        Return Tree
    End Function

    ''' <summary>The tree node Name put on the desktop from its tree menu ("Į darbalaukį"): the view of the selected tab.</summary>
    Private Shared Function ToDesktop(ByVal Window As BCHost.MainWindow, ByVal Tree As TreeView, ByVal Name As String) As Control
        Dim NonPublic As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Tree.SelectedNode = NodeByText(Tree.Nodes, Name)
        GetType(TreeView).GetMethod("OnMouseUp", NonPublic).Invoke(Tree, {New MouseEventArgs(MouseButtons.Right, 1, Tree.SelectedNode.Bounds.X + 2, Tree.SelectedNode.Bounds.Y + 2, 0)})
        Dim Menu As ContextMenuStrip = CType(Window.BCSideView.GetType.GetProperty("mnuMain", NonPublic).GetValue(Window.BCSideView, Nothing), ContextMenuStrip)
        Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Į darbalaukį").PerformClick()
        Menu.Close()
        WaitUntil(Function() Window.DTContainer.Enabled)
        Return CType(Find(Of TabControl)(Window.DTContainer, "DTtab").SelectedTab, BCViews.BCTabPage).GetBCControl
    End Function

    ''' <summary>
    ''' A journal put on the desktop of BCHost's window as the user does (Buhalterija › Žurnalai, its tree menu
    ''' "Į darbalaukį"), its period picked in its header, its account (and currency) in its settings, and filled: the
    ''' texts of its list.
    ''' </summary>
    Private Shared Function JournalFromWindow(ByVal Name As String, ByVal DateFrom As Date, ByVal DateTo As Date, ByVal Account As String, ByVal Currency As String) As String()
        Dim NonPublic As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' The program's culture (its dates go to the procedures as short dates).
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("lt-LT")
        Using Window As New BCHost.MainWindow(LoggedIn)
            Window.Show()
            Dim View As Control = ToDesktop(Window, SideCatalogue(Window, "Žurnalai", Name), Name)
            With Find(Of BCBaseViews.BCPeriod)(View, "bcPeriod")
                .DateFrom = DateFrom : .DateTo = DateTo
            End With
            Answer(Of BCReport3UI.frmReport3Settings)(Sub(Dlg)
                                                          Dim Accounts As ComboBox = Find(Of ComboBox)(Dlg, "cmbAccount")
                                                          Accounts.SelectedItem = Accounts.Items.Cast(Of Object).First(Function(a) a.ToString.StartsWith(Account))
                                                          If Currency.Length > 0 Then Find(Of ComboBox)(Dlg, "cmbCurrency").SelectedItem = Currency
                                                          Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                      End Sub)
            Find(Of Button)(View, "btnFilter").PerformClick()
            Dim Button As Button = Find(Of Button)(View, "btnFill")
            Button.PerformClick()
            WaitUntil(Function() Button.Enabled)
            Dim Cells As String() = (From Item As ListViewItem In Find(Of ListView)(View, "lvwReport").Items, Cell As ListViewItem.ListViewSubItem In Item.SubItems Select Cell.Text).ToArray
            ' As the program's one window ends: it stops handling the core's events.
            Window.GetType.GetProperty("MainUI", NonPublic).SetValue(Window, Nothing, Nothing)
            Threading.Thread.CurrentThread.CurrentCulture = Culture
            Return Cells
        End Using
    End Function

    ''' <summary>An operation of the group with one line of 15 on the accounts, saved from its card as the user does.</summary>
    Private Shared Sub AddOperation(ByVal Group As String, ByVal Debit As String, ByVal Credit As String, ByVal Comment As String)
        Dim Groups As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201400")
        Dim View As Control = Open(ClickMenu(Groups, Groups.GetBCObjectList("O02014001").Table.Select("Preview = '" & Group & "'")(0), "Nauja operacija"))
        Using Dlg As New BookkeepUI.frmBROperRecord With {.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO}
            Open(Dlg)
            Find(Of TextBox)(Dlg, "txtSum").Text = "15"
            Dim AccountD As ComboBox = Find(Of ComboBox)(Dlg, "cmbAccountD"), AccountC As ComboBox = Find(Of ComboBox)(Dlg, "cmbAccountC")
            AccountD.SelectedIndex = AccountD.FindString(Debit)
            AccountC.SelectedIndex = AccountC.FindString(Credit)
            Find(Of Button)(Dlg, "btnSave").PerformClick()
        End Using
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtComment").TextBox.Text = Comment
        PressSave(View)
    End Sub

    ''' <summary>The account turnover ledger of the bank account, from BCHost's window, shows the account's operations.</summary>
    <Fact>
    Public Sub AccountTurnoverLedgerFromTheWindowShowsTheAccountsOperations()
        Dim Count As Integer = Messages.Count
        AddOperation("Banko operacijos", "2710", "2410", "Avansas į banką")
        Dim Opers As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201500")
        Try
            Dim Rows As String() = JournalFromWindow("Sąskaitos apyvartos žurnalas", #11/1/2026#, Today, "2710", "")
            Assert.Equal({True, True}, {Rows.Contains("B-0001"), Rows.Contains("Avansas į banką")})
        Finally
            Opers.DeleteBCObject(Opers.FindObject("Avansas į banką").Table.Rows(0), False)
        End Try
        Assert.Empty(Messages.Skip(Count))
    End Sub

    ''' <summary>
    ''' The cash journal of the cash account in euros, from BCHost's window, shows the cash operations, also one saved
    ''' from its card without a number (the cash operations are not numbered).
    ''' </summary>
    <Fact>
    Public Sub CashJournalFromTheWindowShowsTheCashOperations()
        Dim Count As Integer = Messages.Count
        AddOperation("Kasos operacijos", "2720", "5000", "Grąža į kasą")
        ' The firm's base currency, as Authorize reads it: lines in no other currency are in it.
        Dim Base As String = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency = CStr(LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row("BaseCurrency"))
        Dim Opers As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201500")
        Try
            Dim Rows As String() = JournalFromWindow("Kasos knyga", #11/1/2026#, Today, "2720", "EUR")
            Assert.Equal({True, True}, {Rows.Contains("K-0001"), Rows.Contains("Grąža į kasą")})
        Finally
            BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency = Base
            Opers.DeleteBCObject(Opers.FindObject("Grąža į kasą").Table.Rows(0), False)
        End Try
        Assert.Empty(Messages.Skip(Count))
    End Sub

    ''' <summary>A journal's settings button opens its settings with the kinds of addressee to filter by.</summary>
    <Fact>
    Public Sub JournalSettingsOfferTheKindsOfAddressee()
        Dim View As Control = OpenJournal("Didžioji knyga")
        Dim Count As Integer = Messages.Count
        Dim Kinds As String() = Nothing
        Answer(Of BCReport3UI.frmReport3Settings)(Sub(Dlg)
                                                      Kinds = (From Kind As BCViews.BCMultiObject In Find(Of BCViews.txtSelect)(Dlg, "txtSAddressee").Objects Select Kind.Caption).ToArray
                                                      Dlg.Close()
                                                  End Sub)
        Find(Of Button)(View, "btnFilter").PerformClick()
        Assert.Empty(Messages.Skip(Count))
        Assert.Contains("Įmonė", Kinds)
    End Sub

    <Fact>
    Public Sub GroupsAndAccountsInUseAreKeptAndTheMenuFollowsTheKindOfGroup()
        Dim Groups As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0201400")
        Dim Common As DataRow = Groups.GetBCObjectList("").Table.Rows(0)
        Dim Cash As DataRow = Groups.GetBCObjectList(CStr(Common("OIDR"))).Table.Select("ID = 3")(0)
        Assert.Equal("O0201400", Groups.GetIconKey(Cash).Icon)
        Assert.Equal(547, Groups.DeleteBCObject(Cash, False).ErrCode)
        Assert.Equal({True, False}, {MenuTexts(Groups, Common).Contains("Nauja operacijų grupė"), MenuTexts(Groups, Common).Contains("Nauja operacija")})
        Assert.Equal({False, True}, {MenuTexts(Groups, Cash).Contains("Nauja operacijų grupė"), MenuTexts(Groups, Cash).Contains("Nauja operacija")})
        Dim Plan As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0200400")
        Assert.Equal(547, Plan.DeleteBCObject(Plan.GetBCObjectList("All").Table.Select("Account = '2410'")(0), False).ErrCode)
    End Sub

    Private Shared Function MenuTexts(ByVal UIO As BCSystem2007.BCObjectUIO, ByVal Row As DataRow) As String()
        Dim Menu As New ContextMenuStrip
        UIO.GetMenu(New BCViews.BCTreeNode With {.Row = Row}, Menu.Items)
        Return (From Item As ToolStripItem In Menu.Items Select Item.Text).ToArray
    End Function

    <Fact>
    Public Sub BookkeepingLayoutListsTheOperationGroupsInTheSideView()
        Using Window As New BCHost.MainWindow(LoggedIn)
            Window.Show()
            Assert.Contains("Buhalterija", SideTexts(Window.BCSideView))
            Window.BCSideView.RefreshLayout("L02020011")
            WaitUntil(Function() SideTexts(Window.BCSideView).Contains("Įmonės operacijos"))
            Assert.Contains("Finansinės operacijos", SideTexts(Window.BCSideView))
            Assert.Contains("Įmonės operacijos", SideTexts(Window.BCSideView))
        End Using
    End Sub

    ''' <summary>The texts a user sees: controls, list items and tree nodes.</summary>
    Private Shared Function SideTexts(ByVal Parent As Control) As List(Of String)
        Dim Result As New List(Of String)
        For Each Child As Control In Parent.Controls
            Result.Add(Child.Text)
            If TypeOf Child Is ListView Then Result.AddRange(Texts(CType(Child, ListView)))
            If TypeOf Child Is TreeView Then AddNodes(CType(Child, TreeView).Nodes, Result)
            Result.AddRange(SideTexts(Child))
        Next
        Return Result
    End Function

    Private Shared Sub AddNodes(ByVal Nodes As TreeNodeCollection, ByVal Result As List(Of String))
        For Each Node As TreeNode In Nodes
            Result.Add(Node.Text)
            AddNodes(Node.Nodes, Result)
        Next
    End Sub

    ''' <summary>The e-mail centre's "Užblokuoti siuntimą" blocks an act's client: the list filled again shows the block's
    ''' date and user; "Atstatyti siuntimą" clears them.</summary>
    <Fact>
    Public Sub BlockedClientShowsBlockedInTheListFilledAgainUntilUnblocked()
        Dim Opened As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Opened = CType(e.Form, Control)
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        DalriVan.BCCommonViews.PutViewToDeskTop("O0002700", "O0002700", "O0202500")
        RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        Dim View As Control = Open(Opened)
        Find(Of BCBaseViews.BCPeriod)(View, "Period").DateFrom = #10/1/2026#
        Find(Of BCBaseViews.BCPeriod)(View, "Period").DateTo = #10/31/2026#
        Find(Of RadioButton)(View, "optAll").Checked = True
        Dim Documents As ListView = Find(Of ListView)(View, "lvwDocuments")
        ' The list filled anew (its rows replaced); the act SA-001's row, selected.
        Dim Act = Function() As DataRow
                      Dim Old As ListViewItem = If(Documents.Items.Count > 0, Documents.Items(0), Nothing)
                      Find(Of Button)(View, "btnFillDocumentList").PerformClick()
                      WaitUntil(Function() Documents.Items.Count > 0 AndAlso Documents.Items(0) IsNot Old)
                      Dim Item As ListViewItem = Documents.Items.Cast(Of ListViewItem).First(Function(i) CStr(CType(i.Tag, DataRow)("Number")) = "SA-001")
                      Item.Selected = True
                      Return CType(Item.Tag, DataRow)
                  End Function
        Assert.True(Act().IsNull("BlockDate"))
        Documents.ContextMenuStrip.Items("mnuEMail_BlockSending").PerformClick()
        Dim Blocked As DataRow = Act()
        Assert.Equal({Today.ToShortDateString, BCSystem2007.BCMainUI.BCSettings.UserSettings.FullName}, {CStr(Blocked("BlockDate")), CStr(Blocked("BlockByUser"))})
        Documents.ContextMenuStrip.Items("mnuEMail_UnblockSending").PerformClick()
        Assert.True(Act().IsNull("BlockDate"))
    End Sub

    ''' <summary>Buhalterija › Papildomos ataskaitos in BCHost's window lists its own reports, not the journals; its report
    ''' of account turnovers, put on the desktop from its tree menu, fills.</summary>
    <Fact>
    Public Sub AdditionalReportsListTheirOwnReportsNotTheJournals()
        Dim NonPublic As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim Count As Integer = Messages.Count
        Using Window As New BCHost.MainWindow(LoggedIn)
            Window.Show()
            Dim Tree As TreeView = SideCatalogue(Window, "Papildomos ataskaitos", "Sąskaitų apyvartos")
            Assert.Equal({True, False}, {NodeByText(Tree.Nodes, "Sąskaitų apyvartos") IsNot Nothing, NodeByText(Tree.Nodes, "Didžioji knyga") IsNot Nothing})
            Dim View As Control = ToDesktop(Window, Tree, "Sąskaitų apyvartos")
            Dim Button As Button = Find(Of Button)(View, "btnFill")
            Button.PerformClick()
            WaitUntil(Function() Button.Enabled AndAlso Find(Of ListView)(View, "lvwReport").Items.Count > 0)
            Assert.Contains("Pirkėjų įsiskolinimas", From Item As ListViewItem In Find(Of ListView)(View, "lvwReport").Items, Cell As ListViewItem.ListViewSubItem In Item.SubItems Select Cell.Text)
            Window.GetType.GetProperty("MainUI", NonPublic).SetValue(Window, Nothing, Nothing)
        End Using
        Assert.Empty(Messages.Skip(Count))
    End Sub

    ''' <summary>
    ''' A double-click on "Pirkėjų skolų suderinimas" (Buhalterija › Skolų suderinimo aktai) in BCHost's window opens
    ''' the group's card, and its acts, loading meanwhile, are listed under it (the card's Load pumps the messages that fill them).
    ''' </summary>
    <Fact>
    Public Sub DoubleClickOnTheActsGroupOpensItsCard()
        Dim NonPublic As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Using Window As New BCHost.MainWindow(LoggedIn)
            Window.Show()
            Dim Tree As TreeView = SideCatalogue(Window, "Skolų suderinimo aktai", "Pirkėjų skolų suderinimas")
            Dim Group As TreeNode = NodeByText(Tree.Nodes, "Pirkėjų skolų suderinimas")
            Tree.SelectedNode = Group
            ' A double-click that never returns (the UI thread kept pumping) fails no assertion: the run is ended.
            Using Watch As New Threading.Timer(Sub(s)
                                                   Console.WriteLine("The group's card did not open in 10 s")
                                                   Environment.Exit(1)
                                               End Sub, Nothing, 10000, Threading.Timeout.Infinite)
                GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", NonPublic).Invoke(Tree, {New TreeNodeMouseClickEventArgs(Group, MouseButtons.Left, 2, 0, 0)})
            End Using
            WaitUntil(Function() Window.DTContainer.Enabled AndAlso Window.BCSideView.Enabled)
            Assert.IsType(Of BookkeepUI.BROperDebtAdjustmentGroupView)(CType(Find(Of TabControl)(Window.DTContainer, "DTtab").SelectedTab, BCViews.BCTabPage).GetBCControl)
            Assert.Contains("SA-001 UAB ""Klientas""", From Node As TreeNode In Group.Nodes Select Node.Text)
            Window.GetType.GetProperty("MainUI", NonPublic).SetValue(Window, Nothing, Nothing)
        End Using
    End Sub

    ''' <summary>A new acts group keeps the accounts ticked on its card (its settings rows point at the new group) once saved and reopened.</summary>
    <Fact>
    Public Sub NewActsGroupKeepsItsAccountsWhenReopened()
        Dim Groups As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0202500")
        Dim View As Control = Open(ClickMenu(Groups, CType(Nothing, DataRow), "Nauja grupė"))
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Tiekėjų ir pirkėjų aktai"
        Find(Of ListView)(View, "lvwOwnDebtAccounts").Items.Cast(Of ListViewItem).First(Function(i) i.Text = "4430").Checked = False
        PressSave(View)
        Dim Reopened As Control = Open(CType(Groups.PrepareBCObjectForDesktop(CType(View, BCViews.BCBaseUC).BCObjectUIO.OIDR), Control))
        Dim Ticked = Function(Name As String) (From Item As ListViewItem In Find(Of ListView)(Reopened, Name).Items Where Item.Checked Select Item.Text).ToArray
        Assert.Equal({"2410"}, Ticked("lvwDebtAccounts"))
        Assert.Empty(Ticked("lvwOwnDebtAccounts"))
    End Sub

    ''' <summary>An addressee kind ticked on a template's new line is that line's own; the first line keeps its row of the kind.</summary>
    <Fact>
    Public Sub AddresseeKindTickedOnANewLineIsThatLines()
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O0201600").PrepareBCObjectForDesktop("O02016003"), Control))
        Find(Of ListView)(View, "lvwRows").ContextMenuStrip.Items("mnuAdd").PerformClick()
        Find(Of ListView)(View, "lvwAddrC").Items("O0000100").Checked = True
        Dim Addr As DataTable = CType(View, BCViews.BCBaseUC).BCObjectUIO.Ds.Tables("BRTemplateAddr")
        Assert.Equal(2, Addr.Select("FOID = 'O0000100' AND Sign = -1").Length)
    End Sub

    ''' <summary>The acts' tree menu where no row is clicked offers "Naujas skolų suderinimo aktas", which opens a new act.</summary>
    <Fact>
    Public Sub NewActFromTheMenuWithoutARowOpens()
        Dim View As Control = Open(ClickMenu(LoggedIn.GetObjectUI("O0202600"), CType(Nothing, DataRow), "Naujas skolų suderinimo aktas"))
        Assert.IsType(Of BookkeepUI.BROperDebtAdjustmentView)(View)
    End Sub

    ''' <summary>A line copied over three months ("Įrašo kopijavimas", on the month's last day) gets a line on the last day of each next month.</summary>
    <Fact>
    Public Sub LineCopiedOverMonthsFallsOnEachMonthsLastDay()
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O0201500").PrepareBCObjectForDesktop("O02015001", "O0201500"), Control))
        Dim Lines As ListView = Find(Of ListView)(View, "lvwBRRecord")
        Lines.Items(0).Selected = True
        Dim Day As Date = BCSystem2007.BCFunctions.DateLastDay(CDate(CType(Lines.Items(0).Tag, DataRow)("DateD")))
        Answer(Of BookkeepUI.frmCopyBR)(Sub(Dlg)
                                            Find(Of NumericUpDown)(Dlg, "udMonths").Value = 3
                                            Find(Of Button)(Dlg, "btnSave").PerformClick()
                                        End Sub)
        Lines.ContextMenuStrip.Items("mnuRecordCopy").PerformClick()
        Assert.Empty(Answers)
        Dim BR As DataTable = CType(View, BCViews.BCBaseUC).BCObjectUIO.Ds.Tables("BR")
        Assert.Equal({BCSystem2007.BCFunctions.DateLastDay(Day.AddDays(1)), BCSystem2007.BCFunctions.DateLastDay(Day.AddDays(1).AddMonths(1))},
                     From Row As DataRow In BR.Rows.Cast(Of DataRow).Skip(BR.Rows.Count - 2) Select CDate(Row("DateD")))
    End Sub

    ''' <summary>A line with an addressee copied to the next month gives the copy that addressee too; the line keeps its own.</summary>
    <Fact>
    Public Sub LineCopiedToTheNextMonthTakesItsAddressee()
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O0201500").PrepareBCObjectForDesktop("O02015003", "O0201500"), Control))
        Dim Lines As ListView = Find(Of ListView)(View, "lvwBRRecord")
        Lines.Items(0).Selected = True
        Answer(Of BookkeepUI.frmCopyBR)(Sub(Dlg)
                                            Find(Of NumericUpDown)(Dlg, "udMonths").Value = 2
                                            Find(Of Button)(Dlg, "btnSave").PerformClick()
                                        End Sub)
        Lines.ContextMenuStrip.Items("mnuRecordCopy").PerformClick()
        Dim Ds As DataSet = CType(View, BCViews.BCBaseUC).BCObjectUIO.Ds
        Assert.Equal({1, 1}, From Row As DataRow In Ds.Tables("BR").Rows Select Ds.Tables("BRProperties").Select(String.Format("BRGUID = '{0}' AND FOIDR = 'O00001003' AND Sign = 1", Row("GUID"))).Length)
    End Sub

    ''' <summary>Once the card is reread (the numbering parts refilled, none selected), the parts' up arrow moves nothing.</summary>
    <Fact>
    Public Sub NumberingPartsUpArrowAfterCancelMovesNothing()
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O0201400").PrepareBCObjectForDesktop("O02014003"), Control))
        Dim Page As TabPage = Find(Of TabPage)(View, "AutoNumber")
        CType(Page.Parent, TabControl).SelectedTab = Page
        Dim Parts As CheckedListBox = Find(Of CheckedListBox)(Page, "CheckedListBox")
        Parts.SelectedIndex = 1
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Kasos operacijos (EUR)"
        Find(Of Button)(View, "btnCancel").PerformClick()
        Dim Before As String() = Parts.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray
        Find(Of Button)(Page, "btnUp").PerformClick()
        Assert.Equal(Before, Parts.Items.Cast(Of Object).Select(Function(i) i.ToString))
    End Sub

End Class
