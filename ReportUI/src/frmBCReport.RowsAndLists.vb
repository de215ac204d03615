' Builds total rows and copies of rows for either a report section or the lvwRows list view, and
' handles the form's filter, column-settings, button and margin events. Total rows take their
' values from a totals dictionary keyed by group field and column name, and FormatSum formats
' them. For filters, a double-click on lvwFilters loads the template's filter fields through
' GetFilterValues. ActivateListBox shows lvwSelect as a checked drop-down over that row, and
' lvwSelect_LostFocus writes the checked indices back into the row. The shared flag bLoading stays
' set while lists are filled in code, so their check and click handlers ignore changes that do not
' come from the user.
Imports BCBaseViews
Imports DalriVan

Partial Public Class frmBCReport
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' Adds one total row to ReportSection when it is given, otherwise to lvwRows. An empty Key
    ''' makes a grand total, looked up as "$_" &amp; column name, with "Iš viso:" or "Viso:" in the
    ''' first non-total column. Otherwise it makes a group total, looked up as FieldName &amp; "_"
    ''' &amp; column name (e.g. FieldName "City", column "Amount" gives "City_Amount"), with "Viso:"
    ''' in the FieldName column.
    ''' </summary>
    Private Sub AddTotalRowItem(ByVal ReportSection As clsReportSection, ByVal Key As String, ByVal FieldName As String, ByVal dictTotals As Generic.Dictionary(Of String, String))
        Dim CRow As DataRow

        Dim LI As ListViewItem
        Dim LIS As ListViewItem.ListViewSubItem
        ' Stays True until a column has taken the label, so only one column of a grand total gets
        ' it.
        Dim Firstcolumn As Boolean = True
        ' FieldCritery is False by default and becomes True once the loop reaches the grouping
        ' column.
        Dim FirstCritery, FieldCritery As Boolean
        Dim TotalValue As String
        Dim DestRow As clsSectionRow
        Dim DestField As clsRowField
        Dim FieldTot As String = ""

        ' Checks ContainsKey first, so a Key missing from dictTotals does not raise an exception.
        If Key.Length > 0 Then
            If dictTotals.ContainsKey(Key) Then
                FieldTot = dictTotals(Key)
            End If
        End If

        If Not (ReportSection Is Nothing) Then
            DestRow = NewRowReport(ReportSection)
        Else
            LI = NewRowLV()
            LI.Tag = Nothing
        End If

        ' One pass per column definition in "ReportColumns2", in table order. CurrentRows leaves
        ' out deleted rows, so those columns get no cell.
        For Each CRow In BCObjectUIO.Ds.Tables("ReportColumns2").Select(Nothing, Nothing, DataViewRowState.CurrentRows)
            With CRow
                If Key = "" Then
                    FirstCritery = True
                    If .Item("Total") Then
                        Try
                            ' A missing dictionary key or a value that is not a number throws. The
                            ' Catch then leaves the cell blank rather than stopping the whole row.
                            TotalValue = FormatSum(dictTotals("$_" & .Item("Name")), Catalogue.Null2Int(.Item("Decimals")))
                        Catch ex As Exception
                            TotalValue = " "
                        End Try
                    ElseIf Firstcolumn Then
                        Firstcolumn = False
                        If FieldName = "" Then
                            TotalValue = "Iš viso:"
                        Else
                            TotalValue = "Viso:"
                        End If
                    Else
                        TotalValue = " "
                    End If
                Else
                    FirstCritery = False
                    If .Item("Name") = FieldName Then
                        TotalValue = "Viso:"
                        FieldCritery = True
                        If Firstcolumn Then Firstcolumn = False
                    ' In a group total, totals are read under the grouping field's prefix, so each
                    ' group shows its own sums.
                    ElseIf .Item("Total") Then
                        Try
                            TotalValue = FormatSum(dictTotals(FieldName & "_" & .Item("Name")), Catalogue.Null2Int(.Item("Decimals")))
                        Catch ex As Exception
                            TotalValue = " "
                        End Try
                    Else
                        If .Item("GroupBy") And FieldCritery = False Then
                            TotalValue = " "
                            If Firstcolumn Then Firstcolumn = False
                        Else
                            TotalValue = " "
                        End If
                    End If
                End If

                ' The report cell is found by column name, which works because NewRowReport made
                ' one field per section column key.
                If Not (ReportSection Is Nothing) Then
                    DestField = DestRow(.Item("Name"))
                    DestField.Value = TotalValue
                    ' The alignment stored as a Windows Forms HorizontalAlignment is mapped to the
                    ' ActiveReports enum; any value other than Center or Right becomes Left.
                    Select Case .Item("Alignment")
                        Case Windows.Forms.HorizontalAlignment.Center
                            DestField.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                        Case Windows.Forms.HorizontalAlignment.Right
                            DestField.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
                        Case Else
                            DestField.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                    End Select
                    DestField.FontBold = True
                Else
                    ' SubItems(name) finds the cell because NewRowLV named every subitem after its
                    ' column header.
                    LIS = LI.SubItems(.Item("Name"))
                    With LIS
                        ' Without this, subitems take the item's style and the bold font or blue
                        ' colour would not show.
                        LI.UseItemStyleForSubItems = False
                        .Text = TotalValue
                        If FieldName = "" Then
                            .Font = New Font(.Font, FontStyle.Bold)
                        Else
                            .ForeColor = Color.Blue
                        End If
                    End With
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Adds a row to the section and gives it one blank " " left-aligned cell per section column,
    ''' keyed by the column Key. Callers can then set any field by name without checking whether it
    ''' exists.
    ''' </summary>
    Private Function NewRowReport(ByVal ReportSection As clsReportSection) As clsSectionRow
        Dim lvw As clsSectionRow
        Dim LSC As clsSectionColumn

        lvw = ReportSection.Rows.Add
        For Each LSC In ReportSection.Columns.Columns
            With LSC
                lvw.Cell(" ", .Key, DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)
            End With
        Next

        Return lvw
    End Function

    ''' <summary>
    ''' Adds an lvwRows item with one subitem per column, each filled with " " and named after its
    ''' column header. This lets AddTotalRowItem and RepeatRowLV address cells by column name.
    ''' </summary>
    Private Function NewRowLV() As ListViewItem
        Dim LSC As ColumnHeader
        Dim lvw As ListViewItem
        lvw = lvwRows.Items.Add(" ")
        lvw.Name = lvwRows.Columns(0).Name
        ' On .NET an item's Name is its first subitem's Name; on Mono the two are apart, so the first
        ' subitem is named too, for the SubItems(name) lookups of the first column.
        lvw.SubItems(0).Name = lvw.Name
        For Each LSC In lvwRows.Columns
            With LSC
                ' Column 0 is skipped because the item's own first subitem, named above, stands
                ' for it.
                If (.Index) > 0 Then lvw.SubItems.Add(" ").Name = .Name
            End With
        Next

        Return lvw
    End Function

    ''' <summary>
    ''' Formats a sum with at least Decimals fixed digits and optional '#' digits up to eight
    ''' decimals. For example, with 2, the value 3.5 gives "3.50" and 3.14159 gives "3.14159". With
    ''' 0 the value is only rounded to 8 places, so 7 gives "7". A value below 0 or above 7 gets
    ''' exactly eight decimals. A value that is not a number throws from CDbl or CDec.
    ''' </summary>
    Public Function FormatSum(ByVal mValue As Object, Optional ByVal Decimals As Integer = 2) As String
        Select Case Decimals
            Case 0
                Return CStr(Math.Round(CDbl(mValue), 8))
            Case 1
                Return Format(CDec(mValue), "#0.0#######")
            Case 2
                Return Format(CDec(mValue), "#0.00######")
            Case 3
                Return Format(CDec(mValue), "#0.000#####")
            Case 4
                Return Format(CDec(mValue), "#0.0000####")
            Case 5
                Return Format(CDec(mValue), "#0.00000###")
            Case 6
                Return Format(CDec(mValue), "#0.000000##")
            Case 7
                Return Format(CDec(mValue), "#0.0000000#")
            Case Else
                Return Format(CDec(mValue), "#0.00000000")
        End Select
    End Function

    ''' <summary>
    ''' Makes a new section row and copies value, key, alignment, font size and bold from every
    ''' field of SectionRow except "RowNumber_". With no SectionRow the new row stays blank.
    ''' </summary>
    Private Function RepeatRowReport(ByVal SectionRow As clsSectionRow, ByVal ReportSection As clsReportSection, Optional ByVal MergeCell As String = "") As clsSectionRow
        Dim SC As clsRowField
        Dim NewRow As clsSectionRow
        NewRow = NewRowReport(ReportSection)

        If Not (SectionRow Is Nothing) Then
            ' Fields of a section row are read by 1-based index.
            For I As Integer = 1 To SectionRow.Count
                SC = SectionRow.Item(I)
                If SC.Key <> "RowNumber_" Then
                    With NewRow(SC.Key)
                        .Value = SC.Value
                        .Key = SC.Key
                        .Alignment = SC.Alignment
                        .FontSize = SC.FontSize
                        .FontBold = SC.FontBold
                    End With
                End If
            Next
        End If

        Return NewRow
    End Function

    ''' <summary>
    ''' Makes a new list row that copies LI's named subitems up to and including LastFieldName and
    ''' blanks the ones after it. With columns A, B, C and LastFieldName "B", A and B are copied and
    ''' C becomes " ". An empty LastFieldName copies all of them, since only named subitems are
    ''' compared.
    ''' </summary>
    Private Function RepeatRowLV(ByVal LI As ListViewItem, Optional ByVal LastFieldName As String = "") As ListViewItem
        Dim LIS As ListViewItem.ListViewSubItem
        Dim NewRow As ListViewItem = NewRowLV()
        Dim bLastFieldFound As Boolean

        If Not (LI Is Nothing) Then
            NewRow.Text = LI.Text
            For Each LIS In LI.SubItems
                With LIS
                    If .Name.Length > 0 Then
                        If bLastFieldFound Then
                            NewRow.SubItems(.Name).Text = " "
                        Else
                            NewRow.SubItems(.Name).Text = .Text
                        End If
                        If .Name = LastFieldName Then bLastFieldFound = True
                    End If
                End With
            Next
        End If

        Return NewRow
    End Function

    ''' <summary>
    ''' Returns 0 for text that IsNumeric rejects, so callers never get a conversion exception.
    ''' </summary>
    Public Function StringToNumber(ByVal mValue As String) As Double
        If IsNumeric(mValue) Then
            Return CDbl(mValue)
        Else
            Return 0
        End If
    End Function

#Region "Lists methods"

    Private Sub TabControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.Click
    End Sub

    ''' <summary>
    ''' Loads the double-clicked filter row: its template ID from Tag, and the current preview and
    ''' stored value from subitem 2's Text and Tag. It then calls GetFilterValues and passes
    ''' "Select" or "Add" to HandleFiltersMenu.
    ''' </summary>
    Private Sub lvwFilters_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwFilters.MouseDoubleClick
        Dim bLoadCombo As Boolean
        Dim LI As ListViewItem

        If lvwFilters.Items.Count = 0 Then Exit Sub
        If lvwFilters.SelectedItems.Count = 0 Then Exit Sub
        LI = lvwFilters.SelectedItems(0)

        ' CLng needs the row's Tag to hold a numeric template ID.
        mTemplateID = CLng(LI.Tag)
        mFilterPreview = LI.SubItems(2).Text
        mFilterValue = CStr(LI.SubItems(2).Tag)
        LI = Nothing

        GetFilterValues()

        ' True when mFilterValue is Nothing or empty, which means no value has been chosen yet.
        bLoadCombo = Not (mFilterValue IsNot Nothing AndAlso mFilterValue.Length <> 0)
        If bLoadCombo Then
            Call HandleFiltersMenu("Select")
        Else
            Call HandleFiltersMenu("Add")
        End If
    End Sub

    Private Sub ActivateListBox(ByVal SelectedLI As ListViewItem)
        Dim LI As ListViewItem
        Dim ListBoxRC As Rectangle
        Dim HI, WI, YI As Integer     'height, index, Y coordinate
        Dim FilterValues() As String, I As Integer

        ' With no related values there is nothing to choose, so no list is shown.
        If mRelatedOID.Length = 0 Then Exit Sub

        ' Keeps lvwSelect_ItemCheck and lvwSelect_LostFocus from reacting while items are added
        ' and checked here.
        bLoading = True

        FilterValues = Split(mRelatedOID, "|")
        I = UBound(FilterValues)
        ListBoxRC = SelectedLI.SubItems(2).Bounds
        HI = ListBoxRC.Height * (I + 2)
        WI = lvwFilters.Height - (ListBoxRC.Height * SelectedLI.Index)
        YI = ListBoxRC.Y
        If (lvwFilters.Bottom - 80) < (YI + HI) Then
            YI = YI - HI
        End If
        lvwSelect.SetBounds(ListBoxRC.X, YI, ListBoxRC.Width, HI)

        ' The column is 25 pixels narrower than the cell and is never allowed below 0.
        WI = ListBoxRC.Width - 25
        If WI < 0 Then WI = 0
        lvwSelect.Columns(0).Width = WI

        lvwSelect.Visible = True
        lvwSelect.Focus()

        ' The filter row index is stored here so that lvwSelect_LostFocus knows which row to write
        ' back to.
        lvwSelect.Tag = SelectedLI.Index

        With lvwSelect.Items
            .Clear()
            For WI = 0 To I
                LI = .Add(FilterValues(WI))
                If mFilterValue.Length > 0 Then
                    ' mFilterValue is a comma list of item indices. Wrapping both sides in commas
                    ' stops "1" from matching "11". With "0,2", the text ",0,2," contains ",2,",
                    ' so item 2 is checked.
                    LI.Checked = InStr(1, "," & mFilterValue & ",", "," & (WI) & ",") > 0
                End If
            Next
        End With

        bLoading = False
    End Sub

    ''' <summary>
    ''' Marks the form as changed on a user check. When mStandardFlag is 4 and mStandardFlagExt is
    ''' 1, it unchecks every other item, so at most one stays checked.
    ''' </summary>
    Private Sub lvwSelect_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwSelect.ItemCheck
        Dim LI As ListViewItem

        If bLoading Then Exit Sub
        IsChanged()

        If mStandardFlag = 4 And mStandardFlagExt = 1 Then
            For Each LI In lvwSelect.Items
                If LI.Checked And Not (LI.Index = e.Index) Then LI.Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds mFilterValue as comma-separated indices of the checked items and mFilterPreview as
    ''' their texts joined by " | ". With items 0 and 2 checked, named X and Z, they become "0,2"
    ''' and "X | Z". Both are written into subitem 2 of the filter row stored in lvwSelect.Tag, and
    ''' the list is then hidden.
    ''' </summary>
    Private Sub lvwSelect_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSelect.LostFocus
        Dim LI As ListViewItem
        Dim LIS As ListViewItem.ListViewSubItem

        If bLoading Then Exit Sub

        mFilterValue = ""
        mFilterPreview = ""

        For Each LI In lvwSelect.Items
            If LI.Checked Then
                If mFilterValue.Length > 0 Then
                    mFilterValue += ","
                    mFilterPreview += " | "
                End If
                mFilterValue &= LI.Index
                mFilterPreview += LI.Text
            End If
        Next

        LI = lvwFilters.Items(CInt(lvwSelect.Tag))
        If LI Is Nothing Then Exit Sub
        LIS = LI.SubItems(2)
        With LIS
            .Text = mFilterPreview
            .Tag = mFilterValue
        End With

        lvwSelect.Visible = False
    End Sub

    ''' <summary>
    ''' Clears all filter fields first, so a zero or unknown mTemplateID leaves no stale values from
    ''' an earlier filter. It then fills them from the matching dtTemplateFilters row.
    ''' </summary>
    Private Sub GetFilterValues()
        Dim CRow() As DataRow
        Dim mRow As DataRow

        mFilterName = ""
        mFilterCaption = ""
        mStandardFlag = 0
        mStandardFlagExt = 0
        mSortOrder = 0
        mRelatedOID = String.Empty

        If mTemplateID = 0 Then Exit Sub

        CRow = dtTemplateFilters.Select("ID = " & mTemplateID.ToString)
        If CRow.Length = 0 Then Exit Sub

        mRow = CRow(0)
        With mRow
            mFilterName = CStr(.Item("Name"))
            mFilterCaption = CStr(.Item("FilterCaption"))
            mStandardFlag = Catalogue.Null2Int(.Item("StandardFlag"))
            mStandardFlagExt = Catalogue.Null2Int(.Item("StandardFlagExt"))
            ' When StandardFlag is DBNull, mRelatedOID stays empty and ActivateListBox will show
            ' no list. When StandardFlag is 6, only the 8 characters that start at the second
            ' character are kept.
            If Not (.Item("StandardFlag") Is System.DBNull.Value) Then
                If (.Item("StandardFlag") <> 6) Then
                    mRelatedOID = .Item("RelatedOID").ToString
                Else
                    mRelatedOID = .Item("RelatedOID").Substring(1, 8)
                End If
            End If
            mSortOrder = CInt(.Item("ParOrder"))
        End With
        mRow = Nothing
    End Sub

