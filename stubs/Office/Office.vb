' Stand-in for the Office command bars (Microsoft.Office.Core, office.dll) that the program's Word and
' Excel hosts read, switch off and add their "insert tags" menus to. There is no Office window here, so
' no one clicks them: Execute raises a button's Click as a click would.

''' <summary>Reads an optional automation argument (Nothing, Missing, a number, an enum or a Boolean).</summary>
Friend Module OfficeArguments
    Friend Function Num(value As Object, [default] As Integer) As Integer
        If value Is Nothing OrElse TypeOf value Is Reflection.Missing OrElse Not IsNumeric(value) Then Return [default]
        Return CInt(value)
    End Function
End Module

Namespace Microsoft.Office.Core
    Public Enum MsoControlType
        msoControlButton = 1
        msoControlPopup = 10
        msoControlButtonPopup = 12
    End Enum

    Public Class CommandBars
        Private ReadOnly Bars As New List(Of CommandBar)
        Public Property AdaptiveMenus As Boolean
        ''' <summary>The named bars; "Standard" gets two buttons, as the hosts switch off its first two.</summary>
        Friend Sub New(ParamArray names() As String)
            For Each name In names
                Dim bar As New CommandBar With {.Name = name}
                If name = "Standard" Then bar.Controls.Add() : bar.Controls.Add()
                Bars.Add(bar)
            Next
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Bars.Count
            End Get
        End Property
        ''' <summary>A bar by its number (from 1) or by its name, in any case.</summary>
        Default Public ReadOnly Property Item(Index As Object) As CommandBar
            Get
                If TypeOf Index Is String Then Return Bars.First(Function(b) String.Equals(b.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return Bars(CInt(Index) - 1)
            End Get
        End Property
    End Class

    Public Class CommandBar
        Public Property Name As String
        Public Property Enabled As Boolean = True
        Public ReadOnly Property Controls As New CommandBarControls
        ''' <summary>The first control with the given Tag.</summary>
        Public Function FindControl(Optional [Type] As Object = Nothing, Optional Id As Object = Nothing, Optional Tag As Object = Nothing, Optional Visible As Object = Nothing, Optional Recursive As Object = Nothing) As CommandBarControl
            Return Controls.Items.FirstOrDefault(Function(c) TypeOf Tag Is String AndAlso c.Tag = CStr(Tag))
        End Function
    End Class

    Public Class CommandBarControls
        Friend ReadOnly Items As New List(Of CommandBarControl)
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As CommandBarControl
            Get
                Return Items(CInt(Index) - 1)
            End Get
        End Property
        ''' <summary>A popup for the popup types, else a button; placed before the Before-th control (from 1), else last.</summary>
        Public Function Add(Optional [Type] As Object = Nothing, Optional Id As Object = Nothing, Optional Parameter As Object = Nothing, Optional Before As Object = Nothing, Optional Temporary As Object = Nothing) As CommandBarControl
            Dim control As CommandBarControl
            Select Case Num([Type], MsoControlType.msoControlButton)
                Case MsoControlType.msoControlPopup, MsoControlType.msoControlButtonPopup
                    control = New CommandBarPopup
                Case Else
                    control = New CommandBarButton
            End Select
            control.Owner = Me
            Dim at = Num(Before, Items.Count + 1) - 1
            Items.Insert(If(at < 0 OrElse at > Items.Count, Items.Count, at), control)
            Return control
        End Function
    End Class

    Public Class CommandBarControl
        Friend Owner As CommandBarControls
        Public Property Caption As String = ""
        Public Property Tag As String = ""
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property BeginGroup As Boolean
        Public Sub Delete(Optional Temporary As Object = Nothing)
            Owner?.Items.Remove(Me)
        End Sub
        Public Overridable Sub Execute()
        End Sub
    End Class

    Public Class CommandBarPopup
        Inherits CommandBarControl
        Public ReadOnly Property Controls As New CommandBarControls
    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl
        Public Event Click(Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        Public Overrides Sub Execute()
            Dim cancel As Boolean
            RaiseEvent Click(Me, cancel)
        End Sub
    End Class
End Namespace
