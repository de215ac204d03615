''' <summary>
''' DateTimePicker whose check box, ticked or cleared by a click, raises ValueChanged as .NET's does. Mono's picker
''' toggles Checked in its own MouseDown handler, inside OnMouseDown, and raises no ValueChanged; .NET's native control
''' has toggled it and raised ValueChanged before OnMouseDown, so there nothing changes here.
''' </summary>
Public Class BCDateTimePicker
    Inherits DateTimePicker

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Dim WasChecked As Boolean = Checked
        MyBase.OnMouseDown(e)
        If Checked <> WasChecked Then OnValueChanged(EventArgs.Empty)
    End Sub
End Class
