' User control for entering a period of days. When chkCalculateDateTo is checked, the end date and
' the day count follow each other, counting both ends inclusively. The public boolChanging flag
' guards against re-entry: handlers set it while writing into each other's fields so the resulting
' change events do not loop. Handlers raise ValueChanged for the owning extension.
Imports System.Windows.Forms
Imports BCBaseViews
Imports DalriVan
Public Class ucPeriodExtended
    Implements IUserControlExtention
    Public boolChanging As Boolean = False
    Public Event ValueChanged() Implements IUserControlExtention.ValueChanged
    Dim _BCObjectUIO As BCSystem2007.BCObjectUIO

    Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _BCObjectUIO = BCObjectUIO
    End Sub

    ''' <summary>
    ''' A change to the start date, the checkbox or the day count recomputes the end date.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged, chkCalculateDateTo.CheckedChanged, txtDays.TextChanged
        ValaidateInput()
        RaiseEvent ValueChanged()
    End Sub

    Private Sub dtpDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged
        If boolChanging Then
            Exit Sub
        End If
        If chkCalculateDateTo.Checked Then
            boolChanging = True
            ' The count includes both ends, so 1 to 3 March gives 3.
            txtDays.Text = (DateDiff(DateInterval.Day, dtpDateFrom.Value, dtpDateTo.Value) + 1).ToString
            boolChanging = False
        End If
        RaiseEvent ValueChanged()
    End Sub


    Private Sub txtOutOfExperienceDays_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOutOfExperienceDays.TextChanged
        If boolChanging Then
            Exit Sub
        End If
        RaiseEvent ValueChanged()

    End Sub
    Private Sub ValaidateInput()

        If boolChanging Then
            Exit Sub
        End If
        If Not chkCalculateDateTo.Checked Then
            Exit Sub
        End If
        boolChanging = True
        Try
        If Val(txtDays.Text) > 0 Then
            ' Three days from 1 March ends on 3 March; zero or negative text keeps the end equal
            ' to the start.
            dtpDateTo.Value = DateAdd(DateInterval.Day, Val(txtDays.Text) - 1, dtpDateFrom.Value)
        Else
            dtpDateTo.Value = dtpDateFrom.Value
        End If
        Finally
            boolChanging = False
        End Try
    End Sub
End Class
