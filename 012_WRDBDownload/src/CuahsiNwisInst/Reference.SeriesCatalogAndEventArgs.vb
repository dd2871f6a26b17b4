' Holds data classes that XmlSerializer maps to and from elements and attributes in the XML
' namespace named on each type, plus event argument classes that report how asynchronous web
' service calls finished. A series catalog holds notes and series entries, and a series entry ties
' together a variable, a value count, a time period, a method, a source and a quality control
' level. Several optional numbers, booleans and enumerations pair their value with an ignored
' Boolean Specified property, which the serializer checks when writing and sets when reading so
' that an absent item can be told apart from a zero or False. The event argument classes all store
' the results array they are given and return its first entry as a typed Result, but only after
' checking for failure or cancellation. Option Strict Off lets conversions in this file, such as
' the Result casts, narrow implicitly.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CuahsiNwisInst
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class OffsetType
        
        ''' <summary>
        ''' A Single with no Specified flag, so the serializer always writes it: 0 when never set,
        ''' and a document without this element also reads back as 0.
        ''' </summary>
        Private offsetValueField As Single
        
        ''' <summary>
        ''' A Nothing description is left out of the XML entirely rather than written as an empty
        ''' element.
        ''' </summary>
        Private offsetDescriptionField As String
        
        ''' <summary>
        ''' The property below has the same name as its type, which Visual Basic resolves from
        ''' context; while this field is Nothing the element is not written.
        ''' </summary>
        Private unitsField As units
        
        ''' <summary>
        ''' Starts True so that a document lacking this element reads back as vertical. It must stay
        ''' in step with the DefaultValue(true) on the property, because the serializer skips
        ''' writing a value equal to that default and relies on the reader to restore it from this
        ''' initializer.
        ''' </summary>
        Private offsetIsVerticalField As Boolean = true
        
        ''' <summary>
        ''' Degrees are stored as given with no range check, so any Integer is accepted and written.
        ''' </summary>
        Private offsetHorizDirectionDegreesField As Integer
        
        ''' <summary>
        ''' Companion flag for offsetHorizDirectionDegrees: the serializer writes the degrees only
        ''' when this is True and sets it to True when it reads them. A stored 0 with this flag
        ''' False therefore means the value was absent.
        ''' </summary>
        Private offsetHorizDirectionDegreesFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written as an XML attribute on the offset element rather than as a child element, and
        ''' only while offsetTypeIDSpecified is True.
        ''' </summary>
        Private offsetTypeIDField As Integer
        
        ''' <summary>
        ''' Set to True by the reader when the offsetTypeID attribute is present in the input.
        ''' </summary>
        Private offsetTypeIDFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property offsetValue() As Single
            Get
                Return Me.offsetValueField
            End Get
            Set
                Me.offsetValueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property offsetDescription() As String
            Get
                Return Me.offsetDescriptionField
            End Get
            Set
                Me.offsetDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property units() As units
            Get
                Return Me.unitsField
            End Get
            Set
                Me.unitsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property offsetIsVertical() As Boolean
            Get
                Return Me.offsetIsVerticalField
            End Get
            Set
                ' Assigning False makes the serializer emit the element, since only values that
                ' differ from the DefaultValue of True are written.
                Me.offsetIsVerticalField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property offsetHorizDirectionDegrees() As Integer
            Get
                Return Me.offsetHorizDirectionDegreesField
            End Get
            Set
                ' Assigning a value here does not set offsetHorizDirectionDegreesSpecified; both
                ' must be set for the degrees to reach the XML.
                Me.offsetHorizDirectionDegreesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property offsetHorizDirectionDegreesSpecified() As Boolean
            Get
                Return Me.offsetHorizDirectionDegreesFieldSpecified
            End Get
            Set
                ' Left False, this drops a degrees value a caller set, so code that fills in the
                ' direction has to set this flag too.
                Me.offsetHorizDirectionDegreesFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property offsetTypeID() As Integer
            Get
                Return Me.offsetTypeIDField
            End Get
            Set
                ' As with the degrees, writing an ID also requires offsetTypeIDSpecified to be set
                ' to True.
                Me.offsetTypeIDField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class VariablesResponseType
        
        ''' <summary>
        ''' Query details returned together with the variables; left out of the XML when Nothing.
        ''' </summary>
        Private queryInfoField As QueryInfoType
        
        ''' <summary>
        ''' Because of the XmlArrayItem on the property, this array is serialized as a wrapping
        ''' variables element that contains one variable child per entry.
        ''' </summary>
        Private variablesField() As VariableInfoType
        
        '''<remarks/>
        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set
                Me.queryInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("variable", IsNullable:=false)>  _
        Public Property variables() As VariableInfoType()
            Get
                ' Returns the stored array reference itself, so changes a caller makes to its
                ' elements show up in this object.
                Return Me.variablesField
            End Get
            Set
                Me.variablesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QualifiersType
        
        ''' <summary>
        ''' Holds a single qualifier reference rather than an array of them.
        ''' </summary>
        Private qualifierField As QualifiersTypeQualifier
        
        '''<remarks/>
        Public Property qualifier() As QualifiersTypeQualifier
            Get
                Return Me.qualifierField
            End Get
            Set
                Me.qualifierField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QualifiersTypeQualifier
        
        ''' <summary>
        ''' Bound to a child element that the schema declares as a token; the value is kept as a
        ''' plain String.
        ''' </summary>
        Private qualifierCodeField As String
        
        ''' <summary>
        ''' Written as an attribute only while qualifierIDSpecified is True; a missing attribute
        ''' leaves 0 here with the flag False.
        ''' </summary>
        Private qualifierIDField As Integer
        
        ''' <summary>
        ''' Set by the reader when the qualifierID attribute is present, and checked by the writer
        ''' before it emits one.
        ''' </summary>
        Private qualifierIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written as an attribute only when not Nothing, and it has no Specified flag.
        ''' </summary>
        Private networkField As String
        
        ''' <summary>
        ''' Like network, an optional string attribute that is omitted while Nothing.
        ''' </summary>
        Private vocabularyField As String
        
        ''' <summary>
        ''' Backs the default attribute. The property is written as [default] in brackets because
        ''' Default is a Visual Basic keyword, but the XML attribute name is still default.
        ''' </summary>
        Private defaultField As Boolean
        
        ''' <summary>
        ''' Because a False default and a missing attribute look the same in defaultField, this flag
        ''' records whether the attribute was actually present.
        ''' </summary>
        Private defaultFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property qualifierCode() As String
            Get
                Return Me.qualifierCodeField
            End Get
            Set
                Me.qualifierCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qualifierID() As Integer
            Get
                Return Me.qualifierIDField
            End Get
            Set
                Me.qualifierIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qualifierIDSpecified() As Boolean
            Get
                Return Me.qualifierIDFieldSpecified
            End Get
            Set
                Me.qualifierIDFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set
                Me.vocabularyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property [default]() As Boolean
            Get
                ' Read defaultSpecified before trusting this value, since False is also what an
                ' absent attribute gives.
                Return Me.defaultField
            End Get
            Set
                Me.defaultField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set
                Me.defaultFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class QualityControlLevelType
        
        ''' <summary>
        ''' Numeric level identifier carried as an attribute on the same element whose text body is
        ''' Value; written only while qualityControlLevelIDSpecified is True.
        ''' </summary>
        Private qualityControlLevelIDField As Integer
        
        Private qualityControlLevelIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' Bound through XmlTextAttribute, so this string becomes the element's text content rather
        ''' than a child element.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qualityControlLevelID() As Integer
            Get
                Return Me.qualityControlLevelIDField
            End Get
            Set
                Me.qualityControlLevelIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qualityControlLevelIDSpecified() As Boolean
            Get
                Return Me.qualityControlLevelIDFieldSpecified
            End Get
            Set
                Me.qualityControlLevelIDFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside this Set the implicit parameter value takes precedence over the property
                ' of the same name, so the assignment stores the incoming text and does not call
                ' the property recursively.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class seriesCatalogType
        
        ''' <summary>
        ''' Notes are written as repeated note elements directly under the catalog with no wrapping
        ''' element, because the array property uses XmlElement rather than XmlArrayItem.
        ''' </summary>
        Private noteField() As NoteType
        
        ''' <summary>
        ''' Series entries are likewise written as repeated series elements, and a Nothing or empty
        ''' array produces none of them.
        ''' </summary>
        Private seriesField() As seriesCatalogTypeSeries
        
        ''' <summary>
        ''' Typed as Object, so an assigned value is written with an xsi:type marker, and a value
        ''' whose type the serializer does not know makes writing fail. On reading, content it
        ''' cannot map to a known type comes back as XML node objects rather than as a class
        ''' instance.
        ''' </summary>
        Private extensionField As Object
        
        ''' <summary>
        ''' Optional string attribute on the catalog element, omitted while Nothing.
        ''' </summary>
        Private menuGroupNameField As String
        
        ''' <summary>
        ''' The schema declares this attribute as anyURI, but in .NET it is kept as a plain String.
        ''' </summary>
        Private serviceWsdlField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("note")>  _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("series")>  _
        Public Property series() As seriesCatalogTypeSeries()
            Get
                Return Me.seriesField
            End Get
            Set
                Me.seriesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property menuGroupName() As String
            Get
                Return Me.menuGroupNameField
            End Get
            Set
                Me.menuGroupNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")>  _
        Public Property serviceWsdl() As String
            Get
                Return Me.serviceWsdlField
            End Get
            Set
                Me.serviceWsdlField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class seriesCatalogTypeSeries
        
        ''' <summary>
        ''' Starts at the enumeration's zero value and is written only while dataTypeSpecified is
        ''' True.
        ''' </summary>
        Private dataTypeField As dataTypeEnum
        
        ''' <summary>
        ''' Set by the reader when a dataType element is present, so code reading the catalog should
        ''' check it before using dataType.
        ''' </summary>
        Private dataTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Description of the measured variable for this series; the element is omitted while
        ''' Nothing.
        ''' </summary>
        Private variableField As VariableInfoType
        
        ''' <summary>
        ''' Child element whose text is the count and whose attribute marks whether that count is
        ''' estimated.
        ''' </summary>
        Private valueCountField As seriesCatalogTypeSeriesValueCount
        
        ''' <summary>
        ''' Declared as the base TimePeriodType, which has no members of its own. A
        ''' TimePeriodRealTimeType, TimeSingleType or TimeIntervalType assigned here is written with
        ''' an xsi:type marker and read back as that subclass, which XmlInclude on the base class
        ''' makes possible.
        ''' </summary>
        Private variableTimeIntervalField As TimePeriodType
        
        ''' <summary>
        ''' valueType, generalCategory and sampleMedium follow the same rule as dataType. Each
        ''' enumeration is written only when its Specified flag is True, and because an absent
        ''' element leaves the zero value, the flag is the only sign of presence.
        ''' </summary>
        Private valueTypeField As valueTypeEnum
        
        Private valueTypeFieldSpecified As Boolean
        
        Private generalCategoryField As generalCategoryEnum
        
        Private generalCategoryFieldSpecified As Boolean
        
        Private sampleMediumField As SampleMediumEnum
        
        Private sampleMediumFieldSpecified As Boolean
        
        ''' <summary>
        ''' Element names come from property names, so these capitalised properties map to Method,
        ''' Source and QualityControlLevel elements, and renaming any of them changes the XML that
        ''' is read or written.
        ''' </summary>
        Private methodField As MethodType
        
        Private sourceField As SourceType
        
        Private qualityControlLevelField As QualityControlLevelType
        
        ''' <summary>
        ''' Open-ended content with the same Object handling as the catalog's extension, including
        ''' xsi:type on output.
        ''' </summary>
        Private extensionField As Object
        
        '''<remarks/>
        Public Property dataType() As dataTypeEnum
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataTypeSpecified() As Boolean
            Get
                Return Me.dataTypeFieldSpecified
            End Get
            Set
                Me.dataTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property variable() As VariableInfoType
            Get
                Return Me.variableField
            End Get
            Set
                Me.variableField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property valueCount() As seriesCatalogTypeSeriesValueCount
            Get
                Return Me.valueCountField
            End Get
            Set
                Me.valueCountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property variableTimeInterval() As TimePeriodType
            Get
                Return Me.variableTimeIntervalField
            End Get
            Set
                Me.variableTimeIntervalField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property valueType() As valueTypeEnum
            Get
                Return Me.valueTypeField
            End Get
            Set
                ' Setting an enumeration value alone is not enough for output; valueTypeSpecified
                ' must also be True.
                Me.valueTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property valueTypeSpecified() As Boolean
            Get
                Return Me.valueTypeFieldSpecified
            End Get
            Set
                Me.valueTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property generalCategory() As generalCategoryEnum
            Get
                Return Me.generalCategoryField
            End Get
            Set
                Me.generalCategoryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property generalCategorySpecified() As Boolean
            Get
                Return Me.generalCategoryFieldSpecified
            End Get
            Set
                Me.generalCategoryFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sampleMedium() As SampleMediumEnum
            Get
                Return Me.sampleMediumField
            End Get
            Set
                Me.sampleMediumField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleMediumSpecified() As Boolean
            Get
                Return Me.sampleMediumFieldSpecified
            End Get
            Set
                Me.sampleMediumFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Method() As MethodType
            Get
                Return Me.methodField
            End Get
            Set
                Me.methodField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Source() As SourceType
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property QualityControlLevel() As QualityControlLevelType
            Get
                Return Me.qualityControlLevelField
            End Get
            Set
                Me.qualityControlLevelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class seriesCatalogTypeSeriesValueCount
        
        ''' <summary>
        ''' Serialized as an attribute on the value count element, and only while
        ''' countIsEstimatedSpecified is True.
        ''' </summary>
        Private countIsEstimatedField As Boolean
        
        ''' <summary>
        ''' Lets a reader tell an explicit False apart from a missing countIsEstimated attribute.
        ''' </summary>
        Private countIsEstimatedFieldSpecified As Boolean
        
        ''' <summary>
        ''' The count is the element's integer text, so a body that is not a valid integer makes
        ''' deserialization fail.
        ''' </summary>
        Private valueField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property countIsEstimated() As Boolean
            Get
                Return Me.countIsEstimatedField
            End Get
            Set
                Me.countIsEstimatedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property countIsEstimatedSpecified() As Boolean
            Get
                Return Me.countIsEstimatedFieldSpecified
            End Get
            Set
                Me.countIsEstimatedFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As Integer
            Get
                Return Me.valueField
            End Get
            Set
                ' As in QualityControlLevelType, value here is the setter parameter, not the Value
                ' property.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimePeriodRealTimeType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeSingleType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeIntervalType))>  _
    Public Class TimePeriodType
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimePeriodRealTimeType
        Inherits TimePeriodType
        
        ''' <summary>
        ''' Kept as a String even though the schema declares it as a duration, so the period text
        ''' passes through without being converted to a TimeSpan.
        ''' </summary>
        Private realTimeDataPeriodField As String
        
        ''' <summary>
        ''' The Date fields have no Specified flag, so both dates are always written, and a date
        ''' that was never assigned goes out as Date.MinValue.
        ''' </summary>
        Private beginDateTimeField As Date
        
        ''' <summary>
        ''' The end date is not checked against the begin date, so any pair of dates is stored.
        ''' </summary>
        Private endDateTimeField As Date
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="duration")>  _
        Public Property realTimeDataPeriod() As String
            Get
                Return Me.realTimeDataPeriodField
            End Get
            Set
                Me.realTimeDataPeriodField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimeSingleType
        Inherits TimePeriodType
        
        ''' <summary>
        ''' Holds one point in time alongside the begin and end dates, and all three are always
        ''' serialized.
        ''' </summary>
        Private timeSingleField As Date
        
        ''' <summary>
        ''' Like the other Date members, this one is emitted even when unset, as Date.MinValue.
        ''' </summary>
        Private beginDateTimeField As Date
        
        Private endDateTimeField As Date
        
        '''<remarks/>
        Public Property timeSingle() As Date
            Get
                Return Me.timeSingleField
            End Get
            Set
                Me.timeSingleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class TimeIntervalType
        Inherits TimePeriodType
        
        ''' <summary>
        ''' Interval start with no Specified flag, so it is always written and an unset start comes
        ''' out as Date.MinValue.
        ''' </summary>
        Private beginDateTimeField As Date
        
        ''' <summary>
        ''' Interval end, stored independently of the start without any ordering check.
        ''' </summary>
        Private endDateTimeField As Date
        
        '''<remarks/>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class DocumentationType
        
        ''' <summary>
        ''' The four string attributes of this element are written only when not Nothing and are
        ''' stored as given, without validation.
        ''' </summary>
        Private typeField As String
        
        Private hrefField As String
        
        Private titleField As String
        
        Private showField As String
        
        ''' <summary>
        ''' A String array bound through XmlTextAttribute, so the element's text content is
        ''' collected into this array on reading and written back out as text on writing.
        ''' </summary>
        Private textField() As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property href() As String
            Get
                Return Me.hrefField
            End Get
            Set
                Me.hrefField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property show() As String
            Get
                Return Me.showField
            End Get
            Set
                Me.showField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Class GetSitesXmlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The results array given at construction; Result reads only its first entry.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so these are created only by code in the same assembly; the base constructor
        ''' records the error, the cancellation flag and the user state token.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference as given, without copying it.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws before the array is read: a TargetInvocationException wrapping Error if
                ' the call failed, or an InvalidOperationException if it was cancelled.
                Me.RaiseExceptionIfNecessary
                ' CType converts the first entry to a String; a Nothing entry yields Nothing, and
                ' an empty results array throws IndexOutOfRangeException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Class GetSiteInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same construction as the other completion classes: the base class keeps the status, and
        ''' this class keeps the results array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The check has to come before the index, so a failed or cancelled call reports
                ' its own error and not whatever results holds.
                Me.RaiseExceptionIfNecessary
                ' Returns the first result as text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Class GetVariableInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor that stores the results array reference, with no null or length
        ''' check.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Accessing Result rethrows a stored failure each time it is read, not only on the
                ' first read.
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict Off the Object-to-String conversion is implicit-capable, and
                ' CType here applies the same runtime conversion.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Class GetSitesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class exposes exception, cancelled and userState as Error, Cancelled and
            ' UserState to event handlers.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SiteInfoResponseType
            Get
                Me.RaiseExceptionIfNecessary
                ' Casting to a class type succeeds only when the first result is a
                ' SiteInfoResponseType, one of its subclasses, or Nothing; any other object raises
                ' InvalidCastException.
                Return CType(Me.results(0),SiteInfoResponseType)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Class GetSiteInfoObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the results array without inspecting it, so a mismatched entry is found only
            ' when Result is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SiteInfoResponseType
            Get
                ' Raises the call's error or a cancellation before any cast is attempted.
                Me.RaiseExceptionIfNecessary
                ' Same cast rule as GetSitesCompletedEventArgs, and a Nothing first entry comes
                ' back as Nothing.
                Return CType(Me.results(0),SiteInfoResponseType)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Class GetVariableInfoObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is shared with whoever built it, so later changes to its first
            ' entry change what Result returns.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As VariablesResponseType
            Get
                ' Handlers should check Error or Cancelled first, or be ready for this call to
                ' throw.
                Me.RaiseExceptionIfNecessary
                ' Returns the first result as the variables response, or throws
                ' InvalidCastException if it holds some other object type.
                Return CType(Me.results(0),VariablesResponseType)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Class GetValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the results array for Result to index later.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed or cancelled call throws here instead of returning a value.
                Me.RaiseExceptionIfNecessary
                ' Returns the first result converted to String, the same as the other string-typed
                ' Result properties.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Class GetValuesObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the results array reference given at construction.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As TimeSeriesResponseType
            Get
                ' Error and cancellation are checked before the typed result is returned.
                Me.RaiseExceptionIfNecessary
                ' Casts the first result to TimeSeriesResponseType, so a different object type
                ' raises InvalidCastException, while Nothing passes through.
                Return CType(Me.results(0),TimeSeriesResponseType)
            End Get
        End Property
    End Class
End Namespace
