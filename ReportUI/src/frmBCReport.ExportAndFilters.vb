' Handles the report form's option editing, data loading, exports and filter list. Print and Excel
' export share one flow. The current parameter list is compared with mParametersList, and a cached
' dtReportSource is reused when nothing changed. Otherwise the report type's query is started
' through PropertiesA with a callback that rebuilds dtReportSource and calls CreateReport, and the
' returned SqlCommand is kept in cmdCancel for btnCancelFilling. Filter rows in lvwFilters are
' edited from a context menu: lvwFilters_MouseUp loads the selected row into mTemplateID,
' mFilterValue and mFilterPreview, then HandleFiltersMenu opens a dialog chosen by mStandardFlag
' and writes the result back to the row's third column. Option changes end in IsChanged, and the
' text handlers skip it while bLoading is set.
Imports BCSystem2007
Imports BCSystem2007.BCMainUI

Partial Public Class frmBCReport
    Inherits BCViews.BCBaseUC
#Region "Private variables"

#End Region

#Region "Margins"
    ''' <summary>
    ''' On leaving the field an empty box becomes 0 and the text is rounded to one decimal. Dots are
    ''' swapped for commas before CDbl, which parses with the current culture; with a comma decimal
    ''' separator "2.34" becomes 2,34 and is shown as 2,3.
    ''' </summary>
    Private Sub txtMarginBottom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarginBottom.LostFocus
        If txtMarginBottom.Text.Length = 0 Then
            txtMarginBottom.Text = "0"
        End If
        txtMarginBottom.Text = Math.Round(CDbl(txtMarginBottom.Text.Replace(".", ",")), 1).ToString
    End Sub

    ''' <summary>
    ''' Clamps the bottom margin at 28. Val reads only a leading number with a dot as decimal point,
    ''' so "30,5" reads as 30 and is replaced by 28. Setting the text raises this handler again,
    ''' which then finds 28 not above the limit and calls IsChanged. While bLoading is set, neither
    ''' the clamp nor IsChanged runs.
    ''' </summary>
    Private Sub txtMarginBottom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarginBottom.TextChanged
        If bLoading Then Exit Sub
        If Val(txtMarginBottom.Text) > 28 Then
            txtMarginBottom.Text = 28
        End If
        Call IsChanged()
    End Sub

    ''' <summary>
    ''' The key is swallowed whenever BCMainUI.CheckKeyPress returns False for this character and
    ''' box.
    ''' </summary>
    Private Sub txtMarginLeft_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarginLeft.KeyPress
        e.Handled = Not BCMainUI.CheckKeyPress(Asc(e.KeyChar), txtMarginLeft, True, False)
    End Sub

    ''' <summary>
    ''' Same normalising as the bottom margin: empty becomes 0, dots turn into commas before CDbl,
    ''' and the result is rounded to one decimal.
    ''' </summary>
    Private Sub txtMarginLeft_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarginLeft.LostFocus
        If txtMarginLeft.Text.Length = 0 Then
            txtMarginLeft.Text = "0"
        End If
        txtMarginLeft.Text = Math.Round(CDbl(txtMarginLeft.Text.Replace(".", ",")), 1).ToString
    End Sub

    ''' <summary>
    ''' Same 28 limit as the bottom margin; the right margin below uses it too.
    ''' </summary>
    Private Sub txtMarginLeft_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarginLeft.TextChanged
        If bLoading Then Exit Sub
        If Val(txtMarginLeft.Text) > 28 Then
            txtMarginLeft.Text = 28
        End If
        Call IsChanged()
    End Sub

    Private Sub txtMarginRight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarginRight.KeyPress
        e.Handled = Not BCMainUI.CheckKeyPress(Asc(e.KeyChar), txtMarginRight, True, False)
    End Sub

    Private Sub txtMarginRight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarginRight.LostFocus
        If txtMarginRight.Text.Length = 0 Then
            txtMarginRight.Text = "0"
        End If
        txtMarginRight.Text = Math.Round(CDbl(txtMarginRight.Text.Replace(".", ",")), 1).ToString
    End Sub

    Private Sub txtMarginRight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarginRight.TextChanged
        If bLoading Then Exit Sub
        If Val(txtMarginRight.Text) > 28 Then
            txtMarginRight.Text = 28
        End If
        Call IsChanged()
    End Sub
