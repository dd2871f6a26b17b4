' The completion-event delegates (and their argument classes where missing) that the generated
' client in this namespace raises.

Namespace NwisQwStation

    Public Delegate Sub getStationsCompletedEventHandler(ByVal sender As Object, ByVal e As getStationsCompletedEventArgs)

End Namespace
