' Declares the object model that XmlSerializer maps onto WaterML time-series XML.
' TsValuesSingleVariableType holds repeated value elements (ValueSingleVariable) together with the
' qualifier, quality-control level, method, source and offset records that come with them.
' VariableInfoType describes the measured variable through codes, units, options, notes, related
' IDs and time support. Each class is plain storage: every property reads and writes one private
' field, with no validation, conversion or cross-checking between members. Property names, the
' XmlAttribute, XmlElement and XmlText choices, and the declaration order together define the XML
' shape, so renaming or reordering members changes what is written and what is accepted on read.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NwisDv
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class SourceType
    
    ''' <summary>
    ''' A data source record. Organization, SourceDescription, Metadata, ContactInformation and
    ''' SourceLink carry no XmlAttribute, so they become child elements named exactly after the
    ''' properties, written in declaration order. sourceID becomes an attribute on the enclosing
    ''' element. Renaming a property renames its element in the XML.
    ''' </summary>
    Private organizationField As String
    
    Private sourceDescriptionField As String
    
    Private metadataField As MetaDataType
    
    ''' <summary>
    ''' Because XmlElement is placed on an array with no wrapper, each entry is written as its own
    ''' ContactInformation element directly under the source element. A Nothing array writes no such
    ''' elements.
    ''' </summary>
    Private contactInformationField() As ContactInformationType
    
    Private sourceLinkField As String
    
    ''' <summary>
    ''' Holds 0 both when the XML carried sourceID="0" and when the attribute was absent. Only
    ''' sourceIDFieldSpecified tells the two cases apart.
    ''' </summary>
    Private sourceIDField As Integer
    
    ''' <summary>
    ''' Defaults to False, so a newly constructed SourceType writes no sourceID attribute until a
    ''' caller sets this flag. When XmlSerializer reads a sourceID attribute, it sets this flag to
    ''' True.
    ''' </summary>
    Private sourceIDFieldSpecified As Boolean
    
    '''<remarks/>
    Public Property Organization() As String
        Get
            ' DebuggerStepThrough on the class makes the debugger step over these accessors rather
            ' than into them.
            Return Me.organizationField
        End Get
        Set
            Me.organizationField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property SourceDescription() As String
        Get
            Return Me.sourceDescriptionField
        End Get
        Set
            Me.sourceDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Metadata() As MetaDataType
        Get
            Return Me.metadataField
        End Get
        Set
            Me.metadataField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ContactInformation")>  _
    Public Property ContactInformation() As ContactInformationType()
        Get
            ' Returns the stored array reference itself, so any change a caller makes to its
            ' elements is seen by this object and by the next serialization.
            Return Me.contactInformationField
        End Get
        Set
            Me.contactInformationField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property SourceLink() As String
        Get
            Return Me.sourceLinkField
        End Get
        Set
            Me.sourceLinkField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property sourceID() As Integer
        Get
            ' When the attribute was missing this returns 0, so callers should check
            ' sourceIDSpecified before treating the number as real.
            Return Me.sourceIDField
        End Get
        Set
            ' Storing a number does not touch the Specified flag. For example, sourceID = 12 with
            ' sourceIDSpecified still False serializes with no sourceID attribute at all.
            Me.sourceIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property sourceIDSpecified() As Boolean
        Get
            ' XmlIgnore keeps this flag out of the XML itself. XmlSerializer still uses it because
            ' its name is the paired property's name followed by Specified.
            Return Me.sourceIDFieldSpecified
        End Get
        Set
            ' Set this to True together with sourceID whenever the attribute must be emitted.
            ' Setting it to False suppresses the attribute whatever sourceID holds.
            Me.sourceIDFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class MethodType
    
    ''' <summary>
    ''' A measurement method record. MethodDescription and MethodLink are child elements named after
    ''' their properties, and methodID is an attribute. The integer ID here differs in type from the
    ''' string methodID on ValueSingleVariable, so any comparison between the two needs a
    ''' conversion.
    ''' </summary>
    Private methodDescriptionField As String
    
    Private methodLinkField As String
    
    ''' <summary>
    ''' Reads as 0 when the attribute is absent. methodIDFieldSpecified is what separates a real 0
    ''' from a missing attribute.
    ''' </summary>
    Private methodIDField As Integer
    
    ''' <summary>
    ''' Starts False, so methodID is left out of the output until this flag is raised.
    ''' </summary>
    Private methodIDFieldSpecified As Boolean
    
    '''<remarks/>
    Public Property MethodDescription() As String
        Get
            Return Me.methodDescriptionField
        End Get
        Set
            Me.methodDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property MethodLink() As String
        Get
            ' MethodLink is kept as raw text. Nothing here checks that it forms a valid address.
            Return Me.methodLinkField
        End Get
        Set
            Me.methodLinkField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property methodID() As Integer
        Get
            Return Me.methodIDField
        End Get
        Set
            ' Assigning methodID alone leaves methodIDSpecified unchanged. A value set this way is
            ' not serialized unless the flag is also set.
            Me.methodIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property methodIDSpecified() As Boolean
        Get
            ' Becomes True after deserializing an element that carried methodID. It stays False
            ' when the element had no such attribute.
            Return Me.methodIDFieldSpecified
        End Get
        Set
            Me.methodIDFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class ValueSingleVariable
    
    ''' <summary>
    ''' A single observation. Every member except Value is written as an attribute of the value
    ''' element, and the numeric reading itself is the element's text content. Optional numeric,
    ''' boolean and enum attributes each have a Specified partner; string attributes need none,
    ''' because a Nothing string is simply left out.
    ''' </summary>
    Private offsetDescriptionField As String
    
    ''' <summary>
    ''' Remains 0 unless the XML supplied offsetTypeID. Consult offsetTypeIDFieldSpecified to tell a
    ''' real 0 from an absent attribute.
    ''' </summary>
    Private offsetTypeIDField As Integer
    
    Private offsetTypeIDFieldSpecified As Boolean
    
    ''' <summary>
    ''' String attributes such as this one need no Specified flag, because a Nothing value writes no
    ''' attribute.
    ''' </summary>
    Private offsetUnitsAbbreviationField As String
    
    Private offsetUnitsCodeField As String
    
    ''' <summary>
    ''' Stored as Double, so the offset value is read and written with the serializer's xsd:double
    ''' formatting.
    ''' </summary>
    Private offsetValueField As Double
    
    ''' <summary>
    ''' Controls whether offsetValue appears at all. With the flag False, an offsetValue of 2.5 is
    ''' silently dropped from the output.
    ''' </summary>
    Private offsetValueFieldSpecified As Boolean
    
    ''' <summary>
    ''' Double accuracy figure, read and written only when accuracyStdDevFieldSpecified is True.
    ''' </summary>
    Private accuracyStdDevField As Double
    
    Private accuracyStdDevFieldSpecified As Boolean
    
    ''' <summary>
    ''' The serializer writes this enum as the name of its member. Attribute text that matches no
    ''' member makes deserialization fail instead of defaulting.
    ''' </summary>
    Private censorCodeField As censorCodeEnum
    
    ''' <summary>
    ''' Starts False, so the default enum member is not written unless a caller opts in by setting
    ''' this flag.
    ''' </summary>
    Private censorCodeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Read as xsd:boolean, which accepts true, false, 1 or 0. It is written back as true or false.
    ''' </summary>
    Private codedVocabularyField As Boolean
    
    Private codedVocabularyFieldSpecified As Boolean
    
    Private codedVocabularyTermField As String
    
    ''' <summary>
    ''' Kept as raw text and never parsed here. Whatever offset or precision the source wrote
    ''' survives a round trip unchanged, and callers must convert it to a date themselves.
    ''' </summary>
    Private dateTimeField As String
    
    ''' <summary>
    ''' Held as a string, whereas MethodType.methodID is an Integer. Matching a value to its method
    ''' therefore needs a conversion step outside these classes.
    ''' </summary>
    Private methodIDField As String
    
    ''' <summary>
    ''' A single attribute string. Any internal structure it has is left for callers to split.
    ''' </summary>
    Private qualifiersField As String
    
    ''' <summary>
    ''' An attribute typed by an enum. This is distinct from the qualityControlLevel class that
    ''' TsValuesSingleVariableType uses as a child element, even though the two share a name.
    ''' </summary>
    Private qualityControlLevelField As qualityControlLevelEnum
    
    ''' <summary>
    ''' Must be True for the qualityControlLevel attribute to be written. Deserialization sets it
    ''' only when the attribute is present.
    ''' </summary>
    Private qualityControlLevelFieldSpecified As Boolean
    
    Private sampleIDField As String
    
    ''' <summary>
    ''' A string, unlike the Integer SourceType.sourceID. Comparing the two requires converting one
    ''' of them.
    ''' </summary>
    Private sourceIDField As String
    
    Private metadataDateTimeField As String
    
    Private oidField As String
    
    ''' <summary>
    ''' The reading has no Specified partner, so it is always written. A value never assigned
    ''' serializes as 0, which cannot be told apart from a measured 0.
    ''' </summary>
    Private valueField As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property offsetDescription() As String
        Get
            Return Me.offsetDescriptionField
        End Get
        Set
            Me.offsetDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property offsetTypeID() As Integer
        Get
            Return Me.offsetTypeIDField
        End Get
        Set
            Me.offsetTypeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property offsetTypeIDSpecified() As Boolean
        Get
            ' Raising this flag is the only way to get offsetTypeID onto the wire. Clearing it
            ' hides the attribute without changing the stored number.
            Return Me.offsetTypeIDFieldSpecified
        End Get
        Set
            Me.offsetTypeIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property offsetUnitsAbbreviation() As String
        Get
            Return Me.offsetUnitsAbbreviationField
        End Get
        Set
            Me.offsetUnitsAbbreviationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property offsetUnitsCode() As String
        Get
            Return Me.offsetUnitsCodeField
        End Get
        Set
            Me.offsetUnitsCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property offsetValue() As Double
        Get
            Return Me.offsetValueField
        End Get
        Set
            Me.offsetValueField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property offsetValueSpecified() As Boolean
        Get
            ' Pairs with offsetValue by naming convention. If either name changes, the serializer
            ' stops linking the two.
            Return Me.offsetValueFieldSpecified
        End Get
        Set
            Me.offsetValueFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property accuracyStdDev() As Double
        Get
            Return Me.accuracyStdDevField
        End Get
        Set
            Me.accuracyStdDevField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property accuracyStdDevSpecified() As Boolean
        Get
            Return Me.accuracyStdDevFieldSpecified
        End Get
        Set
            Me.accuracyStdDevFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property censorCode() As censorCodeEnum
        Get
            ' Returns the type's default member when the attribute was absent, so check
            ' censorCodeSpecified first.
            Return Me.censorCodeField
        End Get
        Set
            Me.censorCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property censorCodeSpecified() As Boolean
        Get
            ' False after reading an element that lacks censorCode, even though censorCode then
            ' returns a valid-looking default.
            Return Me.censorCodeFieldSpecified
        End Get
        Set
            Me.censorCodeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property codedVocabulary() As Boolean
        Get
            Return Me.codedVocabularyField
        End Get
        Set
            Me.codedVocabularyField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codedVocabularySpecified() As Boolean
        Get
            ' Without this flag a codedVocabulary of False is indistinguishable from an absent
            ' attribute.
            Return Me.codedVocabularyFieldSpecified
        End Get
        Set
            Me.codedVocabularyFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property codedVocabularyTerm() As String
        Get
            Return Me.codedVocabularyTermField
        End Get
        Set
            Me.codedVocabularyTermField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property dateTime() As String
        Get
            ' Returns the exact attribute text, or Nothing if the attribute was missing. No date
            ' conversion happens here.
            Return Me.dateTimeField
        End Get
        Set
            Me.dateTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property methodID() As String
        Get
            Return Me.methodIDField
        End Get
        Set
            Me.methodIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qualifiers() As String
        Get
            Return Me.qualifiersField
        End Get
        Set
            Me.qualifiersField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qualityControlLevel() As qualityControlLevelEnum
        Get
            Return Me.qualityControlLevelField
        End Get
        Set
            Me.qualityControlLevelField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qualityControlLevelSpecified() As Boolean
        Get
            ' Tracks only the enum attribute on this value, not the separate qualityControlLevel
            ' element on the enclosing series.
            Return Me.qualityControlLevelFieldSpecified
        End Get
        Set
            Me.qualityControlLevelFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property sampleID() As String
        Get
            Return Me.sampleIDField
        End Get
        Set
            Me.sampleIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property sourceID() As String
        Get
            Return Me.sourceIDField
        End Get
        Set
            Me.sourceIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property metadataDateTime() As String
        Get
            Return Me.metadataDateTimeField
        End Get
        Set
            Me.metadataDateTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property oid() As String
        Get
            ' Returned as raw text. No format is enforced on it.
            Return Me.oidField
        End Get
        Set
            Me.oidField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As Decimal
        Get
            ' XmlText makes this the element's text content. For example, text of 12.50 reads as
            ' 12.50D, and text that is not a plain decimal number makes deserialization fail.
            Return Me.valueField
        End Get
        Set
            ' Inside Set, the name value refers to the implicit setter parameter, not to this
            ' Value property, because Visual Basic names are case-insensitive and the parameter
            ' shadows the property.
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class TsValuesSingleVariableType
    
    ''' <summary>
    ''' The values container. Its child elements come in declaration order: the repeated value
    ''' entries, then qualifiers, one qualityControlLevel, and then methods, sources and offsets.
    ''' The remaining members are attributes of the container describing time-zone handling and
    ''' units.
    ''' </summary>
    Private valueField() As ValueSingleVariable
    
    ''' <summary>
    ''' IsNullable lets a Nothing entry in this array be written as an empty qualifier element
    ''' marked xsi:nil, which reads back as Nothing.
    ''' </summary>
    Private qualifierField() As TsValuesSingleVariableTypeQualifier
    
    ''' <summary>
    ''' A single child element typed by the qualityControlLevel class, not by
    ''' qualityControlLevelEnum. Leaving it Nothing writes no element.
    ''' </summary>
    Private qualityControlLevelField As qualityControlLevel
    
    Private methodField() As MethodType
    
    Private sourceField() As SourceType
    
    Private offsetField() As OffsetType
    
    ''' <summary>
    ''' Held as text and never derived from the value array. For example, with three value entries
    ''' and count set to "5", both are written exactly as given.
    ''' </summary>
    Private countField As String
    
    ''' <summary>
    ''' With timeZoneShiftAppliedFieldSpecified False this Boolean is not written. A False read back
    ''' therefore may simply mean the attribute was absent.
    ''' </summary>
    Private timeZoneShiftAppliedField As Boolean
    
    Private timeZoneShiftAppliedFieldSpecified As Boolean
    
    ''' <summary>
    ''' This flag is not linked to unitsAbbreviation, unitsCode or unitsType. Nothing here converts
    ''' the stored readings.
    ''' </summary>
    Private unitsAreConvertedField As Boolean
    
    Private unitsAreConvertedFieldSpecified As Boolean
    
    Private unitsAbbreviationField As String
    
    Private unitsCodeField As String
    
    ''' <summary>
    ''' An enum attribute that is omitted unless unitsTypeFieldSpecified is True.
    ''' </summary>
    Private unitsTypeField As unitsTypeEnum
    
    Private unitsTypeFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("value")>  _
    Public Property value() As ValueSingleVariable()
        Get
            ' The property is named value, so each entry is serialized as a value element repeated
            ' directly inside the container, with no wrapper element.
            Return Me.valueField
        End Get
        Set
            ' Here value is the setter's parameter, not the property of the same name. The whole
            ' array reference is replaced, not merged.
            Me.valueField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("qualifier", IsNullable:=true)>  _
    Public Property qualifier() As TsValuesSingleVariableTypeQualifier()
        Get
            ' Entries set to Nothing survive a round trip as nil elements. They are not dropped,
            ' so loops over this array must allow for Nothing items.
            Return Me.qualifierField
        End Get
        Set
            Me.qualifierField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property qualityControlLevel() As qualityControlLevel
        Get
            ' Returns Nothing when the XML had no qualityControlLevel element.
            Return Me.qualityControlLevelField
        End Get
        Set
            Me.qualityControlLevelField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("method", IsNullable:=true)>  _
    Public Property method() As MethodType()
        Get
            ' Like qualifier, source and offset, this array may hold Nothing entries that came
            ' from nil elements.
            Return Me.methodField
        End Get
        Set
            Me.methodField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("source", IsNullable:=true)>  _
    Public Property source() As SourceType()
        Get
            Return Me.sourceField
        End Get
        Set
            Me.sourceField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("offset", IsNullable:=true)>  _
    Public Property offset() As OffsetType()
        Get
            Return Me.offsetField
        End Get
        Set
            Me.offsetField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
    Public Property count() As String
        Get
            ' The integer DataType is applied to a String, so the count is held as text and no
            ' .NET integer width limits the digits carried.
            Return Me.countField
        End Get
        Set
            Me.countField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property timeZoneShiftApplied() As Boolean
        Get
            ' Meaningful only when timeZoneShiftAppliedSpecified is True.
            Return Me.timeZoneShiftAppliedField
        End Get
        Set
            Me.timeZoneShiftAppliedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property timeZoneShiftAppliedSpecified() As Boolean
        Get
            Return Me.timeZoneShiftAppliedFieldSpecified
        End Get
        Set
            Me.timeZoneShiftAppliedFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property unitsAreConverted() As Boolean
        Get
            Return Me.unitsAreConvertedField
        End Get
        Set
            Me.unitsAreConvertedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property unitsAreConvertedSpecified() As Boolean
        Get
            Return Me.unitsAreConvertedFieldSpecified
        End Get
        Set
            Me.unitsAreConvertedFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property unitsAbbreviation() As String
        Get
            Return Me.unitsAbbreviationField
        End Get
        Set
            Me.unitsAbbreviationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property unitsCode() As String
        Get
            ' A free-text code that is written as given.
            Return Me.unitsCodeField
        End Get
        Set
            Me.unitsCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property unitsType() As unitsTypeEnum
        Get
            Return Me.unitsTypeField
        End Get
        Set
            Me.unitsTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property unitsTypeSpecified() As Boolean
        Get
            Return Me.unitsTypeFieldSpecified
        End Get
        Set
            Me.unitsTypeFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class TsValuesSingleVariableTypeQualifier
    
    ''' <summary>
    ''' The inline type of each qualifier element. qualifierCode, qualifierID, the metadata fields,
    ''' default, network and vocabulary are attributes, and Value is the element's text.
    ''' </summary>
    Private qualifierCodeField As String
    
    ''' <summary>
    ''' Kept as text under the xsd integer data type, so the ID round-trips without any numeric
    ''' range applying.
    ''' </summary>
    Private qualifierIDField As String
    
    Private metadataDateTimeField As String
    
    Private oidField As String
    
    ''' <summary>
    ''' The default attribute is written only while defaultFieldSpecified is True. A reader sees
    ''' False both for default="false" and for a missing attribute.
    ''' </summary>
    Private defaultField As Boolean
    
    Private defaultFieldSpecified As Boolean
    
    Private networkField As String
    
    Private vocabularyField As String
    
    ''' <summary>
    ''' Text content of the qualifier element, with no Specified flag. A Nothing value writes an
    ''' element with no text.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qualifierCode() As String
        Get
            Return Me.qualifierCodeField
        End Get
        Set
            Me.qualifierCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
    Public Property qualifierID() As String
        Get
            Return Me.qualifierIDField
        End Get
        Set
            Me.qualifierIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property metadataDateTime() As String
        Get
            Return Me.metadataDateTimeField
        End Get
        Set
            Me.metadataDateTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property oid() As String
        Get
            Return Me.oidField
        End Get
        Set
            Me.oidField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property [default]() As Boolean
        Get
            ' Square brackets let the keyword Default serve as a property name. The XML attribute
            ' is still named default.
            Return Me.defaultField
        End Get
        Set
            Me.defaultField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property defaultSpecified() As Boolean
        Get
            ' Raise this flag alongside [default] to emit the attribute.
            Return Me.defaultFieldSpecified
        End Get
        Set
            Me.defaultFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property network() As String
        Get
            Return Me.networkField
        End Get
        Set
            Me.networkField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property vocabulary() As String
        Get
            Return Me.vocabularyField
        End Get
        Set
            Me.vocabularyField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            ' Returns the element text exactly as read, with no trimming or conversion.
            Return Me.valueField
        End Get
        Set
            ' The implicit parameter value shadows the property Value in this setter, because
            ' Visual Basic ignores case.
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class qualityControlLevel
    
    ''' <summary>
    ''' An anonymous element type. qualityControlLevelID carries no XmlAttribute, so it is written
    ''' as a child element, while the code, metadata, default, network and vocabulary members are
    ''' attributes. The class has no text content.
    ''' </summary>
    Private qualityControlLevelIDField As String
    
    Private qualityControlLevelCodeField As String
    
    Private metadataDateTimeField As String
    
    Private oidField As String
    
    Private defaultField As Boolean
    
    Private defaultFieldSpecified As Boolean
    
    Private networkField As String
    
    Private vocabularyField As String
    
    '''<remarks/>
    Public Property qualityControlLevelID() As String
        Get
            ' Returned as the child element's text. It is a string, so no integer parsing takes
            ' place.
            Return Me.qualityControlLevelIDField
        End Get
        Set
            Me.qualityControlLevelIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qualityControlLevelCode() As String
        Get
            Return Me.qualityControlLevelCodeField
        End Get
        Set
            Me.qualityControlLevelCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property metadataDateTime() As String
        Get
            Return Me.metadataDateTimeField
        End Get
        Set
            Me.metadataDateTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property oid() As String
        Get
            Return Me.oidField
        End Get
        Set
            Me.oidField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property [default]() As Boolean
        Get
            ' Always False when the attribute is absent. defaultSpecified records whether it was
            ' actually present.
            Return Me.defaultField
        End Get
        Set
            Me.defaultField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property defaultSpecified() As Boolean
        Get
            Return Me.defaultFieldSpecified
        End Get
        Set
            Me.defaultFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property network() As String
        Get
            Return Me.networkField
        End Get
        Set
            Me.networkField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property vocabulary() As String
        Get
            Return Me.vocabularyField
        End Get
        Set
            Me.vocabularyField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class UnitsType
    
    ''' <summary>
    ''' A units description. UnitName, UnitDescription, UnitType and UnitAbbreviation are child
    ''' elements in that order, and UnitID is an attribute.
    ''' </summary>
    Private unitNameField As String
    
    Private unitDescriptionField As String
    
    ''' <summary>
    ''' No Specified partner, so UnitType is always written. An instance whose UnitType was never
    ''' set writes the enum's default member.
    ''' </summary>
    Private unitTypeField As unitsTypeEnum
    
    Private unitAbbreviationField As String
    
    ''' <summary>
    ''' Reads as 0 when the attribute is missing. UnitIDSpecified separates that case from a real 0.
    ''' </summary>
    Private unitIDField As Integer
    
    Private unitIDFieldSpecified As Boolean
    
    '''<remarks/>
    Public Property UnitName() As String
        Get
            Return Me.unitNameField
        End Get
        Set
            Me.unitNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property UnitDescription() As String
        Get
            Return Me.unitDescriptionField
        End Get
        Set
            Me.unitDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property UnitType() As unitsTypeEnum
        Get
            Return Me.unitTypeField
        End Get
        Set
            Me.unitTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property UnitAbbreviation() As String
        Get
            Return Me.unitAbbreviationField
        End Get
        Set
            Me.unitAbbreviationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property UnitID() As Integer
        Get
            ' Emitted only while UnitIDSpecified is True. Assigning UnitID = 7 alone does not put
            ' it in the XML.
            Return Me.unitIDField
        End Get
        Set
            Me.unitIDField = value
        End Set
    End Property
    
    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class VariableInfoType
    
    ''' <summary>
    ''' Describes a variable. Its child elements follow declaration order: variableCode entries,
    ''' name and description, then valueType, dataType, generalCategory and sampleMedium, then
    ''' units, options, notes, related, extension, NoDataValue and timeSupport. metadataDateTime and
    ''' oid are attributes.
    ''' </summary>
    Private variableCodeField() As variableCode
    
    Private variableNameField As String
    
    Private variableDescriptionField As String
    
    ''' <summary>
    ''' This element is governed by valueTypeFieldSpecified. The Specified convention applies to
    ''' elements as well as to attributes.
    ''' </summary>
    Private valueTypeField As valueTypeEnum
    
    Private valueTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Written only when dataTypeFieldSpecified is True. Otherwise the dataType element is omitted
    ''' entirely.
    ''' </summary>
    Private dataTypeField As dataTypeEnum
    
    Private dataTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Like the other enum elements here, an unmatched element text causes deserialization to fail.
    ''' </summary>
    Private generalCategoryField As generalCategoryEnum
    
    Private generalCategoryFieldSpecified As Boolean
    
    Private sampleMediumField As sampleMediumEnum
    
    Private sampleMediumFieldSpecified As Boolean
    
    ''' <summary>
    ''' The property and its type share the name units. In an As clause only types are considered,
    ''' so this declaration refers to the class.
    ''' </summary>
    Private unitsField As units
    
    ''' <summary>
    ''' Unlike the bare repeated elements elsewhere, this array is wrapped: items appear as option
    ''' elements inside an options element.
    ''' </summary>
    Private optionsField() As optionsOption
    
    ''' <summary>
    ''' Nullable entries mean a nil note element reads back as a Nothing item in this array.
    ''' </summary>
    Private noteField() As VariableInfoTypeNote
    
    Private relatedField As VariableInfoTypeRelated
    
    ''' <summary>
    ''' Typed as Object, so the serializer imposes no structure on the extension element's content.
    ''' Callers must inspect the runtime type of whatever comes back.
    ''' </summary>
    Private extensionField As Object
    
    ''' <summary>
    ''' Held as text and not compared against any reading here. Callers decide how to match it
    ''' against the numeric Value of each observation.
    ''' </summary>
    Private noDataValueField As String
    
    Private timeSupportField As VariableInfoTypeTimeSupport
    
    Private metadataDateTimeField As String
    
    Private oidField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("variableCode")>  _
    Public Property variableCode() As variableCode()
        Get
            ' Each entry corresponds to one variableCode element repeated directly under the
            ' variable element.
            Return Me.variableCodeField
        End Get
        Set
            Me.variableCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property variableName() As String
        Get
            Return Me.variableNameField
        End Get
        Set
            Me.variableNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property variableDescription() As String
        Get
            Return Me.variableDescriptionField
        End Get
        Set
            Me.variableDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property valueType() As valueTypeEnum
        Get
            Return Me.valueTypeField
        End Get
        Set
            Me.valueTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property valueTypeSpecified() As Boolean
        Get
            ' Reading an element with no valueType child leaves this False, and valueType then
            ' returns the enum default.
            Return Me.valueTypeFieldSpecified
        End Get
        Set
            Me.valueTypeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property dataType() As dataTypeEnum
        Get
            Return Me.dataTypeField
        End Get
        Set
            Me.dataTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dataTypeSpecified() As Boolean
        Get
            Return Me.dataTypeFieldSpecified
        End Get
        Set
            Me.dataTypeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property generalCategory() As generalCategoryEnum
        Get
            Return Me.generalCategoryField
        End Get
        Set
            Me.generalCategoryField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property generalCategorySpecified() As Boolean
        Get
            Return Me.generalCategoryFieldSpecified
        End Get
        Set
            Me.generalCategoryFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property sampleMedium() As sampleMediumEnum
        Get
            Return Me.sampleMediumField
        End Get
        Set
            Me.sampleMediumField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property sampleMediumSpecified() As Boolean
        Get
            Return Me.sampleMediumFieldSpecified
        End Get
        Set
            Me.sampleMediumFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property units() As units
        Get
            Return Me.unitsField
        End Get
        Set
            Me.unitsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("option")>  _
    Public Property options() As optionsOption()
        Get
            ' Written as a wrapper, for example an options element holding two option elements,
            ' which become a two-item array.
            Return Me.optionsField
        End Get
        Set
            Me.optionsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("note", IsNullable:=true)>  _
    Public Property note() As VariableInfoTypeNote()
        Get
            Return Me.noteField
        End Get
        Set
            Me.noteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property related() As VariableInfoTypeRelated
        Get
            Return Me.relatedField
        End Get
        Set
            Me.relatedField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property [extension]() As Object
        Get
            ' Returns whatever object the serializer built from the extension content, or Nothing
            ' when the element was absent.
            Return Me.extensionField
        End Get
        Set
            Me.extensionField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property NoDataValue() As String
        Get
            ' Returned unchanged as text, so a value such as -9999 is not parsed to a number here.
            Return Me.noDataValueField
        End Get
        Set
            Me.noDataValueField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property timeSupport() As VariableInfoTypeTimeSupport
        Get
            ' Nothing when the XML has no timeSupport element.
            Return Me.timeSupportField
        End Get
        Set
            Me.timeSupportField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property metadataDateTime() As String
        Get
            Return Me.metadataDateTimeField
        End Get
        Set
            Me.metadataDateTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property oid() As String
        Get
            Return Me.oidField
        End Get
        Set
            Me.oidField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class variableCode
    
    ''' <summary>
    ''' The inline type of a variableCode element. The code itself is the element's text in Value,
    ''' and variableID, default, network and vocabulary are attributes.
    ''' </summary>
    Private variableIDField As String
    
    ''' <summary>
    ''' The default attribute is written only while defaultFieldSpecified is True.
    ''' </summary>
    Private defaultField As Boolean
    
    Private defaultFieldSpecified As Boolean
    
    Private networkField As String
    
    Private vocabularyField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
    Public Property variableID() As String
        Get
            ' Kept as text under the xsd integer type, so no numeric range applies to the ID.
            Return Me.variableIDField
        End Get
        Set
            Me.variableIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property [default]() As Boolean
        Get
            Return Me.defaultField
        End Get
        Set
            Me.defaultField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property defaultSpecified() As Boolean
        Get
            Return Me.defaultFieldSpecified
        End Get
        Set
            Me.defaultFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property network() As String
        Get
            Return Me.networkField
        End Get
        Set
            Me.networkField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property vocabulary() As String
        Get
            Return Me.vocabularyField
        End Get
        Set
            Me.vocabularyField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            ' The code text of the element, exactly as read.
            Return Me.valueField
        End Get
        Set
            ' value here is the implicit parameter, which shadows the Value property because names
            ' ignore case.
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class optionsOption
    
    ''' <summary>
    ''' One option element. name, optionCode and optionID are attributes, and the option's text is
    ''' Value.
    ''' </summary>
    Private nameField As String
    
    Private optionCodeField As String
    
    ''' <summary>
    ''' An integer-typed attribute stored as a String, so its digits round-trip as given.
    ''' </summary>
    Private optionIDField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property optionCode() As String
        Get
            Return Me.optionCodeField
        End Get
        Set
            Me.optionCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
    Public Property optionID() As String
        Get
            Return Me.optionIDField
        End Get
        Set
            Me.optionIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            ' The option element's text content, with no trimming applied.
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class VariableInfoTypeNote
    
    ''' <summary>
    ''' A note element. type, href, show and title are declared without a namespace, so they are
    ''' written as unqualified attributes with exactly those names, and the note text is Value.
    ''' </summary>
    Private typeField As String
    
    ''' <summary>
    ''' Stored as a plain string. No check is made that it forms a valid reference.
    ''' </summary>
    Private hrefField As String
    
    Private showField As String
    
    Private titleField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property type() As String
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property href() As String
        Get
            Return Me.hrefField
        End Get
        Set
            Me.hrefField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property show() As String
        Get
            Return Me.showField
        End Get
        Set
            Me.showField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property title() As String
        Get
            Return Me.titleField
        End Get
        Set
            Me.titleField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            ' Text content of the note. It is Nothing when no text was read.
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class VariableInfoTypeRelated
    
    ''' <summary>
    ''' Holds a mixed sequence. Each item is either a VariableInfoTypeRelatedParentID or a
    ''' VariableInfoTypeRelatedRelatedID, kept in document order.
    ''' </summary>
    Private itemsField() As Object
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("parentID", GetType(VariableInfoTypeRelatedParentID)),  _
     System.Xml.Serialization.XmlElementAttribute("relatedID", GetType(VariableInfoTypeRelatedRelatedID))>  _
    Public Property Items() As Object()
        Get
            ' On read, a parentID element becomes a VariableInfoTypeRelatedParentID item and a
            ' relatedID element becomes a VariableInfoTypeRelatedRelatedID item. For example,
            ' parentID followed by relatedID yields a two-item array of those two types.
            Return Me.itemsField
        End Get
        Set
            ' On write, the runtime type of each item selects its element name. An item of any
            ' other type cannot be serialized.
            Me.itemsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class VariableInfoTypeRelatedParentID
    
    ''' <summary>
    ''' Shaped the same as VariableInfoTypeRelatedRelatedID. The two separate classes exist so the
    ''' runtime type can tell the serializer which element name to write.
    ''' </summary>
    Private defaultField As Boolean
    
    Private defaultFieldSpecified As Boolean
    
    Private networkField As String
    
    Private vocabularyField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property [default]() As Boolean
        Get
            ' Written as the default attribute only while defaultSpecified is True.
            Return Me.defaultField
        End Get
        Set
            Me.defaultField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property defaultSpecified() As Boolean
        Get
            Return Me.defaultFieldSpecified
        End Get
        Set
            Me.defaultFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property network() As String
        Get
            Return Me.networkField
        End Get
        Set
            Me.networkField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property vocabulary() As String
        Get
            Return Me.vocabularyField
        End Get
        Set
            Me.vocabularyField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            ' The parent ID text of the element, returned unchanged.
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class VariableInfoTypeRelatedRelatedID
    
    ''' <summary>
    ''' Identical in shape to the parentID class. Only its type distinguishes a relatedID entry
    ''' inside Related.Items.
    ''' </summary>
    Private defaultField As Boolean
    
    Private defaultFieldSpecified As Boolean
    
    Private networkField As String
    
    Private vocabularyField As String
    
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property [default]() As Boolean
        Get
            ' Reads False when the attribute is absent. defaultSpecified separates that case from
            ' an explicit false.
            Return Me.defaultField
        End Get
        Set
            Me.defaultField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property defaultSpecified() As Boolean
        Get
            Return Me.defaultFieldSpecified
        End Get
        Set
            Me.defaultFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property network() As String
        Get
            Return Me.networkField
        End Get
        Set
            Me.networkField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property vocabulary() As String
        Get
            Return Me.vocabularyField
        End Get
        Set
            Me.vocabularyField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()>  _
    Public Property Value() As String
        Get
            ' The related ID text content, returned as read.
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class VariableInfoTypeTimeSupport
    
    ''' <summary>
    ''' Time support for a variable. unit and timeInterval are child elements, in that order, and
    ''' isRegular is an attribute.
    ''' </summary>
    Private unitField As UnitsType
    
    ''' <summary>
    ''' Reads as 0 when the element is missing. timeIntervalFieldSpecified separates that case from
    ''' a real 0.
    ''' </summary>
    Private timeIntervalField As Integer
    
    Private timeIntervalFieldSpecified As Boolean
    
    ''' <summary>
    ''' Written as the isRegular attribute only while isRegularFieldSpecified is True.
    ''' </summary>
    Private isRegularField As Boolean
    
    Private isRegularFieldSpecified As Boolean
    
    '''<remarks/>
    Public Property unit() As UnitsType
        Get
            ' Returns Nothing when no unit element was present.
            Return Me.unitField
        End Get
        Set
            Me.unitField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property timeInterval() As Integer
        Get
            ' Check timeIntervalSpecified before using this value, since an absent element also
            ' yields 0.
            Return Me.timeIntervalField
        End Get
        Set
            Me.timeIntervalField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property timeIntervalSpecified() As Boolean
        Get
            Return Me.timeIntervalFieldSpecified
        End Get
        Set
            Me.timeIntervalFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property isRegular() As Boolean
        Get
            ' A value of False is ambiguous unless isRegularSpecified is consulted.
            Return Me.isRegularField
        End Get
        Set
            Me.isRegularField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property isRegularSpecified() As Boolean
        Get
            Return Me.isRegularFieldSpecified
        End Get
        Set
            ' Set this to True whenever isRegular must be emitted, including when its value is
            ' False.
            Me.isRegularFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
