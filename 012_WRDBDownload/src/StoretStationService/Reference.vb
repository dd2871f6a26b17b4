' Wraps a remote SOAP station web service in a client class that can call each of five operations
' synchronously or asynchronously, plus one completion event-argument class per operation.
' Synchronous calls go through the base class Invoke and cast the first element of the returned
' array. Asynchronous calls go through InvokeAsync with a cached per-operation callback, which
' converts the completion data into a typed event-argument object and raises the matching
' Completed event. The class also tracks whether default credentials were chosen by the caller, so
' that moving from a localhost endpoint to a remote one can switch them off.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace StoretStationService
    
    ''' <summary>
    ''' SOAP client bound to the station service binding; every public operation names its remote
    ''' method by string, so a rename on either side must be matched in the Invoke and InvokeAsync
    ''' calls.
    ''' </summary>
    <System.Web.Services.WebServiceBindingAttribute(Name:="StationServiceBinding", [Namespace]:="http://gov.epa.storet.stationservice/StationService.wsdl"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Class StationService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one per asynchronous operation; each stays Nothing until its first
        ''' asynchronous call creates it, and later calls reuse it.
        ''' </summary>
        Private getStationsForMapOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getStationCharacteristicsForMapOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getWebServiceCatalogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getStationCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getStationInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller (or the constructor, for a non-local URL) has chosen the credential
        ''' mode; while it is False, the Url setter may still turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowed setter below rather than the base
            ' property directly, so its credential check also runs here.
            Me.Url = My.MySettings.Default.WRDBDownload_gov_epa_iaspub_StationService
            ' A localhost endpoint on port 1024 or above gets default credentials automatically.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must come after the line above: the shadowed UseDefaultCredentials setter has
                ' just set the flag to True, and this resets it so the automatic choice can still
                ' be undone by the Url setter.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the credential mode counts as fixed, so later Url
                ' changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that changing the endpoint can also adjust credentials; reads pass
        ''' straight through.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The old URL (MyBase.Url) is tested before the assignment, so the condition means
                ' "leaving a local endpoint for a non-local one while credentials were only set
                ' automatically". For example, moving from localhost port 8080 to a remote host
                ' clears default credentials, but moving back does not turn them on again.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit-setting flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property so that any assignment by a caller marks the credential mode as
        ''' explicitly chosen.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' After this, the Url setter no longer touches credentials for the lifetime of the
                ' object.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event getStationsForMapCompleted As getStationsForMapCompletedEventHandler
        
        '''<remarks/>
        Public Event getStationCharacteristicsForMapCompleted As getStationCharacteristicsForMapCompletedEventHandler
        
        '''<remarks/>
        Public Event getWebServiceCatalogCompleted As getWebServiceCatalogCompletedEventHandler
        
        '''<remarks/>
        Public Event getStationCountCompleted As getStationCountCompletedEventHandler
        
        '''<remarks/>
        Public Event getStationInfoCompleted As getStationInfoCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-stationservice-StationService/getStationsForMap", RequestNamespace:="urn:gov-epa-storet-stationservice-StationService", ResponseNamespace:="urn:gov-epa-storet-stationservice-StationService")>  _
        Public Function getStationsForMap(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double) As <System.Xml.Serialization.SoapElementAttribute("return")> Object
            ' Invoke sends the SOAP request and blocks until the reply arrives; arguments go in
            ' the same order as the remote parameters. A transport or SOAP fault is thrown from
            ' here.
            Dim results() As Object = Me.Invoke("getStationsForMap", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude})
            ' The first array element is the service's return value; it stays an untyped Object
            ' because the reply describes no fixed type.
            Return CType(results(0),Object)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getStationsForMapAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double)
            ' Convenience overload that passes no user state, so such calls cannot be told apart
            ' from one another in the Completed event.
            Me.getStationsForMapAsync(MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getStationsForMapAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double, ByVal userState As Object)
            ' Creates the callback delegate lazily so a single instance is shared by every call of
            ' this operation.
            If (Me.getStationsForMapOperationCompleted Is Nothing) Then
                Me.getStationsForMapOperationCompleted = AddressOf Me.OngetStationsForMapOperationCompleted
            End If
            ' Returns at once; when the reply or an error arrives, the base class calls the cached
            ' callback with an InvokeCompletedEventArgs.
            Me.InvokeAsync("getStationsForMap", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude}, Me.getStationsForMapOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridge between the base class completion and this class's typed event.
        ''' </summary>
        Private Sub OngetStationsForMapOperationCompleted(ByVal arg As Object)
            ' getStationsForMapCompletedEvent is the hidden delegate field behind the event; it is
            ' Nothing when nobody has subscribed, and then the result is discarded without
            ' building event arguments.
            If (Not (Me.getStationsForMapCompletedEvent) Is Nothing) Then
                ' The base class always passes InvokeCompletedEventArgs here, so the cast matches
                ' what InvokeAsync supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, error, cancellation flag and user state are handed on unchanged;
                ' reading Result on the new object is where any error surfaces.
                RaiseEvent getStationsForMapCompleted(Me, New getStationsForMapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-stationservice-StationService/getStationCharacteristicsForMap", RequestNamespace:="urn:gov-epa-storet-stationservice-StationService", ResponseNamespace:="urn:gov-epa-storet-stationservice-StationService")>  _
        Public Function getStationCharacteristicsForMap(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double) As <System.Xml.Serialization.SoapElementAttribute("return")> Object
            ' Same call shape as getStationsForMap: four bounding-box values in minimum, maximum
            ' order for latitude and then longitude.
            Dim results() As Object = Me.Invoke("getStationCharacteristicsForMap", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude})
            Return CType(results(0),Object)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getStationCharacteristicsForMapAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double)
            Me.getStationCharacteristicsForMapAsync(MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getStationCharacteristicsForMapAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double, ByVal userState As Object)
            If (Me.getStationCharacteristicsForMapOperationCompleted Is Nothing) Then
                Me.getStationCharacteristicsForMapOperationCompleted = AddressOf Me.OngetStationCharacteristicsForMapOperationCompleted
            End If
            Me.InvokeAsync("getStationCharacteristicsForMap", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude}, Me.getStationCharacteristicsForMapOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getStationCharacteristicsForMapCompleted only when it has subscribers, using the
        ''' same pattern as the map callback above.
        ''' </summary>
        Private Sub OngetStationCharacteristicsForMapOperationCompleted(ByVal arg As Object)
            If (Not (Me.getStationCharacteristicsForMapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStationCharacteristicsForMapCompleted(Me, New getStationCharacteristicsForMapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-stationservice-StationService/getWebServiceCatalog", RequestNamespace:="urn:gov-epa-storet-stationservice-StationService", ResponseNamespace:="urn:gov-epa-storet-stationservice-StationService")>  _
        Public Function getWebServiceCatalog() As <System.Xml.Serialization.SoapElementAttribute("return")> Object
            ' New Object(-1) {} is an empty array, so the request carries no parameters.
            Dim results() As Object = Me.Invoke("getWebServiceCatalog", New Object(-1) {})
            Return CType(results(0),Object)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getWebServiceCatalogAsync()
            Me.getWebServiceCatalogAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getWebServiceCatalogAsync(ByVal userState As Object)
            If (Me.getWebServiceCatalogOperationCompleted Is Nothing) Then
                Me.getWebServiceCatalogOperationCompleted = AddressOf Me.OngetWebServiceCatalogOperationCompleted
            End If
            ' Passes the same empty argument array asynchronously; the user state alone identifies
            ' the call.
            Me.InvokeAsync("getWebServiceCatalog", New Object(-1) {}, Me.getWebServiceCatalogOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion bridge for the catalog call; it does nothing when the event has no handlers.
        ''' </summary>
        Private Sub OngetWebServiceCatalogOperationCompleted(ByVal arg As Object)
            If (Not (Me.getWebServiceCatalogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getWebServiceCatalogCompleted(Me, New getWebServiceCatalogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-stationservice-StationService/getStationCount", RequestNamespace:="urn:gov-epa-storet-stationservice-StationService", ResponseNamespace:="urn:gov-epa-storet-stationservice-StationService")>  _
        Public Function getStationCount(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double) As <System.Xml.Serialization.SoapElementAttribute("return")> Long
            ' Returns a count instead of a document; the remote reply is still received as the
            ' first element of the results array.
            Dim results() As Object = Me.Invoke("getStationCount", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude})
            ' Converts the returned value to Long; a reply that cannot convert throws here instead
            ' of returning a default.
            Return CType(results(0),Long)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getStationCountAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double)
            Me.getStationCountAsync(MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getStationCountAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double, ByVal userState As Object)
            If (Me.getStationCountOperationCompleted Is Nothing) Then
                Me.getStationCountOperationCompleted = AddressOf Me.OngetStationCountOperationCompleted
            End If
            ' The arguments are boxed Doubles in the same order as the synchronous call, so the
            ' remote parameter order must stay the same in both.
            Me.InvokeAsync("getStationCount", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude}, Me.getStationCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the count result in getStationCountCompletedEventArgs, whose Result is typed as
        ''' Long.
        ''' </summary>
        Private Sub OngetStationCountOperationCompleted(ByVal arg As Object)
            If (Not (Me.getStationCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStationCountCompleted(Me, New getStationCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:gov-epa-storet-stationservice-StationService/getStationInfo", RequestNamespace:="urn:gov-epa-storet-stationservice-StationService", ResponseNamespace:="urn:gov-epa-storet-stationservice-StationService")>  _
        Public Function getStationInfo(ByVal StationIdentifiersInputString As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Object
            ' The single string carries every requested station identifier; its format is decided
            ' by the remote service.
            Dim results() As Object = Me.Invoke("getStationInfo", New Object() {StationIdentifiersInputString})
            Return CType(results(0),Object)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getStationInfoAsync(ByVal StationIdentifiersInputString As String)
            Me.getStationInfoAsync(StationIdentifiersInputString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getStationInfoAsync(ByVal StationIdentifiersInputString As String, ByVal userState As Object)
            If (Me.getStationInfoOperationCompleted Is Nothing) Then
                Me.getStationInfoOperationCompleted = AddressOf Me.OngetStationInfoOperationCompleted
            End If
            ' Only one argument is sent; the callback is created on first use, as for the other
            ' operations.
            Me.InvokeAsync("getStationInfo", New Object() {StationIdentifiersInputString}, Me.getStationInfoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion bridge for station info; the results are passed along without being
        ''' inspected.
        ''' </summary>
        Private Sub OngetStationInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getStationInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStationInfoCompleted(Me, New getStationInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which cancels a pending asynchronous call started with
            ' this same userState object; the matching Completed event then reports Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and String.Empty return False before any parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws on a string that is not an absolute URI, so an invalid URL fails
            ' here and is not treated as non-local.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Class getStationsForMapCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results array from the asynchronous call; only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only this assembly (the completion callback above) creates these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                ' Throws if the call failed or was cancelled, so handlers must check Error or
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Returns the untyped map reply exactly as the service sent it.
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class getStationCharacteristicsForMapCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                ' Same guard as above: reading Result after a failed or cancelled call throws
                ' instead of returning Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Class getWebServiceCatalogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                ' Reading Result after an error or cancellation throws here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStationCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw reply; its single value is converted to Long only when Result is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Long
            Get
                ' Checked before the conversion so that a failed call reports its own error
                ' instead of a cast failure.
                Me.RaiseExceptionIfNecessary
                ' Converts the boxed value to Long on every read; an unconvertible reply throws
                ' here.
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class getStationInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results array from the station-info call; element 0 holds the reply.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' Reached only for a successful, uncancelled call, because the line above throws
                ' otherwise.
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
End Namespace
