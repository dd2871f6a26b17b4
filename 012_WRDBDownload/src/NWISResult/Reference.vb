' Provides a SOAP client for a results web service, along with the request type and one response
' data type it exchanges. A caller fills a getResults object with search filters and passes it to
' NWISQWResultService.getResults or getResultsAsync. The base protocol serializes that object as
' the bare document body of the request and deserializes the reply into an OrganizationDataType
' array. The asynchronous path reports through the getResultsCompleted event and carries the
' caller's user state, so CancelAsync can target one call. The client also records whether it
' turned on default credentials by itself for a localhost endpoint, so that a later Url change
' undoes only that automatic choice.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NWISResult
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NWISQWResultServiceBinding", [Namespace]:="http://usgs.gov/NWISQWResultService")>  _
    Partial Public Class NWISQWResultService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created lazily on the first asynchronous call and then reused, so every getResultsAsync
        ''' call shares one callback delegate.
        ''' </summary>
        Private getResultsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credential choice belongs to the caller, meaning the Url setter must leave
        ''' UseDefaultCredentials alone. False only after the constructor enabled default
        ''' credentials itself for a local endpoint.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes the endpoint from application settings. Assigning through the shadowing Url
        ''' property, rather than the base one, keeps the credential bookkeeping consistent from the
        ''' start.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.WRDBDownload_NWISResult_NWISQWResultService
            ' For a localhost endpoint on port 1024 or above, default credentials are enabled
            ' automatically.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Setting UseDefaultCredentials through the shadowing property has just set the
                ' flag to true, so it is reset here. This marks the credentials as automatic,
                ' which lets a later move to a remote Url clear them. If the order were swapped,
                ' the choice would look caller-made and would survive that move.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that every endpoint change passes through the credential check
        ''' below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are cleared only when all three conditions hold: the current
                ' endpoint is local, they were enabled automatically, and the new endpoint is not
                ' local. For example, moving from a localhost port-8080 endpoint to a remote host
                ' drops them, but the same move keeps them if the caller set
                ' UseDefaultCredentials.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property counts as an explicit caller choice, even one that
        ''' sets the existing value again.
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
        ''' Raised from the callback below when an asynchronous getResults finishes, whether it
        ''' completes, fails or is cancelled.
        ''' </summary>
        Public Event getResultsCompleted As getResultsCompletedEventHandler
        
        ''' <summary>
        ''' Bare, literal document style means the getResults object itself is the SOAP body
        ''' element, with no wrapper element named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getResults(<System.Xml.Serialization.XmlElementAttribute("getResults", [Namespace]:="http://usgs.gov/NWISQWResultService")> ByVal getResults1 As getResults) As <System.Xml.Serialization.XmlArrayItemAttribute("Organization", IsNullable:=false), System.Xml.Serialization.XmlArrayAttribute("WQX", [Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> OrganizationDataType()
            ' Invoke blocks until the reply arrives and raises SOAP or transport errors as
            ' exceptions. Its first result element is the deserialized return value.
            Dim results() As Object = Me.Invoke("getResults", New Object() {getResults1})
            Return CType(results(0),OrganizationDataType())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as user state, so this call cannot be picked out later by CancelAsync
        ''' with a specific state.
        ''' </summary>
        Public Overloads Sub getResultsAsync(ByVal getResults1 As getResults)
            Me.getResultsAsync(getResults1, Nothing)
        End Sub
        
        Public Overloads Sub getResultsAsync(ByVal getResults1 As getResults, ByVal userState As Object)
            If (Me.getResultsOperationCompleted Is Nothing) Then
                Me.getResultsOperationCompleted = AddressOf Me.OngetResultsOperationCompleted
            End If
            ' Returns at once. The reply is delivered later through the shared callback, together
            ' with userState.
            Me.InvokeAsync("getResults", New Object() {getResults1}, Me.getResultsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an asynchronous call started by getResultsAsync finishes. It repackages the
        ''' protocol's completion arguments into the typed event arguments.
        ''' </summary>
        Private Sub OngetResultsOperationCompleted(ByVal arg As Object)
            ' getResultsCompletedEvent is the hidden delegate field behind the event. If nothing
            ' has subscribed it is Nothing, and the completion is dropped without any work.
            If (Not (Me.getResultsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors are not thrown here. They arrive in the event arguments alongside the
                ' results, the cancelled flag and the caller's state.
                RaiseEvent getResultsCompleted(Me, New getResultsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending asynchronous call that was started with the same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an endpoint as local only when it is on a non-privileged port on localhost. For
        ''' example, a localhost endpoint on port 8080 gives true, the same host on default port 80
        ''' gives false, and any other host gives false.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty string count as not local, which avoids building a Uri from
            ' them.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw, and that exception
            ' propagates to the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://usgs.gov/NWISQWResultService"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class getResults
        
        ''' <summary>
        ''' Request filters for getResults. Each array property is written as one repeated XML
        ''' element per entry, and an array left as Nothing produces no element at all.
        ''' </summary>
        Private organizationField() As String
        
        Private bBoxField() As String
        
        ''' <summary>
        ''' Value types cannot be Nothing, so Within, Lat and Long each have a matching Specified
        ''' flag. The XML serializer writes the value only when that flag is true.
        ''' </summary>
        Private withinField As Single
        
        Private withinFieldSpecified As Boolean
        
        ''' <summary>
        ''' Decimal rather than a floating-point type keeps coordinates exactly as entered when they
        ''' are serialized.
        ''' </summary>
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
        ''' The date bounds are sent as plain strings, and this class does not check their format.
        ''' </summary>
        Private startDateLoField As String
        
        Private startDateHiField As String
        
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
        ''' Setting Within alone has no effect on the request. WithinSpecified must also be set to
        ''' True.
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
        ''' XmlIgnore keeps this flag out of the XML. The serializer reads it only to decide whether
        ''' to emit Within.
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
        ''' Brackets are required because Long is a Visual Basic keyword. The XML element name is
        ''' still Long.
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
        
        ''' <summary>
        ''' As with StartDateLo, a value of Nothing leaves this element out of the request.
        ''' </summary>
        Public Property StartDateHi() As String
            Get
                Return Me.startDateHiField
            End Get
            Set
                Me.startDateHiField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class ActivityGroupDataType
        
        ''' <summary>
        ''' Describes a group of activities in the response, which is serialized in a different XML
        ''' namespace from the request type. It holds an identifier, a name, a type code and the
        ''' identifiers of its member activities.
        ''' </summary>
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
        ''' Each member activity identifier appears as its own repeated ActivityIdentifier element,
        ''' not inside a wrapping list element.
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
    
End Namespace
