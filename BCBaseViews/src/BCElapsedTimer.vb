' Shows a running "label hh:mm:ss" readout and can lock the other controls of a container while a
' long operation runs. A System.Timers.Timer ticks every 100 ms on a pool thread, and each tick
' recomputes the time since StartTime and marshals the label update to the UI thread.
' StartTimerWithDisabling records which container to lock and which control to keep usable, then
' starts the timer; StopTimer undoes the lock, so the two calls go in pairs. A paused stop lets
' the next StartTimer resume instead of starting again from zero.
Option Strict On
Option Explicit On

Imports System.Collections.ObjectModel
Imports System.ComponentModel

Public Class BCElapsedTimer
    Inherits System.Windows.Forms.UserControl

#Region "Private Members"

    Private WithEvents ElapsedTimer As New System.Timers.Timer(100)
    ''' <summary>
    ''' Moved forward by each pause's length on resume, so Now minus StartTime leaves out paused
    ''' time.
    ''' </summary>
    Private StartTime As Date = Now
    Private _ElapsedTime As Integer = 0
    Private _EmptyInRunTime As Boolean = True
    Private _LabelText As String = My.Resources.con_ElapsedTime
    Private boolPaused As Boolean = False
    Private PauseStart As Date
    Private _IsActive As Boolean = False
    Private _ExcludeControl As Control
    Private _ParentControl As Control
    ''' <summary>
    ''' Controls that were already disabled when locking began; unlocking disables them again so
    ''' they do not come back enabled.
    ''' </summary>
    Private colDisabledControls As New Collection(Of Control)

#End Region

#Region "Properties"

    <Browsable(False)> _
    Public Property ElapsedTime() As Integer
        Get
            Return _ElapsedTime
        End Get
        Set(value As Integer)
            _ElapsedTime = value
        End Set
    End Property
    Public Property EmptyInRunTime() As Boolean
        Get
            Return _EmptyInRunTime
        End Get
        Set(value As Boolean)
            _EmptyInRunTime = value
        End Set
    End Property
    <Localizable(True)> _
    Public Property LabelText() As String
        Get
            Return _LabelText
        End Get
        Set(value As String)
            _LabelText = value
            ' A Nothing text is stored, but the label keeps its old text.
            If value Is Nothing Then
                Exit Property
            End If
            lblElapsedTime.Text = String.Format("{0} 00:00:00", _LabelText)
            Invalidate()
        End Set
    End Property
    Public Property IsActive() As Boolean
        Get
            Return _IsActive
        End Get
        Set(value As Boolean)
            _IsActive = value
        End Set
    End Property

#End Region

#Region "Events"

    Private Sub ElapsedTimer_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles ElapsedTimer.Elapsed
        FillElapsedTime()
    End Sub

    Public Sub StartTimer()
        ' Resuming after StopTimer(True): 10 s counted, then 30 s paused, shifts StartTime by 30
        ' s, so the readout goes on from 10 s, not 40 s.
        If boolPaused Then
            StartTime += Now.Subtract(PauseStart)
        Else
            StartTime = Now
        End If
        ElapsedTimer.Start()
    End Sub
    Public Sub StartTimerWithDisabling(Optional CancelButton As Control = Nothing, Optional ParentControl As Control = Nothing)
        If ParentControl Is Nothing Then
            ParentControl = Parent
        End If
        _ExcludeControl = CancelButton
        _ParentControl = ParentControl
        EnableControlsForParent(False)
        IsActive = True
        StartTimer()
    End Sub
    Private Sub EnableControlsForParent(boolEnable As Boolean)
        If _ParentControl Is Nothing Then
            Return
        End If
        ' StopTimer may run off the UI thread; the delegate reruns this method on the control's
        ' thread.
        If lblElapsedTime.InvokeRequired Then
            Dim d As New dEnableControlsForParent(AddressOf EnableControlsForParent)
            Invoke(d, New Object() {boolEnable})
        Else

            If boolEnable Then
                ' The cursor is set on Parent, not on _ParentControl, so it lands on the immediate
                ' parent even when another container was passed in.
                Parent.Cursor = Cursors.Default
            Else
                Parent.Cursor = Cursors.WaitCursor
            End If

            'Lock Controls
            For Each c As Control In _ParentControl.Controls
                If Not boolEnable AndAlso c.Enabled = False Then
                    colDisabledControls.Add(c)
                End If
                ' The excluded control and this timer skip the enable/disable branch and fall
                ' through, staying enabled with a normal cursor so the readout and the cancel
                ' control keep working.
                If _ExcludeControl IsNot Nothing AndAlso c Is _ExcludeControl Then
                ElseIf c IsNot Me Then
                    c.Enabled = boolEnable
                    Continue For
                End If
                c.Enabled = True
                c.Cursor = Cursors.Default
            Next
            'Unlock Controls
            If boolEnable Then
                For Each c In colDisabledControls
                    c.Enabled = False
                Next
                colDisabledControls.Clear()
                _ExcludeControl = Nothing
                _ParentControl = Nothing
            End If
            ' Only a lock reaches here with a control still set, because unlock has just cleared
            ' it.
            If _ExcludeControl IsNot Nothing Then
                _ExcludeControl.Enabled = Not boolEnable
            End If
        End If
    End Sub
    Private Delegate Sub dEnableControlsForParent(boolEnable As Boolean)
    Public Sub StopTimer(Optional ByVal Pause As Boolean = False)
        ' A plain stop clears the paused flag, so the next StartTimer counts from zero.
        boolPaused = Pause
        If Pause Then
            PauseStart = Now
        End If
        IsActive = False
        ElapsedTimer.Stop()
        EnableControlsForParent(True)
        ' The last fill after stopping shows the exact final time, not the time at the last 100 ms
        ' tick.
        FillElapsedTime()
    End Sub
    Private Sub FillElapsedTime()
        Dim CurrentTime As Date = Now
        Dim Elapsed = CurrentTime.Subtract(StartTime)
        ' Rounded whole minutes: 1 h 2 min 45 s gives 60 + 2 + 0.75 = 62.75, which CInt rounds to
        ' 63. Only the Hours component is read, so whole days are not added.
        ElapsedTime = CInt(Elapsed.Hours * 60 + Elapsed.Minutes + Elapsed.Seconds / 60)
        ' Elapsed fires on a pool thread, and Invoke reruns this method on the UI thread, which
        ' recomputes the time and writes the label.
        If lblElapsedTime.InvokeRequired Then
            Dim d As New dFillElapsedTime(AddressOf FillElapsedTime)
            Invoke(d)
        Else
            lblElapsedTime.Text = String.Format("{3} {0:00}:{1:00}:{2:00}", Elapsed.Hours, Elapsed.Minutes, Elapsed.Seconds, _LabelText)
        End If
    End Sub
    Private Delegate Sub dFillElapsedTime()
    Private Sub BCElapsedTimer_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not DesignMode Then
            If EmptyInRunTime Then lblElapsedTime.Text = String.Empty
        End If
    End Sub

    Private Sub BCElapsedTimer_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Pins the control at 16 px, whatever height the designer or layout sets.
        Height = 16
    End Sub

#End Region


End Class
