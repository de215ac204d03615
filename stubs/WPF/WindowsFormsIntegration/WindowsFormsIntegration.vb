' Stand-in for WPF's WindowsFormsIntegration under Mono, which has no WPF (on Windows the real WPF is used).
' ElementHost is an empty WinForms control that keeps its Child and draws nothing.
<Assembly: System.Reflection.AssemblyVersion("4.0.0.0")>

Namespace System.Windows.Forms.Integration
    Public Class ElementHost
        Inherits Control
        Public Property Child As UIElement
    End Class
End Namespace
