' Calls a remote SOAP service for daily and instantaneous time-series data, and defines the
' XML-mapped classes its replies and water-quality records are read into. GetWSService sends each
' request through the SoapHttpClientProtocol base, which writes the arguments as wrapped literal
' elements and reads the reply's timeSeriesResponse element back into a TimeSeriesResponseType
' graph. Asynchronous calls return at once; completion comes back through a cached
' SendOrPostCallback that raises a typed event. The constructor, the Url setter and the
' UseDefaultCredentials setter share one flag, so the order in which a caller sets the URL and the
' credentials changes the outcome. The remaining classes are property bags read and written by
' XmlSerializer, with paired *Specified booleans marking whether value-type members are present.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NwisDv
    
    ''' <summary>
    ''' SOAP client for the getDV and getIDA operations, with a blocking call, an event-based
    ''' asynchronous call and a private completion handler for each. The XmlInclude list makes the
    ''' request, response and fault wrapper types known to the serializer when it builds the mapping
    ''' for this binding.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="GetWSPortBinding", [Namespace]:="http://nwis.usgs.gov/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(getDVResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(getDV)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServerException)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MissingDataException)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(getIDAResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(getIDA))>  _
    Public Class GetWSService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for getDV, created on the first asynchronous call and reused by
        ''' every later call.
        ''' </summary>
        Private getDVOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazily created completion delegate, for getIDA.
        ''' </summary>
        Private getIDAOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has set UseDefaultCredentials, or when the constructor's URL was
        ''' not a local high-port host. While it is False, the Url setter may still turn default
        ''' credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings, so changing that setting redirects every
        ''' new instance. It also seeds the credential flag from whether that endpoint is local.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.WRDBWebData_gov_usgs_waterservices_interim_GetWSService
            ' For a localhost endpoint on port 1024 or above, default credentials are switched on
            ' but recorded as not explicit. A later move to a remote URL can then switch them off
            ' again.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Any other endpoint counts as an explicit choice, which leaves the base default
                ' for UseDefaultCredentials in place and stops the Url setter from changing it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url, so this logic runs only when the instance is reached through a
        ''' GetWSService reference. Assigning through a base-class reference skips the credential
        ''' reset.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The reset happens only when all three conditions hold. For example, if the
                ' constructor loaded a localhost URL with port 8080, credentials are on and the
                ' flag is False; setting a remote host then makes the third test true, and
                ' credentials are turned off. If the caller had already set UseDefaultCredentials,
                ' the flag is True and nothing changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the flag stays False. Going through
                    ' Me.UseDefaultCredentials would set the flag and block any later reset.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that every assignment made through this type is recorded as
        ''' an explicit choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on, changing Url never alters the credential setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised after a getDVAsync call finishes, fails or is cancelled. It is raised only if a
        ''' handler is attached when the reply arrives.
        ''' </summary>
        Public Event getDVCompleted As getDVCompletedEventHandler
        
        ''' <summary>
        ''' Raised for getIDAAsync under the same rules as getDVCompleted.
        ''' </summary>
        Public Event getIDACompleted As getIDACompletedEventHandler
        
        ''' <summary>
        ''' Blocking call. The six strings are sent as unqualified child elements of a wrapper
        ''' element in the request namespace. The reply's timeSeriesResponse element is read into
        ''' the return type, and a SOAP fault surfaces as an exception from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nwis.usgs.gov/", ResponseNamespace:="http://nwis.usgs.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDV(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal siteNum As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal parameterCode As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal statisticCode As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal startDate As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal endDate As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal agencyCode As String) As <System.Xml.Serialization.XmlElementAttribute("timeSeriesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> TimeSeriesResponseType
            ' Invoke matches the array to the method's parameters by position, so the order here
            ' must follow the signature exactly.
            Dim results() As Object = Me.Invoke("getDV", New Object() {siteNum, parameterCode, statisticCode, startDate, endDate, agencyCode})
            ' Element 0 of the result array holds the deserialized return value.
            Return CType(results(0),TimeSeriesResponseType)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes no user state. Such a call cannot be singled out later
        ''' through CancelAsync.
        ''' </summary>
        Public Overloads Sub getDVAsync(ByVal siteNum As String, ByVal parameterCode As String, ByVal statisticCode As String, ByVal startDate As String, ByVal endDate As String, ByVal agencyCode As String)
            Me.getDVAsync(siteNum, parameterCode, statisticCode, startDate, endDate, agencyCode, Nothing)
        End Sub
        
        Public Overloads Sub getDVAsync(ByVal siteNum As String, ByVal parameterCode As String, ByVal statisticCode As String, ByVal startDate As String, ByVal endDate As String, ByVal agencyCode As String, ByVal userState As Object)
            ' Binds the handler once per instance, so repeated calls do not allocate a new
            ' delegate.
            If (Me.getDVOperationCompleted Is Nothing) Then
                Me.getDVOperationCompleted = AddressOf Me.OngetDVOperationCompleted
            End If
            ' Returns at once. The base class later posts the callback through the synchronization
            ' context captured at this call, so with a UI context the event is raised on that
            ' thread. The arguments are positional, as in getDV.
            Me.InvokeAsync("getDV", New Object() {siteNum, parameterCode, statisticCode, startDate, endDate, agencyCode}, Me.getDVOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base class's completion data into the typed event arguments for getDV,
        ''' passing on results, error, cancellation and user state unchanged.
        ''' </summary>
        Private Sub OngetDVOperationCompleted(ByVal arg As Object)
            ' getDVCompletedEvent is the hidden delegate field Visual Basic creates for the event.
            ' Nothing means no subscribers, so the completion is dropped without building an
            ' arguments object.
            If (Not (Me.getDVCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getDVCompleted(Me, New getDVCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Blocking call like getDV, but it sends only site, start and end. The service reply is
        ''' read into the same TimeSeriesResponseType.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://nwis.usgs.gov/", ResponseNamespace:="http://nwis.usgs.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getIDA(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal siteNum As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal startDate As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal endDate As String) As <System.Xml.Serialization.XmlElementAttribute("timeSeriesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> TimeSeriesResponseType
            ' Three positional arguments, in signature order.
            Dim results() As Object = Me.Invoke("getIDA", New Object() {siteNum, startDate, endDate})
            Return CType(results(0),TimeSeriesResponseType)
        End Function
        
        Public Overloads Sub getIDAAsync(ByVal siteNum As String, ByVal startDate As String, ByVal endDate As String)
            ' Convenience overload that passes no user state, as getDVAsync does.
            Me.getIDAAsync(siteNum, startDate, endDate, Nothing)
        End Sub
        
        Public Overloads Sub getIDAAsync(ByVal siteNum As String, ByVal startDate As String, ByVal endDate As String, ByVal userState As Object)
            ' Lazily binds the getIDA handler once per instance.
            If (Me.getIDAOperationCompleted Is Nothing) Then
                Me.getIDAOperationCompleted = AddressOf Me.OngetIDAOperationCompleted
            End If
            ' Queues the request and returns; completion arrives through
            ' OngetIDAOperationCompleted.
            Me.InvokeAsync("getIDA", New Object() {siteNum, startDate, endDate}, Me.getIDAOperationCompleted, userState)
        End Sub
        
        Private Sub OngetIDAOperationCompleted(ByVal arg As Object)
            ' With no subscribers, the result of the asynchronous call is discarded.
            If (Not (Me.getIDACompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getIDACompleted(Me, New getIDACompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class. The userState must be the same object passed to the matching
        ''' Async overload, or no pending call is matched.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local only when its host is localhost, compared case-insensitively, and
        ''' its port is 1024 or higher. This test decides the default-credential behaviour above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty-string instance return False before parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws on a relative or malformed string, so a bad URL fails here,
            ' including when it is read in the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' With localhost, port 8080 gives True and port 80 gives False. A remote host gives
            ' False whatever its port, and a URL with no port uses its scheme's default port.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Root object returned by getDV and getIDA, holding the query description and any number of
    ''' time series.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimeSeriesResponseType
        
        Private queryInfoField As QueryInfoType
        
        Private timeSeriesField() As TimeSeriesType
        
        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set
                Me.queryInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Without a wrapper element, each timeSeries child becomes one array entry. When the reply
        ''' has none, the array stays Nothing rather than empty, so callers must test for Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("timeSeries")>  _
        Public Property timeSeries() As TimeSeriesType()
            Get
                Return Me.timeSeriesField
            End Get
            Set
                Me.timeSeriesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes the query the service ran. creationTime and the other text members are kept as raw
    ''' strings, with no parsing into dates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QueryInfoType
        
        Private creationTimeField As String
        
        Private queryURLField As String
        
        Private querySQLField As String
        
        Private criteriaField As QueryInfoTypeCriteria
        
        ''' <summary>
        ''' Filled from repeated note elements; Nothing when none are present.
        ''' </summary>
        Private noteField() As note
        
        ''' <summary>
        ''' Typed as Object, so whatever extension content the reply carries is stored untyped and
        ''' must be inspected at run time.
        ''' </summary>
        Private extensionField As Object
        
        Public Property creationTime() As String
            Get
                Return Me.creationTimeField
            End Get
            Set
                Me.creationTimeField = value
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
        ''' Repeated note elements map straight onto this array, with no enclosing list element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("note")>  _
        Public Property note() As note()
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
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
    ''' Mapped as an anonymous schema type nested under the criteria element, not as a named type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QueryInfoTypeCriteria
        
        Private locationParamField As String
        
        Private variableParamField As String
        
        ''' <summary>
        ''' Holds the begin and end bounds the service reports for the time window.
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
    
    ''' <summary>
    ''' Begin and end times are kept as the strings the service sent. Any date conversion, and any
    ''' time-zone handling, is left to the caller.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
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
    
    ''' <summary>
    ''' Offset description in which value-type members carry *Specified companions, because
    ''' XmlSerializer cannot tell "absent" from a default 0 on its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class OffsetType
        
        Private offsetValueField As Single
        
        ''' <summary>
        ''' False after reading means the element was missing and offsetValue is just 0. It must be
        ''' set True before writing, or the value is omitted.
        ''' </summary>
        Private offsetValueFieldSpecified As Boolean
        
        Private offsetDescriptionField As String
        
        Private unitsField As units
        
        ''' <summary>
        ''' Starts True to match the DefaultValue attribute on the property. An absent element then
        ''' reads as vertical, and True is never written out.
        ''' </summary>
        Private offsetIsVerticalField As Boolean = true
        
        ''' <summary>
        ''' Paired with offsetHorizDirectionDegreesSpecified; read it only when that flag is True.
        ''' </summary>
        Private offsetHorizDirectionDegreesField As Integer
        
        Private offsetHorizDirectionDegreesFieldSpecified As Boolean
        
        Private offsetTypeIDField As Integer
        
        Private offsetTypeIDFieldSpecified As Boolean
        
        Public Property offsetValue() As Single
            Get
                Return Me.offsetValueField
            End Get
            Set
                Me.offsetValueField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property offsetValueSpecified() As Boolean
            Get
                Return Me.offsetValueFieldSpecified
            End Get
            Set
                Me.offsetValueFieldSpecified = value
            End Set
        End Property
        
        Public Property offsetDescription() As String
            Get
                Return Me.offsetDescriptionField
            End Get
            Set
                Me.offsetDescriptionField = value
            End Set
        End Property
        
        Public Property units() As units
            Get
                Return Me.unitsField
            End Get
            Set
                Me.unitsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Tells the serializer to omit the element when the value is True, so only False appears
        ''' on output. This stays consistent only while the field initializer is also True.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property offsetIsVertical() As Boolean
            Get
                Return Me.offsetIsVerticalField
            End Get
            Set
                Me.offsetIsVerticalField = value
            End Set
        End Property
        
        Public Property offsetHorizDirectionDegrees() As Integer
            Get
                Return Me.offsetHorizDirectionDegreesField
            End Get
            Set
                Me.offsetHorizDirectionDegreesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property offsetHorizDirectionDegreesSpecified() As Boolean
            Get
                Return Me.offsetHorizDirectionDegreesFieldSpecified
            End Get
            Set
                Me.offsetHorizDirectionDegreesFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written and read as an XML attribute rather than a child element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property offsetTypeID() As Integer
            Get
                Return Me.offsetTypeIDField
            End Get
            Set
                Me.offsetTypeIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Controls whether the offsetTypeID attribute is written, and reports whether it was read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property offsetTypeIDSpecified() As Boolean
            Get
                Return Me.offsetTypeIDFieldSpecified
            End Get
            Set
                Me.offsetTypeIDFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Units element whose abbreviation, code and type are attributes and whose text content is the
    ''' units name itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class units
        
        Private unitsAbbreviationField As String
        
        Private unitsCodeField As String
        
        Private unitsTypeField As unitsTypeEnum
        
        ''' <summary>
        ''' False means the unitsType attribute was absent or unrecognised, so unitsType holds only
        ''' its default enum value.
        ''' </summary>
        Private unitsTypeFieldSpecified As Boolean
        
        Private valueField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property unitsAbbreviation() As String
            Get
                Return Me.unitsAbbreviationField
            End Get
            Set
                Me.unitsAbbreviationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property unitsCode() As String
            Get
                Return Me.unitsCodeField
            End Get
            Set
                Me.unitsCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property unitsType() As unitsTypeEnum
            Get
                Return Me.unitsTypeField
            End Get
            Set
                Me.unitsTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property unitsTypeSpecified() As Boolean
            Get
                Return Me.unitsTypeFieldSpecified
            End Get
            Set
                Me.unitsTypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the element's inner text, not a child element, so one units element yields both its
        ''' attributes and this value.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Contact block kept as raw strings. Address is untyped and takes whatever content the reply
    ''' carries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class ContactInformationType
        
        Private contactNameField As String
        
        Private typeOfContactField As String
        
        Private phoneField As String
        
        Private emailField As String
        
        ''' <summary>
        ''' Declared as Object, so the serializer keeps arbitrary address markup without imposing a
        ''' structure.
        ''' </summary>
        Private addressField As Object
        
        Public Property ContactName() As String
            Get
                Return Me.contactNameField
            End Get
            Set
                Me.contactNameField = value
            End Set
        End Property
        
        Public Property TypeOfContact() As String
            Get
                Return Me.typeOfContactField
            End Get
            Set
                Me.typeOfContactField = value
            End Set
        End Property
        
        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property
        
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        Public Property Address() As Object
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Descriptive metadata, all plain strings with no validation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class MetaDataType
        
        Private topicCategoryField As String
        
        Private titleField As String
        
        Private abstractField As String
        
        Private profileVersionField As String
        
        Private metadataLinkField As String
        
        Public Property TopicCategory() As String
            Get
                Return Me.topicCategoryField
            End Get
            Set
                Me.topicCategoryField = value
            End Set
        End Property
        
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        Public Property [Abstract]() As String
            Get
                Return Me.abstractField
            End Get
            Set
                Me.abstractField = value
            End Set
        End Property
        
        Public Property ProfileVersion() As String
            Get
                Return Me.profileVersionField
            End Get
            Set
                Me.profileVersionField = value
            End Set
        End Property
        
        Public Property MetadataLink() As String
            Get
                Return Me.metadataLinkField
            End Get
            Set
                Me.metadataLinkField = value
            End Set
        End Property
    End Class
    
End Namespace

Namespace NwisQwResult
    
    ''' <summary>
    ''' Project record from the water-quality result schema. QAPPApprovedIndicator uses the
    ''' *Specified pattern, and attachments and location weightings repeat as sibling elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class ProjectDataType
        
        Private projectIdentifierField As String
        
        Private projectNameField As String
        
        Private projectDescriptionTextField As String
        
        Private samplingDesignTypeCodeField As String
        
        Private qAPPApprovedIndicatorField As Boolean
        
        ''' <summary>
        ''' Distinguishes an absent indicator from an explicit False; both leave
        ''' QAPPApprovedIndicator False.
        ''' </summary>
        Private qAPPApprovedIndicatorFieldSpecified As Boolean
        
        Private qAPPApprovalAgencyNameField As String
        
        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType
        
        Private projectMonitoringLocationWeightingField() As ProjectMonitoringLocationWeightingDataType
        
        Public Property ProjectIdentifier() As String
            Get
                Return Me.projectIdentifierField
            End Get
            Set
                Me.projectIdentifierField = value
            End Set
        End Property
        
        Public Property ProjectName() As String
            Get
                Return Me.projectNameField
            End Get
            Set
                Me.projectNameField = value
            End Set
        End Property
        
        Public Property ProjectDescriptionText() As String
            Get
                Return Me.projectDescriptionTextField
            End Get
            Set
                Me.projectDescriptionTextField = value
            End Set
        End Property
        
        Public Property SamplingDesignTypeCode() As String
            Get
                Return Me.samplingDesignTypeCodeField
            End Get
            Set
                Me.samplingDesignTypeCodeField = value
            End Set
        End Property
        
        Public Property QAPPApprovedIndicator() As Boolean
            Get
                Return Me.qAPPApprovedIndicatorField
            End Get
            Set
                Me.qAPPApprovedIndicatorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property QAPPApprovedIndicatorSpecified() As Boolean
            Get
                Return Me.qAPPApprovedIndicatorFieldSpecified
            End Get
            Set
                Me.qAPPApprovedIndicatorFieldSpecified = value
            End Set
        End Property
        
        Public Property QAPPApprovalAgencyName() As String
            Get
                Return Me.qAPPApprovalAgencyNameField
            End Get
            Set
                Me.qAPPApprovalAgencyNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each AttachedBinaryObject element becomes one entry; Nothing when none appear.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AttachedBinaryObject")>  _
        Public Property AttachedBinaryObject() As AttachedBinaryObjectDataType()
            Get
                Return Me.attachedBinaryObjectField
            End Get
            Set
                Me.attachedBinaryObjectField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each ProjectMonitoringLocationWeighting element becomes one entry; Nothing when none
        ''' appear.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ProjectMonitoringLocationWeighting")>  _
        Public Property ProjectMonitoringLocationWeighting() As ProjectMonitoringLocationWeightingDataType()
            Get
                Return Me.projectMonitoringLocationWeightingField
            End Get
            Set
                Me.projectMonitoringLocationWeightingField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Postal address of an organization, kept as unvalidated strings. Several can appear,
    ''' distinguished by AddressTypeName.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class OrganizationAddressDataType
        
        Private addressTypeNameField As String
        
        Private addressTextField As String
        
        Private supplementalAddressTextField As String
        
        Private localityNameField As String
        
        Private stateCodeField As String
        
        Private postalCodeField As String
        
        Private countryCodeField As String
        
        Private countyCodeField As String
        
        Public Property AddressTypeName() As String
            Get
                Return Me.addressTypeNameField
            End Get
            Set
                Me.addressTypeNameField = value
            End Set
        End Property
        
        Public Property AddressText() As String
            Get
                Return Me.addressTextField
            End Get
            Set
                Me.addressTextField = value
            End Set
        End Property
        
        Public Property SupplementalAddressText() As String
            Get
                Return Me.supplementalAddressTextField
            End Get
            Set
                Me.supplementalAddressTextField = value
            End Set
        End Property
        
        Public Property LocalityName() As String
            Get
                Return Me.localityNameField
            End Get
            Set
                Me.localityNameField = value
            End Set
        End Property
        
        Public Property StateCode() As String
            Get
                Return Me.stateCodeField
            End Get
            Set
                Me.stateCodeField = value
            End Set
        End Property
        
        Public Property PostalCode() As String
            Get
                Return Me.postalCodeField
            End Get
            Set
                Me.postalCodeField = value
            End Set
        End Property
        
        Public Property CountryCode() As String
            Get
                Return Me.countryCodeField
            End Get
            Set
                Me.countryCodeField = value
            End Set
        End Property
        
        Public Property CountyCode() As String
            Get
                Return Me.countyCodeField
            End Get
            Set
                Me.countyCodeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One telephone entry. The number, its type and its extension are separate strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class TelephonicDataType
        
        Private telephoneNumberTextField As String
        
        Private telephoneNumberTypeNameField As String
        
        Private telephoneExtensionNumberTextField As String
        
        Public Property TelephoneNumberText() As String
            Get
                Return Me.telephoneNumberTextField
            End Get
            Set
                Me.telephoneNumberTextField = value
            End Set
        End Property
        
        Public Property TelephoneNumberTypeName() As String
            Get
                Return Me.telephoneNumberTypeNameField
            End Get
            Set
                Me.telephoneNumberTypeNameField = value
            End Set
        End Property
        
        Public Property TelephoneExtensionNumberText() As String
            Get
                Return Me.telephoneExtensionNumberTextField
            End Get
            Set
                Me.telephoneExtensionNumberTextField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One electronic address and the name of its type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class ElectronicAddressDataType
        
        Private electronicAddressTextField As String
        
        Private electronicAddressTypeNameField As String
        
        Public Property ElectronicAddressText() As String
            Get
                Return Me.electronicAddressTextField
            End Get
            Set
                Me.electronicAddressTextField = value
            End Set
        End Property
        
        Public Property ElectronicAddressTypeName() As String
            Get
                Return Me.electronicAddressTypeNameField
            End Get
            Set
                Me.electronicAddressTypeNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifying fields of an organization; the service decides which of them are filled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class OrganizationDescriptionDataType
        
        Private organizationIdentifierField As String
        
        Private organizationFormalNameField As String
        
        Private organizationDescriptionTextField As String
        
        Private tribalCodeField As String
        
        Public Property OrganizationIdentifier() As String
            Get
                Return Me.organizationIdentifierField
            End Get
            Set
                Me.organizationIdentifierField = value
            End Set
        End Property
        
        Public Property OrganizationFormalName() As String
            Get
                Return Me.organizationFormalNameField
            End Get
            Set
                Me.organizationFormalNameField = value
            End Set
        End Property
        
        Public Property OrganizationDescriptionText() As String
            Get
                Return Me.organizationDescriptionTextField
            End Get
            Set
                Me.organizationDescriptionTextField = value
            End Set
        End Property
        
        Public Property TribalCode() As String
            Get
                Return Me.tribalCodeField
            End Get
            Set
                Me.tribalCodeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Top-level record for one organization, as delivered by the asynchronous results call. Every
    ''' collection maps from repeated sibling elements with no wrapper, and a missing collection
    ''' reads as Nothing, not an empty array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class OrganizationDataType
        
        ''' <summary>
        ''' The single description block. Every other member of this type is an array.
        ''' </summary>
        Private organizationDescriptionField As OrganizationDescriptionDataType
        
        Private electronicAddressField() As ElectronicAddressDataType
        
        Private telephonicField() As TelephonicDataType
        
        Private organizationAddressField() As OrganizationAddressDataType
        
        Private projectField() As ProjectDataType
        
        Private monitoringLocationField() As MonitoringLocationDataType
        
        Private biologicalHabitatIndexField() As BiologicalHabitatIndexDataType
        
        ''' <summary>
        ''' Activity entries sit directly in the organization; ActivityGroup holds groupings
        ''' separately.
        ''' </summary>
        Private activityField() As ActivityDataType
        
        Private activityGroupField() As ActivityGroupDataType
        
        Public Property OrganizationDescription() As OrganizationDescriptionDataType
            Get
                Return Me.organizationDescriptionField
            End Get
            Set
                Me.organizationDescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ElectronicAddress")>  _
        Public Property ElectronicAddress() As ElectronicAddressDataType()
            Get
                Return Me.electronicAddressField
            End Get
            Set
                Me.electronicAddressField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Telephonic")>  _
        Public Property Telephonic() As TelephonicDataType()
            Get
                Return Me.telephonicField
            End Get
            Set
                Me.telephonicField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("OrganizationAddress")>  _
        Public Property OrganizationAddress() As OrganizationAddressDataType()
            Get
                Return Me.organizationAddressField
            End Get
            Set
                Me.organizationAddressField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Project")>  _
        Public Property Project() As ProjectDataType()
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("MonitoringLocation")>  _
        Public Property MonitoringLocation() As MonitoringLocationDataType()
            Get
                Return Me.monitoringLocationField
            End Get
            Set
                Me.monitoringLocationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("BiologicalHabitatIndex")>  _
        Public Property BiologicalHabitatIndex() As BiologicalHabitatIndexDataType()
            Get
                Return Me.biologicalHabitatIndexField
            End Get
            Set
                Me.biologicalHabitatIndexField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Activity")>  _
        Public Property Activity() As ActivityDataType()
            Get
                Return Me.activityField
            End Get
            Set
                Me.activityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ActivityGroup")>  _
        Public Property ActivityGroup() As ActivityGroupDataType()
            Get
                Return Me.activityGroupField
            End Get
            Set
                Me.activityGroupField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Event arguments for an asynchronous results call. They hold the raw result array and give
    ''' typed access to it only after checking for failure or cancellation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getResultsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw result array from the base class's completion data. Element 0 holds the returned
        ''' organizations.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these arguments; the error, cancellation
        ''' and user state go to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As OrganizationDataType()
            Get
                ' Throws an InvalidOperationException if the call was cancelled, or a
                ' TargetInvocationException wrapping the error if it failed. Result cannot be read
                ' after an unsuccessful call.
                Me.RaiseExceptionIfNecessary
                ' Casts the first result to an array of organizations. A reply with no
                ' organizations can give Nothing here.
                Return CType(Me.results(0),OrganizationDataType())
            End Get
        End Property
    End Class
    
End Namespace
