' Combines a label and a BCTextBox into one composite control. Most properties pass straight
' through to the inner BCTextBox, while the label text and the left margin drive the layout worked
' out in ForceResize. Text changes in the inner box re-run that layout and are raised as
' ValueChanged, except while the boolChange flag is set during InputFormat's default refresh.
' Double clicks on the control, the label or the box all surface as TextBoxDoubleClick. The
' CueProvider module sends cue-banner window messages to text boxes and combo boxes.
Option Strict On
Option Explicit On

Imports System.Windows.Forms

<DebuggerStepThrough()> _
Public Class BCTextBoxWithLabel

#Region " Public Events "
    ''' <summary>
    ''' Raised from BCTextBox_TextChanged after the layout is refreshed, with the inner box as
    ''' sender; it is not raised for text changes made while boolChange is set.
    ''' </summary>
    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' The sender is whichever part was clicked (this control, the label or the inner box), so
    ''' handlers should not assume it is a BCTextBox.
    ''' </summary>
    Public Event TextBoxDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
#End Region
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.ComponentModel.Description("Текст даты"), _
    System.ComponentModel.Category("BC Properties"), _
    System.ComponentModel.Localizable(True)> _
    Public Property LabelText() As String
        Get
            Return lbl.Text
        End Get
        Set(ByVal Value As String)
            lbl.Text = Value
            ' The box position depends on the label, because ForceResize places the box 5 pixels
            ' past lbl.Right when no left margin is set.
            ForceResize()
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Description("Mаксимальная длинна текста"), _
    System.ComponentModel.Category("BC Properties")> _
    Public Property TextMaxLength() As Integer
        Get
            Return BCTextBox.MaxLength
        End Get
        Set(ByVal Value As Integer)
            BCTextBox.MaxLength = Value
        End Set
    End Property

    <System.ComponentModel.Description("TextBox"), _
    System.ComponentModel.Category("BC Properties")> _
    Public ReadOnly Property TextBox() As BCTextBox
        Get
            Return BCTextBox
        End Get
    End Property

    <System.ComponentModel.Category("BC Properties"), _
    System.ComponentModel.Description("Может ли поле быть не задано")> _
    Public Property IsCanBeEmpty() As Boolean
        Get
            Return BCTextBox.IsCanBeEmpty
        End Get
        Set(ByVal Value As Boolean)
            BCTextBox.IsCanBeEmpty = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Zero or a negative value means no fixed margin, and ForceResize then positions the box after
    ''' the label.
    ''' </summary>
    Private mvarLeftMarginTextBox As Integer = 0
    <System.ComponentModel.Description("Левый отступ TextBox"), _
    System.ComponentModel.Category("BC Properties"), _
    System.ComponentModel.Localizable(True)> _
    Public Property LeftMarginTextBox() As Integer
        Get
            LeftMarginTextBox = mvarLeftMarginTextBox
        End Get
        Set(ByVal Value As Integer)
            mvarLeftMarginTextBox = Value
            ForceResize()
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Description("ReadOnly TextBox"), _
    System.ComponentModel.Category("BC Properties")> _
    Public Property ReadOnlyTextBox() As Boolean
        Get
            Return BCTextBox.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            BCTextBox.ReadOnly = Value
            Me.Invalidate()
        End Set
    End Property


#Region "====== BC Properties: String Input ================================================================================================="
    <System.ComponentModel.Description("Validation Type"), _
    System.ComponentModel.Category("BC String Input")> _
    Public Property StringInputValidation() As BCTextBox.enumStringInputValidation
        Get
            Return BCTextBox.StringInputValidation
        End Get
        Set(ByVal Value As BCTextBox.enumStringInputValidation)
            BCTextBox.StringInputValidation = Value
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Description("Validation Pattern (RegEx)"), _
    System.ComponentModel.Category("BC String Input")> _
    Public Property StringInputValidationCustomPattern() As String
        Get
            Return BCTextBox.StringInputValidationCustomPattern
        End Get
        Set(ByVal Value As String)
            BCTextBox.StringInputValidationCustomPattern = Value
            Me.Invalidate()
        End Set
    End Property
#End Region


    <System.ComponentModel.Category("BC Properties"), _
    System.ComponentModel.Description("тип вводимых данных")> _
    Public Property InputType() As BCTextBox.enumInputType
        Get
            Return BCTextBox.InputType
        End Get
        Set(ByVal Value As BCTextBox.enumInputType)
            BCTextBox.InputType = Value
            Me.Invalidate()
        End Set
    End Property


