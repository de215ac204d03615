' Edits one work-regime record held in BCObjectUIO: its name, code, daily work window and a child
' table of breaks, and it shows the derived day, night and break totals. Loading runs
' CreateColumns and then InitForm, which fills the controls from the object's fields and then
' calls FillBreaks and FillWorkTime. Every later change to the window or the breaks reruns
' FillWorkTime and ShowControls. FillWorkTime relies on CalculateTimeInMinutes, which hands back
' its result through the DayTime and NightTime fields, so each call overwrites the one before.
' Saving copies the controls and the displayed totals back into the fields before
' BCObjectUIO.Save.
Imports BCSystem2007

Public Class frmPersonalScheduleRowType

    ''' <summary>
    ''' Permission set for "CPersonalWorkRegimes". It gates the New button and whether ShowControls
    ''' may enable Save and Cancel.
    ''' </summary>
    Private mSec As BCSecurity.BCPermission

    ''' <summary>
    ''' Output of CalculateTimeInMinutes, in minutes: the part of a period between 6:00 and 22:00
    ''' goes to DayTime, the rest goes to NightTime. Callers must read both before the next call.
    ''' </summary>
    Private DayTime As Integer
    Private NightTime As Integer

#Region " Form events "

    Private Sub frmPersonalScheduleRowType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The permission must be fetched before InitForm, because InitForm and ShowControls read
        ' mSec.
        mSec = BCObjectUIO.BCSecurity.CheckPermission("CPersonalWorkRegimes")

        CreateColumns()
        InitForm()
    End Sub

    Private Sub CreateColumns()

        With lvwBreaks
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False
            .Columns.Clear()

            .AddColumn("BreakPeriod", "Pertraukos laikotarpis", HorizontalAlignment.Center, 130, False, "")
            .AddColumn("BreakTime", "Pertraukos laikas", HorizontalAlignment.Center, 120, False, "")
            .AddColumn("BreakTimeIndication", "Pertrauka įskaitoma į darbo laiką", HorizontalAlignment.Center, 180, False, "")

        End With

    End Sub

    Private Sub InitForm()
        ' boolChanging stops the picker ValueChanged handlers from recalculating while the
        ' controls are filled. A record with a null ID has never been saved, so it counts as new.
        boolChanging = True
        boolNew = BCObjectUIO.Fields.IsNull("ID")

        btnSave.Enabled = False
        btnCancel.Enabled = False
        ' New is offered only on a saved record, so an unsaved one can't be replaced by another
        ' blank.
        btnNew.Enabled = mSec.InsertPermission And Not boolNew

        With BCObjectUIO.Fields
            txtName.TextBox.Text = .Item("Name").ToString
            txtCode.TextBox.Text = .Item("Code").ToString

            If boolNew Then
                ' A new record starts with an 8:00 to 17:00 window. Only the time part of the
                ' picker values is used later.
                dtpWorkFrom.Value = Today.ToShortDateString & " 8:00"
                dtpWorkTo.Value = Today.ToShortDateString & " 17:00"
            Else
                dtpWorkFrom.Value = Today.ToShortDateString & " " & NullToILong(.Item("WorkBegin_Hours")).ToString & ":" & NullToILong(.Item("WorkBegin_Minutes")).ToString
                dtpWorkTo.Value = Today.ToShortDateString & " " & NullToILong(.Item("WorkEnd_Hours")).ToString & ":" & NullToILong(.Item("WorkEnd_Minutes")).ToString
            End If
        End With

        FillBreaks()
        FillWorkTime()

        ' boolChanging is still True here, so ShowControls returns at once. Save and Cancel stay
        ' disabled until the user changes something.
        ShowControls()

        boolChanging = False
    End Sub

    Private Sub ShowControls()
        ' Without both permission checks, a user with no insert or update right could enable Save.
        If boolChanging Then Exit Sub
        If boolNew AndAlso Not mSec.InsertPermission Then Exit Sub
        If Not boolNew AndAlso Not mSec.UpdatePermission Then Exit Sub

        ' Name and code must be filled in, and the window must either end at 0:00, which means
        ' midnight and is counted as 24:00, or start strictly before it ends. For example, 8:00 to
        ' 8:00 keeps Save off, and 22:00 to 0:00 allows it.
        btnSave.Enabled = txtName.TextBox.Text.Length > 0 AndAlso txtCode.TextBox.Text.Length > 0 AndAlso (dtpWorkTo.Value.Hour = 0 AndAlso dtpWorkTo.Value.Minute = 0 OrElse Not (dtpWorkFrom.Value.Hour >= dtpWorkTo.Value.Hour AndAlso (dtpWorkFrom.Value.Hour <> dtpWorkTo.Value.Hour OrElse dtpWorkFrom.Value.Minute >= dtpWorkTo.Value.Minute)))
        btnCancel.Enabled = Not boolNew
    End Sub

    Private Sub FillBreaks()
        lvwBreaks.Items.Clear()

        ' CurrentRows leaves out rows already marked deleted. Sorting is by start hour only. Each
        ' item's Tag keeps its DataRow so that edit and delete can reach it.
        For Each BreakRow As DataRow In BCObjectUIO.Ds.Tables("PersonalScheduleRowTypeBreaks").Select(Nothing, "BreakBegin_Hours", DataViewRowState.CurrentRows)
            With lvwBreaks.AddNewLI
                .Tag = BreakRow

                .Text = Catalogue.GetPeriodPreview(CInt(BreakRow.Item("BreakBegin_Hours")), CInt(BreakRow.Item("BreakBegin_Minutes")), CInt(BreakRow.Item("BreakEnd_Hours")), CInt(BreakRow.Item("BreakEnd_Minutes")))
                .SubItems("BreakTime").Text = Catalogue.GetPeriodTime(CInt(BreakRow.Item("BreakBegin_Hours")), CInt(BreakRow.Item("BreakBegin_Minutes")), CInt(BreakRow.Item("BreakEnd_Hours")), CInt(BreakRow.Item("BreakEnd_Minutes")))
                If BreakRow.Item("WorkTimeIndication") <> 0 Then .SubItems("BreakTimeIndication").Text = "Taip"
            End With
        Next
    End Sub

    Private Sub FillWorkTime()
        ' The work window is measured first. Then each break is either added to the in-work rest
        ' total or subtracted from the day and night work minutes.
        Dim lRowMin As Integer = 0  'kintamieji bendrai darbo laiko per parą skaičiavimui
        Dim lNightMin As Integer = 0
        Dim Hours1, Hours2 As Integer
        Dim Minutes1, Minutes2 As Integer
        Dim lBreakMin As Integer = 0    'kintamieji pertraukų laikui skaičiuoti
        Dim lNightBreakMin As Integer = 0
        Dim lBreakMinInWork As Integer = 0  'kintamieji poilsio laikui skaičiuoti
        Dim lNightBreakMinInWork As Integer = 0

        CalculateTimeInMinutes(dtpWorkFrom.Value.Hour, dtpWorkFrom.Value.Minute, dtpWorkTo.Value.Hour, dtpWorkTo.Value.Minute)
        ' DayTime and NightTime are copied out now, because the CalculateTimeInMinutes calls in
        ' the loop overwrite them.
        lRowMin = DayTime   'gaunam darbo laiką per parą
        lNightMin = NightTime

        For Each BreakRow As DataRow In BCObjectUIO.Ds.Tables("PersonalScheduleRowTypeBreaks").Select(Nothing, "", DataViewRowState.CurrentRows)
            Hours1 = BreakRow.Item("BreakBegin_Hours")
            Minutes1 = BreakRow.Item("BreakBegin_Minutes")
            Hours2 = BreakRow.Item("BreakEnd_Hours")
            Minutes2 = BreakRow.Item("BreakEnd_Minutes")
            ' The end is turned into 24 here as well, so that the plain minute difference below is
            ' positive. For example, 23:30 to 0:00 gives 1440 - 1410 = 30.
            If Hours2 = 0 AndAlso Minutes2 = 0 Then Hours2 = 24        'pabaigos laikas 0:00 laikomas 24 valandos
            If BreakRow.Item("WorkTimeIndication") <> 0 Then  'pertraukos laikas skaičiuojamas į darbo laiką
                lBreakMinInWork += (Hours2 * 60 + Minutes2) - (Hours1 * 60 + Minutes1)    'pertraukų prasidėjimo ir pabaigos minučių skirtumas
            Else    'pertraukos laikas atimamas iš darbo valandų
                CalculateTimeInMinutes(Hours1, Minutes1, Hours2, Minutes2)  'sužinomos minutės
                lRowMin -= DayTime  'pertrauka atimama iš darbo laiko per parą - dienos valandos
                lNightMin -= NightTime  'pertrauka atimama iš darbo laiko per parą - nakties valandos
                ' Example: a window from 8:00 to 17:00 gives 540 day minutes. A non-counted break
                ' from 12:00 to 13:00 lowers that to 480, and the break total becomes 60.
                lBreakMin += (Hours2 * 60 + Minutes2) - (Hours1 * 60 + Minutes1)  'pertraukų prasidėjimo ir pabaigos minučių skirtumas
            End If
        Next
        txtJobTimeDay.Text = Catalogue.ConvertMinutesToTimePreview(lRowMin, False)  'darbo laikas (dienos) - formatuojamas
        txtJobTimeNight.Text = Catalogue.ConvertMinutesToTimePreview(lNightMin, False)  'darbo laikas (nakties) - formatuojamas
        ' Total work time is day plus night. Break minutes that count as work time are never
        ' subtracted, so they stay inside these totals.
        txtJobTime.Text = Catalogue.ConvertMinutesToTimePreview(lRowMin + lNightMin, False)  'darbo laikas (dienos + nakties)- formatuojamas
        txtBreakTime.Text = Catalogue.ConvertMinutesToTimePreview(lBreakMin, False)  'pertraukos laikas neskaičiuojamas į darbo laiką - formatuojamas
        txtRestTime.Text = Catalogue.ConvertMinutesToTimePreview(lBreakMinInWork, False)   'pertraukos laikas skaičiuojamas į darbo laiką - formatuojamas
        txtBreakTimeTotal.Text = Catalogue.ConvertMinutesToTimePreview(lBreakMin + lBreakMinInWork, False)  'bendras pertraukos laikas - formatuojamas       
    End Sub

    Private Sub CalculateTimeInMinutes(ByVal Hours1 As Integer, ByVal Minutes1 As Integer, ByVal Hours2 As Integer, ByVal Minutes2 As Integer)
        DayTime = 0
        NightTime = 0
        If Hours2 = 0 AndAlso Minutes2 = 0 Then Hours2 = 24        'pabaigos laikas 0:00 laikomas 24 valandos
        ' The branches are tested in order, and night time means before 6:00 or after 22:00. This
        ' branch covers periods lying wholly in daytime, such as 8:00 to 17:00, which gives 1020 -
        ' 480 = 540.
        If Hours1 >= 6 AndAlso (Hours2 < 22 OrElse Hours2 = 22 AndAlso Minutes2 = 0) Then    'režimas dirba tik su dienos valandom (taip sutarta)
            DayTime = (Hours2 * 60 + Minutes2) - (Hours1 * 60 + Minutes1)        'pabaigos ir pradžios minučių skirtumas = laiko minutes
        ElseIf Hours1 < 6 AndAlso (Hours2 > 22 OrElse Hours2 = 22 And Minutes2 > 0) Then  'režimas dirba visą parą
            DayTime = 960   '16 valandų
            NightTime = 360 - (Hours1 * 60 + Minutes1) + (Hours2 * 60 + Minutes2) - 1320 '6 valandos - pradžia + pabaiga - 22 val.
        ElseIf Hours1 < 6 AndAlso (Hours2 > 6 OrElse Hours2 = 6 And Minutes2 > 0) Then  'režimas dirba dalį laiko nuo vidurnakčio iki 6 ryto
            DayTime = Hours2 * 60 + Minutes2 - 360 '6 valandos
            NightTime = 360 - (Hours1 * 60 + Minutes1)  'nakties laikas - režimo trukmė nuo 0 iki 6 valandos
        ElseIf Hours1 >= 6 AndAlso Hours1 < 22 Then
            DayTime = 1320 - (Hours1 * 60 + Minutes1)
            NightTime = (Hours2 * 60 + Minutes2) - 1320 'laikas prasidedantis po 22 valandos yra nakties valandos
        ElseIf Hours1 < 6 AndAlso Hours2 < 6 OrElse Hours1 < 6 And Hours2 = 6 And Minutes2 = 0 Then 'režimas dirba visą parą nuo vidurnakčio iki 6 ryto
            NightTime = (Hours2 * 60 + Minutes2) - (Hours1 * 60 + Minutes1) 'pabaigos ir pradžios minučių skirtumas = laiko minutes
        ElseIf Hours1 >= 22 Then 'nakties laikas prasideda 22val 00min
            NightTime = (Hours2 * 60 + Minutes2) - (Hours1 * 60 + Minutes1)
        End If
    End Sub

