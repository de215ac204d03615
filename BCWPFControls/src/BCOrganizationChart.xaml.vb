' Wraps a TreeView from its XAML as an organization chart, passing ItemsSource and Items straight
' through and blocking keyboard input to the tree. The public Print call gives the tree and its
' current on-screen size to a PrintEngine view model, which shows the preview. The other print
' routines build a FixedDocument by laying the tree out and cutting it into page-height strips,
' either through VisualBrush viewboxes or through a rendered bitmap shifted up page by page. They
' show the result in a modal DocumentViewer window. Node is a plain data item for the chart:
' title, preview text, a DataRow, an image and a child list created on first use.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Printing
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Partial Public Class BCOrganizationChart
    Inherits System.Windows.Controls.UserControl
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' No copy is kept, so reads and writes go directly to TreeView.ItemsSource.
    ''' </summary>
    Public Property ItemsSource() As System.Collections.IEnumerable
        Get
            Return TreeView.ItemsSource
        End Get
        Set(value As System.Collections.IEnumerable)
            TreeView.ItemsSource = value
        End Set
    End Property
    ''' <summary>
    ''' This is the tree's live ItemCollection; while ItemsSource is set, WPF does not allow it to
    ''' be changed directly.
    ''' </summary>
    Public ReadOnly Property Items() As System.Windows.Controls.ItemCollection
        Get
            Return TreeView.Items
        End Get
    End Property

    Private Sub TreeView_PreviewKeyDown(sender As System.Object, e As System.Windows.Input.KeyEventArgs) Handles TreeView.PreviewKeyDown
        ' Marking every key handled in the tunnelling phase stops the tree from ever seeing keys,
        ' so arrow keys cannot move the selection or expand and collapse nodes.
        e.Handled = True
    End Sub

    Public Sub Print(Optional Title As String = "Spausdinimas")
        PrintWithPrintEngine(TreeView, Title)
    End Sub
    Private Sub PrintWithPrintEngine(ByVal Visual As FrameworkElement, ByVal Title As String)
        ' ActualWidth and ActualHeight stay zero until the tree has been laid out, so this size is
        ' whatever the tree measures on screen at the moment of the call.
        Dim size As New Size(Visual.ActualWidth, Visual.ActualHeight)
        Dim pPrintControlViewModel As PrintEngine.ViewModels.IPrintControlViewModel = PrintEngine.Utils.PrintControlFactory.Create(size, Visual)
        pPrintControlViewModel.ShowPrintPreview()
    End Sub

    Private Sub PrintFixedDocument(ByVal Title As String)
        ' The dialog is never shown, so the default print queue and ticket supply the page sizes.
        Dim dialog As New PrintDialog()
        Dim doc As FixedDocument = BCOrganizationChart.GetFixedDocument(TreeView, dialog)
        BCOrganizationChart.ShowPrintPreview(doc)
    End Sub

    Private Sub PrintVisual(ByVal Title As String)
        Dim dialog As New PrintDialog()
        Dim element As FrameworkElement = TreeView
        ' ShowDialog returns a Nullable(Of Boolean), so this check returns on both False and
        ' Nothing.
        If dialog.ShowDialog() <> True Then
            Return
        End If

        Dim pc As PrintCapabilities = dialog.PrintQueue.GetPrintCapabilities(dialog.PrintTicket)
        'Calculate scale factor required to fit the visual to page
        Dim scale As Double = Math.Min(pc.PageImageableArea.ExtentWidth / element.ActualWidth, pc.PageImageableArea.ExtentHeight / element.ActualHeight)

        'create scale transform
        element.LayoutTransform = New ScaleTransform(scale, scale)
        ' The layout is redone at page size and at the page origin so the new LayoutTransform
        ' takes effect before PrintVisual captures the element.
        Dim sz As New Size(pc.PageImageableArea.ExtentWidth, pc.PageImageableArea.ExtentHeight)
        element.Measure(sz)
        element.Arrange(New Rect(New Point(pc.PageImageableArea.OriginWidth, pc.PageImageableArea.OriginHeight), sz))
        'Print the visual having applied transforms
        dialog.PrintVisual(element, Title)

        ' Return scalling transform back to identity
        element.LayoutTransform = New ScaleTransform(1, 1)
    End Sub

    ''' <summary>
    ''' Each loop pass makes one page whose canvas background is a VisualBrush showing a page-sized
    ''' window of the tree, starting at currentHeight. For example, a desired height of 2500 and an
    ''' extent height of 1000 give windows at 0, 1000 and 2000, so three pages. Width is not split,
    ''' so each page shows only the leftmost extent-width slice. A desired height of zero skips the
    ''' loop and returns an empty document.
    ''' </summary>
    Public Shared Function GetFixedDocument(toPrint As FrameworkElement, printDialog As PrintDialog) As FixedDocument
        'Get PrintCapabilities from PrintDialog
        Dim capabilities As PrintCapabilities = printDialog.PrintQueue.GetPrintCapabilities(printDialog.PrintTicket)
        'Get ScaleX and ScaleY to scale UIElement to page size
        Dim scale As New Size(printDialog.PrintableAreaWidth, printDialog.PrintableAreaHeight)

        Dim visualSize As New Size(capabilities.PageImageableArea.ExtentWidth, capabilities.PageImageableArea.ExtentHeight)

        'Create new FixedDocument and set PageSize
        Dim fixedDoc As New FixedDocument()

        'Call Measure and Arrange member of UIElement and pass overall page size, so UIElement
        'can layout its children.
        toPrint.Measure(New Size(Double.PositiveInfinity, Double.PositiveInfinity))
        ' Measuring with infinite space first makes DesiredSize the full, unclipped size of the
        ' tree, which the page loop depends on.
        toPrint.Arrange(New Rect(New Point(0, 0), toPrint.DesiredSize))

        ' Calculate printing parameters
        ' Get UIElement.DesiredSize information after his children have been layed out.
        Dim desiredSize As Size = toPrint.DesiredSize

        Dim currentHeight As Double = 0

        ' Create new VisualBrush and set source to be UIElement
        Do While currentHeight < desiredSize.Height
            ' A new brush is made for each page because every page needs its own Viewbox.
            Dim brush As New VisualBrush(toPrint)
            ' With no stretch and top-left alignment, the viewbox maps one to one onto the canvas,
            ' with no scaling.
            brush.Stretch = Stretch.[None]
            brush.AlignmentX = AlignmentX.Left
            brush.AlignmentY = AlignmentY.Top

            ' Absolute units put the viewbox in the element's device-independent pixels rather
            ' than 0 to 1 fractions.
            brush.ViewboxUnits = BrushMappingMode.Absolute
            brush.TileMode = TileMode.None

            brush.Viewbox = New Rect(0, currentHeight, visualSize.Width, visualSize.Height)
            ' Create new PageContent
            Dim content As New PageContent()

            ' Create new FixedPage and set it's size to be the same as PrintableArea
            Dim page As New FixedPage()
            ' PageContent takes its FixedPage through IAddChild.
            CType(content, IAddChild).AddChild(page)


            fixedDoc.Pages.Add(content)
            page.Width = scale.Width
            page.Height = scale.Height
            ' Create Canvas, so the brush can be draw into it.
            Dim pageCanvas As New Canvas()
            ' Offsetting the canvas by the imageable origin keeps the strip inside the printer's
            ' printable margins.
            FixedPage.SetLeft(pageCanvas, capabilities.PageImageableArea.OriginWidth)
            FixedPage.SetTop(pageCanvas, capabilities.PageImageableArea.OriginHeight)

            pageCanvas.Width = visualSize.Width
            pageCanvas.Height = visualSize.Height
            ' Add Canvas to FixedPage
            pageCanvas.Background = brush
            ' Add Canvas to FixedPage
            page.Children.Add(pageCanvas)

            ' Moving down by exactly one extent height makes strips join without overlap or gaps.
            currentHeight += visualSize.Height

        Loop

        Return fixedDoc
    End Function
    ''' <summary>
    ''' Follows the same steps in the same order as GetFixedDocument, so the page-count example
    ''' there holds here too.
    ''' </summary>
    Public Shared Function GetFixedDocument1(toPrint As FrameworkElement, printDialog As PrintDialog) As FixedDocument
        'Get PrintCapabilities from PrintDialog
        Dim capabilities As PrintCapabilities = printDialog.PrintQueue.GetPrintCapabilities(printDialog.PrintTicket)
        'Get ScaleX and ScaleY to scale UIElement to page size
        Dim scale As New Size(printDialog.PrintableAreaWidth, printDialog.PrintableAreaHeight)

        Dim visualSize As New Size(capabilities.PageImageableArea.ExtentWidth, capabilities.PageImageableArea.ExtentHeight)

        'Create new FixedDocument and set PageSize
        Dim fixedDoc As New FixedDocument()

        'Call Measure and Arrange member of UIElement and pass overall page size, so UIElement
        'can layout its children.
        toPrint.Measure(New Size(Double.PositiveInfinity, Double.PositiveInfinity))
        toPrint.Arrange(New Rect(New Point(0, 0), toPrint.DesiredSize))

        ' Calculate printing parameters
        ' Get UIElement.DesiredSize information after his children have been layed out.
        Dim desiredSize As Size = toPrint.DesiredSize

        Dim currentHeight As Double = 0

        ' Create new VisualBrush and set source to be UIElement
        Do While currentHeight < desiredSize.Height
            Dim brush As New VisualBrush(toPrint)
            brush.Stretch = Stretch.[None]
            brush.AlignmentX = AlignmentX.Left
            brush.AlignmentY = AlignmentY.Top

            brush.ViewboxUnits = BrushMappingMode.Absolute
            brush.TileMode = TileMode.None

            brush.Viewbox = New Rect(0, currentHeight, visualSize.Width, visualSize.Height)
            ' Create new PageContent
            Dim content As New PageContent()

            ' Create new FixedPage and set it's size to be the same as PrintableArea
            Dim page As New FixedPage()
            CType(content, IAddChild).AddChild(page)

            fixedDoc.Pages.Add(content)
            page.Width = scale.Width
            page.Height = scale.Height

            ' Create Canvas, so the brush can be draw into it.
            Dim pageCanvas As New Canvas()
            FixedPage.SetLeft(pageCanvas, capabilities.PageImageableArea.OriginWidth)
            FixedPage.SetTop(pageCanvas, capabilities.PageImageableArea.OriginHeight)

            pageCanvas.Width = visualSize.Width
            pageCanvas.Height = visualSize.Height

            ' Add Canvas to FixedPage
            pageCanvas.Background = brush
            ' Add Canvas to FixedPage
            page.Children.Add(pageCanvas)

            currentHeight += visualSize.Height

        Loop

        Return fixedDoc
    End Function
    ''' <summary>
    ''' ShowDialog blocks the caller until the preview window is closed; the window has no owner
    ''' set.
    ''' </summary>
    Public Shared Sub ShowPrintPreview(fixedDoc As FixedDocument)
        Dim PreviewWin As New Window()

        Dim DocViewer As New DocumentViewer()
        DocViewer.Document = fixedDoc
        PreviewWin.Content = DocViewer
        PreviewWin.ShowDialog()

    End Sub

    Private Sub PrintVisualMultyPages(element As System.Windows.Controls.Control, description As String)
        Dim canPrint As Boolean = True
        Dim dialog As New PrintDialog()
        ' If ShowDialog returns Nothing, comparing it with True gives Nothing, which the If treats
        ' as False.
        If dialog.ShowDialog() = canPrint Then
            Dim originalSize As New Size(element.ActualWidth, element.ActualHeight)
            Dim pc As PrintCapabilities = dialog.PrintQueue.GetPrintCapabilities(dialog.PrintTicket)
            Dim scaleX As Double = pc.PageImageableArea.ExtentWidth / element.ActualWidth
            ' The element is laid out at the page's imageable width while keeping its current
            ' height, so only width is fitted to the page.
            Dim ImageableElement As Size = New Size(pc.PageImageableArea.ExtentWidth, element.ActualHeight)
            element.Measure(ImageableElement)
            element.Arrange(New Rect(New Point(pc.PageImageableArea.OriginWidth, pc.PageImageableArea.OriginHeight), ImageableElement))

            ' At 96 DPI one bitmap pixel equals one device-independent unit. CInt rounds the
            ' fractional sizes to whole pixels.
            Dim map As New RenderTargetBitmap(CInt(element.ActualWidth), CInt(element.ActualHeight), 96, 96, PixelFormats.Pbgra32)
            map.Render(element)

            Dim PrintDoc As New FixedDocument()
            Dim pageHeight As Integer = 0
            ' For example, an element 2300 high with an extent height of 1000 gives offsets 0,
            ' 1000 and 2000, so three pages.
            Do While pageHeight < element.ActualHeight
                Dim dv As New DrawingVisual()
                Dim dc As DrawingContext = dv.RenderOpen()
                ' Shifting the drawing up by pageHeight puts this page's strip at the top of the
                ' page; the rest falls outside the FixedPage.
                dc.PushTransform(New TranslateTransform(0, -pageHeight))
                ' The bitmap is drawn into a rectangle of extent width by the element's height, so
                ' it is stretched to that rectangle.
                dc.DrawImage(map, New Rect(ImageableElement))

                dc.Close()
                Dim pageContentA As New PageContent()
                Dim fp As New FixedPage()

                fp.Width = pc.PageImageableArea.ExtentWidth
                fp.Height = pc.PageImageableArea.ExtentHeight
                ' FixedPage.Children only accepts UIElements, so the DrawingVisual is hosted in a
                ' VisualContainer.
                Dim vc As New VisualContainer()
                vc.AddVisual(dv)
                fp.Children.Add(vc)
                CType(pageContentA, System.Windows.Markup.IAddChild).AddChild(fp)
                PrintDoc.Pages.Add(pageContentA)
                pageHeight += CInt(pc.PageImageableArea.ExtentHeight)

            Loop

            ShowPrintPreview2(PrintDoc)
            ' The element is measured again at its size from before printing.
            element.Measure(originalSize)
        End If
    End Sub
    Public Shared Sub ShowPrintPreview2(fixedDoc As FixedDocument)
        Dim PreviewWin As New Window()

        Dim DocViewer As New DocumentViewer()
        DocViewer.Document = fixedDoc
        PreviewWin.Content = DocViewer
        PreviewWin.ShowDialog()

    End Sub
    ''' <summary>
    ''' Hosts arbitrary Visuals in a FrameworkElement by overriding VisualChildrenCount and
    ''' GetVisualChild, which WPF uses to render and hit-test its children.
    ''' </summary>
    Public Class VisualContainer
        Inherits FrameworkElement
        Private ReadOnly children As VisualCollection

        Public Sub New()
            ' Passing Me makes this element the visual parent of every added visual; WPF throws if
            ' a visual added here already has another parent.
            children = New VisualCollection(Me)
        End Sub
        Public Sub AddVisual(v As Visual)
            children.Add(v)
        End Sub

        Protected Overrides Function GetVisualChild(index As Integer) As Visual
            Return children(index)
        End Function

        Protected Overrides ReadOnly Property VisualChildrenCount() As Integer
            Get
                Return children.Count
            End Get
        End Property
    End Class
