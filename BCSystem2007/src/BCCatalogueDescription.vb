''' <summary>
''' Defines general structure type for FrameWork Catalogues
''' </summary>
Public Class BCCatalogueDescription

#Region " Properties "

    Private _ID As String = ""
    Public Property ID() As String
        Get
            Return _ID
        End Get
        Set(ByVal Value As String)
            _ID = Value
        End Set
    End Property

    Private _Icon As String = ""
    Public Property Icon() As String
        Get
            Return _Icon
        End Get
        Set(ByVal Value As String)
            _Icon = Value
        End Set
    End Property

    Private _Name As String = ""
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    Private _SCName As String = ""
    Public Property SCName() As String
        Get
            Return _SCName
        End Get
        Set(ByVal Value As String)
            _SCName = Value
        End Set
    End Property

    Private _Settings As Object
    Public Property Settings() As Object
        Get
            Return _Settings
        End Get
        Set(ByVal value As Object)
            _Settings = value
        End Set
    End Property

    ''' <summary>
    ''' Each instance gets a fresh Guid unless it is assigned, so two descriptions match by GUID
    ''' only when one was set from the other.
    ''' </summary>
    Private _GUID As Guid = Guid.NewGuid()
    Public Property GUID() As Guid
        Get
            Return Me._GUID
        End Get
        Set(ByVal Value As Guid)
            Me._GUID = Value
        End Set
    End Property

    Private _CatalogueType As enumCatalogueType = enumCatalogueType.SingleCatalogue
    Public Property CatalogueType() As enumCatalogueType
        Get
            Return _CatalogueType
        End Get
        Set(ByVal Value As enumCatalogueType)
            _CatalogueType = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other string fields, this one starts as Nothing rather than an empty string.
    ''' </summary>
    Private _DllName As String
    Public Property DllName() As String
        Get
            Return _DllName
        End Get
        Set(ByVal Value As String)
            _DllName = Value
        End Set
    End Property

    Private _BCObjectsList As New Collections.Hashtable
    Public ReadOnly Property BCObjectsList() As Collections.Hashtable
        Get
            Return _BCObjectsList
        End Get
    End Property

    ''' <summary>
    ''' The OID is stored as both key and value. A duplicate or Nothing OID makes Hashtable.Add
    ''' throw, the exception is swallowed, and the first entry stays unchanged.
    ''' </summary>
    Public Sub AddObject(ByVal OID As String)
        Try
            _BCObjectsList.Add(OID, OID)
        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class

Friend Class BOObjectListItem
    Public PropertyOID As String
    Public Property OName() As String
    Friend Property DLL() As String
        Get
            Return mvarDll
        End Get
        Set(ByVal Value As String)
            mvarDll = Value
        End Set
    End Property
    Friend ReadOnly Property UiDLL() As String
        Get
            ' Nothing in _UIpath or mvarDll joins as an empty string. For example, with root
            ' "C:\Work\", DLL "Foo" and the release path, the result is
            ' "C:\Work\FooUI\BIN\Release\FooUI.DLL".
            Return sRootFolder & mvarDll & _UIpath & mvarDll & "UI.DLL"
        End Get
    End Property

    Friend ReadOnly Property UiPath() As String
        Get
            Return sRootFolder & _UIpath
        End Get
    End Property

    ''' <summary>
    ''' The field initializer runs before the constructor body, so New trims the current directory.
    ''' </summary>
    Private sRootFolder As String = IO.Directory.GetCurrentDirectory
    Private mvarDll As String

    Private _UIpath As String
    Friend Sub New()
        Dim i As Integer
        ' ToUpper makes the search case-insensitive. LastIndexOf picks the deepest occurrence.
        ' "C:\Work\BCInterface\bin" gives 8, which trims the root to "C:\Work\".
        i = sRootFolder.ToUpper.LastIndexOf("BCINTERFACE")
        ' A match at index 0 or 1 counts as no match. In that case the root stays the whole
        ' current directory and _UIpath stays Nothing.
        If i > 1 Then
            sRootFolder = sRootFolder.Substring(0, i)
            _UIpath = "UI\BIN\Release\"
        End If
    End Sub

End Class
