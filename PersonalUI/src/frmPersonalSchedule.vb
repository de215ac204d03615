' Builds, displays and edits a department's monthly personal work schedule, keeping it in the two
' in-memory tables "PersonalScheduleMembers" and "PersonalScheduleRows". On load, a null ID on the
' bound row marks a new schedule; an existing schedule is shown at once through ScheduleUIO. For a
' new schedule, the fill button adds one member row per employee and one row per day. Each day row
' is filled from the employee's template cycle, or from an absence order, then adjusted for
' holidays, moved holidays and short days. Context-menu actions rewrite these rows for the
' selected member. While btnSave is enabled they only redraw the lists; otherwise they save and
' re-read at once, so the shared boolNew, boolChanging and btnSave.Enabled state decides each
' handler's path.
Option Explicit On
Imports DalriVan
Imports DalriVan.Extensions
Imports BCSystem2007
Imports BCSystem2007.BCMainUI
Imports BCBaseViews
Imports BCBaseViews.BCLineWithLabel
Imports BCViews
Imports BCViews.BCSelect

Public Class frmPersonalSchedule

    ''' <summary>
    ''' Time-code table loaded once in InitForm; GetTimeCodeID searches it by CodeByDefinition, so
    ''' it must be filled before any schedule row is generated or rewritten.
    ''' </summary>
    Private _dtTimeCodes As DataTable
    ' Tarnybų šventės
    Private _dtHolidays As DataTable
    ''' <summary>
    ''' Permission looked up once on load; its UpdatePermission flag is one of the conditions
    ''' mnuActions_Opening uses to enable the editing menu items.
    ''' </summary>
    Private PersonalScheduleSec As BCSystem2007.BCSecurity.BCPermission

    ''' <summary>
    ''' Key of the first schedule column; every later schedule column is added after it in
    ''' CreateScheduleColumns.
    ''' </summary>
    Private Const conFirstColumnName As String = "UserNumber"

    Private Sub frmPersonalSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MyBase.RunWorkerAsync(AddressOf InitForm, Nothing, False)
    End Sub

    ''' <summary>
    ''' Prepares the form from the bound row. boolChanging stays True while controls are set, so the
    ''' ValidateInput call near the end takes its ShowButtons(False) branch; it is reset only after
    ''' that call.
    ''' </summary>
    Private Sub InitForm()

        ' A row without an ID has never been stored, which is what every later "new schedule"
        ' branch tests.
        boolNew = BCObjectUIO.Row.IsNull("ID")
        Me.btnPrint.Enabled = Not boolNew

        boolChanging = True

        Me.PersonalScheduleSec = Me.BCObjectUIO.BCSecurity.CheckPermission("CPersonalSchedules")

        CreateColumnsForVariants()

        ' Loaded before any fill because FillPersonalScheduleRow and CheckPresetDay resolve the
        ' "P" and "S" codes through GetTimeCodeID.
        _dtTimeCodes = CType(BCObjectUIO, ScheduleUIO).GetTimeCodesTable

        ' Department, month and the fill button are editable only while the schedule is new; a
        ' stored schedule keeps its department and month.
        txtDepartment.Enabled = boolNew
        dtpDate.Enabled = boolNew
        btnFill.Enabled = boolNew

        ' The selector gets an object looked up by a fixed prefix joined with the row's
        ' DepartmentID; a null DepartmentID adds nothing to the prefix.
        txtDepartment.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001604" & BCObjectUIO.Row("DepartmentID").ToString, True)

        If boolNew Then
            ' A new schedule starts on the first day of the month taken from the DateD field, e.g.
            ' any date in March shows as March 1.
            dtpDate.Value = CDate(BCObjectUIO.Fields("DateD")).ToFirstDateOfMounth.ToShortDate
            lvwScheduleRows.BackgroundText = "Pasirinkite padalinį, skyrių ir užpildykite"
            lvwScheduleRows.BackgroundTextBrush = Brushes.LightGray
        Else
            ' A stored schedule shows its saved DateD as it is.
            dtpDate.Value = CDate(BCObjectUIO.Row("DateD"))
        End If
        ' Holidays are fetched for the year of the date just set, so this must come after the date
        ' assignment above.
        _dtHolidays = CType(BCObjectUIO, ScheduleUIO).GetHolidaysTable(dtpDate.Value.Year)
        ' The day count of the chosen month sets how many day columns are built, e.g. February
        ' 2024 yields 29 and columns D1 to D29.
        Dim intLastMonthDay As Integer = dtpDate.Value.ToLastDateOfMounth.Day
        lvwScheduleRows.Columns.Clear()
        CreateScheduleColumns(intLastMonthDay)
        ' Only a stored schedule is filled here; a new one stays empty, showing the grey hint text
        ' until the user presses the fill button.
        If Not boolNew Then
            FillSchedule()
            FillVariants()
        End If

        ValidateInput()

        boolChanging = False

    End Sub

    ''' <summary>
    ''' Resets the variants list to single selection, a non-clickable header, no checkboxes, no line
    ''' numbering and no total row. It then adds eight fixed columns whose captions come from the
    ''' resources.
    ''' </summary>
    Private Sub CreateColumnsForVariants()

        With lvwVariants
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False

            .Columns.Clear()

            .AddColumn("VariantCode", My.Resources.conTAG_PersonalSchedule_Variant_Code, HorizontalAlignment.Left, 50, False, "")
            .AddColumn("JobPeriod", My.Resources.conTAG_PersonalSchedule_Variant_WorkPeriod, HorizontalAlignment.Center, 150, False, "")
            .AddColumn("BreakPeriod", My.Resources.conTAG_PersonalSchedule_Variant_Break, HorizontalAlignment.Center, 95, False, "")
            .AddColumn("ExternalBreaks", My.Resources.conTAG_PersonalSchedule_Variant_BreakAdditional, HorizontalAlignment.Center, 120, False, "")
            .AddColumn("JobTime", My.Resources.conTAG_PersonalSchedule_Variant_WorkHours, HorizontalAlignment.Center, 70, False, "")
            .AddColumn("JobTime_Night", My.Resources.conTAG_PersonalSchedule_Variant_WorkHoursAtNight, HorizontalAlignment.Center, 100, False, "")
            .AddColumn("BreakTime", My.Resources.conTAG_PersonalSchedule_Variant_FreeHours, HorizontalAlignment.Center, 70, False, "")
            .AddColumn("RestTime", My.Resources.conTAG_PersonalSchedule_Variant_FreeHoursAddedToWork, HorizontalAlignment.Center, 100, False, "")
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the schedule columns: number, name and title, one column per day, and working
    ''' hours. Only for a stored schedule it may add the period, norm and difference columns;
    ''' whether it does depends on the global WorkTimeCheck_MonthCount setting.
    ''' </summary>
    Private Sub CreateScheduleColumns(ByVal DayCountInMonth As Integer)

        Dim intScheduleForMonthCount As Integer = 0
        Dim ScheduleBeginMonth As Integer

        With lvwScheduleRows
            .MultiSelect = False
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False

            .Columns.Clear()

            .AddColumn(conFirstColumnName, "Eil. Nr.", HorizontalAlignment.Left, 50, False, "")
            .AddColumn("UserFullName", "Darbuotojo vardas ir pavardė", HorizontalAlignment.Left, 150, False, "")
            .AddColumn("JobTitle", "Pareigos", HorizontalAlignment.Left, 120, False, "")

            ' Day columns are keyed "D" plus the day number, e.g. "D1" to "D31"; FillSchedule
            ' finds the cells to colour by these same keys.
            For iDayNumber As Integer = 1 To DayCountInMonth
                .AddColumn("D" & iDayNumber.ToString, iDayNumber.ToString, HorizontalAlignment.Center, 35, False, "")
            Next

            .AddColumn("UserJobTime", "Darbo val.", HorizontalAlignment.Center, 70, False, "")

            ' A new schedule gets no totals columns, so the "Difference" check in FillSchedule is
            ' false for it.
            If boolNew Then Exit Sub

            intScheduleForMonthCount = 0
            ' A missing or non-numeric setting makes TryParse leave the count at 0, and the next
            ' line then adds no further columns.
            Integer.TryParse(BCSystem.BCSettings.GetBCSettings("O0100100", "WorkTimeCheck_MonthCount", "0", DalriVan.IBCSettings.conSaveSettings.cbcSaveGlobally), intScheduleForMonthCount)
            If intScheduleForMonthCount = 0 Then Exit Sub

            ' The period column appears only for periods of more than one month; e.g. a count of 3
            ' with beginning month 4 gives the header "4 - 6 mėn.".
            If intScheduleForMonthCount > 1 Then
                ScheduleBeginMonth = CType(BCObjectUIO, ScheduleUIO).GetTotalAccountingBeginningMonth(intScheduleForMonthCount)
                .AddColumn("JobTimeByPeriod",
                           String.Format("{0} - {1} mėn.", ScheduleBeginMonth.ToString, (ScheduleBeginMonth + intScheduleForMonthCount - 1).ToString),
                           HorizontalAlignment.Center, 70, False, "")
            End If
            ' With a count of 1 only the norm and difference columns are added; FillSchedule
            ' colours "Difference" only when this column exists.
            .AddColumn("JobTimeNorm", "Val. norma", HorizontalAlignment.Center, 70, False, "")
            .AddColumn("Difference", "Skirtumas", HorizontalAlignment.Center, 70, False, "")
        End With
    End Sub

    ''' <summary>
    ''' Generates a new schedule, or reloads a stored one into both lists. For a stored schedule the
    ''' button is then disabled until chkWithJobTime is toggled again.
    ''' </summary>
    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Removes the hint text that InitForm set for a new, empty schedule.
        lvwScheduleRows.BackgroundText = String.Empty
        If boolNew Then
            CreateSchedule()
        Else
            FillSchedule()
            FillVariants()
            btnFill.Enabled = False
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refills the schedule list from ScheduleUIO.GetSchedules and colours the day cells of every
    ''' row. Weekend days are yellow and holidays light pink, and a positive difference is also
    ''' pink. The holiday table is fetched again for the displayed year on every call.
    ''' </summary>
    Private Sub FillSchedule()
        Dim dayDate As Date
        Dim dtHolidays As DataTable
        Dim iDayNumber As Integer

        lvwScheduleRows.Items.Clear()

        ' Pildome grafiko eilutes.
        lvwScheduleRows.FillRows(CType(BCObjectUIO, ScheduleUIO).GetSchedules())

        dtHolidays = CType(BCObjectUIO, ScheduleUIO).GetHolidaysTable(dtpDate.Value.Year)

        For Each lviScheduleRow As ListViewItem In lvwScheduleRows.Items

            ' Without this, sub-item colours would be ignored and each cell would take the item's
            ' own style.
            lviScheduleRow.UseItemStyleForSubItems = False
            For iDayNumber = 1 To dtpDate.Value.ToLastDateOfMounth.Day

                dayDate = New Date(dtpDate.Value.Year, dtpDate.Value.Month, iDayNumber)

                ' Days whose Catalogue week-day number is above 5 are coloured yellow.
                If Catalogue.GetWeekDayNumber(dayDate) > 5 Then
                    lviScheduleRow.SubItems("D" & iDayNumber.ToString).BackColor = Color.Yellow
                End If

                ' The holiday test runs after the weekend test, so a holiday that falls on a
                ' weekend ends up pink. The filter compares DateD with the date's short-date text.
                If dtHolidays.Select("HolidayIndication = 1 AND DateD = '" & dayDate.ToShortDateString & "'").Length > 0 Then
                    lviScheduleRow.SubItems("D" & iDayNumber.ToString).BackColor = Color.LightPink
                End If
            Next

            ' Needs the "Difference" column, which exists only for a stored schedule with a
            ' nonzero month-count setting. A null DifferenceInMinutes is skipped, and any value
            ' above zero marks the cell pink.
            If lvwScheduleRows.Columns.ContainsKey("Difference") AndAlso Not lviScheduleRow.Tag.IsNull("DifferenceInMinutes") AndAlso lviScheduleRow.Tag.item("DifferenceInMinutes") > 0 Then
                lviScheduleRow.SubItems("Difference").BackColor = Color.LightPink
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the variants list with the rows from ScheduleUIO.GetVariants.
    ''' </summary>
    Private Sub FillVariants()
        lvwVariants.Items.Clear()
        lvwVariants.FillRows(CType(BCObjectUIO, ScheduleUIO).GetVariants())
    End Sub

    ''' <summary>
    ''' For a new schedule, the stored DateD always becomes the last day of the chosen month. Rows
    ''' are cleared and columns rebuilt because the day count may change; e.g. moving from January
    ''' to February drops D30 and D31.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        If boolNew Then
            BCObjectUIO.Fields("DateD") = dtpDate.Value.ToLastDateOfMounth.ToShortDate
        End If
        lvwScheduleRows.Items.Clear()
        lvwScheduleRows.Columns.Clear()
        Me.CreateScheduleColumns(dtpDate.Value.ToLastDateOfMounth.Day)
        ' With the list now empty, ValidateInput disables Save unless boolChanging is set.
        ValidateInput()
    End Sub

    ''' <summary>
    ''' A department change invalidates rows already generated, so they are cleared and Save is
    ''' disabled again by ValidateInput.
    ''' </summary>
    Private Sub txtDepartment_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDepartment.AfterSelect
        Me.lvwScheduleRows.Items.Clear()
        Me.ValidateInput()
    End Sub

    Private Sub txtDepartment_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtDepartment.BCTreeViewNodeClick
        ' Cancels the click for every node whose OType, compared case-insensitively, is not "T",
        ' so only those nodes can be chosen.
        e.Cancel = (e.Row("OType").ToString.ToUpper <> "T")
    End Sub

    ''' <summary>
    ''' Sets button state from the current flags. While boolChanging is set, the buttons are hidden.
    ''' Otherwise Save needs at least one schedule row, Cancel needs a stored schedule with Save
    ''' enabled, and Print needs a stored schedule. The menu actions read btnSave.Enabled to choose
    ''' between redrawing only and saving immediately.
    ''' </summary>
    Private Sub ValidateInput()
        If boolChanging Then
            Me.ShowButtons(False)
        Else
            Me.btnSave.Enabled = Me.lvwScheduleRows.Items.Count > 0
            Me.btnCancel.Enabled = Not boolNew AndAlso Me.btnSave.Enabled
            Me.btnPrint.Enabled = Not boolNew
        End If
    End Sub

    Private Sub chkWithJobTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWithJobTime.CheckedChanged
        ' Re-enables fill so the list can be reloaded in the newly selected view mode; the mode
        ' itself is passed to ScheduleUIO.
        Me.btnFill.Enabled = True
        CType(Me.BCObjectUIO, ScheduleUIO).IsExtendedView = chkWithJobTime.Checked
    End Sub

#Region "Tab 1 - Grafikai"
    ''' <summary>
    ''' For a new schedule, stores the preview, the month-end date and the department before saving.
    ''' If the base Save fails, the form stays open with its data; on success the modal dialog is
    ''' closed with True.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        With MyBase.BCObjectUIO
            If boolNew Then
                ' E.g. a July 2024 date gives a preview of "Darbo grafikas 2024.07" followed by
                ' the department text.
                .Preview = String.Format("Darbo grafikas {0:yyyy.MM} {1}", dtpDate.Value, txtDepartment.textBox.Text)
                ' DateD is always stored as the last day of the month, matching what
                ' dtpDate_ValueChanged writes for a new schedule.
                .Row("DateD") = dtpDate.Value.ToLastDateOfMounth
                If txtDepartment.SelectedRow IsNot Nothing Then
                    .Row("DepartmentID") = txtDepartment.SelectedRow("ID")
                Else
                    .Row("DepartmentID") = DBNull.Value
                End If
            End If
            ' The preview set above is passed to the save as well.
            If Not MyBase.Save(.Preview, Nothing) Then Exit Sub

            ' Norint pereiti prie naujo grafiko sudarymo - panaikinsime šiuo metu
            ' rodomą grafiką. Tam, kad naudotojas juo nesinaudotu - po įrašymo
            ' paliekame tik darbo grafikų turinio peržiūros funkcijas.
            ' O naujo įrašymo funkcija automatiškai uždaroma.
            MyBase.CloseModalDialog(True)
        End With
        ' These steps run after the dialog-close call and apply boolNew as it then stands.
        btnPrint.Enabled = Not boolNew

        txtDepartment.Enabled = boolNew
        dtpDate.Enabled = boolNew
        btnFill.Enabled = False
    End Sub

    ''' <summary>
    ''' Enables the menu items for the current list state. The AndAlso chains test the selection
    ''' before any selected item is read. The user-card rule looks up the selected member by GUID
    ''' among current rows and expects it to exist. It enables the card only when that member
    ''' already has a stored ID.
    ''' </summary>
    Private Sub mnuActions_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuActions.Opening
        'Darbo režimo keitimas
        mnuAction_ChangeTemplate.Enabled = Me.lvwScheduleRows.Items.Count > 0 AndAlso
                                           Me.lvwScheduleRows.SelectedItems.Count > 0 AndAlso
                                           Me.PersonalScheduleSec.UpdatePermission
        ' Not-job-time and work-regime changes share the template-change rule: rows exist, one is
        ' selected and the user holds update permission.
        mnuAction_NotJobTime.Enabled = mnuAction_ChangeTemplate.Enabled
        mnuAction_ChangeWorkRegime.Enabled = mnuAction_ChangeTemplate.Enabled

        'Atverčia darbuotojo kortelę
        mnuAction_UserCard.Enabled = Me.lvwScheduleRows.Items.Count > 0 AndAlso
                                     Me.lvwScheduleRows.SelectedItems.Count > 0 AndAlso
                                     Not BCObjectUIO.Ds.Tables("PersonalScheduleMembers").Select(
                                         String.Format("GUID = '{0}'", Me.lvwScheduleRows.SelectedItems(0).Tag.Item("PersonalScheduleMemberGUID")
                                         ), Nothing, DataViewRowState.CurrentRows)(0).IsNull("ID")
        'Atnaujinti
        mnuAction_Refresh.Enabled = Not boolNew AndAlso
                                    Me.lvwScheduleRows.Items.Count > 0 AndAlso
                                    Me.PersonalScheduleSec.UpdatePermission

        'Pridėti darbuotoją prie grafiko
        mnuAction_AddUser.Enabled = Me.lvwScheduleRows.Items.Count > 0 AndAlso
                                    Me.PersonalScheduleSec.UpdatePermission

        'Naikinti
        mnuAction_DeleteUser.Enabled = Me.PersonalScheduleSec.UpdatePermission AndAlso
                                       Me.lvwScheduleRows.Items.Count > 0 AndAlso
                                       Me.lvwScheduleRows.SelectedItems.Count > 0
    End Sub

    ''' <summary>
    ''' Calls the server property with the norm ID and the month's last date as parameters. It
    ''' returns the first result row, or Nothing either after showing the error message or when no
    ''' row comes back.
    ''' </summary>
    Private Function GetSalaryPersonalNormData(ByVal SalaryPersonalNormID As Integer) As DataRow

        Dim resLastDayNorm As BOResult = Me.BCObjectUIO.Properties("GetSalaryPersonalNormData",
                            String.Format("{0},'{1}'",
                                          SalaryPersonalNormID.ToString,
                                          dtpDate.Value.ToLastDateOfMounth.ToShortDateString))
        If resLastDayNorm.ErrCode <> 0 Then
            BCMainUI.MessageError(resLastDayNorm.ErrDescription)
            Return Nothing
        End If
        If resLastDayNorm.Table.Rows.Count = 0 Then Return Nothing

        Return resLastDayNorm.Row
    End Function

    ''' <summary>
    ''' Opens the row-type dialog limited to the selected member's DateFrom to DateTo. A confirmed
    ''' choice is applied only to the single day the dialog returns in its DateFrom.
    ''' </summary>
    Private Sub mnuAction_ChangeWorkRegime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_ChangeWorkRegime.Click

        Dim frmChangeWorkRegime As New frmPersonalScheduleChangeWorkRegime

        With frmChangeWorkRegime
            .BCObjectUIO = Me.BCObjectUIO
            .DateFrom = CDate(Me.lvwScheduleRows.SelectedItems(0).Tag.Item("DateFrom"))
            .DateTo = CDate(Me.lvwScheduleRows.SelectedItems(0).Tag.Item("DateTo"))

            .ShowDialog()
            ' Cancel or no selected row type leaves the schedule unchanged.
            If Not .boolOK Then Exit Sub
            If .SelectedRow Is Nothing Then Exit Sub

            ChangeWorkRegime(CType(Me.lvwScheduleRows.SelectedItems(0).Tag.Item("PersonalScheduleMemberGUID"), Guid), .DateFrom, .SelectedRow)
        End With
    End Sub

    ''' <summary>
    ''' Finds the member's day row for exactly DateFrom and overwrites its type, code and hours with
    ''' the chosen row type. The absence code is cleared so the day counts as worked time. The
    ''' result is then redrawn, or saved and re-read, depending on whether Save is enabled.
    ''' </summary>
    Private Sub ChangeWorkRegime(ByVal PersonalScheduleMemberGUID As Guid, ByVal DateFrom As Date, ByVal ScheduleRowType As DataRow)

        ' Iškviesto veiksmo metu - pasirinktam periode pakeisti darbo laiką ne pagal 
        '                          tipinę darbo dieną, o nurodytą nedarbo laiko įrašą. 
        Dim rowSchedule = (From SRow In Me.BCObjectUIO.Ds.Tables("PersonalScheduleRows").Rows
                           Where CType(CType(SRow, DataRow).Item("DateD"), Date) = DateFrom AndAlso
                            CType(CType(SRow, DataRow).Item("PersonalScheduleMemberGUID"), Guid) = PersonalScheduleMemberGUID
                           Select SRow).FirstOrDefault

        ' A date with no row for this member, such as one outside the member's period, changes
        ' nothing.
        If rowSchedule Is Nothing Then Exit Sub

        With rowSchedule
            .Item("PersonalScheduleRowTypeID") = ScheduleRowType.Item("ID")
            .Item("RowTypeCode") = ScheduleRowType.Item("Code")
            .Item("DayHours") = ScheduleRowType.Item("JobTime_DayHours")
            .Item("NightHours") = ScheduleRowType.Item("JobTime_NightHours")
            .Item("DayMinutes") = ScheduleRowType.Item("JobTime_DayMinutes")
            .Item("NightMinutes") = ScheduleRowType.Item("JobTime_NightMinutes")
            ' Total minutes are recomputed from the four parts; e.g. 6 day hours, 2 night hours,
            ' 30 day minutes and 0 night minutes give 360 + 120 + 30 + 0 = 510.
            .Item("JobTimeInMinutes") = (CDbl(ScheduleRowType.Item("JobTime_DayHours")) * 60) +
                                        (CDbl(ScheduleRowType.Item("JobTime_NightHours")) * 60) +
                                        CDbl(ScheduleRowType.Item("JobTime_DayMinutes")) +
                                        CDbl(ScheduleRowType.Item("JobTime_NightMinutes"))
            ' Clearing the code makes the new hours take effect instead of any absence entry left
            ' on that day.
            .Item("PersonalTimeCodeID") = DBNull.Value
        End With

        ' Atvaizduojame pakeitimus.
        ' Arba išsaugome pakeitimus - jeigu grafikas buvo išsaugotas.
        If Me.btnSave.Enabled Then
            FillSchedule()
            FillVariants()
        Else
            ' When Save is disabled the schedule is already stored, so the change is saved at
            ' once. If saving fails, SaveSchedule has already shown the message and the refresh is
            ' skipped.
            If Not SaveSchedule(Me.lvwScheduleRows.SelectedItems(0).SubItems("UserFullName").Text) Then
                Exit Sub
            End If
            RefreshSchedule()
            ' Buttons stay hidden after an immediate save, because nothing is left pending for the
            ' Save button.
            ShowButtons(False)
        End If
    End Sub

    ''' <summary>
    ''' Saves the whole object with all pending member and day rows, not only this employee's. The
    ''' name is used only in the error text, and any nonzero ErrCode yields False.
    ''' </summary>
    Private Function SaveSchedule(ByVal UserFullName As String) As Boolean

        Dim resSave As BOResult

        ' Pergeneruojame sukurtą grafiką ir jį išsaugome duomenų bazėje
        resSave = Me.BCObjectUIO.Save(Nothing)

        If resSave.ErrCode <> 0 Then
            BCMainUI.MessageError(String.Format("Nepavyko išsaugoti darbuotojo '{0}' grafiką!{1}{2}{1} Grafiko kurimas nutrauktas.",
                                       UserFullName, vbCrLf, resSave.ErrDescription))
            Return False
        End If
        Return True
    End Function

    Private Sub mnuAction_Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_Refresh.Click
        RefreshSchedule()
    End Sub

    ''' <summary>
    ''' Builds the employee reference from a fixed prefix and the selected member's UserID, prepares
    ''' that object's form, and raises the event that adds it to the desktop under the same
    ''' reference.
    ''' </summary>
    Private Sub mnuAction_UserCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_UserCard.Click
        Dim frmUser As frmPersonal
        Dim OIDR As String

        OIDR = "O0100100" & Me.lvwScheduleRows.SelectedItems(0).Tag.Item("UserID").ToString

        frmUser = CType(Me.BCObjectUIO.BCMainUI.GetObjectUI("O0100100").PrepareBCObjectForDesktop(OIDR), frmPersonal)

        Me.BCObjectUIO.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCDeskTopEventArgs With {.OIDR = OIDR, .Form = frmUser})

    End Sub

    Private Sub mnuAction_ChangeTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_ChangeTemplate.Click
        ChangeTemplate()
    End Sub

    ''' <summary>
    ''' Checks that the member's current regime has a template, then asks for a period, a start
    ''' template day and possibly a new regime. It then rewrites the member's days from the template
    ''' of the chosen regime.
    ''' </summary>
    Private Sub ChangeTemplate()

        Dim dtTemplateRows As DataTable
        Dim frmPush As frmPersonalSchedulePush
        Dim NewWorkRegimeID As Integer
        Dim DateFrom, DateTo As Date
        Dim DayNumber As Integer
        ' Tikriname ar egzistuoja tipinis grafikas nurodytai darbo dienai.
        dtTemplateRows = ScheduleUIO.GetScheduleTemplate(CInt(lvwScheduleRows.SelectedItems(0).Tag.Item("PersonalWorkRegimeID")))
        ' Without a template for the current regime the dialog is not shown.
        If dtTemplateRows Is Nothing Then Exit Sub

        'Nurodome skelbimo laikotarpį ir nurodome datą nuo kurios bus pernešimas.
        frmPush = New frmPersonalSchedulePush
        With frmPush
            .BCObjectUIO = Me.BCObjectUIO
            .DateFrom = CDate(Me.lvwScheduleRows.SelectedItems(0).Tag.Item("DateFrom"))
            .DateTo = CDate(Me.lvwScheduleRows.SelectedItems(0).Tag.Item("DateTo"))
            .WorkRegimeID = CInt(lvwScheduleRows.SelectedItems(0).Tag.Item("PersonalWorkRegimeID"))
            ' The dialog receives the current template's length so the start day it offers lies
            ' within that cycle.
            .DayCount = dtTemplateRows.Rows.Count
            .ShowDialog()
        End With
        If Not frmPush.boolOK Then Exit Sub

        DateFrom = frmPush.SelectedDateFrom
        DateTo = frmPush.SelectedDateTo
        DayNumber = frmPush.DayNumber
        NewWorkRegimeID = frmPush.NewWorkRegimeID
        frmPush = Nothing

        ' The template is loaded again for the regime chosen in the dialog, since its day count
        ' can differ from the one checked above.
        dtTemplateRows = ScheduleUIO.GetScheduleTemplate(NewWorkRegimeID)
        If dtTemplateRows Is Nothing Then Exit Sub

        FillRowChanges(CType(lvwScheduleRows.SelectedItems(0).Tag.Item("PersonalScheduleMemberGUID"),
                             Guid), dtTemplateRows, DayNumber, DateFrom, DateTo)

    End Sub

    ''' <summary>
    ''' Rewrites the member's rows for each day-of-month from DateFrom.Day to DateTo.Day with
    ''' consecutive template days. Each day number is turned into a date of the displayed month. The
    ''' save-or-redraw step at the end follows the same rule as the other menu actions.
    ''' </summary>
    Private Sub FillRowChanges(ByVal PersonalScheduleMemberGUID As Guid, ByVal dtTemplateRows As DataTable,
                               ByVal TemplateDayNumber As Integer, ByVal DateFrom As Date, ByVal DateTo As Date)

        For iDayNumber As Integer = DateFrom.Day To DateTo.Day

            ' The row date is iDayNumber - 1 days after the first date that BCDateBeginEndOfMounth
            ' returns for the displayed month.
            Dim dateScheduleRow As Date = DateAdd(DateInterval.Day, iDayNumber - 1, BCDateBeginEndOfMounth(dtpDate.Value).Item(0))
            Dim rowSchedule = (From SRow In Me.BCObjectUIO.Ds.Tables("PersonalScheduleRows").Rows
                               Where CType(CType(SRow, DataRow).Item("DateD"), Date) = dateScheduleRow AndAlso
                                        CType(CType(SRow, DataRow).Item("PersonalScheduleMemberGUID"), Guid) = PersonalScheduleMemberGUID
                               Select SRow).FirstOrDefault

            ' Days with no row for this member still advance the template counter, so the cycle
            ' stays aligned with the calendar.
            If rowSchedule IsNot Nothing Then FillPersonalScheduleRow(rowSchedule, dtTemplateRows, TemplateDayNumber)

            TemplateDayNumber += 1
            ' The counter wraps after the last template day; e.g. with a 4-day template starting
            ' at 3, days 10 to 15 get 3, 4, 1, 2, 3, 4.
            If TemplateDayNumber > dtTemplateRows.Rows.Count Then TemplateDayNumber = 1
        Next
        ' Atvaizduojame pakeitimus.
        ' Arba išsaugome pakeitimus - jeigu grafikas buvo išsaugotas.
        If Me.btnSave.Enabled Then
            FillSchedule()
            FillVariants()
            Exit Sub
        Else
            If Not SaveSchedule(Me.lvwScheduleRows.SelectedItems(0).SubItems("UserFullName").Text) Then
                Exit Sub
            End If
            RefreshSchedule()
            ShowButtons(False)
        End If
    End Sub

    Private Sub mnuAction_NotJobTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_NotJobTime.Click
        GetNotJobTime()
    End Sub

    ''' <summary>
    ''' Asks for an absence code and a period within the member's dates, then writes that code into
    ''' those days.
    ''' </summary>
    Private Sub GetNotJobTime()

        Dim frmPSNJT As New frmPersonalScheduleNotJobTime

        With frmPSNJT
            .BCObjectUIO = Me.BCObjectUIO
            .DateFrom = CDate(Me.lvwScheduleRows.SelectedItems(0).Tag.Item("DateFrom"))
            .DateTo = CDate(Me.lvwScheduleRows.SelectedItems(0).Tag.Item("DateTo"))

            .ShowDialog()
            If Not .boolOK Then Exit Sub

            ' A code ID of 0 means no code was chosen, so nothing is written.
            If .SelectedTimeCodeID = 0 Then Exit Sub


            FillNotJobTime(CType(Me.lvwScheduleRows.SelectedItems(0).Tag.Item("PersonalScheduleMemberGUID"), Guid),
                           .SelectedTimeCodeID, .SelectedDateFrom, .SelectedDateTo)
        End With
    End Sub

    ' Nedarbo laiko įrašymas
    Private Sub FillNotJobTime(ByVal PersonalScheduleMemberGUID As Guid, ByVal PersonalTimeCodeID As Integer, ByVal DateFrom As Date, ByVal DateTo As Date)
        ' Only the day-of-month parts of the chosen dates are used, and they are applied within
        ' the displayed month.
        Dim dayFrom As Integer = DateFrom.Day
        Dim dayTo As Integer = DateTo.Day

        ' Iškviesto veiksmo metu - į grafiką vietoje numatytos darbo dienos įrašomas 
        '                          nurodytas nedarbo laiko įrašas. 
        '                          Pvz. vietoj darbo laiko įrašomos atostogų, 
        '                               ligos ir t.t. dienos. 
        Dim mDayDate As Date = BCDateBeginEndOfMounth(dtpDate.Value, enumDateBE.Beginning).Item(0)
        For iDayNumber As Integer = dayFrom To dayTo

            ' E.g. day 5 gives the date four days after the month's beginning date, mDayDate.
            Dim MDayDateThis As Date = DateAdd(DateInterval.Day, iDayNumber - 1, mDayDate)

            Dim rowSchedule = (From SRow In Me.BCObjectUIO.Ds.Tables("PersonalScheduleRows").Rows
                               Where CType(CType(SRow, DataRow).Item("DateD"), Date) = MDayDateThis AndAlso
                                        CType(CType(SRow, DataRow).Item("PersonalScheduleMemberGUID"), Guid) = PersonalScheduleMemberGUID
                               Select SRow).FirstOrDefault

            ' Nedarbo laiko įrašymas
            If rowSchedule IsNot Nothing Then
                ' The code is set first; ClearJobTime then zeroes the hours and type but leaves
                ' PersonalTimeCodeID alone, so the absence code stays on the row.
                rowSchedule.Item("PersonalTimeCodeID") = PersonalTimeCodeID
                Me.ClearJobTime(rowSchedule)
            End If
        Next

        ' Atvaizduojame pakeitimus.
        ' Arba išsaugome pakeitimus - jeigu grafikas buvo išsaugotas.
        If Me.btnSave.Enabled Then
            FillSchedule()
            FillVariants()
        Else
            If Not SaveSchedule(Me.lvwScheduleRows.SelectedItems(0).SubItems("UserFullName").Text) Then
                Exit Sub
            End If
            RefreshSchedule()
            ShowButtons(False)
        End If
    End Sub

    ''' <summary>
    ''' Re-reads the object's data and redraws both lists. The menu actions call it after each
    ''' immediate save, so the lists show what was stored.
    ''' </summary>
    Private Sub RefreshSchedule()
        Me.SetCursorWait()
        ' Duomenis perskaitom iš naujo iš duomenų bazės.
        BCObjectUIO.Read(False)

        ' Atvaizduojame pakeitimus.
        FillSchedule()
        FillVariants()

        Me.SetCursorDefault()
    End Sub

    ''' <summary>
    ''' Asks for a department, then for one user from it. It loads that department's user data for
    ''' the displayed month and the month's absence orders, and builds schedule rows for each data
    ''' row of the chosen user. The result is then redrawn, or saved and re-read, as in the other
    ''' actions.
    ''' </summary>
    Private Sub mnuAction_AddUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_AddUser.Click
        Dim BCSelect1 As New BCSelect
        Dim BCGroupSelect1 As New BCViews.BCGroupSelect
        Dim strDepartmentOIDR As String
        Dim intUserID As Integer
        Dim strUserPreview As String
        Dim dtUsersData As DataTable
        Dim dtAbsentOrders As DataTable
        Dim arrUsers() As DataRow
        Dim usersRow As DataRow

        With BCSelect1
            .BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0001604")
            .Adjusting = 0
            .boolAllowNull = False
            ' Restricts the department picker so group nodes cannot be chosen.
            AddHandler .BCTreeViewNodeClick, AddressOf BCSelect_BCTreeViewNodeClick
            .ShowDialog()
            If Not .boolOK Or ((.SelectedItem Is Nothing)) Then Exit Sub
            ' The chosen reference is passed whole to the user picker; only its characters after
            ' the first eight are sent as the department parameter to GetUsersData below.
            strDepartmentOIDR = CStr(.SelectedItem("OIDR"))
        End With

        With BCGroupSelect1
            .BCObjectUIO = CType(Me.BCObjectUIO.BCMainUI.GetObjectUIO("O0100700"), BCSystem2007.BCObjectUIO)
            .ShowCheckBox = False
            .SQLCommandText = "GetDepartmentUsers"
            .SQLCommandParameters = String.Format("'{0}'", strDepartmentOIDR)
            .ShowDialog()

            If Not .boolOK Then Exit Sub
            If .SelectedItem Is Nothing Then Exit Sub

            intUserID = CInt(.SelectedItem("ID"))
            strUserPreview = CStr(.SelectedItem("Preview"))
        End With

        With Me.BCObjectUIO
            ' E.g. an eight-character prefix followed by "25" sends 25 as the department
            ' parameter.
            Dim resUsersData As BOResult = .Properties("GetUsersData", String.Format("'{0}',{1}", dtpDate.Value.ToLastDateOfMounth.ToUniversalSQLDateString, strDepartmentOIDR.Substring(8)))
            If resUsersData.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(resUsersData.ErrDescription)
                Exit Sub
            End If
            dtUsersData = resUsersData.Table
        End With

        ' Every data row of the chosen user gets its own member row and day rows in the loop
        ' below.
        arrUsers = dtUsersData.Select("UserID = " & intUserID.ToString)
        ' A user with no data row for this month and department is silently not added.
        If arrUsers.Length = 0 Then Exit Sub


        ' Surenkame organizaciją darbuotojų galimai kelionių 
        ' įsakų lentelę nuo einamo mėnesio pradžios
        With Me.BCObjectUIO
            Dim resAO As BOResult = .Properties("GetUserAbsentOrders",
                                                String.Format("'{0}','{1}'",
                                                    dtpDate.Value.ToFirstDateOfMounth.ToUniversalSQLDateString,
                                                    dtpDate.Value.ToLastDateOfMounth.ToUniversalSQLDateString))
            If resAO.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(resAO.ErrDescription)
                Exit Sub
            End If
            dtAbsentOrders = resAO.Table
        End With

        For Each usersRow In arrUsers
            CreateUserSchedule(usersRow, dtpDate.Value.ToLastDateOfMounth, dtAbsentOrders)
        Next

        ' Atvaizduojame pakeitimus.
        ' Arba išsaugome pakeitimus - jeigu grafikas buvo išsaugotas.
        If Me.btnSave.Enabled Then
            FillSchedule()
            FillVariants()
        Else
            ' The error text uses the preview of the first matching data row.
            If Not SaveSchedule(CStr(arrUsers(0).Item("UserPreview"))) Then
                Exit Sub
            End If
            RefreshSchedule()
            ShowButtons(False)
        End If
    End Sub

    Private Sub BCSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        ' Nodes with a nonzero GroupFlag cannot be chosen, only leaf entries.
        e.Cancel = (e.Row("GroupFlag") <> 0)
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then finds the selected member among the current rows by GUID. For a
    ''' member that was never stored, its day rows are deleted here as well. The member row itself
    ''' is deleted in both cases, and the result is redrawn, or saved and re-read.
    ''' </summary>
    Private Sub mnuAction_DeleteUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAction_DeleteUser.Click
        If BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = Windows.Forms.DialogResult.No Then Exit Sub

        Dim rowsUserScheduleRow As DataRow
        Dim rowSchedule() As DataRow
        Dim UserFullName As String

        rowSchedule = Me.BCObjectUIO.Ds.Tables("PersonalScheduleMembers").Select(String.Format("GUID = '{0}'", CType(Me.lvwScheduleRows.SelectedItems.Item(0).Tag.Item("PersonalScheduleMemberGUID"), Guid).ToString), Nothing, DataViewRowState.CurrentRows)
        ' Nothing is deleted when the member row is not among the current rows.
        If rowSchedule.Length = 0 Then Exit Sub
        UserFullName = CStr(rowSchedule(0).Item("UserFullName"))

        ' Tikriname, ar darbuotojo grafikas buvo išsaugotas
        If rowSchedule(0).IsNull("ID") Then
            ' Darbuotojas nėra išsaugotas
            ' Panaikinsime
            For Each rowsUserScheduleRow In Me.BCObjectUIO.Ds.Tables("PersonalScheduleRows").Select("PersonalScheduleMemberGUID = '" & rowSchedule(0).Item("GUID").ToString & "'", Nothing, DataViewRowState.CurrentRows)
                rowsUserScheduleRow.Delete()
            Next
        End If

        ' For a stored member, only the member row is marked deleted here; its day rows are left
        ' to the save that follows.
        rowSchedule(0).Delete()

        With (Me)
            ' Atvaizduojame pakeitimus.
            ' Arba išsaugome pakeitimus - jeigu grafikas buvo išsaugotas.
            If btnSave.Enabled Then
                FillSchedule()
                FillVariants()
            Else
                If Not .SaveSchedule(UserFullName) Then
                    Exit Sub
                End If
                .RefreshSchedule()
                .ShowButtons(False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Generates the schedule for the chosen department and month. It stops if one already exists,
    ''' then loads users and absence orders and builds every user's rows under a cancellable
    ''' progress dialog. With no department selected, 0 is sent as the department ID.
    ''' </summary>
    Private Sub CreateSchedule()

        ' Sukurti darbo grafiką.
        Dim intDepartmentID As Integer = 0
        Dim strDepartmentPreview As String = String.Empty
        If Not txtDepartment.SelectedRow Is Nothing Then
            intDepartmentID = CInt(txtDepartment.SelectedRow("ID"))
            strDepartmentPreview = CStr(txtDepartment.SelectedRow("Preview"))
        End If

        ' Tables and lists are emptied before the checks below, so a check that stops here still
        ' leaves an empty schedule.
        Me.ClearSchedule()

        With BCObjectUIO
            ' Tikriname, bal jau nesukurtas grafikas nurodytam padaliniui, skyriui šiam mėnesiui
            Dim mDayDate As Date = dtpDate.Value.ToLastDateOfMounth
            Dim resScheduleDates As BOResult = .Properties("GetSchedulesDates",
                                                           String.Format("'{0:yyyy.MM.dd}',{1}",
                                                                         mDayDate, intDepartmentID))
            If resScheduleDates.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(resScheduleDates.ErrDescription)
                Exit Sub
            End If
            ' Any returned row means a schedule for this department and month already exists.
            If resScheduleDates.Rows.Count > 0 Then
                BCMainUI.MessageExclamation(String.Format("{0:yyyy.MM} {1} grafikas jau sukurtas!", mDayDate, strDepartmentPreview))
                Exit Sub
            End If

            Dim ResUsersData As BOResult = .Properties("GetUsersData",
                                                       String.Format("'{0}',{1}",
                                                                     mDayDate.ToUniversalSQLDateString(""), intDepartmentID))
            If ResUsersData.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(ResUsersData.ErrDescription)
                Exit Sub
            End If
            Dim dtUsersData As DataTable = ResUsersData.Table

            ' Surenkame organizaciją darbuotojų galimai kelionių 
            ' įsakų lentelę nuo einamo mėnesio pradžios
            Dim resAO As BOResult = .Properties("GetUserAbsentOrders",
                                                String.Format("'{0}','{1}'",
                                                    dtpDate.Value.ToFirstDateOfMounth.ToUniversalSQLDateString(""), mDayDate.ToUniversalSQLDateString("")))
            If resAO.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(resAO.ErrDescription)
                Exit Sub
            End If
            Dim dtAbsentOrders As DataTable = resAO.Table

            Dim frmPB As New frmProgressDialog
            ' Progreso paroda
            frmPB.Show(BCMainUI.BCInterface)
            frmPB.Text = "Darbo grafiko sukūrimas"
            ' The maximum is ten times the number of users, and each user advances the bar by one
            ' step. With the progress bar's default step of 10, e.g. 12 users give a maximum of
            ' 120 reached in 12 steps.
            frmPB.ProgressBar.Maximum = dtUsersData.Rows.Count * 10
            frmPB.btnCancel.Visible = True
            SetCursorWait()

            ' Suformuojame grafiką
            For Each rowUsersData As DataRow In dtUsersData.Rows
                frmPB.lblAction.Text = CStr(rowUsersData.Item("UserPreview"))
                ' Cancel is checked before each user. Rows already built for earlier users stay in
                ' the tables, but they are neither shown nor enabled for saving.
                If frmPB.boolCancel Then
                    SetCursorDefault()
                    frmPB.Close()
                    Exit Sub
                End If

                ' The first user whose template cannot be loaded stops the whole generation;
                ' CreateUserSchedule has already shown the message.
                If Not CreateUserSchedule(rowUsersData, mDayDate, dtAbsentOrders) Then
                    SetCursorDefault()
                    frmPB.Close()
                    Exit Sub
                End If

                frmPB.ProgressBar.PerformStep()
                ' Lets the progress dialog repaint and register a Cancel click between users.
                Application.DoEvents()
            Next
            ' Uždarome progreso parodą
            frmPB.Close()

            ' Buttons and lists are updated only when at least one member row was created.
            If .Ds.Tables("PersonalScheduleMembers").Rows.Count > 0 Then
                ShowButtons(True)
                ' Atvaizduojame grafiką
                FillSchedule()
                FillVariants()
            End If
            SetCursorDefault()
        End With
    End Sub

    ''' <summary>
    ''' Empties both tables and both lists; the day rows are cleared before the member rows that
    ''' they reference by GUID.
    ''' </summary>
    Private Sub ClearSchedule()
        Me.BCObjectUIO.Ds.Tables("PersonalScheduleRows").Rows.Clear()
        Me.BCObjectUIO.Ds.Tables("PersonalScheduleMembers").Rows.Clear()

        Me.lvwScheduleRows.Items.Clear()
        Me.lvwVariants.Items.Clear()

    End Sub

    ''' <summary>
    ''' Adds one member row and one day row per day of the user's period. The rows come from the
    ''' absence order when one exists, otherwise from the user's template cycle. It returns False
    ''' only when no template can be loaded, and True once the rows are added.
    ''' </summary>
    Private Function CreateUserSchedule(ByVal UsersDataRow As DataRow, ByVal LastDayDate As Date, ByVal dtAbsentOrders As DataTable) As Boolean

        Dim dtTemplateRows As DataTable
        Dim rowsUserAbsentOrder() As DataRow
        Dim rowUserScheduleMember As DataRow
        Dim rowUserScheduleRow As DataRow
        Dim intPrimaryDay As Integer

        ' Gauname darbuotojo taikomo tipinio darbo grafiko šabloną.
        Dim resTR As BOResult = Me.BCObjectUIO.Properties("GetUserScheduleTemplate", UsersDataRow.Item("WorkRegimeID").ToString)
        ' An error or an empty template stops before the member row is added, so the user gets no
        ' partial rows.
        If resTR.ErrCode <> 0 OrElse resTR.Table.Rows.Count = 0 Then
            BCMainUI.MessageExclamation(String.Format("Nepavyko gauti darbuotojo {0} grafiko šablono. Grafiko kūrimas nutrauktas!{1}{2}",
                                        UsersDataRow.Item("UserPreview"), vbCrLf, resTR.ErrDescription))
            Return False
        End If

        dtTemplateRows = resTR.Table

        ' Pridedame darbuotoją prie grafiko.
        rowUserScheduleMember = Me.BCObjectUIO.Ds.Tables("PersonalScheduleMembers").Rows.Add
        With rowUserScheduleMember
            .Item("GUID") = Guid.NewGuid
            .Item("PersonalScheduleGUID") = Me.BCObjectUIO.Row("GUID")
            .Item("UserFullName") = UsersDataRow.Item("UserPreview")
            .Item("TitleName") = UsersDataRow.Item("TitleName")
            .Item("UserID") = UsersDataRow.Item("UserID")
            .Item("TitleID") = UsersDataRow.Item("TitleID")
            .Item("PersonalWorkRegimeID") = UsersDataRow.Item("WorkRegimeID")
            .Item("DateFrom") = UsersDataRow.Item("DateFrom")
            .Item("DateTo") = UsersDataRow.Item("DateTo")
            .Item("PersonalContractID") = UsersDataRow.Item("PersonalContractID")
        End With

        ' Patikriname ar darbuotojas buvo komandiruotas ar turėjo atostogas 
        rowsUserAbsentOrder = dtAbsentOrders.Select(String.Format("UserID = {0} AND PersonalContractID = {1}",
                                                UsersDataRow.Item("UserID").ToString,
                                                UsersDataRow.Item("PersonalContractID").ToString))
        ' Jei buvo komandiruotas
        If rowsUserAbsentOrder.Length > 0 Then
            ' Tuomet visas komandiruotės ar kitų išvykimo ar nebuvimo 
            ' dienas pažymime kaip nefiksuotas nuo kurių perskaičiuojamas 
            ' valandų skaičius turi būti atitrauktas
            For iDayNumber As Integer = CInt(UsersDataRow.Item("DateFrom").Day) To CInt(UsersDataRow.Item("DateTo").Day)
                ' Every day of the period gets the first matching order's time code with zero
                ' hours and no row type, whatever dates that order covers.
                rowUserScheduleRow = Me.BCObjectUIO.Ds.Tables("PersonalScheduleRows").Rows.Add
                Me.ClearJobTime(rowUserScheduleRow)
                With rowUserScheduleRow
                    .Item("GUID") = Guid.NewGuid
                    .Item("PersonalScheduleMemberGUID") = rowUserScheduleMember.Item("GUID")
                    ' The day number comes from the user's DateFrom and DateTo and is placed in
                    ' the month of LastDayDate, so both dates are expected to lie within that
                    ' month.
                    .Item("DateD") = New Date(LastDayDate.Year, LastDayDate.Month, iDayNumber)
                    .Item("TemplateDayNumber") = 0 'Grįžtančiam į darbą darbuotojui numeris bus priskirtas kito darbo režimo suradimo metu
                    .Item("PersonalTimeCodeID") = rowsUserAbsentOrder(0).Item("TimeCodeID")
                End With
            Next
            ' A user with an absence order returns here and never gets template hours.
            Return True
        End If

        ' Surandame kokiu diena prasideda darbuotojas.
        intPrimaryDay = Me.GetPrimaryDayNumber(dtTemplateRows, UsersDataRow)
        ' E.g. a 7-day template with start number 5 fills days 1, 2, 3 and 4 with template days 5,
        ' 6, 7 and 1.
        For iDayNumber As Integer = CInt(UsersDataRow.Item("DateFrom").Day) To CInt(UsersDataRow.Item("DateTo").Day)
            rowUserScheduleRow = Me.BCObjectUIO.Ds.Tables("PersonalScheduleRows").Rows.Add
            With rowUserScheduleRow
                .Item("GUID") = Guid.NewGuid
                .Item("PersonalScheduleMemberGUID") = rowUserScheduleMember.Item("GUID")
                .Item("DateD") = New Date(LastDayDate.Year, LastDayDate.Month, iDayNumber)
            End With
            ' DateD is set before the fill because CheckPresetDay reads it to look up holidays.
            FillPersonalScheduleRow(rowUserScheduleRow, dtTemplateRows, intPrimaryDay)
            intPrimaryDay += 1
            If intPrimaryDay > dtTemplateRows.Rows.Count Then intPrimaryDay = 1
        Next

        Return True
    End Function

    ''' <summary>
    ''' Copies the 1-based template day onto the row and clears its absence code, then adjusts it. A
    ''' template row flagged by NoRowTypeIndication becomes a "P" day with no hours. In a template
    ''' not built by week days, a day with all hours and minutes zero also becomes "P". A week-day
    ''' template is passed on to CheckPresetDay for holiday handling.
    ''' </summary>
    Private Sub FillPersonalScheduleRow(ByVal PersonalScheduleRow As DataRow, ByVal dtTemplateRows As DataTable, ByVal TemplateDayNumber As Integer)
        Dim TemplateRow As DataRow
        ' Both codes are looked up on every call, and GetTimeCodeID requires each code to be
        ' present in the time-code table.
        Dim codeID As Integer = GetTimeCodeID("P")
        Dim codeSavaitgaliai As Integer = GetTimeCodeID("S")

        ' The template number is 1-based and the row index 0-based; e.g. day 1 reads Rows(0).
        TemplateRow = dtTemplateRows.Rows(TemplateDayNumber - 1)
        With PersonalScheduleRow
            .Item("TemplateDayNumber") = TemplateDayNumber
            .Item("RowTypeCode") = TemplateRow.Item("RowTypeCode")
            .Item("DayHours") = TemplateRow.Item("DayHours")
            .Item("NightHours") = TemplateRow.Item("NightHours")
            .Item("DayMinutes") = TemplateRow.Item("DayMinutes")
            .Item("NightMinutes") = TemplateRow.Item("NightMinutes")
            .Item("JobTimeInMinutes") = TemplateRow.Item("JobTimeInMinutes")
            .Item("PersonalScheduleRowTypeID") = TemplateRow.Item("PersonalScheduleRowTypeID")
            ' Any earlier absence code is cleared, so rewriting a day from a template replaces an
            ' absence entry too.
            .Item("PersonalTimeCodeID") = DBNull.Value
        End With

        ' Jei įrašyta būtent nedarbo laiko įrašą ( 5.2 grafike - VR, MA, A)
        If TemplateRow.Item("NoRowTypeIndication") = 1 Then
            PersonalScheduleRow.Item("PersonalTimeCodeID") = codeID
            ClearJobTime(PersonalScheduleRow)
            Exit Sub
        End If

        ' Jei grafike valandos įrašomos ne pagal darbo dienas, patikrinam ar ta diena nedarbo
        If TemplateRow.Item("ByWeekDays") = 0 Then
            If TemplateRow.Item("DayHours") = 0 AndAlso
               TemplateRow.Item("NightHours") = 0 AndAlso
               TemplateRow.Item("NightMinutes") = 0 AndAlso
               TemplateRow.Item("DayMinutes") = 0 Then
                PersonalScheduleRow.Item("PersonalTimeCodeID") = codeID
                ClearJobTime(PersonalScheduleRow)
                Exit Sub
            End If
        Else
            ' Grafikas sudaromas pagal savaitės dienas. Tai reiškia, kad numatytos šių dienų valandos 
            ' apsimoka ( perkeliamos analogiškos dienos, jei yra perkelta šventinė diena į paprastą darbo dieną,
            ' ir atvirkščiai). Naujų valandų sukurti negalima, todėl jei pasikeitė dienos tipas į šabloną neįrašomos
            ' naujos dienos (pvz perkelta šventinė į trumpą arba perkelta j vykendienį, arba ........)
            CheckPresetDay(PersonalScheduleRow, dtTemplateRows, TemplateDayNumber)
        End If
    End Sub

    ''' <summary>
    ''' Adjusts a week-day template row for the holiday table. A date that is not moved keeps its
    ''' template hours unless a rule below applies. A holiday becomes an "S" day. A zero-hour
    ''' template day, an external holiday or the target date of a moved holiday becomes a "P" day. A
    ''' short day loses one hour. A moved date instead takes the hours of its target date's week
    ''' day.
    ''' </summary>
    Private Sub CheckPresetDay(ByVal SheduleRow As DataRow, ByVal dtTemplateRows As DataTable, ByVal TemplateDayNumber As Integer)

        ' Tikriname ar sukuriama darbo grafiko eilutė nėra perkeltos šventės ar tarnybos šventės
        ' diena.
        Dim rows() As DataRow
        Dim dayDate As Date = CDate(SheduleRow.Item("DateD"))
        Dim dayMoveTo As Date
        ' Imame šio grafiko metų švenčių lentelę.
        Dim dtHolidays As DataTable = CType(BCObjectUIO, ScheduleUIO).GetHolidaysTable(dtpDate.Value.Year)
        ' Zero-based index of the template day the row was filled from.
        Dim iTemplateDayNumber As Integer = TemplateDayNumber - 1

        ' Finding rows means this date has a DateMoveTo, so the Else branch handles it as a moved
        ' day.
        rows = dtHolidays.Select(String.Format("Not DateMoveTo IS NULL AND DateD =  '{0}'",
                                               dayDate.ToShortDateString))
        If rows.Length = 0 Then
            ' Šventinė diena
            ' Jei šventinė diena nebuvo perkelta į darbo dieną, tuomet visada 
            ' poilsio diena 
            If dtHolidays.Select(String.Format("HolidayIndication = 1 AND DateD = '{0}'",
                                               dayDate.ToShortDateString)).Length > 0 Then
                ' A holiday overrides the template; e.g. an 8-hour template workday on a holiday
                ' date ends with zero hours and the "S" code.
                SheduleRow.Item("PersonalTimeCodeID") = GetTimeCodeID("S") 'Savaitgaliai
                ClearJobTime(SheduleRow)
                Exit Sub
                ' Kokios nors kitos dienos, kuriose numatytas valandų skaičius 0
                ' tuomet poilsio dienos 
            ElseIf dtTemplateRows.Rows(iTemplateDayNumber).Item("DayHours") = 0 AndAlso
                   dtTemplateRows.Rows(iTemplateDayNumber).Item("NightHours") = 0 AndAlso
                   dtTemplateRows.Rows(iTemplateDayNumber).Item("DayMinutes") = 0 AndAlso
                   dtTemplateRows.Rows(iTemplateDayNumber).Item("NightMinutes") = 0 Then

                ' A template day with no hours or minutes becomes a rest day carrying the "P"
                ' code.
                SheduleRow.Item("PersonalTimeCodeID") = GetTimeCodeID("P")
                ClearJobTime(SheduleRow)
                Exit Sub

            ElseIf dtHolidays.Select(String.Format("ExternalHolidayIndication = 1 AND DateD = '{0}'",
                                                   dayDate.ToShortDateString)).Length > 0 OrElse
                dtHolidays.Select(String.Format("Not DateMoveTo IS NULL AND DateMoveTo = '{0}'",
                                                   dayDate.ToShortDateString)).Length > 0 Then

                ' A date marked as an external holiday, or one that another date has been moved
                ' to, is also turned into a "P" rest day.
                SheduleRow.Item("PersonalTimeCodeID") = GetTimeCodeID("P")
                ClearJobTime(SheduleRow)
                Exit Sub

            Else
                ' Surandame ar ši diena yra trumpos trukmės darbo dienos
                ' Tik ši būklės kategorija gali būti trumpinama 1 valanda
                ' Kitais atvejais darbo grafike ranka perrašyta minutėmis
                If dtHolidays.Select(String.Format("ShortDayIndication = 1 AND DateD =  '{0}'",
                                                dayDate.ToShortDateString)).Length > 0 Then
                    ' Jeigu nėra nustatyta naudoti normalų darbo laiko režimą,
                    ' tuomet normalią darbo dieną fiksuotai sutrumpiname 1 valanda
                    If dtTemplateRows.Rows(0).Item("NotTruncateWorkTime") = 0 Then
                        ' Trumpinam dešimtimais/minutėmis
                        ShortJobTime(SheduleRow)
                    End If
                End If
            End If
        Else
            ' Takes the target date from the first matching holiday row.
            dayMoveTo = CDate(rows(0).Item("DateMoveTo"))

            ' Kartais švenčių keliamos į kitus metus
            ' Tuomet reikia gauti kitų metų švenčių lentelę
            If dayMoveTo.Year <> dayDate.Year Then _
                dtHolidays = CType(BCObjectUIO, ScheduleUIO).GetHolidaysTable(dayMoveTo.Year)

            ' The row takes the week-day number of the target date, so it gets that weekday's
            ' template hours. The template is therefore expected to hold a row for every week-day
            ' number used.
            SheduleRow.Item("TemplateDayNumber") = Catalogue.GetWeekDayNumber(dayMoveTo)

            ' Converts the new week-day number to a zero-based index for the reads below.
            iTemplateDayNumber = CInt(SheduleRow.Item("TemplateDayNumber") - 1)
            With SheduleRow
                .Item("RowTypeCode") = dtTemplateRows.Rows(iTemplateDayNumber).Item("RowTypeCode")
                .Item("DayHours") = dtTemplateRows.Rows(iTemplateDayNumber).Item("DayHours")
                .Item("NightHours") = dtTemplateRows.Rows(iTemplateDayNumber).Item("NightHours")
                .Item("DayMinutes") = dtTemplateRows.Rows(iTemplateDayNumber).Item("DayMinutes")
                .Item("NightMinutes") = dtTemplateRows.Rows(iTemplateDayNumber).Item("NightMinutes")
                .Item("JobTimeInMinutes") = dtTemplateRows.Rows(iTemplateDayNumber).Item("JobTimeInMinutes")
                .Item("PersonalScheduleRowTypeID") = dtTemplateRows.Rows(iTemplateDayNumber).Item("PersonalScheduleRowTypeID")
                .Item("PersonalTimeCodeID") = DBNull.Value
            End With

            ' A target weekday with no hours makes this date a "P" rest day.
            If dtTemplateRows.Rows(iTemplateDayNumber).Item("DayHours") = 0 AndAlso
                    dtTemplateRows.Rows(iTemplateDayNumber).Item("NightHours") = 0 AndAlso
                    dtTemplateRows.Rows(iTemplateDayNumber).Item("DayMinutes") = 0 AndAlso
                    dtTemplateRows.Rows(iTemplateDayNumber).Item("NightMinutes") = 0 Then

                SheduleRow.Item("PersonalTimeCodeID") = GetTimeCodeID("P")
                ClearJobTime(SheduleRow)
                Exit Sub
            Else
                ' Surandame ar ši diena yra trumpos trukmės darbo dienos
                ' Tik ši būklės kategorija gali būti trumpinama 1 valanda
                ' Kitais atvejais darbo grafike ranka perrašyta minutėmis
                If dtHolidays.Select(String.Format("ShortDayIndication = 1 AND DateD =  '{0}'",
                                                dayMoveTo.ToShortDateString)).Length > 0 Then
                    ' Jeigu nėra nustatyta naudoti normalų darbo laiko režimą,
                    ' tuomet normalią darbo dieną fiksuotai sutrumpiname 1 valanda
                    If dtTemplateRows.Rows(0).Item("NotTruncateWorkTime") = 0 Then
                        ' Trumpinam dešimtimais/minutėmis
                        ShortJobTime(SheduleRow)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Zeroes all hours and minutes and removes the row type. It leaves PersonalTimeCodeID as it
    ''' is, so each caller sets that code itself.
    ''' </summary>
    Private Sub ClearJobTime(ByVal SheduleRow As DataRow)
        With SheduleRow
            .Item("DayHours") = 0
            .Item("NightHours") = 0
            .Item("DayMinutes") = 0
            .Item("NightMinutes") = 0
            .Item("JobTimeInMinutes") = 0
            .Item("PersonalScheduleRowTypeID") = DBNull.Value
            .Item("RowTypeCode") = String.Empty
        End With
    End Sub

    ''' <summary>
    ''' Cuts one day hour and 60 minutes of total time only when at least one day hour exists. E.g.
    ''' 8 hours and 480 minutes become 7 and 420, while a row with 0 day hours is left unchanged.
    ''' Night hours and minutes are never reduced.
    ''' </summary>
    Private Sub ShortJobTime(ByVal SheduleRow As DataRow)
        ' Sutrumpinti per 1 darbo valandą
        With SheduleRow
            If .Item("DayHours") >= 1 Then
                .Item("DayHours") = .Item("DayHours") - 1
                .Item("JobTimeInMinutes") = .Item("JobTimeInMinutes") - 60
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns the template day, from 1 to the template length, on which the user's period starts.
    ''' A week-day template returns the week-day number of DateFrom. Otherwise it returns 1 unless
    ''' the period starts on the 1st with both contract and regime set. In that case it continues
    ''' the cycle from the number stored for the previous day.
    ''' </summary>
    Private Function GetPrimaryDayNumber(ByVal dtTemplateRows As DataTable, ByVal UsersDataRow As DataRow) As Integer
        ' Randame darbo grafikado dienos numerį - bendrajam tipiniam grafikui.
        ' Kuris yra teisingas pagal likusius iš pirmo mėnesio dienų skaičių.
        Dim DateTemp As Date = CDate(UsersDataRow.Item("DateFrom"))
        Dim dateLastWorkRegimeDay As Date
        Dim resLWRD As BOResult

        ' Jei darbo savaitinės trukmės žingsninis režimas
        ' Nekrauname pirmos dienos(tai nušalintas režimas - 'O1070107'),
        ' tiesiog suskaičiuojame savaitės dieną, kuriai numeris pagal pirmos dienos datą
        If dtTemplateRows.Rows(0).Item("ByWeekDays") = 1 Then
            ' The number is taken from the calendar, so the template row matches the weekday of
            ' the first day.
            Return Catalogue.GetWeekDayNumber(DateTemp)
        End If
        ' Darbuotojo taikomas darbo laiko režimas nėra 
        ' savaitinės trukmės žingsninis
        ' Tuomet, jei darbuotojas pradėjo dirbti kitų nei einamo mėnesio dieną
        If DateTemp.Day <> 1 OrElse _
            UsersDataRow.IsNull("PersonalContractID") OrElse _
            UsersDataRow.IsNull("WorkRegimeID") Then
            ' A period starting after the 1st, or a user without contract or regime, starts the
            ' cycle afresh at day 1.
            Return 1
        End If

        ' Pradėjęs sekantį mėnesį
        ' Tuomet einamo mėnesio bendrojo (tipinio) grafiko numeris 
        ' apskaičiuojamas pagal pirmo mėnesio tipinio grafiko paskutinės dienos numerį
        ' Pvz tipinis pirmojo mėnesio grafikas - tik 8 dienų. TAI kiekvieno naujo 
        ' mėnesio pirmos dienos tipinio grafiko nr. skaičiuojamas pagal formulę
        ' 8 dienų ciklo pirmos dienos numeris bus suskaičiuojamas einamo mėnesio
        ' 1,9,16 ir t.t. d.

        ' Randame praėjusio mėnesio paskutinės dienos režimą
        dateLastWorkRegimeDay = DateAdd(DateInterval.Day, -1, DateTemp)

        ' Surandame dirbančio skyriaus ir pareigybės ID
        resLWRD = BCObjectUIO.Properties("GetLastWRDayNumber",
                                         String.Format("{0},{1},{2},'{3}'",
                                        UsersDataRow.Item("UserID").ToString,
                                        UsersDataRow.Item("PersonalContractID").ToString,
                                        UsersDataRow.Item("WorkRegimeID").ToString,
                                        dateLastWorkRegimeDay.ToShortDateString))
        If resLWRD.ErrCode <> 0 Then
            BCMainUI.MessageError(resLWRD.ErrDescription)
            ' After showing the error, the cycle starts at 1 so generation can go on.
            Return 1
        End If

        ' Neradus nurodytą režimą - tuomet pradedamas darbas 
        ' sekančią po tipinio grafiko dieną
        If resLWRD.Table.Rows.Count = 0 Then

            ' No stored row for the previous day also starts the cycle at 1.
            Return 1

        End If

        ' Jei paskutinė darbo diena nebuvo paskutinė - tuomet pradedamas dirbti toliau nuo 
        ' sekančio tipinio grafiko 
        If resLWRD.Row.IsNull("TemplateDayNumber") OrElse
           resLWRD.Row.Item("TemplateDayNumber") >= dtTemplateRows.Rows.Count Then
            ' A null number, or one at or beyond the template length, wraps to 1; e.g. with an
            ' 8-day template, 8 gives 1.
            Return 1
        Else
            ' Otherwise the cycle continues with the next day; e.g. with an 8-day template, 5
            ' gives 6.
            Return CInt(resLWRD.Row.Item("TemplateDayNumber") + 1)
        End If
    End Function

    ''' <summary>
    ''' Returns the ID of the first time code whose CodeByDefinition equals the given code. A code
    ''' with no matching row makes indexing the empty result throw.
    ''' </summary>
    Private Function GetTimeCodeID(ByVal TimeCode As String) As Integer
        Return CInt(_dtTimeCodes.Select(String.Format("CodeByDefinition = '{0}'", TimeCode))(0).Item("ID"))
    End Function

    ''' <summary>
    ''' Prints through the export object using a template reference from global settings. A stored
    ''' value shorter than nine characters makes the user pick a template. If the choice is still
    ''' shorter than nine characters, nothing is printed; otherwise a document is created from the
    ''' template for this schedule object.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim Export As IExportUIO
        Dim TemplateObjectOIDR As String

        Export = CType(BCMainUI.GetObjectUIOtemp("O0005000", False), IExportUIO)
        TemplateObjectOIDR = BCSystem.BCSettings.GetBCSettings("O0100100", "PersonalScheduleTemplate", String.Empty, DalriVan.IBCSettings.conSaveSettings.cbcSaveGlobally)
        If TemplateObjectOIDR.Length < 9 Then TemplateObjectOIDR = Export.TemplateSelect("O0110100", String.Empty, String.Empty, False)
        If TemplateObjectOIDR.Length < 9 Then Exit Sub

        Export.CreateDocumentFromTemplate(TemplateObjectOIDR, String.Empty, Me.BCObjectUIO, "O0110100", True, "", False)

    End Sub

#End Region

End Class
