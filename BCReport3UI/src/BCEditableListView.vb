' Turns a details-view ListView into a grid of editable column settings. A mouse press records the
' item and point under the cursor, and a double-click on a checked row maps that point to a
' column. By column name it either toggles a flag cell or overlays one of several hidden editor
' controls on the cell's bounds. Each editor writes its value back into the same sub-item when it
' loses focus, changes selection or gets Enter, and then hides itself. The shared fields LI,
' subItemSelected and boolChanging carry that state from the double-click to the editor's
' handlers. Horizontal scrolling and column resizing hide or commit whichever editor is open.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public Class BCEditableListView
    Inherits System.Windows.Forms.ListView

#Region "NCode"

    ' defining the structure for getting/setting the item
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure LV_ITEM
        Public mask As UInteger '4 byte
        Public iItem As Int32 '4 byte
        Public iSubItem As Int32 '4 byte
        Public state As UInt32 '4 byte
        Public stateMask As UInt32 '4 byte
        Public pszText As String '4 byte
        Public cchTextMax As Int32 '4 byte
        Public iImage As Int32 '4 byte
        Public lParam As IntPtr ' '4 byte
    End Structure

    Private Const LVM_FIRST As Integer = &H1000
    Private Const LVM_GETITEM As Integer = LVM_FIRST + 5
    Private Const LVM_SETITEM As Integer = LVM_FIRST + 6

    Private Const LVIF_TEXT As Integer = 1
    Private Const LVIF_IMAGE As Integer = 2

    Private Const LVW_FIRST As Integer = &H1000
    Private Const LVM_GETEXTENDEDLISTVIEWSTYLE As Integer = LVW_FIRST + 54
    Private Const LVS_EX_GRIDLINES As Integer = &H1
    Private Const LVS_EX_SUBITEMIMAGES As Integer = &H2
    Private Const LVS_EX_CHECKBOXES As Integer = &H4
    Private Const LVS_EX_TRACKSELECT As Integer = &H8
    Private Const LVS_EX_HEADERDRAGDROP As Integer = &H10
    Private Const LVS_EX_FULLROWSELECT As Integer = &H20
    Private Const LVS_EX_ONECLICKACTIVATE As Integer = &H40

#End Region

    Private WithEvents txtName As BCBaseViews.BCTextBox
    Private WithEvents cmbAlign As ComboBox
    Private WithEvents txtWidth As BCBaseViews.BCTextBox
    Private WithEvents cmbYesNo As ComboBox
    Private WithEvents udDecimal As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' Raised when an editor is opened or a flag cell is toggled, before the new value is
    ''' committed.
    ''' </summary>
    Public Event ColumnSettingsChaged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Set to True just before an editor opens; the text-box LostFocus handler writes back only
    ''' while it is True, so a stray focus loss after a commit does nothing.
    ''' </summary>
    Private boolChanging As Boolean

    ''' <summary>
    ''' Row under the last mouse press; every editor writes into this item, so it must still be the
    ''' row that was double-clicked.
    ''' </summary>
    Private LI As ListViewItem

    ' mouse position on control
    Private X As Int32 = 0
    Private Y As Int32 = 0
    Private subItemText As String
    ''' <summary>
    ''' Column index of the cell being edited, fixed at double-click time and reused by all
    ''' write-back handlers.
    ''' </summary>
    Private subItemSelected As Integer = 0
    ''' <summary>
    ''' Set by a second press and cleared by the next mouse-up or check event, so the checkbox
    ''' toggle from a double-click can be undone.
    ''' </summary>
    Private isDoubleClick As Boolean = False


#Region "NAPI from MSCommCtl"

    Private Declare Ansi Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer

    Private Declare Ansi Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByRef lParam As LV_ITEM) As Boolean

#End Region

