''' <summary>
''' Fetches an object list for an OIDR and parameter string as a BOResult.
''' </summary>
Public Interface IAsyncGetObjectList

  Function GetBCObjectListAsync(ByVal OIDR As String, ByVal Params As String) As BOResult

End Interface
