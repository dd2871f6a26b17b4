' Names one quality-control level with a code, a definition, an explanation and an optional
' integer ID. The code is a token-typed element, and the two text fields are ordinary string
' elements. The ID is an attribute that appears in output only while
' qualityControlLevelIDSpecified is True.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class QualityControlLevelType
        
        Private qualityControlLevelCodeField As String
        
        Private definitionField As String
        
        Private explanationField As String
        
        ''' <summary>
        ''' Starts at 0; on its own that value is indistinguishable from "not given", which is why
        ''' the Specified flag exists.
        ''' </summary>
        Private qualityControlLevelIDField As Integer
        
        Private qualityControlLevelIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' token declares the schema type of the code element; the string itself is stored
        ''' unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property qualityControlLevelCode() As String
            Get
                Return Me.qualityControlLevelCodeField
            End Get
            Set
                Me.qualityControlLevelCodeField = value
            End Set
        End Property
        
        Public Property definition() As String
            Get
                Return Me.definitionField
            End Get
            Set
                Me.definitionField = value
            End Set
        End Property
        
        Public Property explanation() As String
            Get
                Return Me.explanationField
            End Get
            Set
                Me.explanationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qualityControlLevelID() As Integer
            Get
                Return Me.qualityControlLevelIDField
            End Get
            Set
                Me.qualityControlLevelIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set this True whenever qualityControlLevelID is meant to be written; reading XML sets it
        ''' True if the attribute was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qualityControlLevelIDSpecified() As Boolean
            Get
                Return Me.qualityControlLevelIDFieldSpecified
            End Get
            Set
                Me.qualityControlLevelIDFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
