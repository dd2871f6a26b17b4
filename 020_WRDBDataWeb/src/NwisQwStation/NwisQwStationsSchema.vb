' Maps elements of a water-quality exchange XML schema onto plain classes that
' System.Xml.Serialization.XmlSerializer reads and writes, with each class standing for one
' complex type and each property for one child element. Data is organised by nesting: an
' ActivityDataType holds a description, a location, an optional biological description, and
' repeated metric, attachment and result elements, while a MonitoringLocationDataType bundles
' identity, geospatial and well details. The classes hold no logic: each getter returns its
' backing field and each setter stores the value as given. Optional value-type elements are paired
' with an XmlIgnore'd Specified flag that the serializer consults, and repeated elements are
' arrays written without a wrapper element.
Option Strict On
Option Explicit On

Namespace NwisQwStation
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class NetInformationDataType
    
    ''' <summary>
    ''' Private fields are the storage behind each property. XmlSerializer reaches them only through
    ''' the public properties, while the class-level Serializable attribute also lets runtime
    ''' serialization copy these fields directly.
    ''' </summary>
    Private netTypeNameField As String
    
    ''' <summary>
    ''' Each of the four measure fields holds a reference to a nested measure element. Assigning one
    ''' instance to two properties makes both refer to the same object, so a later edit shows up
    ''' under both elements.
    ''' </summary>
    Private netSurfaceAreaMeasureField As MeasureCompactDataType
    
    Private netMeshSizeMeasureField As MeasureCompactDataType
    
    Private boatSpeedMeasureField As MeasureCompactDataType
    
    Private currentSpeedMeasureField As MeasureCompactDataType
    
    ''' <summary>
    ''' Accessors here, as in every class here, do no checking. An empty string is written as an
    ''' empty NetTypeName element, while Nothing leaves the element out entirely.
    ''' </summary>
    Public Property NetTypeName() As String
        Get
            Return Me.netTypeNameField
        End Get
        Set
            ' Setters store the assigned value as is, Nothing included, with no change
            ' notification, so properties can be filled in any order before serializing.
            Me.netTypeNameField = value
        End Set
    End Property
    
    Public Property NetSurfaceAreaMeasure() As MeasureCompactDataType
        Get
            Return Me.netSurfaceAreaMeasureField
        End Get
        Set
            Me.netSurfaceAreaMeasureField = value
        End Set
    End Property
    
    Public Property NetMeshSizeMeasure() As MeasureCompactDataType
        Get
            Return Me.netMeshSizeMeasureField
        End Get
        Set
            Me.netMeshSizeMeasureField = value
        End Set
    End Property
    
    Public Property BoatSpeedMeasure() As MeasureCompactDataType
        Get
            Return Me.boatSpeedMeasureField
        End Get
        Set
            Me.boatSpeedMeasureField = value
        End Set
    End Property
    
    Public Property CurrentSpeedMeasure() As MeasureCompactDataType
        Get
            Return Me.currentSpeedMeasureField
        End Get
        Set
            Me.currentSpeedMeasureField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class BiologicalHabitatCollectionInformationDataType
    
    ''' <summary>
    ''' Collection duration, reach length and reach width are nested measure elements. Each stays
    ''' Nothing, and so is absent from the XML, until a caller assigns it.
    ''' </summary>
    Private collectionDurationField As MeasureCompactDataType
    
    Private samplingComponentNameField As String
    
    ''' <summary>
    ''' Held as a String even though the element is typed as a non-negative integer. Nothing in this
    ''' class parses the text or rejects a value such as a negative number or a fraction.
    ''' </summary>
    Private samplingComponentPlaceInSeriesNumericField As String
    
    Private reachLengthMeasureField As MeasureCompactDataType
    
    Private reachWidthMeasureField As MeasureCompactDataType
    
    ''' <summary>
    ''' Also a String carrying the non-negative integer data type. To count or compare passes, a
    ''' caller must parse it, and should expect Nothing when the element was absent.
    ''' </summary>
    Private passCountField As String
    
    ''' <summary>
    ''' Completes the chain from activity to biological description to habitat collection to net
    ''' information. Any link can be Nothing, so code walking down must null-check each level.
    ''' </summary>
    Private netInformationField As NetInformationDataType
    
    Public Property CollectionDuration() As MeasureCompactDataType
        Get
            Return Me.collectionDurationField
        End Get
        Set
            Me.collectionDurationField = value
        End Set
    End Property
    
    Public Property SamplingComponentName() As String
        Get
            Return Me.samplingComponentNameField
        End Get
        Set
            Me.samplingComponentNameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType tells XmlSerializer which XSD simple type the String stands for when writing and
    ''' reading this element; it adds no check inside the class itself.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property SamplingComponentPlaceInSeriesNumeric() As String
        Get
            Return Me.samplingComponentPlaceInSeriesNumericField
        End Get
        Set
            Me.samplingComponentPlaceInSeriesNumericField = value
        End Set
    End Property
    
    Public Property ReachLengthMeasure() As MeasureCompactDataType
        Get
            Return Me.reachLengthMeasureField
        End Get
        Set
            Me.reachLengthMeasureField = value
        End Set
    End Property
    
    Public Property ReachWidthMeasure() As MeasureCompactDataType
        Get
            Return Me.reachWidthMeasureField
        End Get
        Set
            Me.reachWidthMeasureField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same mapping as SamplingComponentPlaceInSeriesNumeric: a schema integer type held
    ''' in a .NET String.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property PassCount() As String
        Get
            Return Me.passCountField
        End Get
        Set
            Me.passCountField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Returns the nested net details object itself, so changes made through the returned reference
    ''' alter this record directly.
    ''' </summary>
    Public Property NetInformation() As NetInformationDataType
        Get
            Return Me.netInformationField
        End Get
        Set
            Me.netInformationField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class BiologicalActivityDescriptionDataType
    
    ''' <summary>
    ''' Names the sampled assemblage as free text; no list of allowed values is enforced here.
    ''' </summary>
    Private assemblageSampledNameField As String
    
    ''' <summary>
    ''' A single optional nested element. When it is Nothing, the whole habitat collection block,
    ''' including any net information beneath it, is omitted on output.
    ''' </summary>
    Private biologicalHabitatCollectionInformationField As BiologicalHabitatCollectionInformationDataType
    
    ''' <summary>
    ''' Plain text, independent of the habitat collection details; either can be set without the
    ''' other.
    ''' </summary>
    Private toxicityTestTypeField As String
    
    Public Property AssemblageSampledName() As String
        Get
            Return Me.assemblageSampledNameField
        End Get
        Set
            Me.assemblageSampledNameField = value
        End Set
    End Property
    
    Public Property BiologicalHabitatCollectionInformation() As BiologicalHabitatCollectionInformationDataType
        Get
            Return Me.biologicalHabitatCollectionInformationField
        End Get
        Set
            Me.biologicalHabitatCollectionInformationField = value
        End Set
    End Property
    
    Public Property ToxicityTestType() As String
        Get
            Return Me.toxicityTestTypeField
        End Get
        Set
            Me.toxicityTestTypeField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class ActivityLocationDataType
    
    ''' <summary>
    ''' Latitude and longitude are Decimal value types with no Specified flag, so they are always
    ''' written. An unset coordinate appears as 0 rather than being omitted, and a missing element
    ''' reads back as 0.
    ''' </summary>
    Private latitudeMeasureField As Decimal
    
    ''' <summary>
    ''' Follows the same rule, so a location with only latitude set is written with longitude 0.
    ''' </summary>
    Private longitudeMeasureField As Decimal
    
    ''' <summary>
    ''' Map scale is text mapped to the non-negative integer type, like the other numeric-looking
    ''' String members here.
    ''' </summary>
    Private sourceMapScaleNumericField As String
    
    ''' <summary>
    ''' Accuracy is a nested measure element and, unlike the coordinates, may be Nothing and left
    ''' out.
    ''' </summary>
    Private horizontalAccuracyMeasureField As MeasureCompactDataType
    
    Private horizontalCollectionMethodNameField As String
    
    ''' <summary>
    ''' The datum is only a name. No conversion between datums is done, so coordinates can be
    ''' compared only when this text matches.
    ''' </summary>
    Private horizontalCoordinateReferenceSystemDatumNameField As String
    
    ''' <summary>
    ''' Decimal keeps the digits exactly as read, so a value such as 45.1234567 is written back
    ''' unchanged, without the binary rounding a Double could add.
    ''' </summary>
    Public Property LatitudeMeasure() As Decimal
        Get
            Return Me.latitudeMeasureField
        End Get
        Set
            Me.latitudeMeasureField = value
        End Set
    End Property
    
    Public Property LongitudeMeasure() As Decimal
        Get
            Return Me.longitudeMeasureField
        End Get
        Set
            Me.longitudeMeasureField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property SourceMapScaleNumeric() As String
        Get
            Return Me.sourceMapScaleNumericField
        End Get
        Set
            Me.sourceMapScaleNumericField = value
        End Set
    End Property
    
    Public Property HorizontalAccuracyMeasure() As MeasureCompactDataType
        Get
            Return Me.horizontalAccuracyMeasureField
        End Get
        Set
            Me.horizontalAccuracyMeasureField = value
        End Set
    End Property
    
    Public Property HorizontalCollectionMethodName() As String
        Get
            Return Me.horizontalCollectionMethodNameField
        End Get
        Set
            Me.horizontalCollectionMethodNameField = value
        End Set
    End Property
    
    Public Property HorizontalCoordinateReferenceSystemDatumName() As String
        Get
            Return Me.horizontalCoordinateReferenceSystemDatumNameField
        End Get
        Set
            Me.horizontalCoordinateReferenceSystemDatumNameField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class ActivityDescriptionDataType
    
    ''' <summary>
    ''' Identifier text for the activity. The class does not check for uniqueness, so duplicates
    ''' across activities pass through untouched.
    ''' </summary>
    Private activityIdentifierField As String
    
    Private activityTypeCodeField As String
    
    Private activityMediaNameField As String
    
    Private activityMediaSubdivisionNameField As String
    
    ''' <summary>
    ''' Start and end dates are Strings, unlike the Date-typed members of the index and weighting
    ''' classes, so no date parsing or format check happens when reading or writing them.
    ''' </summary>
    Private activityStartDateField As String
    
    ''' <summary>
    ''' Time of day lives in a separate nested element, so date and time arrive apart and must be
    ''' combined by the caller if a single timestamp is needed.
    ''' </summary>
    Private activityStartTimeField As WQXTimeDataType
    
    Private activityEndDateField As String
    
    Private activityEndTimeField As WQXTimeDataType
    
    Private activityRelativeDepthNameField As String
    
    ''' <summary>
    ''' Both a single depth and a top/bottom pair are available. Nothing here stops both from being
    ''' set or requires either, so readers should handle each combination.
    ''' </summary>
    Private activityDepthHeightMeasureField As MeasureCompactDataType
    
    Private activityTopDepthHeightMeasureField As MeasureCompactDataType
    
    Private activityBottomDepthHeightMeasureField As MeasureCompactDataType
    
    Private activityDepthAltitudeReferencePointTextField As String
    
    ''' <summary>
    ''' Array fields back repeated elements and start as Nothing. Adding an item means building a
    ''' new, longer array (for example with ReDim Preserve) and assigning it back through the
    ''' property.
    ''' </summary>
    Private projectIdentifierField() As String
    
    Private activityConductingOrganizationTextField() As String
    
    ''' <summary>
    ''' Links the activity to a station by identifier text only, not by object reference, so
    ''' matching it to a monitoring location record is up to the caller.
    ''' </summary>
    Private monitoringLocationIdentifierField As String
    
    Private activityCommentTextField As String
    
    ''' <summary>
    ''' Aquifer, hydrologic condition and hydrologic event are plain text with no cross-checks
    ''' between them.
    ''' </summary>
    Private sampleAquiferField As String
    
    Private hydrologicConditionField As String
    
    Private hydrologicEventField As String
    
    Public Property ActivityIdentifier() As String
        Get
            Return Me.activityIdentifierField
        End Get
        Set
            Me.activityIdentifierField = value
        End Set
    End Property
    
    Public Property ActivityTypeCode() As String
        Get
            Return Me.activityTypeCodeField
        End Get
        Set
            Me.activityTypeCodeField = value
        End Set
    End Property
    
    Public Property ActivityMediaName() As String
        Get
            Return Me.activityMediaNameField
        End Get
        Set
            Me.activityMediaNameField = value
        End Set
    End Property
    
    Public Property ActivityMediaSubdivisionName() As String
        Get
            Return Me.activityMediaSubdivisionNameField
        End Get
        Set
            Me.activityMediaSubdivisionNameField = value
        End Set
    End Property
    
    Public Property ActivityStartDate() As String
        Get
            Return Me.activityStartDateField
        End Get
        Set
            Me.activityStartDateField = value
        End Set
    End Property
    
    Public Property ActivityStartTime() As WQXTimeDataType
        Get
            Return Me.activityStartTimeField
        End Get
        Set
            Me.activityStartTimeField = value
        End Set
    End Property
    
    Public Property ActivityEndDate() As String
        Get
            Return Me.activityEndDateField
        End Get
        Set
            Me.activityEndDateField = value
        End Set
    End Property
    
    Public Property ActivityEndTime() As WQXTimeDataType
        Get
            Return Me.activityEndTimeField
        End Get
        Set
            Me.activityEndTimeField = value
        End Set
    End Property
    
    Public Property ActivityRelativeDepthName() As String
        Get
            Return Me.activityRelativeDepthNameField
        End Get
        Set
            Me.activityRelativeDepthNameField = value
        End Set
    End Property
    
    Public Property ActivityDepthHeightMeasure() As MeasureCompactDataType
        Get
            Return Me.activityDepthHeightMeasureField
        End Get
        Set
            Me.activityDepthHeightMeasureField = value
        End Set
    End Property
    
    Public Property ActivityTopDepthHeightMeasure() As MeasureCompactDataType
        Get
            Return Me.activityTopDepthHeightMeasureField
        End Get
        Set
            Me.activityTopDepthHeightMeasureField = value
        End Set
    End Property
    
    Public Property ActivityBottomDepthHeightMeasure() As MeasureCompactDataType
        Get
            Return Me.activityBottomDepthHeightMeasureField
        End Get
        Set
            Me.activityBottomDepthHeightMeasureField = value
        End Set
    End Property
    
    Public Property ActivityDepthAltitudeReferencePointText() As String
        Get
            Return Me.activityDepthAltitudeReferencePointTextField
        End Get
        Set
            Me.activityDepthAltitudeReferencePointTextField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlElementAttribute on an array writes each item as its own ProjectIdentifier element
    ''' directly inside the parent, with no wrapper; two identifiers become two sibling elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ProjectIdentifier")>  _
    Public Property ProjectIdentifier() As String()
        Get
            Return Me.projectIdentifierField
        End Get
        Set
            Me.projectIdentifierField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same flat repetition as ProjectIdentifier. An array of length zero and Nothing both
    ''' yield no elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ActivityConductingOrganizationText")>  _
    Public Property ActivityConductingOrganizationText() As String()
        Get
            ' The getter hands out the stored array itself, so editing an element of the returned
            ' array changes this object.
            Return Me.activityConductingOrganizationTextField
        End Get
        Set
            Me.activityConductingOrganizationTextField = value
        End Set
    End Property
    
    Public Property MonitoringLocationIdentifier() As String
        Get
            Return Me.monitoringLocationIdentifierField
        End Get
        Set
            Me.monitoringLocationIdentifierField = value
        End Set
    End Property
    
    Public Property ActivityCommentText() As String
        Get
            Return Me.activityCommentTextField
        End Get
        Set
            Me.activityCommentTextField = value
        End Set
    End Property
    
    Public Property SampleAquifer() As String
        Get
            Return Me.sampleAquiferField
        End Get
        Set
            Me.sampleAquiferField = value
        End Set
    End Property
    
    Public Property HydrologicCondition() As String
        Get
            Return Me.hydrologicConditionField
        End Get
        Set
            Me.hydrologicConditionField = value
        End Set
    End Property
    
    Public Property HydrologicEvent() As String
        Get
            Return Me.hydrologicEventField
        End Get
        Set
            Me.hydrologicEventField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class ActivityDataType
    
    ''' <summary>
    ''' Every field is a reference type, so a new ActivityDataType has all members set to Nothing
    ''' and writes no child elements until parts are assigned.
    ''' </summary>
    Private activityDescriptionField As ActivityDescriptionDataType
    
    Private activityLocationField As ActivityLocationDataType
    
    ''' <summary>
    ''' Optional like every member here; leaving it Nothing drops the whole biological block from
    ''' the output.
    ''' </summary>
    Private biologicalActivityDescriptionField As BiologicalActivityDescriptionDataType
    
    Private sampleDescriptionField As SampleDescriptionDataType
    
    ''' <summary>
    ''' Metrics, attachments and results are repeated elements held in arrays. Each is flattened
    ''' into the activity element by the XmlElementAttribute on its property.
    ''' </summary>
    Private activityMetricField() As ActivityMetricDataType
    
    Private attachedBinaryObjectField() As AttachedBinaryObjectDataType
    
    ''' <summary>
    ''' ResultCount is free text and is not derived from the Result array. Nothing here keeps it
    ''' equal to Result.Length, so a caller that changes Result and wants the two to agree must
    ''' update it too.
    ''' </summary>
    Private resultCountField As String
    
    Private resultField() As ResultDataType
    
    Public Property ActivityDescription() As ActivityDescriptionDataType
        Get
            Return Me.activityDescriptionField
        End Get
        Set
            Me.activityDescriptionField = value
        End Set
    End Property
    
    Public Property ActivityLocation() As ActivityLocationDataType
        Get
            Return Me.activityLocationField
        End Get
        Set
            Me.activityLocationField = value
        End Set
    End Property
    
    Public Property BiologicalActivityDescription() As BiologicalActivityDescriptionDataType
        Get
            Return Me.biologicalActivityDescriptionField
        End Get
        Set
            Me.biologicalActivityDescriptionField = value
        End Set
    End Property
    
    Public Property SampleDescription() As SampleDescriptionDataType
        Get
            Return Me.sampleDescriptionField
        End Get
        Set
            Me.sampleDescriptionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ActivityMetric")>  _
    Public Property ActivityMetric() As ActivityMetricDataType()
        Get
            Return Me.activityMetricField
        End Get
        Set
            Me.activityMetricField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same AttachedBinaryObject element name and type as MonitoringLocationDataType, so
    ''' attachments on activities and stations share one shape.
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
    
    Public Property ResultCount() As String
        Get
            Return Me.resultCountField
        End Get
        Set
            Me.resultCountField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each result becomes one Result element; for example, a three-item array gives three Result
    ''' elements inside the activity.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Result")>  _
    Public Property Result() As ResultDataType()
        Get
            Return Me.resultField
        End Get
        Set
            Me.resultField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class IndexTypeDataType
    
    ''' <summary>
    ''' The identifier and its context are separate strings, and the class neither combines nor
    ''' compares them.
    ''' </summary>
    Private indexTypeIdentifierField As String
    
    Private indexTypeIdentifierContextField As String
    
    Private indexTypeNameField As String
    
    ''' <summary>
    ''' Citation is a nested bibliographic element that may be Nothing.
    ''' </summary>
    Private indexTypeCitationField As BibliographicReferenceDataType
    
    ''' <summary>
    ''' Scale text is free text, kept apart from the String score held by
    ''' BiologicalHabitatIndexDataType.
    ''' </summary>
    Private indexTypeScaleTextField As String
    
    Public Property IndexTypeIdentifier() As String
        Get
            Return Me.indexTypeIdentifierField
        End Get
        Set
            Me.indexTypeIdentifierField = value
        End Set
    End Property
    
    Public Property IndexTypeIdentifierContext() As String
        Get
            Return Me.indexTypeIdentifierContextField
        End Get
        Set
            Me.indexTypeIdentifierContextField = value
        End Set
    End Property
    
    Public Property IndexTypeName() As String
        Get
            Return Me.indexTypeNameField
        End Get
        Set
            Me.indexTypeNameField = value
        End Set
    End Property
    
    Public Property IndexTypeCitation() As BibliographicReferenceDataType
        Get
            Return Me.indexTypeCitationField
        End Get
        Set
            Me.indexTypeCitationField = value
        End Set
    End Property
    
    Public Property IndexTypeScaleText() As String
        Get
            Return Me.indexTypeScaleTextField
        End Get
        Set
            Me.indexTypeScaleTextField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class BiologicalHabitatIndexDataType
    
    Private indexIdentifierField As String
    
    ''' <summary>
    ''' Index type details are nested inline, so each index element carries its own full copy of the
    ''' type description in the XML, even when many indexes share one type.
    ''' </summary>
    Private indexTypeField As IndexTypeDataType
    
    ''' <summary>
    ''' The score is a String with no DataType, so any text is accepted and numeric parsing is left
    ''' to the caller.
    ''' </summary>
    Private indexScoreNumericField As String
    
    Private indexQualifierCodeField As String
    
    Private indexCommentTextField As String
    
    ''' <summary>
    ''' Date is a value type, so its presence is tracked by the flag below rather than by Nothing.
    ''' </summary>
    Private indexCalculatedDateField As Date
    
    ''' <summary>
    ''' True means the date element is present. On reading, XmlSerializer sets it when the element
    ''' appears; on writing, it is consulted before the date is emitted.
    ''' </summary>
    Private indexCalculatedDateFieldSpecified As Boolean
    
    ''' <summary>
    ''' Links to a station by identifier text, following the same pattern as the activity
    ''' description.
    ''' </summary>
    Private monitoringLocationIdentifierField As String
    
    Public Property IndexIdentifier() As String
        Get
            Return Me.indexIdentifierField
        End Get
        Set
            Me.indexIdentifierField = value
        End Set
    End Property
    
    Public Property IndexType() As IndexTypeDataType
        Get
            Return Me.indexTypeField
        End Get
        Set
            Me.indexTypeField = value
        End Set
    End Property
    
    Public Property IndexScoreNumeric() As String
        Get
            Return Me.indexScoreNumericField
        End Get
        Set
            Me.indexScoreNumericField = value
        End Set
    End Property
    
    Public Property IndexQualifierCode() As String
        Get
            Return Me.indexQualifierCodeField
        End Get
        Set
            Me.indexQualifierCodeField = value
        End Set
    End Property
    
    Public Property IndexCommentText() As String
        Get
            Return Me.indexCommentTextField
        End Get
        Set
            Me.indexCommentTextField = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType date makes the serializer write only the calendar part in yyyy-MM-dd form, so any
    ''' time of day held in the Date value is dropped on output.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property IndexCalculatedDate() As Date
        Get
            Return Me.indexCalculatedDateField
        End Get
        Set
            Me.indexCalculatedDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML; it exists only for the serializer's Specified
    ''' convention. Setting IndexCalculatedDate alone leaves the flag False, so the date is silently
    ''' omitted unless this is also set to True.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IndexCalculatedDateSpecified() As Boolean
        Get
            Return Me.indexCalculatedDateFieldSpecified
        End Get
        Set
            Me.indexCalculatedDateFieldSpecified = value
        End Set
    End Property
    
    Public Property MonitoringLocationIdentifier() As String
        Get
            Return Me.monitoringLocationIdentifierField
        End Get
        Set
            Me.monitoringLocationIdentifierField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class WellInformationDataType
    
    ''' <summary>
    ''' Well details are all optional text or nested measures, and every member starts as Nothing.
    ''' </summary>
    Private wellTypeTextField As String
    
    Private aquiferNameField As String
    
    Private formationTypeTextField As String
    
    Private aquiferTypeNameField As String
    
    ''' <summary>
    ''' Construction date is kept as text rather than Date, so whatever arrives is stored without
    ''' parsing and no Specified flag is needed.
    ''' </summary>
    Private constructionDateTextField As String
    
    ''' <summary>
    ''' The two depth measures are separate, and nothing relates them, so no ordering between well
    ''' depth and hole depth is enforced.
    ''' </summary>
    Private wellDepthMeasureField As MeasureCompactDataType
    
    Private wellHoleDepthMeasureField As MeasureCompactDataType
    
    Public Property WellTypeText() As String
        Get
            Return Me.wellTypeTextField
        End Get
        Set
            Me.wellTypeTextField = value
        End Set
    End Property
    
    Public Property AquiferName() As String
        Get
            Return Me.aquiferNameField
        End Get
        Set
            Me.aquiferNameField = value
        End Set
    End Property
    
    Public Property FormationTypeText() As String
        Get
            Return Me.formationTypeTextField
        End Get
        Set
            Me.formationTypeTextField = value
        End Set
    End Property
    
    Public Property AquiferTypeName() As String
        Get
            Return Me.aquiferTypeNameField
        End Get
        Set
            Me.aquiferTypeNameField = value
        End Set
    End Property
    
    Public Property ConstructionDateText() As String
        Get
            Return Me.constructionDateTextField
        End Get
        Set
            Me.constructionDateTextField = value
        End Set
    End Property
    
    Public Property WellDepthMeasure() As MeasureCompactDataType
        Get
            Return Me.wellDepthMeasureField
        End Get
        Set
            Me.wellDepthMeasureField = value
        End Set
    End Property
    
    Public Property WellHoleDepthMeasure() As MeasureCompactDataType
        Get
            Return Me.wellHoleDepthMeasureField
        End Get
        Set
            Me.wellHoleDepthMeasureField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class MonitoringLocationGeospatialDataType
    
    ''' <summary>
    ''' Repeats the six horizontal members of ActivityLocationDataType with the same names and
    ''' types, but as a separate class, so moving values between them needs a member-by-member copy.
    ''' </summary>
    Private latitudeMeasureField As Decimal
    
    Private longitudeMeasureField As Decimal
    
    Private sourceMapScaleNumericField As String
    
    Private horizontalAccuracyMeasureField As MeasureCompactDataType
    
    Private horizontalCollectionMethodNameField As String
    
    Private horizontalCoordinateReferenceSystemDatumNameField As String
    
    ''' <summary>
    ''' Vertical position and its accuracy are nested measures that may be Nothing, unlike the
    ''' always-written Decimal latitude and longitude.
    ''' </summary>
    Private verticalMeasureField As MeasureCompactDataType
    
    Private verticalAccuracyMeasureField As MeasureCompactDataType
    
    Private verticalCollectionMethodNameField As String
    
    Private verticalCoordinateReferenceSystemDatumNameField As String
    
    ''' <summary>
    ''' Country, state and county codes are Strings, so leading zeros survive: a code of 01 stays
    ''' 01, where an Integer would turn it into 1.
    ''' </summary>
    Private countryCodeField As String
    
    Private stateCodeField As String
    
    Private countyCodeField As String
    
    ''' <summary>
    ''' Follows the same always-written Decimal rule as ActivityLocationDataType, so an unset
    ''' latitude is written as 0.
    ''' </summary>
    Public Property LatitudeMeasure() As Decimal
        Get
            Return Me.latitudeMeasureField
        End Get
        Set
            Me.latitudeMeasureField = value
        End Set
    End Property
    
    Public Property LongitudeMeasure() As Decimal
        Get
            Return Me.longitudeMeasureField
        End Get
        Set
            Me.longitudeMeasureField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property SourceMapScaleNumeric() As String
        Get
            Return Me.sourceMapScaleNumericField
        End Get
        Set
            Me.sourceMapScaleNumericField = value
        End Set
    End Property
    
    Public Property HorizontalAccuracyMeasure() As MeasureCompactDataType
        Get
            Return Me.horizontalAccuracyMeasureField
        End Get
        Set
            Me.horizontalAccuracyMeasureField = value
        End Set
    End Property
    
    Public Property HorizontalCollectionMethodName() As String
        Get
            Return Me.horizontalCollectionMethodNameField
        End Get
        Set
            Me.horizontalCollectionMethodNameField = value
        End Set
    End Property
    
    Public Property HorizontalCoordinateReferenceSystemDatumName() As String
        Get
            Return Me.horizontalCoordinateReferenceSystemDatumNameField
        End Get
        Set
            Me.horizontalCoordinateReferenceSystemDatumNameField = value
        End Set
    End Property
    
    Public Property VerticalMeasure() As MeasureCompactDataType
        Get
            Return Me.verticalMeasureField
        End Get
        Set
            Me.verticalMeasureField = value
        End Set
    End Property
    
    Public Property VerticalAccuracyMeasure() As MeasureCompactDataType
        Get
            Return Me.verticalAccuracyMeasureField
        End Get
        Set
            Me.verticalAccuracyMeasureField = value
        End Set
    End Property
    
    Public Property VerticalCollectionMethodName() As String
        Get
            Return Me.verticalCollectionMethodNameField
        End Get
        Set
            Me.verticalCollectionMethodNameField = value
        End Set
    End Property
    
    Public Property VerticalCoordinateReferenceSystemDatumName() As String
        Get
            Return Me.verticalCoordinateReferenceSystemDatumNameField
        End Get
        Set
            Me.verticalCoordinateReferenceSystemDatumNameField = value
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
    
    Public Property StateCode() As String
        Get
            Return Me.stateCodeField
        End Get
        Set
            Me.stateCodeField = value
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

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class AlternateMonitoringLocationIdentityDataType
    
    ''' <summary>
    ''' Pairs an alternate identifier with a context string. Among the types here, only
    ''' MonitoringLocationIdentityDataType holds these, as repeated elements.
    ''' </summary>
    Private monitoringLocationIdentifierField As String
    
    Private monitoringLocationIdentifierContextField As String
    
    Public Property MonitoringLocationIdentifier() As String
        Get
            Return Me.monitoringLocationIdentifierField
        End Get
        Set
            Me.monitoringLocationIdentifierField = value
        End Set
    End Property
    
    Public Property MonitoringLocationIdentifierContext() As String
        Get
            Return Me.monitoringLocationIdentifierContextField
        End Get
        Set
            Me.monitoringLocationIdentifierContextField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class MonitoringLocationIdentityDataType
    
    ''' <summary>
    ''' The same MonitoringLocationIdentifier element name appears in the activity, index and
    ''' weighting classes, which lets records be matched by this text value.
    ''' </summary>
    Private monitoringLocationIdentifierField As String
    
    Private monitoringLocationNameField As String
    
    Private monitoringLocationTypeNameField As String
    
    Private monitoringLocationDescriptionTextField As String
    
    ''' <summary>
    ''' The HUC codes are Strings, so leading zeros are kept exactly and no digit count is checked.
    ''' </summary>
    Private hUCEightDigitCodeField As String
    
    Private hUCTwelveDigitCodeField As String
    
    ''' <summary>
    ''' A Boolean value type with a Specified companion: in memory, False and unreported look alike,
    ''' and only the flag tells them apart.
    ''' </summary>
    Private tribalLandIndicatorField As Boolean
    
    Private tribalLandIndicatorFieldSpecified As Boolean
    
    Private tribalLandNameField As String
    
    Private alternateMonitoringLocationIdentityField() As AlternateMonitoringLocationIdentityDataType
    
    ''' <summary>
    ''' Drainage area and contributing drainage area are independent nested measures, and nothing
    ''' checks one against the other.
    ''' </summary>
    Private drainageAreaMeasureField As MeasureCompactDataType
    
    Private contributingDrainageAreaMeasureField As MeasureCompactDataType
    
    Public Property MonitoringLocationIdentifier() As String
        Get
            Return Me.monitoringLocationIdentifierField
        End Get
        Set
            Me.monitoringLocationIdentifierField = value
        End Set
    End Property
    
    Public Property MonitoringLocationName() As String
        Get
            Return Me.monitoringLocationNameField
        End Get
        Set
            Me.monitoringLocationNameField = value
        End Set
    End Property
    
    Public Property MonitoringLocationTypeName() As String
        Get
            Return Me.monitoringLocationTypeNameField
        End Get
        Set
            Me.monitoringLocationTypeNameField = value
        End Set
    End Property
    
    Public Property MonitoringLocationDescriptionText() As String
        Get
            Return Me.monitoringLocationDescriptionTextField
        End Get
        Set
            Me.monitoringLocationDescriptionTextField = value
        End Set
    End Property
    
    Public Property HUCEightDigitCode() As String
        Get
            Return Me.hUCEightDigitCodeField
        End Get
        Set
            Me.hUCEightDigitCodeField = value
        End Set
    End Property
    
    Public Property HUCTwelveDigitCode() As String
        Get
            Return Me.hUCTwelveDigitCodeField
        End Get
        Set
            Me.hUCTwelveDigitCodeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting this property does not set TribalLandIndicatorSpecified; without that flag, even a
    ''' True value is left out of the XML.
    ''' </summary>
    Public Property TribalLandIndicator() As Boolean
        Get
            Return Me.tribalLandIndicatorField
        End Get
        Set
            Me.tribalLandIndicatorField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore hides the flag from the XML. The serializer sets it to True when a
    ''' TribalLandIndicator element is read, which is how callers tell a reported False from a
    ''' missing element.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TribalLandIndicatorSpecified() As Boolean
        Get
            Return Me.tribalLandIndicatorFieldSpecified
        End Get
        Set
            Me.tribalLandIndicatorFieldSpecified = value
        End Set
    End Property
    
    Public Property TribalLandName() As String
        Get
            Return Me.tribalLandNameField
        End Get
        Set
            Me.tribalLandNameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each alternate identity is written as its own AlternateMonitoringLocationIdentity element
    ''' inside the identity block; Nothing or an empty array writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("AlternateMonitoringLocationIdentity")>  _
    Public Property AlternateMonitoringLocationIdentity() As AlternateMonitoringLocationIdentityDataType()
        Get
            Return Me.alternateMonitoringLocationIdentityField
        End Get
        Set
            Me.alternateMonitoringLocationIdentityField = value
        End Set
    End Property
    
    Public Property DrainageAreaMeasure() As MeasureCompactDataType
        Get
            Return Me.drainageAreaMeasureField
        End Get
        Set
            Me.drainageAreaMeasureField = value
        End Set
    End Property
    
    Public Property ContributingDrainageAreaMeasure() As MeasureCompactDataType
        Get
            Return Me.contributingDrainageAreaMeasureField
        End Get
        Set
            Me.contributingDrainageAreaMeasureField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class MonitoringLocationDataType
    
    ''' <summary>
    ''' Groups identity, geospatial, well and attachment data for one station. Any part left Nothing
    ''' is dropped on output, so a station may be written with identity only.
    ''' </summary>
    Private monitoringLocationIdentityField As MonitoringLocationIdentityDataType
    
    Private monitoringLocationGeospatialField As MonitoringLocationGeospatialDataType
    
    Private wellInformationField As WellInformationDataType
    
    ''' <summary>
    ''' Attachments reuse the element name and type used by ActivityDataType.
    ''' </summary>
    Private attachedBinaryObjectField() As AttachedBinaryObjectDataType
    
    Public Property MonitoringLocationIdentity() As MonitoringLocationIdentityDataType
        Get
            Return Me.monitoringLocationIdentityField
        End Get
        Set
            Me.monitoringLocationIdentityField = value
        End Set
    End Property
    
    Public Property MonitoringLocationGeospatial() As MonitoringLocationGeospatialDataType
        Get
            Return Me.monitoringLocationGeospatialField
        End Get
        Set
            Me.monitoringLocationGeospatialField = value
        End Set
    End Property
    
    Public Property WellInformation() As WellInformationDataType
        Get
            Return Me.wellInformationField
        End Get
        Set
            Me.wellInformationField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("AttachedBinaryObject")>  _
    Public Property AttachedBinaryObject() As AttachedBinaryObjectDataType()
        Get
            ' Returns the stored array itself rather than a copy.
            Return Me.attachedBinaryObjectField
        End Get
        Set
            Me.attachedBinaryObjectField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
