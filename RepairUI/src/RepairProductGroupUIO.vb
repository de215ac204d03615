''' <summary>
''' Declares a public class with no members and no explicit base type.
''' </summary>
Public Class RepairProductGroupUIO

End Class
