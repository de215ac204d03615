' Extends the WinForms ListView into a data-bound grid. It fills itself from DataRow arrays,
' DataTables or late-bound object collections, turning each source row into an item whose first
' cell and named subitems are formatted per column, optionally numbered, followed by dependent
' child rows and a computed totals line. Every fill calls PrepareColumnTypes first, because the
' per-column builders and RefreshItem read the ColumnTypes list it produces. One shared event-args
' object carries each row through ItemAdding and ItemAdd, so handlers can cancel rows, restyle
' items or supply children. A context menu is built on right-click and may be shared between
' several lists; it offers printing, refresh through a caller-supplied delegate, opening
' referenced objects and saving column widths to user settings, which are restored as each column
' is added.
Option Explicit On
Imports System.Runtime.InteropServices ' Provides access the Unmanaged API
Imports System.Drawing ' Provides basic drawing structures and functions
Imports System.Windows.Forms
Imports System.ComponentModel

''' <summary>
''' Marks the whole class so the debugger steps over its members instead of into them when stepping
''' through calling code.
''' </summary>
<System.Diagnostics.DebuggerStepThrough()> _
Public Class BCListView
    Inherits ListView
#Region " LOW LEVEL API"
    ' Private Constants
    Private Const LVM_FIRST As Integer = &H1000 ' List messages
    Private Const LVM_GETITEM As Integer = LVM_FIRST + 5
    ''' <summary>
    ''' Native set-item message used by SubItemIcon; with the LV_ITEM mask limited to LVIF_IMAGE,
    ''' only the image index of the addressed cell changes.
    ''' </summary>
    Private Const LVM_SETITEM As Integer = LVM_FIRST + 6


    ' Masks to define the specific attibutes of a ListViewItem
    Private Const LVIF_TEXT As Integer = 1
    ''' <summary>
    ''' Mask bit telling the native control to read the iImage field of the record.
    ''' </summary>
    Private Const LVIF_IMAGE As Integer = 2

    ' Private Variables
    Private LVM_SETTEXTBKCOLOR As UInteger = &H1026 'Default Colour

    ''' <summary>
    ''' Managed mirror of the native list-view item record; it is passed by reference to
    ''' SendMessageA, so the fields must keep this order and these types for the native side to read
    ''' them at the right offsets.
    ''' </summary>
    Private Structure LV_ITEM
        ''' <summary>
        ''' Flags naming which of the following fields the native control should read or write.
        ''' </summary>
        Public mask As UInteger
        ''' <summary>
        ''' Zero-based index of the item row being addressed.
        ''' </summary>
        Public iItem As Integer
        ''' <summary>
        ''' Zero-based column position: 0 is the item's own first cell, higher values are subitems.
        ''' </summary>
        Public iSubItem As Integer
        Public state As UInteger
        Public stateMask As UInteger
        Public pszText As String
        Public cchTextMax As Integer
        ''' <summary>
        ''' Index into SmallImageList of the image to show in the addressed cell.
        ''' </summary>
        Public iImage As Integer
        Public lParam As IntPtr
    End Structure


    ' Private Methods
    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" ( _
        ByVal hWnd As IntPtr, _
        ByVal Msg As Integer, _
        ByVal wParam As IntPtr, _
        ByVal lParam As IntPtr) As Integer

    ''' <summary>
    ''' Overload taking the record ByRef, so it is marshalled as a pointer that the native call can
    ''' read.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" ( _
        ByVal hWnd As IntPtr, _
        ByVal Msg As Integer, _
        ByVal wParam As Integer, _
        ByRef lParam As LV_ITEM) As Boolean
#End Region

    ''' <summary>
    ''' Signature of the parameterless reload routine stored through RefreshDelegate and run by
    ''' RefreshFromDelegate.
    ''' </summary>
    Public Delegate Sub ListViewRefreshDelegate()

    ''' <summary>
    ''' Sets the list defaults, creates the shadowing column collection and attaches the shared
    ''' 16-pixel image list when UseInternalImageList is on. It then forces the native window to
    ''' exist so the text background colour &amp;HFFFFFF, white as a COLORREF, can be sent to it;
    ''' handle-dependent members therefore work right after construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.FullRowSelect = True
        Me.GridLines = True
        Me.HideSelection = False
        Me.View = System.Windows.Forms.View.Details
        ' Created before InitializeComponent and before any AddColumn call, because Columns
        ' returns this collection and its ColumnAdded event drives RestoreColumnWidthFromSettings.
        _Columns = New BCColumnHeaderCollection(Me)

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Try
            ' A failure to reach the shared main UI object is swallowed, so the control still
            ' constructs, just without an image list.
            If Me.UseInternalImageList Then
                Me.SmallImageList = DalriVan.RootBCSystem.BCMainUI.ImageList16
            End If
        Catch ex As Exception

        End Try
        ' Subscribed before Me.Handle is read below: reading Handle creates the native window and
        ' raises HandleCreated, so this order makes the handler run on the first creation as well
        ' as after any RecreateHandle.
        AddHandler Me.HandleCreated, AddressOf ListViewWithIcons_HandleCreated

        ' Get the Handle of the Listview
        Dim LVhWnd As IntPtr = Me.Handle
        ' Use the Textback Color as Background color
        SendMessage(LVhWnd, CInt(LVM_SETTEXTBKCOLOR), IntPtr.Zero, New IntPtr(&HFFFFFF))
    End Sub
    ''' <summary>
    ''' Builds a message whose LParam carries the extended-style bits for grid lines, subitem
    ''' images, check boxes, hot tracking and full-row select. It is passed through this class's own
    ''' WndProc, so it meets the same filtering as messages coming from Windows before the base
    ''' handler sees it.
    ''' </summary>
    Private Sub ListViewWithIcons_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim msg As System.Windows.Forms.Message = New Message()
        msg.HWnd = Me.Handle

        msg.Msg = LVM_GETEXTENDEDLISTVIEWSTYLE

        msg.LParam = New IntPtr(LVS_EX_GRIDLINES Or LVS_EX_SUBITEMIMAGES Or LVS_EX_CHECKBOXES Or LVS_EX_TRACKSELECT Or LVS_EX_FULLROWSELECT)

        msg.WParam = IntPtr.Zero

        Me.WndProc(msg)

    End Sub
