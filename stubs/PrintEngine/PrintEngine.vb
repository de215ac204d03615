' Stand-in for the PrintEngine print-preview library: only the members the program calls.
' ShowPrintPreview shows the visual in a plain WPF window.
Namespace PrintEngine.ViewModels
    Public Interface IPrintControlViewModel
        Sub ShowPrintPreview()
    End Interface
End Namespace

Namespace PrintEngine.Utils
    Public Class PrintControlFactory
        Public Shared Function Create(size As System.Windows.Size, visual As System.Windows.FrameworkElement) As ViewModels.IPrintControlViewModel
            Return New PrintControl With {.Size = size, .Visual = visual}
        End Function

        Private Class PrintControl
            Implements ViewModels.IPrintControlViewModel
            Public Size As System.Windows.Size
            Public Visual As System.Windows.FrameworkElement

            Public Sub ShowPrintPreview() Implements ViewModels.IPrintControlViewModel.ShowPrintPreview
                ' This stub shows only a picture of the visual, scaled uniformly into a window of
                ' the given size. No pages are laid out and nothing can be printed, as a real
                ' print preview would allow.
                Dim brush As New System.Windows.Media.VisualBrush(Visual) With {.Stretch = System.Windows.Media.Stretch.Uniform}
                Dim w As New System.Windows.Window With {.Title = "Print preview", .Width = Size.Width, .Height = Size.Height, .Content = New System.Windows.Controls.Border With {.Background = brush}}
                w.ShowDialog()
            End Sub
        End Class
    End Class
End Namespace
