' Holds the data shapes and completion-result wrappers for a SOAP web-service client.
' XmlSerializer fills the public properties of the record classes from response elements in the
' service's XML namespace. Those arrays, or one tree root, then reach handlers through
' event-argument classes that store the raw results array. Reading any Result property first
' rethrows a stored error or cancellation and then casts element zero to the expected type, so
' handlers should check Error and Cancelled first. All types are Partial, so behavior can be added
' in another file, and Option Strict Off allows implicit narrowing conversions and late binding
' throughout.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace HISCentral
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hiscentral.cuahsi.org/20100205/")>  _
    Partial Public Class Site
        
        ''' <summary>
        ''' One location record. XmlSerializer maps each public read/write property to a child
        ''' element with the same name, and XML names are case-sensitive. Renaming a property or
        ''' changing its casing makes the serializer ignore that element and leave the value at its
        ''' default, without raising an error.
        ''' </summary>
        Private siteNameField As String
        
        Private siteCodeField As String
        
        ''' <summary>
        ''' Double has no Nothing, so when the response omits this value the site keeps 0.0; this
        ''' class alone can't tell a missing coordinate from a real zero.
        ''' </summary>
        Private latitudeField As Double
        
        Private longitudeField As Double
        
        ''' <summary>
        ''' HUC is text and HUCnumeric an Integer, and nothing here keeps them in step. If they are
        ''' meant to agree, an integer can't keep leading zeros: text "01" converts to 1, and 1
        ''' converts back to "1". Code that changes one must update the other itself.
        ''' </summary>
        Private hUCField As String
        
        Private hUCnumericField As Integer
        
        ''' <summary>
        ''' servCode and servURL start lowercase on this class, while SeriesRecord and
        ''' SeriesRecordFull use ServCode and ServURL. Each class keeps the casing of its own
        ''' elements, so the spellings must not be unified.
        ''' </summary>
        Private servCodeField As String
        
        Private servURLField As String
        
        '''<remarks/>
        Public Property SiteName() As String
            Get
                ' Every accessor in these record classes only stores and returns its field, with
                ' no trimming, validation or change notification. An absent string element
                ' therefore arrives as Nothing, and an empty one as an empty string.
                Return Me.siteNameField
            End Get
            Set
                ' The setter accepts Nothing and empty strings alike; a name is not required for
                ' the object to serialize.
                Me.siteNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SiteCode() As String
            Get
                Return Me.siteCodeField
            End Get
            Set
                Me.siteCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Latitude() As Double
            Get
                Return Me.latitudeField
            End Get
            Set
                ' Latitude and Longitude are not range-checked; any Double, including NaN or
                ' values beyond ±90 or ±180, is stored as given.
                Me.latitudeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Longitude() As Double
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HUC() As String
            Get
                Return Me.hUCField
            End Get
            Set
                Me.hUCField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HUCnumeric() As Integer
            Get
                ' An absent element leaves 0 here while the text HUC stays Nothing, which is the
                ' only sign in this class that the value was missing.
                Return Me.hUCnumericField
            End Get
            Set
                Me.hUCnumericField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property servCode() As String
            Get
                Return Me.servCodeField
            End Get
            Set
                Me.servCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property servURL() As String
            Get
                Return Me.servURLField
            End Get
            Set
                Me.servURLField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hiscentral.cuahsi.org/20100205/")>  _
    Partial Public Class OntologyNode
        
        ''' <summary>
        ''' A node of a recursive tree: a keyword, an integer id and an array of child nodes of this
        ''' same type. A whole tree deserializes from one nested XML document and is walked from the
        ''' root that getOntologyTreeCompletedEventArgs.Result returns.
        ''' </summary>
        Private keywordField As String
        
        ''' <summary>
        ''' conceptid is an Integer, while OntologyPath.conceptID and MappedVariable.conceptCode are
        ''' Strings, so comparing them means converting one side. With Option Strict Off a direct
        ''' Integer-to-String comparison compiles, but VB converts the string to a number and throws
        ''' InvalidCastException when it isn't numeric, e.g. comparing 42 with "abc".
        ''' </summary>
        Private conceptidField As Integer
        
        ''' <summary>
        ''' A leaf has either an empty array or, when the response omits the element, Nothing, so
        ''' recursive walks must test for Nothing before looping. Depth isn't limited, and a
        ''' recursive walk uses one stack frame per level.
        ''' </summary>
        Private childNodesField() As OntologyNode
        
        '''<remarks/>
        Public Property keyword() As String
            Get
                Return Me.keywordField
            End Get
            Set
                Me.keywordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property conceptid() As Integer
            Get
                ' Reads 0 when the element is absent, which a walker can't distinguish from a node
                ' whose id really is 0.
                Return Me.conceptidField
            End Get
            Set
                Me.conceptidField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property childNodes() As OntologyNode()
            Get
                ' IsNullable:=false on the item attribute means items are written without xsi:nil.
                ' A Nothing entry in this array therefore produces no element on serialization,
                ' and the written child count can be smaller than the array length.
                Return Me.childNodesField
            End Get
            Set
                ' The setter keeps the caller's array reference, not a copy, so later changes to
                ' that array show up in this node.
                Me.childNodesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hiscentral.cuahsi.org/20100205/")>  _
    Partial Public Class OntologyPath
        
        ''' <summary>
        ''' A flat record for one concept: an id as text, a keyword, a name and a path. ConceptPath
        ''' is held as a single string, and nothing here splits or validates it.
        ''' </summary>
        Private conceptIDField As String
        
        Private searchableKeywordField As String
        
        Private conceptNameField As String
        
        Private conceptPathField As String
        
        '''<remarks/>
        Public Property conceptID() As String
            Get
                ' conceptID starts lowercase while the other three properties start uppercase; the
                ' casing is the element name, so it stays as written.
                Return Me.conceptIDField
            End Get
            Set
                Me.conceptIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SearchableKeyword() As String
            Get
                Return Me.searchableKeywordField
            End Get
            Set
                Me.searchableKeywordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConceptName() As String
            Get
                Return Me.conceptNameField
            End Get
            Set
                Me.conceptNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConceptPath() As String
            Get
                Return Me.conceptPathField
            End Get
            Set
                Me.conceptPathField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hiscentral.cuahsi.org/20100205/")>  _
    Partial Public Class SeriesRecordFull
        
        ''' <summary>
        ''' The long form of a series record. Its first nineteen fields match SeriesRecord in name,
        ''' type and order, followed by thirteen more. The two classes share no base type or
        ''' interface, so code that takes either must read each one separately or copy values across
        ''' property by property.
        ''' </summary>
        Private servCodeField As String
        
        Private servURLField As String
        
        Private locationField As String
        
        Private varCodeField As String
        
        Private varNameField As String
        
        ''' <summary>
        ''' Begin and end dates are strings exactly as received, and nothing parses them. Callers
        ''' choose the format and culture when converting, and an empty or malformed value fails
        ''' only at that later parse.
        ''' </summary>
        Private beginDateField As String
        
        Private endDateField As String
        
        ''' <summary>
        ''' authtoken is carried through untouched, like every other text value here; nothing in
        ''' this class reads or checks it.
        ''' </summary>
        Private authtokenField As String
        
        ''' <summary>
        ''' An omitted count deserializes as 0, the same as a series reported with no values.
        ''' </summary>
        Private valueCountField As Integer
        
        Private sitenameField As String
        
        Private latitudeField As Double
        
        Private longitudeField As Double
        
        Private datatypeField As String
        
        Private valuetypeField As String
        
        Private samplemediumField As String
        
        ''' <summary>
        ''' This field backs the TimeUnits property, which is declared further down after
        ''' TimeUnitAbbrev rather than beside its field. SeriesRecord spells the same property
        ''' timeunits, so the two record types expect different element names for this value.
        ''' </summary>
        Private timeunitsField As String
        
        Private conceptKeywordField As String
        
        Private genCategoryField As String
        
        Private timeSupportField As String
        
        Private seriesCodeField As String
        
        ''' <summary>
        ''' QCLID, SourceId and MethodId are strings even where the content looks numeric, so they
        ''' sort and compare as text: "10" orders before "9".
        ''' </summary>
        Private qCLIDField As String
        
        Private qCLDescField As String
        
        Private organizationField As String
        
        Private timeUnitAbbrevField As String
        
        ''' <summary>
        ''' IsRegular is text rather than Boolean, so no value is normalized; turning it into a
        ''' flag, and deciding what an absent value means, is left to callers.
        ''' </summary>
        Private isRegularField As String
        
        Private speciationField As String
        
        Private sourceOrgField As String
        
        Private variableUnitsAbbrevField As String
        
        Private sourceIdField As String
        
        Private sourceDescField As String
        
        Private methodIdField As String
        
        Private methodDescField As String
        
        '''<remarks/>
        Public Property ServCode() As String
            Get
                Return Me.servCodeField
            End Get
            Set
                Me.servCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ServURL() As String
            Get
                Return Me.servURLField
            End Get
            Set
                Me.servURLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property location() As String
            Get
                Return Me.locationField
            End Get
            Set
                Me.locationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VarCode() As String
            Get
                Return Me.varCodeField
            End Get
            Set
                Me.varCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VarName() As String
            Get
                Return Me.varNameField
            End Get
            Set
                Me.varNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property beginDate() As String
            Get
                Return Me.beginDateField
            End Get
            Set
                ' Nothing checks that beginDate comes before endDate; the two are set
                ' independently and may be set in either order.
                Me.beginDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property endDate() As String
            Get
                Return Me.endDateField
            End Get
            Set
                Me.endDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property authtoken() As String
            Get
                Return Me.authtokenField
            End Get
            Set
                Me.authtokenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValueCount() As Integer
            Get
                Return Me.valueCountField
            End Get
            Set
                Me.valueCountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Sitename() As String
            Get
                Return Me.sitenameField
            End Get
            Set
                Me.sitenameField = value
            End Set
        End Property
        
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
        
        '''<remarks/>
        Public Property datatype() As String
            Get
                Return Me.datatypeField
            End Get
            Set
                Me.datatypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property valuetype() As String
            Get
                Return Me.valuetypeField
            End Get
            Set
                Me.valuetypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property samplemedium() As String
            Get
                Return Me.samplemediumField
            End Get
            Set
                Me.samplemediumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property conceptKeyword() As String
            Get
                Return Me.conceptKeywordField
            End Get
            Set
                Me.conceptKeywordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property genCategory() As String
            Get
                Return Me.genCategoryField
            End Get
            Set
                Me.genCategoryField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TimeSupport() As String
            Get
                Return Me.timeSupportField
            End Get
            Set
                Me.timeSupportField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SeriesCode() As String
            Get
                Return Me.seriesCodeField
            End Get
            Set
                Me.seriesCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property QCLID() As String
            Get
                Return Me.qCLIDField
            End Get
            Set
                Me.qCLIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property QCLDesc() As String
            Get
                Return Me.qCLDescField
            End Get
            Set
                Me.qCLDescField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Organization() As String
            Get
                Return Me.organizationField
            End Get
            Set
                Me.organizationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TimeUnitAbbrev() As String
            Get
                Return Me.timeUnitAbbrevField
            End Get
            Set
                Me.timeUnitAbbrevField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TimeUnits() As String
            Get
                ' Returns timeunitsField. The property name, not the field name, decides the
                ' element, so renaming this to match SeriesRecord's timeunits would change which
                ' element is read.
                Return Me.timeunitsField
            End Get
            Set
                Me.timeunitsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsRegular() As String
            Get
                Return Me.isRegularField
            End Get
            Set
                Me.isRegularField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Speciation() As String
            Get
                Return Me.speciationField
            End Get
            Set
                Me.speciationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SourceOrg() As String
            Get
                Return Me.sourceOrgField
            End Get
            Set
                Me.sourceOrgField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VariableUnitsAbbrev() As String
            Get
                Return Me.variableUnitsAbbrevField
            End Get
            Set
                Me.variableUnitsAbbrevField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SourceId() As String
            Get
                Return Me.sourceIdField
            End Get
            Set
                Me.sourceIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SourceDesc() As String
            Get
                Return Me.sourceDescField
            End Get
            Set
                Me.sourceDescField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MethodId() As String
            Get
                Return Me.methodIdField
            End Get
            Set
                Me.methodIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MethodDesc() As String
            Get
                Return Me.methodDescField
            End Get
            Set
                Me.methodDescField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hiscentral.cuahsi.org/20100205/")>  _
    Partial Public Class SeriesRecord
        
        ''' <summary>
        ''' The short form of a series record, returned by the box catalog wrappers other than the
        ''' Box3 one. Its fields are the first nineteen of SeriesRecordFull, and every property name
        ''' matches there except timeunits, which that class spells TimeUnits.
        ''' </summary>
        Private servCodeField As String
        
        Private servURLField As String
        
        Private locationField As String
        
        Private varCodeField As String
        
        Private varNameField As String
        
        Private beginDateField As String
        
        Private endDateField As String
        
        Private authtokenField As String
        
        ''' <summary>
        ''' A count above Integer.MaxValue (2,147,483,647) in the response can't be stored, and
        ''' deserialization fails rather than truncating it.
        ''' </summary>
        Private valueCountField As Integer
        
        Private sitenameField As String
        
        Private latitudeField As Double
        
        Private longitudeField As Double
        
        Private datatypeField As String
        
        Private valuetypeField As String
        
        Private samplemediumField As String
        
        Private timeunitsField As String
        
        Private conceptKeywordField As String
        
        Private genCategoryField As String
        
        Private timeSupportField As String
        
        '''<remarks/>
        Public Property ServCode() As String
            Get
                Return Me.servCodeField
            End Get
            Set
                Me.servCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ServURL() As String
            Get
                Return Me.servURLField
            End Get
            Set
                Me.servURLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property location() As String
            Get
                Return Me.locationField
            End Get
            Set
                Me.locationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VarCode() As String
            Get
                Return Me.varCodeField
            End Get
            Set
                Me.varCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VarName() As String
            Get
                Return Me.varNameField
            End Get
            Set
                Me.varNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property beginDate() As String
            Get
                Return Me.beginDateField
            End Get
            Set
                Me.beginDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property endDate() As String
            Get
                Return Me.endDateField
            End Get
            Set
                Me.endDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property authtoken() As String
            Get
                Return Me.authtokenField
            End Get
            Set
                Me.authtokenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValueCount() As Integer
            Get
                Return Me.valueCountField
            End Get
            Set
                Me.valueCountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Sitename() As String
            Get
                Return Me.sitenameField
            End Get
            Set
                Me.sitenameField = value
            End Set
        End Property
        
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
        
        '''<remarks/>
        Public Property datatype() As String
            Get
                Return Me.datatypeField
            End Get
            Set
                Me.datatypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property valuetype() As String
            Get
                Return Me.valuetypeField
            End Get
            Set
                Me.valuetypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property samplemedium() As String
            Get
                Return Me.samplemediumField
            End Get
            Set
                Me.samplemediumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property timeunits() As String
            Get
                Return Me.timeunitsField
            End Get
            Set
                Me.timeunitsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property conceptKeyword() As String
            Get
                Return Me.conceptKeywordField
            End Get
            Set
                Me.conceptKeywordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property genCategory() As String
            Get
                Return Me.genCategoryField
            End Get
            Set
                Me.genCategoryField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TimeSupport() As String
            Get
                Return Me.timeSupportField
            End Get
            Set
                Me.timeSupportField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hiscentral.cuahsi.org/20100205/")>  _
    Partial Public Class ServiceInfo
        
        ''' <summary>
        ''' Describes one registered service: its URLs, descriptive text, contact details, totals of
        ''' values, variables and sites, an integer id, a network name, an extent and a status. The
        ''' GetServicesInBox, GetServicesInBox2 and GetWaterOneFlowServiceInfo wrappers all return
        ''' arrays of it.
        ''' </summary>
        Private servURLField As String
        
        Private titleField As String
        
        Private serviceDescriptionURLField As String
        
        Private nameField As String
        
        Private emailField As String
        
        Private phoneField As String
        
        Private organizationField As String
        
        Private orgwebsiteField As String
        
        Private citationField As String
        
        ''' <summary>
        ''' The doubled letter in aabstract is part of the element name; correcting the spelling
        ''' would stop this value from being read.
        ''' </summary>
        Private aabstractField As String
        
        ''' <summary>
        ''' The three counts are Integers, so an absent element reads as 0, indistinguishable from a
        ''' genuine zero. They are stored separately, and nothing checks them against each other.
        ''' </summary>
        Private valuecountField As Integer
        
        Private variablecountField As Integer
        
        Private sitecountField As Integer
        
        ''' <summary>
        ''' ServiceID is an Integer, whereas the records elsewhere in this file identify services by
        ''' the text servCode; nothing here links the two.
        ''' </summary>
        Private serviceIDField As Integer
        
        Private networkNameField As String
        
        ''' <summary>
        ''' The extent is stored as minx, miny, maxx, maxy, while Box uses xmin, xmax, ymin, ymax in
        ''' another order. Copying between them must pair by name (minx to xmin, maxx to xmax, miny
        ''' to ymin, maxy to ymax), not by position, or the y minimum would land in xmax.
        ''' </summary>
        Private minxField As Double
        
        Private minyField As Double
        
        Private maxxField As Double
        
        Private maxyField As Double
        
        ''' <summary>
        ''' serviceStatus is free text; nothing here limits it to a fixed set of values.
        ''' </summary>
        Private serviceStatusField As String
        
        '''<remarks/>
        Public Property servURL() As String
            Get
                Return Me.servURLField
            End Get
            Set
                Me.servURLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ServiceDescriptionURL() As String
            Get
                Return Me.serviceDescriptionURLField
            End Get
            Set
                Me.serviceDescriptionURLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property phone() As String
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property organization() As String
            Get
                Return Me.organizationField
            End Get
            Set
                Me.organizationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property orgwebsite() As String
            Get
                Return Me.orgwebsiteField
            End Get
            Set
                Me.orgwebsiteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property citation() As String
            Get
                Return Me.citationField
            End Get
            Set
                Me.citationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property aabstract() As String
            Get
                Return Me.aabstractField
            End Get
            Set
                Me.aabstractField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property valuecount() As Integer
            Get
                Return Me.valuecountField
            End Get
            Set
                Me.valuecountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property variablecount() As Integer
            Get
                Return Me.variablecountField
            End Get
            Set
                Me.variablecountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sitecount() As Integer
            Get
                Return Me.sitecountField
            End Get
            Set
                Me.sitecountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ServiceID() As Integer
            Get
                Return Me.serviceIDField
            End Get
            Set
                Me.serviceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NetworkName() As String
            Get
                Return Me.networkNameField
            End Get
            Set
                Me.networkNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property minx() As Double
            Get
                Return Me.minxField
            End Get
            Set
                Me.minxField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property miny() As Double
            Get
                Return Me.minyField
            End Get
            Set
                Me.minyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property maxx() As Double
            Get
                Return Me.maxxField
            End Get
            Set
                Me.maxxField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property maxy() As Double
            Get
                Return Me.maxyField
            End Get
            Set
                Me.maxyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property serviceStatus() As String
            Get
                Return Me.serviceStatusField
            End Get
            Set
                Me.serviceStatusField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hiscentral.cuahsi.org/20100205/")>  _
    Partial Public Class MappedVariable
        
        ''' <summary>
        ''' Links one variable of a service, by name and code, to a concept keyword and code,
        ''' alongside the service code and a WSDL string. The GetMappedVariables and
        ''' GetMappedVariables2 wrappers both return arrays of it.
        ''' </summary>
        Private variableNameField As String
        
        Private variableCodeField As String
        
        Private servCodeField As String
        
        ''' <summary>
        ''' WSDL is held as plain text; nothing here fetches, parses or checks it.
        ''' </summary>
        Private wSDLField As String
        
        Private conceptKeywordField As String
        
        Private conceptCodeField As String
        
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
        Public Property variableCode() As String
            Get
                Return Me.variableCodeField
            End Get
            Set
                Me.variableCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property servCode() As String
            Get
                Return Me.servCodeField
            End Get
            Set
                Me.servCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WSDL() As String
            Get
                Return Me.wSDLField
            End Get
            Set
                Me.wSDLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property conceptKeyword() As String
            Get
                Return Me.conceptKeywordField
            End Get
            Set
                Me.conceptKeywordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property conceptCode() As String
            Get
                Return Me.conceptCodeField
            End Get
            Set
                Me.conceptCodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://hiscentral.cuahsi.org/20100205/")>  _
    Partial Public Class Box
        
        ''' <summary>
        ''' An axis-aligned rectangle given by its x and y ranges. Nothing checks that xmin is at
        ''' most xmax or that ymin is at most ymax, so swapped bounds are stored as given.
        ''' </summary>
        Private xminField As Double
        
        Private xmaxField As Double
        
        Private yminField As Double
        
        Private ymaxField As Double
        
        '''<remarks/>
        Public Property xmin() As Double
            Get
                Return Me.xminField
            End Get
            Set
                Me.xminField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property xmax() As Double
            Get
                Return Me.xmaxField
            End Get
            Set
                Me.xmaxField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ymin() As Double
            Get
                Return Me.yminField
            End Get
            Set
                Me.yminField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ymax() As Double
            Get
                Return Me.ymaxField
            End Get
            Set
                Me.ymaxField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSitesInBox2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the results array of one finished call exactly as passed in. The reference is
        ''' kept, not copied, and Result reads only element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to this assembly. exception, cancelled and userState go to
        ''' AsyncCompletedEventArgs, which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' VB requires MyBase.New as the first statement; it records the error and cancel flag
            ' that RaiseExceptionIfNecessary checks later.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Site()
            Get
                ' Throws before any cast when the call failed or was cancelled: a stored error
                ' comes out wrapped in TargetInvocationException, and a cancellation as
                ' InvalidOperationException. Check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' CType yields Nothing when element 0 is Nothing and throws InvalidCastException
                ' when it holds another type. If the array itself is Nothing or empty, indexing
                ' throws first.
                Return CType(Me.results(0),Site())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSitesInBoxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout and checks as the GetSitesInBox2 wrapper, also yielding Site(). The two
        ''' classes aren't related by inheritance, so a handler's event-args parameter must name the
        ''' exact type even though both Results are read the same way.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Site()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Site())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetMappedVariables2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Wraps a GetMappedVariables2 completion and yields MappedVariable(); Result follows the
        ''' same rethrow-then-cast steps as the site wrappers above.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As MappedVariable()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MappedVariable())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetMappedVariablesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Counterpart of the GetMappedVariables2 wrapper with the same MappedVariable() result;
        ''' the two remain separate types.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As MappedVariable()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MappedVariable())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetServicesInBoxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Yields ServiceInfo(). The GetServicesInBox2 and GetWaterOneFlowServiceInfo wrappers
        ''' below share this result type, so one routine taking ServiceInfo() can process all three
        ''' Results.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ServiceInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ServiceInfo())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetServicesInBox2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Second services-in-box wrapper; only its class name differs from the one above.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ServiceInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ServiceInfo())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetWaterOneFlowServiceInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Also yields ServiceInfo(), so callers get an array and must handle zero or several
        ''' entries rather than a single object.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ServiceInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ServiceInfo())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSeriesCatalogForBoxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Yields the short SeriesRecord() form; the Box3 wrapper below is the one that carries
        ''' SeriesRecordFull().
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SeriesRecord()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SeriesRecord())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSeriesCatalogForBox2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Identical to the GetSeriesCatalogForBox wrapper, including its SeriesRecord() result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SeriesRecord()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SeriesRecord())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSeriesCatalogForBox3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The only wrapper here whose Result is SeriesRecordFull(). It can't be read as
        ''' SeriesRecord() because the record types aren't related, so CType to the short form would
        ''' throw.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SeriesRecordFull()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SeriesRecordFull())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSeriesCatalogInBoxPagedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result is a plain SeriesRecord() with no page number or total count. Each page comes
        ''' back as a separate array, and any paging state lives with the caller.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SeriesRecord()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SeriesRecord())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSearchablePathsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Yields OntologyPath(), the flat concept records, as opposed to the nested tree from the
        ''' ontology-tree wrapper.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As OntologyPath()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),OntologyPath())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSearchableConceptsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result is a plain String(), so entries carry no ids or structure beyond the text itself.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getOntologyTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Unlike every other wrapper here, Result is a single OntologyNode rather than an array:
        ''' the root, with the rest of the tree under its childNodes.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As OntologyNode
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast is to OntologyNode, not an array, so a Nothing element 0 yields Nothing
                ' for the whole tree; test it before walking.
                Return CType(Me.results(0),OntologyNode)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetWordListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Also yields a plain String(); like the GetSearchableConcepts wrapper, it carries only
        ''' text per entry.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
End Namespace
