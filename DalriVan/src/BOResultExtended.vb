' Result record combining an error code and description with a DataSet and a SqlCommand.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Public Structure BOResultExtended
  Dim ErrCode As Integer
  Dim ErrDescription As String
  Dim Ds As DataSet
  Dim SelectComand As SqlCommand
End Structure
