' Holds one censor code entry (a code, its description and an optional integer ID) as a plain data
' object that XmlSerializer reads from and writes to XML in the namespace named on the type
' attribute. The two strings become child elements, and the ID becomes an attribute. A companion
' Boolean flag decides whether that attribute is written at all.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class CensorCodeType
        
        Private censorCodeField As String
        
        Private censorCodeDescriptionField As String
        
        ''' <summary>
        ''' Integer fields start at 0, so a zero here cannot by itself be told apart from an absent
        ''' ID; censorCodeIDSpecified carries that difference.
        ''' </summary>
        Private censorCodeIDField As Integer
        
        Private censorCodeIDFieldSpecified As Boolean
        
        Public Property censorCode() As String
            Get
                Return Me.censorCodeField
            End Get
            Set
                Me.censorCodeField = value
            End Set
        End Property
        
        Public Property censorCodeDescription() As String
            Get
                Return Me.censorCodeDescriptionField
            End Get
            Set
                Me.censorCodeDescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property censorCodeID() As Integer
            Get
                Return Me.censorCodeIDField
            End Get
            Set
                Me.censorCodeIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' By XmlSerializer convention the censorCodeID attribute is written only while this flag
        ''' is True, and reading XML sets it True when the attribute is present; XmlIgnore keeps the
        ''' flag itself out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property censorCodeIDSpecified() As Boolean
            Get
                Return Me.censorCodeIDFieldSpecified
            End Get
            Set
                Me.censorCodeIDFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
