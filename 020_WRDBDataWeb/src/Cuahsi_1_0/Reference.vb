' A SOAP client for a water-data web service that fetches sites, site details, variable details
' and measured values, each as raw XML text or as typed objects. Every operation has three entry
' points. A blocking method calls Invoke and casts the first result. Two async overloads create a
' completion callback once and call InvokeAsync. That callback repackages the outcome into
' operation-specific event args and raises a Completed event. The constructor reads the endpoint
' from application settings, and the shadowed Url and UseDefaultCredentials properties share one
' flag so that credentials switched on automatically for a local endpoint are switched off again
' when the URL moves elsewhere. SiteInfoResponseType is the serializable body returned by the two
' site-object operations.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Cuahsi_1_0
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding and namespace that every operation below uses.
    ''' The XmlInclude attributes register SampleType, QualifiersType and DocumentationType with the
    ''' serializer so that instances of those types can be read or written where a base type is
    ''' declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WaterOneFlowSoap", [Namespace]:="http://www.cuahsi.org/his/1.0/ws/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SampleType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QualifiersType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DocumentationType))>  _
    Public Class WaterOneFlow
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each callback field stays Nothing until the first async call of its operation assigns
        ''' it, and that same delegate is reused for every later async call of that operation.
        ''' </summary>
        Private GetSitesXmlOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSiteInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVariableInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSitesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSiteInfoObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVariableInfoObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetValuesObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is False only when the constructor turned default credentials on by itself for
        ''' a local endpoint. It becomes True as soon as a caller assigns UseDefaultCredentials, or
        ''' when the constructor found a non-local URL, and once True it is never reset.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Order matters here. The URL must be stored before the local-endpoint test, because the
        ''' test reads Me.Url.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.WRDBWebData_edu_sdsc_river_WaterOneFlow
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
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
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes to MyBase rather than Me, so the automatic reset does not mark
                    ' the setting as explicitly chosen.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property counts as the caller's own choice, so the Url
        ''' setter will no longer override it.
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
        ''' These events fire only for calls started through the Async methods, once the call
        ''' completes, is cancelled or fails. Blocking calls never raise them.
        ''' </summary>
        Public Event GetSitesXmlCompleted As GetSitesXmlCompletedEventHandler
        
        Public Event GetSiteInfoCompleted As GetSiteInfoCompletedEventHandler
        
        Public Event GetVariableInfoCompleted As GetVariableInfoCompletedEventHandler
        
        Public Event GetSitesCompleted As GetSitesCompletedEventHandler
        
        Public Event GetSiteInfoObjectCompleted As GetSiteInfoObjectCompletedEventHandler
        
        Public Event GetVariableInfoObjectCompleted As GetVariableInfoObjectCompletedEventHandler
        
        Public Event GetValuesCompleted As GetValuesCompletedEventHandler
        
        Public Event GetValuesObjectCompleted As GetValuesObjectCompletedEventHandler
        
        ''' <summary>
        ''' The argument array must follow the order and count of the service's parameters. Invoke
        ''' returns the response parts, and element 0 is the return value, here the sites document
        ''' as a string. Failures surface as exceptions thrown from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetSitesXml", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesXml(ByVal site() As String, ByVal authToken As String) As String
            Dim results() As Object = Me.Invoke("GetSitesXml", New Object() {site, authToken})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' A convenience overload that passes Nothing as userState, so its completion cannot be
        ''' told apart from other calls by state.
        ''' </summary>
        Public Overloads Sub GetSitesXmlAsync(ByVal site() As String, ByVal authToken As String)
            Me.GetSitesXmlAsync(site, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created lazily, so instances that never call this operation never
        ''' allocate it. userState travels with the call, comes back in the event args, and is the
        ''' key that CancelAsync uses.
        ''' </summary>
        Public Overloads Sub GetSitesXmlAsync(ByVal site() As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSitesXmlOperationCompleted Is Nothing) Then
                Me.GetSitesXmlOperationCompleted = AddressOf Me.OnGetSitesXmlOperationCompleted
            End If
            Me.InvokeAsync("GetSitesXml", New Object() {site, authToken}, Me.GetSitesXmlOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' When no handler is subscribed the completion is silently dropped. Otherwise the base
        ''' class's InvokeCompletedEventArgs is unpacked, and its results, error, cancelled flag and
        ''' user state are passed unchanged to the typed event args.
        ''' </summary>
        Private Sub OnGetSitesXmlOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSitesXmlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSitesXmlCompleted(Me, New GetSitesXmlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike GetSitesXml, this operation takes one site code rather than an array and returns
        ''' that site's details as XML text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetSiteInfo", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteInfo(ByVal site As String, ByVal authToken As String) As String
            Dim results() As Object = Me.Invoke("GetSiteInfo", New Object() {site, authToken})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Same as the overload below, with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetSiteInfoAsync(ByVal site As String, ByVal authToken As String)
            Me.GetSiteInfoAsync(site, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback and InvokeAsync pattern as GetSitesXmlAsync, with its own callback
        ''' field and event.
        ''' </summary>
        Public Overloads Sub GetSiteInfoAsync(ByVal site As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSiteInfoOperationCompleted Is Nothing) Then
                Me.GetSiteInfoOperationCompleted = AddressOf Me.OnGetSiteInfoOperationCompleted
            End If
            Me.InvokeAsync("GetSiteInfo", New Object() {site, authToken}, Me.GetSiteInfoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetSiteInfoCompleted only when a handler is subscribed.
        ''' </summary>
        Private Sub OnGetSiteInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSiteInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSiteInfoCompleted(Me, New GetSiteInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up one variable code and returns the service's answer as raw XML text. It takes
        ''' the same two-argument shape as GetSiteInfo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetVariableInfo", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVariableInfo(ByVal variable As String, ByVal authToken As String) As String
            Dim results() As Object = Me.Invoke("GetVariableInfo", New Object() {variable, authToken})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetVariableInfoAsync(ByVal variable As String, ByVal authToken As String)
            Me.GetVariableInfoAsync(variable, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds OnGetVariableInfoOperationCompleted and then starts the call without
        ''' blocking.
        ''' </summary>
        Public Overloads Sub GetVariableInfoAsync(ByVal variable As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetVariableInfoOperationCompleted Is Nothing) Then
                Me.GetVariableInfoOperationCompleted = AddressOf Me.OnGetVariableInfoOperationCompleted
            End If
            Me.InvokeAsync("GetVariableInfo", New Object() {variable, authToken}, Me.GetVariableInfoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completed call's outcome to GetVariableInfoCompleted subscribers, if there
        ''' are any.
        ''' </summary>
        Private Sub OnGetVariableInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVariableInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVariableInfoCompleted(Me, New GetVariableInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the typed counterpart of GetSitesXml. The attribute on the return type tells the
        ''' serializer to read the "sitesResponse" element in the waterML namespace into a
        ''' SiteInfoResponseType, so the cast of element 0 depends on that mapping.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetSites", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSites(ByVal site() As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("sitesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> SiteInfoResponseType
            Dim results() As Object = Me.Invoke("GetSites", New Object() {site, authToken})
            Return CType(results(0),SiteInfoResponseType)
        End Function
        
        ''' <summary>
        ''' Delegates to the three-argument overload with no user state.
        ''' </summary>
        Public Overloads Sub GetSitesAsync(ByVal site() As String, ByVal authToken As String)
            Me.GetSitesAsync(site, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetSites without blocking. The typed result arrives through GetSitesCompleted.
        ''' </summary>
        Public Overloads Sub GetSitesAsync(ByVal site() As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSitesOperationCompleted Is Nothing) Then
                Me.GetSitesOperationCompleted = AddressOf Me.OnGetSitesOperationCompleted
            End If
            Me.InvokeAsync("GetSites", New Object() {site, authToken}, Me.GetSitesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds GetSitesCompletedEventArgs from the base completion data and raises the event for
        ''' any subscribers.
        ''' </summary>
        Private Sub OnGetSitesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSitesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSitesCompleted(Me, New GetSitesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This uses the same "sitesResponse" element and SiteInfoResponseType as GetSites, but
        ''' takes a single site code instead of an array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetSiteInfoObject", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteInfoObject(ByVal site As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("sitesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> SiteInfoResponseType
            Dim results() As Object = Me.Invoke("GetSiteInfoObject", New Object() {site, authToken})
            Return CType(results(0),SiteInfoResponseType)
        End Function
        
        Public Overloads Sub GetSiteInfoObjectAsync(ByVal site As String, ByVal authToken As String)
            Me.GetSiteInfoObjectAsync(site, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' Callback creation and invocation follow the same pattern as the other async methods,
        ''' keyed to the GetSiteInfoObject operation name.
        ''' </summary>
        Public Overloads Sub GetSiteInfoObjectAsync(ByVal site As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSiteInfoObjectOperationCompleted Is Nothing) Then
                Me.GetSiteInfoObjectOperationCompleted = AddressOf Me.OnGetSiteInfoObjectOperationCompleted
            End If
            Me.InvokeAsync("GetSiteInfoObject", New Object() {site, authToken}, Me.GetSiteInfoObjectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Skips all work when GetSiteInfoObjectCompleted has no handlers.
        ''' </summary>
        Private Sub OnGetSiteInfoObjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSiteInfoObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSiteInfoObjectCompleted(Me, New GetSiteInfoObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return-type attribute maps the "variablesResponse" element in the waterML namespace
        ''' to VariablesResponseType, which is what element 0 is cast to.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetVariableInfoObject", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVariableInfoObject(ByVal variable As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("variablesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> VariablesResponseType
            Dim results() As Object = Me.Invoke("GetVariableInfoObject", New Object() {variable, authToken})
            Return CType(results(0),VariablesResponseType)
        End Function
        
        Public Overloads Sub GetVariableInfoObjectAsync(ByVal variable As String, ByVal authToken As String)
            Me.GetVariableInfoObjectAsync(variable, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetVariableInfoObject without blocking, reusing the cached callback after the
        ''' first call.
        ''' </summary>
        Public Overloads Sub GetVariableInfoObjectAsync(ByVal variable As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetVariableInfoObjectOperationCompleted Is Nothing) Then
                Me.GetVariableInfoObjectOperationCompleted = AddressOf Me.OnGetVariableInfoObjectOperationCompleted
            End If
            Me.InvokeAsync("GetVariableInfoObject", New Object() {variable, authToken}, Me.GetVariableInfoObjectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the typed variable result, or the error, to GetVariableInfoObjectCompleted
        ''' subscribers.
        ''' </summary>
        Private Sub OnGetVariableInfoObjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVariableInfoObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVariableInfoObjectCompleted(Me, New GetVariableInfoObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The five arguments are sent in order: location, variable, start date, end date and
        ''' token. The dates are plain strings passed through unchanged, so their format is entirely
        ''' the caller's responsibility.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetValues", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValues(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String) As String
            Dim results() As Object = Me.Invoke("GetValues", New Object() {location, variable, startDate, endDate, authToken})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload.
        ''' </summary>
        Public Overloads Sub GetValuesAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String)
            Me.GetValuesAsync(location, variable, startDate, endDate, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same async pattern as the others, with the five value-query arguments packed in the same
        ''' order as the blocking call.
        ''' </summary>
        Public Overloads Sub GetValuesAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetValuesOperationCompleted Is Nothing) Then
                Me.GetValuesOperationCompleted = AddressOf Me.OnGetValuesOperationCompleted
            End If
            Me.InvokeAsync("GetValues", New Object() {location, variable, startDate, endDate, authToken}, Me.GetValuesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetValuesCompleted with the string result wrapped in its typed event args.
        ''' </summary>
        Private Sub OnGetValuesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetValuesCompleted(Me, New GetValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The typed form of GetValues. The "timeSeriesResponse" element in the waterML namespace
        ''' is deserialized into TimeSeriesResponseType before the cast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetValuesObject", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValuesObject(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("timeSeriesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> TimeSeriesResponseType
            Dim results() As Object = Me.Invoke("GetValuesObject", New Object() {location, variable, startDate, endDate, authToken})
            Return CType(results(0),TimeSeriesResponseType)
        End Function
        
        Public Overloads Sub GetValuesObjectAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String)
            Me.GetValuesObjectAsync(location, variable, startDate, endDate, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the time-series query without blocking. Completion reaches
        ''' OnGetValuesObjectOperationCompleted through the cached callback.
        ''' </summary>
        Public Overloads Sub GetValuesObjectAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetValuesObjectOperationCompleted Is Nothing) Then
                Me.GetValuesObjectOperationCompleted = AddressOf Me.OnGetValuesObjectOperationCompleted
            End If
            Me.InvokeAsync("GetValuesObject", New Object() {location, variable, startDate, endDate, authToken}, Me.GetValuesObjectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completion data to GetValuesObjectCompleted handlers, if there are any.
        ''' </summary>
        Private Sub OnGetValuesObjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetValuesObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetValuesObjectCompleted(Me, New GetValuesObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call that was started with this same userState object. A
        ''' cancelled call still completes through its event, with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as local. Nothing returns False before any parsing,
        ''' and a string that is not an absolute URI makes the System.Uri constructor throw.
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
    ''' The body of the site responses, read and written by XmlSerializer in the waterML namespace.
    ''' It pairs one query description with any number of site entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoResponseType
        
        ''' <summary>
        ''' Backing store for queryInfo, which describes the request the service answered.
        ''' </summary>
        Private queryInfoField As QueryInfoType
        
        ''' <summary>
        ''' Backing array for the site property, holding one entry for each site element in the
        ''' response.
        ''' </summary>
        Private siteField() As site
        
        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set
                Me.queryInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Mapping this property as an element rather than an array means each site appears as a
        ''' repeated "site" element directly under the response, with no wrapping element around
        ''' them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("site")>  _
        Public Property site() As site()
            Get
                Return Me.siteField
            End Get
            Set
                Me.siteField = value
            End Set
        End Property
    End Class
    
End Namespace
