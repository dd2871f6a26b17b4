' Local replacement for an Aquarius publish server (API V1, SOAP over HTTP), which is not to be had
' here. Written from the calls that 038 clsImportAquarius makes and the comma-separated replies it
' parses: GetAuthToken, GetLocations, GetParameterList, GetDataSetsList, GetTimeSeriesData,
' GetTimeSeriesDataResampled, GetGradeList and GetApprovalList. It serves the time series held in a
' data file (comma-separated, with a heading line):
'   Location,LocationName,Latitude,Longitude,Parameter,Units,Timestamp,Value,Grade,Approval
' Start: mono AquariusServer.exe <port> <data file> (Points.csv beside this file is an example); the endpoint is then
' http://127.0.0.1:<port>/AQUARIUS/Publish/AquariusPublishService.svc
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Module AquariusServer

    Private Class Point
        Public Location, LocationName, Parameter, Units, Grade, Approval As String
        Public Latitude, Longitude, Value As Double
        Public Timestamp As Date
    End Class

    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly SoapNs As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly TempuriNs As XNamespace = "http://tempuri.org/"
    Private Points As New List(Of Point)
    Private Parameters As New List(Of String)
    Private ReadOnly Tokens As New HashSet(Of String)

    Sub Main(args() As String)
        Dim Port As String = If(args.Length > 0, args(0), "8085")
        For Each Line As String In File.ReadAllLines(args(1)).Skip(1)
            Dim f() As String = Line.Split(","c)
            If f.Length < 10 Then Continue For
            Points.Add(New Point With {.Location = f(0), .LocationName = f(1), .Latitude = Double.Parse(f(2), Inv), .Longitude = Double.Parse(f(3), Inv),
                       .Parameter = f(4), .Units = f(5), .Timestamp = Date.Parse(f(6), Inv), .Value = Double.Parse(f(7), Inv), .Grade = f(8), .Approval = f(9)})
        Next
        Parameters = Points.Select(Function(p) p.Parameter).Distinct.OrderBy(Function(p) p).ToList

        Dim Listener As New HttpListener
        Listener.Prefixes.Add($"http://127.0.0.1:{Port}/")
        Listener.Start()
        Console.WriteLine($"Aquarius replacement listening on port {Port} with {Points.Count} points")
        Do
            Dim ctx As HttpListenerContext = Listener.GetContext()
            Dim Reply As String, Status As Integer = 200
            Try
                Dim Body As XElement
                Using sr As New StreamReader(ctx.Request.InputStream)
                    Dim Envelope As XDocument = XDocument.Parse(sr.ReadToEnd)
                    Body = Envelope.Root.Element(SoapNs + "Body").Elements.First
                    Dim Token As String = Envelope.Root.Element(SoapNs + "Header")?.Elements.FirstOrDefault(Function(e) e.Name.LocalName = "AQAuthToken")?.Value
                    If Body.Name.LocalName <> "GetAuthToken" AndAlso Not Tokens.Contains(If(Token, "")) Then Throw New UnauthorizedAccessException("Invalid token")
                End Using
                Console.WriteLine(Body.Name.LocalName)
                Reply = Envelope(Body.Name.LocalName, Answer(Body.Name.LocalName, Function(n) Body.Elements.FirstOrDefault(Function(e) e.Name.LocalName = n)?.Value))
            Catch ex As Exception
                Status = 500
                Reply = $"<s:Envelope xmlns:s=""{SoapNs}""><s:Body><s:Fault><faultcode>s:Client</faultcode><faultstring>{Global.System.Security.SecurityElement.Escape(ex.Message)}</faultstring></s:Fault></s:Body></s:Envelope>"
            End Try
            Dim Bytes() As Byte = Encoding.UTF8.GetBytes(Reply)
            ctx.Response.StatusCode = Status
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.ContentLength64 = Bytes.Length
            ctx.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
            ctx.Response.Close()
        Loop
    End Sub

    Private Function Envelope(Operation As String, Result As String) As String
        Return New XElement(SoapNs + "Envelope", New XAttribute(XNamespace.Xmlns + "s", SoapNs),
            New XElement(SoapNs + "Body", New XElement(TempuriNs + (Operation & "Response"), New XElement(TempuriNs + (Operation & "Result"), Result)))).ToString(SaveOptions.DisableFormatting)
    End Function

    Private Function ParamID(Parameter As String) As String
        Return "P" & Parameters.IndexOf(Parameter)
    End Function

    ''' <summary>The reply of an operation, as the comma-separated text the client parses.</summary>
    Private Function Answer(Operation As String, Arg As Func(Of String, String)) As String
        Dim sb As New StringBuilder
        Select Case Operation
            Case "GetAuthToken"
                ' Any caller gets a token here, because the user name and password in the request
                ' are never checked, whereas a real Aquarius server refuses wrong credentials. The
                ' token is kept until the process ends, whereas a real server's tokens run out.
                Dim Token As String = Guid.NewGuid.ToString("N")
                Tokens.Add(Token)
                Return Token
            Case "GetLocations"
                sb.AppendLine("LocationId,Folder,Parent,LocationName,Description,Identifier,Type,Latitude,Longitude,Datum,Srs,Elevation,ElevationUnits,UtcOffset,Created,Modified,LocationTypeName,Tags,Extended")
                For Each g In Points.GroupBy(Function(p) p.Location)
                    Dim p As Point = g.First
                    ' Folder, description, datum and dates are left empty, elevation is always 0 m
                    ' and the type is always Stream, since the data file holds none of these. A
                    ' real server reports each location's own values.
                    sb.AppendLine(String.Join(",", {"L" & p.Location, "", "", p.LocationName, "", p.Location, "", p.Latitude.ToString(Inv), p.Longitude.ToString(Inv), "", "", "0", "m", "0", "", "", "Stream", "", ""}))
                Next
            Case "GetParameterList"
                sb.AppendLine("ParameterId,DisplayId,Name,Type,Units")
                For Each Param As String In Parameters
                    sb.AppendLine(String.Join(",", {ParamID(Param), Param, Param, "", Points.First(Function(p) p.Parameter = Param).Units}))
                Next
            Case "GetDataSetsList"
                sb.AppendLine("LocationId,DataId,ParameterId,Units,Label,Comment,Description,Type,Interpolation,Start,End,Modified,TotalSamples,Extended")
                For Each g In Points.Where(Function(p) Arg("locationId") = "" OrElse p.Location = Arg("locationId")).GroupBy(Function(p) (p.Location, p.Parameter))
                    sb.AppendLine(String.Join(",", {g.Key.Location, $"{ParamID(g.Key.Parameter)}.Working@{g.Key.Location}", ParamID(g.Key.Parameter), g.First.Units,
                                                    "Working", "", "", "", "", "", "", "", g.Count.ToString, ""}))
                Next
            Case "GetTimeSeriesData", "GetTimeSeriesDataResampled"
                Dim DataID As String = Arg("dataId")
                Dim Param As String = Parameters(CInt(DataID.Split("."c)(0).Substring(1)))
                Dim Loc As String = DataID.Split("@"c)(1)
                Dim FromTime As Date = DateTimeOffset.Parse(Arg("queryFromTime"), Inv).LocalDateTime
                Dim ToTime As Date = DateTimeOffset.Parse(Arg("queryToTime"), Inv).LocalDateTime
                Dim Selected = Points.Where(Function(p) p.Location = Loc AndAlso p.Parameter = Param AndAlso p.Timestamp >= FromTime AndAlso p.Timestamp <= ToTime)
                If Operation = "GetTimeSeriesDataResampled" Then
                    Dim Interval As Integer = CInt(Arg("sampleIntervalInMinutes"))
                    Dim Anchor As Date = DateTimeOffset.Parse(Arg("anchorTime"), Inv).LocalDateTime
                    Selected = Selected.Where(Function(p) CLng(p.Timestamp.Subtract(Anchor).TotalMinutes) Mod Interval = 0)
                End If
                Dim List As List(Of Point) = Selected.OrderBy(Function(p) p.Timestamp).ToList
                sb.AppendLine("Version,DataProvider,DataSet,Parameter,Resolution,Sections,From,To,Count,Units")
                ' From, To and the data provider are fixed or empty here, whatever points were
                ' selected.
                sb.AppendLine(String.Join(",", {"1", "Aquarius", DataID, Param, "1", If(List.Count > 0, "1", "0"), "", "", List.Count.ToString, List.FirstOrDefault?.Units}))
                If List.Count > 0 Then
                    sb.AppendLine("Section,Name,Kind,Count")
                    sb.AppendLine(String.Join(",", {"0", "Points", "Data", List.Count.ToString}))
                    sb.AppendLine("Index,Timestamp,Value,Grade,Flags,Approval")
                    For i As Integer = 0 To List.Count - 1
                        sb.AppendLine(String.Join(",", {i.ToString, List(i).Timestamp.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz", Inv), List(i).Value.ToString(Inv), List(i).Grade, "", List(i).Approval}))
                    Next
                End If
            Case "GetGradeList"
                sb.AppendLine("Code,Type,Description,Color")
                For Each Grade As String In Points.Select(Function(p) p.Grade).Distinct
                    sb.AppendLine(String.Join(",", {Grade, "0", "Grade " & Grade, ""}))
                Next
            Case "GetApprovalList"
                sb.AppendLine("Code,Description,Color")
                For Each Approval As String In Points.Select(Function(p) p.Approval).Distinct
                    sb.AppendLine(String.Join(",", {Approval, "Approval " & Approval, ""}))
                Next
            Case Else
                Throw New NotSupportedException("Operation not served: " & Operation)
        End Select
        Return sb.ToString
    End Function

End Module
