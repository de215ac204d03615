Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace lt.lb.webservices
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getCurrentExchangeRateCompletedEventHandler(ByVal sender As Object, ByVal e As getCurrentExchangeRateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getExchangeAvgRateCompletedEventHandler(ByVal sender As Object, ByVal e As getExchangeAvgRateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getExchangeRateCompletedEventHandler(ByVal sender As Object, ByVal e As getExchangeRateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getExchangeRatesByCurrencyCompletedEventHandler(ByVal sender As Object, ByVal e As getExchangeRatesByCurrencyCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getExchangeRatesByCurrency_XmlStringCompletedEventHandler(ByVal sender As Object, ByVal e As getExchangeRatesByCurrency_XmlStringCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getExchangeRatesByDateCompletedEventHandler(ByVal sender As Object, ByVal e As getExchangeRatesByDateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getExchangeRatesByDate_XmlStringCompletedEventHandler(ByVal sender As Object, ByVal e As getExchangeRatesByDate_XmlStringCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getExchangeRatesXmlSchemaCompletedEventHandler(ByVal sender As Object, ByVal e As getExchangeRatesXmlSchemaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getListOfCurrenciesCompletedEventHandler(ByVal sender As Object, ByVal e As getListOfCurrenciesCompletedEventArgs)
    
End Namespace

Namespace lt.lb.webservicesEURO
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getFxRatesCompletedEventHandler(ByVal sender As Object, ByVal e As getFxRatesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getCurrentFxRatesCompletedEventHandler(ByVal sender As Object, ByVal e As getCurrentFxRatesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getCurrencyListCompletedEventHandler(ByVal sender As Object, ByVal e As getCurrencyListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getFxRatesForCurrencyCompletedEventHandler(ByVal sender As Object, ByVal e As getFxRatesForCurrencyCompletedEventArgs)
    
End Namespace
