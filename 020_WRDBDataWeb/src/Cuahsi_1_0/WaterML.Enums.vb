Imports System.Web.Services
Imports System.Web.Services.Protocols

Imports System.Web

Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace Cuahsi_1_0

#Region "Enumerations"

''' <remarks/>
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")>
Public Enum UnitsTypeEnum

    ''' <remarks/>
    Angle

    ''' <remarks/>
    Area

    ''' <remarks/>
    Dimensionless

    ''' <remarks/>
    Energy

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Energy Flux")>
    EnergyFlux

    ''' <remarks/>
    Flow

    ''' <remarks/>
    Force

    ''' <remarks/>
    Frequency

    ''' <remarks/>
    Length

    ''' <remarks/>
    Light

    ''' <remarks/>
    Mass

    ''' <remarks/>
    Permeability

    ''' <remarks/>
    Power

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Pressure/Stress")>
    PressureStress

    ''' <remarks/>
    Resolution

    ''' <remarks/>
    Scale

    ''' <remarks/>
    Temperature

    ''' <remarks/>
    Time

    ''' <remarks/>
    Velocity

    ''' <remarks/>
    Volume
End Enum


''' <remarks/>
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")>
Public Enum SampleMediumEnum

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Surface Water")>
    SurfaceWater

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Ground Water")>
    GroundWater

    ''' <remarks/>
    Sediment

    ''' <remarks/>
    Soil

    ''' <remarks/>
    Air

    ''' <remarks/>
    Tissue

    ''' <remarks/>
    Precipitation

    ''' <remarks/>
    Unknown

    ''' <remarks/>
    Other

    ''' <remarks/>
    Snow

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Not Relevant")>
    NotRelevant
End Enum

''' <remarks/>
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")>
Public Enum dataTypeEnum

    ''' <remarks/>
    Continuous

    ''' <remarks/>
    Instantaneous

    ''' <remarks/>
    Cumulative

    ''' <remarks/>
    Incremental

    ''' <remarks/>
    Average

    ''' <remarks/>
    Maximum

    ''' <remarks/>
    Minimum

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Constant Over Interval")>
    ConstantOverInterval

    ''' <remarks/>
    Categorical

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Best Easy Systematic Estimator ")>
    BestEasySystematicEstimator

    ''' <remarks/>
    Unknown

    ''' <remarks/>
    Variance

    ''' <remarks/>
    Median

    ''' <remarks/>
    Mode

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Best Easy Systematic Estimator")>
    BestEasySystematicEstimator1

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Standard Deviation")>
    StandardDeviation

    ''' <remarks/>
    Skewness

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Equivalent Mean")>
    EquivalentMean

    ''' <remarks/>
    Sporadic

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Unknown")>
    Unknown1
End Enum

''' <remarks/>
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")>
Public Enum generalCategoryEnum

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Water Quality")>
    WaterQuality

    ''' <remarks/>
    Climate

    ''' <remarks/>
    Hydrology

    ''' <remarks/>
    Geology

    ''' <remarks/>
    Biota

    ''' <remarks/>
    Unknown

    ''' <remarks/>
    Instrumentation
End Enum

''' <remarks/>
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")>
Public Enum sampleTypeEnum

    ''' <remarks/>
    FD

    ''' <remarks/>
    FF

    ''' <remarks/>
    FL

    ''' <remarks/>
    LF

    ''' <remarks/>
    GW

    ''' <remarks/>
    PB

    ''' <remarks/>
    PD

    ''' <remarks/>
    PE

    ''' <remarks/>
    PI

    ''' <remarks/>
    PW

    ''' <remarks/>
    RE

    ''' <remarks/>
    SE

    ''' <remarks/>
    SR

    ''' <remarks/>
    SS

    ''' <remarks/>
    SW

    ''' <remarks/>
    TE

    ''' <remarks/>
    TI

    ''' <remarks/>
    TW

    ''' <remarks/>
    VE

    ''' <remarks/>
    VI

    ''' <remarks/>
    VW

    ''' <remarks/>
    Grab

    ''' <remarks/>
    Unknown

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("No Sample")>
    NoSample
End Enum

''' <remarks/>
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")>
Public Enum valueTypeEnum

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Field Observation")>
    FieldObservation

    ''' <remarks/>
    Sample

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Model Simulation Result")>
    ModelSimulationResult

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Derived Value")>
    DerivedValue

    ''' <remarks/>
    Unknown
End Enum

''' <remarks/>
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")>
Public Enum CensorCodeEnum

    ''' <remarks/>
    lt

    ''' <remarks/>
    gt

    ''' <remarks/>
    nc

    ''' <remarks/>
    nd

    ''' <remarks/>
    pnq
End Enum

''' <remarks/>
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")>
Public Enum QualityControlLevelEnum

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Raw data")>
    Rawdata

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Quality controlled data")>
    Qualitycontrolleddata

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Derived products")>
    Derivedproducts

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Interpreted products")>
    Interpretedproducts

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("Knowledge products")>
    Knowledgeproducts

    ''' <remarks/>
    Unknown
End Enum

#End Region

#Region "Delegates"

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetSiteInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteInfoCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetSiteInfoObjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteInfoObjectCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetSitesCompletedEventHandler(ByVal sender As Object, ByVal e As GetSitesCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetSitesXmlCompletedEventHandler(ByVal sender As Object, ByVal e As GetSitesXmlCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetValuesCompletedEventHandler(ByVal sender As Object, ByVal e As GetValuesCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetValuesObjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetValuesObjectCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetVariableInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetVariableInfoCompletedEventArgs)

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
Public Delegate Sub GetVariableInfoObjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetVariableInfoObjectCompletedEventArgs)

#End Region

End Namespace
