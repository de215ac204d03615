''' <summary>
''' Employment control that passes start-date changes on as ValueChanged, except while its owner has
''' set boolChanging.
''' </summary>
Public Class ucEMPLOY
    Implements DalriVan.IUserControlExtention

    Public boolChanging As Boolean = False
    Public Event ValueChanged() Implements DalriVan.IUserControlExtention.ValueChanged

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        If boolChanging Then Exit Sub

        RaiseEvent ValueChanged()

    End Sub
End Class
