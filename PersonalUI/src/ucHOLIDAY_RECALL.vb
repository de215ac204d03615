' Holds the date range and day-count inputs for a holiday recall and raises ValueChanged when the
' user edits them. With chkCalculateDaysRest checked, a date or checkbox change recomputes the
' days as the inclusive day span minus Catalogue.GetHolidaysInPeriod. The public boolChanging
' flag, which the owning extension sets during fills done in code, makes every handler return
' early.
Imports System.ComponentModel
Imports DalriVan


Public Class ucHOLIDAY_RECALL
    Implements IUserControlExtention

    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Public boolChanging As Boolean = False
    Public Event ValueChanged() Implements IUserControlExtention.ValueChanged


    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _BCObjectUIO = BCObjectUIO

    End Sub



    Private Sub dtpDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                                                                                    dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged
        If boolChanging Then Return
        If chkCalculateDaysRest.Checked Then
            ' The flag stops txtDays_TextChanged from raising a second ValueChanged, so one date
            ' change gives one event.
            boolChanging = True
            txtDays.Text = CStr( _
                DateDiff(DateInterval.Day, dtpDateFrom.Value, dtpDateTo.Value) + 1 _
                - Catalogue.GetHolidaysInPeriod(_BCObjectUIO, dtpDateFrom.Value, dtpDateTo.Value))
            boolChanging = False
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub txtDays_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDays.TextChanged
        If boolChanging Then Return
        RaiseEvent ValueChanged()
    End Sub

    Private Sub chkCalculateDaysRest_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles chkCalculateDaysRest.CheckedChanged
        If boolChanging Then Return
        ' Without this object the holidays cannot be looked up, so the box is left as it is and no
        ' event is raised.
        If _BCObjectUIO Is Nothing Then Return
        If chkCalculateDaysRest.Checked Then
            boolChanging = True
            txtDays.Text = CStr( _
                DateDiff(DateInterval.Day, dtpDateFrom.Value, dtpDateTo.Value) + 1 _
                - Catalogue.GetHolidaysInPeriod(_BCObjectUIO, dtpDateFrom.Value, dtpDateTo.Value))
            boolChanging = False
        End If
        RaiseEvent ValueChanged()
    End Sub
End Class
