' Edits the salary and placement terms of a work contract, recalculating the month salary from
' tariff and factors and raising ValueChanged after user edits. Salary-mode radio buttons drive
' SetSalaryType, which picks the visible inputs. In the MMA mode the tariff comes from
' Catalogue.GetMMA for the start date. Picking a staff item fills the department and title
' pickers, and several handlers do nothing while boolChanging is True.
Imports DalriVan
Imports BCSystem2007
Public Class ucWORK_CONTRACT
    Implements IUserControlExtention
    Public Event ValueChanged() Implements DalriVan.IUserControlExtention.ValueChanged

    ''' <summary>
    ''' Public; while True, the handlers that test it return at once, so fields can be filled
    ''' without recomputing salary or raising ValueChanged.
    ''' </summary>
    Public boolChanging As Boolean = False
    Private COrderExtension As IOrderCategoryExtention
    Private Sub txtTariff_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTariffFactor.ValueChanged, txtTariff.ValueChanged, txtExtraFactor.ValueChanged
        If boolChanging Then Exit Sub
        ' Recomputed before raising the event so listeners read the updated month salary.
        Me.txtMonthSalary.Text = GetMonthSalaryValue()
        RaiseEvent ValueChanged()
    End Sub

    Public Sub SetSalaryType()
        ' Only the hour option shows the hour tariff, and only the month and MMA options show the
        ' month fields; with optSalaryByJob checked, all of them are hidden.
        Me.txtHourTariff.Visible = Me.optHourSalary.Checked
        Me.txtMonthSalary.Visible = Me.optMonthSalary.Checked Or Me.optSalaryByMMA.Checked
        Me.txtTariff.Visible = Me.optMonthSalary.Checked Or Me.optSalaryByMMA.Checked
        ' In MMA mode the tariff is shown but not editable, since its value comes from GetMMA.
        Me.txtTariff.Enabled = Me.optMonthSalary.Checked
        Me.txtTariffFactor.Visible = Me.optMonthSalary.Checked Or Me.optSalaryByMMA.Checked
        Me.txtExtraFactor.Visible = Me.optMonthSalary.Checked Or Me.optSalaryByMMA.Checked
    End Sub

    Public Function GetMonthSalaryValue() As String
        ' If any of the three inputs is empty, the result is an empty string rather than zero.
        If Me.txtTariff.TextBox.Text.Length = 0 _
        OrElse Me.txtTariffFactor.TextBox.Text.Length = 0 _
        OrElse Me.txtExtraFactor.TextBox.Text.Length = 0 Then
            Return String.Empty
        End If

        ' Example: tariff 1000 × factor 1.2 × extra 1.05 gives 1260, shown as "1260.00".
        Return (Me.txtTariff.TextBox.NumericValue * Me.txtTariffFactor.TextBox.NumericValue * _
        Me.txtExtraFactor.TextBox.NumericValue).RoundDecimal(2).ToString("#0.00")
    End Function


    ''' <summary>
    ''' optSalaryByMMA has its own handler because it must also refill the tariff.
    ''' </summary>
    Private Sub optMonthSalary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMonthSalary.CheckedChanged, optSalaryByJob.CheckedChanged, optHourSalary.CheckedChanged
        If boolChanging Then Exit Sub
        SetSalaryType()
        RaiseEvent ValueChanged()
    End Sub

    Private Sub txtDepartment_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDepartment.AfterSelect, txtTitle.AfterSelect, txtScheduleTemplate.AfterSelect
        RaiseEvent ValueChanged()
    End Sub


    Private Sub txtDepartment_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtDepartment.BCTreeViewNodeClick, txtTitle.BCTreeViewNodeClick
        ' Only nodes whose OType is "T", in any case, can be picked; clicks on other nodes are
        ' cancelled.
        e.Cancel = Not (e.Row("OType").ToString.ToUpper = "T")
    End Sub
    Private Sub txtScheduleTemplate_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtScheduleTemplate.BCTreeViewNodeClick
        ' Nodes with a nonzero GroupFlag are rejected.
        e.Cancel = e.Row("GroupFlag") <> 0
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        If boolChanging Then Exit Sub
        ' The MMA value depends on the start date, so a new date refreshes the tariff.
        If optSalaryByMMA.Checked Then
            txtTariff.TextBox.Text = FormatNumber(Catalogue.GetMMA(dtpDateFrom.Value), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End If
        RaiseEvent ValueChanged()
    End Sub


    Private Sub txtHourTariff_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHourTariff.TextChanged
        If boolChanging Then Exit Sub
        RaiseEvent ValueChanged()
    End Sub

    Private Sub txtStaffItem_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStaffItem.AfterSelect
        ' The fixed prefixes are joined with the row's IDs to build object keys for the pickers.
        Me.txtDepartment.BCObjectUIO = BCSystem.MainUI.GetObjectUIOtemp("O0001604" & Me.txtStaffItem.SelectedRow("ParentDepartmentID").ToString, False)
        Me.txtTitle.BCObjectUIO = BCSystem.MainUI.GetObjectUIOtemp("O0001623" & Me.txtStaffItem.SelectedRow("PersonalTitleID").ToString, False)
        RaiseEvent ValueChanged()
    End Sub

    Private Sub txtStaffItem_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtStaffItem.BCTreeViewNodeClick
        ' Only Title or TitleBoss nodes are selectable, compared without regard to case.
        e.Cancel = Not (e.Row("OType").ToString.ToUpper = "Title".ToUpper OrElse _
        e.Row("OType").ToString.ToUpper = "TitleBoss".ToUpper)

    End Sub

    Private Sub optSalaryByMMA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSalaryByMMA.CheckedChanged
        If boolChanging Then Exit Sub
        If optSalaryByMMA.Checked Then
            Me.txtTariff.TextBox.Text = FormatNumber(Catalogue.GetMMA(dtpDateFrom.Value), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
        Else
            ' Leaving MMA mode restores the tariff from the option's Tag, with two decimals and no
            ' digit grouping.
            Me.txtTariff.TextBox.Text = FormatNumber(optSalaryByMMA.Tag, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End If
        SetSalaryType()
        RaiseEvent ValueChanged()
    End Sub
End Class
