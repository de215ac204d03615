' Runs a dialog where the user picks a report date period, either a named relative period, a count
' of days, weeks or months, or a free date range. The caller sets FilterString before the form
' loads. Form_Load decodes it to select an option and fill the controls. Option changes, count
' edits and date edits then rebuild the period through FillPeriod or CreateSaveString. Both keep
' the encoded result in dtpDateFrom.Tag and the readable text in FilterPreview. btnSave copies
' that Tag back into FilterString, so closing any other way leaves FilterString as it was.
Imports DalriVan
Imports BCSystem2007

Public Class frmBCReportPeriod

    Public ReportUIO As BCSystem2007.BCObjectUIO

    Public FilterString As String
    Public FilterPreview As String
    Private BCCaption As String

    ''' <summary>
    ''' Index of the selected option, from 0 to conMaxIndex, matching the integer each option's
    ''' CheckedChanged handler passes to FillPeriod.
    ''' </summary>
    Private mIndex As Integer
    Private mDateFrom As Date
    Private mDateTo As Date

    ''' <summary>
    ''' Index of the free date range option, which is also the fallback for an empty or out-of-range
    ''' stored index.
    ''' </summary>
    Const conMaxIndex = 11

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Setting Checked and Text below raises the option and text box handlers, and boolChanging
        ' makes them return early until loading is done.
        boolChanging = True

        ' The stored string starts with the option index before the first "_", as in
        ' "11_<from>_<to>" written by CreateSaveString. Val turns a non-numeric prefix into 0,
        ' which selects optThisDay.
        If FilterString.Length > 0 Then
            Dim FilterSplit() As String = Split(FilterString, "_")
            mIndex = Val(FilterSplit(0))
        Else
            mIndex = conMaxIndex
        End If
        ' A stored "15" or "-1" is clamped to 11, the free range.
        If mIndex < 0 Or mIndex > conMaxIndex Then mIndex = conMaxIndex

        Me.optThisDay.Checked = mIndex = 0
        Me.optThisWeek.Checked = mIndex = 1
        Me.optThisMonth.Checked = mIndex = 2
        Me.optThisYear.Checked = mIndex = 3
        Me.optLastDay.Checked = mIndex = 4
        Me.optLastWeek.Checked = mIndex = 5
        Me.optLastMonth.Checked = mIndex = 6
        Me.optLastYear.Checked = mIndex = 7
        Me.optDays.Checked = mIndex = 8
        Me.optWeeks.Checked = mIndex = 9
        Me.optMonthes.Checked = mIndex = 10
        Me.optFree.Checked = mIndex = conMaxIndex

        SetPeriodCountControls()

        ' Decodes the stored string itself, with 0 as option and count. The resulting PeriodOption
        ' drives which count box gets restored.
        Dim tPeriod As Catalogue.typePeriod = GetPeriod(FilterString, 0, 0, #1/1/1900#, #12/31/2999#)

        Select Case tPeriod.PeriodOption
            Case enumPeriod.PeriodDays
                txtDays.Text = tPeriod.PeriodCount
            Case enumPeriod.PeriodWeeks
                txtWeeks.Text = tPeriod.PeriodCount
            Case enumPeriod.PeriodMonthes
                txtMonthes.Text = tPeriod.PeriodCount
        End Select
        FillCaption(tPeriod)

        boolChanging = False

    End Sub

    ''' <summary>
    ''' Builds the period for the option index passed by a handler, with the count taken from the
    ''' matching text box, then shows it through FillCaption. It does nothing while boolChanging is
    ''' set.
    ''' </summary>
    Private Sub FillPeriod(ByVal mOption As enumPeriod)
        If boolChanging Then Exit Sub
        Dim tPeriod As Catalogue.typePeriod
        Select Case mOption
            Case enumPeriod.PeriodDays
                ' An empty count box is sent as 0. Otherwise the box text goes in as the count
                ' through implicit conversion.
                If txtDays.Text.Length = 0 Then
                    tPeriod = GetPeriod("", mOption, 0, #1/1/1900#, #12/31/2999#)
                Else
                    tPeriod = GetPeriod("", mOption, txtDays.Text, #1/1/1900#, #12/31/2999#)
                End If
            Case enumPeriod.PeriodWeeks
                If txtWeeks.Text.Length = 0 Then
                    tPeriod = GetPeriod("", mOption, 0, #1/1/1900#, #12/31/2999#)
                Else
                    tPeriod = GetPeriod("", mOption, txtWeeks.Text, #1/1/1900#, #12/31/2999#)
                End If
            Case enumPeriod.PeriodMonthes
                If txtMonthes.Text.Length = 0 Then
                    tPeriod = GetPeriod("", mOption, 0, #1/1/1900#, #12/31/2999#)
                Else
                    tPeriod = GetPeriod("", mOption, txtMonthes.Text, #1/1/1900#, #12/31/2999#)
                End If

            Case enumPeriod.PeriodThisDay, _
            enumPeriod.PeriodThisWeek, _
            enumPeriod.PeriodThisMonth, _
            enumPeriod.PeriodThisYear, _
            enumPeriod.PeriodLastDay, _
            enumPeriod.PeriodLastWeek, _
            enumPeriod.PeriodLastMonth, _
            enumPeriod.PeriodLastYear
                tPeriod = GetPeriod("", mOption, 0, #1/1/1900#, #12/31/2999#)
            ' The free range reuses the dates last shown, held in mDateFrom and mDateTo, so
            ' switching to it keeps the previous period's dates as the starting range.
            Case Else
                tPeriod = GetPeriod("", mOption, 0, mDateFrom, mDateTo)
        End Select

        FillCaption(tPeriod)

    End Sub

    ''' <summary>
    ''' Shows a computed period. It stores its dates for later free range calls, keeps its
    ''' SaveString in dtpDateFrom.Tag for btnSave, and enables the date pickers only for the free
    ''' option.
    ''' </summary>
    Private Sub FillCaption(ByVal tPeriod As Catalogue.typePeriod)

        Dim mIsFree As Boolean
        Dim mDateMax As New Date(2999, 12, 31)

        mDateFrom = tPeriod.DateFrom
        mDateTo = tPeriod.DateTo

        ' DateTo is capped at 31 Dec 2999, the same upper bound passed to GetPeriod everywhere in
        ' this form.
        If mDateTo > mDateMax Then mDateTo = mDateMax

        FilterPreview = tPeriod.Preview

        mIsFree = tPeriod.PeriodOption = enumPeriod.PeriodFree

        With dtpDateFrom
            .Tag = tPeriod.SaveString
            .Value = mDateFrom
            .Enabled = mIsFree
        End With
        With dtpDateTo
            .Value = mDateTo
            .Enabled = mIsFree
        End With

    End Sub

    ''' <summary>
    ''' Each count box is editable only while its own option is checked.
    ''' </summary>
    Private Sub SetPeriodCountControls()

        Me.txtDays.Enabled = Me.optDays.Checked
        Me.txtWeeks.Enabled = Me.optWeeks.Checked
        Me.txtMonthes.Enabled = Me.optMonthes.Checked

    End Sub

    ''' <summary>
    ''' Keeps From no later than To. If From is moved past To, To is pulled up to it before the save
    ''' string is rebuilt.
    ''' </summary>
    Private Sub dtpDateFrom_LostFocus() Handles dtpDateFrom.LostFocus
        With dtpDateFrom
            If .Value > dtpDateTo.Value Then dtpDateTo.Value = .Value
        End With
        CreateSaveString()
    End Sub

    ''' <summary>
    ''' The mirror rule: moving To before From pulls From back to it.
    ''' </summary>
    Private Sub dtpDateTo_LostFocus() Handles dtpDateTo.LostFocus
        With dtpDateTo
            If .Value < dtpDateFrom.Value Then dtpDateFrom.Value = .Value
        End With
        CreateSaveString()
    End Sub

    ''' <summary>
    ''' Encodes a hand-edited range under index 11 as "11_&lt;from&gt;_&lt;to&gt;", using short date
    ''' strings in the current culture. This is the form Form_Load splits on "_".
    ''' </summary>
    Private Sub CreateSaveString()
        dtpDateFrom.Tag = String.Format("{0}_{1}_{2}", conMaxIndex, dtpDateFrom.Value.ToShortDateString, dtpDateTo.Value.ToShortDateString)
        FilterPreview = String.Format("{0}_{1}({2})", dtpDateFrom.Value.ToShortDateString, dtpDateTo.Value.ToShortDateString, My.Resources.con_Period_Custom)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the option being unchecked as well as the one being checked. Each
    ''' handler refreshes the count box states and rebuilds the period for its own index.
    ''' </summary>
    Private Sub optFree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFree.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(conMaxIndex)
    End Sub

    Private Sub optThisDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optThisDay.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(0)
    End Sub

    Private Sub optThisWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optThisWeek.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(1)
    End Sub

    Private Sub optThisMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optThisMonth.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(2)
    End Sub

    Private Sub optThisYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optThisYear.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(3)
    End Sub

    Private Sub optLastDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLastDay.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(4)
    End Sub

    Private Sub optLastWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLastWeek.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(5)
    End Sub

    Private Sub optLastMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLastMonth.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(6)
    End Sub

    Private Sub optLastYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLastYear.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(7)
    End Sub

    Private Sub optDays_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDays.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(8)
    End Sub

    Private Sub optWeeks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWeeks.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(9)
    End Sub

    Private Sub optMonthes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMonthes.CheckedChanged
        If boolChanging Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(10)
    End Sub


    Private Sub txtDays_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDays.KeyPress
        ' BCMainUI.CheckKeyPress decides whether the key is swallowed. The same call guards the
        ' weeks and months boxes.
        e.Handled = BCMainUI.CheckKeyPress(Asc(e.KeyChar), Me.txtDays, False)
    End Sub

    ''' <summary>
    ''' Runs on Validated despite its name. An emptied box becomes "0", which also raises
    ''' TextChanged and so a second FillPeriod.
    ''' </summary>
    Private Sub txtDays_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDays.Validated
        If Me.txtDays.Text.Length = 0 Then Me.txtDays.Text = "0"
        FillPeriod(8)
    End Sub

    Private Sub txtDays_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDays.TextChanged
        ' Caps the count at 100. Typing "150" rewrites the text to "100", which raises TextChanged
        ' again. That second pass sees 100, passes the check and rebuilds the period.
        If Val(txtDays.Text) > 100 Then txtDays.Text = 100
        FillPeriod(8)
    End Sub

    Private Sub txtWeeks_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWeeks.KeyPress
        e.Handled = BCMainUI.CheckKeyPress(Asc(e.KeyChar), Me.txtWeeks, False)
    End Sub

    Private Sub txtWeeks_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeeks.Validated
        If Me.txtWeeks.Text.Length = 0 Then Me.txtWeeks.Text = "0"
        FillPeriod(9)
    End Sub

    Private Sub txtWeeks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeeks.TextChanged
        If Val(txtWeeks.Text) > 100 Then txtWeeks.Text = 100
        FillPeriod(9)
    End Sub

    Private Sub txtMonthes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonthes.KeyPress
        e.Handled = BCMainUI.CheckKeyPress(Asc(e.KeyChar), Me.txtMonthes, False)
    End Sub

    Private Sub txtMonthes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonthes.Validated
        If Me.txtMonthes.Text.Length = 0 Then Me.txtMonthes.Text = "0"
        FillPeriod(10)
    End Sub

    Private Sub txtMonthes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonthes.TextChanged
        If Val(txtMonthes.Text) > 100 Then txtMonthes.Text = 100
        FillPeriod(10)
    End Sub

    ''' <summary>
    ''' Marks the dialog as accepted and hands the encoded period in dtpDateFrom.Tag, set by
    ''' FillCaption or CreateSaveString, back to the caller through FilterString.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        boolOK = True
        FilterString = dtpDateFrom.Tag
        Me.Close()
    End Sub

End Class
