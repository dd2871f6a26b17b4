' Object model that XmlSerializer uses to read and write WQX-Outbound water-quality XML.
' OrganizationDataType is the top of each record and holds arrays of contact, project,
' monitoring-location and activity objects, which in turn nest identity, weighting and other
' detail objects. Every class is a plain set of read/write properties over private fields with no
' validation. The serializer creates each object with its implicit parameterless constructor and
' assigns properties as matching elements arrive. Value-type members the XML may leave out come
' with a paired Boolean ...Specified property, and repeated children are arrays written as sibling
' elements.
Imports System.Xml.Serialization

Namespace NWISResult
    
    ''' <summary>
    ''' The XmlType namespace on this class and on every other class here tells the serializer which
    ''' XML namespace the type's child elements belong to. Child elements in any other namespace are
    ''' skipped, and the matching properties keep their defaults. Serializable also lets the objects
    ''' take part in runtime serialization, and DebuggerStepThrough makes the debugger step over
    ''' these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class MonitoringLocationIdentityDataType
        
        ''' <summary>
        ''' MonitoringLocationIdentityDataType holds the naming, classification and drainage-area
        ''' details of one location, and each MonitoringLocationDataType owns one through its
        ''' MonitoringLocationIdentity property. The identifier is plain text, and nothing here
        ''' requires it to be present or unique.
        ''' </summary>
        Private monitoringLocationIdentifierField As String
        
        Private monitoringLocationNameField As String
        
        Private monitoringLocationTypeNameField As String
        
        Private monitoringLocationDescriptionTextField As String
        
        ''' <summary>
        ''' Both HUC codes are kept as strings, so the digits stay exactly as received, leading
        ''' zeros included. Nothing checks their length against the digit counts the property names
        ''' suggest.
        ''' </summary>
        Private hUCEightDigitCodeField As String
        
        Private hUCTwelveDigitCodeField As String
        
        ''' <summary>
        ''' A Boolean cannot be Nothing, so this field alone cannot tell a false indicator from one
        ''' the XML left out; the Specified field below carries that difference.
        ''' </summary>
        Private tribalLandIndicatorField As Boolean
        
        ''' <summary>
        ''' The serializer writes TribalLandIndicator only while this flag is True, and sets the
        ''' flag to True when it reads the element. For example, a location read without the element
        ''' has both fields False, so callers must check this flag before treating False as a real
        ''' answer.
        ''' </summary>
        Private tribalLandIndicatorFieldSpecified As Boolean
        
        Private tribalLandNameField As String
        
        ''' <summary>
        ''' May be Nothing when no AlternateMonitoringLocationIdentity element was read, so callers
        ''' should check before looping. Because the property carries XmlElement, each item is its
        ''' own sibling element directly inside this one, with no wrapping list element.
        ''' </summary>
        Private alternateMonitoringLocationIdentityField() As AlternateMonitoringLocationIdentityDataType
        
        ''' <summary>
        ''' Both measures are separate objects, and either one stays Nothing when its element is
        ''' missing, because the serializer assigns only properties whose elements it finds.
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
                ' Returns the stored value even when TribalLandIndicatorSpecified is False; in
                ' that case it is only the Boolean default and carries no data from the XML.
                Return Me.tribalLandIndicatorField
            End Get
            Set
                ' Assigning here does not touch TribalLandIndicatorSpecified. Code that builds one
                ' of these for output must also set that flag to True, or the indicator is left
                ' out of the XML without any error.
                Me.tribalLandIndicatorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TribalLandIndicatorSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself out of the XML. The serializer links it to
                ' TribalLandIndicator only through the name plus the Specified suffix, so renaming
                ' either property breaks the pairing.
                Return Me.tribalLandIndicatorFieldSpecified
            End Get
            Set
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
                ' Hands back the stored array itself, so changing an element of the result changes
                ' this object's data.
                Return Me.alternateMonitoringLocationIdentityField
            End Get
            Set
                ' Keeps the caller's array rather than a copy, so later changes the caller makes
                ' to that array show through here.
                Me.alternateMonitoringLocationIdentityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DrainageAreaMeasure() As MeasureCompactDataType
            Get
                ' Nothing when no DrainageAreaMeasure element was read; check before reading the
                ' measure's members.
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
        ''' MonitoringLocationDataType bundles one location's identity, geospatial and well details
        ''' with its attachments, and OrganizationDataType keeps these in its MonitoringLocation
        ''' array. Each child object stays Nothing when its element is absent.
        ''' </summary>
        Private monitoringLocationIdentityField As MonitoringLocationIdentityDataType
        
        Private monitoringLocationGeospatialField As MonitoringLocationGeospatialDataType
        
        Private wellInformationField As WellInformationDataType
        
        ''' <summary>
        ''' Because the property is marked with XmlElement, attachments appear as repeated
        ''' AttachedBinaryObject elements directly under the location. The array may be Nothing when
        ''' none were read.
        ''' </summary>
        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType
        
        '''<remarks/>
        Public Property MonitoringLocationIdentity() As MonitoringLocationIdentityDataType
            Get
                ' Callers must check for Nothing before reading the identifier or name, because a
                ' location element without an identity child leaves this unset.
                Return Me.monitoringLocationIdentityField
            End Get
            Set
                Me.monitoringLocationIdentityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonitoringLocationGeospatial() As MonitoringLocationGeospatialDataType
            Get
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
                ' Returns the shared array. This may be Nothing rather than a zero-length array,
                ' so a missing attachment list needs its own check.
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
        ''' ProjectMonitoringLocationWeightingDataType ties a project to a location by the
        ''' location's identifier text, not by an object reference. Finding the location means
        ''' matching this string against MonitoringLocationIdentity.MonitoringLocationIdentifier
        ''' values, and nothing here checks that a match exists.
        ''' </summary>
        Private monitoringLocationIdentifierField As String
        
        ''' <summary>
        ''' The weighting factor is a separate measure object and stays Nothing when its element is
        ''' absent.
        ''' </summary>
        Private locationWeightingFactorMeasureField As MeasureCompactDataType
        
        Private statisticalStratumTextField As String
        
        Private locationCategoryNameField As String
        
        Private locationStatusNameField As String
        
        Private referenceLocationTypeCodeField As String
        
        ''' <summary>
        ''' The DataType "date" mapping on the property writes and reads only the calendar date. Any
        ''' time of day set here is dropped on output, and a value that was read always has a time
        ''' of midnight.
        ''' </summary>
        Private referenceLocationStartDateField As Date
        
        ''' <summary>
        ''' As with the other Specified fields, the start date is written only while this is True. A
        ''' Date cannot be Nothing, so without the flag an unset date would go out as the type's
        ''' default value.
        ''' </summary>
        Private referenceLocationStartDateFieldSpecified As Boolean
        
        Private referenceLocationEndDateField As Date
        
        ''' <summary>
        ''' The end date has its own flag. Nothing compares the two dates, so an end earlier than
        ''' the start, or an end without a start, passes through unchanged.
        ''' </summary>
        Private referenceLocationEndDateFieldSpecified As Boolean
        
        ''' <summary>
        ''' The citation is a nested object and stays Nothing when the XML has no citation element.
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
                ' Meaningful only while ReferenceLocationStartDateSpecified is True; otherwise
                ' this is the Date default.
                Return Me.referenceLocationStartDateField
            End Get
            Set
                ' Setting the date leaves ReferenceLocationStartDateSpecified unchanged, so set
                ' both when preparing output.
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
                ' The same rule applies to the end date: also set
                ' ReferenceLocationEndDateSpecified, or the value is not serialized.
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
        ''' ProjectDataType describes one project of an organization and holds its attachments and
        ''' location weightings as repeated child elements placed directly under it.
        ''' OrganizationDataType collects these in its Project array.
        ''' </summary>
        Private projectIdentifierField As String
        
        Private projectNameField As String
        
        Private projectDescriptionTextField As String
        
        Private samplingDesignTypeCodeField As String
        
        ''' <summary>
        ''' Paired with the flag below. QAPPApprovedIndicator is written only when that flag is
        ''' True, and reading a project without the element leaves both fields False.
        ''' </summary>
        Private qAPPApprovedIndicatorField As Boolean
        
        Private qAPPApprovedIndicatorFieldSpecified As Boolean
        
        Private qAPPApprovalAgencyNameField As String
        
        ''' <summary>
        ''' Uses the same AttachedBinaryObject element name as MonitoringLocationDataType. The name
        ''' is set per property, so each parent reads only the attachments nested directly inside
        ''' it.
        ''' </summary>
        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType
        
        ''' <summary>
        ''' Each entry names its location by identifier text. Nothing here enforces uniqueness, so
        ''' the same identifier may appear more than once.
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
                ' Returns False both for a real false and for an absent element;
                ' QAPPApprovedIndicatorSpecified is the only way to tell the two apart.
                Return Me.qAPPApprovedIndicatorField
            End Get
            Set
                ' Assigning the indicator does not mark it as specified; also set
                ' QAPPApprovedIndicatorSpecified when it must be written.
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
                ' May return Nothing when no weighting elements were read, so loops over this need
                ' a check first.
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
        ''' OrganizationAddressDataType keeps every address part as free text, including the state,
        ''' postal, country and county codes, and checks no format. OrganizationDataType may hold
        ''' several of these in its OrganizationAddress array.
        ''' </summary>
        Private addressTypeNameField As String
        
        Private addressTextField As String
        
        Private supplementalAddressTextField As String
        
        Private localityNameField As String
        
        Private stateCodeField As String
        
        ''' <summary>
        ''' Stored as text, so leading zeros and non-digit characters in the code survive exactly as
        ''' received.
        ''' </summary>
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
        ''' TelephonicDataType keeps the number, its kind and the extension as separate strings.
        ''' Punctuation in the number is kept as received, and any parsing or formatting is left to
        ''' callers.
        ''' </summary>
        Private telephoneNumberTextField As String
        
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
        ''' ElectronicAddressDataType pairs one address string with a type name describing it;
        ''' nothing checks that the text fits the type.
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
        ''' OrganizationDescriptionDataType carries the identifying text of an organization.
        ''' OrganizationDataType holds at most one of these, and it stays Nothing when the element
        ''' is missing.
        ''' </summary>
        Private organizationIdentifierField As String
        
        Private organizationFormalNameField As String
        
        Private organizationDescriptionTextField As String
        
        Private tribalCodeField As String
        
        '''<remarks/>
        Public Property OrganizationIdentifier() As String
            Get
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
        ''' OrganizationDataType is the top-level record: one description plus arrays of contacts,
        ''' projects, locations, habitat indexes, activities and activity groups. Each array
        ''' property carries XmlElement, so its items are repeated elements directly under the
        ''' organization. The serializer writes members in the order they are declared here, so
        ''' reordering properties changes the order of elements in written XML.
        ''' </summary>
        Private organizationDescriptionField As OrganizationDescriptionDataType
        
        ''' <summary>
        ''' The contact arrays are independent, and each one stays Nothing when the organization has
        ''' no element of that kind. For example, an organization may have telephones but no
        ''' electronic address.
        ''' </summary>
        Private electronicAddressField() As ElectronicAddressDataType
        
        Private telephonicField() As TelephonicDataType
        
        Private organizationAddressField() As OrganizationAddressDataType
        
        Private projectField() As ProjectDataType
        
        Private monitoringLocationField() As MonitoringLocationDataType
        
        Private biologicalHabitatIndexField() As BiologicalHabitatIndexDataType
        
        Private activityField() As ActivityDataType
        
        Private activityGroupField() As ActivityGroupDataType
        
        '''<remarks/>
        Public Property OrganizationDescription() As OrganizationDescriptionDataType
            Get
                ' Nothing when the organization element has no description, so code that reads
                ' OrganizationIdentifier must check this first.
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
                ' May be Nothing for an organization with no projects, rather than an empty array.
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
                ' May be Nothing for an organization with no locations; check before looping.
                Return Me.monitoringLocationField
            End Get
            Set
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
                ' Stores the caller's array as given, replacing whatever array this object held
                ' before.
                Me.activityGroupField = value
            End Set
        End Property
    End Class
End Namespace