#End Region

#Region "Standart buttons"
    ''' <summary>
    ''' Builds the printed report. Controls stay disabled until one of three things re-enables them:
    ''' the cached path below, an error from PropertiesA, or AsynchronousActionForReport. On the
    ''' cached path and after a started query the form switches to tab index 1.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Call EnableControlsForParent(False, Me)

        Call RefreshSettings()

        ' From here on errors do not stop the handler; Err is checked once near the end and
        ' reported through MessageError.
        On Error Resume Next
        Dim tmpParameters As String
        tmpParameters = GetParametersList()

        ' Reuses the loaded data only when it exists and the parameters equal those of the last
        ' request; a changed filter or option yields a different string and forces a new query.
        If (Not dtReportSource Is Nothing And mParametersList = tmpParameters) Then
            Call CreateReport(True, False)
            Call EnableControlsForParent(True, Me)
            Me.TabControl.SelectedIndex = 1
            Exit Sub
        Else
            ' Stored before the query runs; if the query fails, dtReportSource is cleared below,
            ' so the next click fetches again even with the same parameters.
            mParametersList = tmpParameters
        End If

        On Error Resume Next
        ResultProperty.Ds = Nothing

        ' An empty parameter list is sent as the literal NONE.
        If tmpParameters.Length = 0 Then
            tmpParameters = "NONE"
        End If

        Dim ResulCommon As DalriVan.BOResultCommon

        ' The report type is stored with brackets, which are stripped, so "[X]" is passed as "X".
        ' AsynchronousActionForReport is handed over as the callback that receives the result
        ' table.
        ResulCommon = BCObjectUIO.BCMainUI.PropertiesA(Replace(Replace(BCObjectUIO.Fields("ReportType"), "[", ""), "]", ""), tmpParameters, Me, AddressOf AsynchronousActionForReport)

        If Not ResulCommon.ErrCode = 0 Then
            Call MessageError(ResulCommon.ErrDescription)
            dtReportSource = Nothing
            Call EnableControlsForParent(True, Me)

            Exit Sub
        End If

        ' Kept so btnCancelFilling can cancel the running command.
        cmdCancel = CType(ResulCommon.BCProperty, SqlClient.SqlCommand)

        If Err.Number <> 0 Then
            Call MessageError(Err.Description)
        End If
        On Error GoTo 0
        Me.TabControl.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Receives the loaded table. A failure in RefreshReportSource is shown, but CreateReport still
    ''' runs. Controls are re-enabled here, which ends the disabled state begun in btnPrint_Click.
    ''' </summary>
    Private Sub AsynchronousActionForReport(ByVal tbl As DataTable)
        On Error Resume Next
        dtReportSource = Me.RefreshReportSource(tbl)
        If Err.Number <> 0 Then
            Call MessageError(Err.Description)
        End If
        On Error GoTo 0
        Call CreateReport(True, False)
        Call EnableControlsForParent(True, Me)
    End Sub
#End Region

#Region "Find"
    ''' <summary>
    ''' The find dialog works on this form's result list view, passed in before the modal dialog
    ''' opens.
    ''' </summary>
    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Dim bcRepFind As New frmBCReportFind
        bcRepFind.LVW = Me.lvwRows()
        bcRepFind.ShowDialog()
    End Sub
#End Region