Partial Public Class ProjectMonitoringLocationWeightingDataType
    
    ''' <summary>
    ''' Ties the weighting to a station by identifier text only.
    ''' </summary>
    Private monitoringLocationIdentifierField As String
    
    ''' <summary>
    ''' The weighting factor is a nested measure element and may be Nothing.
    ''' </summary>
    Private locationWeightingFactorMeasureField As MeasureCompactDataType
    
    Private statisticalStratumTextField As String
    
    Private locationCategoryNameField As String
    
    Private locationStatusNameField As String
    
    Private referenceLocationTypeCodeField As String
    
    ''' <summary>
    ''' Start and end dates each have their own Specified flag, so either can be written without the
    ''' other; nothing checks that the end falls on or after the start.
    ''' </summary>
    Private referenceLocationStartDateField As Date
    
    Private referenceLocationStartDateFieldSpecified As Boolean
    
    Private referenceLocationEndDateField As Date
    
    Private referenceLocationEndDateFieldSpecified As Boolean
    
    Private referenceLocationCitationField As BibliographicReferenceDataType
    
    Private commentTextField As String
    
    Public Property MonitoringLocationIdentifier() As String
        Get
            Return Me.monitoringLocationIdentifierField
        End Get
        Set
            Me.monitoringLocationIdentifierField = value
        End Set
    End Property
    
    Public Property LocationWeightingFactorMeasure() As MeasureCompactDataType
        Get
            Return Me.locationWeightingFactorMeasureField
        End Get
        Set
            Me.locationWeightingFactorMeasureField = value
        End Set
    End Property
    
    Public Property StatisticalStratumText() As String
        Get
            Return Me.statisticalStratumTextField
        End Get
        Set
            Me.statisticalStratumTextField = value
        End Set
    End Property
    
    Public Property LocationCategoryName() As String
        Get
            Return Me.locationCategoryNameField
        End Get
        Set
            Me.locationCategoryNameField = value
        End Set
    End Property
    
    Public Property LocationStatusName() As String
        Get
            Return Me.locationStatusNameField
        End Get
        Set
            Me.locationStatusNameField = value
        End Set
    End Property
    
    Public Property ReferenceLocationTypeCode() As String
        Get
            Return Me.referenceLocationTypeCodeField
        End Get
        Set
            Me.referenceLocationTypeCodeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as a date-only value, so time of day is dropped, as with IndexCalculatedDate.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property ReferenceLocationStartDate() As Date
        Get
            Return Me.referenceLocationStartDateField
        End Get
        Set
            Me.referenceLocationStartDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Must be set to True alongside ReferenceLocationStartDate for the start date to be written;
    ''' reading a start date element sets it automatically.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ReferenceLocationStartDateSpecified() As Boolean
        Get
            Return Me.referenceLocationStartDateFieldSpecified
        End Get
        Set
            Me.referenceLocationStartDateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same date-only mapping as the start date.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property ReferenceLocationEndDate() As Date
        Get
            Return Me.referenceLocationEndDateField
        End Get
        Set
            Me.referenceLocationEndDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Controls the end date exactly as the start flag controls the start date; leaving it False
    ''' omits the end date even when a value is set.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ReferenceLocationEndDateSpecified() As Boolean
        Get
            Return Me.referenceLocationEndDateFieldSpecified
        End Get
        Set
            Me.referenceLocationEndDateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The citation for the reference location, nested and optional.
    ''' </summary>
    Public Property ReferenceLocationCitation() As BibliographicReferenceDataType
        Get
            Return Me.referenceLocationCitationField
        End Get
        Set
            Me.referenceLocationCitationField = value
        End Set
    End Property
    
    Public Property CommentText() As String
        Get
            Return Me.commentTextField
        End Get
        Set
            Me.commentTextField = value
        End Set
    End Property
End Class

End Namespace
