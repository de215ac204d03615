' Dialog for choosing the view mode and the date range that PersonalCertificateUIO puts into its
' list queries. The caller sets ViewMode, DateFrom and DateTo before showing it and reads them
' back when boolOK is True. Save returns the choices only to the caller. Write also stores them
' under the settings keys the UIO reads when it is created.
Imports BCSystem2007.BCSystem

Public Class frmPreviewSettings
    Inherits BCBaseViews.BCDialog
    Public ViewMode As String
    Public DateFrom As Date
    Public DateTo As Date

    Private Sub frmPreviewSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ViewMode "0" selects the department option and any other number selects the group
        ' option. CInt needs ViewMode to be numeric text.
        Me.rdbByDepartment.Checked = CInt(Me.ViewMode) = 0
        Me.rdbByGroup.Checked = CInt(Me.ViewMode) <> 0

        Me.dtpFrom.DateTimePicker.Value = Me.DateFrom
        Me.dtpTo.DateTimePicker.Value = Me.DateTo

        ' Both buttons stay disabled until a radio button or a date changes, so an unchanged
        ' dialog cannot be confirmed.
        Me.btnSave.Enabled = False
        Me.btnWrite.Enabled = False
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        FillSettings()
        BCSettings.SaveBCSettings("O0100100", "ViewSetup", Me.ViewMode)
        ' Dates are stored through Date.ToString as current-culture text and converted back to
        ' Date when a PersonalCertificateUIO initialises its fields.
        BCSettings.SaveBCSettings("O0100100", "DismissedDateFrom", Me.DateFrom.ToString)
        BCSettings.SaveBCSettings("O0100100", "DismissedDateTo", Me.DateTo.ToString)


        Me.boolOK = True
        Me.Close()
    End Sub

    Private Sub FillSettings()
        ' Any state where the department option is not checked maps to "1".
        If Me.rdbByDepartment.Checked Then
            Me.ViewMode = "0"
        Else
            Me.ViewMode = "1"
        End If

        Me.DateFrom = Me.dtpFrom.DateTimePicker.Value
        Me.DateTo = Me.dtpTo.DateTimePicker.Value
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.FillSettings()
        Me.boolOK = True
        Me.Close()
    End Sub

    Private Sub rdbByDepartment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbByDepartment.CheckedChanged, rdbByGroup.CheckedChanged
        Me.btnSave.Enabled = True
        Me.btnWrite.Enabled = True
    End Sub

    Private Sub dtpFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged, dtpTo.ValueChanged
        Me.btnSave.Enabled = True
        Me.btnWrite.Enabled = True
    End Sub
End Class
