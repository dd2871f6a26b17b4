' Defines the object model that System.Xml.Serialization.XmlSerializer maps to and from
' water-quality result XML, with every class bound to one schema namespace through its XmlType
' attribute. ResultDataType is the root of a result. It holds a ResultDescriptionDataType, a
' BiologicalResultDescriptionDataType, an analytical method, lab information, and arrays of
' attachments and sample preparations, and those in turn hold measures, times, citations and
' data-quality values. Each class is only private fields behind plain get/set properties, so all
' parsing and formatting rules come from the serialization attributes rather than from code.
' Optional value-type elements pair with an XmlIgnore'd Specified flag that decides whether the
' element is written and records whether it was read.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NWISResult


    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class BiologicalResultDescriptionDataType

        ''' <summary>
        ''' Holds the biological part of a result and is reached through
        ''' ResultDataType.BiologicalResultDescription. The class's XmlType attribute puts its
        ''' elements in the schema namespace, so child elements read from XML must carry that
        ''' namespace; elements in any other namespace are not matched to these properties.
        ''' </summary>
        Private biologicalIntentNameField As String

        Private biologicalIndividualIdentifierField As String

        Private subjectTaxonomicNameField As String

        Private unidentifiedSpeciesIdentifierField As String

        Private sampleTissueAnatomyNameField As String

        ''' <summary>
        ''' A Nothing reference means no GroupSummaryCountWeight element is written. When the
        ''' element is read, a MeasureCompactDataType is created and filled from its MeasureValue
        ''' and MeasureUnitCode children.
        ''' </summary>
        Private groupSummaryCountWeightField As MeasureCompactDataType

        Private taxonomicDetailsField As TaxonomicDetailsDataType

        ''' <summary>
        ''' Holds any number of frequency classes; the XmlElement attribute on the
        ''' FrequencyClassInformation property decides how the items appear in the XML.
        ''' </summary>
        Private frequencyClassInformationField() As FrequencyClassInformationDataType

        '''<remarks/>
        Public Property BiologicalIntentName() As String
            Get
                Return Me.biologicalIntentNameField
            End Get
            Set(ByVal value As String)
                ' Setting Nothing removes the BiologicalIntentName element from the next
                ' serialized output, while an empty string still writes an empty element, so the
                ' two are not equivalent to a reader of the XML.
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
                ' The property name, not this field's name, sets the element name
                ' SubjectTaxonomicName, so the field can be renamed without changing the XML but
                ' the property cannot.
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
                ' Returns the stored TaxonomicDetailsDataType itself; changes made through the
                ' returned reference alter this object's serialized output without calling the
                ' setter.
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
                ' The XmlElement attribute makes each array item its own FrequencyClassInformation
                ' element directly inside the parent, with no wrapping element. Example: a
                ' two-item array writes two sibling FrequencyClassInformation elements, while
                ' Nothing or an empty array writes none.
                Return Me.frequencyClassInformationField
            End Get
            Set(ByVal value As FrequencyClassInformationDataType())
                ' The setter keeps the caller's array instance rather than a copy, so later edits
                ' to that array's items show up when this object is serialized.
                Me.frequencyClassInformationField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class AttachedBinaryObjectDataType

        ''' <summary>
        ''' Describes one attached binary object by file name and file type code only; no content
        ''' bytes are held. ResultDataType keeps these in an array that becomes repeated
        ''' AttachedBinaryObject elements.
        ''' </summary>
        Private binaryObjectFileNameField As String

        Private binaryObjectFileTypeCodeField As String

        '''<remarks/>
        Public Property BinaryObjectFileName() As String
            Get
                ' The file name is a plain string; nothing here checks that it names an existing
                ' file or matches BinaryObjectFileTypeCode.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class ActivityMetricTypeDataType

        ''' <summary>
        ''' Describes a metric type: an identifier and the context it belongs to, a name, a
        ''' citation, scale text and a formula description. The identifier and its context are
        ''' separate sibling elements, each written only when set, so either can appear without the
        ''' other.
        ''' </summary>
        Private metricTypeIdentifierField As String
        Private metricTypeIdentifierContextField As String

        Private metricTypeNameField As String

        ''' <summary>
        ''' Reuses BibliographicReferenceDataType, the same class TaxonomicDetailsDataType uses for
        ''' its citation, so a change to that class changes the XML of both citation elements.
        ''' </summary>
        Private metricTypeCitationField As BibliographicReferenceDataType

        Private metricTypeScaleTextField As String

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
                ' The context string is stored apart from MetricTypeIdentifier, so setting one
                ' never changes the other.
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
                ' A Nothing citation writes no MetricTypeCitation element at all. A citation
                ' object with every member unset still writes the element, and inside it a
                ' ResourceDate, because that date has no Specified flag.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class BibliographicReferenceDataType

        ''' <summary>
        ''' Carries a citation as title, creator, subject, publisher, date and identifier, all as
        ''' text except ResourceDate.
        ''' </summary>
        Private resourceTitleNameField As String

        Private resourceCreatorNameField As String

        Private resourceSubjectTextField As String

        Private resourcePublisherNameField As String

        ''' <summary>
        ''' A Date is a value type, so it can never be Nothing. With no ResourceDateSpecified
        ''' companion, the serializer writes ResourceDate every time, and an object whose date was
        ''' never set goes out with the default Date value.
        ''' </summary>
        Private resourceDateField As Date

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
                ' DataType date makes the serializer write only the calendar date part of this
                ' value, dropping any time of day, and read the element back as a Date at
                ' midnight.
                Return Me.resourceDateField
            End Get
            Set(ByVal value As Date)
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class DataQualityDataType

        ''' <summary>
        ''' Groups precision, bias, a confidence interval and its upper and lower limits. All five
        ''' are strings, so the XML text round-trips unchanged and no number parsing or culture
        ''' rules are applied; code that needs numbers must parse these itself and handle Nothing
        ''' for absent elements.
        ''' </summary>
        Private precisionValueField As String

        Private biasValueField As String

        Private confidenceIntervalValueField As String

        Private upperConfidenceLimitValueField As String

        ''' <summary>
        ''' No relation between this lower limit and upperConfidenceLimitValueField is checked here;
        ''' each is stored and written as given.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class DetectionQuantitationLimitDataType

        ''' <summary>
        ''' Pairs a limit type name with the limit's value and unit. ResultLabInformationDataType
        ''' holds any number of these, one per ResultDetectionQuantitationLimit element.
        ''' </summary>
        Private detectionQuantitationLimitTypeNameField As String

        ''' <summary>
        ''' Uses MeasureCompactDataType, whose value child is named MeasureValue, not
        ''' MeasureDataType with its ResultMeasureValue and qualifier code. The two measure classes
        ''' therefore produce different XML and cannot stand in for each other.
        ''' </summary>
        Private detectionQuantitationLimitMeasureField As MeasureCompactDataType

        '''<remarks/>
        Public Property DetectionQuantitationLimitTypeName() As String
            Get
                Return Me.detectionQuantitationLimitTypeNameField
            End Get
            Set(ByVal value As String)
                Me.detectionQuantitationLimitTypeNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DetectionQuantitationLimitMeasure() As MeasureCompactDataType
            Get
                Return Me.detectionQuantitationLimitMeasureField
            End Get
            Set(ByVal value As MeasureCompactDataType)
                Me.detectionQuantitationLimitMeasureField = value
            End Set
        End Property
    End Class


    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class FrequencyClassInformationDataType

        ''' <summary>
        ''' One frequency class of a biological result: a descriptor code, the unit code for that
        ''' descriptor, and lower and upper bounds. The bounds are strings, so no ordering between
        ''' them is checked and empty or non-numeric text passes through as is.
        ''' </summary>
        Private frequencyClassDescriptorCodeField As String

        Private frequencyClassDescriptorUnitCodeField As String

        Private lowerClassBoundValueField As String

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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class LabSamplePreparationDataType

        ''' <summary>
        ''' Records one lab preparation step: the method, start and end moments, and a dilution
        ''' factor. ResultDataType keeps an array of these, each written as its own
        ''' LabSamplePreparation element.
        ''' </summary>
        Private labSamplePreparationMethodField As ReferenceMethodDataType

        ''' <summary>
        ''' The start date is raw text, unlike PreparationEndDate, so it is copied without date
        ''' parsing and left out only when Nothing. The end date, by contrast, is parsed as an xsd
        ''' date and depends on its Specified flag.
        ''' </summary>
        Private preparationStartDateField As String

        ''' <summary>
        ''' Time of day and time zone code arrive as one WQXTimeDataType object; when this reference
        ''' is Nothing, no PreparationStartTime element is written.
        ''' </summary>
        Private preparationStartTimeField As WQXTimeDataType

        Private preparationEndDateField As Date

        ''' <summary>
        ''' Companion flag for preparationEndDateField: the serializer writes PreparationEndDate
        ''' only when this is True and sets it True when that element is read. Code that assigns
        ''' PreparationEndDate must also set PreparationEndDateSpecified, or the date is left out
        ''' without any error.
        ''' </summary>
        Private preparationEndDateFieldSpecified As Boolean

        Private preparationEndTimeField As WQXTimeDataType

        Private substanceDilutionFactorNumericField As String

        '''<remarks/>
        Public Property LabSamplePreparationMethod() As ReferenceMethodDataType
            Get
                Return Me.labSamplePreparationMethodField
            End Get
            Set(ByVal value As ReferenceMethodDataType)
                Me.labSamplePreparationMethodField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PreparationStartDate() As String
            Get
                ' Returns whatever text was read or assigned; the format of this date string is
                ' not checked anywhere in this class.
                Return Me.preparationStartDateField
            End Get
            Set(ByVal value As String)
                Me.preparationStartDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PreparationStartTime() As WQXTimeDataType
            Get
                Return Me.preparationStartTimeField
            End Get
            Set(ByVal value As WQXTimeDataType)
                Me.preparationStartTimeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property PreparationEndDate() As Date
            Get
                Return Me.preparationEndDateField
            End Get
            Set(ByVal value As Date)
                ' Setting the date does not touch the Specified flag; the two are separate fields.
                ' Example: assign a date, leave PreparationEndDateSpecified False, and the
                ' serialized step has no PreparationEndDate element.
                Me.preparationEndDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property PreparationEndDateSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag from becoming an element of its own. The serializer
                ' finds it by the name PreparationEndDate plus Specified, so renaming either
                ' property breaks the pairing.
                Return Me.preparationEndDateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.preparationEndDateFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property PreparationEndTime() As WQXTimeDataType
            Get
                Return Me.preparationEndTimeField
            End Get
            Set(ByVal value As WQXTimeDataType)
                Me.preparationEndTimeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SubstanceDilutionFactorNumeric() As String
            Get
                Return Me.substanceDilutionFactorNumericField
            End Get
            Set(ByVal value As String)
                ' The dilution factor is stored as text, so no numeric range is enforced and
                ' turning it into a number is left to the caller.
                Me.substanceDilutionFactorNumericField = value
            End Set
        End Property
    End Class


    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class MeasureCompactDataType

        ''' <summary>
        ''' A value and unit code pair, used here for group summary counts or weights, detection or
        ''' quantitation limits, and result depth or height. The value is a string, so text such as
        ''' a sign or trailing zeros is kept exactly as received.
        ''' </summary>
        Private measureValueField As String

        Private measureUnitCodeField As String

        '''<remarks/>
        Public Property MeasureValue() As String
            Get
                Return Me.measureValueField
            End Get
            Set(ByVal value As String)
                Me.measureValueField = value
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
    End Class


    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class MeasureDataType

        ''' <summary>
        ''' The main result measure, referenced by ResultDescriptionDataType.ResultMeasure. Besides
        ''' value and unit it adds a qualifier code, and its value element is named
        ''' ResultMeasureValue rather than MeasureValue.
        ''' </summary>
        Private resultMeasureValueField As String

        Private measureUnitCodeField As String

        Private measureQualifierCodeField As String

        '''<remarks/>
        Public Property ResultMeasureValue() As String
            Get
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
                ' The qualifier code is written after the value and unit, following the declared
                ' property order, and only when not Nothing.
                Return Me.measureQualifierCodeField
            End Get
            Set(ByVal value As String)
                Me.measureQualifierCodeField = value
            End Set
        End Property
    End Class


    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class ReferenceMethodDataType

        ''' <summary>
        ''' Describes a method by identifier, identifier context, name, qualifier type name and
        ''' description; LabSamplePreparationDataType uses it for its preparation method.
        ''' ResultAnalyticalMethodDataType has the same members and element names but is a separate
        ''' class, so an instance of one cannot be assigned to a property typed as the other without
        ''' copying each value.
        ''' </summary>
        Private methodIdentifierField As String
        ''' <summary>
        ''' Identifier and context are written as two sibling elements, MethodIdentifier then
        ''' MethodIdentifierContext, in the declared property order.
        ''' </summary>
        Private methodIdentifierContextField As String

        Private methodNameField As String

        Private methodQualifierTypeNameField As String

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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class ResultAnalyticalMethodDataType

        ''' <summary>
        ''' Has the same five string members as ReferenceMethodDataType and serves as the type of
        ''' ResultDataType.ResultAnalyticalMethod. A member added to either class is not picked up
        ''' by the other.
        ''' </summary>
        Private methodIdentifierField As String
        Private methodIdentifierContextField As String

        Private methodNameField As String

        Private methodQualifierTypeNameField As String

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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class ResultDataType

        ''' <summary>
        ''' One result in this model. Each member maps to one child element, or to a run of repeated
        ''' elements for the two arrays. Any member left Nothing is simply not written, and no
        ''' member is required by the code here.
        ''' </summary>
        Private resultDescriptionField As ResultDescriptionDataType

        Private biologicalResultDescriptionField As BiologicalResultDescriptionDataType

        ''' <summary>
        ''' Written as repeated AttachedBinaryObject elements with no wrapper, per the XmlElement
        ''' attribute on the property.
        ''' </summary>
        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType

        Private resultAnalyticalMethodField As ResultAnalyticalMethodDataType

        Private resultLabInformationField As ResultLabInformationDataType

        ''' <summary>
        ''' Holds every preparation step. The serializer writes the items in array order and, when
        ''' reading, builds the array in the order the elements appear in the document.
        ''' </summary>
        Private labSamplePreparationField() As LabSamplePreparationDataType

        '''<remarks/>
        Public Property ResultDescription() As ResultDescriptionDataType
            Get
                ' ResultDescription and BiologicalResultDescription are independent members, so a
                ' result may carry either, both or neither.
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
                ' Returns the stored array itself, not a copy, so a caller that replaces an item
                ' changes what this result serializes.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class ResultDescriptionDataType

        ''' <summary>
        ''' Describes the measured characteristic and its result: names and text codes, a
        ''' MeasureDataType value, a DataQualityDataType block, comment text, depth or height with
        ''' its reference point, and a parameter code. Three members are objects; the rest are
        ''' strings, each written only when not Nothing.
        ''' </summary>
        Private dataLoggerLineNameField As String

        Private resultDetectionConditionTextField As String

        Private characteristicNameField As String

        Private methodSpeciationNameField As String

        Private resultSampleFractionTextField As String

        ''' <summary>
        ''' Nothing here means no ResultMeasure element at all. That differs from a measure object
        ''' whose members are all Nothing, which still writes an empty ResultMeasure element.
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
        ''' DataQuality is written as a nested element built from DataQualityDataType, and only when
        ''' this reference is set.
        ''' </summary>
        Private dataQualityField As DataQualityDataType

        Private resultCommentTextField As String

        Private resultDepthHeightMeasureField As MeasureCompactDataType

        Private resultDepthAltitudeReferencePointTextField As String

        ''' <summary>
        ''' The serializer takes the element name from the property, USGSPCode, not from this field.
        ''' Renaming the field therefore leaves the XML unchanged, while renaming the property does
        ''' not.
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
                ' Returns the MeasureDataType instance held by this description, so callers can
                ' set ResultMeasureValue or MeasureUnitCode on it in place. When it is Nothing, a
                ' new MeasureDataType must be assigned first.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class ResultLabInformationDataType

        ''' <summary>
        ''' Lab details for a result: lab name, analysis start and end, lab comments, detection or
        ''' quantitation limits, and two accreditation indicators with authority names. Four
        ''' value-type members (two dates and two Booleans) each have a Specified flag, and each
        ''' flag must be True for its element to appear.
        ''' </summary>
        Private laboratoryNameField As String

        Private analysisStartDateField As Date

        ''' <summary>
        ''' The serializer sets this True when an AnalysisStartDate element is read. After
        ''' deserializing, it separates a real date from the default Date left in
        ''' analysisStartDateField when the element is absent.
        ''' </summary>
        Private analysisStartDateFieldSpecified As Boolean

        ''' <summary>
        ''' The start time has its own WQXTimeDataType element apart from AnalysisStartDate, so a
        ''' date with no time, or a time with no date, can each be represented.
        ''' </summary>
        Private analysisStartTimeField As WQXTimeDataType

        Private analysisEndDateField As Date

        ''' <summary>
        ''' Same rule as analysisStartDateFieldSpecified, but for AnalysisEndDate. The start and end
        ''' flags are independent, so one date can be present without the other.
        ''' </summary>
        Private analysisEndDateFieldSpecified As Boolean

        Private analysisEndTimeField As WQXTimeDataType

        Private resultLaboratoryCommentCodeField As String

        Private resultLaboratoryCommentTextField As String

        ''' <summary>
        ''' Limits are written as repeated ResultDetectionQuantitationLimit elements; each item
        ''' carries its own type name and MeasureCompactDataType value.
        ''' </summary>
        Private resultDetectionQuantitationLimitField() As DetectionQuantitationLimitDataType

        ''' <summary>
        ''' A Boolean starts as False, which cannot be told apart from an explicit False without the
        ''' flag below. The element is written as true or false only when
        ''' laboratoryAccreditationIndicatorFieldSpecified is True. Example: indicator True with
        ''' flag False writes nothing, and both True writes the text true.
        ''' </summary>
        Private laboratoryAccreditationIndicatorField As Boolean

        Private laboratoryAccreditationIndicatorFieldSpecified As Boolean

        Private laboratoryAccreditationAuthorityNameField As String

        ''' <summary>
        ''' Follows the same Specified rule as the laboratory indicator, with its own independent
        ''' flag.
        ''' </summary>
        Private taxonomistAccreditationIndicatorField As Boolean

        Private taxonomistAccreditationIndicatorFieldSpecified As Boolean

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
                ' DataType date on this property writes only the date portion; a time of day
                ' stored in the value is dropped, and the time is carried by AnalysisStartTime
                ' instead.
                Return Me.analysisStartDateField
            End Get
            Set(ByVal value As Date)
                Me.analysisStartDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property AnalysisStartDateSpecified() As Boolean
            Get
                ' Kept out of the XML by XmlIgnore; the serializer pairs it with AnalysisStartDate
                ' by name.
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
                ' Leaving this False while LaboratoryAccreditationIndicator is True produces
                ' output with no indicator element, the same as if the indicator were never set.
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
                ' Written only when not Nothing, independently of
                ' TaxonomistAccreditationIndicatorSpecified, so an authority name can appear
                ' without the indicator.
                Return Me.taxonomistAccreditationAuthorityNameField
            End Get
            Set(ByVal value As String)
                Me.taxonomistAccreditationAuthorityNameField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class TaxonomicDetailsDataType

        ''' <summary>
        ''' Taxonomic traits of the subject: cell form and shape, habits, voltinism, pollution
        ''' tolerance and its scale, trophic level, feeding groups and a citation. Two members are
        ''' string arrays that repeat one simple element per value.
        ''' </summary>
        Private cellFormNameField As String

        Private cellShapeNameField As String

        Private habitNameField() As String

        Private voltinismNameField As String

        ''' <summary>
        ''' The tolerance and the scale it is expressed on are separate strings; nothing ties them
        ''' together beyond sitting in the same object.
        ''' </summary>
        Private taxonomicPollutionToleranceField As String

        Private taxonomicPollutionToleranceScaleTextField As String

        Private trophicLevelNameField As String

        Private functionalFeedingGroupNameField() As String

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
                ' Example: an array of three habit names writes three sibling HabitName elements
                ' directly under the taxonomic details element, and reading them builds an array
                ' of length three in document order.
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
                ' Feeding group names repeat the same way as HabitName, one
                ' FunctionalFeedingGroupName element per array item.
                Return Me.functionalFeedingGroupNameField
            End Get
            Set(ByVal value As String())
                Me.functionalFeedingGroupNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TaxonomicDetailsCitation() As BibliographicReferenceDataType
            Get
                ' Uses the same citation type as ActivityMetricTypeDataType.MetricTypeCitation, so
                ' its ResourceDate is written whenever this citation object is set.
                Return Me.taxonomicDetailsCitationField
            End Get
            Set(ByVal value As BibliographicReferenceDataType)
                Me.taxonomicDetailsCitationField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")> _
    Partial Public Class WQXTimeDataType

        ''' <summary>
        ''' A time of day plus a time zone code, used for the start and end times of both lab
        ''' preparation and lab analysis. Only the time-of-day portion of this Date field reaches
        ''' the XML.
        ''' </summary>
        Private timeField As Date

        ''' <summary>
        ''' The zone code travels as a separate string and is not applied to timeField by this
        ''' class; combining the two is left to code that reads them.
        ''' </summary>
        Private timeZoneCodeField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
        Public Property Time() As Date
            Get
                ' DataType time makes the serializer write only the time-of-day part of this Date.
                ' Time has no Specified flag, so whenever a WQXTimeDataType object is present its
                ' Time element is written, holding midnight if never set.
                Return Me.timeField
            End Get
            Set(ByVal value As Date)
                Me.timeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TimeZoneCode() As String
            Get
                Return Me.timeZoneCodeField
            End Get
            Set(ByVal value As String)
                Me.timeZoneCodeField = value
            End Set
        End Property
    End Class

End Namespace
