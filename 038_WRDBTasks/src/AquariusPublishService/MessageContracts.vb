' The message contracts of the Aquarius publish service proxy that Reference.vb lacks: one request
' (the AQAuthToken header and the body members the client sets) and one response (the <Op>Result
' member) per operation, in the form of the request classes that Reference.vb holds.
Namespace AquariusPublishService
    ''' <summary>
    ''' The wrapper name must match the operation name. With IsWrapped, the body travels inside an
    ''' element of that name in the wrapper namespace, so a mismatch means the service does not
    ''' recognise the call. This request carries only the header token.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="IsConnectionValid", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class IsConnectionValidRequest

        ''' <summary>
        ''' The empty header namespace sends the token as an unqualified SOAP header element. Every
        ''' request class here declares the same field, so the caller must set it on each request it
        ''' builds.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
    End Class

    ''' <summary>
    ''' This has the same shape as the connection check: a header only, with no body members.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="KeepConnectionAlive", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class KeepConnectionAliveRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
    End Class

    ''' <summary>
    ''' This list request and the flag, grade, approval, publish-view and template list requests
    ''' that follow differ only in the wrapper name.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetParameterList", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetParameterListRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetFlagList", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetFlagListRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetGradeList", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetGradeListRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetApprovalList", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetApprovalListRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetPublishViewList", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetPublishViewListRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
    End Class

    ''' <summary>
    ''' This is the first request with a body member. Body members are qualified with the service
    ''' namespace, unlike the header.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetRatingCurveList", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetRatingCurveListRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String

        ''' <summary>
        ''' This is the only body member, so Order 0 just places it first. The filter object is
        ''' serialised as one nested element named ratingCurveFilter.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public ratingCurveFilter As RatingCurveFilter
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetRatingTableAsCsvByIdentifier", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetRatingTableAsCsvByIdentifierRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String

        ''' <summary>
        ''' The field name becomes the element name the service reads, so renaming the field changes
        ''' the message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public ratingCurveIdentifier As String
    End Class

    ''' <summary>
    ''' This request carries four body members in a fixed sequence.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetRatingTableExtension", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetRatingTableExtensionRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String

        ''' <summary>
        ''' The Order values decide the element sequence, not the order the fields are declared in,
        ''' so the values 0 to 3 must match what the service expects: locationId, inputParameter,
        ''' outputParameter, label.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public locationId As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public inputParameter As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=2)>  _
        Public outputParameter As String

        ''' <summary>
        ''' The label comes last, with Order 3.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=3)>  _
        Public label As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetTemplateList", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetTemplateListRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String
    End Class

    ''' <summary>
    ''' This request carries the most parameters of any here: five body members after the token.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetReportData", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetReportDataRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public dataId As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public reportId As String

        ''' <summary>
        ''' This is a value type, so it is always sent. It goes out as 0 if the caller never sets
        ''' it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=2)>  _
        Public reportType As Integer

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=3)>  _
        Public outputPath As String

        ''' <summary>
        ''' The report name closes the sequence, with Order 4.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=4)>  _
        Public reportName As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetLocations", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetLocationsRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String

        ''' <summary>
        ''' Here the filter has Order 0. In GetLocationsByFolderId it has Order 1, so the two must
        ''' not be swapped.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public filter As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetLocationsByFolderId", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetLocationsByFolderIdRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="")>  _
        Public AQAuthToken As String

        ''' <summary>
        ''' The folder id is a 64-bit value. Like reportType, it is always sent and goes out as 0
        ''' when unset.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public folderId As Long

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public filter As String
    End Class

    ''' <summary>
    ''' Each response wrapper is the operation name plus "Response". A reply is only read into this
    ''' class when its wrapper name and namespace match.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="IsConnectionValidResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class IsConnectionValidResponse

        ''' <summary>
        ''' The service's reply element is named after the operation plus "Result". If this field
        ''' were renamed, it would no longer match that element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public IsConnectionValidResult As Boolean
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="KeepConnectionAliveResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class KeepConnectionAliveResponse

        ''' <summary>
        ''' This is a plain Boolean, like the connection check.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public KeepConnectionAliveResult As Boolean
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetParameterListResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetParameterListResponse

        ''' <summary>
        ''' Most results arrive as a single string. The caller interprets the text.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetParameterListResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetFlagListResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetFlagListResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetFlagListResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetGradeListResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetGradeListResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetGradeListResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetApprovalListResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetApprovalListResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetApprovalListResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetPublishViewListResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetPublishViewListResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetPublishViewListResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetRatingCurveListResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetRatingCurveListResponse

        ''' <summary>
        ''' This is the only array result. It is serialised as one result element that holds the
        ''' strings as repeated child elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetRatingCurveListResult As String()
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetRatingTableAsCsvByIdentifierResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetRatingTableAsCsvByIdentifierResponse

        ''' <summary>
        ''' The rating table arrives as one string, not as rows.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetRatingTableAsCsvByIdentifierResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetRatingTableExtensionResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetRatingTableExtensionResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetRatingTableExtensionResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetTemplateListResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetTemplateListResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetTemplateListResult As String
    End Class

    ''' <summary>
    ''' This reply is unwrapped, with a Stream as its only body member. A Stream body needs to be
    ''' the sole member of an unwrapped message so that its content can be streamed rather than
    ''' buffered.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetReportDataResponse

        ''' <summary>
        ''' The caller reads this stream and is responsible for closing it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetReportDataResult As System.IO.Stream
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetLocationsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetLocationsResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetLocationsResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetLocationsByFolderIdResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetLocationsByFolderIdResponse

        ''' <summary>
        ''' The folder-based location lookup returns a string, like GetLocations.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetLocationsByFolderIdResult As String
    End Class

    ''' <summary>
    ''' The data-set list reply follows the same wrapped pattern as the other string results.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetDataSetsListResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetDataSetsListResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetDataSetsListResult As String
    End Class

    ''' <summary>
    ''' The three time-series replies share one shape and differ only in the wrapper name and the
    ''' result field name.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetTimeSeriesDataResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetTimeSeriesDataResponse

        ''' <summary>
        ''' This is a String result read from the GetTimeSeriesDataResult element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetTimeSeriesDataResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetTimeSeriesRawDataResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetTimeSeriesRawDataResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetTimeSeriesRawDataResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetTimeSeriesDataResampledResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetTimeSeriesDataResampledResponse

        ''' <summary>
        ''' This is the same single-string shape as the plain time-series result.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetTimeSeriesDataResampledResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetRatingTableResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetRatingTableResponse

        ''' <summary>
        ''' The rating table result element must be named exactly GetRatingTableResult for the reply
        ''' to fill this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetRatingTableResult As String
    End Class

End Namespace
