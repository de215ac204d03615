''' <summary>
''' Plain value-type records that hold data-source settings and icon names, plus result records that
''' pair an integer error code and description with a payload such as a DataSet, table, rows, row,
''' an arbitrary object or a SqlCommand.
''' </summary>
Public Structure BCSource
    Public Table As String
    Public StProcedure As String
    Public ParentTable As String
    Public PrimaryKey As String
    Public ForeignKey As String
    Public NotCreateConstraint As Boolean
    Public NotCreateRelation As Boolean
    Public boolReadOnly As Boolean
End Structure

Public Structure BCIcons
    Public Icon As String
    Public EIcon As String
    Public SIcon As String
End Structure

Public Structure BOResult
    Public ErrCode As Integer
    Public ErrDescription As String
    ''' <summary>
    ''' Copying a BOResult copies its fields, but these data objects are references, so the copies
    ''' share them.
    ''' </summary>
    Public Ds As DataSet
    Public Table As DataTable
    Public Rows As DataRowCollection
    Public Row As DataRow
End Structure

Public Structure BOResultCommon
    Public ErrCode As Integer
    Public ErrDescription As String
    ''' <summary>
    ''' Typed as Object, so callers must cast it before using it.
    ''' </summary>
    Public BCProperty As Object
End Structure

Public Structure BOResultExtended
    Public ErrCode As Integer
    Public ErrDescription As String
    Public Ds As DataSet
    Public SelectComand As SqlClient.SqlCommand
End Structure
