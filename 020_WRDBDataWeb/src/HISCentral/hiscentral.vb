' A SOAP client that calls a remote catalog service for monitoring sites, data series, variables,
' ontology terms and service listings. Each remote operation comes in three parts. A blocking
' function calls Invoke and casts the first result. Two async overloads create a cached
' SendOrPostCallback on first use and call InvokeAsync. A private handler wraps the completion
' data into an operation-specific args object and raises the matching event. The shadowed Url and
' UseDefaultCredentials properties share one flag, so that default credentials switched on
' automatically for a localhost endpoint are switched off again when the URL moves to a remote
' host.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace HISCentral
    
    ''' <summary>
    ''' The binding attribute ties every operation below to one SOAP binding name and namespace, and
    ''' the base class does the HTTP transport and XML serialization. DebuggerStepThrough makes the
    ''' debugger step over these members instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="hiscentralSoap", [Namespace]:="http://hiscentral.cuahsi.org/20100205/")>  _
    Public Class hiscentral
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for GetSitesInBox2Async. It stays Nothing until the first async call
        ''' and is then reused by every later call, so all pending calls of this operation share one
        ''' delegate and are told apart only by their userState.
        ''' </summary>
        Private GetSitesInBox2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetSitesInBoxAsync, created on its first call and kept for the life
        ''' of this client.
        ''' </summary>
        Private GetSitesInBoxOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetMappedVariables2Async, created lazily like the others.
        ''' </summary>
        Private GetMappedVariables2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetMappedVariablesAsync, created lazily like the others.
        ''' </summary>
        Private GetMappedVariablesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetServicesInBoxAsync, created lazily like the others.
        ''' </summary>
        Private GetServicesInBoxOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetServicesInBox2Async, created lazily like the others.
        ''' </summary>
        Private GetServicesInBox2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetWaterOneFlowServiceInfoAsync, created lazily like the others.
        ''' </summary>
        Private GetWaterOneFlowServiceInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetSeriesCatalogForBoxAsync, created lazily like the others.
        ''' </summary>
        Private GetSeriesCatalogForBoxOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetSeriesCatalogForBox2Async, created lazily like the others.
        ''' </summary>
        Private GetSeriesCatalogForBox2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetSeriesCatalogForBox3Async, created lazily like the others.
        ''' </summary>
        Private GetSeriesCatalogForBox3OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for getSeriesCatalogInBoxPagedAsync, created lazily like the others.
        ''' </summary>
        Private getSeriesCatalogInBoxPagedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for getSearchablePathsAsync, created lazily like the others.
        ''' </summary>
        Private getSearchablePathsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetSearchableConceptsAsync, created lazily like the others.
        ''' </summary>
        Private GetSearchableConceptsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for getOntologyTreeAsync, created lazily like the others.
        ''' </summary>
        Private getOntologyTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetWordListAsync, created lazily like the others.
        ''' </summary>
        Private GetWordListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on by the constructor for a localhost
        ''' endpoint. Any assignment through the shadowed UseDefaultCredentials sets it to True.
        ''' From then on, changing Url never alters the credentials setting again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes the endpoint from the application settings. It then decides whether default
        ''' credentials should be on, based only on whether that endpoint is local.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter. The flag still holds its
            ' default False here, so the setter's check runs against the base URL as it was before
            ' the assignment.
            Me.Url = My.MySettings.Default.WRDBDataWeb_org_cuahsi_hiscentral_hiscentral
            ' Example: a localhost endpoint on port 8080 passes IsLocalFileSystemWebService, so
            ' default credentials are turned on. A localhost endpoint on port 80, or any other
            ' host, takes the Else branch instead.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which sets the flag to True as a side
                ' effect. That is why the next line must come after it.
                Me.UseDefaultCredentials = true
                ' Resets the flag so the credentials count as automatic. A later move to a remote
                ' URL can then turn them off again. If this line ran before the one above, the
                ' flag would stay True and the credentials would follow the client to any host.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, the current credentials setting is treated as
                ' explicit. Later Url changes then leave UseDefaultCredentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that every change of endpoint, including the one made in the
        ''' constructor, passes through the credentials check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old URL is local, the credentials were set
                ' automatically, and the new URL is not local. Example: going from localhost on
                ' port 8080 to a remote host turns default credentials off. Going from one local
                ' port to another local port keeps them on. Once the flag is True, no URL change
                ' touches them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Written through MyBase so that the flag stays False. A later move back to
                    ' localhost is still treated as automatic, although it does not switch
                    ' credentials back on.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the check, because the check needs the old
                ' value in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property so that callers' assignments can be told apart from the
        ''' automatic one made for local endpoints.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even one that repeats the current value, marks the setting as
                ' explicit. The Url setter then never changes it again.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised once per completed GetSitesInBox2Async call, whether it succeeded, failed or was
        ''' cancelled. It is raised only if a handler is attached when the call completes.
        ''' </summary>
        Public Event GetSitesInBox2Completed As GetSitesInBox2CompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetSitesInBoxAsync call completes.
        ''' </summary>
        Public Event GetSitesInBoxCompleted As GetSitesInBoxCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetMappedVariables2Async call completes.
        ''' </summary>
        Public Event GetMappedVariables2Completed As GetMappedVariables2CompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetMappedVariablesAsync call completes.
        ''' </summary>
        Public Event GetMappedVariablesCompleted As GetMappedVariablesCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetServicesInBoxAsync call completes.
        ''' </summary>
        Public Event GetServicesInBoxCompleted As GetServicesInBoxCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetServicesInBox2Async call completes.
        ''' </summary>
        Public Event GetServicesInBox2Completed As GetServicesInBox2CompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetWaterOneFlowServiceInfoAsync call completes.
        ''' </summary>
        Public Event GetWaterOneFlowServiceInfoCompleted As GetWaterOneFlowServiceInfoCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetSeriesCatalogForBoxAsync call completes.
        ''' </summary>
        Public Event GetSeriesCatalogForBoxCompleted As GetSeriesCatalogForBoxCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetSeriesCatalogForBox2Async call completes.
        ''' </summary>
        Public Event GetSeriesCatalogForBox2Completed As GetSeriesCatalogForBox2CompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetSeriesCatalogForBox3Async call completes.
        ''' </summary>
        Public Event GetSeriesCatalogForBox3Completed As GetSeriesCatalogForBox3CompletedEventHandler
        
        ''' <summary>
        ''' Raised when a getSeriesCatalogInBoxPagedAsync call completes.
        ''' </summary>
        Public Event getSeriesCatalogInBoxPagedCompleted As getSeriesCatalogInBoxPagedCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a getSearchablePathsAsync call completes.
        ''' </summary>
        Public Event getSearchablePathsCompleted As getSearchablePathsCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetSearchableConceptsAsync call completes.
        ''' </summary>
        Public Event GetSearchableConceptsCompleted As GetSearchableConceptsCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a getOntologyTreeAsync call completes.
        ''' </summary>
        Public Event getOntologyTreeCompleted As getOntologyTreeCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetWordListAsync call completes.
        ''' </summary>
        Public Event GetWordListCompleted As GetWordListCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call. The box is given as four separate numbers in the order xmin, xmax, ymin,
        ''' ymax, and the network IDs as one string. The attribute sets the SOAP action, the wrapped
        ''' literal message style, and that null array items in the reply are not expected.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetSitesInBox2", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesInBox2(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> Site()
            ' Invoke finds this method by name and serializes the array against its parameter list
            ' by position. The array order must match the signature exactly, or values land in the
            ' wrong message elements. A SOAP fault from the server is thrown here as an exception.
            Dim results() As Object = Me.Invoke("GetSitesInBox2", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs})
            ' The reply's single return value comes back as element zero. An empty or absent
            ' result casts to an empty array or Nothing rather than failing.
            Return CType(results(0),Site())
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state. Its completion cannot be matched to a caller
        ''' token, and it cannot be cancelled on its own by token.
        ''' </summary>
        Public Overloads Sub GetSitesInBox2Async(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String)
            Me.GetSitesInBox2Async(xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once. The result arrives later through GetSitesInBox2Completed, and the same
        ''' userState is handed back in the event args and is the key CancelAsync uses.
        ''' </summary>
        Public Overloads Sub GetSitesInBox2Async(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal userState As Object)
            ' The delegate is built only once and cached. Repeated async calls then reuse the same
            ' instance instead of allocating a new one each time.
            If (Me.GetSitesInBox2OperationCompleted Is Nothing) Then
                Me.GetSitesInBox2OperationCompleted = AddressOf Me.OnGetSitesInBox2OperationCompleted
            End If
            ' The argument array follows the same positional rule as the blocking call above.
            Me.InvokeAsync("GetSitesInBox2", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs}, Me.GetSitesInBox2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes. It converts the base completion data into the
        ''' operation-specific args type.
        ''' </summary>
        Private Sub OnGetSitesInBox2OperationCompleted(ByVal arg As Object)
            ' Checks the event's hidden backing field, so that nothing is built or cast when no
            ' handler is attached.
            If (Not (Me.GetSitesInBox2CompletedEvent) Is Nothing) Then
                ' The base always passes InvokeCompletedEventArgs here. The cast gives access to
                ' the results, error, cancel flag and user state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded as they are. Handlers should check them before
                ' reading the results.
                RaiseEvent GetSitesInBox2Completed(Me, New GetSitesInBox2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same query as GetSitesInBox2, but the area is a Box object and the network IDs are an
        ''' integer array. The serializer writes the array as repeated elements rather than one
        ''' string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetSitesInBox", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesInBox(ByVal box As Box, ByVal conceptKeyword As String, ByVal networkIDs() As Integer) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> Site()
            ' Nothing is checked on the client side: a null box or array is sent as given, and the
            ' server decides how to treat it.
            Dim results() As Object = Me.Invoke("GetSitesInBox", New Object() {box, conceptKeyword, networkIDs})
            Return CType(results(0),Site())
        End Function
        
        ''' <summary>
        ''' Overload without user state, forwarding Nothing.
        ''' </summary>
        Public Overloads Sub GetSitesInBoxAsync(ByVal box As Box, ByVal conceptKeyword As String, ByVal networkIDs() As Integer)
            Me.GetSitesInBoxAsync(box, conceptKeyword, networkIDs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call and returns immediately. The result is delivered through
        ''' GetSitesInBoxCompleted.
        ''' </summary>
        Public Overloads Sub GetSitesInBoxAsync(ByVal box As Box, ByVal conceptKeyword As String, ByVal networkIDs() As Integer, ByVal userState As Object)
            If (Me.GetSitesInBoxOperationCompleted Is Nothing) Then
                Me.GetSitesInBoxOperationCompleted = AddressOf Me.OnGetSitesInBoxOperationCompleted
            End If
            Me.InvokeAsync("GetSitesInBox", New Object() {box, conceptKeyword, networkIDs}, Me.GetSitesInBoxOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion of GetSitesInBoxAsync and raises its event if a handler exists.
        ''' </summary>
        Private Sub OnGetSitesInBoxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSitesInBoxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSitesInBoxCompleted(Me, New GetSitesInBoxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up mapped variables for concepts and networks, both passed as single strings. Any
        ''' splitting of those strings is left to the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetMappedVariables2", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMappedVariables2(ByVal conceptids As String, ByVal Networkids As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> MappedVariable()
            ' The order conceptids, Networkids must match the signature, since Invoke maps values
            ' by position.
            Dim results() As Object = Me.Invoke("GetMappedVariables2", New Object() {conceptids, Networkids})
            Return CType(results(0),MappedVariable())
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub GetMappedVariables2Async(ByVal conceptids As String, ByVal Networkids As String)
            Me.GetMappedVariables2Async(conceptids, Networkids, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form. It reuses the cached GetMappedVariables2 callback.
        ''' </summary>
        Public Overloads Sub GetMappedVariables2Async(ByVal conceptids As String, ByVal Networkids As String, ByVal userState As Object)
            If (Me.GetMappedVariables2OperationCompleted Is Nothing) Then
                Me.GetMappedVariables2OperationCompleted = AddressOf Me.OnGetMappedVariables2OperationCompleted
            End If
            Me.InvokeAsync("GetMappedVariables2", New Object() {conceptids, Networkids}, Me.GetMappedVariables2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the GetMappedVariables2 completion and raises the event only when subscribed.
        ''' </summary>
        Private Sub OnGetMappedVariables2OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMappedVariables2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMappedVariables2Completed(Me, New GetMappedVariables2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Array-based form of the previous lookup. Each concept and network ID is sent as its own
        ''' element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetMappedVariables", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMappedVariables(ByVal conceptids() As String, ByVal Networkids() As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> MappedVariable()
            ' Empty arrays are sent as empty lists, and Nothing as an absent element. No
            ' client-side check is made.
            Dim results() As Object = Me.Invoke("GetMappedVariables", New Object() {conceptids, Networkids})
            Return CType(results(0),MappedVariable())
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub GetMappedVariablesAsync(ByVal conceptids() As String, ByVal Networkids() As String)
            Me.GetMappedVariablesAsync(conceptids, Networkids, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form. The result comes through GetMappedVariablesCompleted.
        ''' </summary>
        Public Overloads Sub GetMappedVariablesAsync(ByVal conceptids() As String, ByVal Networkids() As String, ByVal userState As Object)
            If (Me.GetMappedVariablesOperationCompleted Is Nothing) Then
                Me.GetMappedVariablesOperationCompleted = AddressOf Me.OnGetMappedVariablesOperationCompleted
            End If
            Me.InvokeAsync("GetMappedVariables", New Object() {conceptids, Networkids}, Me.GetMappedVariablesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the GetMappedVariables completion into its own args type.
        ''' </summary>
        Private Sub OnGetMappedVariablesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMappedVariablesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMappedVariablesCompleted(Me, New GetMappedVariablesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lists the services whose coverage falls in the given Box object. It returns ServiceInfo
        ''' records.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetServicesInBox", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServicesInBox(ByVal box As Box) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ServiceInfo()
            ' The single argument is the whole Box, serialized as one element.
            Dim results() As Object = Me.Invoke("GetServicesInBox", New Object() {box})
            Return CType(results(0),ServiceInfo())
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub GetServicesInBoxAsync(ByVal box As Box)
            Me.GetServicesInBoxAsync(box, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of GetServicesInBox.
        ''' </summary>
        Public Overloads Sub GetServicesInBoxAsync(ByVal box As Box, ByVal userState As Object)
            If (Me.GetServicesInBoxOperationCompleted Is Nothing) Then
                Me.GetServicesInBoxOperationCompleted = AddressOf Me.OnGetServicesInBoxOperationCompleted
            End If
            Me.InvokeAsync("GetServicesInBox", New Object() {box}, Me.GetServicesInBoxOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetServicesInBoxCompleted with the forwarded results, error, cancel flag and
        ''' state.
        ''' </summary>
        Private Sub OnGetServicesInBoxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetServicesInBoxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetServicesInBoxCompleted(Me, New GetServicesInBoxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The coordinates here are ordered xmin, ymin, xmax, ymax, unlike GetSitesInBox2, which
        ''' puts both x values first. A caller switching between the two must reorder its arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetServicesInBox2", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServicesInBox2(ByVal xmin As Double, ByVal ymin As Double, ByVal xmax As Double, ByVal ymax As Double) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ServiceInfo()
            ' The array repeats the signature order (xmin, ymin, xmax, ymax), which is what Invoke
            ' expects.
            Dim results() As Object = Me.Invoke("GetServicesInBox2", New Object() {xmin, ymin, xmax, ymax})
            Return CType(results(0),ServiceInfo())
        End Function
        
        ''' <summary>
        ''' Overload without user state. It keeps the same coordinate order.
        ''' </summary>
        Public Overloads Sub GetServicesInBox2Async(ByVal xmin As Double, ByVal ymin As Double, ByVal xmax As Double, ByVal ymax As Double)
            Me.GetServicesInBox2Async(xmin, ymin, xmax, ymax, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form. It passes the coordinates in the same order as the blocking call.
        ''' </summary>
        Public Overloads Sub GetServicesInBox2Async(ByVal xmin As Double, ByVal ymin As Double, ByVal xmax As Double, ByVal ymax As Double, ByVal userState As Object)
            If (Me.GetServicesInBox2OperationCompleted Is Nothing) Then
                Me.GetServicesInBox2OperationCompleted = AddressOf Me.OnGetServicesInBox2OperationCompleted
            End If
            Me.InvokeAsync("GetServicesInBox2", New Object() {xmin, ymin, xmax, ymax}, Me.GetServicesInBox2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the GetServicesInBox2 completion.
        ''' </summary>
        Private Sub OnGetServicesInBox2OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetServicesInBox2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetServicesInBox2Completed(Me, New GetServicesInBox2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters and returns the full list of registered services as ServiceInfo
        ''' records.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetWaterOneFlowServiceInfo", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWaterOneFlowServiceInfo() As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ServiceInfo()
            ' New Object(-1) {} has an upper bound of -1, which makes it a zero-length array. That
            ' is how an operation with no parameters is called.
            Dim results() As Object = Me.Invoke("GetWaterOneFlowServiceInfo", New Object(-1) {})
            Return CType(results(0),ServiceInfo())
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub GetWaterOneFlowServiceInfoAsync()
            Me.GetWaterOneFlowServiceInfoAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form. It also passes an empty argument array.
        ''' </summary>
        Public Overloads Sub GetWaterOneFlowServiceInfoAsync(ByVal userState As Object)
            If (Me.GetWaterOneFlowServiceInfoOperationCompleted Is Nothing) Then
                Me.GetWaterOneFlowServiceInfoOperationCompleted = AddressOf Me.OnGetWaterOneFlowServiceInfoOperationCompleted
            End If
            Me.InvokeAsync("GetWaterOneFlowServiceInfo", New Object(-1) {}, Me.GetWaterOneFlowServiceInfoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the GetWaterOneFlowServiceInfo completion.
        ''' </summary>
        Private Sub OnGetWaterOneFlowServiceInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWaterOneFlowServiceInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWaterOneFlowServiceInfoCompleted(Me, New GetWaterOneFlowServiceInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns series records for one concept code within a Box and a list of network IDs. The
        ''' begin and end dates are plain strings, so any date format check happens only on the
        ''' server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetSeriesCatalogForBox", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSeriesCatalogForBox(ByVal box As Box, ByVal conceptCode As String, ByVal networkIDs() As Integer, ByVal beginDate As String, ByVal endDate As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> SeriesRecord()
            ' Five arguments, in signature order. The date strings are sent exactly as given.
            Dim results() As Object = Me.Invoke("GetSeriesCatalogForBox", New Object() {box, conceptCode, networkIDs, beginDate, endDate})
            Return CType(results(0),SeriesRecord())
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub GetSeriesCatalogForBoxAsync(ByVal box As Box, ByVal conceptCode As String, ByVal networkIDs() As Integer, ByVal beginDate As String, ByVal endDate As String)
            Me.GetSeriesCatalogForBoxAsync(box, conceptCode, networkIDs, beginDate, endDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of GetSeriesCatalogForBox.
        ''' </summary>
        Public Overloads Sub GetSeriesCatalogForBoxAsync(ByVal box As Box, ByVal conceptCode As String, ByVal networkIDs() As Integer, ByVal beginDate As String, ByVal endDate As String, ByVal userState As Object)
            If (Me.GetSeriesCatalogForBoxOperationCompleted Is Nothing) Then
                Me.GetSeriesCatalogForBoxOperationCompleted = AddressOf Me.OnGetSeriesCatalogForBoxOperationCompleted
            End If
            Me.InvokeAsync("GetSeriesCatalogForBox", New Object() {box, conceptCode, networkIDs, beginDate, endDate}, Me.GetSeriesCatalogForBoxOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the GetSeriesCatalogForBox completion.
        ''' </summary>
        Private Sub OnGetSeriesCatalogForBoxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSeriesCatalogForBoxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSeriesCatalogForBoxCompleted(Me, New GetSeriesCatalogForBoxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Coordinate form of the series catalog query, in the order xmin, xmax, ymin, ymax. It
        ''' takes a concept keyword and networks as one string, plus string dates.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetSeriesCatalogForBox2", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSeriesCatalogForBox2(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> SeriesRecord()
            ' Eight positional arguments. Swapping any two of the same type (two doubles or two
            ' strings) still serializes without error but sends the wrong query.
            Dim results() As Object = Me.Invoke("GetSeriesCatalogForBox2", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate})
            Return CType(results(0),SeriesRecord())
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub GetSeriesCatalogForBox2Async(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String)
            Me.GetSeriesCatalogForBox2Async(xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form. The result comes through GetSeriesCatalogForBox2Completed.
        ''' </summary>
        Public Overloads Sub GetSeriesCatalogForBox2Async(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String, ByVal userState As Object)
            If (Me.GetSeriesCatalogForBox2OperationCompleted Is Nothing) Then
                Me.GetSeriesCatalogForBox2OperationCompleted = AddressOf Me.OnGetSeriesCatalogForBox2OperationCompleted
            End If
            Me.InvokeAsync("GetSeriesCatalogForBox2", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate}, Me.GetSeriesCatalogForBox2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the GetSeriesCatalogForBox2 completion.
        ''' </summary>
        Private Sub OnGetSeriesCatalogForBox2OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSeriesCatalogForBox2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSeriesCatalogForBox2Completed(Me, New GetSeriesCatalogForBox2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Widest catalog query. It adds sample medium, data type and value type filters, and
        ''' returns SeriesRecordFull items instead of SeriesRecord.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetSeriesCatalogForBox3", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSeriesCatalogForBox3(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal sampleMedium As String, ByVal dataType As String, ByVal valueType As String, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> SeriesRecordFull()
            ' Eleven positional arguments. Seven of them are strings, so the order is not checked
            ' by type and must follow the signature exactly.
            Dim results() As Object = Me.Invoke("GetSeriesCatalogForBox3", New Object() {xmin, xmax, ymin, ymax, sampleMedium, dataType, valueType, conceptKeyword, networkIDs, beginDate, endDate})
            Return CType(results(0),SeriesRecordFull())
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub GetSeriesCatalogForBox3Async(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal sampleMedium As String, ByVal dataType As String, ByVal valueType As String, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String)
            Me.GetSeriesCatalogForBox3Async(xmin, xmax, ymin, ymax, sampleMedium, dataType, valueType, conceptKeyword, networkIDs, beginDate, endDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of GetSeriesCatalogForBox3.
        ''' </summary>
        Public Overloads Sub GetSeriesCatalogForBox3Async(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal sampleMedium As String, ByVal dataType As String, ByVal valueType As String, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String, ByVal userState As Object)
            If (Me.GetSeriesCatalogForBox3OperationCompleted Is Nothing) Then
                Me.GetSeriesCatalogForBox3OperationCompleted = AddressOf Me.OnGetSeriesCatalogForBox3OperationCompleted
            End If
            Me.InvokeAsync("GetSeriesCatalogForBox3", New Object() {xmin, xmax, ymin, ymax, sampleMedium, dataType, valueType, conceptKeyword, networkIDs, beginDate, endDate}, Me.GetSeriesCatalogForBox3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the GetSeriesCatalogForBox3 completion.
        ''' </summary>
        Private Sub OnGetSeriesCatalogForBox3OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSeriesCatalogForBox3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSeriesCatalogForBox3Completed(Me, New GetSeriesCatalogForBox3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same filters as GetSeriesCatalogForBox2, plus a page number. Each call returns one page,
        ''' and the caller raises pageno to walk the results.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/getSeriesCatalogInBoxPaged", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSeriesCatalogInBoxPaged(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String, ByVal pageno As Integer) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> SeriesRecord()
            ' pageno is the last argument and is sent as given. Its base and the page size are set
            ' by the server.
            Dim results() As Object = Me.Invoke("getSeriesCatalogInBoxPaged", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate, pageno})
            Return CType(results(0),SeriesRecord())
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub getSeriesCatalogInBoxPagedAsync(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String, ByVal pageno As Integer)
            Me.getSeriesCatalogInBoxPagedAsync(xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate, pageno, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous paged call. Fetching several pages at once needs a distinct userState for
        ''' each, so their completions can be told apart.
        ''' </summary>
        Public Overloads Sub getSeriesCatalogInBoxPagedAsync(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String, ByVal pageno As Integer, ByVal userState As Object)
            If (Me.getSeriesCatalogInBoxPagedOperationCompleted Is Nothing) Then
                Me.getSeriesCatalogInBoxPagedOperationCompleted = AddressOf Me.OngetSeriesCatalogInBoxPagedOperationCompleted
            End If
            Me.InvokeAsync("getSeriesCatalogInBoxPaged", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate, pageno}, Me.getSeriesCatalogInBoxPagedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the getSeriesCatalogInBoxPaged completion.
        ''' </summary>
        Private Sub OngetSeriesCatalogInBoxPagedOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSeriesCatalogInBoxPagedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSeriesCatalogInBoxPagedCompleted(Me, New getSeriesCatalogInBoxPagedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters and returns the searchable ontology paths as OntologyPath records.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/getSearchablePaths", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSearchablePaths() As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> OntologyPath()
            ' Empty argument array, as for the other operations without parameters.
            Dim results() As Object = Me.Invoke("getSearchablePaths", New Object(-1) {})
            Return CType(results(0),OntologyPath())
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub getSearchablePathsAsync()
            Me.getSearchablePathsAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of getSearchablePaths.
        ''' </summary>
        Public Overloads Sub getSearchablePathsAsync(ByVal userState As Object)
            If (Me.getSearchablePathsOperationCompleted Is Nothing) Then
                Me.getSearchablePathsOperationCompleted = AddressOf Me.OngetSearchablePathsOperationCompleted
            End If
            Me.InvokeAsync("getSearchablePaths", New Object(-1) {}, Me.getSearchablePathsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the getSearchablePaths completion.
        ''' </summary>
        Private Sub OngetSearchablePathsOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSearchablePathsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSearchablePathsCompleted(Me, New getSearchablePathsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the searchable concepts as a plain string array. It has no item attribute,
        ''' unlike the record-returning operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetSearchableConcepts", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSearchableConcepts() As String()
            ' The result is cast to String(). A reply with no items yields an empty array or
            ' Nothing.
            Dim results() As Object = Me.Invoke("GetSearchableConcepts", New Object(-1) {})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub GetSearchableConceptsAsync()
            Me.GetSearchableConceptsAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of GetSearchableConcepts.
        ''' </summary>
        Public Overloads Sub GetSearchableConceptsAsync(ByVal userState As Object)
            If (Me.GetSearchableConceptsOperationCompleted Is Nothing) Then
                Me.GetSearchableConceptsOperationCompleted = AddressOf Me.OnGetSearchableConceptsOperationCompleted
            End If
            Me.InvokeAsync("GetSearchableConcepts", New Object(-1) {}, Me.GetSearchableConceptsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the GetSearchableConcepts completion.
        ''' </summary>
        Private Sub OnGetSearchableConceptsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSearchableConceptsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSearchableConceptsCompleted(Me, New GetSearchableConceptsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a single OntologyNode for a keyword rather than an array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/getOntologyTree", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getOntologyTree(ByVal conceptKeyword As String) As OntologyNode
            Dim results() As Object = Me.Invoke("getOntologyTree", New Object() {conceptKeyword})
            ' The cast is to one object. A missing node comes back as Nothing, without an
            ' exception.
            Return CType(results(0),OntologyNode)
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub getOntologyTreeAsync(ByVal conceptKeyword As String)
            Me.getOntologyTreeAsync(conceptKeyword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of getOntologyTree.
        ''' </summary>
        Public Overloads Sub getOntologyTreeAsync(ByVal conceptKeyword As String, ByVal userState As Object)
            If (Me.getOntologyTreeOperationCompleted Is Nothing) Then
                Me.getOntologyTreeOperationCompleted = AddressOf Me.OngetOntologyTreeOperationCompleted
            End If
            Me.InvokeAsync("getOntologyTree", New Object() {conceptKeyword}, Me.getOntologyTreeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the getOntologyTree completion.
        ''' </summary>
        Private Sub OngetOntologyTreeOperationCompleted(ByVal arg As Object)
            If (Not (Me.getOntologyTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getOntologyTreeCompleted(Me, New getOntologyTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a prefix and a count and returns matching words as strings. How the count limits
        ''' the list is decided by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetWordList", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWordList(ByVal prefixText As String, ByVal count As Integer) As String()
            ' The arguments are prefixText then count, in signature order.
            Dim results() As Object = Me.Invoke("GetWordList", New Object() {prefixText, count})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub GetWordListAsync(ByVal prefixText As String, ByVal count As Integer)
            Me.GetWordListAsync(prefixText, count, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of GetWordList. Calls issued rapidly with distinct userState values
        ''' can be cancelled one by one.
        ''' </summary>
        Public Overloads Sub GetWordListAsync(ByVal prefixText As String, ByVal count As Integer, ByVal userState As Object)
            If (Me.GetWordListOperationCompleted Is Nothing) Then
                Me.GetWordListOperationCompleted = AddressOf Me.OnGetWordListOperationCompleted
            End If
            Me.InvokeAsync("GetWordList", New Object() {prefixText, count}, Me.GetWordListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the GetWordList completion.
        ''' </summary>
        Private Sub OnGetWordListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWordListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWordListCompleted(Me, New GetWordListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base, which cancels the pending async call registered under this
        ''' userState. Its completion event still fires, with the Cancelled flag taken from the
        ''' base.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at a service on this machine. It is true only for the host
        ''' name localhost, compared case-insensitively, on a port of 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or empty input returns False before a Uri is built, because the Uri
            ' constructor rejects both.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes this constructor throw. In the constructor and the
            ' Url setter, that means an invalid endpoint string raises an exception rather than
            ' being treated as non-local.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: localhost on port 8080 returns True. Localhost on port 80, where 80 is
            ' below 1024, returns False. A remote host on port 8080 fails the host check and
            ' returns False. A numeric loopback address does not match the name localhost, so it
            ' also returns False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
