' SOAP client for the getStations operation. NWISQWStationService sends a getStations request
' object and turns the reply's WQX element into an array of OrganizationDataType records. It can
' do this synchronously through getStations, or asynchronously through getStationsAsync, which
' finishes by raising getStationsCompleted. Url and UseDefaultCredentials shadow the base members
' to track whether a caller chose the credential setting. This lets a move away from a localhost
' endpoint undo default credentials that the constructor switched on by itself. The getStations
' class is the request body, and ActivityGroupDataType is a WQX-namespace data class.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace NWISStation
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NWISQWStationServiceBinding", [Namespace]:="http://usgs.gov/NWISQWStationService")>  _
    Public Class NWISQWStationService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first asynchronous call and reused afterwards; InvokeAsync calls it back
        ''' when each request completes.
        ''' </summary>
        Private getStationsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credential setting counts as the caller's choice. The constructor sets it
        ''' for non-local URLs, and the UseDefaultCredentials setter sets it on any assignment. Only
        ''' the Url setter reads it.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings, so every new instance starts at that
            ' address until Url is changed.
            Me.Url = My.MySettings.Default.WRDBDownload_NWISStations_NWISQWStationService
            ' For a localhost URL with a port of 1024 or higher, default credentials are switched
            ' on and marked as not explicit, so a later Url change may undo them. Any other URL is
            ' marked explicit, so later Url changes never touch credentials.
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
                ' Clears default credentials only when all three conditions hold: the current URL
                ' is local, the credentials were set automatically, and the new URL is not local.
                ' For example, after constructing with a localhost URL on port 8080, setting a
                ' remote URL turns credentials off, while a localhost URL on port 9090 leaves them
                ' on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes through MyBase so the explicit flag stays False; the shadowing setter
                    ' would mark the change as the caller's.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The assignment comes after the check because the check must read the old URL
                ' from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment counts as explicit, even one that sets the same value. From then
                ' on, the Url setter never resets credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event getStationsCompleted As getStationsCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getStations(<System.Xml.Serialization.XmlElementAttribute("getStations", [Namespace]:="http://usgs.gov/NWISQWStationService")> ByVal getStations1 As getStations) As <System.Xml.Serialization.XmlArrayAttribute("WQX", [Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), System.Xml.Serialization.XmlArrayItemAttribute("Organization", IsNullable:=false)> OrganizationDataType()
            ' Invoke serializes the request, sends it and returns the reply values, with the
            ' return value in slot 0. The Bare parameter style makes getStations1 itself the
            ' getStations body element. A failed call surfaces here as an exception.
            Dim results() As Object = Me.Invoke("getStations", New Object() {getStations1})
            ' The XmlArray attributes on the return type mean the reply holds one WQX element
            ' whose Organization children become the array items. IsNullable False means a nil
            ' Organization item is not expected.
            Return CType(results(0),OrganizationDataType())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getStationsAsync(ByVal getStations1 As getStations)
            ' Convenience overload that passes no user state, so the completion handler receives
            ' Nothing as UserState.
            Me.getStationsAsync(getStations1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getStationsAsync(ByVal getStations1 As getStations, ByVal userState As Object)
            ' Created lazily so that all asynchronous calls on this instance share one callback
            ' delegate.
            If (Me.getStationsOperationCompleted Is Nothing) Then
                Me.getStationsOperationCompleted = AddressOf Me.OngetStationsOperationCompleted
            End If
            ' Returns at once; the reply or error arrives later through
            ' OngetStationsOperationCompleted.
            Me.InvokeAsync("getStations", New Object() {getStations1}, Me.getStationsOperationCompleted, userState)
        End Sub
        
        Private Sub OngetStationsOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completed reply is discarded, including any error it
            ' carries.
            If (Not (Me.getStationsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the raw results, error, cancellation flag and user state on to the event
                ' arguments without inspecting them.
                RaiseEvent getStationsCompleted(Me, New getStationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call that was started with the same userState
            ' object.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL counts as not local and returns before any parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws on relative or malformed text, so a bad URL makes the constructor or
            ' the Url setter throw.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Compares only the host text, ignoring case, and the port. A localhost URL on port
            ' 8080 gives True, one on port 80 gives False, and a numeric loopback address gives
            ' False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://usgs.gov/NWISQWStationService")>  _
    Public Class getStations
        
        ''' <summary>
        ''' The getStations request body. Each String() property goes out as repeated elements named
        ''' by its XmlElement attribute, and an array left as Nothing sends no elements for that
        ''' filter. Each of the three numeric filters is sent only when its Specified flag is True.
        ''' </summary>
        Private organizationField() As String
        
        Private bBoxField() As String
        
        ''' <summary>
        ''' A Single defaults to zero, so Within is sent only after WithinSpecified is set to True;
        ''' assigning Within alone sends nothing.
        ''' </summary>
        Private withinField As Single
        
        Private withinFieldSpecified As Boolean
        
        ''' <summary>
        ''' Lat and Long are Decimal values, each paired with its own Specified flag; set both flags
        ''' to send a point.
        ''' </summary>
        Private latField As Decimal
        
        Private latFieldSpecified As Boolean
        
        ''' <summary>
        ''' The property is written [Long] because Long is a Visual Basic keyword; the element sent
        ''' is still named Long.
        ''' </summary>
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
        ''' Both start-date bounds are plain strings sent as given, with no format or order check
        ''' here. A bound left as Nothing is not sent.
        ''' </summary>
        Private startDateLoField As String
        
        Private startDateHiField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Organization")>  _
        Public Property Organization() As String()
            Get
                Return Me.organizationField
            End Get
            Set
                Me.organizationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("BBox")>  _
        Public Property BBox() As String()
            Get
                Return Me.bBoxField
            End Get
            Set
                Me.bBoxField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Within() As Single
            Get
                Return Me.withinField
            End Get
            Set
                Me.withinField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property WithinSpecified() As Boolean
            Get
                Return Me.withinFieldSpecified
            End Get
            Set
                Me.withinFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Lat() As Decimal
            Get
                Return Me.latField
            End Get
            Set
                Me.latField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property LatSpecified() As Boolean
            Get
                Return Me.latFieldSpecified
            End Get
            Set
                Me.latFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [Long]() As Decimal
            Get
                Return Me.longField
            End Get
            Set
                Me.longField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property LongSpecified() As Boolean
            Get
                Return Me.longFieldSpecified
            End Get
            Set
                Me.longFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Statecode")>  _
        Public Property Statecode() As String()
            Get
                Return Me.statecodeField
            End Get
            Set
                Me.statecodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Countycode")>  _
        Public Property Countycode() As String()
            Get
                Return Me.countycodeField
            End Get
            Set
                Me.countycodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("SiteType")>  _
        Public Property SiteType() As String()
            Get
                Return Me.siteTypeField
            End Get
            Set
                Me.siteTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Siteid")>  _
        Public Property Siteid() As String()
            Get
                Return Me.siteidField
            End Get
            Set
                Me.siteidField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Huc")>  _
        Public Property Huc() As String()
            Get
                Return Me.hucField
            End Get
            Set
                Me.hucField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("SampleMedia")>  _
        Public Property SampleMedia() As String()
            Get
                Return Me.sampleMediaField
            End Get
            Set
                Me.sampleMediaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CharacteristicType")>  _
        Public Property CharacteristicType() As String()
            Get
                Return Me.characteristicTypeField
            End Get
            Set
                Me.characteristicTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CharacteristicName")>  _
        Public Property CharacteristicName() As String()
            Get
                Return Me.characteristicNameField
            End Get
            Set
                Me.characteristicNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("PCode")>  _
        Public Property PCode() As String()
            Get
                Return Me.pCodeField
            End Get
            Set
                Me.pCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ActivityId")>  _
        Public Property ActivityId() As String()
            Get
                Return Me.activityIdField
            End Get
            Set
                Me.activityIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StartDateLo() As String
            Get
                Return Me.startDateLoField
            End Get
            Set
                Me.startDateLoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StartDateHi() As String
            Get
                Return Me.startDateHiField
            End Get
            Set
                Me.startDateHiField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class ActivityGroupDataType
        
        ''' <summary>
        ''' ActivityGroupDataType names a group and lists its member activities only by identifier
        ''' strings, so any link to actual activity records is a text match made by callers.
        ''' </summary>
        Private activityGroupIdentifierField As String
        
        Private activityGroupNameField As String
        
        Private activityGroupTypeCodeField As String
        
        ''' <summary>
        ''' Written as repeated ActivityIdentifier elements directly under the group. May be Nothing
        ''' when the group lists none.
        ''' </summary>
        Private activityIdentifierField() As String
        
        '''<remarks/>
        Public Property ActivityGroupIdentifier() As String
            Get
                Return Me.activityGroupIdentifierField
            End Get
            Set
                Me.activityGroupIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ActivityGroupName() As String
            Get
                Return Me.activityGroupNameField
            End Get
            Set
                Me.activityGroupNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ActivityGroupTypeCode() As String
            Get
                Return Me.activityGroupTypeCodeField
            End Get
            Set
                Me.activityGroupTypeCodeField = value
            End Set
        End Property
        
        '''<remarks/>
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
