' Client proxy for a SOAP web service that returns time series, site and variable information,
' plus the XML-bound classes for the time-series reply and its query description. WaterOneFlow
' turns each remote operation into three entry points: a blocking call that sends its arguments
' through Invoke and casts the first result, and two async overloads that send through InvokeAsync
' and later raise a matching Completed event from a private callback. The String-returning
' operations hand back the reply as one string, while the Object variants and GetSites return
' deserialized response classes. Url and UseDefaultCredentials share one flag, so that credentials
' switched on automatically for a local host are switched off again when the address moves
' elsewhere, unless a caller set them directly.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CuahsiNwisDaily


    ''' <summary>
    ''' The binding name and namespace qualify every request and reply element, so they must agree
    ''' with what the service expects; the XmlInclude list lets the serializer recognize
    ''' DocumentationType, SampleType and QualifiersType in replies even though no method signature
    ''' here names them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WaterOneFlowSoap", [Namespace]:="http://www.cuahsi.org/his/1.0/ws/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DocumentationType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SampleType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QualifiersType))>  _
    Public Class WaterOneFlow
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' One completion delegate per operation, created on that operation's first async call and
        ''' reused by every later one on this proxy, so repeated calls allocate no new delegate.
        ''' </summary>
        Private GetValuesOperationCompleted As System.Threading.SendOrPostCallback

        Private GetValuesObjectOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSitesXmlOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSiteInfoOperationCompleted As System.Threading.SendOrPostCallback

        Private GetVariableInfoOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSitesOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSiteInfoObjectOperationCompleted As System.Threading.SendOrPostCallback

        Private GetVariableInfoObjectOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True when the Url setter must leave the credential choice alone: either a caller
        ''' assigned UseDefaultCredentials, or the constructor found a non-local address. It stays
        ''' False only while the constructor's own automatic choice for a local address is in force.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New()
            ' Goes through the shadowed Url setter, so the first endpoint comes from the
            ' application settings and can be replaced later by assigning Url again.
            Me.Url = My.MySettings.Default.WRDBDownload_CuahsiNwisDaily_WaterOneFlow
            ' Example: an address on localhost port 8080 counts as local, so requests carry the
            ' process's default credentials and the flag stays False; a remote host, or localhost
            ' on port 80, takes the Else branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Marking the choice as explicit here means a later Url change never touches
                ' UseDefaultCredentials for a proxy that started on a non-local address.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base property so that changing the address can undo the automatic credential
        ''' choice the constructor made.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old address is local, the credentials were
                ' set automatically, and the new address is not local. Example: constructed on
                ' localhost:8080, then Url set to a remote host, so default credentials turn off.
                ' Moving between two local addresses, or any change after a UseDefaultCredentials
                ' assignment, leaves them as they are. Both addresses go through a Uri
                ' constructor, so a malformed value throws before anything is stored.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property so the flag stays False: this change is automatic,
                    ' not a caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Shadows the base property only to record that a caller chose, which disables the
        ''' automatic reset in the Url setter from then on, even when the value assigned equals the
        ''' current one.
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
        ''' Each Completed event fires once per finished async call of its operation, from the
        ''' matching private callback; handlers receive the results, any error, the cancelled state
        ''' and the caller's userState in one argument object.
        ''' </summary>
        Public Event GetValuesCompleted As GetValuesCompletedEventHandler

        Public Event GetValuesObjectCompleted As GetValuesObjectCompletedEventHandler

        Public Event GetSitesXmlCompleted As GetSitesXmlCompletedEventHandler

        Public Event GetSiteInfoCompleted As GetSiteInfoCompletedEventHandler

        Public Event GetVariableInfoCompleted As GetVariableInfoCompletedEventHandler

        Public Event GetSitesCompleted As GetSitesCompletedEventHandler

        Public Event GetSiteInfoObjectCompleted As GetSiteInfoObjectCompletedEventHandler

        Public Event GetVariableInfoObjectCompleted As GetVariableInfoObjectCompletedEventHandler

        ''' <summary>
        ''' The SOAP action and the wrapped literal style shape the request envelope: element names
        ''' come from the parameter names, so renaming location, variable, startDate, endDate or
        ''' authToken changes what the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetValues", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValues(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String) As String
            ' Invoke blocks until the reply arrives and raises a SOAP fault as an exception; the
            ' object array must keep the parameter order of the signature. results(0) holds the
            ' deserialized return value, here one string; the date strings are sent as given, with
            ' no parsing or checking.
            Dim results() As Object = Me.Invoke("GetValues", New Object() {location, variable, startDate, endDate, authToken})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Overload without userState; it passes Nothing, so handlers see Nothing as UserState and
        ''' overlapping calls cannot be told apart by it.
        ''' </summary>
        Public Overloads Sub GetValuesAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String)
            Me.GetValuesAsync(location, variable, startDate, endDate, authToken, Nothing)
        End Sub

        Public Overloads Sub GetValuesAsync(ByVal location As String, ByVal variable As String, ByVal startDate As String, ByVal endDate As String, ByVal authToken As String, ByVal userState As Object)
            ' The delegate is built on first use only; the same one then serves every later
            ' GetValues async call.
            If (Me.GetValuesOperationCompleted Is Nothing) Then
                Me.GetValuesOperationCompleted = AddressOf Me.OnGetValuesOperationCompleted
            End If
            ' InvokeAsync returns at once; when the call finishes, the delegate is posted back
            ' through the synchronization context of the starting thread, such as a UI thread.
            ' Give overlapping calls different userState objects if they must be told apart in the
            ' event or cancelled one by one.
            Me.InvokeAsync("GetValues", New Object() {location, variable, startDate, endDate, authToken}, Me.GetValuesOperationCompleted, userState)
        End Sub

        Private Sub OnGetValuesOperationCompleted(ByVal arg As Object)
            ' GetValuesCompletedEvent is the hidden backing field VB creates for the
            ' GetValuesCompleted event; with no handler attached, the result and any error are
            ' dropped without notice.
            If (Not (Me.GetValuesCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync hands this callback an
                ' InvokeCompletedEventArgs; an error is carried in Error rather than thrown.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetValuesCompleted(Me, New GetValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same request as GetValues, but the reply is read from the timeSeriesResponse element
        ''' into a TimeSeriesResponseType instead of being returned as a string.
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
        ''' The site array is serialized element by element in order; the proxy adds no check for
        ''' Nothing or an empty array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cuahsi.org/his/1.0/ws/GetSitesXml", RequestNamespace:="http://www.cuahsi.org/his/1.0/ws/", ResponseNamespace:="http://www.cuahsi.org/his/1.0/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesXml(ByVal site() As String, ByVal authToken As String) As String
            Dim results() As Object = Me.Invoke("GetSitesXml", New Object() {site, authToken})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub GetSitesXmlAsync(ByVal site() As String, ByVal authToken As String)
            Me.GetSitesXmlAsync(site, authToken, Nothing)
        End Sub

        Public Overloads Sub GetSitesXmlAsync(ByVal site() As String, ByVal authToken As String, ByVal userState As Object)
            If (Me.GetSitesXmlOperationCompleted Is Nothing) Then
                Me.GetSitesXmlOperationCompleted = AddressOf Me.OnGetSitesXmlOperationCompleted
            End If
            Me.InvokeAsync("GetSitesXml", New Object() {site, authToken}, Me.GetSitesXmlOperationCompleted, userState)
        End Sub

        Private Sub OnGetSitesXmlOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSitesXmlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSitesXmlCompleted(Me, New GetSitesXmlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes one site code per call, where GetSitesXml takes an array.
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
        ''' Sends one variable code unchanged and returns the reply as one string.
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
        ''' Same request as GetSitesXml, but the reply is read from the sitesResponse element into
        ''' SiteInfoResponseType; GetSiteInfoObject returns the same element and type, so code
        ''' handling either reply can be shared.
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
        ''' Single-site form of GetSites: reply type and element match, only the request carries one
        ''' code instead of an array.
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
        ''' The reply is read from the variablesResponse element into VariablesResponseType.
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
        ''' Only forwards to the base method; pass the same userState object given to the async call
        ''' that is to be cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Decides whether an address counts as local for the credential logic: the host must be
        ''' named localhost in any letter case and the port must be 1024 or higher. Examples:
        ''' localhost on port 8080 is local; localhost on port 80, and any other host name including
        ''' a numeric loopback address, are not.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before the Uri constructor, which would otherwise throw on it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws for a relative or malformed address, and that exception
            ' reaches the constructor or Url setter. With no explicit port, Port reports the
            ' scheme default, for example 80 for http, which fails the 1024 test.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Top-level reply of GetValuesObject, pairing the query description with the series; either
    ''' property is Nothing when its element is absent from the reply. Serializable also permits
    ''' runtime serialization besides the XML mapping.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimeSeriesResponseType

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

        Private creationTimeField As Date

        ''' <summary>
        ''' Companion of creationTime: Date is a value type and cannot be Nothing, so this flag
        ''' tells a missing time apart from a default Date.
        ''' </summary>
        Private creationTimeFieldSpecified As Boolean

        Private queryURLField As String

        Private querySQLField As String

        Private criteriaField As QueryInfoTypeCriteria

        ''' <summary>
        ''' Nothing when the reply holds no note elements.
        ''' </summary>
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
        ''' XmlIgnore keeps the flag itself out of the XML; the serializer pairs it with
        ''' creationTime by the Specified suffix, setting it True only when the element was read and
        ''' writing creationTime only when it is True. Renaming it breaks that pairing.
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
        ''' Each note is written as a repeated note element directly inside the query info, with no
        ''' wrapping array element.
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
        ''' Typed as Object so any content can be carried; its runtime type depends on what the
        ''' serializer finds, so test it before casting.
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
    ''' AnonymousType marks this as the inline type of the criteria element inside query info rather
    ''' than a named schema type; it holds the location and variable parameters and the time range.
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
    ''' Begin and end are kept as raw strings; nothing here parses or validates them, so callers
    ''' must convert them and handle missing or badly formatted values themselves.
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
