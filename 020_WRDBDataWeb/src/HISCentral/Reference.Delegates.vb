' The completion-event delegates (and their argument classes where missing) that the generated
' client in this namespace raises.

Namespace HISCentral

    ''' <summary>
    ''' Every delegate in this file has the same shape, a sender plus a typed argument object, and
    ''' they differ only in that argument's type. The argument type named in each signature must
    ''' exist in this namespace, or the file does not compile.
    ''' </summary>
    Public Delegate Sub GetMappedVariablesCompletedEventHandler(ByVal sender As Object, ByVal e As GetMappedVariablesCompletedEventArgs)
    ''' <summary>
    ''' The numbered variants take their own argument types. One handler method therefore cannot
    ''' serve both GetMappedVariables and GetMappedVariables2 unless those argument types are
    ''' related.
    ''' </summary>
    Public Delegate Sub GetMappedVariables2CompletedEventHandler(ByVal sender As Object, ByVal e As GetMappedVariables2CompletedEventArgs)
    Public Delegate Sub GetSearchableConceptsCompletedEventHandler(ByVal sender As Object, ByVal e As GetSearchableConceptsCompletedEventArgs)
    Public Delegate Sub GetSeriesCatalogForBoxCompletedEventHandler(ByVal sender As Object, ByVal e As GetSeriesCatalogForBoxCompletedEventArgs)
    Public Delegate Sub GetSeriesCatalogForBox2CompletedEventHandler(ByVal sender As Object, ByVal e As GetSeriesCatalogForBox2CompletedEventArgs)
    Public Delegate Sub GetSeriesCatalogForBox3CompletedEventHandler(ByVal sender As Object, ByVal e As GetSeriesCatalogForBox3CompletedEventArgs)
    Public Delegate Sub GetServicesInBoxCompletedEventHandler(ByVal sender As Object, ByVal e As GetServicesInBoxCompletedEventArgs)
    Public Delegate Sub GetServicesInBox2CompletedEventHandler(ByVal sender As Object, ByVal e As GetServicesInBox2CompletedEventArgs)
    Public Delegate Sub GetSitesInBoxCompletedEventHandler(ByVal sender As Object, ByVal e As GetSitesInBoxCompletedEventArgs)
    Public Delegate Sub GetSitesInBox2CompletedEventHandler(ByVal sender As Object, ByVal e As GetSitesInBox2CompletedEventArgs)
    Public Delegate Sub GetWaterOneFlowServiceInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetWaterOneFlowServiceInfoCompletedEventArgs)
    Public Delegate Sub GetWordListCompletedEventHandler(ByVal sender As Object, ByVal e As GetWordListCompletedEventArgs)
    ''' <summary>
    ''' These three names begin in lowercase. VB names are case-insensitive, so a delegate spelled
    ''' GetOntologyTreeCompletedEventHandler would clash with this one instead of living beside it.
    ''' </summary>
    Public Delegate Sub getOntologyTreeCompletedEventHandler(ByVal sender As Object, ByVal e As getOntologyTreeCompletedEventArgs)
    Public Delegate Sub getSearchablePathsCompletedEventHandler(ByVal sender As Object, ByVal e As getSearchablePathsCompletedEventArgs)
    ''' <summary>
    ''' The paged catalog handler also pairs with an argument class spelled in lowercase. Either
    ''' spelling resolves to the same type in VB.
    ''' </summary>
    Public Delegate Sub getSeriesCatalogInBoxPagedCompletedEventHandler(ByVal sender As Object, ByVal e As getSeriesCatalogInBoxPagedCompletedEventArgs)

End Namespace
