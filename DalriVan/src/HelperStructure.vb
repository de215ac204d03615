' Declares three plain value records. BCIcons holds icon key strings (Icon, the expanded EIcon and
' SIcon) plus shared presets. BCParameters carries the identifiers, parameter string and browsable
' flag that IAsyncGetObjectListParameters returns. BCSource describes a data source by table,
' stored procedure, parent table and key columns, with flags for constraints, relations and
' read-only use.
Imports System
Imports System.Windows.Forms

Public Structure BCIcons
    Dim Icon As String
    Dim EIcon As String
    Dim SIcon As String
    ''' <summary>The expanded icon of the standard icons (BCObjectUIO.GetIconKey).</summary>
    Public Const conEIconDefault As String = "stdOpen"
    ''' <summary>The currency icons that BCCommonUI registers under these keys.</summary>
    Public Shared ReadOnly Currency As New BCIcons With {.Icon = "O0002200"}
    Public Shared ReadOnly Currency_base As New BCIcons With {.Icon = "O0002200Base"}
    Public Shared ReadOnly Currency_NA As New BCIcons With {.Icon = "O0002200NA"}
    ''' <summary>
    ''' Sets only EIcon and Icon; SIcon keeps its default of Nothing.
    ''' </summary>
    Public Sub New(Optional ByVal EIcon As String = "", Optional ByVal Icon As String = "")
        Me.EIcon = EIcon
        Me.Icon = Icon
    End Sub
End Structure

Public Structure BCParameters
    Dim OID As String
    Dim OIDR As String
    Dim Params As String
    Dim IsNotBrowsable As Boolean
End Structure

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
