' Plain data classes that XmlSerializer fills from, or writes to, outbound water-quality XML. An
' activity groups its description, location, biological details, metrics, attachments and results,
' and a monitoring location groups its identity, geospatial, well and attachment parts. A project
' weighting entry and a habitat index point back to a location only through an identifier string.
' No class holds logic: each property reads or writes one private field, and XmlSerializer maps
' each public property to a child element in the namespace set on its type. For the optional Date
' and Boolean members, the value and its matching Specified flag must both be set, or the element
' is dropped on write.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace NwisQwResult
'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class BiologicalHabitatCollectionInformationDataType
    
    ''' <summary>
    ''' A nested measure object. Left as Nothing, XmlSerializer writes no CollectionDuration
    ''' element, and reading XML without that element leaves it Nothing, so readers must check for
    ''' Nothing before using its members.
    ''' </summary>
    Private collectionDurationField As MeasureCompactDataType
    
    Private samplingComponentNameField As String
    
    ''' <summary>
    ''' Kept as a String because the property maps to the schema's nonNegativeInteger type. The
    ''' setter keeps any text as given, so "-1" or "abc" is stored unchanged; nothing in this class
    ''' checks the range.
    ''' </summary>
    Private samplingComponentPlaceInSeriesNumericField As String
    
    Private reachLengthMeasureField As MeasureCompactDataType
    
    Private reachWidthMeasureField As MeasureCompactDataType
    
    ''' <summary>
    ''' Same nonNegativeInteger-as-String mapping as the place-in-series field. A pass count of "3"
    ''' round-trips as text, so callers must parse it before doing arithmetic on it.
    ''' </summary>
    Private passCountField As String
    
    ''' <summary>
    ''' Nested net details for this habitat collection. Like the other reference-typed members, it
    ''' is written only when it is not Nothing.
    ''' </summary>
    Private netInformationField As NetInformationDataType
    
    '''<remarks/>
    Public Property CollectionDuration() As MeasureCompactDataType
        Get
            ' Returns the stored reference itself, not a copy, so changing members of the returned
            ' measure changes this instance too.
            Return Me.collectionDurationField
        End Get
        Set
            ' Stores the caller's reference without copying or checking it; the caller and this
            ' object share the same measure object afterward.
            Me.collectionDurationField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property SamplingComponentName() As String
        Get
            Return Me.samplingComponentNameField
        End Get
        Set
            Me.samplingComponentNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property SamplingComponentPlaceInSeriesNumeric() As String
        Get
            Return Me.samplingComponentPlaceInSeriesNumericField
        End Get
        Set
            Me.samplingComponentPlaceInSeriesNumericField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ReachLengthMeasure() As MeasureCompactDataType
        Get
            Return Me.reachLengthMeasureField
        End Get
        Set
            Me.reachLengthMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ReachWidthMeasure() As MeasureCompactDataType
        Get
            Return Me.reachWidthMeasureField
        End Get
        Set
            Me.reachWidthMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property PassCount() As String
        Get
            Return Me.passCountField
        End Get
        Set
            Me.passCountField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property NetInformation() As NetInformationDataType
        Get
            Return Me.netInformationField
        End Get
        Set
            Me.netInformationField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class BiologicalActivityDescriptionDataType
    
    ''' <summary>
    ''' Free text with no DataType mapping. An empty string is written as an empty element, while
    ''' Nothing writes no element at all.
    ''' </summary>
    Private assemblageSampledNameField As String
    
    ''' <summary>
    ''' The habitat-collection block sits here, under the biological description, which in turn
    ''' hangs off ActivityDataType.BiologicalActivityDescription. It is reached only through that
    ''' chain.
    ''' </summary>
    Private biologicalHabitatCollectionInformationField As BiologicalHabitatCollectionInformationDataType
    
    ''' <summary>
    ''' Plain text with no DataType mapping; whatever string is set is serialized as given.
    ''' </summary>
    Private toxicityTestTypeField As String
    
    '''<remarks/>
    Public Property AssemblageSampledName() As String
        Get
            Return Me.assemblageSampledNameField
        End Get
        Set
            Me.assemblageSampledNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property BiologicalHabitatCollectionInformation() As BiologicalHabitatCollectionInformationDataType
        Get
            Return Me.biologicalHabitatCollectionInformationField
        End Get
        Set
            Me.biologicalHabitatCollectionInformationField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ToxicityTestType() As String
        Get
            Return Me.toxicityTestTypeField
        End Get
        Set
            Me.toxicityTestTypeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class ActivityLocationDataType
    
    ''' <summary>
    ''' Decimal is a value type with no Specified companion, so XmlSerializer always writes it. A
    ''' new instance writes 0 for latitude and longitude, and an unset value cannot be told apart
    ''' from a real zero.
    ''' </summary>
    Private latitudeMeasureField As Decimal
    
    ''' <summary>
    ''' Decimal keeps the decimal digits that were read, for example 38.8977 stays exactly 38.8977
    ''' rather than being rounded through binary floating point.
    ''' </summary>
    Private longitudeMeasureField As Decimal
    
    ''' <summary>
    ''' Map scale kept as text under the nonNegativeInteger mapping, so "24000" is stored and
    ''' written as that string.
    ''' </summary>
    Private sourceMapScaleNumericField As String
    
    ''' <summary>
    ''' Accuracy is a nested measure object, not a number, so it is omitted entirely when left as
    ''' Nothing.
    ''' </summary>
    Private horizontalAccuracyMeasureField As MeasureCompactDataType
    
    Private horizontalCollectionMethodNameField As String
    
    ''' <summary>
    ''' The datum name is a separate string; nothing here ties it to the latitude and longitude
    ''' values or converts coordinates between datums.
    ''' </summary>
    Private horizontalCoordinateReferenceSystemDatumNameField As String
    
    '''<remarks/>
    Public Property LatitudeMeasure() As Decimal
        Get
            Return Me.latitudeMeasureField
        End Get
        Set
            Me.latitudeMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property LongitudeMeasure() As Decimal
        Get
            Return Me.longitudeMeasureField
        End Get
        Set
            Me.longitudeMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property SourceMapScaleNumeric() As String
        Get
            Return Me.sourceMapScaleNumericField
        End Get
        Set
            Me.sourceMapScaleNumericField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property HorizontalAccuracyMeasure() As MeasureCompactDataType
        Get
            Return Me.horizontalAccuracyMeasureField
        End Get
        Set
            Me.horizontalAccuracyMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property HorizontalCollectionMethodName() As String
        Get
            Return Me.horizontalCollectionMethodNameField
        End Get
        Set
            Me.horizontalCollectionMethodNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property HorizontalCoordinateReferenceSystemDatumName() As String
        Get
            Return Me.horizontalCoordinateReferenceSystemDatumNameField
        End Get
        Set
            Me.horizontalCoordinateReferenceSystemDatumNameField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class ActivityDescriptionDataType
    
    ''' <summary>
    ''' The activity's own identifier; other records that point at an activity do so by matching
    ''' this string, and nothing in this class enforces that it is unique.
    ''' </summary>
    Private activityIdentifierField As String
    
    Private activityTypeCodeField As String
    
    Private activityMediaNameField As String
    
    Private activityMediaSubdivisionNameField As String
    
    ''' <summary>
    ''' The start date is a String, not Date, so the text passes through without date parsing or
    ''' reformatting; compare IndexCalculatedDate, which is typed Date.
    ''' </summary>
    Private activityStartDateField As String
    
    ''' <summary>
    ''' Time of day is held apart from the date string in its own nested type, so a start date can
    ''' be written with no time element.
    ''' </summary>
    Private activityStartTimeField As WQXTimeDataType
    
    Private activityEndDateField As String
    
    ''' <summary>
    ''' End date and end time are independent of the start pair; no code here checks that the end
    ''' comes after the start.
    ''' </summary>
    Private activityEndTimeField As WQXTimeDataType
    
    Private activityRelativeDepthNameField As String
    
    ''' <summary>
    ''' A single depth or height measure; the top and bottom measures below describe a range
    ''' instead, and all three may be set or left as Nothing independently.
    ''' </summary>
    Private activityDepthHeightMeasureField As MeasureCompactDataType
    
    Private activityTopDepthHeightMeasureField As MeasureCompactDataType
    
    ''' <summary>
    ''' Nothing in this class checks the top measure against the bottom measure; whatever pair is
    ''' set is written as is.
    ''' </summary>
    Private activityBottomDepthHeightMeasureField As MeasureCompactDataType
    
    Private activityDepthAltitudeReferencePointTextField As String
    
    ''' <summary>
    ''' Array backing the repeated ProjectIdentifier element. The XmlElementAttribute on the
    ''' property makes each entry its own ProjectIdentifier sibling, with no wrapper element around
    ''' them.
    ''' </summary>
    Private projectIdentifierField() As String
    
    ''' <summary>
    ''' Repeated like the project identifiers: two organizations become two
    ''' ActivityConductingOrganizationText elements in array order.
    ''' </summary>
    Private activityConductingOrganizationTextField() As String
    
    ''' <summary>
    ''' Links the activity to a monitoring location only by string; it is expected to equal a
    ''' MonitoringLocationIdentityDataType.MonitoringLocationIdentifier, but no code here checks
    ''' that.
    ''' </summary>
    Private monitoringLocationIdentifierField As String
    
    Private activityCommentTextField As String
    
    ''' <summary>
    ''' This and the two hydrologic fields below are plain strings, written only when not Nothing.
    ''' </summary>
    Private sampleAquiferField As String
    
    Private hydrologicConditionField As String
    
    Private hydrologicEventField As String
    
    '''<remarks/>
    Public Property ActivityIdentifier() As String
        Get
            Return Me.activityIdentifierField
        End Get
        Set
            Me.activityIdentifierField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityTypeCode() As String
        Get
            Return Me.activityTypeCodeField
        End Get
        Set
            Me.activityTypeCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityMediaName() As String
        Get
            Return Me.activityMediaNameField
        End Get
        Set
            Me.activityMediaNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityMediaSubdivisionName() As String
        Get
            Return Me.activityMediaSubdivisionNameField
        End Get
        Set
            Me.activityMediaSubdivisionNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityStartDate() As String
        Get
            Return Me.activityStartDateField
        End Get
        Set
            Me.activityStartDateField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityStartTime() As WQXTimeDataType
        Get
            Return Me.activityStartTimeField
        End Get
        Set
            Me.activityStartTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityEndDate() As String
        Get
            Return Me.activityEndDateField
        End Get
        Set
            Me.activityEndDateField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityEndTime() As WQXTimeDataType
        Get
            Return Me.activityEndTimeField
        End Get
        Set
            Me.activityEndTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityRelativeDepthName() As String
        Get
            Return Me.activityRelativeDepthNameField
        End Get
        Set
            Me.activityRelativeDepthNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityDepthHeightMeasure() As MeasureCompactDataType
        Get
            Return Me.activityDepthHeightMeasureField
        End Get
        Set
            Me.activityDepthHeightMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityTopDepthHeightMeasure() As MeasureCompactDataType
        Get
            Return Me.activityTopDepthHeightMeasureField
        End Get
        Set
            Me.activityTopDepthHeightMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityBottomDepthHeightMeasure() As MeasureCompactDataType
        Get
            Return Me.activityBottomDepthHeightMeasureField
        End Get
        Set
            Me.activityBottomDepthHeightMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityDepthAltitudeReferencePointText() As String
        Get
            Return Me.activityDepthAltitudeReferencePointTextField
        End Get
        Set
            Me.activityDepthAltitudeReferencePointTextField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ProjectIdentifier")>  _
    Public Property ProjectIdentifier() As String()
        Get
            ' Returns the live array, so assigning an element of the returned array changes this
            ' object's list. Its length can only change by setting a new array.
            Return Me.projectIdentifierField
        End Get
        Set
            ' Setting Nothing means no ProjectIdentifier elements are written; an empty array
            ' likewise writes none.
            Me.projectIdentifierField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ActivityConductingOrganizationText")>  _
    Public Property ActivityConductingOrganizationText() As String()
        Get
            Return Me.activityConductingOrganizationTextField
        End Get
        Set
            Me.activityConductingOrganizationTextField = value
        End Set
    End Property
    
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
    Public Property ActivityCommentText() As String
        Get
            Return Me.activityCommentTextField
        End Get
        Set
            Me.activityCommentTextField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property SampleAquifer() As String
        Get
            Return Me.sampleAquiferField
        End Get
        Set
            Me.sampleAquiferField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property HydrologicCondition() As String
        Get
            Return Me.hydrologicConditionField
        End Get
        Set
            Me.hydrologicConditionField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property HydrologicEvent() As String
        Get
            Return Me.hydrologicEventField
        End Get
        Set
            Me.hydrologicEventField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class ActivityDataType
    
    ''' <summary>
    ''' Root parts of one activity record. Each nested object is written in declaration order and
    ''' skipped when it is Nothing.
    ''' </summary>
    Private activityDescriptionField As ActivityDescriptionDataType
    
    Private activityLocationField As ActivityLocationDataType
    
    ''' <summary>
    ''' The biological part is optional; an activity with no biological sampling leaves it Nothing.
    ''' </summary>
    Private biologicalActivityDescriptionField As BiologicalActivityDescriptionDataType
    
    Private sampleDescriptionField As SampleDescriptionDataType
    
    ''' <summary>
    ''' Repeated ActivityMetric elements, one per array entry, in array order.
    ''' </summary>
    Private activityMetricField() As ActivityMetricDataType
    
    ''' <summary>
    ''' Attached objects are repeated AttachedBinaryObject elements; MonitoringLocationDataType has
    ''' its own separate array under the same element name.
    ''' </summary>
    Private attachedBinaryObjectField() As AttachedBinaryObjectDataType
    
    ''' <summary>
    ''' A plain String kept apart from the Result array; a count of "5" with three Result entries is
    ''' written exactly as set, because nothing here derives one from the other.
    ''' </summary>
    Private resultCountField As String
    
    ''' <summary>
    ''' Each result becomes its own Result element directly under the activity, with no wrapper, in
    ''' the order the array holds them.
    ''' </summary>
    Private resultField() As ResultDataType
    
    '''<remarks/>
    Public Property ActivityDescription() As ActivityDescriptionDataType
        Get
            Return Me.activityDescriptionField
        End Get
        Set
            Me.activityDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ActivityLocation() As ActivityLocationDataType
        Get
            Return Me.activityLocationField
        End Get
        Set
            Me.activityLocationField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property BiologicalActivityDescription() As BiologicalActivityDescriptionDataType
        Get
            Return Me.biologicalActivityDescriptionField
        End Get
        Set
            Me.biologicalActivityDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property SampleDescription() As SampleDescriptionDataType
        Get
            Return Me.sampleDescriptionField
        End Get
        Set
            Me.sampleDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ActivityMetric")> _
    Public Property ActivityMetric() As ActivityMetricDataType()
        Get
            Return Me.activityMetricField
        End Get
        Set
            Me.activityMetricField = value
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
    Public Property ResultCount() As String
        Get
            Return Me.resultCountField
        End Get
        Set
            Me.resultCountField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Result")>  _
    Public Property Result() As ResultDataType()
        Get
            ' Hands back the stored array itself; callers that sort or replace entries in it
            ' change what this activity will serialize.
            Return Me.resultField
        End Get
        Set
            Me.resultField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class IndexTypeDataType
    
    ''' <summary>
    ''' Identifier of the index type; read it together with the context string below, since the
    ''' class stores the two separately.
    ''' </summary>
    Private indexTypeIdentifierField As String
    
    Private indexTypeIdentifierContextField As String
    
    Private indexTypeNameField As String
    
    ''' <summary>
    ''' Citation is a nested reference object, omitted when Nothing.
    ''' </summary>
    Private indexTypeCitationField As BibliographicReferenceDataType
    
    ''' <summary>
    ''' Scale described as free text rather than as numbers, so no range is parsed or checked.
    ''' </summary>
    Private indexTypeScaleTextField As String
    
    '''<remarks/>
    Public Property IndexTypeIdentifier() As String
        Get
            Return Me.indexTypeIdentifierField
        End Get
        Set
            Me.indexTypeIdentifierField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property IndexTypeIdentifierContext() As String
        Get
            Return Me.indexTypeIdentifierContextField
        End Get
        Set
            Me.indexTypeIdentifierContextField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property IndexTypeName() As String
        Get
            Return Me.indexTypeNameField
        End Get
        Set
            Me.indexTypeNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property IndexTypeCitation() As BibliographicReferenceDataType
        Get
            Return Me.indexTypeCitationField
        End Get
        Set
            Me.indexTypeCitationField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property IndexTypeScaleText() As String
        Get
            Return Me.indexTypeScaleTextField
        End Get
        Set
            Me.indexTypeScaleTextField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class BiologicalHabitatIndexDataType
    
    ''' <summary>
    ''' The index record's own identifier, as free text.
    ''' </summary>
    Private indexIdentifierField As String
    
    ''' <summary>
    ''' The index type is embedded as a full nested object, not referenced by identifier, so two
    ''' indexes of the same type each carry their own copy unless the same object is assigned to
    ''' both.
    ''' </summary>
    Private indexTypeField As IndexTypeDataType
    
    ''' <summary>
    ''' The score is a String with no DataType mapping, so any text is accepted; parse it before
    ''' comparing scores numerically.
    ''' </summary>
    Private indexScoreNumericField As String
    
    Private indexQualifierCodeField As String
    
    Private indexCommentTextField As String
    
    ''' <summary>
    ''' Typed Date with the date DataType, so XmlSerializer writes only the calendar day and drops
    ''' the time of day. Until assigned, it holds Date's default value.
    ''' </summary>
    Private indexCalculatedDateField As Date
    
    ''' <summary>
    ''' Companion flag for the calculated date. Because Date is a value type and cannot be Nothing,
    ''' this flag alone decides whether the element is written.
    ''' </summary>
    Private indexCalculatedDateFieldSpecified As Boolean
    
    ''' <summary>
    ''' Ties the index to a monitoring location by identifier string only, in the same way as the
    ''' activity description.
    ''' </summary>
    Private monitoringLocationIdentifierField As String
    
    '''<remarks/>
    Public Property IndexIdentifier() As String
        Get
            Return Me.indexIdentifierField
        End Get
        Set
            Me.indexIdentifierField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property IndexType() As IndexTypeDataType
        Get
            Return Me.indexTypeField
        End Get
        Set
            Me.indexTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property IndexScoreNumeric() As String
        Get
            Return Me.indexScoreNumericField
        End Get
        Set
            Me.indexScoreNumericField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property IndexQualifierCode() As String
        Get
            Return Me.indexQualifierCodeField
        End Get
        Set
            Me.indexQualifierCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property IndexCommentText() As String
        Get
            Return Me.indexCommentTextField
        End Get
        Set
            Me.indexCommentTextField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property IndexCalculatedDate() As Date
        Get
            ' Returns the stored date even when the Specified flag is False, so callers should
            ' check IndexCalculatedDateSpecified before trusting it.
            Return Me.indexCalculatedDateField
        End Get
        Set
            Me.indexCalculatedDateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IndexCalculatedDateSpecified() As Boolean
        Get
            ' XmlSerializer reads this flag before writing the date and sets it to True when a
            ' date element is read, so after reading it shows whether the source XML had the
            ' element.
            Return Me.indexCalculatedDateFieldSpecified
        End Get
        Set
            ' Set this to True after assigning IndexCalculatedDate; otherwise the date is silently
            ' left out of the written XML. XmlIgnoreAttribute keeps the flag itself from becoming
            ' an element.
            Me.indexCalculatedDateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property MonitoringLocationIdentifier() As String
        Get
            Return Me.monitoringLocationIdentifierField
        End Get
        Set
            Me.monitoringLocationIdentifierField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class WellInformationDataType
    
    ''' <summary>
    ''' Well fields are all optional; a location with no well leaves the whole WellInformation
    ''' object as Nothing, not this class with empty strings.
    ''' </summary>
    Private wellTypeTextField As String
    
    Private aquiferNameField As String
    
    Private formationTypeTextField As String
    
    Private aquiferTypeNameField As String
    
    ''' <summary>
    ''' Construction date kept as text, not Date, so partial or free-form values pass through
    ''' without parsing.
    ''' </summary>
    Private constructionDateTextField As String
    
    ''' <summary>
    ''' Well depth and hole depth are two independent measures; no code here compares them.
    ''' </summary>
    Private wellDepthMeasureField As MeasureCompactDataType
    
    Private wellHoleDepthMeasureField As MeasureCompactDataType
    
    '''<remarks/>
    Public Property WellTypeText() As String
        Get
            Return Me.wellTypeTextField
        End Get
        Set
            Me.wellTypeTextField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property AquiferName() As String
        Get
            Return Me.aquiferNameField
        End Get
        Set
            Me.aquiferNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FormationTypeText() As String
        Get
            Return Me.formationTypeTextField
        End Get
        Set
            Me.formationTypeTextField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property AquiferTypeName() As String
        Get
            Return Me.aquiferTypeNameField
        End Get
        Set
            Me.aquiferTypeNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ConstructionDateText() As String
        Get
            Return Me.constructionDateTextField
        End Get
        Set
            Me.constructionDateTextField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property WellDepthMeasure() As MeasureCompactDataType
        Get
            Return Me.wellDepthMeasureField
        End Get
        Set
            Me.wellDepthMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property WellHoleDepthMeasure() As MeasureCompactDataType
        Get
            Return Me.wellHoleDepthMeasureField
        End Get
        Set
            Me.wellHoleDepthMeasureField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class MonitoringLocationGeospatialDataType
    
    ''' <summary>
    ''' Same horizontal fields as ActivityLocationDataType, but in a separate class with no shared
    ''' base, so a change to one class does not carry over to the other.
    ''' </summary>
    Private latitudeMeasureField As Decimal
    
    ''' <summary>
    ''' Like the activity location, this Decimal is always written and reads as 0 when it was never
    ''' set.
    ''' </summary>
    Private longitudeMeasureField As Decimal
    
    Private sourceMapScaleNumericField As String
    
    Private horizontalAccuracyMeasureField As MeasureCompactDataType
    
    Private horizontalCollectionMethodNameField As String
    
    Private horizontalCoordinateReferenceSystemDatumNameField As String
    
    ''' <summary>
    ''' Vertical position is a nested measure with its own accuracy, method and datum fields below,
    ''' all independent of the horizontal ones.
    ''' </summary>
    Private verticalMeasureField As MeasureCompactDataType
    
    Private verticalAccuracyMeasureField As MeasureCompactDataType
    
    Private verticalCollectionMethodNameField As String
    
    ''' <summary>
    ''' The vertical datum is separate from the horizontal datum; each is written only when not
    ''' Nothing.
    ''' </summary>
    Private verticalCoordinateReferenceSystemDatumNameField As String
    
    ''' <summary>
    ''' Country, state and county codes are strings, so a code with a leading zero such as "01"
    ''' keeps it, which an integer type would lose.
    ''' </summary>
    Private countryCodeField As String
    
    Private stateCodeField As String
    
    Private countyCodeField As String
    
    '''<remarks/>
    Public Property LatitudeMeasure() As Decimal
        Get
            Return Me.latitudeMeasureField
        End Get
        Set
            Me.latitudeMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property LongitudeMeasure() As Decimal
        Get
            Return Me.longitudeMeasureField
        End Get
        Set
            Me.longitudeMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property SourceMapScaleNumeric() As String
        Get
            Return Me.sourceMapScaleNumericField
        End Get
        Set
            Me.sourceMapScaleNumericField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property HorizontalAccuracyMeasure() As MeasureCompactDataType
        Get
            Return Me.horizontalAccuracyMeasureField
        End Get
        Set
            Me.horizontalAccuracyMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property HorizontalCollectionMethodName() As String
        Get
            Return Me.horizontalCollectionMethodNameField
        End Get
        Set
            Me.horizontalCollectionMethodNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property HorizontalCoordinateReferenceSystemDatumName() As String
        Get
            Return Me.horizontalCoordinateReferenceSystemDatumNameField
        End Get
        Set
            Me.horizontalCoordinateReferenceSystemDatumNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property VerticalMeasure() As MeasureCompactDataType
        Get
            Return Me.verticalMeasureField
        End Get
        Set
            Me.verticalMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property VerticalAccuracyMeasure() As MeasureCompactDataType
        Get
            Return Me.verticalAccuracyMeasureField
        End Get
        Set
            Me.verticalAccuracyMeasureField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property VerticalCollectionMethodName() As String
        Get
            Return Me.verticalCollectionMethodNameField
        End Get
        Set
            Me.verticalCollectionMethodNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property VerticalCoordinateReferenceSystemDatumName() As String
        Get
            Return Me.verticalCoordinateReferenceSystemDatumNameField
        End Get
        Set
            Me.verticalCoordinateReferenceSystemDatumNameField = value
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
    Public Property StateCode() As String
        Get
            Return Me.stateCodeField
        End Get
        Set
            Me.stateCodeField = value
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
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class AlternateMonitoringLocationIdentityDataType
    
    ''' <summary>
    ''' One alternate identity pair. Read the identifier and its context string together, since the
    ''' same identifier text can appear under different contexts.
    ''' </summary>
    Private monitoringLocationIdentifierField As String
    
    ''' <summary>
    ''' Nothing here requires the context string to be set when the identifier is set.
    ''' </summary>
    Private monitoringLocationIdentifierContextField As String
    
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
    Public Property MonitoringLocationIdentifierContext() As String
        Get
            Return Me.monitoringLocationIdentifierContextField
        End Get
        Set
            Me.monitoringLocationIdentifierContextField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class MonitoringLocationIdentityDataType
    
    ''' <summary>
    ''' This string is what the identifier fields on activities, habitat indexes and project
    ''' weighting entries are matched against.
    ''' </summary>
    Private monitoringLocationIdentifierField As String
    
    Private monitoringLocationNameField As String
    
    Private monitoringLocationTypeNameField As String
    
    Private monitoringLocationDescriptionTextField As String
    
    ''' <summary>
    ''' Both HUC codes are held as strings, so leading zeros are kept and no digit count is enforced
    ''' by this class.
    ''' </summary>
    Private hUCEightDigitCodeField As String
    
    Private hUCTwelveDigitCodeField As String
    
    ''' <summary>
    ''' Boolean is a value type, so without its Specified flag XmlSerializer could not tell "false"
    ''' from "not given".
    ''' </summary>
    Private tribalLandIndicatorField As Boolean
    
    ''' <summary>
    ''' Leave this False to omit TribalLandIndicator entirely. Set it True to write "true" or
    ''' "false" from the indicator field.
    ''' </summary>
    Private tribalLandIndicatorFieldSpecified As Boolean
    
    Private tribalLandNameField As String
    
    ''' <summary>
    ''' Zero or more alternate identities, each written as its own
    ''' AlternateMonitoringLocationIdentity element under the identity block.
    ''' </summary>
    Private alternateMonitoringLocationIdentityField() As AlternateMonitoringLocationIdentityDataType
    
    Private drainageAreaMeasureField As MeasureCompactDataType
    
    ''' <summary>
    ''' Drainage area and contributing drainage area are separate measures; nothing here checks that
    ''' one is not larger than the other.
    ''' </summary>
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
            Me.tribalLandIndicatorField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TribalLandIndicatorSpecified() As Boolean
        Get
            ' Reads False on a new instance, so a TribalLandIndicator set to True still does not
            ' appear in the output until this flag is also True.
            Return Me.tribalLandIndicatorFieldSpecified
        End Get
        Set
            ' XmlSerializer sets this to True when it reads a TribalLandIndicator element, which
            ' lets callers tell an explicit "false" from a missing one.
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
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class MonitoringLocationDataType
    
    ''' <summary>
    ''' Root of one monitoring location record: identity, geospatial and well blocks, each nested
    ''' object omitted when Nothing.
    ''' </summary>
    Private monitoringLocationIdentityField As MonitoringLocationIdentityDataType
    
    Private monitoringLocationGeospatialField As MonitoringLocationGeospatialDataType
    
    ''' <summary>
    ''' Present only for well sites; other location types leave it Nothing.
    ''' </summary>
    Private wellInformationField As WellInformationDataType
    
    ''' <summary>
    ''' Attachments for the location, written as repeated AttachedBinaryObject elements, separate
    ''' from any attachments on an activity.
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
            ' Returns the stored array, not a copy.
            Return Me.attachedBinaryObjectField
        End Get
        Set
            Me.attachedBinaryObjectField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Public Class ProjectMonitoringLocationWeightingDataType
    
    ''' <summary>
    ''' Refers to a monitoring location by identifier string; the matching location record is held
    ''' elsewhere and nothing here verifies that it exists.
    ''' </summary>
    Private monitoringLocationIdentifierField As String
    
    ''' <summary>
    ''' The weighting factor is a nested measure, so it is omitted when Nothing rather than
    ''' defaulting to a number.
    ''' </summary>
    Private locationWeightingFactorMeasureField As MeasureCompactDataType
    
    Private statisticalStratumTextField As String
    
    Private locationCategoryNameField As String
    
    Private locationStatusNameField As String
    
    ''' <summary>
    ''' Reference-location code as free text; it is not tied by code to the start and end dates
    ''' below.
    ''' </summary>
    Private referenceLocationTypeCodeField As String
    
    ''' <summary>
    ''' Date-only element, and like IndexCalculatedDate it needs its Specified flag set to be
    ''' written.
    ''' </summary>
    Private referenceLocationStartDateField As Date
    
    ''' <summary>
    ''' Each date has its own flag, so setting only the start flag writes a start date with no end
    ''' date.
    ''' </summary>
    Private referenceLocationStartDateFieldSpecified As Boolean
    
    ''' <summary>
    ''' No code here checks that the end date comes on or after the start date.
    ''' </summary>
    Private referenceLocationEndDateField As Date
    
    Private referenceLocationEndDateFieldSpecified As Boolean
    
    ''' <summary>
    ''' Citation as a nested reference object, omitted when Nothing.
    ''' </summary>
    Private referenceLocationCitationField As BibliographicReferenceDataType
    
    ''' <summary>
    ''' Free-text comment, written last in the element order the declaration sets.
    ''' </summary>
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
            Return Me.referenceLocationStartDateField
        End Get
        Set
            Me.referenceLocationStartDateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ReferenceLocationStartDateSpecified() As Boolean
        Get
            ' XmlSerializer checks this flag before writing ReferenceLocationStartDate and sets it
            ' to True when it reads one.
            Return Me.referenceLocationStartDateFieldSpecified
        End Get
        Set
            ' Set this to True together with the start date; if it stays False, the date is
            ' dropped on write even when it was assigned.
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
            ' The end-date flag works on its own, apart from the start flag; either date can be
            ' present without the other.
            Return Me.referenceLocationEndDateFieldSpecified
        End Get
        Set
            ' Setting this True while the end date is unassigned writes Date's default value as
            ' the end date.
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
            ' Stores the text as given; an empty string still produces an empty CommentText
            ' element, while Nothing produces none.
            Me.commentTextField = value
        End Set
    End Property
End Class
End Namespace
