' Keeps a holiday's start date, end date and day count consistent while the user edits them,
' recalculating through Catalogue when chkCalculateDateTo is checked. Each handler sets
' boolChanging around its own write so that the handler fired by that write exits at once. It then
' raises ValueChanged for the owning extension.
Imports DalriVan

Public Class ucHOLIDAY_YEARLY
    Implements DalriVan.IUserControlExtention

    ''' <summary>
    ''' Public so an owner can also silence the handlers while loading values; while it is true, no
    ''' recalculation happens and ValueChanged is not raised.
    ''' </summary>
    Public boolChanging As Boolean = False

    Public Event ValueChanged() Implements IUserControlExtention.ValueChanged

    Private _BCObjectUIO As BCSystem2007.BCObjectUIO

    Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _BCObjectUIO = BCObjectUIO

    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        If boolChanging Then Exit Sub
        If chkCalculateDateTo.Checked Then
            boolChanging = True
            dtpDateTo.Value = Catalogue.CalculateDateTo(_BCObjectUIO, Val(txtDays.Text), dtpDateFrom.Value)
            boolChanging = False
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub dtpDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged
        If boolChanging Then Exit Sub
        If chkCalculateDateTo.Checked Then
            boolChanging = True
            ' Inclusive day count minus holidays: the 1st to the 10th of a month gives 10, and
            ' with 2 holidays returned, txtDays becomes 8.
            txtDays.Text = DateDiff(DateInterval.Day, dtpDateFrom.Value, dtpDateTo.Value) + 1 - Catalogue.GetHolidaysInPeriod(_BCObjectUIO, dtpDateFrom.Value, dtpDateTo.Value)
            boolChanging = False
        End If

        RaiseEvent ValueChanged()
    End Sub

    Private Sub txtDays_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDays.TextChanged
        If boolChanging Then Exit Sub
        If chkCalculateDateTo.Checked Then
            boolChanging = True
            dtpDateTo.Value = Catalogue.CalculateDateTo(_BCObjectUIO, Val(txtDays.Text), dtpDateFrom.Value)
            boolChanging = False
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub chkCalculateDateTo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCalculateDateTo.CheckedChanged
        If boolChanging Then Exit Sub

        ' Without a BCObjectUIO, the box can be toggled with no recalculation and no ValueChanged.
        If Me._BCObjectUIO Is Nothing Then Exit Sub
        If chkCalculateDateTo.Checked Then
            boolChanging = True
            dtpDateTo.Value = Catalogue.CalculateDateTo(_BCObjectUIO, Val(txtDays.Text), dtpDateFrom.Value)
            boolChanging = False
        End If
        RaiseEvent ValueChanged()
    End Sub

End Class
