' Represents a single observed value: the number is the element's text content, and every other
' member is an attribute. Optional numeric, Boolean and date attributes pair with XmlIgnore'd
' Specified flags, while dateTime and Value have none and are written on every serialization.
' Identifiers such as methodID, sourceID, sampleID and offsetTypeID are declared as
' nonNegativeInteger but held as String, so their text is stored without conversion to a number.
' Only metadataTime and oid are namespace-qualified attributes; the rest carry no namespace.
Imports System.Xml.Serialization

Namespace Cuahsi_1_1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class ValueSingleVariable
        
        ''' <summary>
        ''' One string holding the whole qualifiers attribute; the class does no splitting, so a
        ''' value with two tokens such as "a b" stays a single String.
        ''' </summary>
        Private qualifiersField As String
        
        ''' <summary>
        ''' A plain attribute string, unlike the CensorCodeType objects listed on the time series.
        ''' </summary>
        Private censorCodeField As String
        
        ''' <summary>
        ''' No Specified flag exists for this Date, so it is written on every serialization; an
        ''' object that never set it is written with the default Date value.
        ''' </summary>
        Private dateTimeField As Date
        
        ''' <summary>
        ''' Kept as normalized text, separate from dateTime; nothing here combines the two.
        ''' </summary>
        Private timeOffsetField As String
        
        ''' <summary>
        ''' Independent of dateTime and timeOffset: nothing in this class derives it from them, and
        ''' it is written only when dateTimeUTCSpecified is True.
        ''' </summary>
        Private dateTimeUTCField As Date
        
        Private dateTimeUTCFieldSpecified As Boolean
        
        Private methodIDField As String
        
        Private sourceIDField As String
        
        ''' <summary>
        ''' A Double written as an attribute only when accuracyStdDevSpecified is True; with the
        ''' flag False, any value set here is dropped on output.
        ''' </summary>
        Private accuracyStdDevField As Double
        
        Private accuracyStdDevFieldSpecified As Boolean
        
        Private sampleIDField As String
        
        Private methodCodeField As String
        
        Private sourceCodeField As String
        
        Private labSampleCodeField As String
        
        ''' <summary>
        ''' Double here but Single in OffsetType.offsetValue, so moving a value from this class into
        ''' that one narrows its precision.
        ''' </summary>
        Private offsetValueField As Double
        
        Private offsetValueFieldSpecified As Boolean
        
        Private offsetTypeIDField As String
        
        Private offsetTypeCodeField As String
        
        ''' <summary>
        ''' Stored separately from codedVocabularyTerm; the class does not tie the two together.
        ''' </summary>
        Private codedVocabularyField As Boolean
        
        Private codedVocabularyFieldSpecified As Boolean
        
        Private codedVocabularyTermField As String
        
        Private qualityControlLevelCodeField As String
        
        Private metadataTimeField As Date
        
        Private metadataTimeFieldSpecified As Boolean
        
        Private oidField As String
        
        Private valueField As Decimal
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="NMTOKENS")>  _
        Public Property qualifiers() As String
            Get
                Return Me.qualifiersField
            End Get
            Set
                Me.qualifiersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property censorCode() As String
            Get
                Return Me.censorCodeField
            End Get
            Set
                Me.censorCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property dateTime() As Date
            Get
                Return Me.dateTimeField
            End Get
            Set
                Me.dateTimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property timeOffset() As String
            Get
                Return Me.timeOffsetField
            End Get
            Set
                Me.timeOffsetField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property dateTimeUTC() As Date
            Get
                Return Me.dateTimeUTCField
            End Get
            Set
                Me.dateTimeUTCField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dateTimeUTCSpecified() As Boolean
            Get
                Return Me.dateTimeUTCFieldSpecified
            End Get
            Set
                Me.dateTimeUTCFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Declared nonNegativeInteger but held as String, so a numeric ID must be supplied as
        ''' text, for example 12 as "12", and Nothing omits the attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")>  _
        Public Property methodID() As String
            Get
                Return Me.methodIDField
            End Get
            Set
                Me.methodIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")>  _
        Public Property sourceID() As String
            Get
                Return Me.sourceIDField
            End Get
            Set
                Me.sourceIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property accuracyStdDev() As Double
            Get
                Return Me.accuracyStdDevField
            End Get
            Set
                Me.accuracyStdDevField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property accuracyStdDevSpecified() As Boolean
            Get
                Return Me.accuracyStdDevFieldSpecified
            End Get
            Set
                Me.accuracyStdDevFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same String-for-nonNegativeInteger mapping as methodID and sourceID.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")>  _
        Public Property sampleID() As String
            Get
                Return Me.sampleIDField
            End Get
            Set
                Me.sampleIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' token attribute; Nothing leaves it out of the element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property methodCode() As String
            Get
                Return Me.methodCodeField
            End Get
            Set
                Me.methodCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property sourceCode() As String
            Get
                Return Me.sourceCodeField
            End Get
            Set
                Me.sourceCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property labSampleCode() As String
            Get
                Return Me.labSampleCodeField
            End Get
            Set
                Me.labSampleCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property offsetValue() As Double
            Get
                Return Me.offsetValueField
            End Get
            Set
                Me.offsetValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' offsetValue is written only when this is True, for example offsetValue = 2.0 with the
        ''' flag False writes no offsetValue attribute.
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
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")>  _
        Public Property offsetTypeID() As String
            Get
                Return Me.offsetTypeIDField
            End Get
            Set
                Me.offsetTypeIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property offsetTypeCode() As String
            Get
                Return Me.offsetTypeCodeField
            End Get
            Set
                Me.offsetTypeCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property codedVocabulary() As Boolean
            Get
                Return Me.codedVocabularyField
            End Get
            Set
                Me.codedVocabularyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Controls whether codedVocabulary is written, allowing False to be emitted only when
        ''' intended.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property codedVocabularySpecified() As Boolean
            Get
                Return Me.codedVocabularyFieldSpecified
            End Get
            Set
                Me.codedVocabularyFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property codedVocabularyTerm() As String
            Get
                Return Me.codedVocabularyTermField
            End Get
            Set
                Me.codedVocabularyTermField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property qualityControlLevelCode() As String
            Get
                Return Me.qualityControlLevelCodeField
            End Get
            Set
                Me.qualityControlLevelCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Qualified form writes the attribute with the namespace prefix, unlike dateTime and
        ''' dateTimeUTC; it appears only when metadataTimeSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified)>  _
        Public Property metadataTime() As Date
            Get
                Return Me.metadataTimeField
            End Get
            Set
                Me.metadataTimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property metadataTimeSpecified() As Boolean
            Get
                Return Me.metadataTimeFieldSpecified
            End Get
            Set
                Me.metadataTimeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also namespace-qualified, with normalizedString as its declared schema type; Nothing
        ''' omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, DataType:="normalizedString")>  _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set
                Me.oidField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlText makes this Decimal the element's text content. For example, Value = 3.25 yields
        ''' a value element whose text is 3.25, alongside its attributes. With no Specified flag it
        ''' is written even when never set, as 0. Decimal keeps the stored decimal digits exactly,
        ''' unlike the Double offsetValue and accuracyStdDev.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As Decimal
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
End Namespace
