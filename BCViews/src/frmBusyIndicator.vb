Public Class frmBusyIndicator

#Region "Thread Safe closing"
    Private Delegate Sub dIndicatorClose()
    ''' <summary>Set by IndicatorClose: an indicator whose handle is not made yet closes itself once shown, on its own
    ''' thread (Mono answers InvokeRequired False until then, and Close would run on the caller's thread).</summary>
    Private CloseRequested As Boolean
    Public Sub IndicatorClose()
        CloseRequested = True
        If Not Me.IsHandleCreated Then Return
        ' Invoke runs the close on the form's thread and waits for it.
        If Me.InvokeRequired Then
            Dim d As New dIndicatorClose(AddressOf IndicatorClose)
            Me.Invoke(d)
        Else
            Me.Close()
        End If
    End Sub

    Private Sub frmBusyIndicator_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        If CloseRequested Then Me.Close()
    End Sub
#End Region
End Class
