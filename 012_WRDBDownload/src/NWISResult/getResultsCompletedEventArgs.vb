' Delivers the outcome of an asynchronous getResults call to completion handlers. The base class
' keeps the error, cancellation flag and user state, and Result casts the first slot of the raw
' results array.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace NWISResult
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getResultsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As OrganizationDataType()
            Get
                ' Throws if the call failed or was cancelled, so the cast below runs only on a
                ' completed reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),OrganizationDataType())
            End Get
        End Property
    End Class
End Namespace
