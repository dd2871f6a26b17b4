' Holds the data shapes used to read results from a catalog web service of sites, data series,
' variables and concept terms, along with the argument classes delivered when an asynchronous call
' to that service finishes. The data classes (Site, OntologyNode, OntologyPath, SeriesRecord,
' MappedVariable, Box) keep each value in a private field behind a public property, and
' XmlSerializer reads and writes those public properties in the XML namespace set on each class.
' Each completed-event class takes the call's raw results array plus any error, cancellation flag
' and user state. Its Result property first rethrows a failure or cancellation, then casts element
' 0 of the array to the expected type. Code in the same assembly must build these objects, because
' their constructors are Friend.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Web

Namespace HISCentral_Old
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://hiscentral.cuahsi.org/20100205/")>
Partial Public Class Site

    ''' <summary>
    ''' Backing store for SiteName; XmlSerializer works through the public property, so the XML
    ''' element name comes from the property name and not from this private field.
    ''' </summary>
    Private siteNameField As String

    Private siteCodeField As String

    ''' <summary>
    ''' Latitude and longitude are value-type Doubles, so a site never given coordinates reads back
    ''' 0.0 rather than Nothing and looks the same as a site placed at zero.
    ''' </summary>
    Private latitudeField As Double

    Private longitudeField As Double

    ''' <summary>
    ''' HUC is kept as text and HUCnumeric as an Integer, each stored on its own with nothing
    ''' keeping the two in step; text such as "0123" keeps its leading zero, while an Integer
    ''' holding the same digits reads 123.
    ''' </summary>
    Private hUCField As String

    Private hUCnumericField As Integer

    ''' <summary>
    ''' servCode and servURL are independent strings; nothing in this class ties a code to its
    ''' address.
    ''' </summary>
    Private servCodeField As String

    Private servURLField As String

    ''' <remarks/>
    Public Property SiteName() As String
        Get
            Return Me.siteNameField
        End Get
        Set(value As String)
            ' Setters here store the value exactly as given, with no trimming or validation; a
            ' Nothing string is accepted and is then left out when the object is serialized.
            Me.siteNameField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property SiteCode() As String
        Get
            Return Me.siteCodeField
        End Get
        Set(value As String)
            Me.siteCodeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property Latitude() As Double
        Get
            ' Plain pass-through getter; the Double is returned with no rounding or range check,
            ' so values outside the usual latitude range pass straight through.
            Return Me.latitudeField
        End Get
        Set(value As Double)
            Me.latitudeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property Longitude() As Double
        Get
            Return Me.longitudeField
        End Get
        Set(value As Double)
            Me.longitudeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property HUC() As String
        Get
            Return Me.hUCField
        End Get
        Set(value As String)
            Me.hUCField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property HUCnumeric() As Integer
        Get
            Return Me.hUCnumericField
        End Get
        Set(value As Integer)
            ' Any Int32 is accepted, including zero and negatives; zero is also what reads back
            ' when the element was absent from the XML.
            Me.hUCnumericField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property servCode() As String
        Get
            Return Me.servCodeField
        End Get
        Set(value As String)
            Me.servCodeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property servURL() As String
        Get
            Return Me.servURLField
        End Get
        Set(value As String)
            ' The address is held as an ordinary string and is not parsed or checked for form in
            ' this class.
            Me.servURLField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://hiscentral.cuahsi.org/20100205/")>
