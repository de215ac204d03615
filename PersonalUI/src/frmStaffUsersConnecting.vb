' Links one user to one staff position from the clicked row. On load the caller-set fields fill
' the name box and point the department picker at an object keyed by the row's department or
' parent department. InitForm then fills both check-box lists while boolChanging is True, so check
' events raised during the refill don't touch the save button. Because ShowButtons runs while that
' flag is still set, the save button always starts disabled after each initialisation.
Imports BCSystem2007
Imports DalriVan

Public Class frmStaffUsersConnecting

    ''' <summary>
    ''' The caller must set BCObjectUIO, ClickedRow and DatePreview before showing the form, since
    ''' Load and the fill methods read them directly.
    ''' </summary>
    Public BCObjectUIO As BCSystem2007.BCObjectUIO

    Public ClickedRow As DataRow
    Public DatePreview As Date
    Private Sub frmStaffUsersConnecting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolOK = False
        Me.txtStaffObjectName.Text = CStr(ClickedRow("Preview"))
        '--------------------------
        Me.CreateColumns()
        '--------------------------
        If Not (ClickedRow.IsNull("DepartmentID")) Then
            ' DepartmentID wins over ParentDepartmentID; with neither, only the prefix is passed.
            Me.txtDepartment.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001604" & ClickedRow("DepartmentID").ToString, False)
        ElseIf Not (ClickedRow.IsNull("ParentDepartmentID")) Then
            Me.txtDepartment.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001604" & ClickedRow("ParentDepartmentID").ToString, False)
        Else
            Me.txtDepartment.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001604", False)
        End If
        '--------------------------
        Me.InitForm()
    End Sub


    Private Sub InitForm()
        boolChanging = True
        '----------------------------
        Me.CreateColumns()
        Me.FillStaffItems()
        Me.FillUserList()
        Me.ShowButtons()
        '----------------------------
        boolChanging = False
    End Sub

    Private Sub FillStaffItems()
        Me.lvwStaffItems.Items.Clear()
        '---------------------------------

        Dim result As DalriVan.BOResult = Me.BCObjectUIO.Properties("GetBCObjectList", String.Format("'{0}','{1}','{2}'", Me.ClickedRow("OIDR"), Me.DatePreview.ToShortDateString, BCSystem.BCSettings.UserSettings.Name))
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(result.ErrDescription)
            Exit Sub
        End If
        ' Keeps only rows whose StaffUserOIDR is null, so positions already tied to a user are
        ' never offered.
        Me.lvwStaffItems.FillRows(result.Table.Select("StaffUserOIDR Is NULL"))
    End Sub

    Private Sub ShowButtons()
        If boolChanging Then
            Me.btnSave.Enabled = False
        Else
            ' Saving needs at least one checked item in each list.
            Me.btnSave.Enabled = Me.lvwUsers.CheckedItems.Count > 0 AndAlso Me.lvwStaffItems.CheckedItems.Count > 0
        End If
    End Sub


    Private Sub CreateColumns()
        With Me.lvwUsers
            '-------Configuration---------------------
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = True
            '---------------------------------------
            .Columns.Clear()
            .AddColumn("UserPreview", "Darbuotojas", HorizontalAlignment.Left, 150, False)
            .AddColumn("UserTitle", "Darbuotojo pareigybė", HorizontalAlignment.Left, 185, False)
            .AddColumn("WorkFromDate", "Darbo pradžios data", HorizontalAlignment.Center, 90, False, "d")
        End With

        With Me.lvwStaffItems
            '-------Configuration---------------------
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = True
            '---------------------------------------
            .Columns.Clear()
            ' The single column is 20 pixels narrower than the list so it fits inside the
            ' control's width.
            .AddColumn("StaffName", "Pareigybė", HorizontalAlignment.Left, Me.lvwStaffItems.Width - 20, False)
        End With

    End Sub

    Private Sub txtDepartment_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDepartment.AfterSelect
        If Me.txtDepartment.SelectedRow IsNot Nothing Then
            Me.FillUserList()
        End If
        Me.ShowButtons()
    End Sub


    Private Sub txtDepartment_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtDepartment.BCTreeViewNodeClick
        ' Clicks on nodes whose GroupFlag equals 1 are cancelled, so group nodes can't become the
        ' department.
        e.Cancel = (e.Row("GroupFlag") = 1)
    End Sub

    Private Sub FillUserList()
        Me.lvwUsers.Items.Clear()
        ' With an OIDR shorter than nine characters the list stays empty and no query runs.
        If Me.txtDepartment.SelectedOIDR.Length < 9 Then Exit Sub
        '-----------------------------------------------------
        Dim result As DalriVan.BOResult = Me.BCObjectUIO.Properties("GetNotConnectedUsers", String.Format("'{0}'", Me.txtDepartment.SelectedOIDR))
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(result.ErrDescription)
            Exit Sub
        End If
        Me.lvwUsers.FillRows(result.Table.Rows)
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only the first checked item of each list is used, with each item's Tag read as a row;
        ' today's date is passed as the connection date. The call's result goes into boolOK, and
        ' InitForm then reloads both lists and disables the save button again.
        Me.boolOK = Catalogue.CreateUserConnectionToStaff(Me.lvwUsers.CheckedItems(0).Tag.Item("UserID"), _
                                                          Me.lvwStaffItems.CheckedItems(0).Tag.Item("OriginalID"), _
                                                          Today.ToShortDate, Me.lvwUsers.CheckedItems(0).Tag.Item("PersonalContractID"))


        Me.InitForm()
    End Sub

    ''' <summary>
    ''' One handler serves both lists, and it is skipped while boolChanging is set during a refill.
    ''' </summary>
    Private Sub lvwStaffItems_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwStaffItems.ItemChecked, lvwUsers.ItemChecked
        If boolChanging Then Exit Sub
        '---------------------------------
        Me.ShowButtons()
    End Sub
End Class
