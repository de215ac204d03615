' Builds a tabular report from the sorted rows of dtReportSource, either as an ActiveReports
' document that is shown in the viewer or exported to Excel, or as items in the lvwRows list view.
' Layout options, font and margins come from BCObjectUIO.Fields, and the column list with its
' grouping and total flags comes from the ReportColumns2 table ordered by Position. While rows are
' walked, group breaks are found by comparing each row with the last group values kept in the
' totals dictionary; a break emits subtotal rows and resets counters before the row's own group
' header and detail rows are written. Running subtotals and grand totals live as strings in that
' same dictionary, and a closing pass flushes the groups still open before the grand total row and
' the footer are added.
Imports BCViews
Imports BCSystem2007

Partial Public Class frmBCReport
    Inherits BCViews.BCBaseUC

#Region "Reporto kūrimas naujas"

    ''' <summary>
    ''' When boolReport is True an ActiveReports document is built; when False the list view is
    ''' filled instead and clsSection stays Nothing, so the helpers called below receive a Nothing
    ''' section. bExport2Excel is only read in the report branch, where it picks Excel export over
    ''' showing the viewer.
    ''' </summary>
    Private Sub CreateReport(ByVal boolReport As Boolean, Optional ByVal bExport2Excel As Boolean = False)
        ' Per group column, the number of detail rows counted in the group currently open, stored
        ' as a string and set back to "0" at every break of that group.
        Dim dctNewGroupValues As New Dictionary(Of String, String)
        Dim dctNewTotalValues As New Dictionary(Of String, String)
        ' Group columns whose bold header row has already been written for the current group
        ' value; removing a key at a break lets the next group print its header again.
        Dim dctPrintedGroups As New Dictionary(Of String, String)
        Dim dtrs() As DataRow
        Dim dtr As DataRow
        Dim drs() As DataRow
        Dim strGroupRows As String
        Dim boolSignature As Boolean
        Dim boolGridLinesVer As Boolean
        Dim boolGridLinesHor As Boolean
        Dim boolNumbers As Boolean
        Dim boolNumbersG As Boolean
        Dim OnlyGroupingRows As Boolean
        Dim boolWithoutTotalRow As Boolean = False
        Dim intGroupMode As Integer
        Dim intCreationDateTime As Catalogue.ReportCreationDate = Catalogue.ReportCreationDate.CurrentDate
        Dim boolIsAlreadyAdded As Boolean
        Dim boolOIDRExists As Boolean
        Dim strFontName As String
        Dim bytFontSize As Byte
        Dim boolFirst As Boolean
        Dim boolFirstInRow As Boolean
        Dim boolNotFirst As Boolean
        Dim col2 As ListViewItem
        Dim oa As HorizontalAlignment
        Dim tmpDataRow As clsSectionRow
        Dim intGroupIndex As Integer
        Dim lngRowNumber As Long
        Dim nv As Object
        Dim cellValue As Object
        Dim intCurrentRowIndex As Integer
        Dim dblTotalTable As Double
        Dim clsReport As clsActiveReport
        Dim clsSection As clsReportSection
        Dim dblTopMargin As Double
        Dim dblLeftMargin As Double
        Dim dblRightMargin As Double
        Dim dblBottomMargin As Double
        Dim boolGroupsExist As Boolean = False
        Dim boolTotalsExist As Boolean = False
        Dim intCurrentPageNumber As Integer
        Dim drColl As DataRow
        Dim strColName As String
        Dim arrKey As Object
        Dim arrKeys() As String

        ' Without a source table there is nothing to sort or print, so neither the report nor the
        ' list view is touched.
        If dtReportSource Is Nothing Then Exit Sub

        With BCObjectUIO.Fields
            boolSignature = If(.Item("UserSignature") <> 0, True, False)
            boolNumbers = .Item("RowNumbers")
            boolNumbersG = If(.Item("RowNumbersByGroups") <> 0, True, False)
            OnlyGroupingRows = .Item("OnlyGroupingRows")
            ' OnlyTotalRow equal to 1 suppresses detail rows, group headers and subtotals; only
            ' the grand totals are still accumulated and printed at the end.
            boolWithoutTotalRow = (NullToILong(.Item("OnlyTotalRow")) = 1)
            intGroupMode = CInt(NullToILong(.Item("GroupMode")))
            boolGridLinesVer = If(.Item("GridLinesVer") <> 0, True, False)
            boolGridLinesHor = If(.Item("GridLinesHor") <> 0, True, False)
            intCreationDateTime = CType(.Item("CreationDateTime"), Catalogue.ReportCreationDate)
            intCurrentPageNumber = CInt(.Item("PageNumbering"))
            dblTopMargin = CDbl(.Item("TopMargin"))
            dblLeftMargin = CDbl(.Item("LeftMargin"))
            dblRightMargin = CDbl(.Item("RightMargin"))
            dblBottomMargin = CDbl(.Item("BottomMargin"))

            ' An empty FontName falls back to Courier New; FontSize is taken as stored with no
            ' fallback.
            If .Item("FontName").ToString.Length = 0 Then
                strFontName = "Courier New"
            Else
                strFontName = .Item("FontName")
            End If
            bytFontSize = .Item("FontSize")
        End With
        boolFirst = True
        ' Surūšiuojam
        mSortedColumnList = GetSortedColumnList()
        ' The sort list from GetSortedColumnList must be applied here, because group breaks below
        ' are detected only between consecutive rows; unsorted input would open the same group
        ' several times. An empty list keeps table order.
        If Not mSortedColumnList.Length = 0 Then
            dtrs = dtReportSource.Select(Nothing, mSortedColumnList)
        Else
            dtrs = dtReportSource.Select(Nothing)
        End If

        If boolReport = True Then
            ' Reporto antraštė
            clsReport = New clsActiveReport()
            With clsReport
                ' The company name and code are split over two lines of the caption by vbCrLf.
                .FirmCaption = String.Format("{0}{1}Įmonės kodas:{2}", BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo.Item("Name").ToString(), vbCrLf, _
                                             BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo.Item("Code").ToString)
                .FontName = strFontName
                .FontSize = bytFontSize
                .PageNumbering = CType(intCurrentPageNumber, Catalogue.ReportPageNumbering)
                ' LTrim drops the leading space left when the user's title is empty, so only the
                ' full name remains.
                .UserSignature = If(boolSignature, LTrim(String.Format("{0} {1}", BCObjectUIO.BCSettings.UserSettings.Title.ToString(), BCObjectUIO.BCSettings.UserSettings.FullName.ToString())), "")
                .CreationDateTime = intCreationDateTime
                .TopMargin = dblTopMargin
                .LeftMargin = dblLeftMargin
                .RightMargin = dblRightMargin
                .BottomMargin = dblBottomMargin
                .Excel = True
            End With
            ' Meta sekcija
            clsSection = clsReport.Sections.Add(Catalogue.ReportSectionType.SingleRow, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
            Call ReportHeader(clsSection)
            ' Pridedame lentelę su požymiu, kad ji nebus skaičiuojamas jos aukštis
            clsSection = clsReport.Sections.Add(Catalogue.ReportSectionType.Table, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
            With clsSection
                .SectionBorderColumns = boolGridLinesVer
                .SectionBorderRows = boolGridLinesHor
            End With
        Else
            ' In list view mode the columns are prepared by FillReportColumns and no report
            ' section exists.
            FillReportColumns(False)
            clsSection = Nothing
        End If
        ' Sukuriamą lentelės struktūrą
        If boolReport = True Then
            If boolNumbers = True Then
                ' The optional row number column comes first, takes its caption from the first
                ' lvwColumns item and its width from RowNumberWidth, which also seeds the total
                ' table width.
                clsSection.Columns.Column(lvwColumns.Items(0).Text, "RowNumber_", 0, 0, BCObjectUIO.Fields("RowNumberWidth"), DataDynamics.ActiveReports.TextAlignment.Center, DataDynamics.ActiveReports.TextAlignment.Left, 9, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)
                dblTotalTable = BCObjectUIO.Fields("RowNumberWidth")
            End If

            drs = BCObjectUIO.Ds.Tables("ReportColumns2").Select(Nothing, "Position", DataViewRowState.CurrentRows)
            For Each dtr In drs
                With dtr
                    clsSection.Columns.Column(CStr(.Item("Caption")), _
                                              CStr(.Item("Name")), _
                                              0, 0, CDbl(.Item("Width")), DataDynamics.ActiveReports.TextAlignment.Center, DataDynamics.ActiveReports.TextAlignment.Left, _
                                              bytFontSize, 10, False, False, False, False, False, _
                                              CBool(.Item("GroupBy")), False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)
                    ' Every report column starts with a group count of "0"; a duplicate Name in
                    ' ReportColumns2 would make Add throw here.
                    dctNewGroupValues.Add(CStr(.Item("Name")), CStr(0))

                    dblTotalTable = dblTotalTable + .Item("Width")
                End With
            Next
            With clsReport
                ' The summed column widths decide orientation, in the same units as Width: for
                ' example widths 5, 6 and 7 give 18, which is over 17, so the page turns
                ' landscape; 4, 6 and 7 give 17 and stay portrait.
                If dblTotalTable > 17 Then
                    .PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
                Else
                    .PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
                End If
            End With
        End If

        ' Paruošiam grupavimo ir totalų kintamuosius
        With BCObjectUIO.Ds.Tables("ReportColumns2")
            ' These flags decide whether subtotal and grand total rows are emitted at all,
            ' independent of the per-row processing.
            boolGroupsExist = .Select("GroupBy = 1", Nothing, DataViewRowState.CurrentRows).Length > 0
            boolTotalsExist = .Select("Total = 1", Nothing, DataViewRowState.CurrentRows).Length > 0

            ' drs now holds the column definitions in Position order and is reused as the inner
            ' loop over columns for every data row.
            drs = .Select(Nothing, "Position", DataViewRowState.CurrentRows)
        End With
        dctNewTotalValues = PrepareTotals()

        ' Stulpelių ir eilučių aprašymas
        If (boolGroupsExist AndAlso Not boolWithoutTotalRow) And OnlyGroupingRows And intGroupMode > 0 Then
            FillGroupRows(boolReport, lvwRows, dtrs, drs, clsSection)
        Else ' Now iterating through all rows
            boolOIDRExists = dtReportSource.Columns.Contains("OIDR")
            For Each dtr In dtrs
                If Not boolWithoutTotalRow Then
                    intGroupIndex = 0
                    intCurrentRowIndex = 0
                    ' First pass over the "#" keys finds the break depth: intCurrentRowIndex ends
                    ' as the position of the last group key whose stored value differs from this
                    ' row. Example: keys #_A then #_B, and only B changed, gives 2; only A changed
                    ' gives 1.
                    For Each nv In dctNewTotalValues.Keys
                        arrKey = Split(CStr(nv), "_")
                        If arrKey(0) = "#" Then
                            intGroupIndex = intGroupIndex + 1
                            If dtr.Item(arrKey(1)).GetType.Name = "DateTime" Then
                                cellValue = dtr.Item(arrKey(1)).ToShortDateString
                            Else
                                cellValue = dtr.Item(arrKey(1)).ToString
                            End If
                            ' The stored value "-0.000000001" marks a group that has not seen a
                            ' row yet, so the very first row never counts as a break.
                            If dctNewTotalValues.Item(CStr(nv)) <> cellValue And dctNewTotalValues.Item(CStr(nv)) <> "-0.000000001" Then
                                intCurrentRowIndex = intGroupIndex
                            End If
                        End If
                    Next
                    ' Išsiaiškinam ar neuždengtos grupės reikšmės ir jos reikšmės
                    intGroupIndex = 0
                    strGroupRows = String.Empty
                    For Each nv In dctNewTotalValues.Keys
                        arrKey = Split(CStr(nv), "_")
                        If arrKey(0) = "#" Then
                            intGroupIndex = intGroupIndex + 1
                            ' Every group at or before the break position is closed, so earlier
                            ' keys act as inner groups: with a depth of 2 both A and B are closed,
                            ' with a depth of 1 only A.
                            If intGroupIndex <= intCurrentRowIndex Then
                                boolIsAlreadyAdded = False
                                If dctPrintedGroups.ContainsKey(CStr(arrKey(1))) Then
                                    ' A subtotal row is written only when totals exist and either
                                    ' the group had more than one detail row or only grouping rows
                                    ' are shown; a group with a single detail row gets no subtotal
                                    ' because that row already shows the amounts.
                                    boolIsAlreadyAdded = CDbl(dctNewGroupValues.Item(CStr(arrKey(1)))) > 1
                                End If
                                ' Jei yra grupės reikšmė ir ta grupavimo reikšmė jau buvo sudėta į pagrindinę lentelę
                                If boolTotalsExist And (boolIsAlreadyAdded Or OnlyGroupingRows) Then
                                    'Tik grupavimo eilutėse grupavimo reikšmes turi būti totaliniai.
                                    'Jei tik grupavimo eilutės, tai grupavimo ir einamos grupės totalines reikšmės!
                                    AddTotalRowItem(clsSection, CStr(nv), CStr(arrKey(1)), dctNewTotalValues)
                                End If
                                ' Grupavimo reikšmių resetas
                                If dctPrintedGroups.ContainsKey(CStr(arrKey(1))) Then dctPrintedGroups.Remove(CStr(arrKey(1)))
                                ' Resetting the count and the printed flag makes the next row
                                ' print a fresh header for this group and start counting from
                                ' zero.
                                dctNewGroupValues.Item(CStr(arrKey(1))) = CStr(0)
                                ' Sauga ar lieka daugiau grupuojamų laukų 
                                If strGroupRows.Length > 0 Then strGroupRows = strGroupRows & "@"
                                ' Closed group names are joined with "@" so ClearGroupTotals can
                                ' zero the subtotals of exactly the closed groups before the new
                                ' row adds to them.
                                strGroupRows += arrKey(1)
                            End If
                        End If
                    Next
                    Call ClearGroupTotals(strGroupRows, dctNewTotalValues)
                End If

                boolFirstInRow = True
                boolNotFirst = True

                ' A new output row is created per data row only when detail rows are shown; with
                ' OnlyGroupingRows the header code below creates rows itself.
                If Not boolWithoutTotalRow Then
                    If Not OnlyGroupingRows Then
                        If boolReport = True Then
                            tmpDataRow = NewRowReport(clsSection)
                        Else
                            col2 = NewRowLV()
                        End If
                    End If
                End If

                For Each drColl In drs
                    With drColl
                        strColName = .Item("Name").ToString
                        ' Išleidžiam į pagrindinę lentelę
                        If Not boolWithoutTotalRow Then
                            ' Formatting runs under On Error Resume Next; any failure, such as
                            ' CStr on a DBNull cell, leaves Err set and the cell becomes an empty
                            ' string at the check below.
                            On Error Resume Next
                            cellValue = dtr.Item(strColName)
                            Select Case TypeName(dtr.Item(strColName))
                                Case "String", "Char"
                                    cellValue = CStr(cellValue)
                                Case Else
                                    If IsNumeric(cellValue) Then
                                        ' A numeric zero is blanked when ZeroNotPreview is set;
                                        ' otherwise Decimals decides the precision, for example
                                        ' 1234.5 with Decimals 2 and DecimalsAll 0 becomes 1234.50
                                        ' with no digit grouping.
                                        If cellValue = 0 And Catalogue.Null2Int(.Item("ZeroNotPreview")) <> 0 Then
                                            cellValue = " "
                                        ElseIf Not IsDBNull(.Item("Decimals")) Then
                                            If Catalogue.Null2Int(.Item("DecimalsAll")) > 0 Then
                                                cellValue = FormatSum(cellValue, CInt(.Item("Decimals")))
                                            Else
                                                cellValue = FormatNumber(cellValue, CInt(.Item("Decimals")), TriState.UseDefault, TriState.UseDefault, TriState.False)
                                            End If
                                        Else
                                            ' Numeric cells with no Decimals setting are formatted
                                            ' through FormatSum with two decimals.
                                            cellValue = FormatSum(cellValue, 2)
                                        End If
                                    Else
                                        cellValue = CStr(cellValue)
                                    End If
                            End Select
                            If Err.Number Then cellValue = ""
                            On Error GoTo 0

                            ' Sudedam grupavimo sumas
                            If CBool(.Item("GroupBy")) Then
                                ' The group header is written only once per group value, the first
                                ' time the group column is met after a break.
                                If Not dctPrintedGroups.ContainsKey(strColName) Then
                                    dctPrintedGroups.Add(strColName, CStr(1))
                                    If boolNumbersG = True Then
                                        ' With numbering by groups, the row counter restarts at
                                        ' each new group header.
                                        lngRowNumber = 0
                                    End If
                                    If boolReport = True Then
                                        If OnlyGroupingRows Then
                                            ' With only grouping rows the header needs a new row
                                            ' first; otherwise the header uses the row already
                                            ' created and a fresh row is made after it for the
                                            ' detail values.
                                            tmpDataRow = RepeatRowReport(tmpDataRow, clsSection, "")
                                        End If
                                        oa = CInt(.Item("Alignment"))
                                        With tmpDataRow(strColName)
                                            .Value = cellValue
                                            Select Case oa
                                                Case HorizontalAlignment.Center
                                                    .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                                                Case HorizontalAlignment.Right
                                                    .Alignment = DataDynamics.ActiveReports.TextAlignment.Right
                                                Case Else
                                                    .Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                                            End Select
                                            .FontBold = True
                                            .Merge = &H3E7
                                        End With
                                        If Not OnlyGroupingRows Then
                                            tmpDataRow = RepeatRowReport(tmpDataRow, clsSection, "")
                                        End If
                                    Else
                                        If OnlyGroupingRows Then
                                            col2 = RepeatRowLV(col2, strColName)
                                        End If
                                        ' The header row carries no data row in its Tag, so code
                                        ' reading the Tag can tell headers from detail rows.
                                        col2.Tag = Nothing
                                        col2.UseItemStyleForSubItems = False
                                        With col2.SubItems(strColName)
                                            .Text = cellValue
                                            .Font = New Font(.Font, FontStyle.Bold)
                                        End With
                                        If Not OnlyGroupingRows Then
                                            col2 = RepeatRowLV(col2, "")
                                            ' The row number moved to the fresh detail row is
                                            ' cleared here; the numbering step below fills it.
                                            If boolNumbers = True Then col2.Text = ""
                                        End If
                                    End If
                                End If
                                ' Jeigu reikšmė ne pirmoje grupavimo reikšmėje, tai neraodmom
                                cellValue = " "
                                If boolFirstInRow Then boolFirstInRow = False
                                If boolFirst Then boolFirst = False
                                If Not dctNewGroupValues.ContainsKey(strColName) Then dctNewGroupValues.Add(strColName, CStr(0))
                                ' The count of detail rows in this group drives the more-than-one
                                ' check that decides whether a subtotal row is printed.
                                dctNewGroupValues.Item(strColName) = CStr(CDbl(dctNewGroupValues.Item(strColName)) + 1)
                            End If

                            ' Empty values are written as a single space, the same placeholder
                            ' used for blanked group cells.
                            If cellValue = "" Then cellValue = " "
                            ' Runs only for the first non-group column of each data row, so the
                            ' row number increments once per row even though it sits inside the
                            ' column loop; in OnlyGroupingRows mode no number is assigned.
                            If boolNotFirst AndAlso Not .Item("GroupBy") Then
                                If boolNumbers = True Then
                                    If Not OnlyGroupingRows Then
                                        lngRowNumber = lngRowNumber + 1
                                        If boolReport = True Then
                                            With tmpDataRow("RowNumber_")
                                                .Value = lngRowNumber
                                                .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                                            End With
                                        Else
                                            col2.Text = CStr(lngRowNumber)
                                        End If
                                    End If
                                End If
                                ' Detail list view items keep their source DataRow in Tag; when
                                ' only grouping rows are shown the Tag is cleared instead.
                                If Not boolReport AndAlso Not OnlyGroupingRows Then
                                    col2.Tag = dtr
                                ElseIf Not boolReport AndAlso Not col2 Is Nothing Then
                                    col2.Tag = Nothing
                                End If
                                boolNotFirst = False
                            End If

                            ' Detail values go to the current row only when detail rows are shown;
                            ' group columns here carry the blank placeholder set above.
                            If Not OnlyGroupingRows Then
                                If boolReport Then
                                    oa = CInt(.Item("Alignment"))
                                    With tmpDataRow(strColName)
                                        .Value = cellValue
                                        Select Case oa
                                            Case HorizontalAlignment.Center
                                                .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                                            Case HorizontalAlignment.Right
                                                .Alignment = DataDynamics.ActiveReports.TextAlignment.Right
                                            Case Else
                                                .Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                                        End Select
                                    End With
                                Else
                                    ' The first list view column is the item text itself, so a
                                    ' value for it goes to Text rather than to a subitem.
                                    If (lvwRows.Columns.Item(0).Name = strColName) Then
                                        col2.Text = CStr(cellValue)
                                    Else
                                        col2.SubItems(strColName).Text = CStr(cellValue)
                                    End If
                                End If
                            End If
                        End If

                        If (CBool(.Item("Total"))) Then
                            If Not boolWithoutTotalRow Then
                                ' Builds one "groupcolumn_totalcolumn|value" entry per group,
                                ' joined with "@", so every open group's subtotal for this column
                                ' is raised by the row's value.
                                strGroupRows = String.Empty
                                For Each nv In dctNewTotalValues.Keys
                                    arrKey = Split(CStr(nv), "_")
                                    If arrKey(0) = "#" Then
                                        nv = arrKey(1) & "_" & strColName
                                        If strGroupRows.Length > 0 Then strGroupRows = strGroupRows & "@"
                                        strGroupRows += nv & "|" & StringToNumber(dtr.Item(strColName).ToString)
                                    End If
                                Next
                                If strGroupRows.Length > 0 Then
                                    arrKey = Split(strGroupRows, "@")
                                    For intGroupIndex = 0 To UBound(arrKey)
                                        ' Suformuojam datasetą kuris lauktų totalų
                                        arrKeys = Split(CStr(arrKey(intGroupIndex)), "|")
                                        ' Subtotals are summed as Decimal and stored back as
                                        ' strings; the key must already exist in the dictionary
                                        ' because its current value is read first.
                                        dctNewTotalValues.Item(arrKeys(0)) = CStr(CDec(dctNewTotalValues.Item(arrKeys(0))) + CDec(arrKeys(1)))
                                    Next intGroupIndex
                                End If
                            End If

                            ' Suformuojam aggregavimo raktą
                            nv = "$_" & strColName
                            'Sudedam sumas į kolekciją
                            On Error Resume Next
                            Err.Clear()
                            ' The grand total under "$_" plus the column name is accumulated even
                            ' when OnlyTotalRow is set, since the final total row depends on it.
                            dctNewTotalValues.Item(CStr(nv)) = dctNewTotalValues.Item(CStr(nv)) + dtr.Item(strColName)
                            If Err.Number <> 0 Then
                                ' Any failure while adding shows the field name and abandons the
                                ' whole method, so neither the report nor the list view is
                                ' finished.
                                MsgBox("Klaida!" & vbCrLf & Err.Description & vbCrLf & "Field:" & strColName, MsgBoxStyle.Critical)
                                Exit Sub
                            End If
                            On Error GoTo 0
                        End If ' CBool(.Item("Total"))
                    End With
                Next
                ' After all columns are processed, each "#" key is overwritten with this row's
                ' group value; the next row's break check compares against these.
                If Not boolWithoutTotalRow Then
                    strGroupRows = String.Empty
                    'surandam totalinius laukus ir juos transformuojam į skirtingus
                    For Each nv In dctNewTotalValues.Keys
                        arrKey = Split(CStr(nv), "_")
                        If arrKey(0) = "#" Then
                            If strGroupRows.Length > 0 Then strGroupRows = strGroupRows & "@"
                            ' Dates are stored as short date strings, matching how the break check
                            ' converts the next row's value, so equal dates compare equal.
                            If dtr.Item(arrKey(1)).GetType.Name = "DateTime" Then
                                strGroupRows += nv & "|" & dtr.Item(arrKey(1)).ToShortDateString
                            Else
                                strGroupRows += nv & "|" & dtr.Item(arrKey(1))
                            End If
                        End If
                    Next
                    If strGroupRows.Length > 0 Then
                        arrKey = Split(strGroupRows, "@")
                        For intGroupIndex = 0 To UBound(arrKey)
                            ' Suformuojam datasetą kuris lauktų totalų
                            arrKeys = Split(CStr(arrKey(intGroupIndex)), "|")
                            dctNewTotalValues.Item(arrKeys(0)) = arrKeys(1)
                        Next intGroupIndex
                    End If
                End If
            Next
            ' Groups still open after the last row are closed with the same subtotal rule as a
            ' break, without resetting anything since no rows follow.
            If Not boolWithoutTotalRow Then
                For Each nv In dctNewTotalValues.Keys
                    arrKey = Split(CStr(nv), "_")
                    If arrKey(0) = "#" Then
                        boolIsAlreadyAdded = False
                        If dctPrintedGroups.ContainsKey(CStr(arrKey(1))) Then
                            boolIsAlreadyAdded = CDbl(dctNewGroupValues.Item(CStr(arrKey(1)))) > 1
                        End If
                        ' Jei yra grupės reikšmė ir ta grupavimo reikšmė jau buvo sudėta į pagrindinę lentelę
                        If boolTotalsExist And (boolIsAlreadyAdded Or OnlyGroupingRows) Then
                            'Tik grupavimo eilutėse grupavimo reikšmės turi būti totaliniai.
                            'Jei tik grupavimo eilutės, tai grupavimo ir einamos grupės totalines reikšmės!
                            AddTotalRowItem(clsSection, CStr(nv), CStr(arrKey(1)), dctNewTotalValues)
                        End If
                    End If
                Next
            End If
            ' The grand total row is added with empty group keys, after all subtotals, whenever
            ' any column is marked as total.
            If boolTotalsExist Then AddTotalRowItem(clsSection, "", "", dctNewTotalValues)
            col2 = Nothing
        End If

        If boolReport = True Then
            ' Sukuriame kita sekcija pvz summary priziniama
            clsSection = clsReport.Sections.Add(Catalogue.ReportSectionType.SingleRow, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
            ' The footer section gets an empty spacer row followed by the text of txtReportFooter.
            With clsSection.Rows
                .Row(String.Empty, DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
                .Row(txtReportFooter.Text, DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
            End With
            ' Atvaizduojam Report'ą
            If bExport2Excel Then
                ' Excel export and viewer display are alternatives; exactly one of them runs for a
                ' built report.
                clsReport.Export2Excel(False)
            Else
                ' The viewer is given the PDFExport option along with the show mode.
                clsReport.Show(rptViewer, False, clsActiveReport.enumOptions.Show, "PDFExport")
            End If
            clsReport = Nothing
        End If
    End Sub

#End Region

End Class
