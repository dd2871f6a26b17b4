' Maps WaterML 1.0 site, time-zone, location, series-catalog, variable and lab-sample XML onto
' plain .NET objects that XmlSerializer can read and write. Each class is a bag of private fields
' behind pass-through properties, and the XML attributes on those properties decide whether a
' value becomes an XML attribute, a child element, element text or a repeated element. Where a
' property carries no explicit name, the property name is the XML name, case included, so renaming
' a property changes the XML it matches. Value-type members that may be absent are paired with an
' XmlIgnore'd Specified flag, and the serializer reads and writes the two together. Base classes
' list their subclasses with XmlInclude so that derived instances can travel where the base type
' is declared.
Imports System.Xml

Namespace CuahsiNcdcHourly

''' <summary>
''' Holds one note element: four optional string attributes plus the note's text. Serializable also
''' allows binary serialization, and DebuggerStepThrough makes the debugger step over these
''' accessors. The XmlType namespace ties the class to the WaterML 1.0 namespace, so elements from
''' another namespace will not bind to it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class NoteType

    Private typeField As String

    Private hrefField As String

    Private titleField As String

    Private showField As String

    Private valueField As String

    ''' <summary>
    ''' Null strings are left out when writing, so an unset type attribute is simply absent from the
    ''' output instead of appearing empty.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property type() As String
        Get
            Return Me.typeField
        End Get
        Set(ByVal value As String)
            Me.typeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property href() As String
        Get
            Return Me.hrefField
        End Get
        Set(ByVal value As String)
            Me.hrefField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property title() As String
        Get
            Return Me.titleField
        End Get
        Set(ByVal value As String)
            Me.titleField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property show() As String
        Get
            Return Me.showField
        End Get
        Set(ByVal value As String)
            Me.showField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlText binds the characters between the start and end tags, so a note reads as its
    ''' attributes plus this message body. Only a type with no child elements can be shaped like
    ''' this.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' One site identifier: the code is the element text and the agency and network details sit in
''' attributes. AnonymousType marks it as declared inline in the schema, where it appears only as
''' the repeated siteCode element of SiteInfoType.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SiteInfoTypeSiteCode

    Private defaultIdField As Boolean

    ''' <summary>
    ''' Presence flag for defaultId, because a Boolean field has no empty state of its own.
    ''' </summary>
    Private defaultIdFieldSpecified As Boolean

    Private networkField As String

    Private siteIDField As String

    Private agencyCodeField As String

    Private agencyNameField As String

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property defaultId() As Boolean
        Get
            Return Me.defaultIdField
        End Get
        Set(ByVal value As Boolean)
            Me.defaultIdField = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the XmlSerializer Specified convention. defaultId is written only when this is True,
    ''' and reading a document that has the attribute sets it to True. For example, defaultId =
    ''' False with this flag False writes nothing, while setting both writes defaultId="false".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property defaultIdSpecified() As Boolean
        Get
            Return Me.defaultIdFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.defaultIdFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' normalizedString only sets the schema type of the attribute; the property still holds and
    ''' returns an ordinary String.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property network() As String
        Get
            Return Me.networkField
        End Get
        Set(ByVal value As String)
            Me.networkField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property siteID() As String
        Get
            Return Me.siteIDField
        End Get
        Set(ByVal value As String)
            Me.siteIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property agencyCode() As String
        Get
            Return Me.agencyCodeField
        End Get
        Set(ByVal value As String)
            Me.agencyCodeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property agencyName() As String
        Get
            Return Me.agencyNameField
        End Get
        Set(ByVal value As String)
            Me.agencyNameField = value
        End Set
    End Property

    ''' <summary>
    ''' The site code itself is the element text, so a siteCode element with attributes but no text
    ''' leaves this Nothing or empty.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' Groups a site's standard and daylight-saving zones with a flag saying whether the site observes
''' daylight saving. The two zone members are child elements, and the flag is an attribute.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class timeZoneInfo

    Private defaultTimeZoneField As timeZoneInfoDefaultTimeZone

    Private daylightSavingsTimeZoneField As timeZoneInfoDaylightSavingsTimeZone

    ''' <summary>
    ''' Starts at False so that a freshly built object agrees with the DefaultValue declared on the
    ''' property below.
    ''' </summary>
    Private siteUsesDaylightSavingsTimeField As Boolean = False

    ''' <summary>
    ''' A reference-type child element: Nothing omits the element on write, and a missing element
    ''' leaves Nothing on read.
    ''' </summary>
    Public Property defaultTimeZone() As timeZoneInfoDefaultTimeZone
        Get
            Return Me.defaultTimeZoneField
        End Get
        Set(ByVal value As timeZoneInfoDefaultTimeZone)
            Me.defaultTimeZoneField = value
        End Set
    End Property

    Public Property daylightSavingsTimeZone() As timeZoneInfoDaylightSavingsTimeZone
        Get
            Return Me.daylightSavingsTimeZoneField
        End Get
        Set(ByVal value As timeZoneInfoDaylightSavingsTimeZone)
            Me.daylightSavingsTimeZoneField = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue(False) makes the serializer omit the attribute whenever the value is False. On
    ''' read, an absent attribute leaves the initializer's False, so False round-trips as "no
    ''' attribute" and only True is ever written out.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(), _
    System.ComponentModel.DefaultValueAttribute(False)> _
    Public Property siteUsesDaylightSavingsTime() As Boolean
        Get
            Return Me.siteUsesDaylightSavingsTimeField
        End Get
        Set(ByVal value As Boolean)
            Me.siteUsesDaylightSavingsTimeField = value
        End Set
    End Property
