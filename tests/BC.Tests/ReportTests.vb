Imports Xunit
Imports System.Windows.Forms
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

''' <summary>
''' ReportUI (BCReport O0001900) and BCReport3UI (BCReport3 O0003000), through the report UIOs, their
''' catalogue menus and their forms. Seed (stubs/BCSqlServer/data/ReportUI and BCReport3UI): in each catalogue a
''' group with two reports of a firms report type, the first one filtered to firm 1.
''' </summary>
Public Class ReportTests
    Implements IDisposable

    ''' <summary>The file that a save dialog is answered with.</summary>
    Private Shared SaveAs As String
    ''' <summary>The forms that the objects put on the desktop.</summary>
    Private Shared ReadOnly Desktop As New List(Of Object)
    Private Shared WithEvents Answer As New Timer With {.Interval = 200}
    ''' <summary>What the user does in the next modal windows, in turn: a step is tried on each open window until it returns True.</summary>
    Private Shared ReadOnly Steps As New Queue(Of Func(Of Form, Boolean))

    ''' <summary>Modal windows are answered only during these tests.</summary>
    Public Sub New()
        Answer.Enabled = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Enabled = False
        Steps.Clear()
    End Sub

    ''' <summary>Answers modal windows as a user would: the test's next step, else a message box is closed, a save dialog gets SaveAs, a pick list its first item.</summary>
    Private Shared Sub Answer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answer.Tick
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Steps.Count > 0 AndAlso Frm.Visible AndAlso Steps.Peek()(Frm) Then
                Steps.Dequeue()
            ElseIf Frm.GetType.Name = "MessageBoxForm" Then
                Console.WriteLine("MESSAGE BOX: " & String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                                  Where f.FieldType Is GetType(String) Select f.GetValue(Frm)).Trim)
                Frm.Close()
            ElseIf Frm.GetType.FullName.EndsWith("CommonDialog+DialogForm") Then
                Dim Controls As List(Of Control) = All(Frm)
                Controls.OfType(Of ComboBox).First(Function(c) c.Text.Contains(".")).Text = SaveAs
                Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
            ElseIf TypeOf Frm Is BCViews.BCGroupSelect Then
                Dim List As ListView = Find(Of ListView)(Frm, "BCListView")
                If List.Items.Count = 0 Then Continue For
                Find(Of TextBox)(Frm, "txtSelect").Tag = List.Items(0).Tag
                Dim OK As Button = Find(Of Button)(Frm, "btnSelect")
                OK.Enabled = True
                OK.PerformClick()
            End If
        Next
    End Sub

    ''' <summary>
    ''' A pick list (BCSelect) answered as the user does: the tree opened down to the node of each text in turn (a
    ''' node's children load as it is double-clicked), the last one checked in a tree of check boxes or else
    ''' selected, and OK. False while the tree does not show it yet.
    ''' </summary>
    Private Shared Function Pick(ByVal Frm As Form, ByVal ParamArray Path() As String) As Boolean
        If TypeOf Frm IsNot BCViews.BCSelect Then Return False
        Dim Tree As TreeView = Find(Of TreeView)(Frm, "trvMain")
        Dim Node As TreeNode = Nothing
        For i As Integer = 0 To Path.Length - 1
            Node = All(If(Node Is Nothing, Tree.Nodes, Node.Nodes)).FirstOrDefault(Function(n) n.Text = Path(i))
            If Node Is Nothing Then Return False
            If i < Path.Length - 1 AndAlso Node.Nodes.Count = 0 Then
                Tree.SelectedNode = Node
                Raise(Tree, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 2, 0, 0))
                Return False
            End If
        Next
        If Tree.CheckBoxes Then Node.Checked = True Else Find(Of TextBox)(Frm, "txtSelect").Tag = CType(Node, BCViews.BCTreeNode).Row
        Dim OK As Button = Find(Of Button)(Frm, "btnSelect")
        OK.Enabled = True
        OK.PerformClick()
        Return True
    End Function

    ''' <summary>Raises a control's own event (OnDoubleClick, OnClick ...) as the user's click does.</summary>
    Private Shared Sub Raise(ByVal Target As Control, ByVal Name As String, ByVal e As EventArgs)
        Target.GetType.GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {e})
    End Sub

    Private Shared Function All(ByVal Parent As Control) As List(Of Control)
        Dim Result As New List(Of Control)
        For Each Child As Control In Parent.Controls
            Result.Add(Child)
            Result.AddRange(All(Child))
        Next
        Return Result
    End Function

    Private Shared Function All(ByVal Nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(All(n.Nodes)))
    End Function

    ''' <summary>Behind the log-in as sa, with the firm row that Authorize reads (the reports' headers show it).</summary>
    Private Shared Function Reports(ByVal OID As String) As BCSystem2007.BCObjectUIO
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        BCSystem2007.BCSystem.BCSettings.UserSettings.Name = "sa"
        Return LoggedIn.GetObjectUI(OID)
    End Function

    ''' <summary>Puts a view on a form as the desktop does (the program's Lithuanian UI) and lets it load.</summary>
    Private Shared Function Open(ByVal View As Control) As Control
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        Dim Frm As New Form With {.Width = 1000, .Height = 700}
        View.Dock = DockStyle.Fill
        Frm.Controls.Add(View)
        Frm.Show()
        Application.DoEvents()
        Return View
    End Function

    Private Shared Sub AddToDesktop(ByVal Sender As Object, ByVal e As BCSystem2007.BCMainUI.BCDeskTopEventArgs)
        Desktop.Add(e.Form)
    End Sub

    ''' <summary>
    ''' Right-click on a tree node as the side view does it: the object's menu, shown on the node's tree (its
    ''' SourceControl, which under Mono is set as BCSideView sets it), and one of its items clicked.
    ''' </summary>
    Private Shared Sub ClickMenu(ByVal Uio As BCSystem2007.BCObjectUIO, ByVal Node As TreeNode, ByVal Text As String)
        Dim Menu As New ContextMenuStrip
        Uio.GetMenu(Node, Menu.Items)
        If Node.TreeView IsNot Nothing Then
            Menu.Show(Node.TreeView, Point.Empty)
            Dim SetSource As Reflection.MethodInfo = GetType(ContextMenuStrip).GetMethod("SetSourceControl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If SetSource IsNot Nothing Then SetSource.Invoke(Menu, New Object() {Node.TreeView})
        End If
        Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Text).PerformClick()
        Menu.Close()
    End Sub

    ''' <summary>The view's own Save button, pressed as the user does.</summary>
    Private Shared Sub PressSave(ByVal View As Control)
        Dim Save As Button = Find(Of Button)(View, "btnSave")
        Assert.True(Save.Enabled)
        Save.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Types a name into a BCReport3 form's header and leaves the box for Save, as the user does.</summary>
    Private Shared Sub Rename(ByVal View As Control, ByVal Name As String)
        Dim Box As BCBaseViews.BCTextBoxWithLabel = Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName")
        Box.TextBox.Focus()
        Box.TextBox.Text = Name
        Find(Of Button)(View, "btnSave").Focus()
    End Sub

    Private Shared Function Names(ByVal Result As DalriVan.BOResult) As List(Of String)
        Return (From r As DataRow In Result.Table.Rows Select CStr(r("Preview"))).ToList
    End Function

    ''' <summary>A column of a report's list, by name, row by row.</summary>
    Private Shared Function Column(ByVal Rows As ListView, ByVal Name As String) As List(Of String)
        Return (From Item As ListViewItem In Rows.Items Select Item.SubItems(Rows.Columns(Name).Index).Text).ToList
    End Function

    ''' <summary>The cells of a workbook's first sheet, by reference (B2) to their text.</summary>
    Private Shared Function Cells(ByVal Path As String) As Dictionary(Of String, String)
        Using Book As SpreadsheetDocument = SpreadsheetDocument.Open(Path, False)
            Return Book.WorkbookPart.WorksheetParts.First.Worksheet.Descendants(Of DocumentFormat.OpenXml.Spreadsheet.Cell).
                ToDictionary(Function(c) c.CellReference.Value, Function(c) c.InnerText)
        End Using
    End Function

    Private Shared Function WordFile(ByVal ParamArray Content() As DocumentFormat.OpenXml.OpenXmlElement) As Byte()
        Using Stream As New IO.MemoryStream
            Using Doc As WordprocessingDocument = WordprocessingDocument.Create(Stream, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
                Doc.AddMainDocumentPart().Document = New W.Document(New W.Body(Content))
            End Using
            Return Stream.ToArray
        End Using
    End Function

    Private Shared Function Paragraph(ByVal Text As String) As W.Paragraph
        Return New W.Paragraph(New W.Run(New W.Text(Text)))
    End Function

#Region "ReportUI (O0001900)"

    ''' <summary>Opens a report as the desktop does and fills it (its procedure runs asynchronously).</summary>
    Private Shared Function Filled(ByVal OIDR As String) As Control
        Dim View As Control = Open(Reports("O0001900").PrepareBCObjectForDesktop(OIDR))
        Dim Rows As ListView = Find(Of ListView)(View, "lvwRows")
        Find(Of Button)(View, "btnFill").PerformClick()
        WaitUntil(Function() Rows.Items.Count > 0)
        Return View
    End Function

    ''' <summary>
    ''' The report catalogue of the certificates' layout (Settings O0601000) through its menu: a new group and a new
    ''' report (of the first report type offered), a copy of a report with its columns and filters, a deletion.
    ''' </summary>
    <Fact>
    Public Sub BCReportsAreMadeCopiedAndDeletedInTheCatalogue()
        Dim Uio As BCSystem2007.BCObjectUIO = Reports("O0001900")
        Assert.Equal({"Bendros ataskaitos"}, Names(Uio.GetBCObjectList("O0601000")))
        AddHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        Try
            ClickMenu(Uio, New BCViews.BCTreeNode, "Nauja grupė")
            Dim Group As Control = Open(Desktop.Last)
            Find(Of TextBox)(Group, "txtReportName").Text = "Mano grupė"
            PressSave(Group)
            ClickMenu(Uio, New BCViews.BCTreeNode, "Nauja ataskaita")
            Dim Report As Control = Open(Desktop.Last)
            Find(Of TextBox)(Report, "txtReportName").Text = "Mano ataskaita"
            PressSave(Report)
        Finally
            RemoveHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        End Try
        Dim Top As DalriVan.BOResult = Uio.GetBCObjectList("O0601000")
        Assert.Equal({"Bendros ataskaitos", "Mano grupė", "Mano ataskaita"}, Names(Top))
        Dim Made As BCSystem2007.BCObjectUIO = Uio.GetBCObject(CStr(Top.Table.Select("Preview = 'Mano ataskaita'")(0)("OIDR")))
        Assert.Equal({"Name", "Code", "Cnt"}, From c As DataRow In Made.Ds.Tables("ReportColumns2").Rows Select CStr(c("Name")))

        Dim Group1 As DataRow = Top.Table.Rows(0)
        Dim Original As DataRow = Uio.GetBCObjectList("O00019001", Group1).Table.Select("Preview = 'Įmonių sąrašas'")(0)
        ClickMenu(Uio, New BCViews.BCTreeNode With {.Row = Original}, "Sukurti ataskaitos kopiją")
        Dim Copy As DataRow = Uio.GetBCObjectList("O00019001", Group1).Table.Select("Preview = 'Įmonių sąrašas (kopija)'")(0)
        Dim Copied As BCSystem2007.BCObjectUIO = Uio.GetBCObject(CStr(Copy("OIDR")))
        Assert.Equal(3, Copied.Ds.Tables("ReportColumns2").Rows.Count)
        Assert.Equal("1", Copied.Ds.Tables("ReportFilters2").Rows(0)("Value"))

        Assert.Equal(0, Uio.DeleteBCObject(Copy, False).ErrCode)
        Assert.Empty(Uio.GetBCObjectList("O00019001", Group1).Table.Select("Preview = 'Įmonių sąrašas (kopija)'"))
    End Sub

    ''' <summary>The report's procedure, given its stored filter (firm 1), fills the rows and the total.</summary>
    <Fact>
    Public Sub ReportIsFilledThroughItsProcedureWithItsFilter()
        Dim Rows As ListView = Find(Of ListView)(Filled("O00019002"), "lvwRows")
        Assert.Equal({"UAB ""Bandymas""", "Iš viso:"}, Column(Rows, "Name"))
        Assert.Equal({"1", "1"}, Column(Rows, "Cnt"))
    End Sub

    ''' <summary>Print: the report's pages in its preview tab, saved from the viewer's toolbar as PDF.</summary>
    <Fact>
    Public Sub ReportIsPreviewedAndSavedAsPdf()
        Dim View As Control = Open(Reports("O0001900").PrepareBCObjectForDesktop("O00019002"))
        Dim Viewer As DataDynamics.ActiveReports.Viewer.Viewer = Find(Of DataDynamics.ActiveReports.Viewer.Viewer)(View, "rptViewer")
        Find(Of Button)(View, "btnPrint").PerformClick()
        WaitUntil(Function() Viewer.ReportViewer.Text.Contains("Iš viso:"))
        Assert.Contains("Įmonių sąrašas", Viewer.ReportViewer.Text)
        SaveAs = IO.Path.Combine(IO.Path.GetTempPath, "BCReport.pdf")
        IO.File.Delete(SaveAs)
        Viewer.Toolbar.Items.Cast(Of ToolStripItem).First(Function(t) t.Text = "Eksportas į PDF").PerformClick()
        Dim Pdf As String = IO.File.ReadAllText(SaveAs, Text.Encoding.GetEncoding(1252))
        Assert.StartsWith("%PDF", Pdf)
        Assert.Contains("UAB ""Bandymas""", Pdf)
    End Sub

    ''' <summary>"Perkelti į Excel" of the filled rows: a workbook through Excel.</summary>
    <Fact>
    Public Sub ReportIsExportedToExcel()
        Dim Rows As ListView = Find(Of ListView)(Filled("O00019002"), "lvwRows")
        Dim Book As String = IO.Path.Combine(IO.Path.GetTempPath, "Book1.xlsx")
        IO.File.Delete(Book)
        Rows.ContextMenuStrip.Items("mnuExport2Excel").PerformClick()
        Assert.Equal({"Nr.", "Pavadinimas", "Kodas", "Kiekis"}, {"B7", "C7", "D7", "E7"}.Select(Function(c) Cells(Book)(c)))
        Assert.Equal({"UAB ""Bandymas""", "Iš viso:"}, {"C8", "C9"}.Select(Function(c) Cells(Book)(c)))
    End Sub

    ''' <summary>"Perkelti į WORD" of the filled rows into the report's Word template (the firm's tag and the table).</summary>
    <Fact>
    Public Sub ReportIsExportedToAWordTemplate()
        Dim View As Control = Filled("O00019002")
        Dim Template As String = IO.Path.Combine(IO.Path.GetTempPath, "BCReportList.docx")
        IO.File.WriteAllBytes(Template, WordFile(Paragraph("{MF pavadinimas}"), Paragraph("{Lentelė}")))
        Find(Of TextBox)(View, "txtWordTemplate").Text = Template
        Dim Document As String = IO.Path.Combine(IO.Path.GetTempPath, "Document1.docx")
        IO.File.Delete(Document)
        Find(Of ListView)(View, "lvwRows").ContextMenuStrip.Items("mnuExport2Word").PerformClick()
        Using Doc As WordprocessingDocument = WordprocessingDocument.Open(Document, False)
            Dim Body As W.Body = Doc.MainDocumentPart.Document.Body
            Assert.Equal("UAB ""BANDYMAS""", Body.Elements(Of W.Paragraph).First.InnerText)
            Assert.Equal({"Nr.", "Pavadinimas", "Kodas", "Kiekis", "1", "UAB ""Bandymas""", "300000001", "1"},
                         Body.Descendants(Of W.TableCell).Take(8).Select(Function(c) c.InnerText.Trim))
        End Using
    End Sub

    ''' <summary>A list printed as the views' Print buttons do: the preview window, and its Excel export through OpenXML.</summary>
    <Fact>
    Public Sub ListIsPrintedAndExportedThroughOpenXml()
        Dim Rows As ListView = Find(Of ListView)(Filled("O00019002"), "lvwRows")
        ReportUI.clsActiveReport.PrintListView(Rows, "Įmonių sąrašas")
        Dim Preview As ReportUI.rptReport = Application.OpenForms.OfType(Of ReportUI.rptReport).Last
        Dim Viewer As DataDynamics.ActiveReports.Viewer.Viewer = Find(Of DataDynamics.ActiveReports.Viewer.Viewer)(Preview, "rptViewer")
        Assert.Contains("UAB ""Bandymas""", Viewer.ReportViewer.Text)
        Dim Book As String = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.UserApplicationDataPath & "tmp.xlsx"
        IO.File.Delete(Book)
        Viewer.Toolbar.Items.Cast(Of ToolStripItem).First(Function(t) t.Text = "Eksportas į EXCEL").PerformClick()
        Assert.Equal({"Įmonių sąrašas", "UAB ""Bandymas""", "Iš viso:"}, {"B8", "C12", "C13"}.Select(Function(c) Cells(Book)(c)))
    End Sub

    ''' <summary>The report's settings as the user edits them: a column ticked in the column list is saved and filled; Find searches the rows.</summary>
    <Fact>
    Public Sub ReportColumnsAreSavedAndItsRowsFound()
        Dim View As Control = Open(Reports("O0001900").PrepareBCObjectForDesktop("O00019003"))
        Find(Of ListView)(View, "lvwColumns").Items("Code").Checked = True
        PressSave(View)
        Dim Saved As BCSystem2007.BCObjectUIO = Reports("O0001900").GetBCObject("O00019003")
        Assert.Equal({"Name", "Code"}, From c As DataRow In Saved.Ds.Tables("ReportColumns2").Select("", "Position") Select CStr(c("Name")))

        Dim Rows As ListView = Find(Of ListView)(Filled("O00019003"), "lvwRows")
        Assert.Equal("300000001", Rows.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "UAB ""Bandymas""").SubItems("Code").Text)
        Dim Search As New ReportUI.frmBCReportFind With {.LVW = Rows}
        Search.Show()
        Find(Of TextBox)(Search, "txtFind").Text = "bandym"
        Find(Of Button)(Search, "btnSave").PerformClick()
        Assert.Equal("UAB ""Bandymas""", Rows.SelectedItems(0).Text)
        Search.Close()
    End Sub

