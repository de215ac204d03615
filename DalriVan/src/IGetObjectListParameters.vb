''' <summary>
''' Declares one function that returns BCParameters for a Params string, with an optional DataRow
''' that defaults to Nothing.
''' </summary>
Public Interface IGetObjectListParameters

    Function GetBCObjectListParemeters(ByVal Params As String, _
                                       Optional ByVal DataRow As System.Data.DataRow = Nothing) As BCParameters

End Interface
