' Shows and edits the settings of one report object held in BCObjectUIO. On load it removes
' optional tabs, embeds the filter control and additional-settings control that BCObjectUIO
' supplies, and fills the column list view and print controls from BCObjectUIO.Fields and the
' column table. While the user edits, control events go to ValidateInput or EnableSaveButton,
' which enable btnSave from the required-filter flag; the boolChanging flag silences those
' handlers while controls are filled from code. Save raises the update events, then writes list
' rows into ReportColumns3 and print controls into Fields. Each close checks required filters and
' raises ReportSettingsClosed.
#Region "Imports directives"
Imports BCBaseViews
Imports BCSystem2007

#End Region

Public Class frmReport3Settings

#Region "Declarations"
    ''' <summary>
    ''' Must be assigned before the form is shown, because the Load handler and every fill method
    ''' read it directly with no Nothing check.
    ''' </summary>
    Public BCObjectUIO As BCReport3UIO
    ''' <summary>
    ''' Raised from onReportSettingClosed on every close, whether Save was pressed or not;
    ''' EnableFilling is False when a required filter has no value row.
    ''' </summary>
    Public Event ReportSettingsClosed(ByVal EnableFilling As Boolean)
    ''' <summary>
    ''' Declared WithEvents so Filter_ValueChanged receives ValueChanged; GetFilter assigns it once
    ''' during InitForm.
    ''' </summary>
    Private WithEvents Filter As ucBaseFilter
    ''' <summary>
    ''' Raised first in btnSave_Click, before any column or print setting is written, so subscribers
    ''' can push filter values into BCObjectUIO.
    ''' </summary>
    Public Event UpdatingParameters()
    Public Event UpdatingAdditionalSettings()
    ''' <summary>
    ''' Starts True, so a filter that neither implements ICommonSettings nor raises its events never
    ''' blocks Save; filter events overwrite it later.
    ''' </summary>
    Dim _IsAllRequiredValueSetted As Boolean = True
#End Region

#Region "Init form"

    ''' <summary>
    ''' Removing the pages takes them out of the TabControl; GetAdditionalSettings repeats the
    ''' ShowSettingsTab test so it does not fill a page that is gone.
    ''' </summary>
    Private Sub frmReport3Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If BCObjectUIO.ShowSettingsTab = False Then tbCommonSettings.TabPages.Remove(tbExtraSettings)
        If BCObjectUIO.showPrintSettingsTab = False Then tbCommonSettings.TabPages.Remove(tbPrintSettings)
        InitForm()
    End Sub

    ''' <summary>
    ''' boolChanging stays True for the whole fill, so control events raised by setting values do
    ''' not enable Save; the dialog always opens with Save disabled until the user changes
    ''' something.
    ''' </summary>
    Private Sub InitForm()
        boolChanging = True
        GetFilter()
        FillColumnSettings()
        FillPrintSettings()

        ' When total-line settings are hidden, the box is also forced unchecked, so
        ' UpdatePrintSettings then stores Unchecked for OnlyTotalRow.
        If BCObjectUIO.ShowTotallineSettings Then
            chkOnlyTotalRow.Enabled = True
        Else
            chkOnlyTotalRow.Checked = False
            chkOnlyTotalRow.Enabled = False
        End If

        ' dtColumns is set by FillColumnSettings above, so this test must come after it; without a
        ' GroupBy column, grouping options stay disabled.
        If dtColumns IsNot Nothing AndAlso dtColumns.Columns.Contains("GroupBy") Then
            chkOnlyGroupingRows.Enabled = True
            cmbGroupMode.Enabled = True
        Else
            chkOnlyGroupingRows.Enabled = False
            cmbGroupMode.Enabled = False
        End If
        GetAdditionalSettings()


        btnSave.Enabled = False
        boolChanging = False
    End Sub
#End Region

#Region "Print settings"

    ''' <summary>
    ''' Seeds the dialog from the current text boxes; if txtFontSize is not numeric, CDec throws,
    ''' the exception is swallowed and the dialog never opens.
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim sFontName As String = txtFontName.Text
        Dim dFontSize As Decimal
        Try
            dFontSize = CDec(txtFontSize.Text)
            With FontDialog1
                .Font = New Font(sFontName, CSng(dFontSize))
                .MinSize = 6
                .MaxSize = 14
                .ShowColor = False
                .ShowEffects = False
                .FontMustExist = True
                If .ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                    txtFontName.Text = .Font.Name
                    ' The name box previews the chosen face and style at a fixed 9 points so it
                    ' stays readable whatever size was picked.
                    txtFontName.Font = New Font(.Font.Name, 9, .Font.Style)
                    ' Decimal Math.Round uses banker's rounding: a chosen 11.25 becomes "11" and
                    ' 10.5 becomes "10".
                    txtFontSize.Text = CStr(Math.Round(Convert.ToDecimal(.Font.Size.ToString()), 0))
                    ValidateInput()
                End If
            End With
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' FormClosed fires for Save, cancel and the window close button alike, so the required-filter
    ''' check and event run on every close.
    ''' </summary>
    Private Sub frmReport3Settings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        onReportSettingClosed()
    End Sub

#End Region