End Class

''' <summary>
''' Standard-time zone for a site. Both values stay as strings; the offset is not parsed or checked
''' here, so any arithmetic on it must first parse the text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class timeZoneInfoDefaultTimeZone

    Private zoneAbbreviationField As String

    Private zoneOffsetField As String

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property ZoneAbbreviation() As String
        Get
            Return Me.zoneAbbreviationField
        End Get
        Set(ByVal value As String)
            Me.zoneAbbreviationField = value
        End Set
    End Property

    ''' <summary>
    ''' Without a DataType setting this attribute maps to a plain schema string, unlike the
    ''' abbreviation beside it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ZoneOffset() As String
        Get
            Return Me.zoneOffsetField
        End Get
        Set(ByVal value As String)
            Me.zoneOffsetField = value
        End Set
    End Property
End Class

''' <summary>
''' Has the same two members as the default-zone class but is a separate anonymous type, so the two
''' elements bind independently. Code that turns one into the other has to copy each field.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class timeZoneInfoDaylightSavingsTimeZone

    Private zoneAbbreviationField As String

    Private zoneOffsetField As String

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property ZoneAbbreviation() As String
        Get
            Return Me.zoneAbbreviationField
        End Get
        Set(ByVal value As String)
            Me.zoneAbbreviationField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ZoneOffset() As String
        Get
            Return Me.zoneOffsetField
        End Get
        Set(ByVal value As String)
            Me.zoneOffsetField = value
        End Set
    End Property
End Class

''' <summary>
''' Site coordinates in a local, non-geographic system, with an optional projection description. X
''' and Y have no presence flag, so they are always written and an unset value goes out as 0.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SiteInfoTypeGeoLocationLocalSiteXY

    Private xField As Double

    Private yField As Double

    Private zField As Double

    ''' <summary>
    ''' Presence flag for Z. Only the third coordinate is optional.
    ''' </summary>
    Private zFieldSpecified As Boolean

    Private noteField() As NoteType

    Private projectionInformationField As String

    Public Property X() As Double
        Get
            Return Me.xField
        End Get
        Set(ByVal value As Double)
            Me.xField = value
        End Set
    End Property

    Public Property Y() As Double
        Get
            Return Me.yField
        End Get
        Set(ByVal value As Double)
            Me.yField = value
        End Set
    End Property

    Public Property Z() As Double
        Get
            Return Me.zField
        End Get
        Set(ByVal value As Double)
            Me.zField = value
        End Set
    End Property

    ''' <summary>
    ''' Z is written only when this is True. For example, a point with Z = 12.5 but ZSpecified False
    ''' serializes with X and Y alone, and reading a document with a Z element sets this to True.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ZSpecified() As Boolean
        Get
            Return Me.zFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.zFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' XmlElement on an array writes each item as a sibling note element with no wrapper, in array
    ''' order. A Nothing array writes no note elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property

    ''' <summary>
    ''' Free-text attribute; nothing here ties it to the numeric X, Y or Z values.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property projectionInformation() As String
        Get
            Return Me.projectionInformationField
        End Get
        Set(ByVal value As String)
            Me.projectionInformationField = value
        End Set
    End Property
End Class

''' <summary>
''' Base for a geographic location that carries only a spatial reference string. The two XmlInclude
''' entries let the serializer write and read LatLonBoxType and LatLonPointType through members
''' declared as this type, marked with xsi:type. Without them, serializing a subclass instance
''' through such a member fails with InvalidOperationException.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonBoxType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonPointType))> _
Public Class GeogLocationType

    Private srsField As String

    ''' <summary>
    ''' XmlSerializer calls this parameterless constructor before it reads attributes, so a document
    ''' that omits srs still yields this value.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.srsField = "EPSG:4326"
    End Sub

    ''' <summary>
    ''' This DefaultValue must match the string set in the constructor. Then a value equal to it is
    ''' left out on write and restored by the constructor on read. If the two strings differed, an
    ''' unchanged object would come back with a different srs after a round trip.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(), _
    System.ComponentModel.DefaultValueAttribute("EPSG:4326")> _
    Public Property srs() As String
        Get
            Return Me.srsField
        End Get
        Set(ByVal value As String)
            Me.srsField = value
        End Set
    End Property
End Class

''' <summary>
''' Rectangular extent given by four bound elements, plus the inherited srs attribute. The bounds
''' are stored exactly as set or read; nothing here orders them or compares them with each other.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class LatLonBoxType
    Inherits GeogLocationType

    Private southField As Double

    Private westField As Double

    Private northField As Double

    Private eastField As Double

    ''' <summary>
    ''' Like the other three bounds, this has no Specified flag, so an unset bound is still written,
    ''' as 0.
    ''' </summary>
    Public Property south() As Double
        Get
            Return Me.southField
        End Get
        Set(ByVal value As Double)
            Me.southField = value
        End Set
    End Property

    Public Property west() As Double
        Get
            Return Me.westField
        End Get
        Set(ByVal value As Double)
            Me.westField = value
        End Set
    End Property

    Public Property north() As Double
        Get
            Return Me.northField
        End Get
        Set(ByVal value As Double)
            Me.northField = value
        End Set
    End Property

    Public Property east() As Double
        Get
            Return Me.eastField
        End Get
        Set(ByVal value As Double)
            Me.eastField = value
        End Set
    End Property
