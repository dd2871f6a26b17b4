' Calls the QWResultService SOAP operation getResults, sending a getResults filter object and
' receiving an array of OrganizationDataType records, either as a blocking call or through an
' event-based asynchronous pair. QWResultService reads its endpoint from application settings when
' it is built. It also keeps a flag that records whether the caller has chosen the credential
' setting, so that moving the endpoint off a local host can drop default credentials that were
' turned on automatically. The getResults class is the request body, and the remaining classes are
' parts of the response that the XML serializer fills in. Optional value-type members are sent or
' read only together with their matching Specified flag.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NwisQwResult
    
    ''' <summary>
    ''' Client proxy for the service binding. Each instance holds one endpoint URL and one
    ''' credential setting. Blocking and asynchronous calls both go through the
    ''' SoapHttpClientProtocol base, which serializes the request and deserializes the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="QWResultServiceBinding", [Namespace]:="http://usgs.gov/QWResultService")>  _
    Public Class QWResultService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Delegate handed to InvokeAsync. It is created on the first asynchronous call and reused
        ''' afterwards, so every asynchronous call on this instance completes through
        ''' OngetResultsOperationCompleted.
        ''' </summary>
        Private getResultsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes True once a caller assigns UseDefaultCredentials, or when the constructor finds
        ''' a URL that is not local. While it is False, the Url setter may switch default
        ''' credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from the settings entry and then applies the local-host rule. A local
        ''' URL turns default credentials on without marking that choice as explicit. Any other URL
        ''' marks the choice as already made, so later Url changes leave credentials alone.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowing setter below rather than the base
            ' property directly.
            Me.Url = My.MySettings.Default.WRDBWebData_gov_usgs_qwwebservices_QWResultService
            ' The test runs on the URL just stored, so it decides the initial credential state.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowing property, which also marks the choice as
                ' explicit. The next line must therefore reset the flag to False, so the setting
                ' stays recorded as automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' No local host was found, so the default credential setting is fixed as chosen
                ' and the Url setter will never change it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that leaving a local endpoint can undo the automatic credential
        ''' choice. Example: the proxy is built with a localhost URL on port 8080, which turns
        ''' credentials on and leaves the flag False. It is then set to a remote host. The condition
        ''' holds, and default credentials are turned off before the new URL is stored.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests are required: the old URL must be local, the credential setting
                ' must still be automatic, and the new URL must not be local. A change from one
                ' local URL to another keeps credentials as they are.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so that the shadowing UseDefaultCredentials setter
                    ' does not mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the check above, because the check reads the previous URL from
                ' MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment by a caller, True or False, is recorded
        ''' as explicit and survives later Url changes.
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
        ''' Raised when getResultsAsync finishes, and only if at least one handler is attached at
        ''' that moment.
        ''' </summary>
        Public Event getResultsCompleted As getResultsCompletedEventHandler
        
        ''' <summary>
        ''' Bare, literal document style: the getResults argument itself becomes the SOAP body
        ''' element. The reply is read as a WQX array whose Organization items become the elements
        ''' of the returned array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getResults(<System.Xml.Serialization.XmlElementAttribute("getResults", [Namespace]:="http://usgs.gov/QWResultService")> ByVal getResults1 As getResults) As <System.Xml.Serialization.XmlArrayAttribute("WQX", [Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), System.Xml.Serialization.XmlArrayItemAttribute("Organization", IsNullable:=false)> OrganizationDataType()
            ' Invoke sends the request and blocks until the reply arrives. SOAP faults and
            ' transport errors surface as exceptions from this call. The single return value sits
            ' at element zero of the array.
            Dim results() As Object = Me.Invoke("getResults", New Object() {getResults1})
            Return CType(results(0),OrganizationDataType())
        End Function
        
        Public Overloads Sub getResultsAsync(ByVal getResults1 As getResults)
            ' Starts the call with no user state, so completion handlers see Nothing in UserState.
            Me.getResultsAsync(getResults1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns as soon as the request is started; the result arrives later through
        ''' getResultsCompleted. userState tags the call so that handlers and CancelAsync can tell
        ''' concurrent calls apart.
        ''' </summary>
        Public Overloads Sub getResultsAsync(ByVal getResults1 As getResults, ByVal userState As Object)
            ' The delegate is built once per instance and reused for all later asynchronous calls.
            If (Me.getResultsOperationCompleted Is Nothing) Then
                Me.getResultsOperationCompleted = AddressOf Me.OngetResultsOperationCompleted
            End If
            ' The same operation name and argument array as the blocking call, so the request on
            ' the wire is identical.
            Me.InvokeAsync("getResults", New Object() {getResults1}, Me.getResultsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the base class finishes an asynchronous call. arg is the base class's
        ''' InvokeCompletedEventArgs, and its Results, Error, Cancelled and UserState values are
        ''' passed on to the event arguments.
        ''' </summary>
        Private Sub OngetResultsOperationCompleted(ByVal arg As Object)
            ' getResultsCompletedEvent is the hidden backing delegate of the event. It is Nothing
            ' when no handler is attached, and in that case the outcome is dropped without notice.
            If (Not (Me.getResultsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results still holds the raw object array here; the cast to
                ' OrganizationDataType() is left to the event arguments.
                RaiseEvent getResultsCompleted(Me, New getResultsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes the token straight to the base class, which cancels the pending call that was
        ''' started with the same userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local only when its host is localhost in any letter case and its port is
        ''' 1024 or higher. Examples: a localhost URL on port 8080 gives True; the same host on port
        ''' 80 gives False, as does any other host on any port.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            ' Nothing, or the String.Empty instance itself, returns False before reaching the Uri
            ' constructor, which would throw on them.
            If ((serviceUrl Is Nothing)  _
                        OrElse (serviceUrl Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes this constructor throw UriFormatException. That
            ' exception propagates out of the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Request body for getResults. AnonymousType means the class has no named schema type and is
    ''' written under the element name given on the getResults parameter. Each array property
    ''' becomes zero or more repeated elements with no wrapper, and a property left as Nothing sends
    ''' no element for that filter.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://usgs.gov/QWResultService")>  _
    Public Class getResults
        
        ''' <summary>
        ''' Each string in the array is sent as its own Organization element. Sending several values
        ''' is how more than one organization is requested.
        ''' </summary>
        Private organizationField() As String
        
        ''' <summary>
        ''' Sent as repeated BBox elements in array order. The strings are passed through unchanged,
        ''' so the caller supplies their layout.
        ''' </summary>
        Private bBoxField() As String
        
        ''' <summary>
        ''' Sent only when WithinSpecified is True. A Single cannot be Nothing, so the flag is the
        ''' only way to mark it as absent.
        ''' </summary>
        Private withinField As Single
        
        ''' <summary>
        ''' Companion flag that the XML serializer reads by name. Setting Within alone does not send
        ''' it.
        ''' </summary>
        Private withinFieldSpecified As Boolean
        
        ''' <summary>
        ''' Example: setting Lat to 38.5 while LatSpecified stays False produces no Lat element.
        ''' Both must be set for the value to be sent.
        ''' </summary>
        Private latField As Decimal
        
        Private latFieldSpecified As Boolean
        
        ''' <summary>
        ''' Follows the same Specified rule as Lat. The property below is written [Long] in brackets
        ''' because Long is a Visual Basic keyword.
        ''' </summary>
        Private longField As Decimal
        
        Private longFieldSpecified As Boolean
        
        ''' <summary>
        ''' From here on, each filter is a string array sent as repeated elements named after the
        ''' property. The codes are not checked locally.
        ''' </summary>
        Private statecodeField() As String
        
        Private countycodeField() As String
        
        Private siteTypeField() As String
        
        Private siteidField() As String
        
        Private hucField() As String
        
        Private sampleMediaField() As String
        
        Private characteristicTypeField() As String
        
        Private characteristicNameField() As String
        
        Private pCodeField() As String
        
        Private activityIdField() As String
        
        ''' <summary>
        ''' Kept as text and sent unchanged, so the caller must supply the date format the service
        ''' accepts. Nothing omits the bound.
        ''' </summary>
        Private startDateLoField As String
        
        Private startDateHiField As String
        
        ''' <summary>
        ''' XmlElement with an explicit name, rather than the default array handling, removes the
        ''' wrapper element around the items.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Organization")>  _
        Public Property Organization() As String()
            Get
                Return Me.organizationField
            End Get
            Set
                Me.organizationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("BBox")>  _
        Public Property BBox() As String()
            Get
                Return Me.bBoxField
            End Get
            Set
                Me.bBoxField = value
            End Set
        End Property
        
        Public Property Within() As Single
            Get
                Return Me.withinField
            End Get
            Set
                Me.withinField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still consults it
        ''' to decide whether Within is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property WithinSpecified() As Boolean
            Get
                Return Me.withinFieldSpecified
            End Get
            Set
                Me.withinFieldSpecified = value
            End Set
        End Property
        
        Public Property Lat() As Decimal
            Get
                Return Me.latField
            End Get
            Set
                Me.latField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property LatSpecified() As Boolean
            Get
                Return Me.latFieldSpecified
            End Get
            Set
                Me.latFieldSpecified = value
            End Set
        End Property
        
        Public Property [Long]() As Decimal
            Get
                Return Me.longField
            End Get
            Set
                Me.longField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property LongSpecified() As Boolean
            Get
                Return Me.longFieldSpecified
            End Get
            Set
                Me.longFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Statecode")>  _
        Public Property Statecode() As String()
            Get
                Return Me.statecodeField
            End Get
            Set
                Me.statecodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Countycode")>  _
        Public Property Countycode() As String()
            Get
                Return Me.countycodeField
            End Get
            Set
                Me.countycodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("SiteType")>  _
        Public Property SiteType() As String()
            Get
                Return Me.siteTypeField
            End Get
            Set
                Me.siteTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Siteid")>  _
        Public Property Siteid() As String()
            Get
                Return Me.siteidField
            End Get
            Set
                Me.siteidField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Huc")>  _
        Public Property Huc() As String()
            Get
                Return Me.hucField
            End Get
            Set
                Me.hucField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("SampleMedia")>  _
        Public Property SampleMedia() As String()
            Get
                Return Me.sampleMediaField
            End Get
            Set
                Me.sampleMediaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("CharacteristicType")>  _
        Public Property CharacteristicType() As String()
            Get
                Return Me.characteristicTypeField
            End Get
            Set
                Me.characteristicTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("CharacteristicName")>  _
        Public Property CharacteristicName() As String()
            Get
                Return Me.characteristicNameField
            End Get
            Set
                Me.characteristicNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("PCode")>  _
        Public Property PCode() As String()
            Get
                Return Me.pCodeField
            End Get
            Set
                Me.pCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ActivityId")>  _
        Public Property ActivityId() As String()
            Get
                Return Me.activityIdField
            End Get
            Set
                Me.activityIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike Lat and Long, these reference-typed bounds need no Specified flag; Nothing alone
        ''' leaves them out.
        ''' </summary>
        Public Property StartDateLo() As String
            Get
                Return Me.startDateLoField
            End Get
            Set
                Me.startDateLoField = value
            End Set
        End Property
        
        Public Property StartDateHi() As String
            Get
                Return Me.startDateHiField
            End Get
            Set
                Me.startDateHiField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups activities under an identifier, a name and a type code. ActivityIdentifier lists the
    ''' member activities as repeated elements, so it can be Nothing when the group element contains
    ''' none.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class ActivityGroupDataType
        
        Private activityGroupIdentifierField As String
        
        Private activityGroupNameField As String
        
        Private activityGroupTypeCodeField As String
        
        ''' <summary>
        ''' Holds the identifiers only, not the activity records themselves, so matching them to
        ''' activities is up to the caller.
        ''' </summary>
        Private activityIdentifierField() As String
        
        Public Property ActivityGroupIdentifier() As String
            Get
                Return Me.activityGroupIdentifierField
            End Get
            Set
                Me.activityGroupIdentifierField = value
            End Set
        End Property
        
        Public Property ActivityGroupName() As String
            Get
                Return Me.activityGroupNameField
            End Get
            Set
                Me.activityGroupNameField = value
            End Set
        End Property
        
        Public Property ActivityGroupTypeCode() As String
            Get
                Return Me.activityGroupTypeCodeField
            End Get
            Set
                Me.activityGroupTypeCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ActivityIdentifier")>  _
        Public Property ActivityIdentifier() As String()
            Get
                Return Me.activityIdentifierField
            End Get
            Set
                Me.activityIdentifierField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one lab preparation step. The start date is kept as raw text while the end date is
    ''' a typed Date. The start date must therefore be parsed by the caller, whereas the serializer
    ''' parses the end date.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class LabSamplePreparationDataType
        
        ''' <summary>
        ''' Nested object that stays Nothing when the response has no such element; nested objects
        ''' carry no Specified flag.
        ''' </summary>
        Private labSamplePreparationMethodField As ReferenceMethodDataType
        
        Private preparationStartDateField As String
        
        ''' <summary>
        ''' Start and end times use WQXTimeDataType, which keeps the time-zone code apart from the
        ''' time value.
        ''' </summary>
        Private preparationStartTimeField As WQXTimeDataType
        
        Private preparationEndDateField As Date
        
        Private preparationEndDateFieldSpecified As Boolean
        
        Private preparationEndTimeField As WQXTimeDataType
        
        ''' <summary>
        ''' The numeric factor is kept as a string, so no parsing happens during deserialization and
        ''' the number's exact text from the response is preserved.
        ''' </summary>
        Private substanceDilutionFactorNumericField As String
        
        Public Property LabSamplePreparationMethod() As ReferenceMethodDataType
            Get
                Return Me.labSamplePreparationMethodField
            End Get
            Set
                Me.labSamplePreparationMethodField = value
            End Set
        End Property
        
        Public Property PreparationStartDate() As String
            Get
                Return Me.preparationStartDateField
            End Get
            Set
                Me.preparationStartDateField = value
            End Set
        End Property
        
        Public Property PreparationStartTime() As WQXTimeDataType
            Get
                Return Me.preparationStartTimeField
            End Get
            Set
                Me.preparationStartTimeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType date makes the serializer write and read only the calendar date, so any
        ''' time-of-day part of the value is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property PreparationEndDate() As Date
            Get
                Return Me.preparationEndDateField
            End Get
            Set
                Me.preparationEndDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' True only when the end date element was present, or when the caller set it. Without it,
        ''' PreparationEndDate keeps the Date default, which means nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property PreparationEndDateSpecified() As Boolean
            Get
                Return Me.preparationEndDateFieldSpecified
            End Get
            Set
                Me.preparationEndDateFieldSpecified = value
            End Set
        End Property
        
        Public Property PreparationEndTime() As WQXTimeDataType
            Get
                Return Me.preparationEndTimeField
            End Get
            Set
                Me.preparationEndTimeField = value
            End Set
        End Property
        
        Public Property SubstanceDilutionFactorNumeric() As String
            Get
                Return Me.substanceDilutionFactorNumericField
            End Get
            Set
                Me.substanceDilutionFactorNumericField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifies a method by identifier plus context, with an optional name, qualifier type and
    ''' description. Every member is plain text, and any of them may be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class ReferenceMethodDataType
        
        Private methodIdentifierField As String
        
        Private methodIdentifierContextField As String
        
        Private methodNameField As String
        
        Private methodQualifierTypeNameField As String
        
        Private methodDescriptionTextField As String
        
        Public Property MethodIdentifier() As String
            Get
                Return Me.methodIdentifierField
            End Get
            Set
                Me.methodIdentifierField = value
            End Set
        End Property
        
        Public Property MethodIdentifierContext() As String
            Get
                Return Me.methodIdentifierContextField
            End Get
            Set
                Me.methodIdentifierContextField = value
            End Set
        End Property
        
        Public Property MethodName() As String
            Get
                Return Me.methodNameField
            End Get
            Set
                Me.methodNameField = value
            End Set
        End Property
        
        Public Property MethodQualifierTypeName() As String
            Get
                Return Me.methodQualifierTypeNameField
            End Get
            Set
                Me.methodQualifierTypeNameField = value
            End Set
        End Property
        
        Public Property MethodDescriptionText() As String
            Get
                Return Me.methodDescriptionTextField
            End Get
            Set
                Me.methodDescriptionTextField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A time of day with a separate time-zone code. The zone is a plain string and is never
    ''' applied to Time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class WQXTimeDataType
        
        ''' <summary>
        ''' A value-type Date with no Specified flag, so it is always written, even when never set.
        ''' </summary>
        Private timeField As Date
        
        ''' <summary>
        ''' Stays Nothing when the response gives no zone, leaving Time without any zone.
        ''' </summary>
        Private timeZoneCodeField As String
        
        ''' <summary>
        ''' DataType time makes the serializer write only the time-of-day part of the Date, so any
        ''' date part set here is not sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="time")>  _
        Public Property Time() As Date
            Get
                Return Me.timeField
            End Get
            Set
                Me.timeField = value
            End Set
        End Property
        
        Public Property TimeZoneCode() As String
            Get
                Return Me.timeZoneCodeField
            End Get
            Set
                Me.timeZoneCodeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a limit type name with its measured value and unit, letting one result carry several
    ''' limits of different types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class DetectionQuantitationLimitDataType
        
        Private detectionQuantitationLimitTypeNameField As String
        
        ''' <summary>
        ''' Can be Nothing when only the type name is present in the response.
        ''' </summary>
        Private detectionQuantitationLimitMeasureField As MeasureCompactDataType
        
        Public Property DetectionQuantitationLimitTypeName() As String
            Get
                Return Me.detectionQuantitationLimitTypeNameField
            End Get
            Set
                Me.detectionQuantitationLimitTypeNameField = value
            End Set
        End Property
        
        Public Property DetectionQuantitationLimitMeasure() As MeasureCompactDataType
            Get
                Return Me.detectionQuantitationLimitMeasureField
            End Get
            Set
                Me.detectionQuantitationLimitMeasureField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A value and its unit code, both kept as text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class MeasureCompactDataType
        
        ''' <summary>
        ''' Text, not a number: callers must parse it and handle values that are not numeric.
        ''' </summary>
        Private measureValueField As String
        
        Private measureUnitCodeField As String
        
        ''' <summary>
        ''' No conversion happens in either direction; whatever string is set is written as is.
        ''' </summary>
        Public Property MeasureValue() As String
            Get
                Return Me.measureValueField
            End Get
            Set
                Me.measureValueField = value
            End Set
        End Property
        
        Public Property MeasureUnitCode() As String
            Get
                Return Me.measureUnitCodeField
            End Get
            Set
                Me.measureUnitCodeField = value
            End Set
        End Property
    End Class
    
End Namespace
