' Shows a pick-list dialog of DataRows and lets the user choose one row, or check several when
' check boxes are on. The rows come from a DataTable that has already been assigned or, failing
' that, from a command run through BCObjectUIO. On Load the form places itself relative to a
' target text box, sets up a single "Preview" column and fills the list. List view events are
' passed on to the host as BCGroupBox* events, which can cancel clicks. Each selection change runs
' ValidateInput, which rebuilds the summary text, the select button state and the check-all box.
' After the form closes, the caller reads boolOK, SelectedItem or SelectedItems.
Option Explicit On

Imports System.ComponentModel
Imports BCBaseViews
Imports BCSystem2007
Imports System.Text
Imports DalriVan

Public Class BCGroupSelect
    ''' <summary>
    ''' Set to True while code changes check states itself, so chkAllItems_CheckedChanged ignores
    ''' those changes and does not check or uncheck every item in turn.
    ''' </summary>
    Dim boolChanging As Boolean

    Public Event BCGroupBoxItemAdding( _
    ByVal sender As Object, ByVal e As BCListViewEventArgs)

    Public Event BCGroupBoxItemClick( _
    ByVal sender As Object, ByVal e As BCListViewEventArgs)

    Public Event BCGroupBoxItemCheck( _
    ByVal sender As Object, ByVal e As BCListViewEventArgs)

    Public Event BCGroupBoxItemChecked( _
    ByVal sender As Object, ByVal e As BCListViewEventArgs)

    Public Event BCGroupBoxItemDoubleClick( _
    ByVal sender As Object, ByVal e As BCListViewEventArgs)


    ''' <summary>
    ''' False gives single-selection mode driven by txtSelect.Tag, and True gives multi-check mode.
    ''' It also decides whether PrepareListviewSettigs shrinks the list at Load, so it should be set
    ''' before the form is shown.
    ''' </summary>
    <Description("показать CheckBox's"), Category("BC Properties")> _
    Public Property ShowCheckBox() As Boolean
        Get
            Return BCListView.CheckBoxes
        End Get
        Set(ByVal Value As Boolean)
            BCListView.CheckBoxes = Value
            chkAllItems.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Used as the sort argument of DataTable.Select with an empty filter. When it is Nothing or
    ''' empty, the rows keep their table order.
    ''' </summary>
    <Description("used for sorting Rows in function table.Select("""",""[sortString]"""), [Category]("BC Properties")> _
    Public Property sortString As String

    <DefaultValue(False), _
      Category("BC Properties"), _
      Description("Отметить можно ставить только на одной строчке")> _
      Public Property CheckOnlyOneItem() As Boolean
        Get
            Return BCListView.CheckOnlyOneItem
        End Get
        Set(ByVal Value As Boolean)
            BCListView.CheckOnlyOneItem = Value
        End Set
    End Property

    ''' <summary>
    ''' When set, AjustingDialogBox takes the dialog height from this control instead of from the
    ''' text box's parent. In AdjustToTextboxAdvance mode it also takes this control's Left and
    ''' Width.
    ''' </summary>
    <Category("BC Properties"), _
    Description("полезен при установке высоты диалога")> _
    WriteOnly Property TextBoxParentControl() As System.Windows.Forms.Control
        Set(ByVal value As System.Windows.Forms.Control)
            _ParentControl = value
        End Set
    End Property

    ''' <summary>
    ''' Becomes True only on confirmation, through the select button or a double-click in single
    ''' mode. It stays False when the user cancels or closes the form.
    ''' </summary>
    Public _boolOK As Boolean = False
    <Browsable(False)> _
    ReadOnly Property boolOK() As Boolean
        Get
            Return _boolOK
        End Get
    End Property

    <Browsable(False)> _
    WriteOnly Property imgListExt() As ImageList
        Set(ByVal Value As ImageList)
            BCListView.SmallImageList = Value
        End Set
    End Property
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    <Browsable(False)> _
    Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return _BCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            _BCObjectUIO = Value
        End Set
    End Property

    Private _SelectedItem As DataRow
    <Browsable(False)> _
    Public ReadOnly Property SelectedItem() As DataRow
        Get
            Return _SelectedItem
        End Get
    End Property

    ''' <summary>
    ''' Built from every checked item, cast from its Tag. An item whose Tag is not a DataRow gives a
    ''' Nothing entry, and the result is an empty array when nothing is checked.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SelectedItems() As DataRow()
        Get
            Return Me.BCListView.CheckedItems.Cast(Of ListViewItem)().Select(Function(i) TryCast(i.Tag, DataRow)).ToArray
        End Get
    End Property

    ''' <summary>
    ''' Serves as the anchor for positioning and receives the chosen row's "Preview" text on
    ''' confirmation.
    ''' </summary>
    Private _TextBox As TextBoxBase = Nothing
    <Description("В установленный TextBox будет записано поле Preview из DataRow"), _
    Category("BC Properties")> _
    Public WriteOnly Property TextBox() As TextBoxBase
        Set(ByVal Value As TextBoxBase)
            _TextBox = Value
        End Set
    End Property

    Private _SQLCommandText As String = ""
    <Description("SQL команда или Spored Procedure"), _
    Category("BC Properties")> _
    Public Property SQLCommandText() As String
        Get
            Return _SQLCommandText
        End Get
        Set(ByVal Value As String)
            _SQLCommandText = Value
        End Set
    End Property

    Private _SQLCommandParameters As String = ""
    <Description("параметры SQL команды или Stored Procedure"), _
    Category("BC Properties")> _
    Public Property SQLCommandParameters() As String
        Get
            Return _SQLCommandParameters
        End Get
        Set(ByVal Value As String)
            _SQLCommandParameters = Value
        End Set
    End Property

    ''' <summary>
    ''' The default, AdjustToOwner, matches no case in AjustingDialogBox, so with it the form keeps
    ''' its designer StartPosition and size.
    ''' </summary>
    Private _Adjusting As BCSelect.enumBCSelectAdjusting = BCSelect.enumBCSelectAdjusting.AdjustToOwner
    <Category("BC Properties"), _
    Description("адаптирование контрола к интерфейсу")> _
    Public Property Adjusting() As BCSelect.enumBCSelectAdjusting
        Get
            Return _Adjusting
        End Get
        Set(ByVal Value As BCSelect.enumBCSelectAdjusting)
            _Adjusting = Value
        End Set
    End Property

    ''' <summary>
    ''' When set, this table takes precedence and SQLCommandText is never run.
    ''' </summary>
    Private _DataTable As DataTable = Nothing
    <Category("BC Properties"), _
    Description("Готовый объект DataTable используется вместо вызова Stored Procedure")> _
    Public Property DataTable() As DataTable
        Get
            Return _DataTable
        End Get
        Set(ByVal Value As DataTable)
            _DataTable = Value
        End Set
    End Property

    Private _ParentControl As System.Windows.Forms.Control

    ''' <summary>
    ''' Order matters here. The fallback image list, which needs BCObjectUIO to be set, must be in
    ''' place before RefreshList so that ItemAdd can resolve icon keys. Clearing txtSelect.Tag
    ''' ensures no earlier selection is confirmed.
    ''' </summary>
    Private Sub BCGroupSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        boolChanging = True
        If BCListView.SmallImageList Is Nothing Then
            BCListView.SmallImageList = BCObjectUIO.BCMainUI.ImageList16
        End If
        AjustingDialogBox()
        PrepareListviewSettigs()
        txtSelect.Tag = Nothing
        RefreshList()
        boolChanging = False
    End Sub
    ''' <summary>
    ''' Puts the form just below _TextBox with the same width, stretching it to the bottom of the
    ''' parent (or of TextBoxParentControl) with a minimum height of 300. Example: a computed height
    ''' of 120 becomes 300; with Top 900 and AllScreensHight 1080, 900+300 exceeds 1080, so Top
    ''' moves to 780.
    ''' </summary>
    Private Sub AjustingDialogBox()
        Select Case _Adjusting
            Case BCSelect.enumBCSelectAdjusting.AdjustToTextbox, BCSelect.enumBCSelectAdjusting.AdjustToControl
                If _TextBox Is Nothing Then Return
                StartPosition = Windows.Forms.FormStartPosition.Manual
                With _TextBox
                    Left = Catalogue.GetOriginalLocationX(_TextBox)
                    Top = Catalogue.GetOriginalLocationY(_TextBox) + .Height
                    Width = .Width
                    If _ParentControl Is Nothing Then
                        Height = .Parent.Height - .Top - .Height
                    Else
                        Height = _ParentControl.Height - Catalogue.GetOriginalLocationY(.Parent) - .Height
                    End If
                    ' The screen-bottom check below runs only when Height is exactly 300, which in
                    ' practice means after this clamp.
                    If Height < 300 Then Height = 300
                    'did not close all screens
                    If Height = 300 Then
                        If Top + Height > Catalogue.AllScreensHight Then
                            Top = Catalogue.AllScreensHight - 300
                        End If
                    End If
                End With

            ' Unlike the case above, this one also adds the text box's own Left and Top to the
            ' location offsets. With a parent control set, it spans that control's Left and Width.
            Case BCSelect.enumBCSelectAdjusting.AdjustToTextboxAdvance
                If _TextBox Is Nothing Then Return
                StartPosition = Windows.Forms.FormStartPosition.Manual
                With _TextBox
                    If _ParentControl Is Nothing Then
                        Left = .Left + Catalogue.GetOriginalLocationX(_TextBox)
                        Width = .Width
                    Else
                        Left = _ParentControl.Left
                        Width = _ParentControl.Width
                    End If
                    Top = .Top + Catalogue.GetOriginalLocationY(_TextBox) + .Height
                    If _ParentControl Is Nothing Then
                        Height = .Parent.Height - .Top - .Height
                    Else
                        Height = _ParentControl.Height - Catalogue.GetOriginalLocationY(.Parent) - .Height
                    End If
                    If Height < 300 Then Height = 300
                    If Height = 300 Then
                        'did not close all screens
                        If Top + Height > Catalogue.AllScreensHight Then
                            Top = Catalogue.AllScreensHight - 300
                        End If
                    End If
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Gives one column bound to the "Preview" field, 30 px narrower than the list. Without check
    ''' boxes, the list is stretched down to 5 px above txtSelect.
    ''' </summary>
    Private Sub PrepareListviewSettigs()
        BCListView.EnableColumnAutoResize = True
        BCListView.HeaderStyle = ColumnHeaderStyle.None
        BCListView.AddColumn("Preview", "Pavadinimas", HorizontalAlignment.Left, BCListView.Width - 30)
        If BCListView.CheckBoxes = False Then
            BCListView.Height = txtSelect.Top - BCListView.Top - 5
        End If
    End Sub
    ''' <summary>
    ''' If PrepareData returns Nothing, the list stays empty and no error is shown.
    ''' </summary>
    Private Sub RefreshList()
        Dim rows As DataRow() = PrepareData()
        If rows Is Nothing Then Return
        BCListView.FillRows(rows)
    End Sub

    ''' <summary>
    ''' Tries the assigned DataTable first and only then the command, applying the same sort rule to
    ''' each.
    ''' </summary>
    Private Function PrepareData() As DataRow()
        Dim dt As DataTable = GetRowsFromDataTable()
        If dt IsNot Nothing Then
            If sortString Is Nothing OrElse sortString.Length = 0 Then Return dt.Select()
            Return dt.Select(String.Empty, sortString)
        End If

        dt = GetRowsFromStoredPrecedure()
        If dt IsNot Nothing Then
            If sortString Is Nothing OrElse sortString.Length = 0 Then Return dt.Select()
            Return dt.Select(String.Empty, sortString)
        End If
        Return Nothing
    End Function

    Private Function GetRowsFromStoredPrecedure() As DataTable
        ' An empty command text means there is no data source. Empty parameters are replaced with
        ' "NONE" and written back to the field, so later reads of SQLCommandParameters return
        ' "NONE".
        If _SQLCommandText.Length = 0 Then Return Nothing
        If _SQLCommandParameters Is Nothing OrElse _SQLCommandParameters.Length = 0 Then _SQLCommandParameters = "NONE"

        Dim rez As BOResult = BCObjectUIO.Properties(_SQLCommandText, _SQLCommandParameters)
        ' A non-zero ErrCode shows its description and closes the dialog. On success only the
        ' first result table is used, and a result with no tables gives Nothing.
        If rez.ErrCode <> 0 Then
            MessageBox.Show(rez.ErrDescription, "SyroLix", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Return Nothing
        Else
            If rez.Ds.Tables.Count = 0 Then Return Nothing
            Return rez.Ds.Tables(0)
        End If
    End Function

    Private Function GetRowsFromDataTable() As DataTable
        If _DataTable IsNot Nothing Then
            Return _DataTable
        Else
            Return Nothing
        End If
    End Function

    Private _Icons As DalriVan.BCIcons

    ''' <summary>
    ''' The row comes from txtSelect.Tag, which only single-mode clicks set. In check-box mode
    ''' SelectedItem therefore stays Nothing and callers use SelectedItems. Unlike a double-click,
    ''' this path does not set _TextBox.Tag.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Me.Close()
        _SelectedItem = CType(txtSelect.Tag, DataRow)
        _boolOK = True
        If _TextBox IsNot Nothing AndAlso _SelectedItem IsNot Nothing Then _TextBox.Text = CStr(_SelectedItem.Item("Preview"))
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets each new item's icon. When the row has both OIDR and OType columns, the first eight
    ''' characters of OIDR choose the object UI that supplies the icon key; otherwise "stdIcon" is
    ''' used. Exceptions are caught and ignored, so the item is still added.
    ''' </summary>
    Private Sub BCListView_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles BCListView.ItemAdd

        Try
            If e.Row.Table.Columns.Contains("OIDR") AndAlso e.Row.Table.Columns.Contains("OType") Then
                _Icons = BCObjectUIO.BCMainUI.GetObjectUI(e.Row("OIDR").ToString.Substring(0, 8)).GetIconKey(e.Row)
                e.Item.ImageKey = _Icons.Icon
            Else
                e.Item.ImageKey = "stdIcon"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BCListView_ItemAdding(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles BCListView.ItemAdding
        RaiseEvent BCGroupBoxItemAdding(sender, e)
    End Sub

    ''' <summary>
    ''' Turns the index-based ItemCheck arguments into BCListViewEventArgs carrying the item and its
    ''' row. It runs before the check state changes, so validation is left to ItemChecked.
    ''' </summary>
    Private Sub BCListView_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) _
    Handles BCListView.ItemCheck
        Dim BCListViewEventArgs As New BCListViewEventArgs, item As ListViewItem
        item = CType(sender, ListView).Items(e.Index)
        BCListViewEventArgs.Item = item
        BCListViewEventArgs.Row = TryCast(item.Tag, DataRow)
        RaiseEvent BCGroupBoxItemCheck(sender, BCListViewEventArgs)
    End Sub

    ''' <summary>
    ''' Runs after the state has changed, so ValidateInput sees the new checked set.
    ''' </summary>
    Private Sub BCListView_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) _
    Handles BCListView.ItemChecked
        Dim BCListViewEventArgs As New BCListViewEventArgs
        BCListViewEventArgs.Item = e.Item
        BCListViewEventArgs.Row = TryCast(e.Item.Tag, DataRow)
        RaiseEvent BCGroupBoxItemChecked(sender, BCListViewEventArgs)
        ValidateInput()
    End Sub

    ''' <summary>
    ''' The host may set e.Cancel in its handler. In check mode, a cancelled click unchecks a
    ''' checked item. In single mode, a cancelled click keeps the previous selection.
    ''' </summary>
    Private Sub BCListView_ItemClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles BCListView.ItemClick
        RaiseEvent BCGroupBoxItemClick(sender, e)
        If BCListView.CheckBoxes Then
            If e.Cancel = True AndAlso e.Item.Checked = True Then
                e.Item.Checked = False
            End If
        Else
            If Not e.Cancel Then
                txtSelect.Tag = e.Row
                _SelectedItem = e.Row
            End If
        End If
        ValidateInput()
    End Sub

    ''' <summary>
    ''' In single mode a double-click confirms at once when ValidateInput finds a selection, copying
    ''' the row and its "Preview" into _TextBox. In check-box mode it only raises the event.
    ''' </summary>
    Private Sub BCListView_ItemDoubleClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles BCListView.ItemDoubleClick
        RaiseEvent BCGroupBoxItemDoubleClick(sender, e)

        If Not BCListView.CheckBoxes AndAlso Not e.Cancel Then
            txtSelect.Tag = e.Row
            _SelectedItem = e.Row
        End If

        If Not BCListView.CheckBoxes AndAlso ValidateInput() Then
            ' grazinamas pasirinktas rezultatas
            If _TextBox IsNot Nothing Then
                _TextBox.Tag = txtSelect.Tag
                _TextBox.Text = CStr(CType(_TextBox.Tag, DataRow).Item("Preview"))
            End If
            _boolOK = True
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the summary and the button state from scratch each time and returns whether the
    ''' select button is enabled. Example: checked rows with Preview "A" and "B" give "A;B;".
    ''' </summary>
    Private Function ValidateInput() As Boolean


        Me.btnSelect.Enabled = False
        Me.txtSelect.Text = String.Empty

        If BCListView.CheckBoxes Then
            boolChanging = True

            If BCListView.CheckedItems.Count > 0 Then
                Me.btnSelect.Enabled = True
                Dim sb As New StringBuilder
                For Each it As ListViewItem In BCListView.CheckedItems
                    sb.AppendFormat("{0};", it.Tag.item("Preview"))
                Next
                Me.txtSelect.Text = sb.ToString
            End If

            boolChanging = True
            ' Syncs the check-all box. For example, 3 of 5 items checked gives Indeterminate, 5 of
            ' 5 gives Checked, and none gives unchecked. boolChanging keeps these assignments from
            ' cascading.
            If BCListView.CheckedItems.Count > 0 Then
                If BCListView.CheckedItems.Count = BCListView.Items.Count Then
                    chkAllItems.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chkAllItems.CheckState = System.Windows.Forms.CheckState.Indeterminate
                End If
            Else
                chkAllItems.Checked = False
            End If
            boolChanging = False

        ElseIf Me.txtSelect.Tag IsNot Nothing Then
            ' In single mode the row must have a "Preview" column, because CStr reads it directly.
            Me.txtSelect.Text = CStr(CType(txtSelect.Tag, DataRow).Item("Preview"))
            Me.btnSelect.Enabled = True
        End If
        Return Me.btnSelect.Enabled
    End Function

    ''' <summary>
    ''' Skipped while boolChanging is set. Checking it checks every item, and unchecking it clears
    ''' the checked ones. Each change raises ItemChecked, which runs ValidateInput once per item.
    ''' </summary>
    Private Sub chkAllItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllItems.CheckedChanged
        If boolChanging Then Return
        If chkAllItems.Checked Then
            For Each it As ListViewItem In BCListView.Items
                it.Checked = True
            Next
        Else
            For Each it As ListViewItem In BCListView.CheckedItems
                it.Checked = False
            Next
        End If
    End Sub

End Class
