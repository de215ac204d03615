' Stand-in for Microsoft Word automation (Microsoft.Office.Interop.Word; CreateObject("Word.Application")).
' There is no Word here: a document is its .docx package, held in memory and edited through the real
' DocumentFormat.OpenXml package. Text, find and replace, tables (made from text, rows copied and pasted)
' and paragraph alignment are real and saved; the other formatting the program sets (fonts, heights,
' borders, paddings, cell alignment) is taken and not kept. Ranges work by whole paragraphs: text put into
' a collapsed range or the selection becomes paragraphs of its own, and positions (Start) count paragraphs'
' text. Documents are read from .docx/.dotx/.docm and, as plain text, from .rtf; Word 97 .doc/.dot can't be
' read. Making the application Visible "shows" every open document that has no file of its own: it is
' written to the temporary folder as Document1.docx, Document2.docx, ... where a person (or a test) opens it.
Imports System.IO
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Microsoft.Office.Interop.Word
    Public Enum WdParagraphAlignment
        wdAlignParagraphLeft = 0
        wdAlignParagraphCenter = 1
        wdAlignParagraphRight = 2
        wdAlignParagraphJustify = 3
    End Enum
    Public Enum WdRecoveryType
        wdTableOriginalFormatting = 12
    End Enum
    Public Enum WdTableFieldSeparator
        wdSeparateByTabs = 1
    End Enum
    Public Enum WdTableFormat
        wdTableFormatGrid1 = 16
    End Enum
    Public Enum WdReplace
        wdReplaceNone = 0
        wdReplaceOne = 1
        wdReplaceAll = 2
    End Enum

    <ComVisible(True), ProgId("Word.Application")>
    Public Class Application
        Public Event DocumentBeforeClose(Doc As Document, ByRef Cancel As Boolean)
        Public Event DocumentOpen(Doc As Document)
        Public Event NewDocument(Doc As Document)
        Private _Visible As Boolean
        Friend Clipboard As New List(Of OpenXmlElement)
        Friend Made As Integer
        Public Property WindowState As Object
        Public ReadOnly Property Options As New Options
        Public ReadOnly Property Documents As New Documents(Me)
        Public ReadOnly Property ActiveWindow As New Window(Me)
        Public ReadOnly Property CommandBars As New Core.CommandBars("Menu Bar", "Standard", "Text")
        Public ReadOnly Property ActiveDocument As Document
            Get
                Return Documents.Items.Last()
            End Get
        End Property
        Public ReadOnly Property Selection As Selection
            Get
                Return ActiveDocument.Sel
            End Get
        End Property
        Public Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(value As Boolean)
                _Visible = value
                Documents.Items.ForEach(AddressOf Show)
            End Set
        End Property
        Friend Sub Show(doc As Document)
            If Visible AndAlso doc.FullName = "" Then File.WriteAllBytes(Path.Combine(Path.GetTempPath(), doc.Name & ".docx"), doc.GetBytes())
        End Sub
        Friend Function Take(doc As Document, made As Boolean) As Document
            Documents.Items.Add(doc)
            If made Then RaiseEvent NewDocument(doc) Else RaiseEvent DocumentOpen(doc)
            Show(doc)
            Return doc
        End Function
        Friend Sub BeforeClose(doc As Document, ByRef cancel As Boolean)
            RaiseEvent DocumentBeforeClose(doc, cancel)
        End Sub
        ''' <summary>Closes every document without saving.</summary>
        Public Sub Quit(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
            Documents.Items.ForEach(Sub(d) d.Pkg.Dispose())
            Documents.Items.Clear()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Options
        Public Property ReplaceSelection As Boolean = True
    End Class

    Public Class Window
        Public ReadOnly Property Application As Application
        Public Property DisplayRightRuler As Boolean
        Public Property DisplayScreenTips As Boolean
        Public Property DisplayVerticalRuler As Boolean
        Friend Sub New(app As Application)
            Application = app
        End Sub
    End Class

    Public Class Documents
        Friend ReadOnly Items As New List(Of Document)
        Private ReadOnly App As Application
        Friend Sub New(app As Application)
            Me.App = app
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Document
            Get
                Return Items(CInt(Index) - 1)
            End Get
        End Property
        ''' <summary>A new document, blank or with the content of the template file.</summary>
        Public Function Add(Optional Template As Object = Nothing, Optional NewTemplate As Object = Nothing, Optional DocumentType As Object = Nothing, Optional Visible As Object = Nothing) As Document
            Return App.Take(New Document(App, If(TryCast(Template, String), ""), False), True)
        End Function
        Public Function Open(FileName As Object, Optional ConfirmConversions As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional AddToRecentFiles As Object = Nothing,
                             Optional PasswordDocument As Object = Nothing, Optional PasswordTemplate As Object = Nothing, Optional Revert As Object = Nothing, Optional WritePasswordDocument As Object = Nothing,
                             Optional WritePasswordTemplate As Object = Nothing, Optional Format As Object = Nothing, Optional Encoding As Object = Nothing, Optional Visible As Object = Nothing,
                             Optional OpenAndRepair As Object = Nothing, Optional DocumentDirection As Object = Nothing, Optional NoEncodingDialog As Object = Nothing, Optional XMLTransform As Object = Nothing) As Document
            Return App.Take(New Document(App, CStr(FileName), True), False)
        End Function
    End Class

    Public Class Document
        Public ReadOnly Property Application As Application
        Public ReadOnly Property FullName As String = ""
        Public ReadOnly Property Name As String
        Public Property Saved As Boolean = True
        Friend Pkg As WordprocessingDocument
        Friend Sel As Selection
        Private Stream As MemoryStream

        ''' <summary>Opens the file (opened: it is the document's file) or makes a new document from it ("" is blank).</summary>
        Friend Sub New(app As Application, file As String, opened As Boolean)
            Application = app
            Dim lines As String() = Nothing
            Dim bytes = If(file = "", Nothing, IO.File.ReadAllBytes(file))
            If bytes IsNot Nothing AndAlso System.Text.Encoding.ASCII.GetString(bytes, 0, System.Math.Min(5, bytes.Length)) = "{\rtf" Then
                Using box As New System.Windows.Forms.RichTextBox With {.Rtf = IO.File.ReadAllText(file)}
                    lines = box.Lines
                End Using
                bytes = Nothing
            ElseIf bytes IsNot Nothing AndAlso Not (bytes.Length > 1 AndAlso bytes(0) = 80 AndAlso bytes(1) = 75) Then
                Throw New IOException("Word dokumento formatas čia neskaitomas (tik .docx): " & file)
            End If
            Load(If(bytes, Blank()))
            If lines IsNot Nothing Then
                Body.RemoveAllChildren(Of W.Paragraph)()
                Dim range As New Range(Me)
                range.Text = String.Join(vbCr, lines)
                Sel = New Selection(Me)
            End If
            If opened Then
                FullName = Path.GetFullPath(file)
                Name = Path.GetFileName(file)
            Else
                app.Made += 1
                Name = "Document" & app.Made
                If Pkg.DocumentType <> WordprocessingDocumentType.Document Then Pkg.ChangeDocumentType(WordprocessingDocumentType.Document)
            End If
        End Sub

        Private Sub Load(bytes As Byte())
            Stream = New MemoryStream()
            Stream.Write(bytes, 0, bytes.Length)
            Pkg = WordprocessingDocument.Open(Stream, True)
            Sel = New Selection(Me)
        End Sub

        Private Shared Function Blank() As Byte()
            Using m As New MemoryStream()
                Using p = WordprocessingDocument.Create(m, WordprocessingDocumentType.Document)
                    p.AddMainDocumentPart().Document = New W.Document(New W.Body(New W.Paragraph()))
                End Using
                Return m.ToArray()
            End Using
        End Function

        Friend Function GetBytes() As Byte()
            Pkg.Save()
            Return Stream.ToArray()
        End Function

        Friend ReadOnly Property Body As W.Body
            Get
                Return Pkg.MainDocumentPart.Document.Body
            End Get
        End Property
        Public ReadOnly Property Content As Range
            Get
                Return New Range(Me, Body)
            End Get
        End Property
        Public Function Range(Optional Start As Object = Nothing, Optional [End] As Object = Nothing) As Range
            Return Content
        End Function
        Public ReadOnly Property StoryRanges(Index As Object) As Range
            Get
                Return Content
            End Get
        End Property
        Public ReadOnly Property Tables As New Tables(Me)
        ''' <summary>12 (wdFormatXMLDocument) for a .docx file, 13 for .docm, else 0.</summary>
        Public ReadOnly Property SaveFormat As Integer
            Get
                Select Case Path.GetExtension(FullName).ToLowerInvariant()
                    Case ".docx" : Return 12
                    Case ".docm" : Return 13
                    Case Else : Return 0
                End Select
            End Get
        End Property
        Public Sub Save()
            If FullName = "" Then Throw New IOException("Dokumentas dar neturi failo: naudokite SaveAs.")
            File.WriteAllBytes(FullName, GetBytes())
            Saved = True
        End Sub
        Public Sub SaveAs(Optional FileName As Object = Nothing, Optional FileFormat As Object = Nothing, Optional LockComments As Object = Nothing, Optional Password As Object = Nothing,
                          Optional AddToRecentFiles As Object = Nothing, Optional WritePassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing, Optional EmbedTrueTypeFonts As Object = Nothing,
                          Optional SaveNativePictureFormat As Object = Nothing, Optional SaveFormsData As Object = Nothing, Optional SaveAsAOCELetter As Object = Nothing, Optional Encoding As Object = Nothing,
                          Optional InsertLineBreaks As Object = Nothing, Optional AllowSubstitutions As Object = Nothing, Optional LineEnding As Object = Nothing, Optional AddBiDiMarks As Object = Nothing)
            _FullName = Path.GetFullPath(CStr(FileName))
            _Name = Path.GetFileName(_FullName)
            Save()
        End Sub
        ''' <summary>Asks DocumentBeforeClose first; saves only when SaveChanges is True (wdSaveChanges).</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
            Dim cancel As Boolean
            Application.BeforeClose(Me, cancel)
            If cancel Then Return
            If Num(SaveChanges, 0) = -1 Then Save()
            Application.Documents.Items.Remove(Me)
            Pkg.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' A part of a document: its body, a table, row or cell, or some paragraphs (Els); when collapsed (no
    ''' Els), the point before the paragraph or table Anchor (Nothing: the end of the document).
    ''' </summary>
    Public Class Range
        Friend ReadOnly Doc As Document
        Friend Els As New List(Of OpenXmlElement)
        Friend Anchor As OpenXmlElement
        Friend Owner As OpenXmlElement
        Friend Sub New(doc As Document, ParamArray elements() As OpenXmlElement)
            Me.Doc = doc
            Els.AddRange(elements)
            Owner = elements.FirstOrDefault()
        End Sub
        Public ReadOnly Property Find As New Find(Me)
        Public ReadOnly Property ParagraphFormat As New ParagraphFormat(Me)
        Public ReadOnly Property Font As New Font

        Friend Function Paragraphs() As List(Of W.Paragraph)
            Dim list As New List(Of W.Paragraph)
            For Each e In Els
                If TypeOf e Is W.Paragraph Then list.Add(CType(e, W.Paragraph)) Else list.AddRange(e.Descendants(Of W.Paragraph)())
            Next
            Return list
        End Function

        ''' <summary>As Word gives it: each paragraph ends with a carriage return, a cell also with Chr(7).</summary>
        Public Property Text As String
            Get
                Return String.Concat(Els.Select(AddressOf TextOf))
            End Get
            Set(value As String)
                Dim list = Paragraphs()
                If list.Count = 0 Then
                    Els = NewParagraphs(value)
                    Els.ForEach(AddressOf InsertAt)
                    Return
                End If
                list(0).RemoveAllChildren(Of W.Run)()
                list(0).Append(NewRun(value))
                For Each p In list.Skip(1)
                    ' A cell keeps one paragraph.
                    If TypeOf p.Parent Is W.TableCell AndAlso p.Parent.Elements(Of W.Paragraph)().Count() = 1 Then p.RemoveAllChildren(Of W.Run)() Else p.Remove()
                Next
                Doc.Saved = False
            End Set
        End Property
        Private Shared Function TextOf(e As OpenXmlElement) As String
            If TypeOf e Is W.Paragraph Then Return e.InnerText & vbCr
            Dim inner = String.Concat(e.Elements().Where(Function(x) TypeOf x Is W.Paragraph OrElse TypeOf x Is W.Table OrElse TypeOf x Is W.TableRow OrElse TypeOf x Is W.TableCell).Select(AddressOf TextOf))
            If TypeOf e Is W.TableCell AndAlso inner.EndsWith(vbCr) Then inner = inner.Remove(inner.Length - 1)
            Return If(TypeOf e Is W.TableCell OrElse TypeOf e Is W.TableRow, inner & vbCr & Chr(7), inner)
        End Function

        Private Shared Function NewRun(text As String) As W.Run
            Dim run As New W.Run
            Dim parts = text.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Split(CChar(vbCr))
            For i = 0 To parts.Length - 1
                If i > 0 Then run.Append(New W.Break())
                run.Append(New W.Text(parts(i)) With {.Space = SpaceProcessingModeValues.Preserve})
            Next
            Return run
        End Function
        Private Shared Function NewParagraphs(text As String) As List(Of OpenXmlElement)
            Return text.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).TrimEnd(CChar(vbCr)).Split(CChar(vbCr)).Select(Function(line) CType(New W.Paragraph(NewRun(line)), OpenXmlElement)).ToList()
        End Function
        ''' <summary>Puts a paragraph or table at the collapsed point.</summary>
        Friend Sub InsertAt(e As OpenXmlElement)
            If Anchor IsNot Nothing AndAlso Anchor.Parent IsNot Nothing Then
                Anchor.InsertBeforeSelf(e)
            ElseIf Doc.Body.GetFirstChild(Of W.SectionProperties)() IsNot Nothing Then
                Doc.Body.GetFirstChild(Of W.SectionProperties)().InsertBeforeSelf(e)
            Else
                Doc.Body.Append(e)
            End If
            Doc.Saved = False
        End Sub

        Public Sub InsertBefore(Text As String)
            Dim added = NewParagraphs(Text)
            Dim first = Els.FirstOrDefault()
            For Each p In added
                If first IsNot Nothing Then first.InsertBeforeSelf(p) Else InsertAt(p)
            Next
            Els.InsertRange(0, added)
        End Sub
        Public Sub InsertParagraphAfter()
            Dim p As New W.Paragraph
            If Els.Count > 0 Then Els.Last().InsertAfterSelf(p) Else InsertAt(p)
            Els.Add(p)
        End Sub
        ''' <summary>To the start (wdCollapseStart, the default) or to the end (wdCollapseEnd = 0).</summary>
        Public Sub Collapse(Optional Direction As Object = Nothing)
            If Els.Count > 0 Then Anchor = If(Num(Direction, 1) = 0, Els.Last().NextSibling(), Els(0))
            Els.Clear()
        End Sub

        ''' <summary>The paragraphs with text become the rows of a new table, split at Separator (a tab by default).</summary>
        Public Function ConvertToTable(Optional Separator As Object = Nothing, Optional NumRows As Object = Nothing, Optional NumColumns As Object = Nothing, Optional InitialColumnWidth As Object = Nothing,
                                       Optional Format As Object = Nothing, Optional ApplyBorders As Object = Nothing, Optional ApplyShading As Object = Nothing, Optional ApplyFont As Object = Nothing,
                                       Optional ApplyColor As Object = Nothing, Optional ApplyHeadingRows As Object = Nothing, Optional ApplyLastRow As Object = Nothing, Optional ApplyFirstColumn As Object = Nothing,
                                       Optional ApplyLastColumn As Object = Nothing, Optional AutoFit As Object = Nothing, Optional AutoFitBehavior As Object = Nothing, Optional DefaultTableBehavior As Object = Nothing) As Table
            Dim list = Paragraphs()
            Dim sep = If(TypeOf Separator Is String, CStr(Separator), vbTab)
            Dim rows = list.Select(Function(p) p.InnerText).Where(Function(s) s <> "").Select(Function(s) s.Split({sep}, StringSplitOptions.None)).ToList()
            Dim n = System.Math.Max(1, rows.Select(Function(r) r.Length).DefaultIfEmpty(1).Max())
            Dim borders As New W.TableBorders(New W.TopBorder, New W.LeftBorder, New W.BottomBorder, New W.RightBorder, New W.InsideHorizontalBorder, New W.InsideVerticalBorder)
            For Each b In borders.Elements(Of W.BorderType)()
                b.Val = W.BorderValues.Single
                b.Size = 4UI
            Next
            Dim grid As New W.TableGrid
            For i = 1 To n
                grid.Append(New W.GridColumn With {.Width = CStr(9000 \ n)})
            Next
            Dim table As New W.Table(New W.TableProperties(borders), grid)
            For Each r In rows
                table.Append(New W.TableRow(Enumerable.Range(0, n).Select(Function(i) New W.TableCell(New W.Paragraph(NewRun(If(i < r.Length, r(i), "")))))))
            Next
            If list.Count > 0 Then list(0).InsertBeforeSelf(table) Else InsertAt(table)
            list.ForEach(Sub(p) p.Remove())
            If Not TypeOf table.NextSibling() Is W.Paragraph Then table.InsertAfterSelf(New W.Paragraph())
            Els = New List(Of OpenXmlElement) From {table}
            Owner = table
            Doc.Saved = False
            Return New Table(Doc, table)
        End Function

        ''' <summary>The position, counted in the paragraphs' text (each with its carriage return).</summary>
        Public Property Start As Integer
            Get
                Dim first = If(Els.FirstOrDefault(), Anchor)
                Dim n = 0
                For Each p In Doc.Body.Descendants(Of W.Paragraph)()
                    If p Is first OrElse p.Ancestors().Contains(first) Then Return n
                    n += p.InnerText.Length + 1
                Next
                Return n
            End Get
            Set(value As Integer)
                Dim n = 0
                Anchor = Nothing
                For Each p In Doc.Body.Descendants(Of W.Paragraph)()
                    If n >= value Then
                        Anchor = If(p.Parent Is Doc.Body, p, p.Ancestors().First(Function(a) a.Parent Is Doc.Body))
                        Exit For
                    End If
                    n += p.InnerText.Length + 1
                Next
                Els.Clear()
            End Set
        End Property
        Public ReadOnly Property StoryLength As Integer
            Get
                Return Doc.Body.Descendants(Of W.Paragraph)().Sum(Function(p) p.InnerText.Length + 1)
            End Get
        End Property

        Public Sub [Select]()
            Doc.Sel.Els = New List(Of OpenXmlElement)(Els)
            Doc.Sel.Anchor = Anchor
        End Sub
        Public Sub Copy()
            Doc.Application.Clipboard = Els.Select(Function(e) e.CloneNode(True)).ToList()
        End Sub
        ''' <summary>Copied table rows go to the end of this range's table; anything else to the collapsed point.</summary>
        Public Sub PasteAndFormat(Type As WdRecoveryType)
            For Each e In Doc.Application.Clipboard.Select(Function(x) x.CloneNode(True))
                If TypeOf e Is W.TableRow AndAlso TypeOf Owner Is W.Table Then Owner.Append(e) Else InsertAt(e)
            Next
            Doc.Saved = False
        End Sub

        ''' <summary>The text of the paragraphs of WordprocessingML (2003 XML or flat OPC) replaces the document's content.</summary>
        Public Sub InsertXML(XML As String, Optional Transform As Object = Nothing)
            Dim texts = XDocument.Parse(XML).Descendants().Where(Function(e) e.Name.LocalName = "p" AndAlso e.Name.NamespaceName.Contains("word")).
                Select(Function(p) String.Concat(p.Descendants().Where(Function(t) t.Name.LocalName = "t").Select(Function(t) t.Value)))
            Doc.Body.RemoveAllChildren(Of W.Paragraph)()
            Doc.Body.RemoveAllChildren(Of W.Table)()
            Anchor = Nothing
            Els.Clear()
            Text = String.Join(vbCr, texts)
        End Sub
    End Class

    Public Class Selection
        Inherits Range
        ''' <summary>At the start of the document, as Word opens it.</summary>
        Friend Sub New(doc As Document)
            MyBase.New(doc)
            Anchor = doc.Body.FirstChild
        End Sub
    End Class

    Public Class Find
        Private ReadOnly R As Range
        Friend Sub New(range As Range)
            R = range
        End Sub
        Public Property Found As Boolean
        Public Property MatchCase As Boolean
        Public Property MatchWholeWord As Boolean
        Public Sub ClearFormatting()
        End Sub
        ''' <summary>
        ''' Finds FindText in the range's paragraphs and, when Replace is wdReplaceOne or wdReplaceAll (or is left
        ''' out while ReplaceWith is given), replaces the first match. A collapsed selection searches the whole
        ''' document and moves to the paragraph found.
        ''' </summary>
        Public Function Execute(Optional FindText As Object = Nothing, Optional MatchCase As Object = Nothing, Optional MatchWholeWord As Object = Nothing, Optional MatchWildcards As Object = Nothing,
                                Optional MatchSoundsLike As Object = Nothing, Optional MatchAllWordForms As Object = Nothing, Optional Forward As Object = Nothing, Optional Wrap As Object = Nothing,
                                Optional Format As Object = Nothing, Optional ReplaceWith As Object = Nothing, Optional Replace As Object = Nothing) As Boolean
            Dim what = CStr(FindText)
            Dim how = If(Num(MatchCase, If(Me.MatchCase, -1, 0)) <> 0, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim replacing = Num(Replace, If(TypeOf ReplaceWith Is String, 1, 0)) > 0
            Found = False
            If String.IsNullOrEmpty(what) Then Return False
            Dim p = If(R.Els.Count = 0, R.Doc.Content, R).Paragraphs().FirstOrDefault(Function(x) x.InnerText.IndexOf(what, how) >= 0)
            If p Is Nothing Then Return False
            Found = True
            If replacing Then
                Dim texts = p.Descendants(Of W.Text)().ToList()
                Dim t = texts.FirstOrDefault(Function(x) x.Text.IndexOf(what, how) >= 0)
                If t Is Nothing Then
                    ' The match runs over several runs: the paragraph's text goes into its first text.
                    t = texts(0)
                    t.Text = p.InnerText
                    texts.Skip(1).ToList().ForEach(Sub(x) x.Remove())
                End If
                Dim at = t.Text.IndexOf(what, how)
                Dim parts = (t.Text.Substring(0, at) & CStr(ReplaceWith) & t.Text.Substring(at + what.Length)).Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Split(CChar(vbCr))
                t.Text = parts(0)
                t.Space = SpaceProcessingModeValues.Preserve
                For Each part In parts.Skip(1).Reverse()
                    t.InsertAfterSelf(New W.Text(part) With {.Space = SpaceProcessingModeValues.Preserve})
                    t.InsertAfterSelf(New W.Break())
                Next
                R.Doc.Saved = False
            End If
            If TypeOf R Is Selection Then R.Els = New List(Of OpenXmlElement) From {p}
            Return True
        End Function
    End Class

    Public Class ParagraphFormat
        Private ReadOnly R As Range
        Private _Alignment As Integer
        Friend Sub New(range As Range)
            R = range
        End Sub
        ''' <summary>Left 0, centre 1, right 2, justified 3, set on each paragraph of the range.</summary>
        Public Property Alignment As Integer
            Get
                Return _Alignment
            End Get
            Set(value As Integer)
                _Alignment = value
                For Each p In R.Paragraphs()
                    If p.ParagraphProperties Is Nothing Then p.PrependChild(New W.ParagraphProperties())
                    p.ParagraphProperties.Justification = New W.Justification With {.Val = {W.JustificationValues.Left, W.JustificationValues.Center, W.JustificationValues.Right, W.JustificationValues.Both}(value)}
                Next
            End Set
        End Property
    End Class

    ''' <summary>Taken, not kept.</summary>
    Public Class Font
        Public Property Name As Object
        Public Property Size As Object
    End Class

    Public Class Tables
        Private ReadOnly Doc As Document
        Friend Sub New(doc As Document)
            Me.Doc = doc
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Doc.Body.Elements(Of W.Table)().Count()
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Table
            Get
                Return New Table(Doc, Doc.Body.Elements(Of W.Table)().ElementAt(CInt(Index) - 1))
            End Get
        End Property
    End Class

    Public Class Table
        Friend ReadOnly Doc As Document
        Friend ReadOnly T As W.Table
        Friend Sub New(doc As Document, table As W.Table)
            Me.Doc = doc
            T = table
        End Sub
        Public ReadOnly Property Range As Range
            Get
                Return New Range(Doc, T)
            End Get
        End Property
        Public ReadOnly Property Rows As New Rows(Me)
        Public ReadOnly Property Columns As New Columns(Me)
        Public ReadOnly Property Borders As New Borders
        Public Property LeftPadding As Object
        Public Property RightPadding As Object
        Public Function Cell(Row As Integer, Column As Integer) As Cell
            Return Rows(Row).Cells(Column)
        End Function
    End Class

    ''' <summary>Taken, not kept: ConvertToTable draws all lines already.</summary>
    Public Class Borders
        Public Property InsideLineStyle As Object
        Public Property OutsideLineStyle As Object
    End Class

    Public Class Rows
        Private ReadOnly Table As Table
        Friend Sub New(table As Table)
            Me.Table = table
        End Sub
        Public Property Height As Object
        Public ReadOnly Property Count As Integer
            Get
                Return Table.T.Elements(Of W.TableRow)().Count()
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Row
            Get
                Return New Row(Table.Doc, Table.T.Elements(Of W.TableRow)().ElementAt(CInt(Index) - 1))
            End Get
        End Property
    End Class

    Public Class Row
        Private ReadOnly Doc As Document
        Private ReadOnly R As W.TableRow
        Friend Sub New(doc As Document, row As W.TableRow)
            Me.Doc = doc
            R = row
        End Sub
        Public Property Height As Object
        Public ReadOnly Property Range As Range
            Get
                Return New Range(Doc, R)
            End Get
        End Property
        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(Doc, R.Elements(Of W.TableCell)().ToList())
            End Get
        End Property
    End Class

    Public Class Cells
        Private ReadOnly Doc As Document
        Private ReadOnly List As List(Of W.TableCell)
        Friend Sub New(doc As Document, list As List(Of W.TableCell))
            Me.Doc = doc
            Me.List = list
        End Sub
        Public Property VerticalAlignment As Object
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Cell
            Get
                Return New Cell(New Range(Doc, List(CInt(Index) - 1)))
            End Get
        End Property
    End Class

    Public Class Cell
        Public ReadOnly Property Range As Range
        Friend Sub New(range As Range)
            Me.Range = range
        End Sub
    End Class

    Public Class Columns
        Private ReadOnly Table As Table
        Friend Sub New(table As Table)
            Me.Table = table
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Table.T.Elements(Of W.TableRow)().Select(Function(r) r.Elements(Of W.TableCell)().Count()).DefaultIfEmpty(0).Max()
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Column
            Get
                Return New Column(Table, CInt(Index))
            End Get
        End Property
    End Class

    Public Class Column
        Private ReadOnly Table As Table
        Private ReadOnly Index As Integer
        Friend Sub New(table As Table, index As Integer)
            Me.Table = table
            Me.Index = index
        End Sub
        ''' <summary>In points: the table grid's column gets it.</summary>
        Public WriteOnly Property Width As Single
            Set(value As Single)
                Dim g = Table.T.GetFirstChild(Of W.TableGrid)()?.Elements(Of W.GridColumn)().ElementAtOrDefault(Index - 1)
                If g IsNot Nothing Then g.Width = CStr(CInt(value * 20))
            End Set
        End Property
        ''' <summary>Selects the column's cells.</summary>
        Public Sub [Select]()
            Dim cells = Table.T.Elements(Of W.TableRow)().Select(Function(r) r.Elements(Of W.TableCell)().ElementAtOrDefault(Index - 1)).Where(Function(c) c IsNot Nothing)
            Dim range As New Range(Table.Doc, cells.ToArray())
            range.Select()
        End Sub
    End Class
End Namespace
