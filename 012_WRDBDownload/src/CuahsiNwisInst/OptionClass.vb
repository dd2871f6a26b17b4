' Compiled only when the UseFluent symbol is not True, these two classes map WaterML 1.0 option
' and qualifier elements to objects for XmlSerializer. Each XML attribute becomes a property and
' the element's text content lands in Value, so reading a response fills them with no extra
' parsing code. The two value-type attributes on qualifier each pair with a Specified flag, which
' decides whether the attribute is written when serializing and is set when the attribute was
' present on reading.
#If UseFluent <> True Then
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.CodeDom.Compiler

Namespace CuahsiNwisInst
    ''' <summary>
    ''' AnonymousType means the schema defines this element's type inline, so it is matched as an
    ''' element in the WaterML 1.0 namespace rather than as a named schema type. For &lt;option
    ''' name="a" optionID="3"&gt;b&lt;/option&gt;, name is "a", optionID is "3" and Value is "b".
    ''' </summary>
    <Serializable(), _
     DesignerCategory("code"), _
     DebuggerStepThrough(), _
     XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"), _
     GeneratedCode("System.Xml", "2.0.50727.3082")> _
    Public Class [option]
        Private nameField As String
        ''' <summary>
        ''' Held as text although the attribute is declared an XML Schema integer, which has no size
        ''' limit, so large IDs cannot overflow here and callers parse the number themselves.
        ''' </summary>
        Private optionIDField As String
        Private optionCodeField As String
        Private valueField As String

        '''<remarks/>
        <XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(value As String)
                Me.nameField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute(DataType:="integer")> _
        Public Property optionID() As String
            Get
                Return Me.optionIDField
            End Get
            Set(value As String)
                Me.optionIDField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute(DataType:="token")> _
        Public Property optionCode() As String
            Get
                Return Me.optionCodeField
            End Get
            Set(value As String)
                Me.optionCodeField = value
            End Set
        End Property

        ''' <summary>
        ''' Takes the text between the element's tags rather than an attribute.
        ''' </summary>
        <XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(value As String)
                Me.valueField = value
            End Set
        End Property
    End Class

    <Serializable(), _
     GeneratedCode("System.Xml", "2.0.50727.3082"), _
     DebuggerStepThrough(), _
     XmlType(Namespace:="http://www.cuahsi.org/waterML/1.0/", AnonymousType:=True), _
     DesignerCategory("code")> _
    Public Class qualifier
        Private qualifierCodeField As String
        ''' <summary>
        ''' Text for the same reason as optionID: an unbounded XML Schema integer.
        ''' </summary>
        Private qualifierIDField As String
        Private oidField As String
        Private metadataDateTimeField As DateTime
        ''' <summary>
        ''' XmlSerializer writes metadataDateTime only when this is True, and sets it to True when
        ''' the attribute was read; left False, the default DateTime is never emitted.
        ''' </summary>
        Private metadataDateTimeFieldSpecified As Boolean
        Private networkField As String
        Private vocabularyField As String
        Private defaultField As Boolean
        ''' <summary>
        ''' Without this flag a False default could not be told apart from a missing attribute; the
        ''' serializer writes default only when this is True.
        ''' </summary>
        Private defaultFieldSpecified As Boolean
        Private valueField As String

        '''<remarks/>
        <XmlAttributeAttribute(DataType:="token")> _
        Public Property qualifierCode() As String
            Get
                Return Me.qualifierCodeField
            End Get
            Set(value As String)
                Me.qualifierCodeField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute(DataType:="integer")> _
        Public Property qualifierID() As String
            Get
                Return Me.qualifierIDField
            End Get
            Set(value As String)
                Me.qualifierIDField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set(value As String)
                Me.oidField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> _
        Public Property metadataDateTime() As DateTime
            Get
                Return Me.metadataDateTimeField
            End Get
            Set(value As DateTime)
                Me.metadataDateTimeField = value
            End Set
        End Property

        ''' <summary>
        ''' Not an attribute itself; the serializer finds this companion by the property name plus
        ''' the Specified suffix, so renaming either property breaks the link.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.metadataDateTimeFieldSpecified = value
            End Set
        End Property

        <XmlAttributeAttribute()> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set(value As String)
                Me.networkField = value
            End Set
        End Property

        <XmlAttributeAttribute()> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set(value As String)
                Me.vocabularyField = value
            End Set
        End Property

        ''' <summary>
        ''' Bracketed because default is a Visual Basic keyword; the XML attribute is still named
        ''' default.
        ''' </summary>
        <XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set(value As Boolean)
                Me.defaultField = value
            End Set
        End Property

        ''' <summary>
        ''' Companion to [default] by the same naming rule as metadataDateTimeSpecified.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set(value As Boolean)
                Me.defaultFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The qualifier's text content, carried alongside its code and ID attributes.
        ''' </summary>
        <XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(value As String)
                Me.valueField = value
            End Set
        End Property
    End Class

End Namespace
#End If