#End Region

#Region " Action menu "

    Private Sub mnuActions_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuActions.Opening
        ' MultiSelect is off, so at most one item is selected, and SelectedItems(0) in the
        ' handlers below is that item.
        mnuEditRow.Enabled = lvwBreaks.SelectedItems.Count > 0
        mnuDeleteRow.Enabled = lvwBreaks.SelectedItems.Count > 0
    End Sub

    Private Sub mnuAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddRow.Click
        ShowBreakData(Nothing)
    End Sub

    Private Sub mnuEditRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditRow.Click
        ShowBreakData(DirectCast(lvwBreaks.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub ShowBreakData(ByVal BreakRow As DataRow)

        With New frmPersonalScheduleRowTypeBreak
            ' The break dialog gets the shared table, the row to edit (Nothing means a new break),
            ' the parent GUID and the current work window.
            .BreaksTable = BCObjectUIO.Ds.Tables("PersonalScheduleRowTypeBreaks")
            .Row = BreakRow
            .RowGUID = BCObjectUIO.Fields("GUID")
            .WorkFromHours = dtpWorkFrom.Value.Hour
            .WorkFromMinutes = dtpWorkFrom.Value.Minute
            .WorkToHours = dtpWorkTo.Value.Hour
            .WorkToMinutes = dtpWorkTo.Value.Minute
            .ShowDialog()
            ' The list and totals are rebuilt only when the dialog reports OK.
            If .boolOK Then
                FillBreaks()
                FillWorkTime()
                ShowControls()
            End If
        End With

    End Sub

    Private Sub mnuDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteRow.Click
        If BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = DialogResult.No Then Exit Sub

        ' Tag holds the DataRow. Delete marks it, and the CurrentRows filters in FillBreaks and
        ' FillWorkTime then leave it out.
        lvwBreaks.SelectedItems(0).Tag.Delete()
        FillBreaks()
        FillWorkTime()
        ShowControls()
    End Sub

#End Region

#Region " Save / read / other buttons logic "

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The old key is kept because, after saving, OIDR is rebuilt from OID and the ID the save
        ' assigned. The desktop refresh needs both keys.
        Dim sOIDR As String = BCObjectUIO.OIDR
        UpdateObjectData()
        Dim BOResult = BCObjectUIO.Save(Nothing)
        If BOResult.ErrCode <> ECodes.OK Then
            BCMainUI.MessageError(BOResult.ErrDescription)
            Exit Sub
        End If
        BOResult = Nothing

        With BCObjectUIO

            ' Rebuilt after the save, so that a new record gets its ID into the key and its name
            ' into the preview.
            .OIDR = .OID & .Fields("ID").ToString
            .Preview = .Fields("Name").ToString
            RaiseEventRefreshObjectOnDesktop(sOIDR, BCObjectUIO.OIDR)
            boolNew = False

        End With
        ShowButtons(False)
    End Sub

    Private Sub UpdateObjectData()
        With BCObjectUIO.Fields
            .Item("Name") = txtName.TextBox.Text
            .Item("Code") = txtCode.TextBox.Text
            .Item("WorkBegin_Hours") = dtpWorkFrom.Value.Hour
            .Item("WorkBegin_Minutes") = dtpWorkFrom.Value.Minute
            .Item("WorkEnd_Hours") = dtpWorkTo.Value.Hour
            .Item("WorkEnd_Minutes") = dtpWorkTo.Value.Minute
            ' The stored totals come from parsing the displayed texts back, so they always match
            ' what FillWorkTime showed.
            .Item("JobTime_DayHours") = GetHours(txtJobTimeDay.Text)
            .Item("JobTime_DayMinutes") = GetMinutes(txtJobTimeDay.Text)
            .Item("JobTime_NightHours") = GetHours(txtJobTimeNight.Text)
            .Item("JobTime_NightMinutes") = GetMinutes(txtJobTimeNight.Text)
            .Item("BreakTime_Hours") = GetHours(txtBreakTime.Text)
            .Item("BreakTime_Minutes") = GetMinutes(txtBreakTime.Text)
            .Item("RestTime_Hours") = GetHours(txtRestTime.Text)
            .Item("RestTime_Minutes") = GetMinutes(txtRestTime.Text)
        End With
    End Sub

    Private Function GetMinutes(ByVal TimePreview As String) As Integer
        ' InStr is 1-based, so its result is also the 0-based index just after the colon. For
        ' example, "7:30" gives InStr 2 and Substring(2) = "30".
        GetMinutes = CType(TimePreview.Substring(InStr(1, TimePreview, ":")), Integer)
    End Function

    Private Function GetHours(ByVal TimePreview As String) As Integer
        ' The text must contain a colon. For "7:30", InStr is 2 and Substring(0, 1) = "7".
        GetHours = CType(TimePreview.Substring(0, InStr(1, TimePreview, ":") - 1), Integer)
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The record is re-read from storage, which throws away unsaved edits. The form is
        ' refilled only if the read succeeds.
        Dim BOResult = BCObjectUIO.Read(False)
        If BOResult.ErrCode <> ECodes.OK Then
            BCMainUI.MessageError(BOResult.ErrDescription)
            Exit Sub
        End If

        InitForm()
    End Sub

    Private Sub dtpWorkFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpWorkFrom.ValueChanged
        If boolChanging Then Exit Sub
        ShowControls()
        FillWorkTime()
    End Sub

    Private Sub dtpWorkTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpWorkTo.ValueChanged
        If boolChanging Then Exit Sub
        ShowControls()
        FillWorkTime()
    End Sub

    Private Sub lvwBreaks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwBreaks.DoubleClick
        If lvwBreaks.SelectedItems.Count > 0 Then ShowBreakData(lvwBreaks.SelectedItems(0).Tag)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim NewObjectUIO As ScheduleRowTypeUIO = BCObjectUIO.GetBCObject("")
        Dim sOIDR As String = BCObjectUIO.OIDR

        ' An enabled Save button stands for unsaved changes, so the user is asked before they are
        ' discarded.
        If btnSave.Enabled AndAlso BCMainUI.MessageQuestionYesNo("Uždaryti be išsaugojimo?") = DialogResult.No Then Exit Sub
        If NewObjectUIO Is Nothing Then Exit Sub

        ' The new object takes the current object's OType, and its preview shows the new-item
        ' caption until it is saved.
        NewObjectUIO.Fields("OType") = BCObjectUIO.Fields("OType")
        NewObjectUIO.Preview = My.Resources.con_ItemNew

        ' BCObjectUIO is swapped before InitForm, so the form is refilled from the blank object.
        BCObjectUIO = NewObjectUIO
        InitForm()

        RaiseEventRefreshObjectOnDesktop(sOIDR, NewObjectUIO.OIDR)
    End Sub

#End Region

#Region " Textbox logic "

    ''' <summary>
    ''' One handler serves both text boxes, because Save depends on both being filled in.
    ''' </summary>
    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged, txtCode.ValueChanged
        ShowControls()
    End Sub

#End Region

End Class
