''' <summary>
''' Dialog where the caller picks a date range inside DateFrom..DateTo, a work regime template and a
''' starting day number, and gets them back through public fields. Before showing it, the caller
''' sets BCObjectUIO, DateFrom, DateTo, WorkRegimeID and DayCount. Load sets the limits on the
''' pickers and spinner and reads ByWeekDays from the regime object. Picking a template reloads the
''' regime and recomputes the spinner's maximum. Save checks the range, sets boolOK and writes
''' SelectedDateFrom, SelectedDateTo, DayNumber and WorkRegimeID.
''' </summary>
Public Class frmPersonalTimeTableShift
#Region "Private declarations"
    ''' <summary>
    ''' When true, the start day comes from the weekday of the start date and the spinner is hidden.
    ''' </summary>
    Private ByWeekDays As Boolean = False
#End Region
#Region "Public declarations"
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public DateFrom As Date
    Public DateTo As Date

    Public WorkRegimeID As Integer
    Public SelectedDateFrom As Date 'tikrinam ar nesikerta su esamo pradeta taikyt
    Public SelectedDateTo As Date 'tikrinam ar nesikerta su esamo pradeta taikyt
    Public DayNumber As Integer
    ''' <summary>
    ''' Upper bound of the day-number spinner at load, set by the caller before showing.
    ''' </summary>
    Public DayCount As Integer     'suskaiciuoja kiek dienu bus schedule
#End Region
#Region "Form loading"
    Private Sub frmSchedulePush_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' boolOK stays False unless Save passes its check, so any other close reads as cancel.
        Me.boolOK = False

        Me.NumericUpDown.Maximum = DayCount
        Me.NumericUpDown.Minimum = 1


        ' Clamping keeps MaxDate from falling below MinDate when the caller passes an inverted
        ' range.
        If DateTo < DateFrom Then DateTo = DateFrom
        With Me.dtpDateFrom
            .Value = DateFrom
            .MinDate = DateFrom
            .MaxDate = DateTo
        End With

        With Me.dtpDateTo
            .Value = DateTo
            .MinDate = DateFrom
            .MaxDate = DateTo
        End With

        ' The regime object key is the fixed prefix followed by the current WorkRegimeID.
        txtSTemplate.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100400" & WorkRegimeID.ToString, False)

        'Kraunam is caro parametra byweekdays ar didinti grafiko dienas ar savaites
        If Not txtSTemplate.BCObjectUIO Is Nothing Then
            ByWeekDays = txtSTemplate.BCObjectUIO.Fields("ByWeekDays") <> 0
        End If

        SetNumericUpDownStatus()
    End Sub

#End Region

#Region "Private supporter"
    Private Sub SetNumericUpDownStatus()
        lblStartFrom1.Visible = Not ByWeekDays
        lblStartFrom2.Visible = Not ByWeekDays
        NumericUpDown.Visible = Not ByWeekDays
    End Sub

#End Region

#Region "Button events"
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If Me.dtpDateFrom.Value > Me.dtpDateTo.Value Then
            BCSystem2007.BCMainUI.MessageExclamation("Blogas laikotarpis")
            Exit Sub
        End If

        Me.boolOK = True
        SelectedDateFrom = dtpDateFrom.Value
        SelectedDateTo = dtpDateTo.Value
        ' With the spinner at 3, DayNumber is 3; in weekday mode it is the weekday number of the
        ' start date instead.
        If ByWeekDays = False Then
            DayNumber = Convert.ToInt32(NumericUpDown.Value)
        Else
            DayNumber = Catalogue.GetWeekDayNumber(dtpDateFrom.Value)
        End If

        ' The regime ID is whatever follows the first eight characters of SelectedOIDR; a shorter
        ' value keeps the current WorkRegimeID.
        If txtSTemplate.SelectedOIDR.Length > 8 Then
            WorkRegimeID = CType(txtSTemplate.SelectedOIDR.Substring(8), Integer)
        End If

        Me.Close()
    End Sub

    Private Sub txtSTemplate_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTemplate.AfterSelect
        CheckDaysCount()
    End Sub

    Private Sub txtSTemplate_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTemplate.BCTreeViewNodeClick
        ' Group nodes are cancelled so only leaf rows can be chosen.
        e.Cancel = e.Row.Item("OType").ToString.ToUpper = "GROUP"
    End Sub
    Private Sub CheckDaysCount()
        If txtSTemplate.SelectedOIDR.Length >= 9 Then
            ' Reselecting the current regime leaves the spinner unchanged.
            If txtSTemplate.SelectedRow.Item("ID") = WorkRegimeID Then Exit Sub
            WorkRegimeID = txtSTemplate.SelectedRow.Item("ID")
            ByWeekDays = txtSTemplate.SelectedRow.Item("ByWeekDays") <> 0
            Dim MaxCount As Integer


            ' Weekday regimes cap at 7; others cap at the template's row count, so a 4-row
            ' template allows 1 to 4. If no table comes back, the method returns and the earlier
            ' maximum stays.
            If ByWeekDays = True Then
                MaxCount = 7
                NumericUpDown.Enabled = False
            Else
                NumericUpDown.Enabled = True
                Dim ScheduleTemplateDT As DataTable = ScheduleUIO.GetScheduleTemplate(WorkRegimeID)
                If ScheduleTemplateDT Is Nothing Then Exit Sub
                MaxCount = ScheduleTemplateDT.Rows.Count
            End If

            ' An out-of-range value restarts at 1 rather than at the new maximum.
            If NumericUpDown.Value > MaxCount Then
                NumericUpDown.Value = 1
            End If
            NumericUpDown.Maximum = MaxCount

            SetNumericUpDownStatus()
        End If
    End Sub
#End Region

End Class
