' Stand-in for WPF's PresentationFramework under Mono, which has no WPF (on Windows the real WPF is used).
' Only what BCWPFControls.BusyIndicator needs to load and construct: its XAML is not loaded.
<Assembly: System.Reflection.AssemblyVersion("4.0.0.0")>

Namespace System.Windows
    Public Class Application
        Public Shared Sub LoadComponent(component As Object, resourceLocator As Uri)
        End Sub
    End Class
End Namespace

Namespace System.Windows.Controls
    Public Class Control
        Inherits UIElement
    End Class

    Public Class UserControl
        Inherits Control
    End Class
End Namespace
