' Builds and loads staff-user UI objects: GetBCObject creates a new instance, sets its OID and
' OIDR, and reads it, while Read either skips depended sources or passes the base Read a
' collection built once per instance.
Imports DalriVan.Common
Imports BCSystem2007
Imports BCCommonUI


Public Class PersonalStaffUserUIO
    Inherits BCObjectUIO
    ''class level used for keeping list of dependency classes which own data required for business rules
    Private colDependedSources As Collection

#Region " Overloaded Data Access Procedures "
    Overloads Overrides Function GetBCObjectList(ByVal OIDR As String, ByVal Params As String) As DalriVan.BOResult
    End Function
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As Data.DataRow = Nothing) As DalriVan.BOResult
    End Function
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim bcObject As New PersonalStaffUserUIO
        With bcObject
            .OID = Me.OID
            ' An empty OIDR falls back to this object's own OID.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            .Read(boolWithoutDependedSources)
            ' References longer than 8 characters that still have no Fields after reading are
            ' treated as not found.
            If .OIDR.Length > 8 AndAlso .Fields Is Nothing Then
                Return Nothing
            End If
        End With
        Return bcObject
    End Function
#End Region

#Region " Overloaded Data Persistency Methods "
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        ' Passing True bypasses the depended-source collection entirely.
        If boolWithoutDependedSources Then Return MyBase.Read(False)
        ' The collection is built on the first Read and cached in the field for later reads.
        If colDependedSources Is Nothing Then colDependedSources = PrepareDependedSources()
        Return MyBase.Read(colDependedSources)
    End Function
#End Region

    ''Called from Read() operation to allow other methods first add depended sources (e.g BR())
    Private Function PrepareDependedSources() As Collection
        ' The collection is empty, so the base Read receives no depended sources.
        Return New Collection
    End Function

End Class
