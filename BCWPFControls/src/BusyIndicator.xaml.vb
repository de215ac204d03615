Imports System.Windows.Threading
''' <summary>
''' The code-behind only loads the XAML and has no busy state of its own.
''' </summary>
Public Class BusyIndicator
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
