' Filter panel for the area history, made of two pairs of check boxes and an area picker whose
' lookup object is set in the constructor. Whenever a box is unchecked, its handler re-checks the
' partner in the same pair and then raises ValueChanged. Choosing an area clears the deleted box.
Imports BCSystem2007

Public Class ucHistoryAreaParam

    Public Sub New(ByVal BCObjectUIO As BCObjectUIO)
        InitializeComponent()
        txtSArea.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1205400", False)
    End Sub

    Public Event ValueChanged()

    Private Sub chkActionDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActionDelete.CheckedChanged
        If chkActionDelete.Checked = False Then
            ' Setting the partner runs the partner's own handler when its state actually changes,
            ' so one click can raise ValueChanged twice.
            chkActionUpdate.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub chkIsDeleted_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsDeleted.CheckedChanged
        If chkIsDeleted.Checked = False Then
            chkIsExist.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub chkIsExist_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsExist.CheckedChanged
        If chkIsExist.Checked = False Then
            chkIsDeleted.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub chkActionUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActionUpdate.CheckedChanged
        If chkActionUpdate.Checked = False Then
            chkActionDelete.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub txtSArea_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSArea.AfterSelect
        If txtSArea.SelectedOIDR.Length > 8 Then
            ' If the box was checked, its handler runs and re-checks chkIsExist when needed, so a
            ' chosen area keeps the exist filter on.
            chkIsDeleted.Checked = False
        End If
    End Sub

    Private Sub txtSArea_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSArea.BCTreeViewNodeClick
        If e.Row.Table.Columns.Contains("OIDR") Then
            ' Cancels the click unless the node's OIDR starts with O1200600. Rows with no OIDR
            ' column are always rejected.
            e.Cancel = Not e.Row.Item("OIDR").ToString.StartsWith("O1200600")
        Else
            e.Cancel = True
        End If
    End Sub

End Class
