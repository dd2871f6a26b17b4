Imports System.Net
Imports ClimateData
Imports Xunit

''' <summary>
''' xUnit runs tests of one collection one at a time, which matters because LocalNcdc overwrites the
''' shared NCDCWeather.baseUrl.
''' </summary>
<Collection("NCDC")>
Public Class ClimateDataTests

    ''' <summary>A local replacement of the NCDC service: answers every request with one body and keeps the paths asked.</summary>
    Friend Class LocalNcdc
        Implements IDisposable
        Private ReadOnly listener As New HttpListener
        Public ReadOnly Requests As New List(Of String)

        Public Sub New(body As String)
            ' A listener on port 0 is given a free port by the system; it is stopped at once so
            ' the HttpListener can take that port.
            Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
            NCDCWeather.baseUrl = "http://127.0.0.1:" & port & "/rest/services/"
            listener.Prefixes.Add(NCDCWeather.baseUrl)
            listener.Start()
            Dim t As New Threading.Thread(
                Sub()
                    Try
                        Do
                            ' GetContext blocks until a request comes. Once Dispose closes the
                            ' listener it throws, and the empty Catch ends the thread.
                            Dim ctx = listener.GetContext()
                            ' Only the path and query are kept, so the test can compare them
                            ' without host or port.
                            Requests.Add(ctx.Request.Url.PathAndQuery)
                            Dim bytes = Text.Encoding.UTF8.GetBytes(body)
                            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                            ctx.Response.Close()
                        Loop
                    Catch ex As Exception
                    End Try
                End Sub) With {.IsBackground = True}
            ' As a background thread it cannot keep the test process alive after the tests finish.
            t.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Close()
        End Sub
    End Class

    <Fact>
    Public Sub SiteRequestAsksByStateAndReturnsTheAnswer()
        Using srv As New LocalNcdc("<sites><site /></sites>")
            Dim ncdc As New NCDCWeather("tk", OutputTypes.CSV)
            Assert.Equal("<sites><site /></sites>", ncdc.SiteRequestByStateAbbreviation(DatasetTypes.COOP, "GA", "", "20101231"))
            ' The expected path carries the dataset type in lower case, the state and the end
            ' date, with the output type and token as query.
            Assert.Equal("/rest/services/sites/coop/stateAbbrev/GA/20101231/?output=csv&token=tk", srv.Requests.Single)
        End Using
    End Sub

End Class
