' Builds fresh instances of this UI object and reads them through the base class, optionally
' passing a cached collection of dependent sources. GetBCObject copies the OID into a new
' instance, chooses its OIDR, reads it, and decides whether it counts as found. Read either does a
' plain base read or builds the dependent-source collection once and hands it to the base read.
Imports Microsoft.VisualBasic
Imports BCSystem2007
Imports System.Data
Imports DalriVan
Public Class PersonalNotMainWorkPlaceUIO
    Inherits BCSystem2007.BCObjectUIO

    ''' <summary>
    ''' Cached per instance: built on the first Read that wants dependent sources, then reused by
    ''' later reads.
    ''' </summary>
    Dim colDependedSources As Collection


    Public Overrides Function GetBCObjectList(ByVal OIDR As String, ByVal Params As String) As BOResult

    End Function

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As BOResult

    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        With Me
            Dim bo As New PersonalNotMainWorkPlaceUIO
            With bo
                .OID = Me.OID
                ' An empty OIDR falls back to this object's OID, so the new instance reads its own
                ' record.
                If OIDR.Length > 0 Then
                    .OIDR = OIDR
                Else
                    .OIDR = Me.OID
                End If
                bo.Read(boolWithoutDependedSources)
                ' Only an OIDR longer than eight characters with no fields yields Nothing; a
                ' shorter OIDR returns the instance even without fields.
                If bo.OIDR.Length > 8 AndAlso bo.Fields Is Nothing Then
                    Return Nothing
                End If
            End With
            Return bo
        End With

    End Function


    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        With Me
            ' True skips the dependent-source collection entirely and leaves the cached collection
            ' untouched.
            If boolWithoutDependedSources = True Then
                Return MyBase.Read()
            End If
            If colDependedSources Is Nothing Then
                colDependedSources = PrepareDependedSources()
            End If
            Dim ret As BOResult = MyBase.Read(colDependedSources)
            If ret.ErrCode = 0 Then

            End If
            Return ret
        End With
    End Function

    Private Function PrepareDependedSources() As Collection
        With Me
            Dim col As New Collection

            Return col
        End With
    End Function


End Class
