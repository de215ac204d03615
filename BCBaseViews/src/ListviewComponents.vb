''' <summary>
''' Holds the column, item, event-argument and sorting types used by a custom list view.
''' BCColumnHeaderCollection wraps the owning BCListView's headers: its Add overrides raise
''' ColumnAdded after the base add, and AddColumn builds BCColumn instances. AddColumn can first
''' insert a line-number column and then recomputes the owner's total width of non-resizable
''' columns. ListViewItemComparer orders items by one subitem's text, numerically when both values
''' are numeric, and keeps a totals row at one end.
''' </summary>
Public Class BCColumn
    Inherits System.Windows.Forms.ColumnHeader

    Public Delegate Function ColumnCoverterDelegate(ByVal Item As Object, ByVal Row As Object) As String
    Public Delegate Function DependentColumnCoverterDelegate(ByVal Item As Object, ByVal Row As Object, ByVal ParentRow As Object) As String
    Property Resizable As Boolean
    Property CalculateSum As Boolean
    Property CalculateSumFormula As String = "sum({0})"
    Property Format As String
    Property DependentItemName As String = ""
    Property DependentItemFormat As String = ""
    Property DependentItemConverter As DependentColumnCoverterDelegate
    'определяется автоматически
    Property OriginalWidth As Integer
    Property Converter As ColumnCoverterDelegate

End Class

Public Class BCListViewColumnEventArgs
    Inherits System.EventArgs

    Property Column As ColumnHeader

End Class

