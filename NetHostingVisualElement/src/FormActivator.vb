Public Class FormActivator

    ''' <summary>
    ''' Closes itself once focus moves on, so it never stays open.
    ''' </summary>
    Private Sub FormActivator_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' Closing destroys the window, which raises LostFocus again (Mono): not a second time.
        If Not Disposing Then Me.Close()
    End Sub

End Class
