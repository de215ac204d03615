''' <summary>
''' Value type that bundles a Caption string with its OID and ComponentID strings.
''' </summary>
Public Structure BCMultiObject
    Public Caption As String
    Public OID As String
    Public ComponentID As String
End Structure
