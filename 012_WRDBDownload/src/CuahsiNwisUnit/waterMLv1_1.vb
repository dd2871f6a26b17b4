' Object model for waterML 1.0 XML, read and written by XmlSerializer. Each class matches one XML
' type. Each public property becomes a child element, an attribute (XmlAttribute) or the element's
' text (XmlText), and the property's name, not the field's, sets the XML name. Data runs from
' roots such as SiteInfoResponseType and seriesCatalogType down through nested objects: sites
' carry codes, a time zone and a location, and series carry variable, method, source and counts. A
' value-type member that may be absent has a Boolean ...Specified partner, which the serializer
' checks before writing and sets after reading. Polymorphic slots list their subclasses with
' XmlInclude so that xsi:type can select the concrete class.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace CuahsiNwisUnit

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class seriesCatalogType
    
    ''' <summary>
    ''' Because of XmlElement("note") on the property, each NoteType is written as its own repeated
    ''' "note" child with no wrapper element. Nothing and an empty array both write no note
    ''' elements.
    ''' </summary>
    Private noteField() As NoteType

    ''' <summary>
    ''' On reading, this stays Nothing rather than becoming an empty array when no "series" element
    ''' is present, so code that loops over series must check for Nothing first.
    ''' </summary>
    Private seriesField() As seriesCatalogTypeSeries
    
    ''' <summary>
    ''' Typed Object with no mapping attribute, so it is written as an "extension" element carrying
    ''' xsi:type for its runtime class. A custom class put here must be known to the serializer, or
    ''' serialization throws InvalidOperationException.
    ''' </summary>
    Private extensionField As Object
    
    ''' <summary>
    ''' Written as a menuGroupName attribute on the catalog element. A Nothing value omits the
    ''' attribute.
    ''' </summary>
    Private menuGroupNameField As String
    
    ''' <summary>
    ''' Mapped to an attribute whose schema type is anyURI. In code it stays a plain String, and the
    ''' setter does no URI parsing.
    ''' </summary>
    Private serviceWsdlField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            ' Returns the stored array itself, so changing an element through the result changes
            ' this catalog.
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("series")> _
    Public Property series() As seriesCatalogTypeSeries()
        Get
            Return Me.seriesField
        End Get
        Set(ByVal value As seriesCatalogTypeSeries())
            ' Replaces the whole array. Growing the list means building a new array and assigning
            ' it here.
            Me.seriesField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property extension() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property menuGroupName() As String
        Get
            Return Me.menuGroupNameField
        End Get
        Set(ByVal value As String)
            Me.menuGroupNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")> _
    Public Property serviceWsdl() As String
        Get
            Return Me.serviceWsdlField
        End Get
        Set(ByVal value As String)
            Me.serviceWsdlField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class seriesCatalogTypeSeries
    
    ''' <summary>
    ''' The enum's zero value is also its default, so this field alone cannot show whether the XML
    ''' had a dataType element.
    ''' </summary>
    Private dataTypeField As dataTypeEnum
    
    ''' <summary>
    ''' The serializer sets this to True when it reads a dataType element, and writes dataType only
    ''' while it is True.
    ''' </summary>
    Private dataTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Written as a nested "variable" element holding a VariableInfoType. Nothing omits the
    ''' element.
    ''' </summary>
    Private variableField As VariableInfoType
    
    ''' <summary>
    ''' Written as a "valueCount" element. A reference type needs no Specified flag, because Nothing
    ''' already means absent.
    ''' </summary>
    Private valueCountField As seriesCatalogTypeSeriesValueCount
    
    ''' <summary>
    ''' Written as a "variableTimeInterval" element of type TimePeriodType. It is omitted when
    ''' Nothing.
    ''' </summary>
    Private variableTimeIntervalField As TimePeriodType
    
    ''' <summary>
    ''' The serializer writes this only when valueTypeFieldSpecified is True. Read it only after
    ''' checking that flag.
    ''' </summary>
    Private valueTypeField As valueTypeEnum
    
    Private valueTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Pairs with generalCategoryFieldSpecified in the same way as dataType. A series read without
    ''' the element reports the enum's zero value and a False flag.
    ''' </summary>
    Private generalCategoryField As generalCategoryEnum
    
    Private generalCategoryFieldSpecified As Boolean
    
    ''' <summary>
    ''' Pairs with sampleMediumFieldSpecified. The series and its nested variable each hold their
    ''' own sampleMedium, and nothing here keeps the two in step.
    ''' </summary>
    Private sampleMediumField As SampleMediumEnum
    
    Private sampleMediumFieldSpecified As Boolean
    
    ''' <summary>
    ''' The property is named Method with a capital M and has no XmlElement attribute, so the XML
    ''' element is "Method". Renaming the property changes the element name.
    ''' </summary>
    Private methodField As MethodType
    
    ''' <summary>
    ''' As with Method, the element name comes straight from the property name, so it is "Source".
    ''' </summary>
    Private sourceField As SourceType
    
    ''' <summary>
    ''' Serialized as a "QualityControlLevel" element, capitalised to match the property name.
    ''' </summary>
    Private qualityControlLevelField As QualityControlLevelType
    
    ''' <summary>
    ''' Same handling as the catalog's extension: it becomes an "extension" element with xsi:type
    ''' for the stored object's class.
    ''' </summary>
    Private extensionField As Object
    
    '''<remarks/>
    Public Property dataType() As dataTypeEnum
        Get
            Return Me.dataTypeField
        End Get
        Set(ByVal value As dataTypeEnum)
            ' Setting dataType leaves dataTypeSpecified unchanged. For example, series.dataType =
            ' someValue with the flag still False writes no dataType element, so set both.
            Me.dataTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dataTypeSpecified() As Boolean
        Get
            Return Me.dataTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Set this to False to drop dataType from the output while keeping the in-memory
            ' value.
            Me.dataTypeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property variable() As VariableInfoType
        Get
            Return Me.variableField
        End Get
        Set(ByVal value As VariableInfoType)
            Me.variableField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property valueCount() As seriesCatalogTypeSeriesValueCount
        Get
            Return Me.valueCountField
        End Get
        Set(ByVal value As seriesCatalogTypeSeriesValueCount)
            Me.valueCountField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property variableTimeInterval() As TimePeriodType
        Get
            Return Me.variableTimeIntervalField
        End Get
        Set(ByVal value As TimePeriodType)
            Me.variableTimeIntervalField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property valueType() As valueTypeEnum
        Get
            Return Me.valueTypeField
        End Get
        Set(ByVal value As valueTypeEnum)
            ' Like dataType, valueType reaches the XML only if valueTypeSpecified is also set to
            ' True.
            Me.valueTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property valueTypeSpecified() As Boolean
        Get
            Return Me.valueTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.valueTypeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property generalCategory() As generalCategoryEnum
        Get
            Return Me.generalCategoryField
        End Get
        Set(ByVal value As generalCategoryEnum)
            Me.generalCategoryField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property generalCategorySpecified() As Boolean
        Get
            Return Me.generalCategoryFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.generalCategoryFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property sampleMedium() As SampleMediumEnum
        Get
            Return Me.sampleMediumField
        End Get
        Set(ByVal value As SampleMediumEnum)
            ' Assigning sampleMedium without sampleMediumSpecified = True leaves the element out
            ' of the output.
            Me.sampleMediumField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sampleMediumSpecified() As Boolean
        Get
            Return Me.sampleMediumFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleMediumFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Method() As MethodType
        Get
            Return Me.methodField
        End Get
        Set(ByVal value As MethodType)
            Me.methodField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Source() As SourceType
        Get
            Return Me.sourceField
        End Get
        Set(ByVal value As SourceType)
            Me.sourceField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property QualityControlLevel() As QualityControlLevelType
        Get
            Return Me.qualityControlLevelField
        End Get
        Set(ByVal value As QualityControlLevelType)
            Me.qualityControlLevelField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property extension() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class VariableInfoType
    
    ''' <summary>
    ''' Repeated "variableCode" elements with no wrapper, because of XmlElement on the array
    ''' property. Nothing on read means no code was present.
    ''' </summary>
    Private variableCodeField() As variableCode
    
    ''' <summary>
    ''' Plain string element "variableName". A Nothing value omits it.
    ''' </summary>
    Private variableNameField As String
    
    Private variableDescriptionField As String
    
    ''' <summary>
    ''' The variable-level valueType is stored apart from the series-level one in
    ''' seriesCatalogTypeSeries. It is written only when valueTypeFieldSpecified is True.
    ''' </summary>
    Private valueTypeField As valueTypeEnum
    
    ''' <summary>
    ''' The serializer's presence marker for valueType. It defaults to False, so a freshly built
    ''' VariableInfoType writes no valueType.
    ''' </summary>
    Private valueTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Same pattern as valueType. The getter returns the enum's zero value when the element was
    ''' missing.
    ''' </summary>
    Private dataTypeField As dataTypeEnum
    
    Private dataTypeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Paired with generalCategoryFieldSpecified. Check that flag before trusting the value read
    ''' from XML.
    ''' </summary>
    Private generalCategoryField As generalCategoryEnum
    
    Private generalCategoryFieldSpecified As Boolean
    
    ''' <summary>
    ''' Paired with sampleMediumFieldSpecified, which decides whether the element is written.
    ''' </summary>
    Private sampleMediumField As SampleMediumEnum
    
    Private sampleMediumFieldSpecified As Boolean
    
    ''' <summary>
    ''' Written as a "units" element. The property shares its type's name, which VB allows here.
    ''' </summary>
    Private unitsField As units
    
    ''' <summary>
    ''' Unlike note, this array uses XmlArrayItem, so it is written as one "options" wrapper element
    ''' holding "option" children. The type is bracketed because Option is a VB keyword.
    ''' </summary>
    Private optionsField() As [option]
    
    ''' <summary>
    ''' Repeated "note" children directly under the variable element, with no wrapper.
    ''' </summary>
    Private noteField() As NoteType
    
    ''' <summary>
    ''' Written as a "related" child element when set.
    ''' </summary>
    Private relatedField As VariableInfoTypeRelated
    
    Private extensionField As Object
    
    ''' <summary>
    ''' Text of the "NoDataValue" element, named with a capital N after the property. It is kept as
    ''' a String, so comparing it with numeric values means parsing it first.
    ''' </summary>
    Private noDataValueField As String
    
    ''' <summary>
    ''' Because the property has XmlElement(IsNullable:=True), Nothing is written as an empty
    ''' timeSupport element marked xsi:nil="true" instead of being left out.
    ''' </summary>
    Private timeSupportField As VariableInfoTypeTimeSupport
    
    ''' <summary>
    ''' Attribute "oid" with schema type normalizedString. It is stored as given.
    ''' </summary>
    Private oidField As String
    
    ''' <summary>
    ''' Date attribute written in xs:dateTime form. Until set or read, it holds Date.MinValue, which
    ''' is why the Specified flag below exists.
    ''' </summary>
    Private metadataDateTimeField As Date
    
    ''' <summary>
    ''' True only when a metadataDateTime attribute was read or the caller opted in. Only then is
    ''' the attribute written.
    ''' </summary>
    Private metadataDateTimeFieldSpecified As Boolean
    
    ''' <summary>
    ''' "network" attribute on the variable element. A Nothing value omits it.
    ''' </summary>
    Private networkField As String
    
    ''' <summary>
    ''' "vocabulary" attribute. Nothing omits it.
    ''' </summary>
    Private vocabularyField As String
    
    ''' <summary>
    ''' Backs the property [default], bracketed because Default is a VB keyword, while the XML
    ''' attribute is still named "default".
    ''' </summary>
    Private defaultField As Boolean
    
    ''' <summary>
    ''' Without this flag set, a False default and an absent default attribute look the same, so
    ''' both write nothing.
    ''' </summary>
    Private defaultFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("variableCode")> _
    Public Property variableCode() As variableCode()
        Get
            ' Hands back the live array. Replacing an entry changes this variable's codes
            ' directly.
            Return Me.variableCodeField
        End Get
        Set(ByVal value As variableCode())
            Me.variableCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property variableName() As String
        Get
            Return Me.variableNameField
        End Get
        Set(ByVal value As String)
            ' An empty string is still written as an empty element. Only Nothing removes
            ' variableName.
            Me.variableNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property variableDescription() As String
        Get
            Return Me.variableDescriptionField
        End Get
        Set(ByVal value As String)
            Me.variableDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property valueType() As valueTypeEnum
        Get
            Return Me.valueTypeField
        End Get
        Set(ByVal value As valueTypeEnum)
            Me.valueTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property valueTypeSpecified() As Boolean
        Get
            Return Me.valueTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.valueTypeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property dataType() As dataTypeEnum
        Get
            Return Me.dataTypeField
        End Get
        Set(ByVal value As dataTypeEnum)
            Me.dataTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dataTypeSpecified() As Boolean
        Get
            Return Me.dataTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dataTypeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property generalCategory() As generalCategoryEnum
        Get
            Return Me.generalCategoryField
        End Get
        Set(ByVal value As generalCategoryEnum)
            Me.generalCategoryField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property generalCategorySpecified() As Boolean
        Get
            Return Me.generalCategoryFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.generalCategoryFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property sampleMedium() As SampleMediumEnum
        Get
            Return Me.sampleMediumField
        End Get
        Set(ByVal value As SampleMediumEnum)
            Me.sampleMediumField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sampleMediumSpecified() As Boolean
        Get
            Return Me.sampleMediumFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleMediumFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property units() As units
        Get
            Return Me.unitsField
        End Get
        Set(ByVal value As units)
            Me.unitsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("option", IsNullable:=False)> _
    Public Property options() As [option]()
        Get
            Return Me.optionsField
        End Get
        Set(ByVal value As [option]())
            ' Assigning an array containing Nothing entries clashes with IsNullable:=False on the
            ' item attribute, because option children cannot be written as nil.
            Me.optionsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property related() As VariableInfoTypeRelated
        Get
            Return Me.relatedField
        End Get
        Set(ByVal value As VariableInfoTypeRelated)
            Me.relatedField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property extension() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property NoDataValue() As String
        Get
            Return Me.noDataValueField
        End Get
        Set(ByVal value As String)
            ' The serializer writes whatever string is set here, unchanged.
            Me.noDataValueField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property timeSupport() As VariableInfoTypeTimeSupport
        Get
            ' Returns Nothing both when the element was absent and when it was read as xsi:nil.
            Return Me.timeSupportField
        End Get
        Set(ByVal value As VariableInfoTypeTimeSupport)
            Me.timeSupportField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property oid() As String
        Get
            Return Me.oidField
        End Get
        Set(ByVal value As String)
            Me.oidField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property metadataDateTime() As Date
        Get
            Return Me.metadataDateTimeField
        End Get
        Set(ByVal value As Date)
            ' Set metadataDateTimeSpecified = True as well, or the attribute is not written.
            Me.metadataDateTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property metadataDateTimeSpecified() As Boolean
        Get
            Return Me.metadataDateTimeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.metadataDateTimeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property network() As String
        Get
            Return Me.networkField
        End Get
        Set(ByVal value As String)
            Me.networkField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property vocabulary() As String
        Get
            Return Me.vocabularyField
        End Get
        Set(ByVal value As String)
            Me.vocabularyField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property [default]() As Boolean
        Get
            Return Me.defaultField
        End Get
        Set(ByVal value As Boolean)
            ' Assigning False here still writes default="false" when defaultSpecified is True. The
            ' flag, not the value, controls presence.
            Me.defaultField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property defaultSpecified() As Boolean
        Get
            Return Me.defaultFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.defaultFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class SampleType

    ''' <summary>
    ''' Element "labSampleCode". A Nothing value leaves it out.
    ''' </summary>
    Private labSampleCodeField As String

    ''' <summary>
    ''' Backs SampleType1. The XmlElement("SampleType") on that property sets the XML name to
    ''' SampleType, so the "1" never appears in documents.
    ''' </summary>
    Private sampleType1Field As sampleTypeEnum

    ''' <summary>
    ''' Written as a "LabMethod" element, capitalised after its property.
    ''' </summary>
    Private labMethodField As LabMethodType

    ''' <summary>
    ''' Integer attribute "sampleID". It reads 0 when the attribute is missing, so check
    ''' sampleIDFieldSpecified to tell that apart from a real id of 0.
    ''' </summary>
    Private sampleIDField As Integer

    ''' <summary>
    ''' Controls whether sampleID is written, and records whether it was present on read.
    ''' </summary>
    Private sampleIDFieldSpecified As Boolean

    '''<remarks/>
    Public Property labSampleCode() As String
        Get
            Return Me.labSampleCodeField
        End Get
        Set(ByVal value As String)
            Me.labSampleCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("SampleType")> _
    Public Property SampleType1() As sampleTypeEnum
        Get
            ' Code calls this SampleType1, but the value round-trips through the XML element
            ' SampleType.
            Return Me.sampleType1Field
        End Get
        Set(ByVal value As sampleTypeEnum)
            Me.sampleType1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property LabMethod() As LabMethodType
        Get
            Return Me.labMethodField
        End Get
        Set(ByVal value As LabMethodType)
            Me.labMethodField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property sampleID() As Integer
        Get
            Return Me.sampleIDField
        End Get
        Set(ByVal value As Integer)
            ' Setting sampleID alone is not enough to write it. sampleIDSpecified must also be
            ' True.
            Me.sampleIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sampleIDSpecified() As Boolean
        Get
            Return Me.sampleIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleIDFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class SiteInfoType
    Inherits SourceInfoType

    ''' <summary>
    ''' Element "siteName". SiteInfoType inherits from SourceInfoType, which adds no members, so
    ''' this is the first field written.
    ''' </summary>
    Private siteNameField As String

    ''' <summary>
    ''' Repeated "siteCode" elements, each holding one code as text plus its attributes. A site may
    ''' carry several codes.
    ''' </summary>
    Private siteCodeField() As SiteInfoTypeSiteCode

    ''' <summary>
    ''' Written as a "timeZoneInfo" element. The property has the same name as its type.
    ''' </summary>
    Private timeZoneInfoField As timeZoneInfo

    ''' <summary>
    ''' Nested geoLocation element holding a geographic location and optional local XY points.
    ''' </summary>
    Private geoLocationField As SiteInfoTypeGeoLocation

    ''' <summary>
    ''' Elevation as a Double element "elevation_m". It reads 0 when the element is absent.
    ''' </summary>
    Private elevation_mField As Double

    ''' <summary>
    ''' Example: elevation_m = 12.5 with this still False writes no elevation_m element. A site read
    ''' without one keeps 0 and False.
    ''' </summary>
    Private elevation_mFieldSpecified As Boolean

    ''' <summary>
    ''' "verticalDatum" element. Nothing omits it.
    ''' </summary>
    Private verticalDatumField As String

    Private noteField() As NoteType

    Private extensionField As Object

    ''' <summary>
    ''' Repeated "altname" string elements, one per alternate name, with no wrapper.
    ''' </summary>
    Private altnameField() As String

    ''' <summary>
    ''' "oid" attribute on the site element, with schema type normalizedString.
    ''' </summary>
    Private oidField As String

    ''' <summary>
    ''' Site metadata timestamp attribute. It stays Date.MinValue unless it is read or set.
    ''' </summary>
    Private metadataDateTimeField As Date

    ''' <summary>
    ''' Gates writing of metadataDateTime, as in VariableInfoType.
    ''' </summary>
    Private metadataDateTimeFieldSpecified As Boolean

    '''<remarks/>
    Public Property siteName() As String
        Get
            Return Me.siteNameField
        End Get
        Set(ByVal value As String)
            Me.siteNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("siteCode")> _
    Public Property siteCode() As SiteInfoTypeSiteCode()
        Get
            Return Me.siteCodeField
        End Get
        Set(ByVal value As SiteInfoTypeSiteCode())
            ' Replacing the array replaces every code at once. No check is made for duplicate
            ' networks or ids.
            Me.siteCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property timeZoneInfo() As timeZoneInfo
        Get
            Return Me.timeZoneInfoField
        End Get
        Set(ByVal value As timeZoneInfo)
            Me.timeZoneInfoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property geoLocation() As SiteInfoTypeGeoLocation
        Get
            Return Me.geoLocationField
        End Get
        Set(ByVal value As SiteInfoTypeGeoLocation)
            Me.geoLocationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property elevation_m() As Double
        Get
            Return Me.elevation_mField
        End Get
        Set(ByVal value As Double)
            ' Remember to set elevation_mSpecified too, or the new elevation is dropped on
            ' serialization.
            Me.elevation_mField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property elevation_mSpecified() As Boolean
        Get
            Return Me.elevation_mFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.elevation_mFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property verticalDatum() As String
        Get
            Return Me.verticalDatumField
        End Get
        Set(ByVal value As String)
            Me.verticalDatumField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property

    '''<remarks/>
    Public Property extension() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("altname")> _
    Public Property altname() As String()
        Get
            Return Me.altnameField
        End Get
        Set(ByVal value As String())
            Me.altnameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property oid() As String
        Get
            Return Me.oidField
        End Get
        Set(ByVal value As String)
            Me.oidField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property metadataDateTime() As Date
        Get
            Return Me.metadataDateTimeField
        End Get
        Set(ByVal value As Date)
            Me.metadataDateTimeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property metadataDateTimeSpecified() As Boolean
        Get
            Return Me.metadataDateTimeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.metadataDateTimeFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class SiteInfoTypeSiteCode
    
    ''' <summary>
    ''' Boolean attribute "defaultId". It cannot show absence by itself, so it is paired with the
    ''' flag below.
    ''' </summary>
    Private defaultIdField As Boolean
    
    ''' <summary>
    ''' Must be True for defaultId to be written, including when its value is False.
    ''' </summary>
    Private defaultIdFieldSpecified As Boolean
    
    ''' <summary>
    ''' Attribute "network" on siteCode. Nothing omits it.
    ''' </summary>
    Private networkField As String
    
    ''' <summary>
    ''' siteID attribute, separate from the code held in Value.
    ''' </summary>
    Private siteIDField As String
    
    ''' <summary>
    ''' agencyCode attribute. Nothing omits it.
    ''' </summary>
    Private agencyCodeField As String
    
    ''' <summary>
    ''' agencyName attribute. Nothing omits it.
    ''' </summary>
    Private agencyNameField As String
    
    ''' <summary>
    ''' Backs Value, which is mapped with XmlText, so the code is the element's inner text:
    ''' &lt;siteCode network="..."&gt;text&lt;/siteCode&gt;.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property defaultId() As Boolean
        Get
            Return Me.defaultIdField
        End Get
        Set(ByVal value As Boolean)
            Me.defaultIdField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property defaultIdSpecified() As Boolean
        Get
            Return Me.defaultIdFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.defaultIdFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property network() As String
        Get
            Return Me.networkField
        End Get
        Set(ByVal value As String)
            Me.networkField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property siteID() As String
        Get
            Return Me.siteIDField
        End Get
        Set(ByVal value As String)
            Me.siteIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property agencyCode() As String
        Get
            Return Me.agencyCodeField
        End Get
        Set(ByVal value As String)
            Me.agencyCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property agencyName() As String
        Get
            Return Me.agencyNameField
        End Get
        Set(ByVal value As String)
            Me.agencyNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            ' Because of XmlText, assigning Nothing writes an empty siteCode element, not a
            ' missing one.
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class SiteInfoTypeGeoLocation
    
    ''' <summary>
    ''' Declared as GeogLocationType, but because of the XmlInclude on that class, a LatLonPointType
    ''' or LatLonBoxType can be stored here. xsi:type records which one.
    ''' </summary>
    Private geogLocationField As GeogLocationType
    
    ''' <summary>
    ''' Zero or more localSiteXY elements, repeated directly under geoLocation.
    ''' </summary>
    Private localSiteXYField() As SiteInfoTypeGeoLocationLocalSiteXY
    
    '''<remarks/>
    Public Property geogLocation() As GeogLocationType
        Get
            ' Test the returned object's runtime type, for example with TypeOf ... Is
            ' LatLonPointType, to reach coordinates. The base type holds only srs.
            Return Me.geogLocationField
        End Get
        Set(ByVal value As GeogLocationType)
            Me.geogLocationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("localSiteXY")> _
    Public Property localSiteXY() As SiteInfoTypeGeoLocationLocalSiteXY()
        Get
            Return Me.localSiteXYField
        End Get
        Set(ByVal value As SiteInfoTypeGeoLocationLocalSiteXY())
            Me.localSiteXYField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonPointType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonBoxType)),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class GeogLocationType
    
    ''' <summary>
    ''' The field initializer must match DefaultValue on the property. The serializer omits srs when
    ''' it equals "EPSG:4326", and an object read without the attribute keeps this initial value, so
    ''' the round trip preserves it.
    ''' </summary>
    Private srsField As String = "EPSG:4326"
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(), _
     System.ComponentModel.DefaultValue("EPSG:4326")> _
    Public Property srs() As String
        Get
            Return Me.srsField
        End Get
        Set(ByVal value As String)
            ' Setting any other value, such as a different EPSG code, makes the serializer write
            ' the srs attribute.
            Me.srsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class LatLonBoxType
    Inherits GeogLocationType
    
    ''' <summary>
    ''' Southern edge of the box, written as a "south" element. There is no Specified flag, so it is
    ''' always written, even when 0.
    ''' </summary>
    Private southField As Double
    
    ''' <summary>
    ''' Western edge, element "west". It is always written.
    ''' </summary>
    Private westField As Double
    
    ''' <summary>
    ''' Northern edge, element "north". Nothing here checks that it is not south of the south value.
    ''' </summary>
    Private northField As Double
    
    ''' <summary>
    ''' Eastern edge, element "east". It is always written.
    ''' </summary>
    Private eastField As Double
    
    '''<remarks/>
    Public Property south() As Double
        Get
            Return Me.southField
        End Get
        Set(ByVal value As Double)
            Me.southField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property west() As Double
        Get
            Return Me.westField
        End Get
        Set(ByVal value As Double)
            Me.westField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property north() As Double
        Get
            Return Me.northField
        End Get
        Set(ByVal value As Double)
            Me.northField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property east() As Double
        Get
            Return Me.eastField
        End Get
        Set(ByVal value As Double)
            Me.eastField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/")>  _
