' Describes a unit of measure with a name, description, type, abbreviation, code and an optional
' integer ID. The five strings are elements, each written only when not Nothing. The ID is an
' attribute controlled by unitIDSpecified. The same class serves as the units of a time series and
' as the unit of an offset, so a change here affects both.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class UnitsType
        
        Private unitNameField As String
        
        Private unitDescriptionField As String
        
        ''' <summary>
        ''' A free-text string; nothing restricts it to a fixed set of unit types.
        ''' </summary>
        Private unitTypeField As String
        
        Private unitAbbreviationField As String
        
        Private unitCodeField As String
        
        ''' <summary>
        ''' Defaults to 0 and, like every other ID in these classes, needs its Specified flag set
        ''' before it is written.
        ''' </summary>
        Private unitIDField As Integer
        
        Private unitIDFieldSpecified As Boolean
        
        Public Property unitName() As String
            Get
                Return Me.unitNameField
            End Get
            Set
                Me.unitNameField = value
            End Set
        End Property
        
        Public Property unitDescription() As String
            Get
                Return Me.unitDescriptionField
            End Get
            Set
                Me.unitDescriptionField = value
            End Set
        End Property
        
        Public Property unitType() As String
            Get
                Return Me.unitTypeField
            End Get
            Set
                Me.unitTypeField = value
            End Set
        End Property
        
        Public Property unitAbbreviation() As String
            Get
                Return Me.unitAbbreviationField
            End Get
            Set
                Me.unitAbbreviationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only the code carries a declared schema type (token); the other strings are plain
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property unitCode() As String
            Get
                Return Me.unitCodeField
            End Get
            Set
                Me.unitCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property unitID() As Integer
            Get
                Return Me.unitIDField
            End Get
            Set
                Me.unitIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning unitID without setting this True leaves the unitID attribute out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property unitIDSpecified() As Boolean
            Get
                Return Me.unitIDFieldSpecified
            End Get
            Set
                Me.unitIDFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
