' Loads one record into a new GoodPacksUIO, much like the sibling UIO classes do. Its Read
' override chooses between a plain base Read and one that passes a collection of depended sources.
' That collection is built on the first full read and kept in a field for later reads. GetIconKey
' returns icons with empty keys for any row.
Imports BCSystem2007
Imports DalriVan

Public Class GoodPacksUIO
    Inherits BCSystem2007.BCObjectUIO

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Caches the collection between full reads. Only a Read that does not skip depended sources
    ''' fills it, and only once.
    ''' </summary>
    Private colDependedSources As Collection

#Region "Standarts"

    Public Overrides Function GetBCObject(ByVal OIDR As String) As BCSystem2007.BCObjectUIO
        Return GetBCObject(OIDR, String.Empty, False)
    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, OType As String, boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO

        Dim GoodPacksUIO As New GoodPacksUIO

        With GoodPacksUIO
            .OID = MyBase.OID
            ' OIDR must not be Nothing. An empty one falls back to the OID.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If
        End With

        GoodPacksUIO.Read(boolWithoutDependedSources)

        ' Nothing comes back only for keys over 8 characters whose Read left Fields empty.
        If GoodPacksUIO.OIDR.Length > 8 AndAlso GoodPacksUIO.Fields Is Nothing Then
            Return Nothing
        End If

        Return GoodPacksUIO
    End Function

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        ' When depended sources are skipped, the base Read runs without the collection, and the
        ' cache stays as it is.
        If boolWithoutDependedSources Then
            Return MyBase.Read()
        End If
        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If
        Dim result As BOResult = MyBase.Read(colDependedSources)
        If result.ErrCode = 0 Then
        End If
        Return result
    End Function

    ''' <summary>
    ''' Builds a new, empty collection, so a full read hands the base Read no depended sources.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection
        Dim colDependedSources As New Collection
        Return colDependedSources
    End Function

    ''' <summary>
    ''' Ignores the row, and sets both EIcon and Icon to empty strings.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Dim MCIcons As New BCIcons
        MCIcons.EIcon = String.Empty
        MCIcons.Icon = String.Empty
        Return MCIcons
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Fields)
    End Function

#End Region

End Class
