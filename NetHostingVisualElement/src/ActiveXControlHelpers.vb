''' <summary>
''' The helper modules that the Interop UserControl template puts beside an ActiveX UserControl,
''' written from BCDesktop's calls. There is no COM here: the control is used as a plain .NET control.
''' </summary>
Friend Module ComRegistration

    ''' <summary>
    ''' Called by regasm through BCDesktop's ComRegisterFunction. Registering the class as an ActiveX
    ''' control (registry keys) has no place without COM, so this does nothing.
    ''' </summary>
    Friend Sub RegisterControl(ByVal t As Type)
    End Sub

    ''' <summary>The counterpart of RegisterControl: nothing was registered, nothing to remove.</summary>
    Friend Sub UnregisterControl(ByVal t As Type)
    End Sub

End Module

Friend Module ActiveXControlHelpers

    ''' <summary>COM hosts pass colours as OLE colour integers.</summary>
    Friend Function GetOleColorFromColor(ByVal inColor As Color) As Integer
        Return ColorTranslator.ToOle(inColor)
    End Function

    Friend Function GetColorFromOleColor(ByVal oleColor As Integer) As Color
        Return ColorTranslator.FromOle(oleColor)
    End Function

    ''' <summary>
    ''' The host may take the focus to the UserControl's own window; it goes on to the child that had it.
    ''' </summary>
    Friend Sub HandleFocus(ByVal f As UserControl)
        If f.ContainsFocus AndAlso f.ActiveControl IsNot Nothing AndAlso Not f.ActiveControl.Focused Then
            f.ActiveControl.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Joins the LostFocus of a child and of all its children (also those added later) to the
    ''' control's handler, which raises Leave and the validation when the focus leaves the control.
    ''' </summary>
    Friend Sub WireUpHandlers(ByVal ctl As Control, ByVal ValidationHandler As EventHandler)
        AddHandler ctl.LostFocus, ValidationHandler
        AddHandler ctl.ControlAdded, Sub(sender As Object, e As ControlEventArgs) WireUpHandlers(e.Control, ValidationHandler)
        For Each child As Control In ctl.Controls
            WireUpHandlers(child, ValidationHandler)
        Next
    End Sub

End Module