End Class


''' <summary>
''' A data item for the chart; each constructor parameter except Title is optional.
''' </summary>
Public Class Node
    Private m_childNodes As List(Of Node)
    Public Property NodeImage() As ImageSource
        Get
            Return m_NodeImage
        End Get
        Set(value As ImageSource)
            m_NodeImage = value
        End Set
    End Property
    Private m_NodeImage As ImageSource
    Public Sub New()
    End Sub

    ''' <summary>
    ''' UserPreview defaults to an empty string; Row and NodeImage default to Nothing.
    ''' </summary>
    Public Sub New(ByVal Title As String, Optional ByVal UserPreview As String = "", Optional ByVal Row As System.Data.DataRow = Nothing, Optional ByVal NodeImage As ImageSource = Nothing)
        m_Title = Title
        Me.UserPreview = UserPreview

        Me.Row = Row
        Me.NodeImage = NodeImage
    End Sub
    ''' <summary>
    ''' The list is created on first read, so this never returns Nothing, and callers add children
    ''' to the same shared list.
    ''' </summary>
    Public ReadOnly Property ChildNodes As List(Of Node)
        Get
            If m_childNodes Is Nothing Then
                m_childNodes = New List(Of Node)()
            End If
            Return m_childNodes
        End Get
    End Property
    Public Property Title() As String
        Get
            Return m_Title
        End Get
        Set(value As String)
            m_Title = value
        End Set
    End Property
    Private m_Title As String
    Public Property UserPreview() As String
        Get
            Return m_UserPreview
        End Get
        Set(value As String)
            m_UserPreview = value
        End Set
    End Property
    Private m_UserPreview As String

    Public Property Row As System.Data.DataRow
        Get
            Return m_Row
        End Get
        Set(value As System.Data.DataRow)
            m_Row = value
        End Set
    End Property
    Private m_Row As System.Data.DataRow
End Class
