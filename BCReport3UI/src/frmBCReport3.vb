' Lets the user edit, run, print, export and save one report definition held in a BCReport3UIO
' object. On load, InitForm builds the header control, the filter-value preview and the list
' columns. Filling and printing ask GetReportTable for data, passing a completion callback.
' Controls are disabled through EnableControlsForParent until the data arrives. Header name
' validity, new-or-saved state and the cached permission in ItemSec all meet in ValidateInput,
' which alone decides whether Save is enabled. boolChanging must be True while columns are built,
' so width events during loading are ignored.
Imports BCViews
Imports BCSystem2007
Imports BCSystem2007.BCObjectUIO
Imports BCSystem2007.BCSecurity
Imports ReportUI
Imports System.Data
Imports System.Drawing
Imports DalriVan
Imports BCReportUI.ReportUI.frmReportSettingsUI


Public Class frmBCReport3
    Inherits BCBaseUC

    ''' <summary>
    ''' Shadows the base property with a typed view. The getter casts the base object, so a base
    ''' object of another type makes every read throw InvalidCastException.
    ''' </summary>
    Public Shadows Property BCObjectUIO() As BCReport3UIO
        Get
            Return CType(MyBase.BCObjectUIO, BCReport3UIO)
        End Get
        Set(ByVal value As BCReport3UIO)
            MyBase.BCObjectUIO = value
        End Set
    End Property

    Private Sub frmBCReport3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set around InitForm so that the ColumnWidthChanged events raised while columns are
        ' created do not write widths back or revalidate.
        boolChanging = True

        ' An OIDR shorter than 9 characters marks an unsaved report. The save handler uses the
        ' matching test (length over 8) for tree selections.
        boolNew = BCObjectUIO.OIDR.Length < 9

        InitForm()
        lvwReport.BCObjectUIO = MyBase.BCObjectUIO
        boolChanging = False

        Me.btnNew.Visible = False
        ' Save stays off until ValidateInput, triggered by a header or tree change, turns it on.
        btnSave.Enabled = False ' Must be disabled - by OIDR validation it will be 

    End Sub

    Private Sub InitForm()

        ' For a new report ItemSec keeps its default value with every permission flag False.
        ' ValidateInput makes up for this through boolNew, but RequestForDelete refuses deletion
        ' until the first save.
        If Not boolNew Then
            ItemSec = BCObjectUIO.BCSecurity.CheckPermission("CBCReport3Lock" & BCObjectUIO.Row("ID"))
        End If

        ' OrElse short-circuits, so the numeric comparison with 0 runs only when ParentID is not
        ' empty. Empty or 0 means the report sits in no group.
        If BCObjectUIO.Row("ParentID").ToString.Length = 0 OrElse BCObjectUIO.Row("ParentID") = 0 Then
            txtSGroup.BCObjectUIO = MyBase.BCObjectUIO.GetBCObject(String.Empty, True)
        Else
            ' The group object identifier is the fixed prefix followed by the ParentID value.
            txtSGroup.BCObjectUIO = MyBase.BCObjectUIO.GetBCObject("O0003000" & BCObjectUIO.Fields("ParentID").ToString, True)
        End If

        ' GetHeader must run before FillParametersPreview, because it is what assigns tblFilters.
        GetHeader()

        FillParametersPreview()
        FillReportColumns()

        If boolNew Then
            ' Only new reports are checked on load for required filters that have no value.
            CheckRequiredFilters()
        End If

        RealizeFormExtension()

        lvwReport.Header = BCObjectUIO.Preview

    End Sub

    Private Sub CheckRequiredFilters()
        Dim reqFilters() As DataRow

        ' Matches filters flagged as required (a null flag counts as 0) whose value is empty. Any
        ' match shows the warning and disables Fill and Print.
        reqFilters = BCObjectUIO.ReportFilters.Select("ISNULL(FilterRequired,0)=1 and Len(value)=0")
        ReportWarning(reqFilters.Length > 0)
    End Sub


    Private Sub txtSGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGroup.AfterSelect
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Supplies the report's FOID as the tree root when refresh parameters are missing or shorter
    ''' than 8 characters. Exceptions are swallowed so a refresh cannot break the form.
    ''' </summary>
    Private Sub txtSGroup_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSGroup.BCTreeViewBeforeRefresh
        Try
            If BCObjectUIO.Row IsNot Nothing Then
                If e.Params Is Nothing OrElse e.Params.Length < 8 Then
                    e.Params = BCObjectUIO.Row("FOID")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        ' Rejects a node whose Settings differs from the report's FOID or that is not a group.
        ' Only groups of the same kind as this report are listed.
        e.Cancel = If(e.Row("Settings") <> BCObjectUIO.Row("FOID") OrElse e.Row("GroupFlag") = 0, True, False)
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeClick
        ' Only nodes with GroupFlag exactly 1 can be selected as the report's group.
        e.Cancel = e.Row("GroupFlag") <> 1
    End Sub

    Private Sub ResizeHeader(ByVal uC As UserControl)
        If uC Is Nothing Then
            Exit Sub
        End If

        ' Matches the panel height to the header, places the group box directly under it and the
        ' list 5 px lower. The list then takes the remaining height minus the Save button and two
        ' 5 px gaps. Example: form 600, panel top 0 and height 100, button 23, group box 60 gives
        ' a list height of 600-(100+0+23+5+60+5)=407.
        pnReportHeader.Size = New System.Drawing.Size(pnReportHeader.Size.Width, uC.Height)
        GroupBox1.Location = New System.Drawing.Point(lvwReport.Location.X, pnReportHeader.Top + pnReportHeader.Size.Height)
        lvwReport.Location = New System.Drawing.Point(lvwReport.Location.X, pnReportHeader.Top + pnReportHeader.Size.Height + GroupBox1.Height + 5)
        lvwReport.Height = Me.Height - (pnReportHeader.Height + pnReportHeader.Location.Y + btnSave.Height + 5 + GroupBox1.Height + 5)
        ' Rebuilds the preview labels, since pnParameters width and layout may have changed.
        FillParametersPreview()

    End Sub

    Private Sub GetHeader()
        Dim header As UserControl
        Try
            tblFilters = BCObjectUIO.ReportFilters

            header = BCObjectUIO.ReportHeader
            If TypeOf header Is IReportHeader Then
                ' The header's Changed event carries name validity. header_changed stores it and
                ' re-runs ValidateInput.
                AddHandler DirectCast(header, IReportHeader).Changed, AddressOf header_changed
            End If
            pnReportHeader.Controls.Add(header)
            ' Resizing runs before Dock is set to Fill, so the panel takes the header's designed
            ' height rather than stretching the header to the panel.
            ResizeHeader(header)
            header.Dock = DockStyle.Fill

        Catch exc As Exception
            ' On any failure the message is shown and the remaining layout steps are skipped.
            ' tblFilters may already be assigned at that point.
            BCSystem2007.BCMainUI.MessageError(exc.Message)
            Return
        End Try
    End Sub

    Private Sub FillParametersPreview()
        Dim rows() As DataRow
        Dim l As Label
        Dim curLine As Integer
        Dim parName As String
        Dim tblFV As DataTable
        Dim parValues() As DataRow
        Dim parnameRow As DataRow
        Dim filterValueRow As DataRow
        Dim headerPeriodGUID As Guid  ' to exclude header period parameter from list

        ' Returns before clearing, so with no filters any labels already shown stay as they are.
        If tblFilters Is Nothing OrElse tblFilters.Rows.Count = 0 Then
            Exit Sub
        End If

        curLine = 0
        l = Nothing
        pnParameters.Controls.Clear()
        parName = String.Empty
        tblFV = BCObjectUIO.Ds.Tables("ReportFilterValues3")
        headerPeriodGUID = Guid.Empty

        ' Only the first header-period filter by ParOrder is found. It is left out of the preview,
        ' since the header control shows the period itself.
        rows = tblFilters.Select("ISNULL(HeaderPeriod,0)=1", "ParOrder", DataViewRowState.CurrentRows)

        If rows.Length > 0 Then
            headerPeriodGUID = rows(0)("GUID")
        End If

        ' Walks the remaining filters in ParOrder. Each one's values come from
        ' ReportFilterValues3, matched on ReportFilterGUID.
        For Each parnameRow In tblFilters.Select(String.Format("GUID<>'{0}'", headerPeriodGUID), "ParOrder", DataViewRowState.CurrentRows)
            parValues = tblFV.Select(String.Format("ReportFilterGUID='{0}'", parnameRow("GUID").ToString), String.Empty, DataViewRowState.CurrentRows)
            For Each filterValueRow In parValues
                ' Values whose caption is empty produce no text at all.
                If filterValueRow("CaptionValue").ToString.Length > 0 Then
                    ' Consecutive values of one filter join a single label. Example: a filter
                    ' captioned Warehouse with values A and B yields "Warehouse: A, B". A new
                    ' label starts only when the filter name changes.
                    If parName <> parnameRow("Name") Then
                        l = New Label
                        With l
                            .Text = String.Format("{0}: {1}", parnameRow("Caption"), filterValueRow("CaptionValue"))
                            .Width = pnParameters.Width - 25
                            .Height = 25
                            .Margin = New Padding(0, 0, 0, 0)
                            .Padding = New Padding(0, 0, 0, 0)
                        End With
                        ' Labels stack 25 px apart by line index, so the third label sits at y=50.
                        l.Location = New System.Drawing.Point(0, curLine * l.Size.Height)
                        pnParameters.Controls.Add(l)
                        curLine += 1
                    Else
                        l.Text &= String.Format(", {0}", filterValueRow("CaptionValue"))
                    End If
                    parName = parnameRow("Name")
                End If
            Next

        Next

    End Sub

    Private Sub FillReportColumns()
        lvwReport.Items.Clear()
        lvwReport.Columns.Clear()
        FillLvwColumns(BCObjectUIO.GetReportColumns())
        ' The cached printing result is dropped because the column set may have changed.
        resultReportTable = Nothing
    End Sub

    Private Sub FillLvwColumns(ByVal columnRows() As DataRow)
        Dim c As BCBaseViews.BCColumn
        Dim curRow As DataRow

        ' When row numbering is on, the number column comes first, so subitem 0 holds the number.
        ' lvwReport_ListItemAdded relies on this position.
        AddRowNumberColumn()

        For Each curRow In columnRows
            c = New BCBaseViews.BCColumn

            With c
                ' The caption column name comes from resources. A missing width falls back to 70
                ' px and a missing alignment to Left.
                c.Text = curRow(My.Resources.conReportCaption).ToString
                c.Name = curRow("Name").ToString
                If Not curRow.IsNull("WidthInView") Then
                    c.Width = CInt(curRow("WidthInView"))
                Else
                    c.Width = 70
                End If
                If Not curRow.IsNull("Alignment") Then
                    c.TextAlign = CType(curRow("Alignment"), HorizontalAlignment)
                Else
                    c.TextAlign = HorizontalAlignment.Left
                End If
            End With
            lvwReport.Columns.Add(c)
        Next

    End Sub

    Private Sub AddRowNumberColumn()
        Dim c As BCBaseViews.BCColumn

        Try
            ' CBool on a DBNull value throws. The exception is swallowed, so a null RowNumbers
            ' field simply means no number column.
            If CBool(BCObjectUIO.Fields("RowNumbers")) Then

                c = New BCBaseViews.BCColumn()
                With c
                    .Text = "Nr."
                    .Name = "RowNumber"
                End With
                lvwReport.Columns.Add(c)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim tr As BCSystem2007.sqlTransactionResult
        Dim br As DalriVan.BOResult
        Dim tmpOldOIDR As String
        Dim tmpItemPermission As BCSecurity.BCPermission
        Dim fields As DataRow

        SetCursorWait()

        ' Susitvarkome medžio pozicijas
        fields = BCObjectUIO.Fields
        ' A selected OIDR longer than 8 characters is a real group node. Anything else puts the
        ' report at the root with ParentID 0.
        If txtSGroup.SelectedOIDR.Length > 8 Then
            fields.Item("ParentID") = txtSGroup.SelectedRow("ID")
        Else
            fields.Item("ParentID") = 0
        End If

        ' Copies the default columns into ReportColumns3 before saving, so a report whose columns
        ' were never edited still stores them.
        UpdateColumns()

        ' Pradedama issaugojimo transakcija
        tr = BCSystem2007.BCMainUI.BeginTransaction(0)
        If tr.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(tr.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        ' Saving a new report changes its OIDR. The old value lets the desktop refresh find and
        ' replace the previous entry.
        tmpOldOIDR = BCObjectUIO.OIDR
        br = BCObjectUIO.Save(Nothing)
        If br.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.RollbackTransaction(0)
            SetCursorDefault()
            BCSystem2007.BCMainUI.MessageError(br.ErrDescription)
            Exit Sub
        End If

        ' Passes the OIDR as a quoted Unicode SQL literal argument to the Update_Component method.
        br = BCObjectUIO.Methods("Update_Component", String.Format("N'{0}'", BCObjectUIO.OIDR))
        If br.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.RollbackTransaction(0)
            SetCursorDefault()
            Me.btnSave.Enabled = True
            BCSystem2007.BCMainUI.MessageError(br.ErrDescription)
            Exit Sub

        End If

        ' A new report gets full permissions on its lock key for the current user, inside the same
        ' transaction. The grant is cached in ItemSec so later save and delete checks pass without
        ' reloading.
        If boolNew Then
            tmpItemPermission.SelectPermission = True
            tmpItemPermission.InsertPermission = True
            tmpItemPermission.UpdatePermission = True
            tmpItemPermission.DeletePermission = True
            br = BCObjectUIO.BCSecurity.SetPermission("CBCReport3Lock" & CStr(BCObjectUIO.Fields("ID")), tmpItemPermission, "")
            If br.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.RollbackTransaction(0)
                SetCursorDefault()
                Me.btnSave.Enabled = True
                BCSystem2007.BCMainUI.MessageError(br.ErrDescription)
                Exit Sub
            End If
            ' Sukuriame prisijungusiam useriui teises ataskaitos šablono koregavimui
            ItemSec = tmpItemPermission
            boolNew = False
        End If
        BCSystem2007.BCMainUI.CommitTransaction(0)
        boolNew = False
        ' The preview and list header take the saved report name.
        BCObjectUIO.Preview = BCObjectUIO.Row("Name").ToString
        RaiseEventRefreshObjectOnDesktop(tmpOldOIDR, BCObjectUIO.OIDR)

        lvwReport.Header = BCObjectUIO.Preview

        SetCursorDefault()
        ' Save stays off until the next edit calls ValidateInput again.
        Me.btnSave.Enabled = False
    End Sub

    Private Sub UpdateColumns()
        Dim curRow As DataRow

        ' Jei nebuvo keišiamos kolonlėlės įrašome iš default kolonėlių
        If BCObjectUIO.Ds.Tables("ReportColumns3").Rows.Count = 0 Then
            ' ImportRow keeps each row's state. Modified rows are accepted first, and then every
            ' Unchanged row is marked Added, so the save inserts them.
            For Each curRow In BCObjectUIO.GetColumns().Rows
                BCObjectUIO.Ds.Tables("ReportColumns3").ImportRow(curRow)
                With BCObjectUIO.Ds.Tables("ReportColumns3").Rows(BCObjectUIO.Ds.Tables("ReportColumns3").Rows.Count - 1)
                    If .RowState = DataRowState.Modified Then
                        .AcceptChanges()
                    End If
                    If .RowState = DataRowState.Unchanged Then
                        .SetAdded()
                    End If
                    ' Each copied column is tied to this report and given a fresh GUID, so it does
                    ' not share a key with the default row it came from.
                    .Item("ReportGUID") = BCObjectUIO.Fields("GUID")
                    .Item("GUID") = System.Guid.NewGuid
                    ' A null alignment is stored as 0.
                    If .IsNull("Alignment") Then
                        .Item("Alignment") = 0
                    End If

                End With
            Next
        End If
    End Sub

    Private Sub btnFill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFill.Click

        lvwReport.Items.Clear()
        ' Disables the form until GetReportTable calls TableFillingCompleted back with the result.
        EnableControlsForParent(False, Me)
        BcElapsedTimer1.StartTimer()
        BCObjectUIO.GetReportTable(Me, AddressOf TableFillingCompleted)


    End Sub

    Private Sub TableFillingCompleted(ByVal tbl As System.Data.DataTable)

        ' The result is stored even when it is Nothing or empty. In that case the list is just
        ' cleared.
        BCObjectUIO.ReportResultTable = tbl

        If tbl Is Nothing OrElse tbl.Rows.Count = 0 Then
            lvwReport.Items.Clear()
        Else
            lvwReport.FillRows(tbl)
        End If

        SetCursorDefault()
        BcElapsedTimer1.StopTimer(False)
        EnableControlsForParent(True, Me)

    End Sub

    Private WithEvents frmReport3Settings As frmReport3Settings
    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click

        frmReport3Settings = New frmReport3Settings
        ' The settings form reports through ReportSettingsClosed whether filling is allowed. That
        ' flag drives the required-filter warning.
        AddHandler frmReport3Settings.ReportSettingsClosed, AddressOf frm_ReportSettingClosed
        SetCursorWait()

        With frmReport3Settings
            .BCObjectUIO = BCObjectUIO
            ' Only on OK are the preview and columns rebuilt and Save re-evaluated. The printing
            ' cache is also dropped.
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                FillParametersPreview()
                FillReportColumns()
                ValidateInput()

                resultReportTable = Nothing
            End If
        End With

        SetCursorDefault()
        frmReport3Settings.Dispose()

    End Sub

    Private Sub ValidateInput()
        Dim hdr As IReportHeader

        ' If the header does not implement IReportHeader, isValidName keeps its last value (False
        ' at start), so Save cannot be enabled.
        hdr = TryCast(BCObjectUIO.ReportHeader, IReportHeader)
        If hdr IsNot Nothing Then
            isValidName = hdr.IsNameValid
        End If
        ' Save needs a valid name, plus either an unsaved report or update permission on a saved
        ' one.
        btnSave.Enabled = isValidName AndAlso (boolNew OrElse ItemSec.UpdatePermission)
    End Sub

    Private Sub frm_ReportSettingClosed(ByVal EnableFilling As Boolean)
        ReportWarning(Not EnableFilling)
    End Sub

    Private Sub ReportWarning(ByVal showWarning As Boolean)
        ' The warning is painted as background text in the list. Fill and Print stay disabled
        ' while it shows.
        If showWarning Then

            lvwReport.BackgroundText = My.Resources.conRequiredFieldWarning
            lvwReport.BackgroundTextBrush = Brushes.Pink
            lvwReport.BackgroundTextX = 100
            lvwReport.BackgroundTextY = 40
            lvwReport.BackgroundTextFont = New Font("Arial", 20)
        Else

            lvwReport.BackgroundText = String.Empty
        End If

        btnFill.Enabled = Not showWarning
        btnPrint.Enabled = Not showWarning
    End Sub

    Private Sub lvwReport_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles lvwReport.ColumnWidthChanged
        Dim tmpTbl As DataTable
        ' Ignored while the form is loading.
        If boolChanging Then
            Exit Sub
        End If

        ' With no stored columns, the width is written to the default column table from
        ' GetColumns. Otherwise the matching ReportColumns3 row is updated by column name.
        If BCObjectUIO.Ds.Tables("ReportColumns3").Rows.Count = 0 Then
            tmpTbl = BCObjectUIO.GetColumns()
            If tmpTbl.Select(String.Format("Name= '{0}'", lvwReport.Columns(e.ColumnIndex).Name)).Length > 0 Then
                tmpTbl.Select(String.Format("Name= '{0}'", lvwReport.Columns(e.ColumnIndex).Name))(0)("WidthInView") = lvwReport.Columns(e.ColumnIndex).Width
            End If


        Else
            If BCObjectUIO.Ds.Tables("ReportColumns3").Select(String.Format("Name= '{0}'", lvwReport.Columns(e.ColumnIndex).Name)).Length > 0 Then
                BCObjectUIO.Ds.Tables("ReportColumns3").Select(String.Format("Name= '{0}'", lvwReport.Columns(e.ColumnIndex).Name.ToString))(0)("WidthInView") = lvwReport.Columns(lvwReport.Columns(e.ColumnIndex).Name).Width
            End If
        End If
        ' A width change counts as an edit: it re-evaluates Save and drops the cached printing
        ' result.
        ValidateInput()
        resultReportTable = Nothing

    End Sub

    ''' <summary>
    ''' isValidName mirrors the header's name check; ItemSec holds this report's permissions, set on
    ''' load or after the first save.
    ''' </summary>
    Private isValidName As Boolean = False, ItemSec As BCPermission
    Private Sub lvwReport_ListItemAdded(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwReport.ItemAdd
        Dim item As ListViewItem
        Dim row As DataRow
        Dim emptyRow As Boolean

        item = e.Item
        row = e.Row
        emptyRow = False

        ' emptyRow turns True at the first non-empty subitem, and the loop then stops. Subitem 0
        ' is skipped as non-content when row numbering is on.
        For i As Integer = 0 To item.SubItems.Count - 1
            emptyRow = If(i = 0 AndAlso Not IsDBNull(BCObjectUIO.Fields("RowNumbers")) AndAlso CBool(BCObjectUIO.Fields("RowNumbers")), False, item.SubItems(i).Text.Length > 0)
            If emptyRow Then
                Exit For
            End If
        Next

        ' Removes rows whose content cells are all blank. Example: with numbering on, subitems
        ' "1","","" leave emptyRow False, so the item is removed.
        If Not emptyRow Then
            lvwReport.Items.Remove(item)
            Exit Sub
        End If

        ' Styling applies only when the row has a non-null Style column whose DataRowFormatInfo is
        ' not None.
        If Not row.Table.Columns.Contains("Style") Then
            Exit Sub
        End If

        If row.IsNull("Style") Then
            Exit Sub
        End If

        If CType(row("Style"), DataRowFormatInfo).StyleType = FormatStyle.None Then
            Exit Sub
        End If

        ' Full-row format colours the whole item. Otherwise each data column holding a FormatInfo
        ' styles the subitem at the same index, which assumes table columns and subitems line up.
        item.UseItemStyleForSubItems = CType(row("Style"), DataRowFormatInfo).StyleType = FormatStyle.FullRowFormat
        If item.UseItemStyleForSubItems Then
            item.ForeColor = CType(row("Style"), DataRowFormatInfo).ForeColor
            item.BackColor = CType(row("Style"), DataRowFormatInfo).BackColor
            item.Font = CType(row("Style"), DataRowFormatInfo).Font
        Else
            Dim fi As FormatInfo
            For i As Short = 0 To row.Table.Columns.Count - 1
                fi = TryCast(row(i), FormatInfo)
                If fi IsNot Nothing Then
                    item.SubItems(i).ForeColor = CType(row(i), FormatInfo).ForeColor
                    item.SubItems(i).BackColor = CType(row(i), FormatInfo).BackColor
                    item.SubItems(i).Font = CType(row(i), FormatInfo).Font
                End If
            Next
        End If
    End Sub

    Private Sub header_changed(ByVal boolIsValidName As Boolean)
        isValidName = boolIsValidName
        ValidateInput()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' If the cancel request is refused, the form stays disabled and the timer keeps running.
        If Not BCObjectUIO.CancelQuery() Then
            Exit Sub
        End If
        SetCursorDefault()
        BcElapsedTimer1.StopTimer(False)
        EnableControlsForParent(True, Me)

    End Sub

    ''' <summary>
    ''' Remembers whether Save was enabled before the controls were disabled, so re-enabling can
    ''' restore it.
    ''' </summary>
    Private boolSaveEnable As Boolean = False
    Private Sub EnableControlsForParent(ByVal boolEnable As Boolean, ByVal Parent As Object)
        If boolEnable Then
            ' Parent is typed Object, so Cursor and Controls are resolved by late binding.
            Parent.Cursor = Cursors.Default
        Else
            Parent.Cursor = Cursors.WaitCursor
            boolSaveEnable = btnSave.Enabled
        End If

        Dim ctl As Control
        For Each ctl In Parent.Controls
            ctl.Enabled = boolEnable
            ' The cancel button and timer take the opposite state: they are usable only while work
            ' is running.
            If ctl Is Me.btnCancel OrElse ctl Is Me.BcElapsedTimer1 Then
                ctl.Enabled = Not boolEnable
                ctl.Cursor = Cursors.Default
            End If
        Next
        btnSave.Enabled = boolSaveEnable AndAlso boolEnable
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        SetCursorWait()
        EnableControlsForParent(False, Me)
        BcElapsedTimer1.StartTimer()
        ' Fetches data again when there is no stored result or the list is empty. Otherwise it
        ' previews the stored result at once.
        If BCObjectUIO.ReportResultTable Is Nothing OrElse lvwReport.Items.Count = 0 Then

            BCObjectUIO.GetReportTable(Me, AddressOf TableFillingCompletedForPrinting)
        Else
            PreviewReport(BCObjectUIO)
        End If
    End Sub
    Private resultReportTable As DataTable
    Private Sub TableFillingCompletedForPrinting(ByVal tbl As System.Data.DataTable)

        ' Caches the table so later prints can skip the fetch until columns, widths or settings
        ' change.
        resultReportTable = tbl
        BCObjectUIO.ReportResultTable = tbl
        PreviewReport(BCObjectUIO)
        EnableControlsForParent(True, Me)
        SetCursorDefault()

    End Sub

    Private Sub PreviewReport(ByVal ReportObjectUIO As BCSystem2007.BCObjectUIO)
        ' The object's own PreviewReport receives the same object, with its ReportResultTable
        ' already set.
        BCObjectUIO.PreviewReport(ReportObjectUIO)

        SetCursorDefault()
        BcElapsedTimer1.StopTimer(False)
        EnableControlsForParent(True, Me)

    End Sub

    Private Sub mnuExportToWord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExportToWord.Click
        ' Export needs a template reference in DocumentExportTemplateOIDR. Without one, only an
        ' error is shown.
        If BCObjectUIO.Fields("DocumentExportTemplateOIDR").ToString.Length = 0 Then
            BCSystem2007.BCMainUI.MessageError("Nenurodytas Word šablonas!")
            Exit Sub
        End If

        Dim templateExporter As DalriVan.IExportUIO
        Dim templateOIDR As String

        ' DirectCast throws if the object returned for this identifier does not implement
        ' IExportUIO.
        templateExporter = DirectCast(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0005000", False), IExportUIO)
        templateOIDR = BCObjectUIO.Fields("DocumentExportTemplateOIDR").ToString

        templateExporter.CreateDocumentFromTemplate(templateOIDR, String.Empty, BCObjectUIO, "O0003000", True, "", False)
    End Sub

    Private FormExtension As DalriVan.IFormExtension
    Private Sub RealizeFormExtension()
        Dim extButton As Button
        Dim objUI As BCSystem2007.BCObjectUIO

        ' The extension comes from the object UI registered for the report's FOID. A missing
        ' object, interface or button leaves the form without an extra button.
        objUI = BCObjectUIO.BCMainUI.GetObjectUI(BCObjectUIO.Fields("FOID"))

        If objUI Is Nothing Then
            Exit Sub
        End If

        FormExtension = TryCast(objUI, IFormExtension)
        If FormExtension Is Nothing Then
            Exit Sub
        End If

        extButton = FormExtension.Button(BCObjectUIO.Fields("ReportType"))
        If extButton Is Nothing Then
            Exit Sub
        End If

        ' Puts the extra button to the left of Print with a 5 px gap and the same anchor. Example:
        ' Print at left 500 and a 75 px button gives left 420.
        Me.Controls.Add(extButton)
        extButton.Anchor = Me.btnPrint.Anchor
        extButton.Location = Me.btnPrint.Location
        extButton.Left = extButton.Left - extButton.Width - 5

        AddHandler extButton.Click, AddressOf ExtButton_Click

    End Sub

    Private Sub ExtButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The button is disabled during the call so it cannot be clicked again. Exceptions are
        ' caught and shown so that it is always re-enabled.
        sender.enabled = False

        SetCursorWait()
        Try
            FormExtension.Button_Click(sender, BCObjectUIO)
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(ex.Message)
        End Try

        SetCursorDefault()
        sender.enabled = True
    End Sub

    Private Sub frmBCReport3_RequestForDelete(ByVal Sender As Object, ByVal e As BCBaseUC.BCDeleteEventArgs) Handles MyBase.RequestForDelete
        ' Deletion is allowed only with cached delete permission. That permission is False for a
        ' report not yet saved.
        e.Cancel = Not ItemSec.DeletePermission
    End Sub

    ''' <summary>
    ''' The filter table set in GetHeader from ReportFilters. FillParametersPreview reads it, and
    ''' does nothing while it is Nothing or empty.
    ''' </summary>
    Private tblFilters As DataTable
End Class
