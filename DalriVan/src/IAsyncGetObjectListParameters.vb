' Builds BCParameters from a parameter string, optionally using a DataRow.
Imports System
Imports System.Data

Public Interface IAsyncGetObjectListParameters

  Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As BCParameters

End Interface
