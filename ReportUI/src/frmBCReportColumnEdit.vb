' Lets the user edit a report column's width and its group-by and order-by flags. mCancel starts
' True and only Save clears it, so the caller checks it after the dialog closes to decide whether
' to apply the edits. The width is filtered on each keystroke, capped at 28 while typing, and
' rounded to one decimal when the field loses focus.
Imports BCBaseViews

Public Class frmBCReportColumnEdit
    Inherits BCDialog

    Public mCancel As Boolean = True

    Private Sub txtWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWidth.KeyPress
        e.Handled = Not BCSystem2007.BCMainUI.CheckKeyPress(Asc(e.KeyChar), txtWidth, True, False)
    End Sub

    Private Sub txtWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWidth.LostFocus
        If txtWidth.Text.Length = 0 Then
            txtWidth.Text = "0"
        End If
        ' An empty field becomes "0" first. The dot is swapped for a comma before CDbl, so "12.34"
        ' becomes "12,34", which rounds to 12.3 where comma is the decimal separator.
        txtWidth.Text = Math.Round(CDbl(txtWidth.Text.Replace(".", ",")), 1).ToString
    End Sub

    Private Sub txtWidth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWidth.TextChanged
        If Val(txtWidth.Text) > 28 Then
            txtWidth.Text = 28
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        mCancel = False
        Me.Close()
    End Sub

    Private Sub chkGroupBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGroupBy.CheckedChanged
        ' Checking group-by also checks order-by, and unchecking it clears order-by.
        chkOrderBy.Checked = chkGroupBy.Checked
    End Sub
End Class
