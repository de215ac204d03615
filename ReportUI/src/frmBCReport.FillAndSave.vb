' Backs the report editor form's column, filter and print-settings tabs. It fills list views and
' text boxes from the report object's fields and its ReportColumns2 and ReportFilters2 tables, or
' from template tables for a new layout, and writes edits back before saving. The bLoading flag
' and IsChanged share change tracking, so programmatic fills do not enable Save while edits routed
' through IsChanged do. On Save, a non-group report first pushes filters, print settings and
' column rows from the lists into the data set. SaveReport then stores everything, refreshes the
' desktop entry and, for a new report, grants permissions.
Imports BCSystem2007.BCSecurity

Partial Public Class frmBCReport
    Inherits BCViews.BCBaseUC

#Region "Column methods"
    ''' <summary>
    ''' Swaps the selected column entry with its neighbour above or below, carrying name, caption,
    ''' checked state and every named subitem, so the whole row of settings moves as one. Item 0
    ''' never moves up, and item 1 cannot take its place, since up is refused at index 1 or lower.
    ''' Down is refused from index Count-2 onward, e.g. with 6 items only indexes up to 3 move down.
    ''' </summary>
    Private Sub ColumnsMove(ByVal mMoveMode As enumColumnMoveMode)
        If lvwColumns.SelectedItems.Count = 0 Then Exit Sub
        Dim mValue As Boolean
        Dim LI0 As ListViewItem = lvwColumns.SelectedItems(0)
        Dim LI1 As ListViewItem
        Dim LI1index As Integer
        Select Case mMoveMode
            Case enumColumnMoveMode.MoveUp
                'Left
                If LI0.Index <= 1 Then
                    Exit Sub
                End If
                LI1index = LI0.Index - 1
            Case enumColumnMoveMode.MoveDown
                'Right
                If LI0.Index >= lvwColumns.Items.Count - 2 Then
                    Exit Sub
                End If
                LI1index = LI0.Index + 1
        End Select
        ' bLoading suppresses IsChanged for the edits below, so the single IsChanged call at the
        ' end marks the form changed once.
        bLoading = True
        LI1 = lvwColumns.Items.Item(LI1index)
        Dim mValue1, mValue2, mValue3 As String
        With LI0
            mValue1 = .Name : mValue2 = LI1.Name : mValue3 = .Text : mValue = .Checked
            ' The name is cleared before the three-way exchange so the two items never carry the
            ' same key at the same moment.
            .Name = ""
            LI1.Name = mValue1
            .Name = mValue2
            .Text = LI1.Text : LI1.Text = mValue3
            .Checked = LI1.Checked : LI1.Checked = mValue
        End With
        ' In a ListViewItem the first subitem is the item itself, whose name and text were already
        ' swapped, so it is skipped. The others are matched by name, relying on GetNewLI naming
        ' each subitem after its column header.
        For Each LSI In LI0.SubItems
            With LSI
                mValue1 = .Name
                If mValue1 <> LI0.Name Then
                    mValue3 = .Text
                    .Text = LI1.SubItems(mValue1).Text
                    LI1.SubItems(mValue1).Text = mValue3
                End If
            End With
        Next
        ' Selection follows the moved entry to its new index, so repeated clicks keep moving the
        ' same column.
        LI1.Selected = True
        lvwColumns.Focus()
        RefreshButtons()
        bLoading = False
        IsChanged()
    End Sub
    ''' <summary>
    ''' Adds an empty entry keyed by ColumnKey with one blank subitem for each column header after
    ''' the first, each subitem named after its header; the first header shows the item's own text.
    ''' Code elsewhere reads these subitems by name, such as SubItems("Width") and
    ''' SubItems("GroupBy").
    ''' </summary>
    Private Function GetNewLI(ByVal ColumnKey As String) As ListViewItem
        Dim LIn As ListViewItem = lvwColumns.Items.Add("")
        LIn.Name = ColumnKey
        For Each CH In lvwColumns.Columns
            With CH
                If CH.Index > 0 Then
                    LIn.SubItems.Add("").Name = .Name
                End If
            End With
        Next
        Return LIn
    End Function
