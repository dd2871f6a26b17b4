' Describes a data source: a code, organization, description, a nested metadata element, repeated
' contact and link elements, a citation and an optional integer ID attribute. It nests
' MetaDataType and ContactInformationType, and is itself nested both in time series and in
' LabMethodType.labSourceDetails. A change to this class therefore alters every one of those
' outputs.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class SourceType
        
        ''' <summary>
        ''' The code element carries the token schema type; the string is stored as given.
        ''' </summary>
        Private sourceCodeField As String
        
        Private organizationField As String
        
        Private sourceDescriptionField As String
        
        ''' <summary>
        ''' Nothing omits the metadata element; when set, the MetaDataType writes only its
        ''' non-Nothing strings.
        ''' </summary>
        Private metadataField As MetaDataType
        
        ''' <summary>
        ''' Each ContactInformationType becomes its own contactInformation element, which carries
        ''' its own repeated email, phone and address children.
        ''' </summary>
        Private contactInformationField() As ContactInformationType
        
        ''' <summary>
        ''' The anyURI data type applies to every entry, and each entry is written as a separate
        ''' sourceLink element.
        ''' </summary>
        Private sourceLinkField() As String
        
        Private citationField As String
        
        ''' <summary>
        ''' Defaults to 0 and appears as an attribute only when sourceIDSpecified is True.
        ''' </summary>
        Private sourceIDField As Integer
        
        Private sourceIDFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property sourceCode() As String
            Get
                Return Me.sourceCodeField
            End Get
            Set
                Me.sourceCodeField = value
            End Set
        End Property
        
        Public Property organization() As String
            Get
                Return Me.organizationField
            End Get
            Set
                Me.organizationField = value
            End Set
        End Property
        
        Public Property sourceDescription() As String
            Get
                Return Me.sourceDescriptionField
            End Get
            Set
                Me.sourceDescriptionField = value
            End Set
        End Property
        
        Public Property metadata() As MetaDataType
            Get
                Return Me.metadataField
            End Get
            Set
                Me.metadataField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("contactInformation")>  _
        Public Property contactInformation() As ContactInformationType()
            Get
                Return Me.contactInformationField
            End Get
            Set
                Me.contactInformationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("sourceLink", DataType:="anyURI")>  _
        Public Property sourceLink() As String()
            Get
                Return Me.sourceLinkField
            End Get
            Set
                Me.sourceLinkField = value
            End Set
        End Property
        
        Public Property citation() As String
            Get
                Return Me.citationField
            End Get
            Set
                Me.citationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sourceID() As Integer
            Get
                Return Me.sourceIDField
            End Get
            Set
                Me.sourceIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Deserialization sets this True when sourceID was present, so a parsed 0 can be told
        ''' apart from a missing ID.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sourceIDSpecified() As Boolean
            Get
                Return Me.sourceIDFieldSpecified
            End Get
            Set
                Me.sourceIDFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
