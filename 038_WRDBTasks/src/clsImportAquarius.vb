Option Compare Text

Imports System.Net
Imports Newtonsoft.Json
Imports WRDB
Imports WRDB.Project
Imports WRDBTasks.modWRDBTasks

Public Class clsImportAquarius
    Inherits clsImport

    ''' <summary>
    ''' Save writes these values as integers and other code compares them with &gt;=, so V1 &lt; V2
    ''' &lt; V2021_1 must keep this order and these numbers. Renumbering would change which code
    ''' path a saved section selects.
    ''' </summary>
    Enum enumAPIVer
        V1 = 0
        V2 = 1
        V2021_1 = 2
    End Enum

    ''' <summary>
    ''' Selects between the generated SOAP service client (V1) and plain HTTP GET calls built from
    ''' baseURL and sent through WebClientEx (V2 and V2021_1), in BuildMapping, TestConnection and
    ''' Import.
    ''' </summary>
    Property APIVer As enumAPIVer = enumAPIVer.V1
    Property ServerName As String = ""
    Property UserName As String = ""
    Property Password As String = ""
    ''' <summary>
    ''' When True, the V1 path asks the server for resampled series. The V2021_1 path instead keeps
    ''' only points whose time of day is a multiple of ResampleInterval. The V2 path does not read
    ''' this flag.
    ''' </summary>
    Property Resample As Boolean = False
    ''' <summary>
    ''' In minutes. The V1 chunking uses it with AddMinutes, and the V2021_1 filter compares it with
    ''' TimeOfDay.TotalMinutes.
    ''' </summary>
    Property ResampleInterval As Integer = 60

    ''' <summary>
    ''' Builds the prefix that every WebClientEx request appends a method name to; V2 and V2021_1
    ''' differ only in http versus https. For V1 no case matches and the function returns Nothing;
    ''' the V1 branches instead build the service client with its own .svc endpoint.
    ''' </summary>
    Private Function baseURL() As String
        Select Case APIVer
            Case enumAPIVer.V2
                baseURL = $"http://{ServerName}/AQUARIUS/Publish/V2/"
            Case enumAPIVer.V2021_1
                baseURL = $"https://{ServerName}/AQUARIUS/Publish/V2/"
        End Select
    End Function

    ''' <summary>
    ''' Sets only identity fields. Server, credentials and resampling keep their initial values
    ''' until Load reads a settings section.
    ''' </summary>
    Public Sub New(ConnectionName As String)
        Me.ConnectionName = ConnectionName
        Me.ConnectionType = enumConnectionType.Aquarius
    End Sub

    ''' <summary>
    ''' Mirrors Save key for key, so a section written by Save reads back into the same property
    ''' values.
    ''' </summary>
    Public Overrides Sub Load(SectionName As String, Optional IniFile As IniFile.clsIniFile = Nothing)
        MyBase.Load(SectionName, IniFile)
        ' Save writes the integer value, and it is cast back to the enum here. An integer outside
        ' 0 to 2 gives a value that no branch of BuildMapping's or Import's Select Case handles,
        ' and TestConnection returns False for it.
        APIVer = CType(GetKey(SectionName, enumTaskKey.APIVer, enumAPIVer.V1, IniFile), enumAPIVer)
        ServerName = GetKey(SectionName, enumTaskKey.ServerName, "", IniFile)
        UserName = GetKey(SectionName, enumTaskKey.UserName, "", IniFile)
        Password = GetKey(SectionName, enumTaskKey.Password, "", IniFile)
        Resample = CBool(GetKey(SectionName, enumTaskKey.Resample, True, IniFile))
        ResampleInterval = GetKey(SectionName, enumTaskKey.ResampleInterval, 60, IniFile)
    End Sub

    ''' <summary>
    ''' Writes the base settings and then each property of this importer under the keys Load reads.
    ''' </summary>
    Public Overrides Sub Save(SectionName As String, Optional IniFile As IniFile.clsIniFile = Nothing)
        MyBase.Save(SectionName, IniFile)
        SetKey(SectionName, enumTaskKey.APIVer, CInt(APIVer), IniFile)
        SetKey(SectionName, enumTaskKey.ServerName, ServerName, IniFile)
        SetKey(SectionName, enumTaskKey.UserName, UserName, IniFile)
        SetKey(SectionName, enumTaskKey.Password, Password, IniFile)
        ' CStr on a Boolean writes "True" or "False", which Load's CBool turns back into the flag.
        SetKey(SectionName, enumTaskKey.Resample, CStr(Resample), IniFile)
        SetKey(SectionName, enumTaskKey.ResampleInterval, CStr(ResampleInterval), IniFile)
    End Sub

    ''' <summary>
    ''' One site, merged from the location list and, on V2 and later, from a per-location detail
    ''' call. Import copies its fields into the stations table.
    ''' </summary>
    Private Class clsAquariusLocation
        Property ID As String
        Property Name As String
        Property Identifier As String
        Property Latitude As Double
        Property Longitude As Double
        Property Elevation As Double
        Property TypeName As String
        Property Description As String
    End Class

    ''' <summary>
    ''' ID is the key the service uses internally and DisplayID is the short name. The V1 list fills
    ''' both from different columns; the V2 overload sets ID only and leaves DisplayID Nothing.
    ''' </summary>
    Private Class clsAquariusParameter
        Property ID As String
        Property DisplayID As String
        Property Name As String
        Property Units As String
    End Class

    ''' <summary>
    ''' One time series at a location. DataID is the key shown in the mapping tree, and TotalSamples
    ''' stays 0 when the source gives no point count.
    ''' </summary>
    Private Class clsAquariusDataset
        Property LocationID As String
        Property DataID As String
        Property ParameterID As String
        Property Units As String
        Property TotalSamples As Integer
    End Class

    ''' <summary>
    ''' Import adds grade codes as valid SCODE values in the validation table after all mappings are
    ''' done.
    ''' </summary>
    Private Class clsAquariusGrade
        Property Code As String
        Property TypeCode As String
        Property Description As String
    End Class

    ''' <summary>
    ''' Import adds approval codes to the QCode table, passing the code with a length of 1 and the
    ''' description with 30.
    ''' </summary>
    Private Class clsAquariusApproval
        Property Code As String
        Property Description As String
    End Class

    ''' <summary>
    ''' BuildMapping and Import assign fresh dictionaries to these fields on each run. The mapping
    ''' tree and the station and parameter upserts then read them.
    ''' </summary>
    Private dictLocations As SortedDictionary(Of String, clsAquariusLocation) = Nothing
    ''' <summary>
    ''' Keyed by the parameter name that mapping keys use: DisplayID on V1, Identifier on V2 and
    ''' later. Import rejects a mapping whose parameter is not a key here.
    ''' </summary>
    Private dictParameters As SortedDictionary(Of String, clsAquariusParameter) = Nothing

    ''' <summary>
    ''' V1 location list. The service returns CSV text, which is parsed row by row into a dictionary
    ''' keyed by location identifier. One header line is skipped, and any row without exactly 19
    ''' fields aborts the whole list with an exception.
    ''' </summary>
    Private Function Locations(client As AquariusPublishService.AquariusPublishServiceClient, token As String) As SortedDictionary(Of String, clsAquariusLocation)

        Locations = New SortedDictionary(Of String, clsAquariusLocation)
        Dim parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(New System.IO.StringReader(client.GetLocations(token, "*")))
        parser.SetDelimiters(",")
        parser.HasFieldsEnclosedInQuotes = True

        ' Skip header line
        parser.ReadLine()

        While Not parser.EndOfData
            Dim fields As String() = parser.ReadFields
            If fields Is Nothing OrElse (fields.Length <> 19) Then Throw New IndexOutOfRangeException("19 values were Not returned On line " & parser.LineNumber)

            ' An empty column leaves NaN rather than 0. Values are parsed with the invariant
            ' culture, so "45.5" reads as 45.5 whatever the machine's locale.
            Dim Latitude As Double = Double.NaN
            If Not String.IsNullOrEmpty(fields(7)) Then Latitude = Double.Parse(fields(7), Globalization.CultureInfo.InvariantCulture)

            Dim Longitude As Double = Double.NaN
            If Not String.IsNullOrEmpty(fields(8)) Then Longitude = Double.Parse(fields(8), Globalization.CultureInfo.InvariantCulture)

            Dim Elevation As Double = Double.NaN
            If Not String.IsNullOrEmpty(fields(11)) Then Elevation = Double.Parse(fields(11), Globalization.CultureInfo.InvariantCulture)

            ' Column 5 is both the key and Identifier, and column 0 is kept as ID; Description is
            ' not set on this path. Add throws ArgumentException if the server lists the same
            ' identifier twice.
            Locations.Add(fields(5), New clsAquariusLocation() With {
                          .ID = fields(0),
                          .Name = fields(3),
                          .Identifier = fields(5),
                          .Latitude = Latitude,
                          .Longitude = Longitude,
                          .Elevation = Elevation,
                          .TypeName = fields(16)})
        End While

        parser.Close()
        parser.Dispose()
    End Function

    ''' <summary>
    ''' Location list for V2 and later. One XML call gives identifiers and names, then one
    ''' GetLocationData call per location fills coordinates, type and description, so the number of
    ''' requests grows with the number of locations.
    ''' </summary>
    Private Function Locations(wc As WebClientEx) As SortedDictionary(Of String, clsAquariusLocation)
        Locations = New SortedDictionary(Of String, clsAquariusLocation)

        Dim ds As DataSet = DownloadXML(wc, $"{baseURL()}GetLocationDescriptionList?Format=Xml")
        Dim table As DataTable = ds.Tables("LocationDescription")
        For Each r As DataRow In table.Rows
            ' The identifier serves as both key and ID; on this path there is no separate internal
            ' ID as in V1.
            Locations.Add(r("Identifier"), New clsAquariusLocation() With {.ID = r("Identifier"), .Name = r("Name")})
        Next
        table = Nothing

        'Update the lat/lon/elevation from GetLocationData, which isn't included in LocationDescriptionList:
        For Each kvp In Locations
            Try
                ' The third argument makes DownloadXML strip namespace prefixes from element names
                ' before parsing. It is True for V2 and V2021_1.
                ds = DownloadXML(wc, $"{baseURL()}GetLocationData?LocationIdentifier={kvp.Key}&Format=xml", APIVer >= enumAPIVer.V2)

                table = ds.Tables("LocationDataServiceResponse")
                For Each r As DataRow In table.Rows
                    ' Only properties of the stored objects change, not the dictionary itself, so
                    ' updating them while enumerating Locations is allowed.
                    With Locations.Item(kvp.Key)
                        ' A DBNull or a missing column throws and lands in the Catch. Fields
                        ' assigned before the failure keep their values, and the rest stay at
                        ' their defaults: 0 for the numbers, not NaN as in the V1 overload.
                        .Latitude = CDbl(r("Latitude"))
                        .Longitude = CDbl(r("Longitude"))
                        .Elevation = CDbl(r("Elevation"))
                        .TypeName = CStr(r("LocationType"))
                        .Description = CStr(r("Description"))
                    End With
                Next
                table = Nothing
            Catch ex As Exception
                ' A failing location is logged and flagged but does not stop the loop, so the rest
                ' of the list is still returned.
                AppendError($"Unable To parse XML table for station {kvp.Key}; remove unnecessary remarks due to bug in API V2.")
                ErrorsOccurred = True
            Finally
                ds.Dispose()
            End Try
        Next
    End Function

    ''' <summary>
    ''' V1 parameter list: CSV text with one header line and exactly five fields per row. Column 3
    ''' is checked as part of the count but not stored.
    ''' </summary>
    Private Function Parameters(client As AquariusPublishService.AquariusPublishServiceClient, token As String) As SortedDictionary(Of String, clsAquariusParameter)

        Parameters = New SortedDictionary(Of String, clsAquariusParameter)
        Dim parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(New System.IO.StringReader(client.GetParameterList(token)))
        parser.SetDelimiters(",")
        parser.HasFieldsEnclosedInQuotes = True

        'a625,WTEMP,Water Temperature,Temperature,C

        ' Skip header line
        parser.ReadLine()

        While Not parser.EndOfData
            Dim fields As String() = parser.ReadFields
            If fields Is Nothing OrElse fields.Length <> 5 Then Throw New IndexOutOfRangeException("5 values were Not returned On line " & parser.LineNumber)

            ' Keyed by column 1, the display name that mapping keys use; Import later maps it back
            ' to column 0 to query the service. Duplicate display names throw from Add.
            Parameters.Add(fields(1), New clsAquariusParameter() With {
                          .ID = fields(0),
                          .DisplayID = fields(1),
                          .Name = fields(2),
                          .Units = fields(4)})

        End While

        parser.Close()
        parser.Dispose()

    End Function

    ''' <summary>
    ''' Parameter list for V2 and later, from the ParameterMetadata table of the XML response. The
    ''' identifier is both key and ID, and DisplayID is left unset.
    ''' </summary>
    Private Function Parameters(wc As WebClientEx) As SortedDictionary(Of String, clsAquariusParameter)
        Parameters = New SortedDictionary(Of String, clsAquariusParameter)

        Dim ds As DataSet = DownloadXML(wc, $"{baseURL()}GetParameterList?Format=xml")
        Dim table As DataTable = ds.Tables("ParameterMetadata")

        For Each r As DataRow In table.Rows
            ' Because key and ID are equal here, Import's ParamID equals the parameter part of the
            ' mapping key on V2 paths.
            Parameters.Add(r("Identifier"), New clsAquariusParameter() With {
                           .ID = r("Identifier"),
                           .Name = r("DisplayName"),
                           .Units = r("UnitIdentifier")})
        Next

        table = Nothing
        ds.Dispose()
    End Function

    ''' <summary>
    ''' V1 grade list. Rows must have four fields, are keyed by the first, and the fourth is not
    ''' kept.
    ''' </summary>
    Private Function Grades(client As AquariusPublishService.AquariusPublishServiceClient, token As String) As SortedDictionary(Of String, clsAquariusGrade)

        Grades = New SortedDictionary(Of String, clsAquariusGrade)
        Dim parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(New System.IO.StringReader(client.GetGradeList(token)))
        parser.SetDelimiters(",")
        parser.HasFieldsEnclosedInQuotes = True

        ' Skip header line
        parser.ReadLine()

        While Not parser.EndOfData
            Dim fields As String() = parser.ReadFields
            If fields Is Nothing OrElse fields.Length <> 4 Then Throw New IndexOutOfRangeException("4 values were Not returned On line " & parser.LineNumber)

            Grades.Add(fields(0), New clsAquariusGrade() With {
                          .Code = fields(0),
                          .TypeCode = fields(1),
                          .Description = fields(2)})
        End While

        parser.Close()
        parser.Dispose()

    End Function

    ''' <summary>
    ''' Grade list for V2 and later. DisplayName is stored in TypeCode, which Import does not write
    ''' anywhere; only Code and Description reach the database.
    ''' </summary>
    Private Function Grades(wc As WebClientEx) As SortedDictionary(Of String, clsAquariusGrade)
        Grades = New SortedDictionary(Of String, clsAquariusGrade)

        Dim ds As DataSet = DownloadXML(wc, $"{baseURL()}GetGradeList?Format=xml")
        Dim table As DataTable = ds.Tables("GradeMetadata")

        For Each r As DataRow In table.Rows
            Grades.Add(r("Identifier"), New clsAquariusGrade() With {
                       .Code = r("Identifier"),
                       .TypeCode = r("DisplayName"),
                       .Description = r("Description")})
        Next
        table = Nothing
        ds.Dispose()
    End Function

    ''' <summary>
    ''' V1 approval list. Rows must have exactly three fields, of which the first two become code
    ''' and description.
    ''' </summary>
    Private Function Approvals(client As AquariusPublishService.AquariusPublishServiceClient, token As String) As SortedDictionary(Of String, clsAquariusApproval)

        Approvals = New SortedDictionary(Of String, clsAquariusApproval)
        Dim parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(New System.IO.StringReader(client.GetApprovalList(token)))
        parser.SetDelimiters(",")
        parser.HasFieldsEnclosedInQuotes = True

        'Raw,Raw Data
        'Good,Trusted Data

        ' Skip header line
        parser.ReadLine()

        While Not parser.EndOfData
            Dim fields As String() = parser.ReadFields
            If fields Is Nothing OrElse (fields.Length <> 3) Then Throw New IndexOutOfRangeException("3 values were Not returned On line " & parser.LineNumber)

            Approvals.Add(fields(0), New clsAquariusApproval() With {
                          .Code = fields(0),
                          .Description = fields(1)})
        End While

        parser.Close()
        parser.Dispose()

    End Function

    Private Function Approvals(wc As WebClientEx) As SortedDictionary(Of String, clsAquariusApproval)
        Approvals = New SortedDictionary(Of String, clsAquariusApproval)

        Dim ds As DataSet = DownloadXML(wc, $"{baseURL()}GetApprovalList?Format=xml")
        ' V2 and V2021_1 read the ApprovalMetadata table; otherwise GradeMetadata is read. IIf
        ' evaluates both strings and returns Object, which Tables accepts through late binding.
        Dim table = ds.Tables(IIf(APIVer >= enumAPIVer.V2, "ApprovalMetadata", "GradeMetadata"))

        For Each r As DataRow In table.Rows
            Approvals.Add(r("Identifier"), New clsAquariusApproval() With {
                          .Code = r("Identifier"),
                          .Description = r("DisplayName")})
        Next
        table = Nothing
        ds.Dispose()
    End Function

    ''' <summary>
    ''' V1 datasets at one location. The parameter list is fetched again on every call so parameter
    ''' IDs can be turned into display names, which makes dataset keys match mapping keys. A timeout
    ''' yields an empty result and a logged error; any other exception propagates to the caller.
    ''' </summary>
    Private Function Datasets(client As AquariusPublishService.AquariusPublishServiceClient, token As String, LocationID As String) As SortedDictionary(Of String, clsAquariusDataset)
        ' Declared outside the Try so the timeout handler can log the raw response's length and
        ' text.
        Dim str As String = ""
        Try
            Datasets = New SortedDictionary(Of String, clsAquariusDataset)

            Dim ParamIDToDisplayID As New Dictionary(Of String, String)
            For Each param In Parameters(client, token)
                ParamIDToDisplayID.Add(param.Value.ID, param.Value.DisplayID)
            Next

            str = client.GetDataSetsList(token, LocationID, "")

            Dim parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(New System.IO.StringReader(str))
            parser.SetDelimiters(",")
            parser.HasFieldsEnclosedInQuotes = True

            ' Skip header line
            parser.ReadLine()

            While Not parser.EndOfData
                Dim fields As String() = parser.ReadFields
                If fields Is Nothing OrElse (fields.Length <> 14) Then Throw New IndexOutOfRangeException("14 values were Not returned On line " & parser.LineNumber)

                'Replace the parameter ID with its display ID
                Dim id As String = fields(1)
                Dim ParamID As String = fields(2)
                ' Example: with parameter ID "p1" shown as "HG", the dataset "p1.Primary@S1"
                ' becomes "HG.Primary@S1". Replace swaps every occurrence of the ID in the string.
                ' A parameter ID missing from the list throws KeyNotFoundException.
                id = id.Replace(ParamID, ParamIDToDisplayID(ParamID))

                ' Column 12 supplies TotalSamples, with 0 as TestNull's fallback.
                Datasets.Add(id, New clsAquariusDataset() With {
                                                  .LocationID = fields(0),
                                                  .DataID = id,
                                                  .ParameterID = ParamID,
                                                  .Units = fields(3),
                                                  .TotalSamples = TestNull(fields(12), 0)
                             })

            End While

            parser.Close()
            parser.Dispose()
        Catch ex As TimeoutException
            ' Discards any datasets already added for this location, so a partial list is not
            ' returned.
            Datasets = New SortedDictionary(Of String, clsAquariusDataset)
            AppendError($"Time out occurred during Aquarius import at station {LocationID}; size of dataset string: {str.Length}; " &
                            $"contents: {str}: {ex.ToString()}; StackTrace: {ex.StackTrace}")
        End Try
    End Function

    ''' <summary>
    ''' Datasets at one location for V2 and later. The JSON branch's TimeSeriesDescriptions rows
    ''' carry no point count, so TotalSamples stays 0; the XML branch reads NumPoints.
    ''' </summary>
    Private Function Datasets(wc As WebClientEx, LocationID As String) As SortedDictionary(Of String, clsAquariusDataset)
        Datasets = New SortedDictionary(Of String, clsAquariusDataset)

        Dim ds As DataSet = Nothing
        If APIVer >= enumAPIVer.V2 Then
            ' DownloadJson trims the text before Json.NET turns it into a DataSet, whose tables
            ' are named after the top-level arrays.
            ds = DownloadJsonDataset(wc, $"{baseURL()}GetTimeSeriesDescriptionList?LocationIdentifier={LocationID}&Format=json")
            Dim table As DataTable = ds.Tables("TimeSeriesDescriptions")
            For Each r As DataRow In table.Rows
                Datasets.Add(r("Identifier"), New clsAquariusDataset() With {
                             .LocationID = r("LocationIdentifier"),
                             .DataID = r("Identifier"),
                             .ParameterID = r("Parameter"),
                             .Units = r("Unit")})
            Next
            table = Nothing
        Else
            ds = DownloadXML(wc, $"{baseURL()}GetTimeSeriesDescriptionList?LocationIdentifier={LocationID}&Format=xml")
            Dim table As DataTable = ds.Tables("TimeSeriesDescriptions")
            For Each r As DataRow In table.Rows
                Datasets.Add(r("Identifier"), New clsAquariusDataset() With {
                             .LocationID = r("LocationIdentifier"),
                             .DataID = r("Identifier"),
                             .ParameterID = r("Parameter"),
                             .Units = r("Unit"),
                             .TotalSamples = TestNull(r("NumPoints"), 0)})
            Next
            table = Nothing

        End If
        ds.Dispose()
    End Function

    ''' <summary>
    ''' V1 datasets across all locations in one call. It is built the same way as the per-location
    ''' overload but lacks its timeout handling.
    ''' </summary>
    Private Function Datasets(client As AquariusPublishService.AquariusPublishServiceClient, token As String) As SortedDictionary(Of String, clsAquariusDataset)

        Datasets = New SortedDictionary(Of String, clsAquariusDataset)

        Dim ParamIDToDisplayID As New Dictionary(Of String, String)
        For Each param In Parameters(client, token)
            ParamIDToDisplayID.Add(param.Value.ID, param.Value.DisplayID)
        Next

        Dim str As String = client.GetDataSetsList(token, "", "")

        Dim parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(New System.IO.StringReader(str))
        parser.SetDelimiters(",")
        parser.HasFieldsEnclosedInQuotes = True

        ' Skip header line
        parser.ReadLine()

        While Not parser.EndOfData
            Dim fields As String() = parser.ReadFields
            If fields Is Nothing OrElse (fields.Length <> 14) Then Throw New IndexOutOfRangeException("14 values were Not returned On line " & parser.LineNumber)

            'Replace the parameter ID with its display ID
            Dim id As String = fields(1)
            Dim ParamID As String = fields(2)
            id = id.Replace(ParamID, ParamIDToDisplayID(ParamID))

            Datasets.Add(id, New clsAquariusDataset() With {
                                              .LocationID = fields(0),
                                              .DataID = id,
                                              .ParameterID = ParamID,
                                              .Units = fields(3),
                                              .TotalSamples = TestNull(fields(12), 0)
                         })

        End While

        parser.Close()
        parser.Dispose()
    End Function

    ''' <summary>
    ''' All datasets for V2 and later in one XML call. The table read here is TimeSeriesDescription
    ''' (singular), unlike the per-location overload.
    ''' </summary>
    Private Function Datasets(wc As WebClientEx) As SortedDictionary(Of String, clsAquariusDataset)
        Datasets = New SortedDictionary(Of String, clsAquariusDataset)

        Dim ds As DataSet = DownloadXML(wc, $"{baseURL()}GetTimeSeriesDescriptionList?Format=xml")
        Dim table As DataTable = ds.Tables("TimeSeriesDescription")
        For Each r As DataRow In table.Rows
            Datasets.Add(r("Identifier"), New clsAquariusDataset() With {
                         .LocationID = r("LocationIdentifier"),
                         .DataID = r("Identifier"),
                         .ParameterID = r("Parameter"),
                         .Units = r("Unit"),
                         .TotalSamples = TestNull(r("NumPoints"), 0)})
        Next
        table = Nothing
        ds.Dispose()

    End Function

    ''' <summary>
    ''' Shows a dialog listing every location with its time series so the user can tick which series
    ''' the mapping file imports. Locations are fetched on every call, while the per-location
    ''' dataset lists are fetched once and reused. The work runs on the UI thread, and
    ''' Application.DoEvents keeps the progress label repainting between steps.
    ''' </summary>
    Public Overrides Sub BuildMapping(MappingFile As String)

        ' A Static local keeps its contents between calls on the same instance, which lets later
        ' calls skip the slow per-location dataset download. The Catch below replaces it, so a
        ' failed run downloads everything again next time.
        Static dict As New SortedDictionary(Of String, SortedDictionary(Of String, clsAquariusDataset))
        Dim client As AquariusPublishService.AquariusPublishServiceClient = Nothing

        Try
            MyBase.BuildMapping(MappingFile)

            Dim token As String = ""
            Dim wc As WebClientEx = Nothing

            If ImportForm IsNot Nothing Then
                ImportForm.lblProgress.Text = "Connecting to Aquarius and logging in..."
                Application.DoEvents()
            End If

            Select Case APIVer
                Case enumAPIVer.V1

                    ' V1 uses the generated WCF client with a named binding from the application
                    ' configuration and an endpoint built from ServerName.
                    client = New AquariusPublishService.AquariusPublishServiceClient("BasicHttpBinding_IAquariusPublishService", $"http://{ServerName}/AQUARIUS/Publish/AquariusPublishService.svc")

                    Try
                        ' The token returned here is passed to every later V1 call. A failed login
                        ' shows an error and returns, and the Finally still closes the client.
                        token = client.GetAuthToken(UserName, Password)
                    Catch ex As Exception
                        ErrorMsg("Unable to connect to Aquarius; check server name and username/password.", ex)
                        ErrorsOccurred = True
                        Return
                    End Try

                    If ImportForm IsNot Nothing Then
                        ImportForm.lblProgress.Text = "Acquiring Aquarius locations..."
                        Application.DoEvents()
                    End If

                    dictLocations = Locations(client, token)

                    If ImportForm IsNot Nothing Then
                        ImportForm.lblProgress.Text = "Acquiring Aquarius datasets..."
                        Application.DoEvents()
                    End If

                    ' Skipped once the Static cache holds datasets, so a second call on the same
                    ' instance reuses them.
                    If dict.Count = 0 Then
                        Dim ctr As Integer = 0
                        For Each kvp In dictLocations
                            ctr += 1
                            ' Example: with 3 locations, the second gives CInt(200 / 3) =
                            ' CInt(66.67) = 67 percent, and the third gives 100.
                            Dim pctComplete As Integer = CInt((ctr * 100) / dictLocations.Count)
                            If ImportForm IsNot Nothing Then
                                ImportForm.lblProgress.Text = $"Acquiring Aquarius datasets at {pctComplete}% ({kvp.Key})..."
                                Application.DoEvents()
                            End If
                            ' One service call per location. A location that times out is added
                            ' with an empty dictionary, while any other error jumps to the Catch
                            ' and clears the cache.
                            dict.Add(kvp.Key, Datasets(client, token, kvp.Key))
                        Next
                    End If

                Case enumAPIVer.V2, enumAPIVer.V2021_1

                    ' The timeout is in milliseconds, so 300000 allows five minutes per request.
                    ' WebClientEx applies it to both the response wait and the stream reads and
                    ' writes.
                    wc = New WebClientEx() With {.Timeout = 300000}

                    Try
                        ' The response body is discarded. What carries forward is any cookie the
                        ' server sets, because WebClientEx sends one CookieContainer with every
                        ' request on this instance. A WebException ends the build with a warning.
                        wc.DownloadData($"{baseURL()}GetAuthToken?userName={Uri.EscapeDataString(UserName)}&encryptedPassword={Uri.EscapeDataString(Password)}")
                    Catch ex As WebException
                        WarningMsg("Unable to connect to Aquarius; check server name and username/password.", "", ex, False, "WRDB Warning")
                        ErrorsOccurred = True
                        Return
                    End Try

                    If ImportForm IsNot Nothing Then
                        ImportForm.lblProgress.Text = "Acquiring Aquarius locations..."
                        Application.DoEvents()
                    End If

                    dictLocations = Locations(wc)

                    If dict.Count = 0 Then
                        Dim ctr As Integer = 0
                        For Each kvp In dictLocations
                            ctr += 1
                            Dim pctComplete As Integer = CInt((ctr * 100) / dictLocations.Count)
                            If ImportForm IsNot Nothing Then
                                ImportForm.lblProgress.Text = $"Acquiring Aquarius datasets {pctComplete}% ({kvp.Key})..."
                                Application.DoEvents()
                            End If
                            ' On this path a failure at any location goes to the outer Catch,
                            ' since this overload has no per-location handler.
                            dict.Add(kvp.Key, Datasets(wc, kvp.Key))
                        Next
                    End If

            End Select

            If ImportForm IsNot Nothing Then
                ImportForm.lblProgress.Text = "Initializing mapping settings..."
                Application.DoEvents()
            End If

            ' A False result ends the build before the dialog opens; the Finally still clears the
            ' label and closes the client.
            If Not LoadMapping() Then Return

            Dim dlg As New frmBuildMapping()

            dlg.dictMapping = dictMapping
            dlg.Project = New clsProject(WRDBProjectName, False)

            With dlg.TreeView1
                .CheckBoxes = True

                For Each kvp In dict
                    ' Parent text is "identifier - name", with the name looked up in
                    ' dictLocations. Child nodes are dataset keys, ticked when the mapping already
                    ' contains that key, so reopening the dialog shows the current selection.
                    Dim node As TreeNode = .Nodes.Add($"{kvp.Key} - {dictLocations(kvp.Key).Name}")
                    For Each ds In kvp.Value
                        node.Nodes.Add(ds.Key).Checked = dictMapping.ContainsKey(ds.Key)
                    Next
                Next

                ' With nothing selected and every node collapsed, the dialog opens showing only
                ' the locations.
                .SelectedNode = Nothing
                .CollapseAll()
            End With

            If ImportForm IsNot Nothing Then
                ImportForm.lblProgress.Text = ""
                Application.DoEvents()
            End If

            ' Only an OK result calls SaveMapping; Cancel skips it.
            If dlg.ShowDialog() = DialogResult.OK Then SaveMapping()

            dlg.Dispose()
            dlg = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)
            ' Replacing the cached dictionary forces a full dataset download on the next call.
            dict = New SortedDictionary(Of String, SortedDictionary(Of String, clsAquariusDataset))
        Finally
            If ImportForm IsNot Nothing Then ImportForm.lblProgress.Text = ""
            ' Runs on every exit, including the early Returns. CloseClient ignores Nothing, which
            ' is what client holds on the V2 paths.
            CloseClient(client)
        End Try
    End Sub

    ''' <summary>
    ''' Checks only that authentication succeeds, returning any exception through the ByRef argument
    ''' instead of showing it, so the caller decides how to report it. An unhandled APIVer value
    ''' returns False with ex left as passed in.
    ''' </summary>
    Function TestConnection(Optional ByRef ex As Exception = Nothing) As Boolean

        Progress(Nothing, -1, -1, "Connecting to Aquarius...", False)

        Dim Client As AquariusPublishService.AquariusPublishServiceClient = Nothing
        Dim wc As WebClientEx = Nothing

        Select Case APIVer
            Case enumAPIVer.V1

                Client = New AquariusPublishService.AquariusPublishServiceClient("BasicHttpBinding_IAquariusPublishService", $"http://{ServerName}/AQUARIUS/Publish/AquariusPublishService.svc")
                Dim token As String

                Try
                    ' The token itself is not kept; reaching Return True means GetAuthToken
                    ' returned without throwing.
                    token = Client.GetAuthToken(UserName, Password)
                    Return True
                Catch exception As Exception
                    ex = exception
                    Return False
                Finally
                    ' The Finally runs after either Return, so the V1 client is closed on success
                    ' and failure alike.
                    CloseClient(Client)
                End Try

            Case enumAPIVer.V2, enumAPIVer.V2021_1

                wc = New WebClientEx() With {.Timeout = 300000}

                Try
                    ' Any exception counts as failure here, not just the WebException that
                    ' BuildMapping catches.
                    wc.DownloadData($"{baseURL()}GetAuthToken?userName={Uri.EscapeDataString(UserName)}&encryptedPassword={Uri.EscapeDataString(Password)}")
                    Return True
                Catch exception As Exception
                    ex = exception
                    Return False
                End Try

            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Imports every mapped series for the date window into the target table inside one
    ''' transaction. For each mapping, old rows in the window for that station and parameter are
    ''' deleted, points are fetched by the path APIVer selects and inserted, and the station and
    ''' parameter records are inserted or updated. Optional purging, grade and approval rows, the
    ''' commit and a tracking-record update follow. Any Return or exception before the Commit leaves
    ''' all of it uncommitted.
    ''' </summary>
    Public Overrides Sub Import()

        ' Declared outside both Try blocks so the outer Catch can roll it back and the outer
        ' Finally can dispose it on every exit.
        Dim TargetDBTrans As Common.DbTransaction = Nothing
        Dim Client As AquariusPublishService.AquariusPublishServiceClient = Nothing
        Try

            MyBase.Import()

            ' Checked before any network or database work, so a missing file produces only a log
            ' entry and a tray message.
            If Not My.Computer.FileSystem.FileExists(MappingFile) Then
                AppendError("Unable To find specified import mapping file {0}.", MappingFile)
                SetTrayText("An error occurred; check your settings and log file.")
                ErrorsOccurred = True
                Return
            End If

            Try
                ' Read before the transaction begins. New rows get RecID values counting up from
                ' the current maximum, one per insert; an empty table's MAX is NULL, which falls
                ' back to 0, so numbering starts at 1.
                Dim NewRecID = CInt(TestNull(Project.DB.ExecuteScalar("Select MAX(RecID) FROM {0}", Project.DB.AddBrackets(WRDBTable)), 0))

                TargetDBTrans = Project.DB.BeginTransaction

                Dim token As String = ""

                Dim wc As WebClientEx = Nothing

                Dim ParamIDToPCode As Dictionary(Of String, String) = Nothing

                Progress(Nothing, -1, -1, "Connecting to Aquarius...", False)
                Dim ConnectEx As Exception = Nothing
                ' TestConnection logs in and closes again; the branches below then authenticate a
                ' second time for the session actually used.
                If Not TestConnection(ConnectEx) Then
                    AppendError("Unable to connect to Aquarius; check server name and username/password.")
                    ErrorsOccurred = True
                    Return
                End If

                Select Case APIVer
                    Case enumAPIVer.V1

                        Client = New AquariusPublishService.AquariusPublishServiceClient("BasicHttpBinding_IAquariusPublishService", $"http://{ServerName}/AQUARIUS/Publish/AquariusPublishService.svc")

                        Try
                            token = Client.GetAuthToken(UserName, Password)
                        Catch ex As Exception
                            AppendError("Unable to connect to Aquarius; check server name and username/password.")
                            ErrorsOccurred = True
                            Return
                        End Try

                        Progress(Nothing, -1, -1, "Getting location list...", False)
                        ' Both lists are fetched again on every import, replacing whatever
                        ' BuildMapping left in the shared fields.
                        dictLocations = Locations(Client, token)
                        Progress(Nothing, -1, -1, "Getting parameter list...", False)
                        dictParameters = Parameters(Client, token)

                        ParamIDToPCode = New Dictionary(Of String, String)
                        For Each kvp In dictParameters
                            ParamIDToPCode.Add(kvp.Value.ID, kvp.Value.DisplayID)
                        Next

                    Case enumAPIVer.V2, enumAPIVer.V2021_1

                        wc = New WebClientEx() With {.Timeout = 300000}

                        Try
                            wc.DownloadData($"{baseURL()}GetAuthToken?userName={Uri.EscapeDataString(UserName)}&encryptedPassword={Uri.EscapeDataString(Password)}")
                        Catch ex As Exception
                            AppendError("Unable to connect to Aquarius; check server name and username/password.")
                            AppendError(ex.ToString)
                            ErrorsOccurred = True
                            Return
                        End Try

                        Progress(Nothing, -1, -1, "Getting location list...", False)
                        dictLocations = Locations(wc)
                        Progress(Nothing, -1, -1, "Getting parameter list...", False)
                        dictParameters = Parameters(wc)

                End Select

                ' ctr counts points for the final log line; ctr2 drives the progress bar.
                Dim ctr As Integer = 0
                If Not LoadMapping() Then Return

                Dim ctr2 As Integer = 0
                Dim ctr2max As Integer = dictMapping.Count
                For Each kvp In dictMapping

                    Dim source As String = kvp.Key
                    ' Mapping keys have the form parameter.label@location. For "HG.Primary@S1",
                    ' splitting on "@" gives location "S1" and splitting on "." gives parameter
                    ' "HG". A key without "@" throws IndexOutOfRangeException, which the inner
                    ' Catch logs.
                    Dim LocationID As String = source.Split("@"c)(1)
                    Dim ParamName As String = source.Split("."c)(0)
                    ' An unknown parameter ends the whole import, not just this mapping, and
                    ' nothing is committed.
                    If Not dictParameters.ContainsKey(ParamName) Then
                        AppendLog($"Invalid parameter in mapping file: {ParamName} for {source}")
                        ErrorsOccurred = True
                        Return
                    End If

                    ' On V1 this turns the display name back into the service's internal ID; on V2
                    ' and later the two are equal.
                    Dim ParamID As String = dictParameters(ParamName).ID

                    Dim StationID As String = kvp.Value.StationID
                    Dim PCode As String = kvp.Value.PCode
                    Dim Depth As Double = kvp.Value.Depth
                    Dim LCode As String = kvp.Value.LCode
                    Dim CCode As String = kvp.Value.CCode
                    Dim QCode As String = kvp.Value.QCode

                    ' Reported before ctr2 is incremented, so the first mapping shows 0 of N.
                    Progress(Nothing, ctr2, ctr2max, $"Importing Aquarius {LocationID}/{ParamID} to WRDB {StationID}/{PCode}...", True)

                    ' Clearing the window first means re-running the same import replaces rows
                    ' instead of duplicating them. Rows for this station and parameter outside the
                    ' window are kept, and BETWEEN includes both ends.
                    Project.DB.ExecuteNonQuery(TargetDBTrans, $"DELETE FROM {Project.FullTableName(WRDBTable)} 
                                                        WHERE Station_ID={Project.DB.SQLTextString(StationID)}
                                                        AND PCode={Project.DB.SQLTextString(PCode)}
                                                        AND Date_Time BETWEEN {Project.DB.SQLDateTime(FirstImportDate)} 
                                                                          AND {Project.DB.SQLDateTime(LastImportDate)}")

                    'ctr2: counter for all mappings to be imported, used in the progress indicator
                    ctr2 += 1

                    Select Case APIVer
                        Case enumAPIVer.V1
                            ' The V1 service expects internal IDs. With display name "HG" and ID
                            ' "p1", "HG.Primary@S1" becomes "p1.Primary@S1"; the trailing dot in
                            ' the search text limits the swap to occurrences followed by a dot.
                            Dim FixedSource As String = source.Replace(ParamName & ".", ParamID & ".")

                            Dim parser As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing

                            ' When not resampling, chunks are sized as if points came every 10
                            ' minutes; when resampling, the configured interval is used.
                            Dim ResampleVal As Integer = IIf(Resample, ResampleInterval, 10)

                            Dim interval As TimeSpan = LastImportDate.Subtract(FirstImportDate)
                            ' Example: a 30-day window is 43200 minutes. At 10 minutes that is
                            ' 4320 points, so i runs from 0 to Int(4319 / 1000) = 4, giving five
                            ' chunks of 10000 minutes. At 60 minutes, the 720 points fit in a
                            ' single chunk.
                            Dim ResampleMax As Integer = CInt(interval.TotalMinutes / ResampleVal)
                            Dim MaxImportRecords As Integer = 1000
                            For i As Integer = 0 To CInt(Int((ResampleMax - 1) / MaxImportRecords)) 'Break the query into chunks to avoid exceeding Aquarius max response/recordset size.
                                Dim QueryFrom As DateTime = FirstImportDate.AddMinutes(i * MaxImportRecords * ResampleVal)
                                ' Each chunk ends one second before the next begins, so a boundary
                                ' point is not fetched twice. The last chunk is cut off at
                                ' LastImportDate.
                                Dim QueryTo As DateTime = QueryFrom.AddMinutes(MaxImportRecords * ResampleVal).AddSeconds(-1)
                                If QueryTo > LastImportDate Then QueryTo = LastImportDate

                                Try
                                    ' On this path the server does the resampling; the interval
                                    ' and the chunk start are passed to it.
                                    If Resample Then
                                        parser = New Microsoft.VisualBasic.FileIO.TextFieldParser(New System.IO.StringReader(
                                                                       Client.GetTimeSeriesDataResampled(token, FixedSource, "", QueryFrom.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz"), QueryTo.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz"), ResampleInterval, QueryFrom.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz"))))
                                    Else
                                        parser = New Microsoft.VisualBasic.FileIO.TextFieldParser(New System.IO.StringReader(
                                                        Client.GetTimeSeriesData(token, FixedSource, "", QueryFrom.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz"), QueryTo.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz"), "", "")))
                                    End If
                                Catch ex As Exception
                                    ' Exceptions whose message mentions RESAMPLE_CORR or
                                    ' Parameters.Length are dropped silently; any other is logged
                                    ' and flagged. Either way, Exit For skips the remaining chunks
                                    ' of this mapping but not the station and parameter updates
                                    ' below.
                                    If Not (ex.Message.Contains("RESAMPLE_CORR") Or ex.Message.Contains("Parameters.Length")) Then
                                        'If "Parameters.Length" is included in the reported exception message, it's probably okay.
                                        AppendError($"Exception occurred while downloading data set {kvp.Key}: {ex.Message}")
                                        ErrorsOccurred = True
                                    End If

                                    Exit For
                                End Try
                                parser.SetDelimiters(",")
                                parser.HasFieldsEnclosedInQuotes = True

                                ' Skip starting headers
                                parser.ReadLine()

                                ' The first record after the header describes the series: column 4
                                ' is read as a block count (Resolution) and column 5 as the gap
                                ' count tested below.
                                Dim fields As String() = parser.ReadFields

                                If fields Is Nothing OrElse (fields.Length < 10) Or fields.Length > 11 Then Throw New IndexOutOfRangeException("10 or 11 values were not returned on line " & parser.LineNumber)

                                Dim DataProviderIdentifier As String = fields(1)
                                Dim DataSetIdentifier As String = fields(2)
                                Dim Resolution As Integer = CInt(fields(4))
                                Dim ParameterGapCount As Integer = CInt(fields(5))

                                ' Point rows are read only when the gap count is above 0; with a
                                ' count of 0 the parser is closed and the next chunk begins.
                                If ParameterGapCount > 0 Then
                                    ' Holds, for each block, how many point rows follow it, taken
                                    ' from column 3 of that block's four-field description line.
                                    Dim GapOffset(Resolution - 1) As Integer
                                    For i2 As Integer = 0 To Resolution - 1
                                        ' Each description line follows a line that is skipped
                                        ' unparsed.
                                        parser.ReadLine()
                                        fields = parser.ReadFields
                                        If fields Is Nothing OrElse fields.Length <> 4 Then Throw New IndexOutOfRangeException("4 values were not returned on line " & parser.LineNumber)
                                        GapOffset(i2) = CInt(fields(3))
                                    Next
                                    For i3 As Integer = 0 To Resolution - 1
                                        parser.ReadLine()
                                        ' Example: with Resolution 2 and offsets 3 and 5, the
                                        ' loops skip a line and read 3 point rows, then skip a
                                        ' line and read 5 more.
                                        For i4 As Integer = 0 To GapOffset(i3) - 1
                                            fields = parser.ReadFields
                                            If fields Is Nothing OrElse fields.Length <> 6 Then Throw New IndexOutOfRangeException("6 values were not returned on line " & parser.LineNumber)

                                            ' Timestamp and value are parsed with the invariant
                                            ' culture. An unparsable entry throws, which ends the
                                            ' import through the inner Catch.
                                            Dim Timestamp As DateTime = DateTime.Parse(fields(1), Globalization.CultureInfo.InvariantCulture)
                                            Dim DataValue As Double = Double.Parse(fields(2), Globalization.CultureInfo.InvariantCulture)
                                            Dim QualityCodeName As String = CStr(TestNull(fields(3), ""))
                                            Dim QualityCodeTypeCode As String = fields(5)

                                            ' Val reads the leading number of the quality code. An
                                            ' empty or non-numeric code counts as 0 and is kept,
                                            ' as is "-1", while "-2" or lower is not inserted.
                                            If Val(QualityCodeName) > -2 Then
                                                NewRecID += 1
                                                Dim strInsert As String = $"INSERT INTO {Project.FullTableName(WRDBTable)} 
                            (RecID, Station_ID, PCode, Date_Time, Result, Depth_M, SCode, QCode, LCode, CCode, Create_Update, Owner) 
                            VALUES (
                                {NewRecID}, 
                                {Project.DB.SQLTextString(StationID.ToUpper, 25)}, 
                                {Project.DB.SQLTextString(PCode.ToUpper, 10)}, 
                                {Project.DB.SQLDateTime(Timestamp)}, 
                                {Project.DB.SQLNumeric(DataValue)},
                                {Project.DB.SQLNumeric(Depth)}, 
                                {Project.DB.SQLTextString(QualityCodeName, 3)}, 
                                {Project.DB.SQLTextString(QualityCodeTypeCode, 1)}, 
                                {Project.DB.SQLTextString(LCode.ToUpper, 3)},
                                {Project.DB.SQLTextString(CCode.ToUpper, 3)},
                                {Project.DB.SQLDateTime(Now)}, 
                                {Project.DB.SQLTextString(clsApplicationSettings.UserName, 3)})"

                                                Project.DB.ExecuteNonQuery(TargetDBTrans, strInsert)
                                            End If

                                            ' Counted whether or not the row was inserted, so on
                                            ' this path the logged total includes points that were
                                            ' skipped.
                                            ctr += 1

                                            Application.DoEvents()
                                            ' Checked after every point, so a cancel takes effect
                                            ' promptly. The rollback undoes everything this import
                                            ' has deleted or inserted, including earlier mappings.
                                            If ImportProgressForm.IsCancelled Then
                                                AppendLog($"Import cancelled by user while importing {kvp.Key} to {WRDBTable}.")
                                                ErrorsOccurred = True
                                                TargetDBTrans.Rollback()
                                                Return
                                            End If

                                        Next
                                    Next
                                End If
                                parser.Close()
                                parser.Dispose()
                            Next

                        Case enumAPIVer.V2

                            ' Requests corrected points for the whole window in one call. The
                            ' mapping key is used unchanged as the series identifier, and Resample
                            ' is not applied on this path.
                            Dim TimeSeriesMethod As String = $"{baseURL()}{IIf(False, "GetTimeSeriesRawData", "GetTimeSeriesCorrectedData")}" &
                                $"?TimeSeriesIdentifier={source}&GetParts=PointsOnly" &
                                $"&QueryFrom={FirstImportDate.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz")}" &
                                $"&QueryTo={LastImportDate.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz")}&Format=xml"

                            Dim ds As DataSet = DownloadXML(wc, TimeSeriesMethod)

                            ' When there are no points in the window the response has no
                            ' TimeSeriesPoint table, and this check skips the row loop.
                            If ds.Tables.Contains("TimeSeriesPoint") Then
                                Dim table As DataTable = ds.Tables("TimeSeriesPoint")

                                For Each row As DataRow In table.Rows

                                    ' A missing or non-numeric value becomes NaN, which the test
                                    ' below skips.
                                    Dim DataValue As Double = ParseDoubleOrNaN(row("Value"))
                                    ' ReadXml names the relation for a nested element
                                    ' parent_child, so each point's timestamp element is reached
                                    ' through TimeSeriesPoint_Timestamp.
                                    Dim TimestampRows As DataRow() = row.GetChildRows("TimeSeriesPoint_Timestamp")
                                    Dim Timestamp As Date = If(TimestampRows.Length > 0, ParseDateOrMin(TimestampRows(0)("DateTime")), Date.MinValue)
                                    ' Grade goes to SCode and Approval to QCode in the insert
                                    ' below, both upper-cased.
                                    Dim GradeIdentifier As String = TestNull(row("Grade"), "")
                                    Dim ApprovalLevel As String = TestNull(row("Approval"), "")

                                    ' A failed date parse gives Date.MinValue, which equals
                                    ' Nothing for a Date, so points without a usable time are
                                    ' skipped along with NaN values.
                                    If Not Double.IsNaN(DataValue) And Timestamp <> Nothing Then

                                        NewRecID += 1
                                        Dim strInsert As String = $"INSERT INTO {Project.FullTableName(WRDBTable)} 
                            (RecID, Station_ID, PCode, Date_Time, Result, Depth_M, SCode, QCode, LCode, CCode, Create_Update, Owner) 
                            VALUES (
                                {NewRecID}, 
                                {Project.DB.SQLTextString(StationID.ToUpper, 25)}, 
                                {Project.DB.SQLTextString(PCode.ToUpper, 10)}, 
                                {Project.DB.SQLDateTime(Timestamp)}, 
                                {Project.DB.SQLNumeric(DataValue)}, 
                                {Project.DB.SQLNumeric(Depth)}, 
                                {Project.DB.SQLTextString(GradeIdentifier.ToUpper, 3)}, 
                                {Project.DB.SQLTextString(ApprovalLevel.ToUpper, 1)}, 
                                {Project.DB.SQLTextString(LCode.ToUpper, 3)}, 
                                {Project.DB.SQLTextString(CCode.ToUpper, 3)}, 
                                {Project.DB.SQLDateTime(Now)}, 
                                {Project.DB.SQLTextString(clsApplicationSettings.UserName, 3)})"

                                        Project.DB.ExecuteNonQuery(TargetDBTrans, strInsert)

                                        ctr += 1

                                        Application.DoEvents()
                                        If ImportProgressForm.IsCancelled Then
                                            AppendLog($"Import cancelled by user while importing {kvp.Key} to {WRDBTable}.")
                                            ErrorsOccurred = True
                                            TargetDBTrans.Rollback()
                                            Return
                                        End If

                                    End If

                                Next

                                table = Nothing
                            End If

                            ds.Dispose()

                        Case enumAPIVer.V2021_1

                            ' Only spaces in the parameter are escaped, as %20; the location
                            ' identifier is inserted as it stands. The response can list several
                            ' unique series IDs, and each is fetched separately below.
                            Dim TimeSeriesUniqueIDMeth As String = $"{baseURL()}GetTimeSeriesUniqueIdList" &
                                                                   $"?LocationIdentifier={LocationID}" &
                                                                   $"&Parameter={ParamID.Replace(" ", "%20")}&Format=json"
                            Dim ds As DataSet = DownloadJsonDataset(wc, TimeSeriesUniqueIDMeth)
                            If ds.Tables.Contains("TimeSeriesUniqueIds") Then
                                Dim table As DataTable = ds.Tables("TimeSeriesUniqueIds")
                                For Each tsidRow As DataRow In table.Rows
                                    ' A null UniqueID falls back to an empty string, and that row
                                    ' is skipped.
                                    Dim TimeSeriesUniqueId As String = TestNull(tsidRow("UniqueID"), "")
                                    If TimeSeriesUniqueId <> "" Then
                                        Dim TimeSeriesMethod As String = $"{baseURL()}{IIf(False, "GetTimeSeriesRawData", "GetTimeSeriesCorrectedData")}" &
                                                                         $"?TimeSeriesUniqueID={TimeSeriesUniqueId}&GetParts=PointsOnly" &
                                                                         $"&QueryFrom={FirstImportDate.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz")}" &
                                                                         $"&QueryTo={LastImportDate.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz")}&Format=xml"

                                        Dim ds2 As DataSet = DownloadXML(wc, TimeSeriesMethod)
                                        If ds2.Tables.Contains("TimeSeriesPoint") Then
                                            Dim table2 As DataTable = ds2.Tables("TimeSeriesPoint")

                                            For Each row As DataRow In table2.Rows
                                                ' In this version the value sits one level deeper,
                                                ' under the Numeric child of the Value element, and
                                                ' the timestamp two levels deeper, under a
                                                ' DateTimeOffset element, hence the chained
                                                ' relations.
                                                Dim ValueRows As DataRow() = row.GetChildRows("TimeSeriesPoint_Value")
                                                Dim DataValue As Double = If(ValueRows.Length > 0, ParseDoubleOrNaN(ValueRows(0)("Numeric")), Double.NaN)
                                                Dim TimestampRows As DataRow() = row.GetChildRows("TimeSeriesPoint_Timestamp")
                                                Dim Timestamp As Date = If(TimestampRows.Length > 0, ParseDateOrMin(TimestampRows(0).GetChildRows("Timestamp_DateTimeOffset")(0)("DateTime")), Date.MinValue)

                                                'Only record values at designated time interval if "Resample" is set.
                                                If Resample And ResampleInterval <> 0 Then
                                                    ' Example with ResampleInterval 60: 11:00 gives 660
                                                    ' Mod 60 = 0 and is kept, and 10:30 gives 30 and is
                                                    ' skipped. 10:00:30 gives 0.5 and is also skipped,
                                                    ' because TotalMinutes keeps the fraction.
                                                    If Timestamp.TimeOfDay.TotalMinutes Mod ResampleInterval <> 0 Then
                                                        Continue For
                                                    End If
                                                End If

                                                If Not Double.IsNaN(DataValue) And Timestamp <> Nothing Then

                                                    NewRecID += 1
                                                    ' This insert leaves out SCode and QCode, so grades
                                                    ' and approvals are not stored per point for this
                                                    ' version.
                                                    Dim strInsert As String = $"INSERT INTO {Project.FullTableName(WRDBTable)} 
                            (RecID, Station_ID, PCode, Date_Time, Result, Depth_M, LCode, CCode, Create_Update, Owner) 
                            VALUES (
                                {NewRecID}, 
                                {Project.DB.SQLTextString(StationID.ToUpper, 25)}, 
                                {Project.DB.SQLTextString(PCode.ToUpper, 10)}, 
                                {Project.DB.SQLDateTime(Timestamp)}, 
                                {Project.DB.SQLNumeric(DataValue)}, 
                                {Project.DB.SQLNumeric(Depth)}, 
                                {Project.DB.SQLTextString(LCode.ToUpper, 3)}, 
                                {Project.DB.SQLTextString(CCode.ToUpper, 3)}, 
                                {Project.DB.SQLDateTime(Now)}, 
                                {Project.DB.SQLTextString(clsApplicationSettings.UserName, 3)})"
                                                    Project.DB.ExecuteNonQuery(TargetDBTrans, strInsert)

                                                    ctr += 1

                                                    Application.DoEvents()
                                                    If ImportProgressForm.IsCancelled Then
                                                        AppendLog($"Import cancelled by user while importing {kvp.Key} to {WRDBTable}.")
                                                        ErrorsOccurred = True
                                                        TargetDBTrans.Rollback()
                                                        Return
                                                    End If
                                                End If

                                            Next

                                            table2 = Nothing
                                        End If
                                        ds2.Dispose()
                                    End If
                                Next
                                table = Nothing
                            End If

                            ds.Dispose()

                    End Select

                    ' Checked only after this mapping's data rows are in. An unknown location
                    ' still ends the whole import, and those rows are never committed.
                    If Not dictLocations.ContainsKey(LocationID) Then
                        AppendLog($"Invalid location in mapping file: {LocationID}")
                        ErrorsOccurred = True
                        Return
                    End If

                    Dim Loc As clsAquariusLocation = dictLocations(LocationID)

                    ' One batch that updates the station if its ID exists and inserts it
                    ' otherwise. ToUpper is applied to the quoted literal, which upper-cases the
                    ' type name. Coordinates can be NaN from V1 lists or 0 from failed V2 lookups.
                    Dim strInsertStation As String = $"IF EXISTS (SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.Stations)} Stations WHERE Station_ID={Project.DB.SQLTextString(StationID, 25)}) 
                                                UPDATE {Project.FullTableName(clsProject.enumTableTypes.Stations)} SET 
                                                    Station_Name={Project.DB.SQLTextString(Loc.Name, 60)},
                                                    Station_Type={Project.DB.SQLTextString(Loc.TypeName, 60).ToUpper},
                                                    Other={Project.DB.SQLTextString(Loc.Description, 50)},
                                                    Latitude={Project.DB.SQLNumeric(Loc.Latitude)},
                                                    Longitude={Project.DB.SQLNumeric(Loc.Longitude)},
                                                    Elevation={Project.DB.SQLNumeric(Loc.Elevation)},
                                                    Create_Update={Project.DB.SQLDateTime(Now)} 
                                                    WHERE Station_ID={Project.DB.SQLTextString(StationID, 25)}
                                                ELSE 
                                                INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID, Station_Name, Station_Type, Other, Latitude, Longitude, Elevation, Create_Update) 
                                                VALUES (
                                                    {Project.DB.SQLTextString(StationID, 25)},
                                                    {Project.DB.SQLTextString(Loc.Name, 60)},
                                                    {Project.DB.SQLTextString(Loc.TypeName, 60).ToUpper},
                                                    {Project.DB.SQLTextString(Loc.Description, 50)},
                                                    {Project.DB.SQLNumeric(Loc.Latitude)},
                                                    {Project.DB.SQLNumeric(Loc.Longitude)},
                                                    {Project.DB.SQLNumeric(Loc.Elevation)},
                                                    {Project.DB.SQLDateTime(Now)})"

                    Project.DB.ExecuteNonQuery(TargetDBTrans, strInsertStation)
                    Loc = Nothing

                    ' Always present, since the loop returned earlier when ParamName was not a key
                    ' of dictParameters.
                    Dim Param As clsAquariusParameter = dictParameters(ParamName)

                    ' Same update-or-insert pattern as the station: the server's name and units
                    ' overwrite those of an existing PCode.
                    Dim strInsertParam As String = $"IF EXISTS (SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.PCodes)} PCodes WHERE PCode={Project.DB.SQLTextString(PCode, 10)}) 
                                                UPDATE {Project.FullTableName(clsProject.enumTableTypes.PCodes)} SET 
                                                    Anal_Name={Project.DB.SQLTextString(Param.Name, 60)},
                                                    Units={Project.DB.SQLTextString(Param.Units, 60)}
                                                    WHERE PCode={Project.DB.SQLTextString(PCode, 10)}
                                                ELSE 
                                                INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.PCodes)} (PCode,Anal_Name,Units) 
                                                VALUES (
                                                    {Project.DB.SQLTextString(PCode, 10)},
                                                    {Project.DB.SQLTextString(Param.Name, 60)},
                                                    {Project.DB.SQLTextString(Param.Units, 60)})"

                    Project.DB.ExecuteNonQuery(TargetDBTrans, strInsertParam)
                    Param = Nothing

                Next

                ' Nothing for a Date is Date.MinValue, so the purge runs only when a cutoff was
                ' set. It removes older rows from the whole table, not just from the mapped
                ' stations.
                If DeleteBeforeDate <> (Nothing) Then
                    Project.DB.ExecuteNonQuery(TargetDBTrans, $"DELETE FROM {Project.FullTableName(WRDBTable)} 
                                                           WHERE Date_Time<{Project.DB.SQLDateTime(DeleteBeforeDate)}")
                End If

                ' Fetched after the mapping loop over the same session: the token on V1, the
                ' cookie-carrying WebClientEx otherwise.
                Dim dictGrades As SortedDictionary(Of String, clsAquariusGrade) = Nothing

                Select Case APIVer
                    Case enumAPIVer.V1
                        dictGrades = Grades(Client, token)
                    Case enumAPIVer.V2, enumAPIVer.V2021_1
                        dictGrades = Grades(wc)
                End Select

                ' Each grade is added as a valid SCODE value only when missing, so existing
                ' entries and their descriptions are left as they are.
                For Each kvp In dictGrades
                    Dim sqlInsert As String = $"IF NOT EXISTS(
                                            SELECT * 
                                            FROM {Project.FullTableName(clsProject.enumTableTypes.Validation)} Validation 
                                            WHERE 
                                                Field_Name='SCODE' AND Valid_Value={Project.DB.SQLTextString(kvp.Value.Code, 120)})
                                              INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Validation)} (Field_Name,Valid_Value,Description)
                                              VALUES (
                                                {Project.DB.SQLTextString("SCODE")},
                                                {Project.DB.SQLTextString(kvp.Value.Code, 120)},
                                                {Project.DB.SQLTextString(kvp.Value.Description, 120)})"
                    Project.DB.ExecuteNonQuery(TargetDBTrans, sqlInsert)
                Next

                Dim dictApprovals As SortedDictionary(Of String, clsAquariusApproval) = Nothing

                Select Case APIVer
                    Case enumAPIVer.V1
                        dictApprovals = Approvals(Client, token)
                    Case enumAPIVer.V2, enumAPIVer.V2021_1
                        dictApprovals = Approvals(wc)
                End Select

                ' Each approval code is added to the QCode table only when no row with that code
                ' exists.
                For Each kvp In dictApprovals
                    Dim sqlInsert As String = $"IF NOT EXISTS(SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.QCodes)} QCodes WHERE QCode={Project.DB.SQLTextString(kvp.Value.Code, 1)})
                                              INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.QCodes)} (QCode,QCode_Name)
                                              VALUES (
                                                {Project.DB.SQLTextString(kvp.Value.Code, 1)},
                                                {Project.DB.SQLTextString(kvp.Value.Description, 30)})"
                    Project.DB.ExecuteNonQuery(TargetDBTrans, sqlInsert)
                Next

                ' The single commit point: every delete and insert since BeginTransaction becomes
                ' permanent together here.
                TargetDBTrans.Commit()
                TargetDBTrans.Dispose()

                ' The record count is taken after the commit, so it includes the rows just added.
                Project.UpdateTrackingRecord(WRDBTable, Project.GetRecordCount(WRDBTable, "", ""), True, Integer.MinValue)

                AppendLog($"Imported {ctr} new records to {WRDBProjectName}/{WRDBTable}.")
            Catch wex As WebException
                ' WebExceptions are reported separately from other errors; this includes those
                ' DownloadJson raises for failed JSON calls. The transaction is left uncommitted,
                ' and the outer Finally disposes it.
                AppendError($"Error occurred while trying to import from Aquarius; it is likely that the mapping file contains an invalid location identifier: {wex.ToString()}; " &
                        $"StackTrace: {wex.StackTrace}")
                ErrorsOccurred = True
            Catch ex As Exception
                AppendError($"Error occurred while trying to import from Aquarius: {ex.ToString}; StackTrace: {ex.StackTrace}")
                ErrorsOccurred = True
            Finally
                ' Runs on every exit from the inner block, including the Returns for a cancel or a
                ' bad mapping, before the outer Finally disposes the transaction.
                If Project IsNot Nothing Then RemoveHandler Project.Progress, AddressOf modWRDBTasks.Progress
                CloseClient(Client)
            End Try
        Catch ex As Exception
            ' Handles failures outside the inner Try's own handlers, such as one in MyBase.Import
            ' or one thrown from the inner Finally.
            If TargetDBTrans IsNot Nothing Then TargetDBTrans.Rollback()
            ErrorsOccurred = True
            AppendError($"Error occurred while trying to import: {ex.ToString}; StackTrace: {ex.StackTrace}")
        Finally
            If TargetDBTrans IsNot Nothing Then TargetDBTrans.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' WebClient subclass that applies Timeout to each request and attaches one cookie container to
    ''' every request made through the instance. This lets cookies set by the GetAuthToken call go
    ''' out with later calls.
    ''' </summary>
    Private Class WebClientEx
        Inherits WebClient
        Property Timeout As Integer
        Private cc As New CookieContainer
        Protected Overrides Function GetWebRequest(uri As Uri) As WebRequest
            ' SecurityProtocol is process-wide, so setting TLS 1.2 here affects every later
            ' connection in the application, not just this client.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim request As WebRequest = MyBase.GetWebRequest(uri)
            If request IsNot Nothing Then
                ' Timeout limits the wait for a response and ReadWriteTimeout limits each stream
                ' read or write; both get the same number of milliseconds.
                request.Timeout = Timeout
                CType(request, HttpWebRequest).ReadWriteTimeout = Timeout
                CType(request, HttpWebRequest).CookieContainer = cc
            End If
            Return request
        End Function
    End Class

    ''' <summary>
    ''' Downloads the response to a file and loads it into a DataSet whose schema ReadXml infers
    ''' from the document. Repeated elements become tables named after the element, and nested
    ''' elements become child tables joined by relations.
    ''' </summary>
    Private Function DownloadXML(wc As WebClientEx, url As String, Optional RemoveNamespaces As Boolean = False) As DataSet
        ' Every call uses the same file name in the temp folder and overwrites the previous
        ' response, so two calls must not run at once.
        Dim tmpFile As String = System.IO.Path.Combine(System.IO.Path.GetTempPath, "WRDB.xml")
        Dim u As New Uri(url)
        wc.DownloadFile(u, tmpFile)
        Dim ds As New DataSet

        If RemoveNamespaces Then
            Dim file As String = System.IO.File.ReadAllText(tmpFile)
            ' Example: "<ns:Point>" becomes "<Point>" and "</ns:Point>" becomes "</Point>".
            ' Prefixes inside attributes, such as xmlns:ns, are left alone, and table names then
            ' match the unprefixed element names.
            Dim pattern As String = "(</?)(\w+:)"
            Dim result As String = Text.RegularExpressions.Regex.Replace(file, pattern, "$1")
            Dim sr As New IO.StringReader(result)
            ds.ReadXml(sr)
        Else
            ds.ReadXml(tmpFile)
        End If

        Return ds
    End Function

    ''' <summary>
    ''' Returns the JSON text with the ResponseVersion member and everything after it cut off. Any
    ''' failure, including a response without ResponseVersion, is rethrown as a WebException
    ''' carrying the URL.
    ''' </summary>
    Private Function DownloadJson(wc As WebClientEx, url As String) As String
        Try
            Dim tmpFile As String = System.IO.Path.Combine(System.IO.Path.GetTempPath, "WRDB.json")
            Dim u As New Uri(url)
            wc.DownloadFile(u, tmpFile)
            Dim file As String = System.IO.File.ReadAllText(tmpFile)
            ' Example: '{"Items":[1],"ResponseVersion":1,"X":2}' becomes '{"Items":[1]}', because
            ' the backwards search from ResponseVersion finds the comma before it. Without
            ' ResponseVersion, IndexOf gives -1 and LastIndexOf throws.
            Dim pos As Integer = file.LastIndexOf(",", file.IndexOf("ResponseVersion"))
            file = file.Substring(0, pos) & "}"
            DownloadJson = file
        Catch ex As Exception
            Throw New Net.WebException($"Error downloading JSon data. URL was: {url}", ex)
        End Try
    End Function

    ''' <summary>
    ''' Json.NET's DataSet conversion turns each top-level array into a table, which is how
    ''' TimeSeriesDescriptions and TimeSeriesUniqueIds are then looked up by name.
    ''' </summary>
    Private Function DownloadJsonDataset(wc As WebClientEx, url As String) As DataSet
        DownloadJsonDataset = JsonConvert.DeserializeObject(DownloadJson(wc, url), GetType(DataSet))
    End Function

    ''' <summary>
    ''' Deserializes the same trimmed JSON into a dictionary of its top-level members.
    ''' </summary>
    Private Function DownloadJsonRecord(wc As WebClientEx, url As String) As Dictionary(Of String, Object)
        DownloadJsonRecord = JsonConvert.DeserializeObject(DownloadJson(wc, url), GetType(Dictionary(Of String, Object)))
    End Function

    ''' <summary>
    ''' Close on a faulted WCF channel throws; Abort then tears it down without throwing, which lets
    ''' this helper run inside Finally blocks.
    ''' </summary>
    Private Sub CloseClient(client As AquariusPublishService.AquariusPublishServiceClient)
        If client Is Nothing Then Return
        Try
            client.Close()
        Catch
            client.Abort()
        End Try
    End Sub

    Private Function ParseDoubleOrNaN(value As Object) As Double
        Dim result As Double
        ' Accepts invariant-culture numbers with exponents and thousands separators: "1,234.5"
        ' gives 1234.5 and "1.2E3" gives 1200. Nothing, DBNull, an empty string or plain text give
        ' NaN, which the callers treat as a point to skip.
        If value Is Nothing OrElse IsDBNull(value) OrElse Not Double.TryParse(CStr(value), Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.InvariantCulture, result) Then Return Double.NaN
        Return result
    End Function

    Private Function ParseDateOrMin(value As Object) As Date
        Dim result As Date
        ' Parses with the invariant culture. Nothing, DBNull or an unparsable string give
        ' Date.MinValue, the value that compares equal to Nothing in the callers' checks.
        If value Is Nothing OrElse IsDBNull(value) OrElse Not DateTime.TryParse(CStr(value), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, result) Then Return Date.MinValue
        Return result
    End Function

End Class
