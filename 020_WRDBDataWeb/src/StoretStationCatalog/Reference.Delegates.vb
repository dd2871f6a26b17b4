' The completion-event delegates (and their argument classes where missing) that the generated
' client in this namespace raises.

Namespace StoretStationCatalog

    ''' <summary>
    ''' Each handler below takes the raising object and an argument class specific to its own
    ''' operation, so a method written for one of these events cannot be attached to another's.
    ''' </summary>
    Public Delegate Sub getStationCharTypeSummaryUsingStringInputCompletedEventHandler(ByVal sender As Object, ByVal e As getStationCharTypeSummaryUsingStringInputCompletedEventArgs)
    ''' <summary>
    ''' This delegate and the one above differ only in their argument class, so each needs its own
    ''' handler method.
    ''' </summary>
    Public Delegate Sub getStationCharTypeSummaryUsingXMLInputCompletedEventHandler(ByVal sender As Object, ByVal e As getStationCharTypeSummaryUsingXMLInputCompletedEventArgs)
    Public Delegate Sub getStationCharacteristicSummaryCompletedEventHandler(ByVal sender As Object, ByVal e As getStationCharacteristicSummaryCompletedEventArgs)
    Public Delegate Sub getWatershedOrgStationCharTypeSummaryCompletedEventHandler(ByVal sender As Object, ByVal e As getWatershedOrgStationCharTypeSummaryCompletedEventArgs)
    Public Delegate Sub getWatershedStationCharTypeSummaryCompletedEventHandler(ByVal sender As Object, ByVal e As getWatershedStationCharTypeSummaryCompletedEventArgs)

End Namespace