#End Region

#Region "Fill Controls"
    ''' <summary>
    ''' Defaults apply for a new report and also replace unusable stored values: an empty font name
    ''' becomes Arial and a size below 6 becomes 9. A stored 0, which is what Val gives
    ''' RefreshPrintSettings for text with no leading number, therefore shows as 9.
    ''' </summary>
    Private Sub FillFonts()
        Dim mFontName As String = "Arial"
        Dim mFontSize As Decimal = 9
        If Not bNew Then
            With BCObjectUIO().Fields
                mFontName = .Item("FontName").ToString
                mFontSize = .Item("FontSize")
            End With
        End If
        If mFontName.Length = 0 Then mFontName = "Arial"
        If mFontSize < 6 Then mFontSize = 9
        txtFontName.Text = mFontName
        txtFontSize.Text = mFontSize.ToString
    End Sub
    ''' <summary>
    ''' Lists template filters whose StandardFlag is 1 to 6, joined with the report's saved values
    ''' from ReportFilters2. Each line keeps the template ID in Tag, the saved row ID in
    ''' SubItems(1).Tag (0 when nothing is saved yet), and the preview text and raw value in
    ''' SubItems(2). SaveFilters reads exactly these tags back. The form-level m-prefixed filter
    ''' fields keep the last template's values after the loop.
    ''' </summary>
    Private Sub FillFilters()
        Dim bAdded As Boolean = False
        lvwFilters.Items.Clear()
        If dtTemplateFilters Is Nothing Then Exit Sub
        Dim dt As DataTable = BCObjectUIO.Ds.Tables("ReportFilters2")
        Dim mControlID As Long
        Dim LI As ListViewItem
        Dim FRow, ROW As DataRow
        For Each FRow In dtTemplateFilters.Rows
            With FRow
                mTemplateID = .Item("ID")
                mSortOrder = Null2Int(.Item("ParOrder"))
                mFilterName = CStr(.Item("Name"))
                mRelatedOID = .Item("RelatedOID").ToString
                mFilterCaption = .Item("FilterCaption").ToString
                mStandardFlag = Null2Int(.Item("StandardFlag"))
            End With
            If mStandardFlag >= 1 And mStandardFlag <= 6 Then
                mFilterPreview = ""
                mFilterValue = ""
                bAdded = True
                ' The sort key is the order zero-padded to two digits: 3 gives "000003", whose
                ' right two characters are "03"; 12 stays "12"; an order of 123 keeps only "23".
                LI = lvwFilters.Items.Add(Microsoft.VisualBasic.Right(Microsoft.VisualBasic.StrDup(5, "0") & mSortOrder.ToString, 2))
                LI.Tag = mTemplateID
                LI.SubItems.Add(mFilterCaption).Tag = 0
                LI.SubItems.Add("").Tag = ""
                ' Saved values are matched to the template filter by its Name.
                Dim rows2 As DataRow() = dt.Select("Name = '" & mFilterName & "'")
                For Each ROW In rows2
                    With ROW
                        mControlID = .Item("ID")
                        mFilterValue = .Item("Value").ToString
                        ' For flag 2 the preview is rebuilt from the stored value with GetPeriod
                        ' rather than taken from the stored Caption.
                        If mStandardFlag = 2 Then
                            mFilterPreview = GetPeriod(mFilterValue, enumPeriod.PO_Today, 0, #1/1/1900#, #12/31/2999#).Preview
                        Else
                            mFilterPreview = .Item("Caption").ToString
                        End If
                        ' bAdded is True only right after the template's own line is added. The
                        ' first saved value therefore fills that line, and each further saved
                        ' value for the same Name adds an extra line whose key ends in "#".
                        If bAdded = False Then
                            LI = lvwFilters.Items.Add(Microsoft.VisualBasic.Right(Microsoft.VisualBasic.StrDup(5, "0") & mSortOrder.ToString, 2) & "#")
                            LI.SubItems.Add("").Tag = mControlID
                            LI.SubItems.Add("")
                        End If
                        LI.SubItems(1).Tag = mControlID
                        LI.Tag = mTemplateID
                        LI.SubItems(2).Text = mFilterPreview
                        LI.SubItems(2).Tag = mFilterValue
                        bAdded = False
                    End With
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' The group label takes priority over the new-report label when both flags are set.
    ''' </summary>
    Private Sub FillReportName()
        Dim mValue As String
        If bGroup Then
            mValue = "Grupės pavadinimas"
        ElseIf bNew Then
            mValue = "Ataskaita"
        Else
            mValue = "Pavadinimas"
        End If
        lblReportName.Text = mValue
    End Sub
    Private Sub FillControls()
        txtReportName.Text = BCObjectUIO.Fields("Name").ToString
    End Sub
#End Region

#Region "Fill tab PageSettings"
    ''' <summary>
    ''' Rebuilds the preview grid headers: an optional row-number column first, then one header per
    ''' report column ordered by Position. With bByTemplate the headers come from template columns
    ''' with nonzero Visible, and each is also copied into ReportColumns2. Otherwise the report's
    ''' current column rows are used.
    ''' </summary>
    Private Sub FillReportColumns(ByVal bByTemplate As Boolean)
        With lvwRows
            .Columns.Clear()
            .Items.Clear()
        End With
        Dim dt As DataTable
        Dim Caption0 As String
        ' While loading, item 0 of the column list may not be filled yet, so the fixed "Nr."
        ' caption is used.
        If bLoading Then
            Caption0 = "Nr."
        Else
            Caption0 = lvwColumns.Items(0).Text
        End If
        With BCObjectUIO.Fields
            If Not .IsNull("RowNumbers") AndAlso CBool(.Item("RowNumbers")) Then
                ' RowNumberWidth is scaled by 37.795 and rounded, e.g. 1.5 gives 56.69, so 57
                ' pixels. This header gets no key, so SaveColumnWidth skips it.
                lvwRows.Columns.Add(Caption0, CInt(Math.Round(.Item("RowNumberWidth") * 37.795, 0)), HorizontalAlignment.Left)
            End If
        End With
        dt = BCObjectUIO.Ds.Tables("ReportColumns2")
        If bByTemplate Then
            FillColumnHeaders(dtTemplateColumns.Select("Visible <> 0", "Position"), bByTemplate, dt)
        Else
            'By report settings
            FillColumnHeaders(dt.Select(Nothing, "Position", DataViewRowState.CurrentRows), bByTemplate)
        End If
    End Sub
    ''' <summary>
    ''' Adds one preview header per row, keyed by the column Name so FillColumnRow and
    ''' SaveColumnWidth can find it. The first header is always left-aligned in the preview, yet a
    ''' template copy still reads its stored alignment again from the row. dtColumns must be given
    ''' whenever bByTemplate is True, because new rows are added to it.
    ''' </summary>
    Private Sub FillColumnHeaders(ByVal arrRows() As DataRow, ByVal bByTemplate As Boolean, Optional ByVal dtColumns As DataTable = Nothing)
        Dim mDec As Integer
        Dim mDecAll As Integer
        Dim bIsFirst As Boolean = True
        For Each FRow In arrRows
            Dim mAlign As System.Windows.Forms.HorizontalAlignment
            Dim mCaption As String
            Dim mPosition As Integer
            Dim mWidth As Double
            Dim mName As String
            Dim mTotal As Integer
            Dim mWidthView As Integer
            Dim mZeroNotPreview As Integer
            With FRow
                If bIsFirst Then
                    mAlign = HorizontalAlignment.Left
                Else
                    mAlign = CType(.Item("Alignment"), Integer)
                End If
                ' A stored WidthInView wins; otherwise Width times 567 is used. The header width
                ' is that value times 0.06666: Width 2 gives 1134, and round(75.59) = 76 pixels.
                If Null2Int(.Item("WidthInView")) > 0 Then
                    mWidthView = CInt(.Item("WidthInView"))
                Else
                    mWidthView = CInt(.Item("Width") * 567)
                End If
                lvwRows.Columns.Add(CStr(.Item("Name")), CStr(.Item("Caption")), CInt(Math.Round(mWidthView * 0.06666, 0)), mAlign, "")
                If bByTemplate Then
                    mCaption = .Item("Caption").ToString
                    mName = .Item("Name").ToString
                    mPosition = CInt(.Item("Position"))
                    mWidth = CDbl(.Item("Width"))
                    mAlign = CInt(.Item("Alignment"))
                    mTotal = CInt(.Item("Total"))
                    ' Decimals stays -1, stored as DBNull, unless set. A template with no Decimals
                    ' but a nonzero Total gets 2 decimals with DecimalsAll 1. With Total 0 it gets
                    ' no decimals and DecimalsAll 0.
                    mDec = -1 : mDecAll = 0
                    If .IsNull("Decimals") Then
                        If mTotal <> 0 Then
                            mDec = 2 : mDecAll = 1
                        End If
                    Else
                        mDec = CInt(.Item("Decimals"))
                        mDecAll = Null2Int(.Item("DecimalsAll"))
                    End If
                    mZeroNotPreview = Null2Int(.Item("ZeroNotPreview"))
                End If
            End With
            If bByTemplate Then
                With dtColumns
                    ' Each template column becomes a new report column row with a fresh GUID
                    ' linked to the report's GUID; a zero width becomes 2, and OrderBy and GroupBy
                    ' start at 0.
                    .Rows.Add()
                    With dtColumns.Rows(dtColumns.Rows.Count - 1)
                        .Item("GUID") = System.Guid.NewGuid()
                        .Item("ReportGUID") = BCObjectUIO.Fields("GUID")
                        .Item("Caption") = mCaption
                        .Item("Name") = mName
                        .Item("Position") = mPosition
                        .Item("Total") = mTotal
                        If mWidth = 0 Then
                            .Item("Width") = 2
                        Else
                            .Item("Width") = mWidth
                        End If
                        .Item("WidthInView") = mWidthView
                        .Item("Alignment") = mAlign
                        .Item("OrderBy") = 0
                        .Item("GroupBy") = 0
                        .Item("ZeroNotPreview") = mZeroNotPreview
                        If mDec >= 0 Then
                            .Item("Decimals") = mDec
                        Else
                            .Item("Decimals") = DBNull.Value
                        End If
                        .Item("DecimalsAll") = mDecAll
                    End With
                End With
            End If
            bIsFirst = False
        Next
    End Sub
#End Region

#Region "Change and save report"
    ''' <summary>
    ''' Change tracking is ignored while bLoading is True, so fills and internal rearranging do not
    ''' enable Save.
    ''' </summary>
    Private Sub IsChanged()
        If bLoading = False Then
            bChanged = True
            SetControls()
        End If
    End Sub
    Private Sub SetControls()
        ' Save needs update permission, unsaved changes and a non-empty name; group nodes cannot
        ' be printed or filled.
        btnSave.Enabled = mSec.UpdatePermission AndAlso bChanged AndAlso txtReportName.Text.Length > 0
        btnPrint.Enabled = Not bGroup
        btnFill.Enabled = Not bGroup
    End Sub
    Private Sub ClearView()
        With lvwRows.Items
            If .Count > 0 Then .Clear()
        End With
    End Sub
    ''' <summary>
    ''' Copies each keyed preview header width back into WidthInView of the current ReportColumns2
    ''' row with the same Name, inverting the 0.06666 factor: 76 pixels gives round(1140.1) = 1140.
    ''' Deleted rows are excluded, and the unnamed row-number header is skipped.
    ''' </summary>
    Private Sub SaveColumnWidth()
        Dim mWidth As Integer
        Dim mColumnName As String
        Dim aCol() As DataRow
        'Columns
        Dim dt As DataTable = BCObjectUIO.Ds.Tables("ReportColumns2")
        aCol = dt.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
        If aCol.Length = 0 Then Exit Sub
        Dim i As Integer
        With lvwRows.Columns
            i = .Count
            For iCol As Integer = 0 To i - 1
                mColumnName = .Item(iCol).Name
                If mColumnName.Length > 0 Then
                    Dim CRow As DataRow
                    For Each CRow In aCol
                        If CRow("Name") = mColumnName Then
                            CRow("WidthInView") = Math.Round(.Item(iCol).Width / 0.06666, 0)
                            Exit For
                        End If
                    Next
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' For a report, the lists are pushed into the data set before SaveReport persists it. A group
    ''' keeps only its name and parent, so filters and print settings are skipped.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Not bGroup Then
            SaveFilters()
            RefreshSettings()
        End If
        SaveReport()
    End Sub
    ''' <summary>
    ''' Print settings are written before column rows; neither step stores anything, which is left
    ''' to SaveReport.
    ''' </summary>
    Private Sub RefreshSettings()
        RefreshPrintSettings()
        RefreshColumnSettings()
    End Sub
    ''' <summary>
    ''' Makes ReportColumns2 mirror the checked entries of the column list, skipping item 0, which
    ''' holds the row-number settings handled by RefreshPrintSettings. The first pass numbers
    ''' grouping columns ("Taip" in GroupBy), the second all others, so grouped columns come first.
    ''' For example, checked A, grouped B and C get positions B=1, A=2, C=3. Rows for unchecked
    ''' entries are then deleted.
    ''' </summary>
    Private Sub RefreshColumnSettings()
        Dim arrCol As DataRow()
        Dim CRow As DataRow
        Dim dt As DataTable
        Dim iPos As Integer = 0
        Dim LI As ListViewItem
        dt = BCObjectUIO.Ds.Tables("ReportColumns2")
        For iCol As Integer = 1 To 2
            'iCol = 1 => Grouping columns on top
            For Each LI In lvwColumns.Items
                With LI
                    If (.Index > 0) And (.Checked) Then
                        If (iCol = 1) And (.SubItems("GroupBy").Text = "Taip") OrElse _
                        (iCol = 2) And .SubItems("GroupBy").Text.Length = 0 Then
                            iPos += 1
                            arrCol = dt.Select("Name = '" & LI.Name & "'")
                            ' A column with no row yet gets a new row with a fresh GUID linked to
                            ' the report, filled before it is added to the table.
                            If arrCol.Length = 0 Then
                                CRow = dt.NewRow
                                CRow.Item("GUID") = System.Guid.NewGuid()
                                CRow.Item("ReportGUID") = BCObjectUIO.Fields("GUID")
                                CRow.Item("Name") = LI.Name
                                FillColumnRow(LI, CRow, iPos)
                                dt.Rows.Add(CRow)
                            Else
                                If arrCol(0).RowState = DataRowState.Deleted Then
                                    arrCol(0).RejectChanges()
                                End If
                                FillColumnRow(LI, arrCol(0), iPos)
                            End If
                        End If
                    End If
                End With
            Next
        Next
        ' Only current rows are searched here, so a row already deleted is not deleted again.
        For Each LI In lvwColumns.Items
            With LI
                If (.Index > 0) And (.Checked = False) Then
                    arrCol = dt.Select("Name = '" & LI.Name & "'", Nothing, DataViewRowState.CurrentRows)
                    If arrCol.Length > 0 Then
                        arrCol(0).Delete()
                    End If
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Copies one list entry's settings into a column row. Each field is assigned only when empty
    ''' or different, so settings that already match are not rewritten. Flag subitems become 1 for
    ''' the text "Taip" and 0 for anything else, including empty text.
    ''' </summary>
    Private Sub FillColumnRow(ByVal LI As ListViewItem, ByVal ColumnRow As DataRow, ByVal Position As Integer)
        Dim mCaption As String
        Dim mValue As Decimal
        Dim mDec As Integer
        Dim mWidthInView As Integer
        With ColumnRow
            If .Item("Position").ToString.Length = 0 OrElse (.Item("Position") <> Position) Then
                .Item("Position") = Position
            End If
            mCaption = LI.Text
            If mCaption <> .Item("Caption").ToString Then
                .Item("Caption") = mCaption
            End If
            If LI.SubItems("GroupBy").Text = "Taip" Then
                mDec = 1
            Else
                mDec = 0
            End If
            If .Item("GroupBy").ToString.Length = 0 OrElse (.Item("GroupBy") <> mDec) Then
                .Item("GroupBy") = mDec
            End If
            If LI.SubItems("OrderBy").Text = "Taip" Then
                mDec = 1
            Else
                mDec = 0
            End If
            If .Item("OrderBy").ToString.Length = 0 OrElse (.Item("OrderBy") <> mDec) Then
                .Item("OrderBy") = mDec
            End If
            If LI.SubItems("Total").Text = "Taip" Then
                mDec = 1
            Else
                mDec = 0
            End If
            If .Item("Total").ToString.Length = 0 OrElse (.Item("Total") <> mDec) Then
                .Item("Total") = mDec
            End If
            If LI.SubItems("DecimalsAll").Text = "Taip" Then
                mDec = 1
            Else
                mDec = 0
            End If
            If .Item("DecimalsAll").ToString.Length = 0 OrElse (.Item("DecimalsAll") <> mDec) Then
                .Item("DecimalsAll") = mDec
            End If
            If LI.SubItems("ZeroNotPreview").Text = "Taip" Then
                mDec = 1
            Else
                mDec = 0
            End If
            If .Item("ZeroNotPreview").ToString.Length = 0 OrElse (.Item("ZeroNotPreview") <> mDec) Then
                .Item("ZeroNotPreview") = mDec
            End If
            ' Width comes from the subitem text through CDec, which throws if the text is not a
            ' number.
            mValue = CDec(LI.SubItems("Width").Text)
            If .Item("Width").ToString.Length = 0 OrElse (.Item("Width") <> mValue) Then
                .Item("Width") = mValue
            End If
            ' WidthInView prefers the live preview header width, where 76 pixels gives 1140. With
            ' no such header it is derived from Width, e.g. 3 gives 1701.
            mCaption = ColumnRow.Item("Name")
            If lvwRows.Columns.ContainsKey(mCaption) Then
                mWidthInView = CInt(Math.Round(lvwRows.Columns(mCaption).Width / 0.06666, 0))
            Else
                mWidthInView = CInt(Math.Round(mValue * 567, 0))
            End If
            If .Item("WidthInView").ToString.Length = 0 OrElse (.Item("WidthInView") <> mWidthInView) Then
                .Item("WidthInView") = mWidthInView
            End If
            ' An empty Decimals subitem always resets the field to DBNull.
            If LI.SubItems("Decimals").Text.Length = 0 Then
                .Item("Decimals") = DBNull.Value
            Else
                mValue = CDec(LI.SubItems("Decimals").Text)
                If .Item("Decimals").ToString.Length = 0 OrElse (.Item("Decimals") <> mValue) Then
                    .Item("Decimals") = mValue
                End If
            End If
            ' The codes 0, 1 and 2 match HorizontalAlignment Left, Right and Center, which
            ' FillColumnHeaders casts back from the Alignment field; any other text becomes 2.
            Select Case LI.SubItems("Alignment").Text
                Case "Iš kairės" : mDec = 0
                Case "Iš dešinės" : mDec = 1
                Case Else : mDec = 2
            End Select
            If .Item("Alignment").ToString.Length = 0 OrElse (.Item("Alignment") <> mDec) Then
                .Item("Alignment") = mDec
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes the print tab and the row-number entry (item 0 of the column list) into the report
    ''' fields, with checkboxes stored as 1 or 0. A change in row numbering or its width sets
    ''' mRefreshTableHeaders.
    ''' </summary>
    Private Sub RefreshPrintSettings()
        Dim mValue As Double
        Dim mDec As Integer
        With BCObjectUIO.Fields
            If chkGridlinesHor.Checked Then mDec = 1 Else mDec = 0
            .Item("GridLinesHor") = mDec
            If chkGridlinesVer.Checked Then mDec = 1 Else mDec = 0
            .Item("GridLinesVer") = mDec
            If chkUserSignature.Checked Then mDec = 1 Else mDec = 0
            .Item("UserSignature") = mDec
            ' Creation time only counts when the date box is also checked; without the date box
            ' NoDate is stored.
            If chkCreationDate.Checked Then
                If chkCreationTime.Checked Then
                    mDec = ReportCreationDate.CurrentDate_Time
                Else
                    mDec = ReportCreationDate.CurrentDate
                End If
            Else
                mDec = ReportCreationDate.NoDate
            End If
            .Item("CreationDateTime") = mDec
            ' Margins are converted with CDbl, so non-numeric text throws here before anything is
            ' saved.
            .Item("TopMargin") = CDbl(txtMarginTop.Text)
            .Item("BottomMargin") = CDbl(txtMarginBottom.Text)
            .Item("LeftMargin") = CDbl(txtMarginLeft.Text)
            .Item("RightMargin") = CDbl(txtMarginRight.Text)
            If lvwColumns.Items(0).Checked Then mDec = 1 Else mDec = 0
            If .Item("RowNumbers") <> mDec Then
                .Item("RowNumbers") = mDec
                mRefreshTableHeaders = True
            End If
            If mDec = 1 Then
                mValue = CDbl(lvwColumns.Items(0).SubItems("Width").Text)
                If .Item("RowNumberWidth") <> mValue Then
                    .Item("RowNumberWidth") = mValue
                    mRefreshTableHeaders = True
                End If
            Else
                ' With row numbers off, the width is reset to 1.5 without flagging a header
                ' refresh.
                .Item("RowNumberWidth") = 1.5
            End If
            If lvwColumns.Items(0).SubItems("GroupBy").Text = "Taip" Then mDec = 1 Else mDec = 0
            .Item("RowNumbersByGroups") = mDec

            If chkOnlyGroupingRows.Checked Then mDec = 1 Else mDec = 0
            .Item("OnlyGroupingRows") = mDec
            If chkOnlyTotalRow.Checked Then mDec = 1 Else mDec = 0
            .Item("OnlyTotalRow") = mDec
            .Item("GroupMode") = cmbGroupMode.SelectedIndex
            If chkPrintSettings.Checked Then mDec = 1 Else mDec = 0
            .Item("PrintSettings") = mDec
            .Item("FontName") = txtFontName.Text
            ' Val reads the leading number of the text and gives 0 when there is none, e.g. "10pt"
            ' gives 10; FillFonts later shows sizes below 6 as 9.
            .Item("FontSize") = Val(txtFontSize.Text)
            .Item("ReportFooter") = txtReportFooter.Text
            .Item("PageNumbering") = cmbPageNumbering.SelectedIndex
            .Item("WordTemplate") = txtWordTemplate.Text
        End With
    End Sub
    ''' <summary>
    ''' Syncs ReportFilters2 with the filter list in two phases. First, every current row whose ID
    ''' (null counts as 0) matches no line's SubItems(1).Tag is deleted. Then each line updates its
    ''' saved row, deletes it when the value was cleared, or adds a new row when it has a value but
    ''' no saved row.
    ''' </summary>
    Private Sub SaveFilters()
        Dim arrRow() As DataRow
        Dim bFound As Boolean
        Dim mControlID As Long
        Dim dt As DataTable
        Dim LI As ListViewItem
        dt = BCObjectUIO.Ds.Tables("ReportFilters2")
        For Each FRow In dt.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
            If IsDBNull(FRow.Item("ID")) Then
                mControlID = 0
            Else
                mControlID = CLng(FRow.Item("ID"))
            End If
            bFound = False
            For Each LI In lvwFilters.Items
                If LI.SubItems(1).Tag = mControlID Then
                    bFound = True
                    Exit For
                End If
            Next
            If bFound = False Then FRow.Delete()
        Next
        For Each LI In lvwFilters.Items
            ' GetFilterValues is called after mTemplateID is set to this line's template and
            ' before the line's preview and value are read.
            mTemplateID = LI.Tag
            GetFilterValues()
            With LI.SubItems(2)
                mFilterPreview = .Text.ToString
                mFilterValue = .Tag.ToString
            End With
            mControlID = CLng(LI.SubItems(1).Tag)
            ' A saved ID that is no longer in the table is treated as 0, so a line with a value
            ' gets a fresh row below.
            If mControlID > 0 Then
                arrRow = dt.Select("ID = " & mControlID.ToString)
                If arrRow.Length = 0 Then
                    mControlID = 0
                ElseIf mFilterValue.Length = 0 Then
                    arrRow(0).Delete()
                Else
                    With arrRow(0)
                        .Item("Caption") = mFilterPreview
                        .Item("Value") = mFilterValue
                    End With
                End If
            End If
            ' The new row's Name comes from the form-level mFilterName, not from the list line.
            If mControlID = 0 And mFilterValue.Length > 0 Then
                With dt.Rows.Add()
                    .Item("GUID") = System.Guid.NewGuid()
                    .Item("ReportGUID") = BCObjectUIO.Fields("GUID")
                    .Item("Name") = mFilterName
                    .Item("Value") = mFilterValue
                    .Item("Caption") = mFilterPreview
                End With
            End If
        Next
    End Sub
    ''' <summary>
    ''' Stores the report and, on success, rebuilds its identifier and desktop entry. The old OIDR
    ''' is captured first because it changes once the saved ID is known, and the desktop refresh is
    ''' raised for the old value. Column widths are copied into the data set before the save call.
    ''' </summary>
    Private Sub SaveReport()
        Dim OIDR As String = BCObjectUIO.OIDR
        Dim ReportSecurity As BCPermission
        SetStatusForWaiting(True)
        SaveColumnWidth()
        With BCObjectUIO
            Dim dParentID As Long = 0
            With .Fields
                ' A parent is taken only when the selected OIDR is longer than 8 characters;
                ' otherwise ParentID is 0.
                If txtSParent.SelectedOIDR.Length > 8 Then dParentID = CLng(txtSParent.SelectedRow.Item("ID"))
                .Item("ParentID") = dParentID
                .Item("Name") = txtReportName.Text
            End With
            ResultErr = .Save(Nothing)
            SetStatusForWaiting(False)
            ' On failure the form keeps bChanged set, so Save stays enabled for another try.
            If ResultErr.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(ResultErr.ErrDescription & vbCrLf & "Įrašymas neatliktas!")
            Else
                'Atnaujinam UIO
                With MyBase.BCObjectUIO
                    ' The new OIDR joins the object's OID with the ID the save assigned.
                    .OIDR = .OID & .Fields("ID").ToString
                    .Preview = .Fields("Name").ToString
                    .BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)
                    .Methods("Update_Component", "'" & .OIDR & "'")
                End With
                ' A new group receives only update permission, while a new report receives select,
                ' insert, update and delete. Both are stored under a key built from
                ' "CBCReportLock" and the new ID. After this the form treats the report as
                ' existing and relabels the name field.
                If bNew Then
                    If bGroup Then
                        ReportSecurity.UpdatePermission = True
                    Else
                        ReportSecurity.SelectPermission = True
                        ReportSecurity.InsertPermission = True
                        ReportSecurity.UpdatePermission = True
                        ReportSecurity.DeletePermission = True
                    End If
                    BCObjectUIO.BCSecurity.SetPermission("CBCReportLock" & CStr(BCObjectUIO.Fields("ID")), ReportSecurity, "")
                    bNew = False
                    FillReportName()
                End If
                bChanged = False
                SetControls()
            End If
        End With
    End Sub
#End Region

End Class