#Region "From CF now"


    ''' <summary>
    ''' Designer constructor: runs the normal setup, then registers with the container so the
    ''' container disposes the control.
    ''' </summary>
    Public Sub New(ByVal container As System.ComponentModel.IContainer)

        MyClass.New()

        If (Not container Is Nothing) Then
            container.Add(Me)
        End If

    End Sub

    Public Sub New()

        Me.FullRowSelect = True
        Me.GridLines = True
        Me.HideSelection = False
        Me.View = View.Details

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Fires when the listview has been created
        AddHandler Me.HandleCreated, AddressOf Me.ListViewWithIcons_HandleCreated

        ' Each editor is created hidden and added as a child control, so the Location values set
        ' later are in the list's client coordinates.
        cmbAlign = New ComboBox
        cmbAlign.Items.AddRange(Catalogue.ColumnAlignment)
        cmbAlign.Hide()
        cmbAlign.DropDownStyle = ComboBoxStyle.DropDownList
        Me.Controls.Add(cmbAlign)

        cmbYesNo = New ComboBox
        cmbYesNo.Items.AddRange(Catalogue.YesNo)
        cmbYesNo.Hide()
        cmbYesNo.DropDownStyle = ComboBoxStyle.DropDownList
        Me.Controls.Add(cmbYesNo)

        txtWidth = New BCBaseViews.BCTextBox
        txtWidth.InputType = BCBaseViews.BCTextBox.enumInputType.Integer
        txtWidth.WithDecimals = True
        txtWidth.InputFormat = "#0.0"
        txtWidth.Hide()
        Me.Controls.Add(txtWidth)

        txtName = New BCBaseViews.BCTextBox
        txtName.InputType = BCBaseViews.BCTextBox.enumInputType.Normal
        txtName.Hide()
        Me.Controls.Add(txtName)

        udDecimal = New System.Windows.Forms.NumericUpDown
        udDecimal.TextAlign = HorizontalAlignment.Right
        udDecimal.Hide()
        Me.Controls.Add(udDecimal)

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not Me.components Is Nothing Then
                Me.components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuspendLayout()
        '
        'BCEditableListView
        '
        Me.AllowDrop = True
        Me.ResumeLayout(False)

    End Sub

    Private Sub ListViewWithIcons_HandleCreated(ByVal sender As Object, ByVal e As EventArgs)

        ' Builds the message by hand with the extended-style flag combination as LParam and sends
        ' it through this control's own WndProc.
        Dim m As New Message
        m.HWnd = Me.Handle
        m.Msg = LVM_GETEXTENDEDLISTVIEWSTYLE
        m.LParam = New System.IntPtr(LVS_EX_FULLROWSELECT Or LVS_EX_TRACKSELECT Or LVS_EX_CHECKBOXES Or LVS_EX_SUBITEMIMAGES Or LVS_EX_GRIDLINES)
        m.WParam = System.IntPtr.Zero
        Me.WndProc(m)
    End Sub ' ListViewWithIcons_HandleCreated


    Private Sub BCEditableListView_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles Me.ColumnWidthChanging

        ' Visible text-box editors go through the LostFocus handler so their text is committed,
        ' but only while boolChanging is set; any other visible editor is only hidden.
        For Each ctrl As Control In Me.Controls

            If ctrl.Visible Then
                If TypeOf ctrl Is TextBox Then
                    txtWidth_LostFocus(ctrl, Nothing)
                Else
                    ctrl.Hide()
                End If
            End If

        Next

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_HSCROLL As Integer = &H114

        ' The base class handles the message first, and the scroll check runs afterwards.
        MyBase.WndProc(m)
        Select Case m.Msg
            Case WM_HSCROLL
                ' After a horizontal scroll an open editor would sit over the wrong cell, so it is
                ' committed or hidden the same way as on a column resize.
                BCEditableListView_ColumnWidthChanging(Nothing, Nothing)
        End Select
    End Sub

