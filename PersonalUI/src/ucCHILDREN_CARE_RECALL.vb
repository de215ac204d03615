' User control for the recall category's start date, end date and day count; it raises
' ValueChanged when the user edits any of them.
Imports DalriVan
Imports BCSystem2007

Public Class ucCHILDREN_CARE_RECALL
    Implements IUserControlExtention

    ''' <summary>
    ''' Set by the owning extension while it fills the fields, so the handlers below neither
    ''' recalculate nor raise ValueChanged.
    ''' </summary>
    Public boolChanging As Boolean = False
    Public Event ValueChanged() Implements DalriVan.IUserControlExtention.ValueChanged
    Private _BCObjectUIO As BCObjectUIO

#Region "Initialization"
    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)
        InitializeComponent()
        _BCObjectUIO = BCObjectUIO
    End Sub
#End Region

#Region "Control Events"
    Private Sub dtpDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged, dtpDateFrom.ValueChanged
        If boolChanging Then Exit Sub
        ' With automatic counting on, the day count is the inclusive span: 1 to 5 March gives 4 +
        ' 1 = 5. Setting the flag stops txtDays_TextChanged from raising a second event.
        If chkCalculateDaysRest.Checked Then
            boolChanging = True
            txtDays.Text = (DateDiff(DateInterval.Day, dtpDateFrom.Value, dtpDateTo.Value) + 1).ToString
            boolChanging = False
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub txtDays_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDays.TextChanged
        If boolChanging Then Exit Sub
        RaiseEvent ValueChanged()
    End Sub

    Private Sub chkCalculateDaysRest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCalculateDaysRest.CheckedChanged
        ' The handler also does nothing when the control was built without a BCObjectUIO.
        If boolChanging OrElse _BCObjectUIO Is Nothing Then Exit Sub

        If chkCalculateDaysRest.Checked Then
            boolChanging = True
            txtDays.Text = (DateDiff(DateInterval.Day, dtpDateFrom.Value, dtpDateTo.Value) + 1).ToString
            boolChanging = False
        End If
        RaiseEvent ValueChanged()
    End Sub
#End Region
End Class
