Imports Xunit
Imports System.Windows.Forms

''' <summary>CRMUI's contacts catalogue with its preview filters, the contact card with its print and Word export, the client centre, and the task types with their states.</summary>
Public Class CRMTests

    ''' <summary>A message box the program shows meanwhile is printed and closed (a test must not wait on one).</summary>
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}

    ''' <summary>The test's answers to the modal dialogs the program shows, by type: each runs once its dialog is shown and its
    ''' message loop idle (so an answer may wait for the dialog's lists and open another dialog).</summary>
    Private Shared ReadOnly Answers As New Dictionary(Of Type, Action(Of Form))

    Shared Sub New()
        AddHandler Application.Idle, Sub(s, e)
                                         For Each Frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso Answers.ContainsKey(f.GetType)).ToArray
                                             Dim Act As Action(Of Form) = Answers(Frm.GetType)
                                             Answers.Remove(Frm.GetType)
                                             Act(Frm)
                                         Next
                                     End Sub
    End Sub

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        ' The attachment dialog of a dropped file gets its note and is saved, as the user does.
        For Each Frm As CRMUI.frmContactAttachment In Application.OpenForms.OfType(Of CRMUI.frmContactAttachment).ToArray
            Find(Of TextBox)(Frm, "txtNote").Text = "Kliento pasiūlymas"
            Find(Of Button)(Frm, "btnSave").PerformClick()
        Next
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToArray
            Console.WriteLine("MESSAGE BOX: " & String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                                  Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Frm.Close()
        Next
    End Sub

    ''' <summary>Shows a view as the desktop does.</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        Dim Frm As Form = TryCast(View, Form)
        If Frm Is Nothing Then
            Frm = New Form With {.Width = 900, .Height = 700}
            View.Dock = DockStyle.Fill
            Frm.Controls.Add(View)
        End If
        ' The views that load in the background are ready once their worker completes.
        Dim Done As Boolean = TypeOf View IsNot CRMUI.ContactView AndAlso TypeOf View IsNot CRMUI.ContactCenterView AndAlso TypeOf View IsNot BCCommonUI.frmWordDocument
        If Not Done Then AddHandler CType(CObj(View), DalriVan.IDesktopForm).BWorkerComplete, Sub(s, e) Done = True
        Frm.Show()
        Dim Until As Date = Now.AddSeconds(20)
        While Not Done AndAlso Now < Until
            Application.DoEvents()
        End While
        Application.DoEvents()
        Return View
    End Function

    ''' <summary>The form the program puts on the desktop while Action runs.</summary>
    Private Shared Function PutOnDesktop(ByVal Action As Action) As Control
        Dim Opened As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Opened = CType(e.Form, Control)
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Action()
        WaitUntil(Function() Opened IsNot Nothing)
        RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        Return Opened
    End Function

    ''' <summary>Picks an item in a selector's dialog (BCSelect) as the user does: the nodes whose texts start so, each group opened
    ''' as a double-click opens it, then its select button.</summary>
    Private Shared Sub Pick(ByVal Selector As BCViews.txtSelect, ByVal ParamArray Path As String())
        Answers(GetType(BCViews.BCSelect)) = Sub(Dlg)
                                                 Dim All As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Nothing
                                                 All = Function(Nodes) Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(All(n.Nodes)))
                                                 Dim Tree As TreeView = Find(Of TreeView)(Dlg, "trvMain")
                                                 For Each Text As String In Path
                                                     WaitUntil(Function() All(Tree.Nodes).Any(Function(n) n.Text.StartsWith(Text)))
                                                     Tree.SelectedNode = All(Tree.Nodes).FirstOrDefault(Function(n) n.Text.StartsWith(Text))
                                                     If Tree.SelectedNode Is Nothing Then Exit For
                                                     If Text IsNot Path.Last Then CType(CType(Dlg, BCViews.BCSelect).BCSideView, BCViews.BCSideView).RefreshNode(CType(Tree.SelectedNode, BCViews.BCTreeNode))
                                                 Next
                                                 If Tree.SelectedNode Is Nothing Then Dlg.Close() Else Find(Of Button)(Dlg, "btnSelect").PerformClick()
                                             End Sub
        Find(Of Button)(Selector, "btnSelect").PerformClick()
    End Sub

    <Fact>
    Public Sub ContactsAreListedInTheirProjectAndFilteredByThePreview()
        Dim Contacts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000100")
        Dim Project As DataRow = Contacts.GetBCObjectList("").Table.Select("Preview = 'Pardavimai'")(0)
        Dim Contact As DataRow = Contacts.GetBCObjectList("", Project).Table.Select("Preview LIKE '00000001%'")(0)
        Assert.Equal("Contact", Contacts.GetIconKey(Contact).Icon)
        Dim Settings As CRMUI.ContactUIO.strCRMPreviewSettings = CRMUI.ContactUIO.CRMPreviewSettings
        Settings.CRMPreview.IsPreviewNonCompleted = False
        CRMUI.ContactUIO.CRMPreviewSettings = Settings
        Try
            Assert.Empty(Contacts.GetBCObjectList("", Project).Table.Rows)
        Finally
            Settings.CRMPreview.IsPreviewNonCompleted = True
            CRMUI.ContactUIO.CRMPreviewSettings = Settings
        End Try
    End Sub

    <Fact>
    Public Sub ANewContactIsMadeUnderAProjectNode()
        Dim Contacts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000100")
        Dim Project As DataRow = Contacts.GetBCObjectList("").Table.Select("Preview = 'Pardavimai'")(0)
        ' The side view hands a node's menu to the object that the node's OIDR begins with.
        Dim Menu As New ContextMenuStrip
        LoggedIn.GetObjectUI(CStr(Project("OIDR")).Substring(0, 8)).GetMenu(New BCViews.BCTreeNode With {.Row = Project}, Menu.Items)
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Card As Control = Open(PutOnDesktop(Sub() Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Naujas kontaktas").PerformClick()))
        Pick(Find(Of BCViews.txtSelect)(Card, "txtSSource"), "Internetas")
        Pick(Find(Of BCViews.txtSelect)(Card, "txtSClient"), "Klientai", "UAB ""Klientas""")
        ' The project fills the contact from the client's main address and contact person.
        Dim Contact As DataRow = CType(Card, BCViews.BCBaseUC).BCObjectUIO.Row
        Assert.Equal({1, 1}, {CInt(Contact("ClientAddressID")), CInt(Contact("ClientContactPersonID"))})
        Find(Of BCBaseViews.BCTextBox)(Card, "txtInformation").Text = "Paroda"
        Find(Of Button)(Card, "btnSave").PerformClick()
        Assert.Contains("00000002 UAB ""Klientas"" Paroda", From r As DataRow In Contacts.GetBCObjectList("", Project).Table.Rows Select CStr(r("Preview")))
    End Sub

    <Fact>
    Public Sub ContactCardSavesADroppedFileAsAnAttachment()
        Dim Contacts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000100")
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(Contacts.PrepareBCObjectForDesktop("O30001001"), Control))
        Assert.IsType(Of CRMUI.ContactView)(View)
        Assert.Equal("00000001-P", Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtNumber").TextBox.Text)
        Assert.Equal("Pardavimai", Find(Of Control)(View, "lblProjectName").Text)
        ' A file dropped on the documents list goes through the attachment dialog (Guard saves it) into the list and the database.
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath, "Pasiulymas.txt")
        IO.File.WriteAllText(File, "Pasiūlymas")
        Dim Documents As ListView = Find(Of ListView)(View, "lvwDocuments")
        ' The sale linked to the contact is listed with its sum and debt.
        Assert.Contains("Pardavimas, suma: 121, skola: 121", Documents.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "BND PR-0002").SubItems(1).Text)
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Documents,
            {New DragEventArgs(New DataObject(File), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
        Assert.Equal("Kliento pasiūlymas", Documents.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Pasiulymas.txt").SubItems(1).Text)
        Dim Saved As DataRow = Contacts.Properties("GetCRMImages", "1").Table.Select("Name = 'Pasiulymas.txt'")(0)
        Assert.Equal(IO.File.ReadAllBytes(File), Contacts.Properties("GetCRMImage", CStr(Saved("ID"))).Row("Content"))
    End Sub

    <Fact>
    Public Sub TaskIsAddedToTheContactFromTheCardsTaskMenu()
        Dim Contacts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000100")
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(Contacts.PrepareBCObjectForDesktop("O30001001"), Control))
        ' A right-click on the tasks tab's list offers the project's task types that have states; the task dialog saves the new task.
        Find(Of TabControl)(View, "tcContact").SelectedTab = Find(Of TabPage)(View, "tbpContactTasks")
        Dim Menu As ContextMenuStrip = Find(Of ListView)(View, "lvwTasks").ContextMenuStrip
        GetType(ContextMenuStrip).GetMethod("OnOpening", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Menu, {New System.ComponentModel.CancelEventArgs})
        Dim Add As ToolStripMenuItem = CType(Menu.Items(0), ToolStripMenuItem)
        Assert.StartsWith("Skambutis", Add.DropDownItems.Cast(Of ToolStripItem).Single.Text)
        ' The dialog's priority combo draws its items with the program's shared 16-pixel icons (BCMainUI.IList16).
        Dim Drawn As Exception = Nothing
        Answers(GetType(CRMUI.ContactTaskView)) = Sub(Dlg)
                                                     Dim Priority As ComboBox = Find(Of ComboBox)(Dlg, "cmbPriority")
                                                     Try
                                                         Using Bmp As New Drawing.Bitmap(100, 20), G As Drawing.Graphics = Drawing.Graphics.FromImage(Bmp)
                                                             GetType(ComboBox).GetMethod("OnDrawItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Priority, {New DrawItemEventArgs(G, Priority.Font, New Drawing.Rectangle(0, 0, 100, 20), 2, DrawItemState.None)})
                                                         End Using
                                                     Catch ex As Reflection.TargetInvocationException
                                                         Drawn = ex.InnerException
                                                     End Try
                                                     Find(Of TextBox)(Dlg, "txtDescription").Text = "Išsiųsti sutartį"
                                                     Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                 End Sub
        Add.DropDownItems(0).PerformClick()
        Assert.Null(Drawn)
        View.FindForm.Dispose()
        ' The contact opened again lists the task with its type and first state, and among its open tasks.
        View = Open(CType(Contacts.PrepareBCObjectForDesktop("O30001001"), Control))
        Dim Added As ListViewItem = Find(Of ListView)(View, "lvwTasks").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Išsiųsti sutartį")
        Assert.StartsWith("Skambutis", Added.Text)
        Assert.Equal("Naujas", Added.SubItems(2).Text)
        Assert.Contains("Išsiųsti sutartį", From i As ListViewItem In Find(Of ListView)(View, "lvwActual").Items Where i.SubItems.Count > 1 Select i.SubItems(1).Text)
        View.FindForm.Dispose()
    End Sub

    <Fact>
    Public Sub TaskWithItsFinalStateDatedIsNoLongerOpen()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O3000100").PrepareBCObjectForDesktop("O30001001"), Control))
        Find(Of TabControl)(View, "tcContact").SelectedTab = Find(Of TabPage)(View, "tbpContactTasks")
        ' The task dialog dates the undated states up to the final one (the last listed: 'Baigtas', or a state another test added
        ' after it; a state is dated only after the one before it), or undates the final one, and saves.
        Dim Finish = Sub(Dated As Boolean)
                         Answers(GetType(CRMUI.ContactTaskView)) = Sub(Dlg)
                                                                      Find(Of TextBox)(Dlg, "txtDescription").Text = "Pasirašyti sutartį"
                                                                      Dim States As ListView = Find(Of ListView)(Dlg, "lvwSatuses")
                                                                      Dim Last As ListViewItem = States.Items(States.Items.Count - 1)
                                                                      For Each State As ListViewItem In If(Dated, States.Items.Cast(Of ListViewItem).Where(Function(i) i.SubItems("Date").Text.Length = 0).ToArray, {Last})
                                                                          States.SelectedItems.Clear()
                                                                          State.Selected = True
                                                                          GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(States, {EventArgs.Empty})
                                                                          ' Its date box ticked, or cleared, by a click (the click's MouseUp tells the view).
                                                                          Dim Picker As DateTimePicker = Find(Of BCViews.BCDate)(Dlg, "dtpStatusDate").DateTimePicker
                                                                          GetType(Control).GetMethod("OnMouseEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Picker, {EventArgs.Empty})
                                                                          Picker.Checked = Dated
                                                                          GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Picker, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                                                                      Next
                                                                      Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                                  End Sub
                     End Sub
        Dim Menu As ContextMenuStrip = Find(Of ListView)(View, "lvwTasks").ContextMenuStrip
        GetType(ContextMenuStrip).GetMethod("OnOpening", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Menu, {New System.ComponentModel.CancelEventArgs})
        Finish(True)
        CType(Menu.Items(0), ToolStripMenuItem).DropDownItems(0).PerformClick()
        Dim IsOpen As Func(Of Boolean) = Function() (From i As ListViewItem In Find(Of ListView)(View, "lvwActual").Items Where i.SubItems.Count > 1 Select i.SubItems(1).Text).Contains("Pasirašyti sutartį")
        Assert.False(IsOpen())
        ' Nor does the client centre count it among the client's open tasks.
        Dim Centre As Control = ClientCentre()
        Dim Actuals As ListView = Find(Of ListView)(Centre, "lvwActuals")
        FindInCentre(Centre, "UAB ""Klientas""")
        WaitUntil(Function() Actuals.Items.Count > 3)
        Assert.DoesNotContain(Actuals.Items.Cast(Of ListViewItem), Function(i) i.Text.EndsWith("Aprašymas:Pasirašyti sutartį"))
        Centre.FindForm.Dispose()
        ' Undated again from the card's task list, the task is open again.
        Dim Tasks As ListView = Find(Of ListView)(View, "lvwTasks")
        Tasks.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Pasirašyti sutartį").Selected = True
        Finish(False)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tasks, {EventArgs.Empty})
        Assert.True(IsOpen())
        View.FindForm.Dispose()
    End Sub

    <Fact>
    Public Sub ContactIsPrintedAndExportedToItsProjectsWordTemplate()
        Dim Contacts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000100")
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Export As BCCommonUI.ExportUIO = LoggedIn.GetObjectUI("O0005000")
        Dim NumberTag As String = Contacts.GetBCObject("O30001001").PrintableDocumentTags(True).plainTags.First(Function(t) t.Key = "O3000100").plainTags.First(Function(t) t.FieldName = "Number").TAG
        ' The project's Word template, as "new Word template" makes it.
        Dim Template As BCSystem2007.BCObjectUIO = Export.GetBCObject(String.Empty)
        With Template.Row
            .Item("FOID") = "O3000100" : .Item("TYPE") = BCCommonUI.ExportUIO.conTypeWordTemplate : .Item("Name") = "Kontakto kortelė"
            .Item("ImageContent") = WordFile("Kontaktas " & NumberTag)
        End With
        Assert.Equal(0, Template.Save().ErrCode)
        Dim Project As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000204").GetBCObject("O30002041")
        Project.Fields("DocumentTemplateID") = Template.Row("ID")
        Assert.Equal(0, Project.Save().ErrCode)
        Dim View As Control = Open(CType(Contacts.PrepareBCObjectForDesktop("O30001001"), Control))
        ' "Perkelti į WORD" opens the document made from the template in the Word editor; its Save stores it for the contact.
        Dim Word As Control = Open(PutOnDesktop(Sub() Find(Of Button)(View, "btnExportToWord").PerformClick()))
        Assert.IsType(Of BCCommonUI.frmWordDocument)(Word)
        Dim Save As Button = Find(Of Button)(Word, "btnSave")
        Save.Enabled = True
        Save.PerformClick()
        Using Doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(New IO.MemoryStream(CType(Export.GetObjectUIOByFOIDR("O30001001").Row("ImageContent"), Byte())), False)
            Assert.Contains("Kontaktas 00000001-P", Doc.MainDocumentPart.Document.Body.InnerText)
        End Using
        Word.FindForm.Dispose()
        ' Print shows the task card in the report preview.
        Find(Of Button)(View, "btnPrint").PerformClick()
        Dim Preview As ReportUI.rptReport = Application.OpenForms.OfType(Of ReportUI.rptReport).Last
        Assert.Contains("00000001-P", Find(Of DataDynamics.ActiveReports.Viewer.Viewer)(Preview, "rptViewer").ReportViewer.Text)
        Preview.Close()
    End Sub

    ''' <summary>The client centre as the CRM tree's "Kliento centras" puts it on the desktop.</summary>
    Private Shared Function ClientCentre() As Control
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Menu As New ContextMenuStrip
        LoggedIn.GetObjectUI("O3000100").GetMenu(New BCViews.BCTreeNode, Menu.Items)
        Return Open(PutOnDesktop(Sub() Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Kliento centras").PerformClick()))
    End Function

    ''' <summary>The client centre's find, as Enter in its text box starts it.</summary>
    Private Shared Sub FindInCentre(ByVal Centre As Control, ByVal Text As String)
        Dim Box As TextBox = Find(Of TextBox)(Centre, "txtFind")
        Box.Text = Text
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub ClientCentreFindsTheClientWithItsTasksAndContracts()
        Dim Centre As Control = ClientCentre()
        Assert.IsType(Of CRMUI.ContactCenterView)(Centre)
        Dim Actuals As ListView = Find(Of ListView)(Centre, "lvwActuals")
        ' The client is found by its name: the actual list shows the firm, its open tasks, contracts and repairs.
        FindInCentre(Centre, "UAB ""Klientas""")
        WaitUntil(Function() Actuals.Items.Count > 3)
        Dim Lines As String() = Actuals.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
        Assert.Equal("UAB ""Klientas""", Lines(0))
        Assert.Contains(Lines, Function(l) l.StartsWith("00000001-P    Įvykdyti iki:2026.02.05 10:00    Aprašymas:Paskambinti dėl pasiūlymo"))
        Assert.Contains(Lines, Function(l) l.StartsWith("S-001(Galiojanti)"))
        Assert.Contains("Remontai: 0", Lines)
        ' The tasks tab lists the client's contact with its task of the period.
        Dim Tasks As ListView = Find(Of ListView)(Centre, "lvwTasks")
        Find(Of TabControl)(Centre, "tcMain").SelectedTab = Find(Of TabPage)(Centre, "tbpTasks")
        Dim Period As BCBaseViews.BCPeriod = Find(Of BCBaseViews.BCPeriod)(Centre, "PeriodTasks")
        Period.DateFrom = #2/1/2026# : Period.DateTo = #2/28/2026#
        Find(Of Button)(Centre, "btnTaskRefresh").PerformClick()
        WaitUntil(Function() Tasks.Items.Count > 0 AndAlso TypeOf Tasks.Items(0).Tag Is DataRow)
        Assert.Equal("00000001-P", Tasks.Items(0).SubItems(4).Text)
        ' Its "Pridėti" offers the projects to start the client's new contact in.
        Tasks.Items(0).Selected = True
        GetType(ContextMenuStrip).GetMethod("OnOpening", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tasks.ContextMenuStrip, {New System.ComponentModel.CancelEventArgs})
        Dim Add As ToolStripMenuItem = Tasks.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "Pridėti")
        Assert.True(Add.Enabled)
        Assert.Contains("Pardavimai", From i As ToolStripItem In Add.DropDownItems Select i.Text)
    End Sub

    <Fact>
    Public Sub ClientCentreStartsAContactForTheClientUnderAPickedProject()
        Dim Centre As Control = ClientCentre()
        Dim Actuals As ListView = Find(Of ListView)(Centre, "lvwActuals")
        FindInCentre(Centre, "UAB ""Klientas""")
        WaitUntil(Function() Actuals.Items.Count > 3)
        ' The client's task offers "Nauja užduotis" with the projects; a project's item puts the client's new contact in it on the desktop.
        Actuals.Items.Cast(Of ListViewItem).First(Function(i) i.Text.StartsWith("00000001-P")).Selected = True
        GetType(ContextMenuStrip).GetMethod("OnOpening", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Actuals.ContextMenuStrip, {New System.ComponentModel.CancelEventArgs})
        Dim NewTask As ToolStripMenuItem = Actuals.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "Nauja užduotis")
        Dim Card As CRMUI.ContactView = Open(PutOnDesktop(Sub() NewTask.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Pardavimai").PerformClick()))
        Assert.Equal({1, 3}, {CInt(Card.BCObjectUIO.Row("ProjectID")), CInt(Card.BCObjectUIO.Row("FirmID"))})
        ' The new card's project switch lists the projects with its own checked.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Find(Of Label)(Card, "lblProject"), {EventArgs.Empty})
        Dim Projects As ContextMenuStrip = CType(GetType(CRMUI.ContactView).GetProperty("mnuProject", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Card), ContextMenuStrip)
        Assert.True(Projects.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Pardavimai").Checked)
        Card.FindForm.Dispose()
        Centre.FindForm.Dispose()
    End Sub

    <Fact>
    Public Sub ClientCentreFindingAContactNumberOpensTheContact()
        Dim Centre As Control = ClientCentre()
        Dim Card As Control = PutOnDesktop(Sub() FindInCentre(Centre, "00000001-P"))
        Assert.Equal("O30001001", CType(Card, CRMUI.ContactView).BCObjectUIO.OIDR)
        Assert.Equal(String.Empty, Find(Of TextBox)(Centre, "txtFind").Text)
    End Sub

    ''' <summary>"Pridėti" in a type card's states menu: the state dialog takes a standard state picked in its selector, a name and its order.</summary>
    Private Shared Sub AddState(ByVal View As Control, ByVal Name As String, ByVal Order As String)
        Answers(GetType(CRMUI.ContactTaskTypeStateAddView)) = Sub(Dlg)
                                                                 Pick(Find(Of BCViews.txtSelect)(Dlg, "txtSStandardTaskType"), "Pradėta")
                                                                 Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtName").TextBox.Text = Name
                                                                 Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtOrder").TextBox.Text = Order
                                                                 Dim Save As Button = Find(Of Button)(Dlg, "btnSave")
                                                                 If Save.Enabled Then Save.PerformClick() Else Dlg.Close()
                                                             End Sub
        Find(Of ListView)(View, "lvwStates").ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Pridėti").PerformClick()
    End Sub

    <Fact>
    Public Sub TaskTypeIsRenamedWithItsStates()
        Dim Types As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000300")
        Dim Project As DataRow = Types.GetBCObjectList("").Table.Select("Preview = 'Pardavimai'")(0)
        Dim Item As DataRow = Types.GetBCObjectList("", Project).Table.Select("Preview = 'Skambutis'")(0)
        Dim View As CRMUI.ContactTaskTypeView = Open(New CRMUI.ContactTaskTypeView With {.BCObjectUIO = Types.GetBCObject(CStr(Item("OIDR")))})
        Assert.Equal(2, Find(Of ListView)(View, "lvwStates").Items.Count)
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Skambutis klientui"
        AddState(View, "Skambinama", "3")
        Find(Of Button)(View, "btnSave").PerformClick()
        Assert.Equal("Skambutis klientui", Types.GetBCObjectList("", Project).Table.Rows(0)("Preview"))
        Dim States As DataTable = Types.GetBCObject(CStr(Item("OIDR"))).Ds.Tables("CRMContactStatusTypes")
        Assert.Equal({"Naujas", "Baigtas", "Skambinama Pradėta"}, From r As DataRow In States.Rows Select Trim(r("Name") & " " & If(r("Code") = "3", r("StandardName"), "")))
        Assert.Equal("Baigtas", LoggedIn.GetObjectUI("O3000500").GetBCObject(CStr(States.Rows(1)("OIDR"))).Row("Name"))
    End Sub

    <Fact>
    Public Sub CRMReferencesListTheProjectsAndASavedProjectIsAPermissionComponent()
        ' The CRM side view's "Žinynai" lists the kinds of references, a kind its items.
        Dim Kind As DataRow = LoggedIn.GetObjectUI("O3000200").GetBCObjectList("O3000200").Table.Select("Preview = 'Projektai'")(0)
        Dim Item As DataRow = LoggedIn.GetObjectUI(CStr(Kind("OIDR"))).GetBCObjectList(CStr(Kind("OIDR"))).Table.Select("Preview = 'Pardavimai'")(0)
        Assert.Equal(0, LoggedIn.GetObjectUI("O3000204").GetBCObject(CStr(Item("OIDR"))).Save().ErrCode)
        Assert.Single(LoggedIn.Properties("DO0000900_GetBCObjectList", "'',''").Table.Select("ComponentID = 'O30002041' AND Preview = 'Pardavimai'"))
    End Sub

    ''' <summary>A field of frmReference's grid (BCGrid) by its caption.</summary>
    Private Shared Function Field(Of T As Control)(ByVal Form As Control, ByVal Caption As String) As T
        Dim Grid As Control = Find(Of Control)(Form, "BcGrid")
        Dim Label As Control = (From c As Control In All(Grid) Where TypeOf c Is Label AndAlso c.Text = Caption).First
        Return (From c As Control In All(Label.Parent) Where TypeOf c Is T AndAlso c.Top = Label.Top).First
    End Function

    Private Shared Function All(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    ''' <summary>"Naujas įrašas" in the menu of a kind's node of the CRM references' tree: its new item in frmReference.</summary>
    Private Shared Function NewReference(ByVal Kind As String) As Control
        Dim Row As DataRow = LoggedIn.GetObjectUI("O3000200").GetBCObjectList("O3000200").Table.Select("Preview = '" & Kind & "'")(0)
        Dim Node As New BCViews.BCTreeNode With {.Row = Row}
        Dim Root As New BCViews.BCTreeNode
        Root.Nodes.Add(Node)
        Dim Menu As New ContextMenuStrip
        LoggedIn.GetObjectUI(CStr(Row("OIDR"))).GetMenu(Node, Menu.Items)
        Return Open(PutOnDesktop(Sub() Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Naujas įrašas").PerformClick()))
    End Function

    <Fact>
    Public Sub ASourceAndAProjectAreEnteredInTheReferenceForm()
        Dim Source As Control = NewReference("Kontaktų šaltiniai")
        Assert.IsType(Of BCCommonUI.frmReference)(Source)
        Field(Of TextBox)(Source, "Kodas").Text = "PAR"
        Field(Of TextBox)(Source, "Pavadinimas").Text = "Paroda"
        Find(Of Button)(Source, "btnSave").PerformClick()
        ' The project picks the new source in its grid's selector.
        Dim Project As Control = NewReference("Projektai")
        Field(Of TextBox)(Project, "Kodas").Text = "-A"
        Field(Of TextBox)(Project, "Pavadinimas").Text = "Aptarnavimas"
        Pick(Field(Of BCViews.txtSelect)(Project, "Kontakto šaltinis"), "Paroda")
        Find(Of Button)(Project, "btnSave").PerformClick()
        Dim Sources As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000201")
        Dim Saved As DataRow = Sources.GetBCObjectList("O3000201").Table.Select("Preview = 'Paroda'").Single
        Assert.Equal("PAR", Saved("Code"))
        Dim Projects As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000204")
        Dim Read As DataRow = Projects.GetBCObject(CStr(Projects.GetBCObjectList("O3000204").Table.Select("Preview = 'Aptarnavimas'").Single()("OIDR"))).Row
        Assert.Equal({"-A", CStr(Saved("ID"))}, {CStr(Read("Code")), CStr(Read("ContactSourceID"))})
        Source.FindForm.Dispose()
        Project.FindForm.Dispose()
    End Sub

    <Fact>
    Public Sub NewTaskTypeIsShownInTheTree()
        Dim NewProject As Control = NewReference("Projektai")
        Field(Of TextBox)(NewProject, "Kodas").Text = "-S"
        Field(Of TextBox)(NewProject, "Pavadinimas").Text = "Servisas"
        Find(Of Button)(NewProject, "btnSave").PerformClick()
        NewProject.FindForm.Dispose()
        Dim Window As New BCHost.MainWindow(LoggedIn)
        Try
            Window.Show()
            Window.BCSideView.RefreshLayout("L30010011")
            WaitUntil(Function() Window.BCSideView.Enabled)
            Dim Tab As Control = Find(Of Control)(Window.BCSideView, "BCTab")
            Dim Catalogues As ContextMenuStrip = CType(Tab.GetType.GetProperty("mnuItems", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Tab, Nothing), ContextMenuStrip)
            Catalogues.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Kontaktų tipai").PerformClick()
            WaitUntil(Function() Window.BCSideView.Enabled)
            Dim Tree As TreeView = Find(Of TreeView)(Window.BCSideView, "trvMain")
            Dim Nodes As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Nothing
            Nodes = Function(Level) Level.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Nodes(n.Nodes)))
            Dim Node = Function(Text As String) As TreeNode
                           WaitUntil(Function() Nodes(Tree.Nodes).Any(Function(n) n.Text = Text))
                           Return Nodes(Tree.Nodes).FirstOrDefault(Function(n) n.Text = Text)
                       End Function
            Dim Menu As ContextMenuStrip = CType(Window.BCSideView.GetType.GetProperty("mnuMain", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Window.BCSideView, Nothing), ContextMenuStrip)
            Dim Click = Sub(At As TreeNode, Item As String)
                            Tree.SelectedNode = At
                            Tree.GetType.GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tree, {New MouseEventArgs(MouseButtons.Right, 1, At.Bounds.X + 2, At.Bounds.Y + 2, 0)})
                            Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Item).PerformClick()
                            Menu.Close()
                            WaitUntil(Function() Window.DTContainer.Enabled AndAlso Window.BCSideView.Enabled)
                        End Sub
            Dim Project As TreeNode = Node("Pardavimai")
            Tree.SelectedNode = Project
            Tree.GetType.GetMethod("OnNodeMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tree, {New TreeNodeMouseClickEventArgs(Project, MouseButtons.Left, 2, 0, 0)})
            ' A new type from a type's menu, saved on the desktop; the project's node lists it once refreshed.
            WaitUntil(Function() Project.Nodes.Count > 0)
            Click(Project.Nodes(0), "Naujas kontakto tipas")
            Dim View As Control = CType(Find(Of TabControl)(Window.DTContainer, "DTtab").SelectedTab, BCViews.BCTabPage).GetBCControl
            Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Susitikimas"
            Find(Of Button)(View, "btnSave").PerformClick()
            Click(Project, "Atnaujinti")
            Dim Added As TreeNode = Node("Susitikimas")
            Assert.Same(Project, Added.Parent)
            Assert.Equal(Project.Nodes(0).ImageKey, Added.ImageKey)
            ' The new project's node offers its first type; saved, then saved again with a state, the project lists it.
            Dim Servisas As TreeNode = Node("Servisas")
            Click(Servisas, "Naujas kontakto tipas")
            View = CType(Find(Of TabControl)(Window.DTContainer, "DTtab").SelectedTab, BCViews.BCTabPage).GetBCControl
            Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Remontas"
            Find(Of Button)(View, "btnSave").PerformClick()
            AddState(View, "Taisoma", "1")
            Find(Of Button)(View, "btnSave").PerformClick()
            Click(Servisas, "Atnaujinti")
            Assert.Same(Servisas, Node("Remontas").Parent)
            Assert.Equal(1, CInt(CType(Node("Remontas"), BCViews.BCTreeNode).Row("StatusesCount")))
        Finally
            Close(Window)
        End Try
    End Sub

    <Fact>
    Public Sub NewContactIsInTheClientCentresDefaultTaskListAndCount()
        Dim Contacts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000100")
        Dim Project As DataRow = Contacts.GetBCObjectList("").Table.Select("Preview = 'Pardavimai'")(0)
        Dim Menu As New ContextMenuStrip
        LoggedIn.GetObjectUI(CStr(Project("OIDR")).Substring(0, 8)).GetMenu(New BCViews.BCTreeNode With {.Row = Project}, Menu.Items)
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim Card As Control = Open(PutOnDesktop(Sub() Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Naujas kontaktas").PerformClick()))
        Pick(Find(Of BCViews.txtSelect)(Card, "txtSSource"), "Internetas")
        Pick(Find(Of BCViews.txtSelect)(Card, "txtSClient"), "Klientai", "UAB ""Klientas""")
        Find(Of BCBaseViews.BCTextBox)(Card, "txtInformation").Text = "Susitikimas parodoje"
        Find(Of Button)(Card, "btnSave").PerformClick()
        Dim Contact As BCSystem2007.BCObjectUIO = CType(Card, BCViews.BCBaseUC).BCObjectUIO
        Dim Number As String = Find(Of BCBaseViews.BCTextBoxWithLabel)(Card, "txtNumber").TextBox.Text
        Dim CardForm As Form = Card.FindForm
        Try
            ' Its task, from the card's task menu.
            Find(Of TabControl)(Card, "tcContact").SelectedTab = Find(Of TabPage)(Card, "tbpContactTasks")
            Dim Tasks As ContextMenuStrip = Find(Of ListView)(Card, "lvwTasks").ContextMenuStrip
            GetType(ContextMenuStrip).GetMethod("OnOpening", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tasks, {New System.ComponentModel.CancelEventArgs})
            Answers(GetType(CRMUI.ContactTaskView)) = Sub(Dlg)
                                                         Find(Of TextBox)(Dlg, "txtDescription").Text = "Pakviesti į parodą"
                                                         Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                     End Sub
            CType(Tasks.Items(0), ToolStripMenuItem).DropDownItems(0).PerformClick()
            CardForm.Dispose()
            ' The client's open tasks (the actual list) count it; the tasks tab's default list shows it.
            Dim Centre As Control = ClientCentre()
            Dim Actuals As ListView = Find(Of ListView)(Centre, "lvwActuals")
            FindInCentre(Centre, "UAB ""Klientas""")
            WaitUntil(Function() Actuals.Items.Count > 3)
            Dim Lines As String() = Actuals.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
            Assert.Contains(Lines, Function(l) l.StartsWith(Number & "    Įvykdyti iki:"))
            Assert.Contains(String.Format("Neįvykdytų užduočių: {0}", Lines.Count(Function(l) l.Contains("    Įvykdyti iki:"))), Lines)
            Dim List As ListView = Find(Of ListView)(Centre, "lvwTasks")
            Find(Of TabControl)(Centre, "tcMain").SelectedTab = Find(Of TabPage)(Centre, "tbpTasks")
            Find(Of Button)(Centre, "btnTaskRefresh").PerformClick()
            WaitUntil(Function() List.Items.Cast(Of ListViewItem).Any(Function(i) i.SubItems(4).Text = Number))
            Assert.Contains(Number, From i As ListViewItem In List.Items Select i.SubItems(4).Text)
            Centre.FindForm.Dispose()
        Finally
            ' The project's next contact number stays as the other tests expect it.
            Contact.DeleteBCObject(False)
        End Try
    End Sub

    <Fact>
    Public Sub ContactCardsTaskListShowsItsDates()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O3000100").PrepareBCObjectForDesktop("O30001001"), Control))
        Find(Of TabControl)(View, "tcContact").SelectedTab = Find(Of TabPage)(View, "tbpContactTasks")
        ' The task planned for 2026-02-05 10:00, as the client centre shows it.
        Assert.Equal("2026.02.05 10:00", Find(Of ListView)(View, "lvwTasks").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Paskambinti dėl pasiūlymo").SubItems(3).Text)
        View.FindForm.Dispose()
    End Sub

    ''' <summary>The window stops handling the core's events (AddBCObjectToDesktop ...), as when the program ends, and is closed.</summary>
    Private Shared Sub Close(ByVal Window As BCHost.MainWindow)
        Window.GetType.GetProperty("MainUI", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Window, Nothing, Nothing)
        Window.Dispose()
        Application.DoEvents()
    End Sub

    ''' <summary>The client centre, the only tab on the program's desktop, closed from the tab menu: the desktop is empty, the program stays open.</summary>
    <Fact>
    Public Sub ClientCentreAsTheOnlyTabIsClosedFromTheTabMenu()
        Dim Window As New BCHost.MainWindow(LoggedIn)
        Try
            Window.Show()
            BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
            Dim Menu As New ContextMenuStrip
            LoggedIn.GetObjectUI("O3000100").GetMenu(New BCViews.BCTreeNode, Menu.Items)
            Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Kliento centras").PerformClick()
            WaitUntil(Function() Window.DTContainer.Enabled)
            Dim Pages As TabControl = Find(Of TabControl)(Window.DTContainer, "DTtab")
            Dim Rect As Rectangle = Pages.GetTabRect(0)
            GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Pages, {New MouseEventArgs(MouseButtons.Right, 1, Rect.X + 3, Rect.Y + 3, 0)})
            CType(Window.DTContainer.GetType.GetProperty("mnuCloseTab", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Window.DTContainer), ToolStripMenuItem).PerformClick()
            Application.DoEvents()
            Assert.False(Window.IsDisposed)
            Assert.Equal(0, Pages.TabCount)
        Finally
            Close(Window)
        End Try
    End Sub

    <Fact>
    Public Sub RejectedContactWithoutAReasonCannotBeSaved()
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O3000100").PrepareBCObjectForDesktop("O30001001"), Control))
        Pick(Find(Of BCViews.txtSelect)(View, "txtSSource"), "Internetas")
        Dim Save As Button = Find(Of Button)(View, "btnSave")
        Assert.True(Save.Enabled)
        Find(Of CheckBox)(View, "chkReject").Checked = True
        Assert.False(Save.Enabled)
        View.FindForm.Dispose()
    End Sub

    <Fact>
    Public Sub ClientCentresNewRepairIsOpenedOnce()
        Dim Centre As Control = ClientCentre()
        FindInCentre(Centre, "UAB ""Klientas""")
        WaitUntil(Function() Find(Of ListView)(Centre, "lvwActuals").Items.Count > 3)
        ' "Naujas" in the repairs list's menu: the order type picked, the client's new order is put on the desktop.
        Answers(GetType(BCViews.BCSelect)) = Sub(Dlg)
                                                 Dim Tree As TreeView = Find(Of TreeView)(Dlg, "trvMain")
                                                 Dim Group As Func(Of TreeNode) = Function() Tree.Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(n.Nodes.Cast(Of TreeNode))).FirstOrDefault(Function(n) n.Text.StartsWith("Garantiniai"))
                                                 WaitUntil(Function() Group() IsNot Nothing)
                                                 Tree.SelectedNode = Group()
                                                 Find(Of Button)(Dlg, "btnSelect").PerformClick()
                                             End Sub
        Dim Opened As New List(Of Control)
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Opened.Add(CType(e.Form, Control))
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Try
            Find(Of ListView)(Centre, "lvwRepairs").ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Name = "mnuRepairNew").PerformClick()
            Application.DoEvents()
        Finally
            RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        End Try
        Assert.Single(Opened)
        For Each View As Control In Opened
            View.Dispose()
        Next
        Centre.FindForm.Dispose()
    End Sub

End Class
