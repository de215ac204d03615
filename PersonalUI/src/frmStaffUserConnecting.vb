' A dialog for linking a user to the staff object held in BCObjectUIO. The user picks a
' department, that department's users come back from the "GetNotConnectedUsers" property query,
' and the checked user is connected. Callers must set BCObjectUIO and mDepartmentOIDR before the
' form loads, because InitForm reads both. boolChanging suppresses button updates during setup.
' Save is enabled only while at least one row is checked.
Imports DalriVan.Extensions

Public Class frmStaffUserConnecting
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public mDepartmentOIDR As String

    Private Sub frmStaffUserConnecting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        boolChanging = True
        boolOK = False
        txtTitleName.Text = BCObjectUIO.Preview
        CreateColumns()
        ' mDepartmentOIDR must not be Nothing. A value longer than 8 characters fills the list at
        ' once. Otherwise a fixed department is shown and this code leaves the list empty.
        If Me.mDepartmentOIDR.Length > 8 Then
            Me.txtDepartment.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(Me.mDepartmentOIDR, False)
            FillUserList()
        Else
            Me.txtDepartment.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001604", False)
        End If
        boolChanging = False
        ShowButtons()
    End Sub

    Private Sub ShowButtons()
        If boolChanging Then Exit Sub
        btnSave.Enabled = lvwUsers.CheckedItems.Count > 0
    End Sub

#Region "lvwUsers"
    Private Sub CreateColumns()
        With lvwUsers
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = True
            .Columns.Clear()
            .AddColumn("UserPreview", "Darbuotojas", HorizontalAlignment.Left, 150, False, "")
            .AddColumn("UserTitle", "Darbuotojo pareigybė", HorizontalAlignment.Left, 185, False, "")
            .AddColumn("WorkFromDate", "Darbo pradžios data", HorizontalAlignment.Center, 120, False, "d")
        End With
    End Sub

    Private Sub txtDepartment_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDepartment.AfterSelect
        If txtDepartment.SelectedRow IsNot Nothing Then FillUserList()
        ShowButtons()
    End Sub

    Private Sub txtDepartment_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtDepartment.BCTreeViewNodeClick
        ' Clicks on group nodes (GroupFlag = 1) are cancelled.
        e.Cancel = (e.Row("GroupFlag") = 1)
    End Sub

    Private Sub FillUserList()
        lvwUsers.Items.Clear()
        ' Uses the same 9-character minimum as InitForm, so a short or empty OIDR leaves the list
        ' cleared.
        If txtDepartment.SelectedOIDR.Length < 9 Then Exit Sub
        ' The department OIDR is passed wrapped in single quotes. An error code other than 0 shows
        ' a message and leaves the list empty.
        Dim BOR As DalriVan.BOResult = BCObjectUIO.Properties("GetNotConnectedUsers", String.Format("'{0}'", txtDepartment.SelectedOIDR))
        If BOR.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(BOR.ErrDescription)
            Exit Sub
        End If
        Dim DT As DataTable = BOR.Table
        BOR = Nothing
        ' The returned rows must supply UserID and PersonalContractID, since btnSave_Click reads
        ' them from the checked item's Tag.
        lvwUsers.FillRows(DT.Rows)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' Only the first checked item is connected, dated today. boolOK keeps the result, and the
        ' form closes whether or not it succeeded.
        boolOK = Catalogue.CreateUserConnectionToStaff(CInt(lvwUsers.CheckedItems(0).Tag.Item("UserID")), CInt(BCObjectUIO.Fields("OriginalID")), Today.ToShortDate, CInt(lvwUsers.CheckedItems(0).Tag.Item("PersonalContractID")))
        Close()
    End Sub

    Private Sub lvwUsers_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwUsers.ItemChecked
        ' Check events fired during InitForm are ignored.
        If boolChanging Then Exit Sub
        ShowButtons()
    End Sub
#End Region

End Class
