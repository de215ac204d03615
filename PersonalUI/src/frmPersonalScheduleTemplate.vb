' Edits one personal work-regime template, or a group of templates, held in BCObjectUIO. On load
' it reads permissions, builds the list columns, and lets InitForm copy the record's fields into
' the controls and fill the day list from the PersonalWorkRegimeRows table of the object's
' dataset. Row actions change that table in place, then call FillRows to rebuild the list and
' ValidateInput to recompute the buttons. Save checks the day numbering, writes the header
' controls back through UpdateObjectData, saves and refreshes the desktop entry. The boolChanging
' flag mutes ValidateInput while controls are being loaded, and boolNew and boolGroup decide which
' permission and which controls apply.
Imports System
Imports BCSystem2007

Public Class frmPersonalScheduleTemplate
    Inherits BCViews.BCBaseUC
    ''' <summary>
    ''' True when the record's GroupFlag is 1. It hides the settings and rows boxes and reduces the
    ''' save check to the name alone.
    ''' </summary>
    Dim boolGroup As Boolean
    ''' <summary>
    ''' Read once on load. Every insert, update and delete gate in this form reads it, so it must be
    ''' set before InitForm runs.
    ''' </summary>
    Dim mSec As BCSecurity.BCPermission

    Private Sub frmPersonalScheduleTemplate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Permissions come first because InitForm reads mSec. Columns come next because FillRows
        ' addresses subitems by column key.
        mSec = BCObjectUIO.BCSecurity.CheckPermission("CPersonalWorkRegimes")
        CreateColumns()
        Me.InitForm()
    End Sub

    ''' <summary>
    ''' The keys given here are the names that FillRows, FillScheduleRow and
    ''' CheckForPersonalScheduleRowChanging pass to SubItems, so renaming one breaks those lookups.
    ''' The Comment column starts 20 wide and is widened only when a row carries a warning.
    ''' </summary>
    Private Sub CreateColumns()
        With lvwRows
            .MultiSelect = False
            .HeaderStyle = Windows.Forms.ColumnHeaderStyle.Nonclickable
            ' Automatic numbering is off because the first column shows each row's stored
            ' DayNumber.
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False
            .Columns.Clear()
            .AddColumn("Number", "Nr.", HorizontalAlignment.Left, 30, False, "")
            .AddColumn("JobPeriod", "Darbo laikotarpis", HorizontalAlignment.Center, 95, False, "")
            .AddColumn("BreakPeriod", "Pietų pertrauka", HorizontalAlignment.Center, 95, False, "")
            .AddColumn("ExternalBreaks", "Papildomos pertraukos", HorizontalAlignment.Center, 120, False, "")
            .AddColumn("JobTime", "Darbo valandų", HorizontalAlignment.Center, 70, False, "")
            .AddColumn("JobTime_Night", "tame tarpe, nakties valandų", HorizontalAlignment.Center, 80, False, "")
            .AddColumn("BreakTime", "Poilsio valandų", HorizontalAlignment.Center, 70, False, "")
            .AddColumn("RestTime", "tame tarpe, įskaitomų į darbo laiką valandų", HorizontalAlignment.Center, 70, False, "")
            .AddColumn("DayTypeName", "Dienos režimo variantas", HorizontalAlignment.Center, 200, False, "")
            .AddColumn("Comment", "", HorizontalAlignment.Left, 20, False, "")
        End With
    End Sub

    ''' <summary>
    ''' Reloads every control from BCObjectUIO. It runs on load, after Cancel rereads the object and
    ''' after New swaps in a fresh object. CheckFill records whether FillRows had to overwrite
    ''' stored hours with their row type's hours.
    ''' </summary>
    Private Sub InitForm()
        Dim CheckFill As Boolean = False
        Dim WorkTimeMode As Int32 = 0
        Dim ByWeekDays As Boolean = True

        ' Setting checkboxes, options, the combo and text below fires their change handlers. This
        ' flag makes ValidateInput return at once for each of them.
        boolChanging = True

        boolNew = BCObjectUIO.Fields.IsNull("ID")

        btnSave.Enabled = False
        btnCancel.Enabled = False
        ' Uses a bitwise And of two Booleans, so New is offered only on an already stored record
        ' and only with insert permission.
        btnNew.Enabled = (mSec.InsertPermission And Not boolNew)

        boolGroup = (BCObjectUIO.Fields("GroupFlag") = 1)

        If boolGroup Then
            txtSGroup.LabelText = "Aukštesnio lygio grupė"
            txtName.LabelText = "Grupės pavadinimas"
        Else
            txtSGroup.LabelText = "Grupė"
            txtName.LabelText = "Šablono pavadinimas"
        End If
        gbSettings.Visible = Not (boolGroup)
        gbRows.Visible = Not (boolGroup)

        If boolNew Then
            txtSGroup.Enabled = (mSec.InsertPermission)
        Else
            txtSGroup.Enabled = (mSec.UpdatePermission)
        End If

        ' The parent group picker gets an object keyed by this object's OID followed by its
        ' ParentID.
        txtSGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(BCObjectUIO.OID & BCObjectUIO.Fields("ParentID").ToString, False)

        ' The norm picker's object key is the fixed prefix followed by PersonalWorkTimeNormID.
        txtWorkingTimeNorms.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0100900" & BCObjectUIO.Fields("PersonalWorkTimeNormID").ToString)

        With BCObjectUIO.Fields
            txtName.TextBox.Text = .Item("Name").ToString

            If Not boolGroup Then
                txtNumber.TextBox.Text = .Item("WorkRegimeNumber").ToString
                If Not .IsNull("DefaultFlag") Then chkMainTemplate.Checked = (.Item("DefaultFlag") <> 0)
                If Not .IsNull("ShortenWorkTime") Then chkFullDayBeforeHoliday.Checked = (.Item("ShortenWorkTime") <> 0)

                ' The stored mode is shifted by one for the combo, leaving index 0 for a null
                ' mode. For example, stored 2 selects index 3; UpdateObjectData reverses the
                ' shift.
                If Not .IsNull("WorkTimeMode") Then WorkTimeMode = .Item("WorkTimeMode") + 1

                cmbWorkTimeModeForSalary.SelectedIndex = WorkTimeMode
                ' A null ByWeekDays counts as True, so the work-week option is chosen by default.
                If Not .IsNull("ByWeekDays") Then ByWeekDays = CBool(.Item("ByWeekDays"))
                optShiftWork.Checked = Not (ByWeekDays)
                optWorkWeek.Checked = ByWeekDays

                CheckFill = FillRows()
            End If
        End With

        boolChanging = False

        ' Runs only after boolChanging is cleared. When FillRows synced hours, this can enable
        ' Save at once, so the corrected rows can be stored without any other edit.
        If CheckFill Then ValidateInput()
    End Sub

    ''' <summary>
    ''' Both buttons stay as they are when the user lacks the permission that matches boolNew.
    ''' </summary>
    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        If boolNew And (Not mSec.InsertPermission) Then Exit Sub
        If ((Not boolNew) And (Not mSec.UpdatePermission)) Then Exit Sub

        ' Always needs a name. A template also needs a number and rows: exactly 7 in work-week
        ' mode, or at least one in shift mode. For example, work-week mode with 6 rows leaves Save
        ' disabled.
        btnSave.Enabled = ((txtName.TextBox.Text.Length > 0) And _
                           ((boolGroup) Or ((txtNumber.TextBox.Text.Length > 0) And _
                        ((Not optWorkWeek.Checked AndAlso lvwRows.Items.Count > 0) OrElse _
                            (optWorkWeek.Checked AndAlso lvwRows.Items.Count = 7)))))
        ' Cancel rereads the stored record, which a new record does not have yet.
        btnCancel.Enabled = Not boolNew
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the rows that are not deleted, ordered by DayNumber. Each item's Tag
    ''' holds its DataRow, so edit, copy and delete act on the table directly. Returns True if any
    ''' linked row's hours were overwritten from its row type.
    ''' </summary>
    Private Function FillRows() As Boolean
        Dim CheckChanging As Boolean = False
        Dim JobTimeDayHours, JobTimeDayMinutes, JobTimeNightHours, JobTimeNightMinutes As Integer
        Dim LI As ListViewItem
        lvwRows.Items.Clear()
        For Each Row As DataRow In BCObjectUIO.Ds.Tables("PersonalWorkRegimeRows").Select(Nothing, "DayNumber", DataViewRowState.CurrentRows)
            LI = lvwRows.AddNewLI
            LI.Tag = Row
            LI.Text = Row("DayNumber").ToString
            ' A row linked to a row type gets its display from FillScheduleRow. An unlinked row
            ' shows only its stored day and night hours.
            If Not Row.IsNull("PersonalScheduleRowTypeID") Then
                FillScheduleRow(CInt(Row("PersonalScheduleRowTypeID")), LI)
                If CheckForPersonalScheduleRowChanging(Row, LI) Then CheckChanging = True
            Else
                JobTimeDayHours = CInt(Row("DHours"))
                JobTimeNightHours = CInt(Row("NHours"))
                JobTimeDayMinutes = CInt(Row("DMinutes"))
                JobTimeNightMinutes = CInt(Row("NMinutes"))

                LI.SubItems("JobTime").Text = Catalogue.GetTimePreview(JobTimeDayHours, JobTimeDayMinutes, JobTimeNightHours, JobTimeNightMinutes)
                LI.SubItems("JobTime_Night").Text = Catalogue.GetTimePreview(0, 0, JobTimeNightHours, JobTimeNightMinutes)

                ' An unlinked row with all four values zero is labelled as a rest day. A non-zero
                ' one gets no period text, only a pink period cell, which needs
                ' UseItemStyleForSubItems off to show.
                If (JobTimeDayHours = 0) AndAlso (JobTimeNightHours = 0) AndAlso (JobTimeDayMinutes = 0) AndAlso (JobTimeNightMinutes = 0) Then
                    LI.SubItems("JobPeriod").Text = "Poilsio diena"
                Else
                    LI.UseItemStyleForSubItems = False
                    LI.SubItems("JobPeriod").BackColor = Color.LightPink
                End If
            End If
            LI.SubItems("DayTypeName").Text = Row("DayTypeName").ToString
        Next
        With lvwRows
            ' The hint text shows only while the list is empty.
            If .Items.Count = 0 Then
                .BackgroundText = "Įrašykite dienos režimus pagal dienas "
            Else
                .BackgroundText = String.Empty
            End If
        End With
        Return CheckChanging
    End Function

    ''' <summary>
    ''' Applies only to stored records. Where a JobTime_* column is not null and differs from the
    ''' stored hours column, the stored value is overwritten and the item gets a red comment. A null
    ''' JobTime_* column leaves the stored value alone.
    ''' </summary>
    Private Function CheckForPersonalScheduleRowChanging(ByVal Row As DataRow, ByVal li As ListViewItem) As Boolean
        Dim CheckChanging As Boolean = False
        If boolNew Then Return False
        If Row.IsNull("PersonalScheduleRowTypeID") Then Return False

        If Not Row.IsNull("JobTime_DayHours") AndAlso Row("DHours") <> Row("JobTime_DayHours") Then
            Row("DHours") = Row("JobTime_DayHours")
            CheckChanging = True
        End If
        If Not Row.IsNull("JobTime_DayMinutes") AndAlso Row("DMinutes") <> Row("JobTime_DayMinutes") Then
            Row("DMinutes") = Row("JobTime_DayMinutes")
            CheckChanging = True
        End If
        If Not Row.IsNull("JobTime_NightHours") AndAlso Row("NHours") <> Row("JobTime_NightHours") Then
            Row("NHours") = Row("JobTime_NightHours")
            CheckChanging = True
        End If
        If Not Row.IsNull("JobTime_NightMinutes") AndAlso Row("NMinutes") <> Row("JobTime_NightMinutes") Then
            Row("NMinutes") = Row("JobTime_NightMinutes")
            CheckChanging = True
        End If
        If CheckChanging Then
            li.SubItems("Comment").Text = "Pasikeite dienos režimo variantas. Irašykite!"
            li.UseItemStyleForSubItems = False
            ' Widens the Comment column from its initial 20 so the warning text can be read.
            lvwRows.Columns.Item("Comment").Width = 250
            li.SubItems("Comment").ForeColor = Color.Red
        End If
        Return CheckChanging
    End Function

    ''' <summary>
    ''' Fetches the row type by its ID. On error it shows the message and leaves the item's cells
    ''' blank.
    ''' </summary>
    Private Sub FillScheduleRow(ByVal RowTypeID As Int32, ByVal LI As ListViewItem)
        Dim RowType As DataRow
        Dim BO As DalriVan.BOResult

        BO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0110200", False).Properties("GetPersonalScheduleRowTypes", RowTypeID.ToString)
        If BO.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(BO.ErrDescription)
            Exit Sub
        End If

        ' Only the first result, the one with the lowest WorkTimeIndication, fills the item,
        ' because the loop exits after one pass.
        For Each RowType In BO.Table.Select(Nothing, "WorkTimeIndication", DataViewRowState.CurrentRows)
            LI.SubItems("JobPeriod").Text = Catalogue.GetPeriodPreview( _
                                                           RowType("WorkBegin_Hours"), _
                                                           RowType("WorkBegin_Minutes"), _
                                                           RowType("WorkEnd_Hours"), _
                                                           RowType("WorkEnd_Minutes"))
            LI.SubItems("JobTime").Text = Catalogue.GetTimePreview( _
                                                           RowType("JobTime_DayHours"), _
                                                           RowType("JobTime_DayMinutes"), _
                                                           RowType("JobTime_NightHours"), _
                                                           RowType("JobTime_NightMinutes"))
            LI.SubItems("JobTime_Night").Text = Catalogue.GetTimePreview( _
                                                           0, _
                                                           0, _
                                                           RowType("JobTime_NightHours"), _
                                                           RowType("JobTime_NightMinutes"))

            ' The break, extra-break, break-time and rest columns are filled only when the type
            ' has a break start hour.
            If Not RowType.IsNull("BreakBegin_Hours") Then
                LI.SubItems("BreakPeriod").Text = Catalogue.GetPeriodPreview( _
                                                                RowType("BreakBegin_Hours"), _
                                                                RowType("BreakBegin_Minutes"), _
                                                                RowType("BreakEnd_Hours"), _
                                                                RowType("BreakEnd_Minutes"))
                ' Receives the whole result table plus this type's ID.
                LI.SubItems("ExternalBreaks").Text = Catalogue.GetExternalBreaks(BO.Table, CInt(RowType("ID")))

                ' Uses the same two-pair preview as JobTime, with rest time as the second pair.
                ' RestTime then shows that pair alone, just as JobTime_Night does for night hours.
                LI.SubItems("BreakTime").Text = Catalogue.GetTimePreview( _
                                                               RowType("BreakTime_Hours"), _
                                                               RowType("BreakTime_Minutes"), _
                                                               RowType("RestTime_Hours"), _
                                                               RowType("RestTime_Minutes"))

                LI.SubItems("RestTime").Text = Catalogue.GetTimePreview( _
                                                               0, _
                                                               0, _
                                                               RowType("RestTime_Hours"), _
                                                               RowType("RestTime_Minutes"))
            End If
            Exit For
        Next

        BO = Nothing
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Rereads the object, discarding edits made to Fields and to the rows table, and then
        ' redisplays it. On a read error the edited controls stay as they are.
        Dim BOResult As DalriVan.BOResult = BCObjectUIO.Read(False)

        If BOResult.ErrCode = 0 Then
            Me.InitForm()
        Else
            BCMainUI.MessageError(BOResult.ErrDescription)
        End If
        BOResult = Nothing
    End Sub

    ''' <summary>
    ''' The list is in DayNumber order, so this requires the numbers 1..n with no gap or duplicate.
    ''' For example, 1,2,4 fails at the third item (4 ≠ 3), and 1,1 fails at the second.
    ''' </summary>
    Private Function CheckDayNumbers() As Boolean
        Dim DayNumber As Integer = 0
        For Each LI As ListViewItem In lvwRows.Items
            DayNumber = DayNumber + 1

            If LI.Text <> DayNumber.ToString Then
                BCMainUI.MessageError("Pernumeruokite eilutes!")
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Keeps the identifier from before the save, so the desktop entry can be matched even
        ' after a new record gets its ID.
        Dim OIDR As String = BCObjectUIO.OIDR
        If Not CheckDayNumbers() Then Exit Sub

        ' Row edits are already in the table; only the header fields need copying.
        UpdateObjectData()

        Dim BOResult As DalriVan.BOResult = BCObjectUIO.Save(Nothing)
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(BOResult.ErrDescription)
            Exit Sub
        Else
            BOResult = Nothing
        End If
        With BCObjectUIO
            ' Once saved, the record's ID is known, so the identifier is rebuilt from OID and ID
            ' and the preview from Name.
            .OIDR = .OID & .Fields("ID").ToString
            .Preview = .Fields("Name").ToString
        End With
        RaiseEventRefreshObjectOnDesktop(OIDR, BCObjectUIO.OIDR)
        ' From here on, ValidateInput checks update permission instead of insert permission.
        boolNew = False

        ' The synced hours are now stored, so the change warnings no longer apply.
        For Each LI As ListViewItem In lvwRows.Items
            LI.SubItems("Comment").Text = String.Empty
        Next

        ShowButtons(False)
    End Sub

    ''' <summary>
    ''' Checkboxes and the option are stored as 1 or 0. Combo index 0 stores DBNull, and any other
    ''' index stores index − 1; for example, index 3 stores 2.
    ''' </summary>
    Private Sub UpdateObjectData()
        With BCObjectUIO.Fields
            .Item("Name") = txtName.TextBox.Text
            If Not boolGroup Then
                .Item("WorkRegimeNumber") = txtNumber.TextBox.Text
                If chkMainTemplate.Checked Then
                    .Item("DefaultFlag") = 1
                Else
                    .Item("DefaultFlag") = 0
                End If

                If chkFullDayBeforeHoliday.Checked Then
                    .Item("ShortenWorkTime") = 1
                Else
                    .Item("ShortenWorkTime") = 0
                End If

                If optWorkWeek.Checked Then
                    .Item("ByWeekDays") = 1
                Else
                    .Item("ByWeekDays") = 0
                End If

                If cmbWorkTimeModeForSalary.SelectedIndex = 0 Then
                    .Item("WorkTimeMode") = System.DBNull.Value
                Else
                    BCObjectUIO.Fields("WorkTimeMode") = cmbWorkTimeModeForSalary.SelectedIndex - 1
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The add-empty and add-from-reference items are not gated here. The others need the matching
    ''' permission, and a selection wherever they act on a row.
    ''' </summary>
    Private Sub mnuActions_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuActions.Opening
        mnuAddSelectedRow.Enabled = mSec.InsertPermission AndAlso lvwRows.SelectedItems.Count > 0
        mnuEditRow.Enabled = mSec.UpdatePermission AndAlso lvwRows.SelectedItems.Count > 0
        mnuDeleteRow.Enabled = mSec.DeletePermission AndAlso lvwRows.SelectedItems.Count > 0
        mnuRenumber.Enabled = mSec.UpdatePermission AndAlso lvwRows.Items.Count > 0
    End Sub

    ''' <summary>
    ''' Every row action follows the same sequence: change the table, rebuild the list, then recheck
    ''' the buttons.
    ''' </summary>
    Private Sub mnuAddEmpty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddEmpty.Click
        AddEmptyRow()
        FillRows()
        ValidateInput()
    End Sub

    Private Sub mnuAddFromReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddFromReference.Click
        Dim RowType As DataRow = GetRowType()
        If RowType Is Nothing Then Exit Sub

        UpdateCurrentRow(Nothing, RowType)
        FillRows()
        ValidateInput()
    End Sub

    Private Sub mnuAddSelectedRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddSelectedRow.Click
        AddSelectedRow()
        FillRows()
        ValidateInput()
    End Sub

    Private Sub mnuEditRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditRow.Click
        Dim RowType As DataRow = GetRowType()
        If RowType Is Nothing Then Exit Sub

        ' This item is enabled only with a selection, and the Tag is the DataRow that FillRows
        ' stored there.
        UpdateCurrentRow(CType(lvwRows.SelectedItems(0).Tag, DataRow), RowType)
        FillRows()
        ValidateInput()
    End Sub

    Private Sub mnuDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteRow.Click
        DeleteScheduleTemplateRow(CType(lvwRows.SelectedItems(0).Tag, DataRow))
    End Sub

    ''' <summary>
    ''' Shows the row type picker modally and returns its SelectedRow before the Using block
    ''' disposes the form. Callers treat Nothing as a cancel.
    ''' </summary>
    Private Function GetRowType() As DataRow
        Using Form As New frmPersonalScheduleRowTypes
            With Form
                .ScheduleTemplateUIO = BCObjectUIO
                .ShowDialog()
                Return .SelectedRow
            End With
        End Using
    End Function

    Private Sub DeleteScheduleTemplateRow(ByVal SelectedRow As DataRow)
        If BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = DialogResult.No Then Exit Sub

        ' A deleted row drops out of the CurrentRows selections, leaving a gap in the day numbers.
        ' CheckDayNumbers then blocks saving until the rows are renumbered.
        SelectedRow.Delete()

        FillRows()
        ValidateInput()
    End Sub

    Private Sub mnuRenumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRenumber.Click
        RenumberRows()
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Assigns 1..n in the current DayNumber order. For example, 1,3,4 becomes 1,2,3; rows with
    ''' equal numbers keep whatever order Select returns them in.
    ''' </summary>
    Private Sub RenumberRows()
        Dim DayNumber As Int32 = 0
        For Each CurrentRow As DataRow In BCObjectUIO.Ds.Tables("PersonalWorkRegimeRows").Select(Nothing, "DayNumber", DataViewRowState.CurrentRows)
            DayNumber = DayNumber + 1
            CurrentRow("DayNumber") = DayNumber
        Next
        FillRows()
    End Sub


    ''' <summary>
    ''' Appends a day after the last listed one with zero hours and no row type, so it shows as a
    ''' rest day. Count + 1 is only correct while the list mirrors the table, which FillRows
    ''' ensures.
    ''' </summary>
    Private Sub AddEmptyRow()
        With BCObjectUIO.Ds.Tables("PersonalWorkRegimeRows").Rows.Add()
            .Item("GUID") = System.Guid.NewGuid
            .Item("PersonalWorkRegimeGUID") = BCObjectUIO.Fields("GUID")
            .Item("DayNumber") = lvwRows.Items.Count + 1
            .Item("DHours") = 0
            .Item("DMinutes") = 0
            .Item("NHours") = 0
            .Item("NMinutes") = 0
            .Item("PersonalScheduleRowTypeID") = System.DBNull.Value
        End With
    End Sub

    ''' <summary>
    ''' The copy goes to the end and takes the selected row's stored hours and row type link.
    ''' </summary>
    Private Sub AddSelectedRow()
        Dim CurrentRow As DataRow = CType(lvwRows.SelectedItems(0).Tag, DataRow)

        With BCObjectUIO.Ds.Tables("PersonalWorkRegimeRows").Rows.Add()
            .Item("GUID") = System.Guid.NewGuid
            .Item("PersonalWorkRegimeGUID") = BCObjectUIO.Fields("GUID")
            .Item("DayNumber") = lvwRows.Items.Count + 1
            .Item("DHours") = CurrentRow("DHours")
            .Item("DMinutes") = CurrentRow("DMinutes")
            .Item("NHours") = CurrentRow("NHours")
            .Item("NMinutes") = CurrentRow("NMinutes")
            .Item("PersonalScheduleRowTypeID") = CurrentRow("PersonalScheduleRowTypeID")
        End With
    End Sub

    ''' <summary>
    ''' With no current row, a new row is appended at the end. Both the stored hours and the
    ''' JobTime_* columns are set from the chosen type, so CheckForPersonalScheduleRowChanging finds
    ''' no difference for this row.
    ''' </summary>
    Private Sub UpdateCurrentRow(ByVal CurrentRow As DataRow, ByVal SelectedRow As DataRow)
        If CurrentRow Is Nothing Then
            CurrentRow = BCObjectUIO.Ds.Tables("PersonalWorkRegimeRows").Rows.Add()
            With CurrentRow
                .Item("GUID") = System.Guid.NewGuid
                .Item("PersonalWorkRegimeGUID") = BCObjectUIO.Fields("GUID")
                .Item("DayNumber") = lvwRows.Items.Count + 1
            End With
        End If
        With CurrentRow
            .Item("DHours") = SelectedRow("JobTime_DayHours")
            .Item("DMinutes") = SelectedRow("JobTime_DayMinutes")
            .Item("NHours") = SelectedRow("JobTime_NightHours")
            .Item("NMinutes") = SelectedRow("JobTime_NightMinutes")
            .Item("JobTime_DayHours") = SelectedRow("JobTime_DayHours")
            .Item("JobTime_DayMinutes") = SelectedRow("JobTime_DayMinutes")
            .Item("JobTime_NightHours") = SelectedRow("JobTime_NightHours")
            .Item("JobTime_NightMinutes") = SelectedRow("JobTime_NightMinutes")
            .Item("PersonalScheduleRowTypeID") = SelectedRow("ID")
        End With
    End Sub

    ''' <summary>
    ''' Does the same as the Edit menu item but checks update permission and selection itself, since
    ''' no menu gating applies here.
    ''' </summary>
    Private Sub lvwRows_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRows.DoubleClick
        If Not mSec.UpdatePermission Then Exit Sub

        If lvwRows.SelectedItems.Count = 0 Then Exit Sub

        Dim RowType As DataRow = GetRowType()
        If RowType Is Nothing Then Exit Sub

        UpdateCurrentRow(CType(lvwRows.SelectedItems(0).Tag, DataRow), RowType)

        FillRows()
        ValidateInput()
    End Sub

    Private Sub txtSGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGroup.AfterSelect
        If txtSGroup.SelectedRow Is Nothing Then
            ' Clearing the parent stores the string "0" instead of a null value.
            BCObjectUIO.Fields("ParentID") = "0"
        Else
            BCObjectUIO.Fields("ParentID") = txtSGroup.SelectedRow("ID")
        End If

        ValidateInput()
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeClick
        ' Clicks on nodes whose GroupFlag is 0 are cancelled, so only a group can become the
        ' parent.
        e.Cancel = (e.Row("GroupFlag") = 0)
    End Sub

    Private Sub txtWorkingTimeNorms_AfterSelect(sender As Object, e As System.EventArgs) Handles txtWorkingTimeNorms.AfterSelect
        If txtWorkingTimeNorms.SelectedRow Is Nothing Then
            ' Clearing the norm stores DBNull.
            BCObjectUIO.Fields("PersonalWorkTimeNormID") = System.DBNull.Value
        Else
            BCObjectUIO.Fields("PersonalWorkTimeNormID") = txtWorkingTimeNorms.SelectedRow("ID")
        End If
        ValidateInput()
    End Sub

    Private Sub txtWorkingTimeNorms_BCTreeViewNodeAdd(sender As Object, e As BCViews.ViewEventNodeArgs) Handles txtWorkingTimeNorms.BCTreeViewNodeAdd
        e.Cancel = (e.Row("GroupFlag") = 0)
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged, txtNumber.ValueChanged
        Me.ValidateInput()
    End Sub

    Private Sub chkMainTemplate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMainTemplate.CheckedChanged, chkFullDayBeforeHoliday.CheckedChanged
        Me.ValidateInput()
    End Sub

    Private Sub cmbWorkTimeModeForSalary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWorkTimeModeForSalary.SelectedIndexChanged
        Me.ValidateInput()
    End Sub

    Private Sub optShiftWork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShiftWork.CheckedChanged, optWorkWeek.CheckedChanged
        Me.ValidateInput()
    End Sub

    ''' <summary>
    ''' The blank object is fetched before the discard question, so answering No drops it. If
    ''' GetBCObject returns Nothing, the form keeps its current object. Otherwise the new object
    ''' takes the parent, group flag and OType, has its flags reset, and replaces BCObjectUIO;
    ''' InitForm then redisplays it and the desktop entry is moved from the old identifier to the
    ''' new one.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Dim tempBCO As ScheduleTemplateUIO
        tempBCO = BCObjectUIO.GetBCObject(String.Empty)
        Dim BCOIDR As String = Me.BCObjectUIO.OIDR
        If btnSave.Enabled Then
            If BCMainUI.MessageQuestionYesNo("Uždaryti be išsaugojimo?") = DialogResult.No Then Exit Sub
        End If

        If Not tempBCO Is Nothing Then
            With Me.BCObjectUIO.Fields
                tempBCO.Fields("ParentID") = .Item("ParentID")
                tempBCO.Fields("GroupFlag") = .Item("GroupFlag")
                tempBCO.Fields("ParentCode") = String.Empty
                tempBCO.Fields("DefaultFlag") = 0
                tempBCO.Fields("ShortenWorkTime") = 0
                tempBCO.Fields("OType") = .Item("OType")
            End With
            If (boolGroup) Then
                tempBCO.Preview = My.Resources.con_GroupNew
            Else
                tempBCO.Preview = My.Resources.con_ItemNew
            End If

            BCObjectUIO = tempBCO
            InitForm()

            RaiseEventRefreshObjectOnDesktop(BCOIDR, tempBCO.OIDR)
        End If
    End Sub
End Class