#Region "Класс переопределяет Items.Clear() и в целом модифицирует механизм добавления элементов"
    Private boolChanging As Boolean

    ' Private Constants
    Private Const LVW_FIRST As Integer = &H1000 ' ListViewWithIcons messages
    Private Const LVM_GETEXTENDEDLISTVIEWSTYLE As Integer = LVW_FIRST + &H36

    ''' <summary>
    ''' Extended style bits are distinct powers of two and combine with Or; for example, GRIDLINES
    ''' Or CHECKBOXES gives &amp;H5.
    ''' </summary>
    Private Const LVS_EX_GRIDLINES As Integer = &H1
    Private Const LVS_EX_SUBITEMIMAGES As Integer = &H2
    Private Const LVS_EX_CHECKBOXES As Integer = &H4
    Private Const LVS_EX_TRACKSELECT As Integer = &H8
    Private Const LVS_EX_HEADERDRAGDROP As Integer = &H10
    Private Const LVS_EX_FULLROWSELECT As Integer = &H20
    Private Const LVS_EX_ONECLICKACTIVATE As Integer = &H40

    ''' <summary>
    ''' Raised at the end of every non-virtual DataRow or collection fill, after EndUpdate,
    ''' including the early exit for an empty source.
    ''' </summary>
    Public Event FillingEnd()
    ''' <summary>
    ''' Raised after an item and its subitems are built; handlers may restyle e.Item and set
    ''' e.DependentRows or e.collectionDependentItems to have child rows inserted beneath it.
    ''' </summary>
    Public Event ItemAdd(ByVal sender As Object, ByVal e As BCListViewEventArgs)
    ''' <summary>
    ''' Raised before an item is built; setting e.Cancel skips the row, and in DataRow fills a
    ''' skipped row does not use up a line number.
    ''' </summary>
    Public Event ItemAdding(ByVal sender As Object, ByVal e As BCListViewEventArgs)
    Public Event ItemClick(ByVal sender As Object, ByVal e As BCListViewEventArgs)
    Public Event ItemDoubleClick(ByVal sender As Object, ByVal e As BCListViewEventArgs)
    ''' <summary>
    ''' Raised once per summed column after its total is stored in TotalRow; setting Cancel leaves
    ''' that column's cell in the totals line unwritten.
    ''' </summary>
    Public Event ItemTotallSumFilling(ByVal sender As Object, ByVal e As BCListViewEventArgs)
    ''' <summary>
    ''' Raised before the shared report printer is used; a handler that prints on its own sets
    ''' IsPrinted to stop the default printing.
    ''' </summary>
    Public Event Printing(ByVal sender As Object, ByVal e As BCListViewPrintingEventArgs)
    ''' <summary>
    ''' Raised on right-button release before the menu is prepared; handlers may cancel preparation
    ''' or replace the strip that will be prepared.
    ''' </summary>
    Public Event BeforeContextMenuInicialization(ByVal sender As Object, ByVal e As BCListViewContexMenuEventArgs)

    ''' <summary>
    ''' Fixed width of the automatic LineNumber column; also the default vertical offset of the
    ''' background text.
    ''' </summary>
    Protected Friend Const conAutoNumberColumnWidth As Integer = 50
    ''' <summary>
    ''' Room kept for the vertical scroll bar when columnResize works out how much width the
    ''' resizable columns may share.
    ''' </summary>
    Protected Friend Const conScrollBarWidth As Integer = 30
    ''' <summary>
    ''' Single args instance reused for row events, clicks and double-clicks; each raise overwrites
    ''' its fields, so handlers must copy what they need instead of keeping the object.
    ''' </summary>
    Private _e As New BCListViewEventArgs()
    ''' <summary>
    ''' Detached row from the source table's NewRow that holds the computed totals; it is never
    ''' added to the table, and AddRow clears it before totals are recomputed.
    ''' </summary>
    Private _TotalRow As DataRow
    Private _DependentRows() As DataRow
    ''' <summary>
    ''' One entry per column, in column index order, saying whether the cell is filled as a plain
    ''' field or through BCColumn settings; rebuilt by PrepareColumnTypes and indexed by every item
    ''' builder.
    ''' </summary>
    Private ColumnTypes As Collections.ObjectModel.Collection(Of ColumnType)
    ''' <summary>
    ''' The totals line item once created; Nothing tells CalculateTotalSums to create a new one, so
    ''' the paths that clear Items also reset it.
    ''' </summary>
    Private _liTotal As BCListViewItem = Nothing
    ''' <summary>
    ''' Backing rows for virtual mode; RetrieveVirtualItem indexes into it, so its length must match
    ''' VirtualListSize.
    ''' </summary>
    Private rowsVirtual() As DataRow
    ''' <summary>
    ''' Caller-supplied reload routine; when set, the menu gains a refresh entry and the refresh
    ''' placeholder item reacts to double-click.
    ''' </summary>
    Private _RefreshDelegate As ListViewRefreshDelegate
    Private _BCObjectUIO As Object
    Private _Header As String = String.Empty
    Private _EnableMenuToDeskTop As Boolean = False
    Private _EnablePrinting As Boolean = True
    Private _EnableColumnAutoResize As Boolean = False
    Private _EnableLineAutoNumeration As Boolean = False
    Private _EnableSaveColumnWidth As Boolean = True
    ''' <summary>
    ''' Subitem index that receives the totals label; the default 1 is the first data column when
    ''' line numbering occupies column 0.
    ''' </summary>
    Private _LabelTotalColumnIndex As Integer = 1
    Private _ShowTotalRow As Boolean = False
    Private _CheckOnlyOneItem As Boolean = False
    Private _preserveItemCheckAfterDoubleClick As Boolean = False
    Private _UseInternalImageList As Boolean = True
    ''' <summary>
    ''' Name of the parent row's column whose value, compared as text, links it to dependent rows
    ''' holding the same value in DependentRowForingKey.
    ''' </summary>
    Private _RowKey As String
    Private _DependentRowForingKey As String
    Private _DependentRowContextMenuStrip As ContextMenuStrip
    Private _DependentTableName As String
    Private _BackgroundText As String = ""
    Private _BackgroundTextFont As New Font("Arial", 16)
    Private _BackgroundTextBrush As Brush = Brushes.LightGray
    Private _BackgroundTextX As Integer = 5
    Private _BackgroundTextY As Integer = conAutoNumberColumnWidth

    ''' <summary>
    ''' Two ways a cell is filled: enumNative copies the same-named field as text, enumBCColumn
    ''' applies the BCColumn's format, converter or dependent-item settings.
    ''' </summary>
    Private Enum ColumnType
        enumNative
        enumBCColumn
    End Enum

#End Region

#Region "Подсветка Item"
    ' Return Values
    Private Const NM_CUSTOMDRAW As Int32 = -12

    ' Windows Messages
    Private Const WM_PAINT As Int32 = 15
    ''' <summary>
    ''' Native left-button double-click message, diverted in WndProc when
    ''' PreserveItemCheckAfterDoubleClick is on.
    ''' </summary>
    Private Const WM_DoubleClick As Int32 = &H203

    ' Windows Structures
    Private Structure NMHDR
        ''' <summary>
        ''' Mirror of the header at the start of every native notification; WndProc reads it from
        ''' LParam to get the notification code, so field order and sizes must match.
        ''' </summary>
        Public hwndFrom As IntPtr
        Public idFrom As UInteger
        Public code As UInteger
    End Structure
#End Region

#Region "Обработка Колонок"
    ''' <summary>
    ''' Sets the image of one cell by sending LVM_SETITEM with only the image mask, so the cell's
    ''' text is untouched. The icon is looked up by key in SmallImageList; nothing happens when
    ''' there is no list or the key is absent. For example, a key stored at position 3 of the list
    ''' gives iImage 3.
    ''' </summary>
    Public Shadows Sub SubItemIcon(ByVal ListItemIndex As Integer, _
                                        ByVal ListSubItemIndex As Integer, _
                                        ByVal IconKey As String)
        If Me.SmallImageList Is Nothing Then Exit Sub
        If Not Me.SmallImageList.Images.ContainsKey(IconKey) Then Exit Sub
        ' Variables
        Dim lvi As New LV_ITEM

        ' Define which item needs to change
        lvi.iItem = ListItemIndex
        ' Zero addresses the item's own first cell; higher values address subitems by column
        ' position.
        lvi.iSubItem = ListSubItemIndex

        ' Set the mask for the iImage property to inform
        ' Windows that you want to change that part of the item.
        lvi.mask = (LVIF_IMAGE)

        ' Change both the image of that particular item.
        lvi.iImage = Me.SmallImageList.Images.IndexOfKey(IconKey)

        ' Comminicate with Windows OS.
        SendMessage(Me.Handle, LVM_SETITEM, 0, lvi)
    End Sub
    ''' <summary>
    ''' Resolves the item's row index and the subitem's position in its SubItems collection, then
    ''' delegates; the key checks are repeated so an unknown key exits before the lookups.
    ''' </summary>
    Public Shadows Sub SubItemIcon(ByVal ListItem As ListViewItem, _
                                        ByVal SubItem As ListViewItem.ListViewSubItem, _
                                        ByVal IconKey As String)
        If Me.SmallImageList Is Nothing Then Exit Sub
        If Not Me.SmallImageList.Images.ContainsKey(IconKey) Then Exit Sub
        Dim ListItemIndex As Integer = ListItem.Index
        Dim ListSubItemIndex As Integer = ListItem.SubItems.IndexOf(SubItem)
        SubItemIcon(ListItemIndex, ListSubItemIndex, IconKey)
    End Sub
    ''' <summary>
    ''' Finds the subitem by Name, which the builders set to the column name, so a column named
    ''' Amount addresses the matching cell.
    ''' </summary>
    Public Shadows Sub SubItemIcon(ByVal ListItem As ListViewItem, _
                                ByVal SubItemName As String, _
                                ByVal IconKey As String)
        If Me.SmallImageList Is Nothing Then Exit Sub
        If Not Me.SmallImageList.Images.ContainsKey(IconKey) Then Exit Sub
        Dim ListItemIndex As Integer = ListItem.Index
        Dim ListSubItemIndex As Integer = ListItem.SubItems.IndexOfKey(SubItemName)
        SubItemIcon(ListItemIndex, ListSubItemIndex, IconKey)
    End Sub
    ''' <summary>
    ''' Takes the column position directly, for callers that already hold the item.
    ''' </summary>
    Public Shadows Sub SubItemIcon(ByVal ListItem As ListViewItem, _
                                        ByVal ListSubItemIndex As Integer, _
                                        ByVal IconKey As String)
        If Me.SmallImageList Is Nothing Then Exit Sub
        If Not Me.SmallImageList.Images.ContainsKey(IconKey) Then Exit Sub
        Dim ListItemIndex As Integer = ListItem.Index
        SubItemIcon(ListItemIndex, ListSubItemIndex, IconKey)
    End Sub

    ''' <summary>
    ''' Adds a blank item in black, regular weight; every AddNewLI overload funnels into the
    ''' three-argument version with these defaults.
    ''' </summary>
    Public Function AddNewLI() As ListViewItem
        Return AddNewLI(False, Color.Black)
    End Function
    Public Function AddNewLI(ByVal liText As String) As ListViewItem
        Return AddNewLI(False, Color.Black, liText)
    End Function
    Public Function AddNewLI(ByVal Bold As Boolean) As ListViewItem
        Return AddNewLI(Bold, Color.Black)
    End Function
    Public Function AddNewLI(ByVal Bold As Boolean, ByVal liText As String) As ListViewItem
        Return AddNewLI(Bold, Color.Black, liText)
    End Function
    Public Function AddNewLI(ByVal Color As Color) As ListViewItem
        Return AddNewLI(False, Color)
    End Function
    Public Function AddNewLI(ByVal Color As Color, ByVal liText As String) As ListViewItem
        Return AddNewLI(False, Color, liText)
    End Function
    Public Function AddNewLI(ByVal Bold As Boolean, ByVal Color As Color) As ListViewItem
        ' This Function is used to Add NEW Items to the ListViews
        ' it is possible to dim whether the item should be Bolded and yellow
        Return AddNewLI(Bold, Color, String.Empty)
    End Function
    ''' <summary>
    ''' Adds an item with the given first-cell text and one empty subitem per further column, each
    ''' named after its column so later code can set cells with li.SubItems(columnName). The item is
    ''' appended to Items at once and returned for the caller to fill.
    ''' </summary>
    Public Function AddNewLI(ByVal Bold As Boolean, ByVal Color As Color, ByVal liText As String) As ListViewItem
        ' This Function is used to Add NEW Items to the ListViews
        ' it is possible to dim whether the item should be Bolded and yellow
        ' LI = ListviewItem
        Dim li As ListViewItem
        li = Items.Add(liText)

        Dim Col As ColumnHeader
        For Each Col In Me.Columns
            ' Column 0 is the item's own text, so subitems start at index 1; three columns yield
            ' two subitems.
            If Col.Index > 0 Then
                With Col
                    li.SubItems.Add(String.Empty).Name = .Name
                End With
            End If
        Next

        ' set relevant font style
        If Bold Then
            ' The bold font copies the control's font family and size, not a font set on the item.
            li.Font = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Bold)
        End If

        ' set relevant color
        li.ForeColor = Color

        ' Return the Item
        Return li


    End Function

    ''' <summary>
    ''' Defaults: resizable, not summed, format #0.00#, which shows at least two and at most three
    ''' decimals; for example, 5 shows as 5.00 and 3.14159 as 3.142.
    ''' </summary>
    Public Function AddColumn(ByVal Name As String, ByVal Text As String, ByVal TextAlign As HorizontalAlignment, ByVal Width As Integer) As BCColumn
        Return AddColumn(Name, Text, TextAlign, Width, True, False, "#0.00#", Nothing)
    End Function
    ''' <summary>
    ''' Empty format, so the converter alone produces the cell text.
    ''' </summary>
    Public Function AddColumn(ByVal Name As String, ByVal Text As String, ByVal TextAlign As HorizontalAlignment, ByVal Width As Integer, ByVal Resizable As Boolean, ByVal Converter As BCColumn.ColumnCoverterDelegate) As BCColumn
        Return AddColumn(Name, Text, TextAlign, Width, Resizable, False, String.Empty, Converter)
    End Function
    Public Function AddColumn(ByVal Name As String, ByVal Text As String, ByVal TextAlign As HorizontalAlignment, ByVal Width As Integer, Optional ByVal Resizable As Boolean = True, Optional ByVal Format As String = "") As BCColumn
        Return AddColumn(Name, Text, TextAlign, Width, Resizable, False, Format, Nothing)
    End Function
    ''' <summary>
    ''' Adds a BCColumn and recomputes the fixed width used by columnResize. When line numbering is
    ''' on and this is the first column, it first clears the items and inserts a fixed LineNumber
    ''' column, so data columns then start at index 1.
    ''' </summary>
    Public Function AddColumn(ByVal Name As String, ByVal Text As String, ByVal TextAlign As HorizontalAlignment, ByVal Width As Integer, ByVal Resizable As Boolean, ByVal CalculateSum As Boolean, Optional ByVal Format As String = "#0.00#", Optional ByVal Converter As BCColumn.ColumnCoverterDelegate = Nothing) As BCColumn
        If _EnableLineAutoNumeration AndAlso Me.Columns.Count = 0 Then
            Me.BeginUpdate()
            _liTotal = Nothing
            ' Existing items were built for the old column layout, so they are cleared before the
            ' numbering column is inserted.
            Me.Items.Clear()
            Me.EndUpdate()
            Dim col As New BCColumn()
            With col
                .Name = "LineNumber"
                .Text = My.Resources.con_Caption_colNumber
                .Width = conAutoNumberColumnWidth
                .TextAlign = HorizontalAlignment.Right
                .Resizable = False
                .CalculateSum = False
                .Format = ""
            End With
            ' Adding raises ColumnAdded on the shadowing collection, which reapplies any saved
            ' widths.
            Me.Columns.Add(col)
        End If
        ' add more columns to the ListView
        Dim col1 As New BCColumn()
        With col1
            .Name = Name
            .Text = Text
            .Width = Width
            ' Kept so RestoreColumnOriginalWidth can undo saved or rescaled widths.
            .OriginalWidth = Width
            .TextAlign = TextAlign
            .Resizable = Resizable
            .CalculateSum = CalculateSum
            .Format = Format
            .Converter = Converter
            ' Dependent rows read the same field name by default; a caller can change
            ' DependentItemName afterwards for child rows with other field names.
            .DependentItemName = Name
        End With
        Me.Columns.Add(col1)
        Dim col2 As BCColumn
        ' Recomputed on every add as the scroll bar allowance plus all non-resizable columns; for
        ' example, a numbering column of 50 and a fixed column of 100 give 30 + 50 + 100 = 180.
        Me._FixedColumnAndScrollBarWitdh = BCListView.conScrollBarWidth
        For Each col2 In Me.Columns
            If col2.Resizable = False Then
                Me._FixedColumnAndScrollBarWitdh += col2.Width
            End If
        Next
        Return col1
    End Function
    ''' <summary>
    ''' Replaces the contents with one placeholder item marked as the refresh row; double-clicking
    ''' it runs the refresh delegate through handleDoubleClick.
    ''' </summary>
    Public Sub ClearItems()
        Me.Items.Clear()
        Me.Items.Add(New BCListViewItem() With {.Text = My.Resources.Resources.con_Caption_Refresh, .ImageKey = "More", .RowType = BCListViewItem.enumSpecialRowTypes.enumSpecialRowTypes_RefreshItem})
    End Sub
#End Region

#Region "Обработка и наполнение строчек"
    ''' <summary>
    ''' Detached row with the last computed totals, or Nothing before any summed column was computed
    ''' or after AddRow reset it.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Public ReadOnly Property TotalRow() As DataRow
        Get
            Return _TotalRow
        End Get
    End Property
    ''' <summary>
    ''' In virtual mode the rows are only stored and VirtualListSize set, and RetrieveVirtualItem
    ''' builds items on demand; otherwise all table rows are added at once through the array
    ''' overload, without dependents.
    ''' </summary>
    Public Sub FillRows(ByVal table As DataTable)
        If table Is Nothing Then Exit Sub
        Dim aRows() As DataRow = (From r As DataRow In table.Rows
                                  Select r).ToArray()
        If Me.VirtualMode Then
            ' Column types must exist before the control starts asking for virtual items.
            PrepareColumnTypes()
            rowsVirtual = aRows
            Me.VirtualListSize = rowsVirtual.Length
            Exit Sub
        End If
        FillRows(aRows, Nothing)
    End Sub
    ''' <summary>
    ''' Select with no filter returns the table's rows as arrays, so the parent and dependent sets
    ''' come from the complete tables.
    ''' </summary>
    Public Sub FillRows(ByVal table As DataTable, ByVal DependentTable As DataTable)
        If table Is Nothing Then Exit Sub
        If DependentTable Is Nothing Then
            FillRows(table.Select(), Nothing)
        Else
            FillRows(table.Select(), DependentTable.Select())
        End If
    End Sub
    Public Sub FillRows(ByVal Rows As DataRowCollection)
        FillRows(Rows, Nothing)
    End Sub
    ''' <summary>
    ''' Copies both collections to arrays and hands them to the array overload.
    ''' </summary>
    Public Sub FillRows(ByVal Rows As DataRowCollection, ByVal DependentRows As DataRowCollection)
        Dim aRows() As DataRow = (From row As DataRow In Rows
                                  Select row).ToArray
        Dim aDependentRows() As DataRow = Nothing
        If DependentRows IsNot Nothing Then
            aDependentRows = (From row As DataRow In DependentRows
                                  Select row).ToArray
        End If
        FillRows(aRows, aDependentRows)
    End Sub
    Public Sub FillRows(ByVal Rows() As DataRow)
        FillRows(Rows, Nothing)
    End Sub
    ''' <summary>
    ''' Rebuilds the whole list: clears items, totals and sorting, prepares column types, adds each
    ''' row through AddNewRow with its dependents, then computes totals. Exceptions during the build
    ''' are swallowed, but EndUpdate and FillingEnd follow the Try, so painting always resumes and
    ''' FillingEnd always fires.
    ''' </summary>
    Public Sub FillRows(ByVal Rows() As DataRow, ByVal DependentRows() As DataRow)
        If Rows Is Nothing Then Exit Sub
        ' Virtual mode stores the array only; RetrieveVirtualItem builds items from it on demand.
        If Me.VirtualMode Then
            rowsVirtual = Rows
            Me.VirtualListSize = Rows.Length
            Exit Sub
        End If
        If Rows Is Nothing Then Exit Sub
        _liTotal = Nothing
        ' An empty array still clears the list and rebuilds column types, so later AddRow and
        ' RefreshItem calls see the current layout.
        If Rows.Length = 0 Then
            Me.BeginUpdate()
            Me.Items.Clear()
            PrepareColumnTypes()

            Me.EndUpdate()
            RaiseEvent FillingEnd()
            Exit Sub
        End If
        boolChanging = True
        Me.BeginUpdate()
        Try
            Dim iLine As Integer = 0
            ' Removing the sorter keeps items in source order while adding, so line numbers
            ' increase top to bottom; the next column click starts a fresh ascending sort.
            Me.ListViewItemSorter = Nothing
            Me.Items.Clear()

            PrepareColumnTypes()

            ' iLine carries the last number used, and AddNewRow returns it unchanged for a
            ' cancelled row; for example, rows 1, 2 (cancelled) and 3 are numbered 1 and 2.
            For Each row In Rows
                iLine = AddNewRow(row, iLine, DependentRows)
            Next
            ' Totals come from the whole DataTable of the first row, so rows that were cancelled
            ' or not passed in still count.
            CalculateTotalSums(Rows(0).Table)
        Catch ex As Exception

        End Try

        boolChanging = False
        Me.EndUpdate()
        RaiseEvent FillingEnd()
    End Sub

    ''' <summary>
    ''' Attaches the shared 16-pixel image list when any item has an image key and detaches it
    ''' otherwise; detaching goes through the shadowed SmallImageList setter, which recreates the
    ''' native window.
    ''' </summary>
    Private Sub SetupImageList()
        Dim ImageCount As Integer = (From Li As ListViewItem In Me.Items _
                                     Where Li.ImageKey.Length > 0).Count

        If ImageCount > 0 Then

            If Me.SmallImageList Is Nothing Then
                Try
                    Me.SmallImageList = DalriVan.RootBCSystem.BCMainUI.ImageList16
                Catch ex As Exception

                End Try
            End If

        Else
            Me.SmallImageList = Nothing
        End If
    End Sub

    '==============================================================================
    Private Function AddNewRow(ByVal Row As DataRow, ByVal iLine As Integer, ByVal DependentRows() As DataRow) As Integer
        ' Builds one top-level item: resets the shared args, lets ItemAdding cancel, numbers and
        ' fills the item, raises ItemAdd, then inserts dependent rows. Returns the line counter,
        ' incremented only when the row was not cancelled.
        Dim li As New ListViewItem

        ' Every field is reset because _e is shared; otherwise a ParentRow or Cancel left over
        ' from a dependent row of the previous parent would reach this row's handlers.
        _e.Row = Row
        _e.Cancel = False
        _e.Item = Nothing
        _e.ParentRow = Nothing
        _e.DependentRows = DependentRows
        ' ItemAdding handlers receive the not-yet-added item, and that same instance is filled and
        ' added afterwards, so styling set there survives; its text and subitems come from the
        ' builders.
        _e.Item = li

        Try
            RaiseEvent ItemAdding(Me, _e)
        Catch ex As Exception

        End Try
        If Not _e.Cancel Then
            ' Number

            iLine += 1

            ' PrepareFirstColumn
            li = PrepareFirstColumn(Row, iLine, li)
            ' Now get all the other elements of the row
            PrepareOtherColumns(Row, li)

            _e.Row = Row
            _e.Item = li
            _e.DependentRows = DependentRows
            Try
                RaiseEvent ItemAdd(Me, _e)
                ' A handler may replace or clear this row's dependent set through e.DependentRows;
                ' if the handler throws, the original set is kept.
                DependentRows = _e.DependentRows
            Catch ex As Exception

            End Try

            If DependentRows IsNot Nothing Then
                ' Children are appended right after their parent, before the next top-level row is
                ' added.
                AddDependentRows(Row, DependentRows)
            End If
        End If
        Return iLine
    End Function
    ''' <summary>
    ''' Colours every cell, including the first, which is SubItems(0); per-cell colours only show
    ''' when the item's UseItemStyleForSubItems is False.
    ''' </summary>
    Public Shared Sub SetUpSameBackColorForEachSubitems(ByVal Item As ListViewItem, ByVal ForeColor As System.Drawing.Color, ByVal BackColor As System.Drawing.Color)
        For Each si As ListViewItem.ListViewSubItem In Item.SubItems
            si.ForeColor = ForeColor
            si.BackColor = BackColor
        Next
    End Sub
    ''' <summary>
    ''' Appends one row to an existing list: the old totals line is removed, the row is numbered
    ''' after the current count, and totals are recomputed, which puts a fresh totals line at the
    ''' end. For example, with four data rows plus totals, removing the totals leaves a count of 4,
    ''' so the new row shows 5.
    ''' </summary>
    Public Sub AddRow(ByVal Row As DataRow)
        ' Prepares column types for lists that were never filled through FillRows.
        If ColumnTypes Is Nothing Then PrepareColumnTypes()
        If _liTotal IsNot Nothing Then _liTotal.Remove()
        _liTotal = Nothing
        _TotalRow = Nothing
        Dim iLine As Integer = Me.Items.Count
        AddNewRow(Row, iLine, Nothing)
        CalculateTotalSums(Row.Table)
    End Sub
    ''' <summary>
    ''' Like the single-row overload but also inserts dependent rows; totals are cleared and not
    ''' recomputed, so no totals line shows until something recomputes them.
    ''' </summary>
    Public Sub AddRow(ByVal Row As DataRow, ByVal DependentRows() As DataRow)
        If ColumnTypes Is Nothing Then PrepareColumnTypes()
        If _liTotal IsNot Nothing Then _liTotal.Remove()
        _liTotal = Nothing
        _TotalRow = Nothing
        Dim iLine As Integer = Me.Items.Count
        AddNewRow(Row, iLine, DependentRows)

    End Sub
    ''' <summary>
    ''' Adds the dependent rows whose DependentRowForingKey value equals the parent's RowKey value.
    ''' Each child passes through ItemAdding and ItemAdd with ParentRow set, and a handler may
    ''' return further rows in e.DependentRows to nest grandchildren under the child, matched by the
    ''' same two key columns. Nothing is added unless both key names are set.
    ''' </summary>
    Private Sub AddDependentRows(ByVal ParentRow As DataRow, ByVal DependentRows() As DataRow)
        Dim iLine As Integer = 0
        Dim li As ListViewItem = Nothing
        If String.IsNullOrEmpty(Me.RowKey) Then Exit Sub
        If String.IsNullOrEmpty(Me.DependentRowForingKey) Then Exit Sub
        ' An exception from a handler or builder ends the loop, so the parent's remaining children
        ' are silently left out.
        Try
            ' Keys are compared by ToString, so an Integer 7 and the text 7 match, and DBNull
            ' becomes an empty string that matches other empty keys.
            Dim aRows() As DataRow = (From r As DataRow In DependentRows _
                                      Where r(Me.DependentRowForingKey).ToString = ParentRow(Me.RowKey).ToString).ToArray
            For Each row As DataRow In aRows
                _e.Row = row
                _e.ParentRow = ParentRow
                _e.Item = Nothing
                _e.Cancel = False
                RaiseEvent ItemAdding(Me, _e)
                If Not _e.Cancel Then
                    ' PrepareFirstColumn
                    li = DependentRows_PrepareFirstColumn(row, ParentRow, iLine)
                    If li IsNot Nothing Then
                        ' Now get all the other elements of the row
                        DependentRows_PrepareOtherColumns(row, ParentRow, li)
                        ' Проверяем на случай если li = Total Row
                        If li.SubItems.Count > 1 Then li.SubItems(1).Tag = ParentRow

                        _e.Row = row
                        _e.ParentRow = ParentRow
                        _e.Item = li
                        ' Cleared before ItemAdd so grandchildren come only from what the handler
                        ' sets, not from the parent's list still held in _e.
                        _e.DependentRows = Nothing
                        RaiseEvent ItemAdd(Me, _e)
                        If _e.DependentRows IsNot Nothing AndAlso _e.DependentRows.Length > 0 Then
                            Try
                                AddDependentRows(row, _e.DependentRows)
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If

            Next
            Exit Sub


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates and appends the child item with its first cell. The cell is empty when line
    ''' numbering is on or column 0 is native; otherwise it comes from DependentItemConverter, or
    ''' from the DependentItemName field formatted with DependentItemFormat. Any failure still adds
    ''' an empty-text item tagged with the row, so every child gets an item.
    ''' </summary>
    Private Function DependentRows_PrepareFirstColumn(ByVal Row As DataRow, ByVal ParentRow As DataRow, ByVal iLine As Integer) As ListViewItem
        If _EnableLineAutoNumeration Then
            Dim _li As ListViewItem = Me.Items.Add(String.Empty)
            _li.Tag = Row
            Return _li
        End If
        ' Reading ColumnTypes(0) needs PrepareColumnTypes to have run; every fill path calls it
        ' first.
        If ColumnTypes(0) = ColumnType.enumNative Then
            Dim _li As ListViewItem = Me.Items.Add(String.Empty)
            _li.Tag = Row
            Return _li
        End If
        Dim col As BCColumn = CType(Me.Columns(0), BCColumn)

        Try
            If col.DependentItemConverter IsNot Nothing Then
                Dim _li As ListViewItem = Me.Items.Add(col.DependentItemConverter.Invoke(Row(col.DependentItemName), Row, ParentRow))
                _li.Tag = Row
                Return _li
            ElseIf col.DependentItemName IsNot Nothing AndAlso col.DependentItemName.Length > 0 Then
                ' The format is spliced into a composite format string; for example,
                ' DependentItemFormat dd.MM.yyyy makes {0:dd.MM.yyyy}.
                Dim _li As ListViewItem = Me.Items.Add(String.Format("{0:" & col.DependentItemFormat & "}", Row(col.DependentItemName)))
                _li.Tag = Row
                Return _li
            Else
                Dim _li As ListViewItem = Me.Items.Add(String.Empty)
                _li.Tag = Row
                Return _li
            End If
        Catch ex As Exception
            Dim _li As ListViewItem = Me.Items.Add(String.Empty)
            _li.Tag = Row
            Return _li
        End Try

    End Function

    ' Part B of the Adding of Items - the Sub Items state
    Private Sub DependentRows_PrepareOtherColumns(ByVal Row As DataRow, ByVal ParentRow As DataRow, ByVal li As ListViewItem)

        ' Same as the Items but for the subitems can be assigned without
        ' an Index which adds the new item in the next nonassigned column
        For iColPos As Integer = 1 To Me.Columns.Count - 1
            ' Native columns take the child row's same-named field when it exists, else an empty
            ' cell; each subitem is named after its column so RefreshItem and SubItemIcon can find
            ' it.
            If Me.ColumnTypes(iColPos) = ColumnType.enumNative Then
                If Row.Table.Columns.Contains(Me.Columns(iColPos).Name) Then
                    li.SubItems.Add(Row(Me.Columns(iColPos).Name).ToString).Name = Me.Columns(iColPos).Name
                Else
                    li.SubItems.Add(String.Empty).Name = Me.Columns(iColPos).Name
                End If

            Else
                ' The converter path reads DependentItemName without checking that the field
                ' exists; a missing field throws, and the catch adds an empty cell instead.
                Dim col As BCColumn = CType(Me.Columns(iColPos), BCColumn)
                Try
                    If col.DependentItemConverter IsNot Nothing Then
                        li.SubItems.Add(col.DependentItemConverter.Invoke(Row(col.DependentItemName), Row, ParentRow)).Name = col.Name
                    ElseIf col.DependentItemName.Length > 0 AndAlso Row.Table.Columns.Contains(col.DependentItemName) Then
                        li.SubItems.Add(String.Format("{0:" & col.DependentItemFormat & "}", Row(col.DependentItemName))).Name = col.Name
                    Else
                        li.SubItems.Add(String.Empty).Name = col.Name
                    End If
                Catch ex As Exception
                    li.SubItems.Add(String.Empty).Name = col.Name
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Classifies each column once per fill. A BCColumn with a non-empty Format, a Converter or a
    ''' non-empty DependentItemName is enumBCColumn; anything else, including plain ColumnHeaders,
    ''' is enumNative, and so is a column whose properties throw when read. Columns from AddColumn
    ''' with a non-empty name always count as BC columns, since AddColumn copies the name into
    ''' DependentItemName.
    ''' </summary>
    Private Sub PrepareColumnTypes()
        ColumnTypes = New Collections.ObjectModel.Collection(Of ColumnType)
        For iColPos As Integer = 0 To Me.Columns.Count - 1
            Try

                Dim col As BCColumn = TryCast(Me.Columns(iColPos), BCColumn)
                If col IsNot Nothing Then
                    If ((col.Format IsNot Nothing AndAlso col.Format.Length > 0) OrElse _
                    col.Converter IsNot Nothing OrElse _
                    col.DependentItemName.Length > 0) Then
                        ColumnTypes.Add(ColumnType.enumBCColumn)
                    Else
                        ColumnTypes.Add(ColumnType.enumNative)
                    End If

                Else
                    ColumnTypes.Add(ColumnType.enumNative)
                End If
            Catch ex As Exception
                ColumnTypes.Add(ColumnType.enumNative)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Sets the first cell, appends the item outside virtual mode, and tags it with the source row.
    ''' With line numbering on, column 0 is the LineNumber column, so the cell simply gets iLine.
    ''' Otherwise a native or unprepared first column shows the same-named field, and a BC column
    ''' uses its Converter or Format, falling back to the raw value's text if either throws.
    ''' </summary>
    Private Function PrepareFirstColumn(ByVal Row As DataRow, ByVal iLine As Integer, ByVal li As ListViewItem) As ListViewItem
        If _EnableLineAutoNumeration Then
            li.Text = iLine.ToString
            ' Virtual lists hold no real items; the item is returned to RetrieveVirtualItem
            ' instead of being added.
            If Not Me.VirtualMode Then
                li = Me.Items.Add(li)

            End If
            li.Tag = Row

            Return li
        End If
        If ColumnTypes Is Nothing OrElse ColumnTypes(0) = ColumnType.enumNative Then
            li.Text = Row(Me.Columns(0).Name).ToString
        Else

            Dim col As BCColumn = CType(Me.Columns(0), BCColumn)
            Try


                If col.Converter Is Nothing Then
                    li.Text = String.Format("{0:" & col.Format & "}", Row(col.Name))
                Else
                    li.Text = col.Converter.Invoke(Row(col.Name), Row)

                End If
            Catch ex As Exception
                li.Text = Row(col.Name).ToString
            End Try
        End If
        If Not Me.VirtualMode Then
            li = Me.Items.Add(li)
        End If

        ' The tag links the item back to its row; RefreshItem, clicks, dragging and the menu all
        ' read it.
        li.Tag = Row

        Return li
    End Function

    ' Part B of the Adding of Items - the Sub Items state
    Private Sub PrepareOtherColumns(ByVal Row As DataRow, ByVal li As ListViewItem)

        ' Same as the Items but for the subitems can be assigned without
        ' an Index which adds the new item in the next nonassigned column
        For iColPos As Integer = 1 To Me.Columns.Count - 1

            ' Cells are appended in column order from index 1, so subitem i matches column i;
            ' native columns copy the same-named field or stay empty when the row lacks it.
            If Me.ColumnTypes(iColPos) = ColumnType.enumNative Then
                Try
                    If Row.Table.Columns.Contains(Me.Columns(iColPos).Name) Then
                        li.SubItems.Add(Row(Me.Columns(iColPos).Name).ToString).Name = Me.Columns(iColPos).Name
                    Else
                        li.SubItems.Add(String.Empty).Name = Me.Columns(iColPos).Name
                    End If
                Catch ex As Exception

                End Try

            Else
                Dim col As BCColumn = CType(Me.Columns(iColPos), BCColumn)


                Try
                    ' The converter is called even when the row lacks the field, receiving
                    ' Nothing, so it can build text from other fields of the row.
                    If col.Converter IsNot Nothing Then
                        Dim convertValue As Object = Nothing
                        If Row.Table.Columns.Contains(col.Name) Then
                            convertValue = Row(col.Name)
                        End If
                        li.SubItems.Add(col.Converter.Invoke(convertValue, Row)).Name = col.Name

                    Else
                        If Row.Table.Columns.Contains(col.Name) Then
                            li.SubItems.Add(String.Format("{0:" & col.Format & "}", Row(col.Name))).Name = col.Name
                        Else
                            li.SubItems.Add(String.Empty).Name = col.Name
                        End If

                    End If
                Catch ex As Exception
                    li.SubItems.Add(String.Empty).Name = col.Name
                End Try

            End If

        Next
    End Sub

    '=============================================================================
    Public Sub RefreshItems()
        ' Re-reads every item from its tagged row; RefreshItem skips items not tagged with a
        ' DataRow, such as the placeholder, the totals line and collection items.
        Dim li As ListViewItem
        For Each li In Me.Items
            RefreshItem(li)
        Next
    End Sub
    Public Sub RefreshItems(ByVal lItems() As ListViewItem)
        Dim li As ListViewItem
        For Each li In lItems
            RefreshItem(li)
        Next
    End Sub
    Public Sub RefreshItems(ByVal lItems As Windows.Forms.ListView.SelectedListViewItemCollection)
        Dim li As ListViewItem
        For Each li In lItems
            RefreshItem(li)
        Next
    End Sub
    ''' <summary>
    ''' Rewrites an existing item's texts from its tagged DataRow, using the fill's rules for every
    ''' tagged item, dependent rows included. Subitems are addressed by column name instead of being
    ''' added, then ItemAdding and ItemAdd are raised so handlers can reapply styling; Cancel has no
    ''' effect here. It relies on ColumnTypes from an earlier fill and on subitems named after the
    ''' current columns.
    ''' </summary>
    Public Sub RefreshItem(ByVal li As ListViewItem)
        If li Is Nothing Then Exit Sub
        Dim row As DataRow
        If Not TypeOf li.Tag Is System.Data.DataRow Then
            Exit Sub
        End If
        row = CType(li.Tag, DataRow)

        ' Same as the Items but for the subitems can be assigned without
        ' an Index which adds the new item in the next nonassigned column
        If ColumnTypes(0) = ColumnType.enumNative Then
            Try
                If row.Table.Columns.Contains(Me.Columns(0).Name) Then
                    li.Text = row(Me.Columns(0).Name).ToString
                Else
                    li.Text = String.Empty
                End If

            Catch ex As Exception
                li.Text = String.Empty
            End Try

        Else
            Dim col As BCColumn = CType(Me.Columns(0), BCColumn)
            Try
                If col.Converter IsNot Nothing Then
                    Dim convertValue As Object = Nothing
                    If row.Table.Columns.Contains(col.Name) Then
                        convertValue = row(col.Name)
                    End If
                    li.Text = col.Converter.Invoke(convertValue, row)

                Else

                    If row.Table.Columns.Contains(col.Name) Then
                        li.Text = String.Format("{0:" & col.Format & "}", row(col.Name))
                    Else
                        li.Text = String.Empty
                    End If

                End If
            Catch ex As Exception
                li.Text = String.Empty
            End Try
        End If

        For iColPos As Integer = 1 To Me.Columns.Count - 1
            If ColumnTypes(iColPos) = ColumnType.enumNative Then
                Try
                    If row.Table.Columns.Contains(Me.Columns(iColPos).Name) Then
                        ' Lookup by name needs the subitem names set when the item was built;
                        ' AddNewLI names them the same way, so its items refresh too once tagged
                        ' with a row.
                        li.SubItems(Me.Columns(iColPos).Name).Text = row(Me.Columns(iColPos).Name).ToString
                    Else
                        li.SubItems(Me.Columns(iColPos).Name).Text = String.Empty
                    End If

                Catch ex As Exception

                End Try
            Else
                Dim col As BCColumn = CType(Me.Columns(iColPos), BCColumn)

                Try
                    If col.Converter IsNot Nothing Then
                        Dim convertValue As Object = Nothing
                        If row.Table.Columns.Contains(col.Name) Then
                            convertValue = row(col.Name)
                        End If
                        li.SubItems(Me.Columns(iColPos).Name).Text = col.Converter.Invoke(convertValue, row)

                    Else
                        If row.Table.Columns.Contains(col.Name) Then
                            li.SubItems(Me.Columns(iColPos).Name).Text = String.Format("{0:" & col.Format & "}", row(col.Name))
                        Else
                            li.SubItems(Me.Columns(iColPos).Name).Text = String.Empty
                        End If
                    End If
                Catch ex As Exception
                    li.SubItems(Me.Columns(iColPos).Name).Text = String.Empty
                End Try

            End If
        Next

        ' Fresh args objects, not _e, so a refresh leaves the shared instance's fields alone.
        RaiseEvent ItemAdding(Me, New BCListViewEventArgs() With {.Item = li, .Row = row})
        RaiseEvent ItemAdd(Me, New BCListViewEventArgs() With {.Item = li, .Row = row})
    End Sub

    ''' <summary>
    ''' For each column flagged CalculateSum, evaluates CalculateSumFormula with the column name
    ''' substituted through DataTable.Compute, stores the result in TotalRow, and writes it
    ''' formatted into the totals item. The bold totals item is created for the first summed column,
    ''' with one named empty subitem per column and the label at LabelTotalColumnIndex; with no
    ''' summed column none is created. For example, a formula Sum({0}) for column Amount computes
    ''' Sum(Amount).
    ''' </summary>
    Private Sub CalculateTotalSums(ByVal table As DataTable)
        Dim iSubItem As Integer
        Dim col As BCColumn
        For Each col In Me.Columns
            If col.CalculateSum Then
                If _liTotal Is Nothing Then

                    _liTotal = CType(Me.Items.Add(New BCListViewItem() With {.Text = String.Empty}), BCListViewItem)

                    For iSubItem = 1 To Me.Columns.Count - 1
                        Dim TotalCell As ListViewItem.ListViewSubItem = _liTotal.SubItems.Add(String.Empty)
                        TotalCell.Name = Me.Columns(iSubItem).Name
                        TotalCell = Nothing
                    Next
                    With _liTotal
                        .SubItems(_LabelTotalColumnIndex).Text = My.Resources.Resources.conText_Total
                        .Font = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Bold)
                        .RowType = BCListViewItem.enumSpecialRowTypes.enumSpecialRowTypes_TotalRow
                    End With
                    ' NewRow gives a detached row with the table's schema, so each total can be
                    ' stored under its column name without adding a row to the table.
                    _TotalRow = table.NewRow
                End If
                Try

                    ' An empty filter makes Compute cover all rows of the table; a failure for one
                    ' column only skips that column.
                    _TotalRow(col.Name) = table.Compute(String.Format(col.CalculateSumFormula, col.Name), String.Empty)
                    Dim isCancel As Boolean = False
                    Dim totalArgs As New BCListViewEventArgs() With {.Row = _TotalRow, .Item = _liTotal, .Cancel = isCancel}
                    Try
                        RaiseEvent ItemTotallSumFilling(Me, totalArgs)
                        isCancel = totalArgs.Cancel
                    Catch ex As Exception

                    End Try
                    If Not isCancel AndAlso _liTotal IsNot Nothing Then
                        ' For example, a total of 1234.5 with format #0.00# shows as 1234.50.
                        _liTotal.SubItems(col.Name).Text = String.Format("{0:" & col.Format & "}", _TotalRow(col.Name))
                    End If
                Catch ex As Exception

                End Try
            End If
        Next

    End Sub
    ''' <summary>
    ''' пересчитать Итоговые суммы строчку
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RecalculateTotalSum()
        ' Recomputes totals from the table of the first item's row and updates an existing totals
        ' item in place; if the list is empty or its first item is not tagged with a row, the
        ' late-bound lookup fails and nothing changes.
        Try
            CalculateTotalSums(Items(0).Tag.table)
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "VirtualList"
    ''' <summary>
    ''' Called by the control for each index it needs; the item is rebuilt from rowsVirtual on every
    ''' request, so ItemAdding and ItemAdd may fire many times for the same row.
    ''' </summary>
    Private Sub BCListView_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles Me.RetrieveVirtualItem

        Dim iLine As Integer = e.ItemIndex
        e.Item = AddNewItem(rowsVirtual(e.ItemIndex), iLine, Nothing)
    End Sub

    ''' <summary>
    ''' Virtual-mode counterpart of AddNewRow that returns the built item instead of a counter and
    ''' uses the line number as passed; a cancelled row still yields the blank item, since the
    ''' control needs an item for every index.
    ''' </summary>
    Private Function AddNewItem(ByVal Row As DataRow, ByVal iLine As Integer, ByVal DependentRows() As DataRow) As ListViewItem
        Dim li As New ListViewItem

        _e.Row = Row
        _e.Cancel = False
        _e.Item = Nothing
        _e.ParentRow = Nothing
        _e.DependentRows = DependentRows
        _e.Item = li

        Try
            RaiseEvent ItemAdding(Me, _e)
        Catch ex As Exception

        End Try
        If Not _e.Cancel Then

            ' PrepareFirstColumn
            li = PrepareFirstColumn(Row, iLine, li)
            ' Now get all the other elements of the row
            PrepareOtherColumns(Row, li)

            _e.Row = Row
            _e.Item = li
            _e.DependentRows = DependentRows
            Try
                RaiseEvent ItemAdd(Me, _e)
                DependentRows = _e.DependentRows
            Catch ex As Exception

            End Try

            If DependentRows IsNot Nothing Then
                AddDependentRows(Row, DependentRows)
            End If
        End If
        Return li
    End Function