End Class

''' <summary>
''' Single point given as latitude and longitude elements, plus the inherited srs. Both are always
''' serialized, so a point built without coordinates is written as 0, 0.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class LatLonPointType
    Inherits GeogLocationType

    Private latitudeField As Double

    Private longitudeField As Double

    Public Property latitude() As Double
        Get
            Return Me.latitudeField
        End Get
        Set(ByVal value As Double)
            Me.latitudeField = value
        End Set
    End Property

    Public Property longitude() As Double
        Get
            Return Me.longitudeField
        End Get
        Set(ByVal value As Double)
            Me.longitudeField = value
        End Set
    End Property
End Class

''' <summary>
''' Location block of a site: one polymorphic geographic location and any number of local coordinate
''' sets.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SiteInfoTypeGeoLocation

    Private geogLocationField As GeogLocationType

    Private localSiteXYField() As SiteInfoTypeGeoLocationLocalSiteXY

    ''' <summary>
    ''' Declared as the base type, so the actual object may be a box or a point. Callers must test
    ''' its runtime type, for example with TypeOf, before they read coordinates.
    ''' </summary>
    Public Property geogLocation() As GeogLocationType
        Get
            Return Me.geogLocationField
        End Get
        Set(ByVal value As GeogLocationType)
            Me.geogLocationField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated localSiteXY elements with no wrapper, so one site can carry coordinates in several
    ''' local systems.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("localSiteXY")> _
    Public Property localSiteXY() As SiteInfoTypeGeoLocationLocalSiteXY()
        Get
            Return Me.localSiteXYField
        End Get
        Set(ByVal value As SiteInfoTypeGeoLocationLocalSiteXY())
            Me.localSiteXYField = value
        End Set
    End Property
End Class

''' <summary>
''' Empty base whose only job is to hold the two XmlInclude entries, so that a member typed
''' SourceInfoType can carry either DataSetInfoType or SiteInfoType, told apart by xsi:type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(DataSetInfoType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SiteInfoType))> _
Public Class SourceInfoType

