' Declares a SOAP client for a WaterOneFlow web service and the XML-serializable classes that hold
' part of its replies. Each operation has a blocking method that passes its arguments by position
' to Invoke and casts the single result. It also has two Async overloads that go through
' InvokeAsync to a private completion handler, which raises the matching event only when a handler
' is attached. Url and UseDefaultCredentials shadow the base properties and share a flag, so that
' default credentials turned on for a local address are turned off again when the address moves
' elsewhere, unless the caller set them. The response classes are plain property holders that
' XmlSerializer fills from WaterML elements.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CuahsiNwsAsos
    
    ''' <summary>
    ''' Client proxy whose public operations map one to one onto SOAP actions in the CUAHSI
    ''' namespace, using document/literal wrapped messages, so each method's parameter names and
    ''' order must match the service contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WaterOneFlow", [Namespace]:="http://www.cuahsi.org/his/1.0/ws/")>  _
    Public Class WaterOneFlow
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these completion delegates is created on the first Async call of its operation
        ''' and reused afterwards, so every later call of that operation shares one delegate.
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
        ''' False only while default credentials were switched on by the constructor's localhost
        ''' check. Setting UseDefaultCredentials through this class, or starting from a non-local
        ''' address, makes it true, which stops the Url setter from clearing credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets the address first and then decides whether default credentials are implicit,
        ''' because the Url setter reads the flag this constructor sets.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigned through the shadowed Url property, so its setter runs here too. The
            ' starting address comes from application settings rather than from code.
            Me.Url = My.MySettings.Default.WRDBDownload_CuahsiNwsAsos_WaterOneFlow
            ' Example: an address on localhost port 8080 counts as local, so default credentials
            ' are used and marked implicit. Localhost on port 80 does not count as local.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other address the base credential setting is kept but marked explicit,
                ' so a later Url change never resets it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the address can also undo credentials that the
        ''' constructor switched on for a local address.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when all three conditions hold: the current address
                ' is local, the credentials were set implicitly, and the new address is not local.
                ' Example: moving from localhost:8080 to a remote host drops them, while moving to
                ' localhost:9000 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Written to the base property directly; going through the shadowed setter
                    ' would mark the credentials explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The old address must be tested before this assignment, since the check above
                ' reads MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller chose the value, which makes it
        ''' survive later Url changes.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on the Url setter no longer overrides the caller's choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each of these events is raised from its private completion handler when the matching
        ''' Async call finishes, whether it succeeds, fails or is cancelled.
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
        ''' Sends the site array and token as the wrapped GetSitesXml request and blocks until the
        ''' reply arrives. It returns the response as a raw string for the caller to parse. SOAP
        ''' faults and transport failures surface as exceptions from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetSitesXml", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesXml(ByVal site() As String, ByVal authToken As String) As String
            ' The order in this array must match the operation's parameter order, because Invoke
            ' maps arguments by position.
            Dim results() As Object = Me.Invoke("GetSitesXml", New Object() {site, authToken})
            ' The wrapped reply carries one return value, so only element zero is read.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the user state, so the completion event carries no caller token
        ''' and this call cannot be singled out for CancelAsync.
        ''' </summary>
        Public Overloads Sub GetSitesXmlAsync(ByVal site() As String, ByVal authToken As String)
            Me.GetSitesXmlAsync(site, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState travels with the request and comes back in the event args, which lets a
        ''' caller tell overlapping calls apart or cancel one of them.
        ''' </summary>
        Public Overloads Sub GetSitesXmlAsync(ByVal site() As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSitesXmlOperationCompleted Is Nothing) Then
                Me.GetSitesXmlOperationCompleted = AddressOf Me.OnGetSitesXmlOperationCompleted
            End If
            ' Returns at once. The reply is read in the background, and the completion delegate is
            ' invoked through the synchronization context captured when the call started.
            Me.InvokeAsync("GetSitesXml", New Object() {site, authToken}, Me.GetSitesXmlOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base InvokeCompletedEventArgs and repackages its results, error, cancel
        ''' flag and user state into the operation-specific event args.
        ''' </summary>
        Private Sub OnGetSitesXmlOperationCompleted(ByVal arg As Object)
            ' GetSitesXmlCompletedEvent is the backing field Visual Basic declares for the event.
            ' When no handler is attached, the outcome, including any error, is not passed on.
            If (Not (Me.GetSitesXmlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSitesXmlCompleted(Me, New GetSitesXmlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request pattern as GetSitesXml but for a single site code; the reply is returned as
        ''' an unparsed string.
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
            Me.InvokeAsync("GetSiteInfo", New Object() {site, authToken}, Me.GetSiteInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSiteInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSiteInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSiteInfoCompleted(Me, New GetSiteInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single variable code and returns the reply as an unparsed string, following the
        ''' same Invoke pattern as the site calls.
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
        ''' Unlike GetSitesXml, the reply is deserialized into a SiteInfoResponseType, read from the
        ''' sitesResponse element in the WaterML namespace named on the return value.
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
                RaiseEvent GetSitesCompleted(Me, New GetSitesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reads the same sitesResponse element into the same SiteInfoResponseType as GetSites, so
        ''' one site's details and a list of sites share one shape.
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
        ''' Deserializes the variablesResponse element into VariablesResponseType instead of
        ''' returning the raw string that GetVariableInfo gives.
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
        ''' The dates are sent as strings with no parsing or formatting here, so the caller must
        ''' supply them in a form the service accepts.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetValues", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValues(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String) As String
            ' Five positional arguments, in the order location, variable, start, end, token;
            ' swapping the two dates here would send them swapped to the service.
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
            Me.InvokeAsync("GetValues", New Object() {location, variable, startDate, endDate, authToken}, Me.GetValuesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetValuesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetValuesCompleted(Me, New GetValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same arguments as GetValues, but the timeSeriesResponse element is deserialized into
        ''' TimeSeriesResponseType.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetValuesObject", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValuesObject(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("timeSeriesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> TimeSeriesResponseType
            Dim results() As Object = Me.Invoke("GetValuesObject", New Object() {location, variable, startDate, endDate, authToken})
            Return CType(results(0),TimeSeriesResponseType)
        End Function
        
        Public Overloads Sub GetValuesObjectAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String)
            Me.GetValuesObjectAsync(location, variable, startDate, endDate, authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetValuesObjectAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetValuesObjectOperationCompleted Is Nothing) Then
                Me.GetValuesObjectOperationCompleted = AddressOf Me.OnGetValuesObjectOperationCompleted
            End If
            Me.InvokeAsync("GetValuesObject", New Object() {location, variable, startDate, endDate, authToken}, Me.GetValuesObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetValuesObjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetValuesObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetValuesObjectCompleted(Me, New GetValuesObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which finds the pending call by the userState given to an
        ''' Async overload; calls started with Nothing as their state cannot be matched this way.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty string both count as not local, so an unset address never
            ' turns default credentials on.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws for a string that is not an absolute URI, and that
            ' exception surfaces from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Root of a sites reply: metadata about the query plus the repeated site entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoResponseType
        
        Private queryInfoField As QueryInfoType
        
        Private siteField() As SiteInfoResponseTypeSite
        
        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set
                Me.queryInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElementAttribute on an array maps each site child element directly under the
        ''' response, with no wrapper element around the list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("site")>  _
        Public Property site() As SiteInfoResponseTypeSite()
            Get
                Return Me.siteField
            End Get
            Set
                Me.siteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes the query that produced a reply: when it ran, by what URL or SQL, with which
    ''' criteria, plus notes and an open extension slot.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QueryInfoType
        
        Private creationTimeField As Date
        
        Private creationTimeFieldSpecified As Boolean
        
        Private queryURLField As String
        
        Private querySQLField As String
        
        Private criteriaField As QueryInfoTypeCriteria
        
        Private noteField() As QueryInfoTypeNote
        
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
        ''' XmlSerializer reads this flag to decide whether to write creationTime and sets it when
        ''' the element is present on input. This lets a default Date value be told apart from a
        ''' missing element, so check it before trusting creationTime.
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
        ''' Each note child element becomes one array entry, with no wrapper element around the
        ''' list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("note")>  _
        Public Property note() As QueryInfoTypeNote()
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Typed as Object so the element can carry content with no fixed schema; the bracketed
        ''' name is Visual Basic escaping for the identifier.
        ''' </summary>
        Public Property [extension]() As Object
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Anonymous type: it maps the criteria element nested inside queryInfo rather than a named
    ''' schema type. It holds the location and variable as given, plus an optional time range.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QueryInfoTypeCriteria
        
        Private locationParamField As String
        
        Private variableParamField As String
        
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
    
    ''' <summary>
    ''' Begin and end are kept as raw strings, so deserialization does no date parsing and passes
    ''' whatever format the service sends straight through.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QueryInfoTypeCriteriaTimeParam
        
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
