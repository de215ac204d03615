' A user control for picking a date range, either as a named period from a drop-down menu or by
' editing two date pickers, which raises ValueChanged when the range is recomputed or edited.
' Setup is lazy: the first read or write of DateFrom or DateTo runs Inicialization. Inicialization
' either restores a saved period through RootBCSystem.BCSettings when KeySettingsName is set, or
' applies the current _PeriodType. Each menu click and settings restore sets _PeriodType, then
' calls SetMenuPeriodCheck to tick the menu and tooltips, then SetPeriodForPeriodType to compute
' dates, raise ValueChanged and relayout. The boolChanging flag mutes the child controls' change
' handlers while the control writes values itself.
Imports DalriVan
Imports System.ComponentModel

Public Class BCPeriod


    ''' <summary>
    ''' Raised at the end of every SetPeriodForPeriodType call and when a picker changes while
    ''' boolChanging is False.
    ''' </summary>
    Public Event ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Starts True so picker changes made during construction and the first lines of Inicialization
    ''' are not reported; SetPeriodForPeriodType and Inicialization both leave it False.
    ''' </summary>
    Dim boolChanging As Boolean = True

    Dim IsInicialized As Boolean = False
    Private Sub BCPeriod_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If (IsInicialized) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Runs at most once, from the DateFrom or DateTo accessors. Both pickers are reset to today
    ''' first; in design mode nothing more happens. Otherwise the period is applied, so the first
    ''' read of DateFrom can itself raise ValueChanged.
    ''' </summary>
    Private Sub Inicialization()
        If (IsInicialized) Then Exit Sub
        IsInicialized = True
        boolChanging = True
        dtpDateFrom.DateTimePicker.Value = Today()
        dtpDateTo.DateTimePicker.Value = Today()
        If Me.DesignMode Then
            boolChanging = False
            Exit Sub
        End If
        ' With no settings key, the designer-set _PeriodType is applied directly.
        If (KeySettingsName.Length = 0) Then
            SetMenuPeriodCheck()
            SetPeriodForPeriodType()
            boolChanging = False
            Exit Sub
        End If

        ' GetPeriodFromSettings returns at once when IsStandAlone is False, so in that case both
        ' pickers simply stay at today.
        GetPeriodFromSettings()
        boolChanging = False
    End Sub

    ''' <summary>
    ''' Section key under "Periods" in the settings store. Empty means no persistence, and it also
    ''' lets btnPeriod_MouseDown open the menu and makes mnuSettings_Opening cancel the settings
    ''' menu.
    ''' </summary>
    Private _KeySettingsName As String = String.Empty

    <System.ComponentModel.Localizable(True)> _
    <System.ComponentModel.Description("KeySettings for saving")> _
    <System.ComponentModel.Category("BC Properties")> _
    Public Property KeySettingsName() As String
        Get
            Return _KeySettingsName
        End Get
        Set(ByVal value As String)
            _KeySettingsName = value
            If Me.DesignMode Then Exit Property

            ' A non-empty key set at run time reloads and applies the saved period immediately,
            ' before any lazy initialization; value must not be Nothing because its Length is
            ' read.
            If value.Length > 0 Then GetPeriodFromSettings()

        End Set

    End Property

    <Browsable(False)> _
    Public Property DateFrom() As Date?
        Get
            ' Forces the one-time setup before returning, so callers never see the pickers'
            ' pre-initialization values.
            If Not (IsInicialized) Then Inicialization()
            Return dtpDateFrom.Value
        End Get
        Set(ByVal value As Date?)
            If Not (IsInicialized) Then Inicialization()
            dtpDateFrom.Value = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property DateTo() As Date?
        Get
            If Not (IsInicialized) Then Inicialization()
            Return dtpDateTo.Value
        End Get
        Set(ByVal value As Date?)
            If Not (IsInicialized) Then Inicialization()
            dtpDateTo.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Default True. When False, the PeriodType setter applies the period at once,
    ''' GetPeriodFromSettings does nothing and the settings menu will not open.
    ''' </summary>
    Private _IsStandAlone As Boolean = True

    <Description("False if period settings save and retrive using code")> _
    <System.ComponentModel.Category("BC Properties")> _
    Public Property IsStandAlone() As Boolean
        Get
            Return _IsStandAlone
        End Get
        Set(ByVal value As Boolean)
            _IsStandAlone = value
        End Set
    End Property

    Private _IsAvailableOneDateMode As Boolean = False
    <Category("BC Properties"), Description("True for checkbox appearency")> _
    Property IsAvailableOneDateMode() As Boolean

        Get
            Return _IsAvailableOneDateMode
        End Get
        Set(ByVal value As Boolean)
            _IsAvailableOneDateMode = value
            ' The checkbox is what switches between two-date and one-date mode, so hiding it
            ' leaves the mode fixed by SetPeriodForPeriodType.
            Me.chkOneDate.Visible = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Width of the picker part of dtpDateTo, added to its internal margin; for example, a margin
    ''' of 40 gives a total width of 145.
    ''' </summary>
    Private Const dtpControlWidth As Integer = 105
    Private _PeriodType As enumPeriod = enumPeriod.PeriodAllAvailable
    <Description("Period Type")> _
    <Category("BC Properties")> _
    Public Property PeriodType() As enumPeriod
        Get
            Return _PeriodType
        End Get
        Set(ByVal value As enumPeriod)
            _PeriodType = value
            ' In stand-alone mode the value is only stored; it takes effect when Inicialization
            ' runs with an empty key, or through a menu click.
            If IsStandAlone Then Exit Property

            SetMenuPeriodCheck()
            SetPeriodForPeriodType()

        End Set
    End Property

    <Description("Label DateFrom Text")> _
    <Localizable(True)> _
    <Category("BC Properties")> _
    Public Property LabelTextFrom As String

        Get
            Return Me.lblDateFromCaption.Text
        End Get
        Set(value As String)
            Me.lblDateFromCaption.Text = value
            Me.Invalidate()
        End Set
    End Property

    <Description("Left margin DateFrom")> _
    <Localizable(True)> _
    <Category("BC Properties")> _
    Public Property LeftMarginDateFrom As Integer

        Get
            Return Me.dtpDateFrom.Left
        End Get
        Set(value As Integer)
            Me.dtpDateFrom.Left = value
            Me.Invalidate()
        End Set
    End Property
    <Description("Left margin Caption DateFrom")> _
    <Localizable(True)> _
    <Category("BC Properties")> _
    Public Property LeftMarginCaptionDateFrom As Integer

        Get
            Return Me.lblDateFromCaption.Left
        End Get
        Set(value As Integer)
            Me.lblDateFromCaption.Left = value
            ' Moving the caption changes the chain of following controls, so the full layout is
            ' redone.
            ForceResize()
        End Set
    End Property
    <Description("Label DateTo Text")> _
    <Localizable(True)> _
    <Category("BC Properties")> _
    Public Property LabelTextTo() As String
        Get
            Return dtpDateTo.LabelText
        End Get
        Set(ByVal value As String)
            dtpDateTo.LabelText = value
            Me.Invalidate()
        End Set
    End Property
    <Description("Left margin internal DateTo")> _
    <Localizable(True)> _
    <Category("BC Properties")> _
    Public Property LeftMarginInternalDateTo As Integer
        Get
            Return dtpDateTo.LeftMarginDTP
        End Get
        Set(value As Integer)
            dtpDateTo.LeftMarginDTP = value
            ' Keeps the picker part a fixed width whatever margin is set in front of it.
            dtpDateTo.Width = value + dtpControlWidth
            Me.Invalidate()
        End Set
    End Property
    <Description("Left margin DateTo")> _
    <Localizable(True)> _
    <Category("BC Properties")> _
    Public Property LeftMarginDateTo As Integer

        Get
            Return Me.dtpDateTo.Left
        End Get
        Set(value As Integer)
            Me.dtpDateTo.Left = value
            ' Everything to the right of dtpDateTo, and the control's own width, depends on this
            ' position.
            ForceResize()
        End Set
    End Property


    ''' <summary>
    ''' Lays the parts out left to right: both pickers at top 1, the checkbox 2px left of
    ''' dtpDateFrom, then txtDays (only for PeriodDays) and btnPeriod, each 2px after the previous
    ''' control. The control ends at btnPeriod's right edge. For example, with dtpDateTo.Right = 300
    ''' and a txtDays width of 40, txtDays goes to 302 and btnPeriod to 344. Setting Width and
    ''' Height fires Resize, which re-enters here, but the second pass gives the same size.
    ''' </summary>
    Private Sub ForceResize()
        Me.Height = btnPeriod.Height
        dtpDateFrom.Top = 1
        dtpDateTo.Top = 1
        Me.chkOneDate.Left = Me.dtpDateFrom.Left - Me.chkOneDate.Width - 2
        If (_PeriodType = enumPeriod.PeriodDays) Then
            txtDays.Left = dtpDateTo.Right + 2
            btnPeriod.Left = txtDays.Right + 2
        Else
            btnPeriod.Left = dtpDateTo.Right + 2
        End If
        Me.Width = btnPeriod.Right
        Me.Invalidate()
    End Sub
    Private Sub BCPeriod_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ForceResize()
    End Sub


#Region "Control People"
    Private Sub btnPeriod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPeriod.Click
        ' Opens the period menu just below the button.
        Me.mnuPeriods.Show(Me.btnPeriod, New System.Drawing.Point(0, Me.btnPeriod.Height))
    End Sub

    Private Sub btnPeriod_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPeriod.MouseDown
        ' With a settings key set, only the Click handler opens the menu.
        If (_KeySettingsName.Length > 0) Then Exit Sub
        Me.mnuPeriods.Show(Me.btnPeriod, New System.Drawing.Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' Clears every menu tick, then ticks the item matching _PeriodType and uses its text as the
    ''' tooltip for the control, the button and both pickers. A value not listed below leaves
    ''' nothing ticked and an empty tooltip.
    ''' </summary>
    Private Sub SetMenuPeriodCheck()
        For Each itm As ToolStripItem In Me.mnuPeriods.Items
            If TypeOf (itm) Is ToolStripMenuItem Then CType(itm, ToolStripMenuItem).Checked = False
        Next
        Dim strText As String = String.Empty
        Select Case _PeriodType
            Case enumPeriod.PeriodToday
                Me.mnuToday.Checked = True
                strText = mnuToday.Text
            Case enumPeriod.PeriodLastDay
                Me.mnuLastDay.Checked = True
                strText = mnuLastDay.Text
            Case enumPeriod.PeriodLastYear
                Me.mnuLastYear.Checked = True
                strText = mnuLastYear.Text
            Case enumPeriod.PeriodLastMonth
                Me.mnuLastMonth.Checked = True
                strText = mnuLastMonth.Text
            Case enumPeriod.PeriodLastWeek
                Me.mnuLastWeek.Checked = True
                strText = mnuLastWeek.Text
            Case enumPeriod.PeriodYear
                Me.mnuThisYear.Checked = True
                strText = mnuThisYear.Text
            Case enumPeriod.PeriodMonth
                Me.mnuThisMonth.Checked = True
                strText = mnuThisMonth.Text
            Case enumPeriod.PeriodWeek
                Me.mnuThisWeek.Checked = True
                strText = mnuThisWeek.Text
            Case enumPeriod.PeriodCustom
                Me.mnuCustom.Checked = True
                strText = mnuCustom.Text
            Case enumPeriod.PeriodDays
                Me.mnuDays.Checked = True
                strText = mnuDays.Text
            Case enumPeriod.PeriodAllAvailable
                Me.mnuAllAvailable.Checked = True
                strText = mnuAllAvailable.Text

        End Select
        _ToolTip.SetToolTip(Me, strText)
        _ToolTip.SetToolTip(btnPeriod, strText)
        _ToolTip.SetToolTip(dtpDateFrom, strText)
        _ToolTip.SetToolTip(dtpDateTo, strText)


    End Sub
    ''' <summary>
    ''' A single ToolTip instance serves all four tooltip targets.
    ''' </summary>
    Private _ToolTip As ToolTip = New ToolTip
    ''' <summary>
    ''' Locks both pickers and hides txtDays. It then forces the checkbox on and disabled, so the
    ''' range is two-dated; the checkbox handler then enables dtpDateTo without copying dates. Only
    ''' PeriodCustom re-enables editing. ValueChanged is raised even when the dates did not change,
    ''' and the relayout is needed because showing or hiding txtDays changes the width.
    ''' </summary>
    Private Sub SetPeriodForPeriodType()
        dtpDateFrom.DateTimePicker.Enabled = False
        dtpDateTo.DateTimePicker.Enabled = False
        txtDays.Visible = False
        boolChanging = True
        chkOneDate.Checked = True
        chkOneDate.Enabled = False
        boolChanging = False

        'Day of week with Monday = 1 ... Sunday = 7
        Dim intDayOfWeek As Integer = (CInt(Today.DayOfWeek) + 6) Mod 7 + 1

        Select Case _PeriodType
            Case enumPeriod.PeriodAllAvailable
                ' All-available is represented by fixed bounds, 2000-01-01 to 2999-12-31.
                dtpDateFrom.DateTimePicker.Value = New Date(2000, 1, 1)
                dtpDateTo.DateTimePicker.Value = New Date(2999, 12, 31)
            Case enumPeriod.PeriodToday
                dtpDateFrom.DateTimePicker.Value = Today()
                dtpDateTo.DateTimePicker.Value = Today()
            Case enumPeriod.PeriodLastDay
                dtpDateFrom.DateTimePicker.Value = Today.AddDays(-1)
                dtpDateTo.DateTimePicker.Value = Today.AddDays(-1)
            Case enumPeriod.PeriodLastYear
                ' Uses the year of the date one year back, so on any day of the current year this
                ' gives the whole previous calendar year.
                dtpDateFrom.DateTimePicker.Value = New Date(Today.AddYears(-1).Year, 1, 1)
                dtpDateTo.DateTimePicker.Value = New Date(Today.AddYears(-1).Year, 12, 31)
            Case enumPeriod.PeriodLastMonth
                dtpDateFrom.DateTimePicker.Value = Today.AddMonths(-1).ToFirstDateOfMounth
                dtpDateTo.DateTimePicker.Value = Today.AddMonths(-1).ToLastDateOfMounth
            Case enumPeriod.PeriodLastWeek
                ' Example: on a Wednesday intDayOfWeek is 3, so From is today minus 10 plus 1,
                ' which is the previous week's Monday, and To is six days later, on Sunday.
                dtpDateFrom.DateTimePicker.Value = Today.AddDays(0 - (intDayOfWeek + 7)).AddDays(1)
                dtpDateTo.DateTimePicker.Value = dtpDateFrom.DateTimePicker.Value.AddDays(6)
            Case enumPeriod.PeriodYear
                dtpDateFrom.DateTimePicker.Value = New Date(Today.Year, 1, 1)
                dtpDateTo.DateTimePicker.Value = New Date(Today.Year, 12, 31)
            Case enumPeriod.PeriodMonth
                dtpDateFrom.DateTimePicker.Value = Today.ToFirstDateOfMounth
                dtpDateTo.DateTimePicker.Value = Today.ToLastDateOfMounth
            Case enumPeriod.PeriodWeek
                ' Example: on a Wednesday (3) From is today minus 2, this week's Monday; on a
                ' Sunday (7) it is today minus 6, still this week's Monday.
                dtpDateFrom.DateTimePicker.Value = Today.AddDays(0 - intDayOfWeek).AddDays(1)
                dtpDateTo.DateTimePicker.Value = dtpDateFrom.DateTimePicker.Value.AddDays(6)
            Case enumPeriod.PeriodDays
                ' The flag keeps the picker and txtDays handlers quiet while the range is set;
                ' with 30 days, From becomes today minus 30 and To becomes today.
                boolChanging = True
                txtDays.Visible = True
                dtpDateFrom.DateTimePicker.Value = Today.AddDays(-txtDays.NumericValue)
                dtpDateTo.DateTimePicker.Value = Today
                boolChanging = False
            Case enumPeriod.PeriodCustom
                ' Custom is the only type that leaves the pickers and the one-date checkbox
                ' editable.
                dtpDateFrom.DateTimePicker.Enabled = True
                dtpDateTo.DateTimePicker.Enabled = True
                chkOneDate.Enabled = True

        End Select

        ' Layout follows the event because txtDays visibility may have changed the required width.
        RaiseEvent ValueChanged(Me, New System.EventArgs)
        ForceResize()
    End Sub


    Private Sub mnuToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToday.Click
        ' Menu handlers write the field rather than the PeriodType property, so they apply the
        ' period whatever IsStandAlone is.
        _PeriodType = enumPeriod.PeriodToday
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()
    End Sub
    Private Sub mnuAllAvailable_Click(sender As Object, e As EventArgs) Handles mnuAllAvailable.Click
        _PeriodType = enumPeriod.PeriodAllAvailable
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()

    End Sub
    Private Sub mnuLastDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLastDay.Click

        _PeriodType = enumPeriod.PeriodLastDay
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()
    End Sub
    Private Sub mnuThisWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThisWeek.Click
        _PeriodType = enumPeriod.PeriodWeek
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()
    End Sub

    Private Sub mnuThisMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThisMonth.Click
        _PeriodType = enumPeriod.PeriodMonth
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()
    End Sub

    Private Sub mnuThisYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThisYear.Click
        _PeriodType = enumPeriod.PeriodYear
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()
    End Sub


    Private Sub mnuLastYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLastYear.Click
        _PeriodType = enumPeriod.PeriodLastYear
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()

    End Sub
    Private Sub mnuLastMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLastMonth.Click
        _PeriodType = enumPeriod.PeriodLastMonth
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()

    End Sub
    Private Sub mnuLastWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLastWeek.Click
        _PeriodType = enumPeriod.PeriodLastWeek
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()
    End Sub
    Private Sub mnuDays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDays.Click
        _PeriodType = enumPeriod.PeriodDays
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()

    End Sub
    Private Sub mnuCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCustom.Click
        _PeriodType = enumPeriod.PeriodCustom
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()

    End Sub
    ''' <summary>
    ''' Writes "type|payload": nothing after the bar for fixed periods, the txtDays text for
    ''' PeriodDays, and both date strings joined with no separator for PeriodCustom.
    ''' GetPeriodFromSettings later searches that custom payload for "##" to split it.
    ''' </summary>
    Private Sub SavePeriodToSettings()
        Dim strSaveValue As String

        Select Case _PeriodType
            Case enumPeriod.PeriodCustom
                strSaveValue = String.Format("{0}{1}{2}{3}", CInt(enumPeriod.PeriodCustom), "|", dtpDateFrom.DateTimePicker.Value.ToUniversalDateString, dtpDateTo.DateTimePicker.Value.ToUniversalDateString)
            Case enumPeriod.PeriodDays
                strSaveValue = String.Format("{0}{1}{2}", CInt(enumPeriod.PeriodDays), "|", txtDays.Text)
            Case Else
                strSaveValue = String.Format("{0}{1}", CInt(_PeriodType), "|")
        End Select

        ' Stored under the "Periods" section with the network-settings scope, the same scope
        ' GetPeriodFromSettings reads from.
        RootBCSystem.BCSettings.SaveBCSettings("Periods", _KeySettingsName, strSaveValue, IBCSettings.conSaveSettings.conSSNetworkSettings)

    End Sub
    ''' <summary>
    ''' Does nothing unless IsStandAlone. A missing setting defaults to All-available with an empty
    ''' payload. Whatever is read, it ends by ticking the menu and applying the period.
    ''' </summary>
    Private Sub GetPeriodFromSettings()
        If Not (IsStandAlone) Then Exit Sub
        Dim arPeriod() As String
        Dim strValue As String = RootBCSystem.BCSettings.GetBCSettings("Periods", _KeySettingsName, String.Format("{0}{1}{2}", CInt(enumPeriod.PeriodAllAvailable), "|", ""), IBCSettings.conSaveSettings.conSSNetworkSettings)
        arPeriod = strValue.Split("|"c)
        If arPeriod.Length < 2 Then
            ' A value with no bar cannot carry a type, so it falls back to All-available.
            _PeriodType = enumPeriod.PeriodAllAvailable
        Else
            Try
                ' The number before the bar is converted straight to the enum; text that is not a
                ' number, such as "X|", throws and lands in the outer Catch.
                _PeriodType = CInt(arPeriod(0))

                If _PeriodType = enumPeriod.PeriodDays Then
                    ' The payload is the day count, which SetPeriodForPeriodType later uses to
                    ' compute From.
                    txtDays.NumericValue = CInt(arPeriod(1))
                ElseIf _PeriodType = enumPeriod.PeriodCustom Then
                    Try

                        ' If "##" is absent, ind is -1 and the first substring is empty, so CDate
                        ' throws. The inner Catch then keeps the pickers unchanged while
                        ' PeriodCustom stays selected.
                        Dim ind As Integer = arPeriod(1).IndexOf("##")
                        dtpDateFrom.DateTimePicker.Value = CDate(arPeriod(1).Substring(0, ind + 1))
                        dtpDateTo.DateTimePicker.Value = CDate(arPeriod(1).Substring(ind + 1))
                    Catch ex As Exception

                    End Try

                End If

            Catch ex As Exception
                ' Any unreadable type or day count falls back to a 30-day period.
                _PeriodType = enumPeriod.PeriodDays
                txtDays.NumericValue = 30
            End Try

        End If
        SetMenuPeriodCheck()
        SetPeriodForPeriodType()

    End Sub
    Private Sub mnuSettingsSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsSave.Click
        SavePeriodToSettings()
    End Sub

    Private Sub mnuSettings_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuSettings.Opening
        ' Cancels the settings menu unless a key is set and the control is stand-alone, so saving
        ' is only reachable in that state.
        e.Cancel = (_KeySettingsName.Length = 0) OrElse (Not (Me.IsStandAlone))
    End Sub
