' Wraps a SOAP station query. A caller fills a getStations request object with filter values and
' passes it to QWStationService.getStations, which blocks, or to getStationsAsync, which raises
' getStationsCompleted. Either way the reply comes back as an array of organization records read
' from a WQX-namespace response. The client class takes its endpoint URL from application settings
' when it is constructed. It keeps a private flag that records whether default credentials were
' chosen by the caller or switched on only because the URL points at localhost; the Url and
' UseDefaultCredentials properties maintain that flag so that moving from a local to a remote
' address drops credentials the caller never asked for. The other classes are XML-serializable
' shapes in which each optional value-typed member has a matching Specified flag that
' XmlSerializer checks when writing and sets when reading.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NwisQwStation
    
    ''' <summary>
    ''' SOAP client for the station operation. Every request goes through the inherited
    ''' SoapHttpClientProtocol, which serializes the arguments as the attributes on each public
    ''' method describe and posts them to Url.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="QWStationServiceBinding", [Namespace]:="http://usgs.gov/QWStationService")>  _
    Public Class QWStationService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for getStationsAsync. It is created on the first async call and
        ''' reused afterwards, so every InvokeAsync on this instance shares one delegate.
        ''' </summary>
        Private getStationsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True when the caller decided UseDefaultCredentials, or when the constructor found a
        ''' non-local URL. False only while credentials were turned on automatically for a local
        ''' URL. The Url setter reads this flag to decide whether those automatic credentials may be
        ''' dropped.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint is assigned through the shadowed Url setter. MyBase.Url has not been
        ''' assigned yet at that point, so the setter's check on the old address finds no local URL
        ''' and leaves credentials alone.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.WRDBWebData_gov_usgs_qwwebservices_QWStationService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must follow the line above. Assigning the shadowed UseDefaultCredentials
                ' sets the flag to True, and resetting it here marks the credentials as automatic
                ' so that a later move to a remote Url can clear them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local URL the current credential setting counts as deliberate, so
                ' later Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows instead of overriding, so the credential bookkeeping runs only when Url is set
        ''' through a reference typed as QWStationService. An assignment through a base-class
        ''' reference reaches MyBase.Url directly and skips the check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so the flag stays False. Going through
                    ' Me.UseDefaultCredentials would mark this automatic change as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property marks credentials as caller-chosen, even one that
        ''' repeats the current value. After that the Url setter never clears them.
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
        ''' Raised from OngetStationsOperationCompleted once a getStationsAsync call finishes. It
        ''' carries that call's result, error, cancellation flag and user state.
        ''' </summary>
        Public Event getStationsCompleted As getStationsCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal with bare parameters, so the request object itself becomes the body
        ''' element getStations in the service namespace. The reply is read as a WQX element whose
        ''' Organization children fill the returned array; a missing child list gives no entries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getStations(<System.Xml.Serialization.XmlElementAttribute("getStations", [Namespace]:="http://usgs.gov/QWStationService")> ByVal getStations1 As getStations) As <System.Xml.Serialization.XmlArrayAttribute("WQX", [Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), System.Xml.Serialization.XmlArrayItemAttribute("Organization", IsNullable:=false)> OrganizationDataType()
            ' Invoke blocks until the reply arrives and throws on a SOAP fault or transport error.
            ' The operation name must equal this method's name, because the framework finds the
            ' serialization metadata by that name.
            Dim results() As Object = Me.Invoke("getStations", New Object() {getStations1})
            Return CType(results(0),OrganizationDataType())
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the user state, so handlers of getStationsCompleted see Nothing
        ''' in UserState.
        ''' </summary>
        Public Overloads Sub getStationsAsync(ByVal getStations1 As getStations)
            Me.getStationsAsync(getStations1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request without blocking. userState is handed back unchanged in the completed
        ''' event args and is the key that CancelAsync uses to find this call.
        ''' </summary>
        Public Overloads Sub getStationsAsync(ByVal getStations1 As getStations, ByVal userState As Object)
            ' The shared callback is created lazily, on the first async call only.
            If (Me.getStationsOperationCompleted Is Nothing) Then
                Me.getStationsOperationCompleted = AddressOf Me.OngetStationsOperationCompleted
            End If
            ' The completion is posted through the synchronization context that is current when
            ' the call starts, so in a UI application the event arrives on that thread.
            Me.InvokeAsync("getStations", New Object() {getStations1}, Me.getStationsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the framework's generic completion arguments into the typed arguments of
        ''' getStationsCompleted.
        ''' </summary>
        Private Sub OngetStationsOperationCompleted(ByVal arg As Object)
            ' getStationsCompletedEvent is the hidden delegate field that VB declares for the
            ' event. When nobody has subscribed, the result and any error are discarded without
            ' notice.
            If (Not (Me.getStationsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStationsCompleted(Me, New getStationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base method only to expose it on this type. It cancels the pending async
        ''' call that was started with the same userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' An address counts as local only when its host is localhost, compared without regard to
        ''' case, and its port is at least 1024.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or an empty string counts as not local instead of failing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes this constructor throw
            ' UriFormatException. The exception leaves through the Url setter or the class
            ' constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Request body for getStations. AnonymousType gives the XML type no name of its own, so it is
    ''' written only as the getStations element named on the proxy method. Set only the filters that
    ''' are wanted, because null arrays and strings produce no element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://usgs.gov/QWStationService")>  _
    Public Class getStations
        
        ''' <summary>
        ''' The array fields carry XmlElement attributes, so each entry becomes its own repeated
        ''' element with no wrapper. An empty array writes nothing, the same as Nothing.
        ''' </summary>
        Private organizationField() As String
        
        Private bBoxField() As String
        
        ''' <summary>
        ''' Value-type filters cannot be Nothing, so each has a companion Specified flag.
        ''' XmlSerializer writes Within, Lat and Long only when that flag is True, and sets the flag
        ''' to True when the element is present on read.
        ''' </summary>
        Private withinField As Single
        
        Private withinFieldSpecified As Boolean
        
        Private latField As Decimal
        
        Private latFieldSpecified As Boolean
        
        Private longField As Decimal
        
        Private longFieldSpecified As Boolean
        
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
        ''' Both start-date bounds travel as plain text, so whatever format the caller supplies is
        ''' sent unchanged. This class does not check that the low bound comes before the high one.
        ''' </summary>
        Private startDateLoField As String
        
        Private startDateHiField As String
        
        ''' <summary>
        ''' Example: Organization = {"A", "B"} serializes as two sibling Organization elements.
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
        
        ''' <summary>
        ''' Assigning Within alone leaves it out of the request; WithinSpecified must also be set to
        ''' True. The same holds for Lat and Long.
        ''' </summary>
        Public Property Within() As Single
            Get
                Return Me.withinField
            End Get
            Set
                Me.withinField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with Within
        ''' through the Specified suffix in its name, so renaming either member breaks that link.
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
        
        ''' <summary>
        ''' The brackets escape the keyword Long so it can serve as a property name; the XML element
        ''' is still called Long.
        ''' </summary>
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
    ''' XML shape in the WQX outbound namespace with three single-valued string elements and a list
    ''' of ActivityIdentifier elements.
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
        
        ''' <summary>
        ''' Written as repeated ActivityIdentifier elements with no wrapper element; an empty
        ''' response list reads back as Nothing.
        ''' </summary>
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
    ''' WQX shape that nests a ReferenceMethodDataType element and two WQXTimeDataType elements. The
    ''' start date is kept as text, while the end date is a typed Date.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class LabSamplePreparationDataType
        
        Private labSamplePreparationMethodField As ReferenceMethodDataType
        
        Private preparationStartDateField As String
        
        Private preparationStartTimeField As WQXTimeDataType
        
        Private preparationEndDateField As Date
        
        Private preparationEndDateFieldSpecified As Boolean
        
        Private preparationEndTimeField As WQXTimeDataType
        
        Private substanceDilutionFactorNumericField As String
        
        Public Property LabSamplePreparationMethod() As ReferenceMethodDataType
            Get
                Return Me.labSamplePreparationMethodField
            End Get
            Set
                Me.labSamplePreparationMethodField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Passed through as received, with no date parsing, unlike PreparationEndDate.
        ''' </summary>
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
        ''' DataType date makes XmlSerializer write and read only the calendar date in yyyy-MM-dd
        ''' form, dropping any time of day held in the Date value. The element appears only when
        ''' PreparationEndDateSpecified is True.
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
        ''' Set by the serializer when PreparationEndDate was present in the response. While it is
        ''' False, PreparationEndDate holds Date's default value and is not a real date.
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
        
        ''' <summary>
        ''' Kept as text, so the value is not parsed or rounded during deserialization.
        ''' </summary>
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
    ''' WQX shape with five optional string elements, used as the type of
    ''' LabSamplePreparationDataType.LabSamplePreparationMethod.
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
End Namespace
