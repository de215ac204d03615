' A SOAP client for a web service that exposes currency lists and exchange rates. It also defines
' the typed argument classes its asynchronous calls hand to listeners. Each remote operation
' follows one pattern: a blocking method sends the request through Invoke and casts the first
' returned value. A pair of Async overloads starts the same request through InvokeAsync with a
' completion callback that is created once per instance. A private handler then turns the base
' class's InvokeCompletedEventArgs into a typed args object and raises the matching Completed
' event. The Url and UseDefaultCredentials wrappers share one flag so that credentials switched on
' automatically for a local endpoint are dropped when the client is pointed elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace lt.lb.webservices
    
    ''' <summary>
    ''' The proxy class. All operations post a literal, wrapped document-style request to the
    ''' endpoint held in Url, using the namespace and action strings in each method's attribute.
    ''' Each instance keeps its own callbacks and events, so listeners attached to one instance
    ''' never see completions from another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ExchangeRatesSoap", [Namespace]:="http://webservices.lb.lt/ExchangeRates")>  _
    Public Class ExchangeRates
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one per operation. Each stays Nothing until the first asynchronous
        ''' call of that operation creates it. It is then reused for every later call, so repeated
        ''' Async calls do not allocate new delegates.
        ''' </summary>
        Private getListOfCurrenciesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCurrentExchangeRateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getExchangeRateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getExchangeRatesByDate_XmlStringOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getExchangeRatesByCurrency_XmlStringOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getExchangeRatesByDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getExchangeRatesXmlSchemaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getExchangeRatesByCurrencyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getExchangeAvgRateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen the credential setting, or when the constructor's
        ''' endpoint is not local. False only while the default credentials were switched on by the
        ''' constructor for a local endpoint, which is the one case the Url setter may undo.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes the endpoint from the application settings. It decides credentials from that
        ''' endpoint alone: a localhost address on a port of 1024 or above gets default credentials,
        ''' and any other address leaves them untouched.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter. MyBase.Url is still Nothing at this
            ' point, so the setter's local-endpoint test on the old value fails and it only stores
            ' the address.
            Me.Url = Global.DalriVan.My.MySettings.Default.DalriVan_lt_lb_webservices_ExchangeRates
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must follow the line above, because the shadowed UseDefaultCredentials
                ' setter has just set the flag to True. Resetting it marks the credentials as
                ' automatic, so a later move to a non-local Url can switch them off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With the flag True, a later Url change never touches the credential setting,
                ' whatever the addresses involved.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that a change of endpoint can also reset automatically chosen
        ''' credentials. Code that reaches the object through a base-class reference bypasses this
        ''' logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold. For example, a client built for localhost on
                ' port 8080 that is then given an address on another host loses its default
                ' credentials. The same client moved to another localhost port of 1024 or above
                ' keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes to the base property directly, so the flag stays False. Moving
                    ' back to a local address later does not switch the credentials on again,
                    ' because only the constructor does that.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is stored only after the credential check, because the check reads
                ' the old address from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property so that any explicit assignment, even one that repeats the
        ''' current value, is recorded. After that, Url changes stop adjusting credentials.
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
        
        ''' <summary>
        ''' One event per operation. Each is raised only by that operation's completion handler,
        ''' after InvokeAsync reports the call finished, failed or was cancelled.
        ''' </summary>
        Public Event getListOfCurrenciesCompleted As getListOfCurrenciesCompletedEventHandler
        
        Public Event getCurrentExchangeRateCompleted As getCurrentExchangeRateCompletedEventHandler
        
        Public Event getExchangeRateCompleted As getExchangeRateCompletedEventHandler
        
        Public Event getExchangeRatesByDate_XmlStringCompleted As getExchangeRatesByDate_XmlStringCompletedEventHandler
        
        Public Event getExchangeRatesByCurrency_XmlStringCompleted As getExchangeRatesByCurrency_XmlStringCompletedEventHandler
        
        Public Event getExchangeRatesByDateCompleted As getExchangeRatesByDateCompletedEventHandler
        
        Public Event getExchangeRatesXmlSchemaCompleted As getExchangeRatesXmlSchemaCompletedEventHandler
        
        Public Event getExchangeRatesByCurrencyCompleted As getExchangeRatesByCurrencyCompletedEventHandler
        
        Public Event getExchangeAvgRateCompleted As getExchangeAvgRateCompletedEventHandler
        
        ''' <summary>
        ''' Each blocking method sends its arguments in the order listed in the object array. The
        ''' parameter names become the element names of the wrapped request, so renaming a parameter
        ''' changes what is sent. Errors from the transport or a SOAP fault propagate out of Invoke
        ''' to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.lb.lt/ExchangeRates/getListOfCurrencies", RequestNamespace:="http://webservices.lb.lt/ExchangeRates", ResponseNamespace:="http://webservices.lb.lt/ExchangeRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getListOfCurrencies() As System.Xml.XmlNode
            ' An empty object array is sent because this operation takes no arguments. The first
            ' element of the returned array is the operation's return value.
            Dim results() As Object = Me.Invoke("getListOfCurrencies", New Object(-1) {})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Starts the call with no user state. A Nothing state cannot be told apart from other
        ''' Nothing-state calls when cancelling or handling completion.
        ''' </summary>
        Public Overloads Sub getListOfCurrenciesAsync()
            Me.getListOfCurrenciesAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels with the request and comes back in the event args. It is also the key
        ''' that CancelAsync uses to find the pending call.
        ''' </summary>
        Public Overloads Sub getListOfCurrenciesAsync(ByVal userState As Object)
            ' Lazy creation of the shared callback. Because the check and the assignment are not
            ' guarded, two threads starting the first call together may each build a delegate, and
            ' either one works.
            If (Me.getListOfCurrenciesOperationCompleted Is Nothing) Then
                Me.getListOfCurrenciesOperationCompleted = AddressOf Me.OngetListOfCurrenciesOperationCompleted
            End If
            ' InvokeAsync returns at once. The callback later receives an InvokeCompletedEventArgs
            ' carrying the results, any error, the cancelled flag and userState.
            Me.InvokeAsync("getListOfCurrencies", New Object(-1) {}, Me.getListOfCurrenciesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The arg parameter is typed Object because it arrives through SendOrPostCallback. It is
        ''' always the InvokeCompletedEventArgs supplied by InvokeAsync.
        ''' </summary>
        Private Sub OngetListOfCurrenciesOperationCompleted(ByVal arg As Object)
            ' getListOfCurrenciesCompletedEvent is the delegate field that VB creates behind the
            ' event. It is Nothing when no handler is attached, and in that case the result is
            ' dropped and no args object is built.
            If (Not (Me.getListOfCurrenciesCompletedEvent) Is Nothing) Then
                ' An error or cancellation is not thrown here. It is stored in the args object and
                ' only rethrown when a listener reads Result.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getListOfCurrenciesCompleted(Me, New getListOfCurrenciesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a single decimal for one currency code, with no date supplied.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.lb.lt/ExchangeRates/getCurrentExchangeRate", RequestNamespace:="http://webservices.lb.lt/ExchangeRates", ResponseNamespace:="http://webservices.lb.lt/ExchangeRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCurrentExchangeRate(ByVal Currency As String) As Decimal
            Dim results() As Object = Me.Invoke("getCurrentExchangeRate", New Object() {Currency})
            ' Under Option Strict Off, a Nothing first element converts to 0 rather than throwing.
            ' A missing value would therefore read as a rate of zero.
            Return CType(results(0),Decimal)
        End Function
        
        Public Overloads Sub getCurrentExchangeRateAsync(ByVal Currency As String)
            Me.getCurrentExchangeRateAsync(Currency, Nothing)
        End Sub
        
        Public Overloads Sub getCurrentExchangeRateAsync(ByVal Currency As String, ByVal userState As Object)
            If (Me.getCurrentExchangeRateOperationCompleted Is Nothing) Then
                Me.getCurrentExchangeRateOperationCompleted = AddressOf Me.OngetCurrentExchangeRateOperationCompleted
            End If
            Me.InvokeAsync("getCurrentExchangeRate", New Object() {Currency}, Me.getCurrentExchangeRateOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCurrentExchangeRateOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCurrentExchangeRateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCurrentExchangeRateCompleted(Me, New getCurrentExchangeRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like the current-rate call, but with a date passed as a string. No format is checked or
        ''' converted here, so the text is sent to the service exactly as given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.lb.lt/ExchangeRates/getExchangeRate", RequestNamespace:="http://webservices.lb.lt/ExchangeRates", ResponseNamespace:="http://webservices.lb.lt/ExchangeRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getExchangeRate(ByVal Currency As String, ByVal [Date] As String) As Decimal
            Dim results() As Object = Me.Invoke("getExchangeRate", New Object() {Currency, [Date]})
            ' The same conversion applies: a Nothing result becomes 0.
            Return CType(results(0),Decimal)
        End Function
        
        Public Overloads Sub getExchangeRateAsync(ByVal Currency As String, ByVal [Date] As String)
            Me.getExchangeRateAsync(Currency, [Date], Nothing)
        End Sub
        
        Public Overloads Sub getExchangeRateAsync(ByVal Currency As String, ByVal [Date] As String, ByVal userState As Object)
            If (Me.getExchangeRateOperationCompleted Is Nothing) Then
                Me.getExchangeRateOperationCompleted = AddressOf Me.OngetExchangeRateOperationCompleted
            End If
            Me.InvokeAsync("getExchangeRate", New Object() {Currency, [Date]}, Me.getExchangeRateOperationCompleted, userState)
        End Sub
        
        Private Sub OngetExchangeRateOperationCompleted(ByVal arg As Object)
            If (Not (Me.getExchangeRateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getExchangeRateCompleted(Me, New getExchangeRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the service's reply for a date as a plain string, not an XmlNode. Callers must
        ''' parse it themselves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.lb.lt/ExchangeRates/getExchangeRatesByDate_XmlString", RequestNamespace:="http://webservices.lb.lt/ExchangeRates", ResponseNamespace:="http://webservices.lb.lt/ExchangeRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getExchangeRatesByDate_XmlString(ByVal [Date] As String) As String
            Dim results() As Object = Me.Invoke("getExchangeRatesByDate_XmlString", New Object() {[Date]})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getExchangeRatesByDate_XmlStringAsync(ByVal [Date] As String)
            Me.getExchangeRatesByDate_XmlStringAsync([Date], Nothing)
        End Sub
        
        Public Overloads Sub getExchangeRatesByDate_XmlStringAsync(ByVal [Date] As String, ByVal userState As Object)
            If (Me.getExchangeRatesByDate_XmlStringOperationCompleted Is Nothing) Then
                Me.getExchangeRatesByDate_XmlStringOperationCompleted = AddressOf Me.OngetExchangeRatesByDate_XmlStringOperationCompleted
            End If
            Me.InvokeAsync("getExchangeRatesByDate_XmlString", New Object() {[Date]}, Me.getExchangeRatesByDate_XmlStringOperationCompleted, userState)
        End Sub
        
        Private Sub OngetExchangeRatesByDate_XmlStringOperationCompleted(ByVal arg As Object)
            If (Not (Me.getExchangeRatesByDate_XmlStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getExchangeRatesByDate_XmlStringCompleted(Me, New getExchangeRatesByDate_XmlStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the currency and the two date bounds in the order Currency, DateLow, DateHigh. The
        ''' order and content of the bounds are not validated locally.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.lb.lt/ExchangeRates/getExchangeRatesByCurrency_XmlString", RequestNamespace:="http://webservices.lb.lt/ExchangeRates", ResponseNamespace:="http://webservices.lb.lt/ExchangeRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getExchangeRatesByCurrency_XmlString(ByVal Currency As String, ByVal DateLow As String, ByVal DateHigh As String) As String
            Dim results() As Object = Me.Invoke("getExchangeRatesByCurrency_XmlString", New Object() {Currency, DateLow, DateHigh})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getExchangeRatesByCurrency_XmlStringAsync(ByVal Currency As String, ByVal DateLow As String, ByVal DateHigh As String)
            Me.getExchangeRatesByCurrency_XmlStringAsync(Currency, DateLow, DateHigh, Nothing)
        End Sub
        
        Public Overloads Sub getExchangeRatesByCurrency_XmlStringAsync(ByVal Currency As String, ByVal DateLow As String, ByVal DateHigh As String, ByVal userState As Object)
            If (Me.getExchangeRatesByCurrency_XmlStringOperationCompleted Is Nothing) Then
                Me.getExchangeRatesByCurrency_XmlStringOperationCompleted = AddressOf Me.OngetExchangeRatesByCurrency_XmlStringOperationCompleted
            End If
            Me.InvokeAsync("getExchangeRatesByCurrency_XmlString", New Object() {Currency, DateLow, DateHigh}, Me.getExchangeRatesByCurrency_XmlStringOperationCompleted, userState)
        End Sub
        
        Private Sub OngetExchangeRatesByCurrency_XmlStringOperationCompleted(ByVal arg As Object)
            If (Not (Me.getExchangeRatesByCurrency_XmlStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getExchangeRatesByCurrency_XmlStringCompleted(Me, New getExchangeRatesByCurrency_XmlStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the reply as an XmlNode rather than the string form produced by the _XmlString
        ''' variant. Both variants take the same date argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.lb.lt/ExchangeRates/getExchangeRatesByDate", RequestNamespace:="http://webservices.lb.lt/ExchangeRates", ResponseNamespace:="http://webservices.lb.lt/ExchangeRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getExchangeRatesByDate(ByVal [Date] As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("getExchangeRatesByDate", New Object() {[Date]})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub getExchangeRatesByDateAsync(ByVal [Date] As String)
            Me.getExchangeRatesByDateAsync([Date], Nothing)
        End Sub
        
        Public Overloads Sub getExchangeRatesByDateAsync(ByVal [Date] As String, ByVal userState As Object)
            If (Me.getExchangeRatesByDateOperationCompleted Is Nothing) Then
                Me.getExchangeRatesByDateOperationCompleted = AddressOf Me.OngetExchangeRatesByDateOperationCompleted
            End If
            Me.InvokeAsync("getExchangeRatesByDate", New Object() {[Date]}, Me.getExchangeRatesByDateOperationCompleted, userState)
        End Sub
        
        Private Sub OngetExchangeRatesByDateOperationCompleted(ByVal arg As Object)
            If (Not (Me.getExchangeRatesByDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getExchangeRatesByDateCompleted(Me, New getExchangeRatesByDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns a string. The async form is built like the other
        ''' operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.lb.lt/ExchangeRates/getExchangeRatesXmlSchema", RequestNamespace:="http://webservices.lb.lt/ExchangeRates", ResponseNamespace:="http://webservices.lb.lt/ExchangeRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getExchangeRatesXmlSchema() As String
            Dim results() As Object = Me.Invoke("getExchangeRatesXmlSchema", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getExchangeRatesXmlSchemaAsync()
            Me.getExchangeRatesXmlSchemaAsync(Nothing)
        End Sub
        
        Public Overloads Sub getExchangeRatesXmlSchemaAsync(ByVal userState As Object)
            If (Me.getExchangeRatesXmlSchemaOperationCompleted Is Nothing) Then
                Me.getExchangeRatesXmlSchemaOperationCompleted = AddressOf Me.OngetExchangeRatesXmlSchemaOperationCompleted
            End If
            Me.InvokeAsync("getExchangeRatesXmlSchema", New Object(-1) {}, Me.getExchangeRatesXmlSchemaOperationCompleted, userState)
        End Sub
        
        Private Sub OngetExchangeRatesXmlSchemaOperationCompleted(ByVal arg As Object)
            If (Not (Me.getExchangeRatesXmlSchemaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getExchangeRatesXmlSchemaCompleted(Me, New getExchangeRatesXmlSchemaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same three arguments as the _XmlString variant, but the result is cast to
        ''' XmlNode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.lb.lt/ExchangeRates/getExchangeRatesByCurrency", RequestNamespace:="http://webservices.lb.lt/ExchangeRates", ResponseNamespace:="http://webservices.lb.lt/ExchangeRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getExchangeRatesByCurrency(ByVal Currency As String, ByVal DateLow As String, ByVal DateHigh As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("getExchangeRatesByCurrency", New Object() {Currency, DateLow, DateHigh})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub getExchangeRatesByCurrencyAsync(ByVal Currency As String, ByVal DateLow As String, ByVal DateHigh As String)
            Me.getExchangeRatesByCurrencyAsync(Currency, DateLow, DateHigh, Nothing)
        End Sub
        
        Public Overloads Sub getExchangeRatesByCurrencyAsync(ByVal Currency As String, ByVal DateLow As String, ByVal DateHigh As String, ByVal userState As Object)
            If (Me.getExchangeRatesByCurrencyOperationCompleted Is Nothing) Then
                Me.getExchangeRatesByCurrencyOperationCompleted = AddressOf Me.OngetExchangeRatesByCurrencyOperationCompleted
            End If
            Me.InvokeAsync("getExchangeRatesByCurrency", New Object() {Currency, DateLow, DateHigh}, Me.getExchangeRatesByCurrencyOperationCompleted, userState)
        End Sub
        
        Private Sub OngetExchangeRatesByCurrencyOperationCompleted(ByVal arg As Object)
            If (Not (Me.getExchangeRatesByCurrencyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getExchangeRatesByCurrencyCompleted(Me, New getExchangeRatesByCurrencyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a currency and two date bounds and returns an XmlNode. Its Completed event passes
        ''' a getExchangeAvgRateCompletedEventArgs through the same handler pattern.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.lb.lt/ExchangeRates/getExchangeAvgRate", RequestNamespace:="http://webservices.lb.lt/ExchangeRates", ResponseNamespace:="http://webservices.lb.lt/ExchangeRates", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getExchangeAvgRate(ByVal Currency As String, ByVal DateLow As String, ByVal DateHigh As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("getExchangeAvgRate", New Object() {Currency, DateLow, DateHigh})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub getExchangeAvgRateAsync(ByVal Currency As String, ByVal DateLow As String, ByVal DateHigh As String)
            Me.getExchangeAvgRateAsync(Currency, DateLow, DateHigh, Nothing)
        End Sub
        
        Public Overloads Sub getExchangeAvgRateAsync(ByVal Currency As String, ByVal DateLow As String, ByVal DateHigh As String, ByVal userState As Object)
            If (Me.getExchangeAvgRateOperationCompleted Is Nothing) Then
                Me.getExchangeAvgRateOperationCompleted = AddressOf Me.OngetExchangeAvgRateOperationCompleted
            End If
            Me.InvokeAsync("getExchangeAvgRate", New Object() {Currency, DateLow, DateHigh}, Me.getExchangeAvgRateOperationCompleted, userState)
        End Sub
        
        Private Sub OngetExchangeAvgRateOperationCompleted(ByVal arg As Object)
            If (Not (Me.getExchangeAvgRateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getExchangeAvgRateCompleted(Me, New getExchangeAvgRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending call started with this same
        ''' userState. That call's Completed event then reports Cancelled, and reading its Result
        ''' throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an address as local only when its host is localhost, compared without regard to
        ''' case, and its port is 1024 or above. Nothing returns False before any parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' The Is operator here compares references with String.Empty. An empty string built at
            ' runtime may therefore reach the Uri constructor instead of returning here.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw. The Url setter and
            ' the constructor pass that exception on, so a bad setting fails construction.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' The args passed to getListOfCurrenciesCompleted. It wraps the raw result array and the
    ''' outcome reported by the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getListOfCurrenciesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The result array from the SOAP call. Only element 0 is read, and it may be unusable when
        ''' the call failed or was cancelled.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only this assembly's proxy code creates these args. The exception, cancelled
        ''' flag and userState go to AsyncCompletedEventArgs, which exposes them as Error, Cancelled
        ''' and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' This throws before results is touched: a TargetInvocationException wrapping
                ' Error if the call failed, or an InvalidOperationException if it was cancelled.
                ' Listeners should check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Reached only on success. The first element holds the operation's return value,
                ' cast here to XmlNode.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The args for getCurrentExchangeRateCompleted. They hold the same outcome data as the other
    ''' args classes, with a decimal Result.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Class getCurrentExchangeRateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Rethrows any stored error or cancellation first. A Nothing element then converts to 0,
        ''' as in the blocking method.
        ''' </summary>
        Public ReadOnly Property Result() As Decimal
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Decimal)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The args for getExchangeRateCompleted. Result is read the same way as for the current rate
    ''' and rethrows first on error or cancellation.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Class getExchangeRateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Decimal
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Decimal)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The args for getExchangeRatesByDate_XmlStringCompleted, holding the string reply.
    ''' </summary>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Class getExchangeRatesByDate_XmlStringCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Rethrows a stored error or cancellation first. Otherwise it returns element 0 as a
        ''' string, which may be Nothing if the service sent no value.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
