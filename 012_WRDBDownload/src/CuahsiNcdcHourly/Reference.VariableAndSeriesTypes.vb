' Maps WaterML 1.0 XML for variable codes, units, related variable identifiers, time support, time
' periods, methods, sources, metadata, contacts, quality control levels, variable lists and
' single-variable time series onto plain .NET objects that XmlSerializer reads and writes. The
' classes hold no logic of their own; XML names, attribute-versus-element placement, text content
' and schema data types all come from the serialization attributes on each property. Reading a
' reply builds a tree from VariablesResponseType or TimeSeriesType downward, with
' TsValuesSingleVariableType holding the value array beside the method, source, offset and quality
' control records stored alongside it. Each optional value-type member is paired with an
' XmlIgnore'd Specified flag that the serializer checks before writing and sets after reading.
' Callers therefore set both the value and its flag when building output.
Namespace CuahsiNcdcHourly

    ''' <summary>
    ''' Holds a variable code as element text, with network, vocabulary, default and variableID
    ''' attributes. AnonymousType marks it as the inline type of an element, so it has no schema
    ''' type name of its own and is reached only through the member that uses it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class variableCode

        Private networkField As String

        Private vocabularyField As String

        ''' <summary>
        ''' Backs the default attribute. Its value is meaningful only when defaultFieldSpecified is
        ''' True, so a False here with the flag off means "absent", not "false".
        ''' </summary>
        Private defaultField As Boolean

        Private defaultFieldSpecified As Boolean

        Private variableIDField As String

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

        ''' <summary>
        ''' Brackets escape the Visual Basic keyword, but the XML attribute is still named default.
        ''' After reading a document that lacks it, this is False and defaultSpecified is False, so
        ''' test defaultSpecified before treating False as an answer.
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
        ''' The serializer finds this flag by the Specified naming pattern. Set it True when
        ''' assigning default, or the attribute is dropped on write; reading sets it True when the
        ''' attribute was present. XmlIgnore keeps the flag out of the XML itself.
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
        ''' Stored as String because the schema integer type is unbounded, so no numeric conversion
        ''' or range check happens here. Callers that parse it to Integer must handle text beyond
        ''' the Int32 range.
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
        ''' Becomes the element's text content rather than a child element. The token type treats
        ''' leading, trailing and repeated inner whitespace as insignificant, so " A  B " and "A B"
        ''' are the same token.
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
    ''' Describes units in attribute form plus free text. It has the same three units attributes as
    ''' TsValuesSingleVariableType, but as a separate anonymous type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class units

        Private unitsAbbreviationField As String

        Private unitsCodeField As String

        ''' <summary>
        ''' An enum field always has a value; its zero member stands in until something is assigned.
        ''' unitsTypeFieldSpecified tells whether that value is real.
        ''' </summary>
        Private unitsTypeField As UnitsTypeEnum

        Private unitsTypeFieldSpecified As Boolean

        Private valueField As String

        ''' <summary>
        ''' normalizedString means tabs and line breaks in the value carry no meaning to a
        ''' schema-aware reader, so keep abbreviations on one line.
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
        ''' Enum members are written by their XML names, and only when unitsTypeSpecified is True.
        ''' Without the flag, an unset enum would otherwise go out as its zero member and look like
        ''' a real choice.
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

        ''' <summary>
        ''' Free text of the units element. It has no DataType, so whitespace inside it is kept as
        ''' read.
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
    ''' Brackets let the class use the keyword Option as its name. It holds an option's text with
    ''' name, optionID and optionCode attributes.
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
        ''' Kept as String to match the unbounded schema integer. Nothing here checks that it holds
        ''' digits, so parse defensively.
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

    ''' <summary>
    ''' Groups identifiers of parent and related variables. Each array uses XmlElement, so entries
    ''' appear as repeated parentID or relatedID elements directly inside this element, with no
    ''' wrapper element around them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class VariableInfoTypeRelated

        ''' <summary>
        ''' When this array is null, no parentID elements are written at all.
        ''' </summary>
        Private parentIDField() As VariableInfoTypeRelatedParentID

        Private relatedIDField() As VariableInfoTypeRelatedRelatedID

        ''' <summary>
        ''' The explicit element name fixes the XML name for each array entry, independent of the
        ''' property name.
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

    ''' <summary>
    ''' One parent identifier: the same network, vocabulary and default attributes as variableCode,
    ''' without variableID, and with the identifier itself as text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class VariableInfoTypeRelatedParentID

        Private networkField As String

        Private vocabularyField As String

        ''' <summary>
        ''' Used only when defaultFieldSpecified is True; otherwise the default attribute is omitted
        ''' on write.
        ''' </summary>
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

        ''' <summary>
        ''' Must be True for default to be written. The serializer sets it when the attribute is
        ''' read, so False after reading means the source left it out.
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
        ''' The identifier text. Unlike variableCode.Value, it has no token DataType, so surrounding
        ''' whitespace is kept.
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
    ''' A related-variable identifier. Its members match VariableInfoTypeRelatedParentID, but it is
    ''' a separate class so each element name maps to its own type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class VariableInfoTypeRelatedRelatedID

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

        ''' <summary>
        ''' Pairs with [default] in the same way as the parent identifier: False here suppresses the
        ''' attribute on write.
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

    ''' <summary>
    ''' Describes the time span a measurement covers. unit and timeInterval are child elements
    ''' written in that order, and isRegular is an attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class VariableInfoTypeTimeSupport

        Private unitField As UnitsType

        Private timeIntervalField As Integer

        Private timeIntervalFieldSpecified As Boolean

        Private isRegularField As Boolean

        Private isRegularFieldSpecified As Boolean

        ''' <summary>
        ''' No attribute is given, so the element takes the property name. A null UnitsType means no
        ''' unit element is written.
        ''' </summary>
        Public Property unit() As UnitsType
            Get
                Return Me.unitField
            End Get
            Set
                Me.unitField = value
            End Set
        End Property

        ''' <summary>
        ''' An Integer element written only when timeIntervalSpecified is True. With the flag False,
        ''' a 0 here means no interval was given, not an interval of zero length.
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
        ''' Both True and False are meaningful here, so isRegularSpecified decides whether the
        ''' attribute appears at all.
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

    ''' <summary>
    ''' An empty base whose XmlInclude attributes register the three derived period types, so a
    ''' member declared as TimePeriodType can hold any of them. The serializer writes xsi:type
    ''' naming the actual class and uses it to choose the class when reading. A new subclass needs
    ''' its own XmlInclude here before it can be serialized through the base.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimePeriodRealTimeType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeSingleType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeIntervalType))>  _
    Public Class TimePeriodType

    End Class

    ''' <summary>
    ''' A rolling period given as a duration back from the present, plus explicit begin and end
    ''' times.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimePeriodRealTimeType
        Inherits TimePeriodType

        Private realTimeDataPeriodField As String

        Private beginDateTimeField As Date

        Private endDateTimeField As Date

        ''' <summary>
        ''' Kept as schema duration text such as P7D for seven days, and not parsed here. Callers
        ''' convert it themselves; XmlConvert.ToTimeSpan accepts this form.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="duration")>  _
        Public Property realTimeDataPeriod() As String
            Get
                Return Me.realTimeDataPeriodField
            End Get
            Set
                Me.realTimeDataPeriodField = value
            End Set
        End Property

        ''' <summary>
        ''' Date members have no Specified companion, so they are always written. An unset one goes
        ''' out as Date.MinValue instead of being left out.
        ''' </summary>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property

        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimeSingleType
        Inherits TimePeriodType

        ''' <summary>
        ''' A single instant, with begin and end times alongside it. All three are always
        ''' serialized, whether or not they were set.
        ''' </summary>
        Private timeSingleField As Date

        Private beginDateTimeField As Date

        Private endDateTimeField As Date

        Public Property timeSingle() As Date
            Get
                Return Me.timeSingleField
            End Get
            Set
                Me.timeSingleField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written, like every Date here. Nothing ties it to timeSingle, so callers keep the
        ''' two consistent.
        ''' </summary>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property

        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimeIntervalType
        Inherits TimePeriodType

        ''' <summary>
        ''' A closed interval from begin to end. No check ensures that begin precedes end.
        ''' </summary>
        Private beginDateTimeField As Date

        Private endDateTimeField As Date

        ''' <summary>
        ''' Written as an element in declaration order before endDateTime. XmlSerializer follows
        ''' that order, so reordering these properties changes the output.
        ''' </summary>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property

        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes how values were measured. Description and link are child elements, and methodID is
    ''' an optional integer attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class MethodType

        Private methodDescriptionField As String

        Private methodLinkField As String

        ''' <summary>
        ''' 0 until assigned. It only reaches the XML when methodIDFieldSpecified is True.
        ''' </summary>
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
        ''' A plain string element with no anyURI type, unlike SourceLink and MetadataLink, so any
        ''' text passes through as-is.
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
        ''' Written as an attribute only when methodIDSpecified is True. Otherwise a method with ID
        ''' 0 would be indistinguishable from one with no ID.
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

    ''' <summary>
    ''' Describes the origin of data. Organization, description, nested metadata, contact
    ''' information and link are elements in that order, and sourceID is an optional attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SourceType

        Private organizationField As String

        Private sourceDescriptionField As String

        ''' <summary>
        ''' A nested object. When it is null, the Metadata element is omitted on write.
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
        ''' The anyURI type only labels the text. The value stays a String, so relative or malformed
        ''' links are not rejected here.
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
        ''' Written only with sourceIDSpecified True. Reading a source without the attribute leaves
        ''' this at 0 and the flag False.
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

    ''' <summary>
    ''' Descriptive metadata made of five string elements written in declaration order; a null one
    ''' is left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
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
        ''' Brackets escape the Abstract keyword; the element name is still Abstract.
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
        ''' Link text labelled as anyURI. As with SourceLink, no URI parsing takes place.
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

    ''' <summary>
    ''' Contact details: four string elements plus Address, which is typed Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class ContactInformationType

        Private contactNameField As String

        Private typeOfContactField As String

        Private phoneField As String

        Private emailField As String

        ''' <summary>
        ''' Typed Object, so what is stored depends on the XML read or on what the caller assigns.
        ''' </summary>
        Private addressField As Object

        Public Property ContactName() As String
            Get
                Return Me.contactNameField
            End Get
            Set
                Me.contactNameField = value
            End Set
        End Property

        Public Property TypeOfContact() As String
            Get
                Return Me.typeOfContactField
            End Get
            Set
                Me.typeOfContactField = value
            End Set
        End Property

        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property

        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer picks the output form from the runtime type. A custom class it was not
        ''' told about cannot be written, and callers should check the type of what reading produced
        ''' before using it.
        ''' </summary>
        Public Property Address() As Object
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A quality control level given as element text, with an optional integer ID attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QualityControlLevelType

        Private qualityControlLevelIDField As Integer

        Private qualityControlLevelIDFieldSpecified As Boolean

        Private valueField As String

        ''' <summary>
        ''' Emitted only when qualityControlLevelIDSpecified is True. A 0 with the flag off means no
        ''' ID, not level 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qualityControlLevelID() As Integer
            Get
                Return Me.qualityControlLevelIDField
            End Get
            Set
                Me.qualityControlLevelIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qualityControlLevelIDSpecified() As Boolean
            Get
                Return Me.qualityControlLevelIDFieldSpecified
            End Get
            Set
                Me.qualityControlLevelIDFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The level's text, held as a string with whitespace preserved.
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
    ''' The top of a variables reply: query information followed by a list of variables.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class VariablesResponseType

        Private queryInfoField As QueryInfoType

        Private variablesField() As VariableInfoType

        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set
                Me.queryInfoField = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the XmlElement arrays elsewhere, this wraps its entries in a variables element,
        ''' with one variable child per array item. IsNullable False means null entries are not
        ''' written as nil elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("variable", IsNullable:=false)>  _
        Public Property variables() As VariableInfoType()
            Get
                Return Me.variablesField
            End Get
            Set
                Me.variablesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A full unit description, used as the unit of time support. UnitName, UnitDescription,
    ''' UnitType and UnitAbbreviation are elements in that order, and UnitID is an attribute. Unlike
    ''' the units class, UnitType is an element here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class UnitsType

        Private unitNameField As String

        Private unitDescriptionField As String

        Private unitTypeField As UnitsTypeEnum

        Private unitTypeFieldSpecified As Boolean

        Private unitAbbreviationField As String

        Private unitIDField As Integer

        Private unitIDFieldSpecified As Boolean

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
        ''' Written as an element, and only when UnitTypeSpecified is True; otherwise the enum's
        ''' zero member would appear as if chosen.
        ''' </summary>
        Public Property UnitType() As UnitsTypeEnum
            Get
                Return Me.unitTypeField
            End Get
            Set
                Me.unitTypeField = value
            End Set
        End Property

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
        ''' Written as an attribute only with UnitIDSpecified True. This is how an unknown ID
        ''' differs from ID 0.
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

    ''' <summary>
    ''' A series' value count as element text, with an optional attribute saying whether the count
    ''' is estimated.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class seriesCatalogTypeSeriesValueCount

        Private countIsEstimatedField As Boolean

        Private countIsEstimatedFieldSpecified As Boolean

        Private valueField As Integer

        ''' <summary>
        ''' Pairs with countIsEstimatedSpecified. After reading, False with the flag off means the
        ''' source did not say, not that the count is exact.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property countIsEstimated() As Boolean
            Get
                Return Me.countIsEstimatedField
            End Get
            Set
                Me.countIsEstimatedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property countIsEstimatedSpecified() As Boolean
            Get
                Return Me.countIsEstimatedFieldSpecified
            End Get
            Set
                Me.countIsEstimatedFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The text must parse as an Int32 when read. Text such as 3000000000 exceeds the range,
        ''' and deserialization then fails, whereas TsValuesSingleVariableType.count is kept as a
        ''' string.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As Integer
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Ties one time series together: source information, the variable, and its values are child
    ''' elements in that order, and name is an attribute.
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

        Public Property sourceInfo() As SourceInfoType
            Get
                Return Me.sourceInfoField
            End Get
            Set
                Me.sourceInfoField = value
            End Set
        End Property

        ''' <summary>
        ''' When this is null, no variable element is written, and nothing here requires one.
        ''' </summary>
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
    ''' Holds one variable's values with the qualifier, quality control level, method, source and
    ''' offset lists carried beside them. Each array becomes repeated sibling elements in that
    ''' order, with no wrapper, and the rest are attributes on the values element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TsValuesSingleVariableType

        Private valueField() As ValueSingleVariable

        Private qualifierField() As qualifier

        Private qualityControlLevelField() As qualityControlLevel

        Private methodField() As MethodType

        Private sourceField() As SourceType

        Private offsetField() As OffsetType

        ''' <summary>
        ''' Only meaningful when timeZoneShiftAppliedFieldSpecified is True.
        ''' </summary>
        Private timeZoneShiftAppliedField As Boolean

        Private timeZoneShiftAppliedFieldSpecified As Boolean

        Private unitsAbbreviationField As String

        Private unitsCodeField As String

        Private unitsTypeField As UnitsTypeEnum

        Private unitsTypeFieldSpecified As Boolean

        ''' <summary>
        ''' The schema count is unbounded, so it is kept as text. It is not tied to valueField's
        ''' length.
        ''' </summary>
        Private countField As String

        ''' <summary>
        ''' Starts False to match the DefaultValue(False) on its property. The serializer omits the
        ''' attribute when it equals that default, so reading its absence yields False. Changing one
        ''' without the other would make absent and explicit False disagree.
        ''' </summary>
        Private unitsAreConvertedField As Boolean = False

        ''' <summary>
        ''' Inside the setter, value names the incoming argument, not this property, because the
        ''' setter's parameter shadows the member. Each array item becomes one value element; a null
        ''' array writes none.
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
        ''' Repeated qualifier elements follow all value elements, because XmlSerializer writes
        ''' members in declaration order.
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
        ''' Method records are written as method elements after the quality control levels;
        ''' MethodType supplies their content.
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

        <System.Xml.Serialization.XmlElementAttribute("source")>  _
        Public Property source() As SourceType()
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property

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
        ''' Both True and False carry meaning here, so timeZoneShiftAppliedSpecified decides whether
        ''' the attribute is written.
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
        ''' The same units attributes as the units class, placed directly on the values element.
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
        ''' Written only when unitsTypeSpecified is True; the enum's zero member is not treated as
        ''' absent on its own.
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

        ''' <summary>
        ''' Nothing here keeps count in step with the value array. Whoever fills the array must also
        ''' set count; for example, a 24-item array needs count "24". A null count omits the
        ''' attribute.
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
        ''' With DefaultValue(False), the attribute is written only when this is True. A False value
        ''' produces no attribute, and any reader must treat absence as False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
        System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property unitsAreConverted() As Boolean
            Get
                Return Me.unitsAreConvertedField
            End Get
            Set
                Me.unitsAreConvertedField = value
            End Set
        End Property
    End Class

End Namespace
