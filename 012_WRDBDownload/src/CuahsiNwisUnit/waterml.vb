' Maps XML documents in the namespace named on each XmlType attribute onto plain classes that
' XmlSerializer can read and write, covering variable codes, units, time periods, methods,
' sources, quality-control levels, variable lists and time-series value blocks. Each class keeps
' private backing fields behind pass-through properties, and the serialization attributes on those
' properties decide whether a value becomes an XML attribute, element text or child elements.
' Larger classes such as TimeSeriesType and TsValuesSingleVariableType hold the smaller ones, so
' one deserialized reply is a single object tree. Value-type members that may be absent have a
' Boolean partner ending in Specified, which must be True for the member to be written and shows
' whether it was present when read.
Namespace CuahsiNwisUnit

''' <summary>
''' Serializable allows field-level binary serialization, DebuggerStepThrough stops the debugger
''' from stepping into the trivial accessors, and DesignerCategory("code") stops the designer from
''' treating the class as a component. Most classes in this namespace repeat these attributes.
''' AnonymousType:=True maps the class to an element whose schema type has no name of its own, so
''' the serializer treats it as an inline type rather than a named, reusable one.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute( _
 AnonymousType:=True, _
 [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class variableCode

    ''' <summary>
    ''' Property names without an explicit XML name become the XML names, so renaming network or
    ''' vocabulary also renames the attribute read and written.
    ''' </summary>
    Private networkField As String

    Private vocabularyField As String

    ''' <summary>
    ''' A Boolean has no empty value, so this field alone cannot tell a missing default attribute
    ''' from one that says false; defaultFieldSpecified records that difference.
    ''' </summary>
    Private defaultField As Boolean

    ''' <summary>
    ''' Defaults to False, so a new instance writes no default attribute until a caller sets
    ''' defaultSpecified.
    ''' </summary>
    Private defaultFieldSpecified As Boolean

    Private variableIDField As String

    Private valueField As String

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
    ''' Brackets escape the VB keyword Default, and the XML attribute is still named default. It is
    ''' written only when defaultSpecified is True, so setting this to True without the flag leaves
    ''' the attribute out of the output.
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
    ''' XmlIgnore keeps this flag out of the XML. By convention the serializer pairs a Boolean named
    ''' with the Specified suffix with the property of the same stem: it checks the flag before
    ''' writing default, and sets it to True when reading finds the attribute.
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
    ''' xs:integer has no size limit, so the serializer maps it to String instead of Integer.
    ''' Callers that need a number must parse it themselves and handle text that does not fit Int32
    ''' or Int64.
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
    ''' XmlText makes this the element's own character content, so the code sits between the start
    ''' and end tags while network, vocabulary, default and variableID sit on the start tag. The
    ''' token data type labels it as whitespace-collapsed text in the schema.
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
''' Uses the same unitsAbbreviation, unitsCode and unitsType attributes as
''' TsValuesSingleVariableType, plus free text as the element content. Here they describe a
''' standalone element.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute( _
 AnonymousType:=True, _
 [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class units

    Private unitsAbbreviationField As String

    Private unitsCodeField As String

    ''' <summary>
    ''' An enum field starts at zero, so without unitsTypeFieldSpecified a missing attribute could
    ''' not be told apart from the member whose value is zero.
    ''' </summary>
    Private unitsTypeField As UnitsTypeEnum

    ''' <summary>
    ''' Must be set to True together with unitsType, or the enum attribute is left out on output.
    ''' </summary>
    Private unitsTypeFieldSpecified As Boolean

    Private valueField As String

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property unitsAbbreviation() As String
        Get
            Return Me.unitsAbbreviationField
        End Get
        Set(ByVal value As String)
            Me.unitsAbbreviationField = value
        End Set
    End Property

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
    ''' The serializer writes the enum member's name, or the XmlEnum name if UnitsTypeEnum declares
    ''' one. Attribute text that matches no member makes reading fail.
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
    ''' No DataType is given, so the element text is taken as an ordinary string with no token
    ''' labelling.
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
''' Brackets let the class use the VB keyword Option as its name. The properties map a name, an
''' integer identifier and a code to attributes, and the text content to Value.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute( _
 AnonymousType:=True, _
 [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class [option]

    Private nameField As String

    Private optionIDField As String

    Private optionCodeField As String

    Private valueField As String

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
    ''' Stored as String for the same unbounded xs:integer reason as variableCode.variableID, so
    ''' nothing here checks that the text holds only digits.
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
    ''' Element text of the option. It lives beside the three attributes and is not one of them.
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
''' XmlElement is used on these arrays instead of XmlArray, so each entry becomes a repeated
''' parentID or relatedID element directly inside this element, with no wrapper. Because parentID is
''' declared first, all parentID elements come before any relatedID element on output.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute( _
 AnonymousType:=True, _
 [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariableInfoTypeRelated

    ''' <summary>
    ''' Both arrays are Nothing on a new instance, and assigning Nothing writes no elements of that
    ''' kind. Callers should check for Nothing before looping.
    ''' </summary>
    Private parentIDField() As VariableInfoTypeRelatedParentID

    Private relatedIDField() As VariableInfoTypeRelatedRelatedID

    ''' <summary>
    ''' The explicit element name parentID is what appears in the XML, so renaming the property
    ''' leaves the XML unchanged.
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
    ''' Named relatedID in the XML through the attribute, separately from the property name.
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
''' Carries the same network, vocabulary and default attributes and text content as variableCode,
''' but without variableID. It is a separate class from VariableInfoTypeRelatedRelatedID even though
''' their members match, so a change to one is not picked up by the other.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute( _
 AnonymousType:=True, _
 [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariableInfoTypeRelatedParentID

    Private networkField As String

    Private vocabularyField As String

    ''' <summary>
    ''' Paired with defaultFieldSpecified, as in variableCode. A False here with the flag unset
    ''' means the attribute was absent, not that it was false.
    ''' </summary>
    Private defaultField As Boolean

    Private defaultFieldSpecified As Boolean

    Private valueField As String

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
    ''' Written only when defaultSpecified is True. With default = False and the flag True, the
    ''' output carries default="false".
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
    ''' The serializer reads and sets this flag by the Specified naming convention, and XmlIgnore
    ''' keeps it out of the XML.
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
    ''' Holds the identifier text between the tags, while the attributes above qualify it.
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
''' Member for member the same as VariableInfoTypeRelatedParentID, but bound to the relatedID
''' elements of VariableInfoTypeRelated.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute( _
 AnonymousType:=True, _
 [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariableInfoTypeRelatedRelatedID

    Private networkField As String

    Private vocabularyField As String

    Private defaultField As Boolean

    Private defaultFieldSpecified As Boolean

    Private valueField As String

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
    ''' Follows the same rule as the other default properties: it is emitted only when
    ''' defaultSpecified is True.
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

    ''' <summary>
    ''' The element's character content. An empty element reads back as an empty string here, not
    ''' Nothing.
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
''' Mixes mappings: unit and timeInterval have no mapping attribute and so become child elements
''' named after the properties, while isRegular sits on the start tag.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute( _
 AnonymousType:=True, _
 [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariableInfoTypeTimeSupport

    ''' <summary>
    ''' A nested UnitsType object. When it is Nothing, no unit element is written.
    ''' </summary>
    Private unitField As UnitsType

    Private timeIntervalField As Integer

    Private timeIntervalFieldSpecified As Boolean

    ''' <summary>
    ''' Paired with isRegularFieldSpecified, so a missing attribute and an explicit false both leave
    ''' this False.
    ''' </summary>
    Private isRegularField As Boolean

    Private isRegularFieldSpecified As Boolean

    ''' <summary>
    ''' Holds the unit in which timeInterval is counted, as a full UnitsType element rather than a
    ''' code string.
    ''' </summary>
    Public Property unit() As UnitsType
        Get
            Return Me.unitField
        End Get
        Set(ByVal value As UnitsType)
            Me.unitField = value
        End Set
    End Property

    ''' <summary>
    ''' Written as an element only when timeIntervalSpecified is True. For example, timeInterval = 0
    ''' with the flag False writes nothing, while the same 0 with the flag True writes an element
    ''' holding 0.
    ''' </summary>
    Public Property timeInterval() As Integer
        Get
            Return Me.timeIntervalField
        End Get
        Set(ByVal value As Integer)
            Me.timeIntervalField = value
        End Set
    End Property

    ''' <summary>
    ''' Set to True by the serializer when a timeInterval element is read, and kept out of the XML
    ''' by XmlIgnore.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property timeIntervalSpecified() As Boolean
        Get
            Return Me.timeIntervalFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.timeIntervalFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written as an attribute only when isRegularSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property isRegular() As Boolean
        Get
            Return Me.isRegularField
        End Get
        Set(ByVal value As Boolean)
            Me.isRegularField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property isRegularSpecified() As Boolean
        Get
            Return Me.isRegularFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.isRegularFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Unlike the anonymous classes above, this is a named schema type, so it can be reused as the type
''' of several members, as VariableInfoTypeTimeSupport does for unit. Its capitalised properties
''' have no mapping attribute and so produce elements with those capitalised names; UnitID is the
''' one property written as an attribute.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class UnitsType

    Private unitNameField As String

    Private unitDescriptionField As String

    ''' <summary>
    ''' An enum element with a Specified partner. A zero value with unitTypeFieldSpecified False
    ''' means the element was not present.
    ''' </summary>
    Private unitTypeField As UnitsTypeEnum

    Private unitTypeFieldSpecified As Boolean

    Private unitAbbreviationField As String

    ''' <summary>
    ''' An Integer attribute defaults to 0, so unitIDFieldSpecified is the only way to tell a
    ''' missing UnitID from a UnitID of 0.
    ''' </summary>
    Private unitIDField As Integer

    Private unitIDFieldSpecified As Boolean

    ''' <summary>
    ''' String elements need no Specified flag: a Nothing value is simply not written, and a missing
    ''' element reads back as Nothing.
    ''' </summary>
    Public Property UnitName() As String
        Get
            Return Me.unitNameField
        End Get
        Set(ByVal value As String)
            Me.unitNameField = value
        End Set
    End Property

    Public Property UnitDescription() As String
        Get
            Return Me.unitDescriptionField
        End Get
        Set(ByVal value As String)
            Me.unitDescriptionField = value
        End Set
    End Property

    ''' <summary>
    ''' Emitted as a child element only when UnitTypeSpecified is True.
    ''' </summary>
    Public Property UnitType() As UnitsTypeEnum
        Get
            Return Me.unitTypeField
        End Get
        Set(ByVal value As UnitsTypeEnum)
            Me.unitTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property UnitTypeSpecified() As Boolean
        Get
            Return Me.unitTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.unitTypeFieldSpecified = value
        End Set
    End Property

    Public Property UnitAbbreviation() As String
        Get
            Return Me.unitAbbreviationField
        End Get
        Set(ByVal value As String)
            Me.unitAbbreviationField = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the capitalised name UnitID as the attribute name, unlike the lowercase ID attributes
    ''' on the anonymous classes. Renaming the property changes the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UnitID() As Integer
        Get
            Return Me.unitIDField
        End Get
        Set(ByVal value As Integer)
            Me.unitIDField = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set to True whenever code assigns UnitID, or the identifier is dropped on output.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property UnitIDSpecified() As Boolean
        Get
            Return Me.unitIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.unitIDFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' An element whose text is an Int32 count, with an optional countIsEstimated attribute saying
''' whether that count is exact.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute( _
 AnonymousType:=True, _
 [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class seriesCatalogTypeSeriesValueCount

    ''' <summary>
    ''' A value-type attribute, so it needs countIsEstimatedFieldSpecified to record whether the
    ''' attribute was present at all.
    ''' </summary>
    Private countIsEstimatedField As Boolean

    Private countIsEstimatedFieldSpecified As Boolean

    Private valueField As Integer

    ''' <summary>
    ''' Emitted only when countIsEstimatedSpecified is True. A count built in code without that flag
    ''' carries no estimate marker.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property countIsEstimated() As Boolean
        Get
            Return Me.countIsEstimatedField
        End Get
        Set(ByVal value As Boolean)
            Me.countIsEstimatedField = value
        End Set
    End Property

    ''' <summary>
    ''' The serializer sets this flag when it reads the attribute and checks it before writing
    ''' countIsEstimated.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property countIsEstimatedSpecified() As Boolean
        Get
            Return Me.countIsEstimatedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.countIsEstimatedFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The text maps to Integer, so element text that is not a valid 32-bit integer, such as a
    ''' count above 2147483647, makes deserialization of the whole document fail instead of giving a
    ''' partial value.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As Integer
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As Integer)
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' An empty base class used only for polymorphism. The three XmlInclude attributes tell the
''' serializer which subclasses may appear where a TimePeriodType is expected, and it marks each
''' with an xsi:type attribute so reading gives back the right subclass. A new subclass needs its
''' own XmlInclude here, or serializing it through a TimePeriodType member throws.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeIntervalType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeSingleType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(TimePeriodRealTimeType))> _
Public Class TimePeriodType

End Class

''' <summary>
''' The base class is empty, so this subclass declares its own beginDateTime and endDateTime. Code
''' holding a TimePeriodType must cast to the concrete subclass before reading either date.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class TimePeriodRealTimeType
    Inherits TimePeriodType

    ''' <summary>
    ''' Holds the xs:duration text as it appears, because the mapping keeps durations as String.
    ''' </summary>
    Private realTimeDataPeriodField As String

    ''' <summary>
    ''' A Date with no Specified partner, so a missing element leaves this at Date.MinValue.
    ''' </summary>
    Private beginDateTimeField As Date

    Private endDateTimeField As Date

    ''' <summary>
    ''' The duration stays raw text in the lexical form the schema defines, for example P1D. Callers
    ''' that need a TimeSpan must parse it themselves, for instance with XmlConvert.ToTimeSpan.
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
    ''' Date members here have no Specified partner, so they are always written. An instance whose
    ''' date was never set writes Date.MinValue instead of omitting the element.
    ''' </summary>
    Public Property beginDateTime() As Date
        Get
            Return Me.beginDateTimeField
        End Get
        Set(ByVal value As Date)
            Me.beginDateTimeField = value
        End Set
    End Property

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
''' Registered through XmlInclude on TimePeriodType. It adds a timeSingle date to its own begin and
''' end dates, which are separate fields from those of the sibling subclasses.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class TimeSingleType
    Inherits TimePeriodType

    ''' <summary>
    ''' Defaults to Date.MinValue and is always serialized, since no flag can suppress it.
    ''' </summary>
    Private timeSingleField As Date

    Private beginDateTimeField As Date

    Private endDateTimeField As Date

    ''' <summary>
    ''' Written as a timeSingle child element before beginDateTime and endDateTime, following
    ''' declaration order.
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
    ''' Independent of timeSingle, and nothing keeps the two in step; callers must set all three
    ''' dates they mean to send.
    ''' </summary>
    Public Property beginDateTime() As Date
        Get
            Return Me.beginDateTimeField
        End Get
        Set(ByVal value As Date)
            Me.beginDateTimeField = value
        End Set
    End Property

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
''' The plain begin-and-end form of TimePeriodType. It adds only the two dates and carries no
''' duration or single instant.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class TimeIntervalType
    Inherits TimePeriodType

    ''' <summary>
    ''' Never omitted on output. An unset value goes out as Date.MinValue, which readers would see
    ''' as a real date.
    ''' </summary>
    Private beginDateTimeField As Date

    Private endDateTimeField As Date

    Public Property beginDateTime() As Date
        Get
            Return Me.beginDateTimeField
        End Get
        Set(ByVal value As Date)
            Me.beginDateTimeField = value
        End Set
    End Property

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
''' A named schema type whose description and link go out as capitalised child elements, while
''' methodID goes out as a lowercase attribute with a Specified partner.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class MethodType

    Private methodDescriptionField As String

    Private methodLinkField As String

    ''' <summary>
    ''' 0 is also the default, so methodIDFieldSpecified separates an absent ID from an ID of 0.
    ''' </summary>
    Private methodIDField As Integer

    Private methodIDFieldSpecified As Boolean

    Public Property MethodDescription() As String
        Get
            Return Me.methodDescriptionField
        End Get
        Set(ByVal value As String)
            Me.methodDescriptionField = value
        End Set
    End Property

    ''' <summary>
    ''' Plain string with no anyURI data type, unlike SourceType.SourceLink and
    ''' MetaDataType.MetadataLink, so it is handled as ordinary text.
    ''' </summary>
    Public Property MethodLink() As String
        Get
            Return Me.methodLinkField
        End Get
        Set(ByVal value As String)
            Me.methodLinkField = value
        End Set
    End Property

    ''' <summary>
    ''' Written only when methodIDSpecified is True, so code that builds a MethodType must set both.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property methodID() As Integer
        Get
            Return Me.methodIDField
        End Get
        Set(ByVal value As Integer)
            Me.methodIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property methodIDSpecified() As Boolean
        Get
            Return Me.methodIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.methodIDFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Gathers an organization, a description, a nested MetaDataType, a nested ContactInformationType,
''' a link and a sourceID attribute. The nested objects are written only when they are not Nothing,
''' and their elements follow the declaration order of the properties.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SourceType

    Private organizationField As String

    Private sourceDescriptionField As String

    ''' <summary>
    ''' Reference-typed, so Nothing means no Metadata element is written and none was found when
    ''' reading.
    ''' </summary>
    Private metadataField As MetaDataType

    Private contactInformationField As ContactInformationType

    Private sourceLinkField As String

    Private sourceIDField As Integer

    Private sourceIDFieldSpecified As Boolean

    Public Property Organization() As String
        Get
            Return Me.organizationField
        End Get
        Set(ByVal value As String)
            Me.organizationField = value
        End Set
    End Property

    Public Property SourceDescription() As String
        Get
            Return Me.sourceDescriptionField
        End Get
        Set(ByVal value As String)
            Me.sourceDescriptionField = value
        End Set
    End Property

    ''' <summary>
    ''' Serialized as a Metadata element with the MetaDataType members as its children.
    ''' </summary>
    Public Property Metadata() As MetaDataType
        Get
            Return Me.metadataField
        End Get
        Set(ByVal value As MetaDataType)
            Me.metadataField = value
        End Set
    End Property

    Public Property ContactInformation() As ContactInformationType
        Get
            Return Me.contactInformationField
        End Get
        Set(ByVal value As ContactInformationType)
            Me.contactInformationField = value
        End Set
    End Property

    ''' <summary>
    ''' anyURI is mapped to String, so the link is stored as text and is neither checked nor
    ''' resolved here.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property SourceLink() As String
        Get
            Return Me.sourceLinkField
        End Get
        Set(ByVal value As String)
            Me.sourceLinkField = value
        End Set
    End Property

    ''' <summary>
    ''' An Integer attribute that depends on sourceIDSpecified in the same way as methodID.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property sourceID() As Integer
        Get
            Return Me.sourceIDField
        End Get
        Set(ByVal value As Integer)
            Me.sourceIDField = value
        End Set
    End Property

    ''' <summary>
    ''' The serializer's Specified convention links this flag to sourceID; XmlIgnore keeps it out of
    ''' the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sourceIDSpecified() As Boolean
        Get
            Return Me.sourceIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sourceIDFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Five string elements, each written only when it is not Nothing. The element names are the
''' capitalised property names.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class MetaDataType

    Private topicCategoryField As String

    Private titleField As String

    Private abstractField As String

    Private profileVersionField As String

    Private metadataLinkField As String

    Public Property TopicCategory() As String
        Get
            Return Me.topicCategoryField
        End Get
        Set(ByVal value As String)
            Me.topicCategoryField = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return Me.titleField
        End Get
        Set(ByVal value As String)
            Me.titleField = value
        End Set
    End Property

    ''' <summary>
    ''' Brackets are harmless here and do not change the name; the element is still called Abstract.
    ''' </summary>
    Public Property [Abstract]() As String
        Get
            Return Me.abstractField
        End Get
        Set(ByVal value As String)
            Me.abstractField = value
        End Set
    End Property

    Public Property ProfileVersion() As String
        Get
            Return Me.profileVersionField
        End Get
        Set(ByVal value As String)
            Me.profileVersionField = value
        End Set
    End Property

    ''' <summary>
    ''' Like SourceLink, an anyURI element kept as plain text with no checking.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property MetadataLink() As String
        Get
            Return Me.metadataLinkField
        End Get
        Set(ByVal value As String)
            Me.metadataLinkField = value
        End Set
    End Property
End Class

''' <summary>
''' Contact details as capitalised child elements, all strings except Address.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class ContactInformationType

    Private contactNameField As String

    Private typeOfContactField As String

    Private phoneField As String

    Private emailField As String

    ''' <summary>
    ''' Typed as Object rather than String, so what it holds after reading depends on the serializer
    ''' and not on this class.
    ''' </summary>
    Private addressField As Object

    Public Property ContactName() As String
        Get
            Return Me.contactNameField
        End Get
        Set(ByVal value As String)
            Me.contactNameField = value
        End Set
    End Property

    Public Property TypeOfContact() As String
        Get
            Return Me.typeOfContactField
        End Get
        Set(ByVal value As String)
            Me.typeOfContactField = value
        End Set
    End Property

    Public Property Phone() As String
        Get
            Return Me.phoneField
        End Get
        Set(ByVal value As String)
            Me.phoneField = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As String)
            Me.emailField = value
        End Set
    End Property

    ''' <summary>
    ''' When writing, the serializer chooses the XML from the value's runtime type. After reading,
    ''' callers must check the runtime type of what they get back instead of assuming a String.
    ''' </summary>
    Public Property Address() As Object
        Get
            Return Me.addressField
        End Get
        Set(ByVal value As Object)
            Me.addressField = value
        End Set
    End Property
End Class

''' <summary>
''' Text content with an optional Integer qualityControlLevelID attribute. This class is separate
''' from the qualityControlLevel type used by TsValuesSingleVariableType.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class QualityControlLevelType

    ''' <summary>
    ''' Paired with qualityControlLevelIDFieldSpecified because 0 is both the default and a valid
    ''' Integer.
    ''' </summary>
    Private qualityControlLevelIDField As Integer

    Private qualityControlLevelIDFieldSpecified As Boolean

    Private valueField As String

    ''' <summary>
    ''' Written only when qualityControlLevelIDSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qualityControlLevelID() As Integer
        Get
            Return Me.qualityControlLevelIDField
        End Get
        Set(ByVal value As Integer)
            Me.qualityControlLevelIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qualityControlLevelIDSpecified() As Boolean
        Get
            Return Me.qualityControlLevelIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.qualityControlLevelIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The element's own text, which sits beside the ID attribute.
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
''' Pairs one queryInfo element with the list of variables found, as the outer shape of a variables
''' reply.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariablesResponseType

    Private queryInfoField As QueryInfoType

    ''' <summary>
    ''' Nothing on a new instance. It stays Nothing unless a caller or the serializer assigns an
    ''' array.
    ''' </summary>
    Private variablesField() As VariableInfoType

    Public Property queryInfo() As QueryInfoType
        Get
            Return Me.queryInfoField
        End Get
        Set(ByVal value As QueryInfoType)
            Me.queryInfoField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlArrayItem, unlike the XmlElement arrays elsewhere here, keeps a wrapper: one variables
    ''' element holding one variable element per entry. IsNullable:=False makes a Nothing entry be
    ''' skipped instead of written as a nil element, so array positions can shift between writing
    ''' and reading.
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
''' One series: where it came from, which variable it measures and its values, plus a name
''' attribute. The three children are written as sourceInfo, variable and values elements in that
''' order.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class TimeSeriesType

    ''' <summary>
    ''' Nothing means no sourceInfo element is written, so readers of a deserialized series should
    ''' check it before use.
    ''' </summary>
    Private sourceInfoField As SourceInfoType

    Private variableField As VariableInfoType

    Private valuesField As TsValuesSingleVariableType

    Private nameField As String

    ''' <summary>
    ''' Mapped to the sourceInfo element by its property name, so renaming the property breaks
    ''' reading of existing XML.
    ''' </summary>
    Public Property sourceInfo() As SourceInfoType
        Get
            Return Me.sourceInfoField
        End Get
        Set(ByVal value As SourceInfoType)
            Me.sourceInfoField = value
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

    Public Property values() As TsValuesSingleVariableType
        Get
            Return Me.valuesField
        End Get
        Set(ByVal value As TsValuesSingleVariableType)
            Me.valuesField = value
        End Set
    End Property

    ''' <summary>
    ''' The only attribute on the series element. It is a plain string with no data type
    ''' restriction.
    ''' </summary>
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

''' <summary>
''' Holds the data points of one series beside lists of qualifiers, quality-control levels, methods,
''' sources and offsets, each written as repeated sibling elements with no wrapper. Unit details,
''' the time-zone flag and count travel as attributes on this same element.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class TsValuesSingleVariableType

    ''' <summary>
    ''' Like the other arrays here, this is Nothing until assigned, and a Nothing array writes no
    ''' value elements.
    ''' </summary>
    Private valueField() As ValueSingleVariable

    Private qualifierField() As qualifier

    Private qualityControlLevelField() As qualityControlLevel

    Private methodField() As MethodType

    Private sourceField() As SourceType

    Private offsetField() As OffsetType

    ''' <summary>
    ''' A Boolean attribute with a Specified partner, so false and absent both read as False here.
    ''' </summary>
    Private timeZoneShiftAppliedField As Boolean

    Private timeZoneShiftAppliedFieldSpecified As Boolean

    Private unitsAbbreviationField As String

    Private unitsCodeField As String

    Private unitsTypeField As UnitsTypeEnum

    Private unitsTypeFieldSpecified As Boolean

    ''' <summary>
    ''' Held as String because nonNegativeInteger has no size limit. It is stored separately from
    ''' the value array, so the count and the array length can differ.
    ''' </summary>
    Private countField As String

    ''' <summary>
    ''' The initializer, not the DefaultValue attribute, is what makes a missing attribute read as
    ''' False. DefaultValue(False) only tells the serializer to skip writing the attribute when it
    ''' equals False.
    ''' </summary>
    Private unitsAreConvertedField As Boolean = False

    ''' <summary>
    ''' Declaration order sets output order: every value element is written before any qualifier
    ''' element, and so on down the properties. Reordering these properties reorders the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("value")> _
    Public Property value() As ValueSingleVariable()
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As ValueSingleVariable())
            Me.valueField = value
        End Set
    End Property

    ''' <summary>
    ''' The property shares its name with the element type qualifier, so inside this class the name
    ''' resolves to the property.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("qualifier")> _
    Public Property qualifier() As qualifier()
        Get
            Return Me.qualifierField
        End Get
        Set(ByVal value As qualifier())
            Me.qualifierField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("qualityControlLevel")> _
    Public Property qualityControlLevel() As qualityControlLevel()
        Get
            Return Me.qualityControlLevelField
        End Get
        Set(ByVal value As qualityControlLevel())
            Me.qualityControlLevelField = value
        End Set
    End Property

    ''' <summary>
    ''' Each entry becomes a method element of the named MethodType schema type.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("method")> _
    Public Property method() As MethodType()
        Get
            Return Me.methodField
        End Get
        Set(ByVal value As MethodType())
            Me.methodField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("source")> _
    Public Property source() As SourceType()
        Get
            Return Me.sourceField
        End Get
        Set(ByVal value As SourceType())
            Me.sourceField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("offset")> _
    Public Property offset() As OffsetType()
        Get
            Return Me.offsetField
        End Get
        Set(ByVal value As OffsetType())
            Me.offsetField = value
        End Set
    End Property

    ''' <summary>
    ''' Emitted only when timeZoneShiftAppliedSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property timeZoneShiftApplied() As Boolean
        Get
            Return Me.timeZoneShiftAppliedField
        End Get
        Set(ByVal value As Boolean)
            Me.timeZoneShiftAppliedField = value
        End Set
    End Property

    ''' <summary>
    ''' Set by the serializer when the attribute appears and read before writing
    ''' timeZoneShiftApplied.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property timeZoneShiftAppliedSpecified() As Boolean
        Get
            Return Me.timeZoneShiftAppliedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.timeZoneShiftAppliedFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property unitsAbbreviation() As String
        Get
            Return Me.unitsAbbreviationField
        End Get
        Set(ByVal value As String)
            Me.unitsAbbreviationField = value
        End Set
    End Property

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
    ''' Copies the enum-plus-flag pattern of units.unitsType: without unitsTypeSpecified the
    ''' attribute is never written.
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
    ''' Parse with a wide type such as Decimal or BigInteger if the count can exceed the Integer
    ''' range, since the text is not bounded here.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")> _
    Public Property count() As String
        Get
            Return Me.countField
        End Get
        Set(ByVal value As String)
            Me.countField = value
        End Set
    End Property

    ''' <summary>
    ''' Because DefaultValue(False) is set, a True value is written as an attribute and False is
    ''' left out. A document that says false explicitly still reads back as False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(), System.ComponentModel.DefaultValueAttribute(False)> _
    Public Property unitsAreConverted() As Boolean
        Get
            Return Me.unitsAreConvertedField
        End Get
        Set(ByVal value As Boolean)
            Me.unitsAreConvertedField = value
        End Set
    End Property
End Class
End Namespace
