' Defines the data classes that XmlSerializer fills from, and writes back to, the station records
' of the getStations web service call, plus the event arguments that carry that call's result back
' when it completes asynchronously. OrganizationDataType is the root of each returned record: it
' holds one description object and arrays of addresses, telephone entries, projects, monitoring
' locations and further records, and the location and project classes nest identity, weighting and
' attachment objects in turn. Every class is a plain holder of fields behind get/set properties,
' and no setter validates anything, so any value or Nothing can be stored. Optional value-type
' elements come with a paired Specified flag that must be True before the value is written.
' getStationsCompletedEventArgs.Result hands out the first entry of its results array as
' OrganizationDataType() once it has checked for an error or a cancellation.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NWISStation
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class MonitoringLocationIdentityDataType
        
        ''' <summary>
        ''' Each instance describes the identity of one monitoring location. All string members are
        ''' stored exactly as set or read, with no trimming, length or format check. An unset string
        ''' is Nothing, and the serializer leaves that element out.
        ''' ProjectMonitoringLocationWeightingDataType has a property of the same name, but nothing
        ''' in these classes ties the two together, so any match must be made by comparing the
        ''' strings.
        ''' </summary>
        Private monitoringLocationIdentifierField As String
        
        Private monitoringLocationNameField As String
        
        Private monitoringLocationTypeNameField As String
        
        Private monitoringLocationDescriptionTextField As String
        
        ''' <summary>
        ''' The basin codes are held as text rather than numbers, so a code with leading zeros keeps
        ''' them through a round trip; nothing checks that the eight-digit or twelve-digit lengths
        ''' are met.
        ''' </summary>
        Private hUCEightDigitCodeField As String
        
        Private hUCTwelveDigitCodeField As String
        
        ''' <summary>
        ''' A Boolean defaults to False, so this field alone cannot show whether the element said
        ''' false or was absent; the Specified flag below records which.
        ''' </summary>
        Private tribalLandIndicatorField As Boolean
        
        ''' <summary>
        ''' Paired with TribalLandIndicator by the XmlSerializer naming rule: the serializer sets it
        ''' True when it reads the element, and writes the element only while it is True. For
        ''' example, indicator True with this flag False writes nothing, while both True writes the
        ''' element with the value true.
        ''' </summary>
        Private tribalLandIndicatorFieldSpecified As Boolean
        
        Private tribalLandNameField As String
        
        ''' <summary>
        ''' Holds Nothing until it is assigned or filled by the serializer, so readers should handle
        ''' Nothing as well as a zero-length array before looping over it.
        ''' </summary>
        Private alternateMonitoringLocationIdentityField() As AlternateMonitoringLocationIdentityDataType
        
        ''' <summary>
        ''' Both drainage measures are optional objects, and a Nothing value is simply omitted when
        ''' written. They are independent, and no rule here relates one to the other.
        ''' </summary>
        Private drainageAreaMeasureField As MeasureCompactDataType
        
        Private contributingDrainageAreaMeasureField As MeasureCompactDataType
        
        '''<remarks/>
        Public Property MonitoringLocationIdentifier() As String
            Get
                Return Me.monitoringLocationIdentifierField
            End Get
            Set
                Me.monitoringLocationIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonitoringLocationName() As String
            Get
                Return Me.monitoringLocationNameField
            End Get
            Set
                Me.monitoringLocationNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonitoringLocationTypeName() As String
            Get
                Return Me.monitoringLocationTypeNameField
            End Get
            Set
                Me.monitoringLocationTypeNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonitoringLocationDescriptionText() As String
            Get
                Return Me.monitoringLocationDescriptionTextField
            End Get
            Set
                Me.monitoringLocationDescriptionTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HUCEightDigitCode() As String
            Get
                Return Me.hUCEightDigitCodeField
            End Get
            Set
                Me.hUCEightDigitCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HUCTwelveDigitCode() As String
            Get
                Return Me.hUCTwelveDigitCodeField
            End Get
            Set
                Me.hUCTwelveDigitCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TribalLandIndicator() As Boolean
            Get
                Return Me.tribalLandIndicatorField
            End Get
            Set
                ' Assigning here does not by itself put the element in the output;
                ' TribalLandIndicatorSpecified must also be True.
                Me.tribalLandIndicatorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TribalLandIndicatorSpecified() As Boolean
            Get
                Return Me.tribalLandIndicatorFieldSpecified
            End Get
            Set
                ' XmlIgnore keeps this flag from being written as an element of its own; it only
                ' steers whether TribalLandIndicator is emitted.
                Me.tribalLandIndicatorFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TribalLandName() As String
            Get
                Return Me.tribalLandNameField
            End Get
            Set
                Me.tribalLandNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AlternateMonitoringLocationIdentity")>  _
        Public Property AlternateMonitoringLocationIdentity() As AlternateMonitoringLocationIdentityDataType()
            Get
                ' The XmlElement attribute flattens the array, so each item is written as its own
                ' AlternateMonitoringLocationIdentity element directly inside the parent, with no
                ' wrapper. The getter hands back the stored array itself, so changing an item
                ' through it changes this object.
                Return Me.alternateMonitoringLocationIdentityField
            End Get
            Set
                Me.alternateMonitoringLocationIdentityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DrainageAreaMeasure() As MeasureCompactDataType
            Get
                Return Me.drainageAreaMeasureField
            End Get
            Set
                Me.drainageAreaMeasureField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ContributingDrainageAreaMeasure() As MeasureCompactDataType
            Get
                Return Me.contributingDrainageAreaMeasureField
            End Get
            Set
                Me.contributingDrainageAreaMeasureField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class MonitoringLocationDataType
        
        ''' <summary>
        ''' Groups the identity, geospatial and well sections of a single location. Each section is
        ''' an independent object that may be Nothing, and a Nothing section is left out when the
        ''' location is written.
        ''' </summary>
        Private monitoringLocationIdentityField As MonitoringLocationIdentityDataType
        
        Private monitoringLocationGeospatialField As MonitoringLocationGeospatialDataType
        
        Private wellInformationField As WellInformationDataType
        
        ''' <summary>
        ''' Attachments for this location, written as repeated AttachedBinaryObject elements because
        ''' of the attribute on the property; a Nothing array writes none.
        ''' </summary>
        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType
        
        '''<remarks/>
        Public Property MonitoringLocationIdentity() As MonitoringLocationIdentityDataType
            Get
                Return Me.monitoringLocationIdentityField
            End Get
            Set
                Me.monitoringLocationIdentityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonitoringLocationGeospatial() As MonitoringLocationGeospatialDataType
            Get
                ' The geospatial and well sections are set independently of the identity, so these
                ' classes accept a location that has only an identity or none at all.
                Return Me.monitoringLocationGeospatialField
            End Get
            Set
                Me.monitoringLocationGeospatialField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WellInformation() As WellInformationDataType
            Get
                Return Me.wellInformationField
            End Get
            Set
                Me.wellInformationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AttachedBinaryObject")>  _
        Public Property AttachedBinaryObject() As AttachedBinaryObjectDataType()
            Get
                Return Me.attachedBinaryObjectField
            End Get
            Set
                Me.attachedBinaryObjectField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class ProjectMonitoringLocationWeightingDataType
        
        ''' <summary>
        ''' Names the weighted location only by its identifier text, not by an object reference, so
        ''' nothing here guarantees that a location with this identifier exists in the same
        ''' response.
        ''' </summary>
        Private monitoringLocationIdentifierField As String
        
        ''' <summary>
        ''' The weighting factor is kept as a measure object; Nothing omits it, and no range is
        ''' enforced on it here.
        ''' </summary>
        Private locationWeightingFactorMeasureField As MeasureCompactDataType
        
        Private statisticalStratumTextField As String
        
        Private locationCategoryNameField As String
        
        Private locationStatusNameField As String
        
        Private referenceLocationTypeCodeField As String
        
        ''' <summary>
        ''' Date is a value type, so an unset start date reads as Date.MinValue. Treat it as
        ''' meaningful only when referenceLocationStartDateFieldSpecified is True.
        ''' </summary>
        Private referenceLocationStartDateField As Date
        
        ''' <summary>
        ''' Governs whether the start date is written and records whether it was read, following the
        ''' same Specified pattern as the Boolean flags in this document.
        ''' </summary>
        Private referenceLocationStartDateFieldSpecified As Boolean
        
        ''' <summary>
        ''' The end date works like the start date: it is Date.MinValue until set and is written
        ''' only when its Specified flag is True. No check here keeps the end date from falling
        ''' before the start date.
        ''' </summary>
        Private referenceLocationEndDateField As Date
        
        Private referenceLocationEndDateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Optional citation object for the reference location; Nothing leaves it out.
        ''' </summary>
        Private referenceLocationCitationField As BibliographicReferenceDataType
        
        Private commentTextField As String
        
        '''<remarks/>
        Public Property MonitoringLocationIdentifier() As String
            Get
                Return Me.monitoringLocationIdentifierField
            End Get
            Set
                Me.monitoringLocationIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LocationWeightingFactorMeasure() As MeasureCompactDataType
            Get
                Return Me.locationWeightingFactorMeasureField
            End Get
            Set
                Me.locationWeightingFactorMeasureField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StatisticalStratumText() As String
            Get
                Return Me.statisticalStratumTextField
            End Get
            Set
                Me.statisticalStratumTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LocationCategoryName() As String
            Get
                Return Me.locationCategoryNameField
            End Get
            Set
                Me.locationCategoryNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LocationStatusName() As String
            Get
                Return Me.locationStatusNameField
            End Get
            Set
                Me.locationStatusNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ReferenceLocationTypeCode() As String
            Get
                Return Me.referenceLocationTypeCodeField
            End Get
            Set
                Me.referenceLocationTypeCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ReferenceLocationStartDate() As Date
            Get
                ' DataType date makes the serializer write only the calendar day, so any time of
                ' day stored here is dropped on write, and a value read back carries a midnight
                ' time.
                Return Me.referenceLocationStartDateField
            End Get
            Set
                ' For example, a value that includes an afternoon time comes back from a round
                ' trip as the same day at midnight, so compare such values by their Date part.
                Me.referenceLocationStartDateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ReferenceLocationStartDateSpecified() As Boolean
            Get
                Return Me.referenceLocationStartDateFieldSpecified
            End Get
            Set
                ' Must be set True together with ReferenceLocationStartDate, or the date never
                ' reaches the output even though the property holds it.
                Me.referenceLocationStartDateFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ReferenceLocationEndDate() As Date
            Get
                Return Me.referenceLocationEndDateField
            End Get
            Set
                Me.referenceLocationEndDateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ReferenceLocationEndDateSpecified() As Boolean
            Get
                Return Me.referenceLocationEndDateFieldSpecified
            End Get
            Set
                ' The same rule applies to the end date: set True to write it, and after a read it
                ' shows whether the element was present.
                Me.referenceLocationEndDateFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ReferenceLocationCitation() As BibliographicReferenceDataType
            Get
                Return Me.referenceLocationCitationField
            End Get
            Set
                Me.referenceLocationCitationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CommentText() As String
            Get
                Return Me.commentTextField
            End Get
            Set
                Me.commentTextField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class ProjectDataType
        
        ''' <summary>
        ''' Each project is identified by this string. Like the other identifiers it is stored
        ''' unvalidated, and nothing enforces uniqueness across the projects of an organization.
        ''' </summary>
        Private projectIdentifierField As String
        
        Private projectNameField As String
        
        Private projectDescriptionTextField As String
        
        Private samplingDesignTypeCodeField As String
        
        ''' <summary>
        ''' Reads False both when the element said false and when it was missing;
        ''' qAPPApprovedIndicatorFieldSpecified tells the two cases apart.
        ''' </summary>
        Private qAPPApprovedIndicatorField As Boolean
        
        Private qAPPApprovedIndicatorFieldSpecified As Boolean
        
        Private qAPPApprovalAgencyNameField As String
        
        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType
        
        ''' <summary>
        ''' Weightings for this project. Each refers to a monitoring location by identifier string,
        ''' so relating them to OrganizationDataType.MonitoringLocation entries means matching those
        ''' strings.
        ''' </summary>
        Private projectMonitoringLocationWeightingField() As ProjectMonitoringLocationWeightingDataType
        
        '''<remarks/>
        Public Property ProjectIdentifier() As String
            Get
                Return Me.projectIdentifierField
            End Get
            Set
                Me.projectIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjectName() As String
            Get
                Return Me.projectNameField
            End Get
            Set
                Me.projectNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjectDescriptionText() As String
            Get
                Return Me.projectDescriptionTextField
            End Get
            Set
                Me.projectDescriptionTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SamplingDesignTypeCode() As String
            Get
                Return Me.samplingDesignTypeCodeField
            End Get
            Set
                Me.samplingDesignTypeCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property QAPPApprovedIndicator() As Boolean
            Get
                Return Me.qAPPApprovedIndicatorField
            End Get
            Set
                ' To send an explicit false, set this to False and QAPPApprovedIndicatorSpecified
                ' to True; while the flag is False the element is omitted whatever this holds.
                Me.qAPPApprovedIndicatorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property QAPPApprovedIndicatorSpecified() As Boolean
            Get
                Return Me.qAPPApprovedIndicatorFieldSpecified
            End Get
            Set
                Me.qAPPApprovedIndicatorFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property QAPPApprovalAgencyName() As String
            Get
                Return Me.qAPPApprovalAgencyNameField
            End Get
            Set
                Me.qAPPApprovalAgencyNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AttachedBinaryObject")>  _
        Public Property AttachedBinaryObject() As AttachedBinaryObjectDataType()
            Get
                Return Me.attachedBinaryObjectField
            End Get
            Set
                Me.attachedBinaryObjectField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ProjectMonitoringLocationWeighting")>  _
        Public Property ProjectMonitoringLocationWeighting() As ProjectMonitoringLocationWeightingDataType()
            Get
                ' Returns the stored array itself rather than a copy. Because arrays have a fixed
                ' length, changing the item count means building a new array and passing it to the
                ' setter.
                Return Me.projectMonitoringLocationWeightingField
            End Get
            Set
                Me.projectMonitoringLocationWeightingField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class OrganizationAddressDataType
        
        ''' <summary>
        ''' One postal address of an organization. Every part is free text, and the codes are kept
        ''' as strings, so leading zeros and letters survive a round trip. No field is checked
        ''' against any code list.
        ''' </summary>
        Private addressTypeNameField As String
        
        Private addressTextField As String
        
        Private supplementalAddressTextField As String
        
        Private localityNameField As String
        
        ''' <summary>
        ''' State, postal, country and county codes are independent strings, and nothing here checks
        ''' that they agree with each other.
        ''' </summary>
        Private stateCodeField As String
        
        Private postalCodeField As String
        
        Private countryCodeField As String
        
        Private countyCodeField As String
        
        '''<remarks/>
        Public Property AddressTypeName() As String
            Get
                Return Me.addressTypeNameField
            End Get
            Set
                Me.addressTypeNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AddressText() As String
            Get
                Return Me.addressTextField
            End Get
            Set
                Me.addressTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SupplementalAddressText() As String
            Get
                Return Me.supplementalAddressTextField
            End Get
            Set
                Me.supplementalAddressTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LocalityName() As String
            Get
                Return Me.localityNameField
            End Get
            Set
                Me.localityNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StateCode() As String
            Get
                Return Me.stateCodeField
            End Get
            Set
                Me.stateCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PostalCode() As String
            Get
                Return Me.postalCodeField
            End Get
            Set
                Me.postalCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CountryCode() As String
            Get
                Return Me.countryCodeField
            End Get
            Set
                Me.countryCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CountyCode() As String
            Get
                Return Me.countyCodeField
            End Get
            Set
                Me.countyCodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class TelephonicDataType
        
        ''' <summary>
        ''' Telephone number and extension are text, so punctuation, spaces and leading zeros are
        ''' kept exactly as received.
        ''' </summary>
        Private telephoneNumberTextField As String
        
        ''' <summary>
        ''' The type name is free text, and no fixed list is enforced here.
        ''' </summary>
        Private telephoneNumberTypeNameField As String
        
        Private telephoneExtensionNumberTextField As String
        
        '''<remarks/>
        Public Property TelephoneNumberText() As String
            Get
                Return Me.telephoneNumberTextField
            End Get
            Set
                Me.telephoneNumberTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TelephoneNumberTypeName() As String
            Get
                Return Me.telephoneNumberTypeNameField
            End Get
            Set
                Me.telephoneNumberTypeNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TelephoneExtensionNumberText() As String
            Get
                Return Me.telephoneExtensionNumberTextField
            End Get
            Set
                Me.telephoneExtensionNumberTextField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class ElectronicAddressDataType
        
        ''' <summary>
        ''' Stores one electronic address with its type name. Neither string is checked for format,
        ''' so any text, an empty string or Nothing is accepted.
        ''' </summary>
        Private electronicAddressTextField As String
        
        Private electronicAddressTypeNameField As String
        
        '''<remarks/>
        Public Property ElectronicAddressText() As String
            Get
                Return Me.electronicAddressTextField
            End Get
            Set
                Me.electronicAddressTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ElectronicAddressTypeName() As String
            Get
                Return Me.electronicAddressTypeNameField
            End Get
            Set
                Me.electronicAddressTypeNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class OrganizationDescriptionDataType
        
        ''' <summary>
        ''' Identifies and describes the organization. OrganizationDataType holds a single reference
        ''' to one of these, which may be Nothing.
        ''' </summary>
        Private organizationIdentifierField As String
        
        Private organizationFormalNameField As String
        
        Private organizationDescriptionTextField As String
        
        Private tribalCodeField As String
        
        '''<remarks/>
        Public Property OrganizationIdentifier() As String
            Get
                ' The organization identifier is stored as received, with no check that it is
                ' non-empty or unique.
                Return Me.organizationIdentifierField
            End Get
            Set
                Me.organizationIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OrganizationFormalName() As String
            Get
                Return Me.organizationFormalNameField
            End Get
            Set
                Me.organizationFormalNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OrganizationDescriptionText() As String
            Get
                Return Me.organizationDescriptionTextField
            End Get
            Set
                Me.organizationDescriptionTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TribalCode() As String
            Get
                Return Me.tribalCodeField
            End Get
            Set
                Me.tribalCodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class OrganizationDataType
        
        ''' <summary>
        ''' Root object of each record returned by getStations. The description is a single object,
        ''' while every other member is an array flattened into repeated sibling elements by its
        ''' XmlElement attribute.
        ''' </summary>
        Private organizationDescriptionField As OrganizationDescriptionDataType
        
        Private electronicAddressField() As ElectronicAddressDataType
        
        Private telephonicField() As TelephonicDataType
        
        Private organizationAddressField() As OrganizationAddressDataType
        
        ''' <summary>
        ''' Projects and monitoring locations are parallel arrays under the organization; the only
        ''' link between them is the identifier text inside each project's weightings.
        ''' </summary>
        Private projectField() As ProjectDataType
        
        Private monitoringLocationField() As MonitoringLocationDataType
        
        ''' <summary>
        ''' These arrays follow the same flattened-array rule as the ones above, and each may be
        ''' Nothing when no items are held.
        ''' </summary>
        Private biologicalHabitatIndexField() As BiologicalHabitatIndexDataType
        
        Private activityField() As ActivityDataType
        
        Private activityGroupField() As ActivityGroupDataType
        
        '''<remarks/>
        Public Property OrganizationDescription() As OrganizationDescriptionDataType
            Get
                Return Me.organizationDescriptionField
            End Get
            Set
                Me.organizationDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ElectronicAddress")>  _
        Public Property ElectronicAddress() As ElectronicAddressDataType()
            Get
                ' The getter returns the held array directly, not a copy, so callers share it with
                ' this object; a Nothing array makes the serializer write no ElectronicAddress
                ' elements.
                Return Me.electronicAddressField
            End Get
            Set
                Me.electronicAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Telephonic")>  _
        Public Property Telephonic() As TelephonicDataType()
            Get
                Return Me.telephonicField
            End Get
            Set
                Me.telephonicField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("OrganizationAddress")>  _
        Public Property OrganizationAddress() As OrganizationAddressDataType()
            Get
                Return Me.organizationAddressField
            End Get
            Set
                Me.organizationAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Project")>  _
        Public Property Project() As ProjectDataType()
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("MonitoringLocation")>  _
        Public Property MonitoringLocation() As MonitoringLocationDataType()
            Get
                Return Me.monitoringLocationField
            End Get
            Set
                ' Assigning a new array replaces the previous set of locations wholesale. Arrays
                ' have a fixed length, so adding one location means building a larger array and
                ' setting it here.
                Me.monitoringLocationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("BiologicalHabitatIndex")>  _
        Public Property BiologicalHabitatIndex() As BiologicalHabitatIndexDataType()
            Get
                Return Me.biologicalHabitatIndexField
            End Get
            Set
                Me.biologicalHabitatIndexField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Activity")>  _
        Public Property Activity() As ActivityDataType()
            Get
                Return Me.activityField
            End Get
            Set
                Me.activityField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStationsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results of the completed call in positional order. Result reads only index 0, and the
        ''' array is held by reference as passed to the constructor.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these arguments. The exception, cancelled
        ''' and userState values go to AsyncCompletedEventArgs, which exposes them as Error,
        ''' Cancelled and UserState for the completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is kept as given, with no copy or check, so its contents are only examined
            ' when Result is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As OrganizationDataType()
            Get
                ' Checks before any cast: when Error is set this throws a
                ' TargetInvocationException wrapping it, and when the call was cancelled it throws
                ' InvalidOperationException. A handler should therefore test Error and Cancelled
                ' before touching Result.
                Me.RaiseExceptionIfNecessary
                ' Reads only the first result and casts it to an array of organizations. An
                ' element holding another type raises InvalidCastException, and an element of
                ' Nothing yields Nothing. A Nothing or empty results array throws before the cast.
                Return CType(Me.results(0),OrganizationDataType())
            End Get
        End Property
    End Class
End Namespace
