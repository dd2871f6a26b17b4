' Groups the values of one time series together with the descriptive lists that accompany them:
' units, qualifiers, quality-control levels, methods, sources, offsets, samples and censor codes.
' units is a single element; every other member is an array written as repeated sibling elements
' with no wrapper, so an array with three entries yields three elements of that name. Arrays left
' as Nothing produce no elements.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class TsValuesSingleVariableType
        
        ''' <summary>
        ''' Each ValueSingleVariable becomes one value element, carrying its attributes plus its
        ''' number as text content.
        ''' </summary>
        Private valueField() As ValueSingleVariable
        
        ''' <summary>
        ''' Unlike the other members, this is a single UnitsType, not an array, so at most one units
        ''' element is written.
        ''' </summary>
        Private unitsField As UnitsType
        
        ''' <summary>
        ''' Each QualifierType becomes one qualifier element with its own optional ID and qualified
        ''' attributes.
        ''' </summary>
        Private qualifierField() As QualifierType
        
        Private qualityControlLevelField() As QualityControlLevelType
        
        Private methodField() As MethodType
        
        Private sourceField() As SourceType
        
        Private offsetField() As OffsetType
        
        Private sampleField() As SampleType
        
        ''' <summary>
        ''' These are full CensorCodeType objects, whereas ValueSingleVariable.censorCode is only an
        ''' attribute string.
        ''' </summary>
        Private censorCodeField() As CensorCodeType
        
        <System.Xml.Serialization.XmlElementAttribute("value")>  _
        Public Property value() As ValueSingleVariable()
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
        
        Public Property units() As UnitsType
            Get
                Return Me.unitsField
            End Get
            Set
                Me.unitsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("qualifier")>  _
        Public Property qualifier() As QualifierType()
            Get
                Return Me.qualifierField
            End Get
            Set
                Me.qualifierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("qualityControlLevel")>  _
        Public Property qualityControlLevel() As QualityControlLevelType()
            Get
                Return Me.qualityControlLevelField
            End Get
            Set
                Me.qualityControlLevelField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("method")>  _
        Public Property method() As MethodType()
            Get
                Return Me.methodField
            End Get
            Set
                Me.methodField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("source")>  _
        Public Property source() As SourceType()
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("offset")>  _
        Public Property offset() As OffsetType()
            Get
                Return Me.offsetField
            End Get
            Set
                Me.offsetField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("sample")>  _
        Public Property sample() As SampleType()
            Get
                Return Me.sampleField
            End Get
            Set
                Me.sampleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("censorCode")>  _
        Public Property censorCode() As CensorCodeType()
            Get
                Return Me.censorCodeField
            End Get
            Set
                Me.censorCodeField = value
            End Set
        End Property
    End Class
    
End Namespace