#End Region

#Region "Служебные функции"
    ''' <summary>
    ''' установка Состояние отмеченности всем дочерним строчкам Listview
    ''' </summary>
    ''' <param name="Check"></param>
    ''' <remarks></remarks>
    Public Sub SetCheckStateForAllItems(ByVal Check As Boolean)
        ' Each change raises ItemCheck, which moves the selection to that item; with
        ' CheckOnlyOneItem on, checking all leaves only the last item checked, because each check
        ' clears the previous one.
        Dim Li As ListViewItem
        For Each Li In Me.Items
            Li.Checked = Check
        Next
    End Sub
    ''' <summary>
    ''' принудительно уставноить ширину колонок строчки Listview
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ForceColumnResize()
        ' Passes the force flag, so widths are rescaled even when EnableColumnAutoResize is off;
        ' the other conditions in columnResize still apply.
        columnResize(True)
    End Sub
    ''' <summary>
    ''' Per-cell fonts only show when the item's UseItemStyleForSubItems is False.
    ''' </summary>
    Public Sub SetFontForAllSubItems(ByVal li As ListViewItem, ByVal Font As Font)
        For Each ss As ListViewItem.ListViewSubItem In li.SubItems
            ss.Font = Font
        Next
    End Sub
    ''' <summary>
    ''' Делегат используется для вызова процедуры обновления из меню
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Делегат используется для вызова процедуры обновления из меню"), _
     System.ComponentModel.Browsable(False)> _
    Public WriteOnly Property RefreshDelegate() As ListViewRefreshDelegate
        Set(ByVal value As ListViewRefreshDelegate)
            ' Only the delegate is stored; the refresh entry appears when the menu is next built
            ' on a right-click.
            _RefreshDelegate = value
        End Set
    End Property

    ''' <summary>
    ''' BCObjectUIO для доступа к обьекту ReportUI
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("BCObjectUIO для доступа к обьекту ReportUI"), _
    System.ComponentModel.Browsable(False)> _
    Public Property BCObjectUIO() As Object
        Get
            ' Resolved on first use from the nearest parent that exposes a BCObjectUIO property; a
            ' Nothing result is not kept, so the search repeats until something is found.
            If _BCObjectUIO Is Nothing Then
                _BCObjectUIO = GetBCObjectUIOFromParent(Me.Parent)
            End If
            Return _BCObjectUIO
        End Get
        Set(ByVal value As Object)
            _BCObjectUIO = value
        End Set
    End Property
