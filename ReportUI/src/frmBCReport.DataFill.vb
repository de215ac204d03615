' Runs a report asynchronously and builds a context submenu from its result. The fill button
' disables the form and passes the report type and parameter list to the main UI with a callback.
' It keeps the returned cancel handle and starts a timer. The callback stores the table, builds
' the report and the desktop submenu, then re-enables the controls. Right-clicking a row names
' each submenu item after the object found from that row's OIDR columns.
Imports System.ComponentModel
Imports DalriVan
Imports DalriVan.Interfaces
Imports BCSystem2007
Imports BCSystem2007.BCObjectUIO
Imports BCViews
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml.Extensions
Imports System.Data.SqlClient


Partial Public Class frmBCReport
    Inherits BCBaseUC

    Private Sub btnFill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFill.Click
        EnableControlsForParent(False, Me)
        RefreshSettings()
        ' Errors from here on set Err instead of raising. Each Err check re-enables the controls
        ' before exiting, otherwise the form would stay disabled.
        On Error Resume Next
        lvwRows.ListViewItemSorter = Nothing
        Dim ParametersList As String = GetParametersList()
        mParametersList = ParametersList
        dtReportSource = Nothing
        If Err.Number <> 0 Then
            BCMainUI.MessageError(Err.Description)
            EnableControlsForParent(True, Me)
            Exit Sub
        End If
        ResultProperty.Ds = Nothing
        ' An empty parameter list is sent as the literal "NONE".
        If ParametersList.Length = 0 Then ParametersList = "NONE"
        ' Brackets are stripped from the report type, so "[Sales]" becomes "Sales". The resulting
        ' table arrives later in AsynchronousActionForFill.
        Dim res As BOResultCommon = BCObjectUIO.BCMainUI.PropertiesA(Replace(Replace(CStr(BCObjectUIO.Fields("ReportType")), "[", ""), "]", ""), ParametersList, Me, AddressOf AsynchronousActionForFill)
        If Err.Number <> 0 Then
            BCMainUI.MessageError(Err.Description)
            EnableControlsForParent(True, Me)
            Exit Sub
        End If
        If res.ErrCode Then
            BCMainUI.MessageError(res.ErrDescription)
            EnableControlsForParent(True, Me)
            Exit Sub
        End If
        cmdCancel = res.BCProperty
        Me.BcElapsedTimer.StartTimer()
        ' Normal error raising resumes, so later failures propagate.
        On Error GoTo 0
        TabControl.SelectedIndex = 0
    End Sub
    Private Sub AsynchronousActionForFill(ByVal tbl As DataTable)
        Try
            dtReportSource = RefreshReportSource(tbl)
            lvwRows.BeginUpdate()
            CreateReport(False, False)
            CreateMenu()
        Catch ex As Exception : BCMainUI.MessageError(ex.Message) : End Try
        ' These steps sit outside the Try, so the list, timer and controls are restored even when
        ' building the report fails.
        lvwRows.EndUpdate()
        BcElapsedTimer.StopTimer(False)
        EnableControlsForParent(True, Me)
    End Sub
    ''' <summary>
    ''' Adds one item per column whose name ends in "OIDR", ignoring case. The item texts stay empty
    ''' until a right-click fills them.
    ''' </summary>
    Private Sub CreateMenu()
        mnuOnDeskTop.DropDownItems.Clear()
        If dtReportSource Is Nothing Then Exit Sub
        If dtReportSource.Rows.Count = 0 Then Exit Sub
        With dtReportSource
            For Each cl As DataColumn In .Columns
                If cl.ColumnName.EndsWith("OIDR", System.StringComparison.InvariantCultureIgnoreCase) Then
                    Dim mnu As ToolStripMenuItem = mnuOnDeskTop.DropDownItems.Add(String.Empty)
                    mnu.Name = cl.ColumnName
                    AddHandler mnu.Click, AddressOf mnuOnDeskTopClick
                End If
            Next
        End With
    End Sub
    Private Sub lvwRows_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwRows.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        mnuExport2Word.Enabled = lvwRows.Items.Count > 0
        mnuFind.Enabled = lvwRows.Items.Count > 1
        ' The submenu is enabled only when it has items and the first selected row carries a Tag.
        mnuOnDeskTop.Enabled = mnuOnDeskTop.DropDownItems.Count > 0 AndAlso lvwRows.SelectedItems.Count > 0 AndAlso Not lvwRows.SelectedItems(0).Tag Is Nothing
        If Not mnuOnDeskTop.Enabled Then Exit Sub
        FillMenuContext()
    End Sub
    Private Sub FillMenuContext()
        For Each cntmnu As ToolStripMenuItem In mnuOnDeskTop.DropDownItems
            cntmnu.Text = String.Empty
            ' A Tag that is not a DataRow leaves this and every later item with empty text.
            If Not TypeOf (lvwRows.SelectedItems(0).Tag) Is DataRow Then Exit Sub
            cntmnu.Tag = lvwRows.SelectedItems(0).Tag.Item(cntmnu.Name)
            ' Only values longer than 8 characters are looked up, and only their first 8
            ' characters are used. A 12-character value is looked up by its first 8, while a
            ' 6-character value leaves the item hidden.
            If cntmnu.Tag.ToString.Length > 8 Then
                cntmnu.Text = GetMenuTextByOID(cntmnu.Tag.ToString.Substring(0, 8))
            End If
            cntmnu.Visible = cntmnu.Text.Length > 0
        Next
    End Sub
    Private Function GetMenuTextByOID(ByVal OID As String) As String
        ' An unknown key yields an empty string, which hides the item.
        If BCMainUI.GetBCObjects().Contains(OID) Then Return BCMainUI.GetBCObjects()(OID).name
        Return String.Empty
    End Function
    Private Sub mnuOnDeskTopClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The Tag holds the cell value stored by FillMenuContext.
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(sender.Tag, False)
    End Sub
    Private Sub SetStatusForWaiting(ByVal bOn As Boolean)
        If bOn Then
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Else
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End If
        Me.Enabled = Not bOn
    End Sub

    Private Sub txtParentSelect_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSParent.AfterSelect
        Me.IsChanged()
    End Sub

    Private Sub txtReportName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportName.TextChanged
        Me.IsChanged()
    End Sub
End Class
