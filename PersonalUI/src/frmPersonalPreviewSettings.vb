''' <summary>
''' Dialog for choosing a view mode and a date range, returned to the caller through its public
''' fields. Load copies ViewMode, DateFrom and DateTo into the controls. Either button copies them
''' back through FillSettings, sets boolOK and closes; the write button also stores them as
''' application settings. Both buttons stay disabled until a radio button or date changes.
''' </summary>
Public Class frmPersonalPreviewSettings

    Public ViewMode As String
    Public DateFrom, DateTo As DateTime
    Private Sub frmPreviewSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only "0" selects department view; any other value, including Nothing, selects group
        ' view.
        rdbByDepartment.Checked = (ViewMode = "0")
        rdbByGroup.Checked = (ViewMode <> "0")
        dtpFrom.DateTimePicker.Value = DateFrom
        dtpTo.DateTimePicker.Value = DateTo
        ' Disabling comes after filling the controls, so change events raised by those assignments
        ' cannot leave the buttons enabled.
        btnSave.Enabled = False
        btnWrite.Enabled = False
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnWrite.Click
        FillSettings()
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("O0100100", "ViewSetup", ViewMode, DalriVan.IBCSettings.conSaveSettings.conApplication)
        ' ToString writes the dates in the current culture's format.
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("O0100100", "DismissedDateFrom", DateFrom.ToString(), DalriVan.IBCSettings.conSaveSettings.conApplication)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("O0100100", "DismissedDateTo", DateTo.ToString(), DalriVan.IBCSettings.conSaveSettings.conApplication)
        boolOK = True
        Me.Close()
    End Sub

    Private Sub FillSettings()
        If rdbByDepartment.Checked Then
            ViewMode = "0"
        Else
            ViewMode = "1"
        End If
        DateFrom = dtpFrom.DateTimePicker.Value
        DateTo = dtpTo.DateTimePicker.Value
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        FillSettings()
        boolOK = True
        Me.Close()
    End Sub

    Private Sub rdbByDepartment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbByDepartment.CheckedChanged, rdbByGroup.CheckedChanged
        btnSave.Enabled = True
        btnWrite.Enabled = True
    End Sub

    Private Sub dtpFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged, dtpTo.ValueChanged
        btnSave.Enabled = True
        btnWrite.Enabled = True
    End Sub
End Class