#Region "Filter settings"

    ''' <summary>
    ''' DirectCast throws if GetReportFilter returns anything but a ucBaseFilter. Errors from
    ''' attaching the control to tbFilters are swallowed, and docking still runs afterwards.
    ''' </summary>
    Private Sub GetFilter()
        Filter = DirectCast(BCObjectUIO.GetReportFilter, ucBaseFilter)
        If TypeOf Filter Is ucStandardParameters Then
            ' ucStandardParameters report their required-value state through FilterSelected
            ' instead of ValueChanged, so both paths end in filter_FilterSelected or
            ' Filter_ValueChanged updating the flag.
            AddHandler CType(Filter, ucStandardParameters).FilterSelected, AddressOf filter_FilterSelected
            btnSave.Enabled = False
        End If
        Try
            Filter.ParentControl = Me
            tbFilters.Controls.Add(Filter)
        Catch ex As Exception
        End Try
        Filter.Dock = DockStyle.Fill
        ' TryCast gives Nothing for filters without ICommonSettings, leaving the flag at its True
        ' default.
        Dim CommonSettings As ICommonSettings = TryCast(Filter, ICommonSettings)


        If Not CommonSettings Is Nothing Then
            _IsAllRequiredValueSetted = CommonSettings.IsAllRequiredValueSetted
        End If



    End Sub
#End Region

