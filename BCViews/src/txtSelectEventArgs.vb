Public Class txtSelectEventArgs
    Inherits EventArgs
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' Stores the given BCObjectUIO in the public field, where event handlers read it.
    ''' </summary>
    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)
        Me.BCObjectUIO = BCObjectUIO
    End Sub
End Class
