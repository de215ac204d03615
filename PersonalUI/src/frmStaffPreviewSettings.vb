''' <summary>
''' Lets the user choose a preview date. Load copies mDatePreview into the picker while boolChanging
''' suppresses the change handler. Later picker changes write the value back to mDatePreview and
''' enable Save, and Save sets boolOK before closing.
''' </summary>
Public Class frmStaffPreviewSettings
    Public mDatePreview As Date

    Private Sub PersonalStaffPreviewSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        boolOK = False
        dtpDatePreview.Value = mDatePreview
        boolChanging = False
    End Sub

    Private Sub dtpDatePreview_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDatePreview.ValueChanged
        If boolChanging Then Exit Sub
        mDatePreview = dtpDatePreview.Value
        btnSave.Enabled = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        boolOK = True
        Me.Close()
    End Sub

End Class
