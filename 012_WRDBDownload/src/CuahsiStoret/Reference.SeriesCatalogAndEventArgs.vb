Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CuahsiStoret
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class QualifiersType
        
        ''' <summary>
        ''' This wrapper holds a single qualifier, not an array.
        ''' </summary>
        Private qualifierField As QualifiersTypeQualifier
        
        Public Property qualifier() As QualifiersTypeQualifier
            Get
                ' The getter returns the stored object reference, so changes made through the
                ' returned QualifiersTypeQualifier also change what this wrapper holds.
                Return Me.qualifierField
            End Get
            Set
                ' Accepting Nothing is allowed; when writing, XmlSerializer then leaves out the
                ' qualifier element instead of writing an empty one.
                Me.qualifierField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class QualifiersTypeQualifier
        
        ''' <summary>
        ''' The code has no Specified flag because String is a reference type: Nothing means the
        ''' element was absent, and no element is written for Nothing.
        ''' </summary>
        Private qualifierCodeField As String
        
        ''' <summary>
        ''' qualifierID is a value type and cannot be Nothing. XmlSerializer writes the attribute
        ''' only when qualifierIDSpecified is True, and sets that flag when it reads the attribute.
        ''' Without the flag, a missing ID and an ID of 0 look the same.
        ''' </summary>
        Private qualifierIDField As Integer
        
        ''' <summary>
        ''' When XmlSerializer reads, it sets this to True only when the qualifierID attribute is
        ''' present. So qualifierID = 0 with this flag True is a real zero ID.
        ''' </summary>
        Private qualifierIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' network and vocabulary are optional string attributes; Nothing means the attribute was
        ''' missing, and nothing is written for a Nothing value.
        ''' </summary>
        Private networkField As String
        
        Private vocabularyField As String
        
        ''' <summary>
        ''' This backs the default attribute and starts as False, which is also what it holds after
        ''' reading XML that lacks the attribute.
        ''' </summary>
        Private defaultField As Boolean
        
        ''' <summary>
        ''' XmlSerializer pairs this flag with defaultField by the name pattern of the [default]
        ''' property plus "Specified".
        ''' </summary>
        Private defaultFieldSpecified As Boolean
        
        ''' <summary>
        ''' The element is typed xs:token in the schema but is held here as a plain String.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property qualifierCode() As String
            Get
                Return Me.qualifierCodeField
            End Get
            Set
                Me.qualifierCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The ID is an attribute on the qualifier element, not a child element, and the attribute
        ''' is named after the property.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qualifierID() As Integer
            Get
                Return Me.qualifierIDField
            End Get
            Set
                ' Assigning here does not touch qualifierIDSpecified. For example, setting
                ' qualifierID = 5 alone still writes no qualifierID attribute until the flag is
                ' also set to True.
                Me.qualifierIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set this to True after assigning qualifierID, or the value is dropped on serialization.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qualifierIDSpecified() As Boolean
            Get
                Return Me.qualifierIDFieldSpecified
            End Get
            Set
                ' Setting this to True while qualifierID still holds its initial 0 writes
                ' qualifierID="0", which a reader cannot tell from a real zero ID.
                Me.qualifierIDFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The attribute is named network after the property, so renaming the property changes the
        ''' XML attribute it maps to.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The value is written exactly as held, with no check against any list of vocabulary
        ''' names.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set
                Me.vocabularyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets are needed because Default is a Visual Basic keyword. The XML attribute is
        ''' still named "default", since the name comes from the property.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set
                ' As with qualifierID, setting [default] = True alone writes nothing;
                ' defaultSpecified must also be True for the attribute to appear.
                Me.defaultField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When this is False the attribute was absent, and [default] reads False whatever the
        ''' service meant.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set
                ' XmlIgnore keeps this flag from becoming an XML attribute itself; XmlSerializer
                ' reads and sets it only through the naming pattern.
                Me.defaultFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class QualityControlLevelType
        
        ''' <summary>
        ''' This backs the qualityControlLevelID attribute; an Integer cannot be Nothing, so an
        ''' absent attribute leaves 0 here.
        ''' </summary>
        Private qualityControlLevelIDField As Integer
        
        ''' <summary>
        ''' Same pattern as qualifierID: an unset flag means the attribute was absent, not that the
        ''' ID is 0.
        ''' </summary>
        Private qualityControlLevelIDFieldSpecified As Boolean
        
        Private valueField As String
        
        ''' <summary>
        ''' The ID is an attribute of the same element whose text becomes Value, so one object holds
        ''' both parts of the element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qualityControlLevelID() As Integer
            Get
                Return Me.qualityControlLevelIDField
            End Get
            Set
                ' Assigning the ID does not set qualityControlLevelIDSpecified, and without that
                ' flag the attribute is not written.
                Me.qualityControlLevelIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qualityControlLevelIDSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML. XmlSerializer finds it by its name,
                ' which is the ID property's name plus "Specified".
                Return Me.qualityControlLevelIDFieldSpecified
            End Get
            Set
                Me.qualityControlLevelIDFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlText binds the element's text content, so the level's text is the element body while
        ''' its ID is an attribute on the same element.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                ' The text is returned as held, and nothing here relates it to the numeric ID on
                ' the same element.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class seriesCatalogType
        
        ''' <summary>
        ''' note and series are repeated elements directly under the catalog with no wrapper
        ''' element. When none are present the array can be Nothing rather than empty, so check
        ''' before looping.
        ''' </summary>
        Private noteField() As NoteType
        
        ''' <summary>
        ''' The series elements fill this array one per element, in the order they appear under the
        ''' catalog.
        ''' </summary>
        Private seriesField() As seriesCatalogTypeSeries
        
        ''' <summary>
        ''' menuGroupName is an optional attribute on the catalog element, and it reads as Nothing
        ''' when the attribute is missing.
        ''' </summary>
        Private menuGroupNameField As String
        
        Private serviceWsdlField As String
        
        ''' <summary>
        ''' XmlElement("note") on an array makes each note a direct child of the catalog. Without
        ''' it, XmlSerializer would expect a single wrapper element holding the items instead.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("note")>  _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set
                ' Assigning Nothing or an empty array writes no note elements at all, so the two
                ' are indistinguishable once written.
                Me.noteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same flat layout as note: each series element becomes one seriesCatalogTypeSeries item,
        ''' with no wrapper element around them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("series")>  _
        Public Property series() As seriesCatalogTypeSeries()
            Get
                Return Me.seriesField
            End Get
            Set
                ' The array is stored by reference, so later changes to its items are seen when
                ' the catalog is written.
                Me.seriesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property menuGroupName() As String
            Get
                Return Me.menuGroupNameField
            End Get
            Set
                Me.menuGroupNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The anyURI value is kept as a String, and nothing here parses it as a Uri.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")>  _
        Public Property serviceWsdl() As String
            Get
                ' No check is made that the text is a well-formed URI; whatever string is assigned
                ' is written out unchanged.
                Return Me.serviceWsdlField
            End Get
            Set
                Me.serviceWsdlField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class seriesCatalogTypeSeries
        
        ''' <summary>
        ''' Every value-type member here (dataType, valueType, generalCategory, sampleMedium) has a
        ''' paired Specified flag. An unspecified enum reads as its zero value, so test the flag
        ''' before trusting the enum.
        ''' </summary>
        Private dataTypeField As dataTypeEnum
        
        ''' <summary>
        ''' When this is False, dataType holds the enum's zero value, whether or not the service
        ''' sent one.
        ''' </summary>
        Private dataTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Reference-type members have no Specified flag, and an absent element leaves them
        ''' Nothing.
        ''' </summary>
        Private variableField As VariableInfoType
        
        ''' <summary>
        ''' This nested object carries both the count and whether it is estimated. It is Nothing
        ''' when the valueCount element is absent.
        ''' </summary>
        Private valueCountField As seriesCatalogTypeSeriesValueCount
        
        ''' <summary>
        ''' This is declared as the empty base TimePeriodType. The object actually read is whichever
        ''' XmlInclude subtype the xsi:type names, so callers must cast to reach any dates. A new
        ''' subtype needs its own XmlInclude on TimePeriodType, or the serializer rejects it.
        ''' </summary>
        Private variableTimeIntervalField As TimePeriodType
        
        ''' <summary>
        ''' As with dataType, valueType is only meaningful when valueTypeSpecified is True.
        ''' </summary>
        Private valueTypeField As valueTypeEnum
        
        Private valueTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' generalCategory uses the same enum-plus-flag pattern; an absent element leaves the
        ''' enum's zero value.
        ''' </summary>
        Private generalCategoryField As generalCategoryEnum
        
        Private generalCategoryFieldSpecified As Boolean
        
        ''' <summary>
        ''' sampleMedium follows the same rule, with sampleMediumSpecified telling presence apart
        ''' from the enum's zero value.
        ''' </summary>
        Private sampleMediumField As SampleMediumEnum
        
        Private sampleMediumFieldSpecified As Boolean
        
        ''' <summary>
        ''' Method, Source and QualityControlLevel are reference types, so each is Nothing when its
        ''' element is missing.
        ''' </summary>
        Private methodField As MethodType
        
        Private sourceField As SourceType
        
        Private qualityControlLevelField As QualityControlLevelType
        
        ''' <summary>
        ''' With no name given in an attribute, the property name is the XML element name. Renaming
        ''' any property here, including the capitalised Method, Source and QualityControlLevel,
        ''' changes which XML it matches.
        ''' </summary>
        Public Property dataType() As dataTypeEnum
            Get
                ' The value is returned as stored. Read dataTypeSpecified first, because an absent
                ' element and the enum's zero member look the same here.
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this to False makes XmlSerializer skip the dataType element on writing, whatever
        ''' dataType holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dataTypeSpecified() As Boolean
            Get
                Return Me.dataTypeFieldSpecified
            End Get
            Set
                Me.dataTypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no XmlElement attribute, this binds to an element named variable in the same
        ''' namespace as the series.
        ''' </summary>
        Public Property variable() As VariableInfoType
            Get
                Return Me.variableField
            End Get
            Set
                Me.variableField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Check for Nothing before reading Value or countIsEstimated, because a series without a
        ''' valueCount element leaves this property empty.
        ''' </summary>
        Public Property valueCount() As seriesCatalogTypeSeriesValueCount
            Get
                Return Me.valueCountField
            End Get
            Set
                Me.valueCountField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter returns the base type. Use TryCast to TimeIntervalType, TimeSingleType or
        ''' TimePeriodRealTimeType to get dates. For example, an xsi:type naming TimeIntervalType
        ''' yields a TimeIntervalType whose beginDateTime and endDateTime are filled.
        ''' </summary>
        Public Property variableTimeInterval() As TimePeriodType
            Get
                Return Me.variableTimeIntervalField
            End Get
            Set
                Me.variableTimeIntervalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Read valueType only after valueTypeSpecified confirms the element was present.
        ''' </summary>
        Public Property valueType() As valueTypeEnum
            Get
                Return Me.valueTypeField
            End Get
            Set
                Me.valueTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This flag is set by XmlSerializer on read and checked by it on write, as with the other
        ''' Specified flags here.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property valueTypeSpecified() As Boolean
            Get
                Return Me.valueTypeFieldSpecified
            End Get
            Set
                Me.valueTypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A zero generalCategory with generalCategorySpecified False means the element was
        ''' missing, not that the service chose the zero member.
        ''' </summary>
        Public Property generalCategory() As generalCategoryEnum
            Get
                Return Me.generalCategoryField
            End Get
            Set
                Me.generalCategoryField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property generalCategorySpecified() As Boolean
            Get
                Return Me.generalCategoryFieldSpecified
            End Get
            Set
                Me.generalCategoryFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' sampleMedium is written only when sampleMediumSpecified is True.
        ''' </summary>
        Public Property sampleMedium() As SampleMediumEnum
            Get
                Return Me.sampleMediumField
            End Get
            Set
                Me.sampleMediumField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleMediumSpecified() As Boolean
            Get
                Return Me.sampleMediumFieldSpecified
            End Get
            Set
                Me.sampleMediumFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name is Method with a capital M, because it comes from this property's name.
        ''' </summary>
        Public Property Method() As MethodType
            Get
                Return Me.methodField
            End Get
            Set
                Me.methodField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Source is matched by this exact capitalised name, like Method.
        ''' </summary>
        Public Property Source() As SourceType
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The object returned here holds both the level's ID attribute and its text, read from one
        ''' element.
        ''' </summary>
        Public Property QualityControlLevel() As QualityControlLevelType
            Get
                Return Me.qualityControlLevelField
            End Get
            Set
                Me.qualityControlLevelField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class seriesCatalogTypeSeriesValueCount
        
        ''' <summary>
        ''' This backs the countIsEstimated attribute of the valueCount element. It holds False
        ''' until the attribute is read as true.
        ''' </summary>
        Private countIsEstimatedField As Boolean
        
        ''' <summary>
        ''' countIsEstimated reads False both when the attribute says false and when it is missing.
        ''' Only this flag tells the two apart.
        ''' </summary>
        Private countIsEstimatedFieldSpecified As Boolean
        
        ''' <summary>
        ''' The count itself is the element's text, stored as an Integer.
        ''' </summary>
        Private valueField As Integer
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property countIsEstimated() As Boolean
            Get
                Return Me.countIsEstimatedField
            End Get
            Set
                ' Setting countIsEstimated does not set countIsEstimatedSpecified, so the
                ' attribute is not written unless that flag is also True.
                Me.countIsEstimatedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property countIsEstimatedSpecified() As Boolean
            Get
                ' XmlIgnore keeps this out of the XML, and the serializer links it to
                ' countIsEstimated by name.
                Return Me.countIsEstimatedFieldSpecified
            End Get
            Set
                Me.countIsEstimatedFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The count is the element's text and must parse as an Integer. Non-numeric text, or a
        ''' value above 2147483647, makes deserialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As Integer
            Get
                ' The getter returns the parsed count; an Integer cannot be Nothing, so a missing
                ' count shows up as valueCount being Nothing on the series.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimePeriodRealTimeType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeSingleType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeIntervalType)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class TimePeriodType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class TimePeriodRealTimeType
        Inherits TimePeriodType
        
        ''' <summary>
        ''' The xs:duration value is kept as its text, such as "PT6H" for six hours, and is not
        ''' converted to a TimeSpan.
        ''' </summary>
        Private realTimeDataPeriodField As String
        
        ''' <summary>
        ''' The begin and end dates are declared separately in each subtype rather than on the base,
        ''' so reading them requires a cast to the specific subtype.
        ''' </summary>
        Private beginDateTimeField As Date
        
        ''' <summary>
        ''' Declared on this subtype only; TimeSingleType and TimeIntervalType each keep their own
        ''' separate begin and end fields.
        ''' </summary>
        Private endDateTimeField As Date
        
        ''' <summary>
        ''' DataType "duration" sets the XML schema type written for this element, but the value
        ''' stays a String. XmlConvert.ToTimeSpan can turn text such as "PT6H" into a TimeSpan when
        ''' one is needed.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="duration")>  _
        Public Property realTimeDataPeriod() As String
            Get
                Return Me.realTimeDataPeriodField
            End Get
            Set
                Me.realTimeDataPeriodField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name comes from the property, so it matches beginDateTime inside this
        ''' subtype's element.
        ''' </summary>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like beginDateTime, this has no Specified flag, so it is written even when never
        ''' assigned.
        ''' </summary>
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class TimeSingleType
        Inherits TimePeriodType
        
        ''' <summary>
        ''' These Date members have no Specified flag. They are always written, and an absent
        ''' element leaves Date.MinValue.
        ''' </summary>
        Private timeSingleField As Date
        
        ''' <summary>
        ''' TimeSingleType carries begin and end dates as well as timeSingle, each as a separate
        ''' element.
        ''' </summary>
        Private beginDateTimeField As Date
        
        Private endDateTimeField As Date
        
        ''' <summary>
        ''' timeSingle is a Date, so a missing element leaves Date.MinValue rather than Nothing.
        ''' </summary>
        Public Property timeSingle() As Date
            Get
                Return Me.timeSingleField
            End Get
            Set
                Me.timeSingleField = value
            End Set
        End Property
        
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property
        
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class TimeIntervalType
        Inherits TimePeriodType
        
        ''' <summary>
        ''' These begin and end fields belong to TimeIntervalType alone, so reading them needs a
        ''' cast from TimePeriodType.
        ''' </summary>
        Private beginDateTimeField As Date
        
        Private endDateTimeField As Date
        
        ''' <summary>
        ''' Compare against Date.MinValue to tell whether a begin date was read, since Date has no
        ''' Nothing state.
        ''' </summary>
        Public Property beginDateTime() As Date
            Get
                Return Me.beginDateTimeField
            End Get
            Set
                Me.beginDateTimeField = value
            End Set
        End Property
        
        Public Property endDateTime() As Date
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class DocumentationType
        
        ''' <summary>
        ''' The type, href, title and show attributes have no namespace set on their properties, so
        ''' they are matched by bare name.
        ''' </summary>
        Private typeField As String
        
        Private hrefField As String
        
        Private titleField As String
        
        Private showField As String
        
        ''' <summary>
        ''' A String array under XmlText collects each text node of mixed content separately. Join
        ''' the items to get the whole text.
        ''' </summary>
        Private textField() As String
        
        ''' <summary>
        ''' The brackets used for [default] are not needed here, because type is not a reserved word
        ''' in Visual Basic.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' href is held as plain text, with no URI type or validation.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property href() As String
            Get
                Return Me.hrefField
            End Get
            Set
                Me.hrefField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property show() As String
            Get
                Return Me.showField
            End Get
            Set
                Me.showField = value
            End Set
        End Property
        
        ''' <summary>
        ''' For example, text nodes "Flow " and "data" split by a child element give Text = {"Flow
        ''' ", "data"}, and String.Concat over the array gives "Flow data".
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set
                ' Assigning Nothing writes no text content for the documentation element.
                Me.textField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSitesXmlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds the web method's return values, and the single result is at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can create these arguments. The
        ''' base constructor keeps exception, cancelled and userState, which surface as Error,
        ''' Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is kept as passed, not copied, so Result reads whatever is in
            ' slot 0 at the time Result is read.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws when the call failed or was cancelled, so check
                ' Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off, CType converts the Object slot to String; a Nothing slot
                ' gives Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSiteInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Each completed-event class here has the same shape: the base keeps the error and cancel
        ''' state, and results keeps the return values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The String-typed results carry the reply as raw text, while the Object variants below
        ''' return deserialized types.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws TargetInvocationException wrapping Error when
                ' Error is set, and InvalidOperationException when Cancelled is True, before index
                ' 0 is read.
                Me.RaiseExceptionIfNecessary
                ' The reply comes back as one String, which the caller must parse itself.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetVariableInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The values, error and cancel flag arrive together, so the state of a completed call
        ''' cannot change after it is built.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result on a failed call throws, so a handler should check e.Error first
                ' and only then use e.Result.
                Me.RaiseExceptionIfNecessary
                ' This returns the raw variable information as text, with no deserialization step
                ' in this class.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSitesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The results array holds the web method's return values, with the single reply in slot 0.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' This is the deserialized counterpart of GetSitesXml, with the same check-before-read
        ''' rule.
        ''' </summary>
        Public ReadOnly Property Result() As SiteInfoResponseType
            Get
                Me.RaiseExceptionIfNecessary
                ' CType here casts to SiteInfoResponseType; if slot 0 holds some other type, an
                ' InvalidCastException is thrown, and Nothing stays Nothing.
                Return CType(Me.results(0),SiteInfoResponseType)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSiteInfoObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built the same way as GetSitesCompletedEventArgs, and the Result type matches it too.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SiteInfoResponseType
            Get
                ' The same guard applies: a cancelled or failed call throws here instead of
                ' returning a partial reply.
                Me.RaiseExceptionIfNecessary
                ' Both GetSites and GetSiteInfoObject give the caller a SiteInfoResponseType
                ' object rather than text.
                Return CType(Me.results(0),SiteInfoResponseType)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetVariableInfoObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' userState is passed through unchanged, so a caller can match this completion to the call
        ''' that started it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As VariablesResponseType
            Get
                ' Read Cancelled before Result, because a cancelled call makes this line throw
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' The variables reply is cast to VariablesResponseType; a Nothing in slot 0 comes
                ' back as Nothing.
                Return CType(Me.results(0),VariablesResponseType)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' This class carries the outcome of the text form of the values request.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' The guard runs on every read of Result, so reading it twice on a failed call
                ' throws twice.
                Me.RaiseExceptionIfNecessary
                ' The time series comes back as a String here, and the caller must parse the XML
                ' itself.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetValuesObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' This pairs with GetValuesCompletedEventArgs, but its Result is a typed object rather
        ''' than text.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' This is the deserialized counterpart of GetValues, which returns raw text instead.
        ''' </summary>
        Public ReadOnly Property Result() As TimeSeriesResponseType
            Get
                ' As elsewhere, Error and Cancelled must be checked first, or this line throws
                ' before any data is returned.
                Me.RaiseExceptionIfNecessary
                ' The cast gives a TimeSeriesResponseType directly, so the caller does no parsing
                ' of its own.
                Return CType(Me.results(0),TimeSeriesResponseType)
            End Get
        End Property
    End Class
End Namespace
