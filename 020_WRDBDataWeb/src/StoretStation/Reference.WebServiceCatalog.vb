' Defines the completion arguments and handler delegate for an asynchronous getWebServiceCatalog
' call, declared with identical shape in both the StoretStation and StoretStationCatalog
' namespaces. The completing code builds the arguments from the returned object array, any
' exception, the cancel flag and the caller's state, then hands them to a handler matching the
' delegate. Handlers read Result, which rethrows a stored failure before returning the response.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace StoretStation
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getWebServiceCatalogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw response values; only the first element is ever exposed.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can create completion arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                ' Throws if the call failed or was cancelled, so Result never hands back a value
                ' from an unsuccessful call.
                Me.RaiseExceptionIfNecessary
                ' Expects a non-empty array; an empty or null array throws here rather than
                ' returning Nothing.
                Return Me.results(0)
            End Get
        End Property
    End Class
End Namespace

Namespace StoretStationCatalog
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getWebServiceCatalogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                ' Same check as in the StoretStation class: a failure or cancellation surfaces
                ' only when Result is read.
                Me.RaiseExceptionIfNecessary
                Return Me.results(0)
            End Get
        End Property
    End Class
End Namespace

Namespace StoretStation
    
    ''' <summary>
    ''' Signature a handler must match to receive the StoretStation completion arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub getWebServiceCatalogCompletedEventHandler(ByVal sender As Object, ByVal e As getWebServiceCatalogCompletedEventArgs)
End Namespace

Namespace StoretStationCatalog
    
    ''' <summary>
    ''' Takes the StoretStationCatalog arguments, so it cannot be swapped for the StoretStation
    ''' delegate of the same name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub getWebServiceCatalogCompletedEventHandler(ByVal sender As Object, ByVal e As getWebServiceCatalogCompletedEventArgs)
End Namespace
