''' <summary>
''' Lets the user choose which rows of arrNodeData are printed in a staff chart preview. Each row is
''' shown as a checkable list item, and its choice is written back into the row's PrintIndication
''' field. On load the list is filled while boolChanging is set, so those initial checks leave Save
''' untouched; any later check enables it. Save copies every item's check state into its DataRow,
''' sets boolOK and closes the form.
''' </summary>
Public Class frmStaffChartPreviewSettings

    Public arrNodeData() As DataRow

    Private Sub frmStaffChartPreviewSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        boolChanging = True

        CreateColumns()
        FillRows()

        boolChanging = False
    End Sub

    Private Sub CreateColumns()
        With lvwStaff
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = True
            .Columns.Clear()

            .AddColumn("Preview", "Pavadinimas", HorizontalAlignment.Left, 360, False, "")

        End With
    End Sub

    Private Sub FillRows()

        ' The count of "*"-separated parts in the first row's NormalizedOwnCode goes to GetMargin
        ' for every row; for "1*2" it is 2. arrNodeData must hold at least one row.
        Dim arr() As String = Split(CStr(arrNodeData(0)("NormalizedOwnCode")), "*")
        Dim intLoopCount As Integer = arr.Length

        Dim newLI As ListViewItem
        Dim strName As String

        For Each DR As DataRow In arrNodeData
            strName = CStr(DR("Preview"))
            ' A TitleCount above 1 is appended, so "Name" with 3 becomes "Name (3)".
            If DR("TitleCount") > 1 Then strName = strName & " (" & DR("TitleCount").ToString & ")"

            newLI = lvwStaff.AddNewLI()
            ' The DataRow is kept in Tag so SaveSettings and mnuSelectGroupOnly read and write its
            ' fields directly.
            newLI.Tag = DR
            newLI.Text = Catalogue.GetMargin(DR, intLoopCount) & strName
            newLI.Checked = DR("PrintIndication") = 1

        Next

    End Sub

    Private Sub lvwStaff_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwStaff.ItemCheck

        Dim LI As ListViewItem = lvwStaff.Items(e.Index)
        LI.Selected = True
        ' The first item is forced back to checked on any uncheck, including from Deselect All.
        If e.Index = 0 Then
            e.NewValue = CheckState.Checked
        End If

        LI = Nothing

    End Sub

    Private Sub lvwStaff_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwStaff.ItemChecked

        ' Skips the checks made while FillRows runs.
        If boolChanging Then Exit Sub

        btnSave.Enabled = True


    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveSettings()

        boolOK = True

        Me.Close()
    End Sub

    Private Sub SaveSettings()

        Dim intCurCheck As Integer

        For Each itm As ListViewItem In lvwStaff.Items
            If itm.Checked = True Then
                intCurCheck = 1
            Else
                intCurCheck = 0
            End If

            ' Writes 1 or 0 into the row itself, so the caller sees the choice through
            ' arrNodeData.
            itm.Tag("PrintIndication") = intCurCheck
        Next

    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        For Each itm As ListViewItem In lvwStaff.Items
            itm.Checked = True
        Next
    End Sub

    Private Sub mnuDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeselectAll.Click
        For Each itm As ListViewItem In lvwStaff.Items
            itm.Checked = False
        Next
    End Sub

    Private Sub mnuSelectGroupOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectGroupOnly.Click
        For Each itm As ListViewItem In lvwStaff.Items
            ' Only unchecks rows whose GroupFlag is 0; group rows keep whatever state they had and
            ' are not checked.
            If itm.Tag("GroupFlag") = 0 Then
                itm.Checked = False
            End If
        Next
    End Sub

    Private Sub mnuSettings_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuSettings.Opening
        mnuSelectAll.Enabled = lvwStaff.Items.Count > 0
        mnuDeselectAll.Enabled = lvwStaff.Items.Count > 0
        mnuSelectGroupOnly.Enabled = lvwStaff.Items.Count > 0
    End Sub
End Class
