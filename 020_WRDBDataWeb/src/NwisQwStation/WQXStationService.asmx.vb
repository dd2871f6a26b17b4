' Holds the data classes that XmlSerializer maps to and from XML for water-quality results, result
' descriptions, lab details and sample descriptions, in the namespace named on each type. Each
' class keeps one private field per element and exposes it through a get/set property with no
' checks, so whatever a caller assigns is written exactly as given. The classes nest by reference:
' ResultDataType holds the result, biological, method, lab and attachment parts, and those in turn
' hold measures, data quality, taxonomic details, frequency classes and citations. The serializer
' walks this graph from the root object and writes one child element per non-null property, and it
' skips any Date or Boolean member whose companion Specified flag is False. No state is shared
' between instances, and no call order is needed beyond setting each Specified flag alongside its
' value.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Xml.Serialization

Namespace NwisQwStation

    ''' <summary>
    ''' Pairs a time of day with a zone code as two sibling elements. The attributes on this class
    ''' recur on every class below: XmlType places its elements in the given namespace, Serializable
    ''' allows runtime serialization of the private fields, DebuggerStepThrough makes the debugger
    ''' step over these accessors, and DesignerCategory "code" makes the designer open the class as
    ''' code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class WQXTimeDataType

        ''' <summary>
        ''' Holds a full Date, but only its time-of-day part is written to XML, so whatever date
        ''' portion it carries is dropped on output.
        ''' </summary>
        Private timeField As Date

        ''' <summary>
        ''' Free text with no check against the offset, if any, that the serializer writes alongside
        ''' Time.
        ''' </summary>
        Private timeZoneCodeField As String

        ''' <summary>
        ''' DataType "time" makes the serializer write only the clock part; a Date at 14:30 on any
        ''' day writes as a time starting 14:30:00. With no Specified companion, Time is always
        ''' written, so an unset instance still emits a time starting 00:00:00.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="time")>
        Public Property Time() As Date
            Get
                Return Me.timeField
            End Get
            Set
                Me.timeField = value
            End Set
        End Property

        ''' <summary>
        ''' A Nothing value omits the TimeZoneCode element, leaving the time with no zone code.
        ''' </summary>
        Public Property TimeZoneCode() As String
            Get
                Return Me.timeZoneCodeField
            End Get
            Set
                Me.timeZoneCodeField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Names one kind of limit and pairs it with a value and unit; ResultLabInformationDataType
    ''' carries these as a repeated element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class DetectionQuantitationLimitDataType

        ''' <summary>
        ''' Free text naming the limit type; nothing here restricts it to a fixed list.
        ''' </summary>
        Private detectionQuantitationLimitTypeNameField As String

        ''' <summary>
        ''' Left as Nothing, the serializer omits the measure element, leaving a limit type name
        ''' with no value.
        ''' </summary>
        Private detectionQuantitationLimitMeasureField As MeasureCompactDataType

        Public Property DetectionQuantitationLimitTypeName() As String
            Get
                Return Me.detectionQuantitationLimitTypeNameField
            End Get
            Set
                Me.detectionQuantitationLimitTypeNameField = value
            End Set
        End Property

        Public Property DetectionQuantitationLimitMeasure() As MeasureCompactDataType
            Get
                Return Me.detectionQuantitationLimitMeasureField
            End Get
            Set
                Me.detectionQuantitationLimitMeasureField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Value-and-unit pair reused for detection limits, group summary count or weight, result depth
    ''' or height, and metric values, so a change here alters every one of those elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class MeasureCompactDataType

        ''' <summary>
        ''' Kept as a String, so the serializer writes the text verbatim and never parses it;
        ''' "0.010" stays "0.010" instead of becoming 0.01, and any numeric conversion falls to the
        ''' caller.
        ''' </summary>
        Private measureValueField As String

        ''' <summary>
        ''' The unit code is not checked against the value; either can be written without the other,
        ''' since each is omitted only when Nothing.
        ''' </summary>
        Private measureUnitCodeField As String

        Public Property MeasureValue() As String
            Get
                Return Me.measureValueField
            End Get
            Set
                Me.measureValueField = value
            End Set
        End Property

        Public Property MeasureUnitCode() As String
            Get
                Return Me.measureUnitCodeField
            End Get
            Set
                Me.measureUnitCodeField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Lab side of a result: laboratory name, analysis start and end, comments, repeated detection
    ''' limits and accreditation flags. Its four value-type members (two dates, two Booleans) each
    ''' have a Specified companion, because a Date or Boolean cannot be Nothing and would otherwise
    ''' always be written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class ResultLabInformationDataType

        ''' <summary>
        ''' Omitted when Nothing, like every String member here.
        ''' </summary>
        Private laboratoryNameField As String

        ''' <summary>
        ''' A Date always holds some value, so whether it reaches the XML depends only on
        ''' analysisStartDateFieldSpecified.
        ''' </summary>
        Private analysisStartDateField As Date

        ''' <summary>
        ''' Backing flag for AnalysisStartDateSpecified; False by default, so a freshly built object
        ''' writes no start date.
        ''' </summary>
        Private analysisStartDateFieldSpecified As Boolean

        ''' <summary>
        ''' Start time lives in its own object, so a start date can be written without a time and a
        ''' time without a date.
        ''' </summary>
        Private analysisStartTimeField As WQXTimeDataType

        Private analysisEndDateField As Date

        ''' <summary>
        ''' Independent of the start flag: an end date may appear with no start date, and nothing
        ''' checks that the end falls after the start.
        ''' </summary>
        Private analysisEndDateFieldSpecified As Boolean

        Private analysisEndTimeField As WQXTimeDataType

        Private resultLaboratoryCommentCodeField As String

        Private resultLaboratoryCommentTextField As String

        ''' <summary>
        ''' Array of limits; Nothing or a zero-length array writes no
        ''' ResultDetectionQuantitationLimit elements at all.
        ''' </summary>
        Private resultDetectionQuantitationLimitField() As DetectionQuantitationLimitDataType

        ''' <summary>
        ''' Boolean defaults to False, so without its Specified flag an unset indicator could not be
        ''' told apart from an explicit False.
        ''' </summary>
        Private laboratoryAccreditationIndicatorField As Boolean

        Private laboratoryAccreditationIndicatorFieldSpecified As Boolean

        Private laboratoryAccreditationAuthorityNameField As String

        Private taxonomistAccreditationIndicatorField As Boolean

        Private taxonomistAccreditationIndicatorFieldSpecified As Boolean

        Private taxonomistAccreditationAuthorityNameField As String

        Public Property LaboratoryName() As String
            Get
                Return Me.laboratoryNameField
            End Get
            Set
                Me.laboratoryNameField = value
            End Set
        End Property

        ''' <summary>
        ''' DataType "date" writes only the calendar day; any time of day in the value is dropped,
        ''' which is why the time goes in AnalysisStartTime.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property AnalysisStartDate() As Date
            Get
                Return Me.analysisStartDateField
            End Get
            Set
                Me.analysisStartDateField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer writes AnalysisStartDate only while this is True and sets it True on read
        ''' when the element is present; XmlIgnore keeps the flag itself out of the XML. Assigning a
        ''' date does not set the flag: a date assigned with the flag left False produces no
        ''' element, so set both.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property AnalysisStartDateSpecified() As Boolean
            Get
                Return Me.analysisStartDateFieldSpecified
            End Get
            Set
                Me.analysisStartDateFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing omits the whole AnalysisStartTime element along with its time and zone code.
        ''' </summary>
        Public Property AnalysisStartTime() As WQXTimeDataType
            Get
                Return Me.analysisStartTimeField
            End Get
            Set
                Me.analysisStartTimeField = value
            End Set
        End Property

        ''' <summary>
        ''' Same date-only formatting as AnalysisStartDate; gated by AnalysisEndDateSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property AnalysisEndDate() As Date
            Get
                Return Me.analysisEndDateField
            End Get
            Set
                Me.analysisEndDateField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set True by the caller for AnalysisEndDate to be written; the serializer sets it
        ''' on read when the element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property AnalysisEndDateSpecified() As Boolean
            Get
                Return Me.analysisEndDateFieldSpecified
            End Get
            Set
                Me.analysisEndDateFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written whenever non-Nothing, even if AnalysisEndDateSpecified is False, so a time can
        ''' appear without its date.
        ''' </summary>
        Public Property AnalysisEndTime() As WQXTimeDataType
            Get
                Return Me.analysisEndTimeField
            End Get
            Set
                Me.analysisEndTimeField = value
            End Set
        End Property

        ''' <summary>
        ''' Code and text are separate elements; either may be written without the other.
        ''' </summary>
        Public Property ResultLaboratoryCommentCode() As String
            Get
                Return Me.resultLaboratoryCommentCodeField
            End Get
            Set
                Me.resultLaboratoryCommentCodeField = value
            End Set
        End Property

        Public Property ResultLaboratoryCommentText() As String
            Get
                Return Me.resultLaboratoryCommentTextField
            End Get
            Set
                Me.resultLaboratoryCommentTextField = value
            End Set
        End Property

        ''' <summary>
        ''' Unwrapped array: each item becomes its own ResultDetectionQuantitationLimit element with
        ''' no wrapper, so an array of two writes two consecutive sibling elements, and on read
        ''' every repeated element is gathered back into the array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ResultDetectionQuantitationLimit")>
        Public Property ResultDetectionQuantitationLimit() As DetectionQuantitationLimitDataType()
            Get
                Return Me.resultDetectionQuantitationLimitField
            End Get
            Set
                Me.resultDetectionQuantitationLimitField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as a Boolean element only when LaboratoryAccreditationIndicatorSpecified is
        ''' True; otherwise omitted whatever its value.
        ''' </summary>
        Public Property LaboratoryAccreditationIndicator() As Boolean
            Get
                Return Me.laboratoryAccreditationIndicatorField
            End Get
            Set
                Me.laboratoryAccreditationIndicatorField = value
            End Set
        End Property

        ''' <summary>
        ''' Same Specified convention as AnalysisStartDateSpecified, here gating
        ''' LaboratoryAccreditationIndicator.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property LaboratoryAccreditationIndicatorSpecified() As Boolean
            Get
                Return Me.laboratoryAccreditationIndicatorFieldSpecified
            End Get
            Set
                Me.laboratoryAccreditationIndicatorFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Not tied to the indicator: the authority name is written whenever non-Nothing, even when
        ''' the indicator itself is omitted.
        ''' </summary>
        Public Property LaboratoryAccreditationAuthorityName() As String
            Get
                Return Me.laboratoryAccreditationAuthorityNameField
            End Get
            Set
                Me.laboratoryAccreditationAuthorityNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Mirrors the laboratory indicator and is gated by
        ''' TaxonomistAccreditationIndicatorSpecified.
        ''' </summary>
        Public Property TaxonomistAccreditationIndicator() As Boolean
            Get
                Return Me.taxonomistAccreditationIndicatorField
            End Get
            Set
                Me.taxonomistAccreditationIndicatorField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for TaxonomistAccreditationIndicator to reach the XML, including when its
        ''' value is False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property TaxonomistAccreditationIndicatorSpecified() As Boolean
            Get
                Return Me.taxonomistAccreditationIndicatorFieldSpecified
            End Get
            Set
                Me.taxonomistAccreditationIndicatorFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written independently of the taxonomist indicator whenever non-Nothing.
        ''' </summary>
        Public Property TaxonomistAccreditationAuthorityName() As String
            Get
                Return Me.taxonomistAccreditationAuthorityNameField
            End Get
            Set
                Me.taxonomistAccreditationAuthorityNameField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Describes the analytical method as five optional strings; each element is omitted when
    ''' Nothing, so any subset may appear.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class ResultAnalyticalMethodDataType

        ''' <summary>
        ''' Identifier and its context are separate elements; nothing here requires one when the
        ''' other is set.
        ''' </summary>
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

        ''' <summary>
        ''' Written verbatim; no lookup ties the name to MethodIdentifier.
        ''' </summary>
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

        ''' <summary>
        ''' Free description text, omitted when Nothing.
        ''' </summary>
        Public Property MethodDescriptionText() As String
            Get
                Return Me.methodDescriptionTextField
            End Get
            Set
                Me.methodDescriptionTextField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One class of a frequency distribution; BiologicalResultDescriptionDataType carries these as
    ''' repeated FrequencyClassInformation elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class FrequencyClassInformationDataType

        ''' <summary>
        ''' Descriptor code and its unit code are separate elements with no cross-check.
        ''' </summary>
        Private frequencyClassDescriptorCodeField As String

        Private frequencyClassDescriptorUnitCodeField As String

        ''' <summary>
        ''' Bounds are Strings written verbatim; nothing compares them, so a lower bound of "10"
        ''' with an upper bound of "5" is written as given.
        ''' </summary>
        Private lowerClassBoundValueField As String

        Private upperClassBoundValueField As String

        Public Property FrequencyClassDescriptorCode() As String
            Get
                Return Me.frequencyClassDescriptorCodeField
            End Get
            Set
                Me.frequencyClassDescriptorCodeField = value
            End Set
        End Property

        Public Property FrequencyClassDescriptorUnitCode() As String
            Get
                Return Me.frequencyClassDescriptorUnitCodeField
            End Get
            Set
                Me.frequencyClassDescriptorUnitCodeField = value
            End Set
        End Property

        Public Property LowerClassBoundValue() As String
            Get
                Return Me.lowerClassBoundValueField
            End Get
            Set
                Me.lowerClassBoundValueField = value
            End Set
        End Property

        Public Property UpperClassBoundValue() As String
            Get
                Return Me.upperClassBoundValueField
            End Get
            Set
                Me.upperClassBoundValueField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Taxonomic traits of a biological result: single names, two repeated name lists and an
    ''' optional citation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class TaxonomicDetailsDataType

        Private cellFormNameField As String

        Private cellShapeNameField As String

        ''' <summary>
        ''' Unwrapped string array: each entry becomes its own HabitName element, and Nothing or a
        ''' zero-length array writes none.
        ''' </summary>
        Private habitNameField() As String

        Private voltinismNameField As String

        ''' <summary>
        ''' Tolerance is a String, written verbatim; its scale travels separately in
        ''' TaxonomicPollutionToleranceScaleText.
        ''' </summary>
        Private taxonomicPollutionToleranceField As String

        Private taxonomicPollutionToleranceScaleTextField As String

        Private trophicLevelNameField As String

        ''' <summary>
        ''' Same unwrapped handling as habitNameField, one FunctionalFeedingGroupName element per
        ''' entry.
        ''' </summary>
        Private functionalFeedingGroupNameField() As String

        ''' <summary>
        ''' Reuses BibliographicReferenceDataType, the same type ActivityMetricTypeDataType uses for
        ''' its citation; Nothing omits it.
        ''' </summary>
        Private taxonomicDetailsCitationField As BibliographicReferenceDataType

        Public Property CellFormName() As String
            Get
                Return Me.cellFormNameField
            End Get
            Set
                Me.cellFormNameField = value
            End Set
        End Property

        Public Property CellShapeName() As String
            Get
                Return Me.cellShapeNameField
            End Get
            Set
                Me.cellShapeNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Element name matches the property, so each array entry is written as a HabitName element
        ''' with no wrapper around them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("HabitName")>
        Public Property HabitName() As String()
            Get
                Return Me.habitNameField
            End Get
            Set
                Me.habitNameField = value
            End Set
        End Property

        Public Property VoltinismName() As String
            Get
                Return Me.voltinismNameField
            End Get
            Set
                Me.voltinismNameField = value
            End Set
        End Property

        Public Property TaxonomicPollutionTolerance() As String
            Get
                Return Me.taxonomicPollutionToleranceField
            End Get
            Set
                Me.taxonomicPollutionToleranceField = value
            End Set
        End Property

        Public Property TaxonomicPollutionToleranceScaleText() As String
            Get
                Return Me.taxonomicPollutionToleranceScaleTextField
            End Get
            Set
                Me.taxonomicPollutionToleranceScaleTextField = value
            End Set
        End Property

        Public Property TrophicLevelName() As String
            Get
                Return Me.trophicLevelNameField
            End Get
            Set
                Me.trophicLevelNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry writes one FunctionalFeedingGroupName element; their order in the array is
        ''' their order in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("FunctionalFeedingGroupName")>
        Public Property FunctionalFeedingGroupName() As String()
            Get
                Return Me.functionalFeedingGroupNameField
            End Get
            Set
                Me.functionalFeedingGroupNameField = value
            End Set
        End Property

        Public Property TaxonomicDetailsCitation() As BibliographicReferenceDataType
            Get
                Return Me.taxonomicDetailsCitationField
            End Get
            Set
                Me.taxonomicDetailsCitationField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Citation details reused by taxonomic details and metric types; all members are Strings
    ''' except ResourceDate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class BibliographicReferenceDataType

        Private resourceTitleNameField As String

        Private resourceCreatorNameField As String

        Private resourceSubjectTextField As String

        Private resourcePublisherNameField As String

        ''' <summary>
        ''' A Date with no Specified companion, so ResourceDate is always written; an unset field
        ''' writes the default Date's calendar day.
        ''' </summary>
        Private resourceDateField As Date

        Private resourceIdentifierField As String

        Public Property ResourceTitleName() As String
            Get
                Return Me.resourceTitleNameField
            End Get
            Set
                Me.resourceTitleNameField = value
            End Set
        End Property

        Public Property ResourceCreatorName() As String
            Get
                Return Me.resourceCreatorNameField
            End Get
            Set
                Me.resourceCreatorNameField = value
            End Set
        End Property

        Public Property ResourceSubjectText() As String
            Get
                Return Me.resourceSubjectTextField
            End Get
            Set
                Me.resourceSubjectTextField = value
            End Set
        End Property

        Public Property ResourcePublisherName() As String
            Get
                Return Me.resourcePublisherNameField
            End Get
            Set
                Me.resourcePublisherNameField = value
            End Set
        End Property

        ''' <summary>
        ''' DataType "date" writes the day only, dropping any time of day held in the value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property ResourceDate() As Date
            Get
                Return Me.resourceDateField
            End Get
            Set
                Me.resourceDateField = value
            End Set
        End Property

        ''' <summary>
        ''' Omitted when Nothing, like the other String members of the citation.
        ''' </summary>
        Public Property ResourceIdentifier() As String
            Get
                Return Me.resourceIdentifierField
            End Get
            Set
                Me.resourceIdentifierField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Biological part of a result: intent, individual and taxon names, an optional count or
    ''' weight, taxonomic details and repeated frequency classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class BiologicalResultDescriptionDataType

        Private biologicalIntentNameField As String

        Private biologicalIndividualIdentifierField As String

        ''' <summary>
        ''' Taxon name as free text; UnidentifiedSpeciesIdentifier is a separate element and either
        ''' may be written.
        ''' </summary>
        Private subjectTaxonomicNameField As String

        Private unidentifiedSpeciesIdentifierField As String

        Private sampleTissueAnatomyNameField As String

        ''' <summary>
        ''' Uses MeasureCompactDataType, so the count or weight is a text value with a unit code,
        ''' neither parsed.
        ''' </summary>
        Private groupSummaryCountWeightField As MeasureCompactDataType

        ''' <summary>
        ''' Nothing omits the TaxonomicDetails element and everything nested in it.
        ''' </summary>
        Private taxonomicDetailsField As TaxonomicDetailsDataType

        ''' <summary>
        ''' Unwrapped array; Nothing or zero-length writes no FrequencyClassInformation elements.
        ''' </summary>
        Private frequencyClassInformationField() As FrequencyClassInformationDataType

        Public Property BiologicalIntentName() As String
            Get
                Return Me.biologicalIntentNameField
            End Get
            Set
                Me.biologicalIntentNameField = value
            End Set
        End Property

        Public Property BiologicalIndividualIdentifier() As String
            Get
                Return Me.biologicalIndividualIdentifierField
            End Get
            Set
                Me.biologicalIndividualIdentifierField = value
            End Set
        End Property

        Public Property SubjectTaxonomicName() As String
            Get
                Return Me.subjectTaxonomicNameField
            End Get
            Set
                Me.subjectTaxonomicNameField = value
            End Set
        End Property

        Public Property UnidentifiedSpeciesIdentifier() As String
            Get
                Return Me.unidentifiedSpeciesIdentifierField
            End Get
            Set
                Me.unidentifiedSpeciesIdentifierField = value
            End Set
        End Property

        Public Property SampleTissueAnatomyName() As String
            Get
                Return Me.sampleTissueAnatomyNameField
            End Get
            Set
                Me.sampleTissueAnatomyNameField = value
            End Set
        End Property

        Public Property GroupSummaryCountWeight() As MeasureCompactDataType
            Get
                Return Me.groupSummaryCountWeightField
            End Get
            Set
                Me.groupSummaryCountWeightField = value
            End Set
        End Property

        Public Property TaxonomicDetails() As TaxonomicDetailsDataType
            Get
                Return Me.taxonomicDetailsField
            End Get
            Set
                Me.taxonomicDetailsField = value
            End Set
        End Property

        ''' <summary>
        ''' Each array item becomes one FrequencyClassInformation element in array order, with no
        ''' wrapper element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("FrequencyClassInformation")>
        Public Property FrequencyClassInformation() As FrequencyClassInformationDataType()
            Get
                Return Me.frequencyClassInformationField
            End Get
            Set
                Me.frequencyClassInformationField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Quality statistics for a result, all as Strings written verbatim; the serializer does no
    ''' arithmetic on them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class DataQualityDataType

        Private precisionValueField As String

        Private biasValueField As String

        Private confidenceIntervalValueField As String

        ''' <summary>
        ''' Upper and lower limits are not compared with each other or with ConfidenceIntervalValue;
        ''' each is written as given when non-Nothing.
        ''' </summary>
        Private upperConfidenceLimitValueField As String

        Private lowerConfidenceLimitValueField As String

        Public Property PrecisionValue() As String
            Get
                Return Me.precisionValueField
            End Get
            Set
                Me.precisionValueField = value
            End Set
        End Property

        Public Property BiasValue() As String
            Get
                Return Me.biasValueField
            End Get
            Set
                Me.biasValueField = value
            End Set
        End Property

        Public Property ConfidenceIntervalValue() As String
            Get
                Return Me.confidenceIntervalValueField
            End Get
            Set
                Me.confidenceIntervalValueField = value
            End Set
        End Property

        Public Property UpperConfidenceLimitValue() As String
            Get
                Return Me.upperConfidenceLimitValueField
            End Get
            Set
                Me.upperConfidenceLimitValueField = value
            End Set
        End Property

        Public Property LowerConfidenceLimitValue() As String
            Get
                Return Me.lowerConfidenceLimitValueField
            End Get
            Set
                Me.lowerConfidenceLimitValueField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Result value with unit and qualifier. It differs from MeasureCompactDataType in its value
    ''' element name, ResultMeasureValue rather than MeasureValue, so the two types are not
    ''' interchangeable in XML even though both hold text values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class MeasureDataType

        ''' <summary>
        ''' Text written verbatim, so any leading sign or trailing zeros the caller puts in survive
        ''' unchanged.
        ''' </summary>
        Private resultMeasureValueField As String

        Private measureUnitCodeField As String

        ''' <summary>
        ''' Qualifier is a separate element and may be written with or without a value.
        ''' </summary>
        Private measureQualifierCodeField As String

        Public Property ResultMeasureValue() As String
            Get
                Return Me.resultMeasureValueField
            End Get
            Set
                Me.resultMeasureValueField = value
            End Set
        End Property

        Public Property MeasureUnitCode() As String
            Get
                Return Me.measureUnitCodeField
            End Get
            Set
                Me.measureUnitCodeField = value
            End Set
        End Property

        Public Property MeasureQualifierCode() As String
            Get
                Return Me.measureQualifierCodeField
            End Get
            Set
                Me.measureQualifierCodeField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Main description of a result: characteristic, fraction, measure, status, bases, data
    ''' quality, comment, depth and a code property. All members are reference types, so each is
    ''' omitted when Nothing. The serializer writes elements in the order it finds the properties,
    ''' which here follows declaration order, so moving a property moves its element in the output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class ResultDescriptionDataType

        Private dataLoggerLineNameField As String

        ''' <summary>
        ''' Detection condition text is independent of ResultMeasure; both may be written for the
        ''' same result.
        ''' </summary>
        Private resultDetectionConditionTextField As String

        Private characteristicNameField As String

        Private methodSpeciationNameField As String

        Private resultSampleFractionTextField As String

        ''' <summary>
        ''' Nothing omits the ResultMeasure element, leaving a description with no value.
        ''' </summary>
        Private resultMeasureField As MeasureDataType

        Private resultStatusIdentifierField As String

        Private statisticalBaseCodeField As String

        Private resultValueTypeNameField As String

        Private resultWeightBasisTextField As String

        Private resultTimeBasisTextField As String

        Private resultTemperatureBasisTextField As String

        Private resultParticleSizeBasisTextField As String

        ''' <summary>
        ''' Nothing omits the whole DataQuality element and its five values.
        ''' </summary>
        Private dataQualityField As DataQualityDataType

        Private resultCommentTextField As String

        ''' <summary>
        ''' Depth or height uses the compact value-and-unit pair; its reference point is a separate
        ''' String, and nothing requires one when the other is set.
        ''' </summary>
        Private resultDepthHeightMeasureField As MeasureCompactDataType

        Private resultDepthAltitudeReferencePointTextField As String

        ''' <summary>
        ''' The backing field starts lowercase, but the element name comes from the property,
        ''' USGSPCode.
        ''' </summary>
        Private uSGSPCodeField As String

        Public Property DataLoggerLineName() As String
            Get
                Return Me.dataLoggerLineNameField
            End Get
            Set
                Me.dataLoggerLineNameField = value
            End Set
        End Property

        Public Property ResultDetectionConditionText() As String
            Get
                Return Me.resultDetectionConditionTextField
            End Get
            Set
                Me.resultDetectionConditionTextField = value
            End Set
        End Property

        Public Property CharacteristicName() As String
            Get
                Return Me.characteristicNameField
            End Get
            Set
                Me.characteristicNameField = value
            End Set
        End Property

        Public Property MethodSpeciationName() As String
            Get
                Return Me.methodSpeciationNameField
            End Get
            Set
                Me.methodSpeciationNameField = value
            End Set
        End Property

        Public Property ResultSampleFractionText() As String
            Get
                Return Me.resultSampleFractionTextField
            End Get
            Set
                Me.resultSampleFractionTextField = value
            End Set
        End Property

        Public Property ResultMeasure() As MeasureDataType
            Get
                Return Me.resultMeasureField
            End Get
            Set
                Me.resultMeasureField = value
            End Set
        End Property

        Public Property ResultStatusIdentifier() As String
            Get
                Return Me.resultStatusIdentifierField
            End Get
            Set
                Me.resultStatusIdentifierField = value
            End Set
        End Property

        Public Property StatisticalBaseCode() As String
            Get
                Return Me.statisticalBaseCodeField
            End Get
            Set
                Me.statisticalBaseCodeField = value
            End Set
        End Property

        Public Property ResultValueTypeName() As String
            Get
                Return Me.resultValueTypeNameField
            End Get
            Set
                Me.resultValueTypeNameField = value
            End Set
        End Property

        Public Property ResultWeightBasisText() As String
            Get
                Return Me.resultWeightBasisTextField
            End Get
            Set
                Me.resultWeightBasisTextField = value
            End Set
        End Property

        Public Property ResultTimeBasisText() As String
            Get
                Return Me.resultTimeBasisTextField
            End Get
            Set
                Me.resultTimeBasisTextField = value
            End Set
        End Property

        Public Property ResultTemperatureBasisText() As String
            Get
                Return Me.resultTemperatureBasisTextField
            End Get
            Set
                Me.resultTemperatureBasisTextField = value
            End Set
        End Property

        Public Property ResultParticleSizeBasisText() As String
            Get
                Return Me.resultParticleSizeBasisTextField
            End Get
            Set
                Me.resultParticleSizeBasisTextField = value
            End Set
        End Property

        Public Property DataQuality() As DataQualityDataType
            Get
                Return Me.dataQualityField
            End Get
            Set
                Me.dataQualityField = value
            End Set
        End Property

        Public Property ResultCommentText() As String
            Get
                Return Me.resultCommentTextField
            End Get
            Set
                Me.resultCommentTextField = value
            End Set
        End Property

        Public Property ResultDepthHeightMeasure() As MeasureCompactDataType
            Get
                Return Me.resultDepthHeightMeasureField
            End Get
            Set
                Me.resultDepthHeightMeasureField = value
            End Set
        End Property

        Public Property ResultDepthAltitudeReferencePointText() As String
            Get
                Return Me.resultDepthAltitudeReferencePointTextField
            End Get
            Set
                Me.resultDepthAltitudeReferencePointTextField = value
            End Set
        End Property

        ''' <summary>
        ''' No attribute renames it, so the element is written with the property's exact name and
        ''' casing.
        ''' </summary>
        Public Property USGSPCode() As String
            Get
                Return Me.uSGSPCodeField
            End Get
            Set
                Me.uSGSPCodeField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Root of one result: description, optional biological description, attachments, analytical
    ''' method, lab information and lab preparations. Each reference member is omitted when Nothing,
    ''' so both descriptions may be absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class ResultDataType

        Private resultDescriptionField As ResultDescriptionDataType

        Private biologicalResultDescriptionField As BiologicalResultDescriptionDataType

        ''' <summary>
        ''' Unwrapped array written as repeated AttachedBinaryObject elements; Nothing or empty
        ''' writes none.
        ''' </summary>
        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType

        Private resultAnalyticalMethodField As ResultAnalyticalMethodDataType

        Private resultLabInformationField As ResultLabInformationDataType

        ''' <summary>
        ''' Unwrapped array written as repeated LabSamplePreparation elements, in array order.
        ''' </summary>
        Private labSamplePreparationField() As LabSamplePreparationDataType

        Public Property ResultDescription() As ResultDescriptionDataType
            Get
                Return Me.resultDescriptionField
            End Get
            Set
                Me.resultDescriptionField = value
            End Set
        End Property

        Public Property BiologicalResultDescription() As BiologicalResultDescriptionDataType
            Get
                Return Me.biologicalResultDescriptionField
            End Get
            Set
                Me.biologicalResultDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Each array item becomes its own AttachedBinaryObject element with no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AttachedBinaryObject")>
        Public Property AttachedBinaryObject() As AttachedBinaryObjectDataType()
            Get
                Return Me.attachedBinaryObjectField
            End Get
            Set
                Me.attachedBinaryObjectField = value
            End Set
        End Property

        Public Property ResultAnalyticalMethod() As ResultAnalyticalMethodDataType
            Get
                Return Me.resultAnalyticalMethodField
            End Get
            Set
                Me.resultAnalyticalMethodField = value
            End Set
        End Property

        Public Property ResultLabInformation() As ResultLabInformationDataType
            Get
                Return Me.resultLabInformationField
            End Get
            Set
                Me.resultLabInformationField = value
            End Set
        End Property

        ''' <summary>
        ''' Each array item becomes its own LabSamplePreparation element; on read, repeated elements
        ''' are gathered back into the array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("LabSamplePreparation")>
        Public Property LabSamplePreparation() As LabSamplePreparationDataType()
            Get
                Return Me.labSamplePreparationField
            End Get
            Set
                Me.labSamplePreparationField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Describes an attachment by file name and file type code only; the class holds no binary
    ''' content itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class AttachedBinaryObjectDataType

        Private binaryObjectFileNameField As String

        ''' <summary>
        ''' Type code is free text with no check against the file name's extension.
        ''' </summary>
        Private binaryObjectFileTypeCodeField As String

        Public Property BinaryObjectFileName() As String
            Get
                Return Me.binaryObjectFileNameField
            End Get
            Set
                Me.binaryObjectFileNameField = value
            End Set
        End Property

        Public Property BinaryObjectFileTypeCode() As String
            Get
                Return Me.binaryObjectFileTypeCodeField
            End Get
            Set
                Me.binaryObjectFileTypeCodeField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Defines a metric type by identifier with context, name, optional citation, scale text and
    ''' formula description, all omitted when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class ActivityMetricTypeDataType

        Private metricTypeIdentifierField As String

        Private metricTypeIdentifierContextField As String

        Private metricTypeNameField As String

        ''' <summary>
        ''' Same citation type as TaxonomicDetailsCitation, so both share ResourceDate's
        ''' always-written behaviour.
        ''' </summary>
        Private metricTypeCitationField As BibliographicReferenceDataType

        Private metricTypeScaleTextField As String

        Private formulaDescriptionTextField As String

        Public Property MetricTypeIdentifier() As String
            Get
                Return Me.metricTypeIdentifierField
            End Get
            Set
                Me.metricTypeIdentifierField = value
            End Set
        End Property

        Public Property MetricTypeIdentifierContext() As String
            Get
                Return Me.metricTypeIdentifierContextField
            End Get
            Set
                Me.metricTypeIdentifierContextField = value
            End Set
        End Property

        Public Property MetricTypeName() As String
            Get
                Return Me.metricTypeNameField
            End Get
            Set
                Me.metricTypeNameField = value
            End Set
        End Property

        Public Property MetricTypeCitation() As BibliographicReferenceDataType
            Get
                Return Me.metricTypeCitationField
            End Get
            Set
                Me.metricTypeCitationField = value
            End Set
        End Property

        Public Property MetricTypeScaleText() As String
            Get
                Return Me.metricTypeScaleTextField
            End Get
            Set
                Me.metricTypeScaleTextField = value
            End Set
        End Property

        Public Property FormulaDescriptionText() As String
            Get
                Return Me.formulaDescriptionTextField
            End Get
            Set
                Me.formulaDescriptionTextField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One metric on an activity: its type, a measured value, a score, a comment and repeated index
    ''' identifiers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class ActivityMetricDataType

        Private activityMetricTypeField As ActivityMetricTypeDataType

        ''' <summary>
        ''' Compact value-and-unit pair, so the metric value and its unit are both text.
        ''' </summary>
        Private metricValueMeasureField As MeasureCompactDataType

        ''' <summary>
        ''' Held as a String despite its name, so the score is written verbatim and never parsed or
        ''' range-checked.
        ''' </summary>
        Private metricScoreNumericField As String

        Private metricCommentTextField As String

        ''' <summary>
        ''' Unwrapped string array: one IndexIdentifier element per entry, none for Nothing or an
        ''' empty array.
        ''' </summary>
        Private indexIdentifierField() As String

        Public Property ActivityMetricType() As ActivityMetricTypeDataType
            Get
                Return Me.activityMetricTypeField
            End Get
            Set
                Me.activityMetricTypeField = value
            End Set
        End Property

        Public Property MetricValueMeasure() As MeasureCompactDataType
            Get
                Return Me.metricValueMeasureField
            End Get
            Set
                Me.metricValueMeasureField = value
            End Set
        End Property

        Public Property MetricScoreNumeric() As String
            Get
                Return Me.metricScoreNumericField
            End Get
            Set
                Me.metricScoreNumericField = value
            End Set
        End Property

        Public Property MetricCommentText() As String
            Get
                Return Me.metricCommentTextField
            End Get
            Set
                Me.metricCommentTextField = value
            End Set
        End Property

        ''' <summary>
        ''' Entries are written in array order as sibling IndexIdentifier elements with no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("IndexIdentifier")>
        Public Property IndexIdentifier() As String()
            Get
                Return Me.indexIdentifierField
            End Get
            Set
                Me.indexIdentifierField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' How a sample was prepared: method reference, container type and colour, chemical and thermal
    ''' preservatives, and transport or storage notes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class SamplePreparationDataType

        ''' <summary>
        ''' Nothing omits the whole SamplePreparationMethod element.
        ''' </summary>
        Private samplePreparationMethodField As ReferenceMethodDataType

        Private sampleContainerTypeNameField As String

        Private sampleContainerColorNameField As String

        ''' <summary>
        ''' Chemical and thermal preservative names are separate elements; either may be written
        ''' alone.
        ''' </summary>
        Private chemicalPreservativeUsedNameField As String

        Private thermalPreservativeUsedNameField As String

        Private sampleTransportStorageDescriptionField As String

        Public Property SamplePreparationMethod() As ReferenceMethodDataType
            Get
                Return Me.samplePreparationMethodField
            End Get
            Set
                Me.samplePreparationMethodField = value
            End Set
        End Property

        Public Property SampleContainerTypeName() As String
            Get
                Return Me.sampleContainerTypeNameField
            End Get
            Set
                Me.sampleContainerTypeNameField = value
            End Set
        End Property

        Public Property SampleContainerColorName() As String
            Get
                Return Me.sampleContainerColorNameField
            End Get
            Set
                Me.sampleContainerColorNameField = value
            End Set
        End Property

        Public Property ChemicalPreservativeUsedName() As String
            Get
                Return Me.chemicalPreservativeUsedNameField
            End Get
            Set
                Me.chemicalPreservativeUsedNameField = value
            End Set
        End Property

        Public Property ThermalPreservativeUsedName() As String
            Get
                Return Me.thermalPreservativeUsedNameField
            End Get
            Set
                Me.thermalPreservativeUsedNameField = value
            End Set
        End Property

        Public Property SampleTransportStorageDescription() As String
            Get
                Return Me.sampleTransportStorageDescriptionField
            End Get
            Set
                Me.sampleTransportStorageDescriptionField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' How a sample was collected: method reference, equipment name and comment, and nested
    ''' preparation details.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>
    Public Class SampleDescriptionDataType

        ''' <summary>
        ''' Nothing omits SampleCollectionMethod; nothing here requires it when equipment is named.
        ''' </summary>
        Private sampleCollectionMethodField As ReferenceMethodDataType

        Private sampleCollectionEquipmentNameField As String

        Private sampleCollectionEquipmentCommentTextField As String

        ''' <summary>
        ''' Nests SamplePreparationDataType, so preparation details appear inside the sample
        ''' description element rather than beside it.
        ''' </summary>
        Private samplePreparationField As SamplePreparationDataType

        Public Property SampleCollectionMethod() As ReferenceMethodDataType
            Get
                Return Me.sampleCollectionMethodField
            End Get
            Set
                Me.sampleCollectionMethodField = value
            End Set
        End Property

        Public Property SampleCollectionEquipmentName() As String
            Get
                Return Me.sampleCollectionEquipmentNameField
            End Get
            Set
                Me.sampleCollectionEquipmentNameField = value
            End Set
        End Property

        Public Property SampleCollectionEquipmentCommentText() As String
            Get
                Return Me.sampleCollectionEquipmentCommentTextField
            End Get
            Set
                Me.sampleCollectionEquipmentCommentTextField = value
            End Set
        End Property

        Public Property SamplePreparation() As SamplePreparationDataType
            Get
                Return Me.samplePreparationField
            End Get
            Set
                Me.samplePreparationField = value
            End Set
        End Property

    End Class

End Namespace
