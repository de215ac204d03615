''' <summary>
''' Object-layer class for staff pretender records. GetBCObject builds a fresh instance from this
''' object's OID and the given OIDR, falling back to the OID when OIDR is empty, then reads it. It
''' returns Nothing when an OIDR longer than eight characters loads no Fields. A record whose ID is
''' null is seeded with zero GroupFlag and ParentID, an empty ParentCode and today's BirthDate. Read
''' either calls the base Read(False) or passes a collection built once and cached in
''' colDependedSources. GetIconKey's string form gives the Pretender icon with an empty EIcon for
''' any OType, and the row form passes the row's OType to it.
''' </summary>
Public Class PersonalStaffPretenderUIO

    Inherits BCSystem2007.BCObjectUIO


#Region " Private " 

    Private colDependedSources As Microsoft.VisualBasic.Collection

#End Region

#Region " Public events "

#End Region

#Region " Constructor "

#End Region

#Region " Public props "

#End Region

#Region " Public methods "

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        Return Nothing
    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim BCObjectUIO As New PersonalStaffPretenderUIO
        With BCObjectUIO
            .OID = MyBase.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If
        End With

        BCObjectUIO.Read(boolWithoutDependedSources)

        If BCObjectUIO.OIDR.Length > 8 Then
            If BCObjectUIO.Fields Is Nothing Then
                Return Nothing
            End If
        End If

        With BCObjectUIO
            If Not .Fields Is Nothing Then
                With .Fields
                    If .IsNull("ID") Then
                        .Item("GroupFlag") = 0
                        .Item("ParentID") = 0
                        .Item("ParentCode") = String.Empty
                        .Item("BirthDate") = Today
                    End If
                End With
            End If
        End With

        Return BCObjectUIO
    End Function

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        Else
            If colDependedSources Is Nothing Then
                colDependedSources = PrepareDependedSources()
            End If

            Dim BOResult As DalriVan.BOResult
            BOResult = MyBase.Read(colDependedSources)
            If BOResult.ErrCode = 0 Then
            End If
            Return BOResult
        End If
    End Function

    Private Function PrepareDependedSources() As Microsoft.VisualBasic.Collection
        Dim colDependedSources As New Microsoft.VisualBasic.Collection

        Return colDependedSources
    End Function


    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return GetIconKey(Row("OType").ToString)

    End Function

    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        Dim BCIcons As New DalriVan.BCIcons
        With BCIcons
            .EIcon = String.Empty
            Select Case OType
                Case Else
                    .Icon = "Pretender"
            End Select

        End With

        Return BCIcons
    End Function
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Fields)
    End Function

#End Region

#Region " Private methods "

#End Region

End Class