#Region "====== BC Properties: Numeric Input ================================================================================================="
    <System.ComponentModel.Category("BC Numeric Input"), _
    System.ComponentModel.Description("присутствие десятичной точки")> _
    Public Property WithDecimals() As Boolean
        Get
            Return BCTextBox.WithDecimals
        End Get
        Set(ByVal Value As Boolean)
            BCTextBox.WithDecimals = Value
        End Set
    End Property

    <System.ComponentModel.Category("BC Numeric Input"), _
    System.ComponentModel.Description("присутствие минуса")> _
    Public Property WithNegative() As Boolean
        Get
            Return BCTextBox.WithNegative
        End Get
        Set(ByVal Value As Boolean)
            BCTextBox.WithNegative = Value
        End Set
    End Property


    <System.ComponentModel.Category("BC Numeric Input"), _
    System.ComponentModel.Description("значение по умолчанию")> _
    Public Property DefaultValue() As String
        Get
            Return BCTextBox.DefaultValue
        End Get
        Set(ByVal Value As String)
            ' Nothing is ignored. An empty string clears the default, and a non-empty value is
            ' stored only if Decimal.TryParse accepts it under the current culture. Any other
            ' input is dropped without an error.
            If Value IsNot Nothing Then
                Dim numval As Decimal
                If Value.Length = 0 OrElse Decimal.TryParse(Value, numval) Then
                    BCTextBox.DefaultValue = Value
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Цифровое значение "), _
    System.ComponentModel.Category("BC Numeric Input"), _
    System.ComponentModel.Browsable(False)> _
    Public Property NumericValue() As Decimal
        Get
            Return BCTextBox.NumericValue
        End Get
        Set(ByVal Value As Decimal)
            BCTextBox.NumericValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Set only around the DefaultValue reassignment in InputFormat, so that BCTextBox_TextChanged
    ''' returns early for any text change that reassignment causes.
    ''' </summary>
    Private boolChange As Boolean

    <System.ComponentModel.Category("BC Numeric Input"), _
    System.ComponentModel.Description("формат введенного значения например:{0:#0.00###}")> _
    Public Property InputFormat() As String
        Get
            Return BCTextBox.InputFormat
        End Get
        Set(ByVal Value As String)
            BCTextBox.InputFormat = Value
            ' Runs only when the box is empty and a default exists. The default is assigned back
            ' to itself so that whatever the inner box does on that assignment happens under the
            ' new format, without triggering a resize or ValueChanged.
            If BCTextBox.Text.Length = 0 AndAlso BCTextBox.DefaultValue.Length > 0 Then
                boolChange = True
                BCTextBox.DefaultValue = BCTextBox.DefaultValue
                boolChange = False
            End If
        End Set
    End Property

    <System.ComponentModel.Category("BC Numeric Input"), _
    System.ComponentModel.Description("Минимальное значение из диапазона")> _
    Public Property RangeMin() As Decimal
        Get
            Return BCTextBox.RangeMin
        End Get
        Set(ByVal Value As Decimal)
            BCTextBox.RangeMin = Value
        End Set
    End Property

    <System.ComponentModel.Category("BC Numeric Input"), _
    System.ComponentModel.Description("Мaксимальное значение из диапазона")> _
    Public Property RangeMax() As Decimal
        Get
            Return BCTextBox.RangeMax
        End Get
        Set(ByVal Value As Decimal)
            BCTextBox.RangeMax = Value
        End Set
    End Property
#End Region

    <System.ComponentModel.Category("BC Properties"), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("Соответствует ли значение установленным правилам")> _
    ReadOnly Property IsValid() As Boolean
        Get
            Return BCTextBox.IsValid
        End Get
    End Property

    Private Sub BCTextBoxWithLabel_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDoubleClick
        RaiseEvent TextBoxDoubleClick(sender, e)
    End Sub

    Private Sub BCDate_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ForceResize()
    End Sub

    ''' <summary>
    ''' The height always follows the inner box. The horizontal start is the fixed margin if one is
    ''' set, otherwise 5 pixels after the label when it has text, otherwise 0. The box then fills
    ''' the remaining width.
    ''' </summary>
    Private Sub ForceResize()
        Me.Height = Me.BCTextBox.Height
        If mvarLeftMarginTextBox > 0 Then
            Me.BCTextBox.Left = mvarLeftMarginTextBox
        ElseIf Me.lbl.Text.Length > 0 Then
            Me.BCTextBox.Left = Me.lbl.Right + 5
        Else
            Me.BCTextBox.Left = 0
        End If
        ' For example, with no margin, lbl.Right = 60 and Width = 200, Left is 65 and the box
        ' width is 200 - 65 - 1 = 134. With a margin of 80 the width is 119 and the label is
        ' ignored.
        Me.BCTextBox.Width = Me.Width - Me.BCTextBox.Left - 1
    End Sub

    Private Sub BCTextBox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BCTextBox.DoubleClick
        RaiseEvent TextBoxDoubleClick(sender, e)
    End Sub

    Private Sub BCTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BCTextBox.TextChanged
        ' While boolChange is set, both the re-layout and ValueChanged are skipped.
        If boolChange Then Exit Sub
        ' Any exception from ForceResize or from a ValueChanged handler is passed on to the
        ' caller.
        Try
            ForceResize()
            RaiseEvent ValueChanged(sender, e)
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    Private Sub lbl_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl.MouseDoubleClick
        RaiseEvent TextBoxDoubleClick(sender, e)
    End Sub
End Class

Module CueProvider

    Private Const EM_SETCUEBANNER_textbox As Integer = &H1501
    Private Const EM_SETCUEBANNER_Combobox As Integer = &H1703

    ''' <summary>
    ''' The cue text is marshalled as a wide string pointer in lParam, and the return value is not
    ''' used by either caller.
    ''' </summary>
    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As System.IntPtr, ByVal msg As Integer, ByVal wParam As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal lParam As String) As Integer

    Public Sub [SetCue](ByVal Ctrl As Control, ByVal cue As String)
        ' The text box message is the default. A ComboBox needs its own message, and any other
        ' control type gets the text box one.
        Dim msg As Integer = EM_SETCUEBANNER_textbox
        If TypeOf Ctrl Is ComboBox Then
            msg = EM_SETCUEBANNER_Combobox
        End If
        ' Reading Ctrl.Handle creates the window handle if it does not exist yet.
        SendMessage(Ctrl.Handle, msg, 0, cue)
    End Sub

    Public Sub [ClearCue](ByVal Ctrl As Control)
        Dim msg As Integer = EM_SETCUEBANNER_textbox
        If TypeOf Ctrl Is ComboBox Then
            msg = EM_SETCUEBANNER_Combobox
        End If
        ' Sending an empty string replaces the cue with nothing, which removes the banner.
        SendMessage(Ctrl.Handle, msg, 0, String.Empty)
    End Sub
End Module
