' Holds the object model that XmlSerializer fills from, and writes back to, the XML exchanged with
' a web service; every class stores private fields behind plain get/set properties and contains no
' logic of its own. Attributes on each property decide whether it maps to an XML attribute, a
' child element, repeated sibling elements or the element's own text. Optional value-type members
' come paired with an ignored ...Specified flag that the serializer sets after reading and checks
' before writing. TimeSeriesType nests a TsValuesSingleVariableType holding the value lists and
' unit attributes, and TimePeriodType is the base through which the serializer picks one of three
' time-period shapes.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace CuahsiNwisDaily
    
    ''' <summary>
    ''' Maps an element whose text is a code token and whose attributes give network, vocabulary, a
    ''' default flag and a numeric ID. AnonymousType:=True binds the class to an element's inline
    ''' schema type, so the serializer never writes an xsi:type naming it. DebuggerStepThrough makes
    ''' the debugger step over these accessors instead of into them.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class variableCode
        
        ''' <summary>
        ''' Written as the network attribute; when this is Nothing the attribute is left out of the
        ''' output entirely, and reading a document without it leaves the field Nothing.
        ''' </summary>
        Private networkField As String
        
        Private vocabularyField As String
        
        ''' <summary>
        ''' A Boolean has no empty state, so whether a default attribute is written depends on
        ''' defaultFieldSpecified, not on this value: False with the flag off writes nothing, False
        ''' with the flag on writes default="false".
        ''' </summary>
        Private defaultField As Boolean
        
        ''' <summary>
        ''' The serializer sets this to True when it reads a default attribute and writes the
        ''' attribute only while it is True, so code that assigns [default] must also set
        ''' defaultSpecified or the new value never reaches the XML.
        ''' </summary>
        Private defaultFieldSpecified As Boolean
        
        ''' <summary>
        ''' Kept as a String because the attribute is the unbounded schema integer, which no
        ''' fixed-width .NET integer can hold; a value wider than Long therefore passes through as
        ''' text without overflowing, and nothing in this class parses it.
        ''' </summary>
        Private variableIDField As String
        
        ''' <summary>
        ''' Receives the element's character content through Value; the token data type means the
        ''' schema expects no leading, trailing or doubled spaces, but the property itself accepts
        ''' any string.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property network() As String
            Get
                ' Returns whatever was last assigned or read; there is no fallback, so callers
                ' must handle Nothing when the attribute was absent.
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set
                Me.vocabularyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                ' The square brackets on the property name escape the Visual Basic keyword
                ' Default; the XML attribute written and read is still named default.
                Return Me.defaultField
            End Get
            Set
                ' Assigning here alone does not make the attribute appear; see defaultSpecified.
                Me.defaultField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML; the serializer finds it purely by the
                ' naming convention of the member name followed by Specified, so renaming either
                ' property breaks the pairing.
                Return Me.defaultFieldSpecified
            End Get
            Set
                Me.defaultFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
        Public Property variableID() As String
            Get
                Return Me.variableIDField
            End Get
            Set
                ' No validation happens on assignment; text that is not an integer is only
                ' rejected, if at all, when the serializer writes or a schema check runs.
                Me.variableIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute(DataType:="token")> _
        Public Property Value() As String
            Get
                ' XmlText makes this the element's inner text rather than a child element; the
                ' serializer allows only one such member per class.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class units
        
        ''' <summary>
        ''' Maps an element whose attributes carry a units abbreviation, code and type and whose
        ''' text is held in Value. UnitsType further down carries related data as child elements
        ''' instead, so the two classes are not interchangeable in XML or in code.
        ''' </summary>
        Private unitsAbbreviationField As String
        
        Private unitsCodeField As String
        
        ''' <summary>
        ''' Written using the enum's XML names; while unitsTypeFieldSpecified is False the attribute
        ''' is omitted and reading unitsType returns the enum's zero value rather than Nothing.
        ''' </summary>
        Private unitsTypeField As UnitsTypeEnum
        
        ''' <summary>
        ''' Example trace: reading an element that has a unitsType attribute sets unitsType to the
        ''' parsed member and this flag to True; reading one without it leaves both at their
        ''' defaults.
        ''' </summary>
        Private unitsTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Plain element text with no data type restriction, unlike the token-typed Value on
        ''' variableCode.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property unitsAbbreviation() As String
            Get
                ' The normalizedString type means the schema forbids tabs and line breaks in this
                ' value, though the property accepts them without complaint.
                Return Me.unitsAbbreviationField
            End Get
            Set
                Me.unitsAbbreviationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property unitsCode() As String
            Get
                ' Token-typed attribute; returned exactly as read, with no trimming done here.
                Return Me.unitsCodeField
            End Get
            Set
                Me.unitsCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property unitsType() As UnitsTypeEnum
            Get
                ' Yields the zero enum member whenever the attribute was absent, so check
                ' unitsTypeSpecified before trusting it.
                Return Me.unitsTypeField
            End Get
            Set
                Me.unitsTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property unitsTypeSpecified() As Boolean
            Get
                Return Me.unitsTypeFieldSpecified
            End Get
            Set
                ' Set this to True together with unitsType when building output, otherwise the
                ' type attribute is dropped.
                Me.unitsTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class [option]
        
        ''' <summary>
        ''' Maps an option element with name, ID and code attributes and free text in Value; the
        ''' class name is bracketed because Option is a Visual Basic keyword, and the element name
        ''' stays option.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' Same unbounded-integer rule as variableCode.variableID: held as text, never parsed here,
        ''' so large or zero-padded values survive a read and write unchanged.
        ''' </summary>
        Private optionIDField As String
        
        ''' <summary>
        ''' Token-typed, so the schema expects a single space-free or single-spaced word sequence;
        ''' the field stores it verbatim.
        ''' </summary>
        Private optionCodeField As String
        
        ''' <summary>
        ''' Element text; Nothing here writes an element with no content.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
        Public Property optionID() As String
            Get
                ' Returns the attribute text as read, including any leading sign, with no numeric
                ' conversion.
                Return Me.optionIDField
            End Get
            Set
                Me.optionIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property optionCode() As String
            Get
                Return Me.optionCodeField
            End Get
            Set
                Me.optionCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class VariableInfoTypeRelated
        
        ''' <summary>
        ''' Holds two independent lists. XmlElement on each array property writes one parentID or
        ''' relatedID element per entry directly inside this element, with no wrapper element, and a
        ''' Nothing array writes none of that kind.
        ''' </summary>
        Private parentIDField() As VariableInfoTypeRelatedParentID
        
        ''' <summary>
        ''' Array order follows the document order of the relatedID elements read.
        ''' </summary>
        Private relatedIDField() As VariableInfoTypeRelatedRelatedID
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("parentID")> _
        Public Property parentID() As VariableInfoTypeRelatedParentID()
            Get
                ' Returns the stored array reference itself, not a copy, so changing its entries
                ' changes this object's state.
                Return Me.parentIDField
            End Get
            Set
                ' Replaces the whole list; to add one entry, callers must build a longer array,
                ' since arrays do not grow in place.
                Me.parentIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("relatedID")> _
        Public Property relatedID() As VariableInfoTypeRelatedRelatedID()
            Get
                ' Can be Nothing after reading a document with no relatedID elements, so callers
                ' should test before looping.
                Return Me.relatedIDField
            End Get
            Set
                Me.relatedIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class VariableInfoTypeRelatedParentID
        
        ''' <summary>
        ''' Same members as variableCode except for the variableID attribute, but a distinct class,
        ''' so instances are not assignable to variableCode or VariableInfoTypeRelatedRelatedID and
        ''' values must be copied property by property.
        ''' </summary>
        Private networkField As String
        
        Private vocabularyField As String
        
        ''' <summary>
        ''' Meaningful only when defaultFieldSpecified is True; otherwise it is just the Boolean
        ''' default False.
        ''' </summary>
        Private defaultField As Boolean
        
        ''' <summary>
        ''' Ignored by XML output itself; it only gates whether [default] is written.
        ''' </summary>
        Private defaultFieldSpecified As Boolean
        
        ''' <summary>
        ''' Element text of the parentID entry.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set
                Me.vocabularyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                ' Escaped with brackets for the same keyword reason as on variableCode.
                Return Me.defaultField
            End Get
            Set
                Me.defaultField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                ' Reads True only after deserializing an element that carried default, or after a
                ' caller set it.
                Return Me.defaultFieldSpecified
            End Get
            Set
                Me.defaultFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class VariableInfoTypeRelatedRelatedID
        
        ''' <summary>
        ''' Member-for-member identical to VariableInfoTypeRelatedParentID, yet a separate type held
        ''' in the relatedID array, so code handling both lists needs two code paths or a copy step.
        ''' </summary>
        Private networkField As String
        
        Private vocabularyField As String
        
        ''' <summary>
        ''' Like the other default flags, a bare Boolean whose presence in XML is governed by
        ''' defaultFieldSpecified.
        ''' </summary>
        Private defaultField As Boolean
        
        Private defaultFieldSpecified As Boolean
        
        ''' <summary>
        ''' Element text of the relatedID entry.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set
                Me.vocabularyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set
                Me.defaultField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set
                Me.defaultFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                ' Nothing when the element was empty or never assigned.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class VariableInfoTypeTimeSupport
        
        ''' <summary>
        ''' Describes time support through a unit child element, a timeInterval child element and an
        ''' isRegular attribute; timeInterval and isRegular are value types and so carry Specified
        ''' flags, while unit is a reference and is simply omitted when Nothing.
        ''' </summary>
        Private unitField As UnitsType
        
        ''' <summary>
        ''' Plain Integer child element; a stored 0 and an absent element look the same here and are
        ''' told apart only by timeIntervalFieldSpecified.
        ''' </summary>
        Private timeIntervalField As Integer
        
        ''' <summary>
        ''' Example: reading a timeInterval element with text 15 sets this to True and timeInterval
        ''' to 15; writing with this False omits the element even if timeInterval is 15.
        ''' </summary>
        Private timeIntervalFieldSpecified As Boolean
        
        ''' <summary>
        ''' Attribute on the timeSupport element itself, unlike timeInterval, which is a child
        ''' element.
        ''' </summary>
        Private isRegularField As Boolean
        
        ''' <summary>
        ''' Written isRegular appears only while this is True.
        ''' </summary>
        Private isRegularFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property unit() As UnitsType
            Get
                ' No XmlElement attribute, so the child element is named unit after the property
                ' and its contents follow UnitsType's layout.
                Return Me.unitField
            End Get
            Set
                Me.unitField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property timeInterval() As Integer
            Get
                Return Me.timeIntervalField
            End Get
            Set
                ' Setting a nonzero interval has no effect on output unless timeIntervalSpecified
                ' is also set.
                Me.timeIntervalField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property timeIntervalSpecified() As Boolean
            Get
                Return Me.timeIntervalFieldSpecified
            End Get
            Set
                Me.timeIntervalFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property isRegular() As Boolean
            Get
                ' Returns False both for an explicit false and for an absent attribute; use
                ' isRegularSpecified to distinguish them.
                Return Me.isRegularField
            End Get
            Set
                Me.isRegularField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property isRegularSpecified() As Boolean
            Get
                Return Me.isRegularFieldSpecified
            End Get
            Set
                Me.isRegularFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class UnitsType
        
        ''' <summary>
        ''' A named schema type (no AnonymousType), so it may appear wherever the schema refers to
        ''' it, including as VariableInfoTypeTimeSupport.unit. UnitName, UnitDescription, UnitType
        ''' and UnitAbbreviation become child elements, while UnitID becomes an attribute.
        ''' </summary>
        Private unitNameField As String
        
        Private unitDescriptionField As String
        
        ''' <summary>
        ''' Child element holding an enum member; absent elements leave it at the zero member with
        ''' unitTypeFieldSpecified False.
        ''' </summary>
        Private unitTypeField As UnitsTypeEnum
        
        ''' <summary>
        ''' Must be True for UnitType to be written, the same pattern as the attribute flags
        ''' elsewhere even though this one gates an element.
        ''' </summary>
        Private unitTypeFieldSpecified As Boolean
        
        Private unitAbbreviationField As String
        
        ''' <summary>
        ''' Integer attribute where 0 is an ordinary value, so unitIDFieldSpecified, not a zero
        ''' test, decides whether UnitID was present.
        ''' </summary>
        Private unitIDField As Integer
        
        ''' <summary>
        ''' Example: UnitID = 0 with this flag True writes UnitID="0"; with the flag False, nothing
        ''' is written.
        ''' </summary>
        Private unitIDFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property UnitName() As String
            Get
                ' Child text element; Nothing omits it.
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
        Public Property UnitType() As UnitsTypeEnum
            Get
                Return Me.unitTypeField
            End Get
            Set
                Me.unitTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UnitTypeSpecified() As Boolean
            Get
                Return Me.unitTypeFieldSpecified
            End Get
            Set
                Me.unitTypeFieldSpecified = value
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
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property UnitID() As Integer
            Get
                Return Me.unitIDField
            End Get
            Set
                ' Assigning an ID alone leaves the attribute unwritten until UnitIDSpecified is
                ' set.
                Me.unitIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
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
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class seriesCatalogTypeSeriesValueCount
        
        ''' <summary>
        ''' Maps a count element whose text is an Integer and whose countIsEstimated attribute flags
        ''' an estimate. Example: text 365 with countIsEstimated="true" reads as Value 365,
        ''' countIsEstimated True and countIsEstimatedSpecified True; text that is not a valid
        ''' Integer makes deserialization fail instead of producing a partial object.
        ''' </summary>
        Private countIsEstimatedField As Boolean
        
        ''' <summary>
        ''' False after reading an element without countIsEstimated, in which case countIsEstimated
        ''' also stays False.
        ''' </summary>
        Private countIsEstimatedFieldSpecified As Boolean
        
        ''' <summary>
        ''' Typed Integer, unlike the text-held count on TsValuesSingleVariableType, so values
        ''' beyond Integer range cannot be represented here.
        ''' </summary>
        Private valueField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property countIsEstimated() As Boolean
            Get
                Return Me.countIsEstimatedField
            End Get
            Set
                Me.countIsEstimatedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property countIsEstimatedSpecified() As Boolean
            Get
                Return Me.countIsEstimatedFieldSpecified
            End Get
            Set
                Me.countIsEstimatedFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As Integer
            Get
                ' Returns 0 for an element read with no usable text only if deserialization did
                ' not already fail on it.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeSingleType)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeIntervalType)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimePeriodRealTimeType))> _
    Public Class TimePeriodType
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class TimePeriodRealTimeType
        Inherits TimePeriodType
        
        ''' <summary>
        ''' One of three subclasses of the empty TimePeriodType; the XmlInclude attributes on that
        ''' base let the serializer read an xsi:type naming this class into an instance of it, and
        ''' write it back, wherever a TimePeriodType is declared. The duration is kept as unparsed
        ''' text, so converting it to a TimeSpan, for example with XmlConvert.ToTimeSpan, is left to
        ''' callers.
        ''' </summary>
        Private realTimeDataPeriodField As String
        
        ''' <summary>
        ''' Date has no Specified companion in this class, so begin and end are always written; an
        ''' unassigned one goes out as Date.MinValue.
        ''' </summary>
        Private beginDateTimeField As Date
        
        ''' <summary>
        ''' Read and written as an xs:dateTime child element; time-zone handling follows the
        ''' serializer's own Date rules, with no adjustment here.
        ''' </summary>
        Private endDateTimeField As Date
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="duration")> _
        Public Property realTimeDataPeriod() As String
            Get
                Return Me.realTimeDataPeriodField
            End Get
            Set
                ' Stores the duration text as given; a malformed duration is not detected at
                ' assignment.
                Me.realTimeDataPeriodField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class TimeSingleType
        Inherits TimePeriodType
        
        ''' <summary>
        ''' Subclass for a single instant, with timeSingle plus begin and end elements, all required
        ''' Date children. The three subclasses share no members through the base, so code holding a
        ''' TimePeriodType must test the concrete type (TypeOf ... Is) before it can reach any date.
        ''' </summary>
        Private timeSingleField As Date
        
        ''' <summary>
        ''' Separate from TimePeriodRealTimeType's field of the same name; setting one never affects
        ''' the other.
        ''' </summary>
        Private beginDateTimeField As Date
        
        Private endDateTimeField As Date
        
        '''<remarks/>
        Public Property timeSingle() As Date
            Get
                ' Returns Date.MinValue when never assigned, because Date is a value type and
                ' cannot be Nothing.
                Return Me.timeSingleField
            End Get
            Set
                Me.timeSingleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class TimeIntervalType
        Inherits TimePeriodType
        
        ''' <summary>
        ''' Interval form with only begin and end; it declares its own fields, so a TimeIntervalType
        ''' is not a TimeSingleType even though their begin and end members match.
        ''' </summary>
        Private beginDateTimeField As Date
        
        ''' <summary>
        ''' Always written, since no Specified flag exists for it.
        ''' </summary>
        Private endDateTimeField As Date
        
        '''<remarks/>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class MethodType
        
        ''' <summary>
        ''' Method metadata with description and link as child elements and methodID as an optional
        ''' attribute; MethodLink carries no anyURI data type, unlike SourceLink, so it is written
        ''' as a plain string element.
        ''' </summary>
        Private methodDescriptionField As String
        
        Private methodLinkField As String
        
        ''' <summary>
        ''' 0 is a valid stored value; presence is tracked only by methodIDFieldSpecified.
        ''' </summary>
        Private methodIDField As Integer
        
        ''' <summary>
        ''' Example: reading method with methodID="3" gives methodID 3 and this flag True; building
        ''' a MethodType in code leaves this False, so the ID is omitted unless set.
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
                Return Me.methodLinkField
            End Get
            Set
                Me.methodLinkField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property methodID() As Integer
            Get
                Return Me.methodIDField
            End Get
            Set
                Me.methodIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property methodIDSpecified() As Boolean
            Get
                Return Me.methodIDFieldSpecified
            End Get
            Set
                Me.methodIDFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SourceType
        
        ''' <summary>
        ''' Source metadata built from text elements, nested MetaDataType and ContactInformationType
        ''' elements, an anyURI SourceLink and an optional sourceID attribute; either nested object
        ''' may be Nothing, in which case its element is left out.
        ''' </summary>
        Private organizationField As String
        
        Private sourceDescriptionField As String
        
        ''' <summary>
        ''' Reference to a nested metadata object, shared rather than copied when assigned through
        ''' Metadata.
        ''' </summary>
        Private metadataField As MetaDataType
        
        Private contactInformationField As ContactInformationType
        
        Private sourceLinkField As String
        
        ''' <summary>
        ''' Optional Integer attribute following the same Specified pattern as the other IDs.
        ''' </summary>
        Private sourceIDField As Integer
        
        Private sourceIDFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property Organization() As String
            Get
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
                ' Nothing when the source element had no Metadata child.
                Return Me.metadataField
            End Get
            Set
                Me.metadataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ContactInformation() As ContactInformationType
            Get
                Return Me.contactInformationField
            End Get
            Set
                Me.contactInformationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
        Public Property SourceLink() As String
            Get
                ' Declared as anyURI for the schema but held as a String, so any System.Uri
                ' handling is up to callers.
                Return Me.sourceLinkField
            End Get
            Set
                Me.sourceLinkField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property sourceID() As Integer
            Get
                Return Me.sourceIDField
            End Get
            Set
                Me.sourceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property sourceIDSpecified() As Boolean
            Get
                Return Me.sourceIDFieldSpecified
            End Get
            Set
                ' Must be set to True alongside sourceID for the attribute to be written.
                Me.sourceIDFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class MetaDataType
        
        ''' <summary>
        ''' Five optional text elements; all are reference types, so each is simply omitted when
        ''' Nothing and no Specified flags are needed.
        ''' </summary>
        Private topicCategoryField As String
        
        Private titleField As String
        
        Private abstractField As String
        
        Private profileVersionField As String
        
        Private metadataLinkField As String
        
        '''<remarks/>
        Public Property TopicCategory() As String
            Get
                Return Me.topicCategoryField
            End Get
            Set
                Me.topicCategoryField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [Abstract]() As String
            Get
                ' Child element named Abstract; Nothing omits it.
                Return Me.abstractField
            End Get
            Set
                Me.abstractField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProfileVersion() As String
            Get
                Return Me.profileVersionField
            End Get
            Set
                Me.profileVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")> _
        Public Property MetadataLink() As String
            Get
                ' Another anyURI-typed string, held verbatim.
                Return Me.metadataLinkField
            End Get
            Set
                Me.metadataLinkField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ContactInformationType
        
        ''' <summary>
        ''' Contact details as child text elements plus Address, whose content type is left open.
        ''' </summary>
        Private contactNameField As String
        
        Private typeOfContactField As String
        
        Private phoneField As String
        
        Private emailField As String
        
        ''' <summary>
        ''' Typed Object, so the serializer treats Address as any-type content; after reading,
        ''' callers must check the runtime type of the value before using it, and on writing the
        ''' object's own type must be one the serializer knows.
        ''' </summary>
        Private addressField As Object
        
        '''<remarks/>
        Public Property ContactName() As String
            Get
                Return Me.contactNameField
            End Get
            Set
                Me.contactNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TypeOfContact() As String
            Get
                Return Me.typeOfContactField
            End Get
            Set
                Me.typeOfContactField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Address() As Object
            Get
                ' Returns the stored object as is; no conversion to text is attempted.
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class QualityControlLevelType
        
        ''' <summary>
        ''' Named type pairing an optional integer qualityControlLevelID attribute with free text;
        ''' it is a different type from the qualityControlLevel elements held by
        ''' TsValuesSingleVariableType's array.
        ''' </summary>
        Private qualityControlLevelIDField As Integer
        
        ''' <summary>
        ''' False means no qualityControlLevelID attribute was read or will be written, whatever
        ''' qualityControlLevelID holds.
        ''' </summary>
        Private qualityControlLevelIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' Element text describing the level.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property qualityControlLevelID() As Integer
            Get
                Return Me.qualityControlLevelIDField
            End Get
            Set
                Me.qualityControlLevelIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property qualityControlLevelIDSpecified() As Boolean
            Get
                Return Me.qualityControlLevelIDFieldSpecified
            End Get
            Set
                Me.qualityControlLevelIDFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class VariablesResponseType
        
        ''' <summary>
        ''' Top-level reply to a variables query: a queryInfo child element plus a variables wrapper
        ''' element.
        ''' </summary>
        Private queryInfoField As QueryInfoType
        
        ''' <summary>
        ''' XmlArrayItem makes the serializer write a variables wrapper with one variable child per
        ''' entry; IsNullable:=False means Nothing entries are written with no xsi:nil marker.
        ''' </summary>
        Private variablesField() As VariableInfoType
        
        '''<remarks/>
        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set
                Me.queryInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("variable", IsNullable:=false)> _
        Public Property variables() As VariableInfoType()
            Get
                ' The same array instance that was read or assigned; edits to its entries are seen
                ' by anyone else holding it.
                Return Me.variablesField
            End Get
            Set
                Me.variablesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class TimeSeriesType
        
        ''' <summary>
        ''' One time series: source info, variable description and a values block as child elements,
        ''' plus a name attribute.
        ''' </summary>
        Private sourceInfoField As SourceInfoType
        
        Private variableField As VariableInfoType
        
        ''' <summary>
        ''' Holds the value lists and unit attributes; Nothing omits the values element.
        ''' </summary>
        Private valuesField As TsValuesSingleVariableType
        
        ''' <summary>
        ''' Written as the name attribute of the time series element; Nothing leaves it off.
        ''' </summary>
        Private nameField As String
        
        '''<remarks/>
        Public Property sourceInfo() As SourceInfoType
            Get
                Return Me.sourceInfoField
            End Get
            Set
                Me.sourceInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property variable() As VariableInfoType
            Get
                Return Me.variableField
            End Get
            Set
                Me.variableField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property values() As TsValuesSingleVariableType
            Get
                Return Me.valuesField
            End Get
            Set
                Me.valuesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class TsValuesSingleVariableType
        
        ''' <summary>
        ''' Collects a series' values alongside lists of qualifiers, quality-control levels,
        ''' methods, sources and offsets, plus unit attributes for the whole block; each list is
        ''' written as repeated sibling elements with no wrapper. One ValueSingleVariable is kept
        ''' per value element, in document order.
        ''' </summary>
        Private valueField() As ValueSingleVariable
        
        Private qualifierField() As qualifier
        
        Private qualityControlLevelField() As qualityControlLevel
        
        Private methodField() As MethodType
        
        Private sourceField() As SourceType
        
        Private offsetField() As OffsetType
        
        ''' <summary>
        ''' Optional Boolean attribute; written only while timeZoneShiftAppliedFieldSpecified is
        ''' True.
        ''' </summary>
        Private timeZoneShiftAppliedField As Boolean
        
        Private timeZoneShiftAppliedFieldSpecified As Boolean
        
        ''' <summary>
        ''' The same three unit attributes as the units class, repeated here as attributes of the
        ''' values element.
        ''' </summary>
        Private unitsAbbreviationField As String
        
        Private unitsCodeField As String
        
        Private unitsTypeField As UnitsTypeEnum
        
        Private unitsTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' nonNegativeInteger held as text; it is a separate attribute, so nothing here ties it to
        ''' the length of the value array, e.g. count "10" alongside 8 value entries is accepted as
        ''' is.
        ''' </summary>
        Private countField As String
        
        ''' <summary>
        ''' Paired with DefaultValue(False) on its property instead of a Specified flag: the
        ''' serializer omits the attribute while the value equals False and leaves the field False
        ''' when the attribute is absent.
        ''' </summary>
        Private unitsAreConvertedField As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Keeping this equal to the DefaultValue on unitsAreConverted means a new instance
            ' writes no unitsAreConverted attribute; only True is ever written.
            Me.unitsAreConvertedField = false
        End Sub
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("value")> _
        Public Property value() As ValueSingleVariable()
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside this setter, value names the incoming parameter rather than the property,
                ' because the parameter shadows the property name, so this stores the new array.
                Me.valueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("qualifier")> _
        Public Property qualifier() As qualifier()
            Get
                Return Me.qualifierField
            End Get
            Set
                Me.qualifierField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("qualityControlLevel")> _
        Public Property qualityControlLevel() As qualityControlLevel()
            Get
                Return Me.qualityControlLevelField
            End Get
            Set
                Me.qualityControlLevelField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("method")> _
        Public Property method() As MethodType()
            Get
                Return Me.methodField
            End Get
            Set
                Me.methodField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("source")> _
        Public Property source() As SourceType()
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("offset")> _
        Public Property offset() As OffsetType()
            Get
                Return Me.offsetField
            End Get
            Set
                Me.offsetField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property timeZoneShiftApplied() As Boolean
            Get
                ' Returns False when the attribute was absent; timeZoneShiftAppliedSpecified tells
                ' that apart from an explicit false.
                Return Me.timeZoneShiftAppliedField
            End Get
            Set
                Me.timeZoneShiftAppliedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property timeZoneShiftAppliedSpecified() As Boolean
            Get
                Return Me.timeZoneShiftAppliedFieldSpecified
            End Get
            Set
                Me.timeZoneShiftAppliedFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property unitsAbbreviation() As String
            Get
                Return Me.unitsAbbreviationField
            End Get
            Set
                Me.unitsAbbreviationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property unitsCode() As String
            Get
                Return Me.unitsCodeField
            End Get
            Set
                Me.unitsCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property unitsType() As UnitsTypeEnum
            Get
                Return Me.unitsTypeField
            End Get
            Set
                Me.unitsTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property unitsTypeSpecified() As Boolean
            Get
                Return Me.unitsTypeFieldSpecified
            End Get
            Set
                Me.unitsTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")> _
        Public Property count() As String
            Get
                ' Returns the attribute text unparsed; converting it to a number is left to
                ' callers.
                Return Me.countField
            End Get
            Set
                Me.countField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(false)> _
        Public Property unitsAreConverted() As Boolean
            Get
                Return Me.unitsAreConvertedField
            End Get
            Set
                ' Setting False makes the attribute disappear from output rather than being
                ' written as false.
                Me.unitsAreConvertedField = value
            End Set
        End Property
    End Class
    
End Namespace
