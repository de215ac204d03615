' A Windows Forms text box that runs in one of two modes: free text with an optional regex check,
' or numeric input with keystroke filtering, range limits and display formatting. In numeric mode
' the number lives in _NumericValue. ParseTextBoxForNumericValue turns the text into that number,
' and FillTextBoxWithNumericValue writes the number back as text. The boolChange flag marks these
' programmatic text writes so TextChanged does not re-enter validation. Validate runs on each edit
' and the Validating handler runs on leaving the box; both check emptiness, then pattern or range,
' and show errors as a background colour and tooltip. The AdditionalValidation event then lets the
' host reject a value that passed those checks.
Imports System.Runtime.InteropServices.Marshal
Imports System.Text.RegularExpressions
<System.Diagnostics.DebuggerStepThrough()> _
Partial Public Class BCTextBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' MyClass.New runs this class's parameterless constructor, so InitializeComponent has run
        ' before the control is registered with the container.
        MyClass.New()

        If container IsNot Nothing Then
            container.Add(Me)
        End If

        ' The default is pre-formatted only when the mode is numeric and both a format and a
        ' default are set; a failing CDec or a bad format is caught and discarded, leaving the
        ' text as it was.
        If _InputType = enumInputType.ControlTypeNumeric Then
            If _InputFormat.Length > 0 Then
                If _DefaultValue.Length > 0 Then
                    Try
                        Me.Text = String.Format(_InputFormat, CDec(_DefaultValue))
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub

