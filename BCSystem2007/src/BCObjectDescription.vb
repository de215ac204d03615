''' <summary>
''' A registered object: its name, the module (DLL) and the BCObjectUIO class that serves it.
''' </summary>
Public Class BCObjectDescription
    Public Property Name As String
    Public Property DLL As String
    Public Property ClassName As String
End Class
