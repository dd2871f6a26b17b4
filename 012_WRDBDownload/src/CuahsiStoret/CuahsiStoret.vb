' Holds the WaterML 1.0 XML in objects that the System.Xml.Serialization XmlSerializer reads and
' writes, covering variable relations, time support, units, time-series values with their
' qualifiers, quality control levels, methods, sources, metadata, contacts and offsets, plus the
' wrapper for a variables response. Each class keeps its state in private backing fields behind
' plain properties, and the serialization attributes decide whether a member maps to a child
' element, an attribute or the element's text. A TsValuesSingleVariableType holds an array of
' ValueSingleVariable readings beside arrays of qualifier, qualityControlLevel, MethodType,
' SourceType and OffsetType entries. The readings carry methodID, sourceID and offsetTypeID
' values, and those property names also appear on the MethodType, SourceType and OffsetType
' classes. Optional value-type members are paired with a ...Specified flag that the serializer
' sets on read and checks on write, so the value and its flag must be kept in step.
Imports WRDB.Download.CuahsiStoret
Namespace CuahsiStoret
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariableInfoTypeRelated

    ''' <summary>
    ''' Backing array for the repeated parentID elements. If the XML has no parentID element, the
    ''' serializer leaves this as Nothing rather than a zero-length array, so code that loops over
    ''' parentID must test for Nothing first.
    ''' </summary>
    Private parentIDField() As VariableInfoTypeRelatedParentID

    ''' <summary>
    ''' Backing array for the repeated relatedID elements. Because XmlElementAttribute is used on an
    ''' array, each item is written directly under the parent with no wrapper element, and all
    ''' relatedID elements come after all parentID elements because the serializer follows member
    ''' declaration order.
    ''' </summary>
    Private relatedIDField() As VariableInfoTypeRelatedRelatedID

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("parentID")> _
    Public Property parentID() As VariableInfoTypeRelatedParentID()
        Get
            ' Returns the stored array reference itself, so changing an element of the returned
            ' array changes this object.
            Return Me.parentIDField
        End Get
        Set(ByVal value As VariableInfoTypeRelatedParentID())
            ' Keeps the caller's array reference as given. Edits the caller makes to that array
            ' later are seen here and are serialized.
            Me.parentIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("relatedID")> _
    Public Property relatedID() As VariableInfoTypeRelatedRelatedID()
        Get
            Return Me.relatedIDField
        End Get
        Set(ByVal value As VariableInfoTypeRelatedRelatedID())
            ' Assigning Nothing removes every relatedID element from the output. Assigning a
            ' zero-length array has the same effect on the written XML.
            Me.relatedIDField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariableInfoTypeRelatedParentID

    ''' <summary>
    ''' Text of the network attribute. A Nothing value is not written as an attribute at all, and a
    ''' missing attribute on read leaves this as Nothing.
    ''' </summary>
    Private networkField As String

    ''' <summary>
    ''' Text of the vocabulary attribute, with the same Nothing rule as network. No check ties it to
    ''' network, so either can be present without the other.
    ''' </summary>
    Private vocabularyField As String

    ''' <summary>
    ''' Value of the default attribute. The property is named [default] because Default is a Visual
    ''' Basic keyword; the brackets do not appear in the attribute name, which stays default. On
    ''' read, a missing attribute leaves False, which looks the same as an explicit false unless
    ''' defaultSpecified is checked.
    ''' </summary>
    Private defaultField As Boolean

    ''' <summary>
    ''' Presence flag for the default attribute. The serializer writes default only while this is
    ''' True and sets it to True when it reads the attribute. Example: after [default] = True with
    ''' this left False, no default attribute is written and the true value is lost on a round trip.
    ''' </summary>
    Private defaultFieldSpecified As Boolean

    ''' <summary>
    ''' Text content of the parentID element itself, as opposed to its attributes. It is kept
    ''' exactly as read, with no trimming or parsing.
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
            ' Setting this property alone does not make the attribute appear in the output. The
            ' caller must also set defaultSpecified to True.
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
            ' The serializer reads this flag as a hidden switch (XmlIgnore keeps it out of the XML
            ' itself). Clearing it suppresses the default attribute even when [default] is True.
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariableInfoTypeRelatedRelatedID

    ''' <summary>
    ''' Network attribute of a relatedID element. This class has the same shape as
    ''' VariableInfoTypeRelatedParentID, but the two are separate types, so an instance of one
    ''' cannot be placed in the array that holds the other.
    ''' </summary>
    Private networkField As String

    Private vocabularyField As String

    ''' <summary>
    ''' Value of the default attribute on a relatedID element. It is False both when the attribute
    ''' reads false and when the attribute is absent, so defaultSpecified tells the two cases apart.
    ''' </summary>
    Private defaultField As Boolean

    ''' <summary>
    ''' Must be set to True together with [default] when building XML, or the default attribute is
    ''' dropped from the output.
    ''' </summary>
    Private defaultFieldSpecified As Boolean

    ''' <summary>
    ''' Text content of the relatedID element, stored unparsed.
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariableInfoTypeTimeSupport

    ''' <summary>
    ''' Child element unit of type UnitsType. Nothing means the element is neither written nor found
    ''' on read.
    ''' </summary>
    Private unitField As UnitsType

    ''' <summary>
    ''' Integer from the timeInterval child element, which is an element and not an attribute,
    ''' unlike isRegular. Example: an explicit &lt;timeInterval&gt;0&lt;/timeInterval&gt; reads as 0
    ''' with timeIntervalSpecified True, while a missing element also gives 0 but leaves the flag
    ''' False.
    ''' </summary>
    Private timeIntervalField As Integer

    ''' <summary>
    ''' The serializer writes timeInterval only while this is True and sets it to True on read. If
    ''' code sets timeInterval without setting this flag, the interval is silently omitted from the
    ''' output.
    ''' </summary>
    Private timeIntervalFieldSpecified As Boolean

    ''' <summary>
    ''' Value of the isRegular attribute. Attributes are always written on the start tag, so its
    ''' place among the fields does not affect the XML layout.
    ''' </summary>
    Private isRegularField As Boolean

    ''' <summary>
    ''' Presence flag for isRegular, with the same rules as the other ...Specified flags: False on
    ''' write hides the attribute, and the serializer sets it to True when the attribute is read.
    ''' </summary>
    Private isRegularFieldSpecified As Boolean

    '''<remarks/>
    Public Property unit() As UnitsType
        Get
            Return Me.unitField
        End Get
        Set(ByVal value As UnitsType)
            Me.unitField = value
        End Set
    End Property

    '''<remarks/>
    Public Property timeInterval() As Integer
        Get
            Return Me.timeIntervalField
        End Get
        Set(ByVal value As Integer)
            Me.timeIntervalField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property timeIntervalSpecified() As Boolean
        Get
            Return Me.timeIntervalFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.timeIntervalFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property isRegular() As Boolean
        Get
            Return Me.isRegularField
        End Get
        Set(ByVal value As Boolean)
            Me.isRegularField = value
        End Set
    End Property

    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class UnitsType

    ''' <summary>
    ''' Child elements take their names from the property names, matching case, so this maps to a
    ''' UnitName element and not unitName. A Nothing string is left out on write.
    ''' </summary>
    Private unitNameField As String

    Private unitDescriptionField As String

    ''' <summary>
    ''' The enum has no ...Specified companion, so it is always written, even on an object whose
    ''' UnitType was never set; in that case the enum's zero value is written. On read, element text
    ''' that matches no enum member makes deserialization throw.
    ''' </summary>
    Private unitTypeField As UnitsTypeEnum

    ''' <summary>
    ''' Text of the UnitAbbreviation element, stored as read with no normalization.
    ''' </summary>
    Private unitAbbreviationField As String

    ''' <summary>
    ''' UnitID is mapped to an attribute while the other members here are elements. It defaults to 0
    ''' when the attribute is absent, and UnitIDSpecified tells an absent attribute from an explicit
    ''' 0.
    ''' </summary>
    Private unitIDField As Integer

    ''' <summary>
    ''' Must be True for UnitID to be written. The serializer sets it to True whenever it reads the
    ''' attribute.
    ''' </summary>
    Private unitIDFieldSpecified As Boolean

    '''<remarks/>
    Public Property UnitName() As String
        Get
            Return Me.unitNameField
        End Get
        Set(ByVal value As String)
            Me.unitNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property UnitDescription() As String
        Get
            Return Me.unitDescriptionField
        End Get
        Set(ByVal value As String)
            Me.unitDescriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property UnitType() As UnitsTypeEnum
        Get
            Return Me.unitTypeField
        End Get
        Set(ByVal value As UnitsTypeEnum)
            Me.unitTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property UnitAbbreviation() As String
        Get
            Return Me.unitAbbreviationField
        End Get
        Set(ByVal value As String)
            Me.unitAbbreviationField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UnitID() As Integer
        Get
            Return Me.unitIDField
        End Get
        Set(ByVal value As Integer)
            Me.unitIDField = value
        End Set
    End Property

    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class TsValuesSingleVariableType

    ''' <summary>
    ''' Readings from the repeated value elements, in document order. The array is Nothing when
    ''' there are no value elements, not a zero-length array.
    ''' </summary>
    Private valueField() As ValueSingleVariable

    ''' <summary>
    ''' Repeated qualifier elements, written after all value elements because the serializer follows
    ''' member declaration order. The elements sit directly under this node with no wrapper.
    ''' </summary>
    Private qualifierField() As qualifier

    ''' <summary>
    ''' Repeated qualityControlLevel elements, held as objects of the qualityControlLevel class.
    ''' This is separate from the QualityControlLevelEnum attribute carried by each reading.
    ''' </summary>
    Private qualityControlLevelField() As qualityControlLevel

    ''' <summary>
    ''' Repeated method elements in document order. Each reading's methodID and the methodID on
    ''' these entries use the same property name.
    ''' </summary>
    Private methodField() As MethodType

    ''' <summary>
    ''' Repeated source elements in document order. The sourceID on each reading and on each
    ''' SourceType entry use the same property name.
    ''' </summary>
    Private sourceField() As SourceType

    ''' <summary>
    ''' Repeated offset elements. They share the offsetTypeID property name with each reading's
    ''' offsetTypeID attribute.
    ''' </summary>
    Private offsetField() As OffsetType

    ''' <summary>
    ''' Value of the timeZoneShiftApplied attribute. It is meaningful only when
    ''' timeZoneShiftAppliedSpecified is True, because an absent attribute also reads as False.
    ''' </summary>
    Private timeZoneShiftAppliedField As Boolean

    ''' <summary>
    ''' Must be set to True together with timeZoneShiftApplied when writing, or the attribute is
    ''' omitted.
    ''' </summary>
    Private timeZoneShiftAppliedFieldSpecified As Boolean

    ''' <summary>
    ''' Maps to a normalizedString attribute but is held as an ordinary String, so this class
    ''' enforces nothing about its content.
    ''' </summary>
    Private unitsAbbreviationField As String

    ''' <summary>
    ''' Maps to a token attribute, again held as a plain String with no checks made here.
    ''' </summary>
    Private unitsCodeField As String

    ''' <summary>
    ''' Enum attribute paired with unitsTypeSpecified. Text that matches no enum member makes
    ''' deserialization throw rather than store a default.
    ''' </summary>
    Private unitsTypeField As UnitsTypeEnum

    Private unitsTypeFieldSpecified As Boolean

    ''' <summary>
    ''' The count attribute is mapped as nonNegativeInteger but kept as a String, so it is never
    ''' parsed. Example: "12" stays the text "12", and nothing here compares it with the length of
    ''' the value array.
    ''' </summary>
    Private countField As String

    ''' <summary>
    ''' Together with DefaultValueAttribute(False), this initializer means False is never written
    ''' and an absent attribute reads back as False. Only True appears in the output.
    ''' </summary>
    Private unitsAreConvertedField As Boolean = False

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("value")> _
    Public Property value() As ValueSingleVariable()
        Get
            ' Returns the readings array directly. Code that needs the reading count should use
            ' this array's length, not the count string.
            Return Me.valueField
        End Get
        Set(ByVal value As ValueSingleVariable())
            Me.valueField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("qualifier")> _
    Public Property qualifier() As qualifier()
        Get
            Return Me.qualifierField
        End Get
        Set(ByVal value As qualifier())
            Me.qualifierField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("qualityControlLevel")> _
    Public Property qualityControlLevel() As qualityControlLevel()
        Get
            Return Me.qualityControlLevelField
        End Get
        Set(ByVal value As qualityControlLevel())
            Me.qualityControlLevelField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("method")> _
    Public Property method() As MethodType()
        Get
            Return Me.methodField
        End Get
        Set(ByVal value As MethodType())
            Me.methodField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("source")> _
    Public Property source() As SourceType()
        Get
            Return Me.sourceField
        End Get
        Set(ByVal value As SourceType())
            Me.sourceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("offset")> _
    Public Property offset() As OffsetType()
        Get
            Return Me.offsetField
        End Get
        Set(ByVal value As OffsetType())
            Me.offsetField = value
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
            ' Setting True makes the unitsAreConverted attribute appear in the output. Setting it
            ' back to False removes the attribute, because False equals the declared default.
            Me.unitsAreConvertedField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class ValueSingleVariable

    ''' <summary>
    ''' Text of the qualifiers attribute kept as one unparsed string. Any splitting into individual
    ''' codes, and any matching against the qualifier array, must be done by the caller.
    ''' </summary>
    Private qualifiersField As String

    ''' <summary>
    ''' Enum attribute for the censor code. It has effect only while censorCodeSpecified is True,
    ''' and text that matches no enum member makes deserialization throw.
    ''' </summary>
    Private censorCodeField As CensorCodeEnum

    ''' <summary>
    ''' Must be set to True for censorCode to be written, and is set to True by the serializer when
    ''' the attribute is read.
    ''' </summary>
    Private censorCodeFieldSpecified As Boolean

    ''' <summary>
    ''' The dateTime attribute has no ...Specified flag, so it is always written. If it is absent on
    ''' read, the field keeps Date.MinValue and nothing marks that it was missing.
    ''' </summary>
    Private dateTimeField As Date

    ''' <summary>
    ''' Per-reading quality control level, held as an enum. This is not the qualityControlLevel
    ''' class used in the series-level array, although the names match.
    ''' </summary>
    Private qualityControlLevelField As QualityControlLevelEnum

    ''' <summary>
    ''' Presence flag for the per-reading quality control level. When it is False the attribute is
    ''' not written and qualityControlLevel holds the enum's zero value.
    ''' </summary>
    Private qualityControlLevelFieldSpecified As Boolean

    ''' <summary>
    ''' Integer methodID attribute. It is 0 when absent, so methodIDSpecified must be checked before
    ''' treating 0 as a real ID.
    ''' </summary>
    Private methodIDField As Integer

    Private methodIDFieldSpecified As Boolean

    ''' <summary>
    ''' Integer sourceID attribute with the same absent-versus-zero rule as methodID, resolved by
    ''' sourceIDSpecified.
    ''' </summary>
    Private sourceIDField As Integer

    Private sourceIDFieldSpecified As Boolean

    ''' <summary>
    ''' Standard deviation of the reading's accuracy as a Double attribute. Text that does not parse
    ''' as a number makes deserialization throw.
    ''' </summary>
    Private accuracyStdDevField As Double

    Private accuracyStdDevFieldSpecified As Boolean

    ''' <summary>
    ''' codedVocabulary and its flag are separate from codedVocabularyTerm. Nothing here requires
    ''' the term to be present when this is True.
    ''' </summary>
    Private codedVocabularyField As Boolean

    Private codedVocabularyFieldSpecified As Boolean

    ''' <summary>
    ''' Free text of the codedVocabularyTerm attribute. Nothing means the attribute is omitted.
    ''' </summary>
    Private codedVocabularyTermField As String

    ''' <summary>
    ''' Integer sampleID attribute, which is valid only when sampleIDSpecified is True.
    ''' </summary>
    Private sampleIDField As Integer

    Private sampleIDFieldSpecified As Boolean

    ''' <summary>
    ''' The reading's offset is a Double, while OffsetType.offsetValue is a Single. Copying from
    ''' here to there can lose precision: 0.1 as a Double becomes about 0.100000001 as a Single. The
    ''' other direction is exact.
    ''' </summary>
    Private offsetValueField As Double

    Private offsetValueFieldSpecified As Boolean

    ''' <summary>
    ''' Integer offsetTypeID attribute. It uses the same property name as OffsetType.offsetTypeID in
    ''' the series-level offset array.
    ''' </summary>
    Private offsetTypeIDField As Integer

    Private offsetTypeIDFieldSpecified As Boolean

    ''' <summary>
    ''' The offset description and the two unit strings below are optional attributes. Each one is
    ''' omitted on write when it is Nothing.
    ''' </summary>
    Private offsetDescriptionField As String

    Private offsetUnitsAbbreviationField As String

    ''' <summary>
    ''' Code of the offset units, held as text and not resolved to a unit object.
    ''' </summary>
    Private offsetUnitsCodeField As String

    ''' <summary>
    ''' Maps to a normalizedString attribute but is stored as a plain String without checks.
    ''' </summary>
    Private oidField As String

    ''' <summary>
    ''' Timestamp attribute for the reading's metadata. Unlike dateTime, it has a presence flag, so
    ''' an absent value can be detected.
    ''' </summary>
    Private metadataDateTimeField As Date

    ''' <summary>
    ''' Must be True for metadataDateTime to be written. It is set to True when the attribute is
    ''' read.
    ''' </summary>
    Private metadataDateTimeFieldSpecified As Boolean

    ''' <summary>
    ''' The reading itself, parsed from the element's text as xsd:decimal. Decimal keeps the written
    ''' digits, so "12.30" reads as 12.30 and writes back as 12.30. Exponent text such as 1.5E3 is
    ''' not xsd:decimal and fails to parse, and magnitudes above about 7.9E28 overflow the type.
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
            Me.dateTimeField = value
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
    Public Property methodID() As Integer
        Get
            Return Me.methodIDField
        End Get
        Set(ByVal value As Integer)
            Me.methodIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property methodIDSpecified() As Boolean
        Get
            Return Me.methodIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.methodIDFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property sourceID() As Integer
        Get
            Return Me.sourceIDField
        End Get
        Set(ByVal value As Integer)
            Me.sourceIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sourceIDSpecified() As Boolean
        Get
            Return Me.sourceIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sourceIDFieldSpecified = value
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
    Public Property sampleID() As Integer
        Get
            Return Me.sampleIDField
        End Get
        Set(ByVal value As Integer)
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
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property offsetTypeID() As Integer
        Get
            Return Me.offsetTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.offsetTypeIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property offsetTypeIDSpecified() As Boolean
        Get
            Return Me.offsetTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.offsetTypeIDFieldSpecified = value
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
    <System.Xml.Serialization.XmlAttributeAttribute()> _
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
            ' The number is the element's text content, not an attribute, and it is always
            ' written, even when it is 0.
            Return Me.valueField
        End Get
        Set(ByVal value As Decimal)
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class qualifier

    ''' <summary>
    ''' Maps to a token attribute but is held as a plain String. Nothing here links it to the
    ''' qualifiers string on each reading; any such matching is the caller's job.
    ''' </summary>
    Private qualifierCodeField As String

    ''' <summary>
    ''' The integer-typed attribute is kept as a String because xsd integer has no fixed size. It
    ''' must be parsed, and its range checked, before it is used as a number.
    ''' </summary>
    Private qualifierIDField As String

    Private oidField As String

    ''' <summary>
    ''' Metadata timestamp attribute, paired with metadataDateTimeSpecified so that an absent value
    ''' is not mistaken for Date.MinValue.
    ''' </summary>
    Private metadataDateTimeField As Date

    Private metadataDateTimeFieldSpecified As Boolean

    Private networkField As String

    Private vocabularyField As String

    ''' <summary>
    ''' Value of the default attribute, written only while defaultSpecified is True. The brackets
    ''' around the property name are needed only because Default is a keyword.
    ''' </summary>
    Private defaultField As Boolean

    Private defaultFieldSpecified As Boolean

    ''' <summary>
    ''' Text content of the qualifier element, stored as read.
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
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class qualityControlLevel

    ''' <summary>
    ''' qualityControlLevelID is a child element, unlike the other members of this class, which are
    ''' attributes. It holds a normalizedString kept as a plain String.
    ''' </summary>
    Private qualityControlLevelIDField As String

    ''' <summary>
    ''' The qualityControlLevelCode attribute, held as text. It is not converted to the
    ''' QualityControlLevelEnum used on readings.
    ''' </summary>
    Private qualityControlLevelCodeField As String

    Private oidField As String

    Private metadataDateTimeField As Date

    ''' <summary>
    ''' Presence flag for metadataDateTime. It is False when the attribute is absent, and the date
    ''' then keeps its default.
    ''' </summary>
    Private metadataDateTimeFieldSpecified As Boolean

    Private networkField As String

    Private vocabularyField As String

    Private defaultField As Boolean

    ''' <summary>
    ''' Must be True for [default] to be written. This class has no text-content member, so any text
    ''' inside a qualityControlLevel element is not kept.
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class MethodType

    ''' <summary>
    ''' Maps to a MethodDescription child element named after the property. It is omitted on write
    ''' when Nothing.
    ''' </summary>
    Private methodDescriptionField As String

    ''' <summary>
    ''' The link is kept as a plain String with no URI mapping, unlike SourceLink, which is mapped
    ''' to anyURI.
    ''' </summary>
    Private methodLinkField As String

    ''' <summary>
    ''' methodID is an attribute, while the description and link are child elements. It is 0 when
    ''' absent.
    ''' </summary>
    Private methodIDField As Integer

    ''' <summary>
    ''' Must be True for methodID to be written. It tells an absent ID apart from an explicit 0.
    ''' </summary>
    Private methodIDFieldSpecified As Boolean

    '''<remarks/>
    Public Property MethodDescription() As String
        Get
            Return Me.methodDescriptionField
        End Get
        Set(ByVal value As String)
            Me.methodDescriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property MethodLink() As String
        Get
            Return Me.methodLinkField
        End Get
        Set(ByVal value As String)
            Me.methodLinkField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property methodID() As Integer
        Get
            Return Me.methodIDField
        End Get
        Set(ByVal value As Integer)
            Me.methodIDField = value
        End Set
    End Property

    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class SourceType

    ''' <summary>
    ''' Organization is written as a child element named after the property.
    ''' </summary>
    Private organizationField As String

    Private sourceDescriptionField As String

    ''' <summary>
    ''' Nested MetaDataType element. Nothing means it is omitted, and code reading its properties
    ''' must check for Nothing first.
    ''' </summary>
    Private metadataField As MetaDataType

    ''' <summary>
    ''' Nested ContactInformationType element, with the same Nothing rule as Metadata.
    ''' </summary>
    Private contactInformationField As ContactInformationType

    ''' <summary>
    ''' Maps to an anyURI element but is held as a String, not a System.Uri, so no URI parsing
    ''' happens here.
    ''' </summary>
    Private sourceLinkField As String

    ''' <summary>
    ''' Integer sourceID attribute. It is 0 when absent, and sourceIDSpecified tells the two cases
    ''' apart.
    ''' </summary>
    Private sourceIDField As Integer

    Private sourceIDFieldSpecified As Boolean

    '''<remarks/>
    Public Property Organization() As String
        Get
            Return Me.organizationField
        End Get
        Set(ByVal value As String)
            Me.organizationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property SourceDescription() As String
        Get
            Return Me.sourceDescriptionField
        End Get
        Set(ByVal value As String)
            Me.sourceDescriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Metadata() As MetaDataType
        Get
            Return Me.metadataField
        End Get
        Set(ByVal value As MetaDataType)
            Me.metadataField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ContactInformation() As ContactInformationType
        Get
            Return Me.contactInformationField
        End Get
        Set(ByVal value As ContactInformationType)
            Me.contactInformationField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
    Public Property SourceLink() As String
        Get
            Return Me.sourceLinkField
        End Get
        Set(ByVal value As String)
            Me.sourceLinkField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property sourceID() As Integer
        Get
            Return Me.sourceIDField
        End Get
        Set(ByVal value As Integer)
            Me.sourceIDField = value
        End Set
    End Property

    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class MetaDataType

    ''' <summary>
    ''' The members of this class are child elements written in declaration order: TopicCategory,
    ''' Title, Abstract, ProfileVersion, then MetadataLink.
    ''' </summary>
    Private topicCategoryField As String

    Private titleField As String

    Private abstractField As String

    Private profileVersionField As String

    ''' <summary>
    ''' Maps to anyURI but stored as plain text, so it is not checked as a link.
    ''' </summary>
    Private metadataLinkField As String

    '''<remarks/>
    Public Property TopicCategory() As String
        Get
            Return Me.topicCategoryField
        End Get
        Set(ByVal value As String)
            Me.topicCategoryField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Title() As String
        Get
            Return Me.titleField
        End Get
        Set(ByVal value As String)
            Me.titleField = value
        End Set
    End Property

    '''<remarks/>
    Public Property [Abstract]() As String
        Get
            Return Me.abstractField
        End Get
        Set(ByVal value As String)
            Me.abstractField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ProfileVersion() As String
        Get
            Return Me.profileVersionField
        End Get
        Set(ByVal value As String)
            Me.profileVersionField = value
        End Set
    End Property

    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class ContactInformationType

    Private contactNameField As String

    Private typeOfContactField As String

    Private phoneField As String

    Private emailField As String

    ''' <summary>
    ''' Typed as Object, so the serializer stores whatever it builds for the Address element without
    ''' converting it to a string. Code reading it must check its runtime type before use.
    ''' </summary>
    Private addressField As Object

    '''<remarks/>
    Public Property ContactName() As String
        Get
            Return Me.contactNameField
        End Get
        Set(ByVal value As String)
            Me.contactNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property TypeOfContact() As String
        Get
            Return Me.typeOfContactField
        End Get
        Set(ByVal value As String)
            Me.typeOfContactField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Phone() As String
        Get
            Return Me.phoneField
        End Get
        Set(ByVal value As String)
            Me.phoneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Email() As String
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As String)
            Me.emailField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Address() As Object
        Get
            Return Me.addressField
        End Get
        Set(ByVal value As Object)
            Me.addressField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class OffsetType

    ''' <summary>
    ''' The offsetValue element is a Single with no presence flag, so it is always written. An
    ''' absent element reads as 0.
    ''' </summary>
    Private offsetValueField As Single

    Private offsetDescriptionField As String

    ''' <summary>
    ''' Child element whose type is the units class. It is omitted when Nothing.
    ''' </summary>
    Private unitsField As units

    ''' <summary>
    ''' The True initializer and DefaultValueAttribute(True) work together. A document without
    ''' offsetIsVertical reads back as True, True is never written, and only False appears in the
    ''' output.
    ''' </summary>
    Private offsetIsVerticalField As Boolean = True

    ''' <summary>
    ''' Direction in whole degrees, from a child element paired with
    ''' offsetHorizDirectionDegreesSpecified. No range check is made here, so values such as 450 or
    ''' -10 are stored as given.
    ''' </summary>
    Private offsetHorizDirectionDegreesField As Integer

    ''' <summary>
    ''' Must be True for the direction element to be written, and is set to True when the element is
    ''' read.
    ''' </summary>
    Private offsetHorizDirectionDegreesFieldSpecified As Boolean

    ''' <summary>
    ''' offsetTypeID is the only attribute in this class; the other members are child elements.
    ''' </summary>
    Private offsetTypeIDField As Integer

    Private offsetTypeIDFieldSpecified As Boolean

    '''<remarks/>
    Public Property offsetValue() As Single
        Get
            Return Me.offsetValueField
        End Get
        Set(ByVal value As Single)
            Me.offsetValueField = value
        End Set
    End Property

    '''<remarks/>
    Public Property offsetDescription() As String
        Get
            Return Me.offsetDescriptionField
        End Get
        Set(ByVal value As String)
            Me.offsetDescriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property units() As units
        Get
            Return Me.unitsField
        End Get
        Set(ByVal value As units)
            Me.unitsField = value
        End Set
    End Property

    '''<remarks/>
    <System.ComponentModel.DefaultValueAttribute(True)> _
    Public Property offsetIsVertical() As Boolean
        Get
            Return Me.offsetIsVerticalField
        End Get
        Set(ByVal value As Boolean)
            Me.offsetIsVerticalField = value
        End Set
    End Property

    '''<remarks/>
    Public Property offsetHorizDirectionDegrees() As Integer
        Get
            Return Me.offsetHorizDirectionDegreesField
        End Get
        Set(ByVal value As Integer)
            Me.offsetHorizDirectionDegreesField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property offsetHorizDirectionDegreesSpecified() As Boolean
        Get
            Return Me.offsetHorizDirectionDegreesFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.offsetHorizDirectionDegreesFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property offsetTypeID() As Integer
        Get
            Return Me.offsetTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.offsetTypeIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property offsetTypeIDSpecified() As Boolean
        Get
            Return Me.offsetTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.offsetTypeIDFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariablesResponseType
    ''' <summary>
    ''' Child element holding the query description. It is Nothing when the response has no
    ''' queryInfo element.
    ''' </summary>
    Private queryInfoField As QueryInfoType

    ''' <summary>
    ''' Backing array for the variables list. When the variables wrapper is missing it stays
    ''' Nothing, while an empty wrapper element yields a zero-length array.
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
    ''' XmlArrayItemAttribute nests the list inside one variables wrapper, with each entry written
    ''' as a variable child element. With IsNullable set to False, Nothing entries in the array are
    ''' skipped on write instead of being written as nil elements.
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


End Namespace
