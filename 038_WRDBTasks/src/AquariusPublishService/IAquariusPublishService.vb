Namespace AquariusPublishService
    
    ''' <summary>
    ''' ConfigurationName is the value an endpoint's contract attribute in the application
    ''' configuration must name. If it is renamed, creating the client finds no matching endpoint.
    ''' The attribute marks this file as tool-generated, so updating the service reference rewrites
    ''' it and drops hand edits.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="AquariusPublishService.IAquariusPublishService")>  _
    Public Interface IAquariusPublishService
        
        ''' <summary>
        ''' The three session operations send actions under IAQAuthSession rather than
        ''' IAquariusPublishService. The server therefore dispatches them to a different contract
        ''' than the data calls. Leave that prefix as it is even though it differs from this
        ''' interface's name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/GetAuthToken", ReplyAction:="http://tempuri.org/IAQAuthSession/GetAuthTokenResponse")>  _
        Function GetAuthToken(ByVal user As String, ByVal encodedPassword As String) As String
        
        ''' <summary>
        ''' Each Async method is the Task-based form of the operation just above it. WCF pairs the
        ''' two by dropping the Async suffix and requires both to carry the same Action and
        ''' ReplyAction. Change both attributes together, or the contract is rejected when the
        ''' client is built.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/GetAuthToken", ReplyAction:="http://tempuri.org/IAQAuthSession/GetAuthTokenResponse")>  _
        Function GetAuthTokenAsync(ByVal user As String, ByVal encodedPassword As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' This operation and those below take a single request object and return a response
        ''' object. Adding an input means changing the request type, not this signature.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/IsConnectionValid", ReplyAction:="http://tempuri.org/IAQAuthSession/IsConnectionValidResponse")>  _
        Function IsConnectionValid(ByVal request As IsConnectionValidRequest) As IsConnectionValidResponse
        
        ''' <summary>
        ''' Awaiting this Task instead of calling IsConnectionValid keeps the calling thread free
        ''' while the server answers. Both forms take the same IsConnectionValidRequest type, so a
        ''' caller can switch between them without building a different message.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/IsConnectionValid", ReplyAction:="http://tempuri.org/IAQAuthSession/IsConnectionValidResponse")>  _
        Function IsConnectionValidAsync(ByVal request As IsConnectionValidRequest) As System.Threading.Tasks.Task(Of IsConnectionValidResponse)
        
        ''' <summary>
        ''' KeepConnectionAlive is a request-reply operation: it declares a ReplyAction and is not
        ''' marked one-way. The caller therefore waits for a KeepConnectionAliveResponse or for the
        ''' binding's timeout, and a server fault comes back to the caller rather than being
        ''' silently dropped.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/KeepConnectionAlive", ReplyAction:="http://tempuri.org/IAQAuthSession/KeepConnectionAliveResponse")>  _
        Function KeepConnectionAlive(ByVal request As KeepConnectionAliveRequest) As KeepConnectionAliveResponse
        
        ''' <summary>
        ''' Both KeepConnectionAlive forms put one identical message on the wire, so the server
        ''' cannot tell which was used. Choosing this one changes only how the client thread waits
        ''' for the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAQAuthSession/KeepConnectionAlive", ReplyAction:="http://tempuri.org/IAQAuthSession/KeepConnectionAliveResponse")>  _
        Function KeepConnectionAliveAsync(ByVal request As KeepConnectionAliveRequest) As System.Threading.Tasks.Task(Of KeepConnectionAliveResponse)
        
        ''' <summary>
        ''' From here on, actions carry the IAquariusPublishService prefix. The tempuri.org host is
        ''' the WCF default namespace. The server publishes these exact strings, so they must stay
        ''' as written.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetParameterList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetParameterListResponse")>  _
        Function GetParameterList(ByVal request As GetParameterListRequest) As GetParameterListResponse
        
        ''' <summary>
        ''' Prefer this form from UI or other single-threaded callers. The blocking GetParameterList
        ''' holds the calling thread until the whole reply has arrived.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetParameterList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetParameterListResponse")>  _
        Function GetParameterListAsync(ByVal request As GetParameterListRequest) As System.Threading.Tasks.Task(Of GetParameterListResponse)
        
        ''' <summary>
        ''' Every ReplyAction in this interface is its Action with "Response" appended. Keep that
        ''' pattern when editing or adding an operation, since the strings must match what the
        ''' server publishes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetFlagList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetFlagListResponse")>  _
        Function GetFlagList(ByVal request As GetFlagListRequest) As GetFlagListResponse
        
        ''' <summary>
        ''' GetFlagListAsync takes the same GetFlagListRequest as the blocking call, so a request
        ''' built for one can be passed to the other unchanged.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetFlagList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetFlagListResponse")>  _
        Function GetFlagListAsync(ByVal request As GetFlagListRequest) As System.Threading.Tasks.Task(Of GetFlagListResponse)
        
        ''' <summary>
        ''' GetGradeList has request and response types of its own, distinct from those of the flag
        ''' and parameter lists. Passing another list call's request here is rejected at compile
        ''' time rather than failing on the server.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetGradeList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetGradeListResponse")>  _
        Function GetGradeList(ByVal request As GetGradeListRequest) As GetGradeListResponse
        
        ''' <summary>
        ''' Task-based form of GetGradeList. Read the grade list from the awaited
        ''' GetGradeListResponse, not from the Task object itself.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetGradeList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetGradeListResponse")>  _
        Function GetGradeListAsync(ByVal request As GetGradeListRequest) As System.Threading.Tasks.Task(Of GetGradeListResponse)
        
        ''' <summary>
        ''' The wire identity of this operation is the Action text, not the method name. Editing
        ''' either string here leaves the code compiling but stops the server from recognising the
        ''' message.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetApprovalList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetApprovalListResponse")>  _
        Function GetApprovalList(ByVal request As GetApprovalListRequest) As GetApprovalListResponse
        
        ''' <summary>
        ''' Task-based form of GetApprovalList. Its two strings must be edited together with those
        ''' on GetApprovalList, because WCF treats the pair as one operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetApprovalList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetApprovalListResponse")>  _
        Function GetApprovalListAsync(ByVal request As GetApprovalListRequest) As System.Threading.Tasks.Task(Of GetApprovalListResponse)
        
        ''' <summary>
        ''' The view list comes back wrapped in GetPublishViewListResponse rather than as a bare
        ''' collection. Code that consumes it depends on the members of that response type, not on
        ''' this method's return type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetPublishViewList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetPublishViewListResponse")>  _
        Function GetPublishViewList(ByVal request As GetPublishViewListRequest) As GetPublishViewListResponse
        
        ''' <summary>
        ''' Task-based form of GetPublishViewList. It shares the request and response types, so code
        ''' that consumes the result works with either form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetPublishViewList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetPublishViewListResponse")>  _
        Function GetPublishViewListAsync(ByVal request As GetPublishViewListRequest) As System.Threading.Tasks.Task(Of GetPublishViewListResponse)
        
        ''' <summary>
        ''' DataSets is plural in both the method name and the Action. The server matches the Action
        ''' text exactly, so the spelling here cannot be normalised on its own.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetDataSetsList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetDataSetsListResponse")>  _
        Function GetDataSetsList(ByVal request As GetDataSetsListRequest) As GetDataSetsListResponse
        
        ''' <summary>
        ''' Task-based form of GetDataSetsList. It carries the same plural DataSets spelling in its
        ''' Action, which must stay identical to the one above.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetDataSetsList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetDataSetsListResponse")>  _
        Function GetDataSetsListAsync(ByVal request As GetDataSetsListRequest) As System.Threading.Tasks.Task(Of GetDataSetsListResponse)
        
        ''' <summary>
        ''' GetTimeSeriesData, GetTimeSeriesRawData and GetTimeSeriesDataResampled are three
        ''' separate server operations. Each has its own action and request and response types, so a
        ''' request built for one cannot be sent to another.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResponse")>  _
        Function GetTimeSeriesData(ByVal request As GetTimeSeriesDataRequest) As GetTimeSeriesDataResponse
        
        ''' <summary>
        ''' Task-based form of GetTimeSeriesData. It returns the same GetTimeSeriesDataResponse, so
        ''' code that reads the series does not change when switching to this form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResponse")>  _
        Function GetTimeSeriesDataAsync(ByVal request As GetTimeSeriesDataRequest) As System.Threading.Tasks.Task(Of GetTimeSeriesDataResponse)
        
        ''' <summary>
        ''' Moving a caller from GetTimeSeriesData to this raw variant means building a
        ''' GetTimeSeriesRawDataRequest. The existing request object cannot be reused or adjusted
        ''' with a flag.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesRawData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesRawDataResponse")>  _
        Function GetTimeSeriesRawData(ByVal request As GetTimeSeriesRawDataRequest) As GetTimeSeriesRawDataResponse
        
        ''' <summary>
        ''' Task-based form of GetTimeSeriesRawData. Its result type, GetTimeSeriesRawDataResponse,
        ''' is not interchangeable with the response of the other two time-series calls.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesRawData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesRawDataResponse")>  _
        Function GetTimeSeriesRawDataAsync(ByVal request As GetTimeSeriesRawDataRequest) As System.Threading.Tasks.Task(Of GetTimeSeriesRawDataResponse)
        
        ''' <summary>
        ''' The resampled variant is a third, separate server operation with its own message types.
        ''' Any resampling input belongs on GetTimeSeriesDataResampledRequest, not on the request of
        ''' the plain data call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResampled", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResampledResponse")>  _
        Function GetTimeSeriesDataResampled(ByVal request As GetTimeSeriesDataResampledRequest) As GetTimeSeriesDataResampledResponse
        
        ''' <summary>
        ''' Task-based form of GetTimeSeriesDataResampled. Like the other time-series calls, it
        ''' returns only once the server has sent the full reply message.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResampled", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTimeSeriesDataResampledResponse")>  _
        Function GetTimeSeriesDataResampledAsync(ByVal request As GetTimeSeriesDataResampledRequest) As System.Threading.Tasks.Task(Of GetTimeSeriesDataResampledResponse)
        
        ''' <summary>
        ''' GetRatingCurveList has its own request and response pair, separate from the rating table
        ''' operations below. A curve list result is read from GetRatingCurveListResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingCurveList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingCurveListResponse")>  _
        Function GetRatingCurveList(ByVal request As GetRatingCurveListRequest) As GetRatingCurveListResponse
        
        ''' <summary>
        ''' Task-based form of GetRatingCurveList. It uses the same Action and the same message
        ''' types, so callers can use either form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingCurveList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingCurveListResponse")>  _
        Function GetRatingCurveListAsync(ByVal request As GetRatingCurveListRequest) As System.Threading.Tasks.Task(Of GetRatingCurveListResponse)
        
        ''' <summary>
        ''' A rating table can be fetched two ways: as CSV by identifier here, or through
        ''' GetRatingTable below. Each has its own action and message types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTableAsCsvByIdentifier", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableAsCsvByIdentifierResponse")>  _
        Function GetRatingTableAsCsvByIdentifier(ByVal request As GetRatingTableAsCsvByIdentifierRequest) As GetRatingTableAsCsvByIdentifierResponse
        
        ''' <summary>
        ''' Task-based form of the CSV lookup. The CSV result is carried inside
        ''' GetRatingTableAsCsvByIdentifierResponse and is read from that object once the Task
        ''' completes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTableAsCsvByIdentifier", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableAsCsvByIdentifierResponse")>  _
        Function GetRatingTableAsCsvByIdentifierAsync(ByVal request As GetRatingTableAsCsvByIdentifierRequest) As System.Threading.Tasks.Task(Of GetRatingTableAsCsvByIdentifierResponse)
        
        ''' <summary>
        ''' GetRatingTable is a separate operation from the CSV lookup. A
        ''' GetRatingTableAsCsvByIdentifierRequest cannot be sent here, and its result arrives as a
        ''' GetRatingTableResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTable", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableResponse")>  _
        Function GetRatingTable(ByVal request As GetRatingTableRequest) As GetRatingTableResponse
        
        ''' <summary>
        ''' Task-based form of GetRatingTable. Its strings name GetRatingTable, not the CSV or
        ''' extension operations, even though the three names share a prefix.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTable", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableResponse")>  _
        Function GetRatingTableAsync(ByVal request As GetRatingTableRequest) As System.Threading.Tasks.Task(Of GetRatingTableResponse)
        
        ''' <summary>
        ''' GetRatingTableExtension is its own operation with its own request type. It is not
        ''' reached through either rating table call above.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTableExtension", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableExtensionResponse")>  _
        Function GetRatingTableExtension(ByVal request As GetRatingTableExtensionRequest) As GetRatingTableExtensionResponse
        
        ''' <summary>
        ''' Task-based form of GetRatingTableExtension. Its Action is distinct from GetRatingTable's
        ''' despite the shared prefix, and the server dispatches on the full string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetRatingTableExtension", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetRatingTableExtensionResponse")>  _
        Function GetRatingTableExtensionAsync(ByVal request As GetRatingTableExtensionRequest) As System.Threading.Tasks.Task(Of GetRatingTableExtensionResponse)
        
        ''' <summary>
        ''' GetTemplateList sits under the IAquariusPublishService prefix like the other data calls.
        ''' Its request and response types are used by no other operation in this interface.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTemplateList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTemplateListResponse")>  _
        Function GetTemplateList(ByVal request As GetTemplateListRequest) As GetTemplateListResponse
        
        ''' <summary>
        ''' Task-based form of GetTemplateList. It shares GetTemplateListRequest and
        ''' GetTemplateListResponse with the blocking call above.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetTemplateList", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetTemplateListResponse")>  _
        Function GetTemplateListAsync(ByVal request As GetTemplateListRequest) As System.Threading.Tasks.Task(Of GetTemplateListResponse)
        
        ''' <summary>
        ''' GetReportData has its own request type, so any input that identifies the report must be
        ''' carried on GetReportDataRequest. The result comes back as a GetReportDataResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetReportData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetReportDataResponse")>  _
        Function GetReportData(ByVal request As GetReportDataRequest) As GetReportDataResponse
        
        ''' <summary>
        ''' Task-based form of GetReportData. Awaiting it instead of calling GetReportData keeps the
        ''' caller's thread free while the server produces the report.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetReportData", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetReportDataResponse")>  _
        Function GetReportDataAsync(ByVal request As GetReportDataRequest) As System.Threading.Tasks.Task(Of GetReportDataResponse)
        
        ''' <summary>
        ''' GetLocations takes a GetLocationsRequest. Lookup by folder needs GetLocationsByFolderId
        ''' and its own request type instead, since the two requests are not interchangeable.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetLocations", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetLocationsResponse")>  _
        Function GetLocations(ByVal request As GetLocationsRequest) As GetLocationsResponse
        
        ''' <summary>
        ''' Task-based form of GetLocations. Its result is a GetLocationsResponse, a different type
        ''' from the folder-based lookup's response, so the two results cannot be handled as one
        ''' type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetLocations", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetLocationsResponse")>  _
        Function GetLocationsAsync(ByVal request As GetLocationsRequest) As System.Threading.Tasks.Task(Of GetLocationsResponse)
        
        ''' <summary>
        ''' Folder-based lookup goes only through this operation, not through GetLocations above.
        ''' The two take different request types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetLocationsByFolderId", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetLocationsByFolderIdResponse")>  _
        Function GetLocationsByFolderId(ByVal request As GetLocationsByFolderIdRequest) As GetLocationsByFolderIdResponse
        
        ''' <summary>
        ''' Task-based form of GetLocationsByFolderId, the last operation in the contract. Any class
        ''' that implements this interface must supply both the blocking and Task forms of every
        ''' operation declared here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAquariusPublishService/GetLocationsByFolderId", ReplyAction:="http://tempuri.org/IAquariusPublishService/GetLocationsByFolderIdResponse")>  _
        Function GetLocationsByFolderIdAsync(ByVal request As GetLocationsByFolderIdRequest) As System.Threading.Tasks.Task(Of GetLocationsByFolderIdResponse)
        
    End Interface
    
End Namespace
