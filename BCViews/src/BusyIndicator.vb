''' <summary>
''' Busy overlay whose every resize snaps it back to 35 by 35 pixels.
''' </summary>
Public Class BusyIndicator

    Private Const conSize As Integer = 35

    Private Sub BusyIndicator_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Width = conSize
        Height = conSize
    End Sub
End Class
