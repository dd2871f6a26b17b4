' The completion-event delegates (and their argument classes where missing) that the generated
' client in this namespace raises.

Namespace StoretStation

    Public Delegate Sub getStationCharacteristicsForMapCompletedEventHandler(ByVal sender As Object, ByVal e As getStationCharacteristicsForMapCompletedEventArgs)
    Public Delegate Sub getStationCountCompletedEventHandler(ByVal sender As Object, ByVal e As getStationCountCompletedEventArgs)
    Public Delegate Sub getStationInfoCompletedEventHandler(ByVal sender As Object, ByVal e As getStationInfoCompletedEventArgs)
    Public Delegate Sub getStationsForMapCompletedEventHandler(ByVal sender As Object, ByVal e As getStationsForMapCompletedEventArgs)

End Namespace
