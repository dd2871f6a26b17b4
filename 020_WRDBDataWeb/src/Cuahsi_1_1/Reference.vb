' Acts as a SOAP client for a remote hydrologic data service, exposing queries for sites,
' variables and time-series values through a proxy built on SoapHttpClientProtocol. Each remote
' operation has a blocking method that calls Invoke and casts the first result. It also has two
' async overloads that start InvokeAsync with a callback created on first use; the callback turns
' the completion arguments into a typed EventArgs and raises the matching Completed event.
' Operations whose names end in Object return deserialized response objects, and the others return
' the response as a string. A private flag records whether a caller chose the credential setting,
' so that moving the endpoint off a localhost address can undo defaults applied for that address.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    ''' <summary>
    ''' The binding name and namespace set here form the base that each SOAP action attribute below
    ''' extends. XmlInclude registers TimeZoneType with the XML serializer that reads and writes the
    ''' messages. DebuggerStepThrough makes the debugger step over these members instead of into
    ''' them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WaterOneFlow", [Namespace]:="http://www.cuahsi.org/his/1.1/ws/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeZoneType))>  _
    Public Class WaterOneFlow
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has its own SendOrPostCallback field. It stays Nothing until that
        ''' operation's first async call, which binds it to the matching On...OperationCompleted
        ''' handler; later calls reuse the same delegate.
        ''' </summary>
        Private GetSitesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSiteInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVariableInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSitesObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSiteInfoObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVariableInfoObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetValuesObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The spelling "Multple" must stay as written, because the operation name passed to Invoke
        ''' and the SOAP action must match what the service publishes.
        ''' </summary>
        Private GetSiteInfoMultpleObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSitesByBoxObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetValuesForASiteObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVariablesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVariablesObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True when the credential choice should be left alone: a caller set
        ''' UseDefaultCredentials, or the starting endpoint was not a localhost address. False only
        ''' while default credentials are on because the constructor turned them on for a localhost
        ''' endpoint.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The order of steps matters: Url is assigned first so the localhost check can inspect it.
        ''' At that point the flag is still False, so the Url setter's reset cannot fire for the
        ''' first assignment.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings, so the target server can change
            ' without touching this class.
            Me.Url = My.MySettings.Default.WRDBDataWeb_edu_uta_hydrodb_WaterOneFlow
            ' For a localhost address on a port of 1024 or higher, default credentials are
            ' switched on automatically. The flag is then cleared to show that no caller chose
            ' this, so a later Url change can undo it.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint, the current credential setting counts as deliberate, and
                ' later Url changes will never reset it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also reset credentials that were
        ''' enabled only because the old endpoint was local.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase rather than Me so the explicit flag stays False; going through
                    ' the shadowing property would mark this automatic change as a caller's
                    ' choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the check above, because the check needs the
                ' old value in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment by a caller is recorded. From then on,
        ''' Url changes no longer adjust credentials.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once set, the flag is never cleared again in this class. Even assigning the same
                ' value counts as an explicit choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' These events are raised only for calls started through the matching Async methods. The
        ''' blocking methods return their result directly and raise nothing.
        ''' </summary>
        Public Event GetSitesCompleted As GetSitesCompletedEventHandler
        
        Public Event GetSiteInfoCompleted As GetSiteInfoCompletedEventHandler
        
        Public Event GetVariableInfoCompleted As GetVariableInfoCompletedEventHandler
        
        Public Event GetSitesObjectCompleted As GetSitesObjectCompletedEventHandler
        
        Public Event GetSiteInfoObjectCompleted As GetSiteInfoObjectCompletedEventHandler
        
        Public Event GetVariableInfoObjectCompleted As GetVariableInfoObjectCompletedEventHandler
        
        Public Event GetValuesCompleted As GetValuesCompletedEventHandler
        
        Public Event GetValuesObjectCompleted As GetValuesObjectCompletedEventHandler
        
        Public Event GetSiteInfoMultpleObjectCompleted As GetSiteInfoMultpleObjectCompletedEventHandler
        
        Public Event GetSitesByBoxObjectCompleted As GetSitesByBoxObjectCompletedEventHandler
        
        Public Event GetValuesForASiteObjectCompleted As GetValuesForASiteObjectCompletedEventHandler
        
        Public Event GetVariablesCompleted As GetVariablesCompletedEventHandler
        
        Public Event GetVariablesObjectCompleted As GetVariablesObjectCompletedEventHandler
        
        ''' <summary>
        ''' The first argument is the SOAP action header value. With Literal use and Wrapped
        ''' parameter style, the arguments are sent as child elements of one request element named
        ''' after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetSites", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.1/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSites(ByVal site() As String, ByVal authToken As String) As String
            ' Invoke serializes the array in the same order as the method's parameters. Reordering
            ' or renaming entries here without changing the signature would send mismatched
            ' elements. The call blocks until the reply arrives, and SOAP faults come back from
            ' Invoke as exceptions.
            Dim results() As Object = Me.Invoke("GetSites", New Object() {site, authToken})
            ' The wrapped response carries a single return value, so element 0 holds it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as the user state. Callers that run several GetSites
        ''' requests at once need the other overload to tell the completions apart.
        ''' </summary>
        Public Overloads Sub GetSitesAsync(ByVal site() As String, ByVal authToken As String)
            Me.GetSitesAsync(site, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState value is also the token that CancelAsync uses to cancel this particular
        ''' call.
        ''' </summary>
        Public Overloads Sub GetSitesAsync(ByVal site() As String, ByVal authToken As String, ByVal userState As Object)
            ' Creates the callback lazily and keeps it, so repeated async calls do not allocate a
            ' new delegate each time.
            If (Me.GetSitesOperationCompleted Is Nothing) Then
                Me.GetSitesOperationCompleted = AddressOf Me.OnGetSitesOperationCompleted
            End If
            ' InvokeAsync returns at once. The callback later runs through the asynchronous
            ' operation context captured when the call started, which for a UI thread means on
            ' that thread.
            Me.InvokeAsync("GetSites", New Object() {site, authToken}, Me.GetSitesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The arg value is the InvokeCompletedEventArgs that the base class builds. Its Results,
        ''' Error, Cancelled and UserState values are copied into the operation's own EventArgs
        ''' type.
        ''' </summary>
        Private Sub OnGetSitesOperationCompleted(ByVal arg As Object)
            ' GetSitesCompletedEvent is the hidden backing field Visual Basic creates for the
            ' event. With no handlers attached it is Nothing, and the result, including any error,
            ' is dropped without notice.
            If (Not (Me.GetSitesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the result through the EventArgs. Errors and cancellation reach
                ' handlers through Error and Cancelled rather than as exceptions thrown here.
                RaiseEvent GetSitesCompleted(Me, New GetSitesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike GetSites, this takes one site code instead of an array, and the reply is again
        ''' returned as a raw string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetSiteInfo", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.1/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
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
        ''' Looks up a variable by its code and returns the service's reply as an unparsed string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetVariableInfo", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.1/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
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
        ''' The return-value attribute names the expected response root element and its namespace,
        ''' so the XML serializer can map the reply onto SiteInfoResponseType.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetSitesObject", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.1/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesObject(ByVal site() As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("sitesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.1/")> SiteInfoResponseType
            ' The serializer has already turned the reply into a SiteInfoResponseType, so the cast
            ' only narrows the Object stored in the results array.
            Dim results() As Object = Me.Invoke("GetSitesObject", New Object() {site, authToken})
            Return CType(results(0),SiteInfoResponseType)
        End Function
        
        Public Overloads Sub GetSitesObjectAsync(ByVal site() As String, ByVal authToken As String)
            Me.GetSitesObjectAsync(site, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async form follows the same pattern as GetSitesAsync, but its completion arguments
        ''' carry a typed response object instead of a string.
        ''' </summary>
        Public Overloads Sub GetSitesObjectAsync(ByVal site() As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSitesObjectOperationCompleted Is Nothing) Then
                Me.GetSitesObjectOperationCompleted = AddressOf Me.OnGetSitesObjectOperationCompleted
            End If
            Me.InvokeAsync("GetSitesObject", New Object() {site, authToken}, Me.GetSitesObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSitesObjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSitesObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSitesObjectCompleted(Me, New GetSitesObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single site code and returns the same response type as GetSitesObject, so both
        ''' can be handled by the same code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetSiteInfoObject", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.1/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteInfoObject(ByVal site As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("sitesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.1/")> SiteInfoResponseType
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
        ''' Unlike most operations here, this one overrides both ResponseElementName and
        ''' ResponseNamespace. The wrapped reply element is therefore expected under those names
        ''' rather than under the operation name and the request namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetVariableInfoObject", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseElementName:="VariablesResponse", ResponseNamespace:="http://www.cuahsi.org/waterML/1.1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVariableInfoObject(ByVal variable As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("variablesResponse")> VariablesResponseType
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
        ''' Dates travel as strings, and the code passes them through unchanged. Any format rules
        ''' are enforced by the service, not here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetValues", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.1/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValues(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String) As String
            ' There are five arguments in order: location, variable, startDate, endDate,
            ' authToken. This order must match the parameter list.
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
        ''' This operation also overrides the wrapper element name and namespace for the response,
        ''' so the reply is read from that element instead of GetValuesObjectResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetValuesObject", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseElementName:="TimeSeriesResponse", ResponseNamespace:="http://www.cuahsi.org/waterML/1.1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValuesObject(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("timeSeriesResponse")> TimeSeriesResponseType
            Dim results() As Object = Me.Invoke("GetValuesObject", New Object() {location, variable, startDate, endDate, authToken})
            ' The typed result holds the deserialized time series. A reply whose root element does
            ' not match makes Invoke throw instead of returning.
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
        ''' Takes an array of site codes and returns every match inside one SiteInfoResponseType.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetSiteInfoMultpleObject", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.1/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteInfoMultpleObject(ByVal site() As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("sitesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.1/")> SiteInfoResponseType
            Dim results() As Object = Me.Invoke("GetSiteInfoMultpleObject", New Object() {site, authToken})
            Return CType(results(0),SiteInfoResponseType)
        End Function
        
        Public Overloads Sub GetSiteInfoMultpleObjectAsync(ByVal site() As String, ByVal authToken As String)
            Me.GetSiteInfoMultpleObjectAsync(site, authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetSiteInfoMultpleObjectAsync(ByVal site() As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSiteInfoMultpleObjectOperationCompleted Is Nothing) Then
                Me.GetSiteInfoMultpleObjectOperationCompleted = AddressOf Me.OnGetSiteInfoMultpleObjectOperationCompleted
            End If
            Me.InvokeAsync("GetSiteInfoMultpleObject", New Object() {site, authToken}, Me.GetSiteInfoMultpleObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSiteInfoMultpleObjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSiteInfoMultpleObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSiteInfoMultpleObjectCompleted(Me, New GetSiteInfoMultpleObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The bounding box is sent as four Single values in west, south, east, north order.
        ''' IncludeSeries is forwarded as a flag the service interprets.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetSitesByBoxObject", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.1/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesByBoxObject(ByVal west As Single, ByVal south As Single, ByVal east As Single, ByVal north As Single, ByVal IncludeSeries As Boolean, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("sitesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.1/")> SiteInfoResponseType
            ' Value-type arguments are boxed into the object array. Swapping any two coordinates
            ' here would silently query a different box.
            Dim results() As Object = Me.Invoke("GetSitesByBoxObject", New Object() {west, south, east, north, IncludeSeries, authToken})
            Return CType(results(0),SiteInfoResponseType)
        End Function
        
        Public Overloads Sub GetSitesByBoxObjectAsync(ByVal west As Single, ByVal south As Single, ByVal east As Single, ByVal north As Single, ByVal IncludeSeries As Boolean, ByVal authToken As String)
            Me.GetSitesByBoxObjectAsync(west, south, east, north, IncludeSeries, authToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' The six arguments are forwarded to InvokeAsync in the same order as in the blocking
        ''' call, plus the user state.
        ''' </summary>
        Public Overloads Sub GetSitesByBoxObjectAsync(ByVal west As Single, ByVal south As Single, ByVal east As Single, ByVal north As Single, ByVal IncludeSeries As Boolean, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSitesByBoxObjectOperationCompleted Is Nothing) Then
                Me.GetSitesByBoxObjectOperationCompleted = AddressOf Me.OnGetSitesByBoxObjectOperationCompleted
            End If
            Me.InvokeAsync("GetSitesByBoxObject", New Object() {west, south, east, north, IncludeSeries, authToken}, Me.GetSitesByBoxObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSitesByBoxObjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSitesByBoxObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSitesByBoxObjectCompleted(Me, New GetSitesByBoxObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches values for one site over a date range with no variable filter. The return
        ''' attribute fixes both the element name and namespace of the time-series reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetValuesForASiteObject", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.1/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValuesForASiteObject(ByVal site As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("timeSeriesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.1/")> TimeSeriesResponseType
            ' Sends four arguments: site, startDate, endDate, authToken.
            Dim results() As Object = Me.Invoke("GetValuesForASiteObject", New Object() {site, startDate, endDate, authToken})
            Return CType(results(0),TimeSeriesResponseType)
        End Function
        
        Public Overloads Sub GetValuesForASiteObjectAsync(ByVal site As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String)
            Me.GetValuesForASiteObjectAsync(site, startDate, endDate, authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetValuesForASiteObjectAsync(ByVal site As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetValuesForASiteObjectOperationCompleted Is Nothing) Then
                Me.GetValuesForASiteObjectOperationCompleted = AddressOf Me.OnGetValuesForASiteObjectOperationCompleted
            End If
            Me.InvokeAsync("GetValuesForASiteObject", New Object() {site, startDate, endDate, authToken}, Me.GetValuesForASiteObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetValuesForASiteObjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetValuesForASiteObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetValuesForASiteObjectCompleted(Me, New GetValuesForASiteObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the token. The reply lists the variables the service publishes, as an
        ''' unparsed string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetVariables", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.1/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVariables(ByVal authToken As String) As String
            Dim results() As Object = Me.Invoke("GetVariables", New Object() {authToken})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetVariablesAsync(ByVal authToken As String)
            Me.GetVariablesAsync(authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetVariablesAsync(ByVal authToken As String, ByVal userState As Object)
            If (Me.GetVariablesOperationCompleted Is Nothing) Then
                Me.GetVariablesOperationCompleted = AddressOf Me.OnGetVariablesOperationCompleted
            End If
            Me.InvokeAsync("GetVariables", New Object() {authToken}, Me.GetVariablesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVariablesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVariablesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVariablesCompleted(Me, New GetVariablesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The typed form of GetVariables. Its return element sets the namespace directly, because
        ''' the method attribute keeps the default response namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.1/ws/GetVariablesObject", RequestNamespace:="http://www.cuahsi.org/his/1.1/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.1/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVariablesObject(ByVal authToken As String) As <System.Xml.Serialization.XmlElementAttribute("variablesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.1/")> VariablesResponseType
            Dim results() As Object = Me.Invoke("GetVariablesObject", New Object() {authToken})
            Return CType(results(0),VariablesResponseType)
        End Function
        
        Public Overloads Sub GetVariablesObjectAsync(ByVal authToken As String)
            Me.GetVariablesObjectAsync(authToken, Nothing)
        End Sub
        
        Public Overloads Sub GetVariablesObjectAsync(ByVal authToken As String, ByVal userState As Object)
            If (Me.GetVariablesObjectOperationCompleted Is Nothing) Then
                Me.GetVariablesObjectOperationCompleted = AddressOf Me.OnGetVariablesObjectOperationCompleted
            End If
            Me.InvokeAsync("GetVariablesObject", New Object() {authToken}, Me.GetVariablesObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVariablesObjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVariablesObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVariablesObjectCompleted(Me, New GetVariablesObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base method, which cancels the pending call started with the same
        ''' userState. That call's Completed event then reports Cancelled. Calls started with a user
        ''' state of Nothing cannot be singled out this way.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as a localhost service for the automatic credential
        ''' handling in the constructor and the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A URL that is Nothing, or the String.Empty instance itself, returns False before
            ' parsing. The Url setter can therefore run its check before any URL has been set.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws a UriFormatException for text that is not an absolute URI. Such an
            ' exception would surface from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
End Namespace
