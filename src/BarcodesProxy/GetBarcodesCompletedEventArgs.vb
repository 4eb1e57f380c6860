' Carries the outcome of an asynchronous call to completion handlers, keeping the raw result array
' and exposing its first element as a BarcodeDataset only once the call has succeeded.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BarcodesProxy
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBarcodesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw values returned by the call; only element 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates it; the error, cancel flag and user state
        ''' go to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As BarcodeDataset
            Get
                ' Throws if the operation was cancelled or failed, so Result is readable only
                ' after success.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element yields Nothing, and any other type throws
                ' InvalidCastException.
                Return CType(Me.results(0),BarcodeDataset)
            End Get
        End Property
    End Class
    
End Namespace
