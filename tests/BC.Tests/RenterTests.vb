Imports Xunit
Imports System.Windows.Forms

''' <summary>RenterUI's clients, premises, tax types, calculation, invoices, meter acts, fines, settings,
''' reference lists and action centre (the program runs in the Lithuanian culture: dates yyyy-MM-dd, decimal comma).</summary>
Public Class RenterTests
    Implements IDisposable

    ''' <summary>Texts of message boxes that came up (closed at once: answered OK / Yes while Confirm is set, else Cancel / No).</summary>
    Private Shared ReadOnly Messages As New List(Of String)
    Private Shared Confirm As Boolean
    ''' <summary>The file the user names in the next save or open dialog.</summary>
    Private Shared SaveAs As String
    Private Shared FileDialogShown As Date
    ''' <summary>Fills and closes the next modal dialog it is True for.</summary>
    Private Shared OnDialog As Func(Of Form, Boolean)
    ''' <summary>The row the user picks in the next select dialog (BCSelect).</summary>
    Private Shared PickRow As DataRow
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}
    Private ReadOnly Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    ''' <summary>While a test of this class runs its guard answers first: on every idle pass of the message loop, not only on the timer.</summary>
    Private Shared Active As Boolean
    Private Shared Window As BCHost.MainWindow

    Shared Sub New()
        AddHandler Application.Idle, AddressOf Guard_Tick
    End Sub

    Public Sub New()
        Active = True
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("lt-LT")
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        ' The program's main window, which the core shows its progress dialogs and wait cursor on.
        If BCSystem2007.BCMainUI.BCInterface Is Nothing Then Window = New BCHost.MainWindow(LoggedIn)
        Messages.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Active = False
        OnDialog = Nothing
        Threading.Thread.CurrentThread.CurrentCulture = Culture
        Confirm = False
    End Sub

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        If Not Active Then Return
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Frm.GetType.Name <> "MessageBoxForm" Then Continue For
            Messages.Add(String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                          Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Console.WriteLine("MESSAGE BOX: " & Messages.Last)
            Dim YesNo As Boolean = Frm.Controls.OfType(Of Button).Any(Function(b) b.DialogResult = DialogResult.No)
            Frm.DialogResult = If(YesNo, If(Confirm, DialogResult.Yes, DialogResult.No), If(Confirm, DialogResult.OK, DialogResult.Cancel))
            Frm.Close()
        Next
        For Each Dlg As Form In Application.OpenForms.Cast(Of Form).ToArray
            If SaveAs Is Nothing OrElse Not Dlg.GetType.FullName.Contains("CommonDialog") Then Continue For
            ' Mono's dialog lists its folder on a thread of its own, which fails (and ends the process) once the dialog is gone.
            If FileDialogShown = Nothing Then FileDialogShown = Now
            If Now < FileDialogShown.AddSeconds(2) Then Continue For
            FileDialogShown = Nothing
            All(Dlg).OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = SaveAs
            SaveAs = Nothing
            All(Dlg).OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
        Next
        For Each Dlg As Form In Application.OpenForms.Cast(Of Form).ToArray
            If OnDialog IsNot Nothing AndAlso Dlg.Visible AndAlso OnDialog(Dlg) Then OnDialog = Nothing
        Next
        For Each Dlg As Form In Application.OpenForms.Cast(Of Form).ToArray
            If PickRow Is Nothing OrElse Not (TypeOf Dlg Is BCViews.BCSelect OrElse TypeOf Dlg Is BCViews.BCGroupSelect) Then Continue For
            Find(Of TextBox)(Dlg, "txtSelect").Tag = PickRow
            PickRow = Nothing
            Find(Of Button)(Dlg, "btnSelect").PerformClick()
        Next
    End Sub

    Private Shared Function All(ByVal Parent As Control) As List(Of Control)
        Dim Result As New List(Of Control)
        For Each c As Control In Parent.Controls
            Result.Add(c) : Result.AddRange(All(c))
        Next
        Return Result
    End Function

    ''' <summary>Shows a view or dialog as the desktop or its caller does (dialogs not modal here).</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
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

    ''' <summary>Presses a Save button as the user does (enabled first); no message box may come up meanwhile.</summary>
    Private Shared Sub PressSave(ByVal View As Control)
        Dim Count As Integer = Messages.Count
        Dim Btn As Button = Find(Of Button)(View, "btnSave")
        Btn.Enabled = True
        Btn.PerformClick()
        Application.DoEvents()
        Assert.Equal(String.Empty, String.Join(" | ", Messages.Skip(Count)))
    End Sub

    ''' <summary>Picks an object in a select box: its button opens the select dialog, where the user takes the object.</summary>
    Private Shared Sub Pick(ByVal Box As BCViews.txtSelect, ByVal OIDR As String)
        Pick(Box, CType(LoggedIn.GetObjectUIO(OIDR, True), BCSystem2007.BCObjectUIO).Row)
    End Sub

    Private Shared Sub Pick(ByVal Box As BCViews.txtSelect, ByVal Row As DataRow)
        PickRow = Row
        Box.Button.PerformClick()
        Application.DoEvents()
        Assert.Equal(Row("OIDR"), Box.SelectedOIDR)
    End Sub

    ''' <summary>Clicks the tree menu item of a row as the side view does; returns the view put on the desktop.</summary>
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

    ''' <summary>Clicks a list as the user does (a click or double-click on its selected item).</summary>
    Private Shared Sub ClickList(ByVal List As ListView, ByVal Index As Integer, Optional ByVal Handler As String = "OnClick")
        List.Items(Index).Selected = True
        GetType(Control).GetMethod(Handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(List, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>Opens an object's card as the desktop shows it.</summary>
    Private Shared Function OpenCard(ByVal OIDR As String) As Control
        Return Open(CType(LoggedIn.GetObjectUI(OIDR.Substring(0, 8)).PrepareBCObjectForDesktop(OIDR), Control))
    End Function

    Private Shared Function Previews(ByVal Table As DataTable) As String()
        Return (From Row As DataRow In Table.Rows Select CStr(Row("Preview"))).ToArray
    End Function

    Private Shared Function Texts(ByVal List As ListView) As String()
        Return (From Item As ListViewItem In List.Items Select Item.Text).ToArray
    End Function

    <Fact>
    Public Sub ClientsAreListedFoundAndAGroupsClientsDeleted()
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("O1200100", "Preview", "1")
        Dim Clients As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200100")
        Dim Top As DataTable = Clients.GetBCObjectList("").Table
        Assert.Equal({"Nuomininkai (1)", "Sandėlių nuomininkai (1)"}, Previews(Top).Take(2))
        Dim Group As DataRow = Top.Rows(1)
        Dim Client As DataRow = Clients.GetBCObjectList(CStr(Group("OIDR")), Group).Table.Rows(0)
        Assert.Equal("UAB ""Sandėliai""", Client("Preview"))
        Assert.Equal("O1200100", Clients.GetIconKey(Client).Icon)
        Assert.Equal({"UAB ""Sandėliai"""}, Previews(Clients.FindObject("sandėl").Table))
        Dim View As Control = Open(CType(Clients.PrepareBCObjectForDesktop(CStr(Group("OIDR"))), Control))
        Assert.IsType(Of RenterUI.RenterClientGroupView)(View)
        Dim List As BCBaseViews.BCListView = Find(Of BCBaseViews.BCListView)(View, "lvwGroupClients")
        List.RefreshFromDelegate()
        Assert.Equal({"UAB ""Sandėliai"""}, Texts(List))
        Confirm = True
        ClickMenu(Clients, Group, "Panaikinti visus grupės klientus")
        Assert.Empty(Clients.GetBCObjectList(CStr(Group("OIDR")), Group).Table.Rows)
        Assert.Equal("Sandėlių nuomininkai (0)", Clients.GetBCObjectList("").Table.Rows(1)("Preview"))
    End Sub

    <Fact>
    Public Sub ClientCardAttachesAndDetachesAPremise()
        Dim Clients As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200100")
        Dim View As Control = Open(CType(Clients.PrepareBCObjectForDesktop("O12001003"), Control))
        Assert.Equal({"Gedimino pr. 5-1"}, Texts(Find(Of ListView)(View, "lvwAreas")))
        Assert.Equal({"Elektra", "Nuoma", "Šiukšlių išvežimas"}, Texts(Find(Of ListView)(View, "lvwTaxes")).Distinct)
        Assert.Equal("saskaitos@nuomininkas.lt", Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtEmail").TextBox.Text)
        Dim Client As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New RenterUI.frmAddClient With {.BCObjectUIO = Client, .IsAreaSettingMode = True}
            Open(Dlg)
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSArea"), "O12006002")
            Find(Of TextBox)(Dlg, "txtClientArea").Text = "30"
            PressSave(Dlg)
        End Using
        PressSave(View)
        Dim Areas As ListView = Find(Of ListView)(View, "lvwAreas")
        Assert.Equal({"Gedimino pr. 5-1", "Gedimino pr. 5-2"}, Texts(Areas))
        Assert.Equal("saskaitos@nuomininkas.lt", Clients.GetBCObject("O12001003").Row("InvoiceDeliveryEMail"))
        Areas.Items(1).Selected = True
        Areas.ContextMenuStrip.Items("mnuAssetDetach").PerformClick()
        PressSave(View)
        Dim Saved As DataTable = Clients.GetBCObject("O12001003").Ds.Tables("RenterAreaClients")
        Assert.Equal({"Gedimino pr. 5-1"}, From Row As DataRow In Saved.Rows Select CStr(Row("AreaAddress")))
    End Sub

    <Fact>
    Public Sub AFileIsAttachedToAClient()
        Dim Card As Control = OpenCard("O12001006")
        Dim Files As ListView = Find(Of ListView)(Card, "lvwAttachments")
        ClickList(Files, 0, "OnDoubleClick")
        Dim Path As String = IO.Path.Combine(IO.Path.GetTempPath, "nuomos-sutartis.txt")
        IO.File.WriteAllText(Path, "Nuomos sutartis")
        OnDialog = Function(Dlg)
                       If Not TypeOf Dlg Is RenterUI.frmClientAttachment Then Return False
                       OnDialog = Nothing
                       Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtName").TextBox.Text = "Sutartis"
                       SaveAs = Path
                       Find(Of Button)(Dlg, "btnSelectFile").PerformClick()
                       Find(Of Button)(Dlg, "btnSave").PerformClick()
                       Return True
                   End Function
        Files.ContextMenuStrip.Items("mnuAttachmentAdd").PerformClick()
        Assert.Equal({"Sutartis"}, Texts(Files))
        Assert.Null(BCSystem2007.BCMainUI.GetTransaction(0))
        Dim Client As BCSystem2007.BCObjectUIO = CType(Card, BCViews.BCBaseUC).BCObjectUIO
        Dim Content As DataRow = Client.Properties("GetRenterClientAttachment", CType(Files.Items(0).Tag, DataRow)("ID").ToString).Row
        Assert.Equal("Nuomos sutartis", System.Text.Encoding.UTF8.GetString(CType(Content("DocumentImage"), Byte())))
    End Sub

    <Fact>
    Public Sub ANewClientMadeOnItsCardIsValidFromToday()
        Dim Clients As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200100")
        Dim Card As Control = Open(ClickMenu(Clients, Clients.GetBCObjectList("").Table.Select("GroupFlag = 0")(0), "Naujas klientas"))
        Pick(Find(Of BCViews.txtSelect)(Card, "txtSClient"), "O00001002003")
        PressSave(Card)
        Dim Client As BCSystem2007.BCObjectUIO = CType(Card, BCViews.BCBaseUC).BCObjectUIO
        Assert.Equal(Today, CDate(Clients.GetBCObject(Client.OIDR).Fields("ValidFrom")).Date)
    End Sub

    ''' <summary>The actions dialog once its lists are filled (the dialog pumps messages while it loads).</summary>
    Private Shared Function Loaded(ByVal Dlg As Form) As Boolean
        Return Find(Of ListView)(Dlg, "lvwClosedClients").Items.Count > 0 AndAlso Dlg.Cursor Is Cursors.Default
    End Function

    <Fact>
    Public Sub AClientsValidToClosesItsPremisesAndTaxesAtThePickedDateAndStaysInItsHistory()
        Dim Card As Control = OpenCard("O12001007")
        With Find(Of BCViews.BCDate)(Card, "dtpValidTo").DateTimePicker
            .Checked = True
            .Value = #3/31/2025#
        End With
        Dim Listed As String() = Nothing
        OnDialog = Function(Dlg)
                       If Not TypeOf Dlg Is RenterUI.frmRenterClientActions OrElse Not Loaded(Dlg) Then Return False
                       Listed = (From Name In {"lvwClosedClients", "lvwClosedTaxes"} From Item As ListViewItem In Find(Of ListView)(Dlg, Name).Items
                                 Select Item.SubItems("ValidTo").Text & If(Item.Checked, " +", " -")).ToArray
                       Find(Of Button)(Dlg, "btnSave").PerformClick()
                       Return True
                   End Function
        Find(Of Button)(Card, "btnActions").PerformClick()
        Assert.Equal(Enumerable.Repeat("2025.03.31 +", 5), Listed)
        PressSave(Card)
        Dim Saved As DataSet = LoggedIn.GetObjectUI("O1200100").GetBCObject("O12001007").Ds
        Assert.Equal(Enumerable.Repeat("2025-03-31", 5), From Name In {"RenterAreaClients", "RenterAreaTaxes"} From Row As DataRow In Saved.Tables(Name).Rows
                                                         Select CDate(Row("ValidTo")).ToString("yyyy-MM-dd"))
        ' The next months' calculation charges each premise's rent once up to the valid-to, and nothing after it.
        Dim Taxes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200200")
        Dim Charged As New List(Of Decimal)
        For Each Month As Date In {#3/1/2025#, #4/1/2025#}
            Dim Period As String = String.Format("'{0:yyyy-MM-dd}','{1:yyyy-MM-dd}'", Month, Month.AddMonths(1).AddDays(-1))
            Assert.Equal(0, Taxes.Methods("InsertRenterTaxes", Period & ",'O12001007','','',0,'sa','O00014011'", True).ErrCode)
            Charged.Add(Aggregate Row As DataRow In Taxes.Properties("GetTaxValuesCalculated", Period & ",'','O12001007','','',0").Table.Rows Into Sum(CDec(Row("SumA"))))
        Next
        Assert.Equal({300D, 0D}, Charged)
        Dim Groups As ListView = Find(Of ListView)(Card, "lvwGroupHistory")
        ClickList(Groups, 0)
        Dim Link As Integer = Array.IndexOf(Texts(Groups), "Pilies g. 12-2") + 1
        ClickList(Groups, Link)
        Assert.Equal("Redagavo", Groups.Items(Link).SubItems(1).Text)
        Assert.Contains("Redagavo", From Item As ListViewItem In Find(Of ListView)(Card, "lvwHistory").Items Where Item.SubItems.Count > 1
                                    Select Item.SubItems(1).Text)
    End Sub

    ''' <summary>The calculation view as the clients tree's "Apskaičiuoti" puts it on the desktop, filled with a client's taxes of a month.</summary>
    Private Shared Function OpenCalculation(ByVal Month As Date) As Control
        Dim Shown As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Shown = CType(e.Form, Control)
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        CType(LoggedIn.GetObjectUI("O1200200"), RenterUI.RenterTaxTypesUIO).ShowFormCalculateOnDesktop()
        RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        Dim View As Control = Open(Shown)
        Find(Of DateTimePicker)(View, "dtpFrom").Value = Month
        Find(Of DateTimePicker)(View, "dtpTo").Value = Month.AddMonths(1).AddDays(-1)
        Pick(Find(Of BCViews.txtSelect)(View, "txtSClient"), "O12001003")
        Dim List As ListView = Find(Of ListView)(View, "lvwTaxValues")
        Find(Of Button)(View, "btnFill").PerformClick()
        WaitUntil(Function() List.Items.Count = 3)
        Return View
    End Function

    <Fact>
    Public Sub TaxesOfAMonthAreCalculatedReadEditedAndDeleted()
        Dim View As Control = OpenCalculation(#12/1/2024#)
        Dim List As ListView = Find(Of ListView)(View, "lvwTaxValues")
        Dim Calculation As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUCSimple).BCObjectUIO
        Using Dlg As New RenterUI.frmCalculate With {.BCObjectUIO = Calculation, .SelectedItems = List.Items}
            Dlg.dtpFrom.Value = #12/1/2024#
            Dlg.dtpTo.Value = #12/31/2024#
            Open(Dlg)
            PressSave(Dlg)
        End Using
        Find(Of Button)(View, "btnFill").PerformClick()
        WaitUntil(Function() List.Items.Count = 3 AndAlso List.Items(2).SubItems.Count > 7 AndAlso List.Items(2).SubItems(7).Text.Length > 0)
        Dim Rows() As DataRow = (From Item As ListViewItem In List.Items Select CType(Item.Tag, DataRow)).ToArray
        Assert.Equal({"", "250", "5"}, From Row In Rows Select If(Row.IsNull("SumA"), "", CDec(Row("SumA")).ToString("0.##")))
        Using Dlg As New RenterUI.frmCounterInput With {.BCObjectUIO = Calculation, .DateFrom = #12/1/2024#, .row = Rows(0)}
            Open(Dlg)
            Find(Of BCViews.BCDate)(Dlg, "dtpFrom").DateTimePicker.Value = #12/1/2024#
            Find(Of TextBox)(Dlg, "txtValueTo").Text = "300"
            PressSave(Dlg)
        End Using
        Using Dlg As New RenterUI.frmTaxValue With {.BCObjectUIO = Calculation, .row = Rows(1)}
            Open(Dlg)
            Find(Of TextBox)(Dlg, "txtValue").Text = "60"
            PressSave(Dlg)
        End Using
        List.Items(2).Selected = True
        List.ContextMenuStrip.Items("mnuDeleteTaxCalculation").PerformClick()
        Dim Values As DataTable = Calculation.Properties("GetClientTaxValues", "'O12001003'").Table
        Assert.Equal({"Elektra 24", "Nuoma 300"}, From Row As DataRow In Values.Rows Where Not Row.IsNull("SumA") AndAlso CDate(Row("DateFrom")) = #12/1/2024#
                                                  Select String.Format("{0} {1:0.##}", Row("TaxType"), Row("SumA")))
    End Sub

    <Fact>
    Public Sub InvoiceIsMadeFromAMonthsTaxesListedExportedPrintedAndDeleted()
        Dim View As Control = OpenCalculation(#11/1/2024#)
        Dim Calculation As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUCSimple).BCObjectUIO
        Using Dlg As New RenterUI.frmGenerateInvoices With {.BCObjectUIO = Calculation, .SelectedItems = Find(Of ListView)(View, "lvwTaxValues").Items,
                .RenterAddressAreaOIDR = "", .RenterTaxOIDR = ""}
            Dlg.dtpFrom.Value = #11/1/2024#
            Dlg.dtpTo.Value = #11/30/2024#
            Open(Dlg)
            PressSave(Dlg)
        End Using
        Dim Page As TabPage = Find(Of TabPage)(View, "tabInvoices")
        CType(Page.Parent, TabControl).SelectedTab = Page
        Find(Of DateTimePicker)(View, "dtpInvoiceFrom").Value = Today
        Find(Of DateTimePicker)(View, "dtpInvoiceTo").Value = Today
        Find(Of CheckBox)(View, "chkSendByEmail").Checked = True
        Find(Of Button)(View, "btnFillInvoceList").PerformClick()
        Dim Invoices As ListView = Find(Of ListView)(View, "lvwInvoices")
        Assert.Equal({"1", "Viso:"}, Texts(Invoices))
        Dim Invoice As DataRow = CType(Invoices.Items(0).Tag, DataRow)
        Assert.Equal({"UAB ""Nuomininkas""", "Nuoma", "250"}, {CStr(Invoice("ClientName")), CStr(Invoice("TaxName")), CDec(Invoice("SumA")).ToString("0.##")})
        Assert.Equal(Today.AddDays(14), CDate(Invoice("PaymentTermin")))
        Dim Lines As DataTable = LoggedIn.GetObjectUI("O1000100").GetBCObject(CStr(Invoice("DocumentOIDR"))).Ds.Tables("Sales")
        Assert.Equal({"2001 50 5"}, From Row As DataRow In Lines.Rows Select String.Format("{0} {1:0.##} {2:0.##}", Row("GoodID"), Row("Amount"), Row("Price")))
        Confirm = True
        Dim Export As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".txt")
        SaveAs = Export
        Find(Of Button)(View, "btnExport").PerformClick()
        Assert.Equal({"1", "UAB ""Nuomininkas"""}, IO.File.ReadAllLines(Export)(0).Split(CChar(vbTab)).Take(2))
        IO.File.Delete(Export)
        Invoices.Items(0).Selected = True
        Invoices.ContextMenuStrip.Items("mnuPrintOneDocument").PerformClick()
        Application.DoEvents()
        Dim Printed As String = String.Join(vbLf, Application.OpenForms.OfType(Of ReportUI.rptReport).Last.Report.Document.Pages(0))
        Assert.Contains("UAB ""Nuomininkas""", Printed)
        Assert.Contains("Patalpų nuoma", Printed)
        Invoices.ContextMenuStrip.Items("mnuDeleteInvoice").PerformClick()
        Assert.Empty(Invoices.Items)
        Assert.Empty(Calculation.Properties("GetInvoices", String.Format("'{0:yyyy-MM-dd}','','','O12001003','','',0,0,0,0", Today)).Table.Rows)
        Assert.Equal({0, 1}, From Created In {1, 0} Select Calculation.Properties("GetTaxValuesCalculated", "'2024-11-01','2024-11-30','','O12001003','',''," & Created).Table.Rows.Count)
    End Sub

    <Fact>
    Public Sub AClientMadeOnItsCardWithAutomaticNumberingIsInvoiced()
        Dim Clients As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200100")
        Dim Card As Control = Open(ClickMenu(Clients, Clients.GetBCObjectList("").Table.Select("GroupFlag = 0")(0), "Naujas klientas"))
        Pick(Find(Of BCViews.txtSelect)(Card, "txtSClient"), "O00001002004")
        PressSave(Card)
        Dim Client As BCSystem2007.BCObjectUIO = CType(Card, BCViews.BCBaseUC).BCObjectUIO
        Dim Premise As Control = OpenCard("O12006005")
        Dim Area As BCSystem2007.BCObjectUIO = CType(Premise, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New RenterUI.frmAddClient With {.BCObjectUIO = Area}
            Open(Dlg)
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSClient"), Client.OIDR)
            Find(Of TextBox)(Dlg, "txtClientArea").Text = "10"
            PressSave(Dlg)
        End Using
        PressSave(Premise)
        Dim Link As DataRow = Area.Ds.Tables("RenterAreaClients").Select("RenterClientID = " & Client.Fields("ID").ToString)(0)
        Using Dlg As New RenterUI.frmInputTaxes With {.BCObjectUIO = Area, .DS = Area.Ds}
            Open(Dlg)
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSTax"), "O12002002")
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSClient"), Area.Properties("GetRenterAreaClients", String.Format("'{0}',1,Null,{1}", Area.OIDR, Link("ID"))).Row)
            PressSave(Dlg)
        End Using
        PressSave(Premise)
        Card = OpenCard(Client.OIDR)
        Dim Values As ListView = Find(Of ListView)(Card, "lvwTaxValues")
        For Each Item As String In {"mnuCalculateTax", "mnuCreateInvoce"}
            OnDialog = Function(Dlg)
                           If Not TypeOf Dlg Is RenterUI.frmCalculate AndAlso Not TypeOf Dlg Is RenterUI.frmGenerateInvoices Then Return False
                           Find(Of Button)(Dlg, "btnSave").PerformClick()
                           Return True
                       End Function
            Values.Items(Values.Items.Count - 1).Selected = True
            GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Values, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
            Values.ContextMenuStrip.Items(Item).PerformClick()
        Next
        Dim Invoices As DataTable = Client.BCMainUI.GetObjectUI("O1200200").Properties("GetInvoices", String.Format("'{0:yyyy-MM-dd}','','','{1}','','',0,0,0,0", Today, Client.OIDR)).Table
        Assert.Equal({"Nuoma 50"}, From Row As DataRow In Invoices.Rows Select String.Format("{0} {1:0.##}", Row("TaxName"), Row("SumA")))
        Assert.Equal(CInt(Client.Fields("ID")), CInt(Invoices.Rows(0)("ClientInternalCode")))
    End Sub

    <Fact>
    Public Sub MeterReadingsOfAMonthAreListedAndTheirActPreviewed()
        Dim View As Control = OpenCalculation(#10/1/2024#)
        Dim Page As TabPage = Find(Of TabPage)(View, "tbpCounters")
        CType(Page.Parent, TabControl).SelectedTab = Page
        Find(Of DateTimePicker)(View, "dtpCountersFrom").Value = #10/1/2024#
        Find(Of DateTimePicker)(View, "dtpCountersTo").Value = #10/31/2024#
        Find(Of Button)(View, "btnFillCounters").PerformClick()
        Dim Counters As ListView = Find(Of ListView)(View, "lvwCounters")
        Assert.Equal({"Gedimino pr. 5-1", "UAB ""Nuomininkas""", "Elektra", "100", "180", "80"},
                     From i In {0, 1, 3, 5, 6, 7} Select Counters.Items(0).SubItems(i).Text.Replace(",0000", ""))
        Counters.Items(0).Selected = True
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Counters, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
        Counters.ContextMenuStrip.Items("mnuCounterPrint").PerformClick()
        Application.DoEvents()
        Dim Act As String = String.Join(vbLf, Application.OpenForms.OfType(Of ReportUI.rptReport).Last.Report.Document.Pages(0))
        Assert.Contains("Skaitiklių rodmenų aktas", Act)
        Assert.Contains("UAB ""Nuomininkas""", Act)
        Assert.Matches("Elektra +2024-10-01 +100 +180 +80", Act.Replace(",0000", "").Replace(" 00:00:00", ""))
    End Sub

    <Fact>
    Public Sub FinesOfAnOverdueInvoiceAreChargedListedWithItsPaymentsAndDeleted()
        ' The user's fine documents group and fine good (the user's own settings).
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FinesDocumentGroup", "O10002003")
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "FineGood", "O00002002004")
        Dim View As Control = OpenCalculation(#8/1/2024#)
        Dim Page As TabPage = Find(Of TabPage)(View, "tbpFines")
        CType(Page.Parent, TabControl).SelectedTab = Page
        Find(Of DateTimePicker)(View, "dtpDateTaxes").Value = #8/1/2024#
        Find(Of DateTimePicker)(View, "dtpFineDateFrom").Value = #9/1/2024#
        Find(Of DateTimePicker)(View, "dtpFineDateTo").Value = #10/31/2024#
        Find(Of TextBox)(View, "txtFinesPercentage").Text = "0,02"
        Find(Of Button)(View, "btnFillFines").PerformClick()
        Dim Fines() As DataRow = (From Item As ListViewItem In Find(Of ListView)(View, "lvwFines").Items Where TypeOf Item.Tag Is DataRow
                                  Select CType(Item.Tag, DataRow)).ToArray
        Assert.Equal({"30 250 1,5", "16 150 0,48"}, From Row In Fines Select String.Format("{0} {1:0.##} {2:0.##}", Row("FineDays"), Row("DebtToDate"), Row("SumFine")))
        OnDialog = Function(Dlg)
                       If Not TypeOf Dlg Is RenterUI.frmGenerateFineDocuments Then Return False
                       Find(Of Button)(Dlg, "btnSave").PerformClick()
                       Return True
                   End Function
        Find(Of Button)(View, "btnCreateFineDocuments").PerformClick()
        Assert.All(Fines, Sub(Row) Assert.StartsWith("BNDPR-", CStr(Row("FineDocument"))))
        Page = Find(Of TabPage)(View, "tbpFineDocuments")
        CType(Page.Parent, TabControl).SelectedTab = Page
        Find(Of DateTimePicker)(View, "dtpFineDocumentsFrom").Value = #9/1/2024#
        Find(Of DateTimePicker)(View, "dtpFineDocumentsTo").Value = #9/30/2024#
        Find(Of Button)(View, "btnFillFineDocuments").PerformClick()
        Dim Documents As ListView = Find(Of ListView)(View, "lvwFineDocuments")
        Assert.Equal({"BND PR-0101 250,00 100,00 150,00", " 1,98  1,98"}, From Item As ListViewItem In Documents.Items Where Item.Tag IsNot Nothing
                     Select String.Join(" ", From Name In {"DocumentNumber", "SumInvoice", "SumPayment", "SumDebt"} Select Item.SubItems(Name).Text))
        Dim Payments As String() = Nothing
        OnDialog = Function(Dlg)
                       If Not TypeOf Dlg Is RenterUI.frmShowPayments Then Return False
                       Payments = (From Item As ListViewItem In Find(Of ListView)(Dlg, "lvwPayments").Items
                                   Select String.Join(" ", From i In {4, 5, 6} Select Item.SubItems(i).Text)).ToArray
                       Dlg.Close()
                       Return True
                   End Function
        Dim MouseUp As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Documents.Items(0).Selected = True
        MouseUp.Invoke(Documents, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
        Documents.ContextMenuStrip.Items("mnuShowPayments").PerformClick()
        Assert.Equal({"2024-10-15 BANK-0015 100,00", "  100,00"}, Payments)
        Confirm = True
        Documents.Items(0).Selected = False
        Documents.Items(1).Selected = True
        MouseUp.Invoke(Documents, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
        Documents.ContextMenuStrip.Items("mnuDeleteFine").PerformClick()
        Assert.Equal({"INVOICE"}, From Item As ListViewItem In Documents.Items Where Item.Tag IsNot Nothing Select CStr(CType(Item.Tag, DataRow)("DocType")))
    End Sub

    <Fact>
    Public Sub CalculationSettingsAndTaxGroupNamesAreSaved()
        Dim Shown As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Shown = CType(e.Form, Control)
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        CType(LoggedIn.GetObjectUI("O1200200"), RenterUI.RenterTaxTypesUIO).ShowFormSettingsOnDesktop()
        RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        Dim View As Control = Open(Shown)
        Assert.Equal("O10002003", Find(Of BCViews.txtSelect)(View, "txtSDocumentGroup").SelectedOIDR)
        Find(Of CheckBox)(View, "chkNonCalculateZeroValue").Checked = True
        OnDialog = Function(Dlg)
                       If Not TypeOf Dlg Is RenterUI.frmTemplates Then Return False
                       Find(Of TextBox)(Dlg, "txtTemplate").Text = "Vanduo ir šiluma"
                       Find(Of Button)(Dlg, "btnSave").PerformClick()
                       Return True
                   End Function
        Dim Templates As ListView = Find(Of ListView)(View, "lvwTemplates")
        Templates.ContextMenuStrip.Items("mnuAdd").PerformClick()
        Assert.Equal({"Komunaliniai mokesčiai", "Vanduo ir šiluma"}, Texts(Templates))
        PressSave(View)
        Assert.Equal("1", LoggedIn.Properties("DO0001800_GetGlobalSettings", "'RenterTaxCalculation','NonCalculateZeroValue'").Row("Value"))
        Assert.Equal({"Komunaliniai mokesčiai", "Vanduo ir šiluma"},
                     From Row As DataRow In LoggedIn.GetObjectUI("O1200600").Properties("GetTemplates").Table.Rows Select CStr(Row("Text")))
    End Sub

    <Fact>
    Public Sub NewTaxTypeGetsAGoodAndATariff()
        ' The user's goods group for the goods of new tax types (read from the user's own settings).
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("RenterTaxCalculation", "GoodGroup", "O00002001")
        Dim Taxes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200200")
        Dim Group As DataRow = Taxes.GetBCObjectList("").Table.Rows(0)
        Assert.Equal("Komunaliniai mokesčiai", Group("Preview"))
        Assert.Equal({"Elektra", "Nuoma", "Šiukšlių išvežimas"}, Previews(Taxes.GetBCObjectList(CStr(Group("OIDR")), Group).Table))
        Dim View As Control = Open(ClickMenu(Taxes, Group, "Naujas mokesčio tipas"))
        Find(Of BCBaseViews.BCTextBox)(View, "txtName").Text = "Vanduo"
        Pick(Find(Of BCViews.txtSelect)(View, "txtSMeasure"), "O00016061")
        PressSave(View)
        Dim TaxType As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New RenterUI.frmInputTAXTariff With {.DS = TaxType.Ds, .BCObjectUIO = TaxType}
            Open(Dlg)
            Find(Of TextBox)(Dlg, "txtTariff").Text = "1,5"
            PressSave(Dlg)
        End Using
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = Taxes.GetBCObject(TaxType.OIDR)
        Assert.Equal("Vanduo", Saved.Row("Name"))
        Assert.Equal(1, CInt(Saved.Row("ParentID")))
        Assert.Equal(1.5D, CDec(Saved.Ds.Tables("RenterTaxTariffs").Rows(0)("Tariff")))
        Dim Good As DataRow = LoggedIn.GetObjectUI("O0000200").GetBCObject("O0000200" & Saved.Row("GoodId").ToString).Row
        Assert.Equal("Vanduo", Good("Name"))
        Assert.Equal(1, CInt(Good("ParentID")))
        Assert.Equal({"Vanduo"}, Previews(Taxes.FindObject("vand").Table))
    End Sub

    <Fact>
    Public Sub BuildingGetsAPremiseAndATaxForItsPremisesAndAMonthlyValue()
        Dim Addresses As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200400")
        Dim Street As DataRow = Addresses.GetBCObjectList("").Table.Select("Preview = 'Gedimino pr.'")(0)
        Dim Params As String = CType(Addresses, DalriVan.IAsyncGetObjectListParameters).GetBCObjectListParemeters(CStr(Street("OIDR")), Street).Params
        Dim Building As DataRow = Addresses.GetBCObjectList(Params).Table.Rows(0)
        Assert.Equal("Gedimino pr. 5", Building("Preview"))
        Dim View As Control = Open(ClickMenu(Addresses, Building, "Į darbalaukį"))
        Assert.Equal({"1", "2"}, Texts(Find(Of ListView)(View, "lvwAreas")))
        Assert.Equal({"Šiukšlių išvežimas"}, Texts(Find(Of ListView)(View, "lvwTaxes")))
        Dim Address As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New RenterUI.frmInputArea With {.DS = Address.Ds}
            Open(Dlg)
            Find(Of TextBox)(Dlg, "txtNumber").Text = "3"
            Find(Of TextBox)(Dlg, "txtClientArea").Text = "20"
            PressSave(Dlg)
        End Using
        Using Dlg As New RenterUI.frmInputAddressTax With {.DS = Address.Ds, .BCObjectUIO = Address}
            Open(Dlg)
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSTax"), "O12002002")
            PressSave(Dlg)
        End Using
        PressSave(View)
        Assert.Equal({"1", "2", "3"}, Texts(Find(Of ListView)(View, "lvwAreas")))
        Dim Tax As DataRow = Address.Ds.Tables("RenterAddressTaxes").Select("RenterTaxTypeID = 2")(0)
        Assert.Equal(5D, CDec(Tax("Tariff")))
        Using Dlg As New RenterUI.frmAddressTaxSetForAreas With {.BCObjectUIO = Address, .AddressTaxId = CInt(Tax("ID")), .TaxTypeId = 2}
            Open(Dlg)
            Find(Of Button)(Dlg, "btnCheckAll").PerformClick()
            PressSave(Dlg)
        End Using
        Dim Assigned As DataTable = Address.Properties("GetRenterAddressAreaTaxes", String.Format("'{0}',{1}", Address.OIDR, Tax("ID"))).Table
        Assert.Equal({"1", "2", "3"}, From Row As DataRow In Assigned.Rows Where Not Row.IsNull("ID") Select CStr(Row("Number")))
        Dim Waste As DataRow = Address.Properties("GetRenterAddressTaxesValues", Address.OIDR).Table.Select("TaxId = 4")(0)
        Using Dlg As New RenterUI.frmInputAddresTaxValue With {.BCObjectUIO = Address, .Row = Waste, .boolNew = True}
            Open(Dlg)
            Find(Of TextBox)(Dlg, "txtValue").Text = "90"
            PressSave(Dlg)
        End Using
        Dim Value As DataRow = Address.Properties("GetRenterAddressTaxesValues", Address.OIDR).Table.Select("TaxId = 4")(0)
        Assert.Equal({90D, 0.9D}, {CDec(Value("CommonValue")), CDec(Value("Value"))})
    End Sub

    <Fact>
    Public Sub PremiseGetsAClientAndATaxThatIsCanceled()
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O1200600").PrepareBCObjectForDesktop("O12006002"), Control))
        Dim Area As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New RenterUI.frmAddClient With {.BCObjectUIO = Area}
            Open(Dlg)
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSClient"), "O12001005")
            Find(Of TextBox)(Dlg, "txtClientArea").Text = "25"
            PressSave(Dlg)
        End Using
        PressSave(View)
        Dim Link As DataRow = Area.Ds.Tables("RenterAreaClients").Rows(0)
        Using Dlg As New RenterUI.frmInputTaxes With {.BCObjectUIO = Area, .DS = Area.Ds}
            Open(Dlg)
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSTax"), "O12002002")
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSClient"), Area.Properties("GetRenterAreaClients", String.Format("'{0}',1,Null,{1}", Area.OIDR, Link("ID"))).Row)
            PressSave(Dlg)
        End Using
        PressSave(View)
        Using Dlg As New RenterUI.frmCancel With {.BCObjectUIO = Area, .Row = Area.Ds.Tables("RenterAreaTaxes").Select("RenterAddressTaxID IS NULL")(0)}
            Open(Dlg)
            Find(Of TextBox)(Dlg, "txtReason").Text = "Sutartis nutraukta"
            PressSave(Dlg)
        End Using
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200600").GetBCObject("O12006002")
        Dim Client As DataRow = Saved.Ds.Tables("RenterAreaClients").Rows(0)
        Assert.Equal({"UAB ""Parduotuvė""", "25"}, {CStr(Client("ClientName")), CDec(Client("ClientArea")).ToString("0")})
        Dim Tax As DataRow = Saved.Ds.Tables("RenterAreaTaxes").Select("RenterAddressTaxID IS NULL")(0)
        Assert.Equal({"Nuoma", "Sutartis nutraukta", Client("ID").ToString}, {CStr(Tax("TaxTypeName")), CStr(Tax("CanceledReason")), Tax("RenterAreaClientID").ToString})
        Assert.False(Tax.IsNull("CanceledDate"))
    End Sub

    <Fact>
    Public Sub PremiseTaxesAreGroupedInTheTaxGroupsDialog()
        Dim View As Control = OpenCard("O12006001")
        Dim Area As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New RenterUI.frmTaxGroups With {.BCObjectUIO = Area, .DS = Area.Ds, .IsCanUpdate = True}
            Open(Dlg)
            Dim Taxes As ListView = Find(Of ListView)(Dlg, "lvwGroups")
            Assert.Equal({"Elektra", "Nuoma", "Šiukšlių išvežimas"}, Texts(Taxes))
            Find(Of ComboBox)(Dlg, "cmbTaxGroup").Text = "Komunaliniai mokesčiai"
            Taxes.Items(0).Checked = True
            Taxes.Items(2).Checked = True
            PressSave(Dlg)
            Assert.False(Dlg.Visible)
        End Using
        Dim Saved As DataTable = LoggedIn.GetObjectUI("O1200600").GetBCObject("O12006001").Ds.Tables("RenterAreaTaxes")
        Assert.Equal({"Elektra Komunaliniai mokesčiai", "Nuoma ", "Šiukšlių išvežimas Komunaliniai mokesčiai"},
                     From Row As DataRow In Saved.Rows Select String.Format("{0} {1}", Row("TaxTypeName"), Row("GroupName")))
    End Sub

    <Fact>
    Public Sub APersonRegisteredAtAPremiseIsListedWithTheirCode()
        Dim Person As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0001402").GetBCObject("O00014022")
        Person.Fields("PersCode") = "38001010000"
        Assert.Equal(0, Person.Save().ErrCode)
        Dim View As Control = OpenCard("O12006004")
        Dim Area As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New RenterUI.frmAddClient With {.BCObjectUIO = Area}
            Open(Dlg)
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSClient"), "O12001005")
            Find(Of RadioButton)(Dlg, "rdbRegistered").Checked = True
            PressSave(Dlg)
        End Using
        PressSave(View)
        Dim Persons As ListView = Find(Of ListView)(View, "lvwRegistredPersons")
        Persons.Items(Array.IndexOf(Texts(Persons), "1003")).Selected = True
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Persons, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
        OnDialog = Function(Dlg)
                       If Not TypeOf Dlg Is RenterUI.frmInputRegisteredPerson Then Return False
                       OnDialog = Nothing
                       Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSPerson"), "O00014022")
                       Find(Of Button)(Dlg, "btnSave").PerformClick()
                       Return True
                   End Function
        Persons.ContextMenuStrip.Items("mnuNewPerson").PerformClick()
        PressSave(View)
        Assert.Contains("38001010000, Jonas Petrauskas", From Item As ListViewItem In Persons.Items Where Item.SubItems.Count > 2 Select Item.SubItems(2).Text)
        Dim Saved As DataTable = LoggedIn.GetObjectUI("O1200600").GetBCObject("O12006004").Ds.Tables("RenterAreaRegisteredPersons")
        Assert.Equal({2}, From Row As DataRow In Saved.Rows Select CInt(Row("PersonID")))
    End Sub

    <Fact>
    Public Sub AClientIsReplacedFromTheNextMonthAndThePremiseKeepsItsHistory()
        Dim View As Control = OpenCard("O12006003")
        Dim Area As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New RenterUI.frmAddClientWithClose With {.BCObjectUIO = Area, .OldRow = Area.Ds.Tables("RenterAreaClients").Select("RenterClientID = 6")(0)}
            Open(Dlg)
            Find(Of BCViews.BCDate)(Dlg, "dtpToClosedClent").DateTimePicker.Value = #1/31/2025#
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSClient"), "O12001005")
            Find(Of TextBox)(Dlg, "txtClientArea").Text = "40"
            PressSave(Dlg)
        End Using
        Dim Saved As DataSet = LoggedIn.GetObjectUI("O1200600").GetBCObject("O12006003").Ds
        Assert.Equal({"UAB ""Dažai"" 2024-01-01 2025-01-31", "UAB ""Parduotuvė"" 2025-02-01 "},
                     From Name In {"RenterAreaClients", "RenterAreaTaxes"} From Row In Saved.Tables(Name).Select("RenterClientID IN (5, 6)", "ValidFrom")
                     Select String.Format("{0} {1:yyyy-MM-dd} {2:yyyy-MM-dd}", Row("ClientName"), Row("ValidFrom"), Row("ValidTo")) Distinct)
        Dim Groups As ListView = Find(Of ListView)(View, "lvwGroupHistory")
        ClickList(Groups, 0)
        For Each Header As String In {"Nuoma", "UAB ""Dažai"""}
            Assert.Equal("Redaguota", Groups.Items(Array.LastIndexOf(Texts(Groups), Header) + 1).SubItems(1).Text)
        Next
    End Sub

    <Fact>
    Public Sub APremisesValidToClosesItsClientAndTaxesAtThePickedDateAndATaxKeepsItsGroup()
        Dim View As Control = OpenCard("O12006006")
        OnDialog = Function(Dlg)
                       If Not TypeOf Dlg Is RenterUI.frmTaxGroups Then Return False
                       Find(Of ComboBox)(Dlg, "cmbTaxGroup").Text = "Kontoros nuoma"
                       Dim List As ListView = Find(Of ListView)(Dlg, "lvwGroups")
                       List.Items(Array.IndexOf(Texts(List), "Nuoma")).Checked = True
                       Find(Of Button)(Dlg, "btnSave").PerformClick()
                       Return True
                   End Function
        Find(Of BCBaseViews.BCListView)(View, "lvwTaxByClient").DependentRowContextMenuStrip.Items("mnuNewGroup").PerformClick()
        With Find(Of BCViews.BCDate)(View, "dtpValidTo").DateTimePicker
            .Checked = True
            .Value = #5/31/2025#
        End With
        OnDialog = Function(Dlg)
                       If Not TypeOf Dlg Is RenterUI.frmRenterObjectAddressAreaActions OrElse Not Loaded(Dlg) Then Return False
                       Find(Of Button)(Dlg, "btnSave").PerformClick()
                       Return True
                   End Function
        Find(Of Button)(View, "btnActions").PerformClick()
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200600").GetBCObject("O12006006")
        Dim Taxes As DataRow() = Saved.Ds.Tables("RenterAreaTaxes").Select("", "TaxTypeName")
        Assert.Equal(Enumerable.Repeat("2025-05-31", 4), From Row In {Saved.Fields, Saved.Ds.Tables("RenterAreaClients").Rows(0)}.Concat(Taxes)
                                                         Select CDate(Row("ValidTo")).ToString("yyyy-MM-dd"))
        Assert.Equal({"Elektra ", "Nuoma Kontoros nuoma"}, From Row In Taxes Select String.Format("{0} {1}", Row("TaxTypeName"), Row("GroupName")))
    End Sub

    <Fact>
    Public Sub StreetDestinationAndDiscountListsAreKept()
        Dim Streets As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200500")
        Dim View As Control = Open(ClickMenu(Streets, Nothing, "Nauja gatvė"))
        Find(Of BCBaseViews.BCTextBox)(View, "txtName").Text = "Vokiečių g."
        Pick(Find(Of BCViews.txtSelect)(View, "txtRegion"), "O00016191")
        PressSave(View)
        Assert.Equal({"Vilnius Vokiečių g."}, Previews(Streets.FindObject("vokie").Table))
        Dim Destinations As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200700")
        View = Open(ClickMenu(Destinations, Nothing, "Nauja paskirtis"))
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Sandėliavimas"
        PressSave(View)
        Assert.Equal({"Biuras", "Prekyba", "Sandėliavimas"}, Previews(Destinations.GetBCObjectList("").Table))
        Dim Discounts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200300")
        Dim Discount As DataRow = Discounts.GetBCObjectList("").Table.Select("Preview = 'Pensininkams'")(0)
        Assert.IsType(Of RenterUI.frmRenterDiscount)(Open(ClickMenu(Discounts, Discount, "Į darbalaukį")))
        Assert.Equal(0, Discounts.DeleteBCObject(Discount, False).ErrCode)
        Assert.Equal({"Daugiavaikėms šeimoms"}, Previews(Discounts.GetBCObjectList("").Table))
    End Sub

    <Fact>
    Public Sub AClientCardsEditIsShownInTheActionCentre()
        Dim Clients As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200100")
        Dim Card As Control = Open(CType(Clients.PrepareBCObjectForDesktop("O12001005"), Control))
        Find(Of BCBaseViews.BCTextBox)(Card, "txtNote").Text = "Sutartis pratęsta"
        PressSave(Card)
        Dim View As Control = Open(ClickMenu(Clients, Nothing, "Vieksmų centras"))
        Find(Of ComboBox)(View, "cmbSelectType").SelectedIndex = 0
        Find(Of BCViews.BCDate)(View, "dtpFrom").DateTimePicker.Value = Today
        Find(Of BCViews.BCDate)(View, "dtpTo").DateTimePicker.Value = Today
        Find(Of Button)(View, "btnFill").PerformClick()
        Assert.Contains("UAB ""Parduotuvė"" Sutartis pratęsta Klientas redaguotas", From Item As ListViewItem In Find(Of ListView)(View, "lvwHistoryCenter").Items
                                                                                  Select String.Join(" ", From i In {3, 4, 6} Select Item.SubItems(i).Text))
    End Sub

    <Fact>
    Public Sub APremisesEditIsShownInTheActionCentreAndInItsHistory()
        Dim View As Control = OpenCard("O12006004")
        Find(Of BCBaseViews.BCTextBox)(View, "txtValidToDescription").Text = "Remontas baigtas"
        PressSave(View)
        Dim Groups As ListView = Find(Of ListView)(View, "lvwGroupHistory")
        ClickList(Groups, 0)
        ClickList(Groups, 0)
        Dim Newest As ListViewItem = Find(Of ListView)(View, "lvwHistory").Items(1)
        Assert.Equal({"Redaguota", ""}, {Newest.SubItems(1).Text, Newest.SubItems(10).Text})
        Dim Centre As Control = Open(ClickMenu(LoggedIn.GetObjectUI("O1200100"), Nothing, "Vieksmų centras"))
        Find(Of ComboBox)(Centre, "cmbSelectType").SelectedIndex = 2
        Find(Of BCViews.BCDate)(Centre, "dtpFrom").DateTimePicker.Value = Today
        Find(Of BCViews.BCDate)(Centre, "dtpTo").DateTimePicker.Value = Today
        Find(Of Button)(Centre, "btnFill").PerformClick()
        Assert.Contains("Pilies g. 12-2 Remontas baigtas Pilies g. 12-2 Patalpa redaguota", From Item As ListViewItem In Find(Of ListView)(Centre, "lvwHistoryCenter").Items
                                                                                         Select String.Join(" ", From i In {3, 4, 5, 6} Select Item.SubItems(i).Text))
    End Sub

    <Fact>
    Public Sub TheActionCentreListsTheInvoicesOfAPeriod()
        Dim Centre As Control = Open(ClickMenu(LoggedIn.GetObjectUI("O1200100"), Nothing, "Vieksmų centras"))
        Find(Of ComboBox)(Centre, "cmbSelectType").SelectedIndex = 3
        Find(Of CheckBox)(Centre, "chkFirms").Checked = True
        Find(Of BCViews.BCDate)(Centre, "dtpFrom").DateTimePicker.Value = #9/1/2024#
        Find(Of BCViews.BCDate)(Centre, "dtpTo").DateTimePicker.Value = #9/30/2024#
        Find(Of Button)(Centre, "btnFill").PerformClick()
        Assert.Equal({"Sistemos Administratorius UAB ""Nuomininkas"" BND PR-0101 UAB ""Nuomininkas"" Raginimas nepažymėtas spausdinimui"},
                     From Item As ListViewItem In Find(Of ListView)(Centre, "lvwHistoryCenter").Items Select String.Join(" ", From i In {1, 3, 4, 5, 6} Select Item.SubItems(i).Text))
    End Sub

    <Fact>
    Public Sub UsedTaxTypesStreetsPremisesAndFullGroupsAreKeptAndAMonthIsCalculatedOnce()
        Dim Taxes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200200")
        Assert.Equal(547, Taxes.DeleteBCObject(Taxes.FindObject("Elektra").Table.Rows(0), False).ErrCode)
        Dim Clients As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200100")
        Assert.Equal(547, Clients.DeleteBCObject(Clients.GetBCObjectList("").Table.Select("Preview LIKE 'Nuomininkai*'")(0), False).ErrCode)
        Dim Streets As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200500")
        Assert.Equal(547, Streets.DeleteBCObject(Streets.FindObject("Pilies").Table.Rows(0), False).ErrCode)
        Dim Premises As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200600")
        Assert.Equal(547, Premises.DeleteBCObject(Premises.FindObject("Biuras").Table.Rows(0), False).ErrCode)
        For Each Time As Integer In {1, 2}
            Assert.Equal(0, Taxes.Methods("InsertRenterTaxes", "'2025-01-01','2025-01-31','O12001003','','',0,'sa','O00014011'", True).ErrCode)
        Next
        Dim January As DataTable = Taxes.Properties("GetTaxValuesCalculated", "'2025-01-01','2025-01-31','','O12001003','','',0").Table
        Assert.Equal({"Nuoma 250", "Šiukšlių išvežimas 5"}, From Row As DataRow In January.Rows Select String.Format("{0} {1:0.##}", Row("TaxType"), Row("SumA")))
    End Sub

    <Fact>
    Public Sub AnAddressTaxWithAnEndDateKeepsItWhenEdited()
        Dim View As Control = OpenCard("O12004001")
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Ds.Tables("RenterAddressTaxes").Rows(0)("ValidTo") = #8/31/2027#
        PressSave(View)
        Dim Taxes As ListView = Find(Of ListView)(View, "lvwTaxes")
        Taxes.Items(0).Selected = True
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Taxes, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
        OnDialog = Function(Dlg) TypeOf Dlg Is RenterUI.frmInputAddressTax AndAlso Saved(Dlg)
        Taxes.ContextMenuStrip.Items("mnuEditTax").PerformClick()
        PressSave(View)
        Assert.Equal(#8/31/2027#, CDate(LoggedIn.GetObjectUI("O1200400").GetBCObject("O12004001").Ds.Tables("RenterAddressTaxes").Rows(0)("ValidTo")))
    End Sub

    Private Shared Function Saved(ByVal Dlg As Form) As Boolean
        PressSave(Dlg)
        Return True
    End Function

    <Fact>
    Public Sub APremiseTaxWithAnEndDateKeepsItWhenEdited()
        Dim View As Control = OpenCard("O12006001")
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select("ID = 1")(0)("ValidTo") = #8/31/2027#
        PressSave(View)
        Dim Taxes As BCBaseViews.BCListView = Find(Of BCBaseViews.BCListView)(View, "lvwTaxByClient")
        Taxes.Items.Cast(Of ListViewItem).First(Function(Item) Not TypeOf Item.SubItems(1).Tag Is String AndAlso CType(Item.Tag, DataRow).Table.TableName = "RenterAreaTaxes" AndAlso CType(Item.Tag, DataRow)("ID") = 1).Selected = True
        OnDialog = Function(Dlg) TypeOf Dlg Is RenterUI.frmInputTaxes AndAlso Saved(Dlg)
        Taxes.DependentRowContextMenuStrip.Items("mnuEditTax").PerformClick()
        PressSave(View)
        Assert.Equal(#8/31/2027#, CDate(LoggedIn.GetObjectUI("O1200600").GetBCObject("O12006001").Ds.Tables("RenterAreaTaxes").Select("ID = 1")(0)("ValidTo")))
    End Sub

    <Fact>
    Public Sub AnAddressTaxFromALaterMonthEndingInThatMonthKeepsItsEndWhenItsTariffIsChanged()
        Dim Start As Date = BCSystem2007.BCFunctions.DateFirstDay(Date.Today.AddYears(1))
        Dim View As Control = OpenCard("O12004002")
        Dim Address As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New RenterUI.frmInputAddressTax With {.DS = Address.Ds, .BCObjectUIO = Address}
            Open(Dlg)
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSTax"), "O12002004")
            Find(Of DateTimePicker)(Dlg, "dtpFrom").Value = Start
            Find(Of DateTimePicker)(Dlg, "dtpTo").Value = Start.AddDays(19)
            Find(Of DateTimePicker)(Dlg, "dtpTo").Checked = True
            PressSave(Dlg)
        End Using
        PressSave(View)
        For Each Page As TabPage In {Find(Of TabPage)(View, "TabPage3"), Find(Of TabPage)(View, "tabPTaxes")}
            CType(Page.Parent, TabControl).SelectedTab = Page
        Next
        Find(Of BCViews.BCDate)(View, "dtpDate").DateTimePicker.Value = Start
        Find(Of Button)(View, "btnRefresh").PerformClick()
        Dim Taxes As ListView = Find(Of ListView)(View, "lvwTaxes")
        Taxes.Items(0).Selected = True
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Taxes, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
        OnDialog = Function(Dlg)
                       If Not TypeOf Dlg Is RenterUI.frmInputAddressTax Then Return False
                       Find(Of TextBox)(Dlg, "txtIndividualTariff").Text = "7"
                       Return Saved(Dlg)
                   End Function
        Taxes.ContextMenuStrip.Items("mnuEditTax").PerformClick()
        PressSave(View)
        Dim Stored As DataRow = LoggedIn.GetObjectUI("O1200400").GetBCObject("O12004002").Ds.Tables("RenterAddressTaxes").Rows(0)
        Assert.Equal({"7", BCSystem2007.BCFunctions.DateLastDay(Start).ToString}, {CDec(Stored("IndividualTariff")).ToString("0"), Stored("ValidTo").ToString})
    End Sub

    <Fact>
    Public Sub ANewDiscountIsMadeFromTheDiscountsMenu()
        Dim Discounts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200300")
        Dim View As Control = Open(ClickMenu(Discounts, Nothing, "Naujas klientas"))
        Assert.IsType(Of RenterUI.frmRenterDiscount)(View)
        Assert.IsType(Of RenterUI.RenterDiscountUIO)(CType(View, BCViews.BCBaseUC).BCObjectUIO)
    End Sub

    <Fact>
    Public Sub FinesOfAnInvoiceAreCutToTheMaximumDays()
        Dim View As Control = OpenCalculation(#8/1/2024#)
        Dim Page As TabPage = Find(Of TabPage)(View, "tbpFines")
        CType(Page.Parent, TabControl).SelectedTab = Page
        Find(Of DateTimePicker)(View, "dtpDateTaxes").Value = #8/1/2024#
        Find(Of DateTimePicker)(View, "dtpFineDateFrom").Value = #9/1/2024#
        Find(Of DateTimePicker)(View, "dtpFineDateTo").Value = #10/31/2024#
        Find(Of TextBox)(View, "txtFinesPercentage").Text = "0,02"
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtFineMaxDays").TextBox.Text = "40"
        Try
            Find(Of Button)(View, "btnFillFines").PerformClick()
            Dim Fines() As DataRow = (From Item As ListViewItem In Find(Of ListView)(View, "lvwFines").Items Where TypeOf Item.Tag Is DataRow
                                      Select CType(Item.Tag, DataRow)).ToArray
            Assert.Equal({"30 250 1,5", "10 150 0,3"}, From Row In Fines Select String.Format("{0} {1:0.##} {2:0.##}", Row("FineDays"), Row("DebtToDate"), Row("SumFine")))
        Finally
            ' The maximum is kept in the database's settings: back to its default for the other tests.
            BCSystem2007.BCSystem.BCSettings.DeleteBCSettings("RenterTaxCalculation", "FineMaxDays", DalriVan.IBCSettings.conSaveSettings.Database)
        End Try
    End Sub

    <Fact>
    Public Sub ATaxTypesMeasureChangedOnItsCardIsSavedWithItsGood()
        Dim View As Control = OpenCard("O12002004")
        Dim Measure As BCViews.txtSelect = Find(Of BCViews.txtSelect)(View, "txtSMeasure")
        Pick(Measure, "O00016062")
        PressSave(View)
        Dim Saved As DataRow = LoggedIn.GetObjectUI("O1200200").GetBCObject("O12002004").Row
        Dim Good As DataRow = LoggedIn.GetObjectUI("O0000200").GetBCObject("O0000200" & Saved("GoodId").ToString).Row
        Assert.Equal({2, 2}, {CInt(Saved("MeasureId")), CInt(Good("MeasureID"))})
        Pick(Measure, "O00016061")
        PressSave(View)
    End Sub

    <Fact>
    Public Sub ACalculationDeletedOnAClientCardCanBeCalculatedAgain()
        Dim Taxes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200200")
        Assert.Equal(0, Taxes.Methods("InsertRenterTaxes", "'2024-06-01','2024-06-30','O12001003','','',0,'sa','O00014011'", True).ErrCode)
        Dim Values As ListView = Find(Of ListView)(OpenCard("O12001003"), "lvwTaxValues")
        Dim MouseUp As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Values.Items(Array.IndexOf(Texts(Values), "Nuoma")).Selected = True
        MouseUp.Invoke(Values, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
        Assert.True(Values.ContextMenuStrip.Items("mnuDeleteTaxCalculation").Enabled)
        Values.ContextMenuStrip.Items("mnuDeleteTaxCalculation").PerformClick()
        MouseUp.Invoke(Values, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
        Assert.Equal({True, False, False}, From Name In {"mnuCalculateTax", "mnuEdit", "mnuDeleteTaxCalculation"} Select Values.ContextMenuStrip.Items(Name).Enabled)
    End Sub

    <Fact>
    Public Sub AClientsPremiseHistoryMarksOnlyTheChangedValue()
        Dim Card As Control = OpenCard("O12001003")
        CType(Card, BCViews.BCBaseUC).BCObjectUIO.Ds.Tables("RenterAreaClients").Select("ID = 1")(0)("Note") = "Antras aukštas"
        PressSave(Card)
        Dim Groups As ListView = Find(Of ListView)(Card, "lvwGroupHistory")
        ClickList(Groups, 0)
        ClickList(Groups, Array.IndexOf(Texts(Groups), "Gedimino pr. 5-1") + 1)
        Dim Previous As ListViewItem = Find(Of ListView)(Card, "lvwHistory").SelectedItems(0)
        Assert.Equal({"Antras aukštas", ""}, {Find(Of ListView)(Card, "lvwHistory").Items(Previous.Index - 1).SubItems(8).Text, Previous.SubItems(8).Text})
        Assert.Equal({8}, From i In Enumerable.Range(0, Previous.SubItems.Count) Where Previous.SubItems(i).BackColor = Drawing.Color.DarkGray)
    End Sub

    <Fact>
    Public Sub AnAddressTaxsIndividualTariffLeavesItsGeneralTariffToFallBackOn()
        Dim Taxes As ListView = Find(Of ListView)(OpenCard("O12004001"), "lvwTaxes")
        Dim Index As Integer = Array.IndexOf(Texts(Taxes), "Šiukšlių išvežimas")
        Dim General As String = Taxes.Items(Index).SubItems(3).Text
        Dim Shown As New List(Of String)
        For Each Individual As String In {"7", ""}
            Taxes.Items(Index).Selected = True
            GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Taxes, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
            OnDialog = Function(Dlg)
                           If Not TypeOf Dlg Is RenterUI.frmInputAddressTax Then Return False
                           Find(Of TextBox)(Dlg, "txtIndividualTariff").Text = Individual
                           Return Saved(Dlg)
                       End Function
            Taxes.ContextMenuStrip.Items("mnuEditTax").PerformClick()
            Shown.Add(Taxes.Items(Index).SubItems(3).Text & " " & Taxes.Items(Index).SubItems(4).Text)
        Next
        Assert.Equal({General & " 7", General & " "}, Shown)
    End Sub

    <Fact>
    Public Sub ABuildingMetersReadingsWithDecimalsAreEnteredMonthByMonth()
        Dim Start As Date = BCSystem2007.BCFunctions.DateFirstDay(Date.Today)
        Dim View As Control = OpenCard("O12004002")
        Dim Address As BCSystem2007.BCObjectUIO = CType(View, BCViews.BCBaseUC).BCObjectUIO
        Using Dlg As New RenterUI.frmInputAddressTax With {.DS = Address.Ds, .BCObjectUIO = Address}
            Open(Dlg)
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSTax"), "O12002003")
            Find(Of DateTimePicker)(Dlg, "dtpTo").Value = Start.AddMonths(1)
            Find(Of DateTimePicker)(Dlg, "dtpTo").Checked = True
            PressSave(Dlg)
        End Using
        PressSave(View)
        For Each Entry As String() In {New String() {"txtValueTo", "12,5"}, New String() {"txtValue", "10"}}
            Using Dlg As New RenterUI.frmInputAddresTaxValue With {.BCObjectUIO = Address, .boolNew = True,
                    .Row = Address.Properties("GetRenterAddressTaxesValues", Address.OIDR).Table.Select("TaxId = 3", "ValidFrom DESC")(0)}
                Open(Dlg)
                Find(Of TextBox)(Dlg, Entry(0)).Text = Entry(1)
                PressSave(Dlg)
            End Using
        Next
        Dim Values As DataRow() = Address.Properties("GetRenterAddressTaxesValues", Address.OIDR).Table.Select("TaxId = 3", "ValidFrom")
        Dim Reading As Object = Address.Properties("GetAddressCounterValue", String.Format("'{0}',{1}", Start.AddMonths(2).ToShortDateString, Values(0)("RenterAddressTaxID"))).Table.Rows(0)(0)
        ' The building's meter goes again, so the building keeps the taxes the other cases expect.
        For Each Row As DataRow In Values
            Assert.Equal(0, Address.Properties("DeleteAddressTaxValue", Row("ID").ToString).ErrCode)
        Next
        Address.Ds.Tables("RenterAddressTaxes").Select("RenterTaxTypeID = 3")(0).Delete()
        PressSave(View)
        Assert.Equal({Start, Start.AddMonths(1)}, From Row In Values Select CDate(Row("ValidFrom")))
        Assert.Equal({12.5D, 10D, 22.5D}, (From Row In Values Select CDec(Row("CommonValue"))).Concat({CDec(Reading)}))
    End Sub

End Class
