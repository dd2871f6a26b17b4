Namespace NWISStation

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class LabSamplePreparationDataType

        Private labSamplePreparationMethodField As ReferenceMethodDataType

        Private preparationStartDateField As String

        Private preparationStartTimeField As WQXTimeDataType

        Private preparationEndDateField As Date

        Private preparationEndDateFieldSpecified As Boolean

        Private preparationEndTimeField As WQXTimeDataType

        Private substanceDilutionFactorNumericField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

        Public Property LabSamplePreparationMethod() As ReferenceMethodDataType
            Get
                Return Me.labSamplePreparationMethodField
            End Get
            Set
                Me.labSamplePreparationMethodField = value
            End Set
        End Property

        Public Property PreparationStartDate() As String
            Get
                Return Me.preparationStartDateField
            End Get
            Set
                Me.preparationStartDateField = value
            End Set
        End Property

        Public Property PreparationStartTime() As WQXTimeDataType
            Get
                Return Me.preparationStartTimeField
            End Get
            Set
                Me.preparationStartTimeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property PreparationEndDate() As Date
            Get
                Return Me.preparationEndDateField
            End Get
            Set
                Me.preparationEndDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property PreparationEndDateSpecified() As Boolean
            Get
                Return Me.preparationEndDateFieldSpecified
            End Get
            Set
                Me.preparationEndDateFieldSpecified = value
            End Set
        End Property

        Public Property PreparationEndTime() As WQXTimeDataType
            Get
                Return Me.preparationEndTimeField
            End Get
            Set
                Me.preparationEndTimeField = value
            End Set
        End Property

        Public Property SubstanceDilutionFactorNumeric() As String
            Get
                Return Me.substanceDilutionFactorNumericField
            End Get
            Set
                Me.substanceDilutionFactorNumericField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class ReferenceMethodDataType

        Private methodIdentifierField As String

        Private methodIdentifierContextField As String

        Private methodNameField As String

        Private methodQualifierTypeNameField As String

        Private methodDescriptionTextField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

        Public Property MethodDescriptionText() As String
            Get
                Return Me.methodDescriptionTextField
            End Get
            Set
                Me.methodDescriptionTextField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class WQXTimeDataType

        Private timeField As Date

        Private timeZoneCodeField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(DataType:="time")>  _
        Public Property Time() As Date
            Get
                Return Me.timeField
            End Get
            Set
                Me.timeField = value
            End Set
        End Property

        Public Property TimeZoneCode() As String
            Get
                Return Me.timeZoneCodeField
            End Get
            Set
                Me.timeZoneCodeField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DetectionQuantitationLimitDataType

        Private detectionQuantitationLimitTypeNameField As String

        Private detectionQuantitationLimitMeasureField As MeasureCompactDataType

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MeasureCompactDataType

        Private measureValueField As String

        Private measureUnitCodeField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ResultLabInformationDataType

        Private laboratoryNameField As String

        Private analysisStartDateField As Date

        Private analysisStartDateFieldSpecified As Boolean

        Private analysisStartTimeField As WQXTimeDataType

        Private analysisEndDateField As Date

        Private analysisEndDateFieldSpecified As Boolean

        Private analysisEndTimeField As WQXTimeDataType

        Private resultLaboratoryCommentCodeField As String

        Private resultLaboratoryCommentTextField As String

        Private resultDetectionQuantitationLimitField() As DetectionQuantitationLimitDataType

        Private laboratoryAccreditationIndicatorField As Boolean

        Private laboratoryAccreditationIndicatorFieldSpecified As Boolean

        Private laboratoryAccreditationAuthorityNameField As String

        Private taxonomistAccreditationIndicatorField As Boolean

        Private taxonomistAccreditationIndicatorFieldSpecified As Boolean

        Private taxonomistAccreditationAuthorityNameField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

        Public Property LaboratoryName() As String
            Get
                Return Me.laboratoryNameField
            End Get
            Set
                Me.laboratoryNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property AnalysisStartDate() As Date
            Get
                Return Me.analysisStartDateField
            End Get
            Set
                Me.analysisStartDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AnalysisStartDateSpecified() As Boolean
            Get
                Return Me.analysisStartDateFieldSpecified
            End Get
            Set
                Me.analysisStartDateFieldSpecified = value
            End Set
        End Property

        Public Property AnalysisStartTime() As WQXTimeDataType
            Get
                Return Me.analysisStartTimeField
            End Get
            Set
                Me.analysisStartTimeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property AnalysisEndDate() As Date
            Get
                Return Me.analysisEndDateField
            End Get
            Set
                Me.analysisEndDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AnalysisEndDateSpecified() As Boolean
            Get
                Return Me.analysisEndDateFieldSpecified
            End Get
            Set
                Me.analysisEndDateFieldSpecified = value
            End Set
        End Property

        Public Property AnalysisEndTime() As WQXTimeDataType
            Get
                Return Me.analysisEndTimeField
            End Get
            Set
                Me.analysisEndTimeField = value
            End Set
        End Property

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

        <System.Xml.Serialization.XmlElementAttribute("ResultDetectionQuantitationLimit")>  _
        Public Property ResultDetectionQuantitationLimit() As DetectionQuantitationLimitDataType()
            Get
                Return Me.resultDetectionQuantitationLimitField
            End Get
            Set
                Me.resultDetectionQuantitationLimitField = value
            End Set
        End Property

        Public Property LaboratoryAccreditationIndicator() As Boolean
            Get
                Return Me.laboratoryAccreditationIndicatorField
            End Get
            Set
                Me.laboratoryAccreditationIndicatorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property LaboratoryAccreditationIndicatorSpecified() As Boolean
            Get
                Return Me.laboratoryAccreditationIndicatorFieldSpecified
            End Get
            Set
                Me.laboratoryAccreditationIndicatorFieldSpecified = value
            End Set
        End Property

        Public Property LaboratoryAccreditationAuthorityName() As String
            Get
                Return Me.laboratoryAccreditationAuthorityNameField
            End Get
            Set
                Me.laboratoryAccreditationAuthorityNameField = value
            End Set
        End Property

        Public Property TaxonomistAccreditationIndicator() As Boolean
            Get
                Return Me.taxonomistAccreditationIndicatorField
            End Get
            Set
                Me.taxonomistAccreditationIndicatorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TaxonomistAccreditationIndicatorSpecified() As Boolean
            Get
                Return Me.taxonomistAccreditationIndicatorFieldSpecified
            End Get
            Set
                Me.taxonomistAccreditationIndicatorFieldSpecified = value
            End Set
        End Property

        Public Property TaxonomistAccreditationAuthorityName() As String
            Get
                Return Me.taxonomistAccreditationAuthorityNameField
            End Get
            Set
                Me.taxonomistAccreditationAuthorityNameField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ResultAnalyticalMethodDataType

        Private methodIdentifierField As String

        Private methodIdentifierContextField As String

        Private methodNameField As String

        Private methodQualifierTypeNameField As String

        Private methodDescriptionTextField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

        Public Property MethodDescriptionText() As String
            Get
                Return Me.methodDescriptionTextField
            End Get
            Set
                Me.methodDescriptionTextField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FrequencyClassInformationDataType

        Private frequencyClassDescriptorCodeField As String

        Private frequencyClassDescriptorUnitCodeField As String

        Private lowerClassBoundValueField As String

        Private upperClassBoundValueField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TaxonomicDetailsDataType

        Private cellFormNameField As String

        Private cellShapeNameField As String

        Private habitNameField() As String

        Private voltinismNameField As String

        Private taxonomicPollutionToleranceField As String

        Private taxonomicPollutionToleranceScaleTextField As String

        Private trophicLevelNameField As String

        Private functionalFeedingGroupNameField() As String

        Private taxonomicDetailsCitationField As BibliographicReferenceDataType

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

        <System.Xml.Serialization.XmlElementAttribute("HabitName")>  _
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

        <System.Xml.Serialization.XmlElementAttribute("FunctionalFeedingGroupName")>  _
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class BibliographicReferenceDataType

        Private resourceTitleNameField As String

        Private resourceCreatorNameField As String

        Private resourceSubjectTextField As String

        Private resourcePublisherNameField As String

        Private resourceDateField As Date

        Private resourceIdentifierField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ResourceDate() As Date
            Get
                Return Me.resourceDateField
            End Get
            Set
                Me.resourceDateField = value
            End Set
        End Property

        Public Property ResourceIdentifier() As String
            Get
                Return Me.resourceIdentifierField
            End Get
            Set
                Me.resourceIdentifierField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class BiologicalResultDescriptionDataType

        Private biologicalIntentNameField As String

        Private biologicalIndividualIdentifierField As String

        Private subjectTaxonomicNameField As String

        Private unidentifiedSpeciesIdentifierField As String

        Private sampleTissueAnatomyNameField As String

        Private groupSummaryCountWeightField As MeasureCompactDataType

        Private taxonomicDetailsField As TaxonomicDetailsDataType

        Private frequencyClassInformationField() As FrequencyClassInformationDataType

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

        <System.Xml.Serialization.XmlElementAttribute("FrequencyClassInformation")>  _
        Public Property FrequencyClassInformation() As FrequencyClassInformationDataType()
            Get
                Return Me.frequencyClassInformationField
            End Get
            Set
                Me.frequencyClassInformationField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataQualityDataType

        Private precisionValueField As String

        Private biasValueField As String

        Private confidenceIntervalValueField As String

        Private upperConfidenceLimitValueField As String

        Private lowerConfidenceLimitValueField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MeasureDataType

        Private resultMeasureValueField As String

        Private measureUnitCodeField As String

        Private measureQualifierCodeField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ResultDescriptionDataType

        Private dataLoggerLineNameField As String

        Private resultDetectionConditionTextField As String

        Private characteristicNameField As String

        Private methodSpeciationNameField As String

        Private resultSampleFractionTextField As String

        Private resultMeasureField As MeasureDataType

        Private resultStatusIdentifierField As String

        Private statisticalBaseCodeField As String

        Private resultValueTypeNameField As String

        Private resultWeightBasisTextField As String

        Private resultTimeBasisTextField As String

        Private resultTemperatureBasisTextField As String

        Private resultParticleSizeBasisTextField As String

        Private dataQualityField As DataQualityDataType

        Private resultCommentTextField As String

        Private resultDepthHeightMeasureField As MeasureCompactDataType

        Private resultDepthAltitudeReferencePointTextField As String

        Private uSGSPCodeField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

        Public Property USGSPCode() As String
            Get
                Return Me.uSGSPCodeField
            End Get
            Set
                Me.uSGSPCodeField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ResultDataType

        Private resultDescriptionField As ResultDescriptionDataType

        Private biologicalResultDescriptionField As BiologicalResultDescriptionDataType

        Private attachedBinaryObjectField() As AttachedBinaryObjectDataType

        Private resultAnalyticalMethodField As ResultAnalyticalMethodDataType

        Private resultLabInformationField As ResultLabInformationDataType

        Private labSamplePreparationField() As LabSamplePreparationDataType

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

        <System.Xml.Serialization.XmlElementAttribute("AttachedBinaryObject")>  _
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

        <System.Xml.Serialization.XmlElementAttribute("LabSamplePreparation")>  _
        Public Property LabSamplePreparation() As LabSamplePreparationDataType()
            Get
                Return Me.labSamplePreparationField
            End Get
            Set
                Me.labSamplePreparationField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AttachedBinaryObjectDataType

        Private binaryObjectFileNameField As String

        Private binaryObjectFileTypeCodeField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://qwwebservices.usgs.gov/schemas/WQX-Outbound/2_0/")>  _
    Public Class ActivityMetricTypeDataType

        Private metricTypeIdentifierField As String

        Private metricTypeIdentifierContextField As String

        Private metricTypeNameField As String

        Private metricTypeCitationField As BibliographicReferenceDataType

        Private metricTypeScaleTextField As String

        Private formulaDescriptionTextField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub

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

End Namespace
