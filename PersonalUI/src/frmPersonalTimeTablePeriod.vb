' Lets the user narrow a period and pick a fill mode: the caller sets UserPreview, DateFrom and
' DateTo before showing the form, then reads DateFrom, DateTo and JobTimeMode back after Save.
Imports DalriVan

Public Class frmPersonalTimeTablePeriod
    Public UserPreview As String
    Public DateFrom As Date
    Public DateTo As Date
    Public JobTimeMode As Integer ' 0 - blank ; 1- Pagal grafiko sablona.
    Private Sub frmPersonalTimeTablePeriod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtUser.Text = UserPreview
        ' Both pickers are limited to the incoming DateFrom–DateTo range, so the period can only
        ' shrink.
        With dtpDateFrom
            .Value = DateFrom.ToShortDate
            .MinDate = .Value
            .MaxDate = DateTo.ToShortDate
        End With
        With dtpDateTo
            .Value = DateTo.ToShortDate
            .MinDate = DateFrom.ToShortDate
            .MaxDate = .Value
        End With

        ValidateInput()
    End Sub

    Private Sub ValidateInput()

        ' Equal dates are accepted, giving a one-day period.
        btnSave.Enabled = dtpDateFrom.Value <= dtpDateTo.Value

    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        DateFrom = dtpDateFrom.Value
        DateTo = dtpDateTo.Value

        If optEmpty.Checked Then
            JobTimeMode = 0
        Else
            JobTimeMode = 1
        End If
        ' Only Save sets boolOK, so closing the form any other way does not.
        boolOK = True
        Me.Close()

    End Sub
End Class
