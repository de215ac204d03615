''' <summary>
''' Declares one function that takes an OIDR string and a Params string and returns a BOResult.
''' </summary>
Public Interface IGetObjectListAsinch

    Function GetBCObjectListA(ByVal OIDR As String, ByVal Params As String) As BOResult

End Interface
