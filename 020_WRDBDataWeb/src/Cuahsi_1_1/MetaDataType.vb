' Holds descriptive metadata for a source as five optional string elements: topic category, title,
' abstract, profile version and a link. Every member is a reference type, so any left as Nothing
' is simply omitted from the XML. There are no attributes or Specified flags in this class.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class MetaDataType
        
        Private topicCategoryField As String
        
        Private titleField As String
        
        Private abstractField As String
        
        Private profileVersionField As String
        
        Private metadataLinkField As String
        
        Public Property topicCategory() As String
            Get
                Return Me.topicCategoryField
            End Get
            Set
                Me.topicCategoryField = value
            End Set
        End Property
        
        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The square brackets only escape the identifier; the element is still named abstract.
        ''' </summary>
        Public Property [abstract]() As String
            Get
                Return Me.abstractField
            End Get
            Set
                Me.abstractField = value
            End Set
        End Property
        
        Public Property profileVersion() As String
            Get
                Return Me.profileVersionField
            End Get
            Set
                Me.profileVersionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' anyURI is the schema type declared for the element, but the property stays a plain
        ''' String and no URI parsing happens here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="anyURI")>  _
        Public Property metadataLink() As String
            Get
                Return Me.metadataLinkField
            End Get
            Set
                Me.metadataLinkField = value
            End Set
        End Property
    End Class
    
End Namespace
