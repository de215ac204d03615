' Combines a label and a DateTimePicker into one date control. It lays the picker out after the
' label, snaps each chosen date to the first or last day of its month when asked, and keeps a
' linked BCDate in order against it. Every picker change goes through dtpDate_ValueChanged, which
' adjusts the date and pushes it to the connected control. That handler then raises ValueChanged
' together with the PropertyChanged and BindingDateValueChanged notifications that data binding
' listens to. The mouse handlers catch checkbox clicks that raise no value change. The boolChange
' flag is shared state: while it is set, picker changes are ignored, and both
' ChangeDateWithoutChanged and the handler's own adjustments rely on this.
Imports DalriVan
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class BCDate
    Implements INotifyPropertyChanged

    Public Event PropertyChanged(ByVal obj As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>Raised with PropertyChanged: Mono's Binding writes a control's value back only on its [Property]Changed event.</summary>
    Public Event BindingDateValueChanged As EventHandler

    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    Private mvarDateDayType As enumDateDayType = enumDateDayType.AnyDay

    Private Const BindingDateValuePropertyName As String = "BindingDateValue"
    Private mvarConnectedDTP As BCDate
    Private mvarConnectedBCDateType As enumConnectedBCDateType = enumConnectedBCDateType.ConnectedDTPTypeDateFrom
    Private mvarLabelText As enumLabelTextType = enumLabelTextType.LabelTextValidFrom
    Private mvarLeftMarginDTP As Integer = 60
    ''' <summary>
    ''' Guard flag that is True while this control is setting the picker itself, so
    ''' dtpDate_ValueChanged returns at once instead of adjusting, linking or raising events again.
    ''' </summary>
    Private boolChange As Boolean = False
    ''' <summary>
    ''' Checkbox state captured at MouseEnter, so MouseUp can tell that a click changed it.
    ''' </summary>
    Private boolChechBoxValue As Boolean
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub BCDate_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.ForceResize()
    End Sub

    ''' <summary>
    ''' The height always follows the picker. A positive margin or an empty label puts the picker at
    ''' the margin; otherwise it sits 5 pixels past the label's right edge. Example: margin 0 and a
    ''' label ending at 48 put the picker at 53, and a 200-wide control gives it width 200 - 53 - 1
    ''' = 146.
    ''' </summary>
    Private Sub ForceResize()
        Me.Height = Me.dtpDate.Height
        If Me.mvarLeftMarginDTP > 0 OrElse Me.lblDate.Text.Length = 0 Then
            Me.dtpDate.Left = Me.mvarLeftMarginDTP
        Else
            Me.dtpDate.Left = Me.lblDate.Right + 5
        End If
        Me.dtpDate.Width = Me.Width - Me.dtpDate.Left - 1
    End Sub

    ''' <summary>
    ''' Sets the date with no month snapping, no push to the connected control and no events.
    ''' Checked is saved and written back, so the assignment, even of Nothing, leaves the checkbox
    ''' state as it was.
    ''' </summary>
    Public Sub ChangeDateWithoutChanged(ByVal NewDate As Date)
        boolChange = True
        Dim v As Boolean = Me.Checked
        Me.Value = NewDate
        Me.Checked = v
        boolChange = False
    End Sub

    Private Sub dtpDate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.MouseEnter
        boolChechBoxValue = Me.dtpDate.Checked
    End Sub

    Private Sub dtpTo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtpDate.MouseUp
        ' Raises both events when the checkbox changed from its state at MouseEnter with no ValueChanged (a click on
        ' the BCDateTimePicker raises one, which dtpDate_ValueChanged passes on and notes).
        If boolChechBoxValue <> dtpDate.Checked Then
            ' Records the new state, so a later MouseUp with no further change does not raise the
            ' events twice.
            boolChechBoxValue = dtpDate.Checked
            RaiseEvent ValueChanged(sender, e)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(BindingDateValuePropertyName))
            RaiseEvent BindingDateValueChanged(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        If Me.boolChange Then
            Exit Sub
        End If
        ' Syncs the MouseEnter snapshot, so the MouseUp that ends this same click sees no checkbox
        ' change and does not raise the events again.
        boolChechBoxValue = dtpDate.Checked
        ' Set before snapping because the assignments below fire the picker's ValueChanged again;
        ' the flag makes that nested call return.
        Me.boolChange = True

        Select Case Me.DateDayType
            ' Example: choosing the 17th of a 30-day month gives the 1st under FirstMonthDay.
            ' Under LastMonthDay it gives the 30th: the 1st, plus one month, minus one day.
            Case enumDateDayType.FirstMonthDay
                dtpDate.Value = DateSerial(dtpDate.Value.Year, dtpDate.Value.Month, 1)
            Case enumDateDayType.LastMonthDay
                dtpDate.Value = DateAdd(DateInterval.Day, -1, _
                                        DateAdd(DateInterval.Month, 1, DateSerial(dtpDate.Value.Year, dtpDate.Value.Month, 1)))
        End Select
        ' Binding notifications go out before the connected control is touched, and also when
        ' there is none.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(BindingDateValuePropertyName))
        RaiseEvent BindingDateValueChanged(Me, EventArgs.Empty)
        ' Without a connected control, or with one that is unchecked, there is no order to keep.
        If mvarConnectedDTP Is Nothing OrElse Not mvarConnectedDTP.Checked Then
            Me.boolChange = False
            RaiseEvent ValueChanged(sender, e)
            Exit Sub
        End If

        ' With type DateTo, the connected date is raised to this date when this one is later. With
        ' the default DateFrom, it is lowered to this date when it is later: this 10th and
        ' connected 15th make the connected date the 10th. Setting the connected picker runs that
        ' control's own dtpDate_ValueChanged in full, since only this instance's boolChange is
        ' set.
        If Me.mvarConnectedBCDateType = enumConnectedBCDateType.ConnectedDTPTypeDateTo Then
            If Me.mvarConnectedDTP.DateTimePicker.Checked AndAlso (Me.dtpDate.Value > Me.mvarConnectedDTP.dtpDate.Value) Then
                Me.mvarConnectedDTP.dtpDate.Value = Me.dtpDate.Value
            End If
        Else
            If (Me.mvarConnectedDTP.dtpDate.Value > Me.dtpDate.Value) Then
                Me.mvarConnectedDTP.dtpDate.Value = Me.dtpDate.Value
            End If
        End If

        ' Cleared before ValueChanged, so a date set from a ValueChanged handler goes through this
        ' method normally.
        Me.boolChange = False
        RaiseEvent ValueChanged(sender, e)
    End Sub

    <Category("GALDALIA Properties"), DefaultValue(False), Description("ShowCheckBox")> Public Property ShowCheckBox() As Boolean
        Get
            Return dtpDate.ShowCheckBox
        End Get
        Set(ByVal value As Boolean)
            dtpDate.ShowCheckBox = value
        End Set
    End Property

    <Category("GALDALIA Properties"), DefaultValue(False), Description("Checked")> Public Property Checked() As Boolean
        Get
            Return dtpDate.Checked
        End Get
        Set(ByVal value As Boolean)
            dtpDate.Checked = value
        End Set
    End Property

    <Category("GALDALIA Properties"), DefaultValue(enumDateDayType.AnyDay), Description("Тип дня")> Public Property DateDayType() As enumDateDayType
        Get
            Return mvarDateDayType
        End Get
        Set(ByVal Value As enumDateDayType)
            ' Only later changes are snapped; the current date stays as it is.
            mvarDateDayType = Value
        End Set
    End Property

    <Category("GALDALIA Properties"), Localizable(True), Description("Текст даты")> Public Property LabelText() As String
        Get
            Return lblDate.Text
        End Get
        Set(ByVal value As String)
            lblDate.Text = value
            ' When the margin is 0 the label's width moves the picker, so the layout is redone.
            Me.ForceResize()
        End Set
    End Property

    <Category("GALDALIA Properties"), Description("Дата")> Public ReadOnly Property DateTimePicker() As DateTimePicker
        Get
            Return dtpDate
        End Get
    End Property

    <Category("GALDALIA Properties"), Description("Дата формат")> Public Property CustomFormat() As String
        Get
            Return Me.dtpDate.CustomFormat
        End Get
        Set(ByVal value As String)
            Me.dtpDate.CustomFormat = value
        End Set
    End Property

    <Category("GALDALIA Properties"), Description("Тип даты")> Public Property Format() As DateTimePickerFormat
        Get
            Return Me.dtpDate.Format
        End Get
        Set(ByVal value As DateTimePickerFormat)
            Me.dtpDate.Format = value
        End Set
    End Property

    ''' <summary>
    ''' The getter goes by Checked alone, returning empty whenever the picker is unchecked; an
    ''' exception in the getter also ends in empty, the default of Date?.
    ''' </summary>
    <Browsable(False)> Public Property Value() As Date?
        Get
            Try
                If Me.dtpDate.Checked Then
                    Return Me.dtpDate.Value
                Else
                    Return New Date?
                End If
            Catch ex As Exception

            End Try
        End Get
        Set(ByVal value As Date?)
            Try
                If value.HasValue Then
                    If IsDBNull(value) Then
                        Me.dtpDate.Checked = False
                    Else
                        Me.dtpDate.Value = value
                    End If
                Else
                    Me.dtpDate.Checked = False
                End If

            Catch ex As Exception

            End Try
        End Set
    End Property

    ''' <summary>
    ''' This is the property BCDialog.BindControl binds for BCDate. Unchecked counts as empty only
    ''' while the checkbox is shown. In design mode it returns Nothing and ignores sets.
    ''' </summary>
    ''' <summary>
    ''' Format handler that the BindControl helpers give a binding of BindingDateValue: Mono cannot format DBNull into
    ''' its Date?, so an empty date unchecks the picker, as Nothing does here.
    ''' </summary>
    Public Shared Sub BindingDateValue_Format(ByVal sender As Object, ByVal e As ConvertEventArgs)
        If Not IsDBNull(e.Value) Then Return
        Dim Picker As BCDate = CType(CType(sender, Binding).Control, BCDate)
        Picker.Checked = False
        ' The picker's current date is returned, so writing it back does not move the displayed
        ' date.
        e.Value = Picker.DateTimePicker.Value
    End Sub

    <Browsable(False), Bindable(True)> Public Property BindingDateValue() As Date?
        Get
            If Me.DesignMode Then Return Nothing
            If (Me.dtpDate.ShowCheckBox AndAlso Not Me.dtpDate.Checked) Then
                Return New Date?
            End If
            Return Me.dtpDate.Value
        End Get
        Set(ByVal value As Date?)
            If Me.DesignMode Then Exit Property

            If value.HasValue Then
                If IsDBNull(value) Then
                    Me.dtpDate.Checked = False
                Else
                    Me.dtpDate.Value = value
                End If
            Else
                Me.dtpDate.Checked = False
            End If

        End Set
    End Property

    <Category("GALDALIA Properties"), Description("Связанный BCDate контрол")> Public Property ConnectedDTP() As BCDate
        Get
            Return Me.mvarConnectedDTP
        End Get
        Set(ByVal value As BCDate)
            ' The link is one-way, since only this control's changes adjust the connected one;
            ' ordering in both directions needs ConnectedDTP set on both controls.
            Me.mvarConnectedDTP = value
        End Set
    End Property

    <Category("GALDALIA Properties"), Description("Связанный DateTimePicker")> _
    Public Property ConnectedBCDateType() As enumConnectedBCDateType
        Get
            Return mvarConnectedBCDateType
        End Get
        Set(ByVal Value As enumConnectedBCDateType)
            mvarConnectedBCDateType = Value
        End Set
    End Property

    <Category("GALDALIA Properties"), Description("Установка стандартных названий")> Public Property LabelTextType() As enumLabelTextType
        Get
            Return Me.mvarLabelText
        End Get
        Set(ByVal value As enumLabelTextType)
            ' Any standard or custom type makes the label visible again; the custom type keeps
            ' whatever text the label already has.
            Me.lblDate.Visible = True
            Select Case value
                Case enumLabelTextType.LabelTextValidFrom
                    Me.lblDate.Text = My.Resources.conBCDate_LabelTextValidFrom
                Case enumLabelTextType.LabelTextValidTo
                    Me.lblDate.Text = My.Resources.conBCDate_LabelTextValidTo
                Case enumLabelTextType.LabelTextBegin
                    Me.lblDate.Text = My.Resources.conBCDate_LabelTextBegin
                Case enumLabelTextType.LabelTextEnd
                    Me.lblDate.Text = My.Resources.conBCDate_LabelTextEnd
                Case enumLabelTextType.LabelTextFrom
                    Me.lblDate.Text = My.Resources.conBCDate_LabelTextFrom
                Case enumLabelTextType.LabelTextTo
                    Me.lblDate.Text = My.Resources.conBCDate_LabelTextTo
                Case enumLabelTextType.LabelTextCustom
                ' Every other value hides the label and zeroes the margin, so ForceResize places
                ' the picker at the left edge across the full width. The margin stays 0 if a
                ' standard type is chosen later, so the picker then follows the label.
                Case Else
                    Me.lblDate.Text = String.Empty
                    Me.lblDate.Visible = False
                    Me.mvarLeftMarginDTP = 0
            End Select

            Me.mvarLabelText = value
            Me.ForceResize()
        End Set
    End Property

    <Category("GALDALIA Properties"), Localizable(True), Description("Левый отступ DateTimePicker")> Public Property LeftMarginDTP() As Integer
        Get
            Return Me.mvarLeftMarginDTP
        End Get
        Set(ByVal value As Integer)
            Me.mvarLeftMarginDTP = value
            ' The new margin applies at once; 0 places the picker after the label, or at the left
            ' edge when the label is empty.
            Me.ForceResize()
        End Set
    End Property

End Class
