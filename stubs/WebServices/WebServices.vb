' Local replacement for the water-data web services the download providers call (NWIS, the Water Quality Portal,
' NCDC, STORET, HIS Central and WaterOneFlow), which cannot be reached here. It listens on 127.0.0.1 and answers each
' request from the files of a data folder:
'  - a REST request (GET) is looked up by its path segments followed by its query values, in their order;
'  - a SOAP request (POST) by "soap", the operation's name and its argument values, in their order;
' the file of the longest such key that exists answers it (segment "a/b/c" is the file a/b/c, or a/b/c.xml or .txt).
' A SOAP answer is the file's content (the operation's response element) put in a SOAP envelope. No file: 404.
' "$(Url)" in a file stands for this server's own address (for the service addresses a catalog hands out), "$(Today)"
' for today's date (for the recent values a real-time service holds).
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Public Class clsWebServiceServer
    Implements IDisposable

    Private ReadOnly Listener As New HttpListener
    Private ReadOnly DataFolder As String

    ''' <summary>The address the services are answered at, e.g. http://127.0.0.1:8731</summary>
    Public ReadOnly Property Url As String

    Public Sub New(ByVal DataFolder As String, Optional ByVal Port As Integer = 0)
        Me.DataFolder = DataFolder
        If Port = 0 Then
            Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
            l.Start() : Port = CType(l.LocalEndpoint, IPEndPoint).Port : l.Stop()
        End If
        Url = "http://127.0.0.1:" & Port
        Listener.Prefixes.Add(Url & "/")
        Listener.Start()
        Listener.BeginGetContext(AddressOf Answer, Nothing)
    End Sub

    Private Sub Answer(ByVal ar As IAsyncResult)
        Dim ctx As HttpListenerContext
        Try
            ctx = Listener.EndGetContext(ar)
        Catch ex As Exception
            Return 'stopped
        End Try
        Listener.BeginGetContext(AddressOf Answer, Nothing)
        Try
            Dim Key As New List(Of String)
            Dim Body As String = Nothing
            If ctx.Request.HttpMethod = "POST" Then
                Dim doc As New XmlDocument
                doc.Load(ctx.Request.InputStream)
                Dim Operation As XmlElement = doc.GetElementsByTagName("Body", "http://schemas.xmlsoap.org/soap/envelope/")(0).FirstChild
                Key.Add("soap") : Key.Add(Operation.LocalName)
                For Each arg As XmlNode In Operation.ChildNodes
                    Key.Add(arg.InnerText)
                Next
            Else
                Key.AddRange(ctx.Request.Url.AbsolutePath.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) Uri.UnescapeDataString(s)))
                For Each name As String In ctx.Request.QueryString.AllKeys
                    Key.Add(ctx.Request.QueryString(name))
                Next
            End If
            Dim FileName As String = FindFile(Key)
            If FileName Is Nothing Then
                ctx.Response.StatusCode = 404
            Else
                Body = File.ReadAllText(FileName).Replace("$(Url)", Url).Replace("$(Today)", Date.Today.ToString("yyyy-MM-dd"))
                If Key(0) = "soap" Then
                    Body = "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & Body & "</soap:Body></soap:Envelope>"
                End If
                Dim bytes As Byte() = Encoding.UTF8.GetBytes(Body)
                ctx.Response.ContentType = If(Body.TrimStart.StartsWith("<"), "text/xml; charset=utf-8", "text/plain; charset=utf-8")
                ctx.Response.ContentLength64 = bytes.Length
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            End If
        Catch ex As Exception
            ctx.Response.StatusCode = 500
        Finally
            ctx.Response.Close()
        End Try
    End Sub

    ''' <summary>The file of the longest leading part of the key, or Nothing.</summary>
    Private Function FindFile(ByVal Key As List(Of String)) As String
        For n As Integer = Key.Count To 1 Step -1
            Dim Name As String = Path.Combine(DataFolder, String.Join("/", Key.Take(n).Select(Function(s) s.Replace("/", "-").Replace("\", "-"))))
            For Each ext As String In {"", ".xml", ".txt"}
                If File.Exists(Name & ext) Then Return Name & ext
            Next
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub

    ''' <summary>WebServices.exe DataFolder [Port]: answers until Enter is pressed.</summary>
    Public Shared Sub Main(ByVal args As String())
        Using Server As New clsWebServiceServer(args(0), If(args.Length > 1, CInt(args(1)), 0))
            Console.WriteLine("Answering at {0} from {1}; press Enter to stop.", Server.Url, args(0))
            Console.ReadLine()
        End Using
    End Sub
End Class
