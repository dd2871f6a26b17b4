' Defines plain data classes that XmlSerializer maps to and from WaterML documents. They cover
' site time zones and coordinates, variable descriptions with their codes, units, options, notes
' and relations, time periods, and series catalogs, plus response roots that hold variables and
' time series. Each class keeps one private backing field per property and has no logic, so every
' rule about element names, attributes, text content and optional values lives in the attributes
' on the types and properties. Data flows top-down: a response or catalog object owns arrays of
' child objects, which own their own children, and the serializer walks that tree on both read and
' write.
Option Explicit On 

Imports System.Xml.Serialization

Namespace CuahsiNwsAsos

    ''' <summary>
    ''' Holds the daylight-saving zone of a site's time-zone information. AnonymousType:=True ties
    ''' the class to an element's inline type rather than a named schema type, so the element name
    ''' comes from the parent property that holds it, not from this class name. Serializable allows
    ''' runtime serialization, DebuggerStepThrough makes the debugger step over these accessors, and
    ''' DesignerCategory("code") makes tools open the class as code; every class below repeats the
    ''' same set. Both members are kept as strings, so nothing here parses or range-checks the zone.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SiteInfoTypeTimeZoneInfoDaylightSavingsTimeZone

        ''' <summary>
        ''' Backing field only; the XML attribute name comes from the property below, not from this
        ''' field.
        ''' </summary>
        Private zoneAbbreviationField As String

        Private zoneOffsetField As String

        ''' <summary>
        ''' DataType normalizedString maps the attribute to that schema type while the property
        ''' stays a String. The attribute name is the property name exactly, capital Z included, and
        ''' XML names are case-sensitive, so renaming the property stops existing documents from
        ''' filling it.
        ''' </summary>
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
        ''' No DataType is given, so the offset is written as plain attribute text, and a Nothing
        ''' value leaves the attribute out entirely instead of writing an empty one.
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
    ''' Groups one geographic location with any number of local coordinate points. Neither property
    ''' carries a namespace of its own, so both child elements use the namespace set on the class
    ''' attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SiteInfoTypeGeoLocation

        ''' <summary>
        ''' Single child object; when it is Nothing the geogLocation element is left out of the
        ''' output.
        ''' </summary>
        Private geogLocationField As GeogLocationType

        ''' <summary>
        ''' Stays Nothing until assigned, and in that state no localSiteXY elements are written at
        ''' all.
        ''' </summary>
        Private localSiteXYField() As SiteInfoTypeGeoLocationLocalSiteXY

        ''' <summary>
        ''' No XML attribute is applied, so this becomes a child element named geogLocation whose
        ''' content is decided by the declared type GeogLocationType.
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
        ''' XmlElement on an array flattens it: each item becomes its own localSiteXY element
        ''' directly under the parent with no wrapper, and on reading the repeated elements are
        ''' gathered back into one array in document order. An empty array and Nothing both produce
        ''' no elements, so on reading the two cannot be told apart.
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
    ''' One point in a local coordinate system. X, Y and Z are Doubles with no matching Specified
    ''' flags, so all three are written on every save. For example, a point set only with X = 10 and
    ''' Y = 20 still goes out with a Z element holding 0, the Double default, and a document with no
    ''' Z element reads back as 0 too, indistinguishable from a real zero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SiteInfoTypeGeoLocationLocalSiteXY

        ''' <summary>
        ''' Value-type fields start at 0 when the object is created, so an unset coordinate is never
        ''' Nothing.
        ''' </summary>
        Private xField As Double

        Private yField As Double

        Private zField As Double

        ''' <summary>
        ''' Array of notes for this point; Nothing means no note elements are emitted.
        ''' </summary>
        Private noteField() As SiteInfoTypeGeoLocationLocalSiteXYNote

        Private projectionInformationField As String

        ''' <summary>
        ''' The element name is exactly X, uppercase, so changing the case or name of this property
        ''' changes the XML that is written and read.
        ''' </summary>
        Public Property X() As Double
            Get
                Return Me.xField
            End Get
            Set(ByVal value As Double)
                Me.xField = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same rules as X: always written, 0 when absent on read.
        ''' </summary>
        Public Property Y() As Double
            Get
                Return Me.yField
            End Get
            Set(ByVal value As Double)
                Me.yField = value
            End Set
        End Property

        ''' <summary>
        ''' Same rules as X and Y; Z cannot be made optional without adding a Specified flag.
        ''' </summary>
        Public Property Z() As Double
            Get
                Return Me.zField
            End Get
            Set(ByVal value As Double)
                Me.zField = value
            End Set
        End Property

        ''' <summary>
        ''' Each note in the array is written as a separate note element under the point, in array
        ''' order, with no wrapping element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("note")> _
        Public Property note() As SiteInfoTypeGeoLocationLocalSiteXYNote()
            Get
                Return Me.noteField
            End Get
            Set(ByVal value As SiteInfoTypeGeoLocationLocalSiteXYNote())
                Me.noteField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as an attribute on the localSiteXY element itself, alongside the X, Y and Z
        ''' child elements, and omitted when Nothing.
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
    ''' A note attached to a local coordinate point. It has the same five members as
    ''' SiteInfoTypeNote, VariableInfoTypeNote and seriesCatalogTypeNote, but is a distinct type, so
    ''' a note cannot be moved from one parent to another by assignment; its fields must be copied
    ''' into a new instance of the target type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SiteInfoTypeGeoLocationLocalSiteXYNote

        ''' <summary>
        ''' All five backing fields are strings, so every note member defaults to Nothing and unset
        ''' members are simply omitted.
        ''' </summary>
        Private typeField As String

        Private hrefField As String

        Private titleField As String

        Private showField As String

        Private valueField As String

        ''' <summary>
        ''' Member names such as type, href, title and show become attribute names exactly as
        ''' written, in lowercase.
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
        ''' XmlText makes Value the character content of the note element itself, so a note is
        ''' attributes plus text with no child elements; a Nothing Value writes no text.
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
    ''' A note attached directly to a site, structurally identical to the other note classes but a
    ''' separate type with its own inline schema mapping.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SiteInfoTypeNote

        Private typeField As String

        Private hrefField As String

        Private titleField As String

        Private showField As String

        Private valueField As String

        ''' <summary>
        ''' Attribute on the note element; Nothing omits it.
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
        ''' The note's text body; it shares the element with the four attributes above, so the
        ''' element never holds child elements.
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
    ''' Describes one variable. Unlike most classes here it has no AnonymousType flag, so it maps to
    ''' a named schema type and is reused by both VariablesResponseType.variables and
    ''' seriesCatalogTypeSeries.variable. Child elements are generally written in the order the
    ''' properties are declared, so reordering properties can change the element order a strict
    ''' reader expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class VariableInfoType

        ''' <summary>
        ''' A variable may carry several codes, which is why this is an array rather than one
        ''' object.
        ''' </summary>
        Private variableCodeField() As VariableInfoTypeVariableCode

        Private variableNameField As String

        Private variableDescriptionField As String

        ''' <summary>
        ''' This enum and the Boolean below work as a pair: an enum always holds some value, so only
        ''' the flag can record that the element is absent.
        ''' </summary>
        Private valueTypeField As valueTypeEnum

        Private valueTypeFieldSpecified As Boolean

        Private generalCategoryField As generalCategoryEnum

        Private generalCategoryFieldSpecified As Boolean

        Private sampleMediumField As SampleMediumEnum

        Private sampleMediumFieldSpecified As Boolean

        ''' <summary>
        ''' Single nested units object; Nothing omits the units element.
        ''' </summary>
        Private unitsField As VariableInfoTypeUnits

        ''' <summary>
        ''' Held as a plain array, but written with a wrapping element because of the XmlArrayItem
        ''' on the property.
        ''' </summary>
        Private optionsField() As ArrayOfOptionOption

        Private noteField() As VariableInfoTypeNote

        Private relatedField As VariableInfoTypeRelated

        ''' <summary>
        ''' Typed as Object with no XmlInclude or XmlAnyElement on it, so the XML written depends on
        ''' the run-time type of whatever is stored here.
        ''' </summary>
        Private extensionField As Object

        Private oidField As String

        ''' <summary>
        ''' Date is a value type and can't be Nothing, so the paired flag below decides whether the
        ''' attribute appears.
        ''' </summary>
        Private metadataDateTimeField As Date

        Private metadataDateTimeFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute("variableCode")> _
        Public Property variableCode() As VariableInfoTypeVariableCode()
            Get
                Return Me.variableCodeField
            End Get
            Set(ByVal value As VariableInfoTypeVariableCode())
                Me.variableCodeField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string child element; Nothing leaves the variableName element out.
        ''' </summary>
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

        ''' <summary>
        ''' Setting valueType alone does nothing on output: the serializer writes the valueType
        ''' element only when valueTypeSpecified is True, so callers must set both. On reading, a
        ''' present element sets the flag True, while an absent one leaves the enum at its zero
        ''' value and the flag False.
        ''' </summary>
        Public Property valueType() As valueTypeEnum
            Get
                Return Me.valueTypeField
            End Get
            Set(ByVal value As valueTypeEnum)
                Me.valueTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by name,
        ''' the property name followed by Specified, so renaming either half of the pair silently
        ''' breaks the link.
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

        ''' <summary>
        ''' Written only when generalCategorySpecified is True, under the same pairing rule as
        ''' valueType.
        ''' </summary>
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

        ''' <summary>
        ''' Written only when sampleMediumSpecified is True; setting the enum without the flag
        ''' leaves it out of the output.
        ''' </summary>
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

        Public Property units() As VariableInfoTypeUnits
            Get
                Return Me.unitsField
            End Get
            Set(ByVal value As VariableInfoTypeUnits)
                Me.unitsField = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike note, options uses XmlArrayItem, so the array is wrapped in one options element
        ''' whose children are option elements. IsNullable:=False means a Nothing entry is skipped
        ''' rather than written as a nil element. A Nothing array writes no wrapper, while an empty
        ''' array writes an empty options element, so the two produce different XML.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("option", IsNullable:=False)> _
        Public Property options() As ArrayOfOptionOption()
            Get
                Return Me.optionsField
            End Get
            Set(ByVal value As ArrayOfOptionOption())
                Me.optionsField = value
            End Set
        End Property

        ''' <summary>
        ''' Notes are written as repeated note elements directly under the variable, with no
        ''' wrapper, in contrast to options above.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("note")> _
        Public Property note() As VariableInfoTypeNote()
            Get
                Return Me.noteField
            End Get
            Set(ByVal value As VariableInfoTypeNote())
                Me.noteField = value
            End Set
        End Property

        ''' <summary>
        ''' Single related object holding both parent and related IDs; Nothing omits the related
        ''' element.
        ''' </summary>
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
        ''' Attribute of the variable element mapped to the normalizedString schema type; the
        ''' property stays a String and is not altered by this class.
        ''' </summary>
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
        ''' Written as an attribute only when metadataDateTimeSpecified is True; without the flag
        ''' every variable would carry an attribute holding Date's default value.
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

        ''' <summary>
        ''' Must be set True along with metadataDateTime for the timestamp to appear in the output.
        ''' </summary>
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

    ''' <summary>
    ''' One code for a variable: the code text is the element content, and network, vocabulary,
    ''' default and variableID are attributes on that same element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class VariableInfoTypeVariableCode

        Private networkField As String

        Private vocabularyField As String

        ''' <summary>
        ''' Boolean backing field paired with the Specified flag below, so false and absent stay
        ''' distinct.
        ''' </summary>
        Private defaultField As Boolean

        Private defaultFieldSpecified As Boolean

        Private variableIDField As String

        Private valueField As String

        ''' <summary>
        ''' Attribute with no DataType, written as plain text and omitted when Nothing.
        ''' </summary>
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
        ''' The brackets escape Default, a Visual Basic keyword; the attribute name written is still
        ''' default. The value appears in the XML only when defaultSpecified is True, so a False
        ''' here with the flag unset writes nothing.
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

        ''' <summary>
        ''' Hidden from the XML by XmlIgnore; it only controls whether the default attribute is
        ''' emitted and reports whether it was present on read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.defaultFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Mapped to the schema integer type but held as String, so this class does no numeric
        ''' conversion; callers that need a number must convert it themselves and handle text that
        ''' does not parse.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
        Public Property variableID() As String
            Get
                Return Me.variableIDField
            End Get
            Set(ByVal value As String)
                Me.variableIDField = value
            End Set
        End Property

        ''' <summary>
        ''' The code text is the element content, mapped to the token schema type while remaining a
        ''' String.
        ''' </summary>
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

    ''' <summary>
    ''' Units of a variable: the unit text is the element content, and abbreviation, code and type
    ''' are attributes. unitsType follows the same Specified pairing as the enums in
    ''' VariableInfoType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class VariableInfoTypeUnits

        Private unitsAbbreviationField As String

        Private unitsCodeField As String

        ''' <summary>
        ''' Enum backing field; its zero value is what remains when the attribute is absent on read.
        ''' </summary>
        Private unitsTypeField As UnitsTypeEnum

        Private unitsTypeFieldSpecified As Boolean

        Private valueField As String

        ''' <summary>
        ''' Attribute mapped to normalizedString; the property stays a plain String.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property unitsAbbreviation() As String
            Get
                Return Me.unitsAbbreviationField
            End Get
            Set(ByVal value As String)
                Me.unitsAbbreviationField = value
            End Set
        End Property

        ''' <summary>
        ''' Attribute mapped to the token schema type while held as a String.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property unitsCode() As String
            Get
                Return Me.unitsCodeField
            End Get
            Set(ByVal value As String)
                Me.unitsCodeField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer writes this attribute only when unitsTypeSpecified is True, so both must
        ''' be set together.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property unitsType() As UnitsTypeEnum
            Get
                Return Me.unitsTypeField
            End Get
            Set(ByVal value As UnitsTypeEnum)
                Me.unitsTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Pair flag for unitsType; excluded from the XML itself and found by the serializer
        ''' through its name.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property unitsTypeSpecified() As Boolean
            Get
                Return Me.unitsTypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.unitsTypeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The units element's own text, written beside the three attributes above.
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
    ''' One option element inside VariableInfoType.options. name, optionID and optionCode are
    ''' attributes and Value is the element text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class ArrayOfOptionOption

        Private nameField As String

        Private optionIDField As String

        Private optionCodeField As String

        Private valueField As String

        ''' <summary>
        ''' Attribute mapped to normalizedString while stored as a String.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property

        ''' <summary>
        ''' Mapped to the schema integer type but kept as a String, so no parsing or overflow check
        ''' happens here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
        Public Property optionID() As String
            Get
                Return Me.optionIDField
            End Get
            Set(ByVal value As String)
                Me.optionIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Token-typed attribute held as a String; Nothing omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property optionCode() As String
            Get
                Return Me.optionCodeField
            End Get
            Set(ByVal value As String)
                Me.optionCodeField = value
            End Set
        End Property

        ''' <summary>
        ''' The option's text content, sharing the element with the three attributes.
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
    ''' A note attached to a variable; same five members as the other note classes but a separate
    ''' type, so notes from another parent must be copied field by field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class VariableInfoTypeNote

        Private typeField As String

        Private hrefField As String

        Private titleField As String

        Private showField As String

        Private valueField As String

        ''' <summary>
        ''' Attribute named type exactly as written; Nothing omits it.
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
        ''' Text content of the note element; no child elements are produced.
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
    ''' Holds two independent repeated lists, parentID and relatedID, each written as flat repeated
    ''' elements under the related element; either may be Nothing without affecting the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class VariableInfoTypeRelated

        ''' <summary>
        ''' Backing array for parentID; Nothing writes no parentID elements.
        ''' </summary>
        Private parentIDField() As VariableInfoTypeRelatedParentID

        Private relatedIDField() As VariableInfoTypeRelatedRelatedID

        ''' <summary>
        ''' Each array item becomes its own parentID element, in array order, with no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("parentID")> _
        Public Property parentID() As VariableInfoTypeRelatedParentID()
            Get
                Return Me.parentIDField
            End Get
            Set(ByVal value As VariableInfoTypeRelatedParentID())
                Me.parentIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Each item becomes its own relatedID element; written after the parentID elements because
        ''' of declaration order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("relatedID")> _
        Public Property relatedID() As VariableInfoTypeRelatedRelatedID()
            Get
                Return Me.relatedIDField
            End Get
            Set(ByVal value As VariableInfoTypeRelatedRelatedID())
                Me.relatedIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One parent reference: ID text as element content plus network, vocabulary and default
    ''' attributes. It has the same shape as VariableInfoTypeRelatedRelatedID but is a distinct
    ''' type, so an entry cannot move between the two lists without copying.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class VariableInfoTypeRelatedParentID

        Private networkField As String

        Private vocabularyField As String

        Private defaultField As Boolean

        Private defaultFieldSpecified As Boolean

        Private valueField As String

        ''' <summary>
        ''' Attribute with no DataType; written as plain text and omitted when Nothing.
        ''' </summary>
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
        ''' Escaped keyword name; written as the default attribute only when defaultSpecified is
        ''' True.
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

        ''' <summary>
        ''' Pair flag hidden from the XML; set it True together with default for the attribute to
        ''' appear.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.defaultFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The ID text as element content, with no schema DataType applied.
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
    ''' One related-variable reference, built and serialized exactly like
    ''' VariableInfoTypeRelatedParentID but under the relatedID element name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class VariableInfoTypeRelatedRelatedID

        Private networkField As String

        Private vocabularyField As String

        Private defaultField As Boolean

        Private defaultFieldSpecified As Boolean

        Private valueField As String

        ''' <summary>
        ''' Attribute with no DataType; omitted from output when Nothing.
        ''' </summary>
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
        ''' Escaped keyword name; written only when defaultSpecified is True.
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

        ''' <summary>
        ''' Pair flag for default; without it a False value would be indistinguishable from an
        ''' absent attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.defaultFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The ID text as element content, written beside the attributes.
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
    ''' Named response type holding query information and one time series as two single child
    ''' elements, queryInfo first and then timeSeries; either is omitted when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class TimeSeriesResponseType

        Private queryInfoField As QueryInfoType

        Private timeSeriesField As TimeSeriesType

        ''' <summary>
        ''' Child element whose content is decided by QueryInfoType.
        ''' </summary>
        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set(ByVal value As QueryInfoType)
                Me.queryInfoField = value
            End Set
        End Property

        ''' <summary>
        ''' Only one time series fits here; the property is not an array.
        ''' </summary>
        Public Property timeSeries() As TimeSeriesType
            Get
                Return Me.timeSeriesField
            End Get
            Set(ByVal value As TimeSeriesType)
                Me.timeSeriesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Named response type wrapping a list of variables.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class VariablesResponseType

        Private variablesField() As VariableInfoType

        ''' <summary>
        ''' XmlArrayItem writes one variables wrapper element holding a variable element per item;
        ''' IsNullable:=False skips Nothing entries instead of writing nil elements, and a Nothing
        ''' array omits the wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("variable", IsNullable:=False)> _
        Public Property variables() As VariableInfoType()
            Get
                Return Me.variablesField
            End Get
            Set(ByVal value As VariableInfoType())
                Me.variablesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Empty base class whose only role is to be the declared type of
    ''' seriesCatalogTypeSeries.variableTimeInterval. The three XmlInclude entries register
    ''' TimeSingleType, TimeIntervalType and TimePeriodRealTimeType, so an instance of any of them
    ''' can be stored in that property and is written with an xsi:type naming it; on reading, that
    ''' xsi:type decides which class is built. Any further subclass must be registered here too, or
    ''' the serializer rejects it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeSingleType)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeIntervalType)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimePeriodRealTimeType))> _
    Public Class TimePeriodType

    End Class

    ''' <summary>
    ''' A time span with a begin and end. The two Dates are declared on this subclass, not the base,
    ''' so code holding a TimePeriodType must test and cast to reach them. Both are written on every
    ''' save because they have no Specified flags, and nothing checks that begin comes before end.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class TimeIntervalType
        Inherits TimePeriodType

        ''' <summary>
        ''' Defaults to Date's minimum value until set, and that value is what gets written if the
        ''' caller never assigns it.
        ''' </summary>
        Private beginDateTimeField As Date

        Private endDateTimeField As Date

        ''' <summary>
        ''' Child element named beginDateTime, written in the schema dateTime format by the
        ''' serializer.
        ''' </summary>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set(ByVal value As Date)
                Me.beginDateTimeField = value
            End Set
        End Property

        ''' <summary>
        ''' Same rules as beginDateTime: always written, no ordering check against it.
        ''' </summary>
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set(ByVal value As Date)
                Me.endDateTimeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A real-time window: a duration string plus begin and end Dates. Its begin and end are
    ''' separate members from those on TimeIntervalType and TimeSingleType, so code reading them
    ''' must cast to this exact class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class TimePeriodRealTimeType
        Inherits TimePeriodType

        Private realTimeDataPeriodField As String

        Private beginDateTimeField As Date

        Private endDateTimeField As Date

        ''' <summary>
        ''' Mapped to the schema duration type but held as a String, so the period text is kept as
        ''' written and is not converted to a TimeSpan here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="duration")> _
        Public Property realTimeDataPeriod() As String
            Get
                Return Me.realTimeDataPeriodField
            End Get
            Set(ByVal value As String)
                Me.realTimeDataPeriodField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written because Date has no Specified flag here; an unset value goes out as
        ''' Date's default.
        ''' </summary>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set(ByVal value As Date)
                Me.beginDateTimeField = value
            End Set
        End Property

        ''' <summary>
        ''' Same rules as beginDateTime; nothing relates it to realTimeDataPeriod.
        ''' </summary>
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set(ByVal value As Date)
                Me.endDateTimeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A single instant with optional-looking begin and end Dates. All three Dates are written on
    ''' every save, and nothing ties begin and end to timeSingle.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class TimeSingleType
        Inherits TimePeriodType

        ''' <summary>
        ''' Defaults to Date's minimum value, which is written if never assigned.
        ''' </summary>
        Private timeSingleField As Date

        Private beginDateTimeField As Date

        Private endDateTimeField As Date

        ''' <summary>
        ''' Element named timeSingle, written ahead of beginDateTime and endDateTime by declaration
        ''' order.
        ''' </summary>
        Public Property timeSingle() As Date
            Get
                Return Me.timeSingleField
            End Get
            Set(ByVal value As Date)
                Me.timeSingleField = value
            End Set
        End Property

        ''' <summary>
        ''' Written even when only timeSingle is meaningful, since there is no Specified flag to
        ''' suppress it.
        ''' </summary>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set(ByVal value As Date)
                Me.beginDateTimeField = value
            End Set
        End Property

        ''' <summary>
        ''' Same rules as beginDateTime in this class.
        ''' </summary>
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set(ByVal value As Date)
                Me.endDateTimeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A catalog of series: repeated note and series elements plus two attributes on the catalog
    ''' element. Named (not anonymous) type, so it maps to a schema type of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class seriesCatalogType

        Private noteField() As seriesCatalogTypeNote

        Private seriesField() As seriesCatalogTypeSeries

        Private menuGroupNameField As String

        Private serviceWsdlField As String

        ''' <summary>
        ''' Notes come first, as repeated note elements with no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("note")> _
        Public Property note() As seriesCatalogTypeNote()
            Get
                Return Me.noteField
            End Get
            Set(ByVal value As seriesCatalogTypeNote())
                Me.noteField = value
            End Set
        End Property

        ''' <summary>
        ''' Each array item becomes one series element directly under the catalog, after the notes.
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

        ''' <summary>
        ''' Attribute on the catalog element; Nothing omits it.
        ''' </summary>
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
        ''' Mapped to the schema anyURI type but held as a String, so no URI parsing or validation
        ''' happens in this class.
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
    ''' A note attached to a series catalog, same shape as the other note classes but a separate
    ''' type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class seriesCatalogTypeNote

        Private typeField As String

        Private hrefField As String

        Private titleField As String

        Private showField As String

        Private valueField As String

        ''' <summary>
        ''' Attribute named type exactly as written; Nothing omits it.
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
        ''' The note's text content, written beside its four attributes.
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
    ''' One catalog entry: the full VariableInfoType, a value count and a time period, plus
    ''' dataType, valueType, generalCategory and sampleMedium enums, each with a Specified flag.
    ''' valueType, generalCategory and sampleMedium also exist inside variable; the two copies are
    ''' separate fields and nothing here keeps them in step.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class seriesCatalogTypeSeries

        ''' <summary>
        ''' Enum paired with the flag below; only the flag can mark dataType as absent.
        ''' </summary>
        Private dataTypeField As dataTypeEnum

        Private dataTypeFieldSpecified As Boolean

        ''' <summary>
        ''' Reuses the named VariableInfoType, so a series entry carries a complete variable
        ''' description, with its own codes, units and notes.
        ''' </summary>
        Private variableField As VariableInfoType

        Private valueCountField As seriesCatalogTypeSeriesValueCount

        ''' <summary>
        ''' Declared as the base TimePeriodType but meant to hold one of its registered subclasses,
        ''' since the base has no members and would write an empty element.
        ''' </summary>
        Private variableTimeIntervalField As TimePeriodType

        Private valueTypeField As valueTypeEnum

        Private valueTypeFieldSpecified As Boolean

        Private generalCategoryField As generalCategoryEnum

        Private generalCategoryFieldSpecified As Boolean

        Private sampleMediumField As SampleMediumEnum

        Private sampleMediumFieldSpecified As Boolean

        ''' <summary>
        ''' Written only when dataTypeSpecified is True; on read, absence leaves the enum at its
        ''' zero value.
        ''' </summary>
        Public Property dataType() As dataTypeEnum
            Get
                Return Me.dataTypeField
            End Get
            Set(ByVal value As dataTypeEnum)
                Me.dataTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Pair flag for dataType, hidden from the XML and matched by name.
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

        ''' <summary>
        ''' Child element named variable holding a full VariableInfoType; Nothing omits it.
        ''' </summary>
        Public Property variable() As VariableInfoType
            Get
                Return Me.variableField
            End Get
            Set(ByVal value As VariableInfoType)
                Me.variableField = value
            End Set
        End Property

        ''' <summary>
        ''' Single child object; its content is decided by seriesCatalogTypeSeriesValueCount.
        ''' </summary>
        Public Property valueCount() As seriesCatalogTypeSeriesValueCount
            Get
                Return Me.valueCountField
            End Get
            Set(ByVal value As seriesCatalogTypeSeriesValueCount)
                Me.valueCountField = value
            End Set
        End Property

        ''' <summary>
        ''' The stored object's class picks the xsi:type written, for example a TimeIntervalType
        ''' instance is written as that type with its begin and end elements; reading restores the
        ''' same subclass, so callers must cast to read its dates.
        ''' </summary>
        Public Property variableTimeInterval() As TimePeriodType
            Get
                Return Me.variableTimeIntervalField
            End Get
            Set(ByVal value As TimePeriodType)
                Me.variableTimeIntervalField = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when valueTypeSpecified is True; independent of variable.valueType.
        ''' </summary>
        Public Property valueType() As valueTypeEnum
            Get
                Return Me.valueTypeField
            End Get
            Set(ByVal value As valueTypeEnum)
                Me.valueTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Pair flag for valueType; renaming either member breaks the link.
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

        ''' <summary>
        ''' Written only when generalCategorySpecified is True.
        ''' </summary>
        Public Property generalCategory() As generalCategoryEnum
            Get
                Return Me.generalCategoryField
            End Get
            Set(ByVal value As generalCategoryEnum)
                Me.generalCategoryField = value
            End Set
        End Property

        ''' <summary>
        ''' Pair flag for generalCategory, hidden from the XML.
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

        ''' <summary>
        ''' Written only when sampleMediumSpecified is True, and separate from the sampleMedium
        ''' inside variable.
        ''' </summary>
        Public Property sampleMedium() As SampleMediumEnum
            Get
                Return Me.sampleMediumField
            End Get
            Set(ByVal value As SampleMediumEnum)
                Me.sampleMediumField = value
            End Set
        End Property

        ''' <summary>
        ''' Pair flag for sampleMedium; setting the enum without setting this True leaves it out of
        ''' the output.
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

    End Class
End Namespace
