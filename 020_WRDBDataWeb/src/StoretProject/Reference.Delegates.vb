' The completion-event delegates (and their argument classes where missing) that the generated
' client in this namespace raises.

Namespace StoretProject

    Public Delegate Sub getProjectCountByLatLongCompletedEventHandler(ByVal sender As Object, ByVal e As getProjectCountByLatLongCompletedEventArgs)
    Public Delegate Sub getProjectCountByParametersCompletedEventHandler(ByVal sender As Object, ByVal e As getProjectCountByParametersCompletedEventArgs)
    Public Delegate Sub getProjectInfoByLatLongCompletedEventHandler(ByVal sender As Object, ByVal e As getProjectInfoByLatLongCompletedEventArgs)
    Public Delegate Sub getProjectInfoByParametersCompletedEventHandler(ByVal sender As Object, ByVal e As getProjectInfoByParametersCompletedEventArgs)

End Namespace
