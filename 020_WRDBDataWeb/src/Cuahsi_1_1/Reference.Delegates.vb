' The completion-event delegates (and their argument classes where missing) that the generated
' client in this namespace raises.

Namespace Cuahsi_1_1

    Public Delegate Sub GetVariableInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetVariableInfoCompletedEventArgs)
    Public Delegate Sub GetVariableInfoObjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetVariableInfoObjectCompletedEventArgs)
    Public Delegate Sub GetVariablesCompletedEventHandler(ByVal sender As Object, ByVal e As GetVariablesCompletedEventArgs)
    Public Delegate Sub GetVariablesObjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetVariablesObjectCompletedEventArgs)

End Namespace
