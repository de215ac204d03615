''' <summary>
''' Wraps one DataRow that must supply an integer "ID" column and a "Name" column; StatusID casts ID
''' and ToString returns Name. The ID/Name constructor builds a private one-row table with just
''' those two columns, so both properties work without a database row.
''' </summary>
Public Class ContractStatus
    Inherits Object

    Private _Row As DataRow

    Public ReadOnly Property StatusID() As Integer
        Get
            Return CInt(_Row("ID"))
        End Get
    End Property

    Public Enum enumStatuses
        Active
        Follow
        FollowProlongation
        ProlongedContract
        ExpiredProlongation
    End Enum

    Public Sub New(ByVal Row As DataRow)
        MyBase.New()
        _Row = Row
    End Sub

    Public Sub New(ByVal ID As Integer, ByVal Name As String)
        Dim Table As New DataTable
        Table.Columns.Add("ID", GetType(Integer))
        Table.Columns.Add("Name")
        _Row = Table.Rows.Add(ID, Name)
    End Sub

    Public Overrides Function ToString() As String
        Return CType(_Row("Name"), String)
    End Function

End Class
