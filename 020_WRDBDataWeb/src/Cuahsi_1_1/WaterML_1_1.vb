' Describes a WaterML 1.1 time series as a tree of plain classes that XmlSerializer turns into XML
' and back, with every type placed in the namespace named on its XmlType attribute. A
' TimeSeriesType ties together a source description, a variable description and value blocks. The
' source is either a site or a data set, chosen at run time under the empty SourceInfoType base
' and its XmlInclude list, and geographic locations are chosen the same way under the abstract
' GeogLocationType. The classes only store values in private fields behind get/set properties, so
' all XML mapping comes from the attributes on types and properties. Optional value-type members
' are paired with an XmlIgnore'd XxxSpecified Boolean: a caller must set the flag before writing,
' and the serializer sets it when the value is read.
Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace Cuahsi_1_1
    
    ''' <summary>
    ''' Root of one series. The serializer writes sourceInfo, variable and every values block as
    ''' child elements in member order, and name as an attribute. A member left Nothing is omitted
    ''' on output, and an absent element leaves its property Nothing on input, so callers check each
    ''' member before use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class TimeSeriesType
        
        ''' <summary>
        ''' Typed as the empty base class but holding a SiteInfoType or DataSetInfoType at run time.
        ''' The serializer records which one with an xsi:type attribute and resolves it on reading
        ''' through the XmlInclude list on SourceInfoType.
        ''' </summary>
        Private sourceInfoField As SourceInfoType
        
        Private variableField As VariableInfoType
        
        Private valuesField() As TsValuesSingleVariableType
        
        Private nameField As String
        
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
        
        ''' <summary>
        ''' XmlElement on an array writes one values element per entry with no wrapper element, so
        ''' three entries give three sibling values elements. If none appear on input, the property
        ''' stays Nothing rather than becoming an empty array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("values")>  _
        Public Property values() As TsValuesSingleVariableType()
            Get
                Return Me.valuesField
            End Get
            Set
                Me.valuesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute of schema type xs:normalizedString, and omitted entirely when
        ''' name is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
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
    ''' Holds no data of its own, so that sourceInfo can be declared once and hold either subclass.
    ''' The XmlInclude entries are what let the serializer accept those subclasses. Serializing an
    ''' instance of a further subclass fails unless it is added to this list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataSetInfoType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SiteInfoType))>  _
    Public Class SourceInfoType
    End Class
    
    ''' <summary>
    ''' Data-set form of a source. Its members are written as child elements in declaration order
    ''' after the empty base, and its array members repeat without wrapper elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class DataSetInfoType
        Inherits SourceInfoType
        
        Private dataSetIdentifierField As String
        
        Private timeZoneInfoField As DataSetInfoTypeTimeZoneInfo
        
        Private dataSetDescriptionField As String
        
        Private noteField() As NoteType
        
        Private dataSetLocationField As GeogLocationType
        
        ''' <summary>
        ''' Typed as Object so any payload can be attached. The serializer writes its run-time type
        ''' as xsi:type and can write only types it knows, so an arbitrary class placed here makes
        ''' serialization throw. On reading, content of an unrecognized type comes back as an array
        ''' of XmlNode.
        ''' </summary>
        Private extensionField As Object
        
        Private dataSetPropertyField() As PropertyType
        
        Public Property dataSetIdentifier() As String
            Get
                Return Me.dataSetIdentifierField
            End Get
            Set
                Me.dataSetIdentifierField = value
            End Set
        End Property
        
        Public Property timeZoneInfo() As DataSetInfoTypeTimeZoneInfo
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
        ''' Each NoteType becomes its own note element beside the other children, and no notes on
        ''' input leaves the array Nothing.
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
        ''' Typed as the abstract GeogLocationType, so the written element names its concrete shape
        ''' (box, point or line string) through xsi:type.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlElementAttribute("dataSetProperty")>  _
        Public Property dataSetProperty() As PropertyType()
            Get
                Return Me.dataSetPropertyField
            End Get
            Set
                Me.dataSetPropertyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' AnonymousType maps this class to an inline schema type nested inside the timeZoneInfo
    ''' element, so it never appears as a named xsi:type. Its layout matches
    ''' SiteInfoTypeTimeZoneInfo, but the two are distinct classes, and an instance of one cannot be
    ''' assigned where the other is expected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class DataSetInfoTypeTimeZoneInfo
        
        Private defaultTimeZoneField As DataSetInfoTypeTimeZoneInfoDefaultTimeZone
        
        Private daylightSavingsTimeZoneField As DataSetInfoTypeTimeZoneInfoDaylightSavingsTimeZone
        
        ''' <summary>
        ''' A Boolean defaults to False, so on its own it cannot tell an absent attribute from an
        ''' explicit false. The Specified field below records that difference.
        ''' </summary>
        Private siteUsesDaylightSavingsTimeField As Boolean
        
        Private siteUsesDaylightSavingsTimeFieldSpecified As Boolean
        
        Public Property defaultTimeZone() As DataSetInfoTypeTimeZoneInfoDefaultTimeZone
            Get
                Return Me.defaultTimeZoneField
            End Get
            Set
                Me.defaultTimeZoneField = value
            End Set
        End Property
        
        Public Property daylightSavingsTimeZone() As DataSetInfoTypeTimeZoneInfoDaylightSavingsTimeZone
            Get
                Return Me.daylightSavingsTimeZoneField
            End Get
            Set
                Me.daylightSavingsTimeZoneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property siteUsesDaylightSavingsTime() As Boolean
            Get
                Return Me.siteUsesDaylightSavingsTimeField
            End Get
            Set
                Me.siteUsesDaylightSavingsTimeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer finds this flag by its name. The siteUsesDaylightSavingsTime attribute is
        ''' written only while the flag is True, and the flag is set True when the attribute is
        ''' found on input. Setting siteUsesDaylightSavingsTime to True while leaving this flag
        ''' False writes nothing. XmlIgnore keeps the flag itself out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property siteUsesDaylightSavingsTimeSpecified() As Boolean
            Get
                Return Me.siteUsesDaylightSavingsTimeFieldSpecified
            End Get
            Set
                Me.siteUsesDaylightSavingsTimeFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Two string attributes describing a zone. Nothing here parses or checks them, so an offset is
    ''' kept exactly as received.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class TimeZoneType
        
        Private zoneOffsetField As String
        
        Private zoneAbbreviationField As String
        
        ''' <summary>
        ''' normalizedString and token only set the schema type recorded for these attributes, and
        ''' this class does no trimming or validation of the text.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property zoneOffset() As String
            Get
                Return Me.zoneOffsetField
            End Get
            Set
                Me.zoneOffsetField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property zoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set
                Me.zoneAbbreviationField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Mixed shape with four attributes plus free text. For type set to "x" and Value set to
    ''' "hello", the output is a note element with a type attribute of x and text content hello.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class NoteType
        
        Private typeField As String
        
        Private hrefField As String
        
        Private titleField As String
        
        Private showField As String
        
        Private valueField As String
        
        ''' <summary>
        ''' Bracketed because Type is a reserved word in Visual Basic, while the XML attribute is
        ''' still named type.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property [type]() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' href, title and show are stored as plain strings with no format checks, and each is
        ''' omitted when Nothing.
        ''' </summary>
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
        ''' XmlText makes this string the element's text content rather than a child element. A type
        ''' may carry only one XmlText member, so adding a second one here would make the serializer
        ''' reject the class.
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
    ''' Declared MustInherit, so every location is one of the three included subclasses: a box, a
    ''' point or a line string. Wherever a GeogLocationType is expected, the serializer writes the
    ''' concrete subclass name as xsi:type. A new location shape needs another XmlInclude here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonBoxType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonPointType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(latLonLineString))>  _
    Public MustInherit Class GeogLocationType
        
        ''' <summary>
        ''' The initializer means a new object, or one read from XML without an srs attribute, still
        ''' reports EPSG:4326, the common WGS 84 latitude/longitude reference.
        ''' </summary>
        Private srsField As String = "EPSG:4326"
        
        ''' <summary>
        ''' DefaultValue tells the serializer to skip the attribute when it equals this string. The
        ''' initializer and this attribute must hold the same text. If they differed, a value equal
        ''' to the DefaultValue string would be left out on writing and read back as the
        ''' initializer's value instead.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute("EPSG:4326")>  _
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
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
    ''' Bounding box of four Double elements with no Specified flags. All four are always written,
    ''' so an unset side appears as 0, and nothing here keeps south below north or west below east.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class LatLonBoxType
        Inherits GeogLocationType
        
        ''' <summary>
        ''' The elements come out in member order: south, west, north, east.
        ''' </summary>
        Private southField As Double
        
        Private westField As Double
        
        Private northField As Double
        
        Private eastField As Double
        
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
    ''' The lowercase class name is also its XML type name, so an xsi:type naming this shape must
    ''' match that casing exactly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class latLonLineString
        Inherits GeogLocationType
        
        Private coordLatLongField() As CoordType
        
        Private zDirectionField As String
        
        ''' <summary>
        ''' Each point is a repeated coordLatLong element with no wrapper, written in array order,
        ''' and that order is the order of the line.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("coordLatLong")>  _
        Public Property coordLatLong() As CoordType()
            Get
                Return Me.coordLatLongField
            End Get
            Set
                Me.coordLatLongField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Free-form string attribute, omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property zDirection() As String
            Get
                Return Me.zDirectionField
            End Get
            Set
                Me.zDirectionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Site form of a source. Its value-type members, elevation_m and metadataTime, follow the
    ''' Specified pattern, while each reference-type member is simply left out when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class SiteInfoType
        Inherits SourceInfoType
        
        Private siteNameField As String
        
        Private siteCodeField() As SiteInfoTypeSiteCode
        
        Private timeZoneInfoField As SiteInfoTypeTimeZoneInfo
        
        Private geoLocationField As SiteInfoTypeGeoLocation
        
        Private elevation_mField As Double
        
        Private elevation_mFieldSpecified As Boolean
        
        Private verticalDatumField As String
        
        Private noteField() As NoteType
        
        Private extensionField As Object
        
        Private altnameField As String
        
        Private siteTypeField() As String
        
        Private sitePropertyField() As PropertyType
        
        Private oidField As String
        
        Private metadataTimeField As Date
        
        Private metadataTimeFieldSpecified As Boolean
        
        Public Property siteName() As String
            Get
                Return Me.siteNameField
            End Get
            Set
                Me.siteNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A site may list several codes. Each entry becomes its own siteCode element carrying its
        ''' own attributes and text.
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
        
        Public Property timeZoneInfo() As SiteInfoTypeTimeZoneInfo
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
        
        ''' <summary>
        ''' A Double defaults to 0, which is also a valid elevation, so elevation_mSpecified decides
        ''' whether the element exists. An elevation of 0 with the flag False writes nothing, while
        ''' 0 with the flag True writes an elevation_m element of 0.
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
        
        ''' <summary>
        ''' Same Object-typed extension point as on DataSetInfoType, with the same limit that only
        ''' known types can be written.
        ''' </summary>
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
        ''' Several siteType strings are written as repeated sibling elements, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("siteType")>  _
        Public Property siteType() As String()
            Get
                Return Me.siteTypeField
            End Get
            Set
                Me.siteTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("siteProperty")>  _
        Public Property siteProperty() As PropertyType()
            Get
                Return Me.sitePropertyField
            End Get
            Set
                Me.sitePropertyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Qualified form places this attribute in the WaterML namespace with a prefix, unlike the
        ''' unqualified attributes elsewhere, which have no namespace. Code reading the attribute by
        ''' name must include that namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, DataType:="normalizedString")>  _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set
                Me.oidField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date is a value type that defaults to its minimum, so the attribute is written only
        ''' while metadataTimeSpecified is True. It is written as xs:dateTime, and the Kind of the
        ''' Date decides whether a zone designator is appended.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified)>  _
        Public Property metadataTime() As Date
            Get
                Return Me.metadataTimeField
            End Get
            Set
                Me.metadataTimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property metadataTimeSpecified() As Boolean
            Get
                Return Me.metadataTimeFieldSpecified
            End Get
            Set
                Me.metadataTimeFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Site code whose code string is the element's text through Value, with every other field
    ''' written as an attribute. For example, a Value of ABC with network set gives a siteCode
    ''' element with a network attribute and text ABC.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class SiteInfoTypeSiteCode
        
        Private defaultField As Boolean
        
        Private defaultFieldSpecified As Boolean
        
        Private networkField As String
        
        Private siteIDField As Integer
        
        Private siteIDFieldSpecified As Boolean
        
        Private agencyCodeField As String
        
        Private agencyNameField As String
        
        Private valueField As String
        
        ''' <summary>
        ''' Bracketed because Default is a Visual Basic keyword, while the attribute is still named
        ''' default. Like siteID, it is written only while its Specified flag is True.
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
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer defaults to 0. A siteID of 42 with siteIDSpecified left False is dropped from
        ''' the output without any error, so both must be set.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property siteID() As Integer
            Get
                Return Me.siteIDField
            End Get
            Set
                Me.siteIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property siteIDSpecified() As Boolean
            Get
                Return Me.siteIDFieldSpecified
            End Get
            Set
                Me.siteIDFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' agencyCode and agencyName are plain strings, each omitted when Nothing.
        ''' </summary>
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
    ''' Same layout and Specified rule as DataSetInfoTypeTimeZoneInfo, but for sites. Its two zone
    ''' members use their own nested classes, so zone objects built for the data-set form cannot be
    ''' reused here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class SiteInfoTypeTimeZoneInfo
        
        Private defaultTimeZoneField As SiteInfoTypeTimeZoneInfoDefaultTimeZone
        
        Private daylightSavingsTimeZoneField As SiteInfoTypeTimeZoneInfoDaylightSavingsTimeZone
        
        Private siteUsesDaylightSavingsTimeField As Boolean
        
        Private siteUsesDaylightSavingsTimeFieldSpecified As Boolean
        
        Public Property defaultTimeZone() As SiteInfoTypeTimeZoneInfoDefaultTimeZone
            Get
                Return Me.defaultTimeZoneField
            End Get
            Set
                Me.defaultTimeZoneField = value
            End Set
        End Property
        
        Public Property daylightSavingsTimeZone() As SiteInfoTypeTimeZoneInfoDaylightSavingsTimeZone
            Get
                Return Me.daylightSavingsTimeZoneField
            End Get
            Set
                Me.daylightSavingsTimeZoneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property siteUsesDaylightSavingsTime() As Boolean
            Get
                Return Me.siteUsesDaylightSavingsTimeField
            End Get
            Set
                Me.siteUsesDaylightSavingsTimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property siteUsesDaylightSavingsTimeSpecified() As Boolean
            Get
                Return Me.siteUsesDaylightSavingsTimeFieldSpecified
            End Get
            Set
                Me.siteUsesDaylightSavingsTimeFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one geographic location plus any number of local XY entries, the latter written as
    ''' repeated localSiteXY elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class SiteInfoTypeGeoLocation
        
        Private geogLocationField As GeogLocationType
        
        Private localSiteXYField() As SiteInfoTypeGeoLocationLocalSiteXY
        
        ''' <summary>
        ''' Typed as the abstract base, so the value must be a LatLonBoxType, LatLonPointType or
        ''' latLonLineString. A geogLocation element read without xsi:type cannot be built, because
        ''' the base class is MustInherit.
        ''' </summary>
        Public Property geogLocation() As GeogLocationType
            Get
                Return Me.geogLocationField
            End Get
            Set
                Me.geogLocationField = value
            End Set
        End Property
        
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
    ''' Describes the measured quantity: codes, names, category strings, unit, enumerated options or
    ''' categories, notes and extra properties. The descriptive members are plain strings with no
    ''' checks, and the only value-type members, noDataValue and metadataTime, are governed by
    ''' Specified flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class VariableInfoType
        
        Private variableCodeField() As VariableInfoTypeVariableCode
        
        Private variableNameField As String
        
        Private variableDescriptionField As String
        
        Private valueTypeField As String
        
        Private dataTypeField As String
        
        Private generalCategoryField As String
        
        Private sampleMediumField As String
        
        Private unitField As UnitsType
        
        Private optionsField() As ArrayOfOptionOption
        
        Private noteField() As NoteType
        
        Private relatedField As VariableInfoTypeRelated
        
        Private extensionField As Object
        
        Private noDataValueField As Double
        
        Private noDataValueFieldSpecified As Boolean
        
        Private timeScaleField As VariableInfoTypeTimeScale
        
        Private speciationField As String
        
        Private categoriesField() As ArrayOfVariableInfoTypeCategoryCategory
        
        Private variablePropertyField() As PropertyType
        
        Private oidField As String
        
        Private metadataTimeField As Date
        
        Private metadataTimeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Each code becomes its own variableCode element, and no codes on input leaves the array
        ''' Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("variableCode")>  _
        Public Property variableCode() As VariableInfoTypeVariableCode()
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
        
        Public Property valueType() As String
            Get
                Return Me.valueTypeField
            End Get
            Set
                Me.valueTypeField = value
            End Set
        End Property
        
        Public Property dataType() As String
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        Public Property generalCategory() As String
            Get
                Return Me.generalCategoryField
            End Get
            Set
                Me.generalCategoryField = value
            End Set
        End Property
        
        Public Property sampleMedium() As String
            Get
                Return Me.sampleMediumField
            End Get
            Set
                Me.sampleMediumField = value
            End Set
        End Property
        
        Public Property unit() As UnitsType
            Get
                Return Me.unitField
            End Get
            Set
                Me.unitField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArrayItem, unlike XmlElement, wraps the entries. The array becomes one options
        ''' element holding one option child per entry, so two entries give an options element
        ''' containing two option elements. With IsNullable False, a Nothing entry is not written as
        ''' an xsi:nil item.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("option", IsNullable:=false)>  _
        Public Property options() As ArrayOfOptionOption()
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
        ''' The marker for missing data is itself a Double that may legitimately be 0. So
        ''' noDataValueSpecified, not the value, decides whether the element is written, and a
        ''' comparison against noDataValue only means something when that flag is True.
        ''' </summary>
        Public Property noDataValue() As Double
            Get
                Return Me.noDataValueField
            End Get
            Set
                Me.noDataValueField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property noDataValueSpecified() As Boolean
            Get
                Return Me.noDataValueFieldSpecified
            End Get
            Set
                Me.noDataValueFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable True changes the Nothing case. Instead of being omitted, timeScale is written
        ''' as an empty element marked xsi:nil, and such an element reads back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property timeScale() As VariableInfoTypeTimeScale
            Get
                Return Me.timeScaleField
            End Get
            Set
                Me.timeScaleField = value
            End Set
        End Property
        
        Public Property speciation() As String
            Get
                Return Me.speciationField
            End Get
            Set
                Me.speciationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Wrapped like options: one categories element with one category child per entry, and
        ''' Nothing entries are not written as nil items.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("category", IsNullable:=false)>  _
        Public Property categories() As ArrayOfVariableInfoTypeCategoryCategory()
            Get
                Return Me.categoriesField
            End Get
            Set
                Me.categoriesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Extra variable properties repeat as sibling variableProperty elements without a wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("variableProperty")>  _
        Public Property variableProperty() As PropertyType()
            Get
                Return Me.variablePropertyField
            End Get
            Set
                Me.variablePropertyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Namespace-qualified attribute, as on SiteInfoType.oid, so it is written with the WaterML
        ''' prefix.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, DataType:="normalizedString")>  _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set
                Me.oidField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only while metadataTimeSpecified is True. Without the flag, the default minimum
        ''' Date would be indistinguishable from a real time.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified)>  _
        Public Property metadataTime() As Date
            Get
                Return Me.metadataTimeField
            End Get
            Set
                Me.metadataTimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property metadataTimeSpecified() As Boolean
            Get
                Return Me.metadataTimeFieldSpecified
            End Get
            Set
                Me.metadataTimeFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