End Class

''' <summary>
''' Describes a data set rather than a site: an identifier, time zone, description, notes, a
''' polymorphic location and an open extension slot.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class DataSetInfoType
    Inherits SourceInfoType

    Private dataSetIdentifierField As String

    Private timeZoneInfoField As timeZoneInfo

    Private dataSetDescriptionField As String

    Private noteField() As NoteType

    Private dataSetLocationField As GeogLocationType

    Private extensionField As Object

    Public Property dataSetIdentifier() As String
        Get
            Return Me.dataSetIdentifierField
        End Get
        Set(ByVal value As String)
            Me.dataSetIdentifierField = value
        End Set
    End Property

    ''' <summary>
    ''' The property shares its name with its type. VB resolves this, and the XML element name comes
    ''' out as timeZoneInfo.
    ''' </summary>
    Public Property timeZoneInfo() As timeZoneInfo
        Get
            Return Me.timeZoneInfoField
        End Get
        Set(ByVal value As timeZoneInfo)
            Me.timeZoneInfoField = value
        End Set
    End Property

    Public Property dataSetDescription() As String
        Get
            Return Me.dataSetDescriptionField
        End Get
        Set(ByVal value As String)
            Me.dataSetDescriptionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property

    Public Property dataSetLocation() As GeogLocationType
        Get
            Return Me.dataSetLocationField
        End Get
        Set(ByVal value As GeogLocationType)
            Me.dataSetLocationField = value
        End Set
    End Property

    ''' <summary>
    ''' Typed Object, so the serializer treats it as untyped content. Whatever object is assigned
    ''' must be of a type the serializer can handle, or writing the enclosing document fails.
    ''' </summary>
    Public Property extension() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property
End Class

''' <summary>
''' Catalog of the data series available for something: notes, repeated series elements, an
''' extension slot, and two attributes naming a menu group and a service description address.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class seriesCatalogType

    Private noteField() As NoteType

    Private seriesField() As seriesCatalogTypeSeries

    Private extensionField As Object

    Private menuGroupNameField As String

    Private serviceWsdlField As String


    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property

    ''' <summary>
    ''' Each series element becomes one seriesCatalogTypeSeries, in document order, with no wrapper
    ''' element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("series")> _
    Public Property series() As seriesCatalogTypeSeries()
        Get
            Return Me.seriesField
        End Get
        Set(ByVal value As seriesCatalogTypeSeries())
            Me.seriesField = value
        End Set
    End Property

    Public Property extension() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property menuGroupName() As String
        Get
            Return Me.menuGroupNameField
        End Get
        Set(ByVal value As String)
            Me.menuGroupNameField = value
        End Set
    End Property

    ''' <summary>
    ''' anyURI only labels the schema type. The value stays a String and is not checked or converted
    ''' to a Uri here.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")> _
    Public Property serviceWsdl() As String
        Get
            Return Me.serviceWsdlField
        End Get
        Set(ByVal value As String)
            Me.serviceWsdlField = value
        End Set
    End Property
End Class

