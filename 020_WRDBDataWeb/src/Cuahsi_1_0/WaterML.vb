' Defines the object model that XmlSerializer maps to and from WaterML 1.0 documents, with every
' class bound to one shared XML namespace. A TimeSeriesResponseType pairs a QueryInfoType
' describing the request with the returned series, while the site, dataset, variable, sample,
' lab-method, time-zone, note and location classes describe the metadata around it. Each class
' stores values in private fields behind plain properties, and no setter validates, copies or
' converts, so whatever a caller assigns is written out verbatim. Attributes on the properties
' decide the XML shape, and each value-type member paired with an XmlIgnore'd Specified flag is
' written only when that flag is True. XmlInclude on SourceInfoType and GeogLocationType lets
' members typed as those bases carry the listed derived classes.
Namespace Cuahsi_1_0
    ''' <summary>
    ''' Describes the request that produced a response: when it was made, the URL or SQL behind it,
    ''' structured criteria and free-form notes. Reference members left Nothing are omitted from the
    ''' output, and creationTime is written only when creationTimeSpecified is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class QueryInfoType

        ''' <summary>
        ''' DateTime is a value type and can never be Nothing, so this starts at DateTime.MinValue
        ''' and depends on creationTimeFieldSpecified to say whether it belongs in the XML.
        ''' </summary>
        Private creationTimeField As System.DateTime

        ''' <summary>
        ''' Presence flag for creationTimeField. It starts False, so a QueryInfoType whose
        ''' creationTime is set but whose flag is left alone serialises with no creationTime element
        ''' at all.
        ''' </summary>
        Private creationTimeFieldSpecified As Boolean

        Private queryURLField As String

        Private querySQLField As String

        Private criteriaField As QueryInfoTypeCriteria

        Private noteField() As NoteType

        Private extensionField As Object

        ''' <summary>
        ''' Written as an xs:dateTime element only while creationTimeSpecified is True. For example,
        ''' assigning creationTime on its own and then serialising produces no creationTime element,
        ''' so callers must set both properties.
        ''' </summary>
        Public Property creationTime() As System.DateTime
            Get
                Return Me.creationTimeField
            End Get
            Set(ByVal value As System.DateTime)
                Me.creationTimeField = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the document itself. XmlSerializer finds it by the
        ''' naming convention of member name plus Specified, uses it to decide whether to write
        ''' creationTime, and sets it to True when it reads a creationTime element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property creationTimeSpecified() As Boolean
            Get
                Return Me.creationTimeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.creationTimeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored and written as given, with no check that the string is a well-formed URL.
        ''' </summary>
        Public Property queryURL() As String
            Get
                Return Me.queryURLField
            End Get
            Set(ByVal value As String)
                Me.queryURLField = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw SQL text is kept as a plain string element. The serializer escapes characters such
        ''' as the less-than sign and ampersand when writing, so the SQL reads back unchanged.
        ''' </summary>
        Public Property querySQL() As String
            Get
                Return Me.querySQLField
            End Get
            Set(ByVal value As String)
                Me.querySQLField = Value
            End Set
        End Property

        ''' <summary>
        ''' Nested criteria element. If it is left Nothing, the whole criteria element is omitted.
        ''' </summary>
        Public Property criteria() As QueryInfoTypeCriteria
            Get
                Return Me.criteriaField
            End Get
            Set(ByVal value As QueryInfoTypeCriteria)
                Me.criteriaField = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement("note") on an array writes one note element per item directly inside the
        ''' parent, with no wrapping list element. A Nothing or empty array writes no notes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("note")> _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set(ByVal value() As NoteType)
                Me.noteField = Value
            End Set
        End Property

        ''' <summary>
        ''' Typed Object so any content can be attached. XmlSerializer can only write a runtime type
        ''' it knows about, so assigning an instance of an unrecognised class makes serialisation
        ''' throw.
        ''' </summary>
        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set(ByVal value As Object)
                Me.extensionField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' AnonymousType:=True maps this class to the inline, unnamed type of the criteria element
    ''' rather than to a named schema type. It holds the request's location, variable and time
    ''' parameters.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class QueryInfoTypeCriteria

        ''' <summary>
        ''' Location parameter text from the request, kept unparsed.
        ''' </summary>
        Private locationParamField As String

        ''' <summary>
        ''' Variable parameter text from the request, kept unparsed.
        ''' </summary>
        Private variableParamField As String

        ''' <summary>
        ''' Nested begin/end pair. If it is left Nothing, no timeParam element is written.
        ''' </summary>
        Private timeParamField As QueryInfoTypeCriteriaTimeParam

        Public Property locationParam() As String
            Get
                Return Me.locationParamField
            End Get
            Set(ByVal value As String)
                Me.locationParamField = Value
            End Set
        End Property

        Public Property variableParam() As String
            Get
                Return Me.variableParamField
            End Get
            Set(ByVal value As String)
                Me.variableParamField = Value
            End Set
        End Property

        Public Property timeParam() As QueryInfoTypeCriteriaTimeParam
            Get
                Return Me.timeParamField
            End Get
            Set(ByVal value As QueryInfoTypeCriteriaTimeParam)
                Me.timeParamField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The begin and end of the requested period are plain strings, not DateTime, so whatever text
    ''' the request carried is echoed back unchanged. Nothing checks the format or that the end
    ''' comes after the begin.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class QueryInfoTypeCriteriaTimeParam

        ''' <summary>
        ''' Written exactly as assigned. Unlike the DateTime-typed creationTime, this text gets no
        ''' xs:dateTime formatting.
        ''' </summary>
        Private beginDateTimeField As String

        ''' <summary>
        ''' Same handling as beginDateTimeField. An end earlier than the begin is stored and written
        ''' without complaint.
        ''' </summary>
        Private endDateTimeField As String

        Public Property beginDateTime() As String
            Get
                Return Me.beginDateTimeField
            End Get
            Set(ByVal value As String)
                Me.beginDateTimeField = Value
            End Set
        End Property

        Public Property endDateTime() As String
            Get
                Return Me.endDateTimeField
            End Get
            Set(ByVal value As String)
                Me.endDateTimeField = Value
            End Set
        End Property
    End Class

    '<summary>
    'Type for describing laboratory method information
    '</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class LabMethodType

        ''' <summary>
        ''' The five descriptive members are strings written as child elements named after their
        ''' properties. Any member left Nothing is simply omitted.
        ''' </summary>
        Private labNameField As String

        Private labOrganizationField As String

        Private labMethodNameField As String

        Private labMethodDescriptionField As String

        ''' <summary>
        ''' Held as text only. Nothing checks that the string is a reachable or valid link.
        ''' </summary>
        Private labMethodLinkField As String

        ''' <summary>
        ''' Written as an attribute of the enclosing element, and only while
        ''' labMethodIDFieldSpecified is True. An ID of 0 with the flag set is written as 0, while
        ''' the flag left False writes nothing whatever the ID holds.
        ''' </summary>
        Private labMethodIDField As Integer

        ''' <summary>
        ''' Set to True by the serializer when the labMethodID attribute is present on read. Callers
        ''' building objects by hand must set it themselves.
        ''' </summary>
        Private labMethodIDFieldSpecified As Boolean

        '<summary>
        'Laboratory Name
        '</summary>
        Public Property labName() As String
            Get
                Return Me.labNameField
            End Get
            Set(ByVal value As String)
                Me.labNameField = Value
            End Set
        End Property

        '<summary>
        'Laboratory organization
        '</summary>
        Public Property labOrganization() As String
            Get
                Return Me.labOrganizationField
            End Get
            Set(ByVal value As String)
                Me.labOrganizationField = Value
            End Set
        End Property

        '<summary>
        'Laboratory Method Name
        '</summary>
        Public Property LabMethodName() As String
            Get
                ' No XmlElement attribute names this member, so the element takes the property's
                ' spelling, LabMethodName with a capital L, unlike its lower-case neighbours.
                ' Renaming the property therefore changes the XML element name.
                Return Me.labMethodNameField
            End Get
            Set(ByVal value As String)
                Me.labMethodNameField = Value
            End Set
        End Property

        '<summary>
        'Laboratory Method Description
        '</summary>
        Public Property labMethodDescription() As String
            Get
                Return Me.labMethodDescriptionField
            End Get
            Set(ByVal value As String)
                Me.labMethodDescriptionField = Value
            End Set
        End Property

        '<summary>
        'Hyperlink to a detailed description of the lab method
        '</summary>
        Public Property labMethodLink() As String
            Get
                Return Me.labMethodLinkField
            End Get
            Set(ByVal value As String)
                Me.labMethodLinkField = Value
            End Set
        End Property

        '<summary>
        'Lab Method Identifier
        '</summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property labMethodID() As Integer
            Get
                ' The attribute name is labMethodID, taken from this property's name.
                Return Me.labMethodIDField
            End Get
            Set(ByVal value As Integer)
                Me.labMethodIDField = Value
            End Set
        End Property

        '<summary>
        'Lab Method Identifier
        '</summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property labMethodIDSpecified() As Boolean
            Get
                ' Kept out of the XML by XmlIgnore and read by the serializer through the
                ' Specified naming convention to gate labMethodID.
                Return Me.labMethodIDFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.labMethodIDFieldSpecified = Value
            End Set
        End Property
    End Class

    '<summary>
    'Type for describing the physical sample upon which a measurement was made
    '</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SampleType

        ''' <summary>
        ''' Lab sample code text, written as a child element when not Nothing.
        ''' </summary>
        Private labSampleCodeField As String

        ''' <summary>
        ''' This enum field has no Specified companion, so as a value type it is always written. A
        ''' SampleType whose SampleType1 was never assigned emits whatever enum value corresponds to
        ''' 0.
        ''' </summary>
        Private sampleType1Field As sampleTypeEnum

        ''' <summary>
        ''' Nested lab method description. If it is Nothing, the LabMethod element is omitted.
        ''' </summary>
        Private labMethodField As LabMethodType

        ''' <summary>
        ''' Value-type ID written as an attribute only when sampleIDFieldSpecified is True.
        ''' </summary>
        Private sampleIDField As Integer

        Private sampleIDFieldSpecified As Boolean

        '<summary>
        'Lab sample identifier
        '</summary>
        Public Property labSampleCode() As String
            Get
                Return Me.labSampleCodeField
            End Get
            Set(ByVal value As String)
                Me.labSampleCodeField = Value
            End Set
        End Property

        '<summary>
        'Sample Type
        '</summary>
        <System.Xml.Serialization.XmlElementAttribute("SampleType")> _
        Public Property SampleType1() As sampleTypeEnum
            Get
                ' The XmlElement("SampleType") attribute above maps this property back to the
                ' element name SampleType, so the 1 in the member name never appears in the XML.
                Return Me.sampleType1Field
            End Get
            Set(ByVal value As sampleTypeEnum)
                Me.sampleType1Field = Value
            End Set
        End Property

        '<summary>
        'Laboratory Method
        '</summary>
        Public Property LabMethod() As LabMethodType
            Get
                ' Element name LabMethod comes straight from the property name, capital letter
                ' included.
                Return Me.labMethodField
            End Get
            Set(ByVal value As LabMethodType)
                Me.labMethodField = Value
            End Set
        End Property

        '<summary>
        'Unique Identifier
        '</summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property sampleID() As Integer
            Get
                ' Becomes the sampleID attribute of the sample element when sampleIDSpecified is
                ' True.
                Return Me.sampleIDField
            End Get
            Set(ByVal value As Integer)
                Me.sampleIDField = Value
            End Set
        End Property

        '<summary>
        'Unique Identifier
        '</summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property sampleIDSpecified() As Boolean
            Get
                ' Serializer-only presence flag, excluded from the output by XmlIgnore.
                Return Me.sampleIDFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.sampleIDFieldSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Top-level response wrapper that pairs query metadata with the returned series. Both members
    ''' are optional references, so a response built without a timeSeries serialises with only
    ''' queryInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class TimeSeriesResponseType

        ''' <summary>
        ''' The request description. If it is Nothing, the queryInfo element is omitted.
        ''' </summary>
        Private queryInfoField As QueryInfoType

        ''' <summary>
        ''' The returned series. It is independent of queryInfo, and neither member checks the
        ''' other.
        ''' </summary>
        Private timeSeriesField As TimeSeriesType

        '<summary>
        'Overall description of the information returned from the query
        '</summary>
        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set(ByVal value As QueryInfoType)
                Me.queryInfoField = Value
            End Set
        End Property

        '<summary>
        'The actual data returned from the web method.
        '</summary>
        Public Property timeSeries() As TimeSeriesType
            Get
                Return Me.timeSeriesField
            End Get
            Set(ByVal value As TimeSeriesType)
                Me.timeSeriesField = Value
            End Set
        End Property
    End Class

    '<summary>
    'Type for describing information about details of a dataset
    '</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SiteInfoType)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataSetInfoType))> _
    Public Class SourceInfoType

    End Class

    '<summary>
    'Type for describing extended information about a dataset
    '</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class DataSetInfoType
        Inherits SourceInfoType

        ''' <summary>
        ''' Because this class inherits SourceInfoType and is named in the base's XmlInclude list, a
        ''' member typed SourceInfoType may hold it. The serializer then tags the element with
        ''' xsi:type so the reader rebuilds a DataSetInfoType.
        ''' </summary>
        Private dataSetIdentifierField As String

        ''' <summary>
        ''' Within this namespace, timeZoneInfo resolves to the Cuahsi_1_0.timeZoneInfo class rather
        ''' than System.TimeZoneInfo. VB names are case-insensitive, and types in the current
        ''' namespace take precedence over imported ones.
        ''' </summary>
        Private timeZoneInfoField As timeZoneInfo

        ''' <summary>
        ''' Free-text description, written when not Nothing.
        ''' </summary>
        Private dataSetDescriptionField As String

        ''' <summary>
        ''' Repeated note elements with no wrapper, the same layout used by the other note arrays in
        ''' this namespace.
        ''' </summary>
        Private noteField() As NoteType

        ''' <summary>
        ''' Declared as the GeogLocationType base, so it may hold a LatLonBoxType. The xsi:type
        ''' attribute written by the serializer records which class it holds, and reading restores
        ''' that derived class.
        ''' </summary>
        Private dataSetLocationField As GeogLocationType

        ''' <summary>
        ''' Open-ended extension content. Its runtime type must be known to the serializer for
        ''' writing to succeed.
        ''' </summary>
        Private extensionField As Object

        Public Property dataSetIdentifier() As String
            Get
                Return Me.dataSetIdentifierField
            End Get
            Set(ByVal value As String)
                Me.dataSetIdentifierField = Value
            End Set
        End Property

        Public Property timeZoneInfo() As timeZoneInfo
            Get
                Return Me.timeZoneInfoField
            End Get
            Set(ByVal value As timeZoneInfo)
                Me.timeZoneInfoField = Value
            End Set
        End Property

        Public Property dataSetDescription() As String
            Get
                Return Me.dataSetDescriptionField
            End Get
            Set(ByVal value As String)
                Me.dataSetDescriptionField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("note")> _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set(ByVal value() As NoteType)
                Me.noteField = Value
            End Set
        End Property

        Public Property dataSetLocation() As GeogLocationType
            Get
                Return Me.dataSetLocationField
            End Get
            Set(ByVal value As GeogLocationType)
                Me.dataSetLocationField = Value
            End Set
        End Property

        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set(ByVal value As Object)
                Me.extensionField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Anonymous type for the timeZoneInfo element, combining a standard zone, a daylight-saving
    ''' zone and a flag saying whether the site uses daylight saving. Nothing ties the flag to
    ''' whether the daylight-saving zone is filled in.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class timeZoneInfo

        ''' <summary>
        ''' Standard zone. If it is Nothing, no defaultTimeZone element is written.
        ''' </summary>
        Private defaultTimeZoneField As timeZoneInfoDefaultTimeZone

        ''' <summary>
        ''' Daylight-saving zone. It can be set even while siteUsesDaylightSavingsTimeField is
        ''' False, and both are then written as given.
        ''' </summary>
        Private daylightSavingsTimeZoneField As timeZoneInfoDaylightSavingsTimeZone

        ''' <summary>
        ''' Boolean flag with no Specified companion. Its omission is governed by DefaultValue
        ''' instead.
        ''' </summary>
        Private siteUsesDaylightSavingsTimeField As Boolean

        Public Property defaultTimeZone() As timeZoneInfoDefaultTimeZone
            Get
                Return Me.defaultTimeZoneField
            End Get
            Set(ByVal value As timeZoneInfoDefaultTimeZone)
                Me.defaultTimeZoneField = Value
            End Set
        End Property

        Public Property daylightSavingsTimeZone() As timeZoneInfoDaylightSavingsTimeZone
            Get
                Return Me.daylightSavingsTimeZoneField
            End Get
            Set(ByVal value As timeZoneInfoDaylightSavingsTimeZone)
                Me.daylightSavingsTimeZoneField = Value
            End Set
        End Property

        ''' <summary>
        ''' DefaultValue(False) makes the serializer omit this attribute whenever it is False and
        ''' write it only when True. Because the constructor also starts the field at False, a
        ''' missing attribute reads back as False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property siteUsesDaylightSavingsTime() As Boolean
            Get
                Return Me.siteUsesDaylightSavingsTimeField
            End Get
            Set(ByVal value As Boolean)
                Me.siteUsesDaylightSavingsTimeField = Value
            End Set
        End Property

        ''' <summary>
        ''' The serializer constructs instances through this parameterless constructor before
        ''' filling in attributes it finds, so whatever is set here is the value a reader keeps when
        ''' the attribute is absent.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Must match the DefaultValue(False) on the property. If the two differed, a False
            ' value would be skipped on write and then read back as the constructor's value
            ' instead.
            Me.siteUsesDaylightSavingsTimeField = False
        End Sub
    End Class

    ''' <summary>
    ''' Standard-time zone held as two string attributes. The offset is never parsed, so it is
    ''' written exactly as given and no arithmetic is done on it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class timeZoneInfoDefaultTimeZone

        Private zoneAbbreviationField As String

        Private zoneOffsetField As String

        ''' <summary>
        ''' normalizedString is the schema type declared for the attribute. The setter still stores
        ''' the string as given, without stripping tabs or line breaks.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set(ByVal value As String)
                Me.zoneAbbreviationField = Value
            End Set
        End Property

        ''' <summary>
        ''' Offset text, written as an attribute when not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ZoneOffset() As String
            Get
                Return Me.zoneOffsetField
            End Get
            Set(ByVal value As String)
                Me.zoneOffsetField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Has the same shape as timeZoneInfoDefaultTimeZone but is a separate class because it maps a
    ''' different anonymous element. An instance of one cannot be assigned to a property of the
    ''' other without copying each property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class timeZoneInfoDaylightSavingsTimeZone

        Private zoneAbbreviationField As String

        Private zoneOffsetField As String

        ''' <summary>
        ''' Declared as a normalizedString attribute. The value is stored unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set(ByVal value As String)
                Me.zoneAbbreviationField = Value
            End Set
        End Property

        ''' <summary>
        ''' Offset text for daylight time, never parsed or compared with the standard offset.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ZoneOffset() As String
            Get
                Return Me.zoneOffsetField
            End Get
            Set(ByVal value As String)
                Me.zoneOffsetField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A note is an element whose character content is the note text, decorated with optional type,
    ''' href, title and show attributes. Any attribute left Nothing is not written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class NoteType

        ''' <summary>
        ''' The four attribute members are plain strings, and their contents are not checked or
        ''' restricted to any list of values.
        ''' </summary>
        Private typeField As String

        Private hrefField As String

        Private titleField As String

        Private showField As String

        Private valueField As String

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As String)
                Me.typeField = Value
            End Set
        End Property

        ''' <summary>
        ''' Link text stored as given, with no validation.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property href() As String
            Get
                Return Me.hrefField
            End Get
            Set(ByVal value As String)
                Me.hrefField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property title() As String
            Get
                Return Me.titleField
            End Get
            Set(ByVal value As String)
                Me.titleField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property show() As String
            Get
                Return Me.showField
            End Get
            Set(ByVal value As String)
                Me.showField = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlText makes this member the element's character content rather than a child element,
        ''' so the text between the note's start and end tags round-trips through Value.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(ByVal value As String)
                ' Inside the setter, Value names the parameter, which shadows the property of the
                ' same name because VB ignores case. So this line stores the incoming string
                ' rather than calling the property recursively.
                Me.valueField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Base for location shapes. It carries only the spatial reference name, and XmlInclude lets
    ''' members typed as this class carry LatLonPointType or LatLonBoxType instances, told apart in
    ''' XML by xsi:type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonPointType)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonBoxType))> _
    Public Class GeogLocationType

        ''' <summary>
        ''' Initialised to EPSG:4326, the well-known code for WGS 84 latitude/longitude, to match
        ''' the DefaultValue on srs. If the two ever differ, an object holding the default would be
        ''' written without srs and read back with the initialiser's value instead.
        ''' </summary>
        Private srsField As String = "EPSG:4326"

        ''' <summary>
        ''' The serializer omits srs when it equals the declared default and writes it otherwise.
        ''' Assigning Nothing also writes no attribute, yet a reader then restores EPSG:4326 from
        ''' the initialiser, so Nothing does not survive a round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("EPSG:4326")> _
        Public Property srs() As String
            Get
                Return Me.srsField
            End Get
            Set(ByVal value As String)
                Me.srsField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Axis-aligned bounding box whose edges are interpreted in the srs inherited from
    ''' GeogLocationType. The four edges are written as child elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class LatLonBoxType
        Inherits GeogLocationType

        ''' <summary>
        ''' None of the four edges has a Specified flag, so all are always written, and an unset
        ''' edge goes out as 0. Nothing enforces south below north or west below east; for example,
        ''' south 35 with north 30 is stored and written as given.
        ''' </summary>
        Private southField As Double

        Private westField As Double

        Private northField As Double

        Private eastField As Double

        ''' <summary>
        ''' Plain Double accessor. Any value, including NaN, is stored and serialised unchanged.
        ''' </summary>
        Public Property south() As Double
            Get
                Return Me.southField
            End Get
            Set(ByVal value As Double)
                Me.southField = Value
            End Set
        End Property

        Public Property west() As Double
            Get
                Return Me.westField
            End Get
            Set(ByVal value As Double)
                Me.westField = Value
            End Set
        End Property

        Public Property north() As Double
            Get
                Return Me.northField
            End Get
            Set(ByVal value As Double)
                Me.northField = Value
            End Set
        End Property

        ''' <summary>
        ''' Same pass-through as the other edges. No wrap-around or range check is applied to
        ''' longitude.
        ''' </summary>
        Public Property east() As Double
            Get
                Return Me.eastField
            End Get
            Set(ByVal value As Double)
                Me.eastField = Value
            End Set
        End Property
    End Class

    '<summary>
    'Type for describing information about details of a point location
    '</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SiteInfoType
        Inherits SourceInfoType

        ''' <summary>
        ''' A site subclasses SourceInfoType and is listed in its XmlInclude. It can therefore stand
        ''' wherever a SourceInfoType is expected and is then tagged with xsi:type.
        ''' </summary>
        Private siteNameField As String

        ''' <summary>
        ''' A site may carry several codes, each serialised as its own siteCode element.
        ''' </summary>
        Private siteCodeField() As SiteInfoTypeSiteCode

        ''' <summary>
        ''' Shares the timeZoneInfo class with DataSetInfoType, so both serialise time-zone data
        ''' identically.
        ''' </summary>
        Private timeZoneInfoField As timeZoneInfo

        ''' <summary>
        ''' Wrapper holding the geographic location and any local coordinates. If it is Nothing, no
        ''' geoLocation element is written.
        ''' </summary>
        Private geoLocationField As SiteInfoTypeGeoLocation

        ''' <summary>
        ''' Paired with a Specified flag so that an elevation of 0 and an unknown elevation can be
        ''' told apart. With the flag True, 0 is written as 0; with it False, nothing is written.
        ''' </summary>
        Private elevation_mField As Double

        Private elevation_mFieldSpecified As Boolean

        ''' <summary>
        ''' Written whenever it is not Nothing, independently of elevation_mSpecified, so a datum
        ''' can appear without any elevation.
        ''' </summary>
        Private verticalDatumField As String

        ''' <summary>
        ''' Repeated note elements, one per array item.
        ''' </summary>
        Private noteField() As NoteType

        Private extensionField As Object

        ''' <summary>
        ''' Each string in the array becomes its own altname element.
        ''' </summary>
        Private altnameField() As String

        ''' <summary>
        ''' Held as a string attribute with no uniqueness check here.
        ''' </summary>
        Private oidField As String

        ''' <summary>
        ''' Value-type timestamp gated by metadataDateTimeFieldSpecified, like creationTime in
        ''' QueryInfoType.
        ''' </summary>
        Private metadataDateTimeField As System.DateTime

        Private metadataDateTimeFieldSpecified As Boolean

        '<summary>
        'Name of the dataset site (usually a short descriptive name)
        '</summary>
        Public Property siteName() As String
            Get
                Return Me.siteNameField
            End Get
            Set(ByVal value As String)
                Me.siteNameField = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement("siteCode") flattens the array into repeated siteCode elements directly under
        ''' the site.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("siteCode")> _
        Public Property siteCode() As SiteInfoTypeSiteCode()
            Get
                Return Me.siteCodeField
            End Get
            Set(ByVal value() As SiteInfoTypeSiteCode)
                Me.siteCodeField = Value
            End Set
        End Property

        Public Property timeZoneInfo() As timeZoneInfo
            Get
                Return Me.timeZoneInfoField
            End Get
            Set(ByVal value As timeZoneInfo)
                Me.timeZoneInfoField = Value
            End Set
        End Property

        Public Property geoLocation() As SiteInfoTypeGeoLocation
            Get
                Return Me.geoLocationField
            End Get
            Set(ByVal value As SiteInfoTypeGeoLocation)
                Me.geoLocationField = Value
            End Set
        End Property

        Public Property elevation_m() As Double
            Get
                ' Getter returns 0 for an unset elevation, so callers should consult
                ' elevation_mSpecified before trusting it.
                Return Me.elevation_mField
            End Get
            Set(ByVal value As Double)
                Me.elevation_mField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property elevation_mSpecified() As Boolean
            Get
                Return Me.elevation_mFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.elevation_mFieldSpecified = Value
            End Set
        End Property

        Public Property verticalDatum() As String
            Get
                Return Me.verticalDatumField
            End Get
            Set(ByVal value As String)
                Me.verticalDatumField = Value
            End Set
        End Property

        '<summary>
        'Unstructured notes explaining additional details about this site
        '</summary>
        <System.Xml.Serialization.XmlElementAttribute("note")> _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set(ByVal value() As NoteType)
                Me.noteField = Value
            End Set
        End Property

        '<summary>
        'Extended form for including additional information not covered above.
        '</summary>
        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set(ByVal value As Object)
                Me.extensionField = Value
            End Set
        End Property

        '<summary>
        'Zero or more alternate names for this site (usually local language place names)
        '</summary>
        <System.Xml.Serialization.XmlElementAttribute("altname")> _
        Public Property altname() As String()
            Get
                Return Me.altnameField
            End Get
            Set(ByVal value() As String)
                Me.altnameField = Value
            End Set
        End Property

        '<summary>
        'A unique identifier for this object
        '</summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property oid() As String
            Get
                ' The oid attribute is declared as normalizedString. The stored text is not
                ' altered.
                Return Me.oidField
            End Get
            Set(ByVal value As String)
                Me.oidField = Value
            End Set
        End Property

        '<summary>
        'Optional date-time field records when the Site information was last updated
        '</summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property metadataDateTime() As System.DateTime
            Get
                ' Serialised as an xs:dateTime attribute, but only when metadataDateTimeSpecified
                ' is True.
                Return Me.metadataDateTimeField
            End Get
            Set(ByVal value As System.DateTime)
                Me.metadataDateTimeField = Value
            End Set
        End Property

        '<summary>
        'Optional date-time field records when the Site information was last updated
        '</summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.metadataDateTimeFieldSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A site code element: the code itself is the element text held in Value, qualified by
    ''' attributes for network, site ID and agency and an optional defaultId flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SiteInfoTypeSiteCode

        ''' <summary>
        ''' Boolean attribute gated by defaultIdFieldSpecified.
        ''' </summary>
        Private defaultIdField As Boolean

        Private defaultIdFieldSpecified As Boolean

        Private networkField As String

        Private siteIDField As String

        Private agencyCodeField As String

        Private agencyNameField As String

        Private valueField As String

        ''' <summary>
        ''' With defaultIdSpecified False, even a True defaultId is left out of the XML, and a
        ''' reader then sees no default marker.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property defaultId() As Boolean
            Get
                Return Me.defaultIdField
            End Get
            Set(ByVal value As Boolean)
                Me.defaultIdField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultIdSpecified() As Boolean
            Get
                Return Me.defaultIdFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.defaultIdFieldSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Each of the four descriptive attributes is declared as normalizedString and stored
        ''' verbatim.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set(ByVal value As String)
                Me.networkField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property siteID() As String
            Get
                Return Me.siteIDField
            End Get
            Set(ByVal value As String)
                Me.siteIDField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property agencyCode() As String
            Get
                Return Me.agencyCodeField
            End Get
            Set(ByVal value As String)
                Me.agencyCodeField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property agencyName() As String
            Get
                Return Me.agencyNameField
            End Get
            Set(ByVal value As String)
                Me.agencyNameField = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlText puts the code string itself between the siteCode tags rather than in a child
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(ByVal value As String)
                ' Value here is the setter parameter, which shadows the same-named property, so
                ' the field receives the new string without recursion.
                Me.valueField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups the site's geographic location with zero or more local XY coordinate entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class SiteInfoTypeGeoLocation

        ''' <summary>
        ''' Typed as the GeogLocationType base, so it can hold the derived shapes listed in that
        ''' class's XmlInclude, distinguished on the wire by xsi:type.
        ''' </summary>
        Private geogLocationField As GeogLocationType

        Private localSiteXYField() As SiteInfoTypeGeoLocationLocalSiteXY

        Public Property geogLocation() As GeogLocationType
            Get
                Return Me.geogLocationField
            End Get
            Set(ByVal value As GeogLocationType)
                Me.geogLocationField = Value
            End Set
        End Property

        ''' <summary>
        ''' Each array item becomes its own localSiteXY element under geoLocation, with no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("localSiteXY")> _
        Public Property localSiteXY() As SiteInfoTypeGeoLocationLocalSiteXY()
            Get
                Return Me.localSiteXYField
            End Get
            Set(ByVal value() As SiteInfoTypeGeoLocationLocalSiteXY)
                Me.localSiteXYField = Value
            End Set
        End Property
    End Class


    '<summary>
    'Type for describing Variable information 
    '</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")> _
    Public Class VariableInfoType

        ''' <summary>
        ''' Several codes per variable, each written as a repeated variableCode element.
        ''' </summary>
        Private variableCodeField() As variableCode

        Private variableNameField As String

        Private variableDescriptionField As String

        ''' <summary>
        ''' Each enum-valued member here is paired with a Specified flag. An enum field always holds
        ''' some value, 0 by default, so without the flag the serializer could not tell a chosen
        ''' value from an unset one.
        ''' </summary>
        Private valueTypeField As valueTypeEnum

        Private valueTypeFieldSpecified As Boolean

        Private dataTypeField As dataTypeEnum

        Private dataTypeFieldSpecified As Boolean

        ''' <summary>
        ''' Still serialised when generalCategoryFieldSpecified is True, whatever its deprecated
        ''' status.
        ''' </summary>
        Private generalCategoryField As generalCategoryEnum

        Private generalCategoryFieldSpecified As Boolean

        Private sampleMediumField As SampleMediumEnum

        Private sampleMediumFieldSpecified As Boolean

        ''' <summary>
        ''' Units description. If it is Nothing, no units element is written.
        ''' </summary>
        Private unitsField As units

        ''' <summary>
        ''' The type name is bracketed because Option is a VB keyword. The brackets do not appear in
        ''' the XML.
        ''' </summary>
        Private optionsField() As [option]

        Private noteField() As NoteType

        Private relatedField As VariableInfoTypeRelated

        Private extensionField As Object

        ''' <summary>
        ''' Held as text rather than a number, so it is written exactly as assigned; for example,
        ''' -9999 and -9999.0 would appear as different values.
        ''' </summary>
        Private noDataValueField As String

        ''' <summary>
        ''' Marked nullable on its property, so Nothing serialises differently from the other
        ''' optional elements.
        ''' </summary>
        Private timeSupportField As VariableInfoTypeTimeSupport

        Private oidField As String

        Private metadataDateTimeField As System.DateTime

        Private metadataDateTimeFieldSpecified As Boolean

        ''' <summary>
        ''' Plain string attribute. Unlike the network on SiteInfoTypeSiteCode, it is not declared
        ''' as normalizedString.
        ''' </summary>
        Private networkField As String

        Private vocabularyField As String

        ''' <summary>
        ''' The default flag is gated by defaultFieldSpecified, so False and absent remain
        ''' distinguishable.
        ''' </summary>
        Private defaultField As Boolean

        Private defaultFieldSpecified As Boolean

        '<summary>
        'Alphanumeric variable code (there can be several codes per variable)
        '</summary>
        <System.Xml.Serialization.XmlElementAttribute("variableCode")> _
        Public Property variableCode() As variableCode()
            Get
                ' XmlElement("variableCode") writes the array as repeated sibling elements without
                ' an enclosing list.
                Return Me.variableCodeField
            End Get
            Set(ByVal value() As variableCode)
                Me.variableCodeField = Value
            End Set
        End Property

        '<summary>
        'Name of the variable, or common name for convenience
        '</summary>
        Public Property variableName() As String
            Get
                Return Me.variableNameField
            End Get
            Set(ByVal value As String)
                Me.variableNameField = Value
            End Set
        End Property

        '<summary>
        'Deprecated.  the variableName and variable definition file.
        '</summary>
        Public Property variableDescription() As String
            Get
                Return Me.variableDescriptionField
            End Get
            Set(ByVal value As String)
                Me.variableDescriptionField = Value
            End Set
        End Property

        '<summary>
        'category of data values
        '</summary>
        Public Property valueType() As valueTypeEnum
            Get
                ' Written only when valueTypeSpecified is True; otherwise the enum's current value
                ' is ignored.
                Return Me.valueTypeField
            End Get
            Set(ByVal value As valueTypeEnum)
                Me.valueTypeField = Value
            End Set
        End Property

        '<summary>
        'category of data values
        '</summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property valueTypeSpecified() As Boolean
            Get
                Return Me.valueTypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.valueTypeFieldSpecified = Value
            End Set
        End Property

        '<summary>
        'Continuous or Discrete
        '</summary>
        Public Property dataType() As dataTypeEnum
            Get
                ' Written only when dataTypeSpecified is True.
                Return Me.dataTypeField
            End Get
            Set(ByVal value As dataTypeEnum)
                Me.dataTypeField = Value
            End Set
        End Property

        '<summary>
        'Continuous or Discrete
        '</summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dataTypeSpecified() As Boolean
            Get
                Return Me.dataTypeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dataTypeFieldSpecified = Value
            End Set
        End Property

        '<summary>
        'Deprecated.  replaced in WaterML 1.1 by sampleMedium.
        '</summary>
        Public Property generalCategory() As generalCategoryEnum
            Get
                Return Me.generalCategoryField
            End Get
            Set(ByVal value As generalCategoryEnum)
                Me.generalCategoryField = Value
            End Set
        End Property

        '<summary>
        'Deprecated.  replaced in WaterML 1.1 by sampleMedium.
        '</summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property generalCategorySpecified() As Boolean
            Get
                Return Me.generalCategoryFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.generalCategoryFieldSpecified = Value
            End Set
        End Property

        '<summary>
        'The environmental media upon which observation was made
        '</summary>
        Public Property sampleMedium() As SampleMediumEnum
            Get
                ' Written only when sampleMediumSpecified is True.
                Return Me.sampleMediumField
            End Get
            Set(ByVal value As SampleMediumEnum)
                Me.sampleMediumField = Value
            End Set
        End Property

        '<summary>
        'The environmental media upon which observation was made
        '</summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property sampleMediumSpecified() As Boolean
            Get
                Return Me.sampleMediumFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.sampleMediumFieldSpecified = Value
            End Set
        End Property

        '<summary>
        'Definition of field contents:  Measurement units at point of collection if DataType=Continuous, or measurement units resulting from laboratory analysis of the sample if DataType=Discrete. Data values are created by mapping from captured value, to variable specific dimensionless values for each valueType according to the specific variable mapping table.  For example, data values within WaterML v1.1 from an ADCP are in discharge units (m3/sec), as mapped from captured velocity units (m/sec).  For the water temperature variable, values within WaterML are in degrees Celsius, as converted from degrees Kelvin as input to the system.  It is stated that the mapping rules for variables are stored in a variable mapping table (persisted information) and WaterML is pointed to the variable mapping table. The units expected in WaterML is stated to be specific for each variable for each valueType.  Documentation for the mapping table is included in the specification to assist with outsourced metadata services used by the system.
        '</summary>
        Public Property units() As units
            Get
                Return Me.unitsField
            End Get
            Set(ByVal value As units)
                Me.unitsField = Value
            End Set
        End Property

        '<summary>
        'Zero or more option elements to be used as qualifiers describing
        'this instance of a variable, i.e. vertical location of site, crop type,
        'forest canopy, etc...
        '</summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("option", IsNullable:=False)> _
        Public Property options() As [option]()
            Get
                ' XmlArrayItem gives an options wrapper element containing one option element per
                ' item. IsNullable:=False means a Nothing item is not written as a nil element,
                ' and a Nothing array writes no options wrapper.
                Return Me.optionsField
            End Get
            Set(ByVal value() As [option])
                Me.optionsField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("note")> _
        Public Property note() As NoteType()
            Get
                ' Flat repeated note elements, unlike options, which has a wrapper.
                Return Me.noteField
            End Get
            Set(ByVal value() As NoteType)
                Me.noteField = Value
            End Set
        End Property

        Public Property related() As VariableInfoTypeRelated
            Get
                ' Related-variable information. If it is Nothing, the element is omitted.
                Return Me.relatedField
            End Get
            Set(ByVal value As VariableInfoTypeRelated)
                Me.relatedField = Value
            End Set
        End Property

        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set(ByVal value As Object)
                Me.extensionField = Value
            End Set
        End Property

        '<summary>
        'Value used to reprsent no data at a site for this variable
        '</summary>
        Public Property NoDataValue() As String
            Get
                Return Me.noDataValueField
            End Get
            Set(ByVal value As String)
                Me.noDataValueField = Value
            End Set
        End Property

        '<summary>
        'Time support describes the time coverage applied to a single data value.  Also referred to as an instantaneous data value, nstantaneous refers to the notion of being    of a relatively small time interval. In practical terms most instruments do not make point measurements, but rather average a signal over a short interval (e.g., 1 second). the time support, this definition states that the time-interval for instantaneous data would be usually 1 second or less.
        '</summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property timeSupport() As VariableInfoTypeTimeSupport
            Get
                ' With IsNullable:=True, Nothing is written as an empty timeSupport element
                ' carrying xsi:nil="true" rather than being left out, and such an element reads
                ' back as Nothing.
                Return Me.timeSupportField
            End Get
            Set(ByVal value As VariableInfoTypeTimeSupport)
                Me.timeSupportField = Value
            End Set
        End Property

        '<summary>
        'A unique identifier for this object
        '</summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property oid() As String
            Get
                ' The oid attribute is declared as normalizedString and stored unchanged.
                Return Me.oidField
            End Get
            Set(ByVal value As String)
                Me.oidField = Value
            End Set
        End Property

        '<summary>
        'Optional date-time field records when the Variable information was last updated
        '</summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property metadataDateTime() As System.DateTime
            Get
                ' Written as an xs:dateTime attribute only while metadataDateTimeSpecified is
                ' True.
                Return Me.metadataDateTimeField
            End Get
            Set(ByVal value As System.DateTime)
                Me.metadataDateTimeField = Value
            End Set
        End Property

        '<summary>
        'Optional date-time field records when the Variable information was last updated
        '</summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.metadataDateTimeFieldSpecified = Value
            End Set
        End Property

        '<summary>
        'A network name used to group variables.
        '</summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property network() As String
            Get
                ' Network attribute text, written when not Nothing.
                Return Me.networkField
            End Get
            Set(ByVal value As String)
                Me.networkField = Value
            End Set
        End Property

        '<summary>
        'The name or organization of a controlled vocabulary from which the variable is found.
        '</summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property vocabulary() As String
            Get
                ' Vocabulary attribute text, written when not Nothing.
                Return Me.vocabularyField
            End Get
            Set(ByVal value As String)
                Me.vocabularyField = Value
            End Set
        End Property

        ''' <summary>
        ''' The property name is bracketed because Default is a VB keyword. The serialised attribute
        ''' is named default without brackets.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set(ByVal value As Boolean)
                Me.defaultField = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                ' XmlIgnore'd presence flag. The serializer uses it to decide whether the default
                ' attribute is written and sets it when one is read.
                Return Me.defaultFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.defaultFieldSpecified = Value
            End Set
        End Property
    End Class
End Namespace
