' Wraps a remote SOAP project catalog service so that callers can query projects by a
' latitude/longitude box or by organization, project, station and hydrologic unit code, getting
' either an info string or a count. Each of the four operations has a blocking call built on
' Invoke and a pair of asynchronous overloads built on InvokeAsync; the async path sends its
' result back through a cached SendOrPostCallback to a private handler that raises a typed
' Completed event. Four event-args classes carry the raw result array and expose it through a
' Result property that rethrows any error or cancellation first. The Url and UseDefaultCredentials
' properties share one flag recording whether credentials were set by the caller, so that default
' credentials chosen automatically for a localhost endpoint are turned off again when the endpoint
' moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace StoretProject
    
    ''' <summary>
    ''' The binding attribute supplies the SOAP binding name and XML namespace used for every
    ''' request. DebuggerStepThrough makes the debugger step over these members instead of into
    ''' them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBinding(Name:="ProjectCatalogServicePortBinding", [Namespace]:="http://projectcatalogservice.storet.epa.gov/")>  _
    Public Class ProjectCatalogService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of the four callback fields is left as Nothing until the first async call of its
        ''' operation creates it, and is then reused for every later call.
        ''' </summary>
        Private getProjectInfoByLatLongOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getProjectCountByLatLongOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getProjectCountByParametersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getProjectInfoByParametersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on automatically for a localhost URL;
        ''' any explicit assignment of UseDefaultCredentials sets it to True, which stops the Url
        ''' setter from changing credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning Me.Url runs the shadowed setter below, not the base property. The flag is
            ' still False here, but the setter only acts if the current base URL is already local.
            Me.Url = My.MySettings.Default.WRDBWebData_gov_epa_iaspub_ProjectCatalogService
            ' Default credentials are switched on automatically only for a localhost endpoint on
            ' port 1024 or higher.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which sets the flag to True, so the next
                ' line must come after it to mark the choice as automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint the flag is set to True, so later Url changes leave
                ' credentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that a change of endpoint can undo credentials that were set
        ''' automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the current URL is local, credentials were not set by
                ' the caller, and the new URL is not local. For example, going from a localhost
                ' URL on port 8080 to a remote host turns default credentials off, while going
                ' from that URL to another localhost URL on port 9000 keeps them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' MyBase is used so the flag stays False; going through Me would mark the
                    ' change as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The URL is always stored, whether or not credentials changed.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment by a caller is recorded as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' After this, Url changes no longer touch credentials, even if the value set is
                ' the same as before.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event getProjectInfoByLatLongCompleted As getProjectInfoByLatLongCompletedEventHandler
        
        '''<remarks/>
        Public Event getProjectCountByLatLongCompleted As getProjectCountByLatLongCompletedEventHandler
        
        '''<remarks/>
        Public Event getProjectCountByParametersCompleted As getProjectCountByParametersCompletedEventHandler
        
        '''<remarks/>
        Public Event getProjectInfoByParametersCompleted As getProjectInfoByParametersCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://projectcatalogservice.storet.epa.gov/", ResponseNamespace:="http://projectcatalogservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getProjectInfoByLatLong(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Invoke sends the arguments in array order, and that order must match the parameter
            ' order of the service method. It blocks until the reply arrives and throws if the
            ' call fails. The single return element comes back as results(0).
            Dim results() As Object = Me.Invoke("getProjectInfoByLatLong", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude})
            ' With Option Strict Off the conversion is checked at run time, and a reply that does
            ' not convert to String throws.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getProjectInfoByLatLongAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double)
            ' Passes Nothing as userState, so the completion event cannot tell this call apart
            ' from other calls made the same way.
            Me.getProjectInfoByLatLongAsync(MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getProjectInfoByLatLongAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double, ByVal userState As Object)
            ' The delegate is created on first use and then kept in the field, so later calls do
            ' not allocate a new one.
            If (Me.getProjectInfoByLatLongOperationCompleted Is Nothing) Then
                Me.getProjectInfoByLatLongOperationCompleted = AddressOf Me.OngetProjectInfoByLatLongOperationCompleted
            End If
            ' Returns at once; when the call ends, the base class posts the callback with an
            ' InvokeCompletedEventArgs holding the results, any error, the cancel flag and the
            ' given userState.
            Me.InvokeAsync("getProjectInfoByLatLong", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude}, Me.getProjectInfoByLatLongOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs after each asynchronous call of this operation completes; it only repackages the
        ''' base arguments into the typed event-args class.
        ''' </summary>
        Private Sub OngetProjectInfoByLatLongOperationCompleted(ByVal arg As Object)
            ' getProjectInfoByLatLongCompletedEvent is the backing field Visual Basic creates for
            ' the event. When no handler is attached, the result, including any error, is silently
            ' dropped.
            If (Not (Me.getProjectInfoByLatLongCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors and cancellation are not thrown here; they travel in the event args and
                ' surface only when a handler reads Result.
                RaiseEvent getProjectInfoByLatLongCompleted(Me, New getProjectInfoByLatLongCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://projectcatalogservice.storet.epa.gov/", ResponseNamespace:="http://projectcatalogservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getProjectCountByLatLong(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double) As <System.Xml.Serialization.XmlElementAttribute("return")> Long
            ' Same round trip as the info query, but the service returns a count, which is
            ' converted to a 64-bit Long.
            Dim results() As Object = Me.Invoke("getProjectCountByLatLong", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude})
            Return CType(results(0),Long)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getProjectCountByLatLongAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double)
            ' Forwards with a Nothing userState, like the other short async overloads.
            Me.getProjectCountByLatLongAsync(MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getProjectCountByLatLongAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double, ByVal userState As Object)
            If (Me.getProjectCountByLatLongOperationCompleted Is Nothing) Then
                Me.getProjectCountByLatLongOperationCompleted = AddressOf Me.OngetProjectCountByLatLongOperationCompleted
            End If
            ' Completion is delivered to OngetProjectCountByLatLongOperationCompleted through the
            ' cached delegate.
            Me.InvokeAsync("getProjectCountByLatLong", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude}, Me.getProjectCountByLatLongOperationCompleted, userState)
        End Sub
        
        Private Sub OngetProjectCountByLatLongOperationCompleted(ByVal arg As Object)
            ' With no subscriber to the count event, the completed result is discarded.
            If (Not (Me.getProjectCountByLatLongCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getProjectCountByLatLongCompleted(Me, New getProjectCountByLatLongCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://projectcatalogservice.storet.epa.gov/", ResponseNamespace:="http://projectcatalogservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getProjectCountByParameters(ByVal OrganizationId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String) As <System.Xml.Serialization.XmlElementAttribute("return")> Long
            ' The three strings are passed as given. How the service treats Nothing or empty
            ' values is decided on the service side, not here.
            Dim results() As Object = Me.Invoke("getProjectCountByParameters", New Object() {OrganizationId, StationId, HydrologicUnitCode})
            Return CType(results(0),Long)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getProjectCountByParametersAsync(ByVal OrganizationId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String)
            Me.getProjectCountByParametersAsync(OrganizationId, StationId, HydrologicUnitCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getProjectCountByParametersAsync(ByVal OrganizationId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String, ByVal userState As Object)
            If (Me.getProjectCountByParametersOperationCompleted Is Nothing) Then
                Me.getProjectCountByParametersOperationCompleted = AddressOf Me.OngetProjectCountByParametersOperationCompleted
            End If
            ' The argument order must match the synchronous method so the service receives the
            ' same SOAP parameters.
            Me.InvokeAsync("getProjectCountByParameters", New Object() {OrganizationId, StationId, HydrologicUnitCode}, Me.getProjectCountByParametersOperationCompleted, userState)
        End Sub
        
        Private Sub OngetProjectCountByParametersOperationCompleted(ByVal arg As Object)
            ' Raises the event only if a handler is attached, as the other completion handlers do.
            If (Not (Me.getProjectCountByParametersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getProjectCountByParametersCompleted(Me, New getProjectCountByParametersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://projectcatalogservice.storet.epa.gov/", ResponseNamespace:="http://projectcatalogservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getProjectInfoByParameters(ByVal OrganizationId As String, ByVal ProjectId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Takes the same filters as the count query plus ProjectId, in a different order:
            ' ProjectId comes second, so the array must keep that position.
            Dim results() As Object = Me.Invoke("getProjectInfoByParameters", New Object() {OrganizationId, ProjectId, StationId, HydrologicUnitCode})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getProjectInfoByParametersAsync(ByVal OrganizationId As String, ByVal ProjectId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String)
            Me.getProjectInfoByParametersAsync(OrganizationId, ProjectId, StationId, HydrologicUnitCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getProjectInfoByParametersAsync(ByVal OrganizationId As String, ByVal ProjectId As String, ByVal StationId As String, ByVal HydrologicUnitCode As String, ByVal userState As Object)
            If (Me.getProjectInfoByParametersOperationCompleted Is Nothing) Then
                Me.getProjectInfoByParametersOperationCompleted = AddressOf Me.OngetProjectInfoByParametersOperationCompleted
            End If
            ' userState is passed through unchanged and can be read back from the event args to
            ' match a result to its request.
            Me.InvokeAsync("getProjectInfoByParameters", New Object() {OrganizationId, ProjectId, StationId, HydrologicUnitCode}, Me.getProjectInfoByParametersOperationCompleted, userState)
        End Sub
        
        Private Sub OngetProjectInfoByParametersOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, neither a result nor an error reaches the caller.
            If (Not (Me.getProjectInfoByParametersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getProjectInfoByParametersCompleted(Me, New getProjectInfoByParametersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call started with this userState; its Completed event, if
            ' handled, then reports Cancelled, and reading Result throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing gives False here before any Uri is built.
                Return false
            End If
            ' A non-empty string that is not a valid absolute URI makes the Uri constructor throw,
            ' so a malformed Url assignment fails at this point.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getProjectInfoByLatLongCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the deserialized reply elements; only index 0, the return value, is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, here the completion handler, creates these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' If the call failed, this throws a TargetInvocationException that wraps the
                ' error; if it was cancelled, it throws InvalidOperationException. So results is
                ' read only after a successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getProjectCountByLatLongCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the info args, but its Result converts the first element to Long.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' The count is stored as Object and unboxed to Long at run time.
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getProjectCountByParametersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply of the parameter-based count query.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Long
            Get
                ' Reading Result rethrows a stored error or cancellation before the array is
                ' touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getProjectInfoByParametersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply of the parameter-based info query.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call, so a handler should check Error or
                ' Cancelled first, or catch the exception.
                Me.RaiseExceptionIfNecessary
                ' The first reply element is converted to String at run time.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
