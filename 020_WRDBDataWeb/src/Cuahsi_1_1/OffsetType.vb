' Describes a measurement offset: a type code, a numeric value, a description, a unit, a vertical
' flag, an azimuth in degrees and an integer ID. The three optional value-type members
' (offsetValue, offsetAzimuthDegrees and offsetTypeID) each pair with an XmlIgnore'd Specified
' flag that decides whether they are written. offsetIsVertical has no such flag and is written on
' every serialization, as false if never set. The unit is a nested UnitsType element.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class OffsetType
        
        Private offsetTypeCodeField As String
        
        ''' <summary>
        ''' Single precision, whereas ValueSingleVariable.offsetValue is Double, so copying a value
        ''' from there into here narrows it.
        ''' </summary>
        Private offsetValueField As Single
        
        Private offsetValueFieldSpecified As Boolean
        
        Private offsetDescriptionField As String
        
        Private unitField As UnitsType
        
        ''' <summary>
        ''' Having no companion Specified flag, this element is emitted every time, so a default
        ''' false cannot be distinguished from an explicit false.
        ''' </summary>
        Private offsetIsVerticalField As Boolean
        
        ''' <summary>
        ''' Stored as given with no range check; it is written only when
        ''' offsetAzimuthDegreesSpecified is True.
        ''' </summary>
        Private offsetAzimuthDegreesField As Integer
        
        Private offsetAzimuthDegreesFieldSpecified As Boolean
        
        Private offsetTypeIDField As Integer
        
        Private offsetTypeIDFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property offsetTypeCode() As String
            Get
                Return Me.offsetTypeCodeField
            End Get
            Set
                Me.offsetTypeCodeField = value
            End Set
        End Property
        
        Public Property offsetValue() As Single
            Get
                Return Me.offsetValueField
            End Get
            Set
                Me.offsetValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set True along with offsetValue for the element to appear; for example,
        ''' offsetValue = 1.5 with this left False writes no offsetValue element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property offsetValueSpecified() As Boolean
            Get
                Return Me.offsetValueFieldSpecified
            End Get
            Set
                Me.offsetValueFieldSpecified = value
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
        
        ''' <summary>
        ''' Serialized as a unit element using UnitsType, whose own unitID attribute has a separate
        ''' Specified flag.
        ''' </summary>
        Public Property unit() As UnitsType
            Get
                Return Me.unitField
            End Get
            Set
                Me.unitField = value
            End Set
        End Property
        
        Public Property offsetIsVertical() As Boolean
            Get
                Return Me.offsetIsVerticalField
            End Get
            Set
                Me.offsetIsVerticalField = value
            End Set
        End Property
        
        Public Property offsetAzimuthDegrees() As Integer
            Get
                Return Me.offsetAzimuthDegreesField
            End Get
            Set
                Me.offsetAzimuthDegreesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property offsetAzimuthDegreesSpecified() As Boolean
            Get
                Return Me.offsetAzimuthDegreesFieldSpecified
            End Get
            Set
                Me.offsetAzimuthDegreesFieldSpecified = value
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
        
        ''' <summary>
        ''' Controls the offsetTypeID attribute the same way the other flags control their elements:
        ''' False omits it, whatever offsetTypeID holds.
        ''' </summary>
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
    
End Namespace
