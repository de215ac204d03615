' Holds the application's runtime settings behind IApplicationSettings: server, database, module
' path, culture, base currency, company row and a per-user data folder. It also keeps a keyed
' cache of arbitrary named values. The constructor works out the user data folder once and creates
' it. Settings reads the cache; for names starting with "O" that are eight or more characters
' long, the first miss loads that object's fields from the main UI and stores them through
' SettingsAdd, so later reads hit the cache. BCCode is likewise read lazily from the main UI
' properties and kept in a field.
Imports DalriVan.Utils
Imports system.Security.Cryptography
Imports System.IO
Imports DalriVan
Imports BCBaseConfiguration

Public Class ApplicationSettings
    Implements IApplicationSettings

    Public Shared ReadOnly Property Font() As System.Drawing.Font
        Get
            Return Drawing.SystemFonts.MessageBoxFont
        End Get
    End Property
    Public Property CultureName() As String = "" Implements IApplicationSettings.CultureName

    Public Property Database() As String = "" Implements IApplicationSettings.Database
    Public Property ServerName() As String = "" Implements IApplicationSettings.ServerName
    Public Property ModulesRootPath() As String = "" Implements IApplicationSettings.ModulesRootPath

    Public Property ApplicationName() As String = "SyroLix" Implements IApplicationSettings.ApplicationName

    Public Property ProductName() As String = "SyroLix 5" Implements IApplicationSettings.ProductName
    Public Property UpgradeCode() As String = "" Implements IApplicationSettings.UpgradeCode
    Public Property MyCompanyInfo() As System.Data.DataRow Implements IApplicationSettings.MyCompanyInfo
    Public Property BaseCurrency() As String Implements IApplicationSettings.BaseCurrency
    Public Property BaseCurrencyID() As Integer Implements IApplicationSettings.BaseCurrencyID
    Public Property UserApplicationDataPath() As String Implements IApplicationSettings.UserApplicationDataPath
    ''' <summary>
    ''' Captured from the application culture when the object is built; assigning CultureName later
    ''' does not change it.
    ''' </summary>
    Public Property NumberDecimalSeparator() As String = My.Application.Culture.NumberFormat.NumberDecimalSeparator Implements IApplicationSettings.NumberDecimalSeparator

    ''' <summary>
    ''' Empty means not yet loaded; BCCode fills it on the first successful read.
    ''' </summary>
    Private _BCCode As String = String.Empty
    Public Property BCCode() As String Implements IApplicationSettings.BCCode
        Get
            If _BCCode.Length = 0 Then
                ' A failed lookup is swallowed and the field stays empty, so callers get an empty
                ' string and the next read tries again.
                Try
                    _BCCode = BCSystem.MainUI.Properties("BC_A_GetCode").Row("CODE").ToString
                    ' Keeps only the text before the first '|', e.g. "AB|CD|EF" becomes "AB"; a
                    ' value with no '|' is kept whole.
                    _BCCode = _BCCode.Split("|"c)(0)
                Catch ex As Exception
                End Try
            End If
            Return _BCCode
        End Get
        Set(ByVal value As String)

        End Set
    End Property
    Public Const conDBCurrentVersion As String = "DBCurrentVersion"
    Public Const conDBCurrentSP As String = "DBCurrentSP"
    ''' <summary>
    ''' Named-value cache shared by Settings and SettingsAdd; keys of a Visual Basic Collection
    ''' compare without regard to case.
    ''' </summary>
    Private colSettings As New Collection

    Public Sub New()
        ModulesRootPath = String.Empty
        ' Any failure is swallowed. If the special-folder lookup fails, UserApplicationDataPath
        ' stays Nothing; if creating the directory fails, the trimmed path is kept even though the
        ' folder does not exist.
        Try
            Dim objFileSystem As Microsoft.VisualBasic.MyServices.FileSystemProxy = My.Computer.FileSystem
            UserApplicationDataPath = objFileSystem.SpecialDirectories.CurrentUserApplicationData
            ' Cuts the path just after the product-name folder and the separator that follows it,
            ' e.g. "C:\Data\Roaming\Co\Prod\1.0" with product name "Prod" gives
            ' "C:\Data\Roaming\Co\Prod\".
            If UserApplicationDataPath.Contains(My.Application.Info.ProductName) Then
                UserApplicationDataPath = UserApplicationDataPath.Substring(0, UserApplicationDataPath.IndexOf(My.Application.Info.ProductName) + My.Application.Info.ProductName.Length + 1)
            ElseIf UserApplicationDataPath.Contains(ApplicationName) Then
                ' Same trimming using ApplicationName when the product name does not appear in the
                ' path.
                UserApplicationDataPath = UserApplicationDataPath.Substring(0, UserApplicationDataPath.IndexOf(ApplicationName) + ApplicationName.Length + 1)
            Else
                ' Neither name found: drop the last path segment and keep the trailing backslash.
                UserApplicationDataPath = UserApplicationDataPath.Substring(0, UserApplicationDataPath.LastIndexOf("\") + 1)
            End If
            If Not objFileSystem.DirectoryExists(UserApplicationDataPath) Then
                objFileSystem.CreateDirectory(UserApplicationDataPath)
            End If
            objFileSystem = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ReadOnly Property Settings(ByVal name As String) As Object Implements IApplicationSettings.Settings
        Get
            If colSettings.Contains(name) Then
                Return colSettings.Item(name)
            Else
                ' Only names beginning with "O" and at least eight characters long are treated as
                ' object identifiers; any other cache miss returns Nothing.
                If name.StartsWith("O") AndAlso name.Length >= 8 Then
                    Dim objWO As BCObjectUIO = mvarMainUI.GetObjectUIO(name)
                    ' A missing object or field set is not cached, so each later call asks the
                    ' main UI again.
                    If objWO Is Nothing OrElse objWO.Fields Is Nothing Then Return Nothing
                    SettingsAdd(name, objWO.Fields) ' kad sekantį kartą nesikreiptų į WO
                    Return objWO.Fields
                Else
                    Return Nothing
                End If
            End If

        End Get
    End Property

    ReadOnly Property Settings(ByVal name As String, ByVal DefaultSettingsValue As Object) As Object Implements Global.DalriVan.IApplicationSettings.Settings
        Get
            Dim o As Object = Settings(name)
            ' A name stored with the value Nothing also yields the default.
            If o Is Nothing Then Return DefaultSettingsValue Else Return o
        End Get
    End Property


    Public Sub SettingsAdd(ByVal Name As String, ByVal Value As Object) Implements IApplicationSettings.SettingsAdd
        ' Empty names are ignored. An existing key is removed first, so the newest value replaces
        ' the old one. Errors from Add are swallowed.
        If Name.Length = 0 Then Exit Sub
        Try
            If colSettings.Contains(Name) Then colSettings.Remove(Name)
            colSettings.Add(Value, Name)
        Catch ex As Exception

        End Try

    End Sub

    ReadOnly Property IsCurrencyRateMustBeDividing() As Boolean Implements Global.DalriVan.IApplicationSettings.IsCurrencyRateMustBeDividing
        Get
            ' Only a base currency of "EUR" selects dividing; an unset (Nothing) currency compares
            ' equal to "" and gives False.
            Return BaseCurrency = "EUR"
        End Get
    End Property
End Class