#End Region

#Region "Buttons"

    Public Overrides Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Save is disabled before the base close runs.
        btnSave.Enabled = False
        MyBase.btnClose_Click(sender, e)
    End Sub

    Public Overrides Sub btnClose_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The base right-click action runs only for a record whose ID is not null and when
            ' mSec grants delete permission.
            If Not (BCObjectUIO.Fields.IsNull("ID")) AndAlso mSec.DeletePermission Then
                MyBase.btnClose_MouseUp(sender, e)
            End If
        End If
    End Sub

    Private Sub btnFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFont.Click
        Dim FontName As String = txtFontName.Text
        ' txtFontSize is converted after On Error Resume Next takes effect, so text that is not a
        ' number leaves the size at 0.
        Dim FontSize As Decimal

        On Error Resume Next
        FontSize = CDec(txtFontSize.Text)
        FontDialog1.Font = New Font(FontName, FontSize)
        ' The dialog starts from the current name and size and allows sizes only from 6 to 14.
        ' Cancel leaves both text boxes unchanged.
        FontDialog1.MinSize = 6
        FontDialog1.MaxSize = 14
        FontDialog1.ShowColor = False
        FontDialog1.ShowEffects = False
        FontDialog1.FontMustExist = True

        If FontDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

        txtFontName.Text = FontDialog1.Font.Name
        txtFontSize.Text = FontDialog1.Font.Size.ToString
        IsChanged()
    End Sub

    Private Sub btnWordTemplate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWordTemplate.Click
        Dim openFile As New OpenFileDialog
        With openFile
            ' txtWordTemplate is used as the start folder. A fragment in txtFragment pre-filters
            ' the file name, so "inv" gives "*inv*.dot". RestoreDirectory puts the working
            ' directory back after the dialog closes.
            If txtWordTemplate.Text.Length > 0 Then
                .InitialDirectory = txtWordTemplate.Text
            Else
                .InitialDirectory = My.Computer.FileSystem.CurrentDirectory
            End If

            If txtFragment.Text.Length > 0 Then
                .FileName = "*" & txtFragment.Text & "*.dot"
            Else
                .FileName = ""
            End If

            .Filter = "Word šablonas lentelės eksportui (*.dot)|*.dot"
            .RestoreDirectory = True

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtWordTemplate.Text = .FileName
                IsChanged()
            End If
        End With
    End Sub