#Region "  GALDALIA Extender Properties"

    ''' <summary>
    ''' Raised only by ValidateAdditionally, after the built-in checks have passed; a handler
    ''' rejects the value by setting e.IsValid to False and may supply e.ErrMessage as the tooltip
    ''' text.
    ''' </summary>
    Public Event AdditionalValidation(ByVal sender As Object, ByVal e As AdditionalValidationEventArgs)

    ''' <summary>
    ''' While True, TextChanged skips Validate and ValidateAdditionally raises no event; it is set
    ''' around programmatic Text writes so formatting does not recurse into validation.
    ''' </summary>
    Private boolChange As Boolean

    ''' <summary>
    ''' Only two distinct values exist; every other member is an alias equal to one of them, so each
    ''' comparison against ControlTypeNumeric or ControlTypeString covers all of its aliases.
    ''' </summary>
    Public Enum enumInputType
        ControlTypeString
        ControlTypeNumeric
        Numeric = ControlTypeNumeric
        [Integer] = ControlTypeNumeric
        IsIntegerNumber = ControlTypeNumeric
        BCCurrency = ControlTypeNumeric
        BCNumeric = ControlTypeNumeric
        BCNumericType = ControlTypeNumeric
        contNumericText = ControlTypeNumeric
        Currency = ControlTypeNumeric
        [Decimal] = ControlTypeNumeric
        DecimalInput = ControlTypeNumeric
        DecimalNumber = ControlTypeNumeric
        DecimalNumbers = ControlTypeNumeric
        DecimalType = ControlTypeNumeric
        Digital = ControlTypeNumeric
        [Double] = ControlTypeNumeric
        eitNumericText = ControlTypeNumeric
        FirstInt = ControlTypeNumeric
        iMoney = ControlTypeNumeric
        inAmont = ControlTypeNumeric
        InputNumber = ControlTypeNumeric
        inputNumeric = ControlTypeNumeric
        InputTypeNumber = ControlTypeNumeric
        InputType_Percent = ControlTypeNumeric
        Int = ControlTypeNumeric
        IntType = ControlTypeNumeric
        INT_NUM_REAL = ControlTypeNumeric
        IsNumber = ControlTypeNumeric
        itInteger = ControlTypeNumeric
        Maskinput = ControlTypeNumeric
        Number = ControlTypeNumeric
        NumbersTypeInt32 = ControlTypeNumeric
        NumberType = ControlTypeNumeric
        Numeric10_2 = ControlTypeNumeric
        NumericInput = ControlTypeNumeric
        NumericInteger = ControlTypeNumeric
        NumericValue = ControlTypeNumeric
        Numeric_Valid = ControlTypeNumeric
        PositiveIntNumber = ControlTypeNumeric
        sitDecimal = ControlTypeNumeric
        sttNumeric = ControlTypeNumeric
        Time = ControlTypeNumeric
        TypeNumeric = ControlTypeNumeric
        AcceptStandardText = ControlTypeString
        Alfanumeric = ControlTypeString
        alfaNum_ = ControlTypeString
        alphaNumeric = ControlTypeString
        BCTextInput = ControlTypeString
        Character = ControlTypeString
        conInputFromDefault = ControlTypeString
        General = ControlTypeString
        GeneralText = ControlTypeString
        InputAll = ControlTypeString
        inputString = ControlTypeString
        InputStringType = ControlTypeString
        InputTypeAny = ControlTypeString
        InputTypeStandard = ControlTypeString
        inString = ControlTypeString
        itINT = ControlTypeString
        itText = ControlTypeString
        Letters_Numbers_Symbols = ControlTypeString
        NoDigital = ControlTypeString
        NoInput = ControlTypeString
        None = ControlTypeString
        Normal = ControlTypeString
        [String] = ControlTypeString
        StringInput = ControlTypeString
        stringType = ControlTypeString
        StringValue = ControlTypeString
        Tekstas = ControlTypeString
        [Text] = ControlTypeString
        Textas = ControlTypeString
        TextBox = ControlTypeString
        TextString = ControlTypeString
        Word = ControlTypeString
        _String = ControlTypeString
    End Enum
    Private _InputType As enumInputType = enumInputType.ControlTypeString
    <System.ComponentModel.Description("тип вводимых данных"), System.ComponentModel.Category("GALDALIA Properties")> _
    Public Property InputType() As enumInputType
        Get
            Return _InputType
        End Get
        Set(ByVal Value As enumInputType)
            _InputType = Value
            ' Switching to numeric mode right-aligns the box, shows DefaultValue as raw text, then
            ' reformats and validates it; switching back to string mode only changes the alignment
            ' and keeps the text.
            If Value = enumInputType.ControlTypeNumeric Then
                Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right

                ' The flag makes TextChanged skip Validate for this write; the explicit Validate
                ' call below then runs once on the finished state.
                boolChange = True
                Me.Text = _DefaultValue
                boolChange = False
                ' If DefaultValue does not parse, _NumericValue keeps its previous value, while
                ' TryParse leaves _DefaultNumericValue at 0.
                If Decimal.TryParse(_DefaultValue, _DefaultNumericValue) Then _NumericValue = _DefaultNumericValue

                Me.FillTextBoxWithNumericValue()
                Me.Validate()
            Else
                Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reset and ShouldSerialize methods named after a property are the designer's convention for
    ''' resetting and persisting it; this reset restores only the field and leaves TextAlign and the
    ''' text untouched.
    ''' </summary>
    Public Sub ResetInputType()
        Me._InputType = enumInputType.ControlTypeString
    End Sub

    Public Function ShouldSerializeInputType() As Boolean
        Return (_InputType <> enumInputType.ControlTypeString)
    End Function

    Private _ErrorProvider As New ErrorProvider
    Private _IsCanBeEmpty As Boolean = True
    <System.ComponentModel.Category("GALDALIA Properties"), System.ComponentModel.Description("Может ли поле быть не задано")> _
    Public Property IsCanBeEmpty() As Boolean
        Get
            Return _IsCanBeEmpty
        End Get
        Set(ByVal Value As Boolean)
            ' Revalidates at once, so making the field required turns an empty box into the error
            ' colour without waiting for an edit.
            _IsCanBeEmpty = Value
            Me.Validate()
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Written by each validation step; Validate and the Validating handler read it between steps
    ''' to decide whether the pattern, range and AdditionalValidation checks still run.
    ''' </summary>
    Private _IsValid As Boolean = True
    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Соответствует ли значение установленным правилам")> _
    Public Property IsValid() As Boolean
        Get
            Return _IsValid
        End Get
        Set(ByVal Value As Boolean)
            _IsValid = Value
        End Set
    End Property
    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.DefaultValue(""), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("Водяной знак")> _
    Private _WaterMark As String = ""
    Public Property WaterMark() As String
        Get
            Return _WaterMark
        End Get
        Set(ByVal Value As String)
            ' Nothing is stored as an empty string, so the getter never returns Nothing.
            If Value Is Nothing Then
                _WaterMark = String.Empty
            Else
                _WaterMark = Value
            End If

            ' The cue text is handed to CueProvider.SetCue on every assignment, including an empty
            ' one.
            CueProvider.SetCue(Me, _WaterMark)
        End Set
    End Property