#End Region

#Region "BCReport3UI (O0003000)"

    ''' <summary>
    ''' A report catalogue (O0003000) as the side view's tree shows it: a header node, the catalogue's node (its Tag the
    ''' catalogue, Settings the owner module), the catalogue's rows under it, and the groups' rows under them.
    ''' </summary>
    Private Shared Function Catalogue3(ByVal Uio As BCSystem2007.BCObjectUIO, ByVal Settings As String) As BCViews.BCTreeView
        Dim Tree As New BCViews.BCTreeView With {.Tag = New BCSystem2007.BCCatalogueDescription With {.ID = "O0003000", .Settings = Settings}}
        Open(Tree)
        Tree.AddBCNode("A", "Ataskaitos", True).Tag = "O0003000"
        Dim Main As BCViews.BCTreeNode = Tree.AddBCNode("B", " ", True)
        Main.Tag = Tree.Tag
        For Each Row As DataRow In Uio.GetBCObjectList(Settings).Table.Rows
            Dim Node As BCViews.BCTreeNode = Tree.AddBCNode(Row, Main)
            If CInt(Row("GroupFlag")) <> 1 Then Continue For
            For Each Child As DataRow In Uio.GetBCObjectList(CStr(Row("OIDR")), Row).Table.Rows
                Tree.AddBCNode(Child, Node)
            Next
        Next
        Return Tree
    End Function

    ''' <summary>Opens a report as the desktop does and fills it (its procedure runs asynchronously).</summary>
    Private Shared Function Filled3(ByVal OIDR As String) As Control
        Dim View As Control = Open(Reports("O0003000").PrepareBCObjectForDesktop(OIDR))
        Dim Rows As ListView = Find(Of ListView)(View, "lvwReport")
        Find(Of Button)(View, "btnFill").PerformClick()
        WaitUntil(Function() Rows.Items.Count > 0)
        Return View
    End Function

    ''' <summary>
    ''' The report catalogue of the contracts' layout (Settings O3010100) through its tree menu: a new group and a new
    ''' report (of the first report type offered), a copy of a report with its columns and filter values, a deletion.
    ''' </summary>
    <Fact>
    Public Sub BCReport3ReportsAreMadeCopiedAndDeletedInTheCatalogue()
        Dim Uio As BCSystem2007.BCObjectUIO = Reports("O0003000")
        Dim Tree As BCViews.BCTreeView = Catalogue3(Uio, "O3010100")
        AddHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        Try
            ClickMenu(Uio, Tree.Nodes(0), "Nauja grupė")
            Dim Group As Control = Open(Desktop.Last)
            Assert.False(Find(Of Button)(Group, "btnNew").Enabled)
            Find(Of BCBaseViews.BCTextBoxWithLabel)(Group, "txtName").TextBox.Text = "Mano grupė"
            PressSave(Group)
            ClickMenu(Uio, Tree.Nodes(0), "Nauja ataskaita")
            Dim Report As Control = Open(Desktop.Last)
            Rename(Report, "Mano ataskaita")
            PressSave(Report)
        Finally
            RemoveHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        End Try
        Dim Top As DalriVan.BOResult = Uio.GetBCObjectList("O3010100")
        Assert.Equal({"Mano grupė", "Sutarčių ataskaitos", "Mano ataskaita"}, Names(Top))
        Dim Made As BCSystem2007.BCObjectUIO = Uio.GetBCObject(CStr(Top.Table.Select("Preview = 'Mano ataskaita'")(0)("OIDR")))
        Assert.Equal({"NameCountry", "Name", "Code", "Cnt"}, From c As DataRow In Made.Ds.Tables("ReportColumns3").Rows Select CStr(c("Name")))
        Assert.Equal({"FirmID"}, From c As DataRow In Made.Ds.Tables("ReportFilters3").Rows Select CStr(c("Name")))

        ClickMenu(Uio, All(Tree.Nodes).First(Function(n) n.Text = "Įmonės pagal šalis"), "Kurti ataskaitos kopiją")
        Dim Group1 As DataRow = Top.Table.Select("Preview = 'Sutarčių ataskaitos'")(0)
        Dim Copy As DataRow = Uio.GetBCObjectList(CStr(Group1("OIDR")), Group1).Table.Select("Preview = 'Įmonės pagal šalis (kopija)'")(0)
        Dim Copied As BCSystem2007.BCObjectUIO = Uio.GetBCObject(CStr(Copy("OIDR")))
        Assert.Equal(4, Copied.Ds.Tables("ReportColumns3").Rows.Count)
        Assert.Equal("1", Copied.Ds.Tables("ReportFilterValues3").Rows(0)("Value"))

        Assert.Equal(0, Uio.DeleteBCObject(Copy, False).ErrCode)
        Assert.Empty(Uio.GetBCObjectList(CStr(Group1("OIDR")), Group1).Table.Select("Preview = 'Įmonės pagal šalis (kopija)'"))
    End Sub

    ''' <summary>The additional bookkeeping reports (Settings O0200500): a new report of the type offered there, saved and filled.</summary>
    <Fact>
    Public Sub AdditionalBookkeepingReportIsMadeFromItsType()
        Dim Uio As BCSystem2007.BCObjectUIO = Reports("O0003000")
        Dim Tree As BCViews.BCTreeView = Catalogue3(Uio, "O0200500")
        AddHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        ClickMenu(Uio, Tree.Nodes(0), "Nauja ataskaita")
        RemoveHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        Dim Report As Control = Open(Desktop.Last)
        Rename(Report, "Apyvartos") : PressSave(Report)
        Dim Made As DataRow = Uio.GetBCObjectList("O0200500").Table.Select("Preview = 'Apyvartos'")(0)
        Assert.Equal("Report_AccountTurnover", Made("ReportType"))
        Dim Rows As ListView = Find(Of ListView)(Filled3(CStr(Made("OIDR"))), "lvwReport")
        Assert.Contains("Pirkėjų įsiskolinimas", Column(Rows, "Name"))
    End Sub

    ''' <summary>A report filled through its procedure with its filter value (firm 1), grouped by country with sums; a report renamed and saved.</summary>
    <Fact>
    Public Sub ReportIsFilledGroupedAndSaved()
        Dim Rows As ListView = Find(Of ListView)(Filled3("O00030002"), "lvwReport")
        Assert.Equal({"Lietuva", "", "Grupės suma", "Iš viso"}, Column(Rows, "NameCountry"))
        Assert.Equal({"", "UAB ""Bandymas""", "", ""}, Column(Rows, "Name"))
        Assert.Equal({"", "1", "1", "1"}, Column(Rows, "Cnt"))
        Dim View As Control = Open(Reports("O0003000").PrepareBCObjectForDesktop("O00030003"))
        Rename(View, "Visos įmonės (sąrašas)")
        PressSave(View)
        Assert.Equal("Visos įmonės (sąrašas)", Reports("O0003000").GetBCObject("O00030003").Fields("Name"))
    End Sub

    ''' <summary>A report whose required filter (its firm) has no value: the settings dialog closed unset leaves Fill and Print off.</summary>
    <Fact>
    Public Sub SettingsClosedWithARequiredFilterUnsetLeaveTheFillOff()
        Dim View As Control = Open(Reports("O0003000").PrepareBCObjectForDesktop("O00030003"))
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Ds.Tables("ReportFilters3").Rows(0)("FilterRequired") = 1
        Steps.Enqueue(Function(Frm)
                          If TypeOf Frm IsNot BCReport3UI.frmReport3Settings Then Return False
                          Frm.BeginInvoke(New Action(AddressOf Frm.Close))
                          Return True
                      End Function)
        Find(Of Button)(View, "btnFilter").PerformClick()
        Assert.Empty(Steps)
        Assert.False(Find(Of Button)(View, "btnFill").Enabled)
    End Sub

    ''' <summary>A period filter with no value yet, opened in the settings dialog: its period dialog opens on today, and OK sets it.</summary>
    <Fact>
    Public Sub UnsetPeriodFilterIsSetThroughItsDialog()
        Dim View As Control = Open(Reports("O0003000").PrepareBCObjectForDesktop("O00030003"))
        Dim Filters As DataTable = CType(View, BCViews.BCBaseUC).BCObjectUIO.Ds.Tables("ReportFilters3")
        Dim Period As DataRow = Filters.Rows.Add()
        Period.ItemArray = Filters.Rows(0).ItemArray
        Period("GUID") = Guid.NewGuid : Period("Name") = "Period" : Period("ParOrder") = 2 : Period("ParameterType") = 2 : Period("Caption") = "Laikotarpis"
        Steps.Enqueue(Function(Frm)
                          If TypeOf Frm IsNot BCReport3UI.frmReport3Settings Then Return False
                          Dim List As ListView = Find(Of ListView)(Frm, "lvwFilters")
                          List.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "Laikotarpis").Selected = True
                          Frm.BeginInvoke(New Action(Sub() Raise(List, "OnDoubleClick", EventArgs.Empty)))
                          Return True
                      End Function)
        Steps.Enqueue(Function(Frm)
                          If TypeOf Frm IsNot BCReport3UI.frmBCReportPeriod Then Return False
                          Find(Of Button)(Frm, "btnSave").PerformClick()
                          Return True
                      End Function)
        Steps.Enqueue(Function(Frm)
                          If TypeOf Frm IsNot BCReport3UI.frmReport3Settings Then Return False
                          Find(Of Button)(Frm, "btnSave").PerformClick()
                          Return True
                      End Function)
        Find(Of Button)(View, "btnFilter").PerformClick()
        Assert.Empty(Steps)
        Dim Values As DataRow() = CType(View, BCViews.BCBaseUC).BCObjectUIO.Ds.Tables("ReportFilterValues3").Select(String.Format("ReportFilterGUID='{0}'", Period("GUID")))
        Assert.Equal("0", Values.Single()("Value"))
    End Sub

    ''' <summary>A new report of the additional bookkeeping reports (Settings O0200500) from their menu, of the type offered there (account turnovers), named and saved.</summary>
    Private Shared Function NewTurnoverReport(ByVal Name As String) As Control
        Dim Uio As BCSystem2007.BCObjectUIO = Reports("O0003000")
        AddHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        ClickMenu(Uio, Catalogue3(Uio, "O0200500").Nodes(0), "Nauja ataskaita")
        RemoveHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        Dim View As Control = Open(Desktop.Last)
        Rename(View, Name) : PressSave(View)
        Return View
    End Function

    ''' <summary>A Word template of the reports (ExportUIO O0005000) with a report's tags: its name, and a table row of account, name and debit.</summary>
    Private Shared Function TurnoverTemplate(ByVal OIDR As String, ByVal Name As String) As BCSystem2007.BCObjectUIO
        Dim Tags As BCSystem2007.documentTags = Reports("O0003000").GetBCObject(OIDR).PrintableDocumentTags(False)
        Dim NameTag As String = Tags.plainTags.First(Function(t) t.Key = "O0003000").plainTags.First(Function(t) t.FieldName = "Name").TAG
        Dim Cell As Func(Of String, W.TableCell) = Function(Text) New W.TableCell(Paragraph(Text))
        Dim CellTag As Func(Of String, String) = Function(Field) Tags.TableTagsItem("{Lentelė}").tableRowTags.First(Function(t) t.FieldName = Field).TAG
        Dim Template As BCSystem2007.BCObjectUIO = Reports("O0005000").GetBCObject(String.Empty)
        With Template.Row
            .Item("FOID") = "O0003000" : .Item("TYPE") = BCCommonUI.ExportUIO.conTypeWordTemplate : .Item("Name") = Name
            .Item("ImageContent") = WordFile(Paragraph(NameTag), New W.Table(New W.TableRow(Cell("{Lentelė}" & CellTag("Account")), Cell(CellTag("Name")), Cell(CellTag("Debit")))))
        End With
        Assert.Equal(0, Template.Save().ErrCode)
        Return Template
    End Function

    ''' <summary>
    ''' The settings dialog of a new report of account turnovers as the user works it: its column grid (the sums
    ''' totalled), a filter value picked from the chart of accounts and a Word template picked from the reports'
    ''' templates; saved with the report, and the fill keeps to the account.
    ''' </summary>
    <Fact>
    Public Sub SettingsDialogSetsAFilterAndAWordTemplateThatAreSavedAndUsed()
        Dim View As Control = NewTurnoverReport("Pinigų apyvarta")
        Dim OIDR As String = CType(View, BCViews.BCBaseUC).BCObjectUIO.OIDR
        Dim Template As BCSystem2007.BCObjectUIO = TurnoverTemplate(OIDR, "Pinigų apyvartos šablonas")
        Dim Totals As New List(Of String)
        Steps.Enqueue(Function(Frm)
                          If TypeOf Frm IsNot BCReport3UI.frmReport3Settings Then Return False
                          Dim Columns As ListView = Find(Of ListView)(Frm, "lvwColumns")
                          Totals.AddRange(From i As ListViewItem In Columns.Items Select i.SubItems(Columns.Columns("Total").Index).Text)
                          Dim Filters As ListView = Find(Of ListView)(Frm, "lvwFilters")
                          Filters.Items(0).Selected = True
                          Frm.BeginInvoke(New Action(Sub() Raise(Filters, "OnDoubleClick", EventArgs.Empty)))
                          Return True
                      End Function)
        Steps.Enqueue(Function(Frm) Pick(Frm, "2 Trumpalaikis turtas", "27 Pinigai ir pinigų ekvivalentai", "2710 Pinigai banke"))
        Steps.Enqueue(Function(Frm)
                          If TypeOf Frm IsNot BCReport3UI.frmReport3Settings Then Return False
                          Frm.BeginInvoke(New Action(Sub() Raise(Find(Of Button)(Find(Of Control)(Frm, "txtSTemplate"), "btnSelect"), "OnClick", EventArgs.Empty)))
                          Return True
                      End Function)
        Steps.Enqueue(Function(Frm) Pick(Frm, "Šablonai", "Pinigų apyvartos šablonas"))
        Steps.Enqueue(Function(Frm)
                          If TypeOf Frm IsNot BCReport3UI.frmReport3Settings Then Return False
                          Find(Of Button)(Frm, "btnSave").PerformClick()
                          Return True
                      End Function)
        Find(Of Button)(View, "btnFilter").PerformClick()
        Assert.Empty(Steps)
        Assert.Equal({"", "", "", "Taip", "Taip"}, Totals)
        PressSave(View)

        Dim Saved As BCSystem2007.BCObjectUIO = Reports("O0003000").GetBCObject(OIDR)
        Assert.Equal("Pinigų apyvarta", Saved.Fields("Name"))
        Assert.Equal(Template.OIDR, Saved.Fields("DocumentExportTemplateOIDR"))
        Assert.Equal({"7"}, From v As DataRow In Saved.Ds.Tables("ReportFilterValues3").Rows Select CStr(v("Value")))
        Dim Rows As ListView = Find(Of ListView)(Filled3(OIDR), "lvwReport")
        Assert.Equal({"2710", "Iš viso"}, Column(Rows, "Account"))
        ' The total is the one account's debit turnover (its sum depends on what earlier classes booked on 2710).
        Dim Debit As List(Of String) = Column(Rows, "Debit")
        Assert.Equal(Debit(0), Debit(1))
        Assert.NotEqual(0D, CDec(Debit(0)))
    End Sub

    ''' <summary>
    ''' A new report of account turnovers with its Word template, filled: its preview on the desktop shows its rows, and
    ''' "Export to Word" fills the template with the report's name and its rows as the list shows them.
    ''' </summary>
    <Fact>
    Public Sub NewReportIsPreviewedAndExportedToItsWordTemplate()
        Dim OIDR As String = CType(NewTurnoverReport("Apyvarta į Word"), BCViews.BCBaseUC).BCObjectUIO.OIDR
        Dim Template As BCSystem2007.BCObjectUIO = TurnoverTemplate(OIDR, "Apyvartos šablonas")
        Dim View As Control = Filled3(OIDR)
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Fields("DocumentExportTemplateOIDR") = Template.OIDR
        Dim Rows As ListView = Find(Of ListView)(View, "lvwReport")
        AddHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        Try
            Find(Of Button)(View, "btnPrint").PerformClick()
            Dim Viewer As DataDynamics.ActiveReports.Viewer.Viewer = Find(Of DataDynamics.ActiveReports.Viewer.Viewer)(Open(Desktop.Last), "ReportViewer")
            Assert.Contains("Pirkėjų įsiskolinimas", Viewer.ReportViewer.Text)

            Rows.ContextMenuStrip.Items("mnuExportToWord").PerformClick()
            Dim Document As BCViews.BCBaseUC = CType(Desktop.Last, BCViews.BCBaseUC)
            Dim Loaded As Boolean = False
            AddHandler Document.BWorkerComplete, Sub(s, e) Loaded = True
            Open(Document)
            WaitUntil(Function() Loaded)
            Dim Editor As Object = Find(Of Control)(Document, "WinWordControl")
            Using Doc As WordprocessingDocument = WordprocessingDocument.Open(CStr(Editor.document.FullName), False)
                Dim Body As W.Body = Doc.MainDocumentPart.Document.Body
                Assert.Equal("Apyvarta į Word", Body.Elements(Of W.Paragraph).First.InnerText)
                Dim Table As List(Of String) = Body.Descendants(Of W.TableCell).Select(Function(c) c.InnerText).ToList
                Assert.Contains("Pirkėjų įsiskolinimas", Table)
                Assert.Equal((From Item As ListViewItem In Rows.Items From Field In {"Account", "Name", "Debit"} Select Item.SubItems(Rows.Columns(Field).Index).Text).ToList, Table)
            End Using
            Document.FindForm.Dispose()
        Finally
            RemoveHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        End Try
    End Sub

    ''' <summary>
    ''' Print of a filled report: the preview on the desktop, saved as PDF from its toolbar; "Export to Word" into the
    ''' report's Word template (a document template of ExportUIO), its tags and table filled.
    ''' </summary>
    <Fact>
    Public Sub ReportIsPreviewedSavedAsPdfAndExportedToWord()
        Dim View As Control = Filled3("O00030002")
        Dim Tags As BCSystem2007.documentTags = Reports("O0003000").GetBCObject("O00030002").PrintableDocumentTags(False)
        Dim NameTag As String = Tags.plainTags.First(Function(t) t.Key = "O0003000").plainTags.First(Function(t) t.FieldName = "Name").TAG
        Dim Cell As Func(Of String, W.TableCell) = Function(Text) New W.TableCell(Paragraph(Text))
        Dim CellTag As Func(Of String, String) = Function(Field) Tags.TableTagsItem("{Lentelė}").tableRowTags.First(Function(t) t.FieldName = Field).TAG
        Dim Export As BCSystem2007.BCObjectUIO = Reports("O0005000")
        Dim Template As BCSystem2007.BCObjectUIO = Export.GetBCObject(String.Empty)
        With Template.Row
            .Item("FOID") = "O0003000" : .Item("TYPE") = BCCommonUI.ExportUIO.conTypeWordTemplate : .Item("Name") = "Ataskaita"
            .Item("ImageContent") = WordFile(Paragraph(NameTag), New W.Table(New W.TableRow(Cell("{Lentelė}" & CellTag("NameCountry")), Cell(CellTag("Name")), Cell(CellTag("Cnt")))))
        End With
        Assert.Equal(0, Template.Save().ErrCode)
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Fields("DocumentExportTemplateOIDR") = Template.OIDR
        AddHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        Try
            Find(Of Button)(View, "btnPrint").PerformClick()
            Dim Viewer As DataDynamics.ActiveReports.Viewer.Viewer = Find(Of DataDynamics.ActiveReports.Viewer.Viewer)(Open(Desktop.Last), "ReportViewer")
            Assert.Contains("Grupės suma", Viewer.ReportViewer.Text)
            SaveAs = IO.Path.Combine(IO.Path.GetTempPath, "BCReport3.pdf")
            IO.File.Delete(SaveAs)
            Viewer.Toolbar.Items.Cast(Of ToolStripItem).First(Function(t) t.Text = "Į PDF").PerformClick()
            Assert.StartsWith("%PDF", IO.File.ReadAllText(SaveAs, Text.Encoding.GetEncoding(1252)))

            Find(Of ListView)(View, "lvwReport").ContextMenuStrip.Items("mnuExportToWord").PerformClick()
            Dim Document As BCViews.BCBaseUC = CType(Desktop.Last, BCViews.BCBaseUC)
            Dim Loaded As Boolean = False
            AddHandler Document.BWorkerComplete, Sub(s, e) Loaded = True
            Open(Document)
            WaitUntil(Function() Loaded)
            Dim Editor As Object = Find(Of Control)(Document, "WinWordControl")
            Using Doc As WordprocessingDocument = WordprocessingDocument.Open(CStr(Editor.document.FullName), False)
                Dim Body As W.Body = Doc.MainDocumentPart.Document.Body
                Assert.Equal("Įmonės pagal šalis", Body.Elements(Of W.Paragraph).First.InnerText)
                Assert.Equal({"Lietuva", "", "", "", "UAB ""Bandymas""", "1", "Grupės suma", "", "1", "Iš viso", "", "1"},
                             Body.Descendants(Of W.TableCell).Select(Function(c) c.InnerText))
            End Using
            ' Closed here: the Word editor's finalizer would pump window messages after the display is gone.
            Document.FindForm.Dispose()
        Finally
            RemoveHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        End Try
    End Sub

