' Defines the XML-serializable classes for one observed value, its qualifiers, quality-control
' levels, offsets and documentation, plus the completion arguments given to handlers of the
' asynchronous service calls. The data classes are plain property bags. Their attributes tell
' XmlSerializer whether each property becomes an XML attribute, a child element or the element
' text, in the schema namespace declared on every data class. Optional value-type members come in
' pairs: the value itself, and a Boolean companion named with a Specified suffix that decides
' whether the value is written and records whether it was read. Each completion class stores the
' call's results array. When Result is read, it first rethrows any recorded failure or
' cancellation and then converts the first element to that call's return type.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CuahsiNcdcHourly
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class ValueSingleVariable
        
        ''' <summary>
        ''' ValueSingleVariable maps every field to an XML attribute except valueField, which
        ''' becomes the element's text. Reference-typed attributes such as this string are left out
        ''' of the output while they are Nothing, so they need no Specified companion.
        ''' </summary>
        Private qualifiersField As String
        
        ''' <summary>
        ''' An enum can never be Nothing, so this value reaches the output only while
        ''' censorCodeFieldSpecified is True. Otherwise it is written under the enum's serialized
        ''' name.
        ''' </summary>
        Private censorCodeField As CensorCodeEnum
        
        ''' <summary>
        ''' XmlSerializer sets this flag to True when it reads a censorCode attribute, and checks it
        ''' before writing one. With the flag False, any censorCode that was assigned is silently
        ''' dropped on output.
        ''' </summary>
        Private censorCodeFieldSpecified As Boolean
        
        ''' <summary>
        ''' This date has no Specified companion, so it is always written as an xsd:dateTime
        ''' attribute, even when it was never set and still holds Date's default value.
        ''' </summary>
        Private dateTimeField As Date
        
        ''' <summary>
        ''' Written only while qualityControlLevelFieldSpecified is True, for the same reason as
        ''' censorCodeField. This enum is a different type from the qualityControlLevel class
        ''' declared further down.
        ''' </summary>
        Private qualityControlLevelField As QualityControlLevelEnum
        
        Private qualityControlLevelFieldSpecified As Boolean
        
        ''' <summary>
        ''' Integer ids default to 0. The Specified flag, not a test for zero, is what separates an
        ''' absent methodID from a real id of 0.
        ''' </summary>
        Private methodIDField As Integer
        
        Private methodIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' Same pairing as methodIDField. A sourceID of 0 with sourceIDFieldSpecified False
        ''' produces no attribute at all.
        ''' </summary>
        Private sourceIDField As Integer
        
        Private sourceIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' A Double written as an xsd:double attribute. It appears only while
        ''' accuracyStdDevFieldSpecified is True, so 0.0 can still be sent on purpose by setting the
        ''' flag.
        ''' </summary>
        Private accuracyStdDevField As Double
        
        Private accuracyStdDevFieldSpecified As Boolean
        
        ''' <summary>
        ''' A Boolean cannot show absence by itself. With codedVocabularyFieldSpecified False, no
        ''' attribute is written. With the flag True and this field False, the output carries
        ''' codedVocabulary="false".
        ''' </summary>
        Private codedVocabularyField As Boolean
        
        Private codedVocabularyFieldSpecified As Boolean
        
        ''' <summary>
        ''' A string attribute with no companion flag. It is omitted while Nothing, whatever
        ''' codedVocabularyField holds.
        ''' </summary>
        Private codedVocabularyTermField As String
        
        ''' <summary>
        ''' Paired with sampleIDFieldSpecified in the same way as the other optional integer ids.
        ''' </summary>
        Private sampleIDField As Integer
        
        Private sampleIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' Stored as Double here, while OffsetType keeps its own offsetValue as Single, so copying
        ''' between the two can lose precision.
        ''' </summary>
        Private offsetValueField As Double
        
        Private offsetValueFieldSpecified As Boolean
        
        ''' <summary>
        ''' This id and the three offset strings below are independent attributes. Nothing in this
        ''' class requires them to be set together or to agree with offsetValueField.
        ''' </summary>
        Private offsetTypeIDField As Integer
        
        Private offsetTypeIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' Omitted on output while Nothing, like offsetUnitsAbbreviationField and
        ''' offsetUnitsCodeField.
        ''' </summary>
        Private offsetDescriptionField As String
        
        Private offsetUnitsAbbreviationField As String
        
        Private offsetUnitsCodeField As String
        
        ''' <summary>
        ''' Declared as xsd:normalizedString through the DataType on its property. The string is
        ''' carried as text only.
        ''' </summary>
        Private oidField As String
        
        ''' <summary>
        ''' Unlike dateTimeField, this date is optional: it is written only when
        ''' metadataDateTimeFieldSpecified is True.
        ''' </summary>
        Private metadataDateTimeField As Date
        
        Private metadataDateTimeFieldSpecified As Boolean
        
        ''' <summary>
        ''' The value is held as Decimal, so element text is read without binary floating-point
        ''' rounding. Text "12.5" reads back as exactly 12.5. Text that is not a number makes
        ''' deserialization fail.
        ''' </summary>
        Private valueField As Decimal
        
        ''' <summary>
        ''' With no name given, each XmlAttribute uses the property name as the attribute name, so
        ''' renaming a property changes the XML it reads and writes.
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property censorCode() As CensorCodeEnum
            Get
                Return Me.censorCodeField
            End Get
            Set
                Me.censorCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer still pairs it with
        ''' censorCode because its name is censorCode followed by Specified.
        ''' </summary>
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
        ''' Because there is no dateTimeSpecified member, this attribute cannot be suppressed on
        ''' output.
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qualityControlLevel() As QualityControlLevelEnum
            Get
                Return Me.qualityControlLevelField
            End Get
            Set
                Me.qualityControlLevelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Renaming this property or qualityControlLevel would break the Specified pairing, and the
        ''' enum would then always be written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qualityControlLevelSpecified() As Boolean
            Get
                Return Me.qualityControlLevelFieldSpecified
            End Get
            Set
                Me.qualityControlLevelFieldSpecified = value
            End Set
        End Property
        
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
        ''' Setting codedVocabulary alone has no visible effect on output until
        ''' codedVocabularySpecified is also set to True.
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property codedVocabularyTerm() As String
            Get
                Return Me.codedVocabularyTermField
            End Get
            Set
                Me.codedVocabularyTermField = value
            End Set
        End Property
        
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
        ''' DataType normalizedString makes the serializer treat the attribute as
        ''' xsd:normalizedString instead of plain xsd:string.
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
        ''' Must be set to True alongside metadataDateTime, or the assigned date is not written.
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
        
        ''' <summary>
        ''' XmlText puts the Decimal into the element's character content rather than an attribute.
        ''' Having no Specified flag, 0 is written when nothing was set.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As Decimal
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside Set, value is the setter's implicit argument. VB names are
                ' case-insensitive, and within the accessor the parameter hides the property named
                ' Value.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class qualifier
        
        ''' <summary>
        ''' qualifier describes one qualifier entry. Every property is an XML attribute except
        ''' Value, which is the element text. AnonymousType means the schema defines this shape
        ''' inline inside its parent element rather than as a named type.
        ''' </summary>
        Private qualifierCodeField As String
        
        ''' <summary>
        ''' Kept as a String because the attribute is declared xsd:integer, which XmlSerializer maps
        ''' to string. Any number of digits therefore fits without overflow, unlike the Integer
        ''' qualifierID of QualifiersTypeQualifier.
        ''' </summary>
        Private qualifierIDField As String
        
        Private oidField As String
        
        ''' <summary>
        ''' Optional date, written only while metadataDateTimeFieldSpecified is True.
        ''' </summary>
        Private metadataDateTimeField As Date
        
        Private metadataDateTimeFieldSpecified As Boolean
        
        Private networkField As String
        
        Private vocabularyField As String
        
        ''' <summary>
        ''' Written as default="true" or default="false" only when defaultFieldSpecified is True.
        ''' </summary>
        Private defaultField As Boolean
        
        Private defaultFieldSpecified As Boolean
        
        ''' <summary>
        ''' Text content of the qualifier element. When the element is empty, this may come back as
        ''' an empty string rather than Nothing.
        ''' </summary>
        Private valueField As String
        
        ''' <summary>
        ''' DataType token declares the attribute as xsd:token, a whitespace-collapsed string.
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
        ''' Square brackets are needed because Default is a VB keyword. The XML attribute is still
        ''' named default, since the name comes from the property.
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
        ''' Same shadowing of Value by the implicit setter argument as in ValueSingleVariable.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class qualityControlLevel
        
        ''' <summary>
        ''' qualityControlLevelID is the only member of this class written as a child element. The
        ''' rest are attributes, and the class has no text content.
        ''' </summary>
        Private qualityControlLevelIDField As String
        
        ''' <summary>
        ''' A free string attribute, independent of qualityControlLevelIDField. Nothing here keeps
        ''' the code and the id consistent.
        ''' </summary>
        Private qualityControlLevelCodeField As String
        
        Private oidField As String
        
        ''' <summary>
        ''' Follows the same optional-date pattern as qualifier.metadataDateTime.
        ''' </summary>
        Private metadataDateTimeField As Date
        
        Private metadataDateTimeFieldSpecified As Boolean
        
        Private networkField As String
        
        Private vocabularyField As String
        
        ''' <summary>
        ''' Boolean with a Specified companion. A False default is written only when
        ''' defaultFieldSpecified is True.
        ''' </summary>
        Private defaultField As Boolean
        
        Private defaultFieldSpecified As Boolean
        
        ''' <summary>
        ''' XmlElement turns this property into a child element, declared as xsd:normalizedString,
        ''' so ids that are not numeric still survive a round trip.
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
        ''' Bracketed keyword name as in qualifier. The XML attribute is default.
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
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class OffsetType
        
        ''' <summary>
        ''' Properties in OffsetType that carry no serialization attribute become child elements
        ''' named after the property. offsetTypeID alone is an attribute. offsetValue is a Single
        ''' here, which holds fewer significant digits than the Double in ValueSingleVariable.
        ''' </summary>
        Private offsetValueField As Single
        
        Private offsetDescriptionField As String
        
        ''' <summary>
        ''' The units type's members are not part of this class. The element is omitted on output
        ''' while this field is Nothing.
        ''' </summary>
        Private unitsField As units
        
        ''' <summary>
        ''' Starts True through the constructor, not through its field default of False.
        ''' </summary>
        Private offsetIsVerticalField As Boolean
        
        ''' <summary>
        ''' Written only while offsetHorizDirectionDegreesFieldSpecified is True. Nothing in this
        ''' class restricts the value to a 0–359 range.
        ''' </summary>
        Private offsetHorizDirectionDegreesField As Integer
        
        Private offsetHorizDirectionDegreesFieldSpecified As Boolean
        
        ''' <summary>
        ''' An optional Integer attribute, paired with offsetTypeIDFieldSpecified.
        ''' </summary>
        Private offsetTypeIDField As Integer
        
        Private offsetTypeIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' Sets offsetIsVertical to True to match the DefaultValue(True) on the property.
        ''' XmlSerializer leaves a property untouched when its element is missing on read. Without
        ''' this line, an offset read with no offsetIsVertical element would come back False instead
        ''' of the declared default.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.offsetIsVerticalField = true
        End Sub
        
        Public Property offsetValue() As Single
            Get
                Return Me.offsetValueField
            End Get
            Set
                Me.offsetValueField = value
            End Set
        End Property
        
        Public Property offsetDescription() As String
            Get
                Return Me.offsetDescriptionField
            End Get
            Set
                Me.offsetDescriptionField = value
            End Set
        End Property
        
        Public Property units() As units
            Get
                Return Me.unitsField
            End Get
            Set
                Me.unitsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer skips a property equal to its DefaultValue, so this element is written
        ''' only when offsetIsVertical is False. A new OffsetType left unchanged produces no
        ''' offsetIsVertical element.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(True)>  _
        Public Property offsetIsVertical() As Boolean
            Get
                Return Me.offsetIsVerticalField
            End Get
            Set
                Me.offsetIsVerticalField = value
            End Set
        End Property
        
        Public Property offsetHorizDirectionDegrees() As Integer
            Get
                Return Me.offsetHorizDirectionDegreesField
            End Get
            Set
                Me.offsetHorizDirectionDegreesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set to True together with offsetHorizDirectionDegrees, or a direction of, say, 90 is
        ''' dropped on output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property offsetHorizDirectionDegreesSpecified() As Boolean
            Get
                Return Me.offsetHorizDirectionDegreesFieldSpecified
            End Get
            Set
                Me.offsetHorizDirectionDegreesFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The only attribute on OffsetType. Its Specified flag works as it does for the ids in
        ''' ValueSingleVariable.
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
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class QualifiersType
        
        ''' <summary>
        ''' QualifiersType wraps a single qualifier child element. It holds one
        ''' QualifiersTypeQualifier rather than a list.
        ''' </summary>
        Private qualifierField As QualifiersTypeQualifier
        
        Public Property qualifier() As QualifiersTypeQualifier
            Get
                Return Me.qualifierField
            End Get
            Set
                Me.qualifierField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class QualifiersTypeQualifier
        
        ''' <summary>
        ''' qualifierCode is a child element declared xsd:token. The remaining members of
        ''' QualifiersTypeQualifier are attributes.
        ''' </summary>
        Private qualifierCodeField As String
        
        ''' <summary>
        ''' Integer here, in contrast to the string-typed qualifierID in the qualifier class. A
        ''' value beyond Integer's range cannot be read into this class.
        ''' </summary>
        Private qualifierIDField As Integer
        
        ''' <summary>
        ''' Companion flag for qualifierID, so an id of 0 can be told apart from no id.
        ''' </summary>
        Private qualifierIDFieldSpecified As Boolean
        
        Private networkField As String
        
        Private vocabularyField As String
        
        ''' <summary>
        ''' Optional Boolean attribute, written only while defaultFieldSpecified is True.
        ''' </summary>
        Private defaultField As Boolean
        
        Private defaultFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property qualifierCode() As String
            Get
                Return Me.qualifierCodeField
            End Get
            Set
                Me.qualifierCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qualifierID() As Integer
            Get
                Return Me.qualifierIDField
            End Get
            Set
                Me.qualifierIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qualifierIDSpecified() As Boolean
            Get
                Return Me.qualifierIDFieldSpecified
            End Get
            Set
                Me.qualifierIDFieldSpecified = value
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
        ''' Keyword name in brackets. The XML attribute name is default.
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
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Partial Public Class DocumentationType
        
        ''' <summary>
        ''' DocumentationType carries four string attributes and the element text. All of them are
        ''' reference types, so each one is simply omitted while Nothing.
        ''' </summary>
        Private typeField As String
        
        Private hrefField As String
        
        Private titleField As String
        
        Private showField As String
        
        ''' <summary>
        ''' An array because XmlText on a String array gathers every text node of the element in
        ''' order. On output the pieces are written back one after another.
        ''' </summary>
        Private textField() As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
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
        ''' Reading a documentation element with no text leaves this array as Nothing, so callers
        ''' should test it before indexing.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetValuesObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the results array from the completed call until Result is read. The constructor is
        ''' Friend, so only code in this assembly can build these arguments.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Error, cancellation and user state go to AsyncCompletedEventArgs, which exposes them as
        ''' Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As TimeSeriesResponseType
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' the call failed, and an InvalidOperationException when it was cancelled. Result
                ' therefore never returns a value from a failed call. Handlers that check Error
                ' and Cancelled first avoid the throw.
                Me.RaiseExceptionIfNecessary
                ' The response is the first element of results. Example: with results =
                ' {response}, Error Nothing and Cancelled False, Result returns response. An
                ' element of another class raises InvalidCastException.
                Return CType(Me.results(0),TimeSeriesResponseType)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetSitesXmlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same results-array pattern as GetValuesObjectCompletedEventArgs, but the value here is a
        ''' String.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Checks for failure and cancellation before touching results, as every Result in
                ' this document does.
                Me.RaiseExceptionIfNecessary
                ' The response is returned as an unparsed String, unlike
                ' GetSitesCompletedEventArgs, which returns a SiteInfoResponseType. CType to
                ' String converts rather than only casting, and a Nothing element yields Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetSiteInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Base-class state is set first, then the array is kept as given. Only the first element
        ''' is ever read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the string form of the site information.
                ' GetSiteInfoObjectCompletedEventArgs carries the typed SiteInfoResponseType
                ' instead.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetVariableInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The array from the variable-information call. Result reads index 0 only.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the variable information as a String.
                ' GetVariableInfoObjectCompletedEventArgs carries the typed form.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetSitesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Unlike the other calls without the Object suffix, this one's Result is typed, the same
        ''' type that GetSiteInfoObjectCompletedEventArgs returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SiteInfoResponseType
            Get
                Me.RaiseExceptionIfNecessary
                ' Converts results(0) to SiteInfoResponseType after the failure and cancellation
                ' checks. A Nothing element comes back as Nothing.
                Return CType(Me.results(0),SiteInfoResponseType)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetSiteInfoObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same shape as GetSitesCompletedEventArgs, which returns the same response type.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SiteInfoResponseType
            Get
                Me.RaiseExceptionIfNecessary
                ' A failed or cancelled call throws here instead of returning Nothing.
                Return CType(Me.results(0),SiteInfoResponseType)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetVariableInfoObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the typed variables response as element 0 of the array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As VariablesResponseType
            Get
                Me.RaiseExceptionIfNecessary
                ' Converts to VariablesResponseType. Any other class in results(0) raises
                ' InvalidCastException.
                Return CType(Me.results(0),VariablesResponseType)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The string counterpart of GetValuesObjectCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the values response as a String rather than a TimeSeriesResponseType,
                ' after the same checks as every other Result.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