#Region "Save Settings"

    ''' <summary>
    ''' The events run first so subscribers can update BCObjectUIO before the local tables are
    ''' written. Close then fires FormClosed, so onReportSettingClosed checks the values that were
    ''' just saved.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        RaiseEvent UpdatingParameters()
        If BCObjectUIO.ShowSettingsTab = True Then
            RaiseEvent UpdatingAdditionalSettings()
        End If
        UpdateColumnTable()
        UpdatePrintSettings()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' txtFontSize must hold an integer text within Int16 range, or Convert.ToInt16 throws. Check
    ''' states are stored as their enum numbers: Unchecked 0, Checked 1, Indeterminate 2.
    ''' </summary>
    Private Sub UpdatePrintSettings()
        With BCObjectUIO.Fields
            .Item("FontSize") = Convert.ToInt16(txtFontSize.Text)
            .Item("FontName") = txtFontName.Text
            .Item("TopMargin") = udMarginTop.Value
            .Item("LeftMargin") = udMarginLeft.Value
            .Item("RightMargin") = udMarginRight.Value
            .Item("BottomMargin") = udMarginBottom.Value
            .Item("GridLinesVer") = CInt(chkGridlinesVer.CheckState)
            .Item("GridLinesHor") = CInt(chkGridlinesHor.CheckState)
            .Item("UserSignature") = chkUserSignature.Checked
            ' Two boxes map to one of three Catalogue values: date off gives NoDate, date on with
            ' time off gives CurrentDate, and both on give CurrentDate_Time. The CheckedChanged
            ' handlers ensure that time is never on while date is off.
            If chkCreationDate.Checked Then
                If chkCreationTime.Checked Then
                    .Item("CreationDateTime") = Catalogue.ReportCreationDate.CurrentDate_Time
                Else
                    .Item("CreationDateTime") = Catalogue.ReportCreationDate.CurrentDate
                End If
            Else
                .Item("CreationDateTime") = Catalogue.ReportCreationDate.NoDate
            End If
            .Item("OnlyGroupingRows") = CInt(chkOnlyGroupingRows.CheckState)
            .Item("GroupMode") = cmbGroupMode.SelectedIndex
            .Item("OnlyTotalRow") = chkOnlyTotalRow.CheckState
            ' With nothing selected, the stored PageNumbering value is kept as it was.
            If Not cmbPageNumbering.SelectedItem Is Nothing Then
                .Item("PageNumbering") = cmbPageNumbering.SelectedIndex
            End If
            .Item("DocumentExportTemplateOIDR") = txtSTemplate.SelectedOIDR
            .Item("ReportFooter") = txtReportFooter.Text
            .Item("PrintSettings") = chkPrintSettings.CheckState
        End With

    End Sub

    ''' <summary>
    ''' On Error Resume Next skips any line that fails, for example a cast of a DBNull field. That
    ''' control then keeps its designer value, and the lines after it still run; IsNull checks
    ''' supply defaults for the fields that are often empty.
    ''' </summary>
    Private Sub FillPrintSettings()
        'Print settings tab
        On Error Resume Next
        With BCObjectUIO.Fields
            txtFontSize.Text = CType(.Item("FontSize"), String)
            txtFontName.Text = CType(.Item("FontName"), String)
            udMarginTop.Value = CType(.Item("TopMargin"), Decimal)
            udMarginLeft.Value = CType(.Item("LeftMargin"), Decimal)
            udMarginRight.Value = CType(.Item("RightMargin"), Decimal)
            udMarginBottom.Value = CType(.Item("BottomMargin"), Decimal)
            chkGridlinesVer.Checked = CType(.Item("GridLinesVer"), Integer)
            chkGridlinesHor.Checked = CType(.Item("GridLinesHor"), Boolean)
            chkUserSignature.Checked = CType(.Item("UserSignature"), Boolean)
            ' Reverses the UpdatePrintSettings mapping: any value other than NoDate checks date,
            ' and only CurrentDate_Time also checks time.
            chkCreationDate.Checked = (.Item("CreationDateTime") <> Catalogue.ReportCreationDate.NoDate)
            chkCreationTime.Checked = (.Item("CreationDateTime") = Catalogue.ReportCreationDate.CurrentDate_Time)
            chkOnlyGroupingRows.Checked = CType(.Item("OnlyGroupingRows"), Boolean)

            If .IsNull("OnlyTotalRow") Then
                chkOnlyTotalRow.Checked = False
            Else
                chkOnlyTotalRow.Checked = CType(.Item("OnlyTotalRow"), Boolean)
            End If

            If .IsNull("GroupMode") Then
                cmbGroupMode.SelectedIndex = 0
            Else
                cmbGroupMode.SelectedIndex = CType(.Item("GroupMode"), Integer)
            End If
            If .IsNull("PageNumbering") Then
                cmbPageNumbering.SelectedIndex = 0

            Else
                cmbPageNumbering.SelectedIndex = CType(.Item("PageNumbering"), Integer)
            End If
            txtReportFooter.Text = .Item("ReportFooter").ToString

            If .IsNull("PrintSettings") Then
                chkPrintSettings.CheckState = CheckState.Unchecked
            Else
                chkPrintSettings.CheckState = CType(.Item("PrintSettings"), CheckState)
            End If

            ' A DBNull field gives an empty string from ToString, so a missing template OIDR and
            ' any value shorter than 8 characters both fall back to the fixed OIDR.
            If .Item("DocumentExportTemplateOIDR").ToString.Length < 8 Then
                txtSTemplate.BCObjectUIO = BCSystem.MainUI.GetObjectUIO("O0005000", True)
            Else
                txtSTemplate.BCObjectUIO = BCSystem.MainUI.GetObjectUIO(.Item("DocumentExportTemplateOIDR").ToString, True)
            End If

        End With
        On Error GoTo 0
    End Sub


    ''' <summary>
    ''' Checking time forces date on; the date handler then sees a checked box and leaves time
    ''' alone, so the cascade stops after one step.
    ''' </summary>
    Private Sub chkCreationTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreationTime.CheckedChanged
        If chkCreationTime.Checked Then chkCreationDate.Checked = True
        ValidateInput()

    End Sub

    ''' <summary>
    ''' Unchecking date clears time, which keeps the pair within the three states that
    ''' UpdatePrintSettings maps.
    ''' </summary>
    Private Sub chkCreationDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreationDate.CheckedChanged
        If Not chkCreationDate.Checked Then chkCreationTime.Checked = False
        ValidateInput()
    End Sub

    Private Sub filter_FilterSelected(ByVal IsAllRequiredValueSetted As Boolean)
        _IsAllRequiredValueSetted = IsAllRequiredValueSetted
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Treats FilterRequired as 0 when null, and for each required filter looks in
    ''' ReportFilterValues3 for a row with its GUID and a non-empty value. It stops at the first
    ''' filter that has none. Example: required filters A with value "x" and B with none gives
    ''' False; with no required filters the result stays True.
    ''' </summary>
    Protected Sub onReportSettingClosed()
        Dim EnableFilling As Boolean = True

        Dim dtFilters As DataTable = BCObjectUIO.Ds.Tables("ReportFilters3")
        Dim drFilter As DataRow
        If dtFilters.Select("ISNULL(FilterRequired,0)=1").Length > 0 Then
            For Each drFilter In dtFilters.Select("ISNULL(FilterRequired,0)=1")
                ' The filter uses DataTable expression syntax, where ISNULL and LEN are built-in
                ' functions, so a null value counts as length 0.
                EnableFilling = BCObjectUIO.Ds.Tables("ReportFilterValues3").Select(String.Format("ReportFilterGUID='{0}' and len(isnull(value,''))>0", drFilter("GUID").ToString)).Length > 0
                If Not EnableFilling Then Exit For
            Next
        End If

        RaiseEvent ReportSettingsClosed(EnableFilling)
    End Sub

    ''' <summary>
    ''' The control from GetAdditionalSettingsControl must implement IAdditionalSettings or the
    ''' DirectCast calls throw. Its TabName becomes the tab caption, and its PropertyChanged events
    ''' re-run ValidateInput.
    ''' </summary>
    Private Sub GetAdditionalSettings()
        If BCObjectUIO.ShowSettingsTab = False Then Exit Sub
        Dim uctrlAdditionalSettings As UserControl = BCObjectUIO.GetAdditionalSettingsControl
        uctrlAdditionalSettings.Dock = DockStyle.Fill
        tbExtraSettings.Text = DirectCast(uctrlAdditionalSettings, IAdditionalSettings).TabName
        DirectCast(uctrlAdditionalSettings, IAdditionalSettings).ControlParentForm = Me
        tbExtraSettings.Controls.Add(uctrlAdditionalSettings)
        AddHandler DirectCast(uctrlAdditionalSettings, IAdditionalSettings).PropertyChanged, AddressOf AdditionalSettingPropertyChange
    End Sub

    Private Sub AdditionalSettingPropertyChange(ByVal sender As Object, ByVal e As System.EventArgs)
        ValidateInput()
    End Sub


    ''' <summary>
    ''' Each value change carries the filter's current required-value state, which replaces the
    ''' stored flag before Save is re-evaluated.
    ''' </summary>
    Private Sub Filter_ValueChanged(ByVal sender As System.Object, ByVal e As ucBaseFilter.ReportSettingsEventArgs) Handles Filter.ValueChanged
        _IsAllRequiredValueSetted = e.IsAllRequiredValueSetted
        ValidateInput()
    End Sub
#End Region

