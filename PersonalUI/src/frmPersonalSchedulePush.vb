''' <summary>
''' A dialog that lets the user pick a replacement schedule template and a date window inside the
''' caller's DateFrom to DateTo range, and returns the choice through public fields. The caller
''' fills BCObjectUIO, DateFrom, DateTo, WorkRegimeID and DayCount before showing it. Load binds the
''' two template pickers and sets the control limits. Choosing a template recomputes the cycle
''' length and weekday mode, which decides whether the start-day spinner is shown. Save checks the
''' window, sets boolOK and writes SelectedDateFrom, SelectedDateTo, DayNumber and NewWorkRegimeID
''' before closing.
''' </summary>
Public Class frmPersonalSchedulePush
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public DateFrom, DateTo As Date
    Public WorkRegimeID As Integer
    Public NewWorkRegimeID As Integer
    Public SelectedDateFrom, SelectedDateTo As Date
    Public DayNumber As Integer
    Public DayCount As Integer

    ''' <summary>
    ''' When True, DayNumber is taken from the start date's weekday and the spinner is hidden.
    ''' </summary>
    Private ByWeekDays As Boolean = False

    Private Sub frmSchedulePush_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' boolOK stays False unless Save passes its check, so any other way of closing reads as
        ' cancelled.
        boolOK = False

        NumericUpDown.Maximum = DayCount
        NumericUpDown.Minimum = 1
        With dtpDateFrom
            .Value = MyClass.DateFrom
            .MinDate = MyClass.DateFrom
            .MaxDate = MyClass.DateTo
        End With
        With dtpDateTo
            .Value = MyClass.DateTo
            .MinDate = MyClass.DateFrom
            .MaxDate = MyClass.DateTo
        End With

        ' The standard picker's key is "O0100400" with WorkRegimeID appended, while the other
        ' picker gets the bare prefix.
        txtSStandardTemplate.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100400" & WorkRegimeID.ToString, True)
        txtSTemplate.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100400", True)

        If txtSTemplate.SelectedRow IsNot Nothing Then
            ByWeekDays = (txtSTemplate.BCObjectUIO.Fields("ByWeekDays") <> 0)
        End If
        SetNumericUpDownStatus()
        SetPeriodVisibility()
        btnSave.Enabled = False
    End Sub

    Private Sub SetNumericUpDownStatus()
        ' The Integer 1 or 0 converts to Boolean on assignment, so the spinner shows only when a
        ' template is selected and it is not weekday-based.
        Dim isVisible = If(Not ByWeekDays AndAlso txtSTemplate.SelectedRow IsNot Nothing, 1, 0)
        lblStartFrom1.Visible = isVisible
        lblStartFrom2.Visible = isVisible
        NumericUpDown.Visible = isVisible
    End Sub

    Private Sub SetPeriodVisibility()
        Dim isVisible = txtSTemplate.SelectedRow IsNot Nothing
        dtpDateFrom.Visible = isVisible
        dtpDateTo.Visible = isVisible
        Label1.Visible = isVisible
        Label4.Visible = isVisible
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If dtpDateFrom.Value > dtpDateTo.Value Then
            BCSystem2007.BCMainUI.MessageExclamation("Blogas laikotarpis")
            Exit Sub
        End If

        boolOK = True
        MyClass.SelectedDateFrom = dtpDateFrom.Value
        MyClass.SelectedDateTo = dtpDateTo.Value
        If Not ByWeekDays Then
            MyClass.DayNumber = NumericUpDown.Value
        Else
            MyClass.DayNumber = Catalogue.GetWeekDayNumber(dtpDateFrom.Value)
        End If
        ' The regime ID follows the 8-character prefix, so "O010040012" gives 12. A key of 8
        ' characters or fewer leaves NewWorkRegimeID unchanged.
        If txtSTemplate.SelectedOIDR.Length > 8 Then
            MyClass.NewWorkRegimeID = CInt(txtSTemplate.SelectedOIDR.Substring(8))
        End If
        MyBase.Close()
    End Sub

    Private Sub txtSTemplate_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSTemplate.AfterSelect
        CheckDaysCount()
        SetPeriodVisibility()
    End Sub

    Private Sub txtSTemplate_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTemplate.BCTreeViewNodeClick
        ' Group rows cannot be selected, so only actual templates can be chosen.
        e.Cancel = e.Row("OType").ToString.ToUpper = "GROUP"
    End Sub

    Private Sub CheckDaysCount()
        ' Keys of 8 characters or fewer hold no ID, so there is nothing to check.
        If txtSTemplate.SelectedOIDR.Length < 9 Then
            Return
        End If
        ByWeekDays = (txtSTemplate.SelectedRow("ByWeekDays") <> 0)

        Dim days As Integer
        If ByWeekDays Then
            days = 7
            NumericUpDown.Enabled = False
        Else
            NumericUpDown.Enabled = True
            ' For a day-based template the cycle length is its row count. A null table exits and
            ' leaves the spinner as it was.
            Dim tbl = ScheduleUIO.GetScheduleTemplate(CInt(txtSTemplate.SelectedOIDR.Substring(8)))
            If tbl Is Nothing Then
                Exit Sub
            End If
            days = tbl.Rows.Count
        End If
        ' The value is reset to 1 before Maximum is lowered. For example, a value of 10 with a
        ' 7-day cycle becomes 1 instead of being clamped to 7.
        If NumericUpDown.Value > days Then
            NumericUpDown.Value = 1
        End If
        NumericUpDown.Maximum = days
        SetNumericUpDownStatus()
    End Sub
    
    ''' <summary>
    ''' Runs on date changes and on template selection, so Save is enabled only while the picker
    ''' holds a valid selection.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged, _
                                                                                                             dtpDateFrom.ValueChanged, _
                                                                                                             txtSTemplate.AfterSelect
        btnSave.Enabled = txtSTemplate.IsValid
    End Sub
End Class
