' Holds the data classes that XmlSerializer fills from, and writes back to, elements in the schema
' namespace set on each XmlType attribute. Each class has only private backing fields and
' pass-through properties, with no checks or conversions, so whatever the serializer reads is kept
' exactly as read. The classes nest: a ResultDataType holds a result description, a biological
' description, an analytical method, lab information and repeated attached objects and lab
' preparations, and these in turn hold measures, data quality, taxonomic details and bibliographic
' references. Optional value-type elements are paired with XmlIgnore'd Boolean ...Specified
' properties that decide whether the value is written and record whether it was read. No shared
' state exists between instances, and no call order is needed beyond setting a value together with
' its flag.
Namespace NwisQwResult

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class ResultLabInformationDataType

        ''' <summary>
        ''' Lab details for one result, reached through ResultDataType.ResultLabInformation. Most
        ''' properties carry no XmlElement name, so each element name is the property name; renaming
        ''' a property silently stops the serializer matching that element on read. No Order is
        ''' given on the attributes, so element order follows the member order that reflection
        ''' reports, which normally matches declaration order. A null string field such as this one
        ''' is left out of the output rather than written as an empty element.
        ''' </summary>
        Private laboratoryNameField As String

        ''' <summary>
        ''' Date is a value type and can never be Nothing, so the serializer cannot tell "unset"
        ''' from a real value on its own; it relies on analysisStartDateFieldSpecified to decide
        ''' whether to write this field.
        ''' </summary>
        Private analysisStartDateField As Date

        ''' <summary>
        ''' Backs AnalysisStartDateSpecified, which the serializer pairs with AnalysisStartDate by
        ''' name. If this is False the date element is skipped on write even when a date has been
        ''' assigned; on read the serializer sets it True only when the element was present, so
        ''' False means the date field still holds Date.MinValue rather than a real date.
        ''' </summary>
        Private analysisStartDateFieldSpecified As Boolean

        ''' <summary>
        ''' Reference type, so leaving it Nothing omits the element and no Specified flag is needed;
        ''' it is written independently of the start date, so either can appear without the other.
        ''' </summary>
        Private analysisStartTimeField As WQXTimeDataType

        ''' <summary>
        ''' Same pattern as the start date: value type, written only when
        ''' analysisEndDateFieldSpecified is True, and only the date part survives because of the
        ''' DataType "date" setting on its property.
        ''' </summary>
        Private analysisEndDateField As Date

        ''' <summary>
        ''' Backs AnalysisEndDateSpecified; nothing here links it to the start-date flag, so a
        ''' result can carry an end date without a start date or the other way round.
        ''' </summary>
        Private analysisEndDateFieldSpecified As Boolean

        ''' <summary>
        ''' Nullable by being a reference type; no check ties it to the end date, so it can be
        ''' written even when the end date is not.
        ''' </summary>
        Private analysisEndTimeField As WQXTimeDataType

        ''' <summary>
        ''' Plain optional text; Nothing omits the element, while an empty string is written as an
        ''' empty element, so the two are not equivalent on output.
        ''' </summary>
        Private resultLaboratoryCommentCodeField As String

        ''' <summary>
        ''' Free text kept exactly as read; the code does not relate it to the comment code above,
        ''' so either may be set alone.
        ''' </summary>
        Private resultLaboratoryCommentTextField As String

        ''' <summary>
        ''' Surfaced through a property marked with an XmlElement name, so each array entry becomes
        ''' its own ResultDetectionQuantitationLimit element directly under this one with no
        ''' wrapping parent; three entries give three sibling elements, and a Nothing or zero-length
        ''' array writes none.
        ''' </summary>
        Private resultDetectionQuantitationLimitField() As DetectionQuantitationLimitDataType

        ''' <summary>
        ''' Boolean defaults to False, which would be indistinguishable from a reported False; the
        ''' paired Specified field is what separates "not reported" from "reported as False".
        ''' </summary>
        Private laboratoryAccreditationIndicatorField As Boolean

        ''' <summary>
        ''' Must be True for LaboratoryAccreditationIndicator to be written at all; set by the
        ''' serializer on read only when the element was present.
        ''' </summary>
        Private laboratoryAccreditationIndicatorFieldSpecified As Boolean

        ''' <summary>
        ''' Optional text; nothing here requires it to be set when the accreditation indicator is
        ''' True.
        ''' </summary>
        Private laboratoryAccreditationAuthorityNameField As String

        ''' <summary>
        ''' Same value-type problem as the lab indicator: False by default, so read the Specified
        ''' flag before trusting it.
        ''' </summary>
        Private taxonomistAccreditationIndicatorField As Boolean

        ''' <summary>
        ''' Gates TaxonomistAccreditationIndicator on write and records its presence on read,
        ''' independently of the laboratory flag.
        ''' </summary>
        Private taxonomistAccreditationIndicatorFieldSpecified As Boolean

        ''' <summary>
        ''' Optional text with no tie to the taxonomist indicator; Nothing omits the element.
        ''' </summary>
        Private taxonomistAccreditationAuthorityNameField As String

        '''<remarks/>
        Public Property LaboratoryName() As String
            Get
                Return Me.laboratoryNameField
            End Get
            Set(ByVal value As String)
                Me.laboratoryNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property AnalysisStartDate() As Date
            Get
                ' Returns the stored value even when AnalysisStartDateSpecified is False, in which
                ' case it is Date.MinValue; callers should test the flag first.
                Return Me.analysisStartDateField
            End Get
            Set(ByVal value As Date)
                ' Assigning here does not touch AnalysisStartDateSpecified, so code that builds
                ' output must set both or the date is dropped. Because the property is marked
                ' DataType "date", a value holding a time of day, say 14:30, is written as the day
                ' alone and reads back at midnight.
                Me.analysisStartDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property AnalysisStartDateSpecified() As Boolean
            Get
                Return Me.analysisStartDateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.analysisStartDateFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property AnalysisStartTime() As WQXTimeDataType
            Get
                Return Me.analysisStartTimeField
            End Get
            Set(ByVal value As WQXTimeDataType)
                Me.analysisStartTimeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property AnalysisEndDate() As Date
            Get
                Return Me.analysisEndDateField
            End Get
            Set(ByVal value As Date)
                ' As with the start date, the flag is separate; set AnalysisEndDateSpecified as
                ' well when producing output.
                Me.analysisEndDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property AnalysisEndDateSpecified() As Boolean
            Get
                Return Me.analysisEndDateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.analysisEndDateFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property AnalysisEndTime() As WQXTimeDataType
            Get
                Return Me.analysisEndTimeField
            End Get
            Set(ByVal value As WQXTimeDataType)
                Me.analysisEndTimeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultLaboratoryCommentCode() As String
            Get
                Return Me.resultLaboratoryCommentCodeField
            End Get
            Set(ByVal value As String)
                Me.resultLaboratoryCommentCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultLaboratoryCommentText() As String
            Get
                Return Me.resultLaboratoryCommentTextField
            End Get
            Set(ByVal value As String)
                Me.resultLaboratoryCommentTextField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ResultDetectionQuantitationLimit")> _
        Public Property ResultDetectionQuantitationLimit() As DetectionQuantitationLimitDataType()
            Get
                ' Returns the array itself, not a copy, so changing its entries changes this
                ' object's output.
                Return Me.resultDetectionQuantitationLimitField
            End Get
            Set(ByVal value As DetectionQuantitationLimitDataType())
                Me.resultDetectionQuantitationLimitField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LaboratoryAccreditationIndicator() As Boolean
            Get
                Return Me.laboratoryAccreditationIndicatorField
            End Get
            Set(ByVal value As Boolean)
                ' Does not set LaboratoryAccreditationIndicatorSpecified; assigning True here
                ' alone still writes nothing.
                Me.laboratoryAccreditationIndicatorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property LaboratoryAccreditationIndicatorSpecified() As Boolean
            Get
                Return Me.laboratoryAccreditationIndicatorFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.laboratoryAccreditationIndicatorFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property LaboratoryAccreditationAuthorityName() As String
            Get
                Return Me.laboratoryAccreditationAuthorityNameField
            End Get
            Set(ByVal value As String)
                Me.laboratoryAccreditationAuthorityNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TaxonomistAccreditationIndicator() As Boolean
            Get
                Return Me.taxonomistAccreditationIndicatorField
            End Get
            Set(ByVal value As Boolean)
                ' Does not set TaxonomistAccreditationIndicatorSpecified; set both when the
                ' indicator should appear in output.
                Me.taxonomistAccreditationIndicatorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property TaxonomistAccreditationIndicatorSpecified() As Boolean
            Get
                Return Me.taxonomistAccreditationIndicatorFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.taxonomistAccreditationIndicatorFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property TaxonomistAccreditationAuthorityName() As String
            Get
                Return Me.taxonomistAccreditationAuthorityNameField
            End Get
            Set(ByVal value As String)
                Me.taxonomistAccreditationAuthorityNameField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class ResultAnalyticalMethodDataType

        ''' <summary>
        ''' Analytical method for one result, reached through ResultDataType.ResultAnalyticalMethod.
        ''' All five members are optional strings with no Specified flags, so any left Nothing are
        ''' simply absent from the XML and read back as Nothing.
        ''' </summary>
        Private methodIdentifierField As String

        ''' <summary>
        ''' No code links this to methodIdentifierField; either may be set or read without the
        ''' other, so callers needing both must check each.
        ''' </summary>
        Private methodIdentifierContextField As String

        ''' <summary>
        ''' Optional text kept as read; nothing validates it against the identifier.
        ''' </summary>
        Private methodNameField As String

        ''' <summary>
        ''' Optional text; the code puts no list of allowed values on it.
        ''' </summary>
        Private methodQualifierTypeNameField As String

        ''' <summary>
        ''' Free text kept exactly as read, including any line breaks the serializer delivers.
        ''' </summary>
        Private methodDescriptionTextField As String

        '''<remarks/>
        Public Property MethodIdentifier() As String
            Get
                Return Me.methodIdentifierField
            End Get
            Set(ByVal value As String)
                Me.methodIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MethodIdentifierContext() As String
            Get
                Return Me.methodIdentifierContextField
            End Get
            Set(ByVal value As String)
                Me.methodIdentifierContextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MethodName() As String
            Get
                Return Me.methodNameField
            End Get
            Set(ByVal value As String)
                Me.methodNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MethodQualifierTypeName() As String
            Get
                Return Me.methodQualifierTypeNameField
            End Get
            Set(ByVal value As String)
                Me.methodQualifierTypeNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MethodDescriptionText() As String
            Get
                Return Me.methodDescriptionTextField
            End Get
            Set(ByVal value As String)
                Me.methodDescriptionTextField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class FrequencyClassInformationDataType

        ''' <summary>
        ''' One frequency class for a biological result; BiologicalResultDescriptionDataType holds
        ''' these as a flat repeated array, so each instance becomes one FrequencyClassInformation
        ''' element.
        ''' </summary>
        Private frequencyClassDescriptorCodeField As String

        ''' <summary>
        ''' Optional text; nothing ties it to the descriptor code or the bounds.
        ''' </summary>
        Private frequencyClassDescriptorUnitCodeField As String

        ''' <summary>
        ''' Bounds are kept as strings, not numbers, so text such as "2.5" passes through unparsed
        ''' and nothing checks that the lower bound is below the upper. A caller comparing ranges
        ''' must parse both itself; comparing the strings directly would put "10" before "9".
        ''' </summary>
        Private lowerClassBoundValueField As String

        ''' <summary>
        ''' Same as the lower bound: raw text, may be Nothing independently of it, so a class with
        ''' only one bound set is accepted.
        ''' </summary>
        Private upperClassBoundValueField As String

        '''<remarks/>
        Public Property FrequencyClassDescriptorCode() As String
            Get
                Return Me.frequencyClassDescriptorCodeField
            End Get
            Set(ByVal value As String)
                Me.frequencyClassDescriptorCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property FrequencyClassDescriptorUnitCode() As String
            Get
                Return Me.frequencyClassDescriptorUnitCodeField
            End Get
            Set(ByVal value As String)
                Me.frequencyClassDescriptorUnitCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LowerClassBoundValue() As String
            Get
                Return Me.lowerClassBoundValueField
            End Get
            Set(ByVal value As String)
                Me.lowerClassBoundValueField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UpperClassBoundValue() As String
            Get
                Return Me.upperClassBoundValueField
            End Get
            Set(ByVal value As String)
                Me.upperClassBoundValueField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class TaxonomicDetailsDataType

        ''' <summary>
        ''' Taxonomic details, reached through BiologicalResultDescriptionDataType.TaxonomicDetails.
        ''' Single-valued members are plain strings; the two multi-valued ones are arrays written as
        ''' repeated elements.
        ''' </summary>
        Private cellFormNameField As String

        Private cellShapeNameField As String

        ''' <summary>
        ''' Exposed through a property with an XmlElement name, so the values are written as sibling
        ''' HabitName elements with no wrapper; an array of two habits gives two HabitName elements,
        ''' and Nothing or an empty array gives none.
        ''' </summary>
        Private habitNameField() As String

        Private voltinismNameField As String

        ''' <summary>
        ''' Held as text, so a numeric-looking tolerance is never parsed or range-checked here.
        ''' </summary>
        Private taxonomicPollutionToleranceField As String

        ''' <summary>
        ''' Text only; the code does not use it to interpret the tolerance value.
        ''' </summary>
        Private taxonomicPollutionToleranceScaleTextField As String

        Private trophicLevelNameField As String

        ''' <summary>
        ''' Same flat repeated-element layout as habitNameField, written as
        ''' FunctionalFeedingGroupName elements.
        ''' </summary>
        Private functionalFeedingGroupNameField() As String

        ''' <summary>
        ''' Same type as ActivityMetricTypeDataType.MetricTypeCitation; Nothing omits the whole
        ''' citation element.
        ''' </summary>
        Private taxonomicDetailsCitationField As BibliographicReferenceDataType

        '''<remarks/>
        Public Property CellFormName() As String
            Get
                Return Me.cellFormNameField
            End Get
            Set(ByVal value As String)
                Me.cellFormNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CellShapeName() As String
            Get
                Return Me.cellShapeNameField
            End Get
            Set(ByVal value As String)
                Me.cellShapeNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("HabitName")> _
        Public Property HabitName() As String()
            Get
                Return Me.habitNameField
            End Get
            Set(ByVal value As String())
                Me.habitNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property VoltinismName() As String
            Get
                Return Me.voltinismNameField
            End Get
            Set(ByVal value As String)
                Me.voltinismNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TaxonomicPollutionTolerance() As String
            Get
                Return Me.taxonomicPollutionToleranceField
            End Get
            Set(ByVal value As String)
                Me.taxonomicPollutionToleranceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TaxonomicPollutionToleranceScaleText() As String
            Get
                Return Me.taxonomicPollutionToleranceScaleTextField
            End Get
            Set(ByVal value As String)
                Me.taxonomicPollutionToleranceScaleTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TrophicLevelName() As String
            Get
                Return Me.trophicLevelNameField
            End Get
            Set(ByVal value As String)
                Me.trophicLevelNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("FunctionalFeedingGroupName")> _
        Public Property FunctionalFeedingGroupName() As String()
            Get
                Return Me.functionalFeedingGroupNameField
            End Get
            Set(ByVal value As String())
                Me.functionalFeedingGroupNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TaxonomicDetailsCitation() As BibliographicReferenceDataType
            Get
                Return Me.taxonomicDetailsCitationField
            End Get
            Set(ByVal value As BibliographicReferenceDataType)
                Me.taxonomicDetailsCitationField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class BibliographicReferenceDataType

        ''' <summary>
        ''' Citation details, used by TaxonomicDetailsDataType and ActivityMetricTypeDataType. All
        ''' members but the date are optional strings that vanish from the XML when Nothing.
        ''' </summary>
        Private resourceTitleNameField As String

        ''' <summary>
        ''' Optional text kept as read; a single string, not an array, so several creators would
        ''' have to share it.
        ''' </summary>
        Private resourceCreatorNameField As String

        Private resourceSubjectTextField As String

        Private resourcePublisherNameField As String

        ''' <summary>
        ''' Unlike the dates in ResultLabInformationDataType this has no Specified companion, so the
        ''' serializer always writes it: an unset value goes out as the date part of Date.MinValue,
        ''' and on read an absent element leaves Date.MinValue, which cannot be told apart from a
        ''' real value.
        ''' </summary>
        Private resourceDateField As Date

        ''' <summary>
        ''' Optional text; nothing checks its format.
        ''' </summary>
        Private resourceIdentifierField As String

        '''<remarks/>
        Public Property ResourceTitleName() As String
            Get
                Return Me.resourceTitleNameField
            End Get
            Set(ByVal value As String)
                Me.resourceTitleNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResourceCreatorName() As String
            Get
                Return Me.resourceCreatorNameField
            End Get
            Set(ByVal value As String)
                Me.resourceCreatorNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResourceSubjectText() As String
            Get
                Return Me.resourceSubjectTextField
            End Get
            Set(ByVal value As String)
                Me.resourceSubjectTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResourcePublisherName() As String
            Get
                Return Me.resourcePublisherNameField
            End Get
            Set(ByVal value As String)
                Me.resourcePublisherNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property ResourceDate() As Date
            Get
                ' Returns Date.MinValue when no date was read or set; callers should treat that
                ' value as "no date".
                Return Me.resourceDateField
            End Get
            Set(ByVal value As Date)
                ' The property's DataType "date" setting means only the day is kept; any time of
                ' day assigned here is lost on a write and read round trip.
                Me.resourceDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResourceIdentifier() As String
            Get
                Return Me.resourceIdentifierField
            End Get
            Set(ByVal value As String)
                Me.resourceIdentifierField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class BiologicalResultDescriptionDataType

        ''' <summary>
        ''' Biological side of a result, reached through ResultDataType.BiologicalResultDescription.
        ''' Its nested objects and array are all optional; each left Nothing omits its element.
        ''' </summary>
        Private biologicalIntentNameField As String

        ''' <summary>
        ''' Optional text; nothing ties it to the taxonomic name.
        ''' </summary>
        Private biologicalIndividualIdentifierField As String

        ''' <summary>
        ''' Optional text; the code allows it and the unidentified-species field below to be set
        ''' together or both left Nothing.
        ''' </summary>
        Private subjectTaxonomicNameField As String

        ''' <summary>
        ''' Optional text, not checked against subjectTaxonomicNameField.
        ''' </summary>
        Private unidentifiedSpeciesIdentifierField As String

        ''' <summary>
        ''' Optional text kept as read.
        ''' </summary>
        Private sampleTissueAnatomyNameField As String

        ''' <summary>
        ''' Same compact measure type used for depth, metric values and net measures elsewhere in
        ''' this namespace; callers must check for Nothing before reading its members.
        ''' </summary>
        Private groupSummaryCountWeightField As MeasureCompactDataType

        ''' <summary>
        ''' Nothing omits the whole TaxonomicDetails element; when present its own arrays may still
        ''' be Nothing.
        ''' </summary>
        Private taxonomicDetailsField As TaxonomicDetailsDataType

        ''' <summary>
        ''' Written as repeated FrequencyClassInformation elements with no wrapper; the order of
        ''' entries in the array is the order written.
        ''' </summary>
        Private frequencyClassInformationField() As FrequencyClassInformationDataType

        '''<remarks/>
        Public Property BiologicalIntentName() As String
            Get
                ' Returns the stored string unchanged; no default is substituted when it is
                ' Nothing.
                Return Me.biologicalIntentNameField
            End Get
            Set(ByVal value As String)
                Me.biologicalIntentNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BiologicalIndividualIdentifier() As String
            Get
                Return Me.biologicalIndividualIdentifierField
            End Get
            Set(ByVal value As String)
                Me.biologicalIndividualIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SubjectTaxonomicName() As String
            Get
                Return Me.subjectTaxonomicNameField
            End Get
            Set(ByVal value As String)
                Me.subjectTaxonomicNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UnidentifiedSpeciesIdentifier() As String
            Get
                Return Me.unidentifiedSpeciesIdentifierField
            End Get
            Set(ByVal value As String)
                Me.unidentifiedSpeciesIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SampleTissueAnatomyName() As String
            Get
                Return Me.sampleTissueAnatomyNameField
            End Get
            Set(ByVal value As String)
                Me.sampleTissueAnatomyNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property GroupSummaryCountWeight() As MeasureCompactDataType
            Get
                Return Me.groupSummaryCountWeightField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.groupSummaryCountWeightField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TaxonomicDetails() As TaxonomicDetailsDataType
            Get
                Return Me.taxonomicDetailsField
            End Get
            Set(ByVal value As TaxonomicDetailsDataType)
                Me.taxonomicDetailsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("FrequencyClassInformation")> _
        Public Property FrequencyClassInformation() As FrequencyClassInformationDataType()
            Get
                Return Me.frequencyClassInformationField
            End Get
            Set(ByVal value As FrequencyClassInformationDataType())
                Me.frequencyClassInformationField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class DataQualityDataType

        ''' <summary>
        ''' Quality statistics for a result, reached through ResultDescriptionDataType.DataQuality.
        ''' Every statistic is text, so nothing enforces that any value is numeric or that the lower
        ''' confidence limit is below the upper.
        ''' </summary>
        Private precisionValueField As String

        ''' <summary>
        ''' Raw text; a signed value such as "-0.3" stays a string until a caller parses it.
        ''' </summary>
        Private biasValueField As String

        ''' <summary>
        ''' Optional text; the code does not derive it from, or check it against, the two limits.
        ''' </summary>
        Private confidenceIntervalValueField As String

        ''' <summary>
        ''' Paired only by meaning with lowerConfidenceLimitValueField; either may be set without
        ''' the other.
        ''' </summary>
        Private upperConfidenceLimitValueField As String

        ''' <summary>
        ''' Raw text with no check against the upper limit.
        ''' </summary>
        Private lowerConfidenceLimitValueField As String

        '''<remarks/>
        Public Property PrecisionValue() As String
            Get
                Return Me.precisionValueField
            End Get
            Set(ByVal value As String)
                Me.precisionValueField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BiasValue() As String
            Get
                Return Me.biasValueField
            End Get
            Set(ByVal value As String)
                Me.biasValueField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ConfidenceIntervalValue() As String
            Get
                Return Me.confidenceIntervalValueField
            End Get
            Set(ByVal value As String)
                Me.confidenceIntervalValueField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UpperConfidenceLimitValue() As String
            Get
                Return Me.upperConfidenceLimitValueField
            End Get
            Set(ByVal value As String)
                Me.upperConfidenceLimitValueField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LowerConfidenceLimitValue() As String
            Get
                Return Me.lowerConfidenceLimitValueField
            End Get
            Set(ByVal value As String)
                Me.lowerConfidenceLimitValueField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class MeasureDataType

        ''' <summary>
        ''' A result value with its unit and qualifier, reached through
        ''' ResultDescriptionDataType.ResultMeasure. The value is held as a string, so it
        ''' round-trips exactly as read.
        ''' </summary>
        Private resultMeasureValueField As String

        ''' <summary>
        ''' Optional text; no conversion happens between units, so the value above must always be
        ''' read together with this code.
        ''' </summary>
        Private measureUnitCodeField As String

        ''' <summary>
        ''' Optional text kept as read; nothing in this class applies it to the value.
        ''' </summary>
        Private measureQualifierCodeField As String

        '''<remarks/>
        Public Property ResultMeasureValue() As String
            Get
                ' Returns the raw text; parse it with the invariant culture if it uses a '.'
                ' decimal point, since the current culture may expect a different separator.
                Return Me.resultMeasureValueField
            End Get
            Set(ByVal value As String)
                Me.resultMeasureValueField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MeasureUnitCode() As String
            Get
                Return Me.measureUnitCodeField
            End Get
            Set(ByVal value As String)
                Me.measureUnitCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MeasureQualifierCode() As String
            Get
                Return Me.measureQualifierCodeField
            End Get
            Set(ByVal value As String)
                Me.measureQualifierCodeField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class ResultDescriptionDataType

        ''' <summary>
        ''' Descriptive part of one result, reached through ResultDataType.ResultDescription. It
        ''' mixes plain strings with three nested objects (measure, data quality, depth measure),
        ''' each of which may be Nothing independently of the others.
        ''' </summary>
        Private dataLoggerLineNameField As String

        ''' <summary>
        ''' Optional text; the code does not clear or check resultMeasureField when it is set, so a
        ''' result may carry both.
        ''' </summary>
        Private resultDetectionConditionTextField As String

        ''' <summary>
        ''' Optional text; nothing here validates it against any list.
        ''' </summary>
        Private characteristicNameField As String

        Private methodSpeciationNameField As String

        Private resultSampleFractionTextField As String

        ''' <summary>
        ''' Nested object; when Nothing the whole ResultMeasure element is omitted, so code reading
        ''' ResultMeasure.ResultMeasureValue must first check ResultMeasure for Nothing.
        ''' </summary>
        Private resultMeasureField As MeasureDataType

        ''' <summary>
        ''' Optional text kept as read.
        ''' </summary>
        Private resultStatusIdentifierField As String

        Private statisticalBaseCodeField As String

        ''' <summary>
        ''' Optional text; no behaviour in this class depends on it.
        ''' </summary>
        Private resultValueTypeNameField As String

        Private resultWeightBasisTextField As String

        Private resultTimeBasisTextField As String

        Private resultTemperatureBasisTextField As String

        Private resultParticleSizeBasisTextField As String

        ''' <summary>
        ''' Nested object; Nothing omits the DataQuality element, and when present each of its
        ''' statistics may still be Nothing.
        ''' </summary>
        Private dataQualityField As DataQualityDataType

        Private resultCommentTextField As String

        ''' <summary>
        ''' Same compact measure type as used for biological counts and net measures; Nothing omits
        ''' it.
        ''' </summary>
        Private resultDepthHeightMeasureField As MeasureCompactDataType

        ''' <summary>
        ''' Optional text; nothing requires it to be present when the depth measure is.
        ''' </summary>
        Private resultDepthAltitudeReferencePointTextField As String

        ''' <summary>
        ''' The property for this field is USGSPCode, and with no XmlElement name that exact
        ''' spelling is the element name the serializer matches; changing its case or spelling stops
        ''' it being read.
        ''' </summary>
        Private uSGSPCodeField As String

        '''<remarks/>
        Public Property DataLoggerLineName() As String
            Get
                Return Me.dataLoggerLineNameField
            End Get
            Set(ByVal value As String)
                Me.dataLoggerLineNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultDetectionConditionText() As String
            Get
                Return Me.resultDetectionConditionTextField
            End Get
            Set(ByVal value As String)
                Me.resultDetectionConditionTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CharacteristicName() As String
            Get
                Return Me.characteristicNameField
            End Get
            Set(ByVal value As String)
                Me.characteristicNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MethodSpeciationName() As String
            Get
                Return Me.methodSpeciationNameField
            End Get
            Set(ByVal value As String)
                Me.methodSpeciationNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultSampleFractionText() As String
            Get
                Return Me.resultSampleFractionTextField
            End Get
            Set(ByVal value As String)
                Me.resultSampleFractionTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultMeasure() As MeasureDataType
            Get
                Return Me.resultMeasureField
            End Get
            Set(ByVal value As MeasureDataType)
                Me.resultMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultStatusIdentifier() As String
            Get
                Return Me.resultStatusIdentifierField
            End Get
            Set(ByVal value As String)
                Me.resultStatusIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property StatisticalBaseCode() As String
            Get
                Return Me.statisticalBaseCodeField
            End Get
            Set(ByVal value As String)
                Me.statisticalBaseCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultValueTypeName() As String
            Get
                Return Me.resultValueTypeNameField
            End Get
            Set(ByVal value As String)
                Me.resultValueTypeNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultWeightBasisText() As String
            Get
                Return Me.resultWeightBasisTextField
            End Get
            Set(ByVal value As String)
                Me.resultWeightBasisTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultTimeBasisText() As String
            Get
                Return Me.resultTimeBasisTextField
            End Get
            Set(ByVal value As String)
                Me.resultTimeBasisTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultTemperatureBasisText() As String
            Get
                Return Me.resultTemperatureBasisTextField
            End Get
            Set(ByVal value As String)
                Me.resultTemperatureBasisTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultParticleSizeBasisText() As String
            Get
                Return Me.resultParticleSizeBasisTextField
            End Get
            Set(ByVal value As String)
                Me.resultParticleSizeBasisTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DataQuality() As DataQualityDataType
            Get
                Return Me.dataQualityField
            End Get
            Set(ByVal value As DataQualityDataType)
                Me.dataQualityField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultCommentText() As String
            Get
                Return Me.resultCommentTextField
            End Get
            Set(ByVal value As String)
                Me.resultCommentTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultDepthHeightMeasure() As MeasureCompactDataType
            Get
                Return Me.resultDepthHeightMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.resultDepthHeightMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultDepthAltitudeReferencePointText() As String
            Get
                Return Me.resultDepthAltitudeReferencePointTextField
            End Get
            Set(ByVal value As String)
                Me.resultDepthAltitudeReferencePointTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property USGSPCode() As String
            Get
                Return Me.uSGSPCodeField
            End Get
            Set(ByVal value As String)
                Me.uSGSPCodeField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class ResultDataType

        ''' <summary>
        ''' One complete result, combining the description classes above. Every member is optional;
        ''' single objects vanish when Nothing, while the two arrays are written as repeated sibling
        ''' elements without wrappers.
        ''' </summary>
        Private resultDescriptionField As ResultDescriptionDataType

        ''' <summary>
        ''' Held alongside resultDescriptionField with no rule choosing between them, so a result
        ''' can carry both, either or neither.
        ''' </summary>
        Private biologicalResultDescriptionField As BiologicalResultDescriptionDataType

        ''' <summary>
        ''' Exposed with an XmlElement name, so each entry is written as its own
        ''' AttachedBinaryObject element; Nothing or an empty array writes none.
        ''' </summary>
        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType

        ''' <summary>
        ''' Nested object; Nothing omits the method element entirely.
        ''' </summary>
        Private resultAnalyticalMethodField As ResultAnalyticalMethodDataType

        ''' <summary>
        ''' Holds the lab dates and flags; its date and Boolean members are only written when their
        ''' own Specified flags are True.
        ''' </summary>
        Private resultLabInformationField As ResultLabInformationDataType

        ''' <summary>
        ''' Written as repeated LabSamplePreparation elements, one per entry, in array order.
        ''' </summary>
        Private labSamplePreparationField() As LabSamplePreparationDataType

        '''<remarks/>
        Public Property ResultDescription() As ResultDescriptionDataType
            Get
                ' Returns the same object that was stored, not a copy, so edits through the
                ' returned reference change this result.
                Return Me.resultDescriptionField
            End Get
            Set(ByVal value As ResultDescriptionDataType)
                Me.resultDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BiologicalResultDescription() As BiologicalResultDescriptionDataType
            Get
                Return Me.biologicalResultDescriptionField
            End Get
            Set(ByVal value As BiologicalResultDescriptionDataType)
                Me.biologicalResultDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AttachedBinaryObject")> _
        Public Property AttachedBinaryObject() As AttachedBinaryObjectDataType()
            Get
                Return Me.attachedBinaryObjectField
            End Get
            Set(ByVal value As AttachedBinaryObjectDataType())
                Me.attachedBinaryObjectField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultAnalyticalMethod() As ResultAnalyticalMethodDataType
            Get
                Return Me.resultAnalyticalMethodField
            End Get
            Set(ByVal value As ResultAnalyticalMethodDataType)
                Me.resultAnalyticalMethodField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResultLabInformation() As ResultLabInformationDataType
            Get
                Return Me.resultLabInformationField
            End Get
            Set(ByVal value As ResultLabInformationDataType)
                Me.resultLabInformationField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("LabSamplePreparation")> _
        Public Property LabSamplePreparation() As LabSamplePreparationDataType()
            Get
                Return Me.labSamplePreparationField
            End Get
            Set(ByVal value As LabSamplePreparationDataType())
                Me.labSamplePreparationField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class AttachedBinaryObjectDataType

        ''' <summary>
        ''' Names an attached file for a result; only the name and type code are held, with no file
        ''' content, so any bytes must be fetched elsewhere using the name.
        ''' </summary>
        Private binaryObjectFileNameField As String

        ''' <summary>
        ''' Optional text; nothing checks that it agrees with the extension in the file name.
        ''' </summary>
        Private binaryObjectFileTypeCodeField As String

        '''<remarks/>
        Public Property BinaryObjectFileName() As String
            Get
                Return Me.binaryObjectFileNameField
            End Get
            Set(ByVal value As String)
                Me.binaryObjectFileNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BinaryObjectFileTypeCode() As String
            Get
                Return Me.binaryObjectFileTypeCodeField
            End Get
            Set(ByVal value As String)
                Me.binaryObjectFileTypeCodeField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class ActivityMetricTypeDataType

        ''' <summary>
        ''' Describes a kind of metric, reached through ActivityMetricDataType.ActivityMetricType.
        ''' All members are optional; the citation is a nested BibliographicReferenceDataType and
        ''' the rest are strings.
        ''' </summary>
        Private metricTypeIdentifierField As String

        ''' <summary>
        ''' No code ties this to metricTypeIdentifierField; either may be set alone.
        ''' </summary>
        Private metricTypeIdentifierContextField As String

        Private metricTypeNameField As String

        ''' <summary>
        ''' Same citation type as in TaxonomicDetailsDataType, so its date is always written even
        ''' when unset.
        ''' </summary>
        Private metricTypeCitationField As BibliographicReferenceDataType

        ''' <summary>
        ''' Optional text; nothing in this class uses it to check metric values.
        ''' </summary>
        Private metricTypeScaleTextField As String

        ''' <summary>
        ''' Free text only; no formula is evaluated anywhere in this class.
        ''' </summary>
        Private formulaDescriptionTextField As String

        '''<remarks/>
        Public Property MetricTypeIdentifier() As String
            Get
                Return Me.metricTypeIdentifierField
            End Get
            Set(ByVal value As String)
                Me.metricTypeIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MetricTypeIdentifierContext() As String
            Get
                Return Me.metricTypeIdentifierContextField
            End Get
            Set(ByVal value As String)
                Me.metricTypeIdentifierContextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MetricTypeName() As String
            Get
                Return Me.metricTypeNameField
            End Get
            Set(ByVal value As String)
                Me.metricTypeNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MetricTypeCitation() As BibliographicReferenceDataType
            Get
                Return Me.metricTypeCitationField
            End Get
            Set(ByVal value As BibliographicReferenceDataType)
                Me.metricTypeCitationField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MetricTypeScaleText() As String
            Get
                Return Me.metricTypeScaleTextField
            End Get
            Set(ByVal value As String)
                Me.metricTypeScaleTextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property FormulaDescriptionText() As String
            Get
                Return Me.formulaDescriptionTextField
            End Get
            Set(ByVal value As String)
                Me.formulaDescriptionTextField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class ActivityMetricDataType

        ''' <summary>
        ''' One metric value for an activity. It combines a nested metric type, a compact measure, a
        ''' score and a repeated list of index identifiers; each may be absent independently.
        ''' </summary>
        Private activityMetricTypeField As ActivityMetricTypeDataType

        ''' <summary>
        ''' Nested measure; Nothing omits its element, and nothing checks it against
        ''' metricScoreNumericField.
        ''' </summary>
        Private metricValueMeasureField As MeasureCompactDataType

        ''' <summary>
        ''' Held as a string despite its name, so a score such as "7.5" is never parsed or
        ''' range-checked here; callers must convert it themselves.
        ''' </summary>
        Private metricScoreNumericField As String

        Private metricCommentTextField As String

        ''' <summary>
        ''' Exposed with an XmlElement name, so two identifiers are written as two sibling
        ''' IndexIdentifier elements with no wrapper; Nothing or an empty array writes none.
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
                Return Me.indexIdentifierField
            End Get
            Set(ByVal value As String())
                Me.indexIdentifierField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class SamplePreparationDataType

        ''' <summary>
        ''' How a sample was prepared and stored, reached through
        ''' SampleDescriptionDataType.SamplePreparation. The method is a nested object and the rest
        ''' are optional strings omitted when Nothing.
        ''' </summary>
        Private samplePreparationMethodField As ReferenceMethodDataType

        ''' <summary>
        ''' Optional text kept as read.
        ''' </summary>
        Private sampleContainerTypeNameField As String

        Private sampleContainerColorNameField As String

        ''' <summary>
        ''' Optional text; the code allows it and the thermal preservative to be set together, alone
        ''' or not at all.
        ''' </summary>
        Private chemicalPreservativeUsedNameField As String

        Private thermalPreservativeUsedNameField As String

        ''' <summary>
        ''' Free text kept exactly as read.
        ''' </summary>
        Private sampleTransportStorageDescriptionField As String

        '''<remarks/>
        Public Property SamplePreparationMethod() As ReferenceMethodDataType
            Get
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class SampleDescriptionDataType

        ''' <summary>
        ''' How a sample was collected, with its preparation nested as a SamplePreparationDataType.
        ''' Each member is optional and omitted when Nothing.
        ''' </summary>
        Private sampleCollectionMethodField As ReferenceMethodDataType

        ''' <summary>
        ''' Optional text; nothing ties it to the collection method.
        ''' </summary>
        Private sampleCollectionEquipmentNameField As String

        Private sampleCollectionEquipmentCommentTextField As String

        ''' <summary>
        ''' Nested object; Nothing omits the SamplePreparation element, and when present its own
        ''' members may still be Nothing.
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
                Me.samplePreparationField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Public Class NetInformationDataType

        ''' <summary>
        ''' Net and boat details for a sampling activity. Apart from the net type name, each member
        ''' is a nested compact measure that is omitted on its own when Nothing, so any mix of the
        ''' four may appear.
        ''' </summary>
        Private netTypeNameField As String

        ''' <summary>
        ''' Nested measure; callers must check for Nothing before reading its members.
        ''' </summary>
        Private netSurfaceAreaMeasureField As MeasureCompactDataType

        ''' <summary>
        ''' Nested measure; no relation to the surface area is enforced.
        ''' </summary>
        Private netMeshSizeMeasureField As MeasureCompactDataType

        ''' <summary>
        ''' Nested measure written only when set; independent of the current speed.
        ''' </summary>
        Private boatSpeedMeasureField As MeasureCompactDataType

        ''' <summary>
        ''' Nested measure; Nothing omits it while the other net measures can still be written.
        ''' </summary>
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
                ' Stores the reference as given; later changes to that measure object show up in
                ' this one's output.
                Me.currentSpeedMeasureField = value
            End Set
        End Property

    End Class

End Namespace