#End Region

    ''' <summary>Of a new report (its "Nr." column off): the fill shows no message and fills the total row.</summary>
    <Fact>
    Public Sub NewReportWithoutRowNumbersIsFilledWithItsTotal()
        Dim Uio As BCSystem2007.BCObjectUIO = Reports("O0001900")
        Uio.GetBCObjectList("O0601000")
        AddHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        Try
            ClickMenu(Uio, New BCViews.BCTreeNode, "Nauja ataskaita")
        Finally
            RemoveHandler LoggedIn.AddBCObjectToDesktop, AddressOf AddToDesktop
        End Try
        Dim View As Control = Open(Desktop.Last)
        Assert.False(Find(Of ListView)(View, "lvwColumns").Items("ReportRowNumber").Checked)
        ' A message box would take this step (left open, Answer closes it next).
        Steps.Enqueue(Function(f) f.GetType.Name = "MessageBoxForm")
        Dim Rows As ListView = Find(Of ListView)(View, "lvwRows")
        Find(Of Button)(View, "btnFill").PerformClick()
        WaitUntil(Function() Rows.Items.Count > 0)
        Assert.Single(Steps)
        Assert.Equal("Iš viso:", Column(Rows, "Name").Last)
        Assert.Equal(CStr(Rows.Items.Count - 1), Column(Rows, "Cnt").Last)
    End Sub

    ''' <summary>Of a report whose "Nr." setting is not stored (null): it fills its rows.</summary>
    <Fact>
    Public Sub ReportWithoutARowNumbersSettingIsFilled()
        Dim View As Control = CType(Reports("O0003000").PrepareBCObjectForDesktop("O00030003"), Control)
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Fields("RowNumbers") = DBNull.Value
        Dim Rows As ListView = Find(Of ListView)(Open(View), "lvwReport")
        Find(Of Button)(View, "btnFill").PerformClick()
        WaitUntil(Function() Rows.Items.Count > 0)
        Assert.Contains("UAB ""Bandymas""", Column(Rows, "Name"))
    End Sub

    ''' <summary>Find goes on from the row found, the first row selected before: the total row once, then no further row.</summary>
    <Fact>
    Public Sub RowsAreFoundOnFromTheRowFound()
        Dim Rows As ListView = Find(Of ListView)(Filled("O00019002"), "lvwRows")
        Rows.Items(0).Selected = True
        Dim Search As New ReportUI.frmBCReportFind With {.LVW = Rows}
        Search.Show()
        Find(Of TextBox)(Search, "txtFind").Text = "Iš viso"
        Find(Of RadioButton)(Search, "optFromNext").Checked = True
        Find(Of Button)(Search, "btnSave").PerformClick()
        Find(Of Button)(Search, "btnSave").PerformClick()
        Assert.True(Find(Of Label)(Search, "lblComment").Visible)
        Search.Close()
    End Sub

End Class
