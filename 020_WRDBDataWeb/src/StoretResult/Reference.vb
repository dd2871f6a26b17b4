' Client for a SOAP result service with three operations. Two return an Integer count and one
' returns its results as a single String, and each takes its filters as separate String arguments
' in RPC-literal style. Every operation has a blocking form that calls Invoke, a pair of Async
' overloads where the short form forwards Nothing as user state, and a private completion handler
' that turns the framework's InvokeCompletedEventArgs into a typed event-args object raised
' through the matching Completed event. The endpoint comes from application settings, and a
' private flag keeps default credentials that were switched on for a localhost URL apart from
' those set by the caller. The three event-args classes keep the raw results array and expose it
' through Result, which rethrows a stored error or cancellation before casting.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace StoretResult
    
    ''' <summary>
    ''' Each operation below is RPC-literal, so every argument is sent as its own child element
    ''' named after its parameter inside a wrapper element in RequestNamespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="StoretResultServicePortBinding", [Namespace]:="http://storetresultservice.storet.epa.gov/")>  _
    Public Class StoretResultService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One lazily created completion callback per operation keeps each async call routed to its
        ''' own event.
        ''' </summary>
        Private getResultCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getActivityCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getResultsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were turned on automatically for a localhost URL.
        ''' Any caller assignment to UseDefaultCredentials sets it to True.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from application settings. A local address (localhost with a port of
        ''' 1024 or higher) turns on default credentials and leaves them marked as automatic.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.WRDBWebData_gov_epa_iaspub_StoretResultService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Reset after the assignment above, because that setter marked the value as
                ' explicit.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Drops automatically enabled credentials only when leaving a local address for a
                ' non-local one and the caller never set them. The base property is written so the
                ' flag stays False.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this property, to either value, fixes the caller's choice against later Url
        ''' changes.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised by its On...OperationCompleted handler, and only when a handler is
        ''' attached.
        ''' </summary>
        Public Event getResultCountCompleted As getResultCountCompletedEventHandler
        
        Public Event getActivityCountCompleted As getActivityCountCompletedEventHandler
        
        Public Event getResultsCompleted As getResultsCompletedEventHandler
        
        ''' <summary>
        ''' Takes the same twelve filters, in the same order, as getResults, and returns the count
        ''' read from the return element. Dates and latitude or longitude bounds are strings, so
        ''' their text format is up to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://storetresultservice.storet.epa.gov/", ResponseNamespace:="http://storetresultservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getResultCount(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String) As <System.Xml.Serialization.XmlElementAttribute("return")> Integer
            ' The array order must match the parameter list, because the framework pairs values
            ' with parameter names by position when it writes the message.
            Dim results() As Object = Me.Invoke("getResultCount", New Object() {OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType})
            ' The count is the single value in results. A SOAP fault or transport error throws
            ' from Invoke before this line is reached.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub getResultCountAsync(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String)
            Me.getResultCountAsync(OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back in getResultCountCompletedEventArgs.UserState and identifies this
        ''' call for CancelAsync.
        ''' </summary>
        Public Overloads Sub getResultCountAsync(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String, ByVal userState As Object)
            If (Me.getResultCountOperationCompleted Is Nothing) Then
                Me.getResultCountOperationCompleted = AddressOf Me.OngetResultCountOperationCompleted
            End If
            ' The array is built in the same order as in the synchronous call. The shared callback
            ' passes the outcome to OngetResultCountOperationCompleted.
            Me.InvokeAsync("getResultCount", New Object() {OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType}, Me.getResultCountOperationCompleted, userState)
        End Sub
        
        Private Sub OngetResultCountOperationCompleted(ByVal arg As Object)
            ' With no subscribers, the count and any error are dropped.
            If (Not (Me.getResultCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getResultCountCompleted(Me, New getResultCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Ten filters: activity, activity type and project filters take the place of the
        ''' coordinate bounds and ResultType that the other two operations use.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://storetresultservice.storet.epa.gov/", ResponseNamespace:="http://storetresultservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getActivityCount(ByVal OrganizationId As String, ByVal ActivityId As String, ByVal ActivityType As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal ProjectId As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String) As <System.Xml.Serialization.XmlElementAttribute("return")> Integer
            ' ActivityId is second here, so swapping it with MonitoringLocationId would send each
            ' value under the other element's name.
            Dim results() As Object = Me.Invoke("getActivityCount", New Object() {OrganizationId, ActivityId, ActivityType, MonitoringLocationId, MonitoringLocationType, ProjectId, MinimumActivityStartDate, MaximumActivityStartDate, CharacteristicType, CharacteristicName})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub getActivityCountAsync(ByVal OrganizationId As String, ByVal ActivityId As String, ByVal ActivityType As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal ProjectId As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String)
            Me.getActivityCountAsync(OrganizationId, ActivityId, ActivityType, MonitoringLocationId, MonitoringLocationType, ProjectId, MinimumActivityStartDate, MaximumActivityStartDate, CharacteristicType, CharacteristicName, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completed event carries userState back unchanged.
        ''' </summary>
        Public Overloads Sub getActivityCountAsync(ByVal OrganizationId As String, ByVal ActivityId As String, ByVal ActivityType As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal ProjectId As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal userState As Object)
            If (Me.getActivityCountOperationCompleted Is Nothing) Then
                Me.getActivityCountOperationCompleted = AddressOf Me.OngetActivityCountOperationCompleted
            End If
            Me.InvokeAsync("getActivityCount", New Object() {OrganizationId, ActivityId, ActivityType, MonitoringLocationId, MonitoringLocationType, ProjectId, MinimumActivityStartDate, MaximumActivityStartDate, CharacteristicType, CharacteristicName}, Me.getActivityCountOperationCompleted, userState)
        End Sub
        
        Private Sub OngetActivityCountOperationCompleted(ByVal arg As Object)
            ' Checks the event's hidden delegate field; without subscribers the activity count is
            ' lost.
            If (Not (Me.getActivityCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getActivityCountCompleted(Me, New getActivityCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses getResultCount's filters in the same order. The result set comes back as one
        ''' String, not as structured objects, so any parsing happens in the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://storetresultservice.storet.epa.gov/", ResponseNamespace:="http://storetresultservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getResults(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("getResults", New Object() {OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getResultsAsync(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String)
            Me.getResultsAsync(OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion goes to getResultsCompleted, where e.Result carries the returned string.
        ''' </summary>
        Public Overloads Sub getResultsAsync(ByVal OrganizationId As String, ByVal MonitoringLocationId As String, ByVal MonitoringLocationType As String, ByVal MinimumActivityStartDate As String, ByVal MaximumActivityStartDate As String, ByVal MinimumLatitude As String, ByVal MaximumLatitude As String, ByVal MinimumLongitude As String, ByVal MaximumLongitude As String, ByVal CharacteristicType As String, ByVal CharacteristicName As String, ByVal ResultType As String, ByVal userState As Object)
            If (Me.getResultsOperationCompleted Is Nothing) Then
                Me.getResultsOperationCompleted = AddressOf Me.OngetResultsOperationCompleted
            End If
            Me.InvokeAsync("getResults", New Object() {OrganizationId, MonitoringLocationId, MonitoringLocationType, MinimumActivityStartDate, MaximumActivityStartDate, MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, CharacteristicType, CharacteristicName, ResultType}, Me.getResultsOperationCompleted, userState)
        End Sub
        
        Private Sub OngetResultsOperationCompleted(ByVal arg As Object)
            ' Nothing reaches the caller unless a handler is attached to getResultsCompleted.
            If (Not (Me.getResultsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getResultsCompleted(Me, New getResultsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call whose userState matches, whichever of the three operations
        ''' started it, because all three share this client.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes this throw UriFormatException.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Typed outcome of getResultCount. When the call fails or is cancelled, the framework fills
    ''' Error or Cancelled and there is no usable value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getResultCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The array as passed in by the proxy; only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the proxy's completion handler, creates
        ''' instances.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The only way to read the count. It rethrows failures, so check Error or Cancelled first
        ''' to avoid the exception.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws InvalidOperationException when the call was cancelled and a
                ' TargetInvocationException that wraps Error when it failed. The cast below
                ' therefore runs only after success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same structure as the result-count args; Result yields the activity count.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getActivityCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' Cancellation or failure throws here instead of returning a default of zero.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed outcome of getResults, whose Result is the String body returned by the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getResultsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws the same way as the count properties when the call failed or was
                ' cancelled, so a caller never receives a partial string.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
