''' <summary>
''' Dialog whose Save button sets the boolOK flag and then closes it, while touching any of its
''' option controls enables Save.
''' </summary>
Public Class frmCopyBR
    Inherits BCBaseViews.BCDialog

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The flag is set before Close so that it already holds True once the dialog has closed.
        boolOK = True
        Me.Close()
    End Sub

    Private Sub rbLastMonthDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLastMonthDay.CheckedChanged
        ' Checking the last-day option disables the day spinner and its label, and unchecking it
        ' enables them again.
        udDay.Enabled = (rbLastMonthDay.Checked = False)
        lblMonthDate.Enabled = (rbLastMonthDay.Checked = False)
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Simply entering either spinner enables Save, even if no value changes.
    ''' </summary>
    Private Sub udMonths_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udMonths.Enter, udDay.Enter
        btnSave.Enabled = True
    End Sub

    Private Sub rbExactMonthDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbExactMonthDay.CheckedChanged, rbMonthSum.CheckedChanged
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Changes to the txtSuma value share this handler with the comment checkbox.
    ''' </summary>
    Private Sub chkCopyComment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCopyComment.CheckedChanged, txtSuma.ValueChanged
        btnSave.Enabled = True
    End Sub
End Class