#End Region

#Region "Обработка Общих Свойств и Методов"
    ''' <summary>
    ''' Title handed to the report printer along with this list.
    ''' </summary>
    <System.ComponentModel.Category("BC Properties"), _
     System.ComponentModel.Localizable(True), _
     System.ComponentModel.DefaultValue(""), _
      System.ComponentModel.Description("заголовок выводимый при печати")> _
    Public Property Header() As String
        Get
            Return _Header
        End Get
        Set(ByVal value As String)
            _Header = value
        End Set
    End Property

    <System.ComponentModel.Category("BC Properties"), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("разрешить MenuToDeskTop")> _
    Public Property EnableMenuToDeskTop() As Boolean
        Get
            Return _EnableMenuToDeskTop
        End Get
        Set(ByVal value As Boolean)
            _EnableMenuToDeskTop = value
        End Set
    End Property
    <System.ComponentModel.Category("BC Properties"), _
     System.ComponentModel.DefaultValue(True), _
      System.ComponentModel.Description("разрешить печать ListView")> _
    Public Property EnablePrinting() As Boolean
        Get
            Return _EnablePrinting
        End Get
        Set(ByVal value As Boolean)
            _EnablePrinting = value
        End Set
    End Property
    ''' <summary>
    ''' When on, every Resize rescales the resizable columns; the setter only repaints, so widths
    ''' change on the next resize or ForceColumnResize.
    ''' </summary>
    <System.ComponentModel.Category("BC Properties"), _
    System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Description("Pазрешить автоматическое изменение ширины колонок пропорционально изменению ширины ListView")> _
    Public Property EnableColumnAutoResize() As Boolean
        Get
            Return _EnableColumnAutoResize
        End Get
        Set(ByVal value As Boolean)
            _EnableColumnAutoResize = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Must be on before the first AddColumn, which is where the LineNumber column is inserted;
    ''' turned on later, the first data column receives the line numbers instead.
    ''' </summary>
    <System.ComponentModel.Category("BC Properties"), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Pазрешить автоматическую нумерацию строчек")> _
    Public Property EnableLineAutoNumeration() As Boolean
        Get
            Return _EnableLineAutoNumeration
        End Get
        Set(ByVal value As Boolean)
            _EnableLineAutoNumeration = value
        End Set
    End Property

    ''' <summary>
    ''' Pазрешить сохранение и восстаноление ширины колонок
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("BC Properties"), _
     System.ComponentModel.DefaultValue(True), _
     System.ComponentModel.Description("Pазрешить сохранение и восстаноление ширины колонок")> _
    Public Property EnableSaveColumnWidth() As Boolean
        Get
            ' When off, saved widths are not restored as columns are added, deleting them through
            ' the menu does nothing, and a newly built menu gets no save entries.
            Return _EnableSaveColumnWidth
        End Get
        Set(ByVal value As Boolean)
            _EnableSaveColumnWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Must be a valid subitem index when the totals line is built; the default 1 is the first data
    ''' column when line numbering is on.
    ''' </summary>
    <System.ComponentModel.Category("BC Properties"), _
     System.ComponentModel.DefaultValue(1), _
     System.ComponentModel.Description("Номер колонки в которой будет показана назание итоговой строки")> _
    Public Property LabelTotalColumnIndex() As Integer
        Get
            Return _LabelTotalColumnIndex
        End Get
        Set(ByVal value As Integer)
            _LabelTotalColumnIndex = value
        End Set
    End Property

    <System.ComponentModel.Category("BC Properties"), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Показать итоговую строку в Listview")> _
    Public Property ShowTotalRow() As Boolean
        Get
            Return _ShowTotalRow
        End Get
        Set(ByVal value As Boolean)
            _ShowTotalRow = value
        End Set
    End Property

    ''' <summary>
    ''' Enforced in the ItemCheck handler, which unchecks the previously checked item whenever
    ''' another one is checked.
    ''' </summary>
    <System.ComponentModel.Category("BC Properties"), _
    System.ComponentModel.Description("Отметить можно ставить только на одной строчке"), _
    DefaultValue(False)> _
    Public Property CheckOnlyOneItem() As Boolean
        Get
            Return _CheckOnlyOneItem
        End Get
        Set(ByVal value As Boolean)
            _CheckOnlyOneItem = value
        End Set
    End Property
    ''' <summary>
    ''' When on, WndProc consumes the native left double-click before the base control sees it, so
    ''' the base cannot toggle the item's check box; handleDoubleClick runs directly instead.
    ''' </summary>
    <Category("BC Properties"), _
     Description("Preserve item checking after DoubleClick"), _
     DefaultValue(False)> _
    Public Property PreserveItemCheckAfterDoubleClick() As Boolean
        Get
            Return _preserveItemCheckAfterDoubleClick
        End Get
        Set(ByVal value As Boolean)
            _preserveItemCheckAfterDoubleClick = value
        End Set
    End Property

    ''' <summary>
    ''' Setting it attaches the shared 16-pixel image list or detaches the current one; the
    ''' constructor reads the default True.
    ''' </summary>
    <System.ComponentModel.Category("BC Properties"), _
     System.ComponentModel.DefaultValue(True), _
     System.ComponentModel.Description("использовать внутренний ImageList")> _
     Public Property UseInternalImageList() As Boolean
        Get
            Return _UseInternalImageList
        End Get
        Set(ByVal value As Boolean)
            _UseInternalImageList = value
            If _UseInternalImageList Then
                Try
                    If Me.UseInternalImageList Then
                        Me.SmallImageList = DalriVan.RootBCSystem.BCMainUI.ImageList16
                    End If
                Catch ex As Exception

                End Try
            Else
                Me.SmallImageList = Nothing
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Property RowKey() As String
        Get
            Return _RowKey
        End Get
        Set(ByVal value As String)
            _RowKey = value
        End Set
    End Property

    ''' <summary>
    ''' Column in dependent rows that must hold the parent's RowKey value; AddDependentRows adds
    ''' nothing while either key name is empty.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Property DependentRowForingKey() As String
        Get
            Return _DependentRowForingKey
        End Get
        Set(ByVal value As String)
            _DependentRowForingKey = value
        End Set
    End Property

    ''' <summary>
    ''' Контекстное меню для зависимой строчки
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("BC Properties"), _
     System.ComponentModel.Description("Контекстное меню для зависимой строчки")> _
    Public Property DependentRowContextMenuStrip() As ContextMenuStrip
        Get
            ' Swapped in by the right-button handler when the first selected item's row belongs to
            ' the table named by DependentTableName.
            Return _DependentRowContextMenuStrip
        End Get
        Set(ByVal value As ContextMenuStrip)
            _DependentRowContextMenuStrip = value
        End Set
    End Property
    ''' <summary>
    ''' Используется для оределения какое контекстное меню показывать в случае если выводятся две таблички в ListView
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("BC Properties"), _
     System.ComponentModel.Description("Используется для оределения какое контекстное меню показывать в случае если выводятся две таблички в ListView")> _
    Public Property DependentTableName() As String
        Get
            ' Compared with the selected row's DataTable.TableName; it must be non-empty for the
            ' dependent menu to be chosen.
            Return _DependentTableName
        End Get
        Set(ByVal value As String)
            _DependentTableName = value
        End Set
    End Property

    <System.ComponentModel.Category("BC Properties Background Text"), _
    System.ComponentModel.Localizable(True), _
    System.ComponentModel.Description("Показать текст на заднем плане")> _
    Public Property BackgroundText() As String
        Get
            Return _BackgroundText
        End Get
        Set(ByVal value As String)
            ' Invalidate forces a repaint, so WndProc redraws the text on WM_PAINT; font, brush
            ' and position changes wait for the next paint.
            _BackgroundText = value
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Category("BC Properties Background Text"), _
    System.ComponentModel.Description("Шрифт")> _
    Public Property BackgroundTextFont() As Font
        Get
            Return _BackgroundTextFont
        End Get
        Set(ByVal value As Font)
            _BackgroundTextFont = value
        End Set
    End Property
    <System.ComponentModel.Category("BC Properties Background Text"), _
    System.ComponentModel.Description("Кисть")> _
    Public Property BackgroundTextBrush() As Brush
        Get
            Return _BackgroundTextBrush
        End Get
        Set(ByVal value As Brush)
            _BackgroundTextBrush = value
        End Set
    End Property
    <System.ComponentModel.Category("BC Properties Background Text"), _
    System.ComponentModel.Description("Координата X")> _
    Public Property BackgroundTextX() As Integer
        Get
            Return _BackgroundTextX
        End Get
        Set(ByVal value As Integer)
            _BackgroundTextX = value
        End Set
    End Property
    <System.ComponentModel.Category("BC Properties Background Text"), _
    System.ComponentModel.Description("Координата Y")> _
    Public Property BackgroundTextY() As Integer
        Get
            Return _BackgroundTextY
        End Get
        Set(ByVal value As Integer)
            _BackgroundTextY = value
        End Set
    End Property

    ''' <summary>
    ''' Every assignment also points the WithEvents field at the new strip so the Opening handler
    ''' follows it, keeps the first non-null strip as the parent menu, and marks the menu as not
    ''' built so this control's entries are added on the next right-click.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As ContextMenuStrip)
            MyBase.ContextMenuStrip = value
            _ContextMenuStrip = value
            If _ParentContextMenuStrip Is Nothing Then
                _ParentContextMenuStrip = value
            End If
            boolMenuIncialized = False
        End Set
    End Property


    ''' <summary>
    ''' Handles three native cases around the base handler: a reflected notification may be answered
    ''' directly, a left double-click is diverted when PreserveItemCheckAfterDoubleClick is on, and
    ''' after each paint the background text is drawn over what the base painted.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &H204E is WM_NOTIFY reflected back to the control, whose LParam points to an NMHDR.
        If m.Msg = &H204E Then
            Dim hdr As NMHDR = CType(m.GetLParam(GetType(NMHDR)), NMHDR)

            If CUInt(hdr.code) = NM_CUSTOMDRAW Then

                ' Cancel DrawBkgnd 
                m.Result = CType(0, IntPtr)
                Return

            End If
        End If
        ' Pass message to default handler 
        If m.Msg = WM_DoubleClick AndAlso _preserveItemCheckAfterDoubleClick Then
            ' Skipping the base handler means no DoubleClick event is raised for this message, so
            ' handleDoubleClick is called here in its place.
            handleDoubleClick(Me, Nothing)
        Else
            MyBase.WndProc(m)
        End If

        If m.Msg = WM_PAINT AndAlso _BackgroundText.Length > 0 Then
            ' Drawing through CreateGraphics after the base paint puts the text over items and
            ' grid lines; it is redrawn on every WM_PAINT.
            Using g As Graphics = Me.CreateGraphics
                g.DrawString(_BackgroundText, _BackgroundTextFont, _BackgroundTextBrush, _BackgroundTextX, _BackgroundTextY)
            End Using

        End If
    End Sub


    ''' <summary>
    ''' Shadows the base column collection; WithEvents lets ColumnAdded restore saved widths as each
    ''' column arrives.
    ''' </summary>
    Private WithEvents _Columns As BCColumnHeaderCollection
    <System.ComponentModel.Category("Behavior"), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Shadows ReadOnly Property Columns() As BCColumnHeaderCollection
        Get
            Return Me._Columns
        End Get
    End Property
    ''' <summary>
    ''' Runs once per added column, so saved widths are applied step by step as columns are added.
    ''' </summary>
    Private Sub _Columns_ColumnAdded(ByVal sender As Object, ByVal e As EventArgs) Handles _Columns.ColumnAdded
        RestoreColumnWidthFromSettings()
    End Sub
    Private DragCursor As Cursor

    ''' <summary>
    ''' Setting Nothing on a live control recreates the native window, which raises HandleCreated
    ''' again and reruns the extended-style handler.
    ''' </summary>
    Public Shadows Property SmallImageList() As ImageList
        Get
            Return MyBase.SmallImageList
        End Get
        Set(ByVal value As ImageList)
            MyBase.SmallImageList = value
            If value Is Nothing AndAlso Me.IsHandleCreated Then
                RecreateHandle()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Puts the first selected item into the shared args with its row, or with its tag in
    ''' collectionItem when it is not a row, and raises ItemClick; virtual mode raises nothing.
    ''' </summary>
    Private Sub BCListView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        'Native selection
        If Me.VirtualMode Then
            If Me.SelectedIndices.Count = 0 Then
                Exit Sub
            End If

        Else
            If Me.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            _e.Item = Me.SelectedItems.Item(0)
            _e.collectionItem = Nothing
            _e.Cancel = False
            _e.Row = TryCast(Me.SelectedItems(0).Tag, DataRow)
            If _e.Row Is Nothing Then
                _e.collectionItem = Me.SelectedItems(0).Tag
            End If
            RaiseEvent ItemClick(sender, _e)
        End If

    End Sub

    Private Sub BCListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        handleDoubleClick(sender, e)
    End Sub
    ''' <summary>
    ''' Does nothing in virtual mode or with no selection. A lone selected refresh placeholder
    ''' reloads the list when a refresh delegate is set, instead of raising ItemDoubleClick;
    ''' otherwise the first selected item and its row, or Nothing for other tags, go out through the
    ''' shared args.
    ''' </summary>
    Private Sub handleDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If VirtualMode Then Exit Sub
        If Me.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim refreshLi As BCListViewItem
        If Me.SelectedItems.Count = 1 AndAlso _RefreshDelegate IsNot Nothing Then
            refreshLi = TryCast(Me.SelectedItems(0), BCListViewItem)
            If refreshLi IsNot Nothing AndAlso refreshLi.RowType = BCListViewItem.enumSpecialRowTypes.enumSpecialRowTypes_RefreshItem Then
                RefreshFromDelegate()
                Exit Sub
            End If
        End If
        _e.Item = Me.SelectedItems.Item(0)
        _e.Cancel = False
        _e.Row = TryCast(Me.SelectedItems(0).Tag, DataRow)

        RaiseEvent ItemDoubleClick(sender, _e)

    End Sub

    ''' <summary>
    ''' Sorts by the clicked column with a ListViewItemComparer. The first click installs one,
    ''' sorting ascending; another click on the same column flips the direction, and a click on a
    ''' different column restarts ascending. After every sort the line numbers are rewritten to
    ''' match the new order.
    ''' </summary>
    Private Sub BCListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        Dim veLV As System.Windows.Forms.ListView = CType(sender, System.Windows.Forms.ListView)

        Dim viewer As ListViewItemComparer = TryCast(veLV.ListViewItemSorter, ListViewItemComparer)
        ' Determine if clicked column is already the column that is  
        ' being sorted. 
        If (viewer Is Nothing) Then
            ' Set the column number that is to be sorted; default to  
            ' ascending. 
            veLV.ListViewItemSorter = New ListViewItemComparer(e.Column)
            ' Assigning ListViewItemSorter sorts at once, so this branch needs no explicit Sort
            ' call.
            RefreshAutoNumber(CType(sender, System.Windows.Forms.ListView))
        Else
            ' Determine what the last sort order was and change it.  
            If viewer.SortedColumn = e.Column Then
                If viewer.SortDirection = ListViewItemComparer.enumDirection.Up Then
                    viewer.SortDirection = ListViewItemComparer.enumDirection.Down
                Else
                    viewer.SortDirection = ListViewItemComparer.enumDirection.Up
                End If
                ' Perform the sort with these new sort options.  
                veLV.Sort()
                RefreshAutoNumber(CType(sender, System.Windows.Forms.ListView))

            Else
                ' This is a new column to be sorted in ascending order.
                viewer.SortedColumn = e.Column
                viewer.SortDirection = ListViewItemComparer.enumDirection.Up
                veLV.Sort()

                RefreshAutoNumber(CType(sender, System.Windows.Forms.ListView))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rewrites each numbered item's text to its position plus one; for example, the item now at
    ''' index 2 that showed 7 becomes 3. Items with an empty first cell, such as dependent rows and
    ''' the totals line, stay unnumbered.
    ''' </summary>
    Private Sub RefreshAutoNumber(ByVal sender As System.Windows.Forms.ListView)
        If Not TypeOf sender Is BCListView Then Exit Sub
        Dim bcsender As BCListView = DirectCast(sender, BCListView)
        If Not bcsender.EnableLineAutoNumeration Then Exit Sub
        Try
            For Each l As ListViewItem In bcsender.Items
                If l.Text.Length > 0 AndAlso l.Text <> (l.Index + 1).ToString Then
                    l.Text = (l.Index + 1).ToString
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Allows a copy only for dragged strings longer than 8 and shorter than 28 characters that
    ''' start with O; non-string data makes the length test throw, which is caught, so the effect
    ''' stays unchanged.
    ''' </summary>
    Private Sub BCListView_DragOver(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        Dim sResult As String
        Try

            sResult = CStr(e.Data.GetData(GetType(String)))
            ' special case for system items
            If (sResult.Length > 8 And sResult.Length < 28) _
                AndAlso sResult.Substring(0, 1) = "O" Then
                e.Effect = DragDropEffects.Copy
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub BCListView_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles Me.GiveFeedback

    End Sub


    ''' <summary>
    ''' Starts a copy drag of the first selected item's tag when the left button is held and the
    ''' pointer has left that item's bounds, so clicks and small moves inside the item do not start
    ''' a drag. A string tag is dragged as-is; a row tag is dragged as its OIDR field when the table
    ''' has one, and otherwise no drag starts.
    ''' </summary>
    Private Sub BCListView_MouseMove(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        ' Only activate drag if the user is pressing the left mouse button.
        If (e.Button And MouseButtons.Left) <> MouseButtons.Left Then
            Exit Sub
        End If

        If Me.VirtualMode Then Exit Sub

        If Me.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Do not start dragging while the mouse is still over the selected item
        Dim rDragStart As Rectangle
        rDragStart = Me.SelectedItems(0).Bounds
        If rDragStart.Contains(e.X, e.Y) Then
            Exit Sub
        End If

        If Not (sender.selectedItems.count > 0 AndAlso sender.selectedItems(0).tag IsNot Nothing) Then Exit Sub

        Dim row As DataRow
        Try
            'Check Type
            If sender.selectedItems(0).tag.GetType() Is GetType(String) Then
                DoDragDrop(sender.selectedItems(0).tag.ToString(), DragDropEffects.Copy)
                Exit Sub
            End If
            row = CType(sender.selectedItems(0).tag, DataRow)
            If row.Table.Columns.Contains("OIDR") Then
                ' Proceed with the drag and drop, passing in the text.
                DoDragDrop(row("OIDR").ToString(), DragDropEffects.Copy)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves the selection to the item whose check is changing. With CheckOnlyOneItem on, checking
    ''' an item unchecks CheckedItems(0), which is still the previously checked item because
    ''' ItemCheck fires before the new state applies; that uncheck raises ItemCheck again and exits
    ''' at the Unchecked test.
    ''' </summary>
    Private Sub BCListView_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles Me.ItemCheck
        Me.SelectedItems.Clear()
        Me.Items(e.Index).Selected = True
        If Not CheckOnlyOneItem Then Exit Sub
        If e.NewValue = CheckState.Unchecked Then Exit Sub
        If Me.CheckedItems.Count = 0 Then Exit Sub
        Me.CheckedItems(0).Checked = False
    End Sub

    ''' <summary>
    ''' Re-entry guard for columnResize while it is setting widths.
    ''' </summary>
    Dim IsResizeInProgress As Boolean = False
   
    ''' <summary>
    ''' Width not available to resizable columns: the scroll bar allowance plus all non-resizable
    ''' columns, recomputed by AddColumn.
    ''' </summary>
    Protected Friend _FixedColumnAndScrollBarWitdh As Integer
    Private Sub BCListView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        columnResize()
    End Sub
    ''' <summary>
    ''' Scales every resizable column by one factor so together they fill the width left after fixed
    ''' columns. For example, a width of 500 with fixed width 80 leaves 420; columns of 100 and 110
    ''' sum to 210, so the factor is 2 and they become 200 and 220. It is skipped unless auto-resize
    ''' is on or forced, the view is Details, column 0 is a BCColumn and the control is wider than
    ''' the fixed width.
    ''' </summary>
    Private Sub columnResize(Optional ByVal boolForce As Boolean = False)
        If IsResizeInProgress Then Exit Sub
        If Not _EnableColumnAutoResize And Not boolForce Then Exit Sub
        If Columns.Count = 0 Then Exit Sub
        If View <> Windows.Forms.View.Details Then Exit Sub
        If Me.Width <= _FixedColumnAndScrollBarWitdh Then Exit Sub
        If Me.Columns(0).GetType.Name.ToUpper <> "BCColumn".ToUpper Then Exit Sub
        IsResizeInProgress = True
        Dim iSumColumnWidth As Integer
        Dim ResizeableColumnWidth As Integer = Me.Width - _FixedColumnAndScrollBarWitdh

        Dim col As BCColumn
        iSumColumnWidth = 0
        Try
            For Each col In Me.Columns
                If col.Resizable Then
                    iSumColumnWidth += col.Width
                End If
            Next
            ' Avoids dividing by zero when resizable widths sum to zero; columns whose scaled
            ' width would not be positive are left unchanged.
            If iSumColumnWidth = 0 Then
                iSumColumnWidth = Me.Columns.Count * 5
            End If

            Dim Koef As Decimal = CDec(ResizeableColumnWidth / iSumColumnWidth) ' определяем корректирующий коэффициент
            For Each col In Me.Columns
                If col.Resizable AndAlso col.Width * Koef > 0 Then
                    ' Convert.ToInt32 rounds to the nearest integer, with halves to even, so the
                    ' new widths can miss the available width by a pixel or two.
                    col.Width = Convert.ToInt32(col.Width * Koef)
                End If
            Next
        Catch ex As Exception

        End Try
        IsResizeInProgress = False
    End Sub
#End Region

#Region "Разработка меню Listview"
    ''' <summary>
    ''' True once this control's entries were added to the current strip; the ContextMenuStrip
    ''' setter resets it.
    ''' </summary>
    Private boolMenuIncialized As Boolean = False
    Private WithEvents _ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Private mnuPrintMain As ToolStripMenuItem
    Private WithEvents mnuPrintAll As ToolStripMenuItem
    Private WithEvents mnuPrintSelected As ToolStripMenuItem
    Private WithEvents mnuRefresh As ToolStripMenuItem
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuCopyObjectReference As ToolStripMenuItem
    Private WithEvents mnuSaveColumnWidthSettings As ToolStripMenuItem
    Private WithEvents mnuDeleteSavedColumnWidthSettings As ToolStripMenuItem
    Private _MenuSeparator As System.Windows.Forms.ToolStripSeparator

    Const mnuPrintMainName As String = "mnuPrintMainFromBCListView"
    Const mnuPrintAllName As String = "mnuPrintAllListFromBCListView"
    Const mnuPrintSelectedName As String = "mnuPrintSelectedListFromBCListView"
    Const mnuRefreshName As String = "mnuRefreshBCListView"
    Const mnuToDeskTopName As String = "mnuToDeskTopFromBCListView"
    Const mnuCopyObjectReferenceName As String = "mnumnuCopyObjectReference"
    Const mnuSaveColumnWidthSettingsName As String = "mnuSaveColumnWidthSettings"
    Const mnuDeleteSavedColumnWidthSettingsName As String = "mnuDeleteSavedColumnWidthSettings"

    ''' <summary>
    ''' First strip assigned to ContextMenuStrip; restored when a non-dependent item is
    ''' right-clicked after the dependent menu was shown.
    ''' </summary>
    Private _ParentContextMenuStrip As ContextMenuStrip
    ''' <summary>
    ''' On right-button release: lets handlers cancel or swap the strip, builds this control's
    ''' entries, fills the object submenus from the selection, and finally picks the dependent or
    ''' parent strip for the selected item.
    ''' </summary>
    Private Sub BCListView_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If e.Button <> MouseButtons.Right Then
            Exit Sub
        End If
        ' The args start with the current strip so a handler can inspect or replace it.
        Dim CancelEventArgs As BCListViewContexMenuEventArgs = New BCListViewContexMenuEventArgs() With {.Cancel = False, .ContextMenuStrip = Me.ContextMenuStrip}
        RaiseEvent BeforeContextMenuInicialization(Me, CancelEventArgs)
        If CancelEventArgs.Cancel Then Exit Sub
        ' Assigning runs the overridden setter and resets the built flag; existing entries are
        ' found by name, so rebuilding into the same strip does not duplicate them.
        Me.ContextMenuStrip = CancelEventArgs.ContextMenuStrip
        ContextMenuInicialization()

        mnuToDeskTop_Prepare()
        If Me.DependentRowContextMenuStrip IsNot Nothing Then
            ' The dependent menu is chosen only when DependentTableName is set and the first
            ' selected item's row comes from that table.
            If Me.DependentTableName.Length > 0 AndAlso Me.SelectedItems.Count > 0 AndAlso TypeOf Me.SelectedItems(0).Tag Is DataRow AndAlso DirectCast(Me.SelectedItems(0).Tag, DataRow).Table.TableName = Me.DependentTableName Then
                Me.ContextMenuStrip = Me.DependentRowContextMenuStrip
            ElseIf _ParentContextMenuStrip IsNot Nothing Then
                Me.ContextMenuStrip = _ParentContextMenuStrip
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds both object submenus from the first selected item's row, one entry per usable OIDR
    ''' column, and enables the two menus only when at least one entry was added; it does nothing
    ''' until the menu was built with EnableMenuToDeskTop.
    ''' </summary>
    Private Sub mnuToDeskTop_Prepare()
        If mnuToDeskTop Is Nothing Then Exit Sub
        If Me.SelectedItems.Count = 0 Then
            mnuToDeskTop.Enabled = False: mnuCopyObjectReference.Enabled = False
            Exit Sub
        End If
        ' The test compares type names, ignoring case, so only an exact DataRow qualifies, not a
        ' subclass.
        If Me.SelectedItems.Count > 0 AndAlso Me.SelectedItems(0).Tag IsNot Nothing AndAlso Me.SelectedItems(0).Tag.GetType.ToString.Equals("system.data.DataRow", StringComparison.CurrentCultureIgnoreCase) Then
            Dim row As DataRow = DirectCast(Me.SelectedItems(0).Tag, DataRow)
            mnuToDeskTop.DropDownItems.Clear()
            mnuCopyObjectReference.DropDownItems.Clear()
            For Each col As DataColumn In row.Table.Columns
                PrepareMenuItem(col, row)
            Next
        Else
            mnuToDeskTop.DropDownItems.Clear()
            mnuCopyObjectReference.DropDownItems.Clear()
        End If
        If mnuToDeskTop.DropDownItems.Count = 0 Then
            mnuToDeskTop.Enabled = False: mnuCopyObjectReference.Enabled = False
        Else
            mnuToDeskTop.Enabled = True: mnuCopyObjectReference.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Adds a matching pair of entries for one column: only names ending in OIDR, ignoring case,
    ''' excluding CreatedByUserOIDR and UpdatedByUserOIDR, with a non-null value not listed yet. An
    ''' entry is visible only when the value is longer than 8 characters, and its caption is the
    ''' object name the main UI returns for the value's first 8 characters.
    ''' </summary>
    Private Sub PrepareMenuItem(ByVal Column As DataColumn, ByVal Row As DataRow)
        If Not Column.ColumnName.EndsWith("OIDR", StringComparison.InvariantCultureIgnoreCase) Then Exit Sub

        If Column.ColumnName.StartsWith("CreatedByUserOIDR") Then
            Exit Sub
        ElseIf Column.ColumnName.StartsWith("UpdatedByUserOIDR") Then
            Exit Sub
        Else
            Dim ss As String
            If Row.IsNull(Column.ColumnName) Then Exit Sub
            ss = CStr(Row(Column.ColumnName))
            ' Values with this fixed prefix are stored with the other prefix, so the duplicate
            ' check and the click handlers see the replaced value.
            If ss.StartsWith("O0001401") Then ss = (ss.Replace("O0001401", "O0100100"))
            ' The duplicate check runs against the desktop submenu only; the copy submenu mirrors
            ' it entry for entry.
            If (From Item As ToolStripItem In mnuToDeskTop.DropDownItems _
                       Where Item.Tag.ToString = ss).Count > 0 Then Exit Sub
            Dim li As ToolStripItem = mnuToDeskTop.DropDownItems.Add(String.Empty)
            li.Name = Column.ColumnName
            AddHandler li.Click, AddressOf mnuToDeskTop_Click
            li.Text = String.Empty
            li.Tag = ss
            If li.Tag.ToString.Length > 8 Then
                li.Text = GetMenuTextByOID(li.Tag.ToString.Substring(0, 8))
            End If
            li.Visible = li.Tag.ToString.Length > 8

            Dim li1 As ToolStripItem = mnuCopyObjectReference.DropDownItems.Add(String.Empty)
            li1.Name = Column.ColumnName
            AddHandler li1.Click, AddressOf mnuCopyObjectReference_Click
            li1.Text = li.Text
            li1.Tag = li.Tag
            li1.Visible = li1.Tag.ToString.Length > 8
        End If
    End Sub
    ''' <summary>
    ''' Adds this control's entries to the current strip, creating an empty strip when none is set:
    ''' object submenus, a separator, refresh, print all and selected, and save and delete column
    ''' widths, each only when its feature is on. Print targets are re-pointed on every call, but
    ''' entries are added once per strip assignment. An entry already present by name, as when lists
    ''' share a strip, is not added again; its Tag is pointed at this control instead.
    ''' </summary>
    Private Sub ContextMenuInicialization()
        ' With every feature off, the strip is left untouched and nothing is re-pointed.
        If Not _EnablePrinting AndAlso Not _EnableMenuToDeskTop AndAlso _RefreshDelegate Is Nothing AndAlso Not Me._EnableSaveColumnWidth Then Exit Sub
        mnuPrint_PreparingForPrinting()
        If boolMenuIncialized Then
            Exit Sub
        End If
       
        boolMenuIncialized = True
        If _ContextMenuStrip Is Nothing Then
            boolChanging = True
            _ContextMenuStrip = New ContextMenuStrip
            ' Goes through the overridden setter, which also keeps the new strip as the parent
            ' menu when none was kept yet.
            Me.ContextMenuStrip = _ContextMenuStrip
            boolChanging = False


        End If
        If _EnableMenuToDeskTop Then
            If _ContextMenuStrip.Items.ContainsKey(mnuToDeskTopName) Then
                If mnuToDeskTop Is Nothing Then
                    ' A strip shared with another list already holds the entry; its Tag records
                    ' this list as the one it acts on.
                    _ContextMenuStrip.Items(mnuToDeskTopName).Tag = Me
                End If
            Else
                If mnuToDeskTop Is Nothing Then


                    _ContextMenuStrip.Items.Add(New System.Windows.Forms.ToolStripSeparator)
                    mnuToDeskTop = New ToolStripMenuItem(My.Resources.conMnu_SHowObjectFromList)
                    mnuToDeskTop.Name = mnuToDeskTopName
                End If
                _ContextMenuStrip.Items.Add(mnuToDeskTop)
            End If


            If _ContextMenuStrip.Items.ContainsKey(mnuCopyObjectReferenceName) Then
                If mnuToDeskTop Is Nothing Then
                    _ContextMenuStrip.Items(mnuCopyObjectReferenceName).Tag = Me
                End If
            Else
                If mnuCopyObjectReference Is Nothing Then

                    mnuCopyObjectReference = New ToolStripMenuItem(My.Resources.conMnu_CopyReferenceToObject)
                    mnuCopyObjectReference.Name = mnuCopyObjectReferenceName
                End If
                _ContextMenuStrip.Items.Add(mnuCopyObjectReference)
            End If

        End If
        If _MenuSeparator Is Nothing Then
            If _RefreshDelegate IsNot Nothing OrElse _EnablePrinting Then
                ' A separator is added only after existing items, and not right after another
                ' separator or the print entry, so the refresh and print group stands apart
                ' without doubled separators.
                If (_ContextMenuStrip.Items.Count > 0 AndAlso _
                    Not TypeOf _ContextMenuStrip.Items(_ContextMenuStrip.Items.Count - 1) Is System.Windows.Forms.ToolStripSeparator AndAlso
                    _ContextMenuStrip.Items(_ContextMenuStrip.Items.Count - 1).Name <> mnuPrintMainName) Then
                    _MenuSeparator = New System.Windows.Forms.ToolStripSeparator
                    _ContextMenuStrip.Items.Add(_MenuSeparator)
                End If
            End If
        End If
        If _RefreshDelegate IsNot Nothing Then
            If _ContextMenuStrip.Items.ContainsKey(mnuRefreshName) Then
                If mnuRefresh Is Nothing Then
                    _ContextMenuStrip.Items(mnuRefreshName).Tag = Me
                End If
            Else
                If mnuRefresh Is Nothing Then


                    mnuRefresh = New ToolStripMenuItem(My.Resources.conMnu_Refresh, My.Resources.refresh.ToBitmap())
                    mnuRefresh.Name = mnuRefreshName

                End If
                _ContextMenuStrip.Items.Add(mnuRefresh)
            End If
        End If


        If _EnablePrinting Then
            If _ContextMenuStrip.Items.ContainsKey(mnuPrintMainName) Then
                If mnuPrintMain Is Nothing Then
                    Dim printPanel As ToolStripMenuItem = CType(_ContextMenuStrip.Items(mnuPrintMainName), ToolStripMenuItem)
                    printPanel.Tag = Me
                    printPanel.DropDownItems(mnuPrintAllName).Tag = Me
                    printPanel.DropDownItems(mnuPrintSelectedName).Tag = Me
                End If
            Else
                If mnuPrintMain Is Nothing Then
                    mnuPrintMain = New ToolStripMenuItem(My.Resources.con_Mnu_PrintMain, My.Resources.Print.ToBitmap())
                    mnuPrintMain.Name = mnuPrintMainName
                    mnuPrintMain.Tag = Me

                    'Create All ListView items printing

                    mnuPrintAll = New ToolStripMenuItem(My.Resources.con_Mnu_PrintAll)
                    mnuPrintAll.Name = mnuPrintAllName
                    mnuPrintAll.Tag = Me
                    mnuPrintMain.DropDownItems.Add(mnuPrintAll)

                    'Create SelectedItems of ListView printing
                    mnuPrintSelected = New ToolStripMenuItem(My.Resources.con_Mnu_PrintSelected)
                    mnuPrintSelected.Name = mnuPrintSelectedName
                    mnuPrintSelected.Tag = Me
                    mnuPrintMain.DropDownItems.Add(mnuPrintSelected)

                End If
                _ContextMenuStrip.Items.Add(mnuPrintMain) 'add Print Menu
            End If
        End If
        If Me._EnableSaveColumnWidth Then
            If _ContextMenuStrip.Items.ContainsKey(mnuSaveColumnWidthSettingsName) Then
                If mnuSaveColumnWidthSettings Is Nothing Then
                    _ContextMenuStrip.Items(mnuSaveColumnWidthSettingsName).Tag = Me
                End If

            Else


                If mnuSaveColumnWidthSettings Is Nothing Then


                    mnuSaveColumnWidthSettings = New ToolStripMenuItem(My.Resources.con_Mnu_SaveColumnWidth, My.Resources.SaveColumnWidth.ToBitmap())
                    mnuSaveColumnWidthSettings.Name = mnuSaveColumnWidthSettingsName

                    mnuDeleteSavedColumnWidthSettings = New ToolStripMenuItem(My.Resources.con_Mnu_deleteSavedColumnWidth, My.Resources.DeleteSavedColumnWidth.ToBitmap())

                    mnuDeleteSavedColumnWidthSettings.Name = mnuDeleteSavedColumnWidthSettingsName
                    ' Disabled until the Opening handler sees that saved widths are in use.
                    mnuDeleteSavedColumnWidthSettings.Enabled = False
                End If
                mnuSaveColumnWidthSettings.Tag = Me
                mnuDeleteSavedColumnWidthSettings.Tag = Me
                _ContextMenuStrip.Items.Add(mnuSaveColumnWidthSettings)
                _ContextMenuStrip.Items.Add(mnuDeleteSavedColumnWidthSettings)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Runs on every menu preparation and points the print and save entries at this list, so on a
    ''' strip shared by several lists, printing and saving act on the list that was right-clicked
    ''' last.
    ''' </summary>
    Private Sub mnuPrint_PreparingForPrinting()
        If _EnablePrinting Then

            If mnuPrintAll IsNot Nothing Then
                mnuPrintAll.Tag = Me
                mnuPrintSelected.Tag = Me
            ElseIf Me.ContextMenuStrip IsNot Nothing AndAlso Me.ContextMenuStrip.Items.ContainsKey(mnuPrintMainName) Then

                ' Entries created by another list instance are reached through the strip by name.
                Dim printPanel As ToolStripMenuItem = CType(Me.ContextMenuStrip.Items(mnuPrintMainName), ToolStripMenuItem)
                printPanel.Tag = Me
                printPanel.DropDownItems(mnuPrintAllName).Tag = Me
                printPanel.DropDownItems(mnuPrintSelectedName).Tag = Me
            End If
        End If
        If Me.ContextMenuStrip IsNot Nothing AndAlso Me.ContextMenuStrip.Items.ContainsKey(mnuSaveColumnWidthSettingsName) Then
            Dim saveColumnWidthSettings As ToolStripMenuItem = CType(Me.ContextMenuStrip.Items(mnuSaveColumnWidthSettingsName), ToolStripMenuItem)
            saveColumnWidthSettings.Tag = Me
        End If
    End Sub
    ''' <summary>
    ''' Late-bound call to the main UI's object name lookup; a failure there propagates to the
    ''' caller.
    ''' </summary>
    Private Function GetMenuTextByOID(ByVal OID As String) As String
        Dim bcui As Object = DalriVan.RootBCSystem.BCMainUI
        Return bcui.GetBCObjectName(OID)
    End Function
    ''' <summary>
    ''' Walks up the Parent chain, late bound, until an object declares a public BCObjectUIO
    ''' property, and returns that value even if it is Nothing; returns Nothing at the top of the
    ''' chain or on any exception.
    ''' </summary>
    Private Function GetBCObjectUIOFromParent(ByVal objParent As Object) As Object
        If objParent Is Nothing Then Return Nothing
        Try
            Dim pInfo As Reflection.PropertyInfo = objParent.GetType().GetProperty("BCObjectUIO")
            If pInfo IsNot Nothing Then
                Return objParent.BCObjectUIO
            Else
                If objParent.Parent Is Nothing Then
                    Return Nothing
                Else
                    Return GetBCObjectUIOFromParent(objParent.Parent)
                End If
            End If
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Opens the object referenced by the clicked entry's Tag through the main UI. In the legacy
    ''' interface the first 8 characters identify the object; if it is not initialised or not among
    ''' the main UI's objects, the legacy add event receives the full tag and the method ends.
    ''' Otherwise the full tag goes to PutBCObjectToDesktop.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim bcui As Object = DalriVan.RootBCSystem.BCMainUI
            If bcui.IsLegacyBCInterface Then
                Dim oid As String = sender.tag.ToString
                If oid.Length > 8 Then oid = oid.Substring(0, 8)
                Dim isExists As Boolean = False

                bcui.RaiseEventIsInicializedNETObject(oid, isExists)
                If Not isExists OrElse Not bcui.GetBCObjects.Contains(oid) Then
                    bcui.RaiseEventAddBCObjectToDesktopForLegacyInterface(sender.tag)
                    Exit Sub
                End If

            End If
            bcui.PutBCObjectToDesktop(sender.tag)
        Catch ex As Exception

        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub mnuCopyObjectReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyObjectReference.Click
        ' The clipboard text is the tag and the caption joined by a bar, in the form value|name.
        Dim lData As String = String.Format("{0}|{1}", sender.tag, sender.Text)
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(lData)
    End Sub
    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click
        RefreshFromDelegate()
    End Sub
    ''' <summary>
    ''' Clears the list and its totals item, then runs the reload routine inside BeginUpdate so the
    ''' refill paints once; an exception from the routine is swallowed, and EndUpdate and the cursor
    ''' reset still run because they follow the Try.
    ''' </summary>
    Public Sub RefreshFromDelegate()
        If _RefreshDelegate Is Nothing Then Exit Sub
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Me.BeginUpdate()


            _liTotal = Nothing
            Me.Items.Clear()


            _RefreshDelegate.Invoke()
        Catch ex As Exception

        End Try

        Me.EndUpdate()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Enables the delete entry only while saved widths are in effect.
    ''' </summary>
    Private Sub _ContextMenuStrip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _ContextMenuStrip.Opening
        If mnuDeleteSavedColumnWidthSettings IsNot Nothing Then
            mnuDeleteSavedColumnWidthSettings.Enabled = Me.IsUsedSavedColumnWidth
        End If
    End Sub
    ''' <summary>
    ''' Saves the column widths of the list held in the save entry's Tag, which on a shared strip
    ''' may be another list, under a per-user key built from that list's position among its parents.
    ''' </summary>
    Private Sub mnuSaveColumnWidthSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveColumnWidthSettings.Click
        Dim localBCSettings As DalriVan.IBCSettings = DalriVan.RootBCSystem.BCSettings

        If localBCSettings Is Nothing Then Exit Sub
        Dim lv As BCListView = DirectCast(Me.mnuSaveColumnWidthSettings.Tag, BCListView)
        Dim keySettingsColumnWidth As String = lv.GetKeySettingsColumnWidth(lv, localBCSettings)
        Dim columnWidth As String = PrepareColumnWidthForSave(Me.mnuSaveColumnWidthSettings.Tag)
        ' A list with no columns gives an empty string, and nothing is saved.
        If columnWidth.Length = 0 Then Exit Sub
        localBCSettings.SaveBCSettings("UserInterface", keySettingsColumnWidth, columnWidth, DalriVan.IBCSettings.conSaveSettings.User)
        Me.IsUsedSavedColumnWidth = True
    End Sub

    Private IsUsedSavedColumnWidth As Boolean
    Private _KeySettingsColumnWidth As String = ""
    ''' <summary>
    ''' Builds the settings key once and caches it: the user settings name, the fixed LV_Col_Width_
    ''' part and the control path, joined by underscores. For example, user u1 and path
    ''' lvOrdersPanel1 give u1_LV_Col_Width__lvOrdersPanel1. Because of the cache, renaming or
    ''' moving the control later does not change the key.
    ''' </summary>
    Protected Friend Function GetKeySettingsColumnWidth(ByVal ctl As Control, ByVal localBCSettings As DalriVan.IBCSettings) As String
        If _KeySettingsColumnWidth.Length > 0 Then Return _KeySettingsColumnWidth
        _KeySettingsColumnWidth = String.Format("{0}_{1}_{2}", localBCSettings.UserSettings.Name, "LV_Col_Width_", GetControlFullPath(ctl))
        Return _KeySettingsColumnWidth
    End Function

    ''' <summary>
    ''' Concatenates control names from ctl upward, stopping at the control whose parent is an
    ''' IBCTabPage, whose own name is still included. For example, list lvA in panel pnl on a tab
    ''' page gives lvApnl. A control with no parent yields an empty string, so without a tab page
    ''' the topmost name is left out.
    ''' </summary>
    Private Function GetControlFullPath(ByVal ctl As Control) As String
        If ctl.Parent Is Nothing Then Return String.Empty

        If TypeOf ctl.Parent Is DalriVan.IBCTabPage Then

            Return ctl.Name.ToString()


        Else
            Return ctl.Name.ToString & GetControlFullPath(ctl.Parent)
        End If
    End Function

    ''' <summary>
    ''' Writes each column width followed by #, in column index order; for example, 50, 120 and 80
    ''' give 50#120#80#. Returns an empty string for a non-ListView or a list without columns.
    ''' </summary>
    Private Function PrepareColumnWidthForSave(ByVal lv As Object) As String

        Dim list As System.Windows.Forms.ListView = TryCast(lv, System.Windows.Forms.ListView)
        If list Is Nothing Then Return String.Empty
        Dim sb As New System.Text.StringBuilder
        For Each c As ColumnHeader In list.Columns
            sb.Append(c.Width.ToString)
            sb.Append("#")
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Reads this list's saved width string and applies it by column index. It runs on every column
    ''' add, so only the columns present so far are set, and the loop stops when the index reaches
    ''' the column count; for example, 50#120#80# with two columns sets 50 and 120. The trailing #
    ''' leaves an empty last part, which TryParse rejects.
    ''' </summary>
    Private Sub RestoreColumnWidthFromSettings()
        If Not Me._EnableSaveColumnWidth Then Exit Sub
        If Me.Columns.Count = 0 Then Exit Sub
        Try


            Dim localBCSettings As DalriVan.IBCSettings = DalriVan.RootBCSystem.BCSettings

            If localBCSettings Is Nothing Then Exit Sub
            Dim keySettingsColumnWidth As String = GetKeySettingsColumnWidth(Me, localBCSettings)
            Dim columnWidth As String = localBCSettings.GetBCSettings("UserInterface", keySettingsColumnWidth, String.Empty, DalriVan.IBCSettings.conSaveSettings.User)
            If columnWidth.Length = 0 Then Exit Sub
            ' Set before widths are applied, so the delete entry is enabled whenever a saved value
            ' exists, even if none of it parses.
            Me.IsUsedSavedColumnWidth = True
            Dim aWidth() As String = columnWidth.Split(CChar("#"))
            Dim w As Integer
            For i = 0 To aWidth.Length - 1
                If Me.Columns.Count = i Then Exit Sub
                If Integer.TryParse(aWidth(i), w) Then
                    Me.Columns(i).Width = w
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Deletes the saved widths for this list and puts each BCColumn back to the width it was given
    ''' in AddColumn.
    ''' </summary>
    Private Sub mnuDeleteSavedColumnWidthSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteSavedColumnWidthSettings.Click
        If Not Me._EnableSaveColumnWidth Then Exit Sub
        If Me.Columns.Count = 0 Then Exit Sub
        Dim localBCSettings As DalriVan.IBCSettings = DalriVan.RootBCSystem.BCSettings

        If localBCSettings Is Nothing Then Exit Sub
        Dim keySettingsColumnWidth As String = GetKeySettingsColumnWidth(Me, localBCSettings)
        localBCSettings.DeleteBCSettings("UserInterface", keySettingsColumnWidth, DalriVan.IBCSettings.conSaveSettings.User)
        Me.IsUsedSavedColumnWidth = False
        Me.RestoreColumnOriginalWidth()

    End Sub

    Private Sub RestoreColumnOriginalWidth()
        For Each c As ColumnHeader In Me.Columns
            Dim col As BCColumn = TryCast(c, BCColumn)
            If col Is Nothing Then Continue For
            col.Width = col.OriginalWidth
        Next
    End Sub
    ''' <summary>
    ''' Ready-made column converter: DBNull and False give the localized No text, and a value that
    ''' converts to True gives Yes; a value CBool cannot convert throws, which the fill paths catch.
    ''' </summary>
    Public Shared Function Converter_BoolToString(ByVal Item As Object, ByVal Row As DataRow) As String
        If IsDBNull(Item) Then Return My.Resources.conConverterText_No
        If CBool(Item) Then
            Return My.Resources.conConverterText_Yes
        Else
            Return My.Resources.conConverterText_No
        End If
    End Function
#End Region

#Region "обработка Progress Bar"
    ''' <summary>
    ''' Map key for a progress bar: its name and the column index it sits in, used to realign it.
    ''' </summary>
    Private Structure PbarData
        Public Tag As String
        Public Column As Integer

    End Structure

    ''' <summary>
    ''' Delegate types used to re-dispatch progress bar calls onto the UI thread through Invoke.
    ''' </summary>
    Private Delegate Sub dAddProgressBar(ByVal ProgressBarName As String, ByVal Row As Integer, ByVal Column As Integer)
    Private Delegate Sub dUpdateProgressBar(ByVal ProgressBarName As String, ByVal Value As Integer)

    ''' <summary>
    ''' Progress bars keyed by name and column; each bar is also a child control of the list, so
    ''' both must be updated together.
    ''' </summary>
    Private Pbar As Dictionary(Of PbarData, ProgressBar) = New Dictionary(Of PbarData, ProgressBar)
    ''' <summary>
    ''' Bars are realigned after width changes, while a width is being dragged, and after columns
    ''' are reordered.
    ''' </summary>
    Protected Overrides Sub OnColumnWidthChanged(ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs)
        MyBase.OnColumnWidthChanged(e)
        PbarSize_changed()
    End Sub
    Protected Overrides Sub OnColumnWidthChanging(ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs)
        MyBase.OnColumnWidthChanging(e)
        PbarSize_changed()
    End Sub
    Protected Overrides Sub OnColumnReordered(ByVal e As System.Windows.Forms.ColumnReorderedEventArgs)
        MyBase.OnColumnReordered(e)
        PbarSize_changed()
    End Sub
    ''' <summary>
    ''' Places a named continuous ProgressBar as a child control over the cell at Row and Column,
    ''' sized to the cell height and column width. Calls from another thread are re-dispatched
    ''' through Invoke. A name already in use raises DuplicateNameException, and an invalid row or
    ''' column index raises from the item and subitem lookups.
    ''' </summary>
    Public Sub AddProgressBar(ByVal ProgressBarName As String, ByVal Row As Integer, ByVal Column As Integer)
        ' For use in a thread
        If Me.InvokeRequired = True Then
            Dim aAddProgressBar As dAddProgressBar = AddressOf AddProgressBar
            Me.Invoke(aAddProgressBar, ProgressBarName, Row, Column)
            Exit Sub
        End If
        ' Check if a ProgressBar with the same name exists
        For Each PData As PbarData In Me.Pbar.Keys
            If PData.Tag = ProgressBarName Then
                Throw New DuplicateNameException
            End If
        Next
        Dim Pb As New ProgressBar
        Pb.Top = Me.Items(Row).Bounds.Top
        Pb.Left = Me.Items(Row).SubItems(Column).Bounds.Left
        Pb.Width = Me.Columns(Column).Width
        Pb.Height = Me.Items(Row).SubItems(Column).Bounds.Height
        Pb.Name = ProgressBarName
        Pb.MarqueeAnimationSpeed = 10
        Pb.Style = ProgressBarStyle.Continuous

        Dim Pinfo As New PbarData
        Pinfo.Tag = ProgressBarName
        Pinfo.Column = Column

        Me.Controls.Add(Pb)
        Me.Pbar.Add(Pinfo, Pb)
    End Sub
    ''' <summary>
    ''' Removes the named bar from both the child controls and the map; unlike Add and Update it
    ''' does not re-dispatch, so it must run on the UI thread.
    ''' </summary>
    Public Sub RemoveProgressBar(ByVal ProgressBarName As String)

        Dim c As Control
        Dim Pinfo As PbarData
        For Each c In Me.Controls
            If c.Name = ProgressBarName Then
                Me.Controls.Remove(c)
                For Each Pinfo In Me.Pbar.Keys
                    If Pinfo.Tag = ProgressBarName Then
                        Me.Pbar.Remove(Pinfo)
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sets the value of the named bar, re-dispatching to the UI thread when needed; ProgressBar
    ''' rejects values outside Minimum to Maximum, 0 to 100 by default, with an exception.
    ''' </summary>
    Public Sub UpdateProgressBar(ByVal ProgressBarName As String, ByVal Value As Integer)
        If Me.InvokeRequired = True Then
            Dim aUpdateProgressBar As dUpdateProgressBar = AddressOf UpdateProgressBar
            Me.Invoke(aUpdateProgressBar, ProgressBarName, Value)
            Exit Sub
        End If
        For Each PData As PbarData In Me.Pbar.Keys
            If ProgressBarName = PData.Tag Then
                Me.Pbar.Item(PData).Value = Value
            End If
        Next
    End Sub
    ''' <summary>
    ''' Moves each bar horizontally to the summed widths of the columns before its column index and
    ''' sizes it to its column. For example, widths 50, 120 and 80 with a bar in column 2 give Left
    ''' 170 and Width 80; vertical positions keep the values set when the bar was added.
    ''' </summary>
    Private Sub PbarSize_changed()
        Dim lastwidth As Integer
        For Each PData As PbarData In Me.Pbar.Keys
            For i = 0 To Me.Columns.Count - 1
                If i <> PData.Column Then
                    lastwidth += Me.Columns(i).Width

                Else
                    Me.Pbar.Item(PData).Left = lastwidth
                    Me.Pbar.Item(PData).Width = Me.Columns(i).Width
                    Exit For
                End If
            Next
            lastwidth = 0
        Next
    End Sub
