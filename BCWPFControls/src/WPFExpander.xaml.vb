' Wraps an Expander and exposes its IsExpanded state. ExpandingChanged fires with no arguments on
' both expanding and collapsing, so handlers read IsExpanded to learn the state.
Imports System.Windows

Public Class WPFExpander
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Event ExpandingChanged()
    Public Property IsExpanded As Boolean
        Get
            Return Expander.IsExpanded
        End Get
        Set(value As Boolean)
            ' Setting this also raises ExpandingChanged through the handlers below.
            Expander.IsExpanded = value
        End Set
    End Property
    Private Sub Expander_Collapsed(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Expander.Collapsed
        RaiseEvent ExpandingChanged()
    End Sub
    Private Sub Expander_Expanded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Expander.Expanded
        RaiseEvent ExpandingChanged()
    End Sub
End Class
