' Shows every department with its primary and main blocking dates and lets a user with either
' update permission edit one row. Permissions are read on load and then gate both the context menu
' and double-click. Each list item carries its source DataRow in Tag. The row goes to the edit
' dialog, and the list is reloaded only when the dialog reports success.
Imports BCSystem2007.BCMainUI

Public Class frmPersonalBlockUpdating
    Private mPermissionMain, mPermissionPrimary As Boolean

    Private Sub frmPersonalBlockUpdating_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mPermissionMain = BCObjectUIO.BCSecurity.CheckPermission("CFixDateMain").UpdatePermission
        mPermissionPrimary = BCObjectUIO.BCSecurity.CheckPermission("CFixDatePrimary").UpdatePermission
        FillJournal()
    End Sub

    Private Sub FillJournal()
        'lee objektai
        Dim tblDepartments As DataTable
        Dim objLI As ListViewItem
        Dim mrowDepartment As DataRow

        ' Columns are built on the first fill only; later refreshes just clear and refill the
        ' items.
        If lvwRows.Columns.Count = 0 Then
            With Me.lvwRows
                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False
                .Columns.Clear()
                .AddColumn("Name", "Skyrius", HorizontalAlignment.Left, 250, False, "")
                .AddColumn("DatePrimary", "Tarpinė blokavimo data", HorizontalAlignment.Center, 150, False, "")
                .AddColumn("DateMain", "Galutinė blokavimo data", HorizontalAlignment.Center, 150, False, "")
            End With
        End If
        lvwRows.Items.Clear()

        ' The query takes the literal "None" as its argument. On error the list stays empty after
        ' the message.
        Dim objResult As DalriVan.BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetDepartmentsWithFixDates", "None")
        If objResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(objResult.ErrDescription)
            Exit Sub
        Else
            tblDepartments = objResult.Table
            objResult = Nothing
        End If

        '
        'pripilde gridus
        '
        For Each mrowDepartment In tblDepartments.Rows
            objLI = lvwRows.AddNewLI
            ' The DataRow kept here is what UpdateSettings later passes to the dialog as
            ' ClickedRow.
            objLI.Tag = mrowDepartment
            With mrowDepartment
                objLI.Text = .Item("Name").ToString
                ' Null dates leave the cell blank instead of showing a default date.
                If Not .IsNull("DatePrimary") Then objLI.SubItems.Item("DatePrimary").Text = CType(.Item("DatePrimary"), Date).ToShortDateString
                If Not .IsNull("DateMain") Then objLI.SubItems.Item("DateMain").Text = CType(.Item("DateMain"), Date).ToShortDateString
            End With
        Next mrowDepartment

    End Sub

    Private Sub mnuBlockUpdating_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuBlockUpdating.Opening
        ' Edit is offered only with a selected row and at least one of the two permissions.
        mnuEdit.Enabled = lvwRows.SelectedItems.Count > 0 AndAlso (mPermissionMain OrElse mPermissionPrimary)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        UpdateSettings()
    End Sub

    Private Sub UpdateSettings()
        With New frmPersonalBlockDates()
            .PersonalUIO = Me.BCObjectUIO
            ' Both callers ensure an item is selected before this indexing.
            .ClickedRow = lvwRows.SelectedItems(0).Tag
            .mPermissionMain = mPermissionMain
            .mPermissionPrimary = mPermissionPrimary
            .ShowDialog()
            ' The list is refetched only after a successful save, so cancelling leaves it
            ' unchanged.
            If .boolOK Then
                Me.FillJournal()
            End If
        End With
    End Sub

    Private Sub lvwRows_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwRows.DoubleClick
        If lvwRows.SelectedItems.Count > 0 Then
            If mPermissionMain OrElse mPermissionPrimary Then
                UpdateSettings()
            End If
        End If
    End Sub
End Class
