' Calls a SOAP web service with three operations, SyroLixCheck, SyroLix and SyroLixCodes, each
' offered as a blocking call through Invoke and as a non-blocking call through InvokeAsync. A
' non-blocking call reports back through its On...OperationCompleted handler, which wraps results,
' error, cancel flag and user state in an event-args object and raises the matching completed
' event. The event args' Result rethrows any failure before returning the first reply value. The
' service address comes from application settings, and the Url and UseDefaultCredentials overrides
' tie default credentials to local-host addresses unless a caller sets them explicitly.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace lt.prinotia.www
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion callback per operation, created on that operation's first async call and
        ''' reused after that.
        ''' </summary>
        Private SyroLixCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SyroLixOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SyroLixCodesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has set UseDefaultCredentials, or when the constructor's address was
        ''' not local. While it is false, moving Url away from a local host turns default
        ''' credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The address comes from the project settings. A local-host address on port 1024 or
            ' above switches default credentials on but leaves the flag false, so a later
            ' non-local Url clears them again.
            Me.Url = Global.DalriVan.My.MySettings.Default.DalriVan_lt_prinotia_www_Service
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that a change of address can undo default credentials that were
        ''' only implied by a local address. Example: built with a local-host URL on port 8080, the
        ''' flag is false; setting Url to a remote host then sets UseDefaultCredentials to false
        ''' before the new address is stored.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so the explicit flag is not set by this reset.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the current value, marks credentials as chosen explicitly, so
        ''' later Url changes no longer alter them.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event SyroLixCheckCompleted As SyroLixCheckCompletedEventHandler
        
        Public Event SyroLixCompleted As SyroLixCompletedEventHandler
        
        Public Event SyroLixCodesCompleted As SyroLixCodesCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SyroLixCheck", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SyroLixCheck(ByVal Action As String, ByVal Parameters As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("SyroLixCheck", New Object() {Action, Parameters})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub SyroLixCheckAsync(ByVal Action As String, ByVal Parameters As String)
            Me.SyroLixCheckAsync(Action, Parameters, Nothing)
        End Sub
        
        Public Overloads Sub SyroLixCheckAsync(ByVal Action As String, ByVal Parameters As String, ByVal userState As Object)
            ' The delegate is created once and kept in its field, so every later call reuses it.
            If (Me.SyroLixCheckOperationCompleted Is Nothing) Then
                Me.SyroLixCheckOperationCompleted = AddressOf Me.OnSyroLixCheckOperationCompleted
            End If
            ' Arguments go in the same order as the blocking call. The completion is delivered
            ' through the callback on the synchronization context that was current when this call
            ' started.
            Me.InvokeAsync("SyroLixCheck", New Object() {Action, Parameters}, Me.SyroLixCheckOperationCompleted, userState)
        End Sub
        
        Private Sub OnSyroLixCheckOperationCompleted(ByVal arg As Object)
            ' With no subscriber the completion is dropped, so the results of that call are not
            ' seen by anyone.
            If (Not (Me.SyroLixCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SyroLixCheckCompleted(Me, New SyroLixCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SyroLix", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SyroLix(ByVal Action As String, ByVal Parameters As String, ByVal FeedBackAction As String, ByVal Code As String, ByVal Host As String, ByVal strError As String, ByVal Version As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("SyroLix", New Object() {Action, Parameters, FeedBackAction, Code, Host, strError, Version})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub SyroLixAsync(ByVal Action As String, ByVal Parameters As String, ByVal FeedBackAction As String, ByVal Code As String, ByVal Host As String, ByVal strError As String, ByVal Version As String)
            Me.SyroLixAsync(Action, Parameters, FeedBackAction, Code, Host, strError, Version, Nothing)
        End Sub
        
        Public Overloads Sub SyroLixAsync(ByVal Action As String, ByVal Parameters As String, ByVal FeedBackAction As String, ByVal Code As String, ByVal Host As String, ByVal strError As String, ByVal Version As String, ByVal userState As Object)
            If (Me.SyroLixOperationCompleted Is Nothing) Then
                Me.SyroLixOperationCompleted = AddressOf Me.OnSyroLixOperationCompleted
            End If
            Me.InvokeAsync("SyroLix", New Object() {Action, Parameters, FeedBackAction, Code, Host, strError, Version}, Me.SyroLixOperationCompleted, userState)
        End Sub
        
        Private Sub OnSyroLixOperationCompleted(ByVal arg As Object)
            If (Not (Me.SyroLixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SyroLixCompleted(Me, New SyroLixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SyroLixCodes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SyroLixCodes(ByVal Code As String, ByVal System As String) As Global.System.Data.DataSet
            Dim results() As Object = Me.Invoke("SyroLixCodes", New Object() {Code, System})
            Return CType(results(0),Global.System.Data.DataSet)
        End Function
        
        Public Overloads Sub SyroLixCodesAsync(ByVal Code As String, ByVal System As String)
            Me.SyroLixCodesAsync(Code, System, Nothing)
        End Sub
        
        Public Overloads Sub SyroLixCodesAsync(ByVal Code As String, ByVal System As String, ByVal userState As Object)
            If (Me.SyroLixCodesOperationCompleted Is Nothing) Then
                Me.SyroLixCodesOperationCompleted = AddressOf Me.OnSyroLixCodesOperationCompleted
            End If
            Me.InvokeAsync("SyroLixCodes", New Object() {Code, System}, Me.SyroLixCodesOperationCompleted, userState)
        End Sub
        
        Private Sub OnSyroLixCodesOperationCompleted(ByVal arg As Object)
            If (Not (Me.SyroLixCodesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SyroLixCodesCompleted(Me, New SyroLixCodesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call whose user state matches; its completed event then
        ''' reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local only when its host is localhost, compared without case, and its
        ''' port is 1024 or above. A localhost URL on port 8080 gives True; one with no port uses 80
        ''' for http and gives False. Nothing gives False, and text that is not an absolute URI
        ''' makes the Uri constructor throw.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SyroLixCheckCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply values from the call; only element 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so these args are built inside this assembly, by the proxy's completion
        ''' handlers.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' If the call failed, this throws with the error wrapped inside; if it was
                ' cancelled, it throws as well. Handlers should check Error and Cancelled before
                ' reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SyroLixCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' The same failure and cancellation check as in SyroLixCheckCompletedEventArgs
                ' runs before the XmlNode is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SyroLixCodesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws on error or cancellation before the DataSet is cast out of element 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace
