' Describes a laboratory analysis method: the lab's code, name and organization, the method's
' name, description and link, and a nested SourceType with source details. String and object
' members become child elements, and the integer method ID becomes an attribute guarded by
' labMethodIDSpecified. labSourceDetails reuses the same SourceType class that time series use for
' their sources, so that class's whole element tree, including its metadata and contacts, nests
' inside this element.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class LabMethodType
        
        ''' <summary>
        ''' Declared with the token schema type on its property, unlike the free-text lab and method
        ''' names below.
        ''' </summary>
        Private labCodeField As String
        
        Private labNameField As String
        
        Private labOrganizationField As String
        
        Private labMethodNameField As String
        
        Private labMethodDescriptionField As String
        
        ''' <summary>
        ''' Held as a plain string element; nothing in this class checks that it contains a link.
        ''' </summary>
        Private labMethodLinkField As String
        
        ''' <summary>
        ''' When Nothing, no labSourceDetails element is written. When set, the full SourceType is
        ''' serialized beneath it, including its metadata and any contactInformation and sourceLink
        ''' arrays.
        ''' </summary>
        Private labSourceDetailsField As SourceType
        
        ''' <summary>
        ''' Defaults to 0. Assigning a value here is not enough for it to appear in output;
        ''' labMethodIDSpecified must also be True.
        ''' </summary>
        Private labMethodIDField As Integer
        
        Private labMethodIDFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property labCode() As String
            Get
                Return Me.labCodeField
            End Get
            Set
                Me.labCodeField = value
            End Set
        End Property
        
        Public Property labName() As String
            Get
                Return Me.labNameField
            End Get
            Set
                Me.labNameField = value
            End Set
        End Property
        
        Public Property labOrganization() As String
            Get
                Return Me.labOrganizationField
            End Get
            Set
                Me.labOrganizationField = value
            End Set
        End Property
        
        Public Property labMethodName() As String
            Get
                Return Me.labMethodNameField
            End Get
            Set
                Me.labMethodNameField = value
            End Set
        End Property
        
        Public Property labMethodDescription() As String
            Get
                Return Me.labMethodDescriptionField
            End Get
            Set
                Me.labMethodDescriptionField = value
            End Set
        End Property
        
        Public Property labMethodLink() As String
            Get
                Return Me.labMethodLinkField
            End Get
            Set
                Me.labMethodLinkField = value
            End Set
        End Property
        
        Public Property labSourceDetails() As SourceType
            Get
                Return Me.labSourceDetailsField
            End Get
            Set
                Me.labSourceDetailsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property labMethodID() As Integer
            Get
                Return Me.labMethodIDField
            End Get
            Set
                Me.labMethodIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The labMethodID attribute is written only while this is True; deserialization sets it
        ''' True when the attribute is present in the input.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property labMethodIDSpecified() As Boolean
            Get
                Return Me.labMethodIDFieldSpecified
            End Get
            Set
                Me.labMethodIDFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