#End Region

#Region "  GALDALIA Numeric Input Properties"

    Private _WithDecimals As Boolean = True
    <System.ComponentModel.Description("присутствие десятичной точки"), System.ComponentModel.DefaultValue(True), System.ComponentModel.Category("GALDALIA Numeric Input")> _
    Public Property WithDecimals() As Boolean
        Get
            Return _WithDecimals
        End Get
        Set(ByVal Value As Boolean)
            _WithDecimals = Value
        End Set
    End Property

    Private _WithNegative As Boolean = False
    <System.ComponentModel.Description("присутствие минуса"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Category("GALDALIA Numeric Input")> _
    Public Property WithNegative() As Boolean
        Get
            Return _WithNegative
        End Get
        Set(ByVal Value As Boolean)
            _WithNegative = Value
        End Set
    End Property

    Private _DefaultNumericValue As Decimal
    ''' <summary>
    ''' Kept as text because it feeds both the text box and Decimal.TryParse; _DefaultNumericValue
    ''' holds its parsed form.
    ''' </summary>
    Private _DefaultValue As String = ""
    <System.ComponentModel.Category("GALDALIA Numeric Input"), System.ComponentModel.DefaultValue(""), System.ComponentModel.Localizable(True), System.ComponentModel.Description("значение по умолчанию")> _
    Public Property DefaultValue() As String
        Get
            Return _DefaultValue
        End Get
        Set(ByVal value As String)
            _DefaultValue = value
            ' In string mode the default is only stored; it is first applied when InputType is
            ' later set to numeric.
            If _InputType <> enumInputType.ControlTypeNumeric Then Return
            ' Parsing uses the current culture; on a non-numeric string TryParse leaves
            ' _DefaultNumericValue at 0, so a default of "abc" acts as 0.
            Decimal.TryParse(_DefaultValue, _DefaultNumericValue)

            boolChange = True
            ' The default is applied only to an empty box, so a value already typed or set is not
            ' overwritten.
            If Me.TextLength = 0 Then
                _NumericValue = _DefaultNumericValue
                Me.FillTextBoxWithNumericValue()
            End If
            Me.Invalidate()
            Me.Validate()
            boolChange = False

            Me.Invalidate()
        End Set
    End Property

    Private _InputFormat As String = ""
    Private _InputOriginalFormat As String = ""
    <System.ComponentModel.Category("GALDALIA Numeric Input"), System.ComponentModel.Description("формат введенного значения например:{0:#0.00###} либо #0.00###")> _
    Public Property InputFormat() As String
        Get
            Return _InputOriginalFormat
        End Get
        Set(ByVal value As String)
            ' Both forms end as a composite format: "#0.00###" is stored as "{0:#0.00###}", while
            ' "{0:#0.00###}" is stored as given; the getter returns the text exactly as it was
            ' assigned.
            If value.Contains("{") Then
                '"{0:#0.00###}"
                _InputFormat = value
            Else
                '"#0.00###"
                _InputFormat = "{0:" & value & "}"
            End If
            _InputOriginalFormat = value
            FillTextBoxWithNumericValue()
            Validate()
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region "  GALDALIA String Input Properties"

    Public Enum enumStringInputValidation
        None
        Custom
        Email
        URL
        UNC
        NoValidation = None
        EmailValidation = Email
        All = None
        AllChar = None
        AllCharacters = None
        allowAll = None
        AZaz_ = None
        basicText = None
        [Default] = None
        FirstUpperLaterLower = None
        FreeText = None
        IgnoreInput = None
        No = None
        NoCheck = None
        NoChecking = None
        NoLimitation = None
        NonEmptyString = None
        NotEmpty = None
        sivNone = None
        StringNoValidation = None
        [Text] = None
        UseField = None
        Visos_raides = None
    End Enum

    Private _StringInputValidation As enumStringInputValidation = enumStringInputValidation.None
    Private _StringInputValidationCustomPattern As String = ""
    <System.ComponentModel.Category("GALDALIA String Input"), _
    System.ComponentModel.Description("Validation Type")> _
    Public Property StringInputValidation() As enumStringInputValidation
        Get
            Return _StringInputValidation
        End Get
        Set(ByVal value As enumStringInputValidation)
            _StringInputValidation = value
        End Set
    End Property

    <System.ComponentModel.Category("GALDALIA String Input"), _
    System.ComponentModel.Description("Validation Pattern (RegEx)")> _
    Public Property StringInputValidationCustomPattern() As String
        Get
            Return _StringInputValidationCustomPattern
        End Get
        Set(ByVal value As String)
            _StringInputValidationCustomPattern = value
        End Set
    End Property

#End Region

#Region "  GALDALIA Numeric Input Value Range"

    Private _RangeMin As Decimal = 0
    <System.ComponentModel.Description("Минимальное значение из диапазона"), System.ComponentModel.Category("GALDALIA Numeric Input")> _
    Public Property RangeMin() As Decimal
        Get
            Return _RangeMin
        End Get
        Set(ByVal value As Decimal)
            _RangeMin = value
            ' This goes through the RangeMax property, so RangeMax also reformats and revalidates;
            ' e.g. with min 0 and max 10, setting RangeMin to 20 moves max to 20 as well.
            If _RangeMin > _RangeMax Then
                Me.RangeMax = Me.RangeMin
            End If
            Me.FillTextBoxWithNumericValue()
            Me.Validate()
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' After either range setter finishes, RangeMin is never greater than RangeMax. Neither setter
    ''' clamps _NumericValue; Validate only flags a value outside the range, and clamping happens in
    ''' the Validating handler.
    ''' </summary>
    Private _RangeMax As Decimal = 99999999999999D
    <System.ComponentModel.Description("Мaксимальное значение из диапазона"), System.ComponentModel.Category("GALDALIA Numeric Input")> _
    Public Property RangeMax() As Decimal
        Get
            Return _RangeMax
        End Get
        Set(ByVal value As Decimal)
            _RangeMax = value
            ' The field is written directly, so RangeMin's setter does not run; e.g. with min 5,
            ' setting RangeMax to 2 leaves both at 2.
            If _RangeMax < _RangeMin Then
                _RangeMin = _RangeMax
            End If
            FillTextBoxWithNumericValue()
            Validate()
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region "  GALDALIA Numeric Input Value"

    ''' <summary>
    ''' The numeric value in numeric mode. It is kept in step with the text by parsing on validation
    ''' and, when an InputFormat is set, rounded to the displayed precision by
    ''' FillTextBoxWithNumericValue.
    ''' </summary>
    Private _NumericValue As Decimal
    <System.ComponentModel.Category("GALDALIA Numeric Input"), _
    System.ComponentModel.Description("Цифровое значение "), _
    System.ComponentModel.Browsable(False)> _
    Public Property NumericValue() As Decimal
        Get
            Return _NumericValue
        End Get
        Set(ByVal value As Decimal)
            ' In string mode the number is stored but never shown or validated.
            _NumericValue = value
            If Me.InputType = enumInputType.ControlTypeString Then
                Return
            End If
            boolChange = True
            ' Here the value is only range-checked, not clamped, so an out-of-range assignment is
            ' displayed as given and gets the range error tooltip.
            ValidateAllNumericType(True)

            FillTextBoxWithNumericValue()
            ValidateAllTypes()
            SetValidationErrors()
            boolChange = False
            Me.Invalidate()
        End Set
    End Property

#End Region

#Region "  Private subs"

    ''' <summary>
    ''' Selects the whole text on entry so typing replaces it; read-only boxes and the designer are
    ''' left alone.
    ''' </summary>
    Private Sub BCTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        If Not Me.DesignMode Then 'если это не редактор и этот бокс не только для чтения, то
            If Me.ReadOnly Then Return
            Me.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Only numeric mode filters keys; string mode accepts every character.
    ''' </summary>
    Private Sub BCTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case _InputType
            Case enumInputType.ControlTypeNumeric
                e.Handled = Not CheckKeyPress(Asc(e.KeyChar), Me.Text)
                ' An accepted comma or period is replaced by the first character of the current
                ' culture's decimal separator, so in a culture that uses "," typing "." inserts
                ' ",".
                If Not e.Handled AndAlso (e.KeyChar = ","c OrElse e.KeyChar = "."c) Then e.KeyChar = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator.Chars(0)
        End Select
    End Sub
    ''' <summary>
    ''' Takes the character code from Asc and decides whether that key may be typed, given the
    ''' current text.
    ''' </summary>
    Private Function CheckKeyPress(ByVal KeyCode As Object, ByVal strText As String) As Boolean
        Dim WholeNumber As Boolean = False
        Dim Negative As Boolean = False
        Dim decimals As Boolean = False

        ' Backspace is the only control character let through; other control characters, such as
        ' clipboard shortcuts, are rejected.
        If KeyCode = Keys.Back Then Return True
        ' Keys.D0 to Keys.D9 have the same codes as the characters '0' to '9', so this accepts
        ' plain digits.
        WholeNumber = If(KeyCode < Keys.D0 OrElse KeyCode > Keys.D9, False, True)
        If _WithNegative Then
            ' Code 45 is '-'; it is allowed only when WithNegative is on and the text holds no
            ' minus yet. The check reads the whole current text, not what would remain after
            ' replacing a selection, and does not look at the caret position.
            Negative = If(KeyCode <> 45 OrElse strText.IndexOf("-") >= 0, False, True)
        End If
        If _WithDecimals Then
            ' Codes 44 and 46 are ',' and '.'; either is allowed once, and only while the text
            ' contains neither.
            If KeyCode = 44 OrElse KeyCode = 46 Then
                If strText.IndexOf(",") < 0 AndAlso strText.IndexOf(".") < 0 Then
                    decimals = True
                Else
                    decimals = False
                End If
            End If
        End If
        If Not (WholeNumber Or Negative Or decimals) Then Return False
        Return True
    End Function

    Private Sub BCTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' Clearing the flag makes the next MouseUp after focus returns select all the text again.
        boolOneTimeSelected = False
    End Sub

    Private Sub BCTextBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If Me.DesignMode Then Return 'если это не редактор, то
        ' Drag-out is offered only from a read-only box, with the left button held, and a Tag of
        ' at least 9 characters. The drag starts only once the pointer leaves the box's client
        ' area.
        If Me.ReadOnly AndAlso (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then 'если щелчок левой кнопкой мышки
            If Me.Tag Is Nothing Then Return
            If Me.Tag.ToString.Length < 9 Then Return
            If Me.ClientRectangle.Contains(e.X, e.Y) Then Return
            Try
                ' The Tag text is offered as a copy-only drag payload; any exception from the drag
                ' is discarded.
                Me.DoDragDrop(Me.Tag.ToString, DragDropEffects.Copy) 'поместить в структуру drag-drop
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Set after the first MouseUp selects all, so later clicks in the same focus session place the
    ''' caret normally.
    ''' </summary>
    Private boolOneTimeSelected As Boolean
    Private Sub BCTextBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If Me.DesignMode Then Return
        If Not Me.ReadOnly AndAlso Not boolOneTimeSelected Then
            Me.SelectAll()
            boolOneTimeSelected = True
        End If
    End Sub

    ''' <summary>
    ''' Re-runs the range check, formatting and error display so the background switches between the
    ''' read-only and editable colours.
    ''' </summary>
    Private Sub BCTextBox_ReadOnlyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReadOnlyChanged
        boolChange = True

        ValidateAllNumericType(True)

        FillTextBoxWithNumericValue()
        SetValidationErrors()

        boolChange = False
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' User edits validate on each keystroke; writes made while boolChange is set are skipped.
    ''' </summary>
    Private Sub BCTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        If Not boolChange Then Me.Validate()
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the box. It returns early for read-only boxes and never sets
    ''' e.Cancel, so focus can still leave while the value is invalid.
    ''' </summary>
    Private Sub BCTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        If Not boolChange Then
            If Me.ReadOnly Then Return
            ResetValidationErrors()
            ValidateAllTypes()
            ' Pattern checks apply only to string mode, and only when the box is not already
            ' invalid for being empty.
            If IsValid AndAlso _InputType <> enumInputType.ControlTypeNumeric AndAlso StringInputValidation <> enumStringInputValidation.None Then
                ValidateStringPattern()
            End If
            ' String mode, or any value already invalid, stops here with its errors shown; this
            ' path does not raise AdditionalValidation.
            If _InputType <> enumInputType.ControlTypeNumeric OrElse Not IsValid Then
                SetValidationErrors()
                Return
            End If

            ' Text that is empty or does not parse falls back to DefaultValue, then to RangeMin.
            ParseTextBoxForNumericValue()

            ' Clamps into the range; e.g. with RangeMax 100 and text "250", the value becomes 100
            ' and the range flag is cleared, so no range error is shown.
            ValidateAllNumericType()
            boolChange = True
            ValidateAllNumericType()
            SetValidationErrors()

            ' Rewrites the text from the clamped value; with format "{0:#0.00}" the "250" above
            ' becomes "100.00".
            FillTextBoxWithNumericValue()
            boolChange = False
            ValidateAdditionally()
        End If
    End Sub

    Private Sub ParseTextBoxForNumericValue()
        If _InputType <> enumInputType.ControlTypeNumeric Then Return
        ' A failed TryParse writes 0 into _NumericValue before the fallbacks run. E.g. text "abc"
        ' with DefaultValue "5" gives 5; if DefaultValue does not parse either, the value is
        ' RangeMin.
        If Me.Text.Length = 0 OrElse Not Decimal.TryParse(Me.Text, _NumericValue) Then
            If Not Decimal.TryParse(_DefaultValue, _NumericValue) Then
                _NumericValue = _RangeMin
            End If
        End If
    End Sub
    ''' <summary>
    ''' Renders _NumericValue into the text; it finishes with boolChange False even when the caller
    ''' had set it, so the caller's later steps run unsuppressed.
    ''' </summary>
    Private Sub FillTextBoxWithNumericValue()
        If Me._InputType <> enumInputType.ControlTypeNumeric Then Return
        ' An empty optional box with value 0 stays empty instead of showing "0".
        If Me.TextLength = 0 AndAlso Me.IsCanBeEmpty AndAlso _NumericValue = 0 Then Return
        boolChange = True
        If _InputFormat.Length = 0 Then
            Me.Text = _NumericValue.ToString()
            boolChange = False
            Return
        End If

        Try
            ' Formatting and then parsing back rounds the stored value to the displayed precision;
            ' e.g. 1.23456 with "{0:#0.00}" shows "1.23" and _NumericValue becomes 1.23. A format
            ' exception leaves the text and value unchanged.
            Me.Text = String.Format(_InputFormat, _NumericValue)
            Dim parsedValue As Decimal
            If Decimal.TryParse(Me.Text, parsedValue) Then _NumericValue = parsedValue
        Catch ex As Exception
        End Try
        boolChange = False
    End Sub

#End Region

#Region "  Validation"

    ''' <summary>
    ''' Runs on every user edit. Unlike the Validating handler, it only flags an out-of-range number
    ''' without clamping or rewriting the text, it also runs for read-only boxes, and it raises
    ''' AdditionalValidation on the string path too.
    ''' </summary>
    Public Shadows Sub Validate()
        ResetValidationErrors()
        ValidateAllTypes()
        If IsValid AndAlso _InputType <> enumInputType.ControlTypeNumeric AndAlso StringInputValidation <> enumStringInputValidation.None Then ValidateStringPattern()
        If _InputType <> enumInputType.ControlTypeNumeric OrElse Not IsValid Then
            SetValidationErrors()
            ValidateAdditionally()
            Return
        End If
        ' The flag is set while the text is parsed and range-checked, then cleared before
        ' ValidateAdditionally, so the event can still fire.
        boolChange = True
        ParseTextBoxForNumericValue()
        ValidateAllNumericType(True)
        boolChange = False

        SetValidationErrors()
        ValidateAdditionally()
    End Sub

    ''' <summary>
    ''' The handler receives args that start as valid with an empty message, so a handler that does
    ''' nothing leaves the value accepted.
    ''' </summary>
    Private Sub ValidateAdditionally()
        If IsValid And Not boolChange Then
            Dim args As New AdditionalValidationEventArgs
            With args
                .IsValid = True
                .ErrMessage = String.Empty
            End With
            RaiseEvent AdditionalValidation(Me, args)
            IsValid = args.IsValid
            If Not IsValid Then
                ' The handler's own message is preferred; an empty message falls back to the
                ' generic error resource.
                Dim ValidationErrorDescription As String = My.Resources.conToolTip_Error
                If args.ErrMessage.Length > 0 Then ValidationErrorDescription = args.ErrMessage
                SetUptError(ValidationErrorDescription)
            End If
        End If
    End Sub

    Private Const regExPatternEmail As String = "^[a-zA-Z0-9._%+-]+@[a-zA-Z0-9.-]+\.[a-zA-Z]{2,4}$"
    Private Const regExPatternURL As String = "^(ht|f|sf)tp(s?)\:\/\/[0-9a-zA-Z]([-.\w]*[0-9a-zA-Z])*(:(0-9)*)*(\/?)([a-zA-Z0-9\-\.\?\,\'\/\\\+&amp;%\$#_]*)?$"
    Private Const regExPatternUNC As String = "^(?:[a-zA-Z]\:(\\|\/)|file\:\/\/|\\\\|\.(\/|\\))([^\\\/\:\*\?\<\>\""\|]+(\\|\/){0,1})+$"
    ''' <summary>
    ''' Checks the text against the pattern for the selected StringInputValidation. Callers skip it
    ''' for None, so the final Else branch serves Email.
    ''' </summary>
    Private Function ValidateStringPattern() As Boolean
        ' An empty optional box passes without any pattern check.
        If Me.IsCanBeEmpty AndAlso Me.Text.Length = 0 Then Return True
        Dim regExPattern As String
        If StringInputValidation = enumStringInputValidation.Custom Then
            regExPattern = StringInputValidationCustomPattern
        ElseIf StringInputValidation = enumStringInputValidation.URL Then
            regExPattern = regExPatternURL
        ElseIf StringInputValidation = enumStringInputValidation.UNC Then
            regExPattern = regExPatternUNC
        Else
            regExPattern = regExPatternEmail
        End If

        Dim M As Match
        M = Regex.Match(Me.Text, regExPattern)

        If M.Success Then
            Return True
        End If

        ' ERROR - was not a match
        boolErrorEmptyField = True ' (using a generic/open term "EmptyField" to mean the field's value is not valid data)
        ' Reusing the empty-field flag makes SetValidationErrors show the required-field tooltip
        ' for a pattern mismatch as well.
        IsValid = False
        Return False
    End Function

    Public Const ErrorWidth As Short = 22
    Private boolRangeError As Boolean = False
    ''' <summary>
    ''' Does nothing in string mode. With OnlyValidate it sets boolRangeError True when the value
    ''' lies outside RangeMin..RangeMax and returns that flag. Otherwise it moves the value to the
    ''' nearest bound, e.g. -5 with range 0..100 becomes 0, and clears the flag.
    ''' </summary>
    Private Function ValidateAllNumericType(Optional ByVal OnlyValidate As Boolean = False) As Boolean
        '----------------------------------------------------------------------------
        'FUNCTION:  ValidateAllNumericType
        '----------------------------------------------------------------------------
        'INPUTS:    [OnlyValidate] - делать ли только валидацию или держать значение в рамках Rangе
        '
        'RETURNS:   validation success
        '               True - value is within range
        '               False - value outside range
        '
        '----------------------------------------------------------------------------
        If _InputType <> enumInputType.ControlTypeNumeric Then Return True

        If OnlyValidate Then
            boolRangeError = If(_NumericValue > _RangeMax OrElse _NumericValue < _RangeMin, True, False)
            Return boolRangeError
        End If

        If _NumericValue > _RangeMax Then
            boolRangeError = False
            _NumericValue = _RangeMax
        End If

        If _NumericValue < _RangeMin Then
            boolRangeError = False
            _NumericValue = _RangeMin
        End If
    End Function

    Private errorToolTip As New ToolTip
    ''' <summary>
    ''' Turns the two error flags into IsValid and the visual state. A valid box gets the standard
    ''' Window or read-only Control background and loses its tooltips. The empty-field error takes
    ''' precedence over the range error.
    ''' </summary>
    Private Sub SetValidationErrors()
        IsValid = Not ((boolRangeError Or boolErrorEmptyField))
        If IsValid Then
            If Me.ReadOnly Then
                Me.BackColor = SystemColors.Control
            Else
                Me.BackColor = SystemColors.Window
            End If
            errorToolTip.RemoveAll()
        Else
            If boolErrorEmptyField Then
                Me.BackColor = ErrorColor
                SetUptError(My.Resources.conToolTip_RequiredField)
            Else
                If boolRangeError Then
                    SetUptError(My.Resources.conToolTip_Range)
                End If
            End If
        End If
    End Sub

    Dim ErrorColor As Color = Color.FromArgb(255, 192, 192)
    ''' <summary>
    ''' Shared by SetValidationErrors and ValidateAdditionally; it paints the error background and
    ''' shows the message as the box's tooltip.
    ''' </summary>
    Private Sub SetUptError(ByVal ErrorDescription As String)
        Me.BackColor = ErrorColor
        errorToolTip.SetToolTip(Me, ErrorDescription)
    End Sub

    ''' <summary>
    ''' Set by ValidateAllTypes for an empty required box and by ValidateStringPattern for a
    ''' mismatch; cleared by ResetValidationErrors.
    ''' </summary>
    Private boolErrorEmptyField As Object
    ''' <summary>
    ''' Marks an error only when the text is empty and IsCanBeEmpty is False; IsValid mirrors that
    ''' result.
    ''' </summary>
    Private Sub ValidateAllTypes()
        'Trap for Empty
        boolErrorEmptyField = If((Me.Text.Length <> 0 OrElse Me.IsCanBeEmpty), False, True)

        IsValid = Not boolErrorEmptyField
    End Sub

    ''' <summary>
    ''' Called first in each validation pass so flags left over from the previous pass cannot leak
    ''' into this one.
    ''' </summary>
    Private Sub ResetValidationErrors()
        boolErrorEmptyField = False
        boolRangeError = False
        IsValid = True
    End Sub

    ''' <summary>
    ''' Passed to AdditionalValidation handlers; the caller reads IsValid back and uses ErrMessage
    ''' as the tooltip when it is non-empty.
    ''' </summary>
    Public Class AdditionalValidationEventArgs
        Inherits EventArgs
        Public Property IsValid() As Boolean
        Public Property ErrMessage() As String
    End Class
#End Region

End Class
