' Enumerations for the coded fields of WaterML 1.0 documents, which XmlSerializer uses to turn
' element and attribute text into typed values and back. XmlType places each enum in the WaterML
' namespace. XmlEnum gives the exact text wherever it differs from the member name, such as text
' with spaces or a slash. Every other member is matched by its own name, case included.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Mail
Imports WRDB.Download.CuahsiNwsAsos
Imports WRDB.NWISEXPEDITOR
Imports System.Xml
Imports System.Xml.Serialization

Namespace CuahsiNwsAsos

    <System.Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    Public Enum QualityControlLevelEnum
        ''' <summary>
        ''' The serializer compares this text exactly, so a document that spells the level any other
        ''' way does not map to this member.
        ''' </summary>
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
    End Enum

    <System.Serializable()>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    Public Enum SampleMediumEnum
        <XmlEnum("Surface Water")>
        SurfaceWater
        <XmlEnum("Ground Water")>
        GroundWater
        ''' <summary>
        ''' From here on the members carry no XmlEnum, so their names are the XML text, and renaming
        ''' one changes what is read and written.
        ''' </summary>
        Sediment
        Soil
        Air
        Tissue
        Precipitation
    End Enum

    <System.Serializable()>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    Public Enum UnitsTypeEnum
        ''' <summary>
        ''' Underlying values follow declaration order from zero, so Angle is 0 and Area is 1.
        ''' Inserting a member shifts every later value for any code that casts these to integers.
        ''' </summary>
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
        ''' <summary>
        ''' The slash is part of the XML text, and no identifier can hold it, so the member name
        ''' drops it while the attribute keeps it.
        ''' </summary>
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
    End Enum

    <System.Serializable()>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    Public Enum valueTypeEnum
        <XmlEnum("Field Observation")>
        FieldObservation
        Sample
        <XmlEnum("Model Simulation Result")>
        ModelSimulationResult
        <XmlEnum("Derived Value")>
        DerivedValue
    End Enum

End Namespace
