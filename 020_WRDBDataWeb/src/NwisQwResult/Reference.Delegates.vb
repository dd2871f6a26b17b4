' The completion-event delegates (and their argument classes where missing) that the generated
' client in this namespace raises.

Namespace NwisQwResult

    Public Delegate Sub getResultsCompletedEventHandler(ByVal sender As Object, ByVal e As getResultsCompletedEventArgs)

End Namespace
