Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    ''' <summary>
    ''' A sample and the lab method applied to it. SampleType.sampleID is Integer, but
    ''' ValueSingleVariable.sampleID is String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class SampleType
        
        ''' <summary>
        ''' Backing field for labSampleCode. When it is Nothing, XmlSerializer writes no
        ''' labSampleCode element.
        ''' </summary>
        Private labSampleCodeField As String
        
        Private sampleTypeField As String
        
        Private labMethodField As LabMethodType
        
        ''' <summary>
        ''' An Integer can't be Nothing, so the separate sampleIDFieldSpecified flag is what marks
        ''' the value as absent.
        ''' </summary>
        Private sampleIDField As Integer
        
        Private sampleIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' Maps to an element typed xs:normalizedString, an XML Schema string type that disallows
        ''' tab, carriage return and line feed characters.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property labSampleCode() As String
            Get
                Return Me.labSampleCodeField
            End Get
            Set
                Me.labSampleCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as a plain child element. No value list is enforced here, so any string passes
        ''' through.
        ''' </summary>
        Public Property sampleType() As String
            Get
                Return Me.sampleTypeField
            End Get
            Set
                Me.sampleTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as a nested element carrying LabMethodType's own members. Leaving it Nothing
        ''' omits the element.
        ''' </summary>
        Public Property labMethod() As LabMethodType
            Get
                Return Me.labMethodField
            End Get
            Set
                Me.labMethodField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when sampleIDSpecified is True. An absent attribute reads as 0 with the
        ''' flag False, so test the flag rather than the value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sampleID() As Integer
            Get
                Return Me.sampleIDField
            End Get
            Set
                ' Setting the value leaves sampleIDSpecified unchanged. Callers must set both, or
                ' the attribute is dropped on output.
                Me.sampleIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer links it to sampleID by
        ''' the Specified name suffix and sets it True when it reads the attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleIDSpecified() As Boolean
            Get
                Return Me.sampleIDFieldSpecified
            End Get
            Set
                Me.sampleIDFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
