' Describes the messages a WCF client exchanges with a SOAP publish service: one data contract,
' RatingCurveFilter, and five wrapped request message contracts. Each request carries an
' authentication token as a SOAP header and its other inputs as ordered body elements inside a
' wrapper element named after the operation. Callers either pass every value to the full
' constructor or use the empty constructor and set the public fields, and WCF then serializes the
' object as the attributes direct. No state is shared between the types, and every time value is a
' plain string, so its format is left to the caller and the service.
Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Runtime.Serialization

Namespace AquariusPublishService
    
    ''' <summary>
    ''' The serializer uses the contract Name and Namespace given here, not the VB class name, so
    ''' renaming the class leaves the wire format unchanged. Both data members are required, so
    ''' reading a message that lacks either element fails instead of leaving the property Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RatingCurveFilter", [Namespace]:="http://schemas.datacontract.org/2004/07/AquariusDataService.Dto"),  _
     System.SerializableAttribute()>  _
    Public Class RatingCurveFilter
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds elements the DataContractSerializer read but did not recognise, so they are
        ''' written back on the next send. It is marked NonSerialized, so the runtime serialization
        ''' enabled by SerializableAttribute leaves it out.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private ChangedSinceField As String
        
        Private LocationIdentifierField As String
        
        ''' <summary>
        ''' Browsable(False) hides this from property grids. The serializer reaches it through
        ''' IExtensibleDataObject.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired applies only when reading. On write, a Nothing value is still emitted,
        ''' because EmitDefaultValue keeps its default of True.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property ChangedSince() As String
            Get
                Return Me.ChangedSinceField
            End Get
            Set
                ' The comparison is by reference. Assigning the same instance, or Nothing over
                ' Nothing, raises no event. Two distinct string instances with the same text count
                ' as a change and do raise PropertyChanged.
                If (Object.ReferenceEquals(Me.ChangedSinceField, value) <> true) Then
                    Me.ChangedSinceField = value
                    Me.RaisePropertyChanged("ChangedSince")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property LocationIdentifier() As String
            Get
                Return Me.LocationIdentifierField
            End Get
            Set
                ' Uses the same reference-based change test as ChangedSince, so the same cases do
                ' or do not raise the event.
                If (Object.ReferenceEquals(Me.LocationIdentifierField, value) <> true) Then
                    Me.LocationIdentifierField = value
                    Me.RaisePropertyChanged("LocationIdentifier")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners such as data-binding code subscribe here. Only the two property setters raise
        ''' the event, and only on a reference change.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so no null check is needed. The
        ''' method is Protected so a subclass can notify for its own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Because IsWrapped is True, the body members are nested in a GetDataSetsList element.
    ''' EditorBrowsable(Advanced) hides the type from IntelliSense by default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetDataSetsList", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetDataSetsListRequest
        
        ''' <summary>
        ''' The token travels as a SOAP header, not in the body. The empty namespace makes the
        ''' header element unqualified.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
        
        ''' <summary>
        ''' Order fixes the element sequence inside the wrapper: locationId is written first, then
        ''' changesSinceTime. Changing an Order value changes the wire layout.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public locationId As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public changesSinceTime As String
        
        ''' <summary>
        ''' Leaves every field Nothing, so the caller can set only the fields it needs before
        ''' sending.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Each parameter shadows the field of the same name, which is why the assignments use Me.
        ''' </summary>
        Public Sub New(ByVal AQAuthToken As String, ByVal locationId As String, ByVal changesSinceTime As String)
            MyBase.New
            Me.AQAuthToken = AQAuthToken
            Me.locationId = locationId
            Me.changesSinceTime = changesSinceTime
        End Sub
    End Class
    
    ''' <summary>
    ''' The body holds six members in this order: dataId, publishView, queryFromTime, queryToTime,
    ''' changesSinceTime and asAtTime.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetTimeSeriesData", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetTimeSeriesDataRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public dataId As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public publishView As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=2)>  _
        Public queryFromTime As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=3)>  _
        Public queryToTime As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=4)>  _
        Public changesSinceTime As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=5)>  _
        Public asAtTime As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies each argument into its field in the same order as the body members' Order values.
        ''' </summary>
        Public Sub New(ByVal AQAuthToken As String, ByVal dataId As String, ByVal publishView As String, ByVal queryFromTime As String, ByVal queryToTime As String, ByVal changesSinceTime As String, ByVal asAtTime As String)
            MyBase.New
            Me.AQAuthToken = AQAuthToken
            Me.dataId = dataId
            Me.publishView = publishView
            Me.queryFromTime = queryFromTime
            Me.queryToTime = queryToTime
            Me.changesSinceTime = changesSinceTime
            Me.asAtTime = asAtTime
        End Sub
    End Class
    
    ''' <summary>
    ''' The fields, their order and the constructor match GetTimeSeriesDataRequest exactly. On the
    ''' wire, only the wrapper element name GetTimeSeriesRawData tells the two messages apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetTimeSeriesRawData", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetTimeSeriesRawDataRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public dataId As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public publishView As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=2)>  _
        Public queryFromTime As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=3)>  _
        Public queryToTime As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=4)>  _
        Public changesSinceTime As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=5)>  _
        Public asAtTime As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AQAuthToken As String, ByVal dataId As String, ByVal publishView As String, ByVal queryFromTime As String, ByVal queryToTime As String, ByVal changesSinceTime As String, ByVal asAtTime As String)
            MyBase.New
            Me.AQAuthToken = AQAuthToken
            Me.dataId = dataId
            Me.publishView = publishView
            Me.queryFromTime = queryFromTime
            Me.queryToTime = queryToTime
            Me.changesSinceTime = changesSinceTime
            Me.asAtTime = asAtTime
        End Sub
    End Class
    
    ''' <summary>
    ''' Shares the dataId, publishView and query range members with the other time-series requests.
    ''' In place of changesSinceTime and asAtTime it carries an integer sampling interval and an
    ''' anchor time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetTimeSeriesDataResampled", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetTimeSeriesDataResampledRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public dataId As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public publishView As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=2)>  _
        Public queryFromTime As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=3)>  _
        Public queryToTime As String
        
        ''' <summary>
        ''' Integer is a value type and cannot be Nothing. A request built with the empty
        ''' constructor that never sets this field still sends 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=4)>  _
        Public sampleIntervalInMinutes As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=5)>  _
        Public anchorTime As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' This is the only request constructor that takes a non-string argument. Its sixth
        ''' parameter is the interval in minutes, not a time string.
        ''' </summary>
        Public Sub New(ByVal AQAuthToken As String, ByVal dataId As String, ByVal publishView As String, ByVal queryFromTime As String, ByVal queryToTime As String, ByVal sampleIntervalInMinutes As Integer, ByVal anchorTime As String)
            MyBase.New
            Me.AQAuthToken = AQAuthToken
            Me.dataId = dataId
            Me.publishView = publishView
            Me.queryFromTime = queryFromTime
            Me.queryToTime = queryToTime
            Me.sampleIntervalInMinutes = sampleIntervalInMinutes
            Me.anchorTime = anchorTime
        End Sub
    End Class
    
    ''' <summary>
    ''' The body holds a location and two parameter names, in the order locationId, inputParameter,
    ''' outputParameter. The token again goes in the header.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetRatingTable", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetRatingTableRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public locationId As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public inputParameter As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=2)>  _
        Public outputParameter As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies the token and the three body values into their fields. Any argument left as
        ''' Nothing stays Nothing in the message.
        ''' </summary>
        Public Sub New(ByVal AQAuthToken As String, ByVal locationId As String, ByVal inputParameter As String, ByVal outputParameter As String)
            MyBase.New
            Me.AQAuthToken = AQAuthToken
            Me.locationId = locationId
            Me.inputParameter = inputParameter
            Me.outputParameter = outputParameter
        End Sub
    End Class
    
End Namespace
