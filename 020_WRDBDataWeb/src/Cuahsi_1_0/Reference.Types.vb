' Data types of this namespace's generated client that its callers use and no file held.

Namespace Cuahsi_1_0

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class ContactInformationType

    ''' <summary>
    ''' Backing store for ContactName. Like the other string fields here it starts as Nothing, and
    ''' the serializer leaves a Nothing member out of the XML instead of writing an empty element,
    ''' so code reading a response must check for Nothing before using any of these strings.
    ''' </summary>
    Private contactNameField As String

    ''' <summary>
    ''' No check is made on what is stored here or in the other text fields; whatever text the XML
    ''' carries is kept as is, and nothing constrains it to a fixed set of values.
    ''' </summary>
    Private typeOfContactField As String

    Private phoneField As String

    Private emailField As String

    ''' <summary>
    ''' Typed as Object, so when writing, the serializer tags the element with xsi:type for the
    ''' runtime type of whatever is assigned, and it can only write types it knows about. On
    ''' reading, content it cannot map to a known type does not come back as a typed object, so code
    ''' using Address should test the runtime type before casting.
    ''' </summary>
    Private addressField As Object

    '''<remarks/>
    Public Property ContactName() As String
        Get
            Return Me.contactNameField
        End Get
        Set(ByVal value As String)
            ' Setters store the given reference with no validation. The serializer fills each
            ' object this way after creating it with the public parameterless constructor, here
            ' the implicit one.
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

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class DocumentationType
        
        ''' <summary>
        ''' The four string fields back properties marked XmlAttribute, so they travel as attributes
        ''' of the element, not as children. A Nothing value drops that attribute from the output.
        ''' </summary>
        Private typeField As String
        
        Private hrefField As String
        
        Private titleField As String
        
        Private showField As String
        
        ''' <summary>
        ''' Holds the element's character content. Because Text is an XmlText string array, separate
        ''' runs of text become separate entries, so the full text is the entries joined in order.
        ''' The array may be Nothing, so check it before joining.
        ''' </summary>
        Private textField() As String
        
        ''' <summary>
        ''' With no name given to XmlAttribute, the attribute is named after the property exactly as
        ''' spelled, lower case included. Renaming the property therefore renames the attribute on
        ''' the wire.
        ''' </summary>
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

    ''' <summary>
    ''' Latitude/longitude point that derives from GeogLocationType, so an instance can be held
    ''' wherever that base type is expected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class LatLonPointType
        Inherits GeogLocationType
        
        ''' <summary>
        ''' Plain Double with no Specified flag, so latitude and longitude are always written, 0
        ''' when never set, and an absent element reads back as 0. No range check is made on either
        ''' value.
        ''' </summary>
        Private latitudeField As Double
        
        Private longitudeField As Double
        
        ''' <summary>
        ''' The serializer needs a public parameterless constructor to create instances. MyBase.New
        ''' runs GeogLocationType's constructor before this class's fields are used.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property latitude() As Double
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        Public Property longitude() As Double
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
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
    ''' Single precision holds about seven significant digits, so a value such as 0.1 is kept only
    ''' approximately. It has no Specified flag, so 0 is written when the value is unset.
    ''' </summary>
    Private offsetValueField As Single

    Private offsetDescriptionField As String

    ''' <summary>
    ''' The field type and the property share the name units. In an As clause the name means the
    ''' type, while Me.units means the property, so renaming either must keep the two apart.
    ''' </summary>
    Private unitsField As units

    ''' <summary>
    ''' Starts as True to match the property's DefaultValue(True). The serializer omits the element
    ''' while the value equals True, and reading XML without it leaves the initializer's True in
    ''' place, so an absent element means True on both write and read. Changing only one of the two
    ''' would make an absent element mean different things on each side.
    ''' </summary>
    Private offsetIsVerticalField As Boolean = True

    ''' <summary>
    ''' This field and the flag below follow the serializer's Specified pattern.
    ''' offsetHorizDirectionDegrees is written only when the flag is True, and reading sets the flag
    ''' True when the element is present. Setting the degrees to 90 alone sends nothing. After a
    ''' read, a False flag means the 0 here is only the default.
    ''' </summary>
    Private offsetHorizDirectionDegreesField As Integer

    Private offsetHorizDirectionDegreesFieldSpecified As Boolean

    ''' <summary>
    ''' Same pattern for an attribute: offsetTypeID = 5 appears as an attribute only if
    ''' offsetTypeIDSpecified is also True. Otherwise the attribute is left out.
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
            ' XmlIgnore keeps the flag itself out of the XML, but the serializer still finds it by
            ' name. The property must stay named exactly as the value property plus Specified, or
            ' the pairing stops working.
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

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class QualifiersType
        
        ''' <summary>
        ''' A single reference, not an array, so this type holds at most one qualifier. Nothing
        ''' means the child element is omitted.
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

    ''' <summary>
    ''' AnonymousType marks this as the type of an element declared inline, so the serializer gives
    ''' it no type name of its own in the XML or schema.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoTypeGeoLocationLocalSiteXY
        
        ''' <summary>
        ''' X and Y have no Specified flag, so they are always written and read back as 0 when
        ''' absent.
        ''' </summary>
        Private xField As Double
        
        Private yField As Double
        
        Private zField As Double
        
        ''' <summary>
        ''' Z is written only when this is True. For example, Z = 12.5 with ZSpecified False sends
        ''' no Z at all. After reading, False means Z holds only the default 0.
        ''' </summary>
        Private zFieldSpecified As Boolean
        
        ''' <summary>
        ''' XmlElement("note") on an array flattens it. Each entry is written as a sibling note
        ''' element with no wrapping element, and reading collects repeated note elements back into
        ''' the array.
        ''' </summary>
        Private noteField() As NoteType
        
        ''' <summary>
        ''' Written as an attribute of the element, not as a child, because of XmlAttribute on its
        ''' property.
        ''' </summary>
        Private projectionInformationField As String
        
        ''' <summary>
        ''' Explicit public parameterless constructor, which the serializer requires. MyBase.New
        ''' calls Object's constructor.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property X() As Double
            Get
                Return Me.xField
            End Get
            Set
                Me.xField = value
            End Set
        End Property
        
        Public Property Y() As Double
            Get
                Return Me.yField
            End Get
            Set
                Me.yField = value
            End Set
        End Property
        
        Public Property Z() As Double
            Get
                Return Me.zField
            End Get
            Set
                Me.zField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ZSpecified() As Boolean
            Get
                Return Me.zFieldSpecified
            End Get
            Set
                Me.zFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("note")>  _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property projectionInformation() As String
            Get
                Return Me.projectionInformationField
            End Get
            Set
                Me.projectionInformationField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimeSeriesType
        
        ''' <summary>
        ''' Each of the three child references is independent, and any left Nothing is omitted from
        ''' the XML. A series read back can therefore lack its sourceInfo, variable or values, and
        ''' callers should check each one.
        ''' </summary>
        Private sourceInfoField As SourceInfoType
        
        Private variableField As VariableInfoType
        
        Private valuesField As TsValuesSingleVariableType
        
        Private nameField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property sourceInfo() As SourceInfoType
            Get
                Return Me.sourceInfoField
            End Get
            Set
                Me.sourceInfoField = value
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Goes out as an attribute of the series element rather than a child element, because of
        ''' XmlAttribute.
        ''' </summary>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
 Serializable(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")> _
Public Class VariablesResponseType
    ''' <summary>
    ''' Child holding the query details; omitted from the output when Nothing.
    ''' </summary>
    Private queryInfoField As QueryInfoType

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
    ''' XmlArrayItem makes variables a wrapper element with one variable child per entry. With
    ''' IsNullable False, Nothing entries are not written as nil elements, so a three-entry array
    ''' with one Nothing produces two variable elements, and reading that back yields a two-entry
    ''' array.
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

    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class QualifiersTypeQualifier
        
        ''' <summary>
        ''' Only qualifierCode is a child element, carried as an XML Schema token through DataType.
        ''' The other members are attributes of the qualifier element.
        ''' </summary>
        Private qualifierCodeField As String
        
        ''' <summary>
        ''' Paired with qualifierIDSpecified below: the attribute is written only when the flag is
        ''' True, and reading sets the flag when the attribute is present. A read qualifierID of 0
        ''' with the flag False means the attribute was absent.
        ''' </summary>
        Private qualifierIDField As Integer
        
        Private qualifierIDFieldSpecified As Boolean
        
        Private networkField As String
        
        Private vocabularyField As String
        
        ''' <summary>
        ''' Together with defaultSpecified this gives three states: absent (flag False), true and
        ''' false. Reading [default] without checking the flag treats absent as False.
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
        ''' The brackets escape the VB keyword Default, so the property and its XML attribute are
        ''' both named default.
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

    ''' <summary>One site element of a sitesResponse: the site's description.</summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class site

        ''' <summary>
        ''' The class has no explicit constructor, so the serializer uses the implicit public
        ''' parameterless one. A Nothing siteInfo omits the child element.
        ''' </summary>
        Private siteInfoField As SiteInfoType

        Public Property siteInfo() As SiteInfoType
            Get
                Return Me.siteInfoField
            End Get
            Set
                Me.siteInfoField = value
            End Set
        End Property
    End Class

End Namespace
