''' <summary>
''' Asynchronous object creation: AddBCObjectAsync takes object data, a callback object and an
''' AddNewDelagate that receives a BOResult.
''' </summary>
Public Interface IAsyncAddObject

  Function AddBCObjectAsync(ByVal OID As String, ByVal ObjectData() As Object, ByVal callBackObject As Object, ByVal callBackDelegate As AddNewDelagate) As BOResultCommon

  Delegate Sub AddNewDelagate(ByVal BOResult As BOResult)

End Interface
