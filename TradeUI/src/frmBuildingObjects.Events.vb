''' <summary>
''' The handlers of frmBuildingObjects that its designer's controls call for: the column chooser
''' of the movement list (mnuHeaders), the movement list's menu, and the settings tab (warehouses
''' and document groups kept with the user's settings, section "BuildingObjects").
''' </summary>
Partial Public Class frmBuildingObjects

    Private Const conSettingsSection As String = "BuildingObjects"

    ''' <summary>
    ''' The checked items of the column chooser, in column order; each item's Tag is the column,
    ''' whose Tag is the field it shows. An empty chooser is filled with every column first.
    ''' </summary>
    Private Function GetVisibleColumns(ByVal Menu As ContextMenuStrip) As ArrayList
        If Menu.Items.Count = 0 Then
            For Each col As ColumnHeader In lvwMovement.Columns
                Menu.Items.Add(New ToolStripMenuItem(col.Text) With {.Tag = col, .Checked = True, .CheckOnClick = True})
            Next
        End If
        Dim res As New ArrayList
        For Each itm As ToolStripMenuItem In Menu.Items
            If itm.Checked Then res.Add(itm)
        Next
        Return res
    End Function

    Private Sub mnuHeaders_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuHeaders.Opening
        GetVisibleColumns(mnuHeaders)
    End Sub

    Private Sub mnuHeaders_Closing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs) Handles mnuHeaders.Closing
        ' Ticking columns keeps the chooser open; at least the first column stays shown.
        e.Cancel = e.CloseReason = ToolStripDropDownCloseReason.ItemClicked
        CType(mnuHeaders.Items(0), ToolStripMenuItem).Checked = True
    End Sub

    Private Sub mnuHeaders_Closed(ByVal sender As Object, ByVal e As ToolStripDropDownClosedEventArgs) Handles mnuHeaders.Closed
        lvwMovement.Columns.Clear()
        For Each itm As ToolStripMenuItem In GetVisibleColumns(mnuHeaders)
            lvwMovement.Columns.Add(CType(itm.Tag, ColumnHeader))
        Next
        If lvwMovement.Items.Count > 0 Then FillGoodsRest(GetVisibleColumns(mnuHeaders))
    End Sub

    Private Sub mnuMoveMain_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuMoveMain.Opening
        ' The totals row has no DataRow behind it.
        e.Cancel = lvwMovement.SelectedItems.Count = 0 OrElse Not TypeOf lvwMovement.SelectedItems(0).Tag Is DataRow
        If e.Cancel Then Exit Sub
        Dim row As DataRow = CType(lvwMovement.SelectedItems(0).Tag, DataRow)
        mnuShowPurchase.Enabled = row.Table.Columns.Contains("DocumentOIDR") AndAlso row("DocumentOIDR").ToString.Length > 8
    End Sub

#Region "Settings"
    Private Sub frmBuildingObjects_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If DesignMode Then Exit Sub
        ReadSettings()
    End Sub

    Private Function SettingSelects() As BCViews.txtSelect()
        Return New BCViews.txtSelect() {txtSLocation, txtSUsedLocation, txtSReceive, txtSTransfer, txtSWriteOff}
    End Function

    ''' <summary>Shows the saved warehouses (O0001605) and document groups (O1000200).</summary>
    Private Sub ReadSettings()
        For Each txt As BCViews.txtSelect In SettingSelects()
            Dim OIDR As String = BCObjectUIO.BCSettings.GetBCSettings(conSettingsSection, txt.Name, String.Empty)
            If OIDR.Length < 9 Then OIDR = If(txt Is txtSLocation OrElse txt Is txtSUsedLocation, "O0001605", "O1000200")
            txt.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(OIDR, False)
            txt.Refresh()
        Next
        btnWrite.Enabled = False
        btnCancel.Enabled = False
    End Sub

    Private Sub Setting_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect, txtSUsedLocation.AfterSelect, txtSReceive.AfterSelect, txtSTransfer.AfterSelect, txtSWriteOff.AfterSelect
        btnWrite.Enabled = True
        btnCancel.Enabled = True
    End Sub

    ''' <summary>A document group is chosen, not a folder of groups.</summary>
    Private Sub DocumentGroup_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSReceive.BCTreeViewNodeClick, txtSTransfer.BCTreeViewNodeClick, txtSWriteOff.BCTreeViewNodeClick
        If e.Row Is Nothing OrElse Not e.Row.Table.Columns.Contains("GroupFlag") Then Exit Sub
        e.Cancel = Not e.Row.IsNull("GroupFlag") AndAlso CInt(e.Row("GroupFlag")) = 1
    End Sub

    Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        For Each txt As BCViews.txtSelect In SettingSelects()
            BCObjectUIO.BCSettings.SaveBCSettings(conSettingsSection, txt.Name, txt.SelectedOIDR)
        Next
        btnWrite.Enabled = False
        btnCancel.Enabled = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ReadSettings()
    End Sub
#End Region
End Class
