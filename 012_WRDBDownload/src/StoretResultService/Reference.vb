' Wraps three remote SOAP RPC operations, a result query that returns an untyped object and two
' counts that return integers, behind synchronous calls and event-based asynchronous calls on a
' SoapHttpClientProtocol proxy. Each synchronous method packs its string filters into an object
' array in the service's parameter order, sends it with Invoke and casts the first returned
' element. Each pair of asynchronous overloads leads to one InvokeAsync call. Its completion
' callback wraps the outcome in a matching event-args class, which rethrows any failure when
' Result is read. The proxy also tracks whether credentials were decided by the caller, so
' pointing it away from a local development endpoint undoes credentials it enabled on its own.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace StoretResultService
    
    ''' <summary>
    ''' Client proxy whose endpoint comes from application settings; the binding attribute ties its
    ''' operations to the named WSDL binding.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="StoretResultServiceBinding", [Namespace]:="http://gov.epa.storet.storetresultservice/StoretResultService.wsdl")>  _
    Public Class StoretResultService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for getResults, created on the first asynchronous call and reused
        ''' for every later one; the two fields that follow play the same role for the count
        ''' operations.
        ''' </summary>
        Private getResultsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getResultCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getActivityCountOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credential setting counts as decided, either by a caller or by the
        ''' constructor for a non-local endpoint; while it is false the Url setter may switch
        ''' default credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The settings value goes through the shadowed Url property, so the same
            ' local-endpoint test applies here as for later assignments.
            Me.Url = My.MySettings.Default.WRDBDownload_gov_epa_iaspub_StoretResultService
            ' A local endpoint means localhost on port 1024 or higher; for example, a settings
            ' value on localhost port 8080 turns on default credentials, while the same host on
            ' port 80 does not.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must follow the property assignment above, because that setter has just marked
                ' the flag true; resetting it records the credentials as automatic, so a later
                ' switch to a remote Url can turn them off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote endpoint the credential setting is treated as already decided, so
                ' later Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Only credentials enabled automatically for a local endpoint are revoked, and
                ' only when moving to a non-local one. The check reads the old MyBase.Url, so it
                ' must run before the assignment below. Example: moving from localhost port 8080
                ' to a remote host with the flag false sets credentials off, but the same move
                ' after a caller set credentials leaves them alone.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the shadowed setter does not mark the
                    ' flag as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment by the caller, even one that repeats the current value, stops the
                ' Url setter from changing credentials afterwards.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event getResultsCompleted As getResultsCompletedEventHandler
        
        '''<remarks/>
        Public Event getResultCountCompleted As getResultCountCompletedEventHandler
        
        '''<remarks/>
        Public Event getActivityCountCompleted As getActivityCountCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-storetresultservice-StoretResultService/getResults", RequestNamespace:="urn:gov-epa-storet-storetresultservice-StoretResultService", ResponseNamespace:="urn:gov-epa-storet-storetresultservice-StoretResultService")>  _
        Public Function getResults(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Object
            ' Invoke pairs the array with this method's parameters by position, so the order must
            ' match the signature; the response comes back as an array whose first element is the
            ' return value.
            Dim results() As Object = Me.Invoke("getResults", New Object() {OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType})
            ' The result is passed back as an untyped Object, so callers must inspect or cast it
            ' themselves.
            Return CType(results(0),Object)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getResultsAsync(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String)
            ' Passes Nothing as the user state, so the completion event carries no caller token to
            ' match it with its request.
            Me.getResultsAsync(OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getResultsAsync(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String, ByVal userState As Object)
            ' The callback delegate is built once and cached, so repeated calls share a single
            ' instance.
            If (Me.getResultsOperationCompleted Is Nothing) Then
                Me.getResultsOperationCompleted = AddressOf Me.OngetResultsOperationCompleted
            End If
            ' Returns at once; the outcome arrives later through OngetResultsOperationCompleted,
            ' tagged with userState, which the caller can also pass to CancelAsync.
            Me.InvokeAsync("getResults", New Object() {OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType}, Me.getResultsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call finishes; if no handler is attached to
        ''' getResultsCompleted, the outcome, including any error, is dropped.
        ''' </summary>
        Private Sub OngetResultsOperationCompleted(ByVal arg As Object)
            ' getResultsCompletedEvent is the hidden delegate field behind the event, checked so
            ' that no args object is built when nothing listens.
            If (Not (Me.getResultsCompletedEvent) Is Nothing) Then
                ' The base class hands over the completion data as InvokeCompletedEventArgs,
                ' carrying the response array, any error, the cancelled flag and the user state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getResultsCompleted(Me, New getResultsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-storetresultservice-StoretResultService/getResultCount", RequestNamespace:="urn:gov-epa-storet-storetresultservice-StoretResultService", ResponseNamespace:="urn:gov-epa-storet-storetresultservice-StoretResultService")>  _
        Public Function getResultCount(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Integer
            Dim results() As Object = Me.Invoke("getResultCount", New Object() {OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType})
            ' The first response element is converted with CType, which throws if the returned
            ' value cannot become an Integer.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getResultCountAsync(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String)
            Me.getResultCountAsync(OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getResultCountAsync(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String, ByVal userState As Object)
            ' Same lazy, one-time creation of the callback as for getResults.
            If (Me.getResultCountOperationCompleted Is Nothing) Then
                Me.getResultCountOperationCompleted = AddressOf Me.OngetResultCountOperationCompleted
            End If
            ' Same parameter list and order as the synchronous getResultCount; completion goes to
            ' OngetResultCountOperationCompleted.
            Me.InvokeAsync("getResultCount", New Object() {OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType}, Me.getResultCountOperationCompleted, userState)
        End Sub
        
        Private Sub OngetResultCountOperationCompleted(ByVal arg As Object)
            ' As in the getResults callback, the event is raised only when a handler is attached;
            ' the args' Result property later yields the count.
            If (Not (Me.getResultCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getResultCountCompleted(Me, New getResultCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-storetresultservice-StoretResultService/getActivityCount", RequestNamespace:="urn:gov-epa-storet-storetresultservice-StoretResultService", ResponseNamespace:="urn:gov-epa-storet-storetresultservice-StoretResultService")>  _
        Public Function getActivityCount(ByVal OrganizationId As String, ByVal ActivityId As String, ByVal ActivityType As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal ProjectId As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Integer
            ' Takes a different filter set from the other two operations: ten strings, including
            ' activity and project identifiers, and no coordinate bounds; the array must follow
            ' this signature's order.
            Dim results() As Object = Me.Invoke("getActivityCount", New Object() {OrganizationId, ActivityId, ActivityType, MonitoringLocationId, MonitoringLocationType, ProjectId, MinimumActivityStartDate, MaximumActivityStartDate, CharacteristicType, CharacteristicName})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getActivityCountAsync(ByVal OrganizationId As String, ByVal ActivityId As String, ByVal ActivityType As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal ProjectId As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String)
            Me.getActivityCountAsync(OrganizationId, ActivityId, ActivityType, MonitoringLocationId, MonitoringLocationType, ProjectId, MinimumActivityStartDate, MaximumActivityStartDate, CharacteristicType, CharacteristicName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getActivityCountAsync(ByVal OrganizationId As String, ByVal ActivityId As String, ByVal ActivityType As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal ProjectId As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal userState As Object)
            If (Me.getActivityCountOperationCompleted Is Nothing) Then
                Me.getActivityCountOperationCompleted = AddressOf Me.OngetActivityCountOperationCompleted
            End If
            ' Reuses the cached callback and forwards userState, so the completion event can be
            ' matched to this request.
            Me.InvokeAsync("getActivityCount", New Object() {OrganizationId, ActivityId, ActivityType, MonitoringLocationId, MonitoringLocationType, ProjectId, MinimumActivityStartDate, MaximumActivityStartDate, CharacteristicType, CharacteristicName}, Me.getActivityCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the outcome in getActivityCountCompletedEventArgs when a handler is attached;
        ''' otherwise the result is discarded.
        ''' </summary>
        Private Sub OngetActivityCountOperationCompleted(ByVal arg As Object)
            If (Not (Me.getActivityCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getActivityCountCompleted(Me, New getActivityCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call registered under userState; if its completion
            ' reports it as cancelled, reading Result on the event args throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at a local development server, meaning the host equals
        ''' localhost in any letter case and the port is 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or String.Empty short-circuits to false without parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Building the Uri throws for a string that is not an absolute URI, so a malformed
            ' settings value fails here.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' When no port is written, the Port property falls back to the scheme's default. For
            ' example, an http address on localhost with no port gets 80 and is not local, while
            ' LOCALHOST with port 44300 passes.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getResultsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Response array from the call; only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates it; the base class keeps the error, the
        ''' cancelled flag and the user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                ' Throws if the call failed or was cancelled, so the failure surfaces when Result
                ' is read rather than when the event is raised.
                Me.RaiseExceptionIfNecessary
                ' The untyped service return value, passed on as is.
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getResultCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response array for the result count call; element 0 is the count.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Converted to Integer only after the error check above, so a failed call never
                ' reaches this cast.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getActivityCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Response array of the activity count call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' As for the result count, element 0 becomes an Integer only once no error or
                ' cancellation is pending.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
End Namespace
