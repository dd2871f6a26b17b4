' Defines the object model that XmlSerializer maps to and from WaterML 1.0 time-series XML.
' TimeSeriesType holds a source, a variable and a TsValuesSingleVariableType, whose value array
' carries each reading as a ValueSingleVariable. Every property just wraps a private field, so
' data moves between XML and fields with no validation. XmlInclude lets SourceInfoType stand for
' SiteInfoType or DataSetInfoType, and GeogLocationType for LatLonPointType or LatLonBoxType;
' xsi:type picks the class on the wire. Optional value-type attributes are paired with an
' XmlIgnore'd Specified flag, which callers must set before serializing and check after
' deserializing.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace CuahsiNwsAsos

#Region "Time Series types"

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataSetInfoType)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SiteInfoType)), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SourceInfoType

    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SiteInfoType
        Inherits SourceInfoType

        ''' <summary>
        ''' Filled from the siteName child element. Being a reference type, it stays Nothing when
        ''' that element is missing, so it needs no companion Specified flag.
        ''' </summary>
        Private siteNameField As String

        ''' <summary>
        ''' Flattened array: the XmlElement attribute on siteCode turns each repeated siteCode
        ''' element directly under the site into one entry, with no wrapper element. Nothing in this
        ''' class creates an empty array, so the field can be Nothing and callers should test for
        ''' that before indexing.
        ''' </summary>
        Private siteCodeField() As SiteInfoTypeSiteCode

        ''' <summary>
        ''' Child object for the timeZoneInfo element; it stays Nothing when the site carries no
        ''' time zone information.
        ''' </summary>
        Private timeZoneInfoField As SiteInfoTypeTimeZoneInfo

        Private geoLocationField As SiteInfoTypeGeoLocation

        ''' <summary>
        ''' Flattened the same way as siteCode, with one entry per note element. It can likewise be
        ''' Nothing when the site has no notes.
        ''' </summary>
        Private noteField() As SiteInfoTypeNote

        ''' <summary>
        ''' Typed as Object, so the serializer stores whatever it builds for the extension element
        ''' without a schema type. Code reading it has to check the runtime type before use.
        ''' </summary>
        Private extensionField As Object

        ''' <summary>
        ''' Serialized as an attribute of the site element, not as a child element. normalizedString
        ''' is the XSD type the serializer declares for this string.
        ''' </summary>
        Private oidField As String

        ''' <summary>
        ''' A Date cannot be Nothing. When the metadataDateTime attribute is absent this keeps
        ''' Date.MinValue, and only the companion flag tells that apart from a real timestamp.
        ''' </summary>
        Private metadataDateTimeField As Date

        ''' <summary>
        ''' Follows the XmlSerializer Specified convention. The metadataDateTime attribute is
        ''' written only while this is True, and deserialization sets it True when the attribute is
        ''' present.
        ''' </summary>
        Private metadataDateTimeFieldSpecified As Boolean

        '''<remarks/>
        Public Property siteName() As String
            Get
                Return Me.siteNameField
            End Get
            Set(ByVal value As String)
                Me.siteNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("siteCode")> _
        Public Property siteCode() As SiteInfoTypeSiteCode()
            Get
                Return Me.siteCodeField
            End Get
            Set(ByVal value() As SiteInfoTypeSiteCode)
                Me.siteCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property timeZoneInfo() As SiteInfoTypeTimeZoneInfo
            Get
                Return Me.timeZoneInfoField
            End Get
            Set(ByVal value As SiteInfoTypeTimeZoneInfo)
                Me.timeZoneInfoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property geoLocation() As SiteInfoTypeGeoLocation
            Get
                Return Me.geoLocationField
            End Get
            Set(ByVal value As SiteInfoTypeGeoLocation)
                Me.geoLocationField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("note")> _
        Public Property note() As SiteInfoTypeNote()
            Get
                Return Me.noteField
            End Get
            Set(ByVal value() As SiteInfoTypeNote)
                Me.noteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set(ByVal value As Object)
                Me.extensionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set(ByVal value As String)
                Me.oidField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property metadataDateTime() As Date
            Get
                Return Me.metadataDateTimeField
            End Get
            Set(ByVal value As Date)
                ' Assigning a timestamp here does not raise metadataDateTimeSpecified. Callers
                ' must also set that flag to True, or the attribute is silently left out of the
                ' output.
                Me.metadataDateTimeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with
                ' metadataDateTime purely by name (the member name plus Specified), so renaming
                ' either property breaks the pairing.
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.metadataDateTimeFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SiteInfoTypeSiteCode

        ''' <summary>
        ''' Maps to the optional defaultId attribute. False is ambiguous on its own, because an
        ''' absent attribute leaves False too, so read defaultIdSpecified first.
        ''' </summary>
        Private defaultIdField As Boolean

        ''' <summary>
        ''' While True, the defaultId attribute is written even when its value is False. While
        ''' False, the attribute is dropped whatever defaultIdField holds.
        ''' </summary>
        Private defaultIdFieldSpecified As Boolean

        ''' <summary>
        ''' Attribute naming the network the code belongs to. It is a plain string, checked against
        ''' nothing in this class.
        ''' </summary>
        Private networkField As String

        Private siteIDField As String

        ''' <summary>
        ''' Receives the siteCode element's own text through XmlText. The code therefore sits in the
        ''' element body, while network and siteID ride along as attributes of the same element.
        ''' </summary>
        Private valueField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property defaultId() As Boolean
            Get
                Return Me.defaultIdField
            End Get
            Set(ByVal value As Boolean)
                Me.defaultIdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultIdSpecified() As Boolean
            Get
                Return Me.defaultIdFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.defaultIdFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set(ByVal value As String)
                Me.networkField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property siteID() As String
            Get
                Return Me.siteIDField
            End Get
            Set(ByVal value As String)
                Me.siteIDField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(ByVal value As String)
                ' Inside this setter, value is the parameter. It shadows the Value property
                ' because VB identifiers ignore case, and the assignment goes explicitly through
                ' Me.valueField.
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SiteInfoTypeTimeZoneInfo

        ''' <summary>
        ''' IsNullable on the property means a Nothing here is written as an element marked xsi:nil
        ''' rather than left out. A nil element reads back as Nothing.
        ''' </summary>
        Private defaultTimeZoneField As SiteInfoTypeTimeZoneInfoDefaultTimeZone

        ''' <summary>
        ''' Gets the same xsi:nil treatment as defaultTimeZone, so an explicitly nil daylight zone
        ''' and a missing one both end up as Nothing after reading.
        ''' </summary>
        Private daylightSavingsTimeZoneField As SiteInfoTypeTimeZoneInfoDaylightSavingsTimeZone

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property defaultTimeZone() As SiteInfoTypeTimeZoneInfoDefaultTimeZone
            Get
                Return Me.defaultTimeZoneField
            End Get
            Set(ByVal value As SiteInfoTypeTimeZoneInfoDefaultTimeZone)
                Me.defaultTimeZoneField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property daylightSavingsTimeZone() As SiteInfoTypeTimeZoneInfoDaylightSavingsTimeZone
            Get
                Return Me.daylightSavingsTimeZoneField
            End Get
            Set(ByVal value As SiteInfoTypeTimeZoneInfoDaylightSavingsTimeZone)
                Me.daylightSavingsTimeZoneField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SiteInfoTypeTimeZoneInfoDefaultTimeZone

        ''' <summary>
        ''' Attribute of the defaultTimeZone element holding the zone abbreviation as text.
        ''' </summary>
        Private zoneAbbreviationField As String

        ''' <summary>
        ''' Kept as a String and never parsed here, so any offset format in the XML passes through
        ''' unchanged. This class does no conversion to a TimeSpan or to hours.
        ''' </summary>
        Private zoneOffsetField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set(ByVal value As String)
                Me.zoneAbbreviationField = value
            End Set
        End Property

        '''<remarks/>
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

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class DataSetInfoType
        Inherits SourceInfoType

        ''' <summary>
        ''' DataSetInfoType is the second concrete kind of source next to SiteInfoType. The
        ''' XmlInclude on SourceInfoType lets TimeSeriesType.sourceInfo hold it, marked by xsi:type
        ''' on the wire.
        ''' </summary>
        Private dataSetIdentifierField As String

        ''' <summary>
        ''' Uses DataSetInfoTypeTimeZoneInfo rather than the site's time zone class. The two have
        ''' the same shape but are distinct types, so an instance of one cannot be assigned to the
        ''' other without copying fields.
        ''' </summary>
        Private timeZoneInfoField As DataSetInfoTypeTimeZoneInfo

        ''' <summary>
        ''' Free-text description element; it stays Nothing when absent.
        ''' </summary>
        Private dataSetDescriptionField As String

        ''' <summary>
        ''' Flattened note array with one entry per note element. It can be Nothing when the data
        ''' set has no notes.
        ''' </summary>
        Private noteField() As DataSetInfoTypeNote

        ''' <summary>
        ''' Declared as the base GeogLocationType, but at run time it may hold a LatLonPointType or
        ''' a LatLonBoxType. The serializer tells them apart through xsi:type because of the
        ''' XmlInclude attributes on the base.
        ''' </summary>
        Private dataSetLocationField As GeogLocationType

        ''' <summary>
        ''' Untyped like the site's extension, so callers inspect the runtime type of whatever the
        ''' serializer produced.
        ''' </summary>
        Private extensionField As Object

        '''<remarks/>
        Public Property dataSetIdentifier() As String
            Get
                Return Me.dataSetIdentifierField
            End Get
            Set(ByVal value As String)
                Me.dataSetIdentifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property timeZoneInfo() As DataSetInfoTypeTimeZoneInfo
            Get
                Return Me.timeZoneInfoField
            End Get
            Set(ByVal value As DataSetInfoTypeTimeZoneInfo)
                Me.timeZoneInfoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property dataSetDescription() As String
            Get
                Return Me.dataSetDescriptionField
            End Get
            Set(ByVal value As String)
                Me.dataSetDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("note")> _
        Public Property note() As DataSetInfoTypeNote()
            Get
                Return Me.noteField
            End Get
            Set(ByVal value() As DataSetInfoTypeNote)
                Me.noteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property dataSetLocation() As GeogLocationType
            Get
                Return Me.dataSetLocationField
            End Get
            Set(ByVal value As GeogLocationType)
                Me.dataSetLocationField = value
            End Set
        End Property

        '''<remarks/>
        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set(ByVal value As Object)
                Me.extensionField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class DataSetInfoTypeTimeZoneInfo

        ''' <summary>
        ''' Nillable like the site version: Nothing is written as xsi:nil and read back as Nothing.
        ''' </summary>
        Private defaultTimeZoneField As DataSetInfoTypeTimeZoneInfoDefaultTimeZone

        ''' <summary>
        ''' Same nil handling as defaultTimeZone in this class.
        ''' </summary>
        Private daylightSavingsTimeZoneField As DataSetInfoTypeTimeZoneInfoDaylightSavingsTimeZone

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property defaultTimeZone() As DataSetInfoTypeTimeZoneInfoDefaultTimeZone
            Get
                Return Me.defaultTimeZoneField
            End Get
            Set(ByVal value As DataSetInfoTypeTimeZoneInfoDefaultTimeZone)
                Me.defaultTimeZoneField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property daylightSavingsTimeZone() As DataSetInfoTypeTimeZoneInfoDaylightSavingsTimeZone
            Get
                Return Me.daylightSavingsTimeZoneField
            End Get
            Set(ByVal value As DataSetInfoTypeTimeZoneInfoDaylightSavingsTimeZone)
                Me.daylightSavingsTimeZoneField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class DataSetInfoTypeTimeZoneInfoDefaultTimeZone

        ''' <summary>
        ''' Text abbreviation written as an attribute of the defaultTimeZone element.
        ''' </summary>
        Private zoneAbbreviationField As String

        ''' <summary>
        ''' The offset stays a raw string; nothing here parses or range-checks it.
        ''' </summary>
        Private zoneOffsetField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set(ByVal value As String)
                Me.zoneAbbreviationField = value
            End Set
        End Property

        '''<remarks/>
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

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class DataSetInfoTypeTimeZoneInfoDaylightSavingsTimeZone

        ''' <summary>
        ''' Same two-attribute shape as the default zone, but a separate class, so values must be
        ''' copied field by field between them.
        ''' </summary>
        Private zoneAbbreviationField As String

        ''' <summary>
        ''' Raw offset string for the daylight-saving zone, passed through unparsed.
        ''' </summary>
        Private zoneOffsetField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set(ByVal value As String)
                Me.zoneAbbreviationField = value
            End Set
        End Property

        '''<remarks/>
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

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class DataSetInfoTypeNote

        ''' <summary>
        ''' The note element carries four plain attributes, type, href, title and show, plus its own
        ''' text in Value. All stay strings.
        ''' </summary>
        Private typeField As String

        ''' <summary>
        ''' Stored exactly as read; this class neither checks nor resolves the reference.
        ''' </summary>
        Private hrefField As String

        Private titleField As String

        Private showField As String

        ''' <summary>
        ''' Body text of the note element, captured through XmlText.
        ''' </summary>
        Private valueField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As String)
                Me.typeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property href() As String
            Get
                Return Me.hrefField
            End Get
            Set(ByVal value As String)
                Me.hrefField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set(ByVal value As String)
                Me.titleField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property show() As String
            Get
                Return Me.showField
            End Get
            Set(ByVal value As String)
                Me.showField = value
            End Set
        End Property

        '''<remarks/>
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

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonPointType)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonBoxType)), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GeogLocationType

        ''' <summary>
        ''' Initialized to EPSG:4326 and paired with DefaultValue on srs. The serializer omits the
        ''' attribute while the value equals this default, and a document without srs reads back
        ''' with it because the initializer runs before deserialization fills fields. Changing only
        ''' one of the two makes round trips disagree.
        ''' </summary>
        Private srsField As String = "EPSG:4326"

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(), DefaultValue("EPSG:4326")> _
        Public Property srs() As String
            Get
                Return Me.srsField
            End Get
            Set(ByVal value As String)
                ' Any string is accepted. A value other than EPSG:4326 is written as an explicit
                ' srs attribute, and nothing checks that it names a real coordinate reference
                ' system.
                Me.srsField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class LatLonBoxType
        Inherits GeogLocationType

        ''' <summary>
        ''' The four edges are plain Doubles with no Specified flags, so each is always written as a
        ''' child element and an absent edge reads as 0. Nothing checks their order: a box with west
        ''' 170 and east -170 is stored exactly as given.
        ''' </summary>
        Private southField As Double

        ''' <summary>
        ''' Western edge; no range check is applied.
        ''' </summary>
        Private westField As Double

        ''' <summary>
        ''' Northern edge, not checked against south.
        ''' </summary>
        Private northField As Double

        ''' <summary>
        ''' Eastern edge; see the note on southField about ordering.
        ''' </summary>
        Private eastField As Double

        '''<remarks/>
        Public Property south() As Double
            Get
                Return Me.southField
            End Get
            Set(ByVal value As Double)
                Me.southField = value
            End Set
        End Property

        '''<remarks/>
        Public Property west() As Double
            Get
                Return Me.westField
            End Get
            Set(ByVal value As Double)
                Me.westField = value
            End Set
        End Property

        '''<remarks/>
        Public Property north() As Double
            Get
                Return Me.northField
            End Get
            Set(ByVal value As Double)
                Me.northField = value
            End Set
        End Property

        '''<remarks/>
        Public Property east() As Double
            Get
                Return Me.eastField
            End Get
            Set(ByVal value As Double)
                Me.eastField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class LatLonPointType
        Inherits GeogLocationType

        ''' <summary>
        ''' Written as a latitude child element on every serialization, since there is no Specified
        ''' flag. Its range is not checked, so a latitude of 95 is kept as is.
        ''' </summary>
        Private latitudeField As Double

        ''' <summary>
        ''' Longitude element, likewise always written and unchecked.
        ''' </summary>
        Private longitudeField As Double

        '''<remarks/>
        Public Property latitude() As Double
            Get
                Return Me.latitudeField
            End Get
            Set(ByVal value As Double)
                Me.latitudeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property longitude() As Double
            Get
                Return Me.longitudeField
            End Get
            Set(ByVal value As Double)
                Me.longitudeField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class TsValuesSingleVariableTypeQualifier

        ''' <summary>
        ''' A token-typed attribute naming the qualifier. Its description travels separately as the
        ''' element text in Value.
        ''' </summary>
        Private qualifierCodeField As String

        Private qualifierIDField As String

        Private oidField As String

        ''' <summary>
        ''' Holds Date.MinValue when the attribute is absent; check metadataDateTimeSpecified before
        ''' trusting it.
        ''' </summary>
        Private metadataDateTimeField As Date

        ''' <summary>
        ''' Controls whether metadataDateTime is written, and is set True by deserialization when
        ''' the attribute was present.
        ''' </summary>
        Private metadataDateTimeFieldSpecified As Boolean

        Private networkField As String

        Private vocabularyField As String

        ''' <summary>
        ''' Backs the property [default], which is bracketed because Default is a VB keyword. The
        ''' XML attribute is still named default.
        ''' </summary>
        Private defaultField As Boolean

        ''' <summary>
        ''' Without this flag set True, a default of False and an absent attribute look identical
        ''' after reading, and [default] is not written when serializing.
        ''' </summary>
        Private defaultFieldSpecified As Boolean

        ''' <summary>
        ''' Element text of the qualifier, captured through XmlText.
        ''' </summary>
        Private valueField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property qualifierCode() As String
            Get
                Return Me.qualifierCodeField
            End Get
            Set(ByVal value As String)
                Me.qualifierCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property qualifierID() As String
            Get
                Return Me.qualifierIDField
            End Get
            Set(ByVal value As String)
                Me.qualifierIDField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set(ByVal value As String)
                Me.oidField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property metadataDateTime() As Date
            Get
                Return Me.metadataDateTimeField
            End Get
            Set(ByVal value As Date)
                Me.metadataDateTimeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.metadataDateTimeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set(ByVal value As String)
                Me.networkField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set(ByVal value As String)
                Me.vocabularyField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set(ByVal value As Boolean)
                Me.defaultField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.defaultFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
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

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class TsValuesSingleVariableTypeQualityControlLevel

        ''' <summary>
        ''' Unlike the other members of this class, qualityControlLevelID uses XmlElement. It is
        ''' read from a child element of qualityControlLevel, not from an attribute.
        ''' </summary>
        Private qualityControlLevelIDField As String

        ''' <summary>
        ''' Attribute holding the level code as a string, kept apart from the ID element above.
        ''' </summary>
        Private qualityControlLevelCodeField As String

        Private oidField As String

        ''' <summary>
        ''' Date.MinValue stands in for an absent attribute; the Specified flag below is what tells
        ''' the two apart.
        ''' </summary>
        Private metadataDateTimeField As Date

        Private metadataDateTimeFieldSpecified As Boolean

        Private networkField As String

        Private vocabularyField As String

        ''' <summary>
        ''' Reaches the XML as an attribute named default, through the bracketed [default] property.
        ''' </summary>
        Private defaultField As Boolean

        ''' <summary>
        ''' Must be True for [default] to be written at all.
        ''' </summary>
        Private defaultFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property qualityControlLevelID() As String
            Get
                Return Me.qualityControlLevelIDField
            End Get
            Set(ByVal value As String)
                Me.qualityControlLevelIDField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property qualityControlLevelCode() As String
            Get
                Return Me.qualityControlLevelCodeField
            End Get
            Set(ByVal value As String)
                Me.qualityControlLevelCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set(ByVal value As String)
                Me.oidField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property metadataDateTime() As Date
            Get
                Return Me.metadataDateTimeField
            End Get
            Set(ByVal value As Date)
                Me.metadataDateTimeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.metadataDateTimeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set(ByVal value As String)
                Me.networkField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set(ByVal value As String)
                Me.vocabularyField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set(ByVal value As Boolean)
                Me.defaultField = value
            End Set
        End Property

        '''<remarks/>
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

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ValueSingleVariable

        ''' <summary>
        ''' A single string attribute. The class keeps the qualifiers text whole and does not split
        ''' it into codes or match it against the series' qualifier array.
        ''' </summary>
        Private qualifiersField As String

        ''' <summary>
        ''' Enum-typed attribute. During reading the serializer throws if the attribute text matches
        ''' none of CensorCodeEnum's XML names, and during writing it is omitted unless
        ''' censorCodeSpecified is True.
        ''' </summary>
        Private censorCodeField As CensorCodeEnum

        Private censorCodeFieldSpecified As Boolean

        ''' <summary>
        ''' Timestamp of the reading. Example: a value built in code with dateTime set but
        ''' dateTimeSpecified left False is serialized with no dateTime attribute. Read back,
        ''' dateTime is Date.MinValue and dateTimeSpecified is False.
        ''' </summary>
        Private dateTimeField As Date

        ''' <summary>
        ''' Gate for the dateTime attribute. Deserialization sets it True only when the attribute
        ''' exists.
        ''' </summary>
        Private dateTimeFieldSpecified As Boolean

        ''' <summary>
        ''' Enum attribute handled like censorCode: unknown text fails deserialization, and it is
        ''' written only while qualityControlLevelSpecified is True.
        ''' </summary>
        Private qualityControlLevelField As QualityControlLevelEnum

        Private qualityControlLevelFieldSpecified As Boolean

        ''' <summary>
        ''' methodID and sourceID are plain string attributes. No lookup against other elements
        ''' happens in this class.
        ''' </summary>
        Private methodIDField As String

        Private sourceIDField As String

        ''' <summary>
        ''' Example: accuracyStdDev 0 with its flag True writes accuracyStdDev="0". With the flag
        ''' False the attribute is dropped and the 0 is lost on the round trip.
        ''' </summary>
        Private accuracyStdDevField As Double

        Private accuracyStdDevFieldSpecified As Boolean

        ''' <summary>
        ''' Boolean attribute; an absent attribute and an explicit false both leave False here.
        ''' </summary>
        Private codedVocabularyField As Boolean

        ''' <summary>
        ''' Only this flag shows whether codedVocabulary appeared in the input, or is written to the
        ''' output.
        ''' </summary>
        Private codedVocabularyFieldSpecified As Boolean

        ''' <summary>
        ''' Reference type, so it is Nothing when absent and needs no Specified flag.
        ''' </summary>
        Private codedVocabularyTermField As String

        ''' <summary>
        ''' Example: input with no offsetValue attribute gives offsetValue 0 with
        ''' offsetValueSpecified False. Input offsetValue="0" gives 0 with the flag True, so only
        ''' the flag separates the two cases.
        ''' </summary>
        Private offsetValueField As Double

        Private offsetValueFieldSpecified As Boolean

        ''' <summary>
        ''' The offset's unit fields are strings. They are written only when not Nothing,
        ''' independent of offsetValueSpecified.
        ''' </summary>
        Private offsetUnitsAbbreviationField As String

        Private offsetDescriptionField As String

        Private offsetUnitsCodeField As String

        Private oidField As String

        Private metadataDateTimeField As Date

        Private metadataDateTimeFieldSpecified As Boolean

        ''' <summary>
        ''' The reading itself, taken from the element text through XmlText and typed Decimal. Text
        ''' such as 12.5 becomes an exact decimal. Text that is not a valid decimal, including an
        ''' empty element, makes deserialization throw instead of producing Nothing.
        ''' </summary>
        Private valueField As Decimal

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property qualifiers() As String
            Get
                Return Me.qualifiersField
            End Get
            Set(ByVal value As String)
                Me.qualifiersField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property censorCode() As CensorCodeEnum
            Get
                ' Returns the stored enum even when censorCodeSpecified is False. In that case it
                ' is simply the enum's zero value, not data from the XML.
                Return Me.censorCodeField
            End Get
            Set(ByVal value As CensorCodeEnum)
                Me.censorCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property censorCodeSpecified() As Boolean
            Get
                Return Me.censorCodeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.censorCodeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property dateTime() As Date
            Get
                Return Me.dateTimeField
            End Get
            Set(ByVal value As Date)
                ' Assigning a dateTime leaves dateTimeSpecified untouched, so set both when
                ' building a value by hand.
                Me.dateTimeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dateTimeSpecified() As Boolean
            Get
                Return Me.dateTimeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Deserialization calls this setter with True whenever the dateTime attribute is
                ' present. Code that builds readings must do the same, or they lose their
                ' timestamps on output.
                Me.dateTimeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property qualityControlLevel() As QualityControlLevelEnum
            Get
                Return Me.qualityControlLevelField
            End Get
            Set(ByVal value As QualityControlLevelEnum)
                Me.qualityControlLevelField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property qualityControlLevelSpecified() As Boolean
            Get
                Return Me.qualityControlLevelFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.qualityControlLevelFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property methodID() As String
            Get
                Return Me.methodIDField
            End Get
            Set(ByVal value As String)
                Me.methodIDField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property sourceID() As String
            Get
                Return Me.sourceIDField
            End Get
            Set(ByVal value As String)
                Me.sourceIDField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property accuracyStdDev() As Double
            Get
                Return Me.accuracyStdDevField
            End Get
            Set(ByVal value As Double)
                Me.accuracyStdDevField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property accuracyStdDevSpecified() As Boolean
            Get
                Return Me.accuracyStdDevFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.accuracyStdDevFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property codedVocabulary() As Boolean
            Get
                Return Me.codedVocabularyField
            End Get
            Set(ByVal value As Boolean)
                Me.codedVocabularyField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codedVocabularySpecified() As Boolean
            Get
                Return Me.codedVocabularyFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.codedVocabularyFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property codedVocabularyTerm() As String
            Get
                Return Me.codedVocabularyTermField
            End Get
            Set(ByVal value As String)
                Me.codedVocabularyTermField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property offsetValue() As Double
            Get
                Return Me.offsetValueField
            End Get
            Set(ByVal value As Double)
                Me.offsetValueField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property offsetValueSpecified() As Boolean
            Get
                Return Me.offsetValueFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.offsetValueFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property offsetUnitsAbbreviation() As String
            Get
                Return Me.offsetUnitsAbbreviationField
            End Get
            Set(ByVal value As String)
                Me.offsetUnitsAbbreviationField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property offsetDescription() As String
            Get
                Return Me.offsetDescriptionField
            End Get
            Set(ByVal value As String)
                Me.offsetDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property offsetUnitsCode() As String
            Get
                Return Me.offsetUnitsCodeField
            End Get
            Set(ByVal value As String)
                Me.offsetUnitsCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set(ByVal value As String)
                Me.oidField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property metadataDateTime() As Date
            Get
                Return Me.metadataDateTimeField
            End Get
            Set(ByVal value As Date)
                Me.metadataDateTimeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.metadataDateTimeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As Decimal
            Get
                Return Me.valueField
            End Get
            Set(ByVal value As Decimal)
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class TsValuesSingleVariableType

        ''' <summary>
        ''' All readings of the series, one entry per value element, kept in document order. It can
        ''' be Nothing when the series has no value elements.
        ''' </summary>
        Private valueField() As ValueSingleVariable

        ''' <summary>
        ''' Flattened qualifier definitions with one entry per qualifier element. They are not
        ''' linked to the qualifiers strings on individual readings by this class.
        ''' </summary>
        Private qualifierField() As TsValuesSingleVariableTypeQualifier

        ''' <summary>
        ''' Single qualityControlLevel child object; Nothing when absent.
        ''' </summary>
        Private qualityControlLevelField As TsValuesSingleVariableTypeQualityControlLevel

        ''' <summary>
        ''' Boolean attribute, meaningful only while timeZoneShiftAppliedSpecified is True.
        ''' </summary>
        Private timeZoneShiftAppliedField As Boolean

        ''' <summary>
        ''' Gate for writing timeZoneShiftApplied, and set True on reading when the attribute
        ''' exists.
        ''' </summary>
        Private timeZoneShiftAppliedFieldSpecified As Boolean

        ''' <summary>
        ''' unitsAbbreviation and unitsCode are string attributes written only when not Nothing.
        ''' </summary>
        Private unitsAbbreviationField As String

        Private unitsCodeField As String

        ''' <summary>
        ''' Enum attribute, written only when unitsTypeSpecified is True. Unknown text in the XML
        ''' fails deserialization.
        ''' </summary>
        Private unitsTypeField As UnitsTypeEnum

        Private unitsTypeFieldSpecified As Boolean

        ''' <summary>
        ''' The schema type nonNegativeInteger is mapped by XmlSerializer to String, so the count
        ''' arrives as text. It is never compared with the value array: count "3" next to five value
        ''' elements loads without complaint.
        ''' </summary>
        Private countField As String

        ''' <summary>
        ''' Sets unitsAreConverted to False to match the DefaultValue(False) on its property. While
        ''' it is False the serializer omits the attribute, and an input without the attribute reads
        ''' back as False.
        ''' </summary>
        Public Sub New()
            Me.unitsAreConvertedField = False
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("value")> _
        Public Property value() As ValueSingleVariable()
            Get
                Return Me.valueField
            End Get
            Set(ByVal value() As ValueSingleVariable)
                Me.valueField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("qualifier")> _
        Public Property qualifier() As TsValuesSingleVariableTypeQualifier()
            Get
                Return Me.qualifierField
            End Get
            Set(ByVal value() As TsValuesSingleVariableTypeQualifier)
                Me.qualifierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property qualityControlLevel() As TsValuesSingleVariableTypeQualityControlLevel
            Get
                Return Me.qualityControlLevelField
            End Get
            Set(ByVal value As TsValuesSingleVariableTypeQualityControlLevel)
                Me.qualityControlLevelField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property timeZoneShiftApplied() As Boolean
            Get
                Return Me.timeZoneShiftAppliedField
            End Get
            Set(ByVal value As Boolean)
                Me.timeZoneShiftAppliedField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property timeZoneShiftAppliedSpecified() As Boolean
            Get
                Return Me.timeZoneShiftAppliedFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.timeZoneShiftAppliedFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property unitsAbbreviation() As String
            Get
                Return Me.unitsAbbreviationField
            End Get
            Set(ByVal value As String)
                Me.unitsAbbreviationField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property unitsCode() As String
            Get
                Return Me.unitsCodeField
            End Get
            Set(ByVal value As String)
                Me.unitsCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property unitsType() As UnitsTypeEnum
            Get
                Return Me.unitsTypeField
            End Get
            Set(ByVal value As UnitsTypeEnum)
                Me.unitsTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property unitsTypeSpecified() As Boolean
            Get
                Return Me.unitsTypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.unitsTypeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")> _
        Public Property count() As String
            Get
                Return Me.countField
            End Get
            Set(ByVal value As String)
                Me.countField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
        System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property unitsAreConverted() As Boolean
            Get
                Return Me.unitsAreConvertedField
            End Get
            Set(ByVal value As Boolean)
                Me.unitsAreConvertedField = value
            End Set
        End Property
        ''' <summary>
        ''' Declared after its property, which VB allows. It has no Specified companion because
        ''' DefaultValue alone decides emission: only True produces a unitsAreConverted attribute.
        ''' </summary>
        Private unitsAreConvertedField As Boolean
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class TimeSeriesType

        ''' <summary>
        ''' Typed as the empty base SourceInfoType; the actual object is a SiteInfoType or
        ''' DataSetInfoType, recorded on the wire with xsi:type. Callers must test the runtime type,
        ''' for example TypeOf sourceInfo Is SiteInfoType, before reading site fields.
        ''' </summary>
        Private sourceInfoField As SourceInfoType

        Private variableField As VariableInfoType

        ''' <summary>
        ''' Holds the readings together with their qualifier and quality-control definitions. It is
        ''' Nothing when the values element is absent.
        ''' </summary>
        Private valuesField As TsValuesSingleVariableType

        ''' <summary>
        ''' Serialized as an attribute of the time-series element, not as a child element.
        ''' </summary>
        Private nameField As String

        '''<remarks/>
        Public Property sourceInfo() As SourceInfoType
            Get
                Return Me.sourceInfoField
            End Get
            Set(ByVal value As SourceInfoType)
                Me.sourceInfoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property variable() As VariableInfoType
            Get
                Return Me.variableField
            End Get
            Set(ByVal value As VariableInfoType)
                Me.variableField = value
            End Set
        End Property

        '''<remarks/>
        Public Property values() As TsValuesSingleVariableType
            Get
                Return Me.valuesField
            End Get
            Set(ByVal value As TsValuesSingleVariableType)
                Me.valuesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property
    End Class

#End Region

End Namespace
