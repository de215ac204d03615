' Delivers the outcome of an asynchronous getFxRatesForCurrency call from FxRates to
' getFxRatesForCurrencyCompleted handlers. The base class holds the error, cancel flag and user
' state, and Result returns the reply node.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml

Namespace lt.lb.webservicesEURO

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getFxRatesForCurrencyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' A failed or cancelled call makes this throw rather than return, so handlers
                ' should test Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Index 0 of the response array is the return value, cast to XmlNode; Nothing
                ' there yields Nothing.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
End Namespace
