Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class MethodType
        
        Private methodCodeField As String
        
        Private methodDescriptionField As String
        
        Private methodLinkField As String
        
        Private methodIDField As Integer
        
        Private methodIDFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property methodCode() As String
            Get
                Return Me.methodCodeField
            End Get
            Set
                Me.methodCodeField = value
            End Set
        End Property
        
        Public Property methodDescription() As String
            Get
                Return Me.methodDescriptionField
            End Get
            Set
                Me.methodDescriptionField = value
            End Set
        End Property
        
        Public Property methodLink() As String
            Get
                Return Me.methodLinkField
            End Get
            Set
                Me.methodLinkField = value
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
    End Class
    
End Namespace