''' <summary>
''' One catalogued series: the variable, how many values it holds, the time span it covers,
''' enumerated classifications, and the method, source and quality level it came from. Each of the
''' four enum members has a presence flag, because an enum always holds some value and cannot be
''' absent by itself.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class seriesCatalogTypeSeries

    ''' <summary>
    ''' An unset enum field holds its zero value, which is written only if dataTypeSpecified is
    ''' True.
    ''' </summary>
    Private dataTypeField As dataTypeEnum

    Private dataTypeFieldSpecified As Boolean

    Private variableField As VariableInfoType

    Private valueCountField As seriesCatalogTypeSeriesValueCount

    Private variableTimeIntervalField As TimePeriodType

    Private valueTypeField As valueTypeEnum

    Private valueTypeFieldSpecified As Boolean

    Private generalCategoryField As generalCategoryEnum

    Private generalCategoryFieldSpecified As Boolean

    Private sampleMediumField As SampleMediumEnum

    Private sampleMediumFieldSpecified As Boolean

    Private methodField As MethodType

    Private sourceField As SourceType

    Private qualityControlLevelField As QualityControlLevelType

    Private extensionField As Object

    Public Property dataType() As dataTypeEnum
        Get
            Return Me.dataTypeField
        End Get
        Set(ByVal value As dataTypeEnum)
            Me.dataTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' Setting dataType alone does not put it into the XML; this flag must be set as well. Reading
    ''' a document with a dataType element sets the flag.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dataTypeSpecified() As Boolean
        Get
            Return Me.dataTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dataTypeFieldSpecified = value
        End Set
    End Property

    Public Property variable() As VariableInfoType
        Get
            Return Me.variableField
        End Get
        Set(ByVal value As VariableInfoType)
            Me.variableField = value
        End Set
    End Property

    ''' <summary>
    ''' Reference type, so Nothing omits the valueCount element entirely.
    ''' </summary>
    Public Property valueCount() As seriesCatalogTypeSeriesValueCount
        Get
            Return Me.valueCountField
        End Get
        Set(ByVal value As seriesCatalogTypeSeriesValueCount)
            Me.valueCountField = value
        End Set
    End Property

    Public Property variableTimeInterval() As TimePeriodType
        Get
            Return Me.variableTimeIntervalField
        End Get
        Set(ByVal value As TimePeriodType)
            Me.variableTimeIntervalField = value
        End Set
    End Property

    Public Property valueType() As valueTypeEnum
        Get
            Return Me.valueTypeField
        End Get
        Set(ByVal value As valueTypeEnum)
            Me.valueTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' Same pairing as dataTypeSpecified, applied to valueType.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property valueTypeSpecified() As Boolean
        Get
            Return Me.valueTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.valueTypeFieldSpecified = value
        End Set
    End Property

    Public Property generalCategory() As generalCategoryEnum
        Get
            Return Me.generalCategoryField
        End Get
        Set(ByVal value As generalCategoryEnum)
            Me.generalCategoryField = value
        End Set
    End Property

    ''' <summary>
    ''' Same pairing as dataTypeSpecified, applied to generalCategory.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property generalCategorySpecified() As Boolean
        Get
            Return Me.generalCategoryFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.generalCategoryFieldSpecified = value
        End Set
    End Property

    Public Property sampleMedium() As SampleMediumEnum
        Get
            Return Me.sampleMediumField
        End Get
        Set(ByVal value As SampleMediumEnum)
            Me.sampleMediumField = value
        End Set
    End Property

    ''' <summary>
    ''' Same pairing as dataTypeSpecified, applied to sampleMedium.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sampleMediumSpecified() As Boolean
        Get
            Return Me.sampleMediumFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleMediumFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' This and the next two properties are Pascal-cased, so their element names are Method, Source
    ''' and QualityControlLevel. An input element spelled method would not bind here.
    ''' </summary>
    Public Property Method() As MethodType
        Get
            Return Me.methodField
        End Get
        Set(ByVal value As MethodType)
            Me.methodField = value
        End Set
    End Property

    Public Property Source() As SourceType
        Get
            Return Me.sourceField
        End Get
        Set(ByVal value As SourceType)
            Me.sourceField = value
        End Set
    End Property

    Public Property QualityControlLevel() As QualityControlLevelType
        Get
            Return Me.qualityControlLevelField
        End Get
        Set(ByVal value As QualityControlLevelType)
            Me.qualityControlLevelField = value
        End Set
    End Property

    Public Property extension() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property
End Class

''' <summary>
''' Describes a measured variable: codes, name, description, classifications, units, options, notes,
''' related variables, a no-data marker and time support, with identity and vocabulary attributes.
''' Its classification members and presence flags are separate from the ones on
''' seriesCatalogTypeSeries, so the two levels can disagree and each must be set on its own.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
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

    ''' <summary>
    ''' The square brackets escape the VB keyword Option so that the type name can be used.
    ''' </summary>
    Private optionsField() As [option]

    Private noteField() As NoteType

    Private relatedField As VariableInfoTypeRelated

    Private extensionField As Object

    Private noDataValueField As String

    Private timeSupportField As VariableInfoTypeTimeSupport

    Private oidField As String

    ''' <summary>
    ''' Date field for metadataDateTime; as a value type it needs the presence flag that follows.
    ''' </summary>
    Private metadataDateTimeField As Date

    Private metadataDateTimeFieldSpecified As Boolean

    Private networkField As String

    Private vocabularyField As String

    Private defaultField As Boolean

    Private defaultFieldSpecified As Boolean

    ''' <summary>
    ''' Repeated variableCode elements, so one variable may carry codes from several vocabularies.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("variableCode")> _
    Public Property variableCode() As variableCode()
        Get
            Return Me.variableCodeField
        End Get
        Set(ByVal value As variableCode())
            Me.variableCodeField = value
        End Set
    End Property

    Public Property variableName() As String
        Get
            Return Me.variableNameField
        End Get
        Set(ByVal value As String)
            Me.variableNameField = value
        End Set
    End Property

    Public Property variableDescription() As String
        Get
            Return Me.variableDescriptionField
        End Get
        Set(ByVal value As String)
            Me.variableDescriptionField = value
        End Set
    End Property

    Public Property valueType() As valueTypeEnum
        Get
            Return Me.valueTypeField
        End Get
        Set(ByVal value As valueTypeEnum)
            Me.valueTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property valueTypeSpecified() As Boolean
        Get
            Return Me.valueTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.valueTypeFieldSpecified = value
        End Set
    End Property

    Public Property dataType() As dataTypeEnum
        Get
            Return Me.dataTypeField
        End Get
        Set(ByVal value As dataTypeEnum)
            Me.dataTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dataTypeSpecified() As Boolean
        Get
            Return Me.dataTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dataTypeFieldSpecified = value
        End Set
    End Property

    Public Property generalCategory() As generalCategoryEnum
        Get
            Return Me.generalCategoryField
        End Get
        Set(ByVal value As generalCategoryEnum)
            Me.generalCategoryField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property generalCategorySpecified() As Boolean
        Get
            Return Me.generalCategoryFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.generalCategoryFieldSpecified = value
        End Set
    End Property

    Public Property sampleMedium() As SampleMediumEnum
        Get
            Return Me.sampleMediumField
        End Get
        Set(ByVal value As SampleMediumEnum)
            Me.sampleMediumField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sampleMediumSpecified() As Boolean
        Get
            Return Me.sampleMediumFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleMediumFieldSpecified = value
        End Set
    End Property

    Public Property units() As units
        Get
            Return Me.unitsField
        End Get
        Set(ByVal value As units)
            Me.unitsField = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the bare repeated elements elsewhere, this produces an options wrapper element that
    ''' holds one option child per array item. IsNullable False means a null item is not written
    ''' with an xsi:nil marker.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("option", IsNullable:=False)> _
    Public Property options() As [option]()
        Get
            Return Me.optionsField
        End Get
        Set(ByVal value As [option]())
            Me.optionsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property

    Public Property related() As VariableInfoTypeRelated
        Get
            Return Me.relatedField
        End Get
        Set(ByVal value As VariableInfoTypeRelated)
            Me.relatedField = value
        End Set
    End Property

    Public Property extension() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property

    ''' <summary>
    ''' The element name is NoDataValue, capitalised, and the marker is kept as text. No numeric
    ''' conversion happens here, so comparing it with data values is up to the caller.
    ''' </summary>
    Public Property NoDataValue() As String
        Get
            Return Me.noDataValueField
        End Get
        Set(ByVal value As String)
            Me.noDataValueField = value
        End Set
    End Property

    ''' <summary>
    ''' IsNullable True changes how Nothing is written: the element still appears, marked
    ''' xsi:nil="true", instead of being left out. Reading such an element gives Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property timeSupport() As VariableInfoTypeTimeSupport
        Get
            Return Me.timeSupportField
        End Get
        Set(ByVal value As VariableInfoTypeTimeSupport)
            Me.timeSupportField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property oid() As String
        Get
            Return Me.oidField
        End Get
        Set(ByVal value As String)
            Me.oidField = value
        End Set
    End Property

    ''' <summary>
    ''' Written as an xs:dateTime attribute, but only when metadataDateTimeSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property metadataDateTime() As Date
        Get
            Return Me.metadataDateTimeField
        End Get
        Set(ByVal value As Date)
            Me.metadataDateTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property metadataDateTimeSpecified() As Boolean
        Get
            Return Me.metadataDateTimeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.metadataDateTimeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property network() As String
        Get
            Return Me.networkField
        End Get
        Set(ByVal value As String)
            Me.networkField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property vocabulary() As String
        Get
            Return Me.vocabularyField
        End Get
        Set(ByVal value As String)
            Me.vocabularyField = value
        End Set
    End Property

    ''' <summary>
    ''' The brackets escape the VB keyword Default; the attribute name in the XML is plain default,
    ''' and defaultSpecified controls whether it is written.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property [default]() As Boolean
        Get
            Return Me.defaultField
        End Get
        Set(ByVal value As Boolean)
            Me.defaultField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property defaultSpecified() As Boolean
        Get
            Return Me.defaultFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.defaultFieldSpecified = value
        End Set
    End Property
