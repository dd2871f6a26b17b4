' Wraps a remote publishing service contract in a client class whose methods each send one request
' over a ClientBase channel and return the reply. Most operations appear in four forms. A sync and
' an async member take a request message object and forward it straight to the channel. A sync and
' an async convenience overload take plain parameters, fill a new request object, and call the
' message form through the interface. The sync convenience overloads unwrap the reply to its
' single result value, while the async ones return the whole response message inside a Task.
' GetAuthToken has no request object and goes straight to the channel, and every other operation
' carries an AQAuthToken string in its request.
Namespace AquariusPublishService
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over every member here, so breakpoints belong in
    ''' calling code. Deriving from ClientBase supplies Channel, Open, Close, Abort and the
    ''' endpoint. Implementing the same contract it forwards to lets an instance stand wherever
    ''' IAquariusPublishService is expected.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class AquariusPublishServiceClient
        Inherits System.ServiceModel.ClientBase(Of WRDBTasks.AquariusPublishService.IAquariusPublishService)
        Implements WRDBTasks.AquariusPublishService.IAquariusPublishService
        
        ''' <summary>
        ''' With no arguments, ClientBase looks up the endpoint for this contract in the application
        ''' configuration. It fails if no endpoint for the contract is configured, or if there is
        ''' more than one and none is named.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks a named endpoint element from configuration. The name must match an endpoint
        ''' configured for this contract, so renaming the configuration entry without updating
        ''' callers breaks construction.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding and behaviors from the named configuration but replaces its address with
        ''' remoteAddress. ClientBase turns the string into an EndpointAddress, so it must be a
        ''' well-formed absolute URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string-address form, but takes an EndpointAddress the caller has already
        ''' built. That object can also carry an identity or address headers, which a bare string
        ''' cannot.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration at all because binding and address come from code. Limits such as
        ''' message size and timeouts must therefore be set on the binding before it is passed in.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Sends user and encodedPassword exactly as given, with no encoding done here, so any
        ''' encoding the password needs must happen before the call. This operation has no request
        ''' wrapper type, so the contract method takes the two strings directly and one member
        ''' serves both the interface and callers.
        ''' </summary>
        Public Function GetAuthToken(ByVal user As String, ByVal encodedPassword As String) As String Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetAuthToken
            ' The first call through Channel opens the client implicitly if it has not been
            ' opened. Endpoint or transport problems can therefore surface on this first call
            ' rather than at construction.
            Return MyBase.Channel.GetAuthToken(user, encodedPassword)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task without awaiting it, so faults from the service reach the
        ''' caller when the Task is awaited or its result is read.
        ''' </summary>
        Public Function GetAuthTokenAsync(ByVal user As String, ByVal encodedPassword As String) As System.Threading.Tasks.Task(Of String) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetAuthTokenAsync
            Return MyBase.Channel.GetAuthTokenAsync(user, encodedPassword)
        End Function
        
        ''' <summary>
        ''' Explicit implementation of IsConnectionValid under a prefixed name, hidden from normal
        ''' editor completion by EditorBrowsable Advanced. It is the member reached when the
        ''' convenience overload below casts Me to the interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_IsConnectionValid(ByVal request As WRDBTasks.AquariusPublishService.IsConnectionValidRequest) As WRDBTasks.AquariusPublishService.IsConnectionValidResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.IsConnectionValid
            ' Forwards the wrapped request unchanged and returns the response message with its
            ' result still inside it.
            Return MyBase.Channel.IsConnectionValid(request)
        End Function
        
        ''' <summary>
        ''' Builds a fresh request object on every call, so no request is shared between calls and
        ''' two callers cannot overwrite each other's token in a shared message.
        ''' </summary>
        Public Function IsConnectionValid(ByVal AQAuthToken As String) As Boolean
            Dim inValue As WRDBTasks.AquariusPublishService.IsConnectionValidRequest = New WRDBTasks.AquariusPublishService.IsConnectionValidRequest()
            ' The token is copied into the message as given, and no check is made here. Nothing or
            ' an empty string is sent unchanged, and any rejection comes back from the service.
            inValue.AQAuthToken = AQAuthToken
            ' The class has no public IsConnectionValid that takes a request object. Casting Me to
            ' the interface is therefore the route to the prefixed implementation above, and from
            ' there to the channel.
            Dim retVal As WRDBTasks.AquariusPublishService.IsConnectionValidResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).IsConnectionValid(inValue)
            ' Unwraps the Boolean from the response message. If retVal were Nothing, this line
            ' would throw NullReferenceException rather than return False.
            Return retVal.IsConnectionValidResult
        End Function
        
        ''' <summary>
        ''' Async twin of the explicit implementation, also hidden from completion. It hands back
        ''' the channel's Task of the full response message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_IsConnectionValidAsync(ByVal request As WRDBTasks.AquariusPublishService.IsConnectionValidRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.IsConnectionValidResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.IsConnectionValidAsync
            Return MyBase.Channel.IsConnectionValidAsync(request)
        End Function
        
        ''' <summary>
        ''' Unlike the sync form, this returns Task(Of IsConnectionValidResponse), not Task(Of
        ''' Boolean). Awaiting code must read IsConnectionValidResult from the response itself.
        ''' </summary>
        Public Function IsConnectionValidAsync(ByVal AQAuthToken As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.IsConnectionValidResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.IsConnectionValidRequest = New WRDBTasks.AquariusPublishService.IsConnectionValidRequest()
            inValue.AQAuthToken = AQAuthToken
            ' The interface cast reaches the hidden async implementation, which returns the
            ' channel Task without awaiting or unwrapping it.
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).IsConnectionValidAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Explicit implementation for KeepConnectionAlive, hidden from completion and passing the
        ''' request object to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_KeepConnectionAlive(ByVal request As WRDBTasks.AquariusPublishService.KeepConnectionAliveRequest) As WRDBTasks.AquariusPublishService.KeepConnectionAliveResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.KeepConnectionAlive
            Return MyBase.Channel.KeepConnectionAlive(request)
        End Function
        
        ''' <summary>
        ''' Sends only the token and returns the service's Boolean. Nothing here repeats the call on
        ''' a timer, so code that needs the connection kept alive must schedule these calls itself.
        ''' </summary>
        Public Function KeepConnectionAlive(ByVal AQAuthToken As String) As Boolean
            Dim inValue As WRDBTasks.AquariusPublishService.KeepConnectionAliveRequest = New WRDBTasks.AquariusPublishService.KeepConnectionAliveRequest()
            inValue.AQAuthToken = AQAuthToken
            Dim retVal As WRDBTasks.AquariusPublishService.KeepConnectionAliveResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).KeepConnectionAlive(inValue)
            Return retVal.KeepConnectionAliveResult
        End Function
        
        ''' <summary>
        ''' Async message form of KeepConnectionAlive, returning the channel's Task of the full
        ''' response.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_KeepConnectionAliveAsync(ByVal request As WRDBTasks.AquariusPublishService.KeepConnectionAliveRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.KeepConnectionAliveResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.KeepConnectionAliveAsync
            Return MyBase.Channel.KeepConnectionAliveAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the same single-field request as the sync form, but returns the Task of the
        ''' response message, not the Boolean.
        ''' </summary>
        Public Function KeepConnectionAliveAsync(ByVal AQAuthToken As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.KeepConnectionAliveResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.KeepConnectionAliveRequest = New WRDBTasks.AquariusPublishService.KeepConnectionAliveRequest()
            inValue.AQAuthToken = AQAuthToken
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).KeepConnectionAliveAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Explicit implementation for GetParameterList. Like the other token-only list operations,
        ''' its request carries nothing but AQAuthToken.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetParameterList(ByVal request As WRDBTasks.AquariusPublishService.GetParameterListRequest) As WRDBTasks.AquariusPublishService.GetParameterListResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetParameterList
            Return MyBase.Channel.GetParameterList(request)
        End Function
        
        ''' <summary>
        ''' Returns one String rather than a collection. Any splitting or parsing of the parameter
        ''' list is left to the caller, and the string's format is set by the service.
        ''' </summary>
        Public Function GetParameterList(ByVal AQAuthToken As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetParameterListRequest = New WRDBTasks.AquariusPublishService.GetParameterListRequest()
            inValue.AQAuthToken = AQAuthToken
            Dim retVal As WRDBTasks.AquariusPublishService.GetParameterListResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetParameterList(inValue)
            Return retVal.GetParameterListResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetParameterList, forwarded to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetParameterListAsync(ByVal request As WRDBTasks.AquariusPublishService.GetParameterListRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetParameterListResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetParameterListAsync
            Return MyBase.Channel.GetParameterListAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of GetParameterListResponse, so awaiting code reads
        ''' GetParameterListResult itself.
        ''' </summary>
        Public Function GetParameterListAsync(ByVal AQAuthToken As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetParameterListResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetParameterListRequest = New WRDBTasks.AquariusPublishService.GetParameterListRequest()
            inValue.AQAuthToken = AQAuthToken
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetParameterListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Explicit implementation for GetFlagList, hidden from completion and forwarding the
        ''' request object unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetFlagList(ByVal request As WRDBTasks.AquariusPublishService.GetFlagListRequest) As WRDBTasks.AquariusPublishService.GetFlagListResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetFlagList
            Return MyBase.Channel.GetFlagList(request)
        End Function
        
        ''' <summary>
        ''' Sends only the token and returns the flag list as one String, exactly as the service
        ''' produced it.
        ''' </summary>
        Public Function GetFlagList(ByVal AQAuthToken As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetFlagListRequest = New WRDBTasks.AquariusPublishService.GetFlagListRequest()
            inValue.AQAuthToken = AQAuthToken
            Dim retVal As WRDBTasks.AquariusPublishService.GetFlagListResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetFlagList(inValue)
            Return retVal.GetFlagListResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetFlagList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetFlagListAsync(ByVal request As WRDBTasks.AquariusPublishService.GetFlagListRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetFlagListResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetFlagListAsync
            Return MyBase.Channel.GetFlagListAsync(request)
        End Function
        
        ''' <summary>
        ''' Fills the token and returns the Task of the full response. The String still has to be
        ''' read from GetFlagListResult after awaiting.
        ''' </summary>
        Public Function GetFlagListAsync(ByVal AQAuthToken As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetFlagListResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetFlagListRequest = New WRDBTasks.AquariusPublishService.GetFlagListRequest()
            inValue.AQAuthToken = AQAuthToken
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetFlagListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Explicit implementation for GetGradeList, following the same token-only pattern as the
        ''' other list operations.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetGradeList(ByVal request As WRDBTasks.AquariusPublishService.GetGradeListRequest) As WRDBTasks.AquariusPublishService.GetGradeListResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetGradeList
            Return MyBase.Channel.GetGradeList(request)
        End Function
        
        ''' <summary>
        ''' Returns the grade list as a single String from GetGradeListResult. No parsing is done on
        ''' this side.
        ''' </summary>
        Public Function GetGradeList(ByVal AQAuthToken As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetGradeListRequest = New WRDBTasks.AquariusPublishService.GetGradeListRequest()
            inValue.AQAuthToken = AQAuthToken
            Dim retVal As WRDBTasks.AquariusPublishService.GetGradeListResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetGradeList(inValue)
            Return retVal.GetGradeListResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetGradeList, returning the channel Task directly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetGradeListAsync(ByVal request As WRDBTasks.AquariusPublishService.GetGradeListRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetGradeListResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetGradeListAsync
            Return MyBase.Channel.GetGradeListAsync(request)
        End Function
        
        ''' <summary>
        ''' Token-only async convenience overload. The caller receives GetGradeListResponse, not the
        ''' String.
        ''' </summary>
        Public Function GetGradeListAsync(ByVal AQAuthToken As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetGradeListResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetGradeListRequest = New WRDBTasks.AquariusPublishService.GetGradeListRequest()
            inValue.AQAuthToken = AQAuthToken
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetGradeListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Explicit implementation for GetApprovalList, hidden from completion and forwarding
        ''' unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetApprovalList(ByVal request As WRDBTasks.AquariusPublishService.GetApprovalListRequest) As WRDBTasks.AquariusPublishService.GetApprovalListResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetApprovalList
            Return MyBase.Channel.GetApprovalList(request)
        End Function
        
        ''' <summary>
        ''' Sends the token and returns the approval list as one String from the response.
        ''' </summary>
        Public Function GetApprovalList(ByVal AQAuthToken As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetApprovalListRequest = New WRDBTasks.AquariusPublishService.GetApprovalListRequest()
            inValue.AQAuthToken = AQAuthToken
            Dim retVal As WRDBTasks.AquariusPublishService.GetApprovalListResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetApprovalList(inValue)
            Return retVal.GetApprovalListResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetApprovalList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetApprovalListAsync(ByVal request As WRDBTasks.AquariusPublishService.GetApprovalListRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetApprovalListResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetApprovalListAsync
            Return MyBase.Channel.GetApprovalListAsync(request)
        End Function
        
        ''' <summary>
        ''' Async convenience overload returning the Task of GetApprovalListResponse. The result
        ''' String is read from the response after awaiting.
        ''' </summary>
        Public Function GetApprovalListAsync(ByVal AQAuthToken As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetApprovalListResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetApprovalListRequest = New WRDBTasks.AquariusPublishService.GetApprovalListRequest()
            inValue.AQAuthToken = AQAuthToken
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetApprovalListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Explicit implementation for GetPublishViewList. It passes the request object to the
        ''' channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetPublishViewList(ByVal request As WRDBTasks.AquariusPublishService.GetPublishViewListRequest) As WRDBTasks.AquariusPublishService.GetPublishViewListResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetPublishViewList
            Return MyBase.Channel.GetPublishViewList(request)
        End Function
        
        ''' <summary>
        ''' Returns the publish view list as a String. Values from it can be passed as publishView
        ''' to the time-series calls below, which take that argument as a plain String.
        ''' </summary>
        Public Function GetPublishViewList(ByVal AQAuthToken As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetPublishViewListRequest = New WRDBTasks.AquariusPublishService.GetPublishViewListRequest()
            inValue.AQAuthToken = AQAuthToken
            Dim retVal As WRDBTasks.AquariusPublishService.GetPublishViewListResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetPublishViewList(inValue)
            Return retVal.GetPublishViewListResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetPublishViewList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetPublishViewListAsync(ByVal request As WRDBTasks.AquariusPublishService.GetPublishViewListRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetPublishViewListResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetPublishViewListAsync
            Return MyBase.Channel.GetPublishViewListAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the token-only request and returns the Task of the response message, not its
        ''' String result.
        ''' </summary>
        Public Function GetPublishViewListAsync(ByVal AQAuthToken As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetPublishViewListResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetPublishViewListRequest = New WRDBTasks.AquariusPublishService.GetPublishViewListRequest()
            inValue.AQAuthToken = AQAuthToken
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetPublishViewListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Here the explicit implementation keeps the plain operation name, so the class has two
        ''' public GetDataSetsList overloads. A request object selects this one and three strings
        ''' select the convenience form. This holds for each operation below it except
        ''' GetTemplateList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetDataSetsList(ByVal request As WRDBTasks.AquariusPublishService.GetDataSetsListRequest) As WRDBTasks.AquariusPublishService.GetDataSetsListResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetDataSetsList
            Return MyBase.Channel.GetDataSetsList(request)
        End Function
        
        ''' <summary>
        ''' locationId and changesSinceTime travel as strings, so no date parsing or time-zone
        ''' conversion happens on this side. Whatever text the caller builds is what the service
        ''' receives.
        ''' </summary>
        Public Function GetDataSetsList(ByVal AQAuthToken As String, ByVal locationId As String, ByVal changesSinceTime As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetDataSetsListRequest = New WRDBTasks.AquariusPublishService.GetDataSetsListRequest()
            inValue.AQAuthToken = AQAuthToken
            ' Fields are assigned one by one after construction. A field the caller passes as
            ' Nothing is sent as Nothing, with no defaulting here.
            inValue.locationId = locationId
            ' changesSinceTime is copied even when Nothing or empty. How the service treats an
            ' absent value is decided remotely.
            inValue.changesSinceTime = changesSinceTime
            ' The interface cast resolves to the request-object overload above because the
            ' argument is a GetDataSetsListRequest. Calling GetDataSetsList(inValue) on Me would
            ' pick the same overload.
            Dim retVal As WRDBTasks.AquariusPublishService.GetDataSetsListResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetDataSetsList(inValue)
            Return retVal.GetDataSetsListResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetDataSetsList. It shares its name with the three-string async
        ''' overload and is told apart by argument type.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetDataSetsListAsync(ByVal request As WRDBTasks.AquariusPublishService.GetDataSetsListRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetDataSetsListResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetDataSetsListAsync
            Return MyBase.Channel.GetDataSetsListAsync(request)
        End Function
        
        ''' <summary>
        ''' Copies the same three fields as the sync form, then returns the Task of the whole
        ''' GetDataSetsListResponse.
        ''' </summary>
        Public Function GetDataSetsListAsync(ByVal AQAuthToken As String, ByVal locationId As String, ByVal changesSinceTime As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetDataSetsListResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetDataSetsListRequest = New WRDBTasks.AquariusPublishService.GetDataSetsListRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.locationId = locationId
            inValue.changesSinceTime = changesSinceTime
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetDataSetsListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message form of GetTimeSeriesData, forwarding the request, with its seven fields already
        ''' filled, straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetTimeSeriesData(ByVal request As WRDBTasks.AquariusPublishService.GetTimeSeriesDataRequest) As WRDBTasks.AquariusPublishService.GetTimeSeriesDataResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetTimeSeriesData
            Return MyBase.Channel.GetTimeSeriesData(request)
        End Function
        
        ''' <summary>
        ''' All seven arguments are Strings in a fixed order. Swapping queryFromTime and queryToTime
        ''' still compiles, but sends a reversed window, so callers should use named arguments or
        ''' follow the order exactly.
        ''' </summary>
        Public Function GetTimeSeriesData(ByVal AQAuthToken As String, ByVal dataId As String, ByVal publishView As String, ByVal queryFromTime As String, ByVal queryToTime As String, ByVal changesSinceTime As String, ByVal asAtTime As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetTimeSeriesDataRequest = New WRDBTasks.AquariusPublishService.GetTimeSeriesDataRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.dataId = dataId
            inValue.publishView = publishView
            ' The query window is passed as text exactly as given. With from "2020-01-01" and to
            ' "2020-02-01", those two strings are what reach the service.
            inValue.queryFromTime = queryFromTime
            inValue.queryToTime = queryToTime
            ' changesSinceTime and asAtTime are copied even when Nothing, leaving the service to
            ' treat them as absent or present.
            inValue.changesSinceTime = changesSinceTime
            inValue.asAtTime = asAtTime
            Dim retVal As WRDBTasks.AquariusPublishService.GetTimeSeriesDataResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetTimeSeriesData(inValue)
            Return retVal.GetTimeSeriesDataResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetTimeSeriesData, returning the channel Task of the response
        ''' message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetTimeSeriesDataAsync(ByVal request As WRDBTasks.AquariusPublishService.GetTimeSeriesDataRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetTimeSeriesDataResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetTimeSeriesDataAsync
            Return MyBase.Channel.GetTimeSeriesDataAsync(request)
        End Function
        
        ''' <summary>
        ''' Copies the same seven strings in the same order as the sync form. It returns the Task of
        ''' GetTimeSeriesDataResponse, whose result still has to be read after awaiting.
        ''' </summary>
        Public Function GetTimeSeriesDataAsync(ByVal AQAuthToken As String, ByVal dataId As String, ByVal publishView As String, ByVal queryFromTime As String, ByVal queryToTime As String, ByVal changesSinceTime As String, ByVal asAtTime As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetTimeSeriesDataResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetTimeSeriesDataRequest = New WRDBTasks.AquariusPublishService.GetTimeSeriesDataRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.dataId = dataId
            inValue.publishView = publishView
            inValue.queryFromTime = queryFromTime
            inValue.queryToTime = queryToTime
            inValue.changesSinceTime = changesSinceTime
            inValue.asAtTime = asAtTime
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetTimeSeriesDataAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message form of GetTimeSeriesRawData. It has the same shape as GetTimeSeriesData but
        ''' uses its own request type and operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetTimeSeriesRawData(ByVal request As WRDBTasks.AquariusPublishService.GetTimeSeriesRawDataRequest) As WRDBTasks.AquariusPublishService.GetTimeSeriesRawDataResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetTimeSeriesRawData
            Return MyBase.Channel.GetTimeSeriesRawData(request)
        End Function
        
        ''' <summary>
        ''' Its signature is identical to GetTimeSeriesData, so choosing the wrong one of the pair
        ''' compiles cleanly but calls a different service operation. Only the method name tells
        ''' them apart.
        ''' </summary>
        Public Function GetTimeSeriesRawData(ByVal AQAuthToken As String, ByVal dataId As String, ByVal publishView As String, ByVal queryFromTime As String, ByVal queryToTime As String, ByVal changesSinceTime As String, ByVal asAtTime As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetTimeSeriesRawDataRequest = New WRDBTasks.AquariusPublishService.GetTimeSeriesRawDataRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.dataId = dataId
            inValue.publishView = publishView
            inValue.queryFromTime = queryFromTime
            inValue.queryToTime = queryToTime
            inValue.changesSinceTime = changesSinceTime
            inValue.asAtTime = asAtTime
            Dim retVal As WRDBTasks.AquariusPublishService.GetTimeSeriesRawDataResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetTimeSeriesRawData(inValue)
            Return retVal.GetTimeSeriesRawDataResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetTimeSeriesRawData.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetTimeSeriesRawDataAsync(ByVal request As WRDBTasks.AquariusPublishService.GetTimeSeriesRawDataRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetTimeSeriesRawDataResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetTimeSeriesRawDataAsync
            Return MyBase.Channel.GetTimeSeriesRawDataAsync(request)
        End Function
        
        ''' <summary>
        ''' Fills the same seven string fields as the sync form and returns the Task of
        ''' GetTimeSeriesRawDataResponse without unwrapping it.
        ''' </summary>
        Public Function GetTimeSeriesRawDataAsync(ByVal AQAuthToken As String, ByVal dataId As String, ByVal publishView As String, ByVal queryFromTime As String, ByVal queryToTime As String, ByVal changesSinceTime As String, ByVal asAtTime As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetTimeSeriesRawDataResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetTimeSeriesRawDataRequest = New WRDBTasks.AquariusPublishService.GetTimeSeriesRawDataRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.dataId = dataId
            inValue.publishView = publishView
            inValue.queryFromTime = queryFromTime
            inValue.queryToTime = queryToTime
            inValue.changesSinceTime = changesSinceTime
            inValue.asAtTime = asAtTime
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetTimeSeriesRawDataAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message form of GetTimeSeriesDataResampled, forwarded to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetTimeSeriesDataResampled(ByVal request As WRDBTasks.AquariusPublishService.GetTimeSeriesDataResampledRequest) As WRDBTasks.AquariusPublishService.GetTimeSeriesDataResampledResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetTimeSeriesDataResampled
            Return MyBase.Channel.GetTimeSeriesDataResampled(request)
        End Function
        
        ''' <summary>
        ''' sampleIntervalInMinutes is an Integer sent without range checks. An hourly interval is
        ''' 60 and a daily one is 24 × 60 = 1440, while zero or negative values reach the service
        ''' unchanged.
        ''' </summary>
        Public Function GetTimeSeriesDataResampled(ByVal AQAuthToken As String, ByVal dataId As String, ByVal publishView As String, ByVal queryFromTime As String, ByVal queryToTime As String, ByVal sampleIntervalInMinutes As Integer, ByVal anchorTime As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetTimeSeriesDataResampledRequest = New WRDBTasks.AquariusPublishService.GetTimeSeriesDataResampledRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.dataId = dataId
            inValue.publishView = publishView
            inValue.queryFromTime = queryFromTime
            inValue.queryToTime = queryToTime
            ' Stored as the Integer given, so no rounding or unit conversion to minutes happens
            ' here. The caller must already have the value in minutes.
            inValue.sampleIntervalInMinutes = sampleIntervalInMinutes
            ' anchorTime is a String copied as given. Its format and its effect on where sample
            ' boundaries fall are decided by the service.
            inValue.anchorTime = anchorTime
            Dim retVal As WRDBTasks.AquariusPublishService.GetTimeSeriesDataResampledResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetTimeSeriesDataResampled(inValue)
            Return retVal.GetTimeSeriesDataResampledResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetTimeSeriesDataResampled.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetTimeSeriesDataResampledAsync(ByVal request As WRDBTasks.AquariusPublishService.GetTimeSeriesDataResampledRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetTimeSeriesDataResampledResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetTimeSeriesDataResampledAsync
            Return MyBase.Channel.GetTimeSeriesDataResampledAsync(request)
        End Function
        
        ''' <summary>
        ''' Copies the same fields, including the Integer interval, and returns the Task of the
        ''' response message, not the String result.
        ''' </summary>
        Public Function GetTimeSeriesDataResampledAsync(ByVal AQAuthToken As String, ByVal dataId As String, ByVal publishView As String, ByVal queryFromTime As String, ByVal queryToTime As String, ByVal sampleIntervalInMinutes As Integer, ByVal anchorTime As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetTimeSeriesDataResampledResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetTimeSeriesDataResampledRequest = New WRDBTasks.AquariusPublishService.GetTimeSeriesDataResampledRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.dataId = dataId
            inValue.publishView = publishView
            inValue.queryFromTime = queryFromTime
            inValue.queryToTime = queryToTime
            inValue.sampleIntervalInMinutes = sampleIntervalInMinutes
            inValue.anchorTime = anchorTime
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetTimeSeriesDataResampledAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message form of GetRatingCurveList, forwarding the request to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRatingCurveList(ByVal request As WRDBTasks.AquariusPublishService.GetRatingCurveListRequest) As WRDBTasks.AquariusPublishService.GetRatingCurveListResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetRatingCurveList
            Return MyBase.Channel.GetRatingCurveList(request)
        End Function
        
        ''' <summary>
        ''' The only operation here that returns String() rather than a single String. Its second
        ''' argument is a RatingCurveFilter object rather than text.
        ''' </summary>
        Public Function GetRatingCurveList(ByVal AQAuthToken As String, ByVal ratingCurveFilter As WRDBTasks.AquariusPublishService.RatingCurveFilter) As String()
            Dim inValue As WRDBTasks.AquariusPublishService.GetRatingCurveListRequest = New WRDBTasks.AquariusPublishService.GetRatingCurveListRequest()
            inValue.AQAuthToken = AQAuthToken
            ' The filter is stored in the request as received, with no checks or defaults applied
            ' on this side.
            inValue.ratingCurveFilter = ratingCurveFilter
            Dim retVal As WRDBTasks.AquariusPublishService.GetRatingCurveListResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetRatingCurveList(inValue)
            ' Unwraps the array from the response. Its length is whatever the service returned,
            ' and a Nothing response would throw here.
            Return retVal.GetRatingCurveListResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetRatingCurveList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRatingCurveListAsync(ByVal request As WRDBTasks.AquariusPublishService.GetRatingCurveListRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetRatingCurveListResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetRatingCurveListAsync
            Return MyBase.Channel.GetRatingCurveListAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of GetRatingCurveListResponse, so the array is read from
        ''' GetRatingCurveListResult after awaiting.
        ''' </summary>
        Public Function GetRatingCurveListAsync(ByVal AQAuthToken As String, ByVal ratingCurveFilter As WRDBTasks.AquariusPublishService.RatingCurveFilter) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetRatingCurveListResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetRatingCurveListRequest = New WRDBTasks.AquariusPublishService.GetRatingCurveListRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.ratingCurveFilter = ratingCurveFilter
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetRatingCurveListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message form of GetRatingTableAsCsvByIdentifier, forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRatingTableAsCsvByIdentifier(ByVal request As WRDBTasks.AquariusPublishService.GetRatingTableAsCsvByIdentifierRequest) As WRDBTasks.AquariusPublishService.GetRatingTableAsCsvByIdentifierResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetRatingTableAsCsvByIdentifier
            Return MyBase.Channel.GetRatingTableAsCsvByIdentifier(request)
        End Function
        
        ''' <summary>
        ''' Takes a single identifier, unlike GetRatingTable, which selects by location and
        ''' parameter pair. It returns the table as one String exactly as the service sends it.
        ''' </summary>
        Public Function GetRatingTableAsCsvByIdentifier(ByVal AQAuthToken As String, ByVal ratingCurveIdentifier As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetRatingTableAsCsvByIdentifierRequest = New WRDBTasks.AquariusPublishService.GetRatingTableAsCsvByIdentifierRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.ratingCurveIdentifier = ratingCurveIdentifier
            Dim retVal As WRDBTasks.AquariusPublishService.GetRatingTableAsCsvByIdentifierResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetRatingTableAsCsvByIdentifier(inValue)
            Return retVal.GetRatingTableAsCsvByIdentifierResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetRatingTableAsCsvByIdentifier.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRatingTableAsCsvByIdentifierAsync(ByVal request As WRDBTasks.AquariusPublishService.GetRatingTableAsCsvByIdentifierRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetRatingTableAsCsvByIdentifierResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetRatingTableAsCsvByIdentifierAsync
            Return MyBase.Channel.GetRatingTableAsCsvByIdentifierAsync(request)
        End Function
        
        ''' <summary>
        ''' Fills the token and identifier, then returns the Task of the response message without
        ''' unwrapping it.
        ''' </summary>
        Public Function GetRatingTableAsCsvByIdentifierAsync(ByVal AQAuthToken As String, ByVal ratingCurveIdentifier As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetRatingTableAsCsvByIdentifierResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetRatingTableAsCsvByIdentifierRequest = New WRDBTasks.AquariusPublishService.GetRatingTableAsCsvByIdentifierRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.ratingCurveIdentifier = ratingCurveIdentifier
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetRatingTableAsCsvByIdentifierAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message form of GetRatingTable, forwarded to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRatingTable(ByVal request As WRDBTasks.AquariusPublishService.GetRatingTableRequest) As WRDBTasks.AquariusPublishService.GetRatingTableResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetRatingTable
            Return MyBase.Channel.GetRatingTable(request)
        End Function
        
        ''' <summary>
        ''' locationId, inputParameter and outputParameter are three adjacent Strings, so swapping
        ''' input and output compiles but asks for the reverse relationship. Argument order matters.
        ''' </summary>
        Public Function GetRatingTable(ByVal AQAuthToken As String, ByVal locationId As String, ByVal inputParameter As String, ByVal outputParameter As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetRatingTableRequest = New WRDBTasks.AquariusPublishService.GetRatingTableRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.locationId = locationId
            inValue.inputParameter = inputParameter
            inValue.outputParameter = outputParameter
            Dim retVal As WRDBTasks.AquariusPublishService.GetRatingTableResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetRatingTable(inValue)
            Return retVal.GetRatingTableResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetRatingTable.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRatingTableAsync(ByVal request As WRDBTasks.AquariusPublishService.GetRatingTableRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetRatingTableResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetRatingTableAsync
            Return MyBase.Channel.GetRatingTableAsync(request)
        End Function
        
        ''' <summary>
        ''' Copies the same three selectors and returns the Task of GetRatingTableResponse.
        ''' </summary>
        Public Function GetRatingTableAsync(ByVal AQAuthToken As String, ByVal locationId As String, ByVal inputParameter As String, ByVal outputParameter As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetRatingTableResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetRatingTableRequest = New WRDBTasks.AquariusPublishService.GetRatingTableRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.locationId = locationId
            inValue.inputParameter = inputParameter
            inValue.outputParameter = outputParameter
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetRatingTableAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message form of GetRatingTableExtension, forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRatingTableExtension(ByVal request As WRDBTasks.AquariusPublishService.GetRatingTableExtensionRequest) As WRDBTasks.AquariusPublishService.GetRatingTableExtensionResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetRatingTableExtension
            Return MyBase.Channel.GetRatingTableExtension(request)
        End Function
        
        ''' <summary>
        ''' Takes the same location and parameter pair as GetRatingTable plus a label String. All
        ''' five values are sent as given and the result is one String.
        ''' </summary>
        Public Function GetRatingTableExtension(ByVal AQAuthToken As String, ByVal locationId As String, ByVal inputParameter As String, ByVal outputParameter As String, ByVal label As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetRatingTableExtensionRequest = New WRDBTasks.AquariusPublishService.GetRatingTableExtensionRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.locationId = locationId
            inValue.inputParameter = inputParameter
            inValue.outputParameter = outputParameter
            ' label is the only field that distinguishes this request's inputs from
            ' GetRatingTable's, and it is copied even when Nothing.
            inValue.label = label
            Dim retVal As WRDBTasks.AquariusPublishService.GetRatingTableExtensionResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetRatingTableExtension(inValue)
            Return retVal.GetRatingTableExtensionResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetRatingTableExtension.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRatingTableExtensionAsync(ByVal request As WRDBTasks.AquariusPublishService.GetRatingTableExtensionRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetRatingTableExtensionResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetRatingTableExtensionAsync
            Return MyBase.Channel.GetRatingTableExtensionAsync(request)
        End Function
        
        ''' <summary>
        ''' Fills all five fields and returns the Task of the response message, not the String.
        ''' </summary>
        Public Function GetRatingTableExtensionAsync(ByVal AQAuthToken As String, ByVal locationId As String, ByVal inputParameter As String, ByVal outputParameter As String, ByVal label As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetRatingTableExtensionResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetRatingTableExtensionRequest = New WRDBTasks.AquariusPublishService.GetRatingTableExtensionRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.locationId = locationId
            inValue.inputParameter = inputParameter
            inValue.outputParameter = outputParameter
            inValue.label = label
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetRatingTableExtensionAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Explicit implementation for GetTemplateList under a prefixed name, like the earlier
        ''' token-only list operations. The convenience overload below reaches it through the
        ''' interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetTemplateList(ByVal request As WRDBTasks.AquariusPublishService.GetTemplateListRequest) As WRDBTasks.AquariusPublishService.GetTemplateListResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetTemplateList
            Return MyBase.Channel.GetTemplateList(request)
        End Function
        
        ''' <summary>
        ''' Sends only the token and returns the template list as a single String.
        ''' </summary>
        Public Function GetTemplateList(ByVal AQAuthToken As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetTemplateListRequest = New WRDBTasks.AquariusPublishService.GetTemplateListRequest()
            inValue.AQAuthToken = AQAuthToken
            Dim retVal As WRDBTasks.AquariusPublishService.GetTemplateListResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetTemplateList(inValue)
            Return retVal.GetTemplateListResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetTemplateList, hidden from completion.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AquariusPublishService_IAquariusPublishService_GetTemplateListAsync(ByVal request As WRDBTasks.AquariusPublishService.GetTemplateListRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetTemplateListResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetTemplateListAsync
            Return MyBase.Channel.GetTemplateListAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of GetTemplateListResponse. The String is read from
        ''' GetTemplateListResult after awaiting.
        ''' </summary>
        Public Function GetTemplateListAsync(ByVal AQAuthToken As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetTemplateListResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetTemplateListRequest = New WRDBTasks.AquariusPublishService.GetTemplateListRequest()
            inValue.AQAuthToken = AQAuthToken
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetTemplateListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message form of GetReportData, forwarded to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetReportData(ByVal request As WRDBTasks.AquariusPublishService.GetReportDataRequest) As WRDBTasks.AquariusPublishService.GetReportDataResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetReportData
            Return MyBase.Channel.GetReportData(request)
        End Function
        
        ''' <summary>
        ''' The only operation here that returns a System.IO.Stream. Nothing in this method reads or
        ''' closes it, so the caller takes it over and should dispose it when done.
        ''' </summary>
        Public Function GetReportData(ByVal AQAuthToken As String, ByVal dataId As String, ByVal reportId As String, ByVal reportType As Integer, ByVal outputPath As String, ByVal reportName As String) As System.IO.Stream
            Dim inValue As WRDBTasks.AquariusPublishService.GetReportDataRequest = New WRDBTasks.AquariusPublishService.GetReportDataRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.dataId = dataId
            inValue.reportId = reportId
            ' reportType is an Integer passed unchanged. Which numbers the service accepts is not
            ' checked on this side.
            inValue.reportType = reportType
            inValue.outputPath = outputPath
            inValue.reportName = reportName
            Dim retVal As WRDBTasks.AquariusPublishService.GetReportDataResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetReportData(inValue)
            ' Hands back the Stream from the response as it is, without reading or buffering it
            ' here.
            Return retVal.GetReportDataResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetReportData.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetReportDataAsync(ByVal request As WRDBTasks.AquariusPublishService.GetReportDataRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetReportDataResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetReportDataAsync
            Return MyBase.Channel.GetReportDataAsync(request)
        End Function
        
        ''' <summary>
        ''' Fills the same six fields and returns the Task of GetReportDataResponse. The Stream
        ''' inside it still needs disposing by whoever reads it.
        ''' </summary>
        Public Function GetReportDataAsync(ByVal AQAuthToken As String, ByVal dataId As String, ByVal reportId As String, ByVal reportType As Integer, ByVal outputPath As String, ByVal reportName As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetReportDataResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetReportDataRequest = New WRDBTasks.AquariusPublishService.GetReportDataRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.dataId = dataId
            inValue.reportId = reportId
            inValue.reportType = reportType
            inValue.outputPath = outputPath
            inValue.reportName = reportName
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetReportDataAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message form of GetLocations, forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetLocations(ByVal request As WRDBTasks.AquariusPublishService.GetLocationsRequest) As WRDBTasks.AquariusPublishService.GetLocationsResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetLocations
            Return MyBase.Channel.GetLocations(request)
        End Function
        
        ''' <summary>
        ''' filter is a free-text String sent as given. Its matching rules and the format of the
        ''' returned String are set by the service.
        ''' </summary>
        Public Function GetLocations(ByVal AQAuthToken As String, ByVal filter As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetLocationsRequest = New WRDBTasks.AquariusPublishService.GetLocationsRequest()
            inValue.AQAuthToken = AQAuthToken
            ' An empty or Nothing filter is sent without substitution, so the service decides
            ' whether that means all locations or none.
            inValue.filter = filter
            Dim retVal As WRDBTasks.AquariusPublishService.GetLocationsResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetLocations(inValue)
            Return retVal.GetLocationsResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetLocations.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetLocationsAsync(ByVal request As WRDBTasks.AquariusPublishService.GetLocationsRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetLocationsResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetLocationsAsync
            Return MyBase.Channel.GetLocationsAsync(request)
        End Function
        
        ''' <summary>
        ''' Copies token and filter, then returns the Task of the full response message.
        ''' </summary>
        Public Function GetLocationsAsync(ByVal AQAuthToken As String, ByVal filter As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetLocationsResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetLocationsRequest = New WRDBTasks.AquariusPublishService.GetLocationsRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.filter = filter
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetLocationsAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message form of GetLocationsByFolderId, forwarded to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetLocationsByFolderId(ByVal request As WRDBTasks.AquariusPublishService.GetLocationsByFolderIdRequest) As WRDBTasks.AquariusPublishService.GetLocationsByFolderIdResponse Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetLocationsByFolderId
            Return MyBase.Channel.GetLocationsByFolderId(request)
        End Function
        
        ''' <summary>
        ''' folderId is a Long, so 64-bit identifiers pass through without truncation. With folderId
        ''' 42 and filter "", the request carries 42 and an empty filter.
        ''' </summary>
        Public Function GetLocationsByFolderId(ByVal AQAuthToken As String, ByVal folderId As Long, ByVal filter As String) As String
            Dim inValue As WRDBTasks.AquariusPublishService.GetLocationsByFolderIdRequest = New WRDBTasks.AquariusPublishService.GetLocationsByFolderIdRequest()
            inValue.AQAuthToken = AQAuthToken
            ' Stored as the Long given, with no check that the folder exists. An unknown id is
            ' left for the service to report.
            inValue.folderId = folderId
            inValue.filter = filter
            Dim retVal As WRDBTasks.AquariusPublishService.GetLocationsByFolderIdResponse = CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetLocationsByFolderId(inValue)
            Return retVal.GetLocationsByFolderIdResult
        End Function
        
        ''' <summary>
        ''' Async message form of GetLocationsByFolderId.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetLocationsByFolderIdAsync(ByVal request As WRDBTasks.AquariusPublishService.GetLocationsByFolderIdRequest) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetLocationsByFolderIdResponse) Implements WRDBTasks.AquariusPublishService.IAquariusPublishService.GetLocationsByFolderIdAsync
            Return MyBase.Channel.GetLocationsByFolderIdAsync(request)
        End Function
        
        ''' <summary>
        ''' Fills token, folderId and filter, then returns the Task of
        ''' GetLocationsByFolderIdResponse for the caller to unwrap.
        ''' </summary>
        Public Function GetLocationsByFolderIdAsync(ByVal AQAuthToken As String, ByVal folderId As Long, ByVal filter As String) As System.Threading.Tasks.Task(Of WRDBTasks.AquariusPublishService.GetLocationsByFolderIdResponse)
            Dim inValue As WRDBTasks.AquariusPublishService.GetLocationsByFolderIdRequest = New WRDBTasks.AquariusPublishService.GetLocationsByFolderIdRequest()
            inValue.AQAuthToken = AQAuthToken
            inValue.folderId = folderId
            inValue.filter = filter
            Return CType(Me,WRDBTasks.AquariusPublishService.IAquariusPublishService).GetLocationsByFolderIdAsync(inValue)
        End Function
    End Class
End Namespace