#Region "Export to Word"
    ''' <summary>
    ''' RefreshSettings runs before ExportWord reads the BCObjectUIO fields, and the waiting status
    ''' is set on and off around the export.
    ''' </summary>
    Private Sub mnuExport2Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExport2Word.Click
        Call SetStatusForWaiting(True)
        Call RefreshSettings()
        Call ExportWord()
        Call SetStatusForWaiting(False)
    End Sub

    ''' <summary>
    ''' Exports the list view into a Word template. It checks the template path, then opens Word and
    ''' the document with errors ignored, so a failure there just ends the export. Next it fills the
    ''' firm, filter and creator tags, builds the table text and hands everything to
    ''' FillWordDocumentWithTable, then shows Word.
    ''' </summary>
    Private Sub ExportWord()
        Dim strFileName As String
        Dim WordApp As Object
        Dim WordDoc As Object
        Dim FontSize As Double
        Dim dt As DataTable
        Dim ReportTags As DataTable

        strFileName = txtWordTemplate.Text

        If strFileName.Length = 0 Then
            MsgBox("Nenurodytas Word šablonas!", MsgBoxStyle.Critical, Me.BCCaption)
            Exit Sub
        End If

        ' Dir returns an empty string when no file matches the path.
        If Dir(strFileName) = "" Then
            Call MessageError("Failas " & strFileName & " nerastas!")
            Exit Sub
        End If

        Err.Clear()

        On Error Resume Next
        WordApp = GetWordApplication()

        If WordApp Is Nothing Then
            Exit Sub
        End If

        WordDoc = GetWordDocument(WordApp, strFileName)

        ' If the document cannot be opened, the started Word instance is quit before leaving.
        If WordDoc Is Nothing Then
            WordApp.Quit()
            WordApp = Nothing
            Exit Sub
        End If


        ' Errors after this point are no longer ignored.
        On Error GoTo 0


        ReportTags = GetMyFirmTags(BCObjectUIO)

        Call FillReportFilterTags(ReportTags)
        Call FillReportCreatorTags(ReportTags)

        dt = BCObjectUIO.Ds.Tables("ReportColumns2")

        Dim TableDatas As String = GetTableData(dt)

        ' FontSize stays 0 unless row numbers are on; then it takes the RowNumberWidth field.
        If BCObjectUIO.Fields("RowNumbers") <> 0 Then
            FontSize = CDbl(BCObjectUIO.Fields("RowNumberWidth"))
        End If

        Call FillWordDocumentWithTable(WordApp, WordDoc, ReportTags, dt, TableDatas, FontSize)

        With WordApp
            .WindowState = 1
            .Visible = True
        End With

        ' Only the references are released; Word stays open and visible for the user.
        WordDoc = Nothing
        WordApp = Nothing
    End Sub


    ''' <summary>
    ''' Fills three placeholders in the tag table with the user's title, full name and today's date
    ''' in the current culture's default format; a missing table is ignored.
    ''' </summary>
    Private Sub FillReportCreatorTags(ByVal rsTags As DataTable)
        Dim today As Date = CDate(Microsoft.VisualBasic.Today)


        If rsTags Is Nothing Then
            Exit Sub
        End If

        Call FillTagValue(rsTags, "{Jūsų pareigos}", BCObjectUIO.BCSettings.UserSettings.Title.ToString)
        Call FillTagValue(rsTags, "{Jūsų vardas, pavardė}", BCObjectUIO.BCSettings.UserSettings.FullName.ToString)
        Call FillTagValue(rsTags, "{Sukūrimo data}", today.ToString)

    End Sub

    Private Sub FillReportFilterTags(ByVal rsTags As DataTable)

    End Sub


    ''' <summary>
    ''' Flattens the header and the list view rows into one string, with fields separated by # and
    ''' rows by vbCr. The header is "Nr." when row numbers are shown, followed by the captions of
    ''' rsColumns sorted by Position. No leading # is written when "Nr." is absent. For example,
    ''' captions A and B with row numbers give "Nr.#A#B".
    ''' </summary>
    Private Function GetTableData(ByVal rsColumns As DataTable) As String
        Dim ret As String = ""
        Dim ColumnsVisible As Boolean
        Dim ColumnValue As String
        Dim ColumnCaption As String
        Dim Vieta As Integer
        Dim ColumnIndex As Integer

        Dim DRW As DataRow, LVWI As ListViewItem

        ColumnsVisible = BCObjectUIO.Fields("RowNumbers") <> 0

        If ColumnsVisible Then
            ret = "Nr."
        End If

        Vieta = 0

        For Each DRW In rsColumns.Select(Nothing, "Position")
            If ret.Length > 0 Then ret = ret & "#"
            ret = ret & DRW("Caption").ToString()
        Next

        ret = ret & vbCr


        ' Each row starts with the item's text. ColumnIndex is already 1 after it, so every
        ' further sub-item is preceded by #. Sub-items named like the item are skipped, which
        ' leaves out the first sub-item holding the item's own text. An item "1" with sub-items
        ' "x" and "y" gives "1#x#y".
        For Each LVWI In lvwRows.Items
            ColumnIndex = 0
            ColumnValue = LVWI.Text
            ColumnIndex = ColumnIndex + 1
            For Each LSI In LVWI.SubItems
                If LSI.Name <> LVWI.Name Then
                    If ColumnIndex > 0 Then ColumnValue = ColumnValue + "#"
                    ColumnValue = ColumnValue & LSI.Text
                    ColumnIndex = ColumnIndex + 1
                End If
            Next

            ColumnValue = ColumnValue & vbCr
            ret = ret & ColumnValue
        Next

        'remove last vbCr
        ret = ret.Substring(0, ret.Length - 1)

        GetTableData = ret
    End Function
