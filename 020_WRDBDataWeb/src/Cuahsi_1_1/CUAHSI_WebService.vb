' Maps WaterML 1.1 XML content onto .NET classes for System.Xml.Serialization, and wraps the
' outcome of asynchronous service calls for their completion events. The response classes are at
' the top of the tree: TimeSeriesResponseType and VariablesResponseType each hold a queryInfo
' element plus an array, and a site's seriesCatalog nests series entries that carry a variable, a
' value count and a time period. Value-type members that may be absent from the XML use a paired
' XmlIgnore'd "Specified" flag. The serializer reads that flag on write and sets it on read. Each
' completed-event-args class keeps the raw results array from the call. Its Result property checks
' for failure or cancellation first, and only then casts element 0 to the expected type.
Imports WRDB.DataWeb.HIS.CUAHSI.Generated

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Cuahsi_1_1

    ''' <summary>
    ''' Holds the content of a variable-code element. The code itself is the element text, and the
    ''' qualifiers are attributes. AnonymousType:=True means this class has no schema type name of
    ''' its own, so it only appears under the element name chosen by the property that holds it.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class VariableInfoTypeVariableCode

        Private networkField As String

        Private vocabularyField As String

        Private defaultField As Boolean

        ''' <summary>
        ''' Works with defaultField through defaultSpecified, because a Boolean cannot be Nothing.
        ''' Without this flag the serializer could not tell a missing "default" attribute from one
        ''' that says false.
        ''' </summary>
        Private defaultFieldSpecified As Boolean

        Private variableIDField As Integer

        Private variableIDFieldSpecified As Boolean

        Private valueField As String

        ''' <summary>
        ''' DataType "token" maps this attribute to xs:token in the schema mapping. The value is
        ''' still kept and handed out as a plain String.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set(value As String)
                Me.networkField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set(value As String)
                Me.vocabularyField = value
            End Set
        End Property

        ''' <summary>
        ''' The name is in brackets because Default is a Visual Basic keyword. The XML attribute
        ''' name is still the lowercase "default".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set(value As Boolean)
                Me.defaultField = value
            End Set
        End Property

        ''' <summary>
        ''' On write, the "default" attribute is emitted only when this flag is True. On read, the
        ''' serializer sets it to True when the attribute is present. For example, default=False
        ''' with the flag False writes no attribute, while the flag True writes default="false".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set(value As Boolean)
                Me.defaultFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' variableID is an Integer, so its zero value is indistinguishable from "not set" without
        ''' variableIDSpecified. Set that flag whenever this value should appear in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property variableID() As Integer
            Get
                Return Me.variableIDField
            End Get
            Set(value As Integer)
                Me.variableIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Controls whether the variableID attribute is written, and records whether it was present
        ''' on read. If a new value is assigned without also setting this flag to True, the value is
        ''' silently dropped from the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property variableIDSpecified() As Boolean
            Get
                Return Me.variableIDFieldSpecified
            End Get
            Set(value As Boolean)
                Me.variableIDFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlText makes this the element's text content rather than a child element. For
        ''' &lt;variableCode vocabulary="V" variableID="5"&gt;abc&lt;/variableCode&gt;, Value is
        ''' "abc", vocabulary is "V", and variableID is 5 with variableIDSpecified True.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute(DataType:="token")> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(value As String)
                Me.valueField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Holds one option entry. Its text is the option value, and name, optionID and optionCode are
    ''' attributes.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class ArrayOfOptionOption

        Private nameField As String

        Private optionIDField As String

        Private optionCodeField As String

        Private valueField As String

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(value As String)
                Me.nameField = value
            End Set
        End Property

        ''' <summary>
        ''' The schema type xs:integer is unbounded, so the serializer maps it to String here rather
        ''' than Integer. The digits are kept as written; for example, a 20-digit ID survives a
        ''' round trip that an Int32 could not hold.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")> _
        Public Property optionID() As String
            Get
                Return Me.optionIDField
            End Get
            Set(value As String)
                Me.optionIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property optionCode() As String
            Get
                Return Me.optionCodeField
            End Get
            Set(value As String)
                Me.optionCodeField = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the token-typed text in the variable code class, this text has no DataType and is
        ''' read and written as an ordinary string.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(value As String)
                Me.valueField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Groups the parent codes and related codes of a variable. XmlElementAttribute on each array
    ''' makes the entries repeat directly inside this element with no wrapper element. An array left
    ''' as Nothing writes no entries.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class VariableInfoTypeRelated

        Private parentCodeField() As VariableInfoTypeRelatedParentCode

        Private relatedCodeField() As VariableInfoTypeRelatedRelatedCode

        <System.Xml.Serialization.XmlElementAttribute("parentCode")> _
        Public Property parentCode() As VariableInfoTypeRelatedParentCode()
            Get
                Return Me.parentCodeField
            End Get
            Set(value As VariableInfoTypeRelatedParentCode())
                Me.parentCodeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("relatedCode")> _
        Public Property relatedCode() As VariableInfoTypeRelatedRelatedCode()
            Get
                Return Me.relatedCodeField
            End Get
            Set(value As VariableInfoTypeRelatedRelatedCode())
                Me.relatedCodeField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Has the same shape as VariableInfoTypeVariableCode minus variableID. It is a separate class
    ''' because each anonymous type binds to exactly one element in the schema.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class VariableInfoTypeRelatedParentCode

        Private networkField As String

        Private vocabularyField As String

        Private defaultField As Boolean

        ''' <summary>
        ''' Pairs with defaultField in the same way as in the variable code class: the "default"
        ''' attribute is written only while this flag is True.
        ''' </summary>
        Private defaultFieldSpecified As Boolean

        Private valueField As String

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set(value As String)
                Me.networkField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set(value As String)
                Me.vocabularyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set(value As Boolean)
                Me.defaultField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set(value As Boolean)
                Me.defaultFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The parent code value itself, taken from the element text.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(value As String)
                Me.valueField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A twin of VariableInfoTypeRelatedParentCode, bound to the relatedCode elements instead. Any
    ''' change to the shared attributes has to be made in both classes to keep them consistent.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class VariableInfoTypeRelatedRelatedCode

        Private networkField As String

        Private vocabularyField As String

        Private defaultField As Boolean

        ''' <summary>
        ''' Set this to True together with defaultField when the attribute must be emitted.
        ''' </summary>
        Private defaultFieldSpecified As Boolean

        Private valueField As String

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set(value As String)
                Me.networkField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property vocabulary() As String
            Get
                Return Me.vocabularyField
            End Get
            Set(value As String)
                Me.vocabularyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property [default]() As Boolean
            Get
                Return Me.defaultField
            End Get
            Set(value As Boolean)
                Me.defaultField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property defaultSpecified() As Boolean
            Get
                Return Me.defaultFieldSpecified
            End Get
            Set(value As Boolean)
                Me.defaultFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(value As String)
                Me.valueField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Describes the time scale of a variable. unit, timeSpacing and timeSupport are child
    ''' elements, and isRegular is an attribute of the timeScale element itself.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class VariableInfoTypeTimeScale

        Private unitField As UnitsType

        Private timeSpacingField As Single

        ''' <summary>
        ''' timeSpacing is a Single, so this flag decides whether its element is written at all. It
        ''' is also set on read when the element is found.
        ''' </summary>
        Private timeSpacingFieldSpecified As Boolean

        Private timeSupportField As Single

        ''' <summary>
        ''' Plays the same role for timeSupport: a zero support with this flag False produces no
        ''' timeSupport element.
        ''' </summary>
        Private timeSupportFieldSpecified As Boolean

        ''' <summary>
        ''' Initialized to False to match the DefaultValue declared on isRegular below. A fresh
        ''' object therefore serializes without the attribute, and a document that lacks the
        ''' attribute reads back as False.
        ''' </summary>
        Private isRegularField As Boolean = False

        Public Property unit() As UnitsType
            Get
                Return Me.unitField
            End Get
            Set(value As UnitsType)
                Me.unitField = value
            End Set
        End Property

        ''' <summary>
        ''' Has no XmlAttribute marker, so timeSpacing is serialized as a child element. It is only
        ''' emitted when timeSpacingSpecified is True.
        ''' </summary>
        Public Property timeSpacing() As Single
            Get
                Return Me.timeSpacingField
            End Get
            Set(value As Single)
                Me.timeSpacingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property timeSpacingSpecified() As Boolean
            Get
                Return Me.timeSpacingFieldSpecified
            End Get
            Set(value As Boolean)
                Me.timeSpacingFieldSpecified = value
            End Set
        End Property

        Public Property timeSupport() As Single
            Get
                Return Me.timeSupportField
            End Get
            Set(value As Single)
                Me.timeSupportField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property timeSupportSpecified() As Boolean
            Get
                Return Me.timeSupportFieldSpecified
            End Get
            Set(value As Boolean)
                Me.timeSupportFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DefaultValue(False) tells the serializer to skip the attribute whenever the value equals
        ''' False. As a result, isRegular="true" is the only form ever written, and a missing
        ''' attribute means False. Changing the field initializer without changing this default
        ''' would make the two disagree.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property isRegular() As Boolean
            Get
                Return Me.isRegularField
            End Get
            Set(value As Boolean)
                Me.isRegularField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Holds one category of a categorical variable: a numeric data value paired with its text
    ''' description, plus an optional categoryID attribute.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class ArrayOfVariableInfoTypeCategoryCategory

        Private dataValueField As Decimal

        Private descriptionField As String

        Private categoryIDField As Integer

        Private categoryIDFieldSpecified As Boolean

        ''' <summary>
        ''' Has no Specified companion, so dataValue is always written, as 0 when it was never set.
        ''' Decimal keeps the number exactly as read instead of rounding it to binary floating
        ''' point.
        ''' </summary>
        Public Property dataValue() As Decimal
            Get
                Return Me.dataValueField
            End Get
            Set(value As Decimal)
                Me.dataValueField = value
            End Set
        End Property

        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property categoryID() As Integer
            Get
                Return Me.categoryIDField
            End Get
            Set(value As Integer)
                Me.categoryIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Only when this is True does the categoryID attribute appear. A category with ID 0
        ''' therefore needs the flag set explicitly.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property categoryIDSpecified() As Boolean
            Get
                Return Me.categoryIDFieldSpecified
            End Get
            Set(value As Boolean)
                Me.categoryIDFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A named (non-anonymous) type, so it can act as the root of a values response. queryInfo
    ''' comes first, then every timeSeries entry repeated directly with no wrapper element.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class TimeSeriesResponseType

        Private queryInfoField As QueryInfoType

        Private timeSeriesField() As TimeSeriesType

        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set(value As QueryInfoType)
                Me.queryInfoField = value
            End Set
        End Property

        ''' <summary>
        ''' Each array item becomes its own timeSeries element. A response carrying three series
        ''' writes three sibling elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("timeSeries")> _
        Public Property timeSeries() As TimeSeriesType()
            Get
                Return Me.timeSeriesField
            End Get
            Set(value As TimeSeriesType())
                Me.timeSeriesField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The variables response: a queryInfo element plus the list of variable descriptions.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class VariablesResponseType

        Private queryInfoField As QueryInfoType

        Private variablesField() As VariableInfoType

        Public Property queryInfo() As QueryInfoType
            Get
                Return Me.queryInfoField
            End Get
            Set(value As QueryInfoType)
                Me.queryInfoField = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the flat arrays elsewhere, XmlArrayItemAttribute wraps the items in a "variables"
        ''' element, with one "variable" child per array entry. IsNullable:=False means no entry is
        ''' written as an xsi:nil placeholder.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("variable", IsNullable:=False)> _
        Public Property variables() As VariableInfoType()
            Get
                Return Me.variablesField
            End Get
            Set(value As VariableInfoType())
                Me.variablesField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The base type for time periods. The XmlInclude attributes register its three subclasses, so
    ''' a member typed as TimePeriodType can carry any of them. The serializer marks such a member
    ''' with xsi:type and uses that marker on read to build the right subclass. Serializing a
    ''' subclass that is not listed here fails with an InvalidOperationException.
    ''' </summary>
    <System.Serializable(), _
     System.Xml.Serialization.XmlInclude(GetType(TimePeriodRealTimeType)), _
     System.Xml.Serialization.XmlInclude(GetType(TimeSingleType)), _
     System.Xml.Serialization.XmlInclude(GetType(TimeIntervalType)), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class TimePeriodType

        ''' <summary>
        ''' beginDateTime and endDateTime have no Specified flags, so they are always written. An
        ''' unset value goes out as DateTime.MinValue.
        ''' </summary>
        Private beginDateTimeField As System.DateTime

        Private endDateTimeField As System.DateTime

        Private beginDateTimeUTCField As System.DateTime

        ''' <summary>
        ''' The UTC begin time is optional. beginDateTimeUTC is written only when this flag is True,
        ''' and it is set on read when the element exists.
        ''' </summary>
        Private beginDateTimeUTCFieldSpecified As Boolean

        Private endDateTimeUTCField As System.DateTime

        ''' <summary>
        ''' Governs the endDateTimeUTC element in the same way, independently of the begin flag.
        ''' </summary>
        Private endDateTimeUTCFieldSpecified As Boolean

        Public Property beginDateTime() As System.DateTime
            Get
                Return Me.beginDateTimeField
            End Get
            Set(value As System.DateTime)
                Me.beginDateTimeField = value
            End Set
        End Property

        Public Property endDateTime() As System.DateTime
            Get
                Return Me.endDateTimeField
            End Get
            Set(value As System.DateTime)
                Me.endDateTimeField = value
            End Set
        End Property

        Public Property beginDateTimeUTC() As System.DateTime
            Get
                Return Me.beginDateTimeUTCField
            End Get
            Set(value As System.DateTime)
                Me.beginDateTimeUTCField = value
            End Set
        End Property

        ''' <summary>
        ''' The short XmlIgnore form has the same effect as the full XmlIgnoreAttribute used in the
        ''' other classes. It keeps this flag out of the XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property beginDateTimeUTCSpecified() As Boolean
            Get
                Return Me.beginDateTimeUTCFieldSpecified
            End Get
            Set(value As Boolean)
                Me.beginDateTimeUTCFieldSpecified = value
            End Set
        End Property

        Public Property endDateTimeUTC() As System.DateTime
            Get
                Return Me.endDateTimeUTCField
            End Get
            Set(value As System.DateTime)
                Me.endDateTimeUTCField = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property endDateTimeUTCSpecified() As Boolean
            Get
                Return Me.endDateTimeUTCFieldSpecified
            End Get
            Set(value As Boolean)
                Me.endDateTimeUTCFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A period subclass that adds a realTimeDataPeriod element after the inherited begin and end
    ''' times. A member declared as TimePeriodType holds it through the XmlInclude on the base.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class TimePeriodRealTimeType
        Inherits TimePeriodType

        Private realTimeDataPeriodField As String

        ''' <summary>
        ''' DataType "duration" maps xs:duration onto a String. The duration text is passed through
        ''' as written, not converted to a TimeSpan.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="duration")> _
        Public Property realTimeDataPeriod() As String
            Get
                Return Me.realTimeDataPeriodField
            End Get
            Set(value As String)
                Me.realTimeDataPeriodField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A period subclass that adds a single timestamp element next to the inherited begin and end
    ''' times.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class TimeSingleType
        Inherits TimePeriodType

        ''' <summary>
        ''' The timeSingle element is a DateTime without a Specified flag, so it is always written,
        ''' as DateTime.MinValue when unset.
        ''' </summary>
        Private timeSingleField As System.DateTime

        Public Property timeSingle() As System.DateTime
            Get
                Return Me.timeSingleField
            End Get
            Set(value As System.DateTime)
                Me.timeSingleField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Adds no members of its own. Its only effect is that a period can be tagged with this
    ''' subtype's xsi:type name and be read back as this class.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class TimeIntervalType
        Inherits TimePeriodType

    End Class

    ''' <summary>
    ''' Holds one series catalog for a site: optional notes, the series entries, and catalog
    ''' properties as flat repeated elements. It also has a free-form extension element and the
    ''' menuGroupName and serviceWsdl attributes.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class seriesCatalogType

        Private noteField() As NoteType

        Private seriesField() As seriesCatalogTypeSeries

        Private seriesCatalogPropertyField() As PropertyType

        ''' <summary>
        ''' Typed as Object, so the serializer writes the runtime type with xsi:type. On read,
        ''' content it cannot map to a known type comes back as an array of XmlNode rather than a
        ''' typed object.
        ''' </summary>
        Private extensionField As Object

        Private menuGroupNameField As String

        Private serviceWsdlField As String

        <System.Xml.Serialization.XmlElementAttribute("note")> _
        Public Property note() As NoteType()
            Get
                Return Me.noteField
            End Get
            Set(value As NoteType())
                Me.noteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("series")> _
        Public Property series() As seriesCatalogTypeSeries()
            Get
                Return Me.seriesField
            End Get
            Set(value As seriesCatalogTypeSeries())
                Me.seriesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("seriesCatalogProperty")> _
        Public Property seriesCatalogProperty() As PropertyType()
            Get
                Return Me.seriesCatalogPropertyField
            End Get
            Set(value As PropertyType())
                Me.seriesCatalogPropertyField = value
            End Set
        End Property

        Public Property extension() As Object
            Get
                Return Me.extensionField
            End Get
            Set(value As Object)
                Me.extensionField = value
            End Set
        End Property

        ''' <summary>
        ''' normalizedString marks the attribute as xs:normalizedString in the mapping, while the
        ''' value stays a String.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property menuGroupName() As String
            Get
                Return Me.menuGroupNameField
            End Get
            Set(value As String)
                Me.menuGroupNameField = value
            End Set
        End Property

        ''' <summary>
        ''' anyURI is carried as a String; the serializer does not turn it into a Uri object.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")> _
        Public Property serviceWsdl() As String
            Get
                Return Me.serviceWsdlField
            End Get
            Set(value As String)
                Me.serviceWsdlField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Holds one series entry of a catalog. It links a variable to its value count, its time
    ''' interval, and the method, source and quality-control level that produced it. String members
    ''' left as Nothing are omitted from the output.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class seriesCatalogTypeSeries

        Private dataTypeField As String

        Private variableField As VariableInfoType

        ''' <summary>
        ''' A nested object, not a bare Integer. This lets the count carry its countIsEstimated
        ''' attribute alongside the number.
        ''' </summary>
        Private valueCountField As seriesCatalogTypeSeriesValueCount

        ''' <summary>
        ''' Declared as the base period type, so an instance of TimePeriodRealTimeType,
        ''' TimeSingleType or TimeIntervalType can be stored here. This works only because of the
        ''' XmlInclude list on TimePeriodType.
        ''' </summary>
        Private variableTimeIntervalField As TimePeriodType

        Private valueTypeField As String

        Private generalCategoryField As String

        Private sampleMediumField As String

        Private methodField As MethodType

        Private sourceField As SourceType

        Private qualityControlLevelField As QualityControlLevelType

        Private seriesPropertyField() As PropertyType

        Public Property dataType() As String
            Get
                Return Me.dataTypeField
            End Get
            Set(value As String)
                Me.dataTypeField = value
            End Set
        End Property

        Public Property variable() As VariableInfoType
            Get
                Return Me.variableField
            End Get
            Set(value As VariableInfoType)
                Me.variableField = value
            End Set
        End Property

        Public Property valueCount() As seriesCatalogTypeSeriesValueCount
            Get
                Return Me.valueCountField
            End Get
            Set(value As seriesCatalogTypeSeriesValueCount)
                Me.valueCountField = value
            End Set
        End Property

        Public Property variableTimeInterval() As TimePeriodType
            Get
                Return Me.variableTimeIntervalField
            End Get
            Set(value As TimePeriodType)
                Me.variableTimeIntervalField = value
            End Set
        End Property

        Public Property valueType() As String
            Get
                Return Me.valueTypeField
            End Get
            Set(value As String)
                Me.valueTypeField = value
            End Set
        End Property

        Public Property generalCategory() As String
            Get
                Return Me.generalCategoryField
            End Get
            Set(value As String)
                Me.generalCategoryField = value
            End Set
        End Property

        Public Property sampleMedium() As String
            Get
                Return Me.sampleMediumField
            End Get
            Set(value As String)
                Me.sampleMediumField = value
            End Set
        End Property

        Public Property method() As MethodType
            Get
                Return Me.methodField
            End Get
            Set(value As MethodType)
                Me.methodField = value
            End Set
        End Property

        Public Property source() As SourceType
            Get
                Return Me.sourceField
            End Get
            Set(value As SourceType)
                Me.sourceField = value
            End Set
        End Property

        Public Property qualityControlLevel() As QualityControlLevelType
            Get
                Return Me.qualityControlLevelField
            End Get
            Set(value As QualityControlLevelType)
                Me.qualityControlLevelField = value
            End Set
        End Property

        ''' <summary>
        ''' Series properties repeat as flat seriesProperty elements, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("seriesProperty")> _
        Public Property seriesProperty() As PropertyType()
            Get
                Return Me.seriesPropertyField
            End Get
            Set(value As PropertyType())
                Me.seriesPropertyField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Holds a value count whose number is the element text and whose estimate flag is an
    ''' attribute. For &lt;valueCount countIsEstimated="true"&gt;120&lt;/valueCount&gt;, Value is
    ''' 120, countIsEstimated is True and countIsEstimatedSpecified is True.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class seriesCatalogTypeSeriesValueCount

        Private countIsEstimatedField As Boolean

        ''' <summary>
        ''' When False, the countIsEstimated attribute is left out even if countIsEstimatedField is
        ''' True.
        ''' </summary>
        Private countIsEstimatedFieldSpecified As Boolean

        Private valueField As Integer

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property countIsEstimated() As Boolean
            Get
                Return Me.countIsEstimatedField
            End Get
            Set(value As Boolean)
                Me.countIsEstimatedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property countIsEstimatedSpecified() As Boolean
            Get
                Return Me.countIsEstimatedFieldSpecified
            End Get
            Set(value As Boolean)
                Me.countIsEstimatedFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The text is parsed as an Int32. Non-numeric text, or a count beyond the Int32 range,
        ''' makes deserialization of the whole document fail.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()> _
        Public Property Value() As Integer
            Get
                Return Me.valueField
            End Get
            Set(value As Integer)
                Me.valueField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Holds one criteria parameter as a name/value pair, with both parts stored as attributes.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class QueryInfoTypeCriteriaParameter

        Private nameField As String

        Private valueField As String

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(value As String)
                Me.nameField = value
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes an attribute literally named "value" with no DataType, so the text is
        ''' kept exactly as supplied.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set(value As String)
                Me.valueField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Holds one site in a site-info response: its siteInfo element, then any number of
    ''' seriesCatalog elements, then any number of extension elements. None of these have wrappers.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class SiteInfoResponseTypeSite

        Private siteInfoField As SiteInfoType

        Private seriesCatalogField() As seriesCatalogType

        Private extensionField() As Object

        Public Property siteInfo() As SiteInfoType
            Get
                Return Me.siteInfoField
            End Get
            Set(value As SiteInfoType)
                Me.siteInfoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("seriesCatalog")> _
        Public Property seriesCatalog() As seriesCatalogType()
            Get
                Return Me.seriesCatalogField
            End Get
            Set(value As seriesCatalogType())
                Me.seriesCatalogField = value
            End Set
        End Property

        ''' <summary>
        ''' Each array entry becomes one "extension" element. Because entries are typed as Object,
        ''' each one is written with its runtime type marker.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("extension")> _
        Public Property extension() As Object()
            Get
                Return Me.extensionField
            End Get
            Set(value As Object())
                Me.extensionField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Carries the outcome of the asynchronous GetSites call to the completion event handler. The
    ''' constructor is Friend, so only code in this assembly builds these. The base class keeps the
    ''' exception, the cancelled flag and the caller's user state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetSitesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The raw return values of the call. Result reads only the element at index 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' RaiseExceptionIfNecessary throws before any cast is tried. If the call failed, it throws
        ''' a TargetInvocationException wrapping Error. If the call was cancelled, it throws an
        ''' InvalidOperationException. Handlers should test Error and Cancelled before reading
        ''' Result. A Nothing payload comes back as Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The completion arguments for GetSiteInfo. As with GetSites, the result is handed back as a
    ''' String rather than an object tree.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetSiteInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Checks for failure or cancellation first, then casts results(0) to String. A non-String
        ''' payload throws an InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The completion arguments for GetVariableInfo, whose result is also a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetVariableInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws on a failed or cancelled call, and otherwise returns the String at results(0).
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The typed counterpart of GetSitesCompletedEventArgs. Its payload is deserialized into a
    ''' SiteInfoResponseType instead of being returned as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetSitesObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' After the failure check, results(0) must be a SiteInfoResponseType. Any other type
        ''' throws an InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As SiteInfoResponseType
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), SiteInfoResponseType)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The typed completion arguments for GetSiteInfoObject, which also returns a
    ''' SiteInfoResponseType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetSiteInfoObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Raises the stored error or cancellation before casting results(0) to
        ''' SiteInfoResponseType.
        ''' </summary>
        Public ReadOnly Property Result() As SiteInfoResponseType
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), SiteInfoResponseType)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The typed completion arguments for GetVariableInfoObject. Its payload is a
    ''' VariablesResponseType, whose variables array uses the wrapped "variable" items.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetVariableInfoObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws if the call failed or was cancelled. Otherwise it casts results(0) to
        ''' VariablesResponseType.
        ''' </summary>
        Public ReadOnly Property Result() As VariablesResponseType
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), VariablesResponseType)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The completion arguments for GetValues, which return the response as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Only after the error and cancellation check is results(0) cast to String.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The typed counterpart of GetValuesCompletedEventArgs. Its payload is a
    ''' TimeSeriesResponseType holding queryInfo and the repeated timeSeries entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetValuesObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws on failure or cancellation, then casts results(0) to TimeSeriesResponseType.
        ''' </summary>
        Public ReadOnly Property Result() As TimeSeriesResponseType
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), TimeSeriesResponseType)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The completion arguments for the GetSiteInfoMultpleObject call. Like the other site-info
    ''' object calls, its payload is a SiteInfoResponseType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetSiteInfoMultpleObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Casts results(0) to SiteInfoResponseType once RaiseExceptionIfNecessary has passed.
        ''' </summary>
        Public ReadOnly Property Result() As SiteInfoResponseType
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), SiteInfoResponseType)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The completion arguments for GetSitesByBoxObject, which also returns a SiteInfoResponseType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetSitesByBoxObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws on a failed or cancelled call before any cast is made, then casts results(0) to
        ''' SiteInfoResponseType.
        ''' </summary>
        Public ReadOnly Property Result() As SiteInfoResponseType
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), SiteInfoResponseType)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The completion arguments for GetValuesForASiteObject, whose payload is a
    ''' TimeSeriesResponseType like that of GetValuesObject.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetValuesForASiteObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws the stored error or cancellation, otherwise returns results(0) as a
        ''' TimeSeriesResponseType.
        ''' </summary>
        Public ReadOnly Property Result() As TimeSeriesResponseType
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), TimeSeriesResponseType)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The completion arguments for GetVariables, which return the response as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetVariablesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws if the call failed or was cancelled, otherwise returns the String at results(0).
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class
End Namespace