End Class


''' <summary>
''' A laboratory sample: the lab's sample code, an enumerated sample type, the lab method used and
''' an optional numeric ID attribute.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SampleType

    Private labSampleCodeField As String

    ''' <summary>
    ''' The sample type has no presence flag, so it is always written, and an unset value goes out
    ''' as the enum's zero member.
    ''' </summary>
    Private sampleType1Field As sampleTypeEnum

    Private labMethodField As LabMethodType

    Private sampleIDField As Integer

    Private sampleIDFieldSpecified As Boolean

    Public Property labSampleCode() As String
        Get
            Return Me.labSampleCodeField
        End Get
        Set(ByVal value As String)
            Me.labSampleCodeField = value
        End Set
    End Property

    ''' <summary>
    ''' A VB member cannot share its enclosing class's name, so the property is called SampleType1,
    ''' and XmlElement maps it back to the SampleType element name.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("SampleType")> _
    Public Property SampleType1() As sampleTypeEnum
        Get
            Return Me.sampleType1Field
        End Get
        Set(ByVal value As sampleTypeEnum)
            Me.sampleType1Field = value
        End Set
    End Property

    Public Property LabMethod() As LabMethodType
        Get
            Return Me.labMethodField
        End Get
        Set(ByVal value As LabMethodType)
            Me.labMethodField = value
        End Set
    End Property

    ''' <summary>
    ''' An Integer attribute written only when sampleIDSpecified is True. An unset ID of 0 is
    ''' otherwise left out, not written as sampleID="0".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property sampleID() As Integer
        Get
            Return Me.sampleIDField
        End Get
        Set(ByVal value As Integer)
            Me.sampleIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sampleIDSpecified() As Boolean
        Get
            Return Me.sampleIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleIDFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Laboratory and analysis method details: five string elements and an optional integer ID
''' attribute behind a presence flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class LabMethodType

    Private labNameField As String

    Private labOrganizationField As String

    Private labMethodNameField As String

    Private labMethodDescriptionField As String

    Private labMethodLinkField As String

    Private labMethodIDField As Integer

    Private labMethodIDFieldSpecified As Boolean

    Public Property labName() As String
        Get
            Return Me.labNameField
        End Get
        Set(ByVal value As String)
            Me.labNameField = value
        End Set
    End Property

    Public Property labOrganization() As String
        Get
            Return Me.labOrganizationField
        End Get
        Set(ByVal value As String)
            Me.labOrganizationField = value
        End Set
    End Property

    ''' <summary>
    ''' Capitalised unlike its neighbours, so the element must be spelled LabMethodName to bind.
    ''' </summary>
    Public Property LabMethodName() As String
        Get
            Return Me.labMethodNameField
        End Get
        Set(ByVal value As String)
            Me.labMethodNameField = value
        End Set
    End Property

    Public Property labMethodDescription() As String
        Get
            Return Me.labMethodDescriptionField
        End Get
        Set(ByVal value As String)
            Me.labMethodDescriptionField = value
        End Set
    End Property

    Public Property labMethodLink() As String
        Get
            Return Me.labMethodLinkField
        End Get
        Set(ByVal value As String)
            Me.labMethodLinkField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property labMethodID() As Integer
        Get
            Return Me.labMethodIDField
        End Get
        Set(ByVal value As Integer)
            Me.labMethodIDField = value
        End Set
    End Property

    ''' <summary>
    ''' Same pairing as sampleIDSpecified: labMethodID reaches the XML only when this is True.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property labMethodIDSpecified() As Boolean
        Get
            Return Me.labMethodIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.labMethodIDFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Response to a site query: the query details plus zero or more site elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SiteInfoResponseType

    Private queryInfoField As QueryInfoType

    Private siteField() As site

    Public Property queryInfo() As QueryInfoType
        Get
            Return Me.queryInfoField
        End Get
        Set(ByVal value As QueryInfoType)
            Me.queryInfoField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated site elements with no wrapper; each item is one site.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("site")> _
    Public Property site() As site()
        Get
            Return Me.siteField
        End Get
        Set(ByVal value As site())
            Me.siteField = value
        End Set
    End Property
End Class

''' <summary>
''' Full description of one monitoring site: name, codes, time zone, location, elevation, vertical
''' datum, notes, alternate names and identity attributes. It inherits SourceInfoType, so it can
''' also appear, marked with xsi:type, wherever that base is declared.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SiteInfoType
    Inherits SourceInfoType

    Private siteNameField As String

    Private siteCodeField() As SiteInfoTypeSiteCode

    Private timeZoneInfoField As timeZoneInfo

    Private geoLocationField As SiteInfoTypeGeoLocation

    Private elevation_mField As Double

    Private elevation_mFieldSpecified As Boolean

    Private verticalDatumField As String

    Private noteField() As NoteType

    Private extensionField As Object

    Private altnameField() As String

    Private oidField As String

    Private metadataDateTimeField As Date

    Private metadataDateTimeFieldSpecified As Boolean

    Public Property siteName() As String
        Get
            Return Me.siteNameField
        End Get
        Set(ByVal value As String)
            Me.siteNameField = value
        End Set
    End Property

    ''' <summary>
    ''' A site may carry several codes, one per network or agency; the array keeps them in document
    ''' order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("siteCode")> _
    Public Property siteCode() As SiteInfoTypeSiteCode()
        Get
            Return Me.siteCodeField
        End Get
        Set(ByVal value As SiteInfoTypeSiteCode())
            Me.siteCodeField = value
        End Set
    End Property

    Public Property timeZoneInfo() As timeZoneInfo
        Get
            Return Me.timeZoneInfoField
        End Get
        Set(ByVal value As timeZoneInfo)
            Me.timeZoneInfoField = value
        End Set
    End Property

    Public Property geoLocation() As SiteInfoTypeGeoLocation
        Get
            Return Me.geoLocationField
        End Get
        Set(ByVal value As SiteInfoTypeGeoLocation)
            Me.geoLocationField = value
        End Set
    End Property

    ''' <summary>
    ''' Elevation in metres as a value type, so its presence is tracked by elevation_mSpecified and
    ''' not by Nothing.
    ''' </summary>
    Public Property elevation_m() As Double
        Get
            Return Me.elevation_mField
        End Get
        Set(ByVal value As Double)
            Me.elevation_mField = value
        End Set
    End Property

    ''' <summary>
    ''' When False, elevation_m is left out even if it holds a non-zero number. For example, 250.0
    ''' with this flag False is not written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property elevation_mSpecified() As Boolean
        Get
            Return Me.elevation_mFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.elevation_mFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as free text; nothing here links the datum to the elevation number.
    ''' </summary>
    Public Property verticalDatum() As String
        Get
            Return Me.verticalDatumField
        End Get
        Set(ByVal value As String)
            Me.verticalDatumField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property

    Public Property extension() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property

    ''' <summary>
    ''' Each alternate name is its own altname element, written in array order with no wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("altname")> _
    Public Property altname() As String()
        Get
            Return Me.altnameField
        End Get
        Set(ByVal value As String())
            Me.altnameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property oid() As String
        Get
            Return Me.oidField
        End Get
        Set(ByVal value As String)
            Me.oidField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when metadataDateTimeSpecified is True, the same pairing used on
    ''' VariableInfoType.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property metadataDateTime() As Date
        Get
            Return Me.metadataDateTimeField
        End Get
        Set(ByVal value As Date)
            Me.metadataDateTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property metadataDateTimeSpecified() As Boolean
        Get
            Return Me.metadataDateTimeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.metadataDateTimeFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