#End Region

#Region "Export to Excel"
    ''' <summary>
    ''' Same caching and query flow as btnPrint_Click, with three differences: CreateReport gets
    ''' True as its second argument, the callback is AsynchronousActionForExport, and the selected
    ''' tab is not changed.
    ''' </summary>
    Private Sub mnuExport2Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExport2Excel.Click
        Call EnableControlsForParent(False, Me)

        Call RefreshSettings()

        On Error Resume Next

        Dim tmpParameters As String
        tmpParameters = GetParametersList()

        If (Not dtReportSource Is Nothing And mParametersList = tmpParameters) Then
            Call CreateReport(True, True)
            Call EnableControlsForParent(True, Me)
            Exit Sub
        Else
            mParametersList = tmpParameters
        End If

        ResultProperty.Ds = Nothing

        If tmpParameters.Length = 0 Then
            tmpParameters = "NONE"
        End If

        Dim ResulCommon As DalriVan.BOResultCommon

        ResulCommon = BCObjectUIO.BCMainUI.PropertiesA(Replace(Replace(BCObjectUIO.Fields("ReportType"), "[", ""), "]", ""), tmpParameters, Me, AddressOf AsynchronousActionForExport)

        If Not ResulCommon.ErrCode = 0 Then
            Call MessageError(ResulCommon.ErrDescription)
            dtReportSource = Nothing
            Call EnableControlsForParent(True, Me)

            Exit Sub
        End If

        cmdCancel = CType(ResulCommon.BCProperty, SqlClient.SqlCommand)

        If Err.Number <> 0 Then
            Call MessageError(Err.Description)
        End If
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Export counterpart of AsynchronousActionForReport: it rebuilds dtReportSource, runs
    ''' CreateReport with True as second argument, and re-enables controls even after an error.
    ''' </summary>
    Private Sub AsynchronousActionForExport(ByVal tbl As DataTable)
        On Error Resume Next
        dtReportSource = Me.RefreshReportSource(tbl)
        If Err.Number <> 0 Then
            Call MessageError(Err.Description)
        End If
        On Error GoTo 0
        Call CreateReport(True, True)
        Call EnableControlsForParent(True, Me)
    End Sub
#End Region

#Region "Service"
    ''' <summary>
    ''' Switches the parent's cursor and the Enabled state of its direct child controls. Any control
    ''' whose name contains "cancel" (any case) after its first character gets the opposite state
    ''' and a normal cursor. A name like btnCancelFilling matches at index 3, so such a control is
    ''' usable only while the rest is locked. Re-enabling ends with SetControls, which runs after
    ''' the blanket enable.
    ''' </summary>
    Private Sub EnableControlsForParent(ByVal boolEnable As Boolean, ByVal Parent As Object)
        Dim ctl As Control

        If boolEnable Then
            Parent.Cursor = Cursors.Default
        Else
            Parent.Cursor = Cursors.WaitCursor
        End If

        For Each ctl In Parent.Controls
            ctl.Enabled = boolEnable
            If ctl.Name.LastIndexOf("cancel", StringComparison.InvariantCultureIgnoreCase) > 0 Then
                ctl.Enabled = Not boolEnable
                ctl.Cursor = Cursors.Default
            End If
        Next

        If boolEnable Then SetControls()
    End Sub
