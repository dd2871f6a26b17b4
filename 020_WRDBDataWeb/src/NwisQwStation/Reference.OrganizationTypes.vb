' Defines the organization-level records of the WQX response as XML-serializable classes, together
' with the event arguments that hand an asynchronous getStations result to its handler.
' OrganizationDataType is the root of each record. It holds one description plus arrays of
' electronic addresses, telephones, postal addresses, projects, monitoring locations, habitat
' indexes, activities and activity groups, each read from repeated child elements. The smaller
' classes hold text fields and apply no parsing or checks. getStationsCompletedEventArgs keeps the
' raw result array and converts element zero to OrganizationDataType() only when Result is read,
' after rethrowing any error or cancellation.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NwisQwStation
    
    ''' <summary>
    ''' One project's identity, description and approval details, with attached binary objects and
    ''' per-location weightings held as repeated elements. Either array can be Nothing when the
    ''' response has none.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class ProjectDataType
        
        ''' <summary>
        ''' Plain text, like the other string members here. An absent element leaves it Nothing, not
        ''' an empty string.
        ''' </summary>
        Private projectIdentifierField As String
        
        Private projectNameField As String
        
        Private projectDescriptionTextField As String
        
        Private samplingDesignTypeCodeField As String
        
        ''' <summary>
        ''' A Boolean cannot be Nothing, so False here is ambiguous on its own. It means an explicit
        ''' False only when QAPPApprovedIndicatorSpecified is True.
        ''' </summary>
        Private qAPPApprovedIndicatorField As Boolean
        
        ''' <summary>
        ''' The serializer sets this when the element is present in the response. Code that builds a
        ''' project to send must set it itself, or the indicator is left out.
        ''' </summary>
        Private qAPPApprovedIndicatorFieldSpecified As Boolean
        
        Private qAPPApprovalAgencyNameField As String
        
        ''' <summary>
        ''' Filled from repeated AttachedBinaryObject elements with no wrapper element.
        ''' </summary>
        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType
        
        ''' <summary>
        ''' Each weighting is a separate element, so a project can weight many locations.
        ''' </summary>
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
        
        ''' <summary>
        ''' Read together with QAPPApprovedIndicatorSpecified; on its own it cannot tell a missing
        ''' indicator from False.
        ''' </summary>
        Public Property QAPPApprovedIndicator() As Boolean
            Get
                Return Me.qAPPApprovedIndicatorField
            End Get
            Set
                Me.qAPPApprovedIndicatorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept out of the XML by XmlIgnore and used only as the presence marker for the indicator.
        ''' </summary>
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
        ''' An explicit element name without a wrapper means the items sit directly inside the
        ''' project element.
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
        ''' Follows the same layout as AttachedBinaryObject: direct repeated children, or Nothing if
        ''' there are none.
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
    ''' One address of an organization. Several addresses can appear in
    ''' OrganizationDataType.OrganizationAddress, each with its own AddressTypeName. Every part,
    ''' codes included, is kept as the text from the response.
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
        
        ''' <summary>
        ''' State, postal, country and county codes are strings, so leading zeros and any letters
        ''' survive unchanged.
        ''' </summary>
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
    ''' Number, type name and extension are separate strings, so no formatting or validation is
    ''' applied.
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
    ''' Pairs an address string with its type name; neither is checked.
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
    ''' The organization's identifier, formal name, description text and TribalCode, each Nothing
    ''' when its element is absent.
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
    ''' Root record returned by getResults as one array item per organization. Only
    ''' OrganizationDescription is a single object. Every other member is an array filled from
    ''' repeated child elements of the same name, with no wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class OrganizationDataType
        
        ''' <summary>
        ''' A single nested object that stays Nothing if the response omits it, so check it before
        ''' reading its members.
        ''' </summary>
        Private organizationDescriptionField As OrganizationDescriptionDataType
        
        ''' <summary>
        ''' Like every array below, this can be Nothing when the response holds no such element, so
        ''' callers should check before iterating.
        ''' </summary>
        Private electronicAddressField() As ElectronicAddressDataType
        
        Private telephonicField() As TelephonicDataType
        
        Private organizationAddressField() As OrganizationAddressDataType
        
        Private projectField() As ProjectDataType
        
        Private monitoringLocationField() As MonitoringLocationDataType
        
        Private biologicalHabitatIndexField() As BiologicalHabitatIndexDataType
        
        Private activityField() As ActivityDataType
        
        Private activityGroupField() As ActivityGroupDataType
        
        ''' <summary>
        ''' Read this first to identify the organization before walking its arrays.
        ''' </summary>
        Public Property OrganizationDescription() As OrganizationDescriptionDataType
            Get
                Return Me.organizationDescriptionField
            End Get
            Set
                Me.organizationDescriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement with the singular name maps each ElectronicAddress child straight into the
        ''' array.
        ''' </summary>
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
        
        ''' <summary>
        ''' Each MonitoringLocation child becomes one array item, in the order the elements appear
        ''' in the response.
        ''' </summary>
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
        
        ''' <summary>
        ''' Activities sit at organization level, not inside monitoring locations.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Activity")>  _
        Public Property Activity() As ActivityDataType()
            Get
                Return Me.activityField
            End Get
            Set
                Me.activityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Groups listed here refer to activities by identifier only.
        ''' </summary>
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
    ''' Carries the outcome of an asynchronous getStations call to its completion handler. The base
    ''' class holds the error, cancellation flag and user state, and this class adds the reply
    ''' array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStationsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw return values of the call; element zero is the organization array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Declared Friend, so only code in this assembly builds these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no cast yet, so the constructor itself cannot fail on the
            ' reply's type.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result first calls RaiseExceptionIfNecessary. That throws
        ''' InvalidOperationException if the call was cancelled, and TargetInvocationException
        ''' wrapping Error if the call failed. Only a successful call reaches the cast of element
        ''' zero.
        ''' </summary>
        Public ReadOnly Property Result() As OrganizationDataType()
            Get
                ' Must come before the cast, so that a failed or cancelled call reports its real
                ' cause rather than a failed index or cast on the result array.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),OrganizationDataType())
            End Get
        End Property
    End Class
End Namespace