Partial Public Class OntologyNode

    ''' <summary>
    ''' Text label for one node of the concept tree.
    ''' </summary>
    Private keywordField As String

    ''' <summary>
    ''' Integer identifier here, while OntologyPath holds its concept ID as a String, so matching a
    ''' node to a path needs a conversion on one side.
    ''' </summary>
    Private conceptidField As Integer

    ''' <summary>
    ''' Each node holds its children as an array of its own type, so a whole tree hangs from one
    ''' root; a leaf may hold Nothing or an empty array, and a For Each over Nothing throws, so test
    ''' for Nothing before looping.
    ''' </summary>
    Private childNodesField() As OntologyNode

    ''' <remarks/>
    Public Property keyword() As String
        Get
            Return Me.keywordField
        End Get
        Set(value As String)
            Me.keywordField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property conceptid() As Integer
        Get
            Return Me.conceptidField
        End Get
        Set(value As Integer)
            Me.conceptidField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)>
    Public Property childNodes() As OntologyNode()
        Get
            ' Returns the stored array instance itself, so changes made to the returned array's
            ' elements change this node's children.
            Return Me.childNodesField
        End Get
        Set(value As OntologyNode())
            ' Stores the caller's array reference without copying; because the property carries
            ' IsNullable:=False, Nothing entries inside the array are skipped on serialization
            ' instead of being written as nil elements.
            Me.childNodesField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://hiscentral.cuahsi.org/20100205/")>
Partial Public Class OntologyPath

    ''' <summary>
    ''' Kept as a String, unlike the Integer conceptid on OntologyNode and the String conceptCode on
    ''' MappedVariable.
    ''' </summary>
    Private conceptIDField As String

    Private searchableKeywordField As String

    Private conceptNameField As String

    ''' <summary>
    ''' The path is held whole as a single string; this class does not split or check it.
    ''' </summary>
    Private conceptPathField As String

    ''' <remarks/>
    Public Property conceptID() As String
        Get
            Return Me.conceptIDField
        End Get
        Set(value As String)
            Me.conceptIDField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property SearchableKeyword() As String
        Get
            Return Me.searchableKeywordField
        End Get
        Set(value As String)
            Me.searchableKeywordField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property ConceptName() As String
        Get
            Return Me.conceptNameField
        End Get
        Set(value As String)
            Me.conceptNameField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property ConceptPath() As String
        Get
            Return Me.conceptPathField
        End Get
        Set(value As String)
            Me.conceptPathField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://hiscentral.cuahsi.org/20100205/")>
Partial Public Class SeriesRecord

    ''' <summary>
    ''' XmlSerializer names elements after the public properties with their case exactly as written,
    ''' so this class produces mixed forms such as ServCode, location and beginDate; renaming a
    ''' property changes the XML it reads and writes.
    ''' </summary>
    Private servCodeField As String

    Private servURLField As String

    ''' <summary>
    ''' Free-text location, stored and returned unchanged.
    ''' </summary>
    Private locationField As String

    Private varCodeField As String

    Private varNameField As String

    ''' <summary>
    ''' Begin and end dates are held as text rather than DateTime, so whatever format was received
    ''' round-trips unchanged and any parsing, with its culture and time-zone choices, is left to
    ''' the code that reads them.
    ''' </summary>
    Private beginDateField As String

    Private endDateField As String

    ''' <summary>
    ''' Stored as an ordinary string property, so it is serialized like every other member of the
    ''' record.
    ''' </summary>
    Private authtokenField As String

    ''' <summary>
    ''' Integer count that defaults to 0, so a record whose count element was missing is
    ''' indistinguishable from one that reported zero values.
    ''' </summary>
    Private valueCountField As Integer

    Private sitenameField As String

    ''' <summary>
    ''' Value-type coordinates, again defaulting to 0.0 when absent.
    ''' </summary>
    Private latitudeField As Double

    Private longitudeField As Double

    ''' <summary>
    ''' Data type, value type, sample medium and general category are free text rather than
    ''' enumeration types, so an unexpected value still deserializes without error instead of
    ''' failing as an unknown enum member would.
    ''' </summary>
    Private datatypeField As String

    Private valuetypeField As String

    Private samplemediumField As String

    Private timeunitsField As String

    Private conceptKeywordField As String

    Private genCategoryField As String

    ''' <summary>
    ''' Time support is text too; no numeric conversion happens in this class.
    ''' </summary>
    Private timeSupportField As String


    ''' <remarks/>
    Public Property ServCode() As String
        Get
            Return Me.servCodeField
        End Get
        Set(value As String)
            Me.servCodeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property ServURL() As String
        Get
            Return Me.servURLField
        End Get
        Set(value As String)
            Me.servURLField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property location() As String
        Get
            ' The only lower-case-first property among the first few, which matters because the
            ' serializer's element-name matching is case-sensitive.
            Return Me.locationField
        End Get
        Set(value As String)
            Me.locationField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property VarCode() As String
        Get
            Return Me.varCodeField
        End Get
        Set(value As String)
            Me.varCodeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property VarName() As String
        Get
            Return Me.varNameField
        End Get
        Set(value As String)
            Me.varNameField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property beginDate() As String
        Get
            Return Me.beginDateField
        End Get
        Set(value As String)
            Me.beginDateField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property endDate() As String
        Get
            Return Me.endDateField
        End Get
        Set(value As String)
            Me.endDateField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property authtoken() As String
        Get
            Return Me.authtokenField
        End Get
        Set(value As String)
            Me.authtokenField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property ValueCount() As Integer
        Get
            ' Returns the stored count as is; nothing here compares it with the span between
            ' beginDate and endDate.
            Return Me.valueCountField
        End Get
        Set(value As Integer)
            Me.valueCountField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property Sitename() As String
        Get
            Return Me.sitenameField
        End Get
        Set(value As String)
            Me.sitenameField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property latitude() As Double
        Get
            Return Me.latitudeField
        End Get
        Set(value As Double)
            Me.latitudeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property longitude() As Double
        Get
            Return Me.longitudeField
        End Get
        Set(value As Double)
            Me.longitudeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property datatype() As String
        Get
            Return Me.datatypeField
        End Get
        Set(value As String)
            Me.datatypeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property valuetype() As String
        Get
            Return Me.valuetypeField
        End Get
        Set(value As String)
            Me.valuetypeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property samplemedium() As String
        Get
            Return Me.samplemediumField
        End Get
        Set(value As String)
            Me.samplemediumField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property timeunits() As String
        Get
            Return Me.timeunitsField
        End Get
        Set(value As String)
            Me.timeunitsField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property conceptKeyword() As String
        Get
            Return Me.conceptKeywordField
        End Get
        Set(value As String)
            Me.conceptKeywordField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property genCategory() As String
        Get
            Return Me.genCategoryField
        End Get
        Set(value As String)
            Me.genCategoryField = value
        End Set
    End Property
    ''' <remarks/>
    Public Property TimeSupport() As String
        Get
            Return Me.timeSupportField
        End Get
        Set(value As String)
            Me.timeSupportField = value
        End Set
    End Property
End Class
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://hiscentral.cuahsi.org/20100205/")>
Partial Public Class MappedVariable

    Private variableNameField As String

    Private variableCodeField As String

    Private servCodeField As String

    ''' <summary>
    ''' Holds a service description address as a plain string with no format check.
    ''' </summary>
    Private wSDLField As String

    Private conceptKeywordField As String

    ''' <summary>
    ''' Concept code as text; compare it with OntologyNode's Integer conceptid only after converting
    ''' one of the two.
    ''' </summary>
    Private conceptCodeField As String

    ''' <remarks/>
    Public Property variableName() As String
        Get
            Return Me.variableNameField
        End Get
        Set(value As String)
            Me.variableNameField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property variableCode() As String
        Get
            Return Me.variableCodeField
        End Get
        Set(value As String)
            Me.variableCodeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property servCode() As String
        Get
            Return Me.servCodeField
        End Get
        Set(value As String)
            Me.servCodeField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property WSDL() As String
        Get
            Return Me.wSDLField
        End Get
        Set(value As String)
            Me.wSDLField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property conceptKeyword() As String
        Get
            Return Me.conceptKeywordField
        End Get
        Set(value As String)
            Me.conceptKeywordField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property conceptCode() As String
        Get
            Return Me.conceptCodeField
        End Get
        Set(value As String)
            Me.conceptCodeField = value
        End Set
    End Property
End Class
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1586.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://hiscentral.cuahsi.org/20100205/")>
Partial Public Class Box

    ''' <summary>
    ''' The four bounds are independent Doubles that default to 0, and nothing checks that xmin is
    ''' at most xmax or ymin at most ymax, so a box built with xmin 10 and xmax 5 is kept exactly as
    ''' given.
    ''' </summary>
    Private xminField As Double

    Private xmaxField As Double

    Private yminField As Double

    Private ymaxField As Double

    ''' <remarks/>
    Public Property xmin() As Double
        Get
            Return Me.xminField
        End Get
        Set(value As Double)
            ' Setters accept any Double, including NaN and infinities, without complaint.
            Me.xminField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property xmax() As Double
        Get
            Return Me.xmaxField
        End Get
        Set(value As Double)
            Me.xmaxField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property ymin() As Double
        Get
            Return Me.yminField
        End Get
        Set(value As Double)
            Me.yminField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property ymax() As Double
        Get
            Return Me.ymaxField
        End Get
        Set(value As Double)
            Me.ymaxField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class GetSitesInBox2CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    ''' <summary>
    ''' Raw return values of one completed asynchronous call; only element 0 is ever read, and only
    ''' through Result.
    ''' </summary>
    Private results() As Object

    ''' <summary>
    ''' Friend, so only code in this assembly can create these arguments; the error, cancel flag and
    ''' user state go to the base class, which exposes them as Error, Cancelled and UserState.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' VB requires the base constructor call to be the first statement, so the base state is
        ' set before the results are stored.
        MyBase.New(exception, cancelled, userState)
        ' Keeps the caller's array reference rather than a copy.
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As Site()
        Get
            ' Throws a TargetInvocationException wrapping Error when the call failed, or an
            ' InvalidOperationException when it was cancelled, so Result never returns data from a
            ' failed or cancelled call.
            Me.RaiseExceptionIfNecessary
            ' For example, results = {sites} where sites is a three-item Site() returns that same
            ' three-item array; a Nothing element returns Nothing, an element of another type
            ' throws InvalidCastException, and an empty results array throws
            ' IndexOutOfRangeException.
            Return CType(Me.results(0),Site())
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class GetSitesInBoxCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    ''' <summary>
    ''' Same layout as the box variant above: one slot read, holding a Site array.
    ''' </summary>
    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As Site()
        Get
            ' Read Error or Cancelled first if a handler must avoid the exception this call can
            ' throw.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),Site())
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class GetMappedVariables2CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    ''' <summary>
    ''' Carries the result of a variable-mapping call as an object array whose first slot should
    ''' hold a MappedVariable array.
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
            ' A MappedVariable() is expected at index 0; any other type in that slot fails the
            ' cast.
            Return CType(Me.results(0),MappedVariable())
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class GetMappedVariablesCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As MappedVariable()
        Get
            Me.RaiseExceptionIfNecessary
            ' Same cast as the other mapping variant; the returned array may be Nothing, so check
            ' before reading Length.
            Return CType(Me.results(0),MappedVariable())
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
 Partial Public Class GetServicesInBoxCompletedEventArgs
     Inherits System.ComponentModel.AsyncCompletedEventArgs

    ''' <summary>
    ''' The first slot should hold a ServiceInfo array; three classes in this file share that result
    ''' type.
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
            ' Cast only, no copy: the handler gets the very array that was passed to the
            ' constructor.
            Return CType(Me.results(0),ServiceInfo())
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class GetServicesInBox2CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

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

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class GetWaterOneFlowServiceInfoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As ServiceInfo()
        Get
            Me.RaiseExceptionIfNecessary
            ' Returns an array even for this single-service-sounding call, so callers must still
            ' handle zero, one or many entries.
            Return CType(Me.results(0),ServiceInfo())
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
 Partial Public Class GetSeriesCatalogForBoxCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    ''' <summary>
    ''' The first slot holds SeriesRecord rows, one per data series.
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
            ' Each SeriesRecord carries its dates and types as text, so any parsing starts after
            ' this cast.
            Return CType(Me.results(0),SeriesRecord())
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class GetSeriesCatalogForBox2CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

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

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class getSeriesCatalogInBoxPagedCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As SeriesRecord()
        Get
            Me.RaiseExceptionIfNecessary
            ' Same SeriesRecord() cast as the two box-catalog classes; any paging is visible only
            ' through what the array contains.
            Return CType(Me.results(0),SeriesRecord())
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class getSearchablePathsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As OntologyPath()
        Get
            Me.RaiseExceptionIfNecessary
            ' Yields OntologyPath rows whose concept IDs are strings.
            Return CType(Me.results(0),OntologyPath())
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class GetSearchableConceptsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As String()
        Get
            Me.RaiseExceptionIfNecessary
            ' A plain String array; a Nothing result and an empty array are different cases for
            ' code that reads Length.
            Return CType(Me.results(0),String())
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class getOntologyTreeCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As OntologyNode
        Get
            Me.RaiseExceptionIfNecessary
            ' Unlike the other classes here, this returns a single OntologyNode, the root, rather
            ' than an array; lower levels are reached by walking childNodes from it.
            Return CType(Me.results(0),OntologyNode)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class GetWordListCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As String()
        Get
            Me.RaiseExceptionIfNecessary
            ' Returns the String array from slot 0 with no sorting or removal of duplicates in
            ' this class.
            Return CType(Me.results(0),String())
        End Get
    End Property
End Class

End Namespace