#End Region

#Region "Addition params"
    ''' <summary>
    ''' Each option change here only flags the settings as changed; of these handlers, only the
    ''' footer text skips this during loading.
    ''' </summary>
    Private Sub chkGridlinesVer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGridlinesVer.CheckedChanged
        Call IsChanged()
    End Sub

    Private Sub chkGridlinesHor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGridlinesHor.CheckedChanged
        Call IsChanged()
    End Sub

    Private Sub chkUserSignature_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUserSignature.CheckedChanged
        Call IsChanged()
    End Sub
    Private Sub chkCreationDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreationDate.CheckedChanged
        Call IsChanged()
    End Sub
    Private Sub chkCreationTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreationTime.CheckedChanged
        Call IsChanged()
    End Sub
    Private Sub cmbPageNumbering_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPageNumbering.SelectedIndexChanged
        Call IsChanged()
    End Sub
    Private Sub txtReportFooter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportFooter.TextChanged
        If bLoading Then Exit Sub
        Call IsChanged()
    End Sub
#End Region

#Region "Grouping"
    Private Sub chkOnlyGroupingRows_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnlyGroupingRows.CheckedChanged
        Call IsChanged()
    End Sub

    Private Sub chkOnlyTotalRow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnlyTotalRow.CheckedChanged
        Call IsChanged()
    End Sub
#End Region

#Region "Columns order"

    ''' <summary>
    ''' Direction passed to ColumnsMove by the up and down buttons.
    ''' </summary>
    Private Enum enumColumnMoveMode
        MoveUp
        MoveDown
    End Enum

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Call ColumnsMove(enumColumnMoveMode.MoveUp)
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Call ColumnsMove(enumColumnMoveMode.MoveDown)
    End Sub

#End Region

#Region "Ungluing"
    ''' <summary>
    ''' Cancels the command stored by the last query start, stops the elapsed timer and unlocks the
    ''' form.
    ''' </summary>
    Private Sub btnCancelFilling_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelFilling.Click
        Call MyBase.CancelAsynchSQLCommand(cmdCancel)
        BcElapsedTimer.StopTimer(False)
        Call EnableControlsForParent(True, Me)
    End Sub
#End Region

#Region "SParent"
    ''' <summary>
    ''' While mOnlyGroups is set, tree rows whose GroupFlag is not 1 are not added.
    ''' HandleFiltersMenu sets the flag only while the selection dialog is open.
    ''' </summary>
    Private Sub BCSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles BCSelect.BCTreeViewNodeAdd
        If mOnlyGroups Then
            e.Cancel = e.Row("GroupFlag") <> 1
        End If
    End Sub

    ''' <summary>
    ''' With mOnlyGroups only group rows can be picked; otherwise a row is accepted only if the
    ''' first 8 characters of its OIDR equal mRelatedOID.
    ''' </summary>
    Private Sub BCSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles BCSelect.BCTreeViewNodeClick
        If mOnlyGroups Then
            e.Cancel = e.Row("GroupFlag") <> 1
        Else
            e.Cancel = e.Row("OIDR").ToString.Substring(0, 8) <> mRelatedOID
        End If
    End Sub

    ''' <summary>
    ''' When mFOID is set, only rows with the same FOID are added; an empty mFOID lets every row
    ''' through.
    ''' </summary>
    Private Sub txtSParent_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSParent.BCTreeViewNodeAdd
        If mFOID.Length = 0 Then Exit Sub
        e.Cancel = e.Row("FOID").ToString <> mFOID
    End Sub

    ''' <summary>
    ''' Only rows with GroupFlag 1 can be picked.
    ''' </summary>
    Private Sub txtSParent_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSParent.BCTreeViewNodeClick
        e.Cancel = e.Row("GroupFlag") <> 1
    End Sub
#End Region

#Region "Filters"

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses above attach to each new instance assigned in
    ''' HandleFiltersMenu.
    ''' </summary>
    Private WithEvents BCSelect As BCViews.BCSelect

