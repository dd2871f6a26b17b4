' The completion-event delegates (and their argument classes where missing) that the generated
' client in this namespace raises.

Namespace NwisDv

    ''' <summary>
    ''' Both delegates deliver the same TimeSeriesResponseType through their argument objects. Only
    ''' the operation that finished differs.
    ''' </summary>
    Public Delegate Sub getDVCompletedEventHandler(ByVal sender As Object, ByVal e As getDVCompletedEventArgs)
    Public Delegate Sub getIDACompletedEventHandler(ByVal sender As Object, ByVal e As getIDACompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getDVCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' This holds the raw result array as the constructor received it. Only element 0 is ever
        ''' read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can build these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the error, the cancellation flag and the user state that
            ' RaiseExceptionIfNecessary checks later.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As TimeSeriesResponseType
            Get
                ' If the call failed, this throws a TargetInvocationException that wraps the
                ' error. If the call was cancelled, it throws InvalidOperationException. Either
                ' way, the cast below never runs for a call that did not finish cleanly.
                Me.RaiseExceptionIfNecessary()
                ' If element 0 is Nothing, Result returns Nothing. An empty array throws
                ' IndexOutOfRangeException.
                Return CType(Me.results(0), TimeSeriesResponseType)
            End Get
        End Property
    End Class


    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getIDACompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As TimeSeriesResponseType
            Get
                ' Same check as in getDVCompletedEventArgs: a failed or cancelled getIDA call
                ' throws here before the cast.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), TimeSeriesResponseType)
            End Get
        End Property
    End Class


End Namespace
