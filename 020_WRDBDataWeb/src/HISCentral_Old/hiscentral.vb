' Wraps a remote SOAP web service in a client class. Every remote operation comes in a blocking
' form and an event-based asynchronous form. Each blocking method packs its arguments into an
' object array, calls the inherited Invoke with the operation name, and casts the first returned
' element to its declared result type. Each asynchronous pair caches one completion delegate,
' calls InvokeAsync, and on completion raises the matching event with per-operation arguments. The
' endpoint comes from application settings, and a private flag links the Url and
' UseDefaultCredentials properties so that credentials assumed for a local endpoint are dropped
' when the endpoint moves elsewhere.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace HISCentral_Old
    
    ''' <summary>
    ''' The class-level binding name and namespace go with the RequestNamespace and
    ''' ResponseNamespace that each operation below also states on its own attribute, so a namespace
    ''' change has to be made on every method attribute as well as here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="hiscentralSoap", [Namespace]:="http://hiscentral.cuahsi.org/20100205/")>  _
    Public Class hiscentral
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has one cached completion delegate. It stays Nothing until the first
        ''' asynchronous call of that operation creates it, and the same delegate is reused for
        ''' every later call on this instance.
        ''' </summary>
        Private GetSitesInBox2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSitesInBoxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMappedVariables2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMappedVariablesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetServicesInBoxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetServicesInBox2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWaterOneFlowServiceInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSeriesCatalogForBoxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSeriesCatalogForBox2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSeriesCatalogInBoxPagedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSearchablePathsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSearchableConceptsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getOntologyTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWordListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True when the caller chose UseDefaultCredentials, or when the constructor found a
        ''' non-local endpoint. False when the constructor only assumed credentials for a local
        ''' endpoint. The Url setter reads this flag to decide whether to undo that assumption.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' Runs the base constructor first, so the inherited protocol state exists before the
            ' endpoint and credential properties below are assigned.
            MyBase.New
            ' The endpoint comes from application settings and is assigned through the shadowed
            ' Url setter, not the base property, so the local-to-remote check runs here too. With
            ' the flag still False, that check can only clear credentials if the base URL was
            ' already local.
            Me.Url = My.MySettings.Default.WRDBWebData_edu_sdsc_water_hiscentral
            ' The constructor decides the credential default from the endpoint alone. A localhost
            ' address on a port of 1024 or above gets default credentials switched on; any other
            ' address leaves the base setting untouched.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed UseDefaultCredentials property sets the explicit
                ' flag to True as a side effect. That is why the next line has to run after this
                ' one, putting the flag back to False to mark the choice as assumed.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint counts as an explicit choice, so later Url changes never
                ' reset UseDefaultCredentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url rather than overriding it, so assignments made through this class's
        ''' type first check whether assumed credentials should be switched off. An assignment
        ''' through a SoapHttpClientProtocol reference goes straight to the base property and skips
        ''' that check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, the credentials were
                ' only assumed, and the new URL is not local. For example, moving from localhost
                ' port 8080 to a remote host clears them, while moving from localhost port 8080 to
                ' localhost port 9090 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to the base property directly so the explicit flag stays False. Going
                    ' through the shadowed setter would record this reset as the caller's own
                    ' choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' AndAlso short-circuits, so the new value is parsed only when the first two
                ' conditions hold. In that case a relative or malformed string makes the Uri
                ' constructor throw before this assignment, and the old URL is kept.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that any assignment made through this type, even one that sets True, marks
        ''' the credential choice as explicit and protects it from the reset in the Url setter.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Set after the base write. From this point on, Url changes leave the caller's
                ' credential setting alone, whatever its value.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event GetSitesInBox2Completed As GetSitesInBox2CompletedEventHandler
        
        '''<remarks/>
        Public Event GetSitesInBoxCompleted As GetSitesInBoxCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMappedVariables2Completed As GetMappedVariables2CompletedEventHandler
        
        '''<remarks/>
        Public Event GetMappedVariablesCompleted As GetMappedVariablesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetServicesInBoxCompleted As GetServicesInBoxCompletedEventHandler
        
        '''<remarks/>
        Public Event GetServicesInBox2Completed As GetServicesInBox2CompletedEventHandler
        
        '''<remarks/>
        Public Event GetWaterOneFlowServiceInfoCompleted As GetWaterOneFlowServiceInfoCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSeriesCatalogForBoxCompleted As GetSeriesCatalogForBoxCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSeriesCatalogForBox2Completed As GetSeriesCatalogForBox2CompletedEventHandler
        
        '''<remarks/>
        Public Event getSeriesCatalogInBoxPagedCompleted As getSeriesCatalogInBoxPagedCompletedEventHandler
        
        '''<remarks/>
        Public Event getSearchablePathsCompleted As getSearchablePathsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSearchableConceptsCompleted As GetSearchableConceptsCompletedEventHandler
        
        '''<remarks/>
        Public Event getOntologyTreeCompleted As getOntologyTreeCompletedEventHandler
        
        '''<remarks/>
        Public Event GetWordListCompleted As GetWordListCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetSitesInBox2", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesInBox2(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> Site()
            ' The array must keep the web method's parameter order: xmin, xmax, ymin, ymax, then
            ' the keyword and the network ID string. Invoke matches array positions to this
            ' method's parameters, sends the wrapped request, and blocks until the response is
            ' read or an exception such as a SOAP fault is thrown.
            Dim results() As Object = Me.Invoke("GetSitesInBox2", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs})
            ' Invoke returns the response values with the return value first. The CType cast gives
            ' Nothing when that element is Nothing, and throws InvalidCastException when it is not
            ' a Site array.
            Return CType(results(0),Site())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSitesInBox2Async(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String)
            ' Passes Nothing as userState, so handlers of the completed event cannot tell this
            ' call apart from other calls started the same way.
            Me.GetSitesInBox2Async(xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSitesInBox2Async(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal userState As Object)
            ' Creates the delegate only on the first asynchronous call and keeps it in the field,
            ' so later calls reuse one callback instead of building a new one each time.
            If (Me.GetSitesInBox2OperationCompleted Is Nothing) Then
                Me.GetSitesInBox2OperationCompleted = AddressOf Me.OnGetSitesInBox2OperationCompleted
            End If
            ' Returns at once. InvokeAsync sends the request in the background and later calls the
            ' cached callback with InvokeCompletedEventArgs, posting it to the synchronization
            ' context captured at this call when one exists.
            Me.InvokeAsync("GetSitesInBox2", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs}, Me.GetSitesInBox2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for GetSitesInBox2Async; it only turns the base completion arguments
        ''' into the operation's own event.
        ''' </summary>
        Private Sub OnGetSitesInBox2OperationCompleted(ByVal arg As Object)
            ' GetSitesInBox2CompletedEvent is the backing field Visual Basic creates for the
            ' event. When no handler is attached, the result is silently dropped, and so is any
            ' error the call produced.
            If (Not (Me.GetSitesInBox2CompletedEvent) Is Nothing) Then
                ' This callback is registered only through InvokeAsync above, which hands it
                ' InvokeCompletedEventArgs, so the cast matches.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands over the whole results array together with Error, Cancelled and UserState.
                ' Handlers should look at Error and Cancelled before relying on the results.
                RaiseEvent GetSitesInBox2Completed(Me, New GetSitesInBox2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetSitesInBox", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesInBox(ByVal box As Box, ByVal conceptKeyword As String, ByVal networkIDs() As Integer) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> Site()
            ' Unlike GetSitesInBox2, the area goes as a Box object and the networks as an integer
            ' array, so the serializer writes them as structured elements rather than four numbers
            ' and a string.
            Dim results() As Object = Me.Invoke("GetSitesInBox", New Object() {box, conceptKeyword, networkIDs})
            ' The same cast rule applies: a missing return element gives Nothing, and a mismatched
            ' type throws.
            Return CType(results(0),Site())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSitesInBoxAsync(ByVal box As Box, ByVal conceptKeyword As String, ByVal networkIDs() As Integer)
            ' Forwards with a Nothing userState; the overload below does the work.
            Me.GetSitesInBoxAsync(box, conceptKeyword, networkIDs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSitesInBoxAsync(ByVal box As Box, ByVal conceptKeyword As String, ByVal networkIDs() As Integer, ByVal userState As Object)
            ' Each operation has its own cached delegate, so the completion of this call raises
            ' GetSitesInBoxCompleted and never another operation's event.
            If (Me.GetSitesInBoxOperationCompleted Is Nothing) Then
                Me.GetSitesInBoxOperationCompleted = AddressOf Me.OnGetSitesInBoxOperationCompleted
            End If
            ' The order box, conceptKeyword, networkIDs must match the blocking method's parameter
            ' list, because the request elements are built from positions in this array.
            Me.InvokeAsync("GetSitesInBox", New Object() {box, conceptKeyword, networkIDs}, Me.GetSitesInBoxOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes, whether the call succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnGetSitesInBoxOperationCompleted(ByVal arg As Object)
            ' Handlers attached after the request started still receive the result, because the
            ' check happens only at completion time.
            If (Not (Me.GetSitesInBoxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The userState given to GetSitesInBoxAsync comes back here unchanged, so callers
                ' can use it to match responses to requests.
                RaiseEvent GetSitesInBoxCompleted(Me, New GetSitesInBoxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetMappedVariables2", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMappedVariables2(ByVal conceptids As String, ByVal Networkids As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> MappedVariable()
            ' Concept and network IDs go as single strings here, where GetMappedVariables takes
            ' arrays. Each string is sent exactly as given, with no splitting or checking on this
            ' side.
            Dim results() As Object = Me.Invoke("GetMappedVariables2", New Object() {conceptids, Networkids})
            ' The first response element is cast to a MappedVariable array; Nothing stays Nothing.
            Return CType(results(0),MappedVariable())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMappedVariables2Async(ByVal conceptids As String, ByVal Networkids As String)
            ' Forwards with a Nothing userState to the full overload.
            Me.GetMappedVariables2Async(conceptids, Networkids, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMappedVariables2Async(ByVal conceptids As String, ByVal Networkids As String, ByVal userState As Object)
            ' The delegate is cached lazily, like every other operation's, on first use.
            If (Me.GetMappedVariables2OperationCompleted Is Nothing) Then
                Me.GetMappedVariables2OperationCompleted = AddressOf Me.OnGetMappedVariables2OperationCompleted
            End If
            ' The argument order conceptids, Networkids must match the synchronous method so both
            ' forms send the same request.
            Me.InvokeAsync("GetMappedVariables2", New Object() {conceptids, Networkids}, Me.GetMappedVariables2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMappedVariables2OperationCompleted(ByVal arg As Object)
            ' No handler means the outcome, including any error, is discarded.
            If (Not (Me.GetMappedVariables2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with this instance as sender so one handler can serve several client
                ' instances.
                RaiseEvent GetMappedVariables2Completed(Me, New GetMappedVariables2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetMappedVariables", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMappedVariables(ByVal conceptids() As String, ByVal Networkids() As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> MappedVariable()
            ' Both string arrays go into the request exactly as given, with no check here for
            ' Nothing or empty arrays.
            Dim results() As Object = Me.Invoke("GetMappedVariables", New Object() {conceptids, Networkids})
            ' Cast rule as above: Nothing passes through and a wrong type throws
            ' InvalidCastException.
            Return CType(results(0),MappedVariable())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMappedVariablesAsync(ByVal conceptids() As String, ByVal Networkids() As String)
            ' Forwards with a Nothing userState.
            Me.GetMappedVariablesAsync(conceptids, Networkids, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMappedVariablesAsync(ByVal conceptids() As String, ByVal Networkids() As String, ByVal userState As Object)
            ' Separate from the GetMappedVariables2 delegate, so the two similarly named calls
            ' raise their own events.
            If (Me.GetMappedVariablesOperationCompleted Is Nothing) Then
                Me.GetMappedVariablesOperationCompleted = AddressOf Me.OnGetMappedVariablesOperationCompleted
            End If
            ' Arrays are passed by reference into the argument list, so changing them before the
            ' request is written could alter what is sent.
            Me.InvokeAsync("GetMappedVariables", New Object() {conceptids, Networkids}, Me.GetMappedVariablesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMappedVariablesOperationCompleted(ByVal arg As Object)
            ' Skips building event arguments when nobody listens.
            If (Not (Me.GetMappedVariablesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied straight from the base
                ' arguments.
                RaiseEvent GetMappedVariablesCompleted(Me, New GetMappedVariablesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetServicesInBox", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServicesInBox(ByVal box As Box) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ServiceInfo()
            ' The whole area travels as one Box argument.
            Dim results() As Object = Me.Invoke("GetServicesInBox", New Object() {box})
            ' Returns ServiceInfo records cast from the first response element.
            Return CType(results(0),ServiceInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetServicesInBoxAsync(ByVal box As Box)
            ' Forwards with a Nothing userState.
            Me.GetServicesInBoxAsync(box, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetServicesInBoxAsync(ByVal box As Box, ByVal userState As Object)
            ' Cached on first use so the same callback serves all later calls.
            If (Me.GetServicesInBoxOperationCompleted Is Nothing) Then
                Me.GetServicesInBoxOperationCompleted = AddressOf Me.OnGetServicesInBoxOperationCompleted
            End If
            ' A one-element argument array holding only the box.
            Me.InvokeAsync("GetServicesInBox", New Object() {box}, Me.GetServicesInBoxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetServicesInBoxOperationCompleted(ByVal arg As Object)
            ' Without handlers the result is not delivered anywhere.
            If (Not (Me.GetServicesInBoxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetServicesInBoxCompleted with the wrapped completion data.
                RaiseEvent GetServicesInBoxCompleted(Me, New GetServicesInBoxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetServicesInBox2", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServicesInBox2(ByVal xmin As Double, ByVal ymin As Double, ByVal xmax As Double, ByVal ymax As Double) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ServiceInfo()
            ' The order here is xmin, ymin, xmax, ymax, unlike GetSitesInBox2 and the catalog
            ' methods, which use xmin, xmax, ymin, ymax. For example, an area with x from 10 to 20
            ' and y from 30 to 40 is sent here as 10, 30, 20, 40; copying the other order would
            ' send a different box.
            Dim results() As Object = Me.Invoke("GetServicesInBox2", New Object() {xmin, ymin, xmax, ymax})
            ' Same result type as GetServicesInBox; only the way the area is passed differs.
            Return CType(results(0),ServiceInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetServicesInBox2Async(ByVal xmin As Double, ByVal ymin As Double, ByVal xmax As Double, ByVal ymax As Double)
            ' Keeps the xmin, ymin, xmax, ymax order when forwarding.
            Me.GetServicesInBox2Async(xmin, ymin, xmax, ymax, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetServicesInBox2Async(ByVal xmin As Double, ByVal ymin As Double, ByVal xmax As Double, ByVal ymax As Double, ByVal userState As Object)
            ' Lazily creates this operation's own completion delegate.
            If (Me.GetServicesInBox2OperationCompleted Is Nothing) Then
                Me.GetServicesInBox2OperationCompleted = AddressOf Me.OnGetServicesInBox2OperationCompleted
            End If
            ' The async array keeps the same coordinate order as the blocking call above.
            Me.InvokeAsync("GetServicesInBox2", New Object() {xmin, ymin, xmax, ymax}, Me.GetServicesInBox2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetServicesInBox2OperationCompleted(ByVal arg As Object)
            ' Results are dropped when no handler is attached.
            If (Not (Me.GetServicesInBox2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetServicesInBox2Completed with this instance as sender.
                RaiseEvent GetServicesInBox2Completed(Me, New GetServicesInBox2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetWaterOneFlowServiceInfo", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWaterOneFlowServiceInfo() As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ServiceInfo()
            ' New Object(-1) {} is a zero-length array in Visual Basic (upper bound -1), so the
            ' request carries no parameters.
            Dim results() As Object = Me.Invoke("GetWaterOneFlowServiceInfo", New Object(-1) {})
            ' The list of service records comes from the first response element.
            Return CType(results(0),ServiceInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetWaterOneFlowServiceInfoAsync()
            ' Forwards with a Nothing userState.
            Me.GetWaterOneFlowServiceInfoAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetWaterOneFlowServiceInfoAsync(ByVal userState As Object)
            ' Cached once per instance, as for the other operations.
            If (Me.GetWaterOneFlowServiceInfoOperationCompleted Is Nothing) Then
                Me.GetWaterOneFlowServiceInfoOperationCompleted = AddressOf Me.OnGetWaterOneFlowServiceInfoOperationCompleted
            End If
            ' An empty argument array, matching the parameterless blocking call.
            Me.InvokeAsync("GetWaterOneFlowServiceInfo", New Object(-1) {}, Me.GetWaterOneFlowServiceInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWaterOneFlowServiceInfoOperationCompleted(ByVal arg As Object)
            ' No handler, no delivery.
            If (Not (Me.GetWaterOneFlowServiceInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data for GetWaterOneFlowServiceInfoCompleted.
                RaiseEvent GetWaterOneFlowServiceInfoCompleted(Me, New GetWaterOneFlowServiceInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetSeriesCatalogForBox", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSeriesCatalogForBox(ByVal box As Box, ByVal conceptCode As String, ByVal networkIDs() As Integer, ByVal beginDate As String, ByVal endDate As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> SeriesRecord()
            ' The dates are strings, so no parsing or validation of their format happens on this
            ' side. The array order box, conceptCode, networkIDs, beginDate, endDate must match
            ' the parameter list.
            Dim results() As Object = Me.Invoke("GetSeriesCatalogForBox", New Object() {box, conceptCode, networkIDs, beginDate, endDate})
            ' Cast to a SeriesRecord array; a missing element gives Nothing.
            Return CType(results(0),SeriesRecord())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSeriesCatalogForBoxAsync(ByVal box As Box, ByVal conceptCode As String, ByVal networkIDs() As Integer, ByVal beginDate As String, ByVal endDate As String)
            ' Forwards with a Nothing userState.
            Me.GetSeriesCatalogForBoxAsync(box, conceptCode, networkIDs, beginDate, endDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSeriesCatalogForBoxAsync(ByVal box As Box, ByVal conceptCode As String, ByVal networkIDs() As Integer, ByVal beginDate As String, ByVal endDate As String, ByVal userState As Object)
            ' Delegate cached on first asynchronous use.
            If (Me.GetSeriesCatalogForBoxOperationCompleted Is Nothing) Then
                Me.GetSeriesCatalogForBoxOperationCompleted = AddressOf Me.OnGetSeriesCatalogForBoxOperationCompleted
            End If
            ' The five arguments go in the same order as in the blocking form.
            Me.InvokeAsync("GetSeriesCatalogForBox", New Object() {box, conceptCode, networkIDs, beginDate, endDate}, Me.GetSeriesCatalogForBoxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSeriesCatalogForBoxOperationCompleted(ByVal arg As Object)
            ' Dropped when no handler is attached.
            If (Not (Me.GetSeriesCatalogForBoxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetSeriesCatalogForBoxCompleted with the base completion data.
                RaiseEvent GetSeriesCatalogForBoxCompleted(Me, New GetSeriesCatalogForBoxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetSeriesCatalogForBox2", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSeriesCatalogForBox2(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> SeriesRecord()
            ' Eight arguments: xmin, xmax, ymin, ymax, keyword, network ID string, begin date, end
            ' date. The array and the parameter list must stay aligned, because Invoke maps them
            ' by position, not by name.
            Dim results() As Object = Me.Invoke("GetSeriesCatalogForBox2", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate})
            ' Returns the same record type as GetSeriesCatalogForBox.
            Return CType(results(0),SeriesRecord())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSeriesCatalogForBox2Async(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String)
            ' Forwards all eight values with a Nothing userState.
            Me.GetSeriesCatalogForBox2Async(xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSeriesCatalogForBox2Async(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String, ByVal userState As Object)
            ' Cached lazily for this operation only.
            If (Me.GetSeriesCatalogForBox2OperationCompleted Is Nothing) Then
                Me.GetSeriesCatalogForBox2OperationCompleted = AddressOf Me.OnGetSeriesCatalogForBox2OperationCompleted
            End If
            ' Must list the values in the same order as the blocking call.
            Me.InvokeAsync("GetSeriesCatalogForBox2", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate}, Me.GetSeriesCatalogForBox2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSeriesCatalogForBox2OperationCompleted(ByVal arg As Object)
            ' No handler means no delivery.
            If (Not (Me.GetSeriesCatalogForBox2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetSeriesCatalogForBox2Completed.
                RaiseEvent GetSeriesCatalogForBox2Completed(Me, New GetSeriesCatalogForBox2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/getSeriesCatalogInBoxPaged", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSeriesCatalogInBoxPaged(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String, ByVal pageno As Integer) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> SeriesRecord()
            ' Same eight values as GetSeriesCatalogForBox2 plus pageno, which goes last. The page
            ' number is sent as given, with no range check here.
            Dim results() As Object = Me.Invoke("getSeriesCatalogInBoxPaged", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate, pageno})
            ' Each call returns one page of SeriesRecord entries, cast from the first response
            ' element.
            Return CType(results(0),SeriesRecord())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getSeriesCatalogInBoxPagedAsync(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String, ByVal pageno As Integer)
            ' Forwards with a Nothing userState. Several pages requested at once can only be told
            ' apart if a distinct userState is passed through the other overload.
            Me.getSeriesCatalogInBoxPagedAsync(xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate, pageno, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getSeriesCatalogInBoxPagedAsync(ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double, ByVal conceptKeyword As String, ByVal networkIDs As String, ByVal beginDate As String, ByVal endDate As String, ByVal pageno As Integer, ByVal userState As Object)
            ' The lower-case name matches the event and handler names below; the delegate is still
            ' cached once.
            If (Me.getSeriesCatalogInBoxPagedOperationCompleted Is Nothing) Then
                Me.getSeriesCatalogInBoxPagedOperationCompleted = AddressOf Me.OngetSeriesCatalogInBoxPagedOperationCompleted
            End If
            ' pageno stays the last element, as in the blocking call.
            Me.InvokeAsync("getSeriesCatalogInBoxPaged", New Object() {xmin, xmax, ymin, ymax, conceptKeyword, networkIDs, beginDate, endDate, pageno}, Me.getSeriesCatalogInBoxPagedOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSeriesCatalogInBoxPagedOperationCompleted(ByVal arg As Object)
            ' Results are discarded when no one listens.
            If (Not (Me.getSeriesCatalogInBoxPagedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises getSeriesCatalogInBoxPagedCompleted.
                RaiseEvent getSeriesCatalogInBoxPagedCompleted(Me, New getSeriesCatalogInBoxPagedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/getSearchablePaths", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSearchablePaths() As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> OntologyPath()
            ' The string given to Invoke names this class's own method, so it keeps the lower-case
            ' first letter of the declaration. The call takes no arguments.
            Dim results() As Object = Me.Invoke("getSearchablePaths", New Object(-1) {})
            ' Cast to an OntologyPath array.
            Return CType(results(0),OntologyPath())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getSearchablePathsAsync()
            ' Forwards with a Nothing userState.
            Me.getSearchablePathsAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getSearchablePathsAsync(ByVal userState As Object)
            ' Created lazily on first use.
            If (Me.getSearchablePathsOperationCompleted Is Nothing) Then
                Me.getSearchablePathsOperationCompleted = AddressOf Me.OngetSearchablePathsOperationCompleted
            End If
            ' Empty argument array, as in the blocking form.
            Me.InvokeAsync("getSearchablePaths", New Object(-1) {}, Me.getSearchablePathsOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSearchablePathsOperationCompleted(ByVal arg As Object)
            ' Dropped without handlers.
            If (Not (Me.getSearchablePathsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises getSearchablePathsCompleted.
                RaiseEvent getSearchablePathsCompleted(Me, New getSearchablePathsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetSearchableConcepts", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSearchableConcepts() As String()
            ' No parameters; the response is read as a plain string array.
            Dim results() As Object = Me.Invoke("GetSearchableConcepts", New Object(-1) {})
            ' Nothing is returned as Nothing; a wrong type throws.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSearchableConceptsAsync()
            ' Forwards with a Nothing userState.
            Me.GetSearchableConceptsAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSearchableConceptsAsync(ByVal userState As Object)
            ' Delegate cached per instance.
            If (Me.GetSearchableConceptsOperationCompleted Is Nothing) Then
                Me.GetSearchableConceptsOperationCompleted = AddressOf Me.OnGetSearchableConceptsOperationCompleted
            End If
            ' Sends an empty parameter list.
            Me.InvokeAsync("GetSearchableConcepts", New Object(-1) {}, Me.GetSearchableConceptsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSearchableConceptsOperationCompleted(ByVal arg As Object)
            ' No handler, no delivery.
            If (Not (Me.GetSearchableConceptsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetSearchableConceptsCompleted.
                RaiseEvent GetSearchableConceptsCompleted(Me, New GetSearchableConceptsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/getOntologyTree", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getOntologyTree(ByVal conceptKeyword As String) As OntologyNode
            ' Returns a single OntologyNode rather than an array, so a missing result gives
            ' Nothing instead of an empty list.
            Dim results() As Object = Me.Invoke("getOntologyTree", New Object() {conceptKeyword})
            ' The cast is to one node object, unlike the array casts of the other operations.
            Return CType(results(0),OntologyNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getOntologyTreeAsync(ByVal conceptKeyword As String)
            ' Forwards with a Nothing userState.
            Me.getOntologyTreeAsync(conceptKeyword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getOntologyTreeAsync(ByVal conceptKeyword As String, ByVal userState As Object)
            ' Cached once, as elsewhere.
            If (Me.getOntologyTreeOperationCompleted Is Nothing) Then
                Me.getOntologyTreeOperationCompleted = AddressOf Me.OngetOntologyTreeOperationCompleted
            End If
            ' A one-element array holding the keyword.
            Me.InvokeAsync("getOntologyTree", New Object() {conceptKeyword}, Me.getOntologyTreeOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOntologyTreeOperationCompleted(ByVal arg As Object)
            ' Dropped when unobserved.
            If (Not (Me.getOntologyTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises getOntologyTreeCompleted.
                RaiseEvent getOntologyTreeCompleted(Me, New getOntologyTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hiscentral.cuahsi.org/20100205/GetWordList", RequestNamespace:="http://hiscentral.cuahsi.org/20100205/", ResponseNamespace:="http://hiscentral.cuahsi.org/20100205/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWordList(ByVal prefixText As String, ByVal count As Integer) As String()
            ' prefixText and count are sent as given; nothing on this side limits the result to
            ' count entries or checks for a negative count.
            Dim results() As Object = Me.Invoke("GetWordList", New Object() {prefixText, count})
            ' Cast to a string array.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetWordListAsync(ByVal prefixText As String, ByVal count As Integer)
            ' Forwards with a Nothing userState.
            Me.GetWordListAsync(prefixText, count, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetWordListAsync(ByVal prefixText As String, ByVal count As Integer, ByVal userState As Object)
            ' Lazily caches this operation's delegate.
            If (Me.GetWordListOperationCompleted Is Nothing) Then
                Me.GetWordListOperationCompleted = AddressOf Me.OnGetWordListOperationCompleted
            End If
            ' The order prefixText, count matches the blocking method.
            Me.InvokeAsync("GetWordList", New Object() {prefixText, count}, Me.GetWordListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWordListOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetWordListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetWordListCompleted with the base completion data.
                RaiseEvent GetWordListCompleted(Me, New GetWordListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Shadowed to make the base cancel call public on this type. It cancels the pending
            ' asynchronous call started with the same userState, whose completed event then
            ' reports Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local when its host is localhost, in any letter case, and its port is
        ''' 1024 or higher. For example, localhost on port 8080 is local; localhost on the default
        ''' HTTP port 80, or any other host, is not.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL is reported as non-local before any parsing is tried.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed address,
            ' and that exception reaches the constructor or Url setter that called this method.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port, or the scheme's default when none is written, so an http
            ' URL without a port gets 80 and fails the test. The host comparison is ordinal and
            ' ignores case.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
