' Represents one data qualifier: a code, a description, an optional integer ID, and three further
' attributes named network, vocabulary and default. The network, vocabulary and default attributes
' are namespace-qualified, while qualifierID is not. The two value-type attributes (qualifierID
' and default) each have a Specified flag controlling whether they are written.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class QualifierType
        
        Private qualifierCodeField As String
        
        Private qualifierDescriptionField As String
        
        ''' <summary>
        ''' Defaults to 0 and reaches the XML only when qualifierIDSpecified is True.
        ''' </summary>
        Private qualifierIDField As Integer
        
        Private qualifierIDFieldSpecified As Boolean
        
        Private networkField As String
        
        Private vocabularyField As String
        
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
        
        Public Property qualifierDescription() As String
            Get
                Return Me.qualifierDescriptionField
            End Get
            Set
                Me.qualifierDescriptionField = value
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
        
        ''' <summary>
        ''' Qualified form writes this attribute with the type's namespace prefix, unlike
        ''' qualifierID, which carries no namespace. NMTOKEN declares a name-token schema type,
        ''' which does not allow embedded spaces.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, DataType:="NMTOKEN")>  _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same qualified NMTOKEN mapping as network; the two are independent, and either can be
        ''' Nothing, which omits that attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, DataType:="NMTOKEN")>  _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set
                Me.vocabularyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Brackets escape the Default keyword. A False value is written only when defaultSpecified
        ''' is True; with that flag False the attribute is left out whatever this holds.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified)>  _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set
                Me.defaultField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Deserialization sets this True when a default attribute was read, which is how a parsed
        ''' False is told apart from an absent attribute.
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
    End Class
    
End Namespace