#Region "Report Title"

    ''' <summary>
    ''' Applies a fixed default parameter string only when the tree view asks to refresh with no
    ''' parameters and no row.
    ''' </summary>
    Private Sub txtSTemplate_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSTemplate.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = "O0003000TEMPL"
        End If

    End Sub
    ''' <summary>
    ''' The OIDR is written to Fields at once, not at Save, so it stays in Fields even if the dialog
    ''' is then cancelled.
    ''' </summary>
    Private Sub txtSTemplate_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTemplate.AfterSelect
        BCObjectUIO.Fields.Item("DocumentExportTemplateOIDR") = txtSTemplate.SelectedOIDR
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Looks only at the required-filter flag; unlike EnableSaveButton, it ignores whether any data
    ''' column is checked, and it can disable Save as well as enable it.
    ''' </summary>
    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        btnSave.Enabled = _IsAllRequiredValueSetted
    End Sub

#End Region

#Region "Page Borders"
    ''' <summary>
    ''' Any margin change only re-evaluates Save; the values are read later, in UpdatePrintSettings.
    ''' </summary>
    Private Sub udMarginTop_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles udMarginRight.ValueChanged, udMarginLeft.ValueChanged, udMarginBottom.ValueChanged, udMarginTop.ValueChanged
        'BUG11554
        ValidateInput()

    End Sub

    ''' <summary>
    ''' One handler covers every print-tab check box and the two row-filter boxes, so any toggle
    ''' re-runs ValidateInput.
    ''' </summary>
    Private Sub chkGridlinesHor_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserSignature.CheckStateChanged, chkCreationTime.CheckStateChanged, chkCreationDate.CheckStateChanged, chkGridlinesVer.CheckStateChanged, chkGridlinesHor.CheckStateChanged, chkPrintSettings.CheckStateChanged, chkOnlyTotalRow.CheckStateChanged, chkOnlyGroupingRows.CheckStateChanged
        'BUG11554
        ValidateInput()
    End Sub



    Private Sub cmbPageNumbering_ValueMemberChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPageNumbering.TextChanged, txtReportFooter.TextChanged
        'BUG11554
        ValidateInput()

    End Sub

    Private Sub cmbGroupMode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroupMode.TextChanged
        'BUG11554
        ValidateInput()
    End Sub

#End Region

#Region "Frid settings"
    ''' <summary>
    ''' Column definitions from BCObjectUIO.GetColumns. List items keep these rows in their Tag, and
    ''' Visible edits are written straight into them.
    ''' </summary>
    Private dtColumns As DataTable

    ''' <summary>
    ''' Saves and restores the caller's boolChanging. A null or empty column table exits early,
    ''' leaving the list view and template label as they were.
    ''' </summary>
    Private Sub FillColumnSettings()
        Dim boolChangingPrev As Boolean = boolChanging
        boolChanging = True

        dtColumns = BCObjectUIO.GetColumns
        If dtColumns Is Nothing Then Exit Sub

        If dtColumns.Rows.Count = 0 Then
            Exit Sub
        End If

        CreateColumnsSettings()

        boolChanging = True
        lvwColumns.Items.Clear()
        RefreshColumnSettings()
        lvwColumns.Refresh()


        ' Prefers a culture-specific template name column: CultureName "en-US" looks for
        ' "TemplateName_en-US" and falls back to "TemplateName" when the row's table lacks it.
        Dim strVisibleName As String = String.Format("TemplateName_{0}", BCSystem.BCSettings.ApplicationSettings.CultureName)
        If Not BCObjectUIO.Row.Table.Columns.Contains(strVisibleName) Then
            strVisibleName = "TemplateName"
        End If

        lblUsingTemplateName.Text = String.Format("""{0}""", BCObjectUIO.Row.Item(strVisibleName).ToString)

        boolChanging = boolChangingPrev
    End Sub

    ''' <summary>
    ''' Adds the row-numbering item, tagged with the string "Numeric". Other handlers tell it apart
    ''' from data items by checking whether Tag is a String or a DataRow. Only the Width sub-item
    ''' gets a value; the rest are empty so later sub-items stay in step with the headers.
    ''' </summary>
    Private Sub InsertNumericalColumn()
        Dim lvItem As ListViewItem = lvwColumns.Items.Add("Nr.")
        lvItem.Checked = CBool(BCObjectUIO.Fields("RowNumbers"))
        lvItem.Tag = "Numeric"
        For index As Integer = 1 To lvwColumns.Columns.Count - 1
            If lvwColumns.Columns(index).Name = "Width" Then
                ' "{0:0.0}" shows one decimal: 1 becomes "1.0" and 0.75 becomes "0.8".
                lvItem.SubItems.Add(String.Format("{0:0.0}", BCObjectUIO.Fields("RowNumberWidth")))
            Else
                lvItem.SubItems.Add(String.Empty)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the list from dtColumns, showing visible columns first and then ordering by
    ''' Position. Example: rows (Visible 1, Pos 3), (0, 1) and (1, 2) list as Pos 2, Pos 3, Pos 1.
    ''' Sub-items are added in a fixed order, each only when its header exists.
    ''' </summary>
    Private Sub RefreshColumnSettings()
        Dim BoolChangingPrev As Boolean = boolChanging
        boolChanging = True
        lvwColumns.Items.Clear()
        If BCObjectUIO.AllowRowNumeration Then InsertNumericalColumn()
        Dim lvItem As ListViewItem

        For Each drColumn As DataRow In dtColumns.Select(String.Empty, "Visible desc, Position")

            lvItem = lvwColumns.Items.Add(drColumn(My.Resources.conReportCaption).ToString)

            lvItem.Checked = CBool(drColumn("Visible"))

            If lvwColumns.Columns.ContainsKey("GroupBy") Then
                If drColumn.IsNull("GroupBy") OrElse Not drColumn("GroupBy") Then
                    lvItem.SubItems.Add(String.Empty)
                Else
                    ' VB converts True to -1, so Math.Abs maps a stored True to YesNo(1); False or
                    ' null shows an empty cell, which UpdateColumnTable later turns into DBNull.
                    lvItem.SubItems.Add(Catalogue.YesNo(Math.Abs(CInt(drColumn("GroupBy")))))
                End If
            End If

            If lvwColumns.Columns.ContainsKey("OrderBy") Then
                If drColumn.IsNull("OrderBy") OrElse Not drColumn("OrderBy") Then
                    lvItem.SubItems.Add(String.Empty)
                Else
                    lvItem.SubItems.Add(Catalogue.YesNo(Math.Abs(CInt(drColumn("OrderBy")))))
                End If
            End If

            If lvwColumns.Columns.ContainsKey("Total") Then
                If drColumn.IsNull("Total") OrElse drColumn("Total") = 0 Then
                    lvItem.SubItems.Add(String.Empty)
                Else
                    ' Total is negated instead of passed through Abs, so a stored -1 maps to
                    ' YesNo(1).
                    lvItem.SubItems.Add(Catalogue.YesNo(CInt(drColumn("Total") * -1)))
                End If
            End If

            If lvwColumns.Columns.ContainsKey("Width") Then
                lvItem.SubItems.Add(String.Format("{0:0.0}", drColumn.Item("Width")))
            End If
            If lvwColumns.Columns.ContainsKey("Alignment") Then
                If drColumn.IsNull("Alignment") Then
                    ' A null alignment shows entry 0 of ColumnAlignment; UpdateColumnTable maps
                    ' the text back to its index with Array.IndexOf.
                    lvItem.SubItems.Add(Catalogue.ColumnAlignment(0))
                Else
                    lvItem.SubItems.Add(Catalogue.ColumnAlignment(CInt(drColumn.Item("Alignment").ToString)))
                End If

            End If

            If lvwColumns.Columns.ContainsKey("Decimals") Then
                If drColumn.IsNull("Decimals") OrElse drColumn.Item("Decimals") = 0 Then
                    lvItem.SubItems.Add(String.Empty)
                Else
                    lvItem.SubItems.Add(drColumn("Decimals").ToString)
                End If
            End If
            If lvwColumns.Columns.ContainsKey("DecimalsAll") Then
                If drColumn.IsNull("DecimalsAll") OrElse drColumn.Item("DecimalsAll") = 0 Then
                    lvItem.SubItems.Add(String.Empty)
                Else
                    lvItem.SubItems.Add(Catalogue.YesNo(CInt(drColumn("DecimalsAll").ToString)))
                End If

            End If

            If lvwColumns.Columns.ContainsKey("ZeroNotPreview") Then
                If drColumn.IsNull("ZeroNotPreview") Then
                    lvItem.SubItems.Add(String.Empty)
                Else
                    lvItem.SubItems.Add(Catalogue.YesNo(CInt(drColumn("ZeroNotPreview").ToString)))
                End If
            End If

            ' The DataRow tag lets ItemChecked, SwapColumns and UpdateColumnTable reach the source
            ' row and tell data items from the numbering item.
            lvItem.Tag = drColumn
        Next

        setUp_chkAll()
        boolChanging = BoolChangingPrev
    End Sub

    ''' <summary>
    ''' iOrder counts the headers placed so far. When it reaches 2, 3, 4, 7, 8 or 9 and the matching
    ''' optional column exists, that optional header is placed, and the DataColumn of that pass is
    ''' not offered to AddBaseColumn. Columns with no header text are skipped without advancing
    ''' iOrder, so only names known to GetHeaderText get headers.
    ''' </summary>
    Private Sub CreateColumnsSettings()
        lvwColumns.Columns.Clear()
        Dim iOrder As Integer = 1

        For Each Column As DataColumn In dtColumns.Columns
            Dim boolOptionalColumsAdded As Boolean = False
            If iOrder = 2 AndAlso dtColumns.Columns.Contains("GroupBy") Then
                boolOptionalColumsAdded = CBool(AddAditionalColumn("GroupBy"))
            ElseIf iOrder = 3 AndAlso dtColumns.Columns.Contains("OrderBy") Then
                boolOptionalColumsAdded = CBool(AddAditionalColumn("OrderBy"))
            ElseIf iOrder = 4 AndAlso dtColumns.Columns.Contains("Total") Then
                boolOptionalColumsAdded = CBool(AddAditionalColumn("Total"))
            ElseIf iOrder = 7 AndAlso dtColumns.Columns.Contains("Decimals") Then
                boolOptionalColumsAdded = CBool(AddAditionalColumn("Decimals"))
            ElseIf iOrder = 8 AndAlso dtColumns.Columns.Contains("DecimalsAll") Then
                boolOptionalColumsAdded = CBool(AddAditionalColumn("DecimalsAll"))
            ElseIf iOrder = 9 AndAlso dtColumns.Columns.Contains("ZeroNotPreview") Then
                boolOptionalColumsAdded = CBool(AddAditionalColumn("ZeroNotPreview"))
            End If

            If Not boolOptionalColumsAdded Then
                ' AddBaseColumn refuses names already present, so an optional column placed early
                ' is not added a second time when the loop reaches it.
                If CBool(AddBaseColumn(Column)) Then iOrder += 1
            Else
                iOrder += 1
            End If
        Next

        lvwColumns.Columns(0).Width = 150
    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns a boxed Boolean that callers unwrap with
    ''' CBool. It returns False when the name has no header text or already has a header.
    ''' </summary>
    Private Function AddBaseColumn(ByVal column As DataColumn)
        Dim lvColumn As New ColumnHeader
        With lvColumn
            .Name = column.ColumnName
            .Text = GetHeaderText(.Name)
            If column.ColumnName = "Width" Then
                .Width = 80
                .TextAlign = HorizontalAlignment.Right
            Else
                .Width = 100
                .TextAlign = HorizontalAlignment.Left
            End If
        End With

        If lvColumn.Text.Length > 0 AndAlso Not lvwColumns.Columns.ContainsKey(column.ColumnName) Then
            lvwColumns.Columns.Add(lvColumn)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Unlike AddBaseColumn, it does not check for an existing header, so callers rely on
    ''' AddBaseColumn rejecting a later duplicate.
    ''' </summary>
    Private Function AddAditionalColumn(ByVal columnName As String)
        Dim lvColumn As New ColumnHeader
        With lvColumn
            .Name = columnName
            .Text = GetHeaderText(.Name)
            If columnName = "Decimals" Then
                .TextAlign = HorizontalAlignment.Right
            Else
                .TextAlign = HorizontalAlignment.Left
            End If
        End With

        If lvColumn.Text.Length > 0 Then
            lvwColumns.Columns.Add(lvColumn)
            Return True
        End If
        Return False
    End Function

#End Region

#Region "Columns sort settings"

    Private Sub lvwColumns_ColumnSettingsChaged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwColumns.ColumnSettingsChaged
        EnableSaveButton()
    End Sub

    ''' <summary>
    ''' Writes the new check state at once: Visible (1 or 0) on a data row, or RowNumbers in Fields
    ''' for the numbering item. boolChanging blocks this during fills and check-all.
    ''' </summary>
    Private Sub lvwColumns_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwColumns.ItemChecked
        If boolChanging Then Exit Sub

        If TypeOf e.Item.Tag Is DataRow Then
            DirectCast(e.Item.Tag, DataRow).Item("Visible") = Convert.ToInt16(e.Item.Checked)
        Else
            BCObjectUIO.Fields("RowNumbers") = Convert.ToInt16(e.Item.Checked)
        End If


        setUp_chkAll()
        EnableSaveButton()
    End Sub

    ''' <summary>
    ''' All items checked gives Checked, some gives Indeterminate, none gives unchecked.
    ''' boolChanging is held True so that setting chkCheckAll does not run chkCheckAll_Click and
    ''' re-check every item.
    ''' </summary>
    Private Sub setUp_chkAll()
        Dim boolChangingPrev As Boolean = boolChanging
        boolChanging = True
        If lvwColumns.CheckedItems.Count > 0 Then
            If lvwColumns.Items.Count = lvwColumns.CheckedItems.Count Then
                chkCheckAll.CheckState = CheckState.Checked
            Else
                chkCheckAll.CheckState = CheckState.Indeterminate
            End If
        Else
            chkCheckAll.Checked = False
        End If

        boolChanging = boolChangingPrev
    End Sub

    ''' <summary>
    ''' The numbering item cannot move; otherwise the selected item swaps with the one above it.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If lvwColumns.SelectedItems.Count > 0 AndAlso TypeOf (lvwColumns.SelectedItems(0).Tag) Is String Then Exit Sub
        If lvwColumns.SelectedIndices.Count > 0 Then
            SwapColumns(lvwColumns.SelectedIndices(0))
        End If
    End Sub

    ''' <summary>
    ''' Swaps items index-1 and index. It refuses when index is 0 or past the list, when the upper
    ''' item is the numbering row, or, with a GroupBy header, when exactly one of the two has a
    ''' GroupBy mark in sub-item 1. Example: item 3 marked "Yes" and item 2 blank means no swap, so
    ''' grouped columns stay together.
    ''' </summary>
    Private Sub SwapColumns(ByVal index As Integer)
        If index > 0 AndAlso index <= dtColumns.Rows.Count AndAlso index < lvwColumns.Items.Count Then
            Dim lviItem1 As ListViewItem = lvwColumns.Items(index)
            Dim lviItem2 As ListViewItem = lvwColumns.Items(index - 1)
            If Not TypeOf (lviItem1.Tag) Is String Then
                If TypeOf (lviItem2.Tag) Is String Then Exit Sub
                If lvwColumns.Columns.ContainsKey("GroupBy") Then
                    If (lviItem1.SubItems(1).Text.Length = 0) AndAlso (lviItem2.SubItems(1).Text.Length > 0) Then
                        Exit Sub
                    ElseIf (lviItem1.SubItems(1).Text.Length > 0) AndAlso (lviItem2.SubItems(1).Text.Length = 0) Then
                        Exit Sub
                    End If

                End If
                ' Removing the higher index first keeps index-1 valid for the second RemoveAt; the
                ' two inserts then put the items back in swapped order.
                lvwColumns.BeginUpdate()
                lvwColumns.Items.RemoveAt(index)
                lvwColumns.Items.RemoveAt(index - 1)
                lvwColumns.Items.Insert(index - 1, lviItem1)
                lvwColumns.Items.Insert(index, lviItem2)
                lvwColumns.Focus()
                lvwColumns.EndUpdate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passing the next index swaps the selection with the item below: selected 2 calls
    ''' SwapColumns(3), which swaps items 2 and 3.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If lvwColumns.SelectedItems.Count > 0 AndAlso TypeOf (lvwColumns.SelectedItems(0).Tag) Is String Then Exit Sub
        If lvwColumns.SelectedIndices.Count > 0 Then
            SwapColumns(lvwColumns.SelectedIndices(0) + 1)
        End If
    End Sub

    ''' <summary>
    ''' Walks the list in display order. The numbering item writes RowNumbers and RowNumberWidth; a
    ''' checked data item inserts or updates its ReportColumns3 row, matched by Name; an unchecked
    ''' one deletes that row if it exists. Position is the list index, so with the numbering item at
    ''' 0 the first data column gets Position 1.
    ''' </summary>
    Private Sub UpdateColumnTable()
        For Each Item As ListViewItem In lvwColumns.Items
            If Not TypeOf (Item.Tag) Is DataRow Then
                BCObjectUIO.Fields("RowNumbers") = Item.Checked
                ' Reads the Width sub-item by header index, so a Width header must exist whenever
                ' the numbering item is shown.
                BCObjectUIO.Fields("RowNumberWidth") = Item.SubItems(lvwColumns.Columns("Width").Index).Text
            Else
                Dim drTemp As DataRow = dtColumns.Select(String.Format("Name='{0}'", DirectCast(Item.Tag, DataRow)("Name")))(0)
                If Item.Checked Then
                    Dim drColumn As DataRow = Nothing
                    If BCObjectUIO.Ds.Tables("ReportColumns3").Select(String.Format("Name='{0}'", DirectCast(Item.Tag, DataRow)("Name"))).Length = 0 Then
                        ' A new row gets this report's GUID as ReportGUID and a fresh GUID of its
                        ' own; the fields set below apply to new and existing rows alike.
                        drColumn = BCObjectUIO.Ds.Tables("ReportColumns3").Rows.Add
                        drColumn("ReportGUID") = BCObjectUIO.Fields("GUID")
                        drColumn("GUID") = Guid.NewGuid

                    Else
                        drColumn = BCObjectUIO.Ds.Tables("ReportColumns3").Select(String.Format("Name='{0}'", DirectCast(Item.Tag, DataRow)("Name")))(0)
                    End If
                    With drColumn
                        .Item(My.Resources.conReportCaption) = Item.Text
                        If .IsNull("Caption") Then .Item("Caption") = drTemp.Item("Caption")
                        .Item("Position") = Item.Index
                        .Item("Name") = drTemp.Item("Name")
                        .Item("Width") = Item.SubItems(CInt(lvwColumns.Columns("Width").Index)).Text
                        ' Cell texts go back to their catalogue indexes through Array.IndexOf; a
                        ' text missing from the array stores -1.
                        .Item("Alignment") = Array.IndexOf(Catalogue.ColumnAlignment, Item.SubItems(lvwColumns.Columns("Alignment").Index).Text)
                        .Item("WidthInView") = drTemp.Item("WidthInView")
                        ' An empty Decimals cell restores the value from the tag row, because
                        ' RefreshColumnSettings shows 0 as empty; the other flag columns store
                        ' DBNull when empty.
                        If lvwColumns.Columns.ContainsKey("Decimals") AndAlso Item.SubItems(CInt(lvwColumns.Columns("Decimals").Index)).Text.Length > 0 Then
                            .Item("Decimals") = Item.SubItems(lvwColumns.Columns("Decimals").Index).Text
                        ElseIf lvwColumns.Columns.ContainsKey("Decimals") Then
                            .Item("Decimals") = DirectCast(Item.Tag, DataRow).Item("Decimals")
                        Else
                            .Item("Decimals") = DBNull.Value

                        End If

                        If lvwColumns.Columns.ContainsKey("DecimalsAll") AndAlso Item.SubItems(CInt(lvwColumns.Columns("DecimalsAll").Index)).Text.Length > 0 Then
                            .Item("DecimalsAll") = Array.IndexOf(Catalogue.YesNo, Item.SubItems(lvwColumns.Columns("DecimalsAll").Index).Text)
                        Else
                            .Item("DecimalsAll") = DBNull.Value
                        End If
                        If lvwColumns.Columns.ContainsKey("ZeroNotPreview") AndAlso Item.SubItems(CInt(lvwColumns.Columns("ZeroNotPreview").Index)).Text.Length > 0 Then
                            .Item("ZeroNotPreview") = Array.IndexOf(Catalogue.YesNo, Item.SubItems(lvwColumns.Columns("ZeroNotPreview").Index).Text)
                        Else
                            .Item("ZeroNotPreview") = DBNull.Value
                        End If

                        If lvwColumns.Columns.ContainsKey("Total") AndAlso Item.SubItems(CInt(lvwColumns.Columns("Total").Index)).Text.Length > 0 Then
                            .Item("Total") = Array.IndexOf(Catalogue.YesNo, Item.SubItems(CInt(lvwColumns.Columns("Total").Index)).Text)
                        Else
                            .Item("Total") = DBNull.Value
                        End If

                        If lvwColumns.Columns.ContainsKey("GroupBy") AndAlso Item.SubItems(CInt(lvwColumns.Columns("GroupBy").Index)).Text.Length > 0 Then
                            .Item("GroupBy") = Array.IndexOf(Catalogue.YesNo, Item.SubItems(CInt(lvwColumns.Columns("GroupBy").Index)).Text)
                        Else
                            .Item("GroupBy") = DBNull.Value
                        End If

                        If lvwColumns.Columns.ContainsKey("OrderBy") AndAlso Item.SubItems(CInt(lvwColumns.Columns("OrderBy").Index)).Text.Length > 0 Then
                            .Item("OrderBy") = Array.IndexOf(Catalogue.YesNo, Item.SubItems(CInt(lvwColumns.Columns("OrderBy").Index)).Text)
                        Else
                            .Item("OrderBy") = DBNull.Value
                        End If

                    End With
                ElseIf BCObjectUIO.Ds.Tables("ReportColumns3").Select(String.Format("Name='{0}'", DirectCast(Item.Tag, DataRow)("Name"))).Length > 0 Then
                    ' Unchecking a column deletes its saved row instead of storing Visible 0;
                    ' checking it again creates a fresh row with a new GUID.
                    BCObjectUIO.Ds.Tables("ReportColumns3").Select(String.Format("Name='{0}'", DirectCast(Item.Tag, DataRow)("Name")))(0).Delete()
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Built on first use by GetHeaderText and kept for the life of the form.
    ''' </summary>
    Private htHeaderText As Hashtable

    ''' <summary>
    ''' An unknown key returns an empty string, which AddBaseColumn and AddAditionalColumn treat as
    ''' "no header".
    ''' </summary>
    Private Function GetHeaderText(ByVal key As String) As String
        If htHeaderText Is Nothing Then
            htHeaderText = New Hashtable
            htHeaderText.Add("Caption", My.Resources.conColumnName)
            htHeaderText.Add("GroupBy", My.Resources.Grupavimas)
            htHeaderText.Add("OrderBy", My.Resources.conSortOrder)
            htHeaderText.Add("Total", My.Resources.Totalize)
            htHeaderText.Add("Width", My.Resources.conWidthInCm)
            htHeaderText.Add("Alignment", My.Resources.conAlignment)
            htHeaderText.Add("ZeroNotPreview", My.Resources.conZeroNotPreview)

            htHeaderText.Add("Decimals", My.Resources.conDecimalFractions)
            htHeaderText.Add("DecimalsAll", My.Resources.conShowAllDecimal)

        End If
        If Not htHeaderText.ContainsKey(key) Then
            Return String.Empty
        End If
        Return htHeaderText.Item(key).ToString
    End Function

