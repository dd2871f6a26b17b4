' Declares the classes that XmlSerializer maps to and from the XML of a time-series response, in
' which a TimeSeriesResponseType holds query information and one TimeSeriesType, and that series
' holds a source description, a variable description and its values. Each class is a plain holder
' of private fields behind get/set properties. The attributes on each property decide whether it
' becomes a child element, an XML attribute or the element's text, and under which name.
' Polymorphic slots rely on XmlInclude: a SourceInfoType member can hold a SiteInfoType or a
' DataSetInfoType, and a GeogLocationType member can hold a LatLonBoxType or a LatLonPointType.
' Optional value-type members are paired with an XmlIgnore'd flag ending in Specified, which must
' be True for the value to be written and is set to True by the serializer when the value is read.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services

Namespace CuahsiStoret
    
    ''' <summary>
    ''' Describes a laboratory method as five text elements plus an integer id attribute. Each
    ''' string element is written only when it is not Nothing, and it reads back as Nothing when its
    ''' element is absent. No member checks content or length. Serializable also lets
    ''' formatter-based serialization copy the private fields, including the Specified flags, and
    ''' DebuggerStepThrough makes the debugger step over every accessor in the class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class LabMethodType
        
        Private labNameField As String
        
        Private labOrganizationField As String
        
        Private labMethodNameField As String
        
        Private labMethodDescriptionField As String
        
        Private labMethodLinkField As String
        
        ''' <summary>
        ''' Integer cannot be Nothing, so an unset id reads as 0. This field alone cannot tell a
        ''' missing id from a real id of 0, and the paired flag below exists to make that
        ''' distinction.
        ''' </summary>
        Private labMethodIDField As Integer
        
        ''' <summary>
        ''' Backing store for labMethodIDSpecified. The serializer writes the labMethodID attribute
        ''' only while this is True, and it sets this to True when it reads the attribute.
        ''' </summary>
        Private labMethodIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create instances while
        ''' reading. Apart from the base call it sets nothing, so every field starts at Nothing, 0
        ''' or False. DebuggerNonUserCode lets the debugger treat the constructor as non-user code.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property labName() As String
            Get
                Return Me.labNameField
            End Get
            Set
                Me.labNameField = value
            End Set
        End Property
        
        Public Property labOrganization() As String
            Get
                Return Me.labOrganizationField
            End Get
            Set
                Me.labOrganizationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property is spelled with a capital L, and with no XmlElement name the serializer
        ''' uses the property name as the element name. Renaming the property therefore changes
        ''' which element is read and written.
        ''' </summary>
        Public Property LabMethodName() As String
            Get
                Return Me.labMethodNameField
            End Get
            Set
                Me.labMethodNameField = value
            End Set
        End Property
        
        Public Property labMethodDescription() As String
            Get
                Return Me.labMethodDescriptionField
            End Get
            Set
                Me.labMethodDescriptionField = value
            End Set
        End Property
        
        Public Property labMethodLink() As String
            Get
                Return Me.labMethodLinkField
            End Get
            Set
                Me.labMethodLinkField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAttribute puts the id on the element this object is written as, not in a child
        ''' element. For example, labMethodID = 12 with labMethodIDSpecified = True writes
        ''' labMethodID="12". With the flag False nothing is written, and reading that XML back
        ''' gives 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property labMethodID() As Integer
            Get
                Return Me.labMethodIDField
            End Get
            Set
                Me.labMethodIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with labMethodID
        ''' by name (the member name plus Specified), so the two names must always be changed
        ''' together.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property labMethodIDSpecified() As Boolean
            Get
                Return Me.labMethodIDFieldSpecified
            End Get
            Set
                Me.labMethodIDFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one sample: a lab sample code, the kind of sample, the lab method used and an
    ''' optional integer id attribute. SampleType1 is an enum element with no Specified flag, so it
    ''' is always written, and it holds the enum's zero value when never assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SampleType
        
        Private labSampleCodeField As String
        
        Private sampleType1Field As sampleTypeEnum
        
        ''' <summary>
        ''' Holds a LabMethodType reference. When it is Nothing, no LabMethod element is written,
        ''' and an absent element reads back as Nothing.
        ''' </summary>
        Private labMethodField As LabMethodType
        
        Private sampleIDField As Integer
        
        Private sampleIDFieldSpecified As Boolean
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property labSampleCode() As String
            Get
                Return Me.labSampleCodeField
            End Get
            Set
                Me.labSampleCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement fixes the element name as SampleType while the property is called
        ''' SampleType1. Renaming the property therefore leaves the XML unchanged, but changing this
        ''' string does not.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("SampleType")>  _
        Public Property SampleType1() As sampleTypeEnum
            Get
                Return Me.sampleType1Field
            End Get
            Set
                Me.sampleType1Field = value
            End Set
        End Property
        
        Public Property LabMethod() As LabMethodType
            Get
                Return Me.labMethodField
            End Get
            Set
                Me.labMethodField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Works like labMethodID. For example, sampleID = 0 with sampleIDSpecified = True writes
        ''' sampleID="0". That differs in the XML from leaving the flag False, where no attribute is
        ''' written at all.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sampleID() As Integer
            Get
                Return Me.sampleIDField
            End Get
            Set
                Me.sampleIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must keep the sampleID-plus-Specified name so the serializer links it to sampleID.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleIDSpecified() As Boolean
            Get
                Return Me.sampleIDFieldSpecified
            End Get
            Set
                Me.sampleIDFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The outermost object of the time-series graph in this namespace: a query description and one
    ''' time series. Both are references and start as Nothing, and an absent element reads back as
    ''' Nothing. Code reading a response must therefore allow either one to be missing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimeSeriesResponseType
        
        Private queryInfoField As QueryInfoType
        
        Private timeSeriesField As TimeSeriesType
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set
                Me.queryInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A single TimeSeriesType, not an array, so one response object carries exactly one
        ''' series.
        ''' </summary>
        Public Property timeSeries() As TimeSeriesType
            Get
                Return Me.timeSeriesField
            End Get
            Set
                Me.timeSeriesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups three parts of a series, each a child element: where the data came from (sourceInfo),
    ''' what was measured (variable) and the values. An optional name is written as an attribute.
    ''' Every member is a reference, so any part may be Nothing, and a part that is Nothing is
    ''' simply left out of the written XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimeSeriesType
        
        Private sourceInfoField As SourceInfoType
        
        Private variableField As VariableInfoType
        
        Private valuesField As TsValuesSingleVariableType
        
        Private nameField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Declared as the base SourceInfoType, but the value may be a SiteInfoType or a
        ''' DataSetInfoType. A derived instance is still written as a sourceInfo element, with an
        ''' added xsi:type attribute naming the derived class. When reading, that attribute decides
        ''' which class is created, so callers must test the runtime type before casting.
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
        
        ''' <summary>
        ''' An XML attribute with no DataType, so the string is written as given, escaped by the
        ''' writer, and omitted when Nothing.
        ''' </summary>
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
    ''' An empty base class that serves as the declared type of TimeSeriesType.sourceInfo. The two
    ''' XmlInclude attributes register its subclasses with the serializer. Without a registration,
    ''' writing a derived instance through this type makes the serializer throw because the type was
    ''' not expected. Any new subclass needs its own XmlInclude here.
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
    ''' A source description for a data set: an identifier, a time zone, a description, any number
    ''' of notes, a location and an open-ended extension. Every member is a reference, so each is
    ''' optional on both read and write. It reaches the XML as a sourceInfo element tagged with an
    ''' xsi:type naming this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class DataSetInfoType
        Inherits SourceInfoType
        
        Private dataSetIdentifierField As String
        
        ''' <summary>
        ''' This type resolves to the timeZoneInfo class in this namespace, not to
        ''' System.TimeZoneInfo. VB names are case-insensitive, and the enclosing namespace is
        ''' searched before the namespaces brought in by Imports.
        ''' </summary>
        Private timeZoneInfoField As timeZoneInfo
        
        Private dataSetDescriptionField As String
        
        Private noteField() As NoteType
        
        Private dataSetLocationField As GeogLocationType
        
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
        
        ''' <summary>
        ''' XmlElement on an array writes each NoteType as its own note element directly inside this
        ''' element, with no wrapping element. Writing Nothing or an empty array produces no note
        ''' elements, and every note element found while reading is collected into this array.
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
        ''' Declared as GeogLocationType, so it may hold that class, a LatLonBoxType or a
        ''' LatLonPointType. In the XML these are told apart by the xsi:type attribute, which works
        ''' only because of the XmlInclude attributes on GeogLocationType.
        ''' </summary>
        Public Property dataSetLocation() As GeogLocationType
            Get
                Return Me.dataSetLocationField
            End Get
            Set
                Me.dataSetLocationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Typed as Object, so the serializer chooses a representation for each value. A primitive
        ''' value is written with an xsi:type naming its type, and a value of a type the serializer
        ''' does not know makes writing fail. Content read without a recognised xsi:type comes back
        ''' as an array of XmlNode rather than as a typed object.
        ''' </summary>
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
    ''' A time-zone block used by both DataSetInfoType and SiteInfoType: a standard zone, an
    ''' optional daylight-saving zone and a flag attribute. AnonymousType:=True maps an element
    ''' whose schema type is declared inline, so no named type is expected for it in the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class timeZoneInfo
        
        Private defaultTimeZoneField As timeZoneInfoDefaultTimeZone
        
        Private daylightSavingsTimeZoneField As timeZoneInfoDaylightSavingsTimeZone
        
        Private siteUsesDaylightSavingsTimeField As Boolean
        
        ''' <summary>
        ''' One of the few constructors here that set a field. It assigns False to match the
        ''' DefaultValue(false) on siteUsesDaylightSavingsTime, so objects built in code and objects
        ''' read from XML without the attribute start in the same state. Unlike most constructors in
        ''' this namespace, it has no DebuggerNonUserCode marking.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.siteUsesDaylightSavingsTimeField = false
        End Sub
        
        Public Property defaultTimeZone() As timeZoneInfoDefaultTimeZone
            Get
                Return Me.defaultTimeZoneField
            End Get
            Set
                Me.defaultTimeZoneField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A reference that may be Nothing even while siteUsesDaylightSavingsTime is True. Nothing
        ''' in this class ties the flag to the presence of this zone, so callers must check both.
        ''' </summary>
        Public Property daylightSavingsTimeZone() As timeZoneInfoDaylightSavingsTimeZone
            Get
                Return Me.daylightSavingsTimeZoneField
            End Get
            Set
                Me.daylightSavingsTimeZoneField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DefaultValue(false) makes the serializer skip the attribute while the value is False and
        ''' write it only when it is True. For example, True writes
        ''' siteUsesDaylightSavingsTime="true". False writes nothing, and reading that back leaves
        ''' the constructor's False, so both values survive a round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property siteUsesDaylightSavingsTime() As Boolean
            Get
                Return Me.siteUsesDaylightSavingsTimeField
            End Get
            Set
                Me.siteUsesDaylightSavingsTimeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the standard zone as two string attributes. ZoneOffset is not parsed into a number or
    ''' a TimeSpan, so any arithmetic on it needs the caller to parse the text first.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class timeZoneInfoDefaultTimeZone
        
        Private zoneAbbreviationField As String
        
        Private zoneOffsetField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The attribute name takes the capitalised spelling of the property. The normalizedString
        ''' DataType only labels the schema type, and the setter does not strip tabs or line breaks
        ''' from what it stores.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set
                Me.zoneAbbreviationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No DataType is given, so the offset is read and written as whatever text the attribute
        ''' holds, and it is omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ZoneOffset() As String
            Get
                Return Me.zoneOffsetField
            End Get
            Set
                Me.zoneOffsetField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has the same two attributes as timeZoneInfoDefaultTimeZone, but the classes share no base.
    ''' An instance of one cannot be assigned where the other is expected, so code that moves a zone
    ''' between the two slots must copy both strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class timeZoneInfoDaylightSavingsTimeZone
        
        Private zoneAbbreviationField As String
        
        Private zoneOffsetField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Like the default zone, this is stored exactly as assigned; normalizedString affects only
        ''' the declared schema type.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set
                Me.zoneAbbreviationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ZoneOffset() As String
            Get
                Return Me.zoneOffsetField
            End Get
            Set
                Me.zoneOffsetField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A free-text note. Its text is the element content in Value, and four optional string
    ''' attributes sit on the note element. Within this namespace, the note arrays of
    ''' DataSetInfoType, SiteInfoType, SiteInfoTypeGeoLocationLocalSiteXY and VariableInfoType all
    ''' hold this class.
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
        
        ''' <summary>
        ''' type, href, title and show are plain strings with no DataType, and each is written as an
        ''' attribute only when it is not Nothing.
        ''' </summary>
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
        ''' XmlText makes this the note element's character content rather than a child element. For
        ''' example, Value = "gauge moved" with title = "t" writes a note element that carries
        ''' title="t" and the text gauge moved.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside the setter, value names the implicit setter parameter, which hides the
                ' property of the same name. The assignment therefore stores the incoming text
                ' instead of calling the property again.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The base location type, with one string attribute, srs. The class is concrete, so a location
    ''' can be written with srs alone. XmlInclude registers LatLonBoxType and LatLonPointType, which
    ''' lets members declared as this type (dataSetLocation and geogLocation) carry either subclass,
    ''' tagged with xsi:type.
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
        ''' Sets srs to the same string as its DefaultValue, so objects created in code and objects
        ''' read from XML without the attribute both hold "EPSG:4326". Subclass constructors call
        ''' MyBase.New, so they get this value too.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.srsField = "EPSG:4326"
        End Sub
        
        ''' <summary>
        ''' DefaultValue makes the serializer omit srs while it equals "EPSG:4326" and write it
        ''' otherwise. The comparison is exact, so a value differing only in letter case is written
        ''' out. Setting srs to Nothing also writes no attribute, but reading that XML back gives
        ''' "EPSG:4326" rather than Nothing.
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
    ''' A box given by four Double edges, each written as a child element. None of them has a
    ''' Specified flag, so all four are always written (as 0 when never assigned), and a missing
    ''' element reads as 0. Nothing checks that south is below north or that any edge lies within a
    ''' range.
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
        
        ''' <summary>
        ''' MyBase.New runs the GeogLocationType constructor, which sets srs; that is the only state
        ''' this constructor establishes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Numbers are written in the serializer's culture-independent format, so 35.5 appears as
        ''' 35.5 whatever the machine's regional settings.
        ''' </summary>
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
    ''' A single point given as latitude and longitude Doubles, under the inherited srs attribute.
    ''' Both are always written, so a point that was never assigned is written as 0 and 0. That XML
    ''' cannot be told apart from a real point at those values.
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
        
        ''' <summary>
        ''' There is no range check. Any Double is stored and written, including NaN and the
        ''' infinities, which appear in the XML as NaN, INF and -INF.
        ''' </summary>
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
    ''' A source description for one site: a name, site codes, a time zone, a location, an optional
    ''' elevation, a vertical datum, notes, an extension, an alternate name, and two attributes (oid
    ''' and a metadata timestamp). As a registered subclass of SourceInfoType, it reaches the XML as
    ''' a sourceInfo element whose xsi:type names this class.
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
        ''' Holds any number of codes for the same site. Position in the array carries no meaning of
        ''' its own; defaultId on each entry is the only per-code marker.
        ''' </summary>
        Private siteCodeField() As SiteInfoTypeSiteCode
        
        Private timeZoneInfoField As timeZoneInfo
        
        Private geoLocationField As SiteInfoTypeGeoLocation
        
        Private elevation_mField As Double
        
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
        
        ''' <summary>
        ''' Each array entry becomes its own siteCode element directly inside the site element, with
        ''' no wrapper. A Nothing or empty array writes none.
        ''' </summary>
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
        
        ''' <summary>
        ''' Holds a SiteInfoTypeGeoLocation, which can carry both a geographic location and local XY
        ''' positions. When this is Nothing, no location of any kind is written for the site.
        ''' </summary>
        Public Property geoLocation() As SiteInfoTypeGeoLocation
            Get
                Return Me.geoLocationField
            End Get
            Set
                Me.geoLocationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Double element paired with elevation_mSpecified. For example, a site at elevation 0
        ''' must set elevation_m = 0 and elevation_mSpecified = True to write the element with 0.
        ''' Leaving the flag False omits the element, and reading XML without it gives 0 with the
        ''' flag False.
        ''' </summary>
        Public Property elevation_m() As Double
            Get
                Return Me.elevation_mField
            End Get
            Set
                Me.elevation_mField = value
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Written as a child element, unlike oid, which is an attribute. It is omitted when
        ''' Nothing.
        ''' </summary>
        Public Property altname() As String
            Get
                Return Me.altnameField
            End Get
            Set
                Me.altnameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An attribute declared as normalizedString. The value is stored exactly as assigned and
        ''' omitted when Nothing.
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
        ''' Date cannot be Nothing, so an unset timestamp still holds the default Date. The
        ''' attribute is written, in the serializer's date-time text form, only while
        ''' metadataDateTimeSpecified is True, and reading it sets that flag.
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
    ''' One code for the site. The code text is the element content in Value, while network, siteID,
    ''' agencyCode and agencyName are string attributes, each written only when not Nothing. An
    ''' optional Boolean defaultId is written only when its flag is set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoTypeSiteCode
        
        Private defaultIdField As Boolean
        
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
        
        ''' <summary>
        ''' For example, defaultId = False with defaultIdSpecified = True writes defaultId="false".
        ''' That differs in the XML from leaving the flag False, where the attribute is absent
        ''' entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property defaultId() As Boolean
            Get
                Return Me.defaultIdField
            End Get
            Set
                Me.defaultIdField = value
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Kept as a String, so leading zeros and non-numeric characters survive a round trip
        ''' unchanged.
        ''' </summary>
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
        ''' The text of the siteCode element. It is independent of the siteID attribute, and nothing
        ''' in this class keeps the two consistent.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' As in NoteType, the setter's value parameter hides the property of the same
                ' name, so this stores the incoming text.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a site's location in two forms: one geographic location (GeogLocationType or either
    ''' subclass) and any number of local XY positions. Both, either or neither may be set, and
    ''' nothing here requires them to agree.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoTypeGeoLocation
        
        Private geogLocationField As GeogLocationType
        
        Private localSiteXYField() As SiteInfoTypeGeoLocationLocalSiteXY
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Declared as the base type. A LatLonPointType stored here is written as a geogLocation
        ''' element with xsi:type naming that class, and reading such an element creates a
        ''' LatLonPointType. Callers must test the runtime type before reading latitude, longitude
        ''' or box edges.
        ''' </summary>
        Public Property geogLocation() As GeogLocationType
            Get
                Return Me.geogLocationField
            End Get
            Set
                Me.geogLocationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as one localSiteXY element per array entry, with no wrapper element.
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
    ''' A position given by X, Y and an optional Z, each a Double element, along with notes and a
    ''' projectionInformation string attribute.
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
        
        Private zFieldSpecified As Boolean
        
        Private noteField() As NoteType
        
        Private projectionInformationField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The element names keep the capitalised X and Y of the properties. X and Y have no
        ''' Specified flag, so an unset value is written as 0 and an absent element reads as 0.
        ''' </summary>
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
        
        ''' <summary>
        ''' Z is optional. For example, X = 10, Y = 20, Z = 0 with ZSpecified False writes only X
        ''' and Y, while with ZSpecified True it also writes Z as 0.
        ''' </summary>
        Public Property Z() As Double
            Get
                Return Me.zField
            End Get
            Set
                Me.zField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must keep the Z-plus-Specified name so the serializer links it to Z.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ZSpecified() As Boolean
            Get
                Return Me.zFieldSpecified
            End Get
            Set
                Me.zFieldSpecified = value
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
        
        ''' <summary>
        ''' A string attribute with no DataType, stored as given and omitted when Nothing.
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
    
    ''' <summary>
    ''' Describes the measured variable: codes, a name, a description, four enum classifications,
    ''' units, options, notes, related variables, an extension, a NoDataValue, a time support, and
    ''' two attributes. Each of the four enum elements has its own Specified flag. An enum field
    ''' always holds some value, by default the enum's zero value, so the flag is the only record of
    ''' whether the classification was present.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class VariableInfoType
        
        Private variableCodeField() As variableCode
        
        Private variableNameField As String
        
        Private variableDescriptionField As String
        
        Private valueTypeField As valueTypeEnum
        
        Private valueTypeFieldSpecified As Boolean
        
        Private dataTypeField As dataTypeEnum
        
        Private dataTypeFieldSpecified As Boolean
        
        Private generalCategoryField As generalCategoryEnum
        
        Private generalCategoryFieldSpecified As Boolean
        
        Private sampleMediumField As SampleMediumEnum
        
        Private sampleMediumFieldSpecified As Boolean
        
        Private unitsField As units
        
        Private optionsField() As [option]
        
        Private noteField() As NoteType
        
        Private relatedField As VariableInfoTypeRelated
        
        Private extensionField As Object
        
        Private noDataValueField As String
        
        Private timeSupportField As VariableInfoTypeTimeSupport
        
        Private oidField As String
        
        Private metadataDateTimeField As Date
        
        Private metadataDateTimeFieldSpecified As Boolean
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Each code is written as its own variableCode element directly inside this element, with
        ''' no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("variableCode")>  _
        Public Property variableCode() As variableCode()
            Get
                Return Me.variableCodeField
            End Get
            Set
                Me.variableCodeField = value
            End Set
        End Property
        
        Public Property variableName() As String
            Get
                Return Me.variableNameField
            End Get
            Set
                Me.variableNameField = value
            End Set
        End Property
        
        Public Property variableDescription() As String
            Get
                Return Me.variableDescriptionField
            End Get
            Set
                Me.variableDescriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A value assigned here while valueTypeSpecified is False is silently left out when
        ''' writing. After reading XML without a valueType element, this holds the enum's zero value
        ''' and the flag is False, so check the flag before trusting the value. The same rule
        ''' applies to dataType, generalCategory and sampleMedium.
        ''' </summary>
        Public Property valueType() As valueTypeEnum
            Get
                Return Me.valueTypeField
            End Get
            Set
                Me.valueTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property valueTypeSpecified() As Boolean
            Get
                Return Me.valueTypeFieldSpecified
            End Get
            Set
                Me.valueTypeFieldSpecified = value
            End Set
        End Property
        
        Public Property dataType() As dataTypeEnum
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataTypeSpecified() As Boolean
            Get
                Return Me.dataTypeFieldSpecified
            End Get
            Set
                Me.dataTypeFieldSpecified = value
            End Set
        End Property
        
        Public Property generalCategory() As generalCategoryEnum
            Get
                Return Me.generalCategoryField
            End Get
            Set
                Me.generalCategoryField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property generalCategorySpecified() As Boolean
            Get
                Return Me.generalCategoryFieldSpecified
            End Get
            Set
                Me.generalCategoryFieldSpecified = value
            End Set
        End Property
        
        Public Property sampleMedium() As SampleMediumEnum
            Get
                Return Me.sampleMediumField
            End Get
            Set
                Me.sampleMediumField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleMediumSpecified() As Boolean
            Get
                Return Me.sampleMediumFieldSpecified
            End Get
            Set
                Me.sampleMediumFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds a units object whose text content and attributes are described on the units class.
        ''' When it is Nothing, no units element is written.
        ''' </summary>
        Public Property units() As units
            Get
                Return Me.unitsField
            End Get
            Set
                Me.unitsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArrayItem makes this array a single options wrapper element holding one option
        ''' element per entry, unlike the unwrapped note arrays. Nothing writes no options element
        ''' at all, while an empty array writes an empty one. IsNullable:=False means a Nothing
        ''' entry is not written as an xsi:nil option.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("option", IsNullable:=false)>  _
        Public Property options() As [option]()
            Get
                Return Me.optionsField
            End Get
            Set
                Me.optionsField = value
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
        
        Public Property related() As VariableInfoTypeRelated
            Get
                Return Me.relatedField
            End Get
            Set
                Me.relatedField = value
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
        
        ''' <summary>
        ''' Kept as a String, so the value is stored exactly as given and any numeric comparison is
        ''' left to the caller. The element name takes the capitalised spelling of the property.
        ''' </summary>
        Public Property NoDataValue() As String
            Get
                Return Me.noDataValueField
            End Get
            Set
                Me.noDataValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable:=True changes how Nothing is written. Instead of leaving the element out, the
        ''' serializer writes a timeSupport element marked xsi:nil="true", and reading such an
        ''' element sets the property back to Nothing. Among this class's element members, it is the
        ''' only one written while unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property timeSupport() As VariableInfoTypeTimeSupport
            Get
                Return Me.timeSupportField
            End Get
            Set
                Me.timeSupportField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An attribute declared as normalizedString, stored exactly as assigned and omitted when
        ''' Nothing.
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
        ''' Follows the same rule as SiteInfoType.metadataDateTime: the attribute is written only
        ''' while metadataDateTimeSpecified is True.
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
    ''' One code for the variable. The code text is the element content in Value, and network,
    ''' vocabulary, default and variableID are attributes. The two Strings declared with schema
    ''' types token and integer store their text without conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class variableCode
        
        Private networkField As String
        
        Private vocabularyField As String
        
        Private defaultField As Boolean
        
        Private defaultFieldSpecified As Boolean
        
        Private variableIDField As String
        
        Private valueField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set
                Me.vocabularyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The square brackets escape the VB keyword Default so it can be used as a property name,
        ''' while the XML attribute is plain default. It is written only when defaultSpecified is
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set
                Me.defaultField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set
                Me.defaultFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The integer DataType declares the schema type while the property stays a String. The
        ''' digits are held as text, and no Integer range applies to them.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
        Public Property variableID() As String
            Get
                Return Me.variableIDField
            End Get
            Set
                Me.variableIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element's text, declared with the schema type token. The setter stores it exactly as
        ''' assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute(DataType:="token")>  _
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
    ''' The units of a variable. unitsAbbreviation and unitsCode are string attributes, unitsType is
    ''' an optional enum attribute, and the element's text is held in Value. unitsType is written
    ''' only while unitsTypeSpecified is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class units
        
        Private unitsAbbreviationField As String
        
        Private unitsCodeField As String
        
        Private unitsTypeField As UnitsTypeEnum
        
        Private unitsTypeFieldSpecified As Boolean
        
        Private valueField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property unitsAbbreviation() As String
            Get
                Return Me.unitsAbbreviationField
            End Get
            Set
                Me.unitsAbbreviationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property unitsCode() As String
            Get
                Return Me.unitsCodeField
            End Get
            Set
                Me.unitsCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An enum attribute, written as the XML name of the enum member. On reading, a value that
        ''' matches no member makes deserialization fail rather than falling back to a default.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property unitsType() As UnitsTypeEnum
            Get
                Return Me.unitsTypeField
            End Get
            Set
                Me.unitsTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property unitsTypeSpecified() As Boolean
            Get
                Return Me.unitsTypeFieldSpecified
            End Get
            Set
                Me.unitsTypeFieldSpecified = value
            End Set
        End Property
        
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
    ''' One entry inside the options wrapper of VariableInfoType: a name, an optionID declared as
    ''' integer but kept as a String, an optionCode token, and the element text in Value. The
    ''' brackets escape the VB keyword Option, while the element name in XML comes from
    ''' XmlArrayItem("option") on VariableInfoType.options.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class [option]
        
        Private nameField As String
        
        Private optionIDField As String
        
        Private optionCodeField As String
        
        Private valueField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Held as text like variableCode.variableID, so no Integer range limit or parsing applies
        ''' to the stored value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
        Public Property optionID() As String
            Get
                Return Me.optionIDField
            End Get
            Set
                Me.optionIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property optionCode() As String
            Get
                Return Me.optionCodeField
            End Get
            Set
                Me.optionCodeField = value
            End Set
        End Property
        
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
End Namespace
