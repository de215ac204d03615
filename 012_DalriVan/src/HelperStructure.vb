Imports System
Imports System.Windows.Forms

Public Structure BCIcons
    Dim Icon As String
    Dim EIcon As String
    Dim SIcon As String
End Structure

Public Structure BCParameters
    Dim OID As String
    Dim OIDR As String
    Dim Params As String
    Dim IsNotBrowsable As Boolean
End Structure

''' <summary>
''' Value type: copies are independent, unset string fields are Nothing, and all Boolean flags
''' default to False.
''' </summary>
Public Structure BCSource
    Dim Table As String
    Dim StProcedure As String
    Dim ParentTable As String
    Dim PrimaryKey As String
    Dim ForeignKey As String
    Dim NotCreateConstraint As Boolean
    Dim NotCreateRelation As Boolean
    Dim AutoincremetCreateConstraint As Boolean
    Dim boolReadOnly As Boolean
End Structure