#Region "Contestual menu"
    ''' <summary>
    ''' Runs the filter editor for the selected lvwFilters row according to mStandardFlag, as loaded
    ''' by lvwFilters_MouseUp. Each branch writes the chosen value to the Tag and the display text
    ''' to the Text of the row's third column, then calls IsChanged; a cancelled dialog changes
    ''' nothing. For flags 1 and 6, mode "Select" or "Edit" overwrites the row, and any other mode
    ''' appends a new row.
    ''' </summary>
    Private Sub HandleFiltersMenu(ByVal Mode As String)
        Dim dRows() As DataRow
        Dim bcDate As frmBCReportDate
        Dim bcPeriod As frmBCReportPeriod
        Dim lvwItem As ListViewItem
        Dim strValue As String = String.Empty
        Dim BCUIO As BCSystem2007.BCObjectUIO

        If Me.lvwFilters.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        mOnlyGroups = False
        lvwItem = Me.lvwFilters.SelectedItems.Item(0)

        ' mOnlyGroups comes from the template row's StandardFlagExt, so the tree handlers restrict
        ' picks to group rows while the dialog is open; it is cleared right after the dialog
        ' closes.
        If mStandardFlag = 1 Then
            dRows = dtTemplateFilters.Select("ID = " & CStr(mTemplateID))
            If dRows.Length > 0 Then
                If Not IsDBNull(dRows(0)("StandardFlagExt")) Then
                    mOnlyGroups = dRows(0)("StandardFlagExt") = 1
                End If
            End If

            BCSelect = New BCViews.BCSelect
            With BCSelect

                .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(mRelatedOID, True)

                Call .ShowDialog()

                mOnlyGroups = False

                If .boolOK Then
                    If .SelectedItem IsNot Nothing Then
                        ' OIDR values of 8 characters or fewer are ignored. The stored value drops
                        ' the first 8 characters (Mid is 1-based, so it starts at the 9th), while
                        ' the preview comes from the object built from the full OIDR.
                        If .SelectedItem("OIDR").ToString.Length > 8 Then
                            mFilterValue = Mid(.SelectedItem("OIDR").ToString(), 9)

                            mFilterPreview = BCObjectUIO.BCMainUI.GetObjectUIOtemp(.SelectedItem("OIDR"), True).Preview

                            BCSelect = Nothing

                            If Mode = "Select" Or Mode = "Edit" Then
                                With lvwItem.SubItems(2)
                                    .Text = mFilterPreview
                                    .Tag = mFilterValue
                                End With
                            Else
                                ' The new row's text is the sort order padded to two digits plus
                                ' #: order 7 gives "000007", the right two characters are "07", so
                                ' the text is "07#". Its caption column is left empty, which
                                ' mnuFilters_Delete uses to treat it as an extra row that can be
                                ' removed.
                                lvwItem = Me.lvwFilters.Items.Add(Strings.Right(StrDup(5, "0") & mSortOrder.ToString, 2) & "#")
                                lvwItem.Tag = mTemplateID
                                lvwItem.SubItems.Add(String.Empty).Tag = 0
                                lvwItem.SubItems.Add(mFilterPreview).Tag = mFilterValue
                            End If

                            Call IsChanged()
                        End If
                    End If
                End If
            End With

            Exit Sub
        End If


        If mStandardFlag = 2 Then
            ' With no stored value, the period dialog starts from 11 and the dates 1900-01-01 and
            ' 2999-12-31 joined by underscores; the dates are written in the current culture's
            ' format.
            If mFilterValue Is Nothing OrElse mFilterValue.Length = 0 Then
                mFilterValue = 11 & "_" & New Date(1900, 1, 1) & "_" & New Date(2999, 12, 31)
            End If

            bcPeriod = New frmBCReportPeriod

            With bcPeriod
                .ReportUIO = Me.BCObjectUIO
                .FilterString = Me.mFilterValue

                Call .ShowDialog()

                ' mCancel left False means the user confirmed; the dialog's own preview text is
                ' used.
                If Not .mCancel Then
                    mFilterValue = .FilterString
                    mFilterPreview = .FilterPreview

                    With lvwItem.SubItems(2)
                        .Text = mFilterPreview
                        .Tag = mFilterValue
                    End With

                    Call IsChanged()
                End If
            End With

            bcPeriod = Nothing

            Exit Sub
        End If


        If mStandardFlag = 3 Then
            bcDate = New frmBCReportDate
            With bcDate
                .FilterCaption = mFilterCaption
                .FilterValue = mFilterValue

                Call .ShowDialog()

                If Not .mCancel Then
                    mFilterValue = .FilterValue
                    ' The date filter shows its raw value as the preview.
                    mFilterPreview = mFilterValue

                    With lvwItem.SubItems(2)
                        .Text = mFilterPreview
                        .Tag = mFilterValue
                    End With

                    Call IsChanged()
                End If
            End With

            bcDate = Nothing

            Exit Sub
        End If


        If mStandardFlag = 4 Then
            Call ActivateListBox(lvwItem)
            Exit Sub
        End If


        If mStandardFlag = 5 Then
            Dim strNumber As String

            ' InputBox returns an empty string on cancel, which leaves the filter untouched.
            ' Commas become dots because Val only reads a dot as decimal point: "12,5" becomes
            ' 12.5, and text with no leading number gives 0.
            strNumber = InputBox("Parametro skaitmeninė reikšmė: ", Me.mFilterCaption, Me.mFilterValue)

            If strNumber.Length > 0 Then
                strNumber = Replace(strNumber, ",", ".")

                mFilterValue = CStr(Val(strNumber))
                mFilterPreview = mFilterValue

                With lvwItem.SubItems(2)
                    .Text = mFilterPreview
                    .Tag = mFilterValue
                End With

                Call IsChanged()
            End If

            Exit Sub
        End If


        If Me.mStandardFlag = 6 Then
            ' The related object ID is taken from the template row's RelatedOID, 8 characters
            ' starting at index 1; if no object is found, nothing happens.
            dRows = dtTemplateFilters.Select("ID = " & CStr(mTemplateID))

            BCUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(dRows(0)("RelatedOID").Substring(1, 8), False)

            If BCUIO Is Nothing Then
                Exit Sub
            End If

            GSelect = New BCViews.BCGroupSelect
            With GSelect
                .BCObjectUIO = BCUIO

                .Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.None
                .TextBox = Nothing
                .TextBoxParentControl = Me.Parent
                .imgListExt = BCMainUI.ImageList16

                ' The group dialog's query text is mRelatedOID from index 10 onward.
                .SQLCommandText = Me.mRelatedOID.Substring(10)
                .SQLCommandParameters = ""

                .ShowCheckBox = False

                Call .ShowDialog()

                ' Preview and value fall back to an empty string and "0" when the selected row has
                ' no Preview or ID column; cancelling leaves the list untouched.
                If .boolOK Then
                    mvarSelectedRow = .SelectedItem

                    If mvarSelectedRow.Table.Columns.Contains("Preview") Then
                        mFilterPreview = mvarSelectedRow("Preview").ToString
                    Else
                        mFilterPreview = ""
                    End If

                    If mvarSelectedRow.Table.Columns.Contains("ID") Then
                        mFilterValue = mvarSelectedRow("ID").ToString
                    Else
                        mFilterValue = "0"
                    End If
                Else
                    Exit Sub
                End If
            End With

            If Mode = "Select" Or Mode = "Edit" Then
                With lvwItem.SubItems(2)
                    .Text = mFilterPreview
                    .Tag = mFilterValue
                End With
            Else
                lvwItem = Me.lvwFilters.Items.Add(Strings.Right(StrDup(5, "0") & mSortOrder.ToString, 2) & "#")
                lvwItem.Tag = mTemplateID
                lvwItem.SubItems.Add(String.Empty).Tag = 0
                lvwItem.SubItems.Add(mFilterPreview).Tag = mFilterValue
            End If

            Call IsChanged()
        End If
    End Sub

    ''' <summary>
    ''' Prepares the context menu on a right click. The selected row's template ID, preview and
    ''' value are copied into the fields that GetFilterValues and HandleFiltersMenu use. Any other
    ''' button, or no selection, hides all four menu items.
    ''' </summary>
    Private Sub lvwFilters_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwFilters.MouseUp
        Dim boolEmptyField As Boolean

        If e.Button <> Windows.Forms.MouseButtons.Right OrElse Me.lvwFilters.Items.Count = 0 OrElse Me.lvwFilters.SelectedItems.Count = 0 Then
            Me.mnuFilters_Select.Visible = False
            Me.mnuFilters_Add.Visible = False
            Me.mnuFilters_Edit.Visible = False
            Me.mnuFilters_Delete.Visible = False

            Exit Sub
        End If

        With Me.lvwFilters.SelectedItems(0)
            mTemplateID = .Tag
            mFilterPreview = .SubItems(2).Text
            mFilterValue = .SubItems(2).Tag
        End With

        Call GetFilterValues()

        ' A row without a value offers only Select. A filled row offers Edit and Delete, plus Add
        ' for flags 1 and 6, the two types whose handler can append rows.
        boolEmptyField = mFilterValue.Length = 0

        Me.mnuFilters_Select.Visible = boolEmptyField
        Me.mnuFilters_Add.Visible = (mStandardFlag = 1 Or mStandardFlag = 6) And Not boolEmptyField
        Me.mnuFilters_Edit.Visible = Not boolEmptyField
        Me.mnuFilters_Delete.Visible = Not boolEmptyField
    End Sub

    ''' <summary>
    ''' Removes one filter value. For types other than 1 and 6 the row stays and its value is
    ''' cleared. For types 1 and 6, an extra row with an empty caption is removed outright. A
    ''' captioned row pulls up the value of the next row when that row has an empty caption, so a
    ''' column showing a then b keeps its caption row with b after a is deleted. Otherwise the
    ''' captioned row is just cleared.
    ''' </summary>
    Private Sub mnuFilters_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilters_Delete.Click
        Dim lvwItem As ListViewItem
        Dim lvwItemNext As ListViewItem
        Dim strCaption As String

        lvwItem = Me.lvwFilters.SelectedItems.Item(0)
        strCaption = lvwItem.SubItems(1).Text

        If mStandardFlag <> 1 And mStandardFlag <> 6 Then
            'savas kriterijus
            With lvwItem.SubItems(2)
                .Text = ""
                .Tag = ""
            End With

        Else
            If strCaption.Length = 0 Then
                Me.lvwFilters.Items.Remove(lvwItem)
            Else
                'kolonos kriterijus

                If lvwItem.Index = lvwFilters.Items.Count - 1 Then
                    With lvwItem.SubItems(2)
                        .Text = ""
                        .Tag = ""
                    End With
                Else
                    lvwItemNext = lvwFilters.Items.Item(lvwItem.Index + 1)

                    If lvwItemNext.SubItems(1).Text = "" Then
                        With lvwItem.SubItems(2)
                            .Text = lvwItemNext.SubItems(2).Text
                            .Tag = lvwItemNext.SubItems(2).Tag
                        End With

                        ' The next row's caption Tag is carried over only when it is above 0;
                        ' extra rows are created with Tag 0.
                        If lvwItemNext.SubItems(1).Tag > 0 Then
                            lvwItem.SubItems(1).Tag = lvwItemNext.SubItems(1).Tag
                        End If

                        lvwFilters.Items.Remove(lvwItemNext)
                    Else
                        With lvwItem.SubItems(2)
                            .Text = ""
                            .Tag = ""
                        End With
                    End If
                End If
            End If
        End If

        Call IsChanged()
    End Sub

    ''' <summary>
    ''' The three menu items differ only in the mode passed to HandleFiltersMenu.
    ''' </summary>
    Private Sub mnuFilters_Select_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilters_Select.Click
        Call HandleFiltersMenu("Select")
    End Sub

    Private Sub mnuFilters_Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilters_Edit.Click
        Call HandleFiltersMenu("Edit")
    End Sub

    Private Sub mnuFilters_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilters_Add.Click
        Call HandleFiltersMenu("Add")
    End Sub
#End Region

#End Region

End Class
