' Wraps a remote SOAP station service over HTTP. It exposes four RPC-literal operations, each
' taking either a station identifier string or a latitude/longitude bounding box, and each
' returning a string, except the count, which returns a Long. Each operation has a blocking form
' that calls Invoke and returns the first element of the result array. Each also has an
' event-based form that calls InvokeAsync with a lazily stored callback; the callback repackages
' the base completion arguments into a typed argument class whose Result rethrows any failure. The
' Url and UseDefaultCredentials properties share a flag so that moving from a localhost endpoint
' to a remote one drops automatic credentials unless the caller chose them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace StoretStation

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="StationServicePortBinding", [Namespace]:="http://stationservice.storet.epa.gov/")>  _
    Public Class StationService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Callback for the asynchronous station info call. It is created on first use and reused
        ''' by every later call; the three fields below follow the same pattern for the other
        ''' operations.
        ''' </summary>
        Private getStationInfoOperationCompleted As System.Threading.SendOrPostCallback

        Private getStationsForMapOperationCompleted As System.Threading.SendOrPostCallback

        Private getStationCountOperationCompleted As System.Threading.SendOrPostCallback

        Private getStationCharacteristicsForMapOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once credentials count as deliberately chosen. While it is False, the Url setter
        ''' may switch default credentials off when the address leaves localhost.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        '''<remarks/>
        Public Sub New()
            MyBase.New()
            ' Assigning through Me.Url runs the shadowed setter below rather than writing straight
            ' to the base property.
            Me.Url = My.MySettings.Default.WRDBWebData_gov_epa_iaspub_StationService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting through the shadowed property also sets the flag to True, so the next
                ' line must follow it to put the flag back to False. That marks these credentials
                ' as automatic rather than the caller's choice.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With the flag True from the start, the Url setter will never alter credentials
                ' for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows hides the base Url, so assignments made through this class pass the credentials
        ''' check first. Assignments through a reference typed as the base class skip it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Automatic credentials are dropped only when all three conditions hold: the
                ' current address is localhost on port 1024 or higher, credentials were not set
                ' explicitly, and the new address is not such a local one. Moving from localhost
                ' port 8080 to another host turns them off; moving to localhost port 9090 keeps
                ' them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true) _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false)) _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False. Going through
                    ' Me.UseDefaultCredentials would mark the change as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Any assignment here, including False, marks credentials as explicit, which stops the Url
        ''' setter from changing them afterwards.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once True, the flag is never reset outside the constructor.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        '''<remarks/>
        Public Event getStationInfoCompleted As getStationInfoCompletedEventHandler

        '''<remarks/>
        Public Event getStationsForMapCompleted As getStationsForMapCompletedEventHandler

        '''<remarks/>
        Public Event getStationCountCompleted As getStationCountCompletedEventHandler

        '''<remarks/>
        Public Event getStationCharacteristicsForMapCompleted As getStationCharacteristicsForMapCompletedEventHandler

        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://stationservice.storet.epa.gov/", ResponseNamespace:="http://stationservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getStationInfo(ByVal StationIdentifiersInputString As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Invoke blocks until the reply arrives and throws on a SOAP fault or transport error.
            ' The single return value is element 0 of the array, mapped from the "return" element.
            Dim results() As Object = Me.Invoke("getStationInfo", New Object() {StationIdentifiersInputString})
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        Public Overloads Sub getStationInfoAsync(ByVal StationIdentifiersInputString As String)
            ' Passes Nothing as userState, so the completion event carries no object to tell this
            ' call apart from others.
            Me.getStationInfoAsync(StationIdentifiersInputString, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub getStationInfoAsync(ByVal StationIdentifiersInputString As String, ByVal userState As Object)
            ' The delegate is built once per proxy and every later call reuses it.
            If (Me.getStationInfoOperationCompleted Is Nothing) Then
                Me.getStationInfoOperationCompleted = AddressOf Me.OngetStationInfoOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply or an error arrives, the stored callback
            ' runs with an InvokeCompletedEventArgs, and userState travels through unchanged so
            ' CancelAsync can identify this call.
            Me.InvokeAsync("getStationInfo", New Object() {StationIdentifiersInputString}, Me.getStationInfoOperationCompleted, userState)
        End Sub

        Private Sub OngetStationInfoOperationCompleted(ByVal arg As Object)
            ' Tests the event's hidden backing field, so no argument object is built when no
            ' handler is attached; in that case the completion is simply dropped.
            If (Not (Me.getStationInfoCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, which is why the
                ' cast holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed arguments. On
                ' failure Results may hold nothing usable, which is why Result checks the error
                ' first.
                RaiseEvent getStationInfoCompleted(Me, New getStationInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://stationservice.storet.epa.gov/", ResponseNamespace:="http://stationservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getStationsForMap(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The four doubles are sent in this order as the RPC parameters. Nothing here checks
            ' that each minimum is below its maximum, so that ordering is left to the caller and
            ' the service.
            Dim results() As Object = Me.Invoke("getStationsForMap", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude})
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        Public Overloads Sub getStationsForMapAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double)
            ' Same as the other single-box overloads: no userState is attached.
            Me.getStationsForMapAsync(MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub getStationsForMapAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double, ByVal userState As Object)
            ' Lazily stores the map callback, as for station info.
            If (Me.getStationsForMapOperationCompleted Is Nothing) Then
                Me.getStationsForMapOperationCompleted = AddressOf Me.OngetStationsForMapOperationCompleted
            End If
            ' The bounding box values are boxed in the same order as the blocking call.
            Me.InvokeAsync("getStationsForMap", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude}, Me.getStationsForMapOperationCompleted, userState)
        End Sub

        Private Sub OngetStationsForMapOperationCompleted(ByVal arg As Object)
            ' No handler means the result of this map request is discarded.
            If (Not (Me.getStationsForMapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStationsForMapCompleted(Me, New getStationsForMapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://stationservice.storet.epa.gov/", ResponseNamespace:="http://stationservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getStationCount(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double) As <System.Xml.Serialization.XmlElementAttribute("return")> Long
            ' Same four-value bounding box as the map query, but the service answers with a count
            ' instead of station data.
            Dim results() As Object = Me.Invoke("getStationCount", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude})
            ' Unboxes the value that the "return" mapping deserialized as a 64-bit integer.
            Return CType(results(0),Long)
        End Function

        '''<remarks/>
        Public Overloads Sub getStationCountAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double)
            Me.getStationCountAsync(MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub getStationCountAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double, ByVal userState As Object)
            ' Lazily stores the count callback.
            If (Me.getStationCountOperationCompleted Is Nothing) Then
                Me.getStationCountOperationCompleted = AddressOf Me.OngetStationCountOperationCompleted
            End If
            ' The completion later surfaces through getStationCountCompleted, whose Result is a
            ' Long.
            Me.InvokeAsync("getStationCount", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude}, Me.getStationCountOperationCompleted, userState)
        End Sub

        Private Sub OngetStationCountOperationCompleted(ByVal arg As Object)
            ' Skips building the count arguments when nobody listens.
            If (Not (Me.getStationCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStationCountCompleted(Me, New getStationCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://stationservice.storet.epa.gov/", ResponseNamespace:="http://stationservice.storet.epa.gov/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getStationCharacteristicsForMap(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Uses the same bounding box as getStationsForMap but calls a different operation on
            ' the service, so the string comes from that operation.
            Dim results() As Object = Me.Invoke("getStationCharacteristicsForMap", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude})
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        Public Overloads Sub getStationCharacteristicsForMapAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double)
            ' Forwards with no userState.
            Me.getStationCharacteristicsForMapAsync(MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub getStationCharacteristicsForMapAsync(ByVal MinimumLatitude As Double, ByVal MaximumLatitude As Double, ByVal MinimumLongitude As Double, ByVal MaximumLongitude As Double, ByVal userState As Object)
            ' Lazily stores the characteristics callback.
            If (Me.getStationCharacteristicsForMapOperationCompleted Is Nothing) Then
                Me.getStationCharacteristicsForMapOperationCompleted = AddressOf Me.OngetStationCharacteristicsForMapOperationCompleted
            End If
            ' The bounding box values are boxed in the same order as the blocking characteristics
            ' call.
            Me.InvokeAsync("getStationCharacteristicsForMap", New Object() {MinimumLatitude, MaximumLatitude, MinimumLongitude, MaximumLongitude}, Me.getStationCharacteristicsForMapOperationCompleted, userState)
        End Sub

        Private Sub OngetStationCharacteristicsForMapOperationCompleted(ByVal arg As Object)
            ' Skips building the characteristics arguments when nobody listens.
            If (Not (Me.getStationCharacteristicsForMapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStationCharacteristicsForMapCompleted(Me, New getStationCharacteristicsForMapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Only forwards to the base. userState must be the same object passed to an Async
            ' call, and the matching completed event then reports Cancelled as True.
            MyBase.CancelAsync(userState)
        End Sub

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing address counts as not local, which lets the constructor and the Url setter
            ' run before any address exists.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri needs an absolute address and throws UriFormatException for a relative or
            ' malformed one. Such a value assigned to Url therefore fails here, before the base
            ' address changes.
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
    Public Class getStationInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw array from InvokeCompletedEventArgs; only element 0 is read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend keeps construction inside this assembly, where the proxy's completion callback
        ''' creates it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' the call failed, or InvalidOperationException when it was cancelled. Handlers
                ' should therefore test Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is the station info string returned by the service.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStationsForMapCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as the other Result properties: failures surface here rather than as
                ' a bad cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStationCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Long
            Get
                ' After the guard, element 0 is unboxed to the station count.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStationCharacteristicsForMapCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' After the guard, element 0 is the characteristics string for the bounding box.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

End Namespace
