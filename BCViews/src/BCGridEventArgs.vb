' Event arguments carrying a field name and, optionally, the data row and BCObjectUIO that a grid
' event concerns.
Imports BCSystem2007

Public Class BCGridEventArgs
    Inherits EventArgs
    Public FieldName As String
    Public Row As DataRow
    Public BCObjectUIO As BCObjectUIO

    Public Sub New(ByVal FieldName As String, Optional ByVal Row As DataRow = Nothing, Optional ByVal BCObjectUIO As BCObjectUIO = Nothing)
        Me.FieldName = FieldName
        Me.Row = Row
        Me.BCObjectUIO = BCObjectUIO
    End Sub
End Class