Public Class LatLonPointType
    Inherits GeogLocationType
    
    ''' <summary>
    ''' Element "latitude", always written. The inherited srs attribute describes which reference
    ''' system these numbers belong to.
    ''' </summary>
    Private latitudeField As Double
    
    ''' <summary>
    ''' Element "longitude", always written alongside latitude.
    ''' </summary>
    Private longitudeField As Double
    
    '''<remarks/>
    Public Property latitude() As Double
        Get
            Return Me.latitudeField
        End Get
        Set(ByVal value As Double)
            Me.latitudeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property longitude() As Double
        Get
            Return Me.longitudeField
        End Get
        Set(ByVal value As Double)
            Me.longitudeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class SiteInfoTypeGeoLocationLocalSiteXY
    
    ''' <summary>
    ''' Local X coordinate, element "X". It is always written.
    ''' </summary>
    Private xField As Double
    
    ''' <summary>
    ''' Local Y coordinate, element "Y". It is always written.
    ''' </summary>
    Private yField As Double
    
    ''' <summary>
    ''' Optional Z value. Unlike X and Y, it has a Specified partner.
    ''' </summary>
    Private zField As Double
    
    ''' <summary>
    ''' When False, no Z element is written, and a point read without Z reports 0 here.
    ''' </summary>
    Private zFieldSpecified As Boolean
    
    ''' <summary>
    ''' Notes attached to this local point, as repeated "note" children.
    ''' </summary>
    Private noteField() As NoteType
    
    ''' <summary>
    ''' "projectionInformation" attribute naming the local coordinate system. It is stored as a free
    ''' string.
    ''' </summary>
    Private projectionInformationField As String
    
    '''<remarks/>
    Public Property X() As Double
        Get
            Return Me.xField
        End Get
        Set(ByVal value As Double)
            Me.xField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Y() As Double
        Get
            Return Me.yField
        End Get
        Set(ByVal value As Double)
            Me.yField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Z() As Double
        Get
            Return Me.zField
        End Get
        Set(ByVal value As Double)
            ' Set ZSpecified = True as well, or Z is not written.
            Me.zField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ZSpecified() As Boolean
        Get
            Return Me.zFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.zFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property projectionInformation() As String
        Get
            Return Me.projectionInformationField
        End Get
        Set(ByVal value As String)
            Me.projectionInformationField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class NoteType
    
    ''' <summary>
    ''' Attribute "type" on note. All four attribute fields are omitted when Nothing.
    ''' </summary>
    Private typeField As String
    
    ''' <summary>
    ''' Attribute "href". It is a plain String, not validated.
    ''' </summary>
    Private hrefField As String
    
    ''' <summary>
    ''' Attribute "title".
    ''' </summary>
    Private titleField As String
    
    ''' <summary>
    ''' Attribute "show".
    ''' </summary>
    Private showField As String
    
    ''' <summary>
    ''' Backs Value, mapped with XmlText, so the note's body is the element's inner text.
    ''' </summary>
    Private valueField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property type() As String
        Get
            Return Me.typeField
        End Get
        Set(ByVal value As String)
            Me.typeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property href() As String
        Get
            Return Me.hrefField
        End Get
        Set(ByVal value As String)
            Me.hrefField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property title() As String
        Get
            Return Me.titleField
        End Get
        Set(ByVal value As String)
            Me.titleField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property show() As String
        Get
            Return Me.showField
        End Get
        Set(ByVal value As String)
            Me.showField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SiteInfoType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(DataSetInfoType)),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class SourceInfoType
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class DataSetInfoType
    Inherits SourceInfoType
    
    ''' <summary>
    ''' DataSetInfoType is the other concrete SourceInfoType listed by XmlInclude, used where a data
    ''' set rather than a site is described.
    ''' </summary>
    Private dataSetIdentifierField As String
    
    ''' <summary>
    ''' Same timeZoneInfo structure that SiteInfoType uses.
    ''' </summary>
    Private timeZoneInfoField As timeZoneInfo
    
    ''' <summary>
    ''' "dataSetDescription" element.
    ''' </summary>
    Private dataSetDescriptionField As String
    
    ''' <summary>
    ''' Repeated "note" elements under the data set.
    ''' </summary>
    Private noteField() As NoteType
    
    ''' <summary>
    ''' Declared as the base location type, so a box or a point can be assigned, and xsi:type
    ''' distinguishes them.
    ''' </summary>
    Private dataSetLocationField As GeogLocationType
    
    ''' <summary>
    ''' Open "extension" element, handled as in the other classes.
    ''' </summary>
    Private extensionField As Object
    
    '''<remarks/>
    Public Property dataSetIdentifier() As String
        Get
            Return Me.dataSetIdentifierField
        End Get
        Set(ByVal value As String)
            Me.dataSetIdentifierField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property timeZoneInfo() As timeZoneInfo
        Get
            Return Me.timeZoneInfoField
        End Get
        Set(ByVal value As timeZoneInfo)
            Me.timeZoneInfoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property dataSetDescription() As String
        Get
            Return Me.dataSetDescriptionField
        End Get
        Set(ByVal value As String)
            Me.dataSetDescriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("note")> _
    Public Property note() As NoteType()
        Get
            Return Me.noteField
        End Get
        Set(ByVal value As NoteType())
            Me.noteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property dataSetLocation() As GeogLocationType
        Get
            Return Me.dataSetLocationField
        End Get
        Set(ByVal value As GeogLocationType)
            Me.dataSetLocationField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property extension() As Object
        Get
            Return Me.extensionField
        End Get
        Set(ByVal value As Object)
            Me.extensionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class timeZoneInfo
    
    ''' <summary>
    ''' The standard offset, written as a defaultTimeZone child element with its two attributes.
    ''' </summary>
    Private defaultTimeZoneField As timeZoneInfoDefaultTimeZone
    
    ''' <summary>
    ''' Daylight-saving offset. It is a separate object, and nothing links it to
    ''' siteUsesDaylightSavingsTime.
    ''' </summary>
    Private daylightSavingsTimeZoneField As timeZoneInfoDaylightSavingsTimeZone
    
    ''' <summary>
    ''' Its initializer and the DefaultValueAttribute(False) on the property agree, so False is left
    ''' out on write and an absent attribute reads back as False.
    ''' </summary>
    Private siteUsesDaylightSavingsTimeField As Boolean = False
    
    '''<remarks/>
    Public Property defaultTimeZone() As timeZoneInfoDefaultTimeZone
        Get
            Return Me.defaultTimeZoneField
        End Get
        Set(ByVal value As timeZoneInfoDefaultTimeZone)
            Me.defaultTimeZoneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property daylightSavingsTimeZone() As timeZoneInfoDaylightSavingsTimeZone
        Get
            Return Me.daylightSavingsTimeZoneField
        End Get
        Set(ByVal value As timeZoneInfoDaylightSavingsTimeZone)
            Me.daylightSavingsTimeZoneField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(), _
     System.ComponentModel.DefaultValueAttribute(False)> _
    Public Property siteUsesDaylightSavingsTime() As Boolean
        Get
            Return Me.siteUsesDaylightSavingsTimeField
        End Get
        Set(ByVal value As Boolean)
            ' Only a True value produces the attribute in output.
            Me.siteUsesDaylightSavingsTimeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class timeZoneInfoDefaultTimeZone
    
    ''' <summary>
    ''' Attribute "ZoneAbbreviation", capitalised after its property and typed normalizedString in
    ''' the mapping.
    ''' </summary>
    Private zoneAbbreviationField As String
    
    ''' <summary>
    ''' Attribute "ZoneOffset", kept as raw text. Nothing here parses it into a TimeSpan.
    ''' </summary>
    Private zoneOffsetField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property ZoneAbbreviation() As String
        Get
            Return Me.zoneAbbreviationField
        End Get
        Set(ByVal value As String)
            Me.zoneAbbreviationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ZoneOffset() As String
        Get
            Return Me.zoneOffsetField
        End Get
        Set(ByVal value As String)
            Me.zoneOffsetField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class timeZoneInfoDaylightSavingsTimeZone
    
    ''' <summary>
    ''' Same shape as the default zone, but a separate class because it maps a different anonymous
    ''' XML type.
    ''' </summary>
    Private zoneAbbreviationField As String
    
    ''' <summary>
    ''' Daylight-saving offset as unparsed text in the ZoneOffset attribute.
    ''' </summary>
    Private zoneOffsetField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
    Public Property ZoneAbbreviation() As String
        Get
            Return Me.zoneAbbreviationField
        End Get
        Set(ByVal value As String)
            Me.zoneAbbreviationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ZoneOffset() As String
        Get
            Return Me.zoneOffsetField
        End Get
        Set(ByVal value As String)
            Me.zoneOffsetField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class LabMethodType

    ''' <summary>
    ''' Element "labName". All five string fields are omitted when Nothing.
    ''' </summary>
    Private labNameField As String

    ''' <summary>
    ''' Element "labOrganization".
    ''' </summary>
    Private labOrganizationField As String

    ''' <summary>
    ''' Backs LabMethodName, whose capital L makes the element "LabMethodName".
    ''' </summary>
    Private labMethodNameField As String

    ''' <summary>
    ''' Element "labMethodDescription".
    ''' </summary>
    Private labMethodDescriptionField As String

    ''' <summary>
    ''' Element "labMethodLink", kept as a plain string.
    ''' </summary>
    Private labMethodLinkField As String

    ''' <summary>
    ''' Integer attribute "labMethodID". It reads 0 when missing.
    ''' </summary>
    Private labMethodIDField As Integer

    ''' <summary>
    ''' Tells a real id of 0 apart from an absent attribute, and must be True for the id to be
    ''' written.
    ''' </summary>
    Private labMethodIDFieldSpecified As Boolean

    '''<remarks/>
    Public Property labName() As String
        Get
            Return Me.labNameField
        End Get
        Set(ByVal value As String)
            Me.labNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property labOrganization() As String
        Get
            Return Me.labOrganizationField
        End Get
        Set(ByVal value As String)
            Me.labOrganizationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LabMethodName() As String
        Get
            Return Me.labMethodNameField
        End Get
        Set(ByVal value As String)
            Me.labMethodNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property labMethodDescription() As String
        Get
            Return Me.labMethodDescriptionField
        End Get
        Set(ByVal value As String)
            Me.labMethodDescriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property labMethodLink() As String
        Get
            Return Me.labMethodLinkField
        End Get
        Set(ByVal value As String)
            Me.labMethodLinkField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property labMethodID() As Integer
        Get
            Return Me.labMethodIDField
        End Get
        Set(ByVal value As Integer)
            Me.labMethodIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property labMethodIDSpecified() As Boolean
        Get
            Return Me.labMethodIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.labMethodIDFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.0/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class SiteInfoResponseType
    
    ''' <summary>
    ''' Written as the "queryInfo" element ahead of the site list.
    ''' </summary>
    Private queryInfoField As QueryInfoType
    
    ''' <summary>
    ''' Repeated "site" elements directly under the response. It is Nothing after reading a response
    ''' that contains no sites.
    ''' </summary>
    Private siteField() As site

    '''<remarks/>
    Public Property queryInfo() As QueryInfoType
        Get
            Return Me.queryInfoField
        End Get
        Set(ByVal value As QueryInfoType)
            Me.queryInfoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("site")> _
    Public Property site() As site()
        Get
            Return Me.siteField
        End Get
        Set(ByVal value As site())
            ' Assigning a new array replaces every site. Nothing and an empty array both serialize
            ' to no site elements.
            Me.siteField = value
        End Set
    End Property
End Class

End Namespace
