' Four record classes share one pattern: GetBCObject builds a fresh instance of its own class,
' keyed by an OID and an OIDR reference, loads it through Read, and returns it or Nothing. Read
' picks one of two base reads. It either calls the plain base read, or passes a dependent-source
' collection that it builds once per instance and keeps in a field. Each list function has an
' empty body.
Imports System.Data
Imports BCBaseViews.BCListView
Imports BCSystem2007.BCGlobal
Imports BCSystem2007.BCGlobalConstants
Imports DalriVan.BODefinitions
Imports BCUIGlobal.BCUIGlobal
Imports BCBaseViews.BCPanel
Imports BCViews.SearchControls
Imports DalriVan
Imports BCBaseViews.DateTextBox
Imports BCViews.PersonsAttributesControls
Imports BCViews.HealtsControls
Imports BCViews.LegalPeopleControls
Imports BCViews.PersonsOBLIGATIONSControls
Imports BCViews.LimitExceedingControls
Imports BCViews.PersonsTAXESControls
Imports BCViews.PersonsBENEFITSControls

Partial Public Class frmPersonal
    Inherits BCViews.BCBaseUC

End Class

#Region " UIObject"
''' <summary>
''' The four classes below repeat this code with only the type changed, so any change to one needs
''' the same change in the other three.
''' </summary>
Public Class PersonalEducationUIO
    Inherits BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' Cached dependent-source collection. It stays Nothing until the first Read that asks for
    ''' dependent sources, and later Reads on this instance reuse it.
    ''' </summary>
    Dim colDependedSources As Collection

#Region " Data Collection & Source"

    Public Overrides Function GetBCObjectList(ByVal OIDR As String, ByVal Params As String) As DalriVan.BOResult

    End Function

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult

    End Function

    ''' <summary>
    ''' Builds and loads a separate instance rather than reloading Me, so the caller gets a new
    ''' object and this one keeps its state.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim curLegalPerson As New PersonalEducationUIO
        With curLegalPerson
            .OID = Me.OID
            ' An empty OIDR falls back to this object's OID. For example, OID "A1" with OIDR ""
            ' reads reference "A1".
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If

            ' The BOResult returned by Read is not inspected here; the check below judges the
            ' outcome only from Fields.
            curLegalPerson.Read(boolWithoutDependedSources)

            ' Nothing is returned only when the reference is longer than 8 characters and the read
            ' left Fields as Nothing. A 9-character OIDR with no fields gives Nothing, while an
            ' 8-character one with no fields still returns the unfilled object.
            If curLegalPerson.OIDR.Length > 8 AndAlso curLegalPerson.Fields Is Nothing Then Return Nothing
        End With
        Return curLegalPerson
    End Function

#End Region


#Region "Read"

    ''' <summary>
    ''' With the flag set, the base Read(Boolean) overload is called and the cache is neither built
    ''' nor used. Otherwise the base overload taking a Collection is called.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        End If

        ' Built lazily, and since PrepareDependedSources never returns Nothing, it is built at
        ' most once per instance.
        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        Dim result As DalriVan.BOResult = MyBase.Read(colDependedSources)
        If result.ErrCode = 0 Then
        End If
        ' The base result is passed back unchanged whatever its ErrCode.
        Return result
    End Function

    ''' <summary>
    ''' Returns a new, empty Collection. Whatever is added here is what the base Read receives
    ''' through the cached field.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection

        Dim colDS As New Collection


        Return colDS
    End Function

#End Region


End Class
''' <summary>
''' Same pattern as the class above; GetBCObject creates a PersonalFamilyUIO, so loaded objects keep
''' this type.
''' </summary>
Public Class PersonalFamilyUIO
    Inherits BCSystem2007.BCObjectUIO
    Dim colDependedSources As Collection

#Region " Data Collection & Source"

    Public Overrides Function GetBCObjectList(ByVal OIDR As String, ByVal Params As String) As DalriVan.BOResult

    End Function

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult

    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim curLegalPerson As New PersonalFamilyUIO
        With curLegalPerson
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If

            curLegalPerson.Read(boolWithoutDependedSources)

            ' Same rule: Nothing only for an OIDR longer than 8 characters whose read produced no
            ' Fields.
            If curLegalPerson.OIDR.Length > 8 AndAlso curLegalPerson.Fields Is Nothing Then Return Nothing
        End With
        Return curLegalPerson
    End Function

#End Region


#Region "Read"

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        End If

        ' The cache is per instance. Each object made by GetBCObject starts with this field empty
        ' and builds its own collection.
        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        Dim result As DalriVan.BOResult = MyBase.Read(colDependedSources)
        If result.ErrCode = 0 Then
        End If
        Return result
    End Function

    Private Function PrepareDependedSources() As Collection

        Dim colDS As New Collection


        Return colDS
    End Function

#End Region


End Class
''' <summary>
''' Same pattern again, creating PersonalInvalidityUIO instances.
''' </summary>
Public Class PersonalInvalidityUIO
    Inherits BCSystem2007.BCObjectUIO
    Dim colDependedSources As Collection

#Region " Data Collection & Source"

    Public Overrides Function GetBCObjectList(ByVal OIDR As String, ByVal Params As String) As DalriVan.BOResult

    End Function

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult

    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim curLegalPerson As New PersonalInvalidityUIO
        With curLegalPerson
            .OID = Me.OID
            ' An empty OIDR reads the record under this object's own OID.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If

            curLegalPerson.Read(boolWithoutDependedSources)

            If curLegalPerson.OIDR.Length > 8 AndAlso curLegalPerson.Fields Is Nothing Then Return Nothing
        End With
        Return curLegalPerson
    End Function

#End Region


#Region "Read"

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then
            ' The base receives a fixed False, not the caller's flag.
            Return MyBase.Read(False)
        End If

        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        Dim result As DalriVan.BOResult = MyBase.Read(colDependedSources)
        If result.ErrCode = 0 Then
        End If
        Return result
    End Function

    Private Function PrepareDependedSources() As Collection

        Dim colDS As New Collection


        Return colDS
    End Function

#End Region


End Class
''' <summary>
''' Last of the four matching classes; its GetBCObject returns PersonalMilitaryUIO instances.
''' </summary>
Public Class PersonalMilitaryUIO
    Inherits BCSystem2007.BCObjectUIO
    Dim colDependedSources As Collection

#Region " Data Collection & Source"

    Public Overrides Function GetBCObjectList(ByVal OIDR As String, ByVal Params As String) As DalriVan.BOResult

    End Function

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult

    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim curLegalPerson As New PersonalMilitaryUIO
        With curLegalPerson
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If

            curLegalPerson.Read(boolWithoutDependedSources)

            ' A reference of 9 or more characters with no Fields after the read yields Nothing;
            ' shorter ones return the object.
            If curLegalPerson.OIDR.Length > 8 AndAlso curLegalPerson.Fields Is Nothing Then Return Nothing
        End With
        Return curLegalPerson
    End Function

#End Region


#Region "Read"

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        End If

        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        Dim result As DalriVan.BOResult = MyBase.Read(colDependedSources)
        If result.ErrCode = 0 Then
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns an empty collection, so the collection-based base Read receives no dependent
    ''' sources.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection

        Dim colDS As New Collection


        Return colDS
    End Function

#End Region


End Class

#End Region