#End Region

    ''' <summary>
    ''' Shared by both pickers. When the checkbox is unchecked (one-date mode), To is kept equal to
    ''' From before the change is reported.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged
        If (boolChanging) Then Exit Sub

        If (Me.chkOneDate.CheckState = CheckState.Unchecked) Then dtpDateTo.Value = Me.dtpDateFrom.Value

        RaiseEvent ValueChanged(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Only From moves with the day count; To keeps the date last set.
    ''' </summary>
    Private Sub txtDays_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDays.TextChanged
        If (boolChanging) Then Exit Sub
        ' Text that the box reports as invalid is ignored, so From keeps its last valid value.
        If (Not (txtDays.IsValid)) Then Exit Sub
        dtpDateFrom.DateTimePicker.Value = Today.AddDays(-txtDays.NumericValue)
    End Sub

    ''' <summary>
    ''' Not guarded by boolChanging: unchecking disables dtpDateTo and copies From into it, and
    ''' checking re-enables it without changing dates.
    ''' </summary>
    Private Sub chkOneDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkOneDate.CheckedChanged


        dtpDateTo.Enabled = chkOneDate.Checked
        If (chkOneDate.Checked = False) Then
            dtpDateTo.Value = dtpDateFrom.Value
        End If
    End Sub
End Class
