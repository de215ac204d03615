' Transport-car user-interface object layered over BCObjectUIO. List requests rewrite their
' parameters into a two-value quoted string, reads reuse a lazily built depended-source
' collection, and deletion and icon lookup are customised.
Imports DalriVan
Imports BCSystem2007


Public Class TransportCarUIO
    Inherits BCObjectUIO
    Implements IAsyncGetObjectListParameters

    ''' <summary>
    ''' Built on the first full Read and reused by later reads of the same instance.
    ''' </summary>
    Private colDependedSources As Collection

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As BOResult
        Params = GetBCObjectListParemeters(Params, DataRow).Params
        Return MyBase.GetBCObjectList(Params, DataRow)
    End Function

    Public Function GetBCObjectListParemeters(Params As String, Optional ByVal DataRow As DataRow = Nothing) As BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        ' With a row, Params becomes its quoted first value, e.g. ABC gives 'ABC',''; without a
        ' row both values are empty and the caller's Params is discarded.
        If Not DataRow Is Nothing Then
            Params = String.Format("'{0}',''", Params)
        Else
            Params = "'',''"
        End If
        Dim Param As New BCParameters
        Param.Params = Params
        Return Param
    End Function

    Public Overloads Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then Return MyBase.Read(False)

        If colDependedSources Is Nothing Then
            colDependedSources = Me.PrepareDependedSources
        End If
        Return MyBase.Read(colDependedSources)
    End Function
    Private Function PrepareDependedSources() As Collection
        Dim col As New Collection
        Return col
    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Return GetUIO(OIDR, boolWithoutDependedSources)
    End Function

    ''' <summary>
    ''' The new instance shares this object's OID; an empty OIDR falls back to that OID as the
    ''' record key.
    ''' </summary>
    Private Function GetUIO(ByVal OIDR As String, ByVal boolWithoutDependedSources As Boolean) As TransportCarUIO
        Dim ReturnedUIO As New TransportCarUIO
        ReturnedUIO.OID = MyBase.OID
        If OIDR.Length > 0 Then
            ReturnedUIO.OIDR = OIDR
        Else
            ReturnedUIO.OIDR = MyBase.OID
        End If
        ReturnedUIO.Read(boolWithoutDependedSources)
        ' A key longer than eight characters that read no fields yields Nothing; shorter keys skip
        ' this check.
        If ReturnedUIO.OIDR.Length > 8 AndAlso ReturnedUIO.Fields Is Nothing Then Return Nothing
        Dim boolIsNull As Boolean = ReturnedUIO.Row.IsNull("ID")
        Return ReturnedUIO
    End Function

    Public Overrides Function DeleteBCObject(ByVal Row As DataRow, Optional ByVal boolQuery As Boolean = True) As BOResult
        ' Without delete rights for CTransportCars nothing is deleted and error code 16 is
        ' returned.
        If BCSecurity.IsDelete("CTransportCars") Then Return MyBase.DeleteBCObject(Row, boolQuery)
        Dim Result As New BOResult

        Result.ErrCode = 16
        Return Result
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Me.Fields)
    End Function
    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        ' Upper-casing makes the group match case-insensitive; any other type gets the car icon
        ' with an empty EIcon.
        Select Case OType.ToUpper
            Case "GROUP"
                Return MyBase.GetIconKey(String.Empty)
            Case Else
                Dim icons As New DalriVan.BCIcons
                icons.EIcon = String.Empty
                icons.Icon = "O4000400"
                Return icons
        End Select
    End Function
    Public Overrides Function GetIconKey(ByVal Row As DataRow) As DalriVan.BCIcons
        ' The row must have an OType column.
        Return GetIconKey(Row.Item("OType").ToString)
    End Function

End Class
