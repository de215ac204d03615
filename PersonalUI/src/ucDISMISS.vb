''' <summary>
''' Dismissal control that raises ValueChanged when the start date or the days text changes, unless
''' its owner has set boolChanging. The owner sets UserID and PersonalContractID; the refresh
''' button, enabled only while the date is checked, loads the employee's object and fills txtDays
''' with the holiday balance left at the chosen date.
''' </summary>
Public Class ucDISMISS
    Implements DalriVan.IUserControlExtention

    Public boolChanging As Boolean = False

    Public PersonalContractID As Integer = 0
    Public UserID As Integer = 0


    Public Event ValueChanged() Implements DalriVan.IUserControlExtention.ValueChanged
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO

    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _BCObjectUIO = BCObjectUIO
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged, txtDays.TextChanged
        If boolChanging Then Exit Sub

        btnRefreshDays.Enabled = dtpDateFrom.Checked

        RaiseEvent ValueChanged()

    End Sub

  
    Private Sub btnRefreshDays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshDays.Click
        ' Zero means the owner has not set an employee or contract yet, so the click does nothing.
        If UserID = 0 OrElse PersonalContractID = 0 Then Exit Sub

        Dim _EmployeeUIO As PersonalUIO = _BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100100" & UserID.ToString, False)

        ' The balance is shown with four decimals and no digit grouping.
        txtDays.Text = FormatNumber(_EmployeeUIO.GetHolidaysRestByDate("O0101200" & PersonalContractID.ToString, Nothing, dtpDateFrom.Value.ToShortDateString), 4, , , TriState.False)

        RaiseEvent ValueChanged()
    End Sub
End Class