#End Region

    Private Sub BCEditableListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick

        Dim MustDecimal As Boolean

        ' Only checked rows can be edited; a double-click before any mouse press on a row also
        ' ends here.
        If LI Is Nothing OrElse LI.Checked = False Then Exit Sub

        subItemSelected = 0
        Dim r As Rectangle

        Dim currowres As DataRow = TryCast(LI.Tag, DataRow)
        ' decimal config of ctrlmonitorcolumn, you can set decimal only if TemplateTotal
        If currowres IsNot Nothing AndAlso currowres.Table.Columns.Contains("Decimals") AndAlso currowres.Table.Columns.Contains("Total") Then

            ' Decimals may be edited when the row has a Decimals value and no DecimalsAll value.
            MustDecimal = (If(Not currowres.IsNull("Decimals") AndAlso currowres.IsNull("DecimalsAll"), 1, 0) <> 0)
            ' Otherwise they may be edited when TemplateTotal equals 1; a null TemplateTotal
            ' leaves MustDecimal False.
            If Not MustDecimal Then MustDecimal = ((Not currowres.IsNull("TemplateTotal") AndAlso currowres("TemplateTotal") = 1))

        End If

        ' Uses the point stored by the last mouse press; -1 means the press landed to the right of
        ' every column.
        subItemSelected = GetClickedSubItem()
        If subItemSelected = -1 Then Exit Sub
        subItemText = LI.SubItems(subItemSelected).Text

        r = GetSubItemBounds(LI, GetClickedSubItem())

        ' Set before any editor gains focus so its LostFocus commit runs.
        boolChanging = True
        Dim j As Integer

        Select Case Columns(subItemSelected).Name


            Case "Alignment"

                Dim cmb As ComboBox = Me.cmbAlign
                If TypeOf LI.Tag Is DataRow Then
                    cmb.Location = New System.Drawing.Point(r.X, r.Y)
                    cmb.Size = New System.Drawing.Size(r.Width, r.Height)
                    cmb.Show()
                    If Not CType(LI.Tag, DataRow).IsNull("Alignment") Then
                        ' The stored Alignment is an index into cmbAlign's items; assigning it
                        ' raises SelectedIndexChanged, which writes the item text into the cell
                        ' straight away.
                        cmb.SelectedIndex = CType(LI.Tag, DataRow)("Alignment")
                    Else
                        cmb.SelectedIndex = 0
                    End If
                    cmb.SelectAll()
                    cmb.Focus()
                    RaiseEvent ColumnSettingsChaged(Me, Nothing)
                End If

                cmb = Nothing

            Case "GroupBy", "OrderBy"

                ' GroupBy can be switched on only when the next checked row below does not already
                ' have it, or when this is the first row.
                If Columns(subItemSelected).Name = "GroupBy" AndAlso Not AllowsSetUpGrouping(LI, subItemSelected) Then Exit Sub
                ' OrderBy stays locked while the column just to its left holds the true value.
                If Columns(subItemSelected).Name = "OrderBy" AndAlso LI.SubItems(subItemSelected - 1).Text = My.Resources.con_Value_True Then Exit Sub

                If LI.SubItems(subItemSelected).Text = String.Empty Then
                    LI.SubItems(subItemSelected).Text = My.Resources.con_Value_True
                    'GroupBy and OrderBy are set together
                    If LI.ListView.Columns(subItemSelected).Name = "GroupBy" AndAlso LI.ListView.Columns(subItemSelected + 1).Name = "OrderBy" Then
                        LI.SubItems(subItemSelected + 1).Text = My.Resources.con_Value_True
                    End If
                ElseIf LI.SubItems(subItemSelected).Text = My.Resources.con_Value_True Then
                    LI.SubItems(subItemSelected).Text = String.Empty
                ElseIf AllowsRemoveGrouping(LI, subItemSelected) Then
                    LI.SubItems(subItemSelected).Text = String.Empty
                End If

                RaiseEvent ColumnSettingsChaged(Me, Nothing)

            Case "DecimalsAll", "ZeroNotPreview", "Total" 'MustDecimal Line

                ' These flag columns toggle between empty and the true value, and only when
                ' decimals are editable for the row.
                If TypeOf LI.Tag Is DataRow AndAlso MustDecimal Then
                    If LI.SubItems(subItemSelected).Text = String.Empty Then
                        LI.SubItems(subItemSelected).Text = My.Resources.con_Value_True
                    Else
                        LI.SubItems(subItemSelected).Text = String.Empty
                    End If
                    RaiseEvent ColumnSettingsChaged(Me, Nothing)
                End If

            Case "Width"

                With Me.txtWidth
                    .Location = New System.Drawing.Point(r.X, r.Y)
                    .Size = New System.Drawing.Size(r.Width, r.Height)
                    .Show()
                    .Text = Me.subItemText
                    .Focus()
                End With
                RaiseEvent ColumnSettingsChaged(Me, Nothing)

            Case "Caption"

                With Me.txtName
                    If TypeOf LI.Tag Is DataRow Then
                        .Location = New System.Drawing.Point(r.X, r.Y)
                        .Size = New System.Drawing.Size(r.Width, r.Height)
                        .Show()
                        .Text = Me.subItemText
                        .Focus()
                        RaiseEvent ColumnSettingsChaged(Me, Nothing)
                    End If
                End With

            Case "Decimals"

                If MustDecimal Then
                    With Me.udDecimal

                        .Location = New System.Drawing.Point(r.X, r.Y)
                        .Size = New System.Drawing.Size(r.Width, r.Height)

                        .Show()

                        j = 0

                        ' A failed parse leaves j at 0, so an empty cell opens the spinner at 0.
                        Int32.TryParse(subItemText, j)
                        .Value = j

                        .Focus()

                        RaiseEvent ColumnSettingsChaged(Me, Nothing)

                    End With

                End If ' Mustdecimal

        End Select

    End Sub

    ''' <summary>
    ''' Returns True for row 0 and False for an item not in a list; otherwise returns True when no
    ''' checked row follows or the next checked row's cell is empty. Example: with rows 0 to 3 where
    ''' only row 3 is checked, row 1 is allowed only if row 3's cell is empty.
    ''' </summary>
    Private Function AllowsSetUpGrouping(ByVal li As ListViewItem, ByVal colIndex As Integer) As Boolean
        Dim liIdx As Integer = li.Index
        If liIdx < 0 Then Return False
        If liIdx = 0 Then Return True

        'Get next checked item
        Dim liNext As ListViewItem = Nothing
        For i As Integer = li.Index + 1 To Items.Count - 1
            If Items(i).Checked Then
                liNext = Items(i)
                Exit For
            End If
        Next

        Return liNext Is Nothing OrElse liNext.SubItems(colIndex).Text.Length = 0
    End Function

    ''' <summary>
    ''' Returns True only when a checked row follows and that row's cell in this column is empty; no
    ''' following checked row gives False.
    ''' </summary>
    Private Function AllowsRemoveGrouping(ByVal li As ListViewItem, ByVal colIndex As Integer) As Boolean
        Dim liIdx As Integer = li.Index
        If liIdx < 0 Then Return False

        'Get next checked item
        Dim liNext As ListViewItem = Nothing
        For i As Integer = li.Index + 1 To Items.Count - 1
            If Items(i).Checked Then
                liNext = Items(i)
                Exit For
            End If
        Next

        If liNext Is Nothing OrElse (Not liNext Is Nothing AndAlso liNext.SubItems(colIndex).Text.Length > 0) Then
            Return False
        End If

        If Not liNext Is Nothing AndAlso liNext.SubItems(colIndex).Text.Length = 0 Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' Wraps GetSubItemAt with the stored mouse point, so MouseDown must have run first; negative
    ''' results become -1.
    ''' </summary>
    Private Function GetClickedSubItem() As Integer

        Dim subIdx As Integer
        Dim item As ListViewItem = Nothing

        subIdx = GetSubItemAt(X, Y, item)

        If (subIdx >= 0) Then

            Return subIdx

        End If

        Return -1

    End Function

    ''' <summary>
    ''' Adds column widths from the item's left edge in Columns order and returns the first column
    ''' whose right edge lies past x. Example: left 0, widths 100 and 80, x 150 gives column 0 (ends
    ''' at 100, no) then column 1 (ends at 180, yes), so 1. A point on no item or past the last
    ''' column gives -1, and item is set ByRef to the item hit.
    ''' </summary>
    Public Function GetSubItemAt(ByVal x As Integer, ByVal y As Integer, ByRef item As ListViewItem) As Integer

        Dim subIdx As Integer
        Dim newBounds As Rectangle
        Dim col As ColumnHeader

        ' Retrieve the item that is hit
        item = GetItemAt(x, y)
        ' If an item is found that is selected..
        If (Not item Is Nothing) Then
            ' Calculate the viewable portion of the Item
            newBounds = item.GetBounds(ItemBoundsPortion.Entire)
            subIdx = newBounds.Left
            For ii As Integer = 0 To Columns.Count - 1
                col = Columns(ii)
                If (x < subIdx + col.Width) Then
                    Return col.Index
                End If
                subIdx += col.Width
            Next
        End If
        Return -1

    End Function

    ''' <summary>
    ''' The same width sum as GetSubItemAt, run in reverse: it returns the cell rectangle for a
    ''' column index. Example: left 0, widths 100, 80 and 60, index 2 gives X 180 and Width 60, with
    ''' the item's top and height.
    ''' </summary>
    Public Function GetSubItemBounds(ByVal Item As ListViewItem, ByVal SubItemIndex As Integer) As Rectangle

        Dim col As ColumnHeader ' As ColumnHeader
        Dim subItemRect As Rectangle = Rectangle.Empty
        Dim SubItemX As Integer
        Dim n As Integer
        Dim count As Integer
        Dim rect As Rectangle

        ' The range check runs before the null check, so an out-of-range index throws even when
        ' Item is Nothing.
        If (SubItemIndex >= Columns.Count) Then
            Throw New IndexOutOfRangeException("SubItem " & SubItemIndex & " out of range")
        End If

        If Item Is Nothing Then
            Throw New ArgumentNullException("Item")
        End If

        ' Retrieve the bounds of the entire ListViewItem (all subitems)
        rect = Item.GetBounds(ItemBoundsPortion.Entire)
        SubItemX = rect.Left
        ' Calculate the X position of the SubItem.
        ' Because the user can re-order the subitems of the ListView 
        ' using drag-and-drop, the only way to find a subitem given an index
        ' is to enumerate the subitems in display order, keeping track of the
        ' X position as we go along.
        For n = 0 To Columns.Count - 1
            col = Columns(n)
            If (col.Index = SubItemIndex) Then
                Exit For
            End If
            SubItemX = (SubItemX + col.Width)
        Next
        subItemRect = New Rectangle(SubItemX, rect.Top, Columns(n).Width, rect.Height)
        Return subItemRect
    End Function


    Private Sub BCEditableListView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' The item and point are stored here because the DoubleClick event carries no coordinates.
        LI = Me.GetItemAt(e.X, e.Y)
        X = e.X
        Y = e.Y
    End Sub

    Private Sub cmbAlign_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAlign.LostFocus
        cmbAlign.Hide()
        boolChanging = False
    End Sub

    Private Sub cmbAlign_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAlign.SelectedIndexChanged

        Dim i As Integer

        i = cmbAlign.SelectedIndex
        ' A negative index (no selection) leaves the cell unchanged; the combo stays open until it
        ' loses focus.
        If i >= 0 Then LI.SubItems(subItemSelected).Text = cmbAlign.Items(i).ToString()
        boolChanging = False

    End Sub

    Private Sub txtWidth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWidth.KeyDown, txtName.KeyDown
        ' Key value 13 is Enter: the cell gets the text right away, and boolChanging is cleared so
        ' the LostFocus that follows the hide writes nothing more.
        If e.KeyValue = 13 Then
            LI.SubItems(subItemSelected).Text = CType(sender, TextBox).Text
            CType(sender, TextBox).Hide()
            boolChanging = False
        End If
    End Sub

    Private Sub txtWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWidth.LostFocus, txtName.LostFocus
        If LI Is Nothing Then Exit Sub

        If Not boolChanging Then Exit Sub

        LI.SubItems(subItemSelected).Text = CType(sender, TextBox).Text
        boolChanging = False
        CType(sender, TextBox).Hide()

    End Sub

    Protected Overrides Sub OnItemCheck(ByVal ice As ItemCheckEventArgs)

        ' The check change from a double-click is undone by restoring the current value, and the
        ' base handler is skipped, so ItemCheck subscribers never see it.
        If isDoubleClick Then
            ice.NewValue = ice.CurrentValue
            Me.isDoubleClick = False
        Else
            MyBase.OnItemCheck(ice)
        End If


    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)

        ' The flag is set before the base handler runs, so it is already True when the checkbox
        ' toggle raises ItemCheck.
        If e.Clicks = 2 Then
            isDoubleClick = True
        End If

        MyBase.OnMouseDown(e)

    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' Clearing the flag on release keeps it from cancelling a later single-click check change.
        isDoubleClick = False
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim myLVHTI As ListViewHitTestInfo = Me.HitTest(e.X, e.Y)

        ' A double-click on the checkbox image does not raise MouseDoubleClick.
        If myLVHTI.Location <> ListViewHitTestLocations.StateImage Then
            MyBase.OnMouseDoubleClick(e)
        End If

    End Sub

    Private Sub udDecimal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles udDecimal.Leave
        ' Zero or less is stored as an empty cell, which matches how an empty cell opens as 0.
        If Me.udDecimal.Value > 0 Then
            LI.SubItems(subItemSelected).Text = Me.udDecimal.Value
        Else
            LI.SubItems(subItemSelected).Text = String.Empty
        End If
        udDecimal.Hide()
        boolChanging = False
    End Sub

End Class
