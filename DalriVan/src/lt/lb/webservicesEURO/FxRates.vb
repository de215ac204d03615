' SOAP client proxy for a foreign-exchange rate web service, built on SoapHttpClientProtocol. Each
' of the four operations has a blocking method that sends string arguments through Invoke and
' casts the first reply element to XmlNode. Each also has Async overloads that start the call
' through InvokeAsync with a cached SendOrPostCallback. That callback wraps the
' InvokeCompletedEventArgs into the operation's own Completed arguments and raises its event. The
' endpoint comes from application settings, and the Url and UseDefaultCredentials wrappers share
' useDefaultCredentialsSetExplicitly so that default credentials switched on for a localhost
' endpoint are dropped when the URL moves to another host.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml

Namespace lt.lb.webservicesEURO

    ''' <summary>
    ''' WebServiceBinding names the SOAP binding and namespace the proxy speaks; the messages sent
    ''' depend on it together with the method attributes below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FxRatesSoap", [Namespace]:="http://www.lb.lt/WebServices/FxRates")>  _
    Public Class FxRates
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' One completion callback per operation, created on the first async call and reused
        ''' afterwards, so repeated calls create no new delegate.
        ''' </summary>
        Private getCurrencyListOperationCompleted As System.Threading.SendOrPostCallback

        Private getCurrentFxRatesOperationCompleted As System.Threading.SendOrPostCallback

        Private getFxRatesOperationCompleted As System.Threading.SendOrPostCallback

        Private getFxRatesForCurrencyOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once UseDefaultCredentials counts as chosen explicitly. While it is False, the Url
        ''' setter may switch default credentials off by itself.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' Assigned through the shadowed Url property, so the localhost rule in its setter
            ' applies here as well.
            Me.Url = My.MySettings.Default.DalriVan_lt_lb_webservicesEURO_FxRates
            ' For a localhost endpoint default credentials are enabled, but the shadowed setter
            ' marks them as explicit. The next line therefore resets the flag so that they stay
            ' eligible for automatic removal later. Swapping the two lines would make the setting
            ' sticky.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Remote endpoint: credentials stay as the base class set them, and because the
                ' flag is True later Url changes never touch them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Turns default credentials off only when moving from a localhost endpoint to a
                ' non-local one and nobody set them explicitly. For example, localhost:8080 to a
                ' remote host turns them off, while localhost:8080 to localhost:9090 keeps them.
                ' Leaving localhost on port 80 changes nothing, because port 80 is not counted as
                ' local.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any caller assignment, even False, counts as explicit and stops the Url setter
                ' from overriding it later.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Raised from the completion callbacks only while a handler is attached. If a call
        ''' completes with no handler, its result is discarded, so attach handlers before calling
        ''' the Async method.
        ''' </summary>
        Public Event getCurrencyListCompleted As getCurrencyListCompletedEventHandler

        Public Event getCurrentFxRatesCompleted As getCurrentFxRatesCompletedEventHandler

        Public Event getFxRatesCompleted As getFxRatesCompletedEventHandler

        Public Event getFxRatesForCurrencyCompleted As getFxRatesForCurrencyCompletedEventHandler

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lb.lt/WebServices/FxRates/getCurrencyList", RequestNamespace:="http://www.lb.lt/WebServices/FxRates", ResponseNamespace:="http://www.lb.lt/WebServices/FxRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCurrencyList() As System.Xml.XmlNode
            ' New Object(-1) {} is an empty argument array because the operation takes no
            ' parameters; element 0 of the reply is the return value.
            Dim results() As Object = Me.Invoke("getCurrencyList", New Object(-1) {})
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Overloads Sub getCurrencyListAsync()
            Me.getCurrencyListAsync(Nothing)
        End Sub

        Public Overloads Sub getCurrencyListAsync(ByVal userState As Object)
            If (Me.getCurrencyListOperationCompleted Is Nothing) Then
                Me.getCurrencyListOperationCompleted = AddressOf Me.OngetCurrencyListOperationCompleted
            End If
            ' Returns at once. userState identifies this call for CancelAsync and comes back in
            ' the event arguments. The base class reports completion through the synchronization
            ' context captured here, such as the UI thread in a Windows Forms app, and it rejects
            ' a second pending call that reuses a non-null userState.
            Me.InvokeAsync("getCurrencyList", New Object(-1) {}, Me.getCurrencyListOperationCompleted, userState)
        End Sub

        Private Sub OngetCurrencyListOperationCompleted(ByVal arg As Object)
            ' getCurrencyListCompletedEvent is the hidden backing field VB creates for the event;
            ' checking it skips building arguments when nobody listens.
            If (Not (Me.getCurrencyListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reading Result on these arguments rethrows Error or reports cancellation before
                ' it touches the results array.
                RaiseEvent getCurrencyListCompleted(Me, New getCurrencyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lb.lt/WebServices/FxRates/getCurrentFxRates", RequestNamespace:="http://www.lb.lt/WebServices/FxRates", ResponseNamespace:="http://www.lb.lt/WebServices/FxRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCurrentFxRates(ByVal tp As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("getCurrentFxRates", New Object() {tp})
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Overloads Sub getCurrentFxRatesAsync(ByVal tp As String)
            Me.getCurrentFxRatesAsync(tp, Nothing)
        End Sub

        Public Overloads Sub getCurrentFxRatesAsync(ByVal tp As String, ByVal userState As Object)
            If (Me.getCurrentFxRatesOperationCompleted Is Nothing) Then
                Me.getCurrentFxRatesOperationCompleted = AddressOf Me.OngetCurrentFxRatesOperationCompleted
            End If
            Me.InvokeAsync("getCurrentFxRates", New Object() {tp}, Me.getCurrentFxRatesOperationCompleted, userState)
        End Sub

        Private Sub OngetCurrentFxRatesOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCurrentFxRatesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCurrentFxRatesCompleted(Me, New getCurrentFxRatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lb.lt/WebServices/FxRates/getFxRates", RequestNamespace:="http://www.lb.lt/WebServices/FxRates", ResponseNamespace:="http://www.lb.lt/WebServices/FxRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getFxRates(ByVal tp As String, ByVal dt As String) As System.Xml.XmlNode
            ' Arguments go in declared order, tp then dt; both are plain strings, so any
            ' formatting of dt is up to the caller.
            Dim results() As Object = Me.Invoke("getFxRates", New Object() {tp, dt})
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Overloads Sub getFxRatesAsync(ByVal tp As String, ByVal dt As String)
            Me.getFxRatesAsync(tp, dt, Nothing)
        End Sub

        Public Overloads Sub getFxRatesAsync(ByVal tp As String, ByVal dt As String, ByVal userState As Object)
            If (Me.getFxRatesOperationCompleted Is Nothing) Then
                Me.getFxRatesOperationCompleted = AddressOf Me.OngetFxRatesOperationCompleted
            End If
            Me.InvokeAsync("getFxRates", New Object() {tp, dt}, Me.getFxRatesOperationCompleted, userState)
        End Sub

        Private Sub OngetFxRatesOperationCompleted(ByVal arg As Object)
            If (Not (Me.getFxRatesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getFxRatesCompleted(Me, New getFxRatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lb.lt/WebServices/FxRates/getFxRatesForCurrency", RequestNamespace:="http://www.lb.lt/WebServices/FxRates", ResponseNamespace:="http://www.lb.lt/WebServices/FxRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getFxRatesForCurrency(ByVal tp As String, ByVal ccy As String, ByVal dtFrom As String, ByVal dtTo As String) As System.Xml.XmlNode
            ' The array order tp, ccy, dtFrom, dtTo must match the parameter order, because each
            ' position is sent under the matching parameter name.
            Dim results() As Object = Me.Invoke("getFxRatesForCurrency", New Object() {tp, ccy, dtFrom, dtTo})
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Overloads Sub getFxRatesForCurrencyAsync(ByVal tp As String, ByVal ccy As String, ByVal dtFrom As String, ByVal dtTo As String)
            Me.getFxRatesForCurrencyAsync(tp, ccy, dtFrom, dtTo, Nothing)
        End Sub

        Public Overloads Sub getFxRatesForCurrencyAsync(ByVal tp As String, ByVal ccy As String, ByVal dtFrom As String, ByVal dtTo As String, ByVal userState As Object)
            If (Me.getFxRatesForCurrencyOperationCompleted Is Nothing) Then
                Me.getFxRatesForCurrencyOperationCompleted = AddressOf Me.OngetFxRatesForCurrencyOperationCompleted
            End If
            ' Same async flow as getCurrencyListAsync, with the four arguments passed through
            ' unchanged.
            Me.InvokeAsync("getFxRatesForCurrency", New Object() {tp, ccy, dtFrom, dtTo}, Me.getFxRatesForCurrencyOperationCompleted, userState)
        End Sub

        Private Sub OngetFxRatesForCurrencyOperationCompleted(ByVal arg As Object)
            If (Not (Me.getFxRatesForCurrencyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getFxRatesForCurrencyCompleted(Me, New getFxRatesForCurrencyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels the pending call started with this userState; its Completed event then reports
        ''' Cancelled, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' A URL counts as local only when its host is localhost in any letter case and its port is
        ''' 1024 or above. So localhost:8080 is local, while localhost on port 80 or a numeric
        ''' loopback address is not. Nothing returns False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri needs an absolute URL and throws UriFormatException on a relative or
            ' malformed one, which then surfaces from the Url setter or the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

End Namespace
