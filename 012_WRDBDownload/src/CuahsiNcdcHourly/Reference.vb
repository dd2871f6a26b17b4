' Provides a SOAP client for a remote water-data web service, plus the serializable classes its
' XML replies are read into. WaterOneFlow derives from SoapHttpClientProtocol, and each operation
' has a blocking method that sends its arguments in order and casts the first result. Each
' operation also has a pair of Async overloads that start the call and later raise a matching
' Completed event through a private callback. The constructor takes the endpoint from application
' settings. The Url and UseDefaultCredentials wrappers share one flag, which decides whether
' leaving a localhost endpoint turns default credentials off. TimeSeriesResponseType,
' QueryInfoType and the criteria classes are plain property holders that XmlSerializer fills from
' the response.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CuahsiNcdcHourly
    
    ''' <summary>
    ''' The XmlInclude entries tell the serializer about SampleType, DocumentationType and
    ''' QualifiersType in advance, so replies that carry those types can be read even though no
    ''' operation signature names them. One instance holds its URL, its credentials setting and its
    ''' completion delegates, so every async call made on that instance shares those settings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WaterOneFlowSoap", [Namespace]:="http://www.cuahsi.org/his/1.0/ws/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SampleType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DocumentationType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QualifiersType))>  _
    Public Class WaterOneFlow
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for GetValuesObjectAsync. It stays Nothing until the first async
        ''' call creates it and is reused for every later call. Each of the following delegate
        ''' fields works the same way for its own operation.
        ''' </summary>
        Private GetValuesObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSitesXmlOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSiteInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVariableInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSitesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSiteInfoObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVariableInfoObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has set UseDefaultCredentials, or once the constructor found a
        ''' non-local endpoint. While it is False, the Url setter may switch default credentials off
        ''' on its own.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from settings through the shadowed Url setter. The base URL is still
        ''' unset at that moment, so that setter only assigns. A localhost endpoint on port 1024 or
        ''' above gets default credentials automatically, but the choice is marked as not explicit
        ''' so that a later move to a remote URL can undo it.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.WRDBDownload_CuashiNcdcHourly_WaterOneFlow
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must come after the assignment above. The UseDefaultCredentials setter has just
                ' set the flag to True, and this line resets it so that the automatic choice can
                ' still be revoked.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A remote starting endpoint locks the credentials setting, so later Url changes
                ' never alter credentials by themselves.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing endpoints can undo a credentials choice the
        ''' constructor made automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old URL is local, credentials were never set
                ' explicitly, and the new URL is not local. For example, an instance built for
                ' localhost on port 8080 and then pointed at a remote host goes from True to
                ' False. Pointed at localhost on port 9000 instead, it stays True.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly rather than through the shadowed setter,
                    ' so the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned only after the check, because the check has to examine the URL being
                ' replaced.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this wrapper, True or False, counts as explicit and stops the Url
        ''' setter from changing credentials afterwards.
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
        ''' Raised once per GetValuesObjectAsync call when that call finishes, fails or is
        ''' cancelled. The events below do the same for their own operations.
        ''' </summary>
        Public Event GetValuesObjectCompleted As GetValuesObjectCompletedEventHandler
        
        Public Event GetSitesXmlCompleted As GetSitesXmlCompletedEventHandler
        
        Public Event GetSiteInfoCompleted As GetSiteInfoCompletedEventHandler
        
        Public Event GetVariableInfoCompleted As GetVariableInfoCompletedEventHandler
        
        Public Event GetSitesCompleted As GetSitesCompletedEventHandler
        
        Public Event GetSiteInfoObjectCompleted As GetSiteInfoObjectCompletedEventHandler
        
        Public Event GetVariableInfoObjectCompleted As GetVariableInfoObjectCompletedEventHandler
        
        Public Event GetValuesCompleted As GetValuesCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal, wrapped style: the arguments travel as child elements of one request
        ''' element named after the operation. They follow the order of the array built below, so
        ''' that order must match the parameter list.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetValuesObject", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValuesObject(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("timeSeriesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> TimeSeriesResponseType
            ' Invoke blocks until the reply arrives and throws if the service returns a SOAP fault
            ' or the request fails. Element 0 holds the deserialized return value.
            Dim results() As Object = Me.Invoke("GetValuesObject", New Object() {location, variable, startDate, endDate, authToken})
            ' The reply's timeSeriesResponse element has already been deserialized into
            ' TimeSeriesResponseType and the classes below, so this is only a cast.
            Return CType(results(0),TimeSeriesResponseType)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, so completion handlers for calls started this way see
        ''' a Nothing UserState.
        ''' </summary>
        Public Overloads Sub GetValuesObjectAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String)
            Me.GetValuesObjectAsync(location, variable, startDate, endDate, authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetValuesObjectAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String, ByVal userState As Object)
            ' Builds the callback delegate only on first use; later calls reuse the same instance.
            If (Me.GetValuesObjectOperationCompleted Is Nothing) Then
                Me.GetValuesObjectOperationCompleted = AddressOf Me.OnGetValuesObjectOperationCompleted
            End If
            ' Returns at once. The base class runs the request and later calls the delegate with
            ' InvokeCompletedEventArgs that carry the results, any error, the cancelled flag and
            ' the user state.
            Me.InvokeAsync("GetValuesObject", New Object() {location, variable, startDate, endDate, authToken}, Me.GetValuesObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetValuesObjectOperationCompleted(ByVal arg As Object)
            ' Tests the event's implicit backing field, which is Nothing when no handler is
            ' attached. In that case nothing is built and the completion is dropped.
            If (Not (Me.GetValuesObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results are forwarded untouched. A failed or cancelled call still raises the
                ' event, so handlers must check Error and Cancelled before reading the result.
                RaiseEvent GetValuesObjectCompleted(Me, New GetValuesObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes an array of site codes sent as one argument. GetSites sends the same arguments but
        ''' returns the reply as parsed objects rather than one string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetSitesXml", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesXml(ByVal site() As String, ByVal authToken As String) As String
            Dim results() As Object = Me.Invoke("GetSitesXml", New Object() {site, authToken})
            ' The reply is returned as a single string with no parsing, so any structure inside it
            ' is left for the caller to read.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetSitesXmlAsync(ByVal site() As String, ByVal authToken As String)
            Me.GetSitesXmlAsync(site, authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetSitesXmlAsync(ByVal site() As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSitesXmlOperationCompleted Is Nothing) Then
                Me.GetSitesXmlOperationCompleted = AddressOf Me.OnGetSitesXmlOperationCompleted
            End If
            ' Same start-and-callback sequence as GetValuesObjectAsync, here with the site array
            ' and token as the two arguments.
            Me.InvokeAsync("GetSitesXml", New Object() {site, authToken}, Me.GetSitesXmlOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSitesXmlOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSitesXmlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSitesXmlCompleted(Me, New GetSitesXmlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the site description as a string. GetSiteInfoObject takes the same arguments and
        ''' returns the description deserialized into SiteInfoResponseType.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetSiteInfo", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteInfo(ByVal site As String, ByVal authToken As String) As String
            Dim results() As Object = Me.Invoke("GetSiteInfo", New Object() {site, authToken})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetSiteInfoAsync(ByVal site As String, ByVal authToken As String)
            Me.GetSiteInfoAsync(site, authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetSiteInfoAsync(ByVal site As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSiteInfoOperationCompleted Is Nothing) Then
                Me.GetSiteInfoOperationCompleted = AddressOf Me.OnGetSiteInfoOperationCompleted
            End If
            ' Shares the base class's async machinery with the other operations, so the user state
            ' passed here is what CancelAsync needs to target this call.
            Me.InvokeAsync("GetSiteInfo", New Object() {site, authToken}, Me.GetSiteInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSiteInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSiteInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSiteInfoCompleted(Me, New GetSiteInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' String-returning counterpart of GetVariableInfoObject. The text is handed back as the
        ''' service sent it, with no parsing here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetVariableInfo", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVariableInfo(ByVal variable As String, ByVal authToken As String) As String
            Dim results() As Object = Me.Invoke("GetVariableInfo", New Object() {variable, authToken})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetVariableInfoAsync(ByVal variable As String, ByVal authToken As String)
            Me.GetVariableInfoAsync(variable, authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetVariableInfoAsync(ByVal variable As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetVariableInfoOperationCompleted Is Nothing) Then
                Me.GetVariableInfoOperationCompleted = AddressOf Me.OnGetVariableInfoOperationCompleted
            End If
            Me.InvokeAsync("GetVariableInfo", New Object() {variable, authToken}, Me.GetVariableInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVariableInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVariableInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVariableInfoCompleted(Me, New GetVariableInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetSites and GetSiteInfoObject both read a sitesResponse element into
        ''' SiteInfoResponseType, so code that consumes either result can share its handling.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetSites", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSites(ByVal site() As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("sitesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> SiteInfoResponseType
            Dim results() As Object = Me.Invoke("GetSites", New Object() {site, authToken})
            Return CType(results(0),SiteInfoResponseType)
        End Function
        
        Public Overloads Sub GetSitesAsync(ByVal site() As String, ByVal authToken As String)
            Me.GetSitesAsync(site, authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetSitesAsync(ByVal site() As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSitesOperationCompleted Is Nothing) Then
                Me.GetSitesOperationCompleted = AddressOf Me.OnGetSitesOperationCompleted
            End If
            Me.InvokeAsync("GetSites", New Object() {site, authToken}, Me.GetSitesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSitesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSitesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A handler receives the raw results array inside the event arguments. Reading the
                ' typed result is left to GetSitesCompletedEventArgs.
                RaiseEvent GetSitesCompleted(Me, New GetSitesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-site counterpart of GetSites: it takes one site string instead of an array but
        ''' yields the same response type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetSiteInfoObject", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteInfoObject(ByVal site As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("sitesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> SiteInfoResponseType
            Dim results() As Object = Me.Invoke("GetSiteInfoObject", New Object() {site, authToken})
            Return CType(results(0),SiteInfoResponseType)
        End Function
        
        Public Overloads Sub GetSiteInfoObjectAsync(ByVal site As String, ByVal authToken As String)
            Me.GetSiteInfoObjectAsync(site, authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetSiteInfoObjectAsync(ByVal site As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSiteInfoObjectOperationCompleted Is Nothing) Then
                Me.GetSiteInfoObjectOperationCompleted = AddressOf Me.OnGetSiteInfoObjectOperationCompleted
            End If
            Me.InvokeAsync("GetSiteInfoObject", New Object() {site, authToken}, Me.GetSiteInfoObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSiteInfoObjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSiteInfoObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSiteInfoObjectCompleted(Me, New GetSiteInfoObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reads a variablesResponse element into VariablesResponseType. GetVariableInfo returns
        ''' the same reply as a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetVariableInfoObject", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVariableInfoObject(ByVal variable As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("variablesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> VariablesResponseType
            Dim results() As Object = Me.Invoke("GetVariableInfoObject", New Object() {variable, authToken})
            Return CType(results(0),VariablesResponseType)
        End Function
        
        Public Overloads Sub GetVariableInfoObjectAsync(ByVal variable As String, ByVal authToken As String)
            Me.GetVariableInfoObjectAsync(variable, authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetVariableInfoObjectAsync(ByVal variable As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetVariableInfoObjectOperationCompleted Is Nothing) Then
                Me.GetVariableInfoObjectOperationCompleted = AddressOf Me.OnGetVariableInfoObjectOperationCompleted
            End If
            Me.InvokeAsync("GetVariableInfoObject", New Object() {variable, authToken}, Me.GetVariableInfoObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVariableInfoObjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVariableInfoObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVariableInfoObjectCompleted(Me, New GetVariableInfoObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same five arguments as GetValuesObject but returns the reply as a string.
        ''' Dates are passed as strings, so their format is left to the caller and the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetValues", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValues(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String) As String
            Dim results() As Object = Me.Invoke("GetValues", New Object() {location, variable, startDate, endDate, authToken})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetValuesAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String)
            Me.GetValuesAsync(location, variable, startDate, endDate, authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetValuesAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetValuesOperationCompleted Is Nothing) Then
                Me.GetValuesOperationCompleted = AddressOf Me.OnGetValuesOperationCompleted
            End If
            ' Argument order matches GetValues exactly, because the base class maps array
            ' positions onto the operation's parameters.
            Me.InvokeAsync("GetValues", New Object() {location, variable, startDate, endDate, authToken}, Me.GetValuesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetValuesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetValuesCompleted(Me, New GetValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending async call started with this same
        ''' userState object. That call's Completed event is then raised with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an endpoint as local when its host is localhost in any letter case and its port
        ''' is 1024 or higher. For example, localhost on port 8080 gives True, while localhost on
        ''' port 80 gives False, as does any other host on 8080.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or an empty URL is treated as not local and is never parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for text that is not an absolute URI,
            ' so a bad endpoint surfaces in the constructor or in the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the URI's effective port, so an address with no explicit port reports its
            ' scheme default, 80 or 443. Such an address is therefore never treated as local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Top-level result of GetValuesObject, pairing the query description with the returned series.
    ''' XmlType places the type in the service's data namespace so that element names match the
    ''' reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimeSeriesResponseType
        
        ''' <summary>
        ''' Either field stays Nothing when the reply omits that element.
        ''' </summary>
        Private queryInfoField As QueryInfoType
        
        Private timeSeriesField As TimeSeriesType
        
        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set
                Me.queryInfoField = value
            End Set
        End Property
        
        Public Property timeSeries() As TimeSeriesType
            Get
                Return Me.timeSeriesField
            End Get
            Set
                Me.timeSeriesField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QueryInfoType
        
        ''' <summary>
        ''' Date is a value type and cannot be Nothing, so whether the element is present is tracked
        ''' separately in creationTimeFieldSpecified.
        ''' </summary>
        Private creationTimeField As Date
        
        Private creationTimeFieldSpecified As Boolean
        
        Private queryURLField As String
        
        Private querySQLField As String
        
        Private criteriaField As QueryInfoTypeCriteria
        
        Private noteField() As NoteType
        
        Private extensionField As Object
        
        Public Property creationTime() As Date
            Get
                Return Me.creationTimeField
            End Get
            Set
                Me.creationTimeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. Under the serializer's Specified naming rule,
        ''' it decides whether creationTime is written and is set to True when creationTime is read.
        ''' For example, setting creationTime without also setting this to True leaves the element
        ''' out on serialization.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property creationTimeSpecified() As Boolean
            Get
                Return Me.creationTimeFieldSpecified
            End Get
            Set
                Me.creationTimeFieldSpecified = value
            End Set
        End Property
        
        Public Property queryURL() As String
            Get
                Return Me.queryURLField
            End Get
            Set
                Me.queryURLField = value
            End Set
        End Property
        
        Public Property querySQL() As String
            Get
                Return Me.querySQLField
            End Get
            Set
                Me.querySQLField = value
            End Set
        End Property
        
        Public Property criteria() As QueryInfoTypeCriteria
            Get
                Return Me.criteriaField
            End Get
            Set
                Me.criteriaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each note element maps to one array entry, with no wrapping element around the group.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("note")>  _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Typed as Object, so the serializer accepts whatever content the extension element holds.
        ''' The caller must check the runtime type before using it.
        ''' </summary>
        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' AnonymousType marks this as the inline type of the criteria element rather than a named
    ''' schema type. The same applies to QueryInfoTypeCriteriaTimeParam below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QueryInfoTypeCriteria
        
        Private locationParamField As String
        
        Private variableParamField As String
        
        ''' <summary>
        ''' The time range is a nested element of its own, while location and variable are plain
        ''' strings.
        ''' </summary>
        Private timeParamField As QueryInfoTypeCriteriaTimeParam
        
        Public Property locationParam() As String
            Get
                Return Me.locationParamField
            End Get
            Set
                Me.locationParamField = value
            End Set
        End Property
        
        Public Property variableParam() As String
            Get
                Return Me.variableParamField
            End Get
            Set
                Me.variableParamField = value
            End Set
        End Property
        
        Public Property timeParam() As QueryInfoTypeCriteriaTimeParam
            Get
                Return Me.timeParamField
            End Get
            Set
                Me.timeParamField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QueryInfoTypeCriteriaTimeParam
        
        ''' <summary>
        ''' Both bounds are kept as the strings received. Nothing here parses or checks them, so
        ''' callers must convert them to dates and handle malformed text themselves.
        ''' </summary>
        Private beginDateTimeField As String
        
        Private endDateTimeField As String
        
        Public Property beginDateTime() As String
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property
        
        Public Property endDateTime() As String
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class
    
End Namespace
