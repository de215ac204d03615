' Stand-in for WPF's PresentationCore under Mono, which has no WPF (on Windows the real WPF is used).
' Only what the WinForms hosts of BCWPFControls.BusyIndicator touch; the indicator shows nothing.
<Assembly: System.Reflection.AssemblyVersion("4.0.0.0")>

Namespace System.Windows
    Public Enum Visibility
        Visible
        Hidden
        Collapsed
    End Enum

    Public Class UIElement
        Public Property Visibility As Visibility
    End Class
End Namespace
