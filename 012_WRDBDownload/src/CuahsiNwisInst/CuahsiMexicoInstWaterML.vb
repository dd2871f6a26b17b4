' Maps WaterML 1.0 time-series response XML onto plain .NET objects that
' System.Xml.Serialization's XmlSerializer fills and writes by reflection over their public
' properties. A TimeSeriesResponseType sits at the top and holds query information and one
' TimeSeriesType. That TimeSeriesType carries a polymorphic source description (site or data set),
' a VariableInfoType describing the measured quantity, and the values. Site and data-set
' descriptions share the time-zone, note and geographic-location types, and a location is itself
' polymorphic (point or box). Optional value-typed members are paired with XmlIgnore'd
' ...Specified flags, which decide whether the serializer writes them and report whether a read
' document contained them.
Imports System.Xml.Serialization

Namespace CuahsiNwisInst

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class LabMethodType

    ''' <summary>
    ''' With no override, each property maps to a child element named after the property with its
    ''' exact case, in the WaterML 1.0 namespace set on the class. labMethodID is the only member
    ''' here written as an XML attribute. The serializer needs a public parameterless constructor,
    ''' which this class gets implicitly; adding a constructor with parameters would also require an
    ''' explicit parameterless one.
    ''' </summary>
    Private labNameField As String

    Private labOrganizationField As String

    Private labMethodNameField As String

    Private labMethodDescriptionField As String

    Private labMethodLinkField As String

    ''' <summary>
    ''' Integer cannot be Nothing, so a document without the attribute still leaves 0 here.
    ''' labMethodIDSpecified is the only way to tell "absent" from a real 0.
    ''' </summary>
    Private labMethodIDField As Integer

    ''' <summary>
    ''' XmlSerializer pairs this with labMethodID through the "Specified" name suffix. It is set
    ''' True when the attribute was read, and it must be True for the attribute to be written.
    ''' </summary>
    Private labMethodIDFieldSpecified As Boolean

    '''<remarks/>
    Public Property labName() As String
        Get
            ' The accessors only read or write the backing field. Because the class is marked
            ' DebuggerStepThrough, stepping in the debugger passes over them.
            Return Me.labNameField
        End Get
        Set(ByVal value As String)
            Me.labNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property labOrganization() As String
        Get
            Return Me.labOrganizationField
        End Get
        Set(ByVal value As String)
            Me.labOrganizationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LabMethodName() As String
        Get
            ' The capital L makes the element name LabMethodName, and XML names are
            ' case-sensitive. A document using a lower-case labMethodName element would not bind
            ' here and the value would stay Nothing.
            Return Me.labMethodNameField
        End Get
        Set(ByVal value As String)
            Me.labMethodNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property labMethodDescription() As String
        Get
            Return Me.labMethodDescriptionField
        End Get
        Set(ByVal value As String)
            Me.labMethodDescriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property labMethodLink() As String
        Get
            Return Me.labMethodLinkField
        End Get
        Set(ByVal value As String)
            Me.labMethodLinkField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property labMethodID() As Integer
        Get
            Return Me.labMethodIDField
        End Get
        Set(ByVal value As Integer)
            ' Assigning a value does not set the flag. For example, labMethodID = 42 with
            ' labMethodIDSpecified still False writes no labMethodID attribute at all.
            Me.labMethodIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property labMethodIDSpecified() As Boolean
        Get
            Return Me.labMethodIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' XmlIgnore on this property keeps the flag itself out of the XML. It only steers
            ' whether labMethodID is emitted.
            Me.labMethodIDFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SampleType

    ''' <summary>
    ''' Describes one laboratory sample: a code, a kind taken from sampleTypeEnum, the nested
    ''' LabMethodType, and an optional integer sampleID attribute.
    ''' </summary>
    Private labSampleCodeField As String

    ''' <summary>
    ''' An enum field cannot be empty. With no Specified partner, the serializer always writes it,
    ''' and a missing element reads back as the enum's zero value.
    ''' </summary>
    Private sampleType1Field As sampleTypeEnum

    ''' <summary>
    ''' A reference that is Nothing is simply left out when writing. A missing LabMethod element
    ''' leaves it Nothing after reading.
    ''' </summary>
    Private labMethodField As LabMethodType

    Private sampleIDField As Integer

    ''' <summary>
    ''' This flag follows the same rule as labMethodIDSpecified: sampleID is written only when the
    ''' flag is True, and the flag is set True only when the attribute was read.
    ''' </summary>
    Private sampleIDFieldSpecified As Boolean

    '''<remarks/>
    Public Property labSampleCode() As String
        Get
            Return Me.labSampleCodeField
        End Get
        Set(ByVal value As String)
            Me.labSampleCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("SampleType")> _
    Public Property SampleType1() As sampleTypeEnum
        Get
            ' The XmlElement override makes the element name SampleType while the .NET property is
            ' SampleType1. Code must use SampleType1, but documents must use SampleType.
            Return Me.sampleType1Field
        End Get
        Set(ByVal value As sampleTypeEnum)
            Me.sampleType1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property LabMethod() As LabMethodType
        Get
            Return Me.labMethodField
        End Get
        Set(ByVal value As LabMethodType)
            ' Holds a reference to the caller's object, so later changes to that LabMethodType
            ' show through this sample.
            Me.labMethodField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property sampleID() As Integer
        Get
            Return Me.sampleIDField
        End Get
        Set(ByVal value As Integer)
            ' As with labMethodID, set sampleIDSpecified to True together with this value, or the
            ' attribute is dropped on output.
            Me.sampleIDField = value
        End Set
    End Property

    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class TimeSeriesResponseType

    ''' <summary>
    ''' The outermost object of a response: query information first, then the series. When writing,
    ''' XmlSerializer emits elements in property declaration order, so reordering these properties
    ''' changes the output order.
    ''' </summary>
    Private queryInfoField As QueryInfoType

    ''' <summary>
    ''' Holds exactly one series. If more than one series element appears, they cannot all be kept
    ''' in this single reference.
    ''' </summary>
    Private timeSeriesField As TimeSeriesType

    '''<remarks/>
    Public Property queryInfo() As QueryInfoType
        Get
            Return Me.queryInfoField
        End Get
        Set(ByVal value As QueryInfoType)
            Me.queryInfoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property timeSeries() As TimeSeriesType
        Get
            ' Returns Nothing when the response had no timeSeries element. Callers must check
            ' before reaching into sourceInfo, variable or values.
            Return Me.timeSeriesField
        End Get
        Set(ByVal value As TimeSeriesType)
            Me.timeSeriesField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class TimeSeriesType

    ''' <summary>
    ''' Declared as the base SourceInfoType, but at run time it holds a SiteInfoType or a
    ''' DataSetInfoType. The xsi:type attribute in the XML chooses which one, through the XmlInclude
    ''' list on SourceInfoType. The base type has no members, so callers test the type (TypeOf ...
    ''' Is) before casting to read any data.
    ''' </summary>
    Private sourceInfoField As SourceInfoType

    ''' <summary>
    ''' Description of the measured quantity; see VariableInfoType below for its optional parts.
    ''' </summary>
    Private variableField As VariableInfoType

    ''' <summary>
    ''' The observation values themselves, kept in a separate TsValuesSingleVariableType object.
    ''' </summary>
    Private valuesField As TsValuesSingleVariableType

    ''' <summary>
    ''' Written as an attribute on the series element rather than as a child element.
    ''' </summary>
    Private nameField As String

    '''<remarks/>
    Public Property sourceInfo() As SourceInfoType
        Get
            ' When writing a subclass through this base-typed property, the serializer adds
            ' xsi:type with the subclass name. That works only for types listed in
            ' SourceInfoType's XmlInclude attributes.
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
            ' Nothing when the attribute is absent. A Nothing value is also left out on output.
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SiteInfoType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(DataSetInfoType))> _
Public Class SourceInfoType

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class DataSetInfoType
    Inherits SourceInfoType

    ''' <summary>
    ''' One of the two SourceInfoType subclasses named in that base's XmlInclude list. Removing this
    ''' class from that list would make XmlSerializer reject a DataSetInfoType assigned to
    ''' TimeSeriesType.sourceInfo, because the type would no longer be expected.
    ''' </summary>
    Private dataSetIdentifierField As String

    ''' <summary>
    ''' Inside this namespace the unqualified name timeZoneInfo resolves to the class declared
    ''' below, not System.TimeZoneInfo. The property shares the type's name, which VB allows.
    ''' </summary>
    Private timeZoneInfoField As timeZoneInfo

    Private dataSetDescriptionField As String

    ''' <summary>
    ''' XmlElement("note") on an array writes one repeated &lt;note&gt; element per item with no
    ''' wrapping element. When no note elements are present the array stays Nothing, so test it
    ''' before looping.
    ''' </summary>
    Private noteField() As NoteType

    ''' <summary>
    ''' Declared as GeogLocationType, so the actual object may be a LatLonPointType or a
    ''' LatLonBoxType, chosen by xsi:type through that base's XmlInclude list.
    ''' </summary>
    Private dataSetLocationField As GeogLocationType

    ''' <summary>
    ''' Typed as Object so it can carry arbitrary content. Its run-time type depends on what the
    ''' serializer could match, so check it before any cast.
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
    Public Property timeZoneInfo() As timeZoneInfo
        Get
            Return Me.timeZoneInfoField
        End Get
        Set(ByVal value As timeZoneInfo)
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
    Public Property note() As NoteType()
        Get
            ' Returns the stored array itself, so changing elements through the returned reference
            ' changes this object.
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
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
    Public Property [extension]() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            ' Accepts any object. Writing succeeds only if XmlSerializer can handle that object's
            ' run-time type.
            Me.extensionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class timeZoneInfo

    ''' <summary>
    ''' AnonymousType:=True ties this class to an inline schema type, so the serializer never writes
    ''' an xsi:type name for it. It is shared by SiteInfoType and DataSetInfoType.
    ''' </summary>
    Private defaultTimeZoneField As timeZoneInfoDefaultTimeZone

    ''' <summary>
    ''' Optional. Nothing means no daylight-saving zone element was present or none is to be
    ''' written.
    ''' </summary>
    Private daylightSavingsTimeZoneField As timeZoneInfoDaylightSavingsTimeZone

    ''' <summary>
    ''' Must start out equal to the DefaultValue declared on its property; the constructor below
    ''' sets it that way.
    ''' </summary>
    Private siteUsesDaylightSavingsTimeField As Boolean

    '''<remarks/>
    Public Property defaultTimeZone() As timeZoneInfoDefaultTimeZone
        Get
            Return Me.defaultTimeZoneField
        End Get
        Set(ByVal value As timeZoneInfoDefaultTimeZone)
            Me.defaultTimeZoneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property daylightSavingsTimeZone() As timeZoneInfoDaylightSavingsTimeZone
        Get
            Return Me.daylightSavingsTimeZoneField
        End Get
        Set(ByVal value As timeZoneInfoDaylightSavingsTimeZone)
            Me.daylightSavingsTimeZoneField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(), _
     System.ComponentModel.DefaultValueAttribute(False)> _
    Public Property siteUsesDaylightSavingsTime() As Boolean
        Get
            ' Because of DefaultValue(False), the serializer writes this attribute only when it is
            ' True. A document that omits the attribute therefore reads back as False, matching
            ' what was written.
            Return Me.siteUsesDaylightSavingsTimeField
        End Get
        Set(ByVal value As Boolean)
            Me.siteUsesDaylightSavingsTimeField = value
        End Set
    End Property

    ''' <summary>
    ''' The serializer creates instances through this parameterless constructor, so any default set
    ''' here is what an absent attribute leaves behind.
    ''' </summary>
    Public Sub New()
        ' Keeps the field equal to the declared DefaultValue. If the two differed, a False value
        ' would be omitted on write but the object would not read back as False.
        Me.siteUsesDaylightSavingsTimeField = False
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class timeZoneInfoDefaultTimeZone

    ''' <summary>
    ''' Both members are XML attributes on the default time-zone element. The normalizedString data
    ''' type marks the abbreviation as text without line breaks or tabs.
    ''' </summary>
    Private zoneAbbreviationField As String

    ''' <summary>
    ''' Kept as raw text. Nothing here parses or checks the offset, so callers that need a time span
    ''' must convert it themselves.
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
            ' Returns exactly the attribute text that was read, or Nothing if the attribute was
            ' absent.
            Return Me.zoneOffsetField
        End Get
        Set(ByVal value As String)
            Me.zoneOffsetField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class timeZoneInfoDaylightSavingsTimeZone

    ''' <summary>
    ''' Same shape as timeZoneInfoDefaultTimeZone but a separate type. An instance of one cannot be
    ''' assigned to the property that expects the other.
    ''' </summary>
    Private zoneAbbreviationField As String

    ''' <summary>
    ''' Also raw, unparsed text, with the same conversion left to callers as for the default zone.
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class NoteType

    ''' <summary>
    ''' A note mixes four optional string attributes with free text content, for example &lt;note
    ''' type="a" title="b"&gt;text&lt;/note&gt;. Attributes that are Nothing are omitted on output.
    ''' </summary>
    Private typeField As String

    Private hrefField As String

    Private titleField As String

    Private showField As String

    ''' <summary>
    ''' Bound with XmlText, so this holds the character content between the note's tags rather than
    ''' a child element.
    ''' </summary>
    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property type() As String
        Get
            ' The .NET property name type is also the attribute name read and written.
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
            ' Nothing when the note element had no text content.
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonPointType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonBoxType))> _
Public Class GeogLocationType

    ''' <summary>
    ''' Base of the location hierarchy. XmlInclude names LatLonPointType and LatLonBoxType, so a
    ''' property of this type may hold either, chosen by xsi:type. A new location subclass must be
    ''' added to that list before it can be serialized through such a property.
    ''' </summary>
    Private srsField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(), _
     System.ComponentModel.DefaultValueAttribute("EPSG:4326")> _
    Public Property srs() As String
        Get
            ' Holds whatever value was last assigned or read; the constructor seeds it with
            ' "EPSG:4326".
            Return Me.srsField
        End Get
        Set(ByVal value As String)
            Me.srsField = value
        End Set
    End Property

    ''' <summary>
    ''' Every subclass runs this constructor, so points and boxes start with the same srs value.
    ''' </summary>
    Public Sub New()
        ' Matches the DefaultValue on srs. For example, a new LatLonPointType written without
        ' changes gets no srs attribute, and reading that output gives "EPSG:4326" back. A value
        ' such as "EPSG:4269" is written out and read back unchanged.
        Me.srsField = "EPSG:4326"
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class LatLonBoxType
    Inherits GeogLocationType

    ''' <summary>
    ''' The four bounds are child elements written in the order south, west, north, east. None has a
    ''' Specified flag, so all four are always written, and a missing one reads back as 0.0.
    ''' </summary>
    Private southField As Double

    Private westField As Double

    Private northField As Double

    Private eastField As Double

    '''<remarks/>
    Public Property south() As Double
        Get
            ' Returns the stored Double with no range or ordering check against north.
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
            ' No check is made against the other bounds when this is set.
            Me.eastField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class LatLonPointType
    Inherits GeogLocationType

    ''' <summary>
    ''' Both coordinates are always-written child elements with no Specified flag, so a missing
    ''' element reads as 0.0 and cannot be told apart from a real zero.
    ''' </summary>
    Private latitudeField As Double

    ''' <summary>
    ''' Stored as given. The coordinate system they refer to is whatever srs, inherited from
    ''' GeogLocationType, says.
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SiteInfoType
    Inherits SourceInfoType

    ''' <summary>
    ''' The other SourceInfoType subclass named in the base's XmlInclude list, describing a
    ''' monitoring site. Its optional value-typed members are elevation_m and metadataDateTime, each
    ''' with its own Specified flag.
    ''' </summary>
    Private siteNameField As String

    ''' <summary>
    ''' A site may carry several codes, written as repeated siteCode elements with no wrapper.
    ''' SiteInfoTypeSiteCode.defaultId can mark one of them.
    ''' </summary>
    Private siteCodeField() As SiteInfoTypeSiteCode

    Private timeZoneInfoField As timeZoneInfo

    ''' <summary>
    ''' A wrapper object: the polymorphic geographic location and any local X/Y positions sit one
    ''' level down, inside SiteInfoTypeGeoLocation.
    ''' </summary>
    Private geoLocationField As SiteInfoTypeGeoLocation

    ''' <summary>
    ''' Double cannot be Nothing. When no elevation element is present this stays 0 and
    ''' elevation_mSpecified stays False.
    ''' </summary>
    Private elevation_mField As Double

    Private elevation_mFieldSpecified As Boolean

    ''' <summary>
    ''' Plain text, not interpreted here. It sits next to elevation_m but is written whether or not
    ''' an elevation is.
    ''' </summary>
    Private verticalDatumField As String

    Private noteField() As NoteType

    Private extensionField As Object

    ''' <summary>
    ''' Repeated altname elements, one per alternative name. The array stays Nothing when none
    ''' appear.
    ''' </summary>
    Private altnameField() As String

    ''' <summary>
    ''' Written as an attribute with the normalizedString data type.
    ''' </summary>
    Private oidField As String

    ''' <summary>
    ''' A missing attribute leaves Date's default value here, so check metadataDateTimeSpecified
    ''' before trusting it.
    ''' </summary>
    Private metadataDateTimeField As Date

    ''' <summary>
    ''' Must be set True alongside metadataDateTime for the attribute to be written on output.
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
            ' Returns the array itself, not a copy, so changing an element changes this site.
            Return Me.siteCodeField
        End Get
        Set(ByVal value As SiteInfoTypeSiteCode())
            Me.siteCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property timeZoneInfo() As timeZoneInfo
        Get
            Return Me.timeZoneInfoField
        End Get
        Set(ByVal value As timeZoneInfo)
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
    Public Property elevation_m() As Double
        Get
            Return Me.elevation_mField
        End Get
        Set(ByVal value As Double)
            ' Setting a non-zero elevation alone is not enough. For example, elevation_m = 120.5
            ' with the flag False writes no elevation element.
            Me.elevation_mField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property elevation_mSpecified() As Boolean
        Get
            Return Me.elevation_mFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.elevation_mFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property verticalDatum() As String
        Get
            Return Me.verticalDatumField
        End Get
        Set(ByVal value As String)
            Me.verticalDatumField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property

    '''<remarks/>
    Public Property [extension]() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("altname")> _
    Public Property altname() As String()
        Get
            Return Me.altnameField
        End Get
        Set(ByVal value As String())
            ' Assigning Nothing removes all altname elements from the output.
            Me.altnameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property oid() As String
        Get
            Return Me.oidField
        End Get
        Set(ByVal value As String)
            ' Stored as given; no normalization is applied on assignment.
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
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SiteInfoTypeSiteCode

    ''' <summary>
    ''' One site code: the code text is the element content (Value), and the surrounding attributes
    ''' say which network or agency issued it. All string attributes are optional and left out when
    ''' Nothing.
    ''' </summary>
    Private defaultIdField As Boolean

    ''' <summary>
    ''' defaultId is written only when this flag is True. A read document without the attribute
    ''' leaves both defaultId and this flag False.
    ''' </summary>
    Private defaultIdFieldSpecified As Boolean

    Private networkField As String

    Private siteIDField As String

    Private agencyCodeField As String

    Private agencyNameField As String

    ''' <summary>
    ''' Character content of the siteCode element, bound through XmlText.
    ''' </summary>
    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property defaultId() As Boolean
        Get
            ' Only meaningful when defaultIdSpecified is True; otherwise False may simply mean the
            ' attribute was missing.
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
            ' Held separately from Value: this is an attribute, while Value is the element text.
            Return Me.siteIDField
        End Get
        Set(ByVal value As String)
            Me.siteIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property agencyCode() As String
        Get
            Return Me.agencyCodeField
        End Get
        Set(ByVal value As String)
            Me.agencyCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property agencyName() As String
        Get
            Return Me.agencyNameField
        End Get
        Set(ByVal value As String)
            Me.agencyNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            ' Holds the code exactly as read, with no trimming.
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SiteInfoTypeGeoLocation

    ''' <summary>
    ''' Polymorphic like every GeogLocationType property: it may hold a LatLonPointType or a
    ''' LatLonBoxType, distinguished by xsi:type.
    ''' </summary>
    Private geogLocationField As GeogLocationType

    ''' <summary>
    ''' Zero or more local positions, written as repeated localSiteXY elements. The array stays
    ''' Nothing when none are present.
    ''' </summary>
    Private localSiteXYField() As SiteInfoTypeGeoLocationLocalSiteXY

    '''<remarks/>
    Public Property geogLocation() As GeogLocationType
        Get
            Return Me.geogLocationField
        End Get
        Set(ByVal value As GeogLocationType)
            Me.geogLocationField = value
        End Set
    End Property

    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SiteInfoTypeGeoLocationLocalSiteXY

    ''' <summary>
    ''' X and Y are always-written child elements, so missing ones read as 0.0. Only Z has a
    ''' Specified flag.
    ''' </summary>
    Private xField As Double

    Private yField As Double

    ''' <summary>
    ''' Optional third coordinate. Its value is ignored on output unless ZSpecified is True.
    ''' </summary>
    Private zField As Double

    ''' <summary>
    ''' Set True by the reader only when a Z element was present.
    ''' </summary>
    Private zFieldSpecified As Boolean

    Private noteField() As NoteType

    ''' <summary>
    ''' An attribute of the localSiteXY element, in contrast to X, Y and Z, which are child
    ''' elements.
    ''' </summary>
    Private projectionInformationField As String

    '''<remarks/>
    Public Property X() As Double
        Get
            Return Me.xField
        End Get
        Set(ByVal value As Double)
            Me.xField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Y() As Double
        Get
            Return Me.yField
        End Get
        Set(ByVal value As Double)
            Me.yField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Z() As Double
        Get
            ' Check ZSpecified first, because 0.0 is returned both for a real zero and for a
            ' missing element.
            Return Me.zField
        End Get
        Set(ByVal value As Double)
            Me.zField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ZSpecified() As Boolean
        Get
            Return Me.zFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.zFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property

    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariableInfoType

    ''' <summary>
    ''' Codes for the variable, written as repeated variableCode elements with no wrapper. The
    ''' property shares its name with the variableCode class, which VB resolves by context.
    ''' </summary>
    Private variableCodeField() As variableCode

    Private variableNameField As String

    Private variableDescriptionField As String

    ''' <summary>
    ''' The four enum fields valueType, dataType, generalCategory and sampleMedium each have a
    ''' Specified flag. An enum left unset holds its zero member, so the flag is the only way to
    ''' tell "absent" from that first member.
    ''' </summary>
    Private valueTypeField As valueTypeEnum

    ''' <summary>
    ''' Must be True for valueType to be written. The reader sets it True only when the element is
    ''' present.
    ''' </summary>
    Private valueTypeFieldSpecified As Boolean

    Private dataTypeField As dataTypeEnum

    ''' <summary>
    ''' Partner of dataType, following the same write and read rule.
    ''' </summary>
    Private dataTypeFieldSpecified As Boolean

    Private generalCategoryField As generalCategoryEnum

    ''' <summary>
    ''' Partner of generalCategory, following the same write and read rule.
    ''' </summary>
    Private generalCategoryFieldSpecified As Boolean

    Private sampleMediumField As SampleMediumEnum

    ''' <summary>
    ''' Partner of sampleMedium, following the same write and read rule.
    ''' </summary>
    Private sampleMediumFieldSpecified As Boolean

    ''' <summary>
    ''' A reference to the units object described below. When it is Nothing, no units element is
    ''' written.
    ''' </summary>
    Private unitsField As units

    ''' <summary>
    ''' Unlike the note arrays, XmlArrayItem on the property wraps the items: one &lt;options&gt;
    ''' element containing an &lt;option&gt; child for each entry. IsNullable:=False means a Nothing
    ''' entry is not written as a nil element.
    ''' </summary>
    Private optionsField() As [option]

    Private noteField() As NoteType

    ''' <summary>
    ''' Optional related-variable information; Nothing when absent.
    ''' </summary>
    Private relatedField As VariableInfoTypeRelated

    Private extensionField As Object

    ''' <summary>
    ''' Kept as text, not a number, so callers compare or parse it themselves when screening values.
    ''' </summary>
    Private noDataValueField As String

    ''' <summary>
    ''' Declared with IsNullable:=True on its property, so a Nothing value is written as an empty
    ''' element marked xsi:nil="true" instead of being left out.
    ''' </summary>
    Private timeSupportField As VariableInfoTypeTimeSupport

    Private oidField As String

    ''' <summary>
    ''' A missing attribute leaves Date's default value here; metadataDateTimeSpecified says whether
    ''' it was really present.
    ''' </summary>
    Private metadataDateTimeField As Date

    Private metadataDateTimeFieldSpecified As Boolean

    Private networkField As String

    Private vocabularyField As String

    ''' <summary>
    ''' The property is written [default] because Default is a VB keyword. The brackets do not
    ''' appear in the XML, where the attribute is named default.
    ''' </summary>
    Private defaultField As Boolean

    ''' <summary>
    ''' The default attribute is written only when this is True.
    ''' </summary>
    Private defaultFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("variableCode")> _
    Public Property variableCode() As variableCode()
        Get
            ' Returns the array itself, so edits to its items affect this variable.
            Return Me.variableCodeField
        End Get
        Set(ByVal value As variableCode())
            Me.variableCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property variableName() As String
        Get
            Return Me.variableNameField
        End Get
        Set(ByVal value As String)
            Me.variableNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property variableDescription() As String
        Get
            Return Me.variableDescriptionField
        End Get
        Set(ByVal value As String)
            Me.variableDescriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property valueType() As valueTypeEnum
        Get
            Return Me.valueTypeField
        End Get
        Set(ByVal value As valueTypeEnum)
            ' Assigning a value leaves valueTypeSpecified unchanged; set both to emit the element.
            Me.valueTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property valueTypeSpecified() As Boolean
        Get
            Return Me.valueTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.valueTypeFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property dataType() As dataTypeEnum
        Get
            Return Me.dataTypeField
        End Get
        Set(ByVal value As dataTypeEnum)
            Me.dataTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dataTypeSpecified() As Boolean
        Get
            Return Me.dataTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dataTypeFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property generalCategory() As generalCategoryEnum
        Get
            Return Me.generalCategoryField
        End Get
        Set(ByVal value As generalCategoryEnum)
            Me.generalCategoryField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property generalCategorySpecified() As Boolean
        Get
            Return Me.generalCategoryFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.generalCategoryFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property sampleMedium() As SampleMediumEnum
        Get
            Return Me.sampleMediumField
        End Get
        Set(ByVal value As SampleMediumEnum)
            Me.sampleMediumField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sampleMediumSpecified() As Boolean
        Get
            Return Me.sampleMediumFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleMediumFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property units() As units
        Get
            Return Me.unitsField
        End Get
        Set(ByVal value As units)
            ' Holds the passed reference, not a copy.
            Me.unitsField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("option", IsNullable:=False)> _
    Public Property options() As [option]()
        Get
            ' Returns Nothing when no options element was read. An options element with no
            ' children may instead give an empty array.
            Return Me.optionsField
        End Get
        Set(ByVal value As [option]())
            Me.optionsField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property

    '''<remarks/>
    Public Property related() As VariableInfoTypeRelated
        Get
            Return Me.relatedField
        End Get
        Set(ByVal value As VariableInfoTypeRelated)
            Me.relatedField = value
        End Set
    End Property

    '''<remarks/>
    Public Property [extension]() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property NoDataValue() As String
        Get
            Return Me.noDataValueField
        End Get
        Set(ByVal value As String)
            ' The value is stored exactly as given, with no check that it parses as a number.
            Me.noDataValueField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property timeSupport() As VariableInfoTypeTimeSupport
        Get
            ' After reading, a nil element and a missing element both leave this Nothing.
            Return Me.timeSupportField
        End Get
        Set(ByVal value As VariableInfoTypeTimeSupport)
            Me.timeSupportField = value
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
            ' Assigning True does not set defaultSpecified; without that flag the attribute is not
            ' written.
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class variableCode

    ''' <summary>
    ''' One code for a variable: the code is the element text, and the attributes say which network
    ''' and vocabulary it comes from and whether it is the default.
    ''' </summary>
    Private networkField As String

    Private vocabularyField As String

    ''' <summary>
    ''' Escaped as [default] on the property for the same keyword reason as in VariableInfoType, and
    ''' paired with defaultSpecified.
    ''' </summary>
    Private defaultField As Boolean

    Private defaultFieldSpecified As Boolean

    ''' <summary>
    ''' The XML data type is integer, but the .NET type is String, so the value is not limited to
    ''' the range of any .NET integer type. Callers convert it themselves when they need a number.
    ''' </summary>
    Private variableIDField As String

    ''' <summary>
    ''' Element text bound through XmlText with the token data type, the code value itself.
    ''' </summary>
    Private valueField As String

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
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
    Public Property variableID() As String
        Get
            ' Returns the attribute text unchanged, or Nothing if it was absent.
            Return Me.variableIDField
        End Get
        Set(ByVal value As String)
            Me.variableIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute(DataType:="token")> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class units

    ''' <summary>
    ''' Unit description: the abbreviation and code are attributes, the unit type is an enum
    ''' attribute with a Specified flag, and the unit's name is the element text.
    ''' </summary>
    Private unitsAbbreviationField As String

    ''' <summary>
    ''' Mapped to the token data type, which marks it as text without surrounding or repeated
    ''' whitespace.
    ''' </summary>
    Private unitsCodeField As String

    ''' <summary>
    ''' An attribute holding an enum. Its value is only trustworthy when unitsTypeSpecified is True,
    ''' since a missing attribute leaves the zero member.
    ''' </summary>
    Private unitsTypeField As UnitsTypeEnum

    ''' <summary>
    ''' Must be True for unitsType to be written. The reader sets it only when the attribute is
    ''' present.
    ''' </summary>
    Private unitsTypeFieldSpecified As Boolean

    ''' <summary>
    ''' The text content of the units element, bound through XmlText.
    ''' </summary>
    Private valueField As String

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
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            ' Nothing when the units element had no text content.
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class
End Namespace
