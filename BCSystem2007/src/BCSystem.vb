' Creates the shared main UI and security objects, exposes them through shared properties and
' registers the instance as the root system. The parameterless constructor always builds new
' shared objects. The constructors that take arguments go through InicializeCore, which keeps any
' that already exist. SetBCSetting routes a setting name to a connection field of the application
' settings.
Imports DalriVan

Public Class BCSystem

    Public Sub New()
        MyBase.New()
        mvarMainUI = New BCMainUI
        mvarBCSecurity = New BCSecurity

        DalriVan.RootBCSystem.BCSystem = Me
    End Sub
    Shared ReadOnly Property MainUI() As BCMainUI
        Get
            Return mvarMainUI
        End Get
    End Property

    Shared ReadOnly Property BCSecurity() As BCSecurity
        Get
            Return mvarBCSecurity
        End Get
    End Property
    Public Sub New(ByVal arg() As String)
        InicializeCore(arg)
    End Sub

    Public Sub New(ByVal arg() As String, ByVal Culture As String)
        InicializeCore(arg)
        ' The culture is stored after initialisation, so the main UI built from arg does not see
        ' it during its own construction.
        BCMainUI.BCSettings.ApplicationSettings.CultureName = Culture
    End Sub

    ''' <summary>
    ''' Creates each shared object only while it is still Nothing, then registers this instance even
    ''' when it reused earlier ones.
    ''' </summary>
    Private Sub InicializeCore(ByVal arg() As String)
        If mvarMainUI Is Nothing Then mvarMainUI = New BCMainUI(arg)
        If mvarBCSecurity Is Nothing Then mvarBCSecurity = New BCSecurity

        DalriVan.RootBCSystem.BCSystem = Me
    End Sub


    Public Sub SetBCSetting(ByVal Name As String, ByVal Value As String)
        ' Names are checked by substring in this order, so a name containing both "ServerName" and
        ' "Database" sets the server; names matching none are ignored.
        If Name.Contains("ServerName") Then
            BCMainUI.BCSettings.ApplicationSettings.ServerName = Value
        ElseIf Name.Contains("ModulesRootPath") Then
            BCMainUI.BCSettings.ApplicationSettings.ModulesRootPath = Value
        ElseIf Name.Contains("Database") Then
            BCMainUI.BCSettings.ApplicationSettings.Database = Value
        End If

    End Sub


    Public Function IncializeModules() As Boolean

        ' Success means the module initialisation result has ErrCode 0.
        Return mvarMainUI.IncializeModules().ErrCode = 0
    End Function

    Shared ReadOnly Property BCSettings() As BCSettings
        Get
            Return BCMainUI.BCSettings
        End Get
    End Property
End Class
