' Data types of this namespace's generated client that its callers use and no file held.

Imports System.Xml.Serialization

Namespace NwisDv

    ''' <summary>
    ''' Holds the XML shapes a water-data web service client exchanges: request wrappers for daily
    ''' and instantaneous queries, reply wrappers that carry a time-series response, holders for
    ''' fault messages, and a tree of series metadata. A TimeSeriesType links a source, a variable
    ''' and a set of values. The source is declared as the empty SourceInfoType but arrives as a
    ''' SiteInfoType or a DataSetInfoType. Locations are declared the same way and arrive as a
    ''' LatLonPointType or a LatLonBoxType. None of these types runs logic of its own: XmlSerializer
    ''' reads their attributes to map each property or field to an element, an attribute or element
    ''' text, and each enum member to fixed text. Optional value-typed members are paired with an
    ''' ignored Boolean Specified flag, which decides whether the value is written and records
    ''' whether it was read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimeSeriesType
        
        ''' <summary>
        ''' Declared as the base type, but at run time it holds whichever subclass the XML named
        ''' through the XmlInclude list on SourceInfoType. Callers must test for SiteInfoType or
        ''' DataSetInfoType before they can reach any site or data-set detail.
        ''' </summary>
        Private sourceInfoField As SourceInfoType
        
        Private variableField As VariableInfoType
        
        Private valuesField As TsValuesSingleVariableType
        
        ''' <summary>
        ''' Written as an attribute of the series element rather than as a child element, because
        ''' its property carries XmlAttribute. A value of Nothing leaves the attribute out.
        ''' </summary>
        Private nameField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Properties with no serialization attribute become child elements named after the
        ''' property. So sourceInfo, variable and values are child elements, while name below is an
        ''' attribute.
        ''' </summary>
        Public Property sourceInfo() As SourceInfoType
            Get
                Return Me.sourceInfoField
            End Get
            Set
                Me.sourceInfoField = value
            End Set
        End Property
        
        Public Property variable() As VariableInfoType
            Get
                Return Me.variableField
            End Get
            Set
                Me.variableField = value
            End Set
        End Property
        
        Public Property values() As TsValuesSingleVariableType
            Get
                Return Me.valuesField
            End Get
            Set
                Me.valuesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Members without XmlEnum are written and read as their own identifiers, so renaming a member
    ''' changes the XML text it accepts. Their numeric values follow declaration order, from lt = 0
    ''' to pnq = 4. Reading text that matches no member makes XmlSerializer throw
    ''' InvalidOperationException. Serializable matters only to runtime formatters; the XML mapping
    ''' comes from XmlType and the member names.
    ''' </summary>
    <System.Serializable()>
    <XmlType([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")>
    Public Enum CensorCodeEnum
        lt
        gt
        nc
        nd
        pnq
    End Enum

    ''' <summary>
    ''' Members with XmlEnum are matched against that exact text, spaces and case included.
    ''' ConstantOverInterval therefore appears in XML as "Constant Over Interval", and a reply
    ''' sending "constant over interval" fails to read.
    ''' </summary>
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
        ''' This text ends with a space, unlike the text on BestEasySystematicEstimator1. Each
        ''' spelling therefore reads into its own member and is written back with the same spelling,
        ''' so the two members cannot be merged without changing the XML produced.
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
        <XmlEnum("Unknown")>
        Unknown1
    End Enum

    ''' <summary>
    ''' Only WaterQuality needs XmlEnum, because its text contains a space. The identifiers of the
    ''' other members already equal their XML text.
    ''' </summary>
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

    ''' <summary>
    ''' The XML text is in sentence case with spaces, such as "Raw data". A reply sending "Raw Data"
    ''' therefore does not match Rawdata and makes the read fail.
    ''' </summary>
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
        Unknown
    End Enum

    ''' <summary>
    ''' As in the other enums, the numeric value is the member's position: SurfaceWater is 0 and
    ''' NotRelevant is 10. Code that stores the number instead of the XML text depends on this order
    ''' staying as it is.
    ''' </summary>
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
        Unknown
        Other
        Snow
        <XmlEnum("Not Relevant")>
        NotRelevant
    End Enum

    ''' <summary>
    ''' "Pressure/Stress" cannot be an identifier, so PressureStress carries the slash form through
    ''' XmlEnum, and EnergyFlux likewise maps to "Energy Flux". Every other member is written as its
    ''' own name.
    ''' </summary>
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

    ''' <summary>
    ''' Sample and Unknown use their identifiers as their text. The other three members map to
    ''' spaced phrases, such as "Field Observation" for FieldObservation.
    ''' </summary>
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

    ''' <summary>
    ''' Has no members of its own; all content lives on the two subclasses. The XmlInclude
    ''' attributes register DataSetInfoType and SiteInfoType, so a property typed as this class can
    ''' be written and read with an xsi:type naming either subclass. Without them, writing a
    ''' subclass instance through such a property makes XmlSerializer throw.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataSetInfoType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SiteInfoType))>  _
    Public Class SourceInfoType
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class

    ''' <summary>
    ''' Describes a data set rather than a single site: an identifier, a description, time-zone
    ''' details, notes and a location that may be a point or a box.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class DataSetInfoType
        Inherits SourceInfoType
        
        Private dataSetIdentifierField As String
        
        Private timeZoneInfoField As timeZoneInfo
        
        Private dataSetDescriptionField As String
        
        ''' <summary>
        ''' Written as repeated sibling note elements with no wrapping element, as the XmlElement on
        ''' its property sets. Nothing or an empty array writes no note elements.
        ''' </summary>
        Private noteField() As NoteType
        
        ''' <summary>
        ''' Typed as GeogLocationType, whose XmlInclude list lets it hold a LatLonPointType or a
        ''' LatLonBoxType. Check the runtime type before reading coordinates.
        ''' </summary>
        Private dataSetLocationField As GeogLocationType
        
        ''' <summary>
        ''' Typed Object, so the serializer treats this element as any type. Readers must test the
        ''' runtime type before using it, and a value being written must be of a type the serializer
        ''' can handle.
        ''' </summary>
        Private extensionField As Object
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property dataSetIdentifier() As String
            Get
                Return Me.dataSetIdentifierField
            End Get
            Set
                Me.dataSetIdentifierField = value
            End Set
        End Property
        
        Public Property timeZoneInfo() As timeZoneInfo
            Get
                Return Me.timeZoneInfoField
            End Get
            Set
                Me.timeZoneInfoField = value
            End Set
        End Property
        
        Public Property dataSetDescription() As String
            Get
                Return Me.dataSetDescriptionField
            End Get
            Set
                Me.dataSetDescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("note")>  _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
        Public Property dataSetLocation() As GeogLocationType
            Get
                Return Me.dataSetLocationField
            End Get
            Set
                Me.dataSetLocationField = value
            End Set
        End Property
        
        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes a single site. It can list several codes for the same site, with each code
    ''' carrying its own network and agency attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoType
        Inherits SourceInfoType
        
        Private siteNameField As String
        
        ''' <summary>
        ''' An array because a site may be identified under more than one network. Each item becomes
        ''' its own siteCode element.
        ''' </summary>
        Private siteCodeField() As SiteInfoTypeSiteCode
        
        Private timeZoneInfoField As timeZoneInfo
        
        Private geoLocationField As SiteInfoTypeGeoLocation
        
        ''' <summary>
        ''' A Double defaults to 0, which could also be a real elevation. Whether this value is
        ''' written therefore depends on elevation_mFieldSpecified, not on the value itself.
        ''' </summary>
        Private elevation_mField As Double
        
        ''' <summary>
        ''' Must be set True along with elevation_m for the elevation to be written. After a read it
        ''' is True only when the element was present, so False means no elevation was sent.
        ''' </summary>
        Private elevation_mFieldSpecified As Boolean
        
        Private verticalDatumField As String
        
        Private noteField() As NoteType
        
        Private extensionField As Object
        
        Private altnameField As String
        
        Private oidField As String
        
        Private metadataDateTimeField As Date
        
        Private metadataDateTimeFieldSpecified As Boolean
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property siteName() As String
            Get
                Return Me.siteNameField
            End Get
            Set
                Me.siteNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("siteCode")>  _
        Public Property siteCode() As SiteInfoTypeSiteCode()
            Get
                Return Me.siteCodeField
            End Get
            Set
                Me.siteCodeField = value
            End Set
        End Property
        
        Public Property timeZoneInfo() As timeZoneInfo
            Get
                Return Me.timeZoneInfoField
            End Get
            Set
                Me.timeZoneInfoField = value
            End Set
        End Property
        
        Public Property geoLocation() As SiteInfoTypeGeoLocation
            Get
                Return Me.geoLocationField
            End Get
            Set
                Me.geoLocationField = value
            End Set
        End Property
        
        Public Property elevation_m() As Double
            Get
                Return Me.elevation_mField
            End Get
            Set
                Me.elevation_mField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. XmlSerializer pairs it with elevation_m
        ''' through the Specified suffix of its name, so renaming either property breaks the
        ''' pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property elevation_mSpecified() As Boolean
            Get
                Return Me.elevation_mFieldSpecified
            End Get
            Set
                Me.elevation_mFieldSpecified = value
            End Set
        End Property
        
        Public Property verticalDatum() As String
            Get
                Return Me.verticalDatumField
            End Get
            Set
                Me.verticalDatumField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Repeated note elements with no wrapper, read and written in the same way as the notes on
        ''' DataSetInfoType.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("note")>  _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property
        
        Public Property altname() As String
            Get
                Return Me.altnameField
            End Get
            Set
                Me.altnameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The normalizedString DataType gives the schema type of the attribute. The value itself
        ''' is held as a plain String.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set
                Me.oidField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an xs:dateTime attribute only when metadataDateTimeSpecified is True. A Date
        ''' left at its default would otherwise look the same as a value that was never sent.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property metadataDateTime() As Date
            Get
                Return Me.metadataDateTimeField
            End Get
            Set
                Me.metadataDateTimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set
                Me.metadataDateTimeFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Base of the point and box shapes. Its XmlInclude list lets a property typed as this class
    ''' carry either subclass, while the class itself carries only the coordinate reference in srs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonBoxType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonPointType))>  _
    Public Class GeogLocationType
        
        Private srsField As String
        
        ''' <summary>
        ''' Setting srs here means an object built in code holds "EPSG:4326" instead of Nothing. An
        ''' object read from XML that lacks the srs attribute holds the same value.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.srsField = "EPSG:4326"
        End Sub
        
        ''' <summary>
        ''' DefaultValue matches the value set in the constructor, so XmlSerializer leaves the
        ''' attribute out whenever srs equals "EPSG:4326". Reading such XML back leaves the
        ''' constructor's value in place, so the round trip keeps it. Changing one of the two values
        ''' without the other makes readers see a different srs from the one writers meant.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("EPSG:4326")>  _
        Public Property srs() As String
            Get
                Return Me.srsField
            End Get
            Set
                Me.srsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A free-text note whose body is element text, while type, href, title and show are attributes
    ''' on the same element. DebuggerStepThrough makes the debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class NoteType
        
        Private typeField As String
        
        Private hrefField As String
        
        Private titleField As String
        
        Private showField As String
        
        Private valueField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property href() As String
            Get
                Return Me.hrefField
            End Get
            Set
                Me.hrefField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property show() As String
            Get
                Return Me.showField
            End Get
            Set
                Me.showField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlText puts this string inside the element as its content. XmlSerializer allows only
        ''' one XmlText member per class.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A nested element of a site that may hold one geographic location and any number of local
    ''' projected coordinates. AnonymousType marks a type that the schema declares inline in its
    ''' parent element, so it has no schema type name of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoTypeGeoLocation
        
        ''' <summary>
        ''' Typed as the base class, so at run time it may hold a point or a box.
        ''' </summary>
        Private geogLocationField As GeogLocationType
        
        Private localSiteXYField() As SiteInfoTypeGeoLocationLocalSiteXY
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property geogLocation() As GeogLocationType
            Get
                Return Me.geogLocationField
            End Get
            Set
                Me.geogLocationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each item becomes a separate localSiteXY element under the geoLocation element, with no
        ''' wrapping element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("localSiteXY")>  _
        Public Property localSiteXY() As SiteInfoTypeGeoLocationLocalSiteXY()
            Get
                Return Me.localSiteXYField
            End Get
            Set
                Me.localSiteXYField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A single site code. The code itself is element text, and network, siteID, agencyCode and
    ''' agencyName are attributes, so all five travel in one siteCode element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoTypeSiteCode
        
        Private defaultIdField As Boolean
        
        ''' <summary>
        ''' A Boolean defaults to False, so this flag is what tells an explicit defaultId of False
        ''' apart from an absent attribute.
        ''' </summary>
        Private defaultIdFieldSpecified As Boolean
        
        Private networkField As String
        
        Private siteIDField As String
        
        Private agencyCodeField As String
        
        Private agencyNameField As String
        
        Private valueField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property defaultId() As Boolean
            Get
                Return Me.defaultIdField
            End Get
            Set
                Me.defaultIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' defaultId is written only when this flag is True. After a read, the flag shows whether
        ''' the attribute was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property defaultIdSpecified() As Boolean
            Get
                Return Me.defaultIdFieldSpecified
            End Get
            Set
                Me.defaultIdFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property siteID() As String
            Get
                Return Me.siteIDField
            End Get
            Set
                Me.siteIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property agencyCode() As String
            Get
                Return Me.agencyCodeField
            End Get
            Set
                Me.agencyCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property agencyName() As String
            Get
                Return Me.agencyNameField
            End Get
            Set
                Me.agencyNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The site code is the text content of the siteCode element. The other members of this
        ''' class are attributes, which is what lets this one member be text.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A bounding box given as four separate Double elements. With no Specified flags, all four are
    ''' always written, and a side that was never set is written as 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class LatLonBoxType
        Inherits GeogLocationType
        
        Private southField As Double
        
        Private westField As Double
        
        Private northField As Double
        
        Private eastField As Double
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property south() As Double
            Get
                Return Me.southField
            End Get
            Set
                Me.southField = value
            End Set
        End Property
        
        Public Property west() As Double
            Get
                Return Me.westField
            End Get
            Set
                Me.westField = value
            End Set
        End Property
        
        Public Property north() As Double
            Get
                Return Me.northField
            End Get
            Set
                Me.northField = value
            End Set
        End Property
        
        Public Property east() As Double
            Get
                Return Me.eastField
            End Get
            Set
                Me.eastField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A single coordinate pair. Both values are always written, so a point that was never set
    ''' serializes as latitude 0 and longitude 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class LatLonPointType
        Inherits GeogLocationType
        
        Private latitudeField As Double
        
        Private longitudeField As Double
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property latitude() As Double
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        Public Property longitude() As Double
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Coordinates in a local projection named by projectionInformation. X and Y are always
    ''' written; Z is written only when ZSpecified is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoTypeGeoLocationLocalSiteXY
        
        Private xField As Double
        
        Private yField As Double
        
        Private zField As Double
        
        ''' <summary>
        ''' Lets a missing Z be told apart from a Z of 0. Set it True whenever Z carries a real
        ''' value, or the value will not be written.
        ''' </summary>
        Private zFieldSpecified As Boolean
        
        Private noteField() As NoteType
        
        Private projectionInformationField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property X() As Double
            Get
                Return Me.xField
            End Get
            Set
                Me.xField = value
            End Set
        End Property
        
        Public Property Y() As Double
            Get
                Return Me.yField
            End Get
            Set
                Me.yField = value
            End Set
        End Property
        
        Public Property Z() As Double
            Get
                Return Me.zField
            End Get
            Set
                Me.zField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ZSpecified() As Boolean
            Get
                Return Me.zFieldSpecified
            End Get
            Set
                Me.zFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Repeated note elements with no wrapper, as on the site and data-set types.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("note")>  _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A free-text attribute that is not parsed or checked against X, Y or Z.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property projectionInformation() As String
            Get
                Return Me.projectionInformationField
            End Get
            Set
                Me.projectionInformationField = value
            End Set
        End Property
    End Class

    ''' <summary>A note of the query information: its title and text.</summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class note

        ''' <summary>
        ''' Public fields serialize in the same way as properties: title becomes an attribute and
        ''' Value becomes the element text.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> Public title As String
        <System.Xml.Serialization.XmlTextAttribute()> Public Value As String
    End Class

    ''' <summary>The getDV request: daily values of one site, parameter and statistic between two dates.</summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nwis.usgs.gov/")>  _
    Public Class getDV

        ''' <summary>
        ''' Unqualified form writes this and the other request elements with no namespace, while the
        ''' request wrapper itself sits in the service namespace set by XmlType.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public siteNum As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public parameterCode As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public statisticCode As String
        ''' <summary>
        ''' The dates are passed through unchanged as strings, so whatever format the caller puts
        ''' here is exactly what the service receives.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public startDate As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public endDate As String
        ''' <summary>
        ''' A value of Nothing leaves this element out of the request, because XmlElement is not
        ''' marked nullable.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public agencyCode As String
    End Class

    ''' <summary>The getDV reply.</summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nwis.usgs.gov/")>  _
    Public Class getDVResponse

        ''' <summary>
        ''' The reply element sits in the series namespace set by its Namespace argument, not in the
        ''' service namespace of the wrapper. A reply element in any other namespace will not bind
        ''' to this field.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("timeSeriesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> Public timeSeriesResponse As TimeSeriesResponseType
    End Class

    ''' <summary>The getIDA request: instantaneous values of one site between two dates.</summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nwis.usgs.gov/")>  _
    Public Class getIDA

        ''' <summary>
        ''' Uses the same unqualified element form as getDV, but has no parameter, statistic or
        ''' agency elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public siteNum As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public startDate As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public endDate As String
    End Class

    ''' <summary>The getIDA reply.</summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nwis.usgs.gov/")>  _
    Public Class getIDAResponse

        ''' <summary>
        ''' Has the same reply shape as getDVResponse, so code that reads a series can handle both
        ''' replies the same way.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("timeSeriesResponse", [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> Public timeSeriesResponse As TimeSeriesResponseType
    End Class

    ''' <summary>The fault the service sends when it fails.</summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nwis.usgs.gov/")>  _
    Public Class ServerException

        ''' <summary>
        ''' A plain data holder that does not derive from Exception, so it cannot itself be thrown
        ''' or caught.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public message As String
    End Class

    ''' <summary>The fault the service sends when the requested data do not exist.</summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nwis.usgs.gov/")>  _
    Public Class MissingDataException

        ''' <summary>
        ''' Carries the same single message element as ServerException. The two fault types differ
        ''' only in their type names.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public message As String
    End Class

    ''' <summary>
    ''' Time-zone details of a site or data set: a standard zone, a daylight-saving zone and a flag
    ''' saying whether the site uses daylight-saving time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class timeZoneInfo

        Private defaultTimeZoneField As timeZoneInfoDefaultTimeZone

        Private daylightSavingsTimeZoneField As timeZoneInfoDaylightSavingsTimeZone

        Private siteUsesDaylightSavingsTimeField As Boolean

        Public Property defaultTimeZone() As timeZoneInfoDefaultTimeZone
            Get
                Return Me.defaultTimeZoneField
            End Get
            Set(ByVal value As timeZoneInfoDefaultTimeZone)
                Me.defaultTimeZoneField = Value
            End Set
        End Property

        Public Property daylightSavingsTimeZone() As timeZoneInfoDaylightSavingsTimeZone
            Get
                Return Me.daylightSavingsTimeZoneField
            End Get
            Set(ByVal value As timeZoneInfoDaylightSavingsTimeZone)
                Me.daylightSavingsTimeZoneField = Value
            End Set
        End Property

        ''' <summary>
        ''' DefaultValue(False), together with the False set in the constructor, means the attribute
        ''' is written only when it is True. A reply that lacks the attribute reads as False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property siteUsesDaylightSavingsTime() As Boolean
            Get
                Return Me.siteUsesDaylightSavingsTimeField
            End Get
            Set(ByVal value As Boolean)
                Me.siteUsesDaylightSavingsTimeField = Value
            End Set
        End Property

        ''' <summary>
        ''' Sets the flag to False explicitly so that the value in memory matches the DefaultValue
        ''' declared above.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.siteUsesDaylightSavingsTimeField = False
        End Sub
    End Class

    ''' <summary>
    ''' The zone abbreviation and offset are both attributes and both plain strings. The offset is
    ''' never parsed here, so callers must convert it themselves.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class timeZoneInfoDefaultTimeZone

        Private zoneAbbreviationField As String

        Private zoneOffsetField As String

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set(ByVal value As String)
                Me.zoneAbbreviationField = Value
            End Set
        End Property

        ''' <summary>
        ''' Without a DataType, the offset is written as an ordinary string attribute, exactly as it
        ''' was set.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ZoneOffset() As String
            Get
                Return Me.zoneOffsetField
            End Get
            Set(ByVal value As String)
                Me.zoneOffsetField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Has the same shape as timeZoneInfoDefaultTimeZone but is a distinct class, so an instance of
    ''' one cannot be assigned where the other is expected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class timeZoneInfoDaylightSavingsTimeZone

        Private zoneAbbreviationField As String

        Private zoneOffsetField As String

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set(ByVal value As String)
                Me.zoneAbbreviationField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ZoneOffset() As String
            Get
                Return Me.zoneOffsetField
            End Get
            Set(ByVal value As String)
                Me.zoneOffsetField = Value
            End Set
        End Property
    End Class

End Namespace
