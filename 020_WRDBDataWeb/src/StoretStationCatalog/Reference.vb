' Client proxy for a remote SOAP station-catalog service, with five operations that each take
' string identifiers and return one string. Each operation has a blocking method that calls Invoke
' and returns element 0 of the response. It also has a pair of Async methods that start
' InvokeAsync and report back through a Completed event carrying a typed event-args object. The
' endpoint comes from application settings when the proxy is built. The shadowed Url and
' UseDefaultCredentials properties share a flag recording whether credentials were chosen by the
' caller or switched on automatically for a localhost endpoint.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace StoretStationCatalog
    
    ''' <summary>
    ''' The binding attribute ties every operation below to one SOAP binding, and each RPC attribute
    ''' supplies the request and response namespaces the service expects. Because the class inherits
    ''' SoapHttpClientProtocol, all serialization, HTTP transport and async bookkeeping happen in
    ''' the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="StationCatalogServicePortBinding", [Namespace]:="http://stationcatalogservice.storet.epa.gov/")>  _
    Public Class StationCatalogService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the async form of this operation. It stays Nothing until the
        ''' first Async call creates it, and later calls reuse the same delegate. The four fields
        ''' below follow the same rule for their operations.
        ''' </summary>
        Private getWatershedOrgStationCharTypeSummaryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getWatershedStationCharTypeSummaryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getStationCharacteristicSummaryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getStationCharTypeSummaryUsingXMLInputOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getStationCharTypeSummaryUsingStringInputOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor switched on default credentials by itself for a
        ''' localhost endpoint. Any assignment through the UseDefaultCredentials property makes it
        ''' True.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Assigning Me.Url goes through the shadowed setter, not the base property. At this point
        ''' MyBase.Url is not yet set, so the local-endpoint check inside the setter is false and
        ''' the value is simply stored.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.WRDBDataWeb_StoretStationCatalog_StationCatalogService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must come after the assignment above, because the shadowed setter marks the
                ' flag True. Resetting it records that the credentials were turned on
                ' automatically, not by the caller.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can undo credentials that were
        ''' switched on only because the old endpoint was local.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any write counts as an explicit choice, even writing the current value. After that, Url
        ''' changes never touch the setting again.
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
        
        Public Event getWatershedOrgStationCharTypeSummaryCompleted As getWatershedOrgStationCharTypeSummaryCompletedEventHandler
        
        Public Event getWatershedStationCharTypeSummaryCompleted As getWatershedStationCharTypeSummaryCompletedEventHandler
        
        Public Event getStationCharacteristicSummaryCompleted As getStationCharacteristicSummaryCompletedEventHandler
        
        Public Event getStationCharTypeSummaryUsingXMLInputCompleted As getStationCharTypeSummaryUsingXMLInputCompletedEventHandler
        
        Public Event getStationCharTypeSummaryUsingStringInputCompleted As getStationCharTypeSummaryUsingStringInputCompletedEventHandler
        
        ''' <summary>
        ''' Blocks until the reply arrives. The argument array order must match the operation's
        ''' parameter order, because the RPC binding serializes parameters by position. Faults and
        ''' transport failures surface as exceptions thrown from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://stationcatalogservice.storet.epa.gov/", ResponseNamespace:="http://stationcatalogservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getWatershedOrgStationCharTypeSummary(ByVal HydrologicUnitCode As String, ByVal OrganizationId As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("getWatershedOrgStationCharTypeSummary", New Object() {HydrologicUnitCode, OrganizationId})
            ' The RPC response holds a single "return" element, so the result array has exactly
            ' one entry, cast here to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state. The completion event then reports a UserState of
        ''' Nothing, and the call cannot be singled out for CancelAsync.
        ''' </summary>
        Public Overloads Sub getWatershedOrgStationCharTypeSummaryAsync(ByVal HydrologicUnitCode As String, ByVal OrganizationId As String)
            Me.getWatershedOrgStationCharTypeSummaryAsync(HydrologicUnitCode, OrganizationId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once and never returns the result directly. The result arrives only through
        ''' getWatershedOrgStationCharTypeSummaryCompleted. userState is echoed back on that event
        ''' and is the key CancelAsync matches against.
        ''' </summary>
        Public Overloads Sub getWatershedOrgStationCharTypeSummaryAsync(ByVal HydrologicUnitCode As String, ByVal OrganizationId As String, ByVal userState As Object)
            If (Me.getWatershedOrgStationCharTypeSummaryOperationCompleted Is Nothing) Then
                Me.getWatershedOrgStationCharTypeSummaryOperationCompleted = AddressOf Me.OngetWatershedOrgStationCharTypeSummaryOperationCompleted
            End If
            ' The base class runs the request and calls the cached delegate when it finishes,
            ' successful or not, with an InvokeCompletedEventArgs as the argument.
            Me.InvokeAsync("getWatershedOrgStationCharTypeSummary", New Object() {HydrologicUnitCode, OrganizationId}, Me.getWatershedOrgStationCharTypeSummaryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes. The field tested here is the event's implicit backing
        ''' delegate in Visual Basic, which is Nothing while no handler is attached. In that case
        ''' the outcome, including any error, is dropped without notice.
        ''' </summary>
        Private Sub OngetWatershedOrgStationCharTypeSummaryOperationCompleted(ByVal arg As Object)
            If (Not (Me.getWatershedOrgStationCharTypeSummaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies results, error, cancellation flag and user state into the typed args.
                ' Errors are therefore not thrown here; they are raised later, when a handler
                ' reads Result.
                RaiseEvent getWatershedOrgStationCharTypeSummaryCompleted(Me, New getWatershedOrgStationCharTypeSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-argument watershed query. It follows the same Invoke-and-take-element-0 path as
        ''' the operation above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://stationcatalogservice.storet.epa.gov/", ResponseNamespace:="http://stationcatalogservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getWatershedStationCharTypeSummary(ByVal HydrologicUnitCode As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("getWatershedStationCharTypeSummary", New Object() {HydrologicUnitCode})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getWatershedStationCharTypeSummaryAsync(ByVal HydrologicUnitCode As String)
            Me.getWatershedStationCharTypeSummaryAsync(HydrologicUnitCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both Async overloads share one lazily created callback, so overlapping calls are told
        ''' apart only by their userState.
        ''' </summary>
        Public Overloads Sub getWatershedStationCharTypeSummaryAsync(ByVal HydrologicUnitCode As String, ByVal userState As Object)
            If (Me.getWatershedStationCharTypeSummaryOperationCompleted Is Nothing) Then
                Me.getWatershedStationCharTypeSummaryOperationCompleted = AddressOf Me.OngetWatershedStationCharTypeSummaryOperationCompleted
            End If
            Me.InvokeAsync("getWatershedStationCharTypeSummary", New Object() {HydrologicUnitCode}, Me.getWatershedStationCharTypeSummaryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same guard-then-raise pattern. With no subscriber, the completion of this watershed call
        ''' has no visible effect.
        ''' </summary>
        Private Sub OngetWatershedStationCharTypeSummaryOperationCompleted(ByVal arg As Object)
            If (Not (Me.getWatershedStationCharTypeSummaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getWatershedStationCharTypeSummaryCompleted(Me, New getWatershedStationCharTypeSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The three arguments are sent in the order CharType, StationId, OrganizationId. Swapping
        ''' them in the array would send each value under the wrong parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://stationcatalogservice.storet.epa.gov/", ResponseNamespace:="http://stationcatalogservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getStationCharacteristicSummary(ByVal CharType As String, ByVal StationId As String, ByVal OrganizationId As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("getStationCharacteristicSummary", New Object() {CharType, StationId, OrganizationId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getStationCharacteristicSummaryAsync(ByVal CharType As String, ByVal StationId As String, ByVal OrganizationId As String)
            Me.getStationCharacteristicSummaryAsync(CharType, StationId, OrganizationId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Results reach handlers of getStationCharacteristicSummaryCompleted, wrapped in
        ''' getStationCharacteristicSummaryCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub getStationCharacteristicSummaryAsync(ByVal CharType As String, ByVal StationId As String, ByVal OrganizationId As String, ByVal userState As Object)
            If (Me.getStationCharacteristicSummaryOperationCompleted Is Nothing) Then
                Me.getStationCharacteristicSummaryOperationCompleted = AddressOf Me.OngetStationCharacteristicSummaryOperationCompleted
            End If
            Me.InvokeAsync("getStationCharacteristicSummary", New Object() {CharType, StationId, OrganizationId}, Me.getStationCharacteristicSummaryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for the characteristic summary. It ignores completions when nobody listens, as
        ''' the callbacks above do.
        ''' </summary>
        Private Sub OngetStationCharacteristicSummaryOperationCompleted(ByVal arg As Object)
            If (Not (Me.getStationCharacteristicSummaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStationCharacteristicSummaryCompleted(Me, New getStationCharacteristicSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The station list is passed as one String, so any XML markup in it is serialized as
        ''' escaped text content, not as nested elements. The reply is likewise returned as a single
        ''' string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://stationcatalogservice.storet.epa.gov/", ResponseNamespace:="http://stationcatalogservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getStationCharTypeSummaryUsingXMLInput(ByVal StationIdentifiersInputXML As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("getStationCharTypeSummaryUsingXMLInput", New Object() {StationIdentifiersInputXML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getStationCharTypeSummaryUsingXMLInputAsync(ByVal StationIdentifiersInputXML As String)
            Me.getStationCharTypeSummaryUsingXMLInputAsync(StationIdentifiersInputXML, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the XML-input query asynchronously. The callback field is assigned only on the
        ''' first call of this overload.
        ''' </summary>
        Public Overloads Sub getStationCharTypeSummaryUsingXMLInputAsync(ByVal StationIdentifiersInputXML As String, ByVal userState As Object)
            If (Me.getStationCharTypeSummaryUsingXMLInputOperationCompleted Is Nothing) Then
                Me.getStationCharTypeSummaryUsingXMLInputOperationCompleted = AddressOf Me.OngetStationCharTypeSummaryUsingXMLInputOperationCompleted
            End If
            Me.InvokeAsync("getStationCharTypeSummaryUsingXMLInput", New Object() {StationIdentifiersInputXML}, Me.getStationCharTypeSummaryUsingXMLInputOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Routes the finished XML-input query to its typed event when a handler exists.
        ''' </summary>
        Private Sub OngetStationCharTypeSummaryUsingXMLInputOperationCompleted(ByVal arg As Object)
            If (Not (Me.getStationCharTypeSummaryUsingXMLInputCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStationCharTypeSummaryUsingXMLInputCompleted(Me, New getStationCharTypeSummaryUsingXMLInputCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as the XML variant, but the station identifiers travel as a plain string
        ''' argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://stationcatalogservice.storet.epa.gov/", ResponseNamespace:="http://stationcatalogservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getStationCharTypeSummaryUsingStringInput(ByVal StationIdentifiersInputString As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("getStationCharTypeSummaryUsingStringInput", New Object() {StationIdentifiersInputString})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getStationCharTypeSummaryUsingStringInputAsync(ByVal StationIdentifiersInputString As String)
            Me.getStationCharTypeSummaryUsingStringInputAsync(StationIdentifiersInputString, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the string-input query. Its completion arrives through
        ''' getStationCharTypeSummaryUsingStringInputCompleted.
        ''' </summary>
        Public Overloads Sub getStationCharTypeSummaryUsingStringInputAsync(ByVal StationIdentifiersInputString As String, ByVal userState As Object)
            If (Me.getStationCharTypeSummaryUsingStringInputOperationCompleted Is Nothing) Then
                Me.getStationCharTypeSummaryUsingStringInputOperationCompleted = AddressOf Me.OngetStationCharTypeSummaryUsingStringInputOperationCompleted
            End If
            Me.InvokeAsync("getStationCharTypeSummaryUsingStringInput", New Object() {StationIdentifiersInputString}, Me.getStationCharTypeSummaryUsingStringInputOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the string-input query. It wraps the outcome the same way as the
        ''' other callbacks.
        ''' </summary>
        Private Sub OngetStationCharTypeSummaryUsingStringInputOperationCompleted(ByVal arg As Object)
            If (Not (Me.getStationCharTypeSummaryUsingStringInputCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStationCharTypeSummaryUsingStringInputCompleted(Me, New getStationCharTypeSummaryUsingStringInputCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending call started with the same
        ''' userState. That call's Completed event then reports Cancelled, and reading Result
        ''' throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether the endpoint counts as local. Nothing or an empty string gives False
        ''' before any parsing. Any other value must be an absolute URI, or the Uri constructor
        ''' throws.
        ''' </summary>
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
    ''' Typed completion data for getWatershedOrgStationCharTypeSummaryAsync. Error, Cancelled and
    ''' UserState come from AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getWatershedOrgStationCharTypeSummaryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw response array from the async call. Element 0 is the service's return string.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, namely the proxy's completion callback, can
        ''' create these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary throws an InvalidOperationException if the call was cancelled,
        ''' or a TargetInvocationException wrapping Error if it failed. Only after a successful call
        ''' is the string returned.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for the single-argument watershed query. Result follows the same
    ''' throw-on-failure rule as the class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getWatershedStationCharTypeSummaryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response objects handed over by the proxy. Element 0 is the summary string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Handlers should check Error or Cancelled before reading this property, to avoid the
        ''' exception.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for the characteristic summary of one station and organization.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStationCharacteristicSummaryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The proxy passes the base-class fields straight through from InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the characteristic summary string only after the base-class failure check
        ''' passes.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for the XML-input station query.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStationCharTypeSummaryUsingXMLInputCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The value is the text the service returned. Any XML inside it is not parsed here.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for the string-input station query. It is the last of the five args classes,
    ''' all built the same way.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStationCharTypeSummaryUsingStringInputCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this after a cancelled call throws instead of returning Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
