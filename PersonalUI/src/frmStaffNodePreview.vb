''' <summary>
''' Shows the staff structure as of DatePreview, either for the whole company or under ClickedRow;
''' the caller sets both before showing the form. Load builds the list columns and runs FillStaff in
''' the background, and the Fill button starts BWorker again. FillStaff requests rows from
''' GetStaffNodePreview, using arguments built by CreateParameters, and derives a sort key for each
''' row. It then lists the rows in that order, indented by GetMargin, and ends with a bold totals
''' row for positions, salaries and assigned employees.
''' </summary>
Public Class frmStaffNodePreview

    Public DatePreview As Date
    Public ClickedRow As DataRow

    Private Sub frmStaffNodePreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateColumns()
        lblDatePreview.Text = DatePreview.ToShortDateString
        RunWorkerAsync(AddressOf FillStaff, Nothing, False)
    End Sub

    Private Sub CreateColumns()
        With lvwStaff
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False
            .Columns.Clear()
            .AddColumn("Preview", "Pavadinimas", HorizontalAlignment.Left, 250, False, "")
            .AddColumn("TitleSalary", "Atlyginimas", HorizontalAlignment.Right, 80, False, "")
            .AddColumn("UserPreview", "Darbuotojas", HorizontalAlignment.Left, 140, False, "")
            .AddColumn("UserTitle", "Darbuotojo pareigos", HorizontalAlignment.Left, 200, False, "")
        End With
    End Sub

    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
        BWorker.RunWorkerAsync()
    End Sub

    Private Sub FillStaff()
        Dim rT As DataTable
        Dim rows As DataRow()
        Dim SplitedNormal As String()
        Dim RowCount As Integer
        Dim SaldSum As Decimal = 0
        Dim PostCount As Integer = 0
        Dim UserCount As Integer = 0
        Cursor.Current = Cursors.WaitCursor

        btnFill.Enabled = False
        lvwStaff.Items.Clear()
        Dim StaffResult As DalriVan.BOResult
        StaffResult = BCObjectUIO.Properties("GetStaffNodePreview", CreateParameters)
        ' On error the message is shown and the cursor and Fill button are restored here, because
        ' the method exits before reaching its normal cleanup.
        If StaffResult.ErrCode <> 0 Then BCSystem2007.BCMainUI.MessageExclamation(StaffResult.ErrDescription) : Cursor.Current = Cursors.Default : btnFill.Enabled = True : Exit Sub
        rT = StaffResult.Table
        StaffResult = Nothing

        Dim r As DataRow
        For Each r In rT.Rows

            r.Item("NormalizedOwnCode") = GetNormalizedCode(r.Item("NormalizedOwnCode"))
            If Not r.IsNull("PersonalTitleID") AndAlso r.Item("GroupFlag") = 0 Then
                ' A non-group row with a title drops the last five characters of its normalized
                ' code and appends the title ID, so positions sort under their parent by title.
                ' For example, code abcde12345 with title 42 gives abcde42. Every other row sorts
                ' by its normalized code alone.
                r.Item("SortOrder") = r.Item("NormalizedOwnCode").ToString.Substring(0, r.Item("NormalizedOwnCode").ToString.Length - 5) & r.Item("PersonalTitleID").ToString
            Else
                r.Item("SortOrder") = r.Item("NormalizedOwnCode")
            End If
        Next

        ' The empty filter selects every row, ordered by the SortOrder computed above.
        rows = rT.Select("", "SortOrder")
        If rows.Length > 0 Then
            ' The first sorted row's code is split on *, and its segment count becomes the base
            ' depth that GetMargin uses to indent every row.
            SplitedNormal = Split(rows(0).Item("NormalizedOwnCode"), "*")
            RowCount = SplitedNormal.Length
        End If
        Dim itmX As ListViewItem
        If ClickedRow Is Nothing Then
            ' With no clicked node, the list starts with a bold company-name line whose Tag is an
            ' empty string rather than a row.
            itmX = lvwStaff.AddNewLI
            itmX.Tag = String.Empty
            itmX.Text = BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo("Name").ToString
            itmX.Font = New System.Drawing.Font(itmX.Font, FontStyle.Bold)
        End If
        Dim myRow As DataRow
        For Each myRow In rows
            itmX = lvwStaff.AddNewLI
            itmX.Tag = myRow
            itmX.Text = GetMargin(myRow, RowCount) + myRow.Item("Preview")
            If Not myRow.IsNull("DepartmentID") AndAlso myRow.IsNull("PersonalTitleID") Then itmX.ForeColor = Color.Blue
            With itmX.SubItems
                ' Only positive salaries are shown and added to the total.
                If Not myRow.IsNull("SalaryValue") AndAlso myRow.Item("SalaryValue") > 0 Then
                    .Item("TitleSalary").Text = FormatNumber(myRow.Item("SalaryValue"), 2, , , False)
                    SaldSum += myRow.Item("SalaryValue")
                End If
                If Not myRow.IsNull("PersonalTitleID") Then PostCount += 1
                If Not myRow.IsNull("UserID") Then
                    UserCount += 1
                    .Item("UserPreview").Text = myRow.Item("UserPreview").ToString
                    .Item("UserTitle").Text = myRow.Item("UserTitle").ToString
                End If
            End With
        Next
        ' The totals row holds the position count, the salary sum and the number of rows with an
        ' employee.
        itmX = lvwStaff.AddNewLI
        itmX.Font = New System.Drawing.Font(itmX.Font, FontStyle.Bold)
        itmX.Text = "Viso pareigybių: " & PostCount.ToString
        itmX.SubItems.Item("TitleSalary").Text = FormatNumber(SaldSum, 2, , , False)
        itmX.SubItems.Item("UserPreview").Text = UserCount.ToString

        btnFill.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub
    Private Function CreateParameters() As String
        If ClickedRow Is Nothing Then
            ' The arguments are a single-quoted, comma-separated pair. The first is the clicked
            ' row's OIDR, or an empty string for the whole structure, and the second is the
            ' preview date in short format.
            CreateParameters = String.Format("'','{0}'", DatePreview.ToShortDateString)
        Else
            CreateParameters = String.Format("'{0}','{1}'", ClickedRow.Item("OIDR"), DatePreview.ToShortDateString)
        End If

    End Function
End Class
