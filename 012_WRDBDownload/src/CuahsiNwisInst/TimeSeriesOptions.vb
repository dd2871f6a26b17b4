#If UseFluent <> True Then
Imports Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.CodeDom.Compiler

Namespace CuahsiNwisInst
    '''<remarks/>
    <Serializable(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
     Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     DesignerCategory("code"), _
     DebuggerStepThrough()> _
    Public Class VariableInfoTypeRelated
        ''' <summary>
        ''' XmlElement on an array means repeated parentID elements sit directly inside the parent,
        ''' with no wrapper element. If none appear, the array is Nothing rather than empty.
        ''' </summary>
        Private parentIDField() As VariableInfoTypeRelatedParentID

        ''' <summary>
        ''' Each relatedID element in the reply becomes one entry here, apart from the parentID
        ''' entries, so one array can be Nothing while the other is filled. Elements must be in the
        ''' WaterML namespace named on the class, because the serializer skips elements it does not
        ''' recognise without raising an error.
        ''' </summary>
        Private relatedIDField() As VariableInfoTypeRelatedRelatedID

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("parentID")> _
        Public Property parentID() As VariableInfoTypeRelatedParentID()
            Get
                ' Returns the stored array itself rather than a copy, so changing an entry through
                ' the result changes this object; test for Nothing before reading Length.
                Return Me.parentIDField
            End Get
            Set(value As VariableInfoTypeRelatedParentID())
                ' Assigning Nothing or an empty array both lead to no parentID element on the next
                ' write, so the two cannot be told apart in the output.
                Me.parentIDField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("relatedID")> _
        Public Property relatedID() As VariableInfoTypeRelatedRelatedID()
            Get
                ' Hands out this object's own array; Nothing here means the reply carried no
                ' relatedID element at all.
                Return Me.relatedIDField
            End Get
            Set(value As VariableInfoTypeRelatedRelatedID())
                ' Replaces the whole list without copying it, so later edits to the array passed
                ' in are seen on the next write.
                Me.relatedIDField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
     Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     DesignerCategory("code"), _
     DebuggerStepThrough()> _
    Public Class VariableInfoTypeRelatedParentID
        ''' <summary>
        ''' network and vocabulary are optional attributes kept as plain text; an absent attribute
        ''' leaves Nothing, and a Nothing string attribute is not written back out.
        ''' </summary>
        Private networkField As String

        ''' <summary>
        ''' No format check is made on vocabulary, either when the reply is read or when the
        ''' property is assigned.
        ''' </summary>
        Private vocabularyField As String

        ''' <summary>
        ''' Read with XML Boolean rules: "true" and "1" give True, "false" and "0" give False, and
        ''' any other text fails the whole read.
        ''' </summary>
        Private defaultField As Boolean

        ''' <summary>
        ''' Presence flag for default. Example: default="false" leaves defaultField False with this
        ''' flag True, while a missing attribute leaves False with False, so only this flag
        ''' separates the two cases.
        ''' </summary>
        Private defaultFieldSpecified As Boolean

        ''' <summary>
        ''' Holds the element's own text. For example, a parentID element with network="X" and text
        ''' 123 gives Value "123" and network "X".
        ''' </summary>
        Private valueField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set(value As String)
                ' Stored as given; assigning Nothing removes the network attribute from the next
                ' write.
                Me.networkField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set(value As String)
                ' Setter keeps any string, including empty text, which is then written as an empty
                ' attribute rather than left out.
                Me.vocabularyField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                ' The square brackets only let the keyword Default serve as a name; the XML
                ' attribute is still called default.
                Return Me.defaultField
            End Get
            Set(value As Boolean)
                ' Assigning a value here does not touch defaultSpecified, so default stays out of
                ' the output until that flag is also set to True.
                Me.defaultField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                ' Excluded from the XML as data; its only role is to record on read, and decide on
                ' write, whether default is present.
                Return Me.defaultFieldSpecified
            End Get
            Set(value As Boolean)
                ' Clearing the flag keeps defaultField's value in memory but leaves the attribute
                ' out of the next write.
                Me.defaultFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(value As String)
                ' Stored exactly as given, with no trimming and no check on the text.
                Me.valueField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
     DesignerCategory("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
     Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     DebuggerStepThrough()> _
    Public Class VariableInfoTypeRelatedRelatedID
        ''' <summary>
        ''' Same members as VariableInfoTypeRelatedParentID, kept as a separate class bound to the
        ''' relatedID element; a change made to one class is not carried over to the other.
        ''' </summary>
        Private networkField As String

        Private vocabularyField As String

        Private defaultField As Boolean

        ''' <summary>
        ''' Presence flag for default in a relatedID element; reading and writing follow the same
        ''' Specified rule as the parentID class.
        ''' </summary>
        Private defaultFieldSpecified As Boolean

        ''' <summary>
        ''' Text content of relatedID. For example, a relatedID element with text 456 and no
        ''' attributes sets Value to "456" and leaves network, vocabulary and both default members
        ''' unset.
        ''' </summary>
        Private valueField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property network() As String
            Get
                ' Returns Nothing when the relatedID element had no network attribute.
                Return Me.networkField
            End Get
            Set(value As String)
                Me.networkField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set(value As String)
                Me.vocabularyField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                ' Returns False both when the reply sent default="false" and when it sent nothing;
                ' defaultSpecified tells the two apart.
                Return Me.defaultField
            End Get
            Set(value As Boolean)
                ' Setting True here without also setting defaultSpecified writes no attribute.
                Me.defaultField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set(value As Boolean)
                Me.defaultFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                ' Returns the related identifier text as read, or Nothing if never set.
                Return Me.valueField
            End Get
            Set(value As String)
                Me.valueField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
     Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     DesignerCategory("code"), _
     DebuggerStepThrough()> _
    Public Class VariableInfoTypeTimeSupport
        ''' <summary>
        ''' unit and timeInterval have no attribute marker, so they map to child elements named
        ''' exactly after the property. isRegular maps to an attribute.
        ''' </summary>
        Private unitField As UnitsType

        ''' <summary>
        ''' Child element read with XML integer rules, so text with a fraction such as 1.5, or a
        ''' number beyond the Integer range, fails the whole read.
        ''' </summary>
        Private timeIntervalField As Integer

        ''' <summary>
        ''' timeInterval is written only while this flag is True. On read, the flag is True only if
        ''' the element was present, because a missing interval and an interval of 0 look the same
        ''' otherwise.
        ''' </summary>
        Private timeIntervalFieldSpecified As Boolean

        ''' <summary>
        ''' Attribute read with XML Boolean rules; when it is absent the field keeps False from
        ''' construction.
        ''' </summary>
        Private isRegularField As Boolean

        ''' <summary>
        ''' Presence flag for isRegular: isRegular="false" yields False with this flag True, while a
        ''' missing attribute yields False with False.
        ''' </summary>
        Private isRegularFieldSpecified As Boolean

        '''<remarks/>
        Public Property unit() As UnitsType
            Get
                ' Returns Nothing when the reply had no unit element, so check before reaching
                ' into UnitName or the other members.
                Return Me.unitField
            End Get
            Set(value As UnitsType)
                ' Assigning Nothing leaves the unit element out of the next write.
                Me.unitField = value
            End Set
        End Property

        '''<remarks/>
        Public Property timeInterval() As Integer
            Get
                ' Returns 0 both for an explicit 0 and for a missing element;
                ' timeIntervalSpecified separates the two.
                Return Me.timeIntervalField
            End Get
            Set(value As Integer)
                ' Accepts any Integer, negatives included, and leaves timeIntervalSpecified as it
                ' was.
                Me.timeIntervalField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property timeIntervalSpecified() As Boolean
            Get
                Return Me.timeIntervalFieldSpecified
            End Get
            Set(value As Boolean)
                ' Setting True while timeInterval is still 0 writes an element holding 0.
                Me.timeIntervalFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' isRegular is written only while isRegularSpecified is True, so assigning the Boolean
        ''' alone has no effect on the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property isRegular() As Boolean
            Get
                Return Me.isRegularField
            End Get
            Set(value As Boolean)
                Me.isRegularField = value
            End Set
        End Property

        ''' <summary>
        ''' Set True on read only when the isRegular attribute was present; a caller building XML
        ''' must set it to emit isRegular.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property isRegularSpecified() As Boolean
            Get
                Return Me.isRegularFieldSpecified
            End Get
            Set(value As Boolean)
                Me.isRegularFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     DebuggerStepThrough(), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     DesignerCategory("code")> _
    Public Class UnitsType
        ''' <summary>
        ''' Element names are case-sensitive. The PascalCase property names must match the reply's
        ''' element names exactly, or those values are silently left as Nothing.
        ''' </summary>
        Private unitNameField As String

        ''' <summary>
        ''' Optional child element of free text; Nothing when the reply leaves it out.
        ''' </summary>
        Private unitDescriptionField As String

        ''' <summary>
        ''' An enum value in the reply with no matching UnitsTypeEnum member throws during
        ''' deserialization instead of being skipped.
        ''' </summary>
        Private unitTypeField As UnitsTypeEnum

        ''' <summary>
        ''' Presence flag for UnitType. An enum field always holds some member, so this flag is the
        ''' only sign that the reply carried the element, and UnitType is written only while it is
        ''' True.
        ''' </summary>
        Private unitTypeFieldSpecified As Boolean

        ''' <summary>
        ''' Kept as sent; nothing checks that it agrees with UnitName.
        ''' </summary>
        Private unitAbbreviationField As String

        ''' <summary>
        ''' UnitID is an attribute while the other members are elements. A value outside the Integer
        ''' range makes the whole read fail.
        ''' </summary>
        Private unitIDField As Integer

        ''' <summary>
        ''' Presence flag for UnitID: UnitID="0" gives 0 with this flag True, a missing attribute
        ''' gives 0 with False.
        ''' </summary>
        Private unitIDFieldSpecified As Boolean

        '''<remarks/>
        Public Property UnitName() As String
            Get
                Return Me.unitNameField
            End Get
            Set(value As String)
                Me.unitNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UnitDescription() As String
            Get
                Return Me.unitDescriptionField
            End Get
            Set(value As String)
                Me.unitDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UnitType() As UnitsTypeEnum
            Get
                ' Returns the first UnitsTypeEnum member when the element was missing;
                ' UnitTypeSpecified tells whether the value came from the reply.
                Return Me.unitTypeField
            End Get
            Set(value As UnitsTypeEnum)
                ' Assigning a member does not set UnitTypeSpecified, so without that flag the
                ' element is left out of the written XML.
                Me.unitTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UnitTypeSpecified() As Boolean
            Get
                Return Me.unitTypeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.unitTypeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property UnitAbbreviation() As String
            Get
                Return Me.unitAbbreviationField
            End Get
            Set(value As String)
                Me.unitAbbreviationField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property UnitID() As Integer
            Get
                ' Returns 0 when the attribute was absent; pair it with UnitIDSpecified before
                ' treating 0 as a real identifier.
                Return Me.unitIDField
            End Get
            Set(value As Integer)
                Me.unitIDField = value
            End Set
        End Property

        ''' <summary>
        ''' UnitID is written only while this is True, and a read sets it True only when the
        ''' attribute is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UnitIDSpecified() As Boolean
            Get
                Return Me.unitIDFieldSpecified
            End Get
            Set(value As Boolean)
                Me.unitIDFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
     DebuggerStepThrough(), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     DesignerCategory("code")> _
    Public Class TsValuesSingleVariableType
        ''' <summary>
        ''' Holds the readings and the lookup lists that describe them, each as repeated elements
        ''' with no wrapper. Any list absent from the reply is Nothing, not an empty array.
        ''' </summary>
        Private valueField() As ValueSingleVariable

        ''' <summary>
        ''' One entry per qualifier element of the series, in reply order, or Nothing when there is
        ''' none.
        ''' </summary>
        Private qualifierField() As qualifier

        ''' <summary>
        ''' Entries use the qualityControlLevel class further down; they are a separate list from
        ''' the enum attribute each reading may carry.
        ''' </summary>
        Private qualityControlLevelField() As qualityControlLevel

        ''' <summary>
        ''' No index is built over these entries; finding a reading's method means searching this
        ''' array for a matching methodID, after checking the Specified flags on both sides.
        ''' </summary>
        Private methodField() As MethodType

        ''' <summary>
        ''' Duplicate sourceID values in the reply are kept as separate entries; nothing here
        ''' rejects or merges them.
        ''' </summary>
        Private sourceField() As SourceType

        ''' <summary>
        ''' One entry per offset element, or Nothing when the series has none.
        ''' </summary>
        Private offsetField() As OffsetType

        ''' <summary>
        ''' Boolean and enum attributes below come with a Specified flag, because False or the first
        ''' enum member would otherwise be indistinguishable from "not sent".
        ''' </summary>
        Private timeZoneShiftAppliedField As Boolean

        ''' <summary>
        ''' On read, True only when the reply carried timeZoneShiftApplied, so False with this flag
        ''' False means unknown rather than "no shift".
        ''' </summary>
        Private timeZoneShiftAppliedFieldSpecified As Boolean

        ''' <summary>
        ''' Bound as xs:normalizedString but held as an ordinary String.
        ''' </summary>
        Private unitsAbbreviationField As String

        ''' <summary>
        ''' Bound as xs:token but held as an ordinary String, with no check made in the setter.
        ''' </summary>
        Private unitsCodeField As String

        ''' <summary>
        ''' Series-level attribute that uses the same UnitsTypeEnum as the UnitType element of
        ''' UnitsType; the two are read and stored independently.
        ''' </summary>
        Private unitsTypeField As UnitsTypeEnum

        ''' <summary>
        ''' Presence flag for unitsType: set on read only when the attribute exists, and needed to
        ''' emit it on write.
        ''' </summary>
        Private unitsTypeFieldSpecified As Boolean

        ''' <summary>
        ''' Kept as text because xs:nonNegativeInteger has no size limit. It is the count the reply
        ''' states and is not compared with the length of the value array.
        ''' </summary>
        Private countField As String

        ''' <summary>
        ''' Has no Specified flag; the DefaultValue attribute on its property decides whether it is
        ''' written instead.
        ''' </summary>
        Private unitsAreConvertedField As Boolean

        ''' <summary>
        ''' The serializer needs this public parameterless constructor and runs it before filling
        ''' members, so every instance starts with unitsAreConverted False and all arrays Nothing.
        ''' </summary>
        Public Sub New()
            ' Matches DefaultValue(False) on unitsAreConverted. XmlSerializer omits the attribute
            ' on write when the value equals False, and a missing attribute on read leaves this
            ' constructor value in place.
            Me.unitsAreConvertedField = False
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("value")> _
        Public Property value() As ValueSingleVariable()
            Get
                ' Returns the readings array, Nothing when the reply had no value element.
                ' Example: a reply with count="3" but only two value elements still yields an
                ' array of length 2.
                Return Me.valueField
            End Get
            Set(value As ValueSingleVariable())
                ' Replacing the readings does not update count, so written output carries whatever
                ' count text still holds.
                Me.valueField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("qualifier")> _
        Public Property qualifier() As qualifier()
            Get
                Return Me.qualifierField
            End Get
            Set(value As qualifier())
                Me.qualifierField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("qualityControlLevel")> _
        Public Property qualityControlLevel() As qualityControlLevel()
            Get
                ' Returns Nothing when the series lists no quality control levels.
                Return Me.qualityControlLevelField
            End Get
            Set(value As qualityControlLevel())
                Me.qualityControlLevelField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("method")> _
        Public Property method() As MethodType()
            Get
                ' Returns the method entries, or Nothing when the series lists none.
                Return Me.methodField
            End Get
            Set(value As MethodType())
                Me.methodField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("source")> _
        Public Property source() As SourceType()
            Get
                Return Me.sourceField
            End Get
            Set(value As SourceType())
                Me.sourceField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("offset")> _
        Public Property offset() As OffsetType()
            Get
                Return Me.offsetField
            End Get
            Set(value As OffsetType())
                Me.offsetField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property timeZoneShiftApplied() As Boolean
            Get
                ' Returns False both for timeZoneShiftApplied="false" and for an absent attribute;
                ' check timeZoneShiftAppliedSpecified to tell them apart.
                Return Me.timeZoneShiftAppliedField
            End Get
            Set(value As Boolean)
                Me.timeZoneShiftAppliedField = value
            End Set
        End Property

        ''' <summary>
        ''' timeZoneShiftApplied is emitted only while this flag is True. Setting the Boolean alone
        ''' has no effect on output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property timeZoneShiftAppliedSpecified() As Boolean
            Get
                Return Me.timeZoneShiftAppliedFieldSpecified
            End Get
            Set(value As Boolean)
                Me.timeZoneShiftAppliedFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property unitsAbbreviation() As String
            Get
                Return Me.unitsAbbreviationField
            End Get
            Set(value As String)
                Me.unitsAbbreviationField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property unitsCode() As String
            Get
                Return Me.unitsCodeField
            End Get
            Set(value As String)
                Me.unitsCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property unitsType() As UnitsTypeEnum
            Get
                ' Returns the first UnitsTypeEnum member when the attribute was absent.
                Return Me.unitsTypeField
            End Get
            Set(value As UnitsTypeEnum)
                Me.unitsTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' unitsType is written only while this is True, and a read sets it True only when the
        ''' attribute was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property unitsTypeSpecified() As Boolean
            Get
                Return Me.unitsTypeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.unitsTypeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")> _
        Public Property count() As String
            Get
                ' Returns the text as sent, for example "120". Converting it is left to callers,
                ' and Integer parsing would fail for a value such as "3000000000", which is beyond
                ' the Integer range.
                Return Me.countField
            End Get
            Set(value As String)
                ' The setter stores any string with no format check.
                Me.countField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        <DefaultValueAttribute(False)> _
        Public Property unitsAreConverted() As Boolean
            Get
                ' Returns False when the attribute was absent, the value the constructor set.
                Return Me.unitsAreConvertedField
            End Get
            Set(value As Boolean)
                ' Setting True makes the attribute appear on write, while False makes it vanish,
                ' so a reader of the output cannot tell an explicit false from an absent
                ' attribute.
                Me.unitsAreConvertedField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     DebuggerStepThrough(), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     DesignerCategory("code")> _
    Public Class ValueSingleVariable
        ''' <summary>
        ''' One reading. The reading's number is the element text, and its metadata is held in
        ''' attributes.
        ''' </summary>
        Private qualifiersField As String

        ''' <summary>
        ''' An unrecognized censorCode text throws on read. Check censorCodeSpecified before
        ''' trusting the value, since an absent attribute leaves the enum's first member.
        ''' </summary>
        Private censorCodeField As CensorCodeEnum

        ''' <summary>
        ''' Presence flag for censorCode: censorCode is written only while this is True, and a read
        ''' sets it only when the attribute exists.
        ''' </summary>
        Private censorCodeFieldSpecified As Boolean

        ''' <summary>
        ''' dateTime has no Specified flag, so a reading without the attribute keeps Date.MinValue
        ''' instead of failing.
        ''' </summary>
        Private dateTimeField As Date

        ''' <summary>
        ''' Same rule as censorCode: unknown text throws, and an absent attribute leaves the default
        ''' member with the flag False.
        ''' </summary>
        Private qualityControlLevelField As QualityControlLevelEnum

        ''' <summary>
        ''' Presence flag for the reading's own quality control level. The enum here is separate
        ''' from the series' qualityControlLevel entries, and no conversion between it and
        ''' qualityControlLevelCode happens in this class.
        ''' </summary>
        Private qualityControlLevelFieldSpecified As Boolean

        ''' <summary>
        ''' methodID and sourceID are meant to match the methodID of a MethodType and the sourceID
        ''' of a SourceType in the enclosing series. They mean nothing when their Specified flag is
        ''' False, because the Integer is then 0.
        ''' </summary>
        Private methodIDField As Integer

        ''' <summary>
        ''' Presence flag for methodID. Example: methodID="0" gives 0 with True, a missing attribute
        ''' gives 0 with False.
        ''' </summary>
        Private methodIDFieldSpecified As Boolean

        ''' <summary>
        ''' Integer attribute; text beyond the Integer range fails the whole read.
        ''' </summary>
        Private sourceIDField As Integer

        ''' <summary>
        ''' Presence flag for sourceID, with the same rule as methodID.
        ''' </summary>
        Private sourceIDFieldSpecified As Boolean

        ''' <summary>
        ''' Read as xs:double, so INF, -INF and NaN are accepted here, unlike the Decimal value.
        ''' </summary>
        Private accuracyStdDevField As Double

        ''' <summary>
        ''' Presence flag for accuracyStdDev; 0 with this flag False means no accuracy was given,
        ''' not an accuracy of zero.
        ''' </summary>
        Private accuracyStdDevFieldSpecified As Boolean

        ''' <summary>
        ''' Boolean attribute read with XML rules, so "1" also counts as True.
        ''' </summary>
        Private codedVocabularyField As Boolean

        ''' <summary>
        ''' Presence flag for codedVocabulary, written and read under the same Specified rule.
        ''' </summary>
        Private codedVocabularyFieldSpecified As Boolean

        ''' <summary>
        ''' Free text with no flag: Nothing means absent. Nothing here requires a term when
        ''' codedVocabulary is True, or the reverse.
        ''' </summary>
        Private codedVocabularyTermField As String

        ''' <summary>
        ''' Integer attribute; it means nothing unless sampleIDSpecified is True.
        ''' </summary>
        Private sampleIDField As Integer

        ''' <summary>
        ''' Presence flag for sampleID.
        ''' </summary>
        Private sampleIDFieldSpecified As Boolean

        ''' <summary>
        ''' The offset fields travel together. offsetValue and offsetTypeID are usable only when
        ''' their own Specified flags are True.
        ''' </summary>
        Private offsetValueField As Double

        ''' <summary>
        ''' Presence flag for offsetValue: without it a stored 0.0 is indistinguishable from "no
        ''' offset".
        ''' </summary>
        Private offsetValueFieldSpecified As Boolean

        ''' <summary>
        ''' Integer attribute, read by the same rules as methodID and sourceID.
        ''' </summary>
        Private offsetTypeIDField As Integer

        ''' <summary>
        ''' Presence flag for offsetTypeID.
        ''' </summary>
        Private offsetTypeIDFieldSpecified As Boolean

        ''' <summary>
        ''' String attributes such as this one need no flag, because Nothing already marks them
        ''' absent and they are then left out on write.
        ''' </summary>
        Private offsetDescriptionField As String

        ''' <summary>
        ''' Kept as sent, with no check that it matches offsetUnitsCode.
        ''' </summary>
        Private offsetUnitsAbbreviationField As String

        Private offsetUnitsCodeField As String

        ''' <summary>
        ''' Bound as xs:normalizedString but held as an ordinary String.
        ''' </summary>
        Private oidField As String

        ''' <summary>
        ''' Timestamp attribute that, unlike dateTime, has a Specified flag.
        ''' </summary>
        Private metadataDateTimeField As Date

        ''' <summary>
        ''' Presence flag for metadataDateTime; when False the field holds Date.MinValue.
        ''' </summary>
        Private metadataDateTimeFieldSpecified As Boolean

        ''' <summary>
        ''' Read as xs:decimal. Empty text or exponent notation such as 1.5E3 throws, so a single
        ''' bad reading fails the whole reply.
        ''' </summary>
        Private valueField As Decimal

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property qualifiers() As String
            Get
                ' Returns the qualifiers text as one unsplit string; breaking it into individual
                ' codes is up to callers.
                Return Me.qualifiersField
            End Get
            Set(value As String)
                Me.qualifiersField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property censorCode() As CensorCodeEnum
            Get
                ' Returns the first CensorCodeEnum member when the attribute was absent.
                Return Me.censorCodeField
            End Get
            Set(value As CensorCodeEnum)
                ' Does not set censorCodeSpecified, so the value is not written until that flag is
                ' set too.
                Me.censorCodeField = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property censorCodeSpecified() As Boolean
            Get
                Return Me.censorCodeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.censorCodeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property dateTime() As Date
            Get
                Return Me.dateTimeField
            End Get
            Set(value As Date)
                ' Having no flag, dateTime is always written, so an instance whose timestamp was
                ' never set writes Date.MinValue.
                Me.dateTimeField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property qualityControlLevel() As QualityControlLevelEnum
            Get
                ' Returns the first QualityControlLevelEnum member when the attribute was absent.
                Return Me.qualityControlLevelField
            End Get
            Set(value As QualityControlLevelEnum)
                Me.qualityControlLevelField = value
            End Set
        End Property

        ''' <summary>
        ''' Read sets this only when the attribute is present; write emits qualityControlLevel only
        ''' while it is True.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property qualityControlLevelSpecified() As Boolean
            Get
                Return Me.qualityControlLevelFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qualityControlLevelFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property methodID() As Integer
            Get
                ' Returns 0 when the attribute was absent; check methodIDSpecified first.
                Return Me.methodIDField
            End Get
            Set(value As Integer)
                Me.methodIDField = value
            End Set
        End Property

        ''' <summary>
        ''' methodID is written only while this flag is True.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property methodIDSpecified() As Boolean
            Get
                Return Me.methodIDFieldSpecified
            End Get
            Set(value As Boolean)
                Me.methodIDFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property sourceID() As Integer
            Get
                ' Returns 0 when the attribute was absent; check sourceIDSpecified first.
                Return Me.sourceIDField
            End Get
            Set(value As Integer)
                Me.sourceIDField = value
            End Set
        End Property

        ''' <summary>
        ''' sourceID is written only while this flag is True.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property sourceIDSpecified() As Boolean
            Get
                Return Me.sourceIDFieldSpecified
            End Get
            Set(value As Boolean)
                Me.sourceIDFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property accuracyStdDev() As Double
            Get
                ' Returns 0.0 when the attribute was absent; accuracyStdDevSpecified says whether
                ' the value is real.
                Return Me.accuracyStdDevField
            End Get
            Set(value As Double)
                ' Accepts NaN and negative values without any check, and writes NaN as the text
                ' NaN.
                Me.accuracyStdDevField = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property accuracyStdDevSpecified() As Boolean
            Get
                Return Me.accuracyStdDevFieldSpecified
            End Get
            Set(value As Boolean)
                Me.accuracyStdDevFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property codedVocabulary() As Boolean
            Get
                ' Returns False for both an explicit false and an absent attribute.
                Return Me.codedVocabularyField
            End Get
            Set(value As Boolean)
                Me.codedVocabularyField = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property codedVocabularySpecified() As Boolean
            Get
                Return Me.codedVocabularyFieldSpecified
            End Get
            Set(value As Boolean)
                Me.codedVocabularyFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property codedVocabularyTerm() As String
            Get
                ' Returns Nothing when the reading carried no term.
                Return Me.codedVocabularyTermField
            End Get
            Set(value As String)
                Me.codedVocabularyTermField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property sampleID() As Integer
            Get
                ' Returns 0 when the attribute was absent; check sampleIDSpecified.
                Return Me.sampleIDField
            End Get
            Set(value As Integer)
                Me.sampleIDField = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property sampleIDSpecified() As Boolean
            Get
                Return Me.sampleIDFieldSpecified
            End Get
            Set(value As Boolean)
                Me.sampleIDFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property offsetValue() As Double
            Get
                ' Parsed as a Double like accuracyStdDev, so INF and NaN pass the read here too.
                Return Me.offsetValueField
            End Get
            Set(value As Double)
                Me.offsetValueField = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property offsetValueSpecified() As Boolean
            Get
                Return Me.offsetValueFieldSpecified
            End Get
            Set(value As Boolean)
                Me.offsetValueFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property offsetTypeID() As Integer
            Get
                ' Returns 0 when the attribute was absent; check offsetTypeIDSpecified.
                Return Me.offsetTypeIDField
            End Get
            Set(value As Integer)
                Me.offsetTypeIDField = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property offsetTypeIDSpecified() As Boolean
            Get
                Return Me.offsetTypeIDFieldSpecified
            End Get
            Set(value As Boolean)
                Me.offsetTypeIDFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property offsetDescription() As String
            Get
                ' Returns Nothing when the attribute was absent.
                Return Me.offsetDescriptionField
            End Get
            Set(value As String)
                Me.offsetDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property offsetUnitsAbbreviation() As String
            Get
                Return Me.offsetUnitsAbbreviationField
            End Get
            Set(value As String)
                Me.offsetUnitsAbbreviationField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property offsetUnitsCode() As String
            Get
                Return Me.offsetUnitsCodeField
            End Get
            Set(value As String)
                Me.offsetUnitsCodeField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property oid() As String
            Get
                ' Returns the identifier text as read, or Nothing.
                Return Me.oidField
            End Get
            Set(value As String)
                Me.oidField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property metadataDateTime() As Date
            Get
                ' Returns Date.MinValue when the attribute was absent; check
                ' metadataDateTimeSpecified.
                Return Me.metadataDateTimeField
            End Get
            Set(value As Date)
                Me.metadataDateTimeField = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.metadataDateTimeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlTextAttribute()> _
        Public Property Value() As Decimal
            Get
                ' Decimal keeps the exact digits: "0.1" stays 0.1 with no binary rounding, and
                ' "2.50" keeps its scale of 2.
                Return Me.valueField
            End Get
            Set(value As Decimal)
                ' Written with XML number formatting, which always uses a period as the decimal
                ' separator, whatever the machine's culture.
                Me.valueField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     DebuggerStepThrough(), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     DesignerCategory("code")> _
    Public Class qualityControlLevel
        ''' <summary>
        ''' qualityControlLevelID is a child element while the code and other members are
        ''' attributes. Moving either one between element and attribute changes what the serializer
        ''' expects in the reply.
        ''' </summary>
        Private qualityControlLevelIDField As String

        ''' <summary>
        ''' Attribute held as free text; unlike the enum attribute on readings, an unknown code does
        ''' not fail the read.
        ''' </summary>
        Private qualityControlLevelCodeField As String

        ''' <summary>
        ''' Bound as xs:normalizedString and held as an ordinary String.
        ''' </summary>
        Private oidField As String

        Private metadataDateTimeField As Date

        ''' <summary>
        ''' The flag is True only if the metadataDateTime attribute was present. Otherwise the date
        ''' is Date.MinValue.
        ''' </summary>
        Private metadataDateTimeFieldSpecified As Boolean

        ''' <summary>
        ''' Optional attribute; Nothing when absent and left out on write.
        ''' </summary>
        Private networkField As String

        Private vocabularyField As String

        ''' <summary>
        ''' [default] is emitted only while defaultSpecified is True. The pair follows the same rule
        ''' as in qualifier.
        ''' </summary>
        Private defaultField As Boolean

        Private defaultFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property qualityControlLevelID() As String
            Get
                ' Returns the child element's text, or Nothing when the element was missing.
                Return Me.qualityControlLevelIDField
            End Get
            Set(value As String)
                Me.qualityControlLevelIDField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property qualityControlLevelCode() As String
            Get
                ' Returns the code text as sent, with no check against any fixed list.
                Return Me.qualityControlLevelCodeField
            End Get
            Set(value As String)
                Me.qualityControlLevelCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set(value As String)
                Me.oidField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property metadataDateTime() As Date
            Get
                Return Me.metadataDateTimeField
            End Get
            Set(value As Date)
                Me.metadataDateTimeField = value
            End Set
        End Property

        ''' <summary>
        ''' metadataDateTime is written only while this flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.metadataDateTimeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Optional attribute; Nothing when absent.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set(value As String)
                Me.networkField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set(value As String)
                Me.vocabularyField = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets let the keyword Default serve as the property name; the attribute is still
        ''' named default.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set(value As Boolean)
                Me.defaultField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set(value As Boolean)
                Me.defaultFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     DesignerCategory("code"), _
     DebuggerStepThrough()> _
    Public Class MethodType
        ''' <summary>
        ''' Describes one method, matched to readings through methodID. MethodDescription and
        ''' MethodLink are child elements.
        ''' </summary>
        Private methodDescriptionField As String

        ''' <summary>
        ''' Plain String element with no anyURI data type, unlike SourceLink and MetadataLink.
        ''' </summary>
        Private methodLinkField As String

        ''' <summary>
        ''' Attribute read as an Integer; text beyond the Integer range fails the read.
        ''' </summary>
        Private methodIDField As Integer

        ''' <summary>
        ''' If methodID is absent, this flag stays False and methodID is 0. Use the flag before
        ''' matching readings to this method.
        ''' </summary>
        Private methodIDFieldSpecified As Boolean

        '''<remarks/>
        Public Property MethodDescription() As String
            Get
                ' Returns Nothing when the reply omits the description element.
                Return Me.methodDescriptionField
            End Get
            Set(value As String)
                Me.methodDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MethodLink() As String
            Get
                Return Me.methodLinkField
            End Get
            Set(value As String)
                Me.methodLinkField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property methodID() As Integer
            Get
                ' Returns 0 when the attribute was absent; test methodIDSpecified first.
                Return Me.methodIDField
            End Get
            Set(value As Integer)
                Me.methodIDField = value
            End Set
        End Property

        ''' <summary>
        ''' methodID is written only while this is True, and a read sets it only when the attribute
        ''' is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property methodIDSpecified() As Boolean
            Get
                Return Me.methodIDFieldSpecified
            End Get
            Set(value As Boolean)
                Me.methodIDFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     DebuggerStepThrough(), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     DesignerCategory("code")> _
    Public Class SourceType
        ''' <summary>
        ''' Describes one data source, matched to readings through sourceID. Metadata and
        ''' ContactInformation are nested elements and are Nothing when the reply omits them.
        ''' </summary>
        Private organizationField As String

        ''' <summary>
        ''' Free-text child element; Nothing when absent.
        ''' </summary>
        Private sourceDescriptionField As String

        ''' <summary>
        ''' Nested element mapped onto MetaDataType, whose own members all stay Nothing when
        ''' missing.
        ''' </summary>
        Private metadataField As MetaDataType

        Private contactInformationField As ContactInformationType

        ''' <summary>
        ''' Bound as xs:anyURI but held as a String, with no URI check in the setter.
        ''' </summary>
        Private sourceLinkField As String

        Private sourceIDField As Integer

        ''' <summary>
        ''' If sourceID is absent, this flag stays False and sourceID is 0, which must not be
        ''' treated as a real identifier.
        ''' </summary>
        Private sourceIDFieldSpecified As Boolean

        '''<remarks/>
        Public Property Organization() As String
            Get
                Return Me.organizationField
            End Get
            Set(value As String)
                Me.organizationField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SourceDescription() As String
            Get
                Return Me.sourceDescriptionField
            End Get
            Set(value As String)
                Me.sourceDescriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Metadata() As MetaDataType
            Get
                ' Returns Nothing when the reply omits Metadata, so check before reading Title or
                ' the other members.
                Return Me.metadataField
            End Get
            Set(value As MetaDataType)
                Me.metadataField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ContactInformation() As ContactInformationType
            Get
                ' Returns Nothing when the reply omits ContactInformation.
                Return Me.contactInformationField
            End Get
            Set(value As ContactInformationType)
                Me.contactInformationField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
        Public Property SourceLink() As String
            Get
                Return Me.sourceLinkField
            End Get
            Set(value As String)
                Me.sourceLinkField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property sourceID() As Integer
            Get
                ' Returns 0 when the attribute was absent; test sourceIDSpecified first.
                Return Me.sourceIDField
            End Get
            Set(value As Integer)
                Me.sourceIDField = value
            End Set
        End Property

        ''' <summary>
        ''' sourceID is written only while this is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property sourceIDSpecified() As Boolean
            Get
                Return Me.sourceIDFieldSpecified
            End Get
            Set(value As Boolean)
                Me.sourceIDFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
     DebuggerStepThrough(), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     DesignerCategory("code")> _
    Public Class MetaDataType
        ''' <summary>
        ''' Every member is an optional child element. Any member missing from the reply stays
        ''' Nothing.
        ''' </summary>
        Private topicCategoryField As String

        ''' <summary>
        ''' Optional free-text child element.
        ''' </summary>
        Private titleField As String

        Private abstractField As String

        ''' <summary>
        ''' Kept as text, with no comparison against any expected value.
        ''' </summary>
        Private profileVersionField As String

        ''' <summary>
        ''' Mapped as xs:anyURI but stored as plain text. Callers must parse it before using it as a
        ''' link.
        ''' </summary>
        Private metadataLinkField As String

        '''<remarks/>
        Public Property TopicCategory() As String
            Get
                Return Me.topicCategoryField
            End Get
            Set(value As String)
                Me.topicCategoryField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set(value As String)
                Me.titleField = value
            End Set
        End Property

        '''<remarks/>
        Public Property [Abstract]() As String
            Get
                ' The brackets do not change the XML name: the element is still called Abstract.
                Return Me.abstractField
            End Get
            Set(value As String)
                Me.abstractField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ProfileVersion() As String
            Get
                Return Me.profileVersionField
            End Get
            Set(value As String)
                Me.profileVersionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
        Public Property MetadataLink() As String
            Get
                Return Me.metadataLinkField
            End Get
            Set(value As String)
                Me.metadataLinkField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(), _
     DesignerCategory("code"), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     DebuggerStepThrough()> _
    Public Class ContactInformationType
        ''' <summary>
        ''' Each member is a child element named exactly after its property and stays Nothing when
        ''' absent.
        ''' </summary>
        Private contactNameField As String

        ''' <summary>
        ''' Free text; nothing restricts it to a fixed set of contact kinds.
        ''' </summary>
        Private typeOfContactField As String

        ''' <summary>
        ''' Kept exactly as sent, with no format check.
        ''' </summary>
        Private phoneField As String

        Private emailField As String

        ''' <summary>
        ''' Typed as Object, so the runtime type depends on the reply's content. Callers must test
        ''' the type before casting.
        ''' </summary>
        Private addressField As Object

        '''<remarks/>
        Public Property ContactName() As String
            Get
                Return Me.contactNameField
            End Get
            Set(value As String)
                Me.contactNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TypeOfContact() As String
            Get
                Return Me.typeOfContactField
            End Get
            Set(value As String)
                Me.typeOfContactField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set(value As String)
                Me.phoneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set(value As String)
                Me.emailField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Address() As Object
            Get
                ' The runtime type depends on the XML: an element marked xsi:type as xs:string
                ' comes back as a String, while content with no type marker comes back as raw XML
                ' nodes.
                Return Me.addressField
            End Get
            Set(value As Object)
                ' Assigning an instance of a type the serializer was not told about makes the next
                ' write throw.
                Me.addressField = value
            End Set
        End Property
    End Class

End Namespace
#End If
