' Enumerations for the coded fields of WaterML 1.0 responses, read and written by XmlSerializer in
' the WaterML namespace. They share names with the CuahsiNwsAsos enums but are separate types, and
' most of them widen the code lists with members such as Unknown, Other or Instrumentation. Each
' added member sits after the shared ones, so the shared members keep the same names, texts and
' integer positions as their counterparts. Members without XmlEnum are matched by their exact
' names.
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Xml.Serialization
Imports WRDB.NWISEXPEDITOR

Namespace CuahsiStoret

    'public enums
    <System.Serializable()>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    Public Enum CensorCodeEnum
        ''' <summary>
        ''' These lower-case names are the XML text as they stand, so changing their case changes
        ''' what the serializer accepts and writes.
        ''' </summary>
        lt
        gt
        nc
        nd
        pnq
    End Enum

    <System.Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    Public Enum QualityControlLevelEnum
        <XmlEnum("Raw data")>
        Rawdata
        <XmlEnum("Quality controlled data")>
        Qualitycontrolleddata
        <XmlEnum("Derived products")>
        Derivedproducts
        <XmlEnum("Interpreted products")>
        Interpretedproducts
        <XmlEnum("Knowledge products")>
        Knowledgeproducts
        ''' <summary>
        ''' With no XmlEnum, Unknown is read and written as the plain text Unknown.
        ''' </summary>
        Unknown
    End Enum

    <System.Serializable()>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    Public Enum SampleMediumEnum
        <XmlEnum("Surface Water")>
        SurfaceWater
        <XmlEnum("Ground Water")>
        GroundWater
        Sediment
        Soil
        Air
        Tissue
        Precipitation
        ''' <summary>
        ''' Unknown, Other, Snow and NotRelevant follow the shared members, so Precipitation stays 6
        ''' as in the other version and Unknown is 7.
        ''' </summary>
        Unknown
        Other
        Snow
        <XmlEnum("Not Relevant")>
        NotRelevant
    End Enum

    <System.Serializable()>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    Public Enum UnitsTypeEnum
        Angle
        Area
        Dimensionless
        Energy
        <XmlEnum("Energy Flux")>
        EnergyFlux
        Flow
        Force
        Frequency
        Length
        Light
        Mass
        Permeability
        Power
        <XmlEnum("Pressure/Stress")>
        PressureStress
        Resolution
        Scale
        Temperature
        Time
        Velocity
        Volume
    End Enum

    <System.Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    Public Enum dataTypeEnum
        Continuous
        Instantaneous
        Cumulative
        Incremental
        Average
        Maximum
        Minimum
        <XmlEnum("Constant Over Interval")>
        ConstantOverInterval
        Categorical
        ''' <summary>
        ''' This text ends in a space, and BestEasySystematicEstimator1 has the same words without
        ''' it. Both spellings in a document therefore deserialize, each to its own member, and
        ''' writing uses whichever member the value holds.
        ''' </summary>
        <XmlEnum("Best Easy Systematic Estimator ")>
        BestEasySystematicEstimator
        Unknown
        Variance
        Median
        Mode
        <XmlEnum("Best Easy Systematic Estimator")>
        BestEasySystematicEstimator1
        <XmlEnum("Standard Deviation")>
        StandardDeviation
        Skewness
        <XmlEnum("Equivalent Mean")>
        EquivalentMean
        Sporadic
        ''' <summary>
        ''' Unknown1 carries the text Unknown, the same text that the plain Unknown member above
        ''' gets from its name.
        ''' </summary>
        <XmlEnum("Unknown")>
        Unknown1
    End Enum

    <System.Serializable()>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    Public Enum generalCategoryEnum
        <XmlEnum("Water Quality")>
        WaterQuality
        Climate
        Hydrology
        Geology
        Biota
        Unknown
        Instrumentation
    End Enum

    <System.Serializable()>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    Public Enum sampleTypeEnum
        ''' <summary>
        ''' Only Grab, Unknown and NoSample are whole words here. The two-letter codes are used as
        ''' the XML text exactly as written.
        ''' </summary>
        FD
        FF
        FL
        LF
        GW
        PB
        PD
        PE
        PI
        PW
        RE
        SE
        SR
        SS
        SW
        TE
        TI
        TW
        VE
        VI
        VW
        Grab
        Unknown
        <XmlEnum("No Sample")>
        NoSample
    End Enum

    <System.Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    Public Enum valueTypeEnum
        <XmlEnum("Field Observation")>
        FieldObservation
        Sample
        <XmlEnum("Model Simulation Result")>
        ModelSimulationResult
        <XmlEnum("Derived Value")>
        DerivedValue
        Unknown
    End Enum

End Namespace
