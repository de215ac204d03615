Imports Xunit
Imports System.Windows.Forms

''' <summary>PersonalUI's staff list, settings, block updating, employee card (with its extra charges), contracts,
''' card printing, orders and order types, through its UIOs and forms.</summary>
Public Class PersonalTests
    Implements IDisposable

    ''' <summary>A message box the program shows meanwhile is printed and closed (a test must not wait on one); the modal
    ''' dialog a test waits for (AnswerNext) gets its answer once it is shown.</summary>
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}
    Private Shared Answer As Action(Of Form)
    Private Shared AnswerType As Type

    ''' <summary>An exception while Mono paints or dispatches a message (a list header painted while the card adds its
    ''' columns) is printed: unhandled, Mono's WinForms would leave the message loop and dispose every open window, the
    ''' card under test among them.</summary>
    Shared Sub New()
        AddHandler Application.ThreadException, Sub(s, e) Console.WriteLine("UI EXCEPTION: " & e.Exception.Message)
    End Sub

    ''' <summary>The windows a test opened are closed after it, and an answer it left unused is dropped, so the next
    ''' test starts with none.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Answer = Nothing : AnswerType = Nothing
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            Frm.Close()
        Next
        Application.DoEvents()
    End Sub

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToArray
            Console.WriteLine("MESSAGE BOX: " & String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                                  Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Frm.Close()
        Next
        Dim Dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType Is AnswerType)
        If Dialog Is Nothing Then Exit Sub
        Dim Act As Action(Of Form) = Answer
        Answer = Nothing : AnswerType = Nothing
        Act(Dialog)
    End Sub

    ''' <summary>The next modal dialog of type T the program shows is answered by Act.</summary>
    Private Shared Sub AnswerNext(Of T As Form)(ByVal Act As Action(Of T))
        Answer = Sub(f) Act(CType(f, T))
        AnswerType = GetType(T)
    End Sub

    ''' <summary>Shows a view or dialog as the desktop or its caller does (dialogs not modal here), in the program's
    ''' Lithuanian UI culture; the employee card is filled in the background and waited for.</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        Dim Done As Boolean = TypeOf View IsNot PersonalUI.frmPersonal
        If Not Done Then AddHandler CType(CObj(View), BCViews.BCBaseUC).BWorkerComplete, Sub(s, e) Done = True
        If TypeOf View Is Form Then
            CType(CObj(View), Form).Show()
        Else
            Dim Frm As New Form With {.Width = 1000, .Height = 750}
            View.Dock = DockStyle.Fill
            Frm.Controls.Add(View)
            Frm.Show()
        End If
        Dim Until As Date = Now.AddSeconds(20)
        While Not Done AndAlso Now < Until
            Application.DoEvents()
        End While
        Application.DoEvents()
        Return View
    End Function

    ''' <summary>Clicks an item of a tree node's menu as the side view shows it (the menu of the object its OIDR names)
    ''' and returns the view the click puts on the desktop.</summary>
    Private Shared Function MenuView(ByVal Node As BCViews.BCTreeNode, ByVal Item As String) As Control
        Dim Shown As Object = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Shown = e.Form
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Dim Menu As New ContextMenuStrip
        LoggedIn.GetObjectUI(CStr(Node.Row("OIDR")).Substring(0, 8)).GetMenu(Node, Menu.Items)
        Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Item).PerformClick()
        RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        Return CType(Shown, Control)
    End Function

    Private Shared Function Texts(ByVal List As ListView) As String()
        Return (From Item As ListViewItem In List.Items Select Item.Text).ToArray
    End Function

    Private Shared Function Previews(ByVal Table As DataTable) As String()
        Return (From Row As DataRow In Table.Rows Select CStr(Row("Preview"))).ToArray
    End Function

    ''' <summary>"Pridėti" on an order: the department Administracija, then the employee Name (as the list of its users shows it).</summary>
    Private Shared Sub AddMember(ByVal View As PersonalUI.frmPersonalOrder, ByVal Name As String)
        AnswerNext(Of BCViews.BCSelect)(Sub(Dlg)
                                            AnswerNext(Of BCViews.BCGroupSelect)(Sub(Users)
                                                                                     Find(Of ListView)(Users, "BCListView").FindItemWithText(Name).Checked = True
                                                                                     Find(Of Button)(Users, "btnSelect").PerformClick()
                                                                                 End Sub)
                                            Find(Of TextBox)(Dlg, "txtSelect").Tag = LoggedIn.GetObjectUI("O0001604").GetBCObjectList("O0001604").Table.Select("Preview = 'Administracija'")(0)
                                            Find(Of Button)(Dlg, "btnSelect").PerformClick()
                                        End Sub)
        Find(Of Button)(View, "btnAddMember").PerformClick()
    End Sub

    ''' <summary>A new employee of department 1 and the main contract he or she is hired on from Start.</summary>
    Private Shared Function EmployeeWithContract(ByVal Name As String, ByVal LastName As String, ByVal Number As String, ByVal Start As Date, ByVal MonthTariff As Decimal) As BCSystem2007.BCObjectUIO
        Dim Employee As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100")
        With Employee.Fields
            .Item("OType") = "User" : .Item("DepartmentID") = 1 : .Item("Name") = Name : .Item("LastName") = LastName
        End With
        Assert.Equal(0, Employee.Save().ErrCode)
        Dim Contract As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUIO("O0101200")
        With Contract.Fields
            .Item("UserID") = Employee.Fields("ID") : .Item("Number") = Number : .Item("MainContractIndication") = 1 : .Item("ContractDate") = Start
            .Item("ValidFromDate") = Start : .Item("WorkFromDate") = Start : .Item("DepartmentID") = 1 : .Item("MonthTariff") = MonthTariff
        End With
        Assert.Equal(0, Contract.Save().ErrCode)
        Return Employee
    End Function

    ''' <summary>"Naujas įsakymas" on an order kind of the orders' tree, not opened yet.</summary>
    Private Shared Function NewOrder(ByVal Kind As String) As PersonalUI.frmPersonalOrder
        Dim Orders As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100700")
        Dim Types As DataTable = Orders.GetBCObjectList("", Orders.GetBCObjectList("").Table.Rows(0)).Table
        Return CType(MenuView(New BCViews.BCTreeNode With {.Row = Types.Select(String.Format("Preview = '{0}'", Kind))(0)}, "Naujas įsakymas"), PersonalUI.frmPersonalOrder)
    End Function

    ''' <summary>A print by Click, whose template picker is answered with Template; returns the Word editor it opens, shown.</summary>
    Private Shared Function PrintedBy(ByVal Template As DataRow, ByVal Click As Action) As Control
        AnswerNext(Of BCViews.BCSelect)(Sub(Dlg)
                                            Find(Of TextBox)(Dlg, "txtSelect").Tag = Template
                                            Find(Of Button)(Dlg, "btnSelect").PerformClick()
                                        End Sub)
        Dim Printed As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Printed = CType(e.Form, Control)
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Click()
        RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        Return Open(CType(Printed, BCCommonUI.frmWordDocument))
    End Function

    ''' <summary>"Naujas įsakymas" on a new order type of the category Komandiruotė named TypeName, shown.</summary>
    Private Shared Function NewTripOrder(ByVal TypeName As String) As PersonalUI.frmPersonalOrder
        Dim Types As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100600")
        Dim View As PersonalUI.frmPersonalOrderType = CType(Types.PrepareBCObjectForDesktop("O0100600"), PersonalUI.frmPersonalOrderType)
        With View.BCObjectUIO
            .OType = "OrderType" : .Fields("OType") = "OrderType" : .Fields("GroupFlag") = 0 : .Fields("ParentID") = 1
        End With
        Open(View)
        Dim Categories As ComboBox = Find(Of ComboBox)(View, "cmbOrderCategories")
        Categories.SelectedIndex = Categories.FindStringExact("Komandiruotė")
        Find(Of Control)(View, "txtName").Text = TypeName
        Find(Of Button)(View, "btnSave").PerformClick()
        Return Open(NewOrder(TypeName))
    End Function

    ''' <summary>Steps on a new business-trip order (NewTripOrder) numbered KM-1, of a new employee added from his department,
    ''' and on its legs' editor; the order, which they save, and the employee are deleted after them.</summary>
    Private Shared Sub OnBusinessTrip(ByVal Steps As Action(Of PersonalUI.frmPersonalOrder, Control))
        Dim Employee As BCSystem2007.BCObjectUIO = EmployeeWithContract("Tadas", "Tadauskas", "DS-51", #8/1/2025#, 1500)
        Dim View As PersonalUI.frmPersonalOrder = NewTripOrder("Komandiruotė")
        Find(Of Control)(View, "txtNumber").Text = "KM-1"
        AddMember(View, "Tadauskas Tadas")
        Steps(View, Find(Of Control)(View, "lvwDetails").Parent)
        DeleteOrderAndEmployees(View.BCObjectUIO.OIDR, Employee)
    End Sub

    ''' <summary>The personal order OIDR and then its employees deleted, each with no error.</summary>
    Private Shared Sub DeleteOrderAndEmployees(ByVal OIDR As String, ByVal ParamArray Employees As BCSystem2007.BCObjectUIO())
        Assert.Equal(0, LoggedIn.GetObjectUI("O0100700").DeleteBCObject(OIDR, True).ErrCode)
        For Each Employee As BCSystem2007.BCObjectUIO In Employees
            Assert.Equal(0, Employee.DeleteBCObject(False).ErrCode)
        Next
    End Sub

    ''' <summary>The legs' list of View's order, opened again.</summary>
    Private Shared Function ReopenedLegs(ByVal View As PersonalUI.frmPersonalOrder) As ListView
        Return Find(Of ListView)(Find(Of Control)(Open(CType(LoggedIn.GetObjectUI("O0100700").PrepareBCObjectForDesktop(View.BCObjectUIO.OIDR), Control)), "ucBusinessTrip"), "lvwDetails")
    End Function

    ''' <summary>A leg's country or place picked in the legs' editor through its picker Picker of the reference OID.</summary>
    Private Shared Sub Pick(ByVal Legs As Control, ByVal Picker As String, ByVal OID As String, ByVal Name As String)
        AnswerNext(Of BCViews.BCSelect)(Sub(Dlg)
                                            Find(Of TextBox)(Dlg, "txtSelect").Tag = LoggedIn.GetObjectUI(OID).GetBCObjectList(OID).Table.Select(String.Format("Preview = '{0}'", Name))(0)
                                            Find(Of Button)(Dlg, "btnSelect").PerformClick()
                                        End Sub)
        Find(Of Button)(Find(Of Control)(Legs, Picker), "btnSelect").PerformClick()
    End Sub

    <Fact>
    Public Sub StaffListShowsDepartmentsAndANewEmployeeIsAddedAndDeleted()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        Dim Departments As DataTable = Staff.GetBCObjectList("").Table
        Assert.Equal({"Administracija", "Gamyba"}, Previews(Departments))
        Dim Workers As DataTable = Staff.GetBCObjectList("", Departments.Rows(1)).Table
        Assert.Equal({"Jurgaitis Jurgis", "Petraitis Petras"}, Previews(Workers))
        Assert.Equal("PersonalUserDeleted", Staff.GetIconKey(Workers.Rows(0)).Icon)
        Dim Card As PersonalUI.frmPersonal = CType(Staff.PrepareBCObjectForDesktop("O0100100"), PersonalUI.frmPersonal)
        Card.BCObjectUIO.Fields("OType") = "User"
        Card.BCObjectUIO.Fields("DepartmentID") = 1
        Open(Card)
        Assert.Matches("^\d{4}$", Find(Of TextBox)(Card, "txtPersonalNumber").Text)
        Find(Of TextBox)(Card, "txtUserName").Text = "Rūta"
        Find(Of TextBox)(Card, "txtUserLastName").Text = "Rūtaitė"
        Find(Of Button)(Card, "btnSaveUserData").PerformClick()
        Application.DoEvents()
        Dim Added As DataRow = Staff.GetBCObjectList("", Departments.Rows(0)).Table.Select("Preview = 'Rūtaitė Rūta'")(0)
        Assert.Equal(0, Staff.DeleteBCObject(Added, False).ErrCode)
        Assert.Empty(Staff.GetBCObjectList("", Departments.Rows(0)).Table.Select("Preview = 'Rūtaitė Rūta'"))
    End Sub

    <Fact>
    Public Sub ModuleSettingsAreSavedAndSocialFundTimeCodesChosen()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        Try
            Dim Settings As PersonalUI.frmPersonalSettings = Open(New PersonalUI.frmPersonalSettings With {.BCObjectUIO = Staff.GetBCObject("")})
            Find(Of CheckBox)(Settings, "chkAutoOrderEmploy").Checked = True
            Find(Of Button)(Settings, "btnSave").PerformClick()
            Assert.Equal("1", BCSystem2007.BCSystem.BCSettings.GetBCSettings("O0100100", "AutoOrderEmploy", "0", DalriVan.IBCSettings.conSaveSettings.contSaveEMPLOYEE))
        Finally
            BCSystem2007.BCSystem.BCSettings.DeleteBCSettings("O0100100", "AutoOrderEmploy", DalriVan.IBCSettings.conSaveSettings.contSaveEMPLOYEE)
        End Try
        Using Dlg As PersonalUI.frmSFAddTimeCodes = Open(New PersonalUI.frmSFAddTimeCodes With {.BCObjectUIO = Staff})
            Dim Codes As ListView = Find(Of ListView)(Dlg, "lvwSFTimeTableCodes")
            Assert.Equal({"A", "L", "NS"}, Texts(Codes))
            Assert.Equal({False, False, True}, From Item As ListViewItem In Codes.Items Select Item.Checked)
            Codes.Items(0).Checked = True
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Dim SF As PersonalUI.frmPersonalSFSettings = Open(New PersonalUI.frmPersonalSFSettings With {.BCObjectUIO = Staff.GetBCObject("O0100100")})
        Assert.Equal({"A", "NS"}, Texts(Find(Of ListView)(SF, "lvwSFTimeTableCodes")))
        Assert.Equal({"L"}, Texts(Find(Of ListView)(SF, "lvwSFTimeCodesWithInterval")))
    End Sub

    <Fact>
    Public Sub DepartmentsLockingDateIsSetFromBlockUpdating()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        Dim View As PersonalUI.frmPersonalBlockUpdating = Open(New PersonalUI.frmPersonalBlockUpdating With {.BCObjectUIO = Staff.GetBCObject("O0100100")})
        Dim Rows As ListView = Find(Of ListView)(View, "lvwRows")
        Assert.Equal({"Administracija", "Gamyba"}, Texts(Rows))
        Assert.Equal(#12/31/2020#.ToShortDateString, Rows.Items(1).SubItems(2).Text)
        Using Dlg As PersonalUI.frmPersonalBlockDates = Open(New PersonalUI.frmPersonalBlockDates With {
                .PersonalUIO = CType(Staff.GetBCObject("O0100100"), PersonalUI.PersonalUIO), .ClickedRow = CType(Rows.Items(0).Tag, DataRow), .mPermissionMain = True})
            Assert.Equal("Administracija", Find(Of BCViews.txtSelect)(Dlg, "txtDepartment").textBox.Text)
            ' Before the 2024 months whose sheets and schedules PersonalTimeTests make for this department.
            Find(Of BCViews.BCDate)(Dlg, "dtpDate").DateTimePicker.Value = #6/30/2023#
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Assert.Equal(#6/30/2023#, CDate(LoggedIn.Properties("DO0100100_GetFixDates", "1").Row("DateMain")))
    End Sub

    <Fact>
    Public Sub EmployeeCardShowsItsDataAndSavesChangesAndAFamilyMember()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        Dim Card As Control = Open(CType(Staff.PrepareBCObjectForDesktop("O0100100701"), Control))
        Assert.Equal("Gamyba", Find(Of Control)(Card, "txtDepartment").Text)
        Assert.Equal("Vadovai", Find(Of Control)(Card, "txtPersonalGroup").Text)
        Assert.True(Find(Of RadioButton)(Card, "optMen").Checked)
        Assert.Equal("Aukštasis", Find(Of BCViews.txtSelect)(Card, "txtEducation").textBox.Text)
        Assert.Equal("Lietuva", Find(Of BCViews.txtSelect)(Card, "txtCitizenship").textBox.Text)
        Assert.Equal({"DS-7"}, Texts(Find(Of ListView)(Card, "lvwContracts")))
        Assert.Equal({"Vilniaus universitetas"}, From Item As ListViewItem In Find(Of ListView)(Card, "lvwEducation").Items Select Item.SubItems(2).Text)
        Assert.Equal({"2024.01.01"}, Texts(Find(Of ListView)(Card, "lvwExtraCharges")))
        Find(Of TabControl)(Card, "tcCard").SelectedTab = Find(Of TabPage)(Card, "tpUserData")
        Find(Of TextBox)(Card, "txtTel").Text = "+370 600 22222"
        Find(Of Button)(Card, "btnSaveUserData").PerformClick()
        Application.DoEvents()
        Assert.Equal("+370 600 22222", Staff.GetBCObject("O0100100701").Fields("Telephone"))
        Using Dlg As PersonalUI.frmPersonalFamily = Open(New PersonalUI.frmPersonalFamily With {.PersonalFamilyUIO = LoggedIn.GetObjectUIO("O0101000"), .UserID = 701})
            Find(Of TextBox)(Dlg, "txtName").Text = "Eglė"
            Find(Of TextBox)(Dlg, "txtLastName").Text = "Petraitienė"
            Find(Of ComboBox)(Dlg, "cmbRelationships").SelectedIndex = 3
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Card = Open(CType(Staff.PrepareBCObjectForDesktop("O0100100701"), Control))
        Assert.Equal({"Sūnus", "Žmona"}, Texts(Find(Of ListView)(Card, "lvwFamilyMembers")))
    End Sub

    <Fact>
    Public Sub ExtraChargeAddedOnTheCardIsSavedAndListedAgain()
        Dim Card As Control = Open(CType(LoggedIn.GetObjectUI("O0100100").PrepareBCObjectForDesktop("O0100100701"), Control))
        AnswerNext(Of SalaryUI.SalaryPersonalExtraChargeRowView)(Sub(Dlg)
                                                                     Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtValue").TextBox.Text = "1.25"
                                                                     Find(Of BCViews.BCDate)(Dlg, "dtpDatefrom").Value = #2/1/2027#
                                                                     Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                                 End Sub)
        Dim Charges As ListView = Find(Of ListView)(Card, "lvwExtraCharges")
        Charges.ContextMenuStrip.Items("mnuPersonalSettingsAdd").PerformClick()
        Assert.Equal({"2024.01.01", "2027.02.01"}, Texts(Charges))
        Dim Saved As DataTable = LoggedIn.Properties("DO0100100_GetPersonalExtraCharges", "701").Table
        Dim Added As DataRow = Saved.Select("Factor = 1.25")(0)
        Assert.Equal(#2/1/2027#, CDate(Added("DateFrom")))
        Assert.True(Added.IsNull("DateTo"))
        ' The open charge before it ends the day before the new one starts.
        Assert.Equal(#1/31/2027#, CDate(Saved.Select("Factor <> 1.25")(0)("DateTo")))
        Assert.Equal(0, LoggedIn.GetObjectUIOtemp("O0400100701", False).Methods("DeletePersonalExtraCharge", Added("GUID").ToString).ErrCode)
    End Sub

    ''' <summary>The contracts list's "Naujas dokumentas(Word)" fills the picked template with the contract's and its employee's tags.</summary>
    <Fact>
    Public Sub ContractDocumentHoldsTheContractAndItsEmployee()
        Dim Card As Control = Open(CType(LoggedIn.GetObjectUI("O0100100").PrepareBCObjectForDesktop("O0100100701"), Control))
        Dim Contracts As ListView = Find(Of ListView)(Card, "lvwContracts")
        Dim Tags As BCSystem2007.documentTags = LoggedIn.GetObjectUIOtemp(CStr(Contracts.Items(0).Tag("OIDR"))).PrintableDocumentTags(True)
        Dim NumberTag As String = Tags.PlainTagsItem("PersonalContract").plainTags.First(Function(t) t.FieldName = "Number").TAG
        Dim NameTag As String = Tags.PlainTagsItem("PersonalCardCommon").plainTags.First(Function(t) t.FieldName = "LastName").TAG
        Dim Template As DataRow = WordTemplate("O0101200", "Darbo sutarties blankas", WordFile("Sutartis " & NumberTag & ", darbuotojas " & NameTag))
        Contracts.Items(0).Selected = True
        Dim Printed As Control = PrintedBy(Template, Sub() CType(Contracts.ContextMenuStrip.Items.Find("mnuPersonalContract_Print_Word", True)(0), ToolStripMenuItem).PerformClick())
        Using Doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Find(Of BCCommonUI.WinWordControl)(Printed, "WinWordControl").filename, False)
            Assert.Contains("Sutartis DS-7, darbuotojas Petraitis", Doc.MainDocumentPart.Document.Body.InnerText)
        End Using
        Printed.FindForm.Dispose()
    End Sub

    <Fact>
    Public Sub DocumentPrintedFromTheCardIsListedOnIt()
        ' The document as the Word editor saves one made from the card: FOID the card's kind, FOIDR the card's object.
        Dim Document As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0005000").GetBCObject("O0005000")
        With Document.Fields
            .Item("Name") = "Asmens kortelė (Petras Petraitis)"
            .Item("TYPE") = "DOCWORD"
            .Item("FOID") = "O0100100"
            .Item("FOIDR") = "O0001401701"
            .Item("ImageContent") = WordFile("Petras Petraitis")
        End With
        Assert.Equal(0, Document.Save().ErrCode)
        Dim Card As Control = Open(CType(LoggedIn.GetObjectUI("O0100100").PrepareBCObjectForDesktop("O0100100701"), Control))
        Dim Printed As ListView = Find(Of ListView)(Card, "lvwPrintableDocuments")
        Assert.Equal({"Asmens duomenys"}, Texts(Printed))
        Assert.Equal("Asmens kortelė (Petras Petraitis)", Printed.Items(0).SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub FirstContractIsSavedWithItsHolidayNormAndHolidayDaysAreCounted()
        Dim Employee As PersonalUI.PersonalUIO = CType(LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100702"), PersonalUI.PersonalUIO)
        Using Dlg As PersonalUI.frmPersonalContract = Open(New PersonalUI.frmPersonalContract With {.PersonalUIO = Employee,
                .PersonalContractUIO = LoggedIn.GetObjectUIO("O0101200"), .boolFirstContract = True})
            Assert.Equal({"28"}, From Item As ListViewItem In Find(Of ListView)(Dlg, "lvwHolidaysNorm").Items Select Item.SubItems(1).Text)
            Find(Of Control)(Dlg, "txtNumber").Text = "DS-8"
            Find(Of BCViews.txtSelect)(Dlg, "txtContractType").BCObjectUIO = LoggedIn.GetObjectUIO("O00016351")
            Dim Title As BCViews.txtSelect = Find(Of BCViews.txtSelect)(Dlg, "txtSTitle")
            Dim Click As New BCViews.ViewEventNodeArgs With {.Row = LoggedIn.GetObjectUI("O0001623").GetBCObjectList("O0001623").Table.Select("Name = 'Direktorius'")(0)}
            CType(GetType(BCViews.txtSelect).GetField("BCTreeViewNodeClickEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Title), [Delegate]).DynamicInvoke(Title, Click)
            Assert.False(Click.Cancel)
            Title.BCObjectUIO = LoggedIn.GetObjectUIO(CStr(Click.Row("OIDR")))
            Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtWorkDuration").TextBox.Text = "40 val. per savaitę"
            Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtTariff").TextBox.Text = "1200"
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Dim Contract As DataRow = LoggedIn.Properties("DO0100100_GetContracts", "'O0100100702'").Row
        Assert.Equal("DS-8", Contract("Number"))
        Assert.Equal(#9/1/2021#, CDate(Contract("WorkFromDate")))
        Assert.Equal(1, CInt(Contract("TitleID")))
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUIO(CStr(Contract("OIDR")))
        Assert.Equal(28, CInt(Saved.Ds.Tables("PersonalContractHolidays").Rows(0)("HolidaysNorm")))
        Dim Petras As PersonalUI.PersonalUIO = CType(LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100701"), PersonalUI.PersonalUIO)
        Assert.Equal(28D, Math.Round(Petras.GetHolidaysRestByDate("O01012001", Nothing, #1/31/2020#), 2))
    End Sub

    <Fact>
    Public Sub CardPrintTagsCarryTheEmployeesDataAndFamily()
        Dim Employee As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100701")
        Dim Tags As BCSystem2007.documentTags = Employee.PrintableDocumentTags
        Dim Card As BCSystem2007.documentPlainTags = Tags.PlainTagsItem("PersonalCardCommon")
        Dim Value = Function(Field As String) (From Tag In Card.plainTags Where Tag.FieldName = Field Select Tag.TagValue).First
        Assert.Equal("Petraitis", Value("LastName"))
        Assert.Equal("Gamyba", Value("Department"))
        Assert.Equal("1980-05-17", Value("GimimoData"))
        Dim Family As BCSystem2007.documentTableTags = Tags.TableTagsItem("{Šeima}")
        Dim Member As DataRow = Family.tableRows(0)
        Assert.Equal({"Sūnus", "Lukas"}, From Tag In Family.tableRowTags.Take(2) Select CStr(Tag.TagValue(Member)))
    End Sub

    <Fact>
    Public Sub OrderForAnEmployeeIsSavedWithItsMemberAndListedUnderItsType()
        Dim Orders As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100700")
        Dim Types As DataTable = Orders.GetBCObjectList("", Orders.GetBCObjectList("").Table.Rows(0)).Table
        Dim TypeNode As New BCViews.BCTreeNode With {.Row = Types.Select("Preview = 'Kvalifikacijos kėlimas'")(0)}
        Dim View As PersonalUI.frmPersonalOrder = CType(MenuView(TypeNode, "Naujas įsakymas"), PersonalUI.frmPersonalOrder)
        View.mUserID = 701
        Open(View)
        Assert.Equal("K-1", Find(Of Control)(View, "txtNumber").Text)
        Assert.Equal({"Petras Petraitis"}, Texts(Find(Of ListView)(View, "lvwMembers")))
        Find(Of Control)(View, "txtDays").Text = "3"
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Saved As DataRow = Orders.GetBCObjectList("", TypeNode.Row).Table.Rows(0)
        Assert.Equal("Order", Saved("OType"))
        Assert.Equal("PersonalOrder", Orders.GetIconKey(Saved).Icon)
        Dim Member As DataRow = Orders.GetBCObject(CStr(Saved("OIDR"))).Ds.Tables("PersonalOrderMembers").Rows(0)
        Assert.Equal(3D, CDec(Member("Days")))
        Assert.Equal(CDate(Member("DateFrom")).AddDays(2), CDate(Member("DateTo")))
    End Sub

    <Fact>
    Public Sub OrderTypeIsAddedToAGroupAndDeleted()
        Dim Types As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100600")
        Dim View As PersonalUI.frmPersonalOrderType = CType(Types.PrepareBCObjectForDesktop("O0100600"), PersonalUI.frmPersonalOrderType)
        With View.BCObjectUIO
            .OType = "OrderType"
            .Fields("OType") = "OrderType"
            .Fields("GroupFlag") = 0
            .Fields("ParentID") = 1
        End With
        Open(View)
        Find(Of ComboBox)(View, "cmbOrderCategories").SelectedIndex = 5
        Find(Of Control)(View, "txtName").Text = "Nuobauda"
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Group As DataTable = Types.GetBCObjectList("", Types.GetBCObjectList("").Table.Rows(0)).Table
        Dim Added As DataRow = Group.Select("Preview = 'Nuobauda'")(0)
        Assert.Equal("PersonalOrderType", Types.GetIconKey(Added).Icon)
        Assert.Equal(0, Types.DeleteBCObject(Added, False).ErrCode)
        Assert.Empty(Types.GetBCObjectList("", Types.GetBCObjectList("").Table.Rows(0)).Table.Select("Preview = 'Nuobauda'"))
    End Sub

    ''' <summary>New, pressed on an order type with a printing templates group, shows the new type's empty printing selector.</summary>
    <Fact>
    Public Sub NewOrderTypeAfterOneWithPrintingTemplatesShowsNone()
        Dim View As BCViews.BCBaseUC = CType(LoggedIn.GetObjectUI("O0100600").PrepareBCObjectForDesktop("O01006002"), BCViews.BCBaseUC)
        View.BCObjectUIO.Fields("DocumentExportTemplatesGroupOIDR") = "O00050001"
        NewEmptiesThePrintingTemplatesGroup(Open(View))
    End Sub

    <Fact>
    Public Sub PreviewSettingsGroupTheStaffAndHideThoseDismissedOutsideTheDates()
        Dim Catalogue As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        Try
            Using Dlg As PersonalUI.frmPersonalPreviewSettings = Open(New PersonalUI.frmPersonalPreviewSettings With {.ViewMode = "0", .DateFrom = #1/1/1900#, .DateTo = #12/31/2999#})
                Find(Of BCViews.BCDate)(Dlg, "dtpFrom").DateTimePicker.Value = #1/1/2023#
                Find(Of Button)(Dlg, "btnWrite").PerformClick()
                Assert.Equal(#12/31/2999#, Dlg.DateTo)
            End Using
            Dim Staff As BCSystem2007.BCObjectUIO = Catalogue.GetBCObject("O0100100")
            Assert.Equal({"Petraitis Petras"}, Previews(Staff.GetBCObjectList("", Staff.GetBCObjectList("").Table.Rows(1)).Table))
            Using Dlg As PersonalUI.frmPersonalPreviewSettings = Open(New PersonalUI.frmPersonalPreviewSettings With {.ViewMode = "0", .DateFrom = #1/1/1900#, .DateTo = #12/31/2999#})
                Find(Of RadioButton)(Dlg, "rdbByGroup").Checked = True
                Find(Of Button)(Dlg, "btnWrite").PerformClick()
            End Using
            Staff = Catalogue.GetBCObject("O0100100")
            Dim Groups As DataTable = Staff.GetBCObjectList("").Table
            Assert.Contains("Vadovai", Previews(Groups))
            Assert.Equal({"Petraitis Petras"}, Previews(Staff.GetBCObjectList("", Groups.Select("Preview = 'Vadovai'")(0)).Table))
        Finally
            For Each Key As String In {"ViewSetup", "DismissedDateFrom", "DismissedDateTo"}
                BCSystem2007.BCSystem.BCSettings.DeleteBCSettings("O0100100", Key)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub OrderBeforeTheLockingDateIsNotDeletedAndAUsedOrderTypeKeepsItsCategory()
        Dim Orders As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100700")
        Assert.Equal(16, Orders.DeleteBCObject("O01007001", True).ErrCode)
        Assert.NotNull(Orders.GetBCObject("O01007001"))
        Dim Types As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100600")
        Dim View As Control = Open(CType(Types.PrepareBCObjectForDesktop("O01006002"), Control))
        Assert.False(Find(Of ComboBox)(View, "cmbOrderCategories").Enabled)
        Assert.Equal(547, Types.DeleteBCObject(Types.GetBCObjectList("").Table.Rows(0), False).ErrCode)
    End Sub

    <Fact>
    Public Sub NewEmployeeOnceSavedShowsAllItsTabs()
        Dim Card As PersonalUI.frmPersonal = CType(LoggedIn.GetObjectUI("O0100100").PrepareBCObjectForDesktop("O0100100"), PersonalUI.frmPersonal)
        Card.BCObjectUIO.Fields("OType") = "User"
        Card.BCObjectUIO.Fields("DepartmentID") = 1
        Open(Card)
        Find(Of TextBox)(Card, "txtUserName").Text = "Jonas"
        Find(Of TextBox)(Card, "txtUserLastName").Text = "Jonaitis"
        Find(Of Button)(Card, "btnSaveUserData").PerformClick()
        Application.DoEvents()
        Assert.Equal(7, Find(Of TabControl)(Card, "tcCard").TabPages.Count)
        Assert.Equal(0, Card.BCObjectUIO.DeleteBCObject(False).ErrCode)
    End Sub

    <Fact>
    Public Sub InsuranceIsAddedWithItsSalaryCodeAndSum()
        Dim Employee As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100702")
        Using Dlg As PersonalUI.frmPersonalInsurance = Open(New PersonalUI.frmPersonalInsurance With {.BCObjectUIO = Employee})
            Find(Of ComboBox)(Dlg, "cmbSalaryCodes").SelectedItem = "51 Valstybinis socialinis draudimas"
            Find(Of Control)(Dlg, "txtSumInsurance").Text = "150"
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Dim Saved As DataRow = LoggedIn.Properties("DO0100100_GetInsurance", "'O0100100702'").Row
        Assert.Equal(150D, CDec(Saved("SumInsurance")))
        Assert.Equal("51", LoggedIn.GetObjectUIO("O0400400" & CStr(Saved("SalaryCodeID"))).Fields("Code"))
    End Sub

    <Fact>
    Public Sub IllnessIsSavedWithItsType()
        Dim Employee As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100702")
        Dim Liga As DataRow = LoggedIn.GetObjectUI("O0001626").GetBCObjectList("O0001626").Table.Select("Preview = 'Liga'")(0)
        Using Dlg As PersonalUI.frmPersonalIllness = Open(New PersonalUI.frmPersonalIllness With {.BCObjectUIO = Employee})
            AnswerNext(Of BCViews.BCSelect)(Sub(Picker)
                                                Find(Of TextBox)(Picker, "txtSelect").Tag = Liga
                                                Find(Of Button)(Picker, "btnSelect").PerformClick()
                                            End Sub)
            Find(Of Button)(Find(Of BCViews.txtSelect)(Dlg, "txtIllnessTypes"), "btnSelect").PerformClick()
            Find(Of Control)(Dlg, "txtNumber").Text = "1234567"
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Dim Saved As DataRow = LoggedIn.Properties("DO0100100_GetIllness", "'O0100100702'").Table.Select("Number = '1234567'")(0)
        Assert.Equal("Liga", Saved("Name"))
    End Sub

    <Fact>
    Public Sub InsuranceAddedOnTheCardIsListedWithItsSocialInsuranceAmount()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        Dim Card As Control = Open(CType(Staff.PrepareBCObjectForDesktop("O0100100701"), Control))
        AnswerNext(Of PersonalUI.frmPersonalInsurance)(Sub(Dlg)
                                                           Find(Of ComboBox)(Dlg, "cmbSalaryCodes").SelectedItem = "51 Valstybinis socialinis draudimas"
                                                           Find(Of DateTimePicker)(Dlg, "dtpDateFrom").Value = #1/1/2026#
                                                           Find(Of DateTimePicker)(Dlg, "dtpDateTo").Value = #12/31/2026#
                                                           Find(Of DateTimePicker)(Dlg, "dtpDateTo").Checked = True
                                                           Find(Of Control)(Dlg, "txtSumInsurance").Text = FormatNumber(137.4, 2, , , TriState.False)
                                                           Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                       End Sub)
        Find(Of ListView)(Card, "lvwInsurance").ContextMenuStrip.Items("mnuInsurance_Add").PerformClick()
        Card = Open(CType(Staff.PrepareBCObjectForDesktop("O0100100701"), Control))
        Dim Insurance As ListView = Find(Of ListView)(Card, "lvwInsurance")
        ' 137,40 at code 51's tariff of 2026, 19,5 %.
        Assert.Equal({FormatNumber(26.79, 2, , , TriState.False)}, From Item As ListViewItem In Insurance.Items Select Item.SubItems(4).Text)
        Assert.Equal({"2024.01.01"}, Texts(Find(Of ListView)(Card, "lvwExtraCharges")))
    End Sub

    ''' <summary>"Naujas įsakymas" of the employment kind takes an employee with a contract through "Pridėti" (the department,
    ''' then the employee) and is saved with the member and the work data it gives (the contract's, on the worked-time code),
    ''' which her dismissal order then closes.</summary>
    <Fact>
    Public Sub EmploymentOrderTakesAMemberAddedFromItsDepartmentAndIsSavedAndADismissalClosesIt()
        Dim Employee As BCSystem2007.BCObjectUIO = EmployeeWithContract("Vida", "Vidaitė", "DS-11", #3/3/2025#, 1600)
        Dim Orders As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100700")
        Dim View As PersonalUI.frmPersonalOrder = Open(NewOrder("Priėmimas į darbą"))
        AddMember(View, "Vidaitė Vida")
        Assert.Equal({"Vida Vidaitė"}, Texts(Find(Of ListView)(View, "lvwMembers")))
        Assert.True(Find(Of Button)(View, "btnSave").Enabled)
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Saved As BCSystem2007.BCObjectUIO = Orders.GetBCObject(View.BCObjectUIO.OIDR)
        Assert.Equal(CInt(Employee.Fields("ID")), CInt(Saved.Ds.Tables("PersonalOrderMembers").Rows(0)("UserID")))
        Dim Norm As DataRow = Saved.Ds.Tables("SalaryPersonalNorms").Rows(0)
        Assert.Equal(#3/3/2025#, CDate(Norm("DateFrom")))
        Assert.Equal(1600D, CDec(Norm("MonthTariff")))
        Assert.Equal("FD", LoggedIn.GetObjectUIO("O0100800" & CStr(Norm("SalaryTimeCodeID"))).Fields("Code"))
        ' Her dismissal order closes that work data (saved open, with no end date) on its day.
        Dim Dismissal As PersonalUI.frmPersonalOrder = NewOrder("Atleidimas iš darbo")
        Dismissal.mUserID = CInt(Employee.Fields("ID"))
        Open(Dismissal)
        Find(Of DateTimePicker)(Dismissal, "dtpDateFrom").Value = Today.AddDays(1)
        Assert.True(Find(Of Button)(Dismissal, "btnSave").Enabled)
        Find(Of Button)(Dismissal, "btnSave").PerformClick()
        Assert.Equal(Today.AddDays(1), CDate(Orders.GetBCObject(Saved.OIDR).Ds.Tables("SalaryPersonalNorms").Rows(0)("DateTo")))
        Assert.Equal(0, Orders.DeleteBCObject(Dismissal.BCObjectUIO.OIDR, True).ErrCode)
        Assert.Equal(0, Orders.DeleteBCObject(Saved.OIDR, True).ErrCode)
        Assert.Equal(0, Employee.DeleteBCObject(False).ErrCode)
    End Sub

    ''' <summary>An employment order of two members whose contracts start on different days keeps each member's own start: a
    ''' click back on the first (after the second's later start was shown) shows and saves his, not hers.</summary>
    <Fact>
    Public Sub EmploymentOrderOfTwoMembersSavesTheFirstFromHisOwnContractStartAfterAClickBackOnHim()
        Dim Starts As Date() = {#6/2/2025#, #6/9/2025#}
        Dim Employees As BCSystem2007.BCObjectUIO() = {EmployeeWithContract("Mantas", "Mantauskas", "DS-21", Starts(0), 1500),
                                                        EmployeeWithContract("Rūta", "Rūtaitė", "DS-22", Starts(1), 1500)}
        Dim Orders As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100700")
        Dim View As PersonalUI.frmPersonalOrder = Open(NewOrder("Priėmimas į darbą"))
        AddMember(View, "Mantauskas Mantas")
        AddMember(View, "Rūtaitė Rūta")
        Dim Members As ListView = Find(Of ListView)(View, "lvwMembers")
        Assert.Equal({"Mantas Mantauskas", "Rūta Rūtaitė"}, Texts(Members))
        Members.Items(0).Selected = True
        Assert.Equal(#6/2/2025#, Find(Of DateTimePicker)(View, "dtpDateFrom").Value)
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Saved As BCSystem2007.BCObjectUIO = Orders.GetBCObject(View.BCObjectUIO.OIDR)
        For i As Integer = 0 To 1
            Dim ID As String = CStr(Employees(i).Fields("ID"))
            Assert.Equal(Starts(i), CDate(Saved.Ds.Tables("PersonalOrderMembers").Select("UserID = " & ID)(0)("DateFrom")))
            Assert.Equal(Starts(i), CDate(Saved.Ds.Tables("SalaryPersonalNorms").Select("PersonalID = " & ID)(0)("DateFrom")))
        Next
        DeleteOrderAndEmployees(Saved.OIDR, Employees)
    End Sub

    ''' <summary>"Parodyti/Spausdinti" on an order of two members, by a Word template picked with the members' table, numbers
    ''' the table's rows 1 and 2 under "Eil. Nr.".</summary>
    <Fact>
    Public Sub OrderPrintedByATemplateNumbersItsMembersRows()
        Dim Employees As BCSystem2007.BCObjectUIO() = {EmployeeWithContract("Tomas", "Tomaitis", "DS-31", #7/1/2025#, 1500),
                                                        EmployeeWithContract("Eglė", "Eglaitė", "DS-32", #7/1/2025#, 1500)}
        Dim View As PersonalUI.frmPersonalOrder = Open(NewOrder("Priėmimas į darbą"))
        AddMember(View, "Tomaitis Tomas")
        AddMember(View, "Eglaitė Eglė")
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Template As DataRow = WordTemplate("O0100700", "Priėmimo įsakymo blankas", WordTableFile("{Įsakymo darbuotojai}<Eil. Nr.> <Pavardė>"))
        Dim Printed As Control = PrintedBy(Template, Sub() Find(Of Button)(View, "btnPrint").PerformClick())
        Using Doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Find(Of BCCommonUI.WinWordControl)(Printed, "WinWordControl").filename, False)
            Assert.Equal({"1 Tomaitis", "2 Eglaitė"}, From Row In Doc.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow) Select Row.InnerText)
        End Using
        Printed.FindForm.Dispose()
        DeleteOrderAndEmployees(View.BCObjectUIO.OIDR, Employees)
    End Sub

    ''' <summary>A business-trip order of two new members keeps each member's leg, with the days typed for him or her,
    ''' after Įrašyti and reopening; the first member clicked back shows only his own days in the "iš viso" total.</summary>
    <Fact>
    Public Sub BusinessTripOrderOfTwoNewMembersKeepsEachMembersLegs()
        Dim Employees As BCSystem2007.BCObjectUIO() = {EmployeeWithContract("Jonas", "Jonaitis", "DS-41", #8/1/2025#, 1500),
                                                        EmployeeWithContract("Gintarė", "Gintaraitė", "DS-42", #8/1/2025#, 1500)}
        Dim View As PersonalUI.frmPersonalOrder = NewTripOrder("Komandiruotė į Rygą")
        Find(Of Control)(View, "txtNumber").Text = "KR-1"
        Dim Members As ListView = Find(Of ListView)(View, "lvwMembers")
        Dim Days As Control = Find(Of Control)(Find(Of Control)(View, "lvwDetails").Parent, "txtDays")
        For Each Name As String In {"Jonaitis Jonas", "Gintaraitė Gintarė"}
            AddMember(View, Name)
            Members.Items(Members.Items.Count - 1).Selected = True
            Days.Text = CStr(Members.Items.Count + 1)
            Days.DataBindings(0).WriteValue()
        Next
        Members.Items(0).Selected = True
        Assert.Equal("2", Find(Of Label)(Find(Of Control)(View, "lvwDetails").Parent, "lblDaysTotal").Text)
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Saved As DataSet = LoggedIn.GetObjectUI("O0100700").GetBCObject(View.BCObjectUIO.OIDR).Ds
        For i As Integer = 0 To 1
            Dim Member As DataRow = Saved.Tables("PersonalOrderMembers").Select("UserID = " & CStr(Employees(i).Fields("ID")))(0)
            Assert.Equal({i + 2}, From Leg In Saved.Tables("PersonalOrderMemberExtention_BusinessTrip").Select("PersonalOrderMemberID = " & CStr(Member("ID"))) Select CInt(Leg("Days")))
        Next
        DeleteOrderAndEmployees(View.BCObjectUIO.OIDR, Employees)
    End Sub

    ''' <summary>A leg's place and country are saved with the order and listed under Gyvenvietė and Šalis when it is
    ''' opened again; "Naujas laikotarpis" on the saved order shows the new leg's pickers empty, and it is saved with no place.</summary>
    <Fact>
    Public Sub BusinessTripLegKeepsItsPlaceAndCountryAndANewLegHasNone()
        OnBusinessTrip(Sub(View, Legs)
                           Pick(Legs, "txtSRegion", "O0001619", "Vilnius")
                           Pick(Legs, "txtSCountry", "O0001618", "Lietuva")
                           Find(Of Button)(View, "btnSave").PerformClick()
                           Dim Saved As Control = Find(Of Control)(View, "lvwDetails").Parent
                           Find(Of Button)(Saved, "btnNewRow").PerformClick()
                           Assert.Equal({"", ""}, From Picker In {"txtSRegion", "txtSCountry"} Select Find(Of BCViews.txtSelect)(Saved, Picker).textBox.Text)
                           Find(Of Control)(Saved, "txtDays").Text = "2"
                           Find(Of Button)(View, "btnSave").PerformClick()
                           Assert.Equal({"Vilnius Lietuva", " "}, From Leg As ListViewItem In ReopenedLegs(View).Items Select Leg.SubItems(3).Text & " " & Leg.SubItems(4).Text)
                       End Sub)
    End Sub

    ''' <summary>A leg's country with a daily allowance norm (Latvija's 50) fills the leg's allowance; days typed for it show
    ''' in its list row and in the "iš viso" total; the trip table of the order's print gives its country, its end (three days
    ''' from today end the day after tomorrow) and its allowance sum, which {Dienpinigių suma} sums for the order.</summary>
    <Fact>
    Public Sub BusinessTripLegTakesItsCountrysNormAndTypedDaysAndIsPrintedWithItsEndAndSum()
        Dim Sum As String = 150D.ToString("#0.00")
        Dim Template As DataRow = WordTemplate("O0100700", "Komandiruotės blankas", WordTableFile("{Komandiruotės}<Valstybė> <Iki datos> <Dienpinigių suma> {Dienpinigių suma}"))
        OnBusinessTrip(Sub(View, Legs)
                           Pick(Legs, "txtSCountry", "O0001618", "Latvija")
                           Assert.Equal(50D, Find(Of BCBaseViews.BCTextBox)(Legs, "txtDailyAllowance").NumericValue)
                           Find(Of Control)(Legs, "txtDays").Text = "3"
                           Assert.Equal("3", Find(Of ListView)(Legs, "lvwDetails").Items(0).SubItems(2).Text)
                           Assert.Equal("3", Find(Of Label)(Legs, "lblDaysTotal").Text)
                           Find(Of Button)(View, "btnSave").PerformClick()
                           Dim Printed As Control = PrintedBy(Template, Sub() Find(Of Button)(View, "btnPrint").PerformClick())
                           Using Doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Find(Of BCCommonUI.WinWordControl)(Printed, "WinWordControl").filename, False)
                               Assert.Equal({"Latvija " & Today.AddDays(2).ToString("d") & " " & Sum & " " & Sum}, From Row In Doc.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow) Select Row.InnerText)
                           End Using
                           Printed.FindForm.Dispose()
                       End Sub)
    End Sub

    ''' <summary>"Naujas laikotarpis" after an allowance was typed for the first leg adds a second leg, selected, with the
    ''' allowance box empty.</summary>
    <Fact>
    Public Sub SecondTripLegIsAddedWithTheAllowanceBoxEmpty()
        OnBusinessTrip(Sub(View, Legs)
                           Find(Of Control)(Legs, "txtDailyAllowance").Text = "50"
                           Find(Of Button)(Legs, "btnNewRow").PerformClick()
                           Assert.Equal("", Find(Of Control)(Legs, "txtDailyAllowance").Text)
                           Dim List As ListView = Find(Of ListView)(Legs, "lvwDetails")
                           Assert.Equal(2, List.Items.Count)
                           Assert.True(List.Items(1).Selected)
                           Find(Of Button)(View, "btnSave").PerformClick()
                       End Sub)
    End Sub

    ''' <summary>With "Laikotarpio automatinis apskaičiavimas" off, the days and allowance typed for a leg are saved with the
    ''' order.</summary>
    <Fact>
    Public Sub TripLegTypedWithTheAutomaticPeriodOffIsSaved()
        OnBusinessTrip(Sub(View, Legs)
                           Find(Of CheckBox)(Legs, "chkCalculateDateTo").Checked = False
                           Find(Of Control)(Legs, "txtDays").Text = "4"
                           Find(Of Control)(Legs, "txtDailyAllowance").Text = "30"
                           Find(Of Button)(View, "btnSave").PerformClick()
                           Assert.Equal({"4 " & 30D.ToString("#0.00")}, From Leg As ListViewItem In ReopenedLegs(View).Items Select Leg.SubItems(2).Text & " " & Leg.SubItems(5).Text)
                       End Sub)
    End Sub

    ''' <summary>Of three legs saved with the order (2, 3 and 4 days), each clicked in the reopened order's list (the second, then the first)
    ''' keeps its row's dates as listed; the first is deleted with the legs' menu, the next one clicked and given 6 days, and Įrašyti
    ''' pressed: opened again, the order lists the other two legs, the clicked one with 6 days.</summary>
    <Fact>
    Public Sub SavedTripLegDeletedWithTheLegsMenuIsGoneAndTheOtherStays()
        OnBusinessTrip(Sub(View, Legs)
                           Pick(Legs, "txtSCountry", "O0001618", "Latvija")
                           Find(Of Control)(Legs, "txtDays").Text = "2"
                           Find(Of Button)(Legs, "btnNewRow").PerformClick()
                           Pick(Legs, "txtSCountry", "O0001618", "Lietuva")
                           Find(Of Control)(Legs, "txtDays").Text = "3"
                           Find(Of Button)(Legs, "btnNewRow").PerformClick()
                           Pick(Legs, "txtSCountry", "O0001618", "Latvija")
                           Find(Of Control)(Legs, "txtDays").Text = "4"
                           Find(Of Button)(View, "btnSave").PerformClick()
                           Dim List As ListView = ReopenedLegs(View)
                           Dim Dates As Func(Of String()) = Function() (From i As ListViewItem In List.Items Select i.Text & " " & i.SubItems(1).Text).ToArray
                           Dim Listed As String() = Dates()
                           For Each Index As Integer In {1, 0}
                               List.Items(Index).Selected = True
                               Assert.Equal(Listed, Dates())
                           Next
                           List.ContextMenuStrip.Items("mnuDelete").PerformClick()
                           List.Items(0).Selected = True
                           Find(Of Control)(List.Parent, "txtDays").Text = "6"
                           Find(Of Button)(List.FindForm, "btnSave").PerformClick()
                           Assert.Equal({"Lietuva 6", "Latvija 4"}, From i As ListViewItem In ReopenedLegs(View).Items Select i.SubItems(4).Text & " " & i.SubItems(2).Text)
                       End Sub)
    End Sub

    ''' <summary>On a dismissal, the first member's compensated days emptied turn Save off and refuse the order with no
    ''' exception, also when a second member is added (which keeps the first one's data): the first gets the warning; his days
    ''' typed again turn Save back on, and the order is saved with them.</summary>
    <Fact>
    Public Sub DismissalWithAMembersDaysEmptiedIsRefusedUntilTheyAreTypedAgain()
        Dim Employees As BCSystem2007.BCObjectUIO() = {EmployeeWithContract("Jurgis", "Jurgaitis", "DS-61", #4/1/2025#, 1500),
                                                        EmployeeWithContract("Gintarė", "Gintaraitė", "DS-62", #4/1/2025#, 1500)}
        Dim Dismissal As PersonalUI.frmPersonalOrder = NewOrder("Atleidimas iš darbo")
        Dismissal.mUserID = CInt(Employees(0).Fields("ID"))
        Open(Dismissal)
        Find(Of DateTimePicker)(Dismissal, "dtpDateFrom").Value = Today.AddDays(1)
        Dim Save As Button = Find(Of Button)(Dismissal, "btnSave")
        Dim Members As ListView = Find(Of ListView)(Dismissal, "lvwMembers")
        Find(Of Control)(Dismissal, "txtDays").Text = ""
        Assert.False(Save.Enabled)
        AddMember(Dismissal, "Gintaraitė Gintarė")
        Assert.Equal({"WarningItem", "BlankDocument"}, From Item As ListViewItem In Members.Items Select Item.ImageKey)
        Members.Items(0).Selected = True
        Find(Of Control)(Dismissal, "txtDays").Text = FormatNumber(2.5, 1, , , TriState.False)
        Assert.True(Save.Enabled)
        Save.PerformClick()
        Dim Saved As DataTable = LoggedIn.GetObjectUI("O0100700").GetBCObject(Dismissal.BCObjectUIO.OIDR).Ds.Tables("PersonalOrderMembers")
        Assert.Equal(2.5D, CDec(Saved.Select("UserID = " & Employees(0).Fields("ID").ToString)(0)("Days")))
        DeleteOrderAndEmployees(Dismissal.BCObjectUIO.OIDR, Employees)
    End Sub

    ''' <summary>The card of an employee born in this century, whose personal code begins with 5, shows him as a man.</summary>
    <Fact>
    Public Sub CardOfAManWhosePersonalCodeBeginsWith5ShowsHimAsAMan()
        Dim Employee As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100")
        With Employee.Fields
            .Item("OType") = "User" : .Item("DepartmentID") = 1 : .Item("Name") = "Matas" : .Item("LastName") = "Matulis" : .Item("UsrPersCode") = "50501010007"
        End With
        Assert.Equal(0, Employee.Save().ErrCode)
        Dim Card As Control = Open(CType(LoggedIn.GetObjectUI("O0100100").PrepareBCObjectForDesktop("O0100100" & Employee.Fields("ID").ToString), Control))
        Assert.True(Find(Of RadioButton)(Card, "optMen").Checked)
        Assert.False(Find(Of RadioButton)(Card, "optWomen").Checked)
        Assert.Equal(0, Employee.DeleteBCObject(False).ErrCode)
    End Sub

    ''' <summary>The holidays' contract list of the card of an employee whose main contract is older than his other one
    ''' picks the main contract, not the latest.</summary>
    <Fact>
    Public Sub CardPicksTheMainContractBeforeALaterOne()
        Dim Employee As BCSystem2007.BCObjectUIO = EmployeeWithContract("Lukas", "Lukauskas", "DS-71", #1/2/2024#, 1500)
        Dim Other As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUIO("O0101200")
        With Other.Fields
            .Item("UserID") = Employee.Fields("ID") : .Item("Number") = "DS-72" : .Item("MainContractIndication") = 0 : .Item("ContractDate") = #3/3/2025#
            .Item("ValidFromDate") = #3/3/2025# : .Item("WorkFromDate") = #3/3/2025# : .Item("DepartmentID") = 1 : .Item("MonthTariff") = 500
        End With
        Assert.Equal(0, Other.Save().ErrCode)
        Dim Card As Control = Open(CType(LoggedIn.GetObjectUI("O0100100").PrepareBCObjectForDesktop("O0100100" & Employee.Fields("ID").ToString), Control))
        Assert.EndsWith("Nr. DS-71", Find(Of ComboBox)(Card, "cmbContracts").Text)
        Assert.Equal(0, Employee.DeleteBCObject(False).ErrCode)
    End Sub

    ''' <summary>A department without an intermediate locking date (Administracija) opens in the intermediate locking dialog
    ''' with its date unchecked; the department picked and Įrašyti pressed keep it without a date instead of today's.</summary>
    <Fact>
    Public Sub DepartmentWithoutAnIntermediateLockingDateKeepsNoneWhenSaved()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        Dim View As PersonalUI.frmPersonalBlockUpdating = Open(New PersonalUI.frmPersonalBlockUpdating With {.BCObjectUIO = Staff.GetBCObject("O0100100")})
        Dim Rows As ListView = Find(Of ListView)(View, "lvwRows")
        Assert.Equal("Administracija", Rows.Items(0).Text)
        Using Dlg As PersonalUI.frmPersonalBlockDates = Open(New PersonalUI.frmPersonalBlockDates With {
                .PersonalUIO = CType(Staff.GetBCObject("O0100100"), PersonalUI.PersonalUIO), .ClickedRow = CType(Rows.Items(0).Tag, DataRow), .mPermissionPrimary = True})
            Assert.False(Find(Of BCViews.BCDate)(Dlg, "dtpDate").Checked)
            Dim Department As BCViews.txtSelect = Find(Of BCViews.txtSelect)(Dlg, "txtDepartment")
            CType(GetType(BCViews.txtSelect).GetField("AfterSelectEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Department), [Delegate]).DynamicInvoke(Department, EventArgs.Empty)
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Assert.True(LoggedIn.Properties("DO0100100_GetFixDates", "1").Row.IsNull("DatePrimary"))
    End Sub

    ''' <summary>On an order's period panel (the day count reckoned from the dates), an end date picked five days after the
    ''' start gives 6 days and tells the order that the period changed.</summary>
    <Fact>
    Public Sub PeriodsEndDatePickedGivesItsDaysAndTellsTheOrder()
        Dim Period As PersonalUI.ucPeriod = Open(New PersonalUI.ucPeriod)
        Dim Told As Integer = 0
        AddHandler Period.ValueChanged, Sub() Told += 1
        Dim DateFrom As Date = Find(Of DateTimePicker)(Period, "dtpDateFrom").Value
        Find(Of DateTimePicker)(Period, "dtpDateTo").Value = DateFrom.AddDays(5)
        Assert.Equal("6", Find(Of Control)(Period, "txtDays").Text)
        Assert.Equal(1, Told)
    End Sub

End Class
