''' <summary>
''' Keeps a from date, a day count and a to date consistent while chkCalculateDateTo is checked.
''' Changing the from date, the days or the checkbox sets the to date to from plus days minus one:
''' with 3 days, the to date is from plus 2 days, and a count of zero or less makes it equal to
''' from. Changing the to date sets days to the day difference plus one, or to 1 with the to date
''' reset to from when it is not after from. boolChanging blocks these handlers from re-entering
''' each other and lets the host load values without ValueChanged being raised.
''' </summary>
Public Class ucPeriod
    Inherits System.Windows.Forms.UserControl
    Implements DalriVan.IUserControlExtention

    Public boolChanging As Boolean = False
    Public Event ValueChanged() Implements DalriVan.IUserControlExtention.ValueChanged

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged, txtDays.TextChanged, chkCalculateDateTo.CheckedChanged
        ValaidateInput()
        If boolChanging Then Exit Sub
        RaiseEvent ValueChanged()
    End Sub

    Private Sub dtpDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged
        If boolChanging = True Then Exit Sub
        If chkCalculateDateTo.Checked Then
            boolChanging = True
            If DateDiff(DateInterval.Day, dtpDateFrom.Value, dtpDateTo.Value) > 0 Then
                txtDays.Text = (DateDiff(DateInterval.Day, dtpDateFrom.Value, dtpDateTo.Value) + 1).ToString
            Else
                txtDays.Text = "1"
                dtpDateTo.Value = dtpDateFrom.Value
            End If
            boolChanging = False
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub ValaidateInput()
        If boolChanging = True Then Exit Sub
        If Not chkCalculateDateTo.Checked Then Exit Sub
        boolChanging = True
        Try
        If Val(txtDays.Text) > 0 Then
            dtpDateTo.Value = DateAdd(DateInterval.Day, (Val(txtDays.Text) - 1), dtpDateFrom.Value)
        Else
            dtpDateTo.Value = dtpDateFrom.Value
            boolChanging = False
            Exit Sub
        End If
        Finally
            boolChanging = False
        End Try
    End Sub

End Class