#End Region

#Region "Добавление в ListView с использованием  collectionItem коллекций"
    ''' <summary>
    ''' наполнение данными строчек Lisetview из коллекции
    ''' </summary>
    ''' <param name="collectionItems">Коллекция из которой брать данные</param>
    ''' <param name="dependentCollectionPropertyName">название свойства искользуемое для доступа к списку зависимых строчек</param>
    ''' <remarks></remarks>
    Public Sub FillRows(ByVal collectionItems As Object, ByVal dependentCollectionPropertyName As String)
        ' Fills the list from any late-bound collection that has Count and can be enumerated. Each
        ' element becomes an item whose cells come from public properties named like the columns,
        ' and the property named by dependentCollectionPropertyName supplies its children.
        ' Clearing, column preparation and error handling mirror the DataRow fill, but no totals
        ' are computed.
        If collectionItems Is Nothing Then Exit Sub

        _liTotal = Nothing
        If collectionItems.Count = 0 Then
            Me.BeginUpdate()
            Me.Items.Clear()
            PrepareColumnTypes()

            Me.EndUpdate()
            RaiseEvent FillingEnd()
            Exit Sub
        End If
        boolChanging = True
        Me.BeginUpdate()
        Try
            Me.ListViewItemSorter = Nothing
            Me.Items.Clear()

            PrepareColumnTypes()

            For Each collectionItem In collectionItems
                AddNewRowFromCollection(collectionItem, dependentCollectionPropertyName)

            Next
        Catch ex As Exception

        End Try

        boolChanging = False
        Me.EndUpdate()
        RaiseEvent FillingEnd()
    End Sub

    ''' <summary>
    ''' Reads the child collection first, so ItemAdding handlers see it in collectionDependentItems;
    ''' ItemAdd may replace it, and a non-Nothing result is added beneath the item. Row fields of
    ''' the shared args are cleared because this path has no DataRows.
    ''' </summary>
    Private Sub AddNewRowFromCollection(ByVal collectionItem As Object, ByVal dependentCollectionPropertyName As String)
        Dim li As New ListViewItem
        Dim collectionDependentItems As Object = GetPropertyValue(collectionItem, dependentCollectionPropertyName)

        _e.Row = Nothing
        _e.Cancel = False
        _e.Item = Nothing
        _e.ParentRow = Nothing
        _e.DependentRows = Nothing
        _e.collectionItem = collectionItem
        _e.collectionDependentItems = collectionDependentItems
        _e.Item = li

        Try
            RaiseEvent ItemAdding(Me, _e)
        Catch ex As Exception

        End Try
        If Not _e.Cancel Then
            ' Number PrepareFirstColumn
            li = PrepareFirstColumnFromCollection(collectionItem, li)
            ' Now get all the other elements of the row
            PrepareOtherColumnsFromCollection(collectionItem, li)

            _e.collectionItem = collectionItem
            _e.Item = li
            _e.collectionDependentItems = collectionDependentItems
            Try
                RaiseEvent ItemAdd(Me, _e)
                collectionDependentItems = _e.collectionDependentItems
            Catch ex As Exception

            End Try

            If collectionDependentItems IsNot Nothing Then
                AddDependentRowsFromCollection(collectionItem, collectionDependentItems)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends the item and sets its first cell. With line numbering, the number is the item's
    ''' position plus one, counting every item already in the list, children included; for example,
    ''' a first element with two children makes the second element show 4. Native columns show the
    ''' same-named property; a BC column formats or converts it, and the text stays empty when the
    ''' property is missing or Nothing.
    ''' </summary>
    Private Function PrepareFirstColumnFromCollection(ByVal collectionItem As Object, ByVal li As ListViewItem) As ListViewItem
        If _EnableLineAutoNumeration Then
            li = Me.Items.Add(li)
            li.Text = CStr(Me.Items.IndexOf(li) + 1)

            li.Tag = collectionItem
            Return li
        ElseIf ColumnTypes(0) = ColumnType.enumNative Then
            li.Text = GetPropertyValue(collectionItem, Me.Columns(0).Name).ToString
        Else
            Dim col As BCColumn = CType(Me.Columns(0), BCColumn)
            Dim objVal As Object = GetPropertyValue(collectionItem, col.Name)
            If objVal IsNot Nothing Then
                Try
                    If col.Converter Is Nothing Then
                        li.Text = String.Format("{0:" & col.Format & "}", objVal)
                    Else
                        li.Text = col.Converter.Invoke(objVal, collectionItem).ToString
                    End If
                Catch ex As Exception
                    li.Text = objVal.ToString
                End Try
            End If
        End If
        Me.Items.Add(li)


        li.Tag = collectionItem

        Return li
    End Function
    ''' <summary>
    ''' Appends one named subitem per column from index 1. A missing property in a native column
    ''' throws on ToString and becomes an empty cell, while a BC column's converter is still called
    ''' with Nothing so it can compute from other properties.
    ''' </summary>
    Private Sub PrepareOtherColumnsFromCollection(ByVal collectionItem As Object, ByVal li As ListViewItem)

        ' Same as the Items but for the subitems can be assigned without
        ' an Index which adds the new item in the next nonassigned column
        For iColPos As Integer = 1 To Me.Columns.Count - 1
            If Me.ColumnTypes(iColPos) = ColumnType.enumNative Then
                Try
                    li.SubItems.Add(GetPropertyValue(collectionItem, Me.Columns(iColPos).Name).ToString).Name = Me.Columns(iColPos).Name
                Catch ex As Exception
                    li.SubItems.Add(String.Empty).Name = Me.Columns(iColPos).Name
                End Try

            Else
                Dim col As BCColumn = CType(Me.Columns(iColPos), BCColumn)

                Dim convertValue As Object = Nothing
                Try
                    Dim objVal As Object = GetPropertyValue(collectionItem, col.Name)
                    If objVal IsNot Nothing OrElse col.Converter IsNot Nothing Then

                        If col.Converter IsNot Nothing Then

                            convertValue = objVal
                            li.SubItems.Add(col.Converter.Invoke(convertValue, collectionItem)).Name = col.Name
                        Else

                            li.SubItems.Add(String.Format("{0:" & col.Format & "}", objVal)).Name = col.Name
                        End If
                    Else
                        li.SubItems.Add(String.Empty).Name = col.Name
                    End If
                Catch ex As Exception
                    li.SubItems.Add(String.Empty).Name = col.Name
                End Try

            End If

        Next
    End Sub
    ''' <summary>
    ''' Reads a public property by name through reflection; returns Nothing when obj is Nothing, the
    ''' property does not exist, or the getter throws, so a missing property looks the same as one
    ''' holding Nothing.
    ''' </summary>
    Public Function GetPropertyValue(ByVal obj As Object, ByVal PropName As String) As Object
        Try
            Dim tip As Type = obj.GetType
            Dim pi As Reflection.PropertyInfo = tip.GetProperty(PropName)
            If pi Is Nothing Then Return Nothing
            Return pi.GetValue(obj, Reflection.BindingFlags.GetProperty, Nothing, Nothing, Nothing)
        Catch ex As Exception
            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Adds each child element beneath its parent through ItemAdding and ItemAdd, tagging the
    ''' child's first subitem with the parent element. Grandchildren come only from a collection an
    ''' ItemAdd handler puts in e.collectionDependentItems, not from the property named in FillRows.
    ''' An exception silently stops the remaining children of this parent.
    ''' </summary>
    Private Sub AddDependentRowsFromCollection(ByVal collectionItem As Object, ByVal collectionDependentItems As Object)
        Dim dItem As Object
        Dim li As ListViewItem = Nothing
        If collectionDependentItems Is Nothing Then Exit Sub

        Try
            For Each dItem In collectionDependentItems
                _e.collectionItem = dItem
                _e.collectionParentItem = collectionItem
                _e.Item = Nothing
                _e.Cancel = False

                RaiseEvent ItemAdding(Me, _e)
                If Not _e.Cancel Then
                    ' PrepareFirstColumn
                    li = DependentRows_PrepareFirstColumnFromCollection(dItem, collectionItem)
                    If li IsNot Nothing Then
                        ' Now get all the other elements of the row
                        DependentRows_PrepareOtherColumnsFromCollection(dItem, collectionItem, li)
                        If li.SubItems.Count > 1 Then
                            li.SubItems(1).Tag = collectionItem
                        End If


                        _e.collectionItem = dItem
                        _e.collectionParentItem = collectionItem
                        _e.Item = li
                        _e.collectionDependentItems = Nothing
                        RaiseEvent ItemAdd(Me, _e)
                        If _e.collectionDependentItems IsNot Nothing AndAlso _e.collectionDependentItems.Count > 0 Then
                            Try
                                AddDependentRowsFromCollection(dItem, _e.collectionDependentItems)
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If

            Next
            Exit Sub


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Child counterpart of the first-cell builder, using the column's dependent settings. The cell
    ''' is empty with line numbering or a native first column; otherwise it comes from
    ''' DependentItemConverter with the value, child and parent, or from the DependentItemName
    ''' property formatted with DependentItemFormat. Any failure still adds an empty item.
    ''' </summary>
    Private Function DependentRows_PrepareFirstColumnFromCollection(ByVal collectionItem As Object, ByVal collectionParentItem As Object) As ListViewItem
        If _EnableLineAutoNumeration Then
            Dim _li As ListViewItem = Me.Items.Add(String.Empty)
            _li.Tag = collectionItem
            Return _li
        End If
        If ColumnTypes(0) = ColumnType.enumNative Then
            Dim _li As ListViewItem = Me.Items.Add(String.Empty)
            _li.Tag = collectionItem
            Return _li
        End If
        Dim col As BCColumn = CType(Me.Columns(0), BCColumn)

        Try
            Dim objVal As Object = GetPropertyValue(collectionItem, col.DependentItemName)
            If objVal Is Nothing AndAlso col.DependentItemConverter Is Nothing Then
                Dim _li As ListViewItem = Me.Items.Add(String.Empty)
                _li.Tag = collectionItem
                Return _li
            ElseIf col.DependentItemConverter IsNot Nothing Then
                Dim _li As ListViewItem = Me.Items.Add(col.DependentItemConverter.Invoke(objVal, collectionItem, collectionParentItem))
                _li.Tag = collectionItem
                Return _li
            ElseIf col.DependentItemName IsNot Nothing AndAlso col.DependentItemName.Length > 0 Then
                Dim _li As ListViewItem = Me.Items.Add(String.Format("{0:" & col.DependentItemFormat & "}", objVal))
                _li.Tag = collectionItem
                Return _li
            Else
                Dim _li As ListViewItem = Me.Items.Add(String.Empty)
                _li.Tag = collectionItem
                Return _li
            End If
        Catch ex As Exception
            Dim _li As ListViewItem = Me.Items.Add(String.Empty)
            _li.Tag = collectionItem
            Return _li
        End Try
    End Function
    ''' <summary>
    ''' Native columns show the child's same-named property; BC columns use DependentItemName with
    ''' the dependent converter or format, and stay empty when the property is missing and no
    ''' converter exists.
    ''' </summary>
    Private Sub DependentRows_PrepareOtherColumnsFromCollection(ByVal collectionItem As Object, ByVal collectionParentItem As Object, ByVal li As ListViewItem)
        ' Same as the Items but for the subitems can be assigned without
        ' an Index which adds the new item in the next nonassigned column
        For iColPos As Integer = 1 To Me.Columns.Count - 1
            If Me.ColumnTypes(iColPos) = ColumnType.enumNative Then
                Dim objVal As Object = GetPropertyValue(collectionItem, Me.Columns(iColPos).Name)
                If objVal IsNot Nothing Then
                    li.SubItems.Add(objVal.ToString).Name = Me.Columns(iColPos).Name

                Else
                    li.SubItems.Add(String.Empty).Name = Me.Columns(iColPos).Name
                End If

            Else
                Dim col As BCColumn = CType(Me.Columns(iColPos), BCColumn)
                Dim objVal As Object = GetPropertyValue(collectionItem, col.DependentItemName)
                If objVal Is Nothing AndAlso col.DependentItemConverter Is Nothing Then

                    li.SubItems.Add(String.Empty).Name = col.Name
                Else
                    Try


                        If col.DependentItemConverter IsNot Nothing Then
                            li.SubItems.Add(col.DependentItemConverter.Invoke(objVal, collectionItem, collectionParentItem)).Name = col.Name
                        Else
                            li.SubItems.Add(String.Format("{0:" & col.DependentItemFormat & "}", objVal)).Name = col.Name
                        End If
                    Catch ex As Exception
                        li.SubItems.Add(String.Empty).Name = col.Name
                    End Try
                End If

            End If

        Next
    End Sub

#End Region

#Region "Printing"
    ''' <summary>
    ''' Prints all items through the same path as the print-all menu entry; an empty list prints
    ''' nothing.
    ''' </summary>
    Public Sub PrintListview()
        If Me.Items.Count = 0 Then Exit Sub
        mnuPrintAll_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Lets Printing handlers print all items themselves. Otherwise the main UI's report printer
    ''' prints either this list, when no menu entry with a target exists, or the list recorded in
    ''' the entry's Tag with that list's Header. Exceptions, including a missing main UI, are
    ''' swallowed.
    ''' </summary>
    Private Sub mnuPrintAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintAll.Click
        Dim PrintEventArgs As New BCListViewPrintingEventArgs() With {.IsPrinted = False}
        PrintEventArgs.Items = (From it As ListViewItem In Me.Items _
                               Select it).ToArray

        ' use own printing method
        Dim bcui As Object = DalriVan.RootBCSystem.BCMainUI

        Try


            ' When called from PrintListview before any menu was built, mnuPrintAll is Nothing,
            ' and this list prints directly.
            If mnuPrintAll Is Nothing OrElse mnuPrintAll.Tag Is Nothing Then
                RaiseEvent Printing(Me, PrintEventArgs)
                If PrintEventArgs.IsPrinted Then Exit Sub
                bcui.Report.PrintListView(Me, _Header)
            Else
                RaiseEvent Printing(Me, PrintEventArgs)
                If PrintEventArgs.IsPrinted Then Exit Sub

                bcui.Report.PrintListView(mnuPrintAll.Tag, mnuPrintSelected.Tag.Header)
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as printing all, but limited to the selected items of this list, or of the tagged list
    ''' on a shared strip.
    ''' </summary>
    Private Sub mnuPrintSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintSelected.Click
        Dim PrintEventArgs As New BCListViewPrintingEventArgs() With {.IsPrinted = False}
        PrintEventArgs.Items = (From it As ListViewItem In Me.SelectedItems _
                               Select it).ToArray

        ' use own printing method
        Dim bcui As Object = DalriVan.RootBCSystem.BCMainUI
        Try
            If mnuPrintSelected.Tag Is Nothing Then
                RaiseEvent Printing(Me, PrintEventArgs)
                If PrintEventArgs.IsPrinted Then Exit Sub
                bcui.Report.PrintListView(Me, _Header, Me.SelectedItems)
            Else

                RaiseEvent Printing(Me, PrintEventArgs)
                If PrintEventArgs.IsPrinted Then Exit Sub

                bcui.Report.PrintListView(mnuPrintSelected.Tag, mnuPrintSelected.Tag.Header, mnuPrintSelected.Tag.SelectedItems)
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
