' Edits the business-trip periods of one order member, where each period has a start date, a day
' count, a settlement, a country and a daily allowance. PrepareMemberRow copies the
' PersonalOrderMemberExtention_BusinessTrip table into a working copy, lists the member's rows and
' binds the editors to one current row. Edits stay in the copy until SaveData merges it back. The
' boolChanging flag stops change notices and recursive recalculation while code moves values
' between end date and day count. User edits raise ValueChanged and set isValueChanged, which
' SaveData needs before it merges.
Imports BCCommonUI.Controls
Imports BCSystem2007.DBData
Imports BCBaseViews
Imports System.ComponentModel
Imports DalriVan
Public Class ucBusinessTrip
    Implements DalriVan.IUserControlExtention
    Public Event ValueChanged() Implements DalriVan.IUserControlExtention.ValueChanged
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Private TableSource As DataTable
    ''' <summary>
    ''' Working copy of TableSource that holds every member's rows, so each query on it filters by
    ''' PersonalOrderMemberID.
    ''' </summary>
    Private TableClone As DataTable = Nothing
    ''' <summary>
    ''' Row the editors are bound to and kept in edit mode; Nothing until a member is prepared.
    ''' </summary>
    Private Row As DataRow
    ''' <summary>
    ''' Set by user edits and cleared by PrepareMemberRow and SaveData.
    ''' </summary>
    Public isValueChanged As Boolean = False
    Private _ParentRow As DataRow
    Private _OrderDateValidFrom As DateTime
    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)
        MyBase.New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _BCObjectUIO = BCObjectUIO

        ' _ParentRow is still Nothing here, so this only builds the columns and leaves the list
        ' empty.
        FillDetails()



        boolChanging = False

    End Sub


    ''' <summary>
    ''' A new period starts where the member's latest period ends. For example, a start on day 3
    ''' with 4 days gives a new start on day 7. With no periods, it starts on the order's valid-from
    ''' date.
    ''' </summary>
    Private Sub AddNewRecord()
        Dim Row As DataRow
        Dim TempRows() As DataRow


        Dim DateFrom As DateTime = _OrderDateValidFrom
        ' Sorted descending, so element 0 is the latest start.
        TempRows = TableClone.Select("PersonalOrderMemberID=" & _ParentRow("ID"), "Datefrom desc")
        If TempRows.Length > 0 Then DateFrom = CDate(TempRows(0)("DateFrom")).AddDays(CDbl(TempRows(0)("Days")))

        Row = TableClone.Rows.Add
        Row("DateFrom") = DateFrom
        Row("PersonalOrderMemberID") = _ParentRow("ID")
        Row("Days") = 1
        lvwDetails.AddRow(Row)

        ' Binds only when no row is current, which is the case for a member with no periods;
        ' otherwise the editors stay on the current row until the selection changes.
        If Me.Row Is Nothing Then
            Me.Row = Row
            PrepareRow()
        End If
    End Sub
    ''' <summary>
    ''' Resets all per-member state and must run before the member's periods can be edited.
    ''' </summary>
    Public Sub PrepareMemberRow(ByVal OrderMemberRow As DataRow, ByVal OrderDateValidFrom As DateTime)

        Me.isValueChanged = False

        Me.Row = Nothing
        Me._ParentRow = OrderMemberRow
        _OrderDateValidFrom = OrderDateValidFrom

        ' With no member, Row stays Nothing, so SaveData returns Nothing.
        If Me._ParentRow Is Nothing Then Exit Sub

        boolChanging = True

        TableSource = _BCObjectUIO.Ds.Tables("PersonalOrderMemberExtention_BusinessTrip")
        TableClone = TableSource.Copy
        ' Marks every copied row Unchanged, so row states in the copy reflect only edits made in
        ' this control.
        TableClone.AcceptChanges()

        FillDetails()

        ' The first item, which has the earliest start because FillDetails sorts ascending,
        ' becomes current; a member without periods gets one new row.
        If Me.lvwDetails.Items.Count > 0 Then
            Me.Row = DirectCast(Me.lvwDetails.Items(0).Tag, DataRow)
        Else
            AddNewRecord()
        End If

        PrepareRow()

        If Me.lvwDetails.Items.Count > 0 Then Me.lvwDetails.Items(0).Selected = True
        boolChanging = False
    End Sub
    ''' <summary>
    ''' Shows the selected row's end date counted inclusively: a start on day 10 with 3 days ends on
    ''' day 12. It relies on a selected item and on dtpDateFrom already showing that row's start.
    ''' </summary>
    Private Sub PrepareControls()
        Dim CurrentDate As DateTime = _OrderDateValidFrom
        Dim ind As Integer = Me.lvwDetails.Items.IndexOf(Me.lvwDetails.SelectedItems(0))
        Dim Days As Integer = Me.lvwDetails.SelectedItems(0).Tag.Item("Days")
        Me.dtpDateTo.DateTimePicker.Value = Me.dtpDateFrom.DateTimePicker.Value.AddDays(Days - 1)

    End Sub
    Private Sub PrepareRow()
        If Me.Row Is Nothing Then Exit Sub

        Row.BeginEdit()
        ' Binding to a table goes through its DefaultView, so the position is the row's index in
        ' that view, not in Rows.
        Me.BindingContext(Row.Table).Position = Row.Table.DefaultView.Cast(Of DataRowView).ToList.FindIndex(Function(RowView) RowView.Row Is Row)
        ' BindingComplete refreshes the list item after an editor writes back to the row.
        AddHandler Me.BindingContext(Row.Table).BindingComplete, AddressOf Me.BindingComplete

        ' Each editor is bound to one column of the current row, with InputValidation passed for
        ' its conversions.
        BindControl(Row.Table, Me.dtpDateFrom, "DateFrom", AddressOf InputValidation)
        BindControl(Row.Table, Me.txtDays, "Days", AddressOf InputValidation)

        txtSRegion.BindingObjectOID = "O0001619"
        BindControl(Row.Table, Me.txtSRegion, "RegionID", AddressOf InputValidation)

        txtSCountry.BindingObjectOID = "O0001618"
        BindControl(Row.Table, Me.txtSCountry, "CountryID", AddressOf InputValidation)

        BindControl(Row.Table, Me.txtDailyAllowance, "DailyAllowance", AddressOf InputValidation)
        ' Mono raises BindingComplete on each binding only, not on its binding manager as .NET does.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            For Each Box As Control In {Me.dtpDateFrom, Me.txtDays, Me.txtSRegion, Me.txtSCountry, Me.txtDailyAllowance}
                AddHandler Box.DataBindings(0).BindingComplete, AddressOf Me.BindingComplete
            Next
        End If


    End Sub

    ''' <summary>
    ''' Columns are added only once; items are rebuilt on every call from the member's rows in the
    ''' copy, sorted by start date.
    ''' </summary>
    Private Sub FillDetails()
        If Me.lvwDetails.Columns.Count = 0 Then
            Me.lvwDetails.AddColumn("DateFrom", "Nuo", HorizontalAlignment.Left, 100, False, AddressOf ColumnCoverter_DateFrom)
            Me.lvwDetails.AddColumn("DateTo", "Iki", HorizontalAlignment.Left, 100, False, AddressOf ColumnCoverter_DateTo)
            Me.lvwDetails.AddColumn("Days", "Dienų", HorizontalAlignment.Right, 60, False, "#0")
            Me.lvwDetails.AddColumn("RegionName", "Gyvenvietė", HorizontalAlignment.Left, 100)
            Me.lvwDetails.AddColumn("CountryName", "Šalis", HorizontalAlignment.Left, 100)
            Me.lvwDetails.AddColumn("DailyAllowance", "Dienpinigiai", HorizontalAlignment.Right, 100, False, "#0.00")
        End If
        Me.lvwDetails.Items.Clear()
        If Me._ParentRow Is Nothing Then Exit Sub

        Me.lvwDetails.FillRows(TableClone.Select("PersonalOrderMemberID=" & Me._ParentRow("ID"), "Datefrom"))


        RefreshTotalDays()

    End Sub

    ''' <summary>
    ''' A row without a start date shows the new-record resource text, which mnuDetails_Opening
    ''' compares against to disable Delete.
    ''' </summary>
    Public Function ColumnCoverter_DateFrom(ByVal Item As Object, ByVal Row As DataRow) As String
        If Row.IsNull("DateFrom") Then
            Return My.Resources.con_PersonalOrderMember_NewRecord
        Else
            Return String.Format("{0}", CDate(Row("DateFrom")).ToString("d"))
        End If
    End Function
    Public Function ColumnCoverter_DateTo(ByVal Item As Object, ByVal Row As DataRow) As String
        If Row.IsNull("DateFrom") Then
            Return String.Empty
        Else
            ' The end date is start + Days − 1; a start on day 5 with 2 days ends on day 6.
            Return String.Format("{0}", CDate(Row("DateFrom")).AddDays(Row("Days") - 1).ToString("d"))
        End If
    End Function


    ''' <summary>
    ''' Runs on binding conversions and is also called directly with Nothing arguments. The list is
    ''' disabled while the day count is invalid, so the user cannot switch rows on a bad value, and
    ''' a change is raised only while the list is enabled.
    ''' </summary>
    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Return
        ' With the automatic period off, the end date stays as typed, but the edit is still a change.
        If Me.chkCalculateDateTo.Checked Then
            ' Setting the flag makes dtpDateTo_ValueChanged return early, so the days are not
            ' recomputed from the end date just set.
            boolChanging = True
            ' Zero or negative days put the end date on the start date.
            If Me.txtDays.NumericValue > 0 Then
                Me.dtpDateTo.Value = Me.dtpDateFrom.DateTimePicker.Value.AddDays(txtDays.NumericValue - 1)
            Else
                Me.dtpDateTo.Value = Me.dtpDateFrom.Value
            End If

            boolChanging = False
        End If

        Me.lvwDetails.Enabled = txtDays.IsValid
        If boolChanging = False AndAlso Me.lvwDetails.Enabled Then
            RaiseEvent ValueChanged()
            Me.isValueChanged = True
        End If

    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        ' The end date follows the new start date before the change is reported.
        InputValidation(Nothing, Nothing)
        If boolChanging = False Then
            RaiseEvent ValueChanged()
            Me.isValueChanged = True
        End If
    End Sub

    ''' <summary>
    ''' When the user edits the end date, the day count follows it, and the selected item's end and
    ''' days cells are updated at once.
    ''' </summary>
    Private Sub dtpDateTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged
        If boolChanging = True Then Return
        If boolChanging = False Then
            RaiseEvent ValueChanged()
            Me.isValueChanged = True
        End If

        CalculateDays()
        If Me.lvwDetails.SelectedItems.Count > 0 Then
            Me.lvwDetails.SelectedItems.Item(0).SubItems(1).Text = dtpDateTo.DateTimePicker.Value.ToShortDateString
            Me.lvwDetails.SelectedItems.Item(0).SubItems(2).Text = txtDays.Text
        End If
        InputValidation(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Counts days inclusively: from day 4 to day 6, DateDiff gives 2, so Days becomes 3. An end
    ''' date on or before the start gives 1 day and moves the end date back to the start.
    ''' </summary>
    Private Sub CalculateDays()
        If boolChanging Then Return
        If Not Me.chkCalculateDateTo.Checked Then Return

        boolChanging = True
        ' For DateInterval.Day, the week arguments have no effect.
        Dim dayCount As Integer = DateDiff( _
            DateInterval.Day, _
            dtpDateFrom.DateTimePicker.Value, dtpDateTo.DateTimePicker.Value, _
                    FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

        If dayCount > 0 Then
            Me.txtDays.NumericValue = dayCount + 1
        Else
            Me.txtDays.NumericValue = 1
            Me.dtpDateTo.Value = Me.dtpDateFrom.Value
        End If

        boolChanging = False
    End Sub


    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click

        Me.lvwDetails.SelectedItems(0).Remove()
        ' Marks the current row Deleted in the copy; Select and Compute skip it from then on, so
        ' the total drops.
        Row.Delete()
        RefreshTotalDays()
        RaiseEvent ValueChanged()
        Me.isValueChanged = True

    End Sub

    ''' <summary>
    ''' Ends the edit on the old row so its values commit, then binds the new row. The flag stays
    ''' set while the position moves, so the rebinding neither recalculates nor counts as a change.
    ''' </summary>
    Private Sub lvwDetails_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwDetails.ItemSelectionChanged
        If e.IsSelected = True Then
            If Me.lvwDetails.SelectedItems.Count = 0 Then Exit Sub
            If Not Row Is Nothing Then Row.EndEdit()
            Row = DirectCast(Me.lvwDetails.SelectedItems(0).Tag, DataRow)


            boolChanging = True
            BindingContext(Row.Table).Position = Row.Table.DefaultView.Cast(Of DataRowView).ToList.FindIndex(Function(RowView) RowView.Row Is Row)
            Me.PrepareControls()
            ' Under Mono the move raises each binding's BindingComplete, which wrote the previous end date into this row.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then Me.lvwDetails.SelectedItems(0).SubItems(1).Text = dtpDateTo.DateTimePicker.Value.ToShortDateString
            Row.BeginEdit()
            boolChanging = False
        End If
    End Sub

    ''' <summary>
    ''' Acts only after a control has written to the row. Cells 0 to 5 follow the column order set
    ''' in FillDetails.
    ''' </summary>
    Private Sub BindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.BindingCompleteEventArgs)
        If e.BindingCompleteContext <> BindingCompleteContext.DataSourceUpdate Then Exit Sub
        Me.CalculateDays()
        If Me.lvwDetails.SelectedItems.Count = 0 Then Exit Sub
        Me.lvwDetails.SelectedItems.Item(0).Text = Me.dtpDateFrom.DateTimePicker.Value.ToShortDateString
        Me.lvwDetails.SelectedItems.Item(0).SubItems(1).Text = dtpDateTo.DateTimePicker.Value.ToShortDateString
        Me.lvwDetails.SelectedItems.Item(0).SubItems(2).Text = txtDays.Text

        Me.lvwDetails.SelectedItems.Item(0).SubItems(3).Text = Me.txtSRegion.textBox.Text
        Me.lvwDetails.SelectedItems.Item(0).SubItems(4).Text = Me.txtSCountry.textBox.Text
        Me.lvwDetails.SelectedItems.Item(0).SubItems(5).Text = Me.txtDailyAllowance.Text

        RefreshTotalDays()

    End Sub

    Private Sub RefreshTotalDays()
        Dim TotalDaysCount As Integer = 0
        ' Compute returns DBNull when there are no rows, and that cannot be assigned to an
        ' Integer. The copy holds every member's periods, so this sums only the shown member's, as listed.
        If Me.TableClone.Select("PersonalOrderMemberID=" & Me._ParentRow("ID")).Length > 0 Then
            TotalDaysCount = Me.TableClone.Compute("Sum(Days)", "PersonalOrderMemberID=" & Me._ParentRow("ID"))
        End If
        Me.lblDaysTotal.Text = TotalDaysCount.ToString
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row is bound or nothing changed. Otherwise it ends the edit so the
    ''' bound values commit, merges the copy into the source and returns the source table.
    ''' </summary>
    Public Function SaveData() As DataTable

        If Row Is Nothing OrElse Not Me.isValueChanged Then Return Nothing
        Row.EndEdit()
        If Not Me.TableClone Is Nothing Then
            TableMerge(Me.TableSource, Me.TableClone)
        End If
        isValueChanged = False

        Return TableSource
    End Function


    ''' <summary>
    ''' Delete is disabled when nothing is selected or when the item is an unsaved row showing the
    ''' new-record text.
    ''' </summary>
    Private Sub mnuDetails_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDetails.Opening
        If Me.lvwDetails.SelectedItems.Count = 0 Then
            Me.mnuDelete.Enabled = False
        Else
            Me.mnuDelete.Enabled = Me.lvwDetails.SelectedItems(0).Text <> My.Resources.con_PersonalOrderMember_NewRecord
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the current state when the control loads.
    ''' </summary>
    Private Sub ucBusinessTrip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FillDetails()

    End Sub

    Private Sub btnNewRow_Click(sender As System.Object, e As System.EventArgs) Handles btnNewRow.Click
        ' Clearing the flag lets the new row count as a change.
        boolChanging = False

        AddNewRecord()
        InputValidation(Nothing, Nothing)
        ' Select with no filter counts rows of all members, so this binds only when the copy holds
        ' a single row in total.
        If TableClone.Select.Length = 1 Then

            Row = DirectCast(Me.lvwDetails.Items(0).Tag, DataRow)
            PrepareRow()
        End If

        ' Selects the last item, which rebinds the editors through
        ' lvwDetails_ItemSelectionChanged.
        Me.lvwDetails.Items(lvwDetails.Items.Count - 1).Selected = True

        RefreshTotalDays()

    End Sub

    Private Sub txtSCountry_AfterSelect(sender As Object, e As System.EventArgs) Handles txtSCountry.AfterSelect
        ' Takes the chosen country's DailyAllowanceNorm when it has one; a null norm keeps the
        ' allowance already typed.
        If Me.txtSCountry.SelectedRow IsNot Nothing AndAlso Not Me.txtSCountry.SelectedRow.IsNull("DailyAllowanceNorm") Then
            Me.txtDailyAllowance.NumericValue = Me.txtSCountry.SelectedRow("DailyAllowanceNorm")

        End If
        If boolChanging = False Then
            RaiseEvent ValueChanged()
            Me.isValueChanged = True
        End If

    End Sub

    Private Sub txtDailyAllowance_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDailyAllowance.TextChanged

    End Sub
End Class
