' Client proxy for a SOAP project catalog service that looks up projects either by a
' latitude/longitude box or by organization, station and hydrologic unit identifiers. Each of the
' four remote operations comes in a blocking form that calls Invoke and an event-based form that
' calls InvokeAsync, whose completion callback raises a matching Completed event. The event
' carries one of the event-args classes below, which hold the raw response array. The client's
' endpoint comes from application settings, and a flag shared by the constructor, Url and
' UseDefaultCredentials decides whether default credentials are dropped when the endpoint moves
' off the local machine.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace StoretProjectCatalogService
    
    ''' <summary>
    ''' Every operation follows the same three-part pattern: a synchronous method, a pair of Async
    ''' overloads, and a private callback that turns the framework's completion arguments into a
    ''' typed event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ProjectCatalogServiceBinding", [Namespace]:="http://gov.epa.storet.projectcatalogservice/ProjectCatalogService.wsdl")>  _
    Public Class ProjectCatalogService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The callback delegate is created on the first Async call and then reused, so repeated
        ''' calls do not allocate a new delegate each time.
        ''' </summary>
        Private getProjectCountByLatLongOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getProjectInfoByLatLongOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getProjectCountByParametersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getProjectInfoByParametersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or when the constructor's URL
        ''' was not local. While it is false, the Url setter may clear credentials that the
        ''' constructor switched on automatically.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The constructor reads the endpoint from the app settings. For a local endpoint it turns
        ''' default credentials on only as an automatic choice, so a later move to a remote URL can
        ''' turn them off again.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.WRDBDownload_gov_epa_iaspub_ProjectCatalogService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed property, which sets the flag to true.
                ' The next line must therefore follow it to mark the choice as automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote starting URL, the flag is set to true, so the Url setter never
                ' clears credentials for this instance unless its condition is met later, which
                ' cannot happen.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can undo the automatic credential
        ''' choice. For example, starting at localhost on port 8080 with the flag false, assigning a
        ''' URL on another host clears UseDefaultCredentials. Assigning another localhost URL on
        ''' port 8081 leaves it on.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, so the explicit-choice flag stays
                    ' false and a later local URL does not count as a user decision.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of False, counts as an explicit choice. After it, Url changes leave
        ''' the credentials alone.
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
        ''' Each event is raised from its private callback only when at least one handler is
        ''' attached. With no handler, the result of an Async call is discarded.
        ''' </summary>
        Public Event getProjectCountByLatLongCompleted As getProjectCountByLatLongCompletedEventHandler
        
        Public Event getProjectInfoByLatLongCompleted As getProjectInfoByLatLongCompletedEventHandler
        
        Public Event getProjectCountByParametersCompleted As getProjectCountByParametersCompletedEventHandler
        
        Public Event getProjectInfoByParametersCompleted As getProjectInfoByParametersCompletedEventHandler
        
        ''' <summary>
        ''' The four bounds are sent in this order as RPC parameters, and the call blocks until the
        ''' response arrives. The first element of the response array is the return part, which is
        ''' converted to Long. SOAP faults and transport errors surface as exceptions from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService/getProjectCountByLatLong",  _
         RequestNamespace:="urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService", ResponseNamespace:="urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService")>  _
        Public Function getProjectCountByLatLong(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double) As <System.Xml.Serialization.SoapElementAttribute("return")> Long
            Dim results() As Object = Me.Invoke("getProjectCountByLatLong", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude})
            Return CType(results(0),Long)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState. Such a call cannot be singled out later
        ''' through CancelAsync with a distinct token.
        ''' </summary>
        Public Overloads Sub getProjectCountByLatLongAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double)
            Me.getProjectCountByLatLongAsync(MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed back unchanged in the event args. It lets a handler tell concurrent
        ''' calls apart and also serves as the key for CancelAsync.
        ''' </summary>
        Public Overloads Sub getProjectCountByLatLongAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double, ByVal userState As Object)
            If (Me.getProjectCountByLatLongOperationCompleted Is Nothing) Then
                Me.getProjectCountByLatLongOperationCompleted = AddressOf Me.OngetProjectCountByLatLongOperationCompleted
            End If
            ' InvokeAsync returns at once. The cached callback runs when the call finishes, with
            ' the framework's InvokeCompletedEventArgs as its argument.
            Me.InvokeAsync("getProjectCountByLatLong", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude}, Me.getProjectCountByLatLongOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This method converts the untyped callback argument into the typed event. Results, Error,
        ''' Cancelled and UserState are copied across, so a failure arrives in the event rather than
        ''' as a thrown exception.
        ''' </summary>
        Private Sub OngetProjectCountByLatLongOperationCompleted(ByVal arg As Object)
            ' getProjectCountByLatLongCompletedEvent is the backing delegate field that Visual
            ' Basic declares implicitly for the event. It is Nothing until a handler is added.
            If (Not (Me.getProjectCountByLatLongCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getProjectCountByLatLongCompleted(Me, New getProjectCountByLatLongCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response is returned as whatever object the SOAP serializer produced, with no typed
        ''' conversion. The caller must cast or inspect it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService/getProjectInfoByLatLong",  _
         RequestNamespace:="urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService", ResponseNamespace:="urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService")>  _
        Public Function getProjectInfoByLatLong(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double) As <System.Xml.Serialization.SoapElementAttribute("return")> Object
            Dim results() As Object = Me.Invoke("getProjectInfoByLatLong", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude})
            Return CType(results(0),Object)
        End Function
        
        Public Overloads Sub getProjectInfoByLatLongAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double)
            Me.getProjectInfoByLatLongAsync(MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, Nothing)
        End Sub
        
        Public Overloads Sub getProjectInfoByLatLongAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double, ByVal userState As Object)
            If (Me.getProjectInfoByLatLongOperationCompleted Is Nothing) Then
                Me.getProjectInfoByLatLongOperationCompleted = AddressOf Me.OngetProjectInfoByLatLongOperationCompleted
            End If
            ' The parameter array order must match the bounds order of the synchronous method,
            ' because RPC encoding binds the parameters by position in this array.
            Me.InvokeAsync("getProjectInfoByLatLong", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude}, Me.getProjectInfoByLatLongOperationCompleted, userState)
        End Sub
        
        Private Sub OngetProjectInfoByLatLongOperationCompleted(ByVal arg As Object)
            If (Not (Me.getProjectInfoByLatLongCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getProjectInfoByLatLongCompleted(Me, New getProjectInfoByLatLongCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The three identifier strings are passed through unchanged. Any filtering or wildcard
        ''' meaning they carry is decided by the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService/getProjectCountByParameters",  _
         RequestNamespace:="urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService", ResponseNamespace:="urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService")>  _
        Public Function getProjectCountByParameters(ByVal OrganizationId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Long
            Dim results() As Object = Me.Invoke("getProjectCountByParameters", New Object() {OrganizationId, StationId, HydrologicUnitCode})
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub getProjectCountByParametersAsync(ByVal OrganizationId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String)
            Me.getProjectCountByParametersAsync(OrganizationId, StationId, HydrologicUnitCode, Nothing)
        End Sub
        
        Public Overloads Sub getProjectCountByParametersAsync(ByVal OrganizationId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String, ByVal userState As Object)
            If (Me.getProjectCountByParametersOperationCompleted Is Nothing) Then
                Me.getProjectCountByParametersOperationCompleted = AddressOf Me.OngetProjectCountByParametersOperationCompleted
            End If
            ' The same three strings, in the same order as the synchronous form, are queued as an
            ' asynchronous call.
            Me.InvokeAsync("getProjectCountByParameters", New Object() {OrganizationId, StationId, HydrologicUnitCode}, Me.getProjectCountByParametersOperationCompleted, userState)
        End Sub
        
        Private Sub OngetProjectCountByParametersOperationCompleted(ByVal arg As Object)
            If (Not (Me.getProjectCountByParametersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getProjectCountByParametersCompleted(Me, New getProjectCountByParametersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAP action string is split over two lines and concatenated. The resulting value
        ''' follows the same pattern as the other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService/getProjectInfoByParamete"& _ 
            "rs",  _
         RequestNamespace:="urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService", ResponseNamespace:="urn:gov-epa-storet-projectcatalogservice-ProjectCatalogService")>  _
        Public Function getProjectInfoByParameters(ByVal OrganizationId As String, ByVal ProjectId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Object
            ' ProjectId is second here, which makes four parameters against three in the count
            ' operation. Callers that swap between the two must keep this order.
            Dim results() As Object = Me.Invoke("getProjectInfoByParameters", New Object() {OrganizationId, ProjectId, StationId, HydrologicUnitCode})
            Return CType(results(0),Object)
        End Function
        
        Public Overloads Sub getProjectInfoByParametersAsync(ByVal OrganizationId As String, ByVal ProjectId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String)
            Me.getProjectInfoByParametersAsync(OrganizationId, ProjectId, StationId, HydrologicUnitCode, Nothing)
        End Sub
        
        Public Overloads Sub getProjectInfoByParametersAsync(ByVal OrganizationId As String, ByVal ProjectId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String, ByVal userState As Object)
            If (Me.getProjectInfoByParametersOperationCompleted Is Nothing) Then
                Me.getProjectInfoByParametersOperationCompleted = AddressOf Me.OngetProjectInfoByParametersOperationCompleted
            End If
            Me.InvokeAsync("getProjectInfoByParameters", New Object() {OrganizationId, ProjectId, StationId, HydrologicUnitCode}, Me.getProjectInfoByParametersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' As with the other callbacks, the Result of the resulting event args rethrows any stored
        ''' error. Handlers should check Error or Cancelled before reading it.
        ''' </summary>
        Private Sub OngetProjectInfoByParametersOperationCompleted(ByVal arg As Object)
            If (Not (Me.getProjectInfoByParametersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getProjectInfoByParametersCompleted(Me, New getProjectInfoByParametersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This cancels a pending asynchronous call started with the same userState token. Its
        ''' event is then reported with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Event args for the asynchronous count-by-box call. The response array is kept as received,
    ''' and Result converts only its first element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getProjectCountByLatLongCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Long
            Get
                ' RaiseExceptionIfNecessary throws if the call failed or was cancelled, so the
                ' results array, which may be empty or Nothing in those cases, is read only after
                ' a successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for the asynchronous info-by-box call. Result returns the deserialized object
    ''' without conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getProjectInfoByLatLongCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Object
            Get
                ' The same guard applies here: after a failure or cancellation, reading Result
                ' throws instead of returning Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for the asynchronous count-by-identifiers call. Result converts the first
    ''' response element to Long.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getProjectCountByParametersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' CType throws if the returned value cannot be converted to Long, for example if
                ' the service answers with non-numeric text.
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for the asynchronous info-by-identifiers call. Result hands back the raw
    ''' deserialized object, just as the synchronous method does.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getProjectInfoByParametersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this property rethrows a stored error on every access, so a handler can check
        ''' Error first and avoid the exception.
        ''' </summary>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
End Namespace