Public Class BCColumnHeaderCollection
    Inherits ListView.ColumnHeaderCollection

    Public Event ColumnAdded(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Owning list view. It is sent as the sender of ColumnAdded and is read and updated by
    ''' AddColumn for line numbering and fixed-width tracking.
    ''' </summary>
    Dim _owner As BCListView

    Sub New(ByVal owner As BCListView)

        MyBase.New(owner)

        Me._owner = owner
        ' Mono keeps the headers in a list of each collection object: share the list view's own list, as .NET does.
        Dim List As Reflection.FieldInfo = GetType(ListView.ColumnHeaderCollection).GetField("list", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' When the field does not exist, GetField returns Nothing and the collection keeps
        ' whatever the base constructor set up.
        If List IsNot Nothing Then List.SetValue(Me, List.GetValue(CType(owner, ListView).Columns))

    End Sub

    ''' <summary>
    ''' Each Add override passes its arguments to the base unchanged and then raises ColumnAdded
    ''' with the header the base created.
    ''' </summary>
    Public Overrides Function Add(ByVal text As String) As System.Windows.Forms.ColumnHeader

        Dim Result = MyBase.Add(text)
        RaiseEventColumnAdd(Result)
        Return Result

    End Function

    Public Overrides Function Add(ByVal text As String, ByVal width As Integer) As System.Windows.Forms.ColumnHeader

        Dim Result = MyBase.Add(text, width)
        RaiseEventColumnAdd(Result)
        Return Result

    End Function

    Public Overrides Function Add(ByVal text As String, ByVal width As Integer, ByVal textAlign As System.Windows.Forms.HorizontalAlignment) As System.Windows.Forms.ColumnHeader

        Dim Result = MyBase.Add(text, width, textAlign)
        RaiseEventColumnAdd(Result)
        Return Result

    End Function

    Public Overrides Function Add(ByVal key As String, ByVal text As String) As System.Windows.Forms.ColumnHeader

        Dim Result = MyBase.Add(key, text)
        RaiseEventColumnAdd(Result)
        Return Result

    End Function

    Public Overrides Function Add(ByVal key As String, ByVal text As String, ByVal width As Integer) As System.Windows.Forms.ColumnHeader

        Dim Result = MyBase.Add(key, text, width)
        RaiseEventColumnAdd(Result)
        Return Result

    End Function

    Public Overrides Function Add(ByVal key As String, ByVal text As String, ByVal width As Integer, ByVal textAlign As System.Windows.Forms.HorizontalAlignment, ByVal imageKey As String) As System.Windows.Forms.ColumnHeader

        Dim Result = MyBase.Add(key, text, width, textAlign, imageKey)
        RaiseEventColumnAdd(Result)
        Return Result

    End Function

    Public Overrides Function Add(ByVal key As String, ByVal text As String, ByVal width As Integer, ByVal textAlign As System.Windows.Forms.HorizontalAlignment, ByVal imageIndex As Integer) As System.Windows.Forms.ColumnHeader

        Dim Result = MyBase.Add(key, text, width, textAlign, imageIndex)
        RaiseEventColumnAdd(Result)
        Return Result

    End Function

    ''' <summary>
    ''' The index comes from the base call, but the event carries the header object passed in.
    ''' </summary>
    Public Overrides Function Add(ByVal value As System.Windows.Forms.ColumnHeader) As Integer

        Dim Result = MyBase.Add(value)
        RaiseEventColumnAdd(value)
        Return Result

    End Function

    ''' <summary>
    ''' A whole batch raises a single ColumnAdded whose Column is Nothing, so handlers must accept a
    ''' null column.
    ''' </summary>
    Public Overrides Sub AddRange(ByVal values() As System.Windows.Forms.ColumnHeader)

        MyBase.AddRange(values)
        RaiseEventColumnAdd(Nothing)

    End Sub

    ''' <summary>
    ''' The sender is the owning list view, not this collection.
    ''' </summary>
    Private Sub RaiseEventColumnAdd(ByVal Column As ColumnHeader)

        RaiseEvent ColumnAdded(_owner, New BCListViewColumnEventArgs With {.Column = Column})

    End Sub

    ''' <summary>
    ''' Defaults to a resizable column with no sum and the format "#0.00#".
    ''' </summary>
    Public Function AddColumn(ByVal Name As String, ByVal Text As String, ByVal TextAlign As HorizontalAlignment, ByVal Width As Integer) As BCColumn

        Return AddColumn(Name, Text, TextAlign, Width, True, False, "#0.00#")

    End Function

    Public Function AddColumn(ByVal Name As String, ByVal Text As String, ByVal TextAlign As HorizontalAlignment, ByVal Width As Integer, ByVal Resizable As Boolean, ByVal Converter As BCColumn.ColumnCoverterDelegate) As BCColumn

        Return AddColumn(Name, Text, TextAlign, Width, Resizable, False, String.Empty, Converter)

    End Function

    Public Function AddColumn(ByVal Name As String, ByVal Text As String, ByVal TextAlign As HorizontalAlignment, ByVal Width As Integer, ByVal Resizable As Boolean, Optional ByVal Format As String = "") As BCColumn

        Return AddColumn(Name, Text, TextAlign, Width, Resizable, False, Format, Nothing)

    End Function

    ''' <summary>
    ''' AddColumn adds through MyBase.Add directly, so it raises no ColumnAdded itself. Only the
    ''' first call on an empty collection with auto-numbering enabled inserts the "LineNumber"
    ''' column, which ends up at index 0 and shifts every later column's index by one.
    ''' </summary>
    Public Function AddColumn(ByVal Name As String, ByVal Text As String, ByVal TextAlign As HorizontalAlignment, ByVal Width As Integer, ByVal Resizable As Boolean, ByVal CalculateSum As Boolean, Optional ByVal Format As String = "#0.00#", Optional ByVal Converter As BCColumn.ColumnCoverterDelegate = Nothing) As BCColumn

        If _owner.EnableLineAutoNumeration AndAlso Me.Count = 0 Then
            _owner.BeginUpdate()
            ' The collection is already empty here (Count = 0), so this Clear runs only inside the
            ' BeginUpdate/EndUpdate pair.
            Me.Clear()
            _owner.EndUpdate()
            Dim c As BCColumn = New BCColumn
            With c
                .Name = "LineNumber"
                .Text = "№"
                .Width = 50
                .TextAlign = HorizontalAlignment.Right
                .Resizable = False
                .CalculateSum = False
                .Format = String.Empty
            End With

            MyBase.Add(c)
        End If

        Dim Result As New BCColumn

        With Result
            .Name = Name
            .Text = Text
            .Width = Width
            ' OriginalWidth keeps the requested width even if Width is changed later.
            .OriginalWidth = Width
            .TextAlign = TextAlign
            .Resizable = Resizable
            .CalculateSum = CalculateSum
            .Format = Format
            .Converter = Converter
        End With

        MyBase.Add(Result)

        ' The total is rebuilt from scratch on every call: 30 plus the width of each non-resizable
        ' column. For example, with the 50-wide line-number column and one non-resizable 80-wide
        ' column it becomes 30 + 50 + 80 = 160.
        _owner._FixedColumnAndScrollBarWitdh = 30

        ' The loop casts every header to BCColumn, so it relies on the collection holding only
        ' BCColumn instances.
        For Each col As BCColumn In Me
            If Not col.Resizable Then
                _owner._FixedColumnAndScrollBarWitdh += col.Width
            End If
        Next

        Return Result

    End Function

End Class

Public Class BCListViewItem
    Inherits System.Windows.Forms.ListViewItem

    Enum enumSpecialRowTypes
        enumSpecialRowTypes_None
        enumSpecialRowTypes_TotalRow
        enumSpecialRowTypes_RefreshItem

    End Enum

    ''' <summary>
    ''' Defaults to enumSpecialRowTypes_None; comparers and the owner use it to recognise the totals
    ''' row.
    ''' </summary>
    Property RowType As enumSpecialRowTypes

End Class

''' <summary>
''' Carries a row both as DataRow values and as collection objects, so either data source can be
''' described. Handlers can set Cancel.
''' </summary>
Public Class BCListViewEventArgs
    Inherits System.EventArgs

    Property Row As DataRow
    Property ParentRow As DataRow
    Property DependentRows As DataRow()
    Property Cancel As Boolean
    Property Item As ListViewItem
    Property collectionItem As Object
    Property collectionParentItem As Object
    Property collectionDependentItems As Object

End Class

Public Class BCListViewContexMenuEventArgs
    Inherits System.EventArgs

    Property ContextMenuStrip As ContextMenuStrip
    Property Cancel As Boolean

End Class

Public Class BCListViewPrintingEventArgs
    Inherits System.EventArgs

    Property IsPrinted As Boolean
    Property Items As ListViewItem()

End Class

Public Class ListViewItemComparer
    Implements IComparer

    ''' <summary>
    ''' Down, the default, compares x against y as given. Up swaps the two, reversing the resulting
    ''' order.
    ''' </summary>
    Protected Friend Enum enumDirection
        Up
        Down
    End Enum

    ''' <summary>
    ''' Index into each item's SubItems. Index 0 is the item's own text.
    ''' </summary>
    Protected Friend Property SortedColumn As Integer
    Protected Friend Property SortDirection As enumDirection = enumDirection.Down

    Sub New()
        SortedColumn = 0
    End Sub

    Sub New(ByVal column As Integer)
        SortedColumn = column
    End Sub


    Public Function Compare(ByVal x, ByVal y) As Integer Implements _
                    IComparer.Compare

        Dim Res As Integer

        Dim itemx As ListViewItem
        Dim itemy As ListViewItem

        If SortDirection = enumDirection.Down Then
            itemx = x
            itemy = y
        Else
            itemx = y
            itemy = x
        End If

        ' The owner is taken from itemx after the swap. Without a BCListView owner, the totals-row
        ' check is skipped.
        Dim owner As BCListView = TryCast(itemx.ListView, BCListView)

        Try


            If owner IsNot Nothing Then


                ' While the totals row is shown, any comparison involving it orders it before
                ' the other item, before the sorted column is read.
                If owner.ShowTotalRow Then

                    Dim itemx2 = TryCast(itemx, BCListViewItem)
                    Dim itemy2 = TryCast(itemy, BCListViewItem)

                    ' Because this check runs after the swap, the totals row sorts first under
                    ' Down and last under Up. Under Up with x as the totals row, itemy is x, so
                    ' the result is 1 and x is placed after y.
                    If itemx2 IsNot Nothing AndAlso itemx2.RowType = BCListViewItem.enumSpecialRowTypes.enumSpecialRowTypes_TotalRow Then
                        Return -1
                    ElseIf itemy2 IsNot Nothing AndAlso itemy2.RowType = BCListViewItem.enumSpecialRowTypes.enumSpecialRowTypes_TotalRow Then
                        Return 1
                    End If

                End If

            End If


            ' Both texts must be numeric for a numeric compare. For example, "10" against "9"
            ' gives 1 here, whereas the string compare below would put "10" first.
            If IsNumeric(itemx.SubItems(SortedColumn).Text) AndAlso _
               IsNumeric(itemy.SubItems(SortedColumn).Text) Then

                Res = Decimal.Compare(CDec(itemx.SubItems(SortedColumn).Text), _
                        CDec(itemy.SubItems(SortedColumn).Text))

            Else
                ' Used when either text is not numeric. String.Compare uses the current culture.
                Res = String.Compare(itemx.SubItems(SortedColumn).Text, _
                itemy.SubItems(SortedColumn).Text)
            End If

        Catch ex As Exception
            ' Any failure is treated as equal, for example an item with fewer subitems than
            ' SortedColumn requires.
            Return 0
        End Try

        Return Res

    End Function

End Class
