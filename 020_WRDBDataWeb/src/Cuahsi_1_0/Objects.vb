' Defines plain data classes that XmlSerializer maps to and from XML in one shared target
' namespace. They cover variable codes, units, options, related-variable identifiers, time
' support, and a block of time-series values with its supporting lists. In this file each class
' holds only private fields behind get/set properties, with no logic. The shape of the XML comes
' entirely from the attributes, which decide whether a property becomes an XML attribute, a child
' element or the element's text. TsValuesSingleVariableType is the container: it holds arrays of
' ValueSingleVariable, qualifier, qualityControlLevel, MethodType, SourceType and OffsetType, and
' SourceType nests MetaDataType. Optional value-typed members are paired with an XmlIgnore'd
' Specified flag, which the serializer reads before writing and sets after reading.
Namespace Cuahsi_1_0

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class variableCode

        ''' <summary>
        ''' Maps one element whose character content is the code itself, while network, vocabulary,
        ''' default and variableID are carried as attributes. The class is marked Serializable, so
        ''' field-based serializers record these private field names, and renaming a field changes
        ''' that stream format even though the XML stays the same.
        ''' </summary>
        Private networkField As String

        Private vocabularyField As String

        ''' <summary>
        ''' A Boolean can never be Nothing, so this field alone cannot tell "absent" from False. The
        ''' flag on the next field exists for that reason.
        ''' </summary>
        Private defaultField As Boolean

        ''' <summary>
        ''' Starts False, so a new instance writes no default attribute, even after [default] is set
        ''' to True, until this flag is also set to True.
        ''' </summary>
        Private defaultFieldSpecified As Boolean

        Private variableIDField As String

        Private valueField As String

        ''' <summary>
        ''' With no explicit name, the attribute takes the property name exactly, so renaming the
        ''' property renames the XML attribute. A Nothing value writes no attribute, and if the
        ''' attribute is absent on read the property keeps Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set
                ' Stores the string exactly as given, with no trimming or checking, so any format
                ' rule for network values has to be enforced by callers.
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
        ''' Brackets escape the VB keyword Default so it can be used as an identifier. The XML
        ''' attribute is still named default, taken from the property name without brackets.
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

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. XmlSerializer instead finds it by the
        ''' Specified naming pattern and uses it to decide whether to emit [default], and it sets
        ''' the flag to True when a default attribute is read. For example, [default]=True with
        ''' defaultSpecified=False produces no attribute at all.
        ''' </summary>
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
        ''' XmlSerializer requires a String for the schema integer DataType because that type is
        ''' unbounded, so values are not limited to the Int32 range. The property itself performs no
        ''' numeric check on what is stored.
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
        ''' XmlText makes this the element's character content rather than an attribute or a child
        ''' element. Inside the Set block, value names the implicit setter parameter, which shadows
        ''' this property because VB names are case-insensitive, so the assignment stores the
        ''' incoming value.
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class units

        ''' <summary>
        ''' Attribute-and-text form of a unit: abbreviation, code and type go on attributes, and the
        ''' element content goes in Value. UnitsType below carries similar data as child elements
        ''' with different names, such as UnitAbbreviation, so the two classes read and write
        ''' different XML.
        ''' </summary>
        Private unitsAbbreviationField As String

        Private unitsCodeField As String

        ''' <summary>
        ''' Holds whatever UnitsTypeEnum value was assigned or read. Its default value is what the
        ''' property returns when no attribute was present.
        ''' </summary>
        Private unitsTypeField As Cuahsi_1_0.UnitsTypeEnum

        ''' <summary>
        ''' Gate for unitsType: while this is False the serializer omits the attribute, whatever
        ''' unitsType holds. Deserialization sets it to True only when a unitsType attribute is
        ''' present.
        ''' </summary>
        Private unitsTypeFieldSpecified As Boolean

        Private valueField As String

        ''' <summary>
        ''' The normalizedString DataType gives the schema type, whereas unitsCode below uses token.
        ''' The two attributes are therefore typed differently even though both are Strings in VB.
        ''' </summary>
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
        ''' Emitted as an XML attribute, which only works for simple values. Setting this property
        ''' alone does not set unitsTypeSpecified, so callers that build objects must set both.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property unitsType() As Cuahsi_1_0.UnitsTypeEnum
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

        ''' <summary>
        ''' Unlike variableCode.Value, no DataType is given here, so the text maps to a plain schema
        ''' string.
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class [option]

        ''' <summary>
        ''' An option element with name, optionID and optionCode as attributes and the text as
        ''' content. The brackets around option in the class name escape the VB keyword Option.
        ''' Every member is a String, so there are no Specified flags, and a Nothing member simply
        ''' writes nothing.
        ''' </summary>
        Private nameField As String

        Private optionIDField As String

        Private optionCodeField As String

        Private valueField As String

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
        ''' Kept as a String for the schema integer DataType, just like variableCode.variableID, so
        ''' any numeric parsing is up to the caller.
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

        ''' <summary>
        ''' Character content of the option element. A Nothing value writes an element with no text.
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class VariableInfoTypeRelated

        ''' <summary>
        ''' Both arrays use XmlElement with a name and no XmlArray wrapper, so each entry appears as
        ''' a repeated parentID or relatedID child directly inside this element. A Nothing array
        ''' writes no children.
        ''' </summary>
        Private parentIDField() As VariableInfoTypeRelatedParentID

        Private relatedIDField() As VariableInfoTypeRelatedRelatedID

        ''' <summary>
        ''' Entries are written in array index order and read back in document order. Two parentID
        ''' children therefore come back as a two-element array in that same order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("parentID")>  _
        Public Property parentID() As VariableInfoTypeRelatedParentID()
            Get
                Return Me.parentIDField
            End Get
            Set
                Me.parentIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Same layout as parentID. The two arrays are independent, and nothing here checks that an
        ''' identifier appears in only one of them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("relatedID")>  _
        Public Property relatedID() As VariableInfoTypeRelatedRelatedID()
            Get
                Return Me.relatedIDField
            End Get
            Set
                Me.relatedIDField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class VariableInfoTypeRelatedParentID

        ''' <summary>
        ''' Same members as variableCode minus variableID. The text content is the identifier, and
        ''' network, vocabulary and default qualify it as attributes.
        ''' </summary>
        Private networkField As String

        Private vocabularyField As String

        Private defaultField As Boolean

        ''' <summary>
        ''' Gates the default attribute exactly as in variableCode: when this is False, the
        ''' attribute is left out.
        ''' </summary>
        Private defaultFieldSpecified As Boolean

        Private valueField As String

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

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set
                Me.defaultField = value
            End Set
        End Property

        ''' <summary>
        ''' Set this to True together with [default] to make the default attribute appear in output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set
                Me.defaultFieldSpecified = value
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class VariableInfoTypeRelatedRelatedID

        ''' <summary>
        ''' Identical in members to VariableInfoTypeRelatedParentID, but it is a separate type, so
        ''' an instance of one cannot be placed in the other's array without copying its fields
        ''' across.
        ''' </summary>
        Private networkField As String

        Private vocabularyField As String

        Private defaultField As Boolean

        Private defaultFieldSpecified As Boolean

        Private valueField As String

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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class VariableInfoTypeTimeSupport

        ''' <summary>
        ''' unit and timeInterval have no XmlAttribute, so they serialize as child elements named
        ''' after the properties, while isRegular is an attribute. A Nothing unit writes no unit
        ''' element.
        ''' </summary>
        Private unitField As Cuahsi_1_0.UnitsType

        Private timeIntervalField As Integer

        ''' <summary>
        ''' Needed because timeInterval is an Integer whose unset value, 0, is indistinguishable
        ''' from a real 0. Only when this is True is a timeInterval element written.
        ''' </summary>
        Private timeIntervalFieldSpecified As Boolean

        Private isRegularField As Boolean

        Private isRegularFieldSpecified As Boolean

        ''' <summary>
        ''' Holds a whole UnitsType object, so the unit child element's contents follow UnitsType's
        ''' own layout of elements plus a UnitID attribute.
        ''' </summary>
        Public Property unit() As Cuahsi_1_0.UnitsType
            Get
                Return Me.unitField
            End Get
            Set
                Me.unitField = value
            End Set
        End Property

        ''' <summary>
        ''' No range check applies here: zero or negative intervals are stored and written as given,
        ''' once timeIntervalSpecified is True.
        ''' </summary>
        Public Property timeInterval() As Integer
            Get
                Return Me.timeIntervalField
            End Get
            Set
                Me.timeIntervalField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property timeIntervalSpecified() As Boolean
            Get
                Return Me.timeIntervalFieldSpecified
            End Get
            Set
                Me.timeIntervalFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute on the time-support element itself, not on the unit child. It
        ''' needs isRegularSpecified set to True to appear.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property isRegular() As Boolean
            Get
                Return Me.isRegularField
            End Get
            Set
                Me.isRegularField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isRegularSpecified() As Boolean
            Get
                Return Me.isRegularFieldSpecified
            End Get
            Set
                Me.isRegularFieldSpecified = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class UnitsType

        ''' <summary>
        ''' Element-form unit description: UnitName, UnitDescription, UnitType and UnitAbbreviation
        ''' become child elements named exactly as the properties, capital letters included, while
        ''' UnitID is an attribute. XmlType here has no AnonymousType setting, so this is a named
        ''' schema type.
        ''' </summary>
        Private unitNameField As String

        Private unitDescriptionField As String

        Private unitTypeField As Cuahsi_1_0.UnitsTypeEnum

        ''' <summary>
        ''' Gate for the UnitType element. Its default of False means a freshly built object writes
        ''' no UnitType child.
        ''' </summary>
        Private unitTypeFieldSpecified As Boolean

        Private unitAbbreviationField As String

        Private unitIDField As Integer

        ''' <summary>
        ''' Gate for the UnitID attribute. Without it, a UnitID of 0 could not be told apart from
        ''' "not given".
        ''' </summary>
        Private unitIDFieldSpecified As Boolean

        ''' <summary>
        ''' XML names are case-sensitive and come from the property name, so renaming this property
        ''' changes the element name the serializer expects. Existing documents would then no longer
        ''' populate it.
        ''' </summary>
        Public Property UnitName() As String
            Get
                Return Me.unitNameField
            End Get
            Set
                Me.unitNameField = value
            End Set
        End Property

        Public Property UnitDescription() As String
            Get
                Return Me.unitDescriptionField
            End Get
            Set
                Me.unitDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' A child element rather than an attribute, unlike units.unitsType, which holds the same
        ''' kind of value as an attribute.
        ''' </summary>
        Public Property UnitType() As Cuahsi_1_0.UnitsTypeEnum
            Get
                Return Me.unitTypeField
            End Get
            Set
                Me.unitTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for UnitType to be written. Deserialization sets it when a UnitType element
        ''' is found.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UnitTypeSpecified() As Boolean
            Get
                Return Me.unitTypeFieldSpecified
            End Get
            Set
                Me.unitTypeFieldSpecified = value
            End Set
        End Property

        Public Property UnitAbbreviation() As String
            Get
                Return Me.unitAbbreviationField
            End Get
            Set
                Me.unitAbbreviationField = value
            End Set
        End Property

        ''' <summary>
        ''' The only attribute on UnitsType. It is written only when UnitIDSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property UnitID() As Integer
            Get
                Return Me.unitIDField
            End Get
            Set
                Me.unitIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UnitIDSpecified() As Boolean
            Get
                Return Me.unitIDFieldSpecified
            End Get
            Set
                Me.unitIDFieldSpecified = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class TsValuesSingleVariableType

        ''' <summary>
        ''' Holds the values array plus lists of qualifiers, quality-control levels, methods,
        ''' sources and offsets as repeated child elements, with unit and count information as
        ''' attributes on the same element.
        ''' </summary>
        Private valueField() As ValueSingleVariable

        Private qualifierField() As qualifier

        Private qualityControlLevelField() As qualityControlLevel

        Private methodField() As MethodType

        Private sourceField() As SourceType

        Private offsetField() As OffsetType

        ''' <summary>
        ''' Paired with the next field. Neither True nor False is written until the Specified flag
        ''' is set.
        ''' </summary>
        Private timeZoneShiftAppliedField As Boolean

        Private timeZoneShiftAppliedFieldSpecified As Boolean

        Private unitsAbbreviationField As String

        Private unitsCodeField As String

        ''' <summary>
        ''' Typed like units.unitsType and gated the same way, by unitsTypeSpecified.
        ''' </summary>
        Private unitsTypeField As Cuahsi_1_0.UnitsTypeEnum

        Private unitsTypeFieldSpecified As Boolean

        ''' <summary>
        ''' A String, because the serializer maps nonNegativeInteger to String.
        ''' </summary>
        Private countField As String

        ''' <summary>
        ''' Starts at False, which equals the DefaultValue on the unitsAreConverted property, so a
        ''' new instance writes no unitsAreConverted attribute.
        ''' </summary>
        Private unitsAreConvertedField As Boolean = False

        ''' <summary>
        ''' Each ValueSingleVariable becomes its own value child, in array order. In the Set block,
        ''' value is the implicit parameter holding the incoming array, not this property.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("value")>  _
        Public Property value() As ValueSingleVariable()
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as repeated qualifier children. ValueSingleVariable.qualifiers is a separate
        ''' String attribute, and no code here connects the two.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("qualifier")>  _
        Public Property qualifier() As qualifier()
            Get
                Return Me.qualifierField
            End Get
            Set
                Me.qualifierField = value
            End Set
        End Property

        ''' <summary>
        ''' The property shares its name with the element type it holds. Each array entry is a full
        ''' qualityControlLevel object, unlike ValueSingleVariable.qualityControlLevel, which is a
        ''' single attribute value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("qualityControlLevel")>  _
        Public Property qualityControlLevel() As qualityControlLevel()
            Get
                Return Me.qualityControlLevelField
            End Get
            Set
                Me.qualityControlLevelField = value
            End Set
        End Property

        ''' <summary>
        ''' MethodType carries its own methodID, while ValueSingleVariable.methodID is a bare
        ''' Integer. There is no object reference between them, so matching a value to its method
        ''' entry is left to callers.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("method")>  _
        Public Property method() As MethodType()
            Get
                Return Me.methodField
            End Get
            Set
                Me.methodField = value
            End Set
        End Property

        ''' <summary>
        ''' Same arrangement as method: SourceType.sourceID and ValueSingleVariable.sourceID are
        ''' only matching numbers, never linked objects.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("source")>  _
        Public Property source() As SourceType()
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property

        ''' <summary>
        ''' Repeated offset children whose layout comes from OffsetType. Each ValueSingleVariable
        ''' also carries offset fields of its own as attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("offset")>  _
        Public Property offset() As OffsetType()
            Get
                Return Me.offsetField
            End Get
            Set
                Me.offsetField = value
            End Set
        End Property

        ''' <summary>
        ''' An attribute on the values element. It is written only when
        ''' timeZoneShiftAppliedSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property timeZoneShiftApplied() As Boolean
            Get
                Return Me.timeZoneShiftAppliedField
            End Get
            Set
                Me.timeZoneShiftAppliedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property timeZoneShiftAppliedSpecified() As Boolean
            Get
                Return Me.timeZoneShiftAppliedFieldSpecified
            End Get
            Set
                Me.timeZoneShiftAppliedFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same attribute name and DataType as units.unitsAbbreviation, placed directly on the
        ''' values element instead of on a separate units element.
        ''' </summary>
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

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property unitsType() As Cuahsi_1_0.UnitsTypeEnum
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

        ''' <summary>
        ''' Nothing here sets this from, or checks it against, the length of the value array. Three
        ''' value entries with count "5" therefore serialize exactly as given.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")>  _
        Public Property count() As String
            Get
                Return Me.countField
            End Get
            Set
                Me.countField = value
            End Set
        End Property

        ''' <summary>
        ''' DefaultValueAttribute(False) makes XmlSerializer skip the attribute when the value is
        ''' False, so only True appears in output. When reading, an absent attribute leaves the
        ''' field at its initial False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(False)>  _
        Public Property unitsAreConverted() As Boolean
            Get
                Return Me.unitsAreConvertedField
            End Get
            Set
                Me.unitsAreConvertedField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class ValueSingleVariable

        ''' <summary>
        ''' One data point: the reading is the element text, held as a Decimal, and everything else
        ''' (time, codes, IDs, offset details, accuracy, metadata time) rides on attributes. Almost
        ''' every value-typed attribute has its own Specified flag.
        ''' </summary>
        Private qualifiersField As String

        Private censorCodeField As CensorCodeEnum

        Private censorCodeFieldSpecified As Boolean

        ''' <summary>
        ''' No Specified flag pairs with dateTime, so the attribute is always written. An instance
        ''' whose time was never set writes Date's default, midnight on 1 January 0001.
        ''' </summary>
        Private dateTimeField As Date

        Private qualityControlLevelField As QualityControlLevelEnum

        ''' <summary>
        ''' The enum-typed counterpart of the qualityControlLevel class, gated by the flag on the
        ''' next field.
        ''' </summary>
        Private qualityControlLevelFieldSpecified As Boolean

        Private methodIDField As Integer

        Private methodIDFieldSpecified As Boolean

        Private sourceIDField As Integer

        Private sourceIDFieldSpecified As Boolean

        ''' <summary>
        ''' Double with its own Specified flag, so a real accuracy of 0.0 can be written by setting
        ''' the flag.
        ''' </summary>
        Private accuracyStdDevField As Double

        Private accuracyStdDevFieldSpecified As Boolean

        Private codedVocabularyField As Boolean

        Private codedVocabularyFieldSpecified As Boolean

        ''' <summary>
        ''' A String, so it has no flag: it appears whenever it is not Nothing, independent of
        ''' codedVocabulary.
        ''' </summary>
        Private codedVocabularyTermField As String

        Private sampleIDField As Integer

        Private sampleIDFieldSpecified As Boolean

        ''' <summary>
        ''' The offset fields below describe an offset for this single value. Only offsetValue and
        ''' offsetTypeID are value types that need Specified flags.
        ''' </summary>
        Private offsetValueField As Double

        Private offsetValueFieldSpecified As Boolean

        Private offsetTypeIDField As Integer

        Private offsetTypeIDFieldSpecified As Boolean

        Private offsetDescriptionField As String

        Private offsetUnitsAbbreviationField As String

        Private offsetUnitsCodeField As String

        ''' <summary>
        ''' Uses the normalizedString DataType, matching oid on qualifier and qualityControlLevel.
        ''' </summary>
        Private oidField As String

        Private metadataDateTimeField As Date

        Private metadataDateTimeFieldSpecified As Boolean

        ''' <summary>
        ''' Decimal rather than Double keeps decimal digits exactly as read, so 0.1 stays 0.1 rather
        ''' than becoming the nearest binary fraction. Text outside Decimal's range of about ±7.9e28
        ''' cannot be read into it.
        ''' </summary>
        Private valueField As Decimal

        ''' <summary>
        ''' A free-form String attribute. Any split into individual qualifier codes is left to the
        ''' caller.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qualifiers() As String
            Get
                Return Me.qualifiersField
            End Get
            Set
                Me.qualifiersField = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while censorCodeSpecified is True, so leaving the flag False omits the
        ''' censor code entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property censorCode() As CensorCodeEnum
            Get
                Return Me.censorCodeField
            End Get
            Set
                Me.censorCodeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property censorCodeSpecified() As Boolean
            Get
                Return Me.censorCodeFieldSpecified
            End Get
            Set
                Me.censorCodeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as a schema dateTime. How the time zone appears depends on the Date's Kind:
        ''' Utc values get Z, Local values get the machine's offset, and Unspecified values get no
        ''' suffix.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property dateTime() As Date
            Get
                Return Me.dateTimeField
            End Get
            Set
                Me.dateTimeField = value
            End Set
        End Property

        ''' <summary>
        ''' Same name as the qualityControlLevel class but typed QualityControlLevelEnum, so here it
        ''' is a single attribute, not an element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qualityControlLevel() As QualityControlLevelEnum
            Get
                Return Me.qualityControlLevelField
            End Get
            Set
                Me.qualityControlLevelField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qualityControlLevelSpecified() As Boolean
            Get
                Return Me.qualityControlLevelFieldSpecified
            End Get
            Set
                Me.qualityControlLevelFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only with methodIDSpecified set to True. A method ID of 0 needs the flag to be
        ''' distinguishable from "not given".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property methodID() As Integer
            Get
                Return Me.methodIDField
            End Get
            Set
                Me.methodIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property methodIDSpecified() As Boolean
            Get
                Return Me.methodIDFieldSpecified
            End Get
            Set
                Me.methodIDFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Gated by sourceIDSpecified in the same way as methodID.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sourceID() As Integer
            Get
                Return Me.sourceIDField
            End Get
            Set
                Me.sourceIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sourceIDSpecified() As Boolean
            Get
                Return Me.sourceIDFieldSpecified
            End Get
            Set
                Me.sourceIDFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property accuracyStdDev() As Double
            Get
                Return Me.accuracyStdDevField
            End Get
            Set
                Me.accuracyStdDevField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property accuracyStdDevSpecified() As Boolean
            Get
                Return Me.accuracyStdDevFieldSpecified
            End Get
            Set
                Me.accuracyStdDevFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' When reading, this is True only if the attribute said so. The Specified flag shows
        ''' whether the attribute appeared at all.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property codedVocabulary() As Boolean
            Get
                Return Me.codedVocabularyField
            End Get
            Set
                Me.codedVocabularyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property codedVocabularySpecified() As Boolean
            Get
                Return Me.codedVocabularyFieldSpecified
            End Get
            Set
                Me.codedVocabularyFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No flag is needed, because a Nothing term writes no attribute regardless of
        ''' codedVocabulary.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property codedVocabularyTerm() As String
            Get
                Return Me.codedVocabularyTermField
            End Get
            Set
                Me.codedVocabularyTermField = value
            End Set
        End Property

        ''' <summary>
        ''' Attribute gated by sampleIDSpecified. A sampleID of 0 with the flag True is written as
        ''' 0.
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleIDSpecified() As Boolean
            Get
                Return Me.sampleIDFieldSpecified
            End Get
            Set
                Me.sampleIDFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Double attribute gated by offsetValueSpecified. An offset of 0.0 is only written if that
        ''' flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property offsetValue() As Double
            Get
                Return Me.offsetValueField
            End Get
            Set
                Me.offsetValueField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property offsetValueSpecified() As Boolean
            Get
                Return Me.offsetValueFieldSpecified
            End Get
            Set
                Me.offsetValueFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Gated by offsetTypeIDSpecified. It is a plain number, not a reference to any OffsetType
        ''' in the container's offset array.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property offsetTypeID() As Integer
            Get
                Return Me.offsetTypeIDField
            End Get
            Set
                Me.offsetTypeIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property offsetTypeIDSpecified() As Boolean
            Get
                Return Me.offsetTypeIDFieldSpecified
            End Get
            Set
                Me.offsetTypeIDFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Free text attribute with no DataType, written whenever it is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property offsetDescription() As String
            Get
                Return Me.offsetDescriptionField
            End Get
            Set
                Me.offsetDescriptionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property offsetUnitsAbbreviation() As String
            Get
                Return Me.offsetUnitsAbbreviationField
            End Get
            Set
                Me.offsetUnitsAbbreviationField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property offsetUnitsCode() As String
            Get
                Return Me.offsetUnitsCodeField
            End Get
            Set
                Me.offsetUnitsCodeField = value
            End Set
        End Property

        ''' <summary>
        ''' Uses normalizedString, which is typed differently from the plain string used by
        ''' offsetDescription and the other offset attributes.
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
        ''' Unlike dateTime, this Date is optional: metadataDateTimeSpecified decides whether it is
        ''' written.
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

        ''' <summary>
        ''' Element text parsed as a Decimal on read, so the text must be a valid decimal number for
        ''' the value element to deserialize.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As Decimal
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class qualifier

        ''' <summary>
        ''' A qualifier entry: code, ID, oid and metadata timestamp, plus the network, vocabulary
        ''' and default trio also found on variableCode, with the text as content.
        ''' </summary>
        Private qualifierCodeField As String

        ''' <summary>
        ''' A String for the schema integer DataType on the qualifierID property, the same pattern
        ''' as optionID.
        ''' </summary>
        Private qualifierIDField As String

        Private oidField As String

        Private metadataDateTimeField As Date

        Private metadataDateTimeFieldSpecified As Boolean

        Private networkField As String

        Private vocabularyField As String

        Private defaultField As Boolean

        Private defaultFieldSpecified As Boolean

        Private valueField As String

        ''' <summary>
        ''' token DataType, like variableCode.Value. The code is an attribute here, and Value
        ''' carries the qualifier's text.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property qualifierCode() As String
            Get
                Return Me.qualifierCodeField
            End Get
            Set
                Me.qualifierCodeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
        Public Property qualifierID() As String
            Get
                Return Me.qualifierIDField
            End Get
            Set
                Me.qualifierIDField = value
            End Set
        End Property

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
        ''' Optional Date, written only when metadataDateTimeSpecified is True. Kind affects the
        ''' zone suffix as for ValueSingleVariable.dateTime.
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
        ''' Brackets escape the keyword. The attribute is named default and needs defaultSpecified
        ''' set to True to appear.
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
        ''' Character content of the qualifier element, independent of qualifierCode.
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class qualityControlLevel

        ''' <summary>
        ''' Has no text property, unlike qualifier. Its single XmlElement member,
        ''' qualityControlLevelID, becomes a child element, while all the others are attributes.
        ''' </summary>
        Private qualityControlLevelIDField As String

        Private qualityControlLevelCodeField As String

        Private oidField As String

        Private metadataDateTimeField As Date

        Private metadataDateTimeFieldSpecified As Boolean

        Private networkField As String

        Private vocabularyField As String

        Private defaultField As Boolean

        Private defaultFieldSpecified As Boolean

        ''' <summary>
        ''' An XmlElementAttribute given only a DataType keeps the property name as the child
        ''' element name. Note that this ID is an element, while every other ID in this file is an
        ''' attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property qualityControlLevelID() As String
            Get
                Return Me.qualityControlLevelIDField
            End Get
            Set
                Me.qualityControlLevelIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain String attribute with no DataType, so no schema type beyond string applies.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qualityControlLevelCode() As String
            Get
                Return Me.qualityControlLevelCodeField
            End Get
            Set
                Me.qualityControlLevelCodeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set
                Me.oidField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property metadataDateTime() As Date
            Get
                Return Me.metadataDateTimeField
            End Get
            Set
                Me.metadataDateTimeField = value
            End Set
        End Property

        ''' <summary>
        ''' Gates metadataDateTime in the same way as on qualifier.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set
                Me.metadataDateTimeFieldSpecified = value
            End Set
        End Property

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

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class MethodType

        ''' <summary>
        ''' MethodDescription and MethodLink become child elements, and methodID is an attribute
        ''' gated by methodIDSpecified.
        ''' </summary>
        Private methodDescriptionField As String

        Private methodLinkField As String

        Private methodIDField As Integer

        Private methodIDFieldSpecified As Boolean

        Public Property MethodDescription() As String
            Get
                Return Me.methodDescriptionField
            End Get
            Set
                Me.methodDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' No anyURI DataType is given here, unlike SourceType.SourceLink, so this is a plain
        ''' string element.
        ''' </summary>
        Public Property MethodLink() As String
            Get
                Return Me.methodLinkField
            End Get
            Set
                Me.methodLinkField = value
            End Set
        End Property

        ''' <summary>
        ''' The number that ValueSingleVariable.methodID is expected to match. Without
        ''' methodIDSpecified set to True it is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property methodID() As Integer
            Get
                Return Me.methodIDField
            End Get
            Set
                Me.methodIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property methodIDSpecified() As Boolean
            Get
                Return Me.methodIDFieldSpecified
            End Get
            Set
                Me.methodIDFieldSpecified = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class SourceType

        ''' <summary>
        ''' Source details as child elements, with nested MetaDataType and ContactInformationType
        ''' objects written as sub-elements when they are not Nothing, and sourceID as an attribute.
        ''' </summary>
        Private organizationField As String

        Private sourceDescriptionField As String

        Private metadataField As MetaDataType

        Private contactInformationField As ContactInformationType

        Private sourceLinkField As String

        Private sourceIDField As Integer

        Private sourceIDFieldSpecified As Boolean

        Public Property Organization() As String
            Get
                Return Me.organizationField
            End Get
            Set
                Me.organizationField = value
            End Set
        End Property

        Public Property SourceDescription() As String
            Get
                Return Me.sourceDescriptionField
            End Get
            Set
                Me.sourceDescriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Holds a MetaDataType object. A Nothing value writes no Metadata element.
        ''' </summary>
        Public Property Metadata() As MetaDataType
            Get
                Return Me.metadataField
            End Get
            Set
                Me.metadataField = value
            End Set
        End Property

        Public Property ContactInformation() As ContactInformationType
            Get
                Return Me.contactInformationField
            End Get
            Set
                Me.contactInformationField = value
            End Set
        End Property

        ''' <summary>
        ''' Typed as anyURI through the DataType, though stored as a String. The property does no
        ''' URI parsing itself.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")>  _
        Public Property SourceLink() As String
            Get
                Return Me.sourceLinkField
            End Get
            Set
                Me.sourceLinkField = value
            End Set
        End Property

        ''' <summary>
        ''' The number that ValueSingleVariable.sourceID is expected to match. It needs
        ''' sourceIDSpecified set to True to be written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sourceID() As Integer
            Get
                Return Me.sourceIDField
            End Get
            Set
                Me.sourceIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sourceIDSpecified() As Boolean
            Get
                Return Me.sourceIDFieldSpecified
            End Get
            Set
                Me.sourceIDFieldSpecified = value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class MetaDataType

        ''' <summary>
        ''' Five string child elements. All are reference types, so there are no Specified flags,
        ''' and a Nothing member is simply left out.
        ''' </summary>
        Private topicCategoryField As String

        Private titleField As String

        Private abstractField As String

        Private profileVersionField As String

        Private metadataLinkField As String

        Public Property TopicCategory() As String
            Get
                Return Me.topicCategoryField
            End Get
            Set
                Me.topicCategoryField = value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property

        ''' <summary>
        ''' Brackets are VB's escaped-identifier syntax. The element name comes out as Abstract,
        ''' without them.
        ''' </summary>
        Public Property [Abstract]() As String
            Get
                Return Me.abstractField
            End Get
            Set
                Me.abstractField = value
            End Set
        End Property

        Public Property ProfileVersion() As String
            Get
                Return Me.profileVersionField
            End Get
            Set
                Me.profileVersionField = value
            End Set
        End Property

        ''' <summary>
        ''' Typed as anyURI like SourceType.SourceLink. The other four elements here have no
        ''' DataType.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")>  _
        Public Property MetadataLink() As String
            Get
                Return Me.metadataLinkField
            End Get
            Set
                Me.metadataLinkField = value
            End Set
        End Property

    End Class

End Namespace