#End Region

#Region "Handlers for Check All"

    ''' <summary>
    ''' Pushes the check-all state to every item and writes Visible to each tag row, or RowNumbers
    ''' to BCObjectUIO.Row for the numbering item. boolChanging stops lvwColumns_ItemChecked from
    ''' handling each item again.
    ''' </summary>
    Private Sub chkCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckAll.CheckedChanged
        If boolChanging Then Exit Sub

        boolChanging = True
        For Each Item As ListViewItem In lvwColumns.Items
            Item.Checked = chkCheckAll.Checked
            If TypeOf (Item.Tag) Is DataRow Then
                DirectCast(Item.Tag, DataRow).Item("Visible") = Convert.ToInt16(Item.Checked)
            Else
                BCObjectUIO.Row("RowNumbers") = Convert.ToInt16(Item.Checked)
            End If
        Next

        boolChanging = False
        EnableSaveButton()
    End Sub

#End Region

#Region "Handlers for Refresh button"

    ''' <summary>
    ''' Disables Save when required filter values are missing. When no data column is checked, for
    ''' example when only "Nr." is checked, it returns and leaves Save as it was.
    ''' </summary>
    Private Sub EnableSaveButton()
        If boolChanging Then Exit Sub

        If Not _IsAllRequiredValueSetted Then
            btnSave.Enabled = False
            Exit Sub
        End If

        If lvwColumns.CheckedItems.Count = 0 OrElse (lvwColumns.CheckedItems.Count = 1 AndAlso Not TypeOf (lvwColumns.CheckedItems(0).Tag) Is DataRow) Then Exit Sub

        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the list from dtColumns, dropping unsaved order changes; check changes remain,
    ''' because ItemChecked already wrote them to the rows.
    ''' </summary>
    Private Sub bthRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bthRefresh.Click
        RefreshColumnSettings()
    End Sub

#End Region

#Region "Handlers for tabMain_SelectedIndexChanged"

    ''' <summary>
    ''' Clears the flag after each tab switch, even if it was set by an earlier fill.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        boolChanging = False
    End Sub

    ''' <summary>
    ''' Sets the flag at the start of a tab switch, so value events raised while the page changes do
    ''' not touch Save or the column rows.
    ''' </summary>
    Private Sub tabMain_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabMain.Selecting
        boolChanging = True
    End Sub

#End Region

End Class
