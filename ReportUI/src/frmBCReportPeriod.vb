' Lets the user pick a report date period and returns it as an encoded filter string: a preset
' relative period, a count of recent days, weeks or months, or a free from–to range. The caller
' sets FilterString before the form loads. Form_Load reads the string's leading index to check one
' radio button, then passes the string to Catalogue.GetPeriod to fill the count boxes and date
' pickers. Each later radio or count change goes through FillPeriod and then FillCaption, which
' store the period's save string in dtpDateFrom.Tag and its text in FilterPreview. Only Save
' copies the Tag back into FilterString and clears mCancel.
Option Explicit On

Imports BCBaseViews

Public Class frmBCReportPeriod

    Public ReportUIO As BCSystem2007.BCObjectUIO
    Public FilterString As String
    ''' <summary>
    ''' Readable text for the chosen period, taken from the period's Preview or built by
    ''' CreateSaveString after a hand-edited range.
    ''' </summary>
    Public FilterPreview As String
    ''' <summary>
    ''' Set True at load, so closing the form any way other than Save counts as a cancel.
    ''' </summary>
    Public mCancel As Boolean

    Private BCCaption As String
    ''' <summary>
    ''' Index of the selected option, 0 to conMaxIndex, taken from the first "_"-separated token of
    ''' FilterString.
    ''' </summary>
    Private mIndex As Integer
    ''' <summary>
    ''' True while Form_Load sets controls, so the CheckedChanged and TextChanged events this raises
    ''' do not recompute the period.
    ''' </summary>
    Private bLoading As Boolean

    ''' <summary>
    ''' The range last stored by FillCaption; FillPeriod reuses it for the free-range option.
    ''' </summary>
    Private mDateFrom As Date
    Private mDateTo As Date

    ''' <summary>
    ''' Highest option index, which is the free range; it is the fallback index and the leading
    ''' token of hand-built save strings.
    ''' </summary>
    Const conMaxIndex = 11

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        mCancel = True
        bLoading = True

        Dim mSplitArray() As String

        ' FilterString must be assigned, empty for none, before loading. For example "3_..."
        ' splits to "3", gives index 3 and checks optThisYear; a non-numeric first token gives Val
        ' 0 and so checks optThisDay.
        If FilterString.Length > 0 Then
            mSplitArray = Split(FilterString, "_")
            mIndex = CInt(Val(mSplitArray(0)))
        Else
            mIndex = conMaxIndex
        End If

        ' An out-of-range index such as 15 falls back to the free range.
        If mIndex < 0 Or mIndex > conMaxIndex Then
            mIndex = conMaxIndex
        End If

        ' Each line compares the index to one value, so exactly one button ends up checked.
        optThisDay.Checked = mIndex = 0
        optThisWeek.Checked = mIndex = 1
        optThisMonth.Checked = mIndex = 2
        optThisYear.Checked = mIndex = 3
        optLastDay.Checked = mIndex = 4
        optLastWeek.Checked = mIndex = 5
        optLastMonth.Checked = mIndex = 6
        optLastYear.Checked = mIndex = 7
        optDays.Checked = mIndex = 8
        optWeeks.Checked = mIndex = 9
        optMonthes.Checked = mIndex = 10
        optFree.Checked = mIndex = conMaxIndex

        SetPeriodCountControls()

        Dim mPeriod As Catalogue.typePeriod

        ' A non-empty string is passed with PO_Today as the option argument, an empty one with
        ' PO_Custom, count 0 and the full range from 1900 to 2999.
        mPeriod = Catalogue.GetPeriod(FilterString, IIf(FilterString.Length > 0, Catalogue.enumPeriod.PO_Today, Catalogue.enumPeriod.PO_Custom), 0, #1/1/1900#, #12/31/2999#)

        ' Only count-based periods restore their count. Setting Text raises TextChanged, whose
        ' FillPeriod call returns at once because bLoading is still set.
        Select Case mPeriod.PeriodOption
            Case Catalogue.enumPeriod.PO_Days
                txtDays.Text = mPeriod.PeriodCount
            Case Catalogue.enumPeriod.PO_Weeks
                txtWeeks.Text = mPeriod.PeriodCount
            Case Catalogue.enumPeriod.PO_Months
                txtMonthes.Text = mPeriod.PeriodCount
        End Select

        FillCaption(mPeriod)

        ' Cleared only after the pickers are filled, so from here on user edits recompute the
        ' period.
        bLoading = False

    End Sub

    Private Sub FillPeriod(ByVal mOption As Catalogue.enumPeriod)

        'letinam suprogramauzkrovus forma atlikti mutu uzdavini- verciam mov 2 kartais reuksluote.
        If bLoading Then Exit Sub

        Dim mPeriod As Catalogue.typePeriod

        ' Count options pass their box's text as the count, converted implicitly; an empty box is
        ' sent as 0.
        Select Case mOption
            Case Catalogue.enumPeriod.PO_Days
                If txtDays.Text.Length = 0 Then
                    mPeriod = Catalogue.GetPeriod("", mOption, 0, #1/1/1900#, #12/31/2999#)
                Else
                    mPeriod = Catalogue.GetPeriod("", mOption, txtDays.Text, #1/1/1900#, #12/31/2999#)
                End If
            Case Catalogue.enumPeriod.PO_Weeks
                If txtWeeks.Text.Length = 0 Then
                    mPeriod = Catalogue.GetPeriod("", mOption, 0, #1/1/1900#, #12/31/2999#)
                Else
                    mPeriod = Catalogue.GetPeriod("", mOption, txtWeeks.Text, #1/1/1900#, #12/31/2999#)
                End If
            Case Catalogue.enumPeriod.PO_Months
                If txtMonthes.Text.Length = 0 Then
                    mPeriod = Catalogue.GetPeriod("", mOption, 0, #1/1/1900#, #12/31/2999#)
                Else
                    mPeriod = Catalogue.GetPeriod("", mOption, txtMonthes.Text, #1/1/1900#, #12/31/2999#)
                End If
            ' Fixed relative periods need no count and get the full range from 1900 to 2999.
            Case Catalogue.enumPeriod.PO_ThisWeek, Catalogue.enumPeriod.PO_ThisMonth, Catalogue.enumPeriod.PO_ThisYear, Catalogue.enumPeriod.PO_Yesterday, Catalogue.enumPeriod.PO_LastWeek, Catalogue.enumPeriod.PO_LastMonth, Catalogue.enumPeriod.PO_LastYear, Catalogue.enumPeriod.PO_Today
                mPeriod = Catalogue.GetPeriod("", mOption, 0, #1/1/1900#, #12/31/2999#)
            ' PO_Custom lands here with the range last stored by FillCaption, so switching to the
            ' free range hands GetPeriod the dates of the period shown before.
            Case Else
                mPeriod = Catalogue.GetPeriod("", mOption, 0, mDateFrom, mDateTo)
        End Select

        FillCaption(mPeriod)

    End Sub


    Private Sub FillCaption(ByVal tPeriod As Catalogue.typePeriod)

        Try
            mDateFrom = tPeriod.DateFrom
            mDateTo = tPeriod.DateTo
            ' Caps the end date, comparing against a string literal that is converted to Date.
            If mDateTo > "2999.12.31" Then mDateTo = "2999.12.31"
            FilterPreview = tPeriod.Preview
            ' The pickers are editable only for the custom period; other options set their dates.
            Dim bEnabled As Boolean = tPeriod.PeriodOption = Catalogue.enumPeriod.PO_Custom
            With dtpDateFrom
                ' The Tag carries the encoded period that btnSave_Click copies into FilterString.
                .Tag = tPeriod.SaveString
                .Value = mDateFrom
                .Enabled = bEnabled
            End With
            With dtpDateTo
                .Value = mDateTo
                .Enabled = bEnabled
            End With
        Catch Ex As Exception
            ' If a picker rejects a value, for example one outside its MinDate or MaxDate, the
            ' save string is still stored so Save returns the chosen period.
            dtpDateFrom.Tag = tPeriod.SaveString
        End Try


    End Sub

    Private Sub SetPeriodCountControls()

        ' Only the count box of the checked option accepts input.
        txtDays.Enabled = optDays.Checked
        txtWeeks.Enabled = optWeeks.Checked
        txtMonthes.Enabled = optMonthes.Checked

    End Sub

    Private Sub dtpDateFrom_LostFocus() Handles dtpDateFrom.LostFocus

        With dtpDateFrom
            ' Keeps From no later than To by moving To up. With From on day 10 and To on day 5, To
            ' becomes day 10.
            If .Value > dtpDateTo.Value Then
                dtpDateTo.Value = .Value
            End If
        End With

        ' Hand edits bypass GetPeriod, so the save string is rebuilt from the pickers.
        CreateSaveString()

    End Sub

    Private Sub dtpDateTo_LostFocus() Handles dtpDateTo.LostFocus

        With dtpDateTo
            ' Mirror of the From rule: an earlier To pulls From back to the same date.
            If .Value < dtpDateFrom.Value Then
                dtpDateFrom.Value = .Value
            End If
        End With

        CreateSaveString()

    End Sub

    Private Sub CreateSaveString()

        ' Builds "11_<from>_<to>" so that Form_Load later reads index 11 and selects the free
        ' range. The dates become text through the Date-to-String conversion, and mDateFrom and
        ' mDateTo are not updated here.
        dtpDateFrom.Tag = conMaxIndex & "_" & dtpDateFrom.Value & "_" & dtpDateTo.Value
        FilterPreview = dtpDateFrom.Value & "_" & dtpDateTo.Value & " (Nustatomas laisvai)"


    End Sub

    ''' <summary>
    ''' The radio handlers share one pattern: skip during load, refresh which count box is enabled,
    ''' then recompute for the option that button stands for.
    ''' </summary>
    Private Sub optFree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFree.CheckedChanged

        If bLoading Then Exit Sub

        SetPeriodCountControls()
        FillPeriod(Catalogue.enumPeriod.PO_Custom)

    End Sub

    Private Sub optThisDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optThisDay.CheckedChanged
        If bLoading Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(Catalogue.enumPeriod.PO_Today)
    End Sub

    Private Sub optThisWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optThisWeek.CheckedChanged
        If bLoading Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(Catalogue.enumPeriod.PO_ThisWeek)
    End Sub

    Private Sub optThisMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optThisMonth.CheckedChanged
        If bLoading Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(Catalogue.enumPeriod.PO_ThisMonth)
    End Sub

    Private Sub optThisYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optThisYear.CheckedChanged
        If bLoading Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(Catalogue.enumPeriod.PO_ThisYear)
    End Sub

    Private Sub optLastDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLastDay.CheckedChanged
        If bLoading Then Exit Sub
        SetPeriodCountControls()
        ' The last-day button maps to PO_Yesterday.
        FillPeriod(Catalogue.enumPeriod.PO_Yesterday)
    End Sub

    Private Sub optLastWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLastWeek.CheckedChanged
        If bLoading Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(Catalogue.enumPeriod.PO_LastWeek)
    End Sub

    Private Sub optLastMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLastMonth.CheckedChanged
        If bLoading Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(Catalogue.enumPeriod.PO_LastMonth)
    End Sub

    Private Sub optLastYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLastYear.CheckedChanged
        If bLoading Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(Catalogue.enumPeriod.PO_LastYear)
    End Sub

    Private Sub optDays_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDays.CheckedChanged
        If bLoading Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(Catalogue.enumPeriod.PO_Days)
    End Sub

    Private Sub optWeeks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWeeks.CheckedChanged
        If bLoading Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(Catalogue.enumPeriod.PO_Weeks)
    End Sub

    Private Sub optMonthes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMonthes.CheckedChanged
        If bLoading Then Exit Sub
        SetPeriodCountControls()
        FillPeriod(Catalogue.enumPeriod.PO_Months)
    End Sub

    Private Sub txtDays_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDays.KeyPress
        ' A False result from CheckKeyPress sets Handled, which drops the typed character.
        e.Handled = Not BCSystem2007.BCMainUI.CheckKeyPress(Asc(e.KeyChar), txtDays, False, False)
    End Sub

    Private Sub txtDays_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDays.LostFocus
        ' An emptied box is reset to 0 so the count is never blank; the assignment also raises
        ' TextChanged.
        If txtDays.Text.Length = 0 Then
            txtDays.Text = 0
            FillPeriod(Catalogue.enumPeriod.PO_Days)
        End If
    End Sub

    Private Sub txtDays_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDays.TextChanged
        ' Val reads the leading digits and caps them at 100. Typing "250" sets the text to "100",
        ' which raises TextChanged again, and FillPeriod then runs with 100.
        If Val(txtDays.Text) > 100 Then txtDays.Text = 100
        FillPeriod(Catalogue.enumPeriod.PO_Days)
    End Sub

    Private Sub txtWeeks_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWeeks.KeyPress
        e.Handled = Not BCSystem2007.BCMainUI.CheckKeyPress(Asc(e.KeyChar), txtWeeks, False, False)
    End Sub

    Private Sub txtWeeks_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeeks.LostFocus
        If txtWeeks.Text.Length = 0 Then
            txtWeeks.Text = 0
            FillPeriod(Catalogue.enumPeriod.PO_Weeks)
        End If
    End Sub

    Private Sub txtWeeks_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWeeks.TextChanged
        ' Same cap of 100 as the days box.
        If Val(txtWeeks.Text) > 100 Then txtWeeks.Text = 100
        FillPeriod(Catalogue.enumPeriod.PO_Weeks)
    End Sub

    Private Sub txtMonthes_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonthes.KeyPress
        e.Handled = Not BCSystem2007.BCMainUI.CheckKeyPress(Asc(e.KeyChar), txtMonthes, False, False)
    End Sub

    Private Sub txtMonthes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonthes.LostFocus
        If txtMonthes.Text.Length = 0 Then
            txtMonthes.Text = 0
            FillPeriod(Catalogue.enumPeriod.PO_Months)
        End If
    End Sub

    Private Sub txtMonthes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonthes.TextChanged
        ' Same cap of 100 as the days box.
        If Val(txtMonthes.Text) > 100 Then txtMonthes.Text = 100
        FillPeriod(Catalogue.enumPeriod.PO_Months)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Only the flag changes; FilterString keeps the value it had on load.
        mCancel = True

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        mCancel = False

        ' The Tag holds the string set last, by FillCaption or CreateSaveString.
        FilterString = dtpDateFrom.Tag
        ' After closing, the caller reads FilterString, FilterPreview and mCancel.
        Me.Close()

    End Sub

End Class
