' Contract for a UI-side business object bound to an OIDR. It exposes its DataTable, DataSet, row,
' field row, settings, caption, preview and name. It validates itself into a BOResultCommon,
' searches with FindObject and resolves icon keys from a row, an object type or itself.
' GetBCObjectUIOWithErrors returns a BCObjectUIOResult for a given OIDR.
Imports System
Imports System.Data

Public Interface IBCObjectUIO

  Property OIDR As String
  
  ReadOnly Property Table As DataTable
  
  ReadOnly Property BCSettings As IBCSettings

  Function Validate() As BOResultCommon
  
  Function GetBCObjectUIOWithErrors(ByVal OIDR As String, ByVal OType As String, Optional ByVal boolWithoutDependedSources As Boolean = False) As BCObjectUIOResult
  Function GetBCObjectUIOWithErrors(ByVal OIDR As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIOResult

  Property BCObjectErrorResult As BOResult

  Property Preview As String
  Property OName As String
  Property Ds As DataSet
  ReadOnly Property Fields As DataRow
  ReadOnly Property Row As DataRow
  ReadOnly Property BCCaption As String
  Function GetIconKey(ByVal Row As DataRow) As BCIcons
  Function GetIconKey(ByVal OType As String) As BCIcons
  Function GetIconKey() As BCIcons
  Function FindObject(ByVal strFind As String) As BOResult
End Interface
