' Defines plain data classes that XmlSerializer maps onto activity, biological, index, well and
' monitoring-location elements in the schema namespace given by each XmlType attribute. Each class
' keeps one private backing field per public property, and the accessors only store and return
' what they are given. All of the XML shape comes from the attributes: element names, repeated
' elements, schema data types and the optional-date flag. The classes nest by reference, with
' ActivityDataType at the top holding the description, location, biological, sample, metric and
' result parts, so one deserialized activity is a single object tree. Option Strict On means
' callers must convert the many numeric or date values kept as String explicitly.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace NWISResult

    ''' <summary>
    ''' Serializable lets the runtime formatters copy the private fields, and DebuggerStepThrough
    ''' makes the debugger skip the one-line accessors. XmlType puts this type in the schema
    ''' namespace, so child elements are read and written in that namespace; an input element with
    ''' the right name but another namespace is not matched to any property here. The same attribute
    ''' block sits on every class in this file.
    ''' </summary>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class ActivityMetricDataType

        ''' <summary>
        ''' Reference to a nested ActivityMetricTypeDataType; it stays Nothing until set, and
        ''' XmlSerializer writes no element for a property whose reference is Nothing.
        ''' </summary>
        Private activityMetricTypeField As ActivityMetricTypeDataType

        ''' <summary>
        ''' Nested measure object held by reference; it is Nothing when the metric has no measured
        ''' value, so readers must check it before reaching into it.
        ''' </summary>
        Private metricValueMeasureField As MeasureCompactDataType

        ''' <summary>
        ''' The score is kept as text, so no numeric parsing happens on read and nothing is lost to
        ''' rounding. For example, "12.50" comes back as "12.50", not 12.5. Callers that need a
        ''' number must convert it themselves, which Option Strict forces them to do explicitly.
        ''' </summary>
        Private metricScoreNumericField As String

        ''' <summary>
        ''' Free-text comment; it is Nothing if absent and is written back unchanged.
        ''' </summary>
        Private metricCommentTextField As String

        ''' <summary>
        ''' Array backing a repeated element. It is Nothing until assigned, and after a read it
        ''' holds one entry per IndexIdentifier element, in document order.
        ''' </summary>
        Private indexIdentifierField() As String

        '''<remarks/>
        Public Property ActivityMetricType() As ActivityMetricTypeDataType
            Get
                Return Me.activityMetricTypeField
            End Get
            Set(ByVal value As ActivityMetricTypeDataType)
                Me.activityMetricTypeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MetricValueMeasure() As MeasureCompactDataType
            Get
                Return Me.metricValueMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.metricValueMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MetricScoreNumeric() As String
            Get
                Return Me.metricScoreNumericField
            End Get
            Set(ByVal value As String)
                Me.metricScoreNumericField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MetricCommentText() As String
            Get
                Return Me.metricCommentTextField
            End Get
            Set(ByVal value As String)
                Me.metricCommentTextField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("IndexIdentifier")> _
        Public Property IndexIdentifier() As String()
            Get
                ' XmlElementAttribute with an element name makes each array item its own
                ' IndexIdentifier element directly inside the metric, with no wrapping list
                ' element. Three strings write three sibling elements, and both an empty array and
                ' Nothing write none.
                Return Me.indexIdentifierField
            End Get
            Set(ByVal value As String())
                ' The caller's array object is stored as it is, not copied. Later changes to that
                ' array's items show through this property, and through the XML if it is written
                ' afterwards.
                Me.indexIdentifierField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class SamplePreparationDataType

        ''' <summary>
        ''' Groups how a sample was prepared: one ReferenceMethodDataType reference plus five
        ''' free-text names. Nothing in the class requires any of them, so each can be Nothing
        ''' independently, and consumers must allow for that on every property.
        ''' </summary>
        Private samplePreparationMethodField As ReferenceMethodDataType

        ''' <summary>
        ''' Each String field below becomes a simple child element. An unset one stays Nothing and
        ''' is left out on output, rather than being written as an empty element.
        ''' </summary>
        Private sampleContainerTypeNameField As String

        Private sampleContainerColorNameField As String

        ''' <summary>
        ''' Chemical and thermal preservative names are separate strings. The class does not relate
        ''' them, so either, both or neither may be filled.
        ''' </summary>
        Private chemicalPreservativeUsedNameField As String

        Private thermalPreservativeUsedNameField As String

        ''' <summary>
        ''' Storage and transport description text, kept verbatim.
        ''' </summary>
        Private sampleTransportStorageDescriptionField As String

        '''<remarks/>
        Public Property SamplePreparationMethod() As ReferenceMethodDataType
            Get
                ' Returns the stored reference itself, so changing the returned object's members
                ' changes this preparation record as well.
                Return Me.samplePreparationMethodField
            End Get
            Set(ByVal value As ReferenceMethodDataType)
                Me.samplePreparationMethodField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SampleContainerTypeName() As String
            Get
                Return Me.sampleContainerTypeNameField
            End Get
            Set(ByVal value As String)
                Me.sampleContainerTypeNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SampleContainerColorName() As String
            Get
                Return Me.sampleContainerColorNameField
            End Get
            Set(ByVal value As String)
                Me.sampleContainerColorNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ChemicalPreservativeUsedName() As String
            Get
                Return Me.chemicalPreservativeUsedNameField
            End Get
            Set(ByVal value As String)
                Me.chemicalPreservativeUsedNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ThermalPreservativeUsedName() As String
            Get
                Return Me.thermalPreservativeUsedNameField
            End Get
            Set(ByVal value As String)
                Me.thermalPreservativeUsedNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SampleTransportStorageDescription() As String
            Get
                Return Me.sampleTransportStorageDescriptionField
            End Get
            Set(ByVal value As String)
                Me.sampleTransportStorageDescriptionField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class SampleDescriptionDataType

        ''' <summary>
        ''' Collection method and equipment for a sample, with preparation details nested one level
        ''' deeper. Reaching a container name therefore takes
        ''' SampleDescription.SamplePreparation.SampleContainerTypeName, with a Nothing check at
        ''' each step.
        ''' </summary>
        Private sampleCollectionMethodField As ReferenceMethodDataType

        Private sampleCollectionEquipmentNameField As String

        ''' <summary>
        ''' Comment text on the collection equipment, independent of the equipment name; either may
        ''' be set without the other.
        ''' </summary>
        Private sampleCollectionEquipmentCommentTextField As String

        ''' <summary>
        ''' Nested object held by reference. If one SamplePreparationDataType instance is assigned
        ''' to two descriptions, it is shared, so an edit made through either one shows in both.
        ''' </summary>
        Private samplePreparationField As SamplePreparationDataType

        '''<remarks/>
        Public Property SampleCollectionMethod() As ReferenceMethodDataType
            Get
                Return Me.sampleCollectionMethodField
            End Get
            Set(ByVal value As ReferenceMethodDataType)
                Me.sampleCollectionMethodField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SampleCollectionEquipmentName() As String
            Get
                Return Me.sampleCollectionEquipmentNameField
            End Get
            Set(ByVal value As String)
                Me.sampleCollectionEquipmentNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SampleCollectionEquipmentCommentText() As String
            Get
                Return Me.sampleCollectionEquipmentCommentTextField
            End Get
            Set(ByVal value As String)
                Me.sampleCollectionEquipmentCommentTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SamplePreparation() As SamplePreparationDataType
            Get
                Return Me.samplePreparationField
            End Get
            Set(ByVal value As SamplePreparationDataType)
                ' The setter accepts Nothing, which removes the SamplePreparation element from the
                ' next serialized output.
                Me.samplePreparationField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class NetInformationDataType

        ''' <summary>
        ''' Net type name plus four measures. Each measure is a separate MeasureCompactDataType
        ''' reference, so any subset may be present and each needs its own Nothing check.
        ''' </summary>
        Private netTypeNameField As String

        ''' <summary>
        ''' Surface area and mesh size are separate objects. Nothing here relates their units or
        ''' values.
        ''' </summary>
        Private netSurfaceAreaMeasureField As MeasureCompactDataType

        Private netMeshSizeMeasureField As MeasureCompactDataType

        ''' <summary>
        ''' Boat speed and current speed are likewise independent references, each omitted from the
        ''' XML when Nothing.
        ''' </summary>
        Private boatSpeedMeasureField As MeasureCompactDataType

        Private currentSpeedMeasureField As MeasureCompactDataType

        '''<remarks/>
        Public Property NetTypeName() As String
            Get
                Return Me.netTypeNameField
            End Get
            Set(ByVal value As String)
                Me.netTypeNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property NetSurfaceAreaMeasure() As MeasureCompactDataType
            Get
                Return Me.netSurfaceAreaMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.netSurfaceAreaMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property NetMeshSizeMeasure() As MeasureCompactDataType
            Get
                Return Me.netMeshSizeMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.netMeshSizeMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BoatSpeedMeasure() As MeasureCompactDataType
            Get
                Return Me.boatSpeedMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.boatSpeedMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CurrentSpeedMeasure() As MeasureCompactDataType
            Get
                Return Me.currentSpeedMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.currentSpeedMeasureField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class BiologicalHabitatCollectionInformationDataType

        ''' <summary>
        ''' Habitat collection details for a biological activity: duration, sampling component and
        ''' its place in a series, reach size, pass count and, optionally, net information as a
        ''' nested object.
        ''' </summary>
        Private collectionDurationField As MeasureCompactDataType

        Private samplingComponentNameField As String

        ''' <summary>
        ''' Kept as String and marked below with the schema type nonNegativeInteger. That schema
        ''' type has no upper bound, so a fixed-width integer cannot hold every allowed value. Text
        ''' such as "3" is kept as text, and the caller converts it.
        ''' </summary>
        Private samplingComponentPlaceInSeriesNumericField As String

        ''' <summary>
        ''' Reach length and width are separate measure references; either may be missing.
        ''' </summary>
        Private reachLengthMeasureField As MeasureCompactDataType

        Private reachWidthMeasureField As MeasureCompactDataType

        ''' <summary>
        ''' Pass count uses the same String-with-nonNegativeInteger pattern as the series number, so
        ''' "0" and "12" are both kept as text, and an absent element leaves Nothing.
        ''' </summary>
        Private passCountField As String

        ''' <summary>
        ''' Only reached through
        ''' BiologicalActivityDescription.BiologicalHabitatCollectionInformation.NetInformation.
        ''' Each link in that chain can be Nothing.
        ''' </summary>
        Private netInformationField As NetInformationDataType

        '''<remarks/>
        Public Property CollectionDuration() As MeasureCompactDataType
            Get
                Return Me.collectionDurationField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.collectionDurationField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SamplingComponentName() As String
            Get
                Return Me.samplingComponentNameField
            End Get
            Set(ByVal value As String)
                Me.samplingComponentNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
        Public Property SamplingComponentPlaceInSeriesNumeric() As String
            Get
                ' The DataType setting affects only how the value is typed in the XML. The getter
                ' returns the stored text untouched.
                Return Me.samplingComponentPlaceInSeriesNumericField
            End Get
            Set(ByVal value As String)
                Me.samplingComponentPlaceInSeriesNumericField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ReachLengthMeasure() As MeasureCompactDataType
            Get
                Return Me.reachLengthMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.reachLengthMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ReachWidthMeasure() As MeasureCompactDataType
            Get
                Return Me.reachWidthMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.reachWidthMeasureField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
        Public Property PassCount() As String
            Get
                Return Me.passCountField
            End Get
            Set(ByVal value As String)
                Me.passCountField = value
            End Set
        End Property

        '''<remarks/>
        Public Property NetInformation() As NetInformationDataType
            Get
                Return Me.netInformationField
            End Get
            Set(ByVal value As NetInformationDataType)
                Me.netInformationField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class BiologicalActivityDescriptionDataType

        ''' <summary>
        ''' Biological part of an activity: the assemblage name, optional habitat collection details
        ''' and toxicity test type. All three are independent and optional in this class.
        ''' </summary>
        Private assemblageSampledNameField As String

        ''' <summary>
        ''' Nested habitat details held by reference; Nothing when the activity carried none.
        ''' </summary>
        Private biologicalHabitatCollectionInformationField As BiologicalHabitatCollectionInformationDataType

        ''' <summary>
        ''' Toxicity test type as free text, with no list of allowed values enforced here.
        ''' </summary>
        Private toxicityTestTypeField As String

        '''<remarks/>
        Public Property AssemblageSampledName() As String
            Get
                Return Me.assemblageSampledNameField
            End Get
            Set(ByVal value As String)
                Me.assemblageSampledNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BiologicalHabitatCollectionInformation() As BiologicalHabitatCollectionInformationDataType
            Get
                Return Me.biologicalHabitatCollectionInformationField
            End Get
            Set(ByVal value As BiologicalHabitatCollectionInformationDataType)
                Me.biologicalHabitatCollectionInformationField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ToxicityTestType() As String
            Get
                Return Me.toxicityTestTypeField
            End Get
            Set(ByVal value As String)
                Me.toxicityTestTypeField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class ActivityLocationDataType

        ''' <summary>
        ''' Decimal is a value type, so latitude is never Nothing. With no matching Specified flag
        ''' it is always written, and an input that lacks the element leaves it at 0. That cannot be
        ''' told apart from a reading of exactly 0.
        ''' </summary>
        Private latitudeMeasureField As Decimal

        ''' <summary>
        ''' Longitude follows the same rule: it is always written, and defaults to 0 when missing
        ''' from the input.
        ''' </summary>
        Private longitudeMeasureField As Decimal

        ''' <summary>
        ''' Map scale denominator kept as text under the unbounded nonNegativeInteger schema type,
        ''' so a large value such as "24000" needs no range check on read.
        ''' </summary>
        Private sourceMapScaleNumericField As String

        ''' <summary>
        ''' Horizontal accuracy as a nested measure; Nothing when not given.
        ''' </summary>
        Private horizontalAccuracyMeasureField As MeasureCompactDataType

        Private horizontalCollectionMethodNameField As String

        ''' <summary>
        ''' Datum name text. Nothing here applies it to the Decimal coordinates, so any conversion
        ''' between datums is the caller's job.
        ''' </summary>
        Private horizontalCoordinateReferenceSystemDatumNameField As String

        '''<remarks/>
        Public Property LatitudeMeasure() As Decimal
            Get
                ' Decimal keeps the digits read from XML exactly. For example, "38.8977" returns
                ' 38.8977 with no binary floating-point rounding.
                Return Me.latitudeMeasureField
            End Get
            Set(ByVal value As Decimal)
                Me.latitudeMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LongitudeMeasure() As Decimal
            Get
                Return Me.longitudeMeasureField
            End Get
            Set(ByVal value As Decimal)
                Me.longitudeMeasureField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
        Public Property SourceMapScaleNumeric() As String
            Get
                Return Me.sourceMapScaleNumericField
            End Get
            Set(ByVal value As String)
                Me.sourceMapScaleNumericField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HorizontalAccuracyMeasure() As MeasureCompactDataType
            Get
                Return Me.horizontalAccuracyMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.horizontalAccuracyMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HorizontalCollectionMethodName() As String
            Get
                Return Me.horizontalCollectionMethodNameField
            End Get
            Set(ByVal value As String)
                Me.horizontalCollectionMethodNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HorizontalCoordinateReferenceSystemDatumName() As String
            Get
                Return Me.horizontalCoordinateReferenceSystemDatumNameField
            End Get
            Set(ByVal value As String)
                Me.horizontalCoordinateReferenceSystemDatumNameField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class ActivityDescriptionDataType

        ''' <summary>
        ''' Describes one activity: identifier, type, media, start and end date and time, depth
        ''' measures, projects, organizations, monitoring location and hydrologic notes. It is the
        ''' largest part of ActivityDataType and holds only text, arrays of text and nested
        ''' references.
        ''' </summary>
        Private activityIdentifierField As String

        ''' <summary>
        ''' Activity type code as text; no code list is checked here.
        ''' </summary>
        Private activityTypeCodeField As String

        Private activityMediaNameField As String

        ''' <summary>
        ''' Media subdivision text, separate from the media name, so a subdivision can be set
        ''' without a media name.
        ''' </summary>
        Private activityMediaSubdivisionNameField As String

        ''' <summary>
        ''' The start date is plain text with no DataType, so XmlSerializer does no date parsing and
        ''' keeps whatever format the input used. Callers parse it themselves and must handle text
        ''' that is not a valid date.
        ''' </summary>
        Private activityStartDateField As String

        ''' <summary>
        ''' Start time is a separate nested object. It is Nothing when absent, so a start date can
        ''' arrive with no time attached.
        ''' </summary>
        Private activityStartTimeField As WQXTimeDataType

        ''' <summary>
        ''' The end date follows the same text-only rule as the start date. Nothing here checks that
        ''' it falls after the start date.
        ''' </summary>
        Private activityEndDateField As String

        ''' <summary>
        ''' End time reference, independent of the end date; either may be missing without the
        ''' other.
        ''' </summary>
        Private activityEndTimeField As WQXTimeDataType

        Private activityRelativeDepthNameField As String

        ''' <summary>
        ''' The single depth and the top and bottom depths are three separate references. The class
        ''' does not relate them, so all three may be set together, and nothing checks that the top
        ''' is above the bottom.
        ''' </summary>
        Private activityDepthHeightMeasureField As MeasureCompactDataType

        Private activityTopDepthHeightMeasureField As MeasureCompactDataType

        Private activityBottomDepthHeightMeasureField As MeasureCompactDataType

        ''' <summary>
        ''' Reference-point text that the depth measures are relative to. It is kept apart from
        ''' them, so a depth may come with no reference point.
        ''' </summary>
        Private activityDepthAltitudeReferencePointTextField As String

        ''' <summary>
        ''' Array for repeated ProjectIdentifier elements; Nothing until assigned or until a read
        ''' finds at least one.
        ''' </summary>
        Private projectIdentifierField() As String

        ''' <summary>
        ''' Array for repeated organization names, kept in document order.
        ''' </summary>
        Private activityConductingOrganizationTextField() As String

        ''' <summary>
        ''' Plain-text identifier. It is this activity's only tie to a monitoring location, and the
        ''' link is made by matching text, not by an object reference.
        ''' </summary>
        Private monitoringLocationIdentifierField As String

        Private activityCommentTextField As String

        ''' <summary>
        ''' Aquifer, hydrologic condition and hydrologic event are free-text fields, each optional
        ''' and independent.
        ''' </summary>
        Private sampleAquiferField As String

        Private hydrologicConditionField As String

        Private hydrologicEventField As String

        '''<remarks/>
        Public Property ActivityIdentifier() As String
            Get
                Return Me.activityIdentifierField
            End Get
            Set(ByVal value As String)
                Me.activityIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityTypeCode() As String
            Get
                Return Me.activityTypeCodeField
            End Get
            Set(ByVal value As String)
                Me.activityTypeCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityMediaName() As String
            Get
                Return Me.activityMediaNameField
            End Get
            Set(ByVal value As String)
                Me.activityMediaNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityMediaSubdivisionName() As String
            Get
                Return Me.activityMediaSubdivisionNameField
            End Get
            Set(ByVal value As String)
                Me.activityMediaSubdivisionNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityStartDate() As String
            Get
                Return Me.activityStartDateField
            End Get
            Set(ByVal value As String)
                Me.activityStartDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityStartTime() As WQXTimeDataType
            Get
                ' Returns the shared WQXTimeDataType instance, not a copy.
                Return Me.activityStartTimeField
            End Get
            Set(ByVal value As WQXTimeDataType)
                Me.activityStartTimeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityEndDate() As String
            Get
                Return Me.activityEndDateField
            End Get
            Set(ByVal value As String)
                Me.activityEndDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityEndTime() As WQXTimeDataType
            Get
                Return Me.activityEndTimeField
            End Get
            Set(ByVal value As WQXTimeDataType)
                Me.activityEndTimeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityRelativeDepthName() As String
            Get
                Return Me.activityRelativeDepthNameField
            End Get
            Set(ByVal value As String)
                Me.activityRelativeDepthNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityDepthHeightMeasure() As MeasureCompactDataType
            Get
                Return Me.activityDepthHeightMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.activityDepthHeightMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityTopDepthHeightMeasure() As MeasureCompactDataType
            Get
                Return Me.activityTopDepthHeightMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.activityTopDepthHeightMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityBottomDepthHeightMeasure() As MeasureCompactDataType
            Get
                Return Me.activityBottomDepthHeightMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.activityBottomDepthHeightMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityDepthAltitudeReferencePointText() As String
            Get
                Return Me.activityDepthAltitudeReferencePointTextField
            End Get
            Set(ByVal value As String)
                Me.activityDepthAltitudeReferencePointTextField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ProjectIdentifier")> _
        Public Property ProjectIdentifier() As String()
            Get
                ' Each array item is written as its own ProjectIdentifier element with no wrapper.
                ' Two identifiers produce two sibling elements, and the read rebuilds the array in
                ' the same order.
                Return Me.projectIdentifierField
            End Get
            Set(ByVal value As String())
                Me.projectIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ActivityConductingOrganizationText")> _
        Public Property ActivityConductingOrganizationText() As String()
            Get
                ' Same repeated-element rule as ProjectIdentifier, under the element name
                ' ActivityConductingOrganizationText.
                Return Me.activityConductingOrganizationTextField
            End Get
            Set(ByVal value As String())
                Me.activityConductingOrganizationTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MonitoringLocationIdentifier() As String
            Get
                Return Me.monitoringLocationIdentifierField
            End Get
            Set(ByVal value As String)
                Me.monitoringLocationIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityCommentText() As String
            Get
                Return Me.activityCommentTextField
            End Get
            Set(ByVal value As String)
                Me.activityCommentTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SampleAquifer() As String
            Get
                Return Me.sampleAquiferField
            End Get
            Set(ByVal value As String)
                Me.sampleAquiferField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HydrologicCondition() As String
            Get
                Return Me.hydrologicConditionField
            End Get
            Set(ByVal value As String)
                Me.hydrologicConditionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HydrologicEvent() As String
            Get
                Return Me.hydrologicEventField
            End Get
            Set(ByVal value As String)
                Me.hydrologicEventField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class ActivityDataType

        ''' <summary>
        ''' One complete activity record and the root of the tree in this file. It holds the
        ''' description, location, biological and sample parts as single references, and metrics,
        ''' attachments and results as arrays, so one activity can carry many results.
        ''' </summary>
        Private activityDescriptionField As ActivityDescriptionDataType

        ''' <summary>
        ''' Location of the activity itself, kept separate from any monitoring-location geospatial
        ''' record.
        ''' </summary>
        Private activityLocationField As ActivityLocationDataType

        ''' <summary>
        ''' Present only for biological activities; Nothing otherwise, so callers must check it
        ''' before use.
        ''' </summary>
        Private biologicalActivityDescriptionField As BiologicalActivityDescriptionDataType

        Private sampleDescriptionField As SampleDescriptionDataType

        ''' <summary>
        ''' Repeated ActivityMetric elements, each a full ActivityMetricDataType with its own
        ''' IndexIdentifier array.
        ''' </summary>
        Private activityMetricField() As ActivityMetricDataType

        ''' <summary>
        ''' Repeated AttachedBinaryObject elements, stored in document order.
        ''' </summary>
        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType

        ''' <summary>
        ''' Result count is text set independently of Result. Nothing in this class derives it from
        ''' Result.Length or checks it against Result.Length, so a count of "5" may sit beside any
        ''' number of Result entries.
        ''' </summary>
        Private resultCountField As String

        ''' <summary>
        ''' Array of results belonging to this activity, one item per Result element.
        ''' </summary>
        Private resultField() As ResultDataType

        '''<remarks/>
        Public Property ActivityDescription() As ActivityDescriptionDataType
            Get
                Return Me.activityDescriptionField
            End Get
            Set(ByVal value As ActivityDescriptionDataType)
                Me.activityDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ActivityLocation() As ActivityLocationDataType
            Get
                Return Me.activityLocationField
            End Get
            Set(ByVal value As ActivityLocationDataType)
                Me.activityLocationField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BiologicalActivityDescription() As BiologicalActivityDescriptionDataType
            Get
                Return Me.biologicalActivityDescriptionField
            End Get
            Set(ByVal value As BiologicalActivityDescriptionDataType)
                Me.biologicalActivityDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SampleDescription() As SampleDescriptionDataType
            Get
                Return Me.sampleDescriptionField
            End Get
            Set(ByVal value As SampleDescriptionDataType)
                Me.sampleDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ActivityMetric")> _
        Public Property ActivityMetric() As ActivityMetricDataType()
            Get
                ' Each item becomes its own ActivityMetric element directly under the activity,
                ' with no wrapping list element.
                Return Me.activityMetricField
            End Get
            Set(ByVal value As ActivityMetricDataType())
                Me.activityMetricField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AttachedBinaryObject")> _
        Public Property AttachedBinaryObject() As AttachedBinaryObjectDataType()
            Get
                Return Me.attachedBinaryObjectField
            End Get
            Set(ByVal value As AttachedBinaryObjectDataType())
                ' Stores the caller's array reference as it is; replacing an item in that array
                ' later also changes this activity's attachments.
                Me.attachedBinaryObjectField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultCount() As String
            Get
                Return Me.resultCountField
            End Get
            Set(ByVal value As String)
                Me.resultCountField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Result")> _
        Public Property Result() As ResultDataType()
            Get
                ' Each ResultDataType item becomes one Result element, in array order. An empty
                ' array and Nothing both write no Result elements.
                Return Me.resultField
            End Get
            Set(ByVal value As ResultDataType())
                Me.resultField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class IndexTypeDataType

        ''' <summary>
        ''' Identifies an index type by identifier and identifier context, with a display name, an
        ''' optional citation object and scale text. It is nested in BiologicalHabitatIndexDataType.
        ''' </summary>
        Private indexTypeIdentifierField As String

        ''' <summary>
        ''' Context text is a separate element beside the identifier, and nothing here requires one
        ''' when the other is set.
        ''' </summary>
        Private indexTypeIdentifierContextField As String

        Private indexTypeNameField As String

        ''' <summary>
        ''' Citation held as a nested BibliographicReferenceDataType reference; Nothing when no
        ''' citation was given.
        ''' </summary>
        Private indexTypeCitationField As BibliographicReferenceDataType

        ''' <summary>
        ''' Scale description kept as free text, with no numeric range parsed from it.
        ''' </summary>
        Private indexTypeScaleTextField As String

        '''<remarks/>
        Public Property IndexTypeIdentifier() As String
            Get
                Return Me.indexTypeIdentifierField
            End Get
            Set(ByVal value As String)
                Me.indexTypeIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IndexTypeIdentifierContext() As String
            Get
                Return Me.indexTypeIdentifierContextField
            End Get
            Set(ByVal value As String)
                Me.indexTypeIdentifierContextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IndexTypeName() As String
            Get
                Return Me.indexTypeNameField
            End Get
            Set(ByVal value As String)
                Me.indexTypeNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IndexTypeCitation() As BibliographicReferenceDataType
            Get
                Return Me.indexTypeCitationField
            End Get
            Set(ByVal value As BibliographicReferenceDataType)
                Me.indexTypeCitationField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IndexTypeScaleText() As String
            Get
                Return Me.indexTypeScaleTextField
            End Get
            Set(ByVal value As String)
                Me.indexTypeScaleTextField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class BiologicalHabitatIndexDataType

        ''' <summary>
        ''' A calculated biological habitat index: its identifier, type, score, qualifier, comment,
        ''' optional calculation date and the monitoring location it applies to. Of all the classes
        ''' here, only this one uses a Specified flag.
        ''' </summary>
        Private indexIdentifierField As String

        ''' <summary>
        ''' Nested index type description, held by reference and shared if one instance is assigned
        ''' to several indexes.
        ''' </summary>
        Private indexTypeField As IndexTypeDataType

        ''' <summary>
        ''' The score is text, as in ActivityMetricDataType, so "7.0" and "7" stay distinct strings
        ''' and no numeric rounding happens.
        ''' </summary>
        Private indexScoreNumericField As String

        ''' <summary>
        ''' Qualifier code text, kept separate from the score; nothing here checks one against the
        ''' other.
        ''' </summary>
        Private indexQualifierCodeField As String

        Private indexCommentTextField As String

        ''' <summary>
        ''' Date is a value type and cannot be Nothing. Whether it appears in the XML therefore
        ''' depends on the Specified flag below, not on the date's value.
        ''' </summary>
        Private indexCalculatedDateField As Date

        ''' <summary>
        ''' XmlSerializer writes IndexCalculatedDate only when this flag is True, and sets the flag
        ''' to True when it reads the element. It starts False, so assigning a date without also
        ''' setting the flag drops the date on output.
        ''' </summary>
        Private indexCalculatedDateFieldSpecified As Boolean

        ''' <summary>
        ''' Location identifier text, matched by callers against other records; there is no object
        ''' link to one.
        ''' </summary>
        Private monitoringLocationIdentifierField As String

        '''<remarks/>
        Public Property IndexIdentifier() As String
            Get
                Return Me.indexIdentifierField
            End Get
            Set(ByVal value As String)
                Me.indexIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IndexType() As IndexTypeDataType
            Get
                Return Me.indexTypeField
            End Get
            Set(ByVal value As IndexTypeDataType)
                Me.indexTypeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IndexScoreNumeric() As String
            Get
                Return Me.indexScoreNumericField
            End Get
            Set(ByVal value As String)
                Me.indexScoreNumericField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IndexQualifierCode() As String
            Get
                Return Me.indexQualifierCodeField
            End Get
            Set(ByVal value As String)
                Me.indexQualifierCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IndexCommentText() As String
            Get
                Return Me.indexCommentTextField
            End Get
            Set(ByVal value As String)
                Me.indexCommentTextField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property IndexCalculatedDate() As Date
            Get
                ' DataType date writes only the calendar part. The time of day is dropped on
                ' output, and a value read from XML comes back with a midnight time.
                Return Me.indexCalculatedDateField
            End Get
            Set(ByVal value As Date)
                Me.indexCalculatedDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IndexCalculatedDateSpecified() As Boolean
            Get
                ' XmlIgnoreAttribute keeps this flag out of the XML itself. It only tells the
                ' serializer whether the date element exists.
                Return Me.indexCalculatedDateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.indexCalculatedDateFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property MonitoringLocationIdentifier() As String
            Get
                Return Me.monitoringLocationIdentifierField
            End Get
            Set(ByVal value As String)
                Me.monitoringLocationIdentifierField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class WellInformationDataType

        ''' <summary>
        ''' Well details for a monitoring location: type, aquifer and formation names, construction
        ''' date text and two depth measures. All of them are optional references or strings.
        ''' </summary>
        Private wellTypeTextField As String

        ''' <summary>
        ''' Aquifer name and aquifer type name are separate strings; either may be set alone.
        ''' </summary>
        Private aquiferNameField As String

        Private formationTypeTextField As String

        Private aquiferTypeNameField As String

        ''' <summary>
        ''' Construction date is free text, not a Date, so partial values such as a year alone pass
        ''' through unchanged.
        ''' </summary>
        Private constructionDateTextField As String

        ''' <summary>
        ''' Well depth and hole depth are independent measures, and nothing here compares them.
        ''' </summary>
        Private wellDepthMeasureField As MeasureCompactDataType

        Private wellHoleDepthMeasureField As MeasureCompactDataType

        '''<remarks/>
        Public Property WellTypeText() As String
            Get
                Return Me.wellTypeTextField
            End Get
            Set(ByVal value As String)
                Me.wellTypeTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property AquiferName() As String
            Get
                Return Me.aquiferNameField
            End Get
            Set(ByVal value As String)
                Me.aquiferNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property FormationTypeText() As String
            Get
                Return Me.formationTypeTextField
            End Get
            Set(ByVal value As String)
                Me.formationTypeTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property AquiferTypeName() As String
            Get
                Return Me.aquiferTypeNameField
            End Get
            Set(ByVal value As String)
                Me.aquiferTypeNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ConstructionDateText() As String
            Get
                Return Me.constructionDateTextField
            End Get
            Set(ByVal value As String)
                Me.constructionDateTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property WellDepthMeasure() As MeasureCompactDataType
            Get
                Return Me.wellDepthMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.wellDepthMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property WellHoleDepthMeasure() As MeasureCompactDataType
            Get
                Return Me.wellHoleDepthMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.wellHoleDepthMeasureField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class MonitoringLocationGeospatialDataType

        ''' <summary>
        ''' Holds the same six horizontal fields as ActivityLocationDataType, in the same order,
        ''' then adds vertical position and country, state and county codes. The two classes share
        ''' no base type, so a change to one is not carried over to the other.
        ''' </summary>
        Private latitudeMeasureField As Decimal

        ''' <summary>
        ''' Like latitude, longitude is a Decimal with no Specified flag, so it is always written
        ''' and reads as 0 when the input lacks it.
        ''' </summary>
        Private longitudeMeasureField As Decimal

        ''' <summary>
        ''' Map scale kept as text under the nonNegativeInteger schema type, the same way as in
        ''' ActivityLocationDataType.
        ''' </summary>
        Private sourceMapScaleNumericField As String

        Private horizontalAccuracyMeasureField As MeasureCompactDataType

        Private horizontalCollectionMethodNameField As String

        Private horizontalCoordinateReferenceSystemDatumNameField As String

        ''' <summary>
        ''' Vertical position as a nested measure. It is independent of the horizontal coordinates
        ''' and is Nothing when no elevation was given.
        ''' </summary>
        Private verticalMeasureField As MeasureCompactDataType

        ''' <summary>
        ''' Vertical accuracy is separate from vertical position, so either may be present alone.
        ''' </summary>
        Private verticalAccuracyMeasureField As MeasureCompactDataType

        Private verticalCollectionMethodNameField As String

        ''' <summary>
        ''' Vertical datum name text, kept apart from the horizontal datum; nothing here converts
        ''' between them.
        ''' </summary>
        Private verticalCoordinateReferenceSystemDatumNameField As String

        ''' <summary>
        ''' Country, state and county codes are kept as text, so leading zeros survive. A state code
        ''' "01" stays "01" rather than becoming 1.
        ''' </summary>
        Private countryCodeField As String

        Private stateCodeField As String

        ''' <summary>
        ''' County code text; nothing here checks that it belongs to the state in StateCode.
        ''' </summary>
        Private countyCodeField As String

        '''<remarks/>
        Public Property LatitudeMeasure() As Decimal
            Get
                Return Me.latitudeMeasureField
            End Get
            Set(ByVal value As Decimal)
                Me.latitudeMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LongitudeMeasure() As Decimal
            Get
                Return Me.longitudeMeasureField
            End Get
            Set(ByVal value As Decimal)
                Me.longitudeMeasureField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
        Public Property SourceMapScaleNumeric() As String
            Get
                Return Me.sourceMapScaleNumericField
            End Get
            Set(ByVal value As String)
                Me.sourceMapScaleNumericField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HorizontalAccuracyMeasure() As MeasureCompactDataType
            Get
                Return Me.horizontalAccuracyMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.horizontalAccuracyMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HorizontalCollectionMethodName() As String
            Get
                Return Me.horizontalCollectionMethodNameField
            End Get
            Set(ByVal value As String)
                Me.horizontalCollectionMethodNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HorizontalCoordinateReferenceSystemDatumName() As String
            Get
                Return Me.horizontalCoordinateReferenceSystemDatumNameField
            End Get
            Set(ByVal value As String)
                Me.horizontalCoordinateReferenceSystemDatumNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property VerticalMeasure() As MeasureCompactDataType
            Get
                Return Me.verticalMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.verticalMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property VerticalAccuracyMeasure() As MeasureCompactDataType
            Get
                Return Me.verticalAccuracyMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.verticalAccuracyMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property VerticalCollectionMethodName() As String
            Get
                Return Me.verticalCollectionMethodNameField
            End Get
            Set(ByVal value As String)
                Me.verticalCollectionMethodNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property VerticalCoordinateReferenceSystemDatumName() As String
            Get
                Return Me.verticalCoordinateReferenceSystemDatumNameField
            End Get
            Set(ByVal value As String)
                Me.verticalCoordinateReferenceSystemDatumNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CountryCode() As String
            Get
                Return Me.countryCodeField
            End Get
            Set(ByVal value As String)
                Me.countryCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property StateCode() As String
            Get
                Return Me.stateCodeField
            End Get
            Set(ByVal value As String)
                Me.stateCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CountyCode() As String
            Get
                Return Me.countyCodeField
            End Get
            Set(ByVal value As String)
                Me.countyCodeField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
        System.Diagnostics.DebuggerStepThrough(), _
        System.ComponentModel.DesignerCategory("code"), _
        System.Xml.Serialization.XmlType(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Class AlternateMonitoringLocationIdentityDataType

        ''' <summary>
        ''' Another identifier for a monitoring location, paired with the context text that
        ''' identifies where that identifier comes from.
        ''' </summary>
        Private monitoringLocationIdentifierField As String

        ''' <summary>
        ''' The context is a separate element. Nothing here requires it when the identifier is set,
        ''' or the reverse.
        ''' </summary>
        Private monitoringLocationIdentifierContextField As String

        '''<remarks/>
        Public Property MonitoringLocationIdentifier() As String
            Get
                Return Me.monitoringLocationIdentifierField
            End Get
            Set(ByVal value As String)
                Me.monitoringLocationIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MonitoringLocationIdentifierContext() As String
            Get
                Return Me.monitoringLocationIdentifierContextField
            End Get
            Set(ByVal value As String)
                Me.monitoringLocationIdentifierContextField = value
            End Set
        End Property
    End Class

End Namespace
