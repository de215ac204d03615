''' <summary>
''' DateTimePicker whose check box, ticked or cleared by a click, raises ValueChanged as .NET's does. Mono's picker
''' toggles Checked in its own MouseDown handler, inside OnMouseDown, and raises no ValueChanged; .NET's native control
''' has toggled it and raised ValueChanged before OnMouseDown, so there nothing changes here.
''' A date set through Value ticks the box, as .NET's does (the code sets a stored date and clears Checked after it
''' where the date is to stay open); Mono's Value leaves the box as it was.
''' </summary>
Public Class BCDateTimePicker
    Inherits DateTimePicker

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Dim WasChecked As Boolean = Checked
        MyBase.OnMouseDown(e)
        If Checked <> WasChecked Then MyBase.OnValueChanged(EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        If ShowCheckBox Then Checked = True
        MyBase.OnValueChanged(eventargs)
    End Sub
End Class
