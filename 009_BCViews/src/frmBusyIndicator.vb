''' <summary>
''' Closes the busy indicator from any thread by re-invoking IndicatorClose on the form's UI thread
''' when needed.
''' </summary>
Public Class frmBusyIndicator

#Region "Thread Safe closing"
    Private Delegate Sub dIndicatorClose()
    Public Sub IndicatorClose()
        If Me.InvokeRequired Then
            Dim d As New dIndicatorClose(AddressOf IndicatorClose)
            Me.Invoke(d)
        Else
            Me.Close()
        End If
    End Sub
#End Region
End Class
