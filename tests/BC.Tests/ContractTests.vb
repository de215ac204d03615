Imports Xunit
Imports System.Windows.Forms

''' <summary>ContractUI's contracts catalogue, its settings and the contract types.</summary>
Public Class ContractTests

    ''' <summary>A message box the program shows meanwhile is printed and closed (a test must not wait on one).</summary>
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}
    ''' <summary>The row the user picks in the next select dialog (BCSelect).</summary>
    Private Shared PickRow As DataRow
    ''' <summary>The node the user picks in the next select dialog's tree, by its text.</summary>
    Private Shared PickNode As String
    ''' <summary>How the user fills the next dialog of a type before pressing its Save.</summary>
    Private Shared ReadOnly Fill As New Dictionary(Of Type, Action(Of Form))

    ''' <summary>An error painting a list meanwhile (Mono's list header) is printed; unhandled, Mono would close every window.</summary>
    Shared Sub New()
        AddHandler Application.ThreadException, Sub(s, e) Console.WriteLine("UI EXCEPTION: " & e.Exception.Message)
    End Sub

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToArray
            Console.WriteLine("MESSAGE BOX: " & String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                                  Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Frm.Close()
        Next
        For Each Dlg As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) Fill.ContainsKey(f.GetType)).ToArray
            Dim Act As Action(Of Form) = Fill(Dlg.GetType)
            Fill.Remove(Dlg.GetType)
            Act(Dlg)
            Find(Of Button)(Dlg, "btnSave").Enabled = True
            Find(Of Button)(Dlg, "btnSave").PerformClick()
        Next
    End Sub

    ''' <summary>Answers the select dialogs; a timer of its own, as a dialog the guard fills may open one (Mono's timer does not re-enter its tick).</summary>
    Private Shared WithEvents Picker As New Timer With {.Interval = 300, .Enabled = True}

    Private Shared Sub Picker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Picker.Tick
        For Each Dlg As BCViews.BCSelect In Application.OpenForms.OfType(Of BCViews.BCSelect).ToArray
            If PickNode IsNot Nothing AndAlso Dlg.Visible Then
                Dim Tree As TreeView = Find(Of TreeView)(Dlg, "trvMain")
                Tree.SelectedNode = Tree.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).First(Function(n) n.Text = PickNode)
                PickNode = Nothing
                Find(Of Button)(Dlg, "btnSelect").PerformClick()
            End If
            If PickRow Is Nothing Then Continue For
            Find(Of TextBox)(Dlg, "txtSelect").Tag = PickRow
            PickRow = Nothing
            Find(Of Button)(Dlg, "btnSelect").PerformClick()
        Next
    End Sub

    ''' <summary>Does what the user does; returns the view it puts on the desktop, if any.</summary>
    Private Shared Function Desktop(ByVal Act As Action) As Control
        Dim Shown As Object = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Shown = e.Form
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Act()
        RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        Return CType(Shown, Control)
    End Function

    ''' <summary>Clicks an item of a list's context menu.</summary>
    Private Shared Sub Click(ByVal List As ListView, ByVal Item As String)
        CType(List.ContextMenuStrip.Items.Find(Item, True)(0), ToolStripMenuItem).PerformClick()
    End Sub

    ''' <summary>The good's price dialog, when it opens, takes good O00002002, the type "Sutartinė kaina" and the price 9.</summary>
    Private Shared Sub FillGoodPrice()
        Fill(GetType(ContractUI.GoodView)) = Sub(d)
                                                 Find(Of BCViews.txtSelect)(d, "txtSGood").BCObjectUIO = LoggedIn.GetObjectUIOtemp("O00002002", False)
                                                 PickNode = "Sutartinė kaina"
                                                 Find(Of Button)(Find(Of BCViews.txtSelect)(d, "txtSType"), "btnSelect").PerformClick()
                                                 Find(Of BCBaseViews.BCTextBoxWithLabel)(d, "txtPrice").TextBox.Text = "9"
                                             End Sub
    End Sub

    Private Shared Function Texts(ByVal List As ListView) As String()
        Return (From i As ListViewItem In List.Items Where i.Tag IsNot Nothing Select i.SubItems(1).Text).ToArray
    End Function

    ''' <summary>Shows a view as the desktop does.</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        Dim Frm As New Form With {.Width = 900, .Height = 700}
        View.Dock = DockStyle.Fill
        Frm.Controls.Add(View)
        Dim Done As Boolean = TypeOf View IsNot ContractUI.ContractView AndAlso TypeOf View IsNot BCCommonUI.frmWordDocument
        If Not Done Then AddHandler CType(CObj(View), BCViews.BCBaseUC).BWorkerComplete, Sub(s, e) Done = True
        Frm.Show()
        Dim Until As Date = Now.AddSeconds(20)
        While Not Done AndAlso Now < Until
            Application.DoEvents()
        End While
        Application.DoEvents()
        Return View
    End Function

    <Fact>
    Public Sub ContractsAreListedByTypeFoundAndDeleted()
        Dim Contracts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")
        ' The seed's type 'Paslaugų sutartis' (type 2), by its key: another test renames it.
        Dim TypeGroup As DataRow = Contracts.GetBCObjectList("").Table.Select("OIDR = 'O30102012'")(0)
        Assert.Equal("O3010100", Contracts.GetIconKey(Contracts.GetBCObjectList(CStr(TypeGroup("ID")), TypeGroup).Table.Rows(0)).Icon)
        Dim Contract As DataRow = Contracts.GetBCObjectList(CStr(TypeGroup("ID")), TypeGroup).Table.Select("Preview LIKE 'S-002%'")(0)
        Assert.Equal(Contract("OIDR"), Contracts.GetBCObjectList("'','','','nuoma'").Table.Rows(0)("OIDR"))
        Assert.Equal(0, Contracts.DeleteBCObject(Contract, False).ErrCode)
        Assert.Empty(Contracts.GetBCObjectList(CStr(TypeGroup("ID")), TypeGroup).Table.Select("Preview LIKE 'S-002%'"))
    End Sub

    <Fact>
    Public Sub ContractSettingIsSavedForTheUser()
        Dim View As ContractUI.ContractSettingsView = Open(New ContractUI.ContractSettingsView With {.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")})
        Find(Of CheckBox)(View, "chkShowMessageForContractSumOver").CheckState = CheckState.Checked
        Find(Of Button)(View, "btnSave").PerformClick()
        Assert.Equal("1", BCSystem2007.BCSystem.BCSettings.GetBCSettings("Contract", "IsShowMessageForContractSumOver", "0", DalriVan.IBCSettings.conSaveSettings.User))
    End Sub

    <Fact>
    Public Sub ContractCardSavesItsSubjectPlansStatusDiscountGoodAndFile()
        Dim Contracts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(Contracts.PrepareBCObjectForDesktop("O30101001"), Control))
        Assert.IsType(Of ContractUI.ContractView)(View)
        Assert.Equal("S-001", Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtNumber").TextBox.Text)
        Assert.Equal(2, Find(Of ListView)(View, "lvwSides").Items.Count)
        Find(Of Control)(View, "txtContractObject").Text = "Serverių priežiūra"
        ' Each tab's "new" item opens its dialog; the user fills it and saves.
        Fill(GetType(ContractUI.ExecutionPlanView)) = Sub(d)
                                                          Find(Of Control)(d, "txtName").Text = "Serverių diegimas"
                                                          PickNode = "Sistemos Administratorius"
                                                          Find(Of Button)(Find(Of BCViews.txtSelect)(d, "txtSManager"), "btnSelect").PerformClick()
                                                      End Sub
        Click(Find(Of ListView)(View, "lvwExecPlan"), "mnuExecPlanNew")
        Fill(GetType(ContractUI.PlanPaymentView)) = Sub(d) Find(Of BCBaseViews.BCTextBoxWithLabel)(d, "txtSum").TextBox.Text = "605"
        Click(Find(Of ListView)(View, "lvwPaymentPlan"), "mnuPlanPaymentNew")
        Fill(GetType(ContractUI.ContractStatusView)) = Sub(d) Find(Of Control)(d, "txtComments").Text = "Pasirašyta"
        Click(Find(Of ListView)(View, "lvwStatus"), "mnuStatusAdd")
        Fill(GetType(ContractUI.DiscountView)) = Sub(d)
                                                     Find(Of BCViews.txtSelect)(d, "txtSDiscountType").BCObjectUIO = LoggedIn.GetObjectUIOtemp("O00016101", False)
                                                     Find(Of BCBaseViews.BCTextBoxWithLabel)(d, "txtDiscountValue").TextBox.Text = "5"
                                                 End Sub
        Click(Find(Of ListView)(View, "lvwDiscount"), "mnuDiscountNew")
        FillGoodPrice()
        Click(Find(Of ListView)(View, "lvwGoods"), "mnuGoodNew")
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath, "sutarties-priedas.txt")
        IO.File.WriteAllText(File, "Priedas")
        Fill(GetType(ContractUI.ExternalFileView)) = Sub(d)
                                                         Find(Of Control)(d, "txtFileName").Text = File
                                                         Find(Of Control)(d, "txtDescription").Text = "Priedas Nr. 1"
                                                     End Sub
        Click(Find(Of ListView)(View, "lvwOtherDocuments"), "mnuOtherDocNew")
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Saved As BCSystem2007.BCObjectUIO = Contracts.GetBCObject("O30101001")
        Assert.Equal("Serverių priežiūra", Saved.Row("ContractObject"))
        Assert.Equal(2, Saved.Ds.Tables("ContractSides").Rows.Count)
        Assert.Equal("Serverių diegimas 1", String.Format("{0} {1}", Saved.Ds.Tables("ContractExecutionPlans").Rows(0)("Name"), Saved.Ds.Tables("ContractExecutionPlans").Rows(0)("UserID")))
        Assert.Equal(605D, CDec(Saved.Ds.Tables("ContractPaymentPlans").Rows(0)("PaymentSum")))
        Assert.Equal("EUR", Saved.Ds.Tables("ContractPaymentPlans").Rows(0)("CurrencyCode"))
        Assert.Equal("Pasirašyta", Saved.Ds.Tables("ContractStatuses").Rows(0)("Comment"))
        Assert.Equal(5D, CDec(Saved.Ds.Tables("ContractDiscounts").Rows(0)("DiscountValue")))
        Assert.Equal("2 1 9", String.Format("{0} {1} {2:0.##}", Saved.Ds.Tables("GoodPrices").Rows(0)("GoodID"), Saved.Ds.Tables("GoodPrices").Rows(0)("GoodPriceTypeID"), Saved.Ds.Tables("GoodPrices").Rows(0)("Price")))
        Assert.Equal("Priedas", Text.Encoding.UTF8.GetString(CType(Saved.Ds.Tables("ContractImages").Rows(0)("Content"), Byte())))
    End Sub

    <Fact>
    Public Sub PlanPaymentOfANewContractIsSavedWithIt()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Contracts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")
        ' The seed's type 'Paslaugų sutartis' (type 2), by its key: another test renames it.
        Dim TypeGroup As DataRow = Contracts.GetBCObjectList("").Table.Select("OIDR = 'O30102012'")(0)
        Dim View As Control = Open(Desktop(Sub() Contracts.GetMenu(New BCViews.BCTreeNode With {.Row = TypeGroup}, New ToolStrip().Items).OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "Nauja sutartis").PerformClick()))
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtNumber").TextBox.Text = "S-010"
        Find(Of Control)(View, "txtContractObject").Text = "Tinklo priežiūra"
        Fill(GetType(ContractUI.PlanPaymentView)) = Sub(d) Find(Of Control)(d, "txtDescription").Text = "Avansas"
        Click(Find(Of ListView)(View, "lvwPaymentPlan"), "mnuPlanPaymentNew")
        Find(Of Button)(View, "btnSave").Enabled = True
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Saved As BCSystem2007.BCObjectUIO = Contracts.GetBCObject(CStr(Contracts.GetBCObjectList(CStr(TypeGroup("ID")), TypeGroup).Table.Select("Preview LIKE 'S-010%'")(0)("OIDR")))
        Assert.Equal("Avansas EUR", String.Format("{0} {1}", Saved.Ds.Tables("ContractPaymentPlans").Rows(0)("PaymentDescription"), Saved.Ds.Tables("ContractPaymentPlans").Rows(0)("CurrencyCode")))
    End Sub

    <Fact>
    Public Sub TradeDocumentIsConnectedAndDisconnected()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O3010100").PrepareBCObjectForDesktop("O30101003"), Control))
        Dim Docs As ListView = Find(Of ListView)(View, "lvwDocuments")
        PickRow = LoggedIn.GetObjectUI("O1000200").GetBCObjectList("O1000200", "'','PR-0001','sa'").Table.Rows(0)
        Click(Docs, "mnuTradeDocConnect")
        Assert.Equal({"BND PR-0001"}, Texts(Docs))
        Docs.Items.Cast(Of ListViewItem).First(Function(i) i.Tag IsNot Nothing).Selected = True
        Click(Docs, "mnuTradeDocDisconnect")
        Assert.Empty(Texts(Docs))
        Assert.Empty(LoggedIn.GetObjectUI("O3010100").Properties("GetContractDocumentDetails", "'O30101003'").Table.Rows)
    End Sub

    <Fact>
    Public Sub NewSaleOfTheContractIsLinkedToItWhenSaved()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O3010100").PrepareBCObjectForDesktop("O30101004"), Control))
        PickRow = LoggedIn.GetObjectUIOtemp("O10002003", False).Row
        Dim Sale As Control = Open(Desktop(Sub() Click(Find(Of ListView)(View, "lvwDocuments"), "mnuTradeDocNew")))
        Find(Of Button)(Sale, "btnSave").Enabled = True
        Find(Of Button)(Sale, "btnSave").PerformClick()
        Application.DoEvents()
        Assert.Single(LoggedIn.GetObjectUI("O3010100").Properties("GetContractDocumentDetails", "'O30101004'").Table.Rows)
    End Sub

    ''' <summary>An order made from the contract adds its sum less VAT to the offers' sum, with its VAT beside it.</summary>
    <Fact>
    Public Sub OrderOfTheContractAddsItsSumLessVATToTheOffersSum()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O3010100").PrepareBCObjectForDesktop("O30101001"), Control))
        PickRow = LoggedIn.GetObjectUIOtemp("O10002004", False).Row
        Dim Order As BCViews.BCBaseUC = CType(Open(Desktop(Sub() Click(Find(Of ListView)(View, "lvwDocuments"), "mnuTradeDocNew"))), BCViews.BCBaseUC)
        ' 2 h of the service Konsultacija at 50: 100 and 21 VAT.
        Dim Line As DataRow = CType(Order.BCObjectUIO, TradeUI.DocumentsUIO).AddDocumentItem()
        For Each Field As KeyValuePair(Of String, Object) In New Dictionary(Of String, Object) From {{"GoodID", 3}, {"Amount", 2}, {"AmountMeasure", 2}, {"AmountFlag", 0}, {"Price", 50}, {"LocationID", 1}}
            Line(Field.Key) = Field.Value
        Next
        CType(Order.BCObjectUIO, TradeUI.DocumentsUIO).ReCalculateAdditionalValues()
        Find(Of Button)(Order, "btnSave").Enabled = True
        Find(Of Button)(Order, "btnSave").PerformClick()
        View.FindForm.Dispose()
        View = Open(CType(LoggedIn.GetObjectUI("O3010100").PrepareBCObjectForDesktop("O30101001"), Control))
        Assert.Equal({String.Format("{0:#0.00}", 100D), String.Format("{0:#0.00}", 21D)}, {Find(Of Control)(View, "txtOfferSum").Text, Find(Of Control)(View, "txtOfferVATSum").Text})
    End Sub

    <Fact>
    Public Sub SalesOfTheContractAreSummedInItsActualInfo()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O3010100").PrepareBCObjectForDesktop("O30101001"), Control))
        For Each Number As String In {"PR-0001", "PR-0002"}
            PickRow = LoggedIn.GetObjectUI("O1000200").GetBCObjectList("O1000200", "'','" & Number & "','sa'").Table.Rows(0)
            Click(Find(Of ListView)(View, "lvwDocuments"), "mnuTradeDocConnect")
        Next
        View.FindForm.Dispose()
        ' Reopened, its actual info adds up both sales with VAT: (20 + 100) x 1.21.
        View = Open(CType(LoggedIn.GetObjectUI("O3010100").PrepareBCObjectForDesktop("O30101001"), Control))
        Assert.Contains(String.Format("Pardavimo dokumentų suma: {0:#0.00}", 145.2D), From i As ListViewItem In Find(Of ListView)(View, "lvwActualInfo").Items Select i.Text)
    End Sub

    <Fact>
    Public Sub ContractIsPrintedFromAWordTemplateAndListedInItsTexts()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Contracts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")
        Dim NumberTag As String = Contracts.GetBCObject("O30101004").PrintableDocumentTags(True).plainTags.First(Function(t) t.Key = "Contract").plainTags.First(Function(t) t.FieldName = "ContractNumber").TAG
        ' A Word template made on a fresh database: "Naujas Word šablonas" on the contracts' templates folder opens the editor, where it is typed and saved.
        Dim Export As BCCommonUI.ExportUIO = LoggedIn.GetObjectUI("O0005000")
        Dim Folder As DataRow = Export.GetBCObjectList("O3010100Templ").Table.Select("OIDR = 'O0005000T'")(0)
        Dim Editor As Control = Open(Desktop(Sub() Export.GetMenu(New BCViews.BCTreeNode With {.Row = Folder}, New ToolStrip().Items).OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "Naujas Word šablonas").PerformClick()))
        Find(Of BCCommonUI.WinWordControl)(Editor, "WinWordControl").document.Content.Text = "Sutartis Nr. " & NumberTag
        Find(Of BCBaseViews.BCTextBoxWithLabel)(Editor, "txtlName").TextBox.Text = "Paslaugų sutarties šablonas"
        Find(Of Button)(Editor, "btnSave").PerformClick()
        Editor.FindForm.Dispose()
        PickRow = Export.GetBCObjectList(CStr(Folder("OIDR")), Folder).Table.Select("Preview = 'Paslaugų sutarties šablonas'")(0)
        ' The type names no template: "Parodyti/Spausdinti" lets the user pick one and opens the new text in the Word editor.
        Dim View As Control = Open(CType(Contracts.PrepareBCObjectForDesktop("O30101004"), Control))
        Dim Text As Control = Open(Desktop(Sub() Find(Of Button)(View, "btnPrint").PerformClick()))
        Assert.IsType(Of BCCommonUI.frmWordDocument)(Text)
        Find(Of Button)(Text, "btnSave").Enabled = True
        Find(Of Button)(Text, "btnSave").PerformClick()
        Application.DoEvents()
        Dim Saved As BCSystem2007.BCObjectUIO = Export.GetObjectUIOByFOIDR("O30101004")
        Using Doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(New IO.MemoryStream(CType(Saved.Row("ImageContent"), Byte())), False)
            Assert.Contains("Sutartis Nr. S-004", Doc.MainDocumentPart.Document.Body.InnerText)
        End Using
        ' Closed here: the Word editor's finalizer would pump window messages after the display is gone.
        Text.FindForm.Dispose()
        ' The contract's content tab lists it.
        View = Open(CType(Contracts.PrepareBCObjectForDesktop("O30101004"), Control))
        Assert.Equal(Saved.Row("Name"), Find(Of ListView)(View, "lvwContent").Items(0).Text)
    End Sub

    <Fact>
    Public Sub ContractTypeIsRenamedInItsGroup()
        Dim Types As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010201")
        Dim Group As DataRow = Types.GetBCObjectList("").Table.Select("Preview = 'Pardavimo sutartys'")(0)
        Dim Item As DataRow = Types.GetBCObjectList(CStr(Group("OIDR")), Group).Table.Rows(0)
        Dim View As Control = Open(CType(Types.PrepareBCObjectForDesktop(CStr(Item("OIDR"))), Control))
        Assert.IsType(Of ContractUI.ContractTypeView)(View)
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Nuomos sutartis"
        Find(Of Button)(View, "btnSave").PerformClick()
        Assert.Equal("Nuomos sutartis", Types.GetBCObjectList(CStr(Group("OIDR")), Group).Table.Rows(0)("Preview"))
        Assert.Equal("Pardavimo sutartys", Types.GetBCObject(CStr(Item("OIDR"))).Row("ParentCode"))
    End Sub

    ''' <summary>New, pressed on a type with a printing templates group, shows the new type's empty printing selector.</summary>
    <Fact>
    Public Sub NewTypeAfterOneWithPrintingTemplatesShowsNone()
        Dim Types As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010201")
        Dim Group As DataRow = Types.GetBCObjectList("").Table.Select("Preview = 'Pardavimo sutartys'")(0)
        Dim View As BCViews.BCBaseUC = CType(Types.PrepareBCObjectForDesktop(CStr(Types.GetBCObjectList(CStr(Group("OIDR")), Group).Table.Rows(0)("OIDR"))), BCViews.BCBaseUC)
        View.BCObjectUIO.Fields("DocumentExportTemplatesGroupOIDR") = "O00050001"
        NewEmptiesThePrintingTemplatesGroup(Open(View))
    End Sub

    <Fact>
    Public Sub ContractContentListsItsTextsDates()
        ' No view exists yet when the text is saved: WinForms' context is set first, as making a view sets it, so that no work the
        ' save starts is left to xunit's context, which waits for it after the test (and hung here after another test's views).
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        ' A text of the contract (a document made for it), saved with its creation and update dates.
        Dim Text As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0005000").GetBCObject(String.Empty)
        With Text.Row
            .Item("FOID") = "O3010100" : .Item("FOIDR") = "O30101003" : .Item("TYPE") = "DOCWORD" : .Item("Name") = "Kavos tiekimo sutartis"
        End With
        Assert.Equal(0, Text.Save().ErrCode)
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O3010100").PrepareBCObjectForDesktop("O30101003"), Control))
        Dim Item As ListViewItem = Find(Of ListView)(View, "lvwContent").Items(0)
        Assert.Equal({String.Format("{0:yyyy.MM.dd HH:mm}", Text.Row("CreationDate")), String.Format("{0:yyyy.MM.dd HH:mm}", Text.Row("UpdateDate"))},
                     {Item.SubItems(1).Text, Item.SubItems(3).Text})
    End Sub

    <Fact>
    Public Sub NewContractOfANumberedTypeGetsTheTypesNextNumber()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        ' Sutarčių tipai: a new type beside 'Paslaugų sutartis', numbered by its prefix and then its number from 12.
        Dim Types As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010201")
        Dim Group As DataRow = Types.GetBCObjectList("").Table.Select("Preview = 'Pardavimo sutartys'")(0)
        Dim TypeCard As Control = Open(CType(Types.PrepareBCObjectForDesktop(CStr(Types.GetBCObjectList(CStr(Group("OIDR")), Group).Table.Rows(0)("OIDR"))), Control))
        Find(Of Button)(TypeCard, "btnNew").PerformClick()
        Find(Of BCBaseViews.BCTextBoxWithLabel)(TypeCard, "txtName").TextBox.Text = "Vidaus paslaugos"
        Dim Parts As CheckedListBox = Find(Of CheckedListBox)(TypeCard, "CheckedListBox")
        Parts.SelectedIndex = 3
        Find(Of Button)(TypeCard, "btnUp").PerformClick()
        Parts.SetItemChecked(2, True)
        Parts.SetItemChecked(3, True)
        Find(Of TextBox)(TypeCard, "txtPrefix").Text = "VP-"
        Find(Of TextBox)(TypeCard, "txtMinimal").Text = "12"
        Assert.Equal("VP--12", Find(Of TextBox)(TypeCard, "txtExample").Text)
        Find(Of Button)(TypeCard, "btnSave").Enabled = True
        Find(Of Button)(TypeCard, "btnSave").PerformClick()
        ' Sutartys > 'Nauja sutartis' with that type picked; saved, the card's 'Nauja' numbers the next one.
        Dim Contracts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")
        Dim View As Control = Open(Desktop(Sub() Contracts.GetMenu(New BCViews.BCTreeNode, New ToolStrip().Items).OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "Nauja sutartis").PerformClick()))
        PickRow = Types.GetBCObjectList(CStr(Group("OIDR")), Group).Table.Select("Preview = 'Vidaus paslaugos'")(0)
        Find(Of Button)(Find(Of BCViews.txtSelect)(View, "txtSContractType"), "btnSelect").PerformClick()
        Dim Number As TextBox = Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtNumber").TextBox
        Assert.Equal("VP--12", Number.Text)
        Find(Of Button)(View, "btnSave").Enabled = True
        Find(Of Button)(View, "btnSave").PerformClick()
        Find(Of Button)(View, "btnNew").PerformClick()
        Assert.Equal("VP--13", Number.Text)
    End Sub

    <Fact>
    Public Sub ContractStatusKeepsItsOwnEndDate()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Contracts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")
        Dim View As Control = Open(CType(Contracts.PrepareBCObjectForDesktop("O30101003"), Control))
        Fill(GetType(ContractUI.ContractStatusView)) = Sub(d)
                                                           Find(Of BCBaseViews.BCDate)(d, "DateTo").Value = New Date(2028, 11, 30)
                                                           Find(Of BCBaseViews.BCDate)(d, "DateTo").Checked = True
                                                       End Sub
        Click(Find(Of ListView)(View, "lvwStatus"), "mnuStatusAdd")
        Find(Of Button)(View, "btnSave").Enabled = True
        Find(Of Button)(View, "btnSave").PerformClick()
        View.FindForm.Dispose()
        View = Open(CType(Contracts.PrepareBCObjectForDesktop("O30101003"), Control))
        Assert.Equal(String.Format("Galioja iki {0:d}", New Date(2028, 11, 30)), Find(Of ListView)(View, "lvwStatus").Items(0).SubItems(2).Text)
    End Sub

    <Fact>
    Public Sub NewDocumentBasedOnTheSelectedSaleTakesItsLinesAndClient()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O3010100").PrepareBCObjectForDesktop("O30101003"), Control))
        Dim Docs As ListView = Find(Of ListView)(View, "lvwDocuments")
        ' A service sale, and a stock good's sale: its line takes the good's lot that has a rest (purchase line 1).
        For Each Based As String() In {({"PR-0002", "O00001003 Konsultacija 2 "}), ({"PR-0001", "O00001003 Kava 2 1"})}
            PickRow = LoggedIn.GetObjectUI("O1000200").GetBCObjectList("O1000200", "'','" & Based(0) & "','sa'").Table.Rows(0)
            Click(Docs, "mnuTradeDocConnect")
            Docs.Items.Cast(Of ListViewItem).First(Function(i) i.Tag IsNot Nothing).Selected = True
            PickRow = LoggedIn.GetObjectUIOtemp("O10002003", False).Row
            Dim Sale As BCSystem2007.BCObjectUIO = CType(Open(Desktop(Sub() Click(Docs, "mnuTradeDocBasedOnContext"))), BCViews.BCBaseUC).BCObjectUIO
            Assert.Equal({Based(1)}, From Line As DataRow In Sale.Ds.Tables("Sales").Rows Select String.Format("{0} {1} {2:0} {3}", Sale.Row("AddresseeOIDR"), Line("GoodName"), Line("Amount"), Line("PurchaseID")))
            Click(Docs, "mnuTradeDocDisconnect")
        Next
    End Sub

    ''' <summary>A good's price deleted from a saved contract leaves the card to be saved, and Save drops it.</summary>
    <Fact>
    Public Sub GoodDeletedFromASavedContractIsSaved()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Contracts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")
        Dim View As Control = Open(CType(Contracts.PrepareBCObjectForDesktop("O30101004"), Control))
        FillGoodPrice()
        Click(Find(Of ListView)(View, "lvwGoods"), "mnuGoodNew")
        Find(Of Button)(View, "btnSave").PerformClick()
        View.FindForm.Dispose()
        View = Open(CType(Contracts.PrepareBCObjectForDesktop("O30101004"), Control))
        Dim Goods As ListView = Find(Of ListView)(View, "lvwGoods")
        Goods.Items(0).Selected = True
        Click(Goods, "mnuGoodDelete")
        Assert.True(Find(Of Button)(View, "btnSave").Enabled)
        Find(Of Button)(View, "btnSave").PerformClick()
        Assert.Empty(Contracts.GetBCObject("O30101004").Ds.Tables("GoodPrices").Rows)
    End Sub

    ''' <summary>A new contract's side can be deleted, and an empty party's line offers no Delete.</summary>
    <Fact>
    Public Sub SideOfANewContractIsDeletedButNotAnEmptyParty()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Contracts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")
        Dim View As Control = Open(Desktop(Sub() Contracts.GetMenu(New BCViews.BCTreeNode, New ToolStrip().Items).OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "Nauja sutartis").PerformClick()))
        Dim Sides As ListView = Find(Of ListView)(View, "lvwSides")
        Dim Delete As ToolStripItem = Sides.ContextMenuStrip.Items.Find("mnuSideDelete", True)(0)
        ' Line 0 is the customer party with no side yet; line 1 is the own company, the new contract's executor.
        For Each Line As Integer In {0, 1}
            Sides.SelectedItems.Clear()
            Sides.Items(Line).Selected = True
            Sides.ContextMenuStrip.Show(Sides, Drawing.Point.Empty)
            Sides.ContextMenuStrip.Close()
            Assert.Equal(Line = 1, Delete.Enabled)
        Next
        Delete.PerformClick()
        Assert.Null(Sides.Items(1).Tag)
    End Sub

End Class