#End Region

#Region "Columns list events"

    Private Sub lvwColumns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwColumns.Click
        ' Clicks that happen while the list is being filled do not refresh the buttons.
        If bLoading Then Exit Sub
        RefreshButtons()
    End Sub

    ''' <summary>
    ''' Edits the settings of the selected column in frmBCReportColumnEdit, but only for a checked
    ''' column. Boolean settings are stored in the subitems as "Taip" or "". After the dialog, a
    ''' change to GroupBy triggers column reordering and a change to width recalculates the total
    ''' width.
    ''' </summary>
    Private Sub EditColumnSettings()
        Dim LI As ListViewItem
        Dim SelectedRows() As DataRow
        Dim mRow As DataRow
        Dim bDecimals, ReorderColumns, IsWidthChanged As Boolean
        Dim AlignmentText As String
        Dim AlignmentValue As Integer
        Dim TextValue As String

        If lvwColumns.Items.Count = 0 Then Exit Sub
        If lvwColumns.SelectedItems.Count = 0 Then Exit Sub
        LI = lvwColumns.SelectedItems(0)
        If Not (LI.Checked) Then Exit Sub

        If LI.Index > 0 Then 'not ReportRowNumber
            SelectedRows = dtTemplateColumns.Select("Name = '" & LI.Name & "'")
            If SelectedRows.Length = 0 Then Exit Sub
            mRow = SelectedRows(0)
            With mRow
                ' A column counts as numeric (bDecimals) when it has a Decimals value, or else a
                ' non-zero Total. Only numeric columns may edit totals, decimals and zero hiding.
                If IsDBNull(.Item("Decimals")) Then
                    If Not (IsDBNull(.Item("Total"))) AndAlso .Item("Total") <> 0 Then
                        bDecimals = True
                    Else
                        bDecimals = False
                    End If
                Else
                    bDecimals = True
                End If
            End With
            mRow = Nothing
        End If

        With New frmBCReportColumnEdit
            With .txtName
                .Text = LI.Text
            End With
            .txtWidth.Text = LI.SubItems("Width").Text

            ' The row-number column can have only its name and width changed.
            If LI.Name = "ReportRowNumber" Then
                .chkGroupBy.Enabled = False
                .chkOrderBy.Enabled = False
                .chkTotal.Enabled = False
                .chkZeroNotPreview.Enabled = False
                .UpDownDecimals.Value = 0
                .UpDownDecimals.Enabled = False
                .chkDecimalsAll.Enabled = False
                .cmbAlignment.Enabled = False
            Else
                .chkGroupBy.Checked = LI.SubItems("GroupBy").Text = "Taip"
                .chkOrderBy.Enabled = LI.Index > 0
                .chkOrderBy.Checked = LI.SubItems("OrderBy").Text = "Taip"
                .chkTotal.Enabled = (bDecimals = True) And (LI.Index > 0)
                .chkTotal.Checked = LI.SubItems("Total").Text = "Taip"
                .txtWidth.Text = LI.SubItems("Width").Text
                .cmbAlignment.Enabled = (LI.Index > 0)
                AlignmentText = LI.SubItems("Alignment").Text
                ' Alignment text is mapped to a combo index; text that matches none of the three
                ' keeps index 0.
                If AlignmentText = "Iš kairės" Then
                    AlignmentValue = 0
                ElseIf AlignmentText = "Iš dešinės" Then
                    AlignmentValue = 1
                ElseIf AlignmentText = "Per centrą" Then
                    AlignmentValue = 2
                End If
                .cmbAlignment.SelectedIndex = AlignmentValue
                .UpDownDecimals.Enabled = (LI.Index > 0) And (bDecimals = True)
                TextValue = LI.SubItems("Decimals").Text
                ' An empty Decimals cell is shown as 0, because CDec cannot convert empty text.
                If TextValue.Length = 0 Then TextValue = "0"
                .UpDownDecimals.Value = CDec(TextValue)
                .chkDecimalsAll.Enabled = (LI.Index > 0) And (bDecimals = True)
                .chkDecimalsAll.Checked = LI.SubItems("DecimalsAll").Text = "Taip"
                .chkZeroNotPreview.Enabled = (LI.Index > 0) And (bDecimals = True)
                .chkZeroNotPreview.Checked = LI.SubItems("ZeroNotPreview").Text = "Taip"
            End If

            .ShowDialog()
            ' Nothing is written back when the dialog was cancelled.
            If .mCancel Then Exit Sub

            LI.Text = .txtName.Text
            If .chkGroupBy.Checked Then TextValue = "Taip" Else TextValue = ""
            ' The old GroupBy text has to be compared before it is overwritten, or the change
            ' could not be detected.
            ReorderColumns = LI.SubItems("GroupBy").Text <> TextValue
            LI.SubItems("GroupBy").Text = TextValue
            If .chkOrderBy.Checked Then TextValue = "Taip" Else TextValue = ""
            LI.SubItems("OrderBy").Text = TextValue
            If .chkTotal.Checked Then TextValue = "Taip" Else TextValue = ""
            LI.SubItems("Total").Text = TextValue
            ' Both width texts have to convert with CDec. The stored width is reformatted to one
            ' decimal with no digit grouping, so 1234.56 becomes "1234.6".
            IsWidthChanged = CDec(LI.SubItems("Width").Text) <> CDec(.txtWidth.Text)
            LI.SubItems("Width").Text = FormatNumber(CDec(.txtWidth.Text), 1, , , TriState.False)
            LI.SubItems("Alignment").Text = .cmbAlignment.Text

            If bDecimals Then
                LI.SubItems("Decimals").Text = CStr(.UpDownDecimals.Value)
                If .chkDecimalsAll.Checked Then TextValue = "Taip" Else TextValue = ""
                LI.SubItems("DecimalsAll").Text = TextValue
                If .chkZeroNotPreview.Checked Then TextValue = "Taip" Else TextValue = ""
                LI.SubItems("ZeroNotPreview").Text = TextValue
            Else
                LI.SubItems("Decimals").Text = ""
                LI.SubItems("DecimalsAll").Text = ""
                LI.SubItems("ZeroNotPreview").Text = ""
            End If
            IsChanged()
        End With

        ' Reordering waits until after the dialog, and LI.Index is still the column's position
        ' before any move.
        If ReorderColumns Then
            RefreshColumnsOrder(LI.Index)
            RefreshButtons()
        End If
        If IsWidthChanged Then FillTotalWidth(lvwColumns)
    End Sub

    ''' <summary>
    ''' Keeps grouped columns in one block right after row 0, using ColumnsMove one step at a time.
    ''' A column that is no longer grouped moves down past the grouped columns below it. A newly
    ''' grouped column moves up past ungrouped ones but never above index 1. With [row number, A
    ''' grouped, B, C, D], grouping D moves it up to index 2, just after A.
    ''' </summary>
    Private Sub RefreshColumnsOrder(ByVal LI_Index As Integer)
        Dim LI As ListViewItem

        LI = lvwColumns.Items(LI_Index)
        With LI
            If .SubItems("GroupBy").Text = "" Then
                While Not (LI_Index = lvwColumns.Items.Count - 1)
                    If lvwColumns.Items(LI_Index + 1).SubItems("GroupBy").Text = "" Then Exit While
                    ColumnsMove(enumColumnMoveMode.MoveDown)
                    LI_Index += 1
                End While
            Else
                While Not (LI_Index = 1)
                    If LI_Index > 0 AndAlso Not (lvwColumns.Items(LI_Index - 1).SubItems("GroupBy").Text = "") Then Exit While
                    If LI_Index <= 0 Then Exit Sub
                    ColumnsMove(enumColumnMoveMode.MoveUp)
                    LI_Index -= 1
                End While
            End If
        End With
    End Sub

    Private Sub lvwColumns_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwColumns.ItemCheck
        If bLoading Then Exit Sub
        ' A bold column has its new check state forced to Unchecked. Any other column marks the
        ' table headers for refresh and becomes the selected item.
        If lvwColumns.Items(e.Index).Font.Bold Then
            e.NewValue = System.Windows.Forms.CheckState.Unchecked
        Else
            mRefreshTableHeaders = True
            IsChanged()
            RefreshButtons()
            lvwColumns.Items(e.Index).Selected = True
        End If
    End Sub

    Private Sub lvwColumns_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwColumns.ItemChecked
        ' This runs after the new state is applied, so FillTotalWidth counts the changed column.
        ' Bold columns are ignored here, the same as in ItemCheck.
        If bLoading Or e.Item.Font.Bold Then Exit Sub
        IsChanged()
        FillTotalWidth(sender)
    End Sub

    Private Sub lvwColumns_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwColumns.MouseUp
        ' Only a right-click opens the column editor.
        If Not (e.Button = Windows.Forms.MouseButtons.Right) Then Exit Sub
        EditColumnSettings()
    End Sub

#End Region

#Region "Others events"

    Private Sub btnCleanWordTemplate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCleanWordTemplate.Click
        txtWordTemplate.Text = ""
        IsChanged()
    End Sub

    Private Sub txtMarginTop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarginTop.KeyPress
        ' The key is rejected (Handled) when CheckKeyPress returns False.
        e.Handled = Not BCSystem2007.BCMainUI.CheckKeyPress(Asc(e.KeyChar), Me.txtMarginTop, True)
    End Sub

    Private Sub txtMarginTop_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarginTop.LostFocus
        ' Empty text becomes "0". A point is replaced by a comma before CDbl parses the text with
        ' the current culture, and the value is rounded to one decimal. Under a comma culture,
        ' "2.46" becomes 2,5.
        If txtMarginTop.Text.Length = 0 Then txtMarginTop.Text = "0"
        txtMarginTop.Text = Math.Round(CDbl(txtMarginTop.Text.Replace(".", ",")), 1).ToString
    End Sub

    Private Sub txtMarginTop_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMarginTop.TextChanged
        If bLoading Then Exit Sub
        ' Val reads only the leading number with a point separator, so "3,5" reads as 3. A value
        ' over 28 is set back to 28, which fires this handler again and then passes, because 28 is
        ' not above 28.
        If Val(txtMarginTop.Text) > 28 Then txtMarginTop.Text = 28
        IsChanged()
    End Sub

    Private Sub txtMarginBottom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarginBottom.KeyPress
        ' Keys are filtered by the same CheckKeyPress rule as the top margin.
        e.Handled = Not BCSystem2007.BCMainUI.CheckKeyPress(Asc(e.KeyChar), Me.txtMarginBottom, True)
    End Sub

#End Region

End Class
