' Carries the outcome of an asynchronous GetVariablesObject web service call to its completion
' handler, exposing the first element of the returned results array as a VariablesResponseType.
Option Strict Off
Option Explicit On

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVariablesObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As VariablesResponseType
            Get
                ' Throws if the call failed or was cancelled, so results is read only after a
                ' successful completion.
                Me.RaiseExceptionIfNecessary
                ' Only element zero is used, and the cast fails if it holds another type.
                Return CType(Me.results(0),VariablesResponseType)
            End Get
        End Property
    End Class
    
End Namespace
