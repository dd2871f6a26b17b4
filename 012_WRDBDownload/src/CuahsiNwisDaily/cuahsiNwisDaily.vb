' Defines classes that XmlSerializer uses to read and write WaterML 1.0 XML about lab methods,
' samples, sites with their codes, time zones and locations, notes, data sets, series catalogs and
' variables. Each class is a set of private fields behind plain get/set properties with no logic
' of its own, so the serialization attributes alone decide the shape of the XML: element or
' attribute, element names, text content, repeated elements and which subclasses may appear. Data
' nests from the top down. A site response holds sites, a site holds codes, a time zone and a
' location, and a catalog series ties a variable to its method, source and quality level.
' Value-type members that may be absent are paired with a Boolean Specified property, which the
' serializer reads when writing and sets when reading, so callers must set both together.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CuahsiNwisDaily
    
    ''' <summary>
    ''' These attributes place the type in the WaterML namespace, so child elements must carry that
    ''' namespace for the serializer to map them. DebuggerStepThrough makes the debugger step over
    ''' these accessors, and Serializable also allows runtime serialization of instances. Members
    ''' are written as child elements in declaration order, except labMethodID, which becomes an XML
    ''' attribute of the lab method element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class LabMethodType
        
        ''' <summary>
        ''' String fields like this stay Nothing until set, and the serializer omits a member whose
        ''' value is Nothing. An unset lab name therefore produces no labName element at all, not an
        ''' empty one.
        ''' </summary>
        Private labNameField As String
        
        Private labOrganizationField As String
        
        Private labMethodNameField As String
        
        Private labMethodDescriptionField As String
        
        Private labMethodLinkField As String
        
        ''' <summary>
        ''' An Integer cannot be Nothing, so the labMethodIDFieldSpecified flag below decides
        ''' whether the labMethodID attribute appears, not this value. A new instance holds 0 here.
        ''' </summary>
        Private labMethodIDField As Integer
        
        ''' <summary>
        ''' Backs labMethodIDSpecified. While it is False, an ID of 42 stored in labMethodID is
        ''' still not written. Reading a document that has the attribute sets it True, which is how
        ''' a real ID of 0 is told apart from a missing one.
        ''' </summary>
        Private labMethodIDFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property labName() As String
            Get
                Return Me.labNameField
            End Get
            Set
                Me.labNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property labOrganization() As String
            Get
                Return Me.labOrganizationField
            End Get
            Set
                Me.labOrganizationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LabMethodName() As String
            Get
                Return Me.labMethodNameField
            End Get
            Set
                ' There is no XmlElement override, so the element name is the property name
                ' exactly as spelled: LabMethodName with a capital L, unlike the lowercase names
                ' around it. Renaming this property changes the XML it reads and writes.
                Me.labMethodNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property labMethodDescription() As String
            Get
                Return Me.labMethodDescriptionField
            End Get
            Set
                Me.labMethodDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property labMethodLink() As String
            Get
                Return Me.labMethodLinkField
            End Get
            Set
                Me.labMethodLinkField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property labMethodID() As Integer
            Get
                Return Me.labMethodIDField
            End Get
            Set
                ' Assigning an ID alone produces no output. labMethodIDSpecified must also be set
                ' True before serializing, or the attribute is dropped.
                Me.labMethodIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property labMethodIDSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML itself, but the serializer still finds
                ' it by name as the partner of labMethodID. It must keep the name labMethodID
                ' followed by Specified, or the pairing is lost.
                Return Me.labMethodIDFieldSpecified
            End Get
            Set
                Me.labMethodIDFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SampleType
        
        ''' <summary>
        ''' A sample carries a lab code, a sample type enum value and a nested LabMethodType. Its
        ''' sampleID attribute is gated by sampleIDSpecified in the same way as labMethodID on the
        ''' lab method.
        ''' </summary>
        Private labSampleCodeField As String
        
        ''' <summary>
        ''' An enum field with no Specified partner, so the SampleType element is written on every
        ''' serialization. It holds the enum's zero value when never assigned.
        ''' </summary>
        Private sampleType1Field As sampleTypeEnum
        
        Private labMethodField As LabMethodType
        
        Private sampleIDField As Integer
        
        Private sampleIDFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property labSampleCode() As String
            Get
                Return Me.labSampleCodeField
            End Get
            Set
                Me.labSampleCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("SampleType")>  _
        Public Property SampleType1() As sampleTypeEnum
            Get
                Return Me.sampleType1Field
            End Get
            Set
                ' XmlElement fixes the element name as SampleType, so the property name
                ' SampleType1 never appears in the XML, and renaming the property leaves the
                ' output unchanged.
                Me.sampleType1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LabMethod() As LabMethodType
            Get
                ' Returns the nested object itself, so changes made through the returned reference
                ' alter this sample's serialized output. While it is Nothing, no LabMethod element
                ' is written.
                Return Me.labMethodField
            End Get
            Set
                Me.labMethodField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sampleID() As Integer
            Get
                Return Me.sampleIDField
            End Get
            Set
                Me.sampleIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleIDSpecified() As Boolean
            Get
                Return Me.sampleIDFieldSpecified
            End Get
            Set
                Me.sampleIDFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoResponseType
        
        ''' <summary>
        ''' The top of a site-information reply holds a query description followed by the site list.
        ''' Declaration order makes the serializer write queryInfo before the site elements.
        ''' </summary>
        Private queryInfoField As QueryInfoType
        
        ''' <summary>
        ''' XmlElement on an array property makes each entry a sibling site element directly under
        ''' the response, with no wrapping element. A Nothing array writes no site elements, and
        ''' reading a reply that has three site elements yields a three-entry array.
        ''' </summary>
        Private siteField() As site
        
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
        <System.Xml.Serialization.XmlElementAttribute("site")>  _
        Public Property site() As site()
            Get
                Return Me.siteField
            End Get
            Set
                ' Assigning replaces the whole array. To add a site, build a larger array and
                ' assign it, because a .NET array cannot grow in place.
                Me.siteField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoType
        Inherits SourceInfoType
        
        ''' <summary>
        ''' SiteInfoType derives from SourceInfoType, an empty base class whose XmlInclude list
        ''' names this class and DataSetInfoType. That list is what lets a member typed as
        ''' SourceInfoType carry a site, marked in the XML with an xsi:type naming SiteInfoType.
        ''' </summary>
        Private siteNameField As String
        
        ''' <summary>
        ''' A site may carry several codes, written as repeated siteCode elements in array order.
        ''' The defaultId attribute on each code is stored as given.
        ''' </summary>
        Private siteCodeField() As SiteInfoTypeSiteCode
        
        Private timeZoneInfoField As timeZoneInfo
        
        Private geoLocationField As SiteInfoTypeGeoLocation
        
        ''' <summary>
        ''' Worked case: elevation_m set to 312.4 with elevation_mSpecified False writes no
        ''' elevation_m element, and setting the flag True writes it. After reading a document
        ''' without that element, this field holds 0 and the flag is False.
        ''' </summary>
        Private elevation_mField As Double
        
        Private elevation_mFieldSpecified As Boolean
        
        ''' <summary>
        ''' Plain text with no link to elevation_m enforced here, so either one can be written
        ''' without the other.
        ''' </summary>
        Private verticalDatumField As String
        
        Private noteField() As NoteType
        
        ''' <summary>
        ''' Typed as Object so any content can be attached. For a value whose runtime type the
        ''' serializer does not know, writing fails. On reading, what lands here depends on the
        ''' serializer's handling of untyped content, so check the runtime type before casting.
        ''' </summary>
        Private extensionField As Object
        
        ''' <summary>
        ''' Alternate names repeat as sibling altname elements, and their order in the array is
        ''' their order in the XML.
        ''' </summary>
        Private altnameField() As String
        
        ''' <summary>
        ''' normalizedString ties the attribute to that schema type. The string itself is kept
        ''' exactly as assigned or read.
        ''' </summary>
        Private oidField As String
        
        ''' <summary>
        ''' Date is a value type, so the attribute is omitted unless metadataDateTimeSpecified is
        ''' True. A missing attribute reads back as the default Date, midnight on 1 January of year
        ''' 1, with the flag False.
        ''' </summary>
        Private metadataDateTimeField As Date
        
        Private metadataDateTimeFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property siteName() As String
            Get
                Return Me.siteNameField
            End Get
            Set
                Me.siteNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("siteCode")>  _
        Public Property siteCode() As SiteInfoTypeSiteCode()
            Get
                Return Me.siteCodeField
            End Get
            Set
                Me.siteCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property timeZoneInfo() As timeZoneInfo
            Get
                Return Me.timeZoneInfoField
            End Get
            Set
                Me.timeZoneInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property geoLocation() As SiteInfoTypeGeoLocation
            Get
                Return Me.geoLocationField
            End Get
            Set
                Me.geoLocationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property elevation_m() As Double
            Get
                Return Me.elevation_mField
            End Get
            Set
                Me.elevation_mField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property elevation_mSpecified() As Boolean
            Get
                Return Me.elevation_mFieldSpecified
            End Get
            Set
                Me.elevation_mFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property verticalDatum() As String
            Get
                Return Me.verticalDatumField
            End Get
            Set
                Me.verticalDatumField = value
            End Set
        End Property
        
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
        Public Property [extension]() As Object
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("altname")>  _
        Public Property altname() As String()
            Get
                Return Me.altnameField
            End Get
            Set
                Me.altnameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set
                Me.oidField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property metadataDateTime() As Date
            Get
                Return Me.metadataDateTimeField
            End Get
            Set
                Me.metadataDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set
                Me.metadataDateTimeFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoTypeSiteCode
        
        ''' <summary>
        ''' AnonymousType means this class has no named schema type of its own; it is the inline
        ''' type of the siteCode element. The network, siteID, agencyCode and agencyName strings
        ''' become attributes, and the code itself becomes the element's text through Value.
        ''' </summary>
        Private defaultIdField As Boolean
        
        ''' <summary>
        ''' Lets a code either state defaultId explicitly, including false, or leave it out. A False
        ''' defaultId is written only when this flag is True.
        ''' </summary>
        Private defaultIdFieldSpecified As Boolean
        
        Private networkField As String
        
        Private siteIDField As String
        
        Private agencyCodeField As String
        
        Private agencyNameField As String
        
        ''' <summary>
        ''' Written as the text content of siteCode through XmlText. A code with network N and text
        ''' 01234567 serializes as a siteCode element that has a network attribute of N and the text
        ''' 01234567.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property defaultId() As Boolean
            Get
                Return Me.defaultIdField
            End Get
            Set
                Me.defaultIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property defaultIdSpecified() As Boolean
            Get
                Return Me.defaultIdFieldSpecified
            End Get
            Set
                Me.defaultIdFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property network() As String
            Get
                Return Me.networkField
            End Get
            Set
                Me.networkField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property siteID() As String
            Get
                Return Me.siteIDField
            End Get
            Set
                Me.siteIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property agencyCode() As String
            Get
                Return Me.agencyCodeField
            End Get
            Set
                Me.agencyCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property agencyName() As String
            Get
                Return Me.agencyNameField
            End Get
            Set
                Me.agencyNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Here value is the setter's implicit parameter. Under case-insensitive lookup it
                ' takes precedence over the Value property of the same name, so this line stores
                ' the incoming text and does not call the property again.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class timeZoneInfo
        
        ''' <summary>
        ''' Groups a standard zone and a daylight-saving zone for a site or a data set. The class
        ''' shares its name with the timeZoneInfo properties of SiteInfoType and DataSetInfoType
        ''' that hold it.
        ''' </summary>
        Private defaultTimeZoneField As timeZoneInfoDefaultTimeZone
        
        Private daylightSavingsTimeZoneField As timeZoneInfoDaylightSavingsTimeZone
        
        ''' <summary>
        ''' This initializer and the DefaultValue(false) attribute must agree. The serializer omits
        ''' the attribute while the value is false, and a document without it leaves the field at
        ''' this initial false. Setting it True writes the attribute with the value true.
        ''' </summary>
        Private siteUsesDaylightSavingsTimeField As Boolean = false
        
        '''<remarks/>
        Public Property defaultTimeZone() As timeZoneInfoDefaultTimeZone
            Get
                Return Me.defaultTimeZoneField
            End Get
            Set
                Me.defaultTimeZoneField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property daylightSavingsTimeZone() As timeZoneInfoDaylightSavingsTimeZone
            Get
                Return Me.daylightSavingsTimeZoneField
            End Get
            Set
                ' Either zone may be Nothing and is then omitted. Nothing here ties the daylight
                ' zone to siteUsesDaylightSavingsTime.
                Me.daylightSavingsTimeZoneField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property siteUsesDaylightSavingsTime() As Boolean
            Get
                Return Me.siteUsesDaylightSavingsTimeField
            End Get
            Set
                Me.siteUsesDaylightSavingsTimeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class timeZoneInfoDefaultTimeZone
        
        ''' <summary>
        ''' The abbreviation and offset are both string attributes, so an offset is kept as the
        ''' exact text read and is never parsed or range-checked in this class.
        ''' </summary>
        Private zoneAbbreviationField As String
        
        Private zoneOffsetField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set
                Me.zoneAbbreviationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ZoneOffset() As String
            Get
                Return Me.zoneOffsetField
            End Get
            Set
                Me.zoneOffsetField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class timeZoneInfoDaylightSavingsTimeZone
        
        ''' <summary>
        ''' Same shape as timeZoneInfoDefaultTimeZone but a separate class, so one cannot be
        ''' assigned to a member of the other's type. Moving values between them means copying both
        ''' strings.
        ''' </summary>
        Private zoneAbbreviationField As String
        
        Private zoneOffsetField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property ZoneAbbreviation() As String
            Get
                Return Me.zoneAbbreviationField
            End Get
            Set
                Me.zoneAbbreviationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ZoneOffset() As String
            Get
                Return Me.zoneOffsetField
            End Get
            Set
                Me.zoneOffsetField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoTypeGeoLocation
        
        ''' <summary>
        ''' Holds one geographic location plus any number of local coordinates. geogLocation is
        ''' typed as the base GeogLocationType, so it may hold a LatLonPointType or a LatLonBoxType,
        ''' written with an xsi:type marker naming the subclass.
        ''' </summary>
        Private geogLocationField As GeogLocationType
        
        ''' <summary>
        ''' Each entry becomes its own localSiteXY element directly under geoLocation. An empty or
        ''' Nothing array writes none.
        ''' </summary>
        Private localSiteXYField() As SiteInfoTypeGeoLocationLocalSiteXY
        
        '''<remarks/>
        Public Property geogLocation() As GeogLocationType
            Get
                Return Me.geogLocationField
            End Get
            Set
                Me.geogLocationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("localSiteXY")>  _
        Public Property localSiteXY() As SiteInfoTypeGeoLocationLocalSiteXY()
            Get
                Return Me.localSiteXYField
            End Get
            Set
                Me.localSiteXYField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonBoxType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LatLonPointType))>  _
    Public Class GeogLocationType
        
        ''' <summary>
        ''' EPSG:4326 is the WGS 84 latitude/longitude reference system. Because the initializer
        ''' matches the DefaultValue attribute, an srs still equal to that code is not written, and
        ''' a location read without srs reports it. Any other string is written out. The XmlInclude
        ''' list on this class lets the serializer recognise the box and point subclasses wherever
        ''' this base type is declared.
        ''' </summary>
        Private srsField As String = "EPSG:4326"
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("EPSG:4326")>  _
        Public Property srs() As String
            Get
                Return Me.srsField
            End Get
            Set
                Me.srsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class LatLonBoxType
        Inherits GeogLocationType
        
        ''' <summary>
        ''' Four plain Double bounds with no Specified partners, so all four are always written, in
        ''' the order south, west, north, east, and an untouched box serializes 0 for each. Values
        ''' are stored as given, with no ordering of south below north or west below east. The
        ''' inherited srs attribute goes on the same element.
        ''' </summary>
        Private southField As Double
        
        Private westField As Double
        
        Private northField As Double
        
        Private eastField As Double
        
        '''<remarks/>
        Public Property south() As Double
            Get
                Return Me.southField
            End Get
            Set
                Me.southField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property west() As Double
            Get
                Return Me.westField
            End Get
            Set
                Me.westField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property north() As Double
            Get
                Return Me.northField
            End Get
            Set
                Me.northField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property east() As Double
            Get
                Return Me.eastField
            End Get
            Set
                Me.eastField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class LatLonPointType
        Inherits GeogLocationType
        
        ''' <summary>
        ''' Latitude and longitude are always written, as 0 when unset. A point at latitude 38.9 and
        ''' longitude -77.0 writes those two elements, and its srs, still at the default code, is
        ''' left out.
        ''' </summary>
        Private latitudeField As Double
        
        Private longitudeField As Double
        
        '''<remarks/>
        Public Property latitude() As Double
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property longitude() As Double
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class SiteInfoTypeGeoLocationLocalSiteXY
        
        ''' <summary>
        ''' X and Y have no Specified flags and are always written, while Z is written only when
        ''' ZSpecified is True. For example, X of 500000 and Y of 4100000 with ZSpecified False
        ''' produce X and Y elements and no Z.
        ''' </summary>
        Private xField As Double
        
        Private yField As Double
        
        Private zField As Double
        
        Private zFieldSpecified As Boolean
        
        ''' <summary>
        ''' Notes repeat as note elements after X, Y and Z, following declaration order.
        ''' </summary>
        Private noteField() As NoteType
        
        ''' <summary>
        ''' An attribute on the localSiteXY element, omitted while Nothing.
        ''' </summary>
        Private projectionInformationField As String
        
        '''<remarks/>
        Public Property X() As Double
            Get
                Return Me.xField
            End Get
            Set
                Me.xField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Y() As Double
            Get
                Return Me.yField
            End Get
            Set
                Me.yField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Z() As Double
            Get
                Return Me.zField
            End Get
            Set
                Me.zField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ZSpecified() As Boolean
            Get
                Return Me.zFieldSpecified
            End Get
            Set
                Me.zFieldSpecified = value
            End Set
        End Property
        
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
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property projectionInformation() As String
            Get
                Return Me.projectionInformationField
            End Get
            Set
                Me.projectionInformationField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class NoteType
        
        ''' <summary>
        ''' A note is free text in Value plus four optional string attributes. Each attribute is
        ''' omitted while Nothing, so a note with only text serializes as a bare note element
        ''' holding that text.
        ''' </summary>
        Private typeField As String
        
        Private hrefField As String
        
        Private titleField As String
        
        Private showField As String
        
        Private valueField As String
        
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
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' The same parameter-precedence rule as in SiteInfoTypeSiteCode.Value applies, so
                ' this stores the incoming text.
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
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataSetInfoType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SiteInfoType))>  _
    Public Class SourceInfoType
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class DataSetInfoType
        Inherits SourceInfoType
        
        ''' <summary>
        ''' The second subclass named in SourceInfoType's XmlInclude list. It reuses timeZoneInfo
        ''' and NoteType from the site model, and it is marked with xsi:type when held through a
        ''' SourceInfoType member.
        ''' </summary>
        Private dataSetIdentifierField As String
        
        Private timeZoneInfoField As timeZoneInfo
        
        Private dataSetDescriptionField As String
        
        Private noteField() As NoteType
        
        ''' <summary>
        ''' Typed as the base GeogLocationType, so a data set can be located by a point or a box.
        ''' The subclass chosen at run time decides which child elements appear.
        ''' </summary>
        Private dataSetLocationField As GeogLocationType
        
        Private extensionField As Object
        
        '''<remarks/>
        Public Property dataSetIdentifier() As String
            Get
                Return Me.dataSetIdentifierField
            End Get
            Set
                Me.dataSetIdentifierField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property timeZoneInfo() As timeZoneInfo
            Get
                Return Me.timeZoneInfoField
            End Get
            Set
                Me.timeZoneInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property dataSetDescription() As String
            Get
                Return Me.dataSetDescriptionField
            End Get
            Set
                Me.dataSetDescriptionField = value
            End Set
        End Property
        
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
        Public Property dataSetLocation() As GeogLocationType
            Get
                Return Me.dataSetLocationField
            End Get
            Set
                Me.dataSetLocationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [extension]() As Object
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class seriesCatalogType
        
        ''' <summary>
        ''' A catalog writes its notes, then repeated series elements, then extension, in that
        ''' order. menuGroupName and serviceWsdl are attributes of the catalog element itself.
        ''' </summary>
        Private noteField() As NoteType
        
        Private seriesField() As seriesCatalogTypeSeries
        
        Private extensionField As Object
        
        Private menuGroupNameField As String
        
        ''' <summary>
        ''' anyURI sets the attribute's schema type only. The string is not checked here, so a
        ''' malformed address is written exactly as assigned.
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
                ' Replaces the whole series list. Entries are written in array order, so sorting
                ' the array before assigning it sorts the output.
                Me.seriesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [extension]() As Object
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
        ''' Four enum members here, dataType, valueType, generalCategory and sampleMedium, each have
        ''' a Specified flag. An enum left at its zero value with the flag False is omitted, which
        ''' lets a series say nothing instead of claiming the enum's first member.
        ''' </summary>
        Private dataTypeField As dataTypeEnum
        
        Private dataTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Reference-typed members such as this one are omitted while Nothing. Their element names
        ''' follow the property names, so Method, Source and QualityControlLevel appear capitalized
        ''' in the XML.
        ''' </summary>
        Private variableField As VariableInfoType
        
        Private valueCountField As seriesCatalogTypeSeriesValueCount
        
        Private variableTimeIntervalField As TimePeriodType
        
        ''' <summary>
        ''' Declared after variableTimeInterval, so the valueType element comes after it in the
        ''' output, even though valueType sits before dataType in VariableInfoType.
        ''' </summary>
        Private valueTypeField As valueTypeEnum
        
        Private valueTypeFieldSpecified As Boolean
        
        Private generalCategoryField As generalCategoryEnum
        
        Private generalCategoryFieldSpecified As Boolean
        
        ''' <summary>
        ''' Set sampleMediumSpecified True together with this value, or the medium is silently
        ''' dropped on writing.
        ''' </summary>
        Private sampleMediumField As SampleMediumEnum
        
        Private sampleMediumFieldSpecified As Boolean
        
        Private methodField As MethodType
        
        Private sourceField As SourceType
        
        Private qualityControlLevelField As QualityControlLevelType
        
        ''' <summary>
        ''' Holds arbitrary content under the same rules as the other extension members: an unknown
        ''' runtime type makes writing fail.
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
        Public Property [extension]() As Object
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cuahsi.org/waterML/1.0/")>  _
    Public Class VariableInfoType
        
        ''' <summary>
        ''' A full variable description with the same four enum-and-flag pairs as
        ''' seriesCatalogTypeSeries. The two classes are separate, so a series holds copies of these
        ''' values only if calling code puts them there. Codes repeat as sibling variableCode
        ''' elements.
        ''' </summary>
        Private variableCodeField() As variableCode
        
        Private variableNameField As String
        
        Private variableDescriptionField As String
        
        ''' <summary>
        ''' The serializer writes elements in declaration order, so valueType precedes dataType
        ''' here. Reordering these fields changes the element order in the output.
        ''' </summary>
        Private valueTypeField As valueTypeEnum
        
        Private valueTypeFieldSpecified As Boolean
        
        Private dataTypeField As dataTypeEnum
        
        Private dataTypeFieldSpecified As Boolean
        
        Private generalCategoryField As generalCategoryEnum
        
        Private generalCategoryFieldSpecified As Boolean
        
        Private sampleMediumField As SampleMediumEnum
        
        Private sampleMediumFieldSpecified As Boolean
        
        ''' <summary>
        ''' A single units element, omitted while Nothing.
        ''' </summary>
        Private unitsField As units
        
        ''' <summary>
        ''' Unlike the other arrays, XmlArrayItem wraps these entries: one options element contains
        ''' one option element per entry. IsNullable false means a Nothing entry is not written as a
        ''' nil option element.
        ''' </summary>
        Private optionsField() As [option]
        
        Private noteField() As NoteType
        
        Private relatedField As VariableInfoTypeRelated
        
        Private extensionField As Object
        
        ''' <summary>
        ''' Kept as the text read, not as a number. The element name is NoDataValue, capitalized as
        ''' the property name is.
        ''' </summary>
        Private noDataValueField As String
        
        ''' <summary>
        ''' IsNullable true makes a Nothing timeSupport write an element marked xsi:nil instead of
        ''' leaving it out. Reading that element sets this field back to Nothing.
        ''' </summary>
        Private timeSupportField As VariableInfoTypeTimeSupport
        
        Private oidField As String
        
        Private metadataDateTimeField As Date
        
        ''' <summary>
        ''' Same rule as on SiteInfoType: without this flag the metadataDateTime attribute is
        ''' dropped, and an absent attribute leaves the Date at its default.
        ''' </summary>
        Private metadataDateTimeFieldSpecified As Boolean
        
        Private networkField As String
        
        Private vocabularyField As String
        
        ''' <summary>
        ''' The property is written [default] because Default is a Visual Basic keyword, but the XML
        ''' attribute is still named default. It is written only when defaultSpecified is True, so
        ''' false can be stated explicitly or left out.
        ''' </summary>
        Private defaultField As Boolean
        
        Private defaultFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("variableCode")>  _
        Public Property variableCode() As variableCode()
            Get
                Return Me.variableCodeField
            End Get
            Set
                Me.variableCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property variableName() As String
            Get
                Return Me.variableNameField
            End Get
            Set
                Me.variableNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property variableDescription() As String
            Get
                Return Me.variableDescriptionField
            End Get
            Set
                Me.variableDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property valueType() As valueTypeEnum
            Get
                Return Me.valueTypeField
            End Get
            Set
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
        Public Property units() As units
            Get
                Return Me.unitsField
            End Get
            Set
                Me.unitsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("option", IsNullable:=false)>  _
        Public Property options() As [option]()
            Get
                Return Me.optionsField
            End Get
            Set
                Me.optionsField = value
            End Set
        End Property
        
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
        Public Property related() As VariableInfoTypeRelated
            Get
                Return Me.relatedField
            End Get
            Set
                Me.relatedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [extension]() As Object
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NoDataValue() As String
            Get
                Return Me.noDataValueField
            End Get
            Set
                Me.noDataValueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property timeSupport() As VariableInfoTypeTimeSupport
            Get
                Return Me.timeSupportField
            End Get
            Set
                Me.timeSupportField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="normalizedString")>  _
        Public Property oid() As String
            Get
                Return Me.oidField
            End Get
            Set
                Me.oidField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property metadataDateTime() As Date
            Get
                Return Me.metadataDateTimeField
            End Get
            Set
                Me.metadataDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property metadataDateTimeSpecified() As Boolean
            Get
                Return Me.metadataDateTimeFieldSpecified
            End Get
            Set
                Me.metadataDateTimeFieldSpecified = value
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
    
End Namespace
