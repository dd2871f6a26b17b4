' Holds sampling-activity records as plain object graphs that XmlSerializer reads from and writes
' to XML, with every class bound to the type namespace set in its XmlType attribute; the classes
' carry no logic beyond field-backed properties. ActivityDataType is the aggregate: it links one
' description, one location, one biological description and one sample description, and carries
' arrays of metrics, attachments and results. Nesting runs downward from sample description to
' preparation, and from biological description to habitat collection details to net details, while
' a habitat index links to an index type. The order of the properties sets the order of the child
' elements written, so moving a property moves its element, and a property left as Nothing has its
' element left out. Option Strict Off permits implicit narrowing and late binding anywhere in the
' file.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace NWISStation
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class SamplePreparationDataType
        
        ''' <summary>
        ''' A method object rather than a text name; when XML is read, an instance is built only if
        ''' the matching element is present, so code reading this value must allow for Nothing.
        ''' </summary>
        Private samplePreparationMethodField As ReferenceMethodDataType
        
        ''' <summary>
        ''' Free text, not a coded value: nothing in this class limits what it may hold, so a
        ''' container type name is written back exactly as it was set.
        ''' </summary>
        Private sampleContainerTypeNameField As String
        
        ''' <summary>
        ''' Colour name kept apart from the type name, so either can be filled without the other;
        ''' each empty one drops only its own element.
        ''' </summary>
        Private sampleContainerColorNameField As String
        
        ''' <summary>
        ''' Chemical and thermal preservative names are separate strings, so a sample can record
        ''' either, both or neither, and no rule here links the two.
        ''' </summary>
        Private chemicalPreservativeUsedNameField As String
        
        ''' <summary>
        ''' Holds a name, not a temperature, so no unit conversion or range check applies when it is
        ''' written.
        ''' </summary>
        Private thermalPreservativeUsedNameField As String
        
        ''' <summary>
        ''' The last field, so its element follows the preservative names whenever a preparation is
        ''' written out.
        ''' </summary>
        Private sampleTransportStorageDescriptionField As String
        
        '''<remarks/>
        Public Property SamplePreparationMethod() As ReferenceMethodDataType
            Get
                ' Returns the stored reference itself, so a caller that edits the returned method
                ' object edits this preparation's content too.
                Return Me.samplePreparationMethodField
            End Get
            Set
                ' Stores the reference as passed without copying it; one method object assigned to
                ' several preparations is then shared by all of them.
                Me.samplePreparationMethodField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SampleContainerTypeName() As String
            Get
                Return Me.sampleContainerTypeNameField
            End Get
            Set
                Me.sampleContainerTypeNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SampleContainerColorName() As String
            Get
                Return Me.sampleContainerColorNameField
            End Get
            Set
                Me.sampleContainerColorNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ChemicalPreservativeUsedName() As String
            Get
                Return Me.chemicalPreservativeUsedNameField
            End Get
            Set
                Me.chemicalPreservativeUsedNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ThermalPreservativeUsedName() As String
            Get
                Return Me.thermalPreservativeUsedNameField
            End Get
            Set
                Me.thermalPreservativeUsedNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SampleTransportStorageDescription() As String
            Get
                Return Me.sampleTransportStorageDescriptionField
            End Get
            Set
                Me.sampleTransportStorageDescriptionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class SampleDescriptionDataType
        
        ''' <summary>
        ''' Reference to a collection method object; because the setter keeps the reference, one
        ''' method instance can be shared across many sample descriptions.
        ''' </summary>
        Private sampleCollectionMethodField As ReferenceMethodDataType
        
        ''' <summary>
        ''' The equipment name and the equipment comment that follows are independent strings, so a
        ''' comment may be written with no name and the reverse.
        ''' </summary>
        Private sampleCollectionEquipmentNameField As String
        
        ''' <summary>
        ''' Written as its own element after the equipment name; any line breaks in the text are
        ''' kept as they were set.
        ''' </summary>
        Private sampleCollectionEquipmentCommentTextField As String
        
        ''' <summary>
        ''' The only path from a sample description to container and preservative details, so code
        ''' that reaches those must check this for Nothing first or risk a null reference error.
        ''' </summary>
        Private samplePreparationField As SamplePreparationDataType
        
        '''<remarks/>
        Public Property SampleCollectionMethod() As ReferenceMethodDataType
            Get
                ' Returns Nothing when the XML held no collection method element, since nothing
                ' here creates a default.
                Return Me.sampleCollectionMethodField
            End Get
            Set
                Me.sampleCollectionMethodField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SampleCollectionEquipmentName() As String
            Get
                Return Me.sampleCollectionEquipmentNameField
            End Get
            Set
                Me.sampleCollectionEquipmentNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SampleCollectionEquipmentCommentText() As String
            Get
                Return Me.sampleCollectionEquipmentCommentTextField
            End Get
            Set
                Me.sampleCollectionEquipmentCommentTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SamplePreparation() As SamplePreparationDataType
            Get
                ' Gives the nested preparation object itself, so setting its fields through this
                ' getter changes this sample description directly.
                Return Me.samplePreparationField
            End Get
            Set
                ' Replaces the whole preparation; the previous object is no longer referenced from
                ' here, but any other holder of it keeps it.
                Me.samplePreparationField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class NetInformationDataType
        
        ''' <summary>
        ''' A plain name; the four measures that follow describe the net with values rather than
        ''' text.
        ''' </summary>
        Private netTypeNameField As String
        
        ''' <summary>
        ''' Each of the four measures is a separate MeasureCompactDataType reference; giving two of
        ''' them the same instance would make an edit to one show up in both, because the setters do
        ''' not copy.
        ''' </summary>
        Private netSurfaceAreaMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' Mesh size is held separately from the surface area above, so either can be given without
        ''' the other.
        ''' </summary>
        Private netMeshSizeMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' Boat speed and the current speed that follows are separate measures; nothing here
        ''' derives one from the other.
        ''' </summary>
        Private boatSpeedMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' Last element of a net record; if this is Nothing it is simply missing from the output.
        ''' </summary>
        Private currentSpeedMeasureField As MeasureCompactDataType
        
        '''<remarks/>
        Public Property NetTypeName() As String
            Get
                ' Returns Nothing when no net type was read or set.
                Return Me.netTypeNameField
            End Get
            Set
                Me.netTypeNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NetSurfaceAreaMeasure() As MeasureCompactDataType
            Get
                Return Me.netSurfaceAreaMeasureField
            End Get
            Set
                ' Stores the given measure reference unchanged, without checking its value or
                ' unit.
                Me.netSurfaceAreaMeasureField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NetMeshSizeMeasure() As MeasureCompactDataType
            Get
                Return Me.netMeshSizeMeasureField
            End Get
            Set
                Me.netMeshSizeMeasureField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BoatSpeedMeasure() As MeasureCompactDataType
            Get
                Return Me.boatSpeedMeasureField
            End Get
            Set
                Me.boatSpeedMeasureField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CurrentSpeedMeasure() As MeasureCompactDataType
            Get
                Return Me.currentSpeedMeasureField
            End Get
            Set
                Me.currentSpeedMeasureField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class BiologicalHabitatCollectionInformationDataType
        
        ''' <summary>
        ''' Duration is carried as a measure object, not a TimeSpan, so no time arithmetic is
        ''' performed in this class.
        ''' </summary>
        Private collectionDurationField As MeasureCompactDataType
        
        ''' <summary>
        ''' Name text that comes before the place-in-series number when written.
        ''' </summary>
        Private samplingComponentNameField As String
        
        ''' <summary>
        ''' Kept as String because the XML type is nonNegativeInteger, which has no fixed-size .NET
        ''' counterpart; nothing in this class checks the text, so keeping it a valid non-negative
        ''' whole number such as "2" falls to whoever sets it.
        ''' </summary>
        Private samplingComponentPlaceInSeriesNumericField As String
        
        ''' <summary>
        ''' Reach length and the reach width that follows are independent measures; neither is
        ''' computed from the other here.
        ''' </summary>
        Private reachLengthMeasureField As MeasureCompactDataType
        
        Private reachWidthMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' Same string-backed mapping as the place-in-series field: a count of zero is written as
        ''' the text "0", while Nothing leaves the element out, so the two cases stay distinct.
        ''' </summary>
        Private passCountField As String
        
        ''' <summary>
        ''' Nested net details; set only for collections that have them, since a Nothing value just
        ''' drops the element.
        ''' </summary>
        Private netInformationField As NetInformationDataType
        
        '''<remarks/>
        Public Property CollectionDuration() As MeasureCompactDataType
            Get
                ' Returns the stored measure reference, which may be Nothing after reading XML
                ' that omits it.
                Return Me.collectionDurationField
            End Get
            Set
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
                ' Returns the raw text, so callers that need a number must parse it themselves and
                ' handle text that is not numeric.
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
                ' Returns text, not an Integer; compare with care, since "10" sorts before "9" as
                ' a string.
                Return Me.passCountField
            End Get
            Set
                ' Accepts any string, including one that is not a number; no check is done at
                ' assignment.
                Me.passCountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NetInformation() As NetInformationDataType
            Get
                ' Gives back the nested object itself, so edits through it land in this record.
                Return Me.netInformationField
            End Get
            Set
                Me.netInformationField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class BiologicalActivityDescriptionDataType
        
        ''' <summary>
        ''' A name string stored and written exactly as set.
        ''' </summary>
        Private assemblageSampledNameField As String
        
        ''' <summary>
        ''' Link down to the habitat collection details, which in turn hold the net details; each
        ''' level can be Nothing independently.
        ''' </summary>
        Private biologicalHabitatCollectionInformationField As BiologicalHabitatCollectionInformationDataType
        
        ''' <summary>
        ''' Plain text, written as its own element after the habitat collection block.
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
                ' Callers reaching net details must check this and then its NetInformation for
                ' Nothing in turn.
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
                ' Stores the text without checking it against any list of allowed values.
                Me.toxicityTestTypeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class ActivityLocationDataType
        
        ''' <summary>
        ''' Decimal is a value type with no matching Specified flag, so it can never be absent: a
        ''' latitude that was never set is written as 0 rather than left out.
        ''' </summary>
        Private latitudeMeasureField As Decimal
        
        ''' <summary>
        ''' Also always written; a location with only latitude 45.5 set still emits a longitude of
        ''' 0, so both coordinates should be set together.
        ''' </summary>
        Private longitudeMeasureField As Decimal
        
        ''' <summary>
        ''' The map scale denominator is text mapped to nonNegativeInteger, so a value such as
        ''' "24000" is stored and written as the string itself.
        ''' </summary>
        Private sourceMapScaleNumericField As String
        
        ''' <summary>
        ''' Accuracy is a measure object, not a number, so its unit travels with it.
        ''' </summary>
        Private horizontalAccuracyMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' Method name for the horizontal position, written after the accuracy measure.
        ''' </summary>
        Private horizontalCollectionMethodNameField As String
        
        ''' <summary>
        ''' Datum name for the coordinates; latitude and longitude hold no datum of their own, so
        ''' they are read against this text.
        ''' </summary>
        Private horizontalCoordinateReferenceSystemDatumNameField As String
        
        '''<remarks/>
        Public Property LatitudeMeasure() As Decimal
            Get
                ' Returns 0 both for a real zero latitude and for one never set; the two cannot be
                ' told apart here.
                Return Me.latitudeMeasureField
            End Get
            Set
                ' Accepts any Decimal; no check keeps it inside -90 to 90.
                Me.latitudeMeasureField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LongitudeMeasure() As Decimal
            Get
                Return Me.longitudeMeasureField
            End Get
            Set
                ' Accepts any Decimal; no check keeps it inside -180 to 180.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class ActivityDataType
        
        ''' <summary>
        ''' Entry point to the identifiers, dates, depths and comments of the activity; most lookups
        ''' about an activity start here.
        ''' </summary>
        Private activityDescriptionField As ActivityDescriptionDataType
        
        ''' <summary>
        ''' Location for this activity, held separately from the monitoring location identifier
        ''' inside the description.
        ''' </summary>
        Private activityLocationField As ActivityLocationDataType
        
        ''' <summary>
        ''' Biological details; absent for activities that carry none, which leaves the element out.
        ''' </summary>
        Private biologicalActivityDescriptionField As BiologicalActivityDescriptionDataType
        
        ''' <summary>
        ''' Sample collection and preparation details, reached through this single reference.
        ''' </summary>
        Private sampleDescriptionField As SampleDescriptionDataType
        
        ''' <summary>
        ''' With an XmlElement name on an array, each entry becomes its own ActivityMetric element
        ''' placed directly under the activity, with no wrapping list element; a Nothing array
        ''' writes none.
        ''' </summary>
        Private activityMetricField() As ActivityMetricDataType
        
        ''' <summary>
        ''' Repeated AttachedBinaryObject elements in array order; the array order is the document
        ''' order.
        ''' </summary>
        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType
        
        ''' <summary>
        ''' Plain text with no link to the Result array: assigning three results leaves this at
        ''' whatever it held before, so the two must be kept in step by the code that fills them.
        ''' </summary>
        Private resultCountField As String
        
        ''' <summary>
        ''' Each array entry is written as one Result element after ResultCount, in index order.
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
        <System.Xml.Serialization.XmlElementAttribute("ActivityMetric")>  _
        Public Property ActivityMetric() As ActivityMetricDataType()
            Get
                ' Returns the live array, so replacing an entry through it changes this activity;
                ' arrays are fixed length, so adding a metric means assigning a new, larger array.
                Return Me.activityMetricField
            End Get
            Set
                ' Keeps the array reference as passed; later changes to that array by the caller
                ' are seen here too.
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
                ' Assigning Nothing removes all attachment elements from the output.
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
                ' May return Nothing when no Result elements were present, so loop over it only
                ' after a check.
                Return Me.resultField
            End Get
            Set
                ' Stores the caller's array without copying it, so the caller and this activity
                ' share the same entries.
                Me.resultField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class ActivityDescriptionDataType
        
        ''' <summary>
        ''' Identifier text for the activity, written first among the description's elements.
        ''' </summary>
        Private activityIdentifierField As String
        
        ''' <summary>
        ''' Type code kept as text; no list of allowed codes is enforced here.
        ''' </summary>
        Private activityTypeCodeField As String
        
        ''' <summary>
        ''' Media name and the subdivision that follows are independent strings.
        ''' </summary>
        Private activityMediaNameField As String
        
        Private activityMediaSubdivisionNameField As String
        
        ''' <summary>
        ''' Date kept as String rather than Date, so no parsing or formatting happens here; the text
        ''' is written exactly as set and any format rule is up to whoever fills it.
        ''' </summary>
        Private activityStartDateField As String
        
        ''' <summary>
        ''' Time lives in its own object apart from the date string, so a start moment is complete
        ''' only when both this and ActivityStartDate are set.
        ''' </summary>
        Private activityStartTimeField As WQXTimeDataType
        
        ''' <summary>
        ''' End date, also text; nothing checks that it falls on or after the start date.
        ''' </summary>
        Private activityEndDateField As String
        
        ''' <summary>
        ''' End time object, paired with ActivityEndDate the same way the start pair is.
        ''' </summary>
        Private activityEndTimeField As WQXTimeDataType
        
        ''' <summary>
        ''' A depth given as a name rather than a number, stored beside the numeric depth measures.
        ''' </summary>
        Private activityRelativeDepthNameField As String
        
        ''' <summary>
        ''' A single depth measure, separate from the top and bottom pair that follows; nothing here
        ''' keeps the single value and the range in step.
        ''' </summary>
        Private activityDepthHeightMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' Top of a depth range; paired with the bottom measure below, but either may be set alone.
        ''' </summary>
        Private activityTopDepthHeightMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' Bottom of a depth range; no check ensures it lies below the top measure.
        ''' </summary>
        Private activityBottomDepthHeightMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' Text naming the point the depths are measured from; the measures themselves carry no
        ''' reference point.
        ''' </summary>
        Private activityDepthAltitudeReferencePointTextField As String
        
        ''' <summary>
        ''' Each string becomes its own ProjectIdentifier element; an array of two entries writes
        ''' two sibling elements in array order.
        ''' </summary>
        Private projectIdentifierField() As String
        
        ''' <summary>
        ''' Repeated ActivityConductingOrganizationText elements, one per array entry, with no
        ''' wrapper.
        ''' </summary>
        Private activityConductingOrganizationTextField() As String
        
        ''' <summary>
        ''' Identifier text that links this activity to a monitoring location by value only; no
        ''' object reference is held.
        ''' </summary>
        Private monitoringLocationIdentifierField As String
        
        ''' <summary>
        ''' Free-form comment written as one element; its text is not trimmed or checked here.
        ''' </summary>
        Private activityCommentTextField As String
        
        ''' <summary>
        ''' Text only; nothing here ties it to the aquifer names held in WellInformationDataType.
        ''' </summary>
        Private sampleAquiferField As String
        
        ''' <summary>
        ''' Condition and the event that follows are separate strings with no link enforced between
        ''' them.
        ''' </summary>
        Private hydrologicConditionField As String
        
        ''' <summary>
        ''' Last element of the description when written.
        ''' </summary>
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
                ' Returns Nothing when no start time element was read, even if a start date was.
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
                ' Returns the array itself, so an entry changed through it changes this
                ' description.
                Return Me.projectIdentifierField
            End Get
            Set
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
                ' Stores the caller's array without copying; Nothing drops all organization
                ' elements.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class IndexTypeDataType
        
        ''' <summary>
        ''' Identifier and its context are separate strings that this class neither joins nor
        ''' checks; each is written as its own element.
        ''' </summary>
        Private indexTypeIdentifierField As String
        
        ''' <summary>
        ''' Context text for the identifier above, written directly after it.
        ''' </summary>
        Private indexTypeIdentifierContextField As String
        
        ''' <summary>
        ''' Display name, held apart from the identifier, so renaming does not touch the identifier.
        ''' </summary>
        Private indexTypeNameField As String
        
        ''' <summary>
        ''' Citation object; its content lives in BibliographicReferenceDataType and is not
        ''' inspected here.
        ''' </summary>
        Private indexTypeCitationField As BibliographicReferenceDataType
        
        ''' <summary>
        ''' Scale description as text, so no numeric range is implied or checked.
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
                ' May be Nothing when read from XML that lacks a citation element.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class BiologicalHabitatIndexDataType
        
        ''' <summary>
        ''' Identifier text for this index record, written first.
        ''' </summary>
        Private indexIdentifierField As String
        
        ''' <summary>
        ''' Link to the index type's identifier, name, citation and scale, which are kept in their
        ''' own object rather than repeated here.
        ''' </summary>
        Private indexTypeField As IndexTypeDataType
        
        ''' <summary>
        ''' No XML data type is declared, so any text, including a decimal such as "7.5", is written
        ''' without conversion.
        ''' </summary>
        Private indexScoreNumericField As String
        
        ''' <summary>
        ''' Qualifier code as text, with no allowed-value list in this class.
        ''' </summary>
        Private indexQualifierCodeField As String
        
        ''' <summary>
        ''' Comment string written after the qualifier code.
        ''' </summary>
        Private indexCommentTextField As String
        
        ''' <summary>
        ''' Mapped to the XML date type, so only the date part is written; a value with a time of
        ''' day loses that time on output.
        ''' </summary>
        Private indexCalculatedDateField As Date
        
        ''' <summary>
        ''' Companion flag XmlSerializer uses to decide whether the date element is present at all,
        ''' since a Date can never be Nothing.
        ''' </summary>
        Private indexCalculatedDateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Location identifier text, linking this index to a location by value only.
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
                ' If the flag below is False, this returns the default Date value and should not
                ' be treated as real.
                Return Me.indexCalculatedDateField
            End Get
            Set
                ' Setting the date alone does not mark it present; IndexCalculatedDateSpecified
                ' must also be set True or the element is left out.
                Me.indexCalculatedDateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IndexCalculatedDateSpecified() As Boolean
            Get
                Return Me.indexCalculatedDateFieldSpecified
            End Get
            Set
                ' When XML is read with the date element present this becomes True; without it the
                ' flag stays False.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class WellInformationDataType
        
        ''' <summary>
        ''' Well type as free text, written first in the well record.
        ''' </summary>
        Private wellTypeTextField As String
        
        ''' <summary>
        ''' Aquifer name and the aquifer type name further down are independent strings.
        ''' </summary>
        Private aquiferNameField As String
        
        ''' <summary>
        ''' Formation type kept as text; nothing here checks it against a code list.
        ''' </summary>
        Private formationTypeTextField As String
        
        Private aquiferTypeNameField As String
        
        ''' <summary>
        ''' Stored as text rather than Date, so whatever form it is given in is kept and written
        ''' unchanged; no parsing happens here.
        ''' </summary>
        Private constructionDateTextField As String
        
        ''' <summary>
        ''' Well depth and the hole depth that follows are separate measures; neither is derived
        ''' from or checked against the other.
        ''' </summary>
        Private wellDepthMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' Last element of a well record; Nothing leaves it out.
        ''' </summary>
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class MonitoringLocationGeospatialDataType
        
        ''' <summary>
        ''' The first six members mirror ActivityLocationDataType field for field, but the two
        ''' classes share no base type, so values must be copied member by member to move between
        ''' them.
        ''' </summary>
        Private latitudeMeasureField As Decimal
        
        ''' <summary>
        ''' Like latitude, written every time, as 0 when never set.
        ''' </summary>
        Private longitudeMeasureField As Decimal
        
        ''' <summary>
        ''' Scale text mapped to nonNegativeInteger; no numeric check is made here.
        ''' </summary>
        Private sourceMapScaleNumericField As String
        
        Private horizontalAccuracyMeasureField As MeasureCompactDataType
        
        Private horizontalCollectionMethodNameField As String
        
        Private horizontalCoordinateReferenceSystemDatumNameField As String
        
        ''' <summary>
        ''' Vertical position as a measure, kept separate from the horizontal coordinates above.
        ''' </summary>
        Private verticalMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' Accuracy of the vertical value, independent of the horizontal accuracy measure.
        ''' </summary>
        Private verticalAccuracyMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' Method name for the vertical value, written after its accuracy.
        ''' </summary>
        Private verticalCollectionMethodNameField As String
        
        ''' <summary>
        ''' Datum for the vertical value; it can differ from the horizontal datum because each has
        ''' its own field.
        ''' </summary>
        Private verticalCoordinateReferenceSystemDatumNameField As String
        
        ''' <summary>
        ''' Country, state and county codes are separate strings; no check here confirms that a
        ''' county belongs to the given state.
        ''' </summary>
        Private countryCodeField As String
        
        Private stateCodeField As String
        
        ''' <summary>
        ''' Last element of the geospatial record when written.
        ''' </summary>
        Private countyCodeField As String
        
        '''<remarks/>
        Public Property LatitudeMeasure() As Decimal
            Get
                Return Me.latitudeMeasureField
            End Get
            Set
                ' Accepts any Decimal without a range check.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class ActivityMetricDataType
        
        ''' <summary>
        ''' Metric type object; its content is defined in ActivityMetricTypeDataType and is not read
        ''' here.
        ''' </summary>
        Private activityMetricTypeField As ActivityMetricTypeDataType
        
        ''' <summary>
        ''' Value as a measure object, while the score that follows is plain text.
        ''' </summary>
        Private metricValueMeasureField As MeasureCompactDataType
        
        ''' <summary>
        ''' No XML data type is declared, so the score text is written as given.
        ''' </summary>
        Private metricScoreNumericField As String
        
        ''' <summary>
        ''' Comment string written after the score.
        ''' </summary>
        Private metricCommentTextField As String
        
        ''' <summary>
        ''' Each string becomes its own IndexIdentifier element under the metric; the strings are
        ''' not resolved to any index object in this file and are written as given.
        ''' </summary>
        Private indexIdentifierField() As String
        
        '''<remarks/>
        Public Property ActivityMetricType() As ActivityMetricTypeDataType
            Get
                Return Me.activityMetricTypeField
            End Get
            Set
                Me.activityMetricTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MetricValueMeasure() As MeasureCompactDataType
            Get
                Return Me.metricValueMeasureField
            End Get
            Set
                Me.metricValueMeasureField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MetricScoreNumeric() As String
            Get
                Return Me.metricScoreNumericField
            End Get
            Set
                Me.metricScoreNumericField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MetricCommentText() As String
            Get
                Return Me.metricCommentTextField
            End Get
            Set
                Me.metricCommentTextField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("IndexIdentifier")>  _
        Public Property IndexIdentifier() As String()
            Get
                ' Returns the array itself; arrays are fixed length, so adding an identifier means
                ' assigning a new array.
                Return Me.indexIdentifierField
            End Get
            Set
                Me.indexIdentifierField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Partial Public Class AlternateMonitoringLocationIdentityDataType
        
        ''' <summary>
        ''' Identifier text for an alternate identity of a location; nothing here links it to a
        ''' location object.
        ''' </summary>
        Private monitoringLocationIdentifierField As String
        
        ''' <summary>
        ''' Context string paired with the identifier above; the pair is written as two sibling
        ''' elements.
        ''' </summary>
        Private monitoringLocationIdentifierContextField As String
        
        '''<remarks/>
        Public Property MonitoringLocationIdentifier() As String
            Get
                Return Me.monitoringLocationIdentifierField
            End Get
            Set
                ' Stores the text as given, with no format check.
                Me.monitoringLocationIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonitoringLocationIdentifierContext() As String
            Get
                Return Me.monitoringLocationIdentifierContextField
            End Get
            Set
                ' Setting this without the identifier leaves an identity that has context only; no
                ' rule here prevents that.
                Me.monitoringLocationIdentifierContextField = value
            End Set
        End Property
    End Class
    
End Namespace
