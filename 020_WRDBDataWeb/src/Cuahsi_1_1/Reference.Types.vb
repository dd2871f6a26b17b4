' Data types of this namespace's generated client that its callers use and no file held.

Namespace Cuahsi_1_1

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class DataSetInfoTypeTimeZoneInfoDaylightSavingsTimeZone

        ''' <summary>
        ''' Both members are attributes. ZoneAbbreviation carries the normalizedString schema type
        ''' through DataType. ZoneOffset is kept as plain text, so an offset such as -05:00 is not
        ''' parsed into a number or TimeSpan here, and callers must do that themselves.
        ''' </summary>
        Private zoneAbbreviationField As String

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

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class DataSetInfoTypeTimeZoneInfoDefaultTimeZone

        ''' <summary>
        ''' Same two attributes as the daylight-savings class, but a separate type, since each
        ''' inline element gets its own anonymous class. An instance of one cannot be assigned to
        ''' the other without copying both strings.
        ''' </summary>
        Private zoneAbbreviationField As String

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

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cuahsi.org/waterML/1.1/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class LatLonPointType
        Inherits GeogLocationType

        ''' <summary>
        ''' Always written because there is no Specified flag, so an unset point goes out as 0, 0.
        ''' No range check is made. This class relies on the implicit constructor, which still runs
        ''' GeogLocationType's constructor first.
        ''' </summary>
        Private latitudeField As Double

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
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")>  _
Public Class SiteInfoTypeGeoLocationLocalSiteXY
    
    ''' <summary>
    ''' X and Y are always written and read as 0 when absent. Only Z is optional, through
    ''' ZSpecified.
    ''' </summary>
    Private xField As Double
    
    Private yField As Double
    
    Private zField As Double
    
    ''' <summary>
    ''' Z is written only when this is True, and reading sets it when the element is present. False
    ''' after a read means Z holds only the default 0.
    ''' </summary>
    Private zFieldSpecified As Boolean
    
    ''' <summary>
    ''' Flattened by XmlElement("note") on its property: each entry becomes a sibling note element
    ''' with no wrapping element.
    ''' </summary>
    Private noteField() As NoteType
    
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.cuahsi.org/waterML/1.1/")> _
    Public Class SiteInfoTypeTimeZoneInfoDaylightSavingsTimeZone

        ''' <summary>
        ''' Same attribute pair as the other time-zone classes. The short names Serializable and
        ''' DebuggerStepThrough above resolve to the same attribute classes as the longer spellings
        ''' used elsewhere.
        ''' </summary>
        Private zoneAbbreviationField As String

        Private zoneOffsetField As String

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")> _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set(ByVal value As String)
                Me.zoneAbbreviationField = value
            End Set
        End Property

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

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cuahsi.org/waterML/1.1/"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SiteInfoTypeTimeZoneInfoDefaultTimeZone

        ''' <summary>
        ''' Separate anonymous type with the same two attributes. ZoneOffset is again plain text,
        ''' not a parsed offset.
        ''' </summary>
        Private zoneAbbreviationField As String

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

    ''' <summary>A named property: its name and other details as attributes, its value as the text.</summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class PropertyType

        ''' <summary>
        ''' Public fields instead of properties; the serializer handles both. For example, name
        ''' "depth", unit "m" and Value "3.2" give an element carrying those two attributes with
        ''' text 3.2, while uri and type are omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> Public name As String
        <System.Xml.Serialization.XmlAttributeAttribute()> Public uri As String
        <System.Xml.Serialization.XmlAttributeAttribute()> Public type As String
        <System.Xml.Serialization.XmlAttributeAttribute()> Public unit As String
        <System.Xml.Serialization.XmlTextAttribute()> Public Value As String
    End Class

    ''' <summary>One latitude/longitude pair of a site's coordinates.</summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.1/")>  _
    Public Class CoordType

        ''' <summary>
        ''' Without XmlAttribute these two become child elements, while srs is an attribute of the
        ''' coordinate element. Both Doubles are always written, as 0 when never set, since there is
        ''' no Specified flag.
        ''' </summary>
        Public latitude As Double
        Public longitude As Double
        <System.Xml.Serialization.XmlAttributeAttribute()> Public srs As String
    End Class

End Namespace
