' Stand-in for the ActiveReports report renderer: only the members the program calls.
' Run raises the report's events as a report engine does and lays each printed section out as
' text lines (12 characters per inch, 0.17 inch per line) on the pages of the Document; the Viewer
' shows those pages as text, and the exports write them to a file (PDF, HTML, RTF, text).
Imports AR = DataDynamics.ActiveReports

Namespace DDCssLib
    Public Class StyleSheetRule
        ''' <summary>
        ''' This stub discards the style, name and parent, so no style reaches any control, unlike
        ''' ActiveReports, where a stylesheet rule defines a named style that controls use.
        ''' </summary>
        Public Sub New(style As String, name As String, Optional parent As String = Nothing)
        End Sub
    End Class
End Namespace

Namespace DataDynamics.ActiveReports
    Public Enum TextAlignment
        Left = 0
        Center = 1
        Right = 2
    End Enum
    Public Enum VerticalTextAlignment
        Top = 0
        Middle = 1
        Bottom = 2
    End Enum
    Public Enum BorderLineStyle
        None
        Thin
    End Enum
    Public Enum NewPage
        None
        Before
    End Enum
    Public Enum SummaryType
        None
        SubTotal
        PageCount
    End Enum
    Public Enum SummaryRunning
        None
        Group
        All
    End Enum
    Public Enum SummaryFunc
        Sum
    End Enum

    Public Class Border
        Public TopColor, LeftColor, RightColor, BottomColor As Drawing.Color
        Public TopStyle, LeftStyle, RightStyle, BottomStyle As BorderLineStyle
    End Class

    ''' <summary>A control of a section; sizes and positions are in inches.</summary>
    Public Class ARControl
        Implements ComponentModel.ISupportInitialize
        Public Name As String
        Public Left, Top As Single
        Public Width As Single = 1, Height As Single = 0.2
        Public Visible As Boolean = True
        Public Tag As Object
        Public ReadOnly Border As New Border
        Public Property Location As Drawing.PointF
            Get
                Return New Drawing.PointF(Left, Top)
            End Get
            Set(value As Drawing.PointF)
                Left = value.X : Top = value.Y
            End Set
        End Property
        Private Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Private Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class Label
        Inherits ARControl
        Public Text, Style, HyperLink As String
        Public Font As Drawing.Font
        Public Alignment As TextAlignment
    End Class

    Public Class TextBox
        Inherits Label
        Public VerticalAlignment As VerticalTextAlignment
        Public CanGrow As Boolean = True
        Public ForeColor, BackColor As Drawing.Color
        Public DataField As String = "", OutputFormat, SummaryGroup As String
        Public SummaryType As SummaryType
        Public SummaryRunning As SummaryRunning
        Public SummaryFunc As SummaryFunc
        Friend Sum As Double
    End Class

    Public Class Line
        Inherits ARControl
        Public LineWeight, X1, X2, Y1, Y2 As Single
    End Class

    Public Class ControlCollection
        Inherits List(Of ARControl)
        Default Public Overloads ReadOnly Property Item(name As String) As ARControl
            Get
                Return Find(Function(c) c.Name = name)
            End Get
        End Property
    End Class

    Public Class Section
        Public Name As String
        Public Height As Single
        Public CanShrink As Boolean
        Public ReadOnly Controls As New ControlCollection
        Public Event Format As EventHandler
        Public Event BeforePrint As EventHandler
        Public Event AfterPrint As EventHandler
        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
        Friend Sub OnBeforePrint()
            RaiseEvent BeforePrint(Me, EventArgs.Empty)
        End Sub
        Friend Sub OnAfterPrint()
            RaiseEvent AfterPrint(Me, EventArgs.Empty)
        End Sub
    End Class
    Public Class ReportHeader : Inherits Section : End Class
    Public Class ReportFooter : Inherits Section : End Class
    Public Class PageHeader : Inherits Section : End Class
    Public Class PageFooter : Inherits Section : End Class
    Public Class GroupFooter : Inherits Section : End Class
    Public Class GroupHeader
        Inherits Section
        Public DataField As String = ""
    End Class
    Public Class Detail
        Inherits Section
        Public ColumnSpacing As Single
        Public NewPage As NewPage
    End Class

    Public Class Field
        Public Value As Object
    End Class
    Public Class FieldCollection
        Inherits Dictionary(Of String, Field)
        Public Overloads Sub Add(name As String)
            Me(name) = New Field
        End Sub
    End Class

    Public Class ActiveReport3
        Inherits ComponentModel.Component
        Implements ComponentModel.ISupportInitialize
        Private Const LineHeight As Single = 0.17F, CharsPerInch As Integer = 12
        Public Name As String
        Public MasterReport As Boolean
        Public PrintWidth As Single
        Public ReadOnly PageSettings As New PageSetup
        Public ReadOnly Sections As New List(Of Section)
        Public ReadOnly StyleSheet As New List(Of DDCssLib.StyleSheetRule)
        Public ReadOnly Fields As New FieldCollection
        Public ReadOnly Document As New AR.Document.Document("")
        Public Event ReportStart As EventHandler
        Public Event DataInitialize As EventHandler
        Public Event PageStart As EventHandler
        Public Event FetchData(sender As Object, eArgs As FetchEventArgs)
        Private PageHasBody As Boolean

        Public Class FetchEventArgs
            Inherits EventArgs
            Public EOF As Boolean = True
        End Class
        Public Class PageSetup
            Public PaperWidth As Single = 8.27F, PaperHeight As Single = 11.69F
            Public PaperKind As Drawing.Printing.PaperKind
            Public Orientation As AR.Document.PageOrientation = AR.Document.PageOrientation.Portrait
            Public ReadOnly Margins As New PageMargins
        End Class
        Public Class PageMargins
            Public Left As Single = 1, Right As Single = 1, Top As Single = 1, Bottom As Single = 1
        End Class

        ''' <summary>The stand-in has no licensing: the key is not looked at.</summary>
        Public Sub SetLicense(key As String)
        End Sub

        ''' <summary>
        ''' ReportStart, DataInitialize, then the first page (PageStart, report header, page header);
        ''' FetchData until EOF, each record printing the group header when the group field's value
        ''' changes and the detail; then the last group footer, the report footer and the page footer.
        ''' Each section raises Format and BeforePrint, is laid out, then raises AfterPrint.
        ''' </summary>
        Public Sub Run(Optional syncDocument As Boolean = False)
            Document.Pages.Clear()
            RaiseEvent ReportStart(Me, EventArgs.Empty)
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            NextPage()
            Dim gh = Find(Of GroupHeader)(), gf = Find(Of GroupFooter)(), group As Object = Nothing, first = True
            Do
                Dim e As New FetchEventArgs
                RaiseEvent FetchData(Me, e)
                If e.EOF Then Exit Do
                Dim value = If(gh IsNot Nothing AndAlso Fields.ContainsKey(gh.DataField), Fields(gh.DataField).Value, Nothing)
                If gh IsNot Nothing AndAlso (first OrElse Not Equals(value, group)) Then
                    If Not first Then PrintGroupFooter(gf)
                    Print(gh) : group = value
                End If
                first = False
                Print(Find(Of Detail)())
                For Each t In Sections.SelectMany(Function(s) s.Controls.OfType(Of TextBox)()).Where(Function(x) x.SummaryType = SummaryType.SubTotal AndAlso Fields.ContainsKey(x.DataField))
                    Dim d As Double
                    Double.TryParse(Convert.ToString(Fields(t.DataField).Value), d)
                    t.Sum += d
                Next
            Loop
            If Not first Then PrintGroupFooter(gf)
            Print(Find(Of ReportFooter)())
            Print(Find(Of PageFooter)(), True)
            If Document.Viewer IsNot Nothing Then Document.Viewer.ShowPages()
        End Sub

        Private Function Find(Of T As Section)() As T
            Return Sections.OfType(Of T)().FirstOrDefault()
        End Function

        Private Sub PrintGroupFooter(gf As GroupFooter)
            Print(gf)
            If gf IsNot Nothing Then gf.Controls.OfType(Of TextBox)().ToList().ForEach(Sub(t) t.Sum = 0)
        End Sub

        Private Sub NextPage()
            If Document.Pages.Count > 0 Then Print(Find(Of PageFooter)(), True)
            Document.Pages.Add(New List(Of String))
            PageHasBody = False
            RaiseEvent PageStart(Me, EventArgs.Empty)
            If Document.Pages.Count = 1 Then Print(Find(Of ReportHeader)())
            Print(Find(Of PageHeader)(), True)
        End Sub

        ''' <summary>Page and group headers and footers (fixed) never start a new page.</summary>
        Private Sub Print(s As Section, Optional isFixed As Boolean = False)
            If s Is Nothing Then Return
            s.OnFormat()
            If PageHasBody AndAlso TypeOf s Is Detail AndAlso DirectCast(s, Detail).NewPage = NewPage.Before Then NextPage()
            s.OnBeforePrint()
            ' This stub turns sections into text lines, ignoring fonts, colours, borders and
            ' section heights, where ActiveReports draws each control at its own position and size
            ' in inches.
            Dim lines = Layout(s)
            Dim height = If(PageSettings.Orientation = AR.Document.PageOrientation.Landscape, PageSettings.PaperWidth, PageSettings.PaperHeight) - PageSettings.Margins.Top - PageSettings.Margins.Bottom
            ' Page room is counted in text lines: on the default A4 portrait page, 11.69 − 1 − 1 =
            ' 9.69 inches give 9.69 / 0.17 ≈ 57 lines. A section that would pass that starts a new
            ' page, unless the page has no body yet.
            If Not isFixed AndAlso PageHasBody AndAlso Document.Pages.Last.Count + lines.Count > height / LineHeight Then NextPage()
            Document.Pages.Last.AddRange(lines)
            PageHasBody = PageHasBody OrElse (Not isFixed AndAlso lines.Count > 0)
            s.OnAfterPrint()
        End Sub

        ''' <summary>Visible controls become text on the line of their Top, at the column of their Left.</summary>
        Private Function Layout(s As Section) As List(Of String)
            Dim rows As New SortedDictionary(Of Integer, Text.StringBuilder)
            For Each c In s.Controls.OrderBy(Function(x) x.Left)
                If Not c.Visible OrElse (c.Height <= 0 AndAlso Not TypeOf c Is Line) Then Continue For
                ' The row is Top / 0.17 rounded, and the width is 12 characters an inch less one:
                ' Top 0.25 gives row 1 and Width 6.5 gives 77 characters. Text longer than that is
                ' not cut off.
                Dim r = CInt(c.Top / LineHeight), w = Math.Max(1, CInt(c.Width * CharsPerInch) - 1)
                Dim align = If(TypeOf c Is Label, DirectCast(c, Label).Alignment, TextAlignment.Left)
                For Each part In TextOf(c).Replace(vbCr, "").Split(ChrW(10))
                    If align = TextAlignment.Right Then part = part.PadLeft(w)
                    If align = TextAlignment.Center Then part = part.PadLeft((w + part.Length) \ 2)
                    If Not rows.ContainsKey(r) Then rows(r) = New Text.StringBuilder
                    ' A control starts at Left × 12 characters, or one space after an earlier
                    ' control on the same row that already reaches past that point. Overlapping
                    ' controls therefore shift right, where ActiveReports would draw them over
                    ' each other.
                    rows(r).Append(" "c, Math.Max(If(rows(r).Length > 0, 1, 0), CInt(c.Left * CharsPerInch) - rows(r).Length)).Append(part)
                    r += 1
                Next
            Next
            Return rows.Values.Select(Function(b) b.ToString().TrimEnd()).ToList()
        End Function

        Private Function TextOf(c As ARControl) As String
            If TypeOf c Is Line Then Return New String("-"c, CInt(c.Width * CharsPerInch))
            Dim t = TryCast(c, TextBox)
            If t Is Nothing Then Return Convert.ToString(DirectCast(c, Label).Text)
            Dim v As Object = t.Text
            If t.SummaryType = SummaryType.PageCount Then
                v = Document.Pages.Count
            ElseIf t.SummaryType = SummaryType.SubTotal Then
                v = t.Sum
            ElseIf Fields.ContainsKey(t.DataField) Then
                v = Fields(t.DataField).Value
            End If
            Return If(String.IsNullOrEmpty(t.OutputFormat), Convert.ToString(v), Format(v, t.OutputFormat))
        End Function

        Private Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Private Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Document
    Public Enum PageOrientation
        Portrait = 1
        Landscape = 2
    End Enum

    ''' <summary>The pages of a run report, each a list of text lines.</summary>
    Public Class Document
        Public Name As String
        Public ReadOnly Pages As New List(Of List(Of String))
        Friend Viewer As AR.Viewer.Viewer
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        ''' <summary>There is no printer here: nothing is printed and False is returned.</summary>
        Public Function Print(Optional showPrintDialog As Boolean = True, Optional showPrintProgressDialog As Boolean = True) As Boolean
            Return False
        End Function
        Friend Function PageText(page As List(Of String)) As String
            Return String.Join(vbCrLf, page)
        End Function
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Toolbar
    Public Enum ButtonStyle
        Text
        TextOnly = Text
    End Enum
    Public Class Tool
        Public Caption As String
        Public Id As Integer
        Public Enabled As Boolean = True, Visible As Boolean = True
    End Class
    Public Class Button
        Inherits Tool
        Public ButtonStyle As ButtonStyle
    End Class
    Public Class Separator : Inherits Tool : End Class
    Public Class ToolClickEventArgs
        Inherits EventArgs
        Public Tool As Tool
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Viewer
    Public Enum ViewType
        Normal
    End Enum

    ''' <summary>Shows the document's pages as text under a tool strip of the toolbar's tools.</summary>
    Public Class Viewer
        Inherits UserControl
        Public ReadOnly ReportViewer As New PageView With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9)}
        Public ReadOnly Toolbar As New ToolbarStrip
        Public ReadOnly TableOfContents As New Control
        Public TabTitleLength As Integer
        Public Event ToolClick(sender As Object, e As AR.Toolbar.ToolClickEventArgs)
        Private Doc As AR.Document.Document

        Public Sub New()
            Controls.Add(ReportViewer)
            Controls.Add(Toolbar)
        End Sub

        Friend Sub OnToolClick(tool As AR.Toolbar.Tool)
            RaiseEvent ToolClick(Me, New AR.Toolbar.ToolClickEventArgs With {.Tool = tool})
        End Sub

        Public Property Document As AR.Document.Document
            Get
                Return Doc
            End Get
            Set(value As AR.Document.Document)
                Doc = value
                Doc.Viewer = Me
                ShowPages()
            End Set
        End Property

        Friend Sub ShowPages()
            ReportViewer.Text = String.Join(vbCrLf, Doc.Pages.Select(Function(p, i) Doc.PageText(p) & vbCrLf & New String("-"c, 40) & " " & (i + 1) & vbCrLf))
        End Sub

        Public Class PageView
            Inherits System.Windows.Forms.TextBox
            Public CurrentPage, MultiplePageCols, MultiplePageRows As Integer
            Public ViewType As ViewType
        End Class

        Public Class ToolbarStrip
            Inherits ToolStrip
            Public ReadOnly Tools As New ToolList(Me)
            Public Sub New()
                MyBase.New(New ToolStripItem() {})
            End Sub
        End Class

        ''' <summary>The toolbar has no built-in tools: an Insert past the end appends.</summary>
        Public Class ToolList
            Inherits List(Of AR.Toolbar.Tool)
            Private ReadOnly Strip As ToolStrip
            Friend Sub New(strip As ToolStrip)
                Me.Strip = strip
            End Sub
            Public Shadows Sub Insert(index As Integer, tool As AR.Toolbar.Tool)
                index = Math.Min(index, Count)
                MyBase.Insert(index, tool)
                Strip.Items.Insert(index, If(TypeOf tool Is AR.Toolbar.Separator, CType(New ToolStripSeparator, ToolStripItem), New ToolStripButton(tool.Caption)))
                With Strip.Items(index)
                    .Enabled = tool.Enabled : .Visible = tool.Visible
                    AddHandler .Click, Sub() DirectCast(Strip.Parent, Viewer).OnToolClick(tool)
                End With
            End Sub
        End Class
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Export.Pdf
    ''' <summary>Writes one PDF page per document page: its text lines in Courier 10 (6 pt a character).</summary>
    Public Class PdfExport
        Public NeverEmbedFonts As String
        Private Shared ReadOnly Extra As String = "ĄČĘĖĮŠŲŪŽąčęėįšųūž" & ChrW(&H201E) & ChrW(&H201C) & ChrW(&H2013)

        Public Sub Export(document As AR.Document.Document, fileName As String)
            Using f = IO.File.Create(fileName)
                Export(document, f)
            End Using
        End Sub

        Public Sub Export(document As AR.Document.Document, stream As IO.Stream)
            Dim objs As New List(Of String) From {"<</Type/Catalog/Pages 2 0 R>>", "",
                "<</Type/Font/Subtype/Type1/BaseFont/Courier/Encoding<</Type/Encoding/BaseEncoding/WinAnsiEncoding/Differences[128/Aogonek/Ccaron/Eogonek/Edotaccent/Iogonek/Scaron/Uogonek/Umacron/Zcaron/aogonek/ccaron/eogonek/edotaccent/iogonek/scaron/uogonek/umacron/zcaron/quotedblbase/quotedblleft/endash]>>>>"}
            Dim kids As New List(Of String)
            For Each page In document.Pages
                ' Each PDF page is at least A4 in points, 595 × 842, and grows with its content:
                ' 72 points plus 6 a character of the longest line (a 100-character line gives
                ' 672), and 72 plus 12 a line. ActiveReports instead keeps the report's page size.
                Dim w = Math.Max(595, 72 + 6 * page.Select(Function(l) l.Length).DefaultIfEmpty(0).Max()), h = Math.Max(842, 72 + 12 * page.Count)
                Dim content = String.Format("BT/F1 10 Tf 12 TL 36 {0} Td", h - 36) & String.Concat(page.Select(Function(l) "(" & String.Concat(l.Select(AddressOf PdfChar)) & ")'")) & " ET"
                objs.Add(String.Format("<</Length {0}>>stream{1}{2}{1}endstream", content.Length, vbLf, content))
                objs.Add(String.Format("<</Type/Page/Parent 2 0 R/MediaBox[0 0 {0} {1}]/Resources<</Font<</F1 3 0 R>>>>/Contents {2} 0 R>>", w, h, objs.Count))
                kids.Add(objs.Count & " 0 R")
            Next
            objs(1) = String.Format("<</Type/Pages/Kids[{0}]/Count {1}>>", String.Join(" ", kids), kids.Count)
            Dim pdf As New Text.StringBuilder("%PDF-1.4" & vbLf), offsets As New List(Of Integer)
            For i = 0 To objs.Count - 1
                offsets.Add(pdf.Length)
                pdf.Append(i + 1 & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
            Next
            Dim xref = pdf.Length
            pdf.Append("xref" & vbLf & "0 " & objs.Count + 1 & vbLf & "0000000000 65535 f " & vbLf)
            offsets.ForEach(Sub(o) pdf.Append(o.ToString("D10") & " 00000 n " & vbLf))
            pdf.Append("trailer<</Size " & objs.Count + 1 & "/Root 1 0 R>>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF")
            Dim bytes = pdf.ToString().Select(Function(c) CByte(AscW(c))).ToArray()
            stream.Write(bytes, 0, bytes.Length)
        End Sub

        ''' <summary>One byte a character: Lithuanian letters through the font's Differences, others as WinAnsi or "?".</summary>
        Private Shared Function PdfChar(c As Char) As String
            If Extra.IndexOf(c) >= 0 Then Return ChrW(128 + Extra.IndexOf(c))
            If c = "\"c OrElse c = "("c OrElse c = ")"c Then Return "\" & c
            Return If(AscW(c) < 127 OrElse (AscW(c) >= 160 AndAlso AscW(c) < 256), c, "?")
        End Function
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Export.Html
    Public Class HtmlExport
        Public Sub Export(document As AR.Document.Document, fileName As String)
            ' Each page is written as one block of preformatted text, with a rule between pages,
            ' not the positioned layout of ActiveReports' HTML export.
            IO.File.WriteAllText(fileName, "<html><head><meta charset=""utf-8""></head><body>" & String.Join("<hr>", document.Pages.Select(Function(p) "<pre>" & Net.WebUtility.HtmlEncode(document.PageText(p)) & "</pre>")) & "</body></html>")
        End Sub
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Export.Rtf
    Public Class RtfExport
        Public Sub Export(document As AR.Document.Document, fileName As String)
            Dim esc = Function(l As String) String.Concat(l.Select(Function(c) If(AscW(c) > 127, "\u" & AscW(c) & "?", If("\{}".Contains(c), "\" & c, c.ToString()))))
            IO.File.WriteAllText(fileName, "{\rtf1\ansi{\fonttbl{\f0\fmodern Courier New;}}\f0\fs20 " & String.Join("\page ", document.Pages.Select(Function(p) String.Concat(p.Select(Function(l) esc(l) & "\par ")))) & "}")
        End Sub
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Export.Xls
    ''' <summary>Writes the pages as plain text lines.</summary>
    Public Class XlsExport
        Public Sub Export(document As AR.Document.Document, fileName As String)
            ' The file gets plain text whatever its name, unlike ActiveReports' XlsExport, which
            ' writes an Excel workbook.
            IO.File.WriteAllLines(fileName, document.Pages.SelectMany(Function(p) p))
        End Sub
    End Class
End Namespace
