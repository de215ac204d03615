''' <summary>
''' Wraps a status row; ToString returns Name for display. The row must hold ID and Name columns.
''' </summary>
Public Class ContractStatus
    Inherits Object

    Private _Row As DataRow

    Public ReadOnly Property StatusID() As Integer
        Get
            Return CInt(_Row("ID"))
        End Get
    End Property

    Public Sub New(ByVal Row As DataRow)
        MyBase.New()
        _Row = Row
    End Sub

    Public Overrides Function ToString() As String
        Return CType(_Row("Name"), String)
    End Function

End Class
