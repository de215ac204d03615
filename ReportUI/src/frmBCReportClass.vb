' Turns the rows of arrSource into a grouped, subtotalled listing that is written either as report
' section rows or as ListView items, chosen by a boolReport flag. FillGroupRows drives the work;
' it keeps its running state in three local DataTables (current and previous group values, total
' column names, and per-level running totals) and passes them to FillGroupTotalFields,
' UpdateGroupFieldsValues, FillNewGroupRow, FillRowCount, FillTotalSums and FillGroupRowTotals in
' a fixed order for each source row. The other methods build filter parameter strings, the report
' header, sorted column lists and a dictionary of total keys, reading the ReportColumns2 table,
' the template tables and the lvwFilters list.
Imports BCBaseViews
Imports BCSystem2007
Imports DataDynamics.ActiveReports

Partial Public Class frmBCReport
    Inherits BCViews.BCBaseUC

#Region " Private Members "

#End Region

#Region " Private methods "
    ''' <summary>
    ''' Produces one display row per distinct run of group values, not one per source row: source
    ''' rows with unchanged group values only add to the sums. Example with groups A,B and total X
    ''' over rows (a1,b1,5),(a1,b1,3),(a1,b2,2),(a2,b1,4): rows a1/b1 with X=8 and a1/b2 with X=2, a
    ''' subtotal row for a1 with 10, row a2/b1 with 4 and a grand total of 14; a2 gets no subtotal
    ''' row because it holds only one inner group.
    ''' </summary>
    Private Sub FillGroupRows(ByVal boolReport As Boolean, _
                              ByVal lvwRows As ListView, _
                              ByVal arrSource As DataRow(), _
                              ByVal arrColumns As DataRow(), _
                              ByVal ReportSection As clsReportSection)

        Dim li As ListViewItem
        Dim SectionRow As clsSectionRow

        Dim ii As Integer
        Dim drSource As DataRow


        ' With no source rows nothing is emitted, not even the grand total row.
        If arrSource.Length = 0 Then Exit Sub

        Dim sGroupName As String
        Dim bBreakGroup As Boolean
        Dim bFirstRow As Boolean
        Dim bLastGroupField As Boolean

        Dim sPreviousGroupName As String
        Dim sCurrentGroupFieldName As String
        Dim drTemp As DataRow
        Dim arrCurrentGroupTotalFields As DataRow()

        Dim tblGroupFieldsValues As New DataTable

        With tblGroupFieldsValues.Columns
            .Add("Name", Type.GetType("System.String"))
            .Add("Value", Type.GetType("System.String"))
            .Add("PreviousValue", Type.GetType("System.String"))
            .Add("Alignment", Type.GetType("System.Int32"))
        End With
        ' Group fields keep the order of arrColumns, so row 0 is the outermost group and the last
        ' row the innermost.
        For Each drColumn As DataRow In arrColumns
            If CBool(drColumn.Item("GroupBy")) Then
                With tblGroupFieldsValues
                    .Rows.Add()
                    .Rows(.Rows.Count - 1).Item("Name") = drColumn.Item("Name")
                    .Rows(.Rows.Count - 1).Item("Value") = ""
                    .Rows(.Rows.Count - 1).Item("PreviousValue") = ""
                    .Rows(.Rows.Count - 1).Item("Alignment") = drColumn.Item("Alignment")
                End With
            End If
        Next
        ' Without a GroupBy column there is nothing to break on, so no rows and no totals are
        ' produced.
        If tblGroupFieldsValues.Rows.Count = 0 Then Exit Sub

        Dim tblTotalFields As New DataTable

        With tblTotalFields.Columns
            .Add("Name", Type.GetType("System.String"))
        End With

        For Each drColumn As DataRow In arrColumns
            With tblTotalFields
                If CBool(drColumn.Item("Total")) Then
                    .Rows.Add()
                    .Rows(.Rows.Count - 1).Item("Name") = drColumn.Item("Name")
                End If
            End With
        Next

        ' Holds one running total per group level and total column; GroupName '' is the grand
        ' total level.
        Dim tblTotals As New DataTable

        With tblTotals.Columns
            .Add("GroupName", Type.GetType("System.String"))
            .Add("Name", Type.GetType("System.String"))
            .Add("Value", Type.GetType("System.Decimal"))
            .Add("RowCount", Type.GetType("System.Int32"))
            .Add("Alignment", Type.GetType("System.Int32"))
            .Add("Decimals", Type.GetType("System.Int32"))
            .Add("DecimalsAll", Type.GetType("System.Int32"))
        End With

        FillGroupTotalFields(tblGroupFieldsValues, arrColumns, tblTotals)

        ' The first group change in the loop only opens a group; there is no earlier group yet
        ' whose totals could be written.
        bBreakGroup = True
        For Each drSource In arrSource

            ' Returns the outermost group field whose value differs from the previous source row,
            ' or an empty string when all match; the previous values are kept in PreviousValue for
            ' the subtotal labels below.
            sGroupName = UpdateGroupFieldsValues(tblGroupFieldsValues, drSource)
            If sGroupName.Length > 0 Then
                If Not bBreakGroup Then
                    bFirstRow = True
                    ' Closes groups from the innermost level outward, stopping after the level
                    ' that changed, so outer levels keep accumulating.
                    For ii = tblGroupFieldsValues.Rows.Count To 1 Step -1

                        drTemp = tblGroupFieldsValues.Rows(ii - 1)

                        sCurrentGroupFieldName = drTemp.Item("Name")
                        bLastGroupField = False

                        arrCurrentGroupTotalFields = tblTotals.Select("GroupName = '" & sCurrentGroupFieldName & "'")
                        If arrCurrentGroupTotalFields.Length > 0 Then

                            ' The innermost level gets no subtotal row of its own; its totals are
                            ' written onto the row opened at the last group change.
                            If Not bFirstRow Then
                                'Värtused bold üks grupp tagant
                                If arrCurrentGroupTotalFields(0).Item("RowCount") > 1 Then
                                    ' In report mode the subtotal row repeats the previous values
                                    ' of all outer group fields so that it is readable without the
                                    ' rows above it.
                                    If boolReport Then
                                        SectionRow = NewRowReport(ReportSection)
                                        For Each dr As DataRow In tblGroupFieldsValues.Rows
                                            If dr.Item("Name") = sCurrentGroupFieldName Then Exit For
                                            SectionRow.Item(dr.Item("Name")).Value = dr.Item("PreviousValue")
                                        Next

                                        With SectionRow.Item(sCurrentGroupFieldName)
                                            .Value = drTemp.Item("PreviousValue") & ", viso:"
                                            .Alignment = drTemp.Item("Alignment")
                                            .FontBold = True
                                        End With

                                    Else
                                        li = NewRowLV()
                                        li.Tag = Nothing
                                        li.SubItems(sCurrentGroupFieldName).Text = drTemp.Item("PreviousValue") & ", viso:"
                                        li.UseItemStyleForSubItems = False
                                        li.SubItems(sCurrentGroupFieldName).ForeColor = Color.Blue
                                    End If
                                Else
                                    ' A level that covered at most one inner group gets no
                                    ' subtotal row and its totals are skipped, since they would
                                    ' equal the row already shown.
                                    bLastGroupField = True
                                End If
                            End If
                            If Not bLastGroupField Then
                                ' For the innermost level bFirstRow is True, so the totals are
                                ' written plainly; for outer levels they go onto the new subtotal
                                ' row in bold (report) or blue (list).
                                FillGroupRowTotals(boolReport, bFirstRow, arrCurrentGroupTotalFields, li, SectionRow)
                            End If

                            ' Resetting after output starts the next group of this level from
                            ' zero; levels outside the changed one are not reset.
                            For Each drTotal As DataRow In arrCurrentGroupTotalFields
                                drTotal.Item("Value") = 0
                                drTotal.Item("RowCount") = 0
                            Next
                        End If

                        bFirstRow = False

                        If sGroupName = sCurrentGroupFieldName Then Exit For
                    Next
                End If

                ' The first display row is only created once the group values actually change from
                ' their initial empty strings, so a leading row whose group values all turn into
                ' empty strings adds to the sums without opening a group.
                bBreakGroup = False

                If boolReport Then
                    SectionRow = NewRowReport(ReportSection)
                Else
                    li = NewRowLV()
                    li.Tag = Nothing
                End If

                ' SectionRow and li now point to this new row; the innermost totals are written
                ' into it when this group later closes.
                FillNewGroupRow(boolReport, tblGroupFieldsValues, li, SectionRow)
                ' Counts display rows, not source rows, which is what the RowCount > 1 tests above
                ' compare against.
                FillRowCount(tblTotalFields, tblTotals)

            End If
            ' Runs for every source row, whether or not a group changed, so every level sums all
            ' its rows.
            FillTotalSums(tblTotalFields, tblTotals, drSource)
        Next

        ' Closes every open level after the last source row; unlike the loop above it does not
        ' stop early, because all groups end here.
        bFirstRow = True
        For ii = tblGroupFieldsValues.Rows.Count To 1 Step -1

            drTemp = tblGroupFieldsValues.Rows(ii - 1)

            sCurrentGroupFieldName = drTemp.Item("Name")
            bLastGroupField = False

            arrCurrentGroupTotalFields = tblTotals.Select("GroupName = '" & sCurrentGroupFieldName & "'")

            If Not bFirstRow AndAlso arrCurrentGroupTotalFields.Length > 0 Then
                'Värtused bold üks grupp tagant
                If arrCurrentGroupTotalFields(0).Item("RowCount") > 1 Then
                    If boolReport Then
                        SectionRow = NewRowReport(ReportSection)
                        For Each dr As DataRow In tblGroupFieldsValues.Rows
                            If dr.Item("Name") = sCurrentGroupFieldName Then Exit For
                            SectionRow.Item(dr.Item("Name")).Value = dr.Item("PreviousValue")
                        Next

                        With SectionRow.Item(sCurrentGroupFieldName)
                            .Value = drTemp.Item("PreviousValue") & ", viso:"
                            .Alignment = drTemp.Item("Alignment")
                            .FontBold = True
                        End With

                    Else
                        li = NewRowLV()
                        li.Tag = Nothing
                        li.SubItems(sCurrentGroupFieldName).Text = drTemp.Item("PreviousValue") & ", viso:"
                        li.UseItemStyleForSubItems = False
                        li.SubItems(sCurrentGroupFieldName).ForeColor = Color.Blue
                    End If
                Else
                    bLastGroupField = True
                End If
            End If
            If Not bLastGroupField Then
                FillGroupRowTotals(boolReport, bFirstRow, arrCurrentGroupTotalFields, li, SectionRow)
            End If

            bFirstRow = False
        Next

        ' The grand total label goes into the outermost group column, which is free on this row.
        sPreviousGroupName = tblGroupFieldsValues.Rows(0).Item("Name")
        If boolReport Then
            SectionRow = NewRowReport(ReportSection)

            With SectionRow.Item(sPreviousGroupName)
                .Value = "Iš viso:"
                .Alignment = tblGroupFieldsValues.Rows(0).Item("Alignment")
                .FontBold = True
            End With

        Else
            li = NewRowLV()
            li.Tag = Nothing
            li.UseItemStyleForSubItems = False
            With li.SubItems(sPreviousGroupName)
                .Text = "Iš viso:"
                .Font = New Font(.Font, FontStyle.Bold)
            End With
        End If
        ' Takes the totals added with an empty GroupName; these were never reset, so they cover
        ' every source row. bFirstRow is False here, so the values are bold in both modes.
        arrCurrentGroupTotalFields = tblTotals.Select("GroupName = ''")
        FillGroupRowTotals(boolReport, bFirstRow, arrCurrentGroupTotalFields, li, SectionRow, True)
    End Sub

    ''' <summary>
    ''' Adds one to RowCount for every level of every total field; FillGroupRows calls it once per
    ''' new display row, so each level counts the inner groups since its last reset.
    ''' </summary>
    Private Sub FillRowCount(ByVal dtTotalFields As DataTable, ByVal dtTotals As DataTable)

        Dim sFieldName As String

        Dim arrTotals As DataRow()

        For Each dr As DataRow In dtTotalFields.Rows
            sFieldName = dr.Item("Name")
            arrTotals = dtTotals.Select("Name = '" & sFieldName & "'")
            For Each drTotals As DataRow In arrTotals
                drTotals("RowCount") += 1
            Next
        Next

    End Sub

    ''' <summary>
    ''' Adds the source row's value of each total field to the matching row of every level;
    ''' NullToDec turns a missing value into a number before adding.
    ''' </summary>
    Private Sub FillTotalSums(ByVal dtTotalFields As DataTable, ByVal dtTotals As DataTable, ByVal SourceRow As DataRow)

        Dim sFieldName As String
        Dim decValue As Decimal

        Dim arrTotals As DataRow()


        For Each dr As DataRow In dtTotalFields.Rows
            sFieldName = dr.Item("Name")

            decValue = NullToDec(SourceRow(sFieldName))

            arrTotals = dtTotals.Select("Name = '" & sFieldName & "'")
            For Each drTotals As DataRow In arrTotals
                drTotals("Value") += decValue
            Next
        Next

    End Sub

    ''' <summary>
    ''' In report mode every group value is written on each row; in list mode only the fields from
    ''' the first changed one inward are filled, so unchanged outer values stay blank and the list
    ''' reads like a tree.
    ''' </summary>
    Private Sub FillNewGroupRow(ByVal boolReport As Boolean, ByVal dtGroupFieldsValues As DataTable, ByVal LI As ListViewItem, ByVal SectionRow As clsSectionRow)

        Dim bRowChanged As Boolean = False
        Dim sFieldName As String

        For Each dr As DataRow In dtGroupFieldsValues.Rows
            sFieldName = dr.Item("Name")
            If boolReport Then
                With SectionRow.Item(sFieldName)
                    .Value = dr.Item("Value")
                    .Alignment = dr.Item("Alignment")
                End With
            Else
                ' Once one field differs, all fields after it are written too, even if equal to
                ' their previous value, because they belong to a new outer group.
                If bRowChanged Or dr.Item("Value") <> dr.Item("PreviousValue") Then
                    LI.SubItems(sFieldName).Text = dr.Item("Value").ToString
                    bRowChanged = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The bLastGroupField parameter receives the caller's bFirstRow flag: True leaves the
    ''' innermost totals unstyled, while False makes them bold in reports and blue in the list
    ''' unless bBold asks for a bold font.
    ''' </summary>
    Private Sub FillGroupRowTotals(ByVal boolReport As Boolean, _
    ByVal bLastGroupField As Boolean, ByVal arrTotals As DataRow(), _
    ByVal LI As ListViewItem, ByVal SectionRow As clsSectionRow, Optional ByVal bBold As Boolean = False)
        Dim sName As String
        Dim iDec As Integer
        Dim sTotal As String

        For Each dr As DataRow In arrTotals
            sName = dr.Item("Name")
            iDec = dr.Item("Decimals")
            ' A positive DecimalsAll uses FormatSum; otherwise FormatNumber rounds to the column's
            ' decimals without thousands separators.
            If dr.Item("DecimalsAll") > 0 Then
                sTotal = FormatSum(NullToDec(dr.Item("Value")), iDec)
            Else
                sTotal = FormatNumber(NullToDec(dr.Item("Value")), iDec, TriState.UseDefault, TriState.UseDefault, TriState.False)
            End If

            If boolReport Then
                With SectionRow.Item(sName)
                    .Value = sTotal
                    .Alignment = dr.Item("Alignment")
                    If Not bLastGroupField Then
                        .FontBold = True
                    End If
                End With
            Else
                LI.SubItems(sName).Text = sTotal
                If bBold Then
                    With LI.SubItems(sName)
                        .Font = New Font(.Font, FontStyle.Bold)
                    End With
                ElseIf Not bLastGroupField Then
                    LI.SubItems(sName).ForeColor = Color.Blue
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Dates are compared as short date strings so that the time part does not split a group; other
    ''' values use ToString, which makes a null compare like an empty string.
    ''' </summary>
    Private Function UpdateGroupFieldsValues(ByVal dtGroupFieldsValues As DataTable, ByVal SourceRow As DataRow) As String

        UpdateGroupFieldsValues = ""

        Dim sFieldName As String
        Dim bGroupChanged As Boolean = False
        Dim sSourceValue As String

        For Each dr As DataRow In dtGroupFieldsValues.Rows
            sFieldName = dr.Item("Name")
            dr.Item("PreviousValue") = dr.Item("Value")
            If SourceRow(sFieldName).GetType().Name = "DateTime" Then
                sSourceValue = SourceRow(sFieldName).ToShortDateString
            Else
                sSourceValue = SourceRow(sFieldName).ToString
            End If
            If dr.Item("Value") <> sSourceValue Then
                ' Only the first changed field is returned, which is the outermost one given the
                ' table's order, but every field still gets its Value and PreviousValue updated.
                If Not bGroupChanged Then UpdateGroupFieldsValues = sFieldName
                bGroupChanged = True
            End If
            dr.Item("Value") = sSourceValue
        Next

    End Function

    ''' <summary>
    ''' The loop runs Count+1 times: i = 0 creates the grand total level with GroupName '', and i =
    ''' k the level of the k-th group field. Two group fields and three total columns give nine
    ''' rows.
    ''' </summary>
    Private Sub FillGroupTotalFields(ByVal dtGroupFieldsValues As DataTable, ByVal arrColumns As DataRow(), ByVal dtTotals As DataTable)

        Dim sFieldName As String
        For i As Integer = 0 To dtGroupFieldsValues.Rows.Count

            If i = 0 Then
                sFieldName = ""
            Else
                sFieldName = dtGroupFieldsValues.Rows(i - 1).Item("Name")
            End If

            For Each drColumn As DataRow In arrColumns
                With dtTotals
                    If CBool(drColumn.Item("Total")) Then
                        .Rows.Add()
                        .Rows(.Rows.Count - 1).Item("GroupName") = sFieldName
                        .Rows(.Rows.Count - 1).Item("Name") = drColumn.Item("Name")
                        .Rows(.Rows.Count - 1).Item("Value") = 0
                        .Rows(.Rows.Count - 1).Item("RowCount") = 0
                        ' A column without a decimals setting is shown with two decimals.
                        If IsDBNull(drColumn.Item("Decimals")) Then
                            .Rows(.Rows.Count - 1).Item("Decimals") = 2
                        Else
                            .Rows(.Rows.Count - 1).Item("Decimals") = drColumn.Item("Decimals")
                        End If
                        .Rows(.Rows.Count - 1).Item("DecimalsAll") = Null2Int(drColumn.Item("DecimalsAll"))
                        .Rows(.Rows.Count - 1).Item("Alignment") = drColumn.Item("Alignment")
                    End If
                End With
            Next
        Next

    End Sub

    ''' <summary>
    ''' Resets the dictionary entries built by PrepareTotals under keys of the form group_total, for
    ''' every group named in the '@'-separated list and every Total column.
    ''' </summary>
    Private Sub ClearGroupTotals(ByVal GroupNameList As String, ByVal dictTotals As Dictionary(Of String, String))

        If GroupNameList.Length = 0 Then Exit Sub

        Dim arrGroupNames As String() = Split(GroupNameList, "@")

        Dim arrTotals As DataRow() = BCObjectUIO.Ds.Tables("ReportColumns2").Select("Total = 1", Nothing, DataViewRowState.CurrentRows)

        For i As Integer = 0 To UBound(arrGroupNames)
            For Each drTotal As DataRow In arrTotals

                dictTotals.Item(arrGroupNames(i) & "_" & drTotal.Item("Name")) = 0

            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds a comma-separated list of quoted filter values, one entry per template filter that
    ''' has items in lvwFilters, matched by the item Tag against the filter ID. Filters with flag 1
    ''' or 6 join all their values inside one pair of quotes, so values 10 and 20 of one filter and
    ''' X of another give '10,20','X'.
    ''' </summary>
    Private Function GetParametersList() As String
        Dim currLVI As ListViewItem
        Dim sFilterValue As String
        Dim sList As String = String.Empty

        If dtTemplateFilters Is Nothing Then Return String.Empty

        For Each drTemp As DataRow In dtTemplateFilters.Rows
            With drTemp
                ' These are class-level fields, so after the call they hold the values of the last
                ' template filter row.
                mTemplateID = .Item("ID")
                mSortOrder = Null2Int(.Item("ParOrder"))
                mFilterName = .Item("Name")
                mRelatedOID = .Item("RelatedOID").ToString
                mFilterCaption = .Item("FilterCaption").ToString
                mStandardFlag = Null2Int(.Item("StandardFlag"))
            End With


            sFilterValue = String.Empty


            For Each currLVI In lvwFilters.Items
                If currLVI.Tag = mTemplateID Then
                    With currLVI.SubItems(2)
                        mFilterPreview = .Text.ToString
                        mFilterValue = .Tag.ToString
                    End With

                    If mStandardFlag = 1 Or mStandardFlag = 6 Then

                        If sFilterValue.Length = 0 Then
                            sFilterValue = "'"
                        Else
                            sFilterValue = sFilterValue & ","
                        End If
                        sFilterValue = sFilterValue & mFilterValue
                    ElseIf mStandardFlag = 2 And (mFilterValue.Length > 0) Then
                        ' Flag 2 values are converted through GetPeriod, limited to the range from
                        ' 1900 to 2999, and its FilterValue is used in place of the raw value.
                        sFilterValue = sFilterValue & "'" + GetPeriod(mFilterValue, Catalogue.enumPeriod.PO_Today, 0, #1/1/1900#, #12/31/2999#).FilterValue
                    Else
                        sFilterValue = sFilterValue & "'" + mFilterValue
                    End If
                End If
            Next

            ' A filter with no matching ListView items adds nothing; one whose item value is empty
            ' still adds an empty quoted entry.
            If sFilterValue.Length > 0 Then
                If sList.Length > 0 Then sList = sList & ","
                sList = sList & sFilterValue & "'"
            End If

        Next
        currLVI = Nothing

        ' When the object's CheckUserPermissions field is nonzero, the current user name is
        ' appended as one more quoted parameter.
        If Null2Int(BCObjectUIO.Fields("CheckUserPermissions")) Then
            sList = sList & ",'" & BCObjectUIO.BCSettings.UserSettings.Name & "'"
        End If

        GetParametersList = sList
    End Function

    ''' <summary>
    ''' Returns two quotes when the table is missing or has no row for the filter name. Flags 1 and
    ''' 6 join all matching values inside one pair of quotes; flag 2 and other flags use only the
    ''' first matching row.
    ''' </summary>
    Private Function GetFilterValue(ByVal dtColumns As DataTable, ByVal StandardFlag As Integer, ByVal sFilterName As String) As String

        GetFilterValue = "''"
        If dtColumns Is Nothing Then Exit Function

        Dim arrFilters As DataRow() = dtColumns.Select("Name = '" & sFilterName & "'")

        If arrFilters.Length = 0 Then Exit Function


        GetFilterValue = ""
        Dim sFilterValue As String
        For Each drFilter As DataRow In arrFilters

            sFilterValue = drFilter.Item("Value").ToString
            If StandardFlag = 1 Or StandardFlag = 6 Then
                If GetFilterValue.Length = 0 Then
                    GetFilterValue = "'"
                Else
                    GetFilterValue = GetFilterValue & ","
                End If
                GetFilterValue = GetFilterValue & sFilterValue
            ElseIf StandardFlag = 2 Then
                GetFilterValue = GetFilterValue & "'" & GetPeriod(sFilterValue, Catalogue.enumPeriod.PO_Today, 0, #1/1/1900#, #12/31/2999#).FilterValue
                Exit For
            Else
                GetFilterValue = GetFilterValue & "'" & sFilterValue
                Exit For
            End If
        Next
        GetFilterValue = GetFilterValue & "'"

    End Function

    ''' <summary>
    ''' Every path returns dtSource unchanged; the checks only decide whether GetBCObject is called
    ''' with the ActionsFOID of the first template column row.
    ''' </summary>
    Private Function RefreshReportSource(ByVal dtSource As DataTable) As DataTable

        If dtTemplateColumns Is Nothing Then Return dtSource
        If dtSource.Rows.Count = 0 Then Return dtSource
        If dtTemplateColumns.Rows.Count = 0 Then Return dtSource

        Dim sActionsFieldOID As String
        Dim sMethod As String

        With dtTemplateColumns.Rows(0)
            sActionsFieldOID = .Item("ActionsFOID").ToString
            sMethod = .Item("ActionsMethod").ToString
        End With

        If sActionsFieldOID.Length <> 8 Or sMethod.Length = 0 Then Return dtSource

        Dim bcoSource As BCSystem2007.BCObjectUIO
        bcoSource = BCObjectUIO.GetBCObject(sActionsFieldOID)
        If bcoSource Is Nothing Then Return dtSource

        RefreshReportSource = dtSource
    End Function

    ''' <summary>
    ''' Returns the names of ReportColumns2 rows marked OrderBy, in Position order and separated by
    ''' commas, or an empty string when none is marked.
    ''' </summary>
    Private Function GetSortedColumnList() As String
        Dim dr As DataRow

        GetSortedColumnList = ""
        For Each dr In BCObjectUIO.Ds.Tables("ReportColumns2").Select("OrderBy = 1", "Position", DataViewRowState.CurrentRows)
            If GetSortedColumnList.Length > 0 Then
                GetSortedColumnList = GetSortedColumnList & ","
            End If
            GetSortedColumnList = GetSortedColumnList & dr.Item("Name").ToString
        Next

    End Function

    ''' <summary>
    ''' Writes the object's name as a right-aligned title and a blank line, then, unless
    ''' PrintSettings is 0 or null, one line per filter row listing the filter values shown in
    ''' lvwFilters.
    ''' </summary>
    Private Sub ReportHeader(ByVal ReportSection As clsReportSection)

        Dim sFieldCaption As String = ""
        Dim sFilterValue As String = ""
        Dim sRowFilterValues As String = ""
        Dim li As ListViewItem
        Dim lRowNumber As Long = 0

        ReportSection.Rows.Row(BCObjectUIO.Fields("Name"), TextAlignment.Right, 12, True, True, False)
        ReportSection.Rows.Row("", TextAlignment.Left, 0, False, False, False)

        If Not IsDBNull(BCObjectUIO.Fields("PrintSettings")) Then
            If BCObjectUIO.Fields("PrintSettings") = 0 Then Exit Sub

            ' Items are grouped by their Tag: a new Tag flushes the line built so far and starts a
            ' new one with its caption. Items (1,Warehouse,A), (1,'',B), (2,Client,C) give the
            ' lines Warehouse: A, B and Client: C.
            For Each li In lvwFilters.Items
                sFieldCaption = LTrim(li.SubItems(1).Text)
                sFilterValue = LTrim(li.SubItems(2).Text)
                If sFilterValue.Length > 0 Then
                    ' lRowNumber starts at 0, so a first item whose Tag is 0 starts no caption
                    ' prefix.
                    If lRowNumber <> li.Tag Then
                        If sRowFilterValues.Length > 0 Then
                            ReportSection.Rows.Row(sRowFilterValues, TextAlignment.Left, 0, False, False, False)
                        End If
                        sRowFilterValues = sFieldCaption & ": "
                    End If
                    ' A blank caption marks another value of the same filter, so it is separated
                    ' from the previous value by a comma.
                    If sFieldCaption.Length = 0 Then sRowFilterValues = sRowFilterValues & ", "
                    sRowFilterValues = sRowFilterValues & sFilterValue
                    lRowNumber = li.Tag
                End If
            Next
            If sRowFilterValues.Length > 0 Then ReportSection.Rows.Row(sRowFilterValues, TextAlignment.Left, 0, False, False, False)
            ReportSection.Rows.Row("", TextAlignment.Left, 0, False, False, False)

        End If

    End Sub

    ''' <summary>
    ''' Looks up the first template column with this name and returns its FilterCaption, or an empty
    ''' string when the template table is missing or has no such row.
    ''' </summary>
    Private Function GetFieldCaption(ByVal FieldName As String) As String

        If dtTemplateColumns Is Nothing Then Return ""

        Dim arrFilters As DataRow() = dtTemplateColumns.Select("Name = '" & FieldName & "'")

        If arrFilters.Length = 0 Then Return ""

        Return arrFilters(0).Item("FilterCaption").ToString

    End Function

    ''' <summary>
    ''' Returns the StandardFlag of the first template column with this name as a parameter type, or
    ''' PT_None when there is no template table or no such row.
    ''' </summary>
    Private Function GetFieldType(ByVal FieldName As String) As Catalogue.enumParameterType

        If dtTemplateColumns Is Nothing Then Return Catalogue.enumParameterType.PT_None

        Dim arrFilters As DataRow() = dtTemplateColumns.Select("Name = '" & FieldName & "'")

        If arrFilters.Length = 0 Then Return Catalogue.enumParameterType.PT_None

        Return arrFilters(0).Item("StandardFlag")

    End Function

    ''' <summary>
    ''' Keys are group_total for each pair of group and total column (only when both kinds exist,
    ''' starting at 0), #_group for each group column and $_total for each total column. Column
    ''' names must be unique, because Dictionary.Add throws on a repeated key.
    ''' </summary>
    Private Function PrepareTotals() As Dictionary(Of String, String)

        Dim Totals As New Dictionary(Of String, String)

        Dim GroupBy As DataRow() = BCObjectUIO.Ds.Tables("ReportColumns2").Select("GroupBy = 1", "Position", DataViewRowState.CurrentRows)
        Dim Total As DataRow() = BCObjectUIO.Ds.Tables("ReportColumns2").Select("Total = 1", "Position", DataViewRowState.CurrentRows)

        If GroupBy.Length > 0 And Total.Length > 0 Then
            For Each drGroup As DataRow In GroupBy
                For Each drTotal As DataRow In Total
                    Totals.Add(drGroup.Item("Name") & "_" & drTotal.Item("Name"), 0)
                Next
            Next
        End If
        If GroupBy.Length > 0 Then
            ' Group and total keys are added in reverse Position order, innermost group first.
            For i As Integer = UBound(GroupBy) To 0 Step -1
                Totals.Add("#_" & GroupBy(i).Item("Name"), "-0.000000001")
            Next
        End If
        If Total.Length > 0 Then
            For i As Integer = UBound(Total) To 0 Step -1
                Totals.Add("$_" & Total(i).Item("Name"), 0)
            Next
        End If

        Return Totals

    End Function
#End Region

End Class
