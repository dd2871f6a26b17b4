' Retrieves water-quality stations, parameters and sample results for the project's area of
' interest from the NWIS water-quality services, and loads them into the provider's station,
' agency, parameter and data collections. There are two paths. GetStations, GetParameters and
' GetResults build REST query URLs on BaseURL and read the XML replies as DataSets through
' DownloadNwisData. GetStationsWebService, GetResultsWebService and GetResultCount call the
' generated SOAP proxies held in the two WithEvents fields. Every method reports failure by
' returning False, and most also store the exception in LastException. GetResults compares
' SelectedParameters with dictParameters, so the list GetParameters fills decides whether one
' request is made per station or one per station and parameter.
Imports System.Xml
Imports WRDB
Imports WRDB.Providers
Imports WRDB.Utilities
Imports WRDB.Project
Imports NwisQwStation = WRDB.DataWeb.NwisQwStation
Imports NwisQwResult = WRDB.DataWeb.NwisQwResult

''' <summary>
''' Overrides the base web provider's description, station, parameter, result and count members, and
''' fills the shared collections dictStations, dictAgencies, dictParameters, lstData and DataCount.
''' </summary>
Public Class clsNwisQw
    Inherits clsWebProvider

#Region " Variables "

    ''' <summary>
    ''' Generated SOAP proxies: NwisQWRes serves GetResultsWebService and GetResultCount, and
    ''' NwisQWSta serves GetStationsWebService; the REST methods do not use them.
    ''' </summary>
    Private WithEvents NwisQWRes As New NwisQwResult.QWResultService
    Private WithEvents NwisQWSta As New NwisQwStation.QWStationService
    ''' <summary>
    ''' Root of the REST service, read from application settings; every query appends a path such as
    ''' /Codes/CharacteristicType, /Station/search or /Result/search to it.
    ''' </summary>
    Dim BaseURL As String = My.Settings.WRDBDataWeb_gov_usgs_qwwebservices

#End Region

#Region " Properties "

    Public Overrides ReadOnly Property Description() As String
        Get
            Return "The USGS NWIS (U.S. Geological Survey National Water Information System) provides native access to USGS water quality data. For more information about NWIS, see the NWIS home page at http://waterdata.usgs.gov/nwis."
        End Get
    End Property

    Public Overrides ReadOnly Property URL() As String
        Get
            Return "http://waterdata.usgs.gov/nwis"
        End Get
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Requests a list of stations for the specified station name. Set NameFilter = "" to return all stations.
    ''' </summary>
    ''' <param name="NameFilter">Station name must contain this text. Can be partial name.</param>
    ''' <returns>True if the stations were retrieved.</returns>
    Public Function GetStationsWebService(Optional ByVal NameFilter As String = "") As Boolean
        Try
            LastException = Nothing
            Cancelled = False

            Dim getStationsArg As New NwisQwStation.getStations
            With AreaOfInterest
                ' The box is sent as Left,Top,Right,Bottom in whatever orientation AreaOfInterest
                ' holds, whereas GetStations reorders the corners with Min and Max.
                getStationsArg.BBox = New String() {String.Format("{0},{1},{2},{3}", .Left, .Top, .Right, .Bottom)}
            End With
            Dim NwisStationList() As NwisQwStation.OrganizationDataType
            Try
                NwisStationList = NwisQWSta.getStations(getStationsArg)
            Catch ex As Exception
                ' A service failure records the exception in LastException and returns False.
                LastException = ex
                Return False
            End Try

            ' Stations arrive grouped under the organization that runs them, so one agency code
            ' and name apply to every location in the inner loop.
            For Each org As NwisQwStation.OrganizationDataType In NwisStationList
                Dim agencyCode As String = org.OrganizationDescription.OrganizationIdentifier
                Dim agencyName As String = TestNull(org.OrganizationDescription.OrganizationFormalName, "")
                For Each nwisStation As NwisQwStation.MonitoringLocationDataType In org.MonitoringLocation
                    Dim stationCode As String = nwisStation.MonitoringLocationIdentity.MonitoringLocationIdentifier
                    Dim stationName As String = nwisStation.MonitoringLocationIdentity.MonitoringLocationName
                    Dim stationType As String = nwisStation.MonitoringLocationIdentity.MonitoringLocationTypeName
                    Dim latitude As String = nwisStation.MonitoringLocationGeospatial.LatitudeMeasure
                    Dim longitude As String = nwisStation.MonitoringLocationGeospatial.LongitudeMeasure
                    ' The station code is also used as the second clsStation argument, so the
                    ' first two arguments carry the same code.
                    Dim agencyCode2 = stationCode
                    Dim HUC As String = TestNull(nwisStation.MonitoringLocationIdentity.HUCTwelveDigitCode, "")

                    ' add to stations dictionary if not already included
                    If Not dictStations.ContainsKey(stationCode.Trim) Then
                        ' add to dictionary if it passes name filter
                        If NameFilter.Trim = "" OrElse stationName.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                            ' Keys are trimmed, so codes that differ only by surrounding spaces
                            ' count as one station and the first one seen is kept; the name test
                            ' is a case-insensitive substring match, e.g. filter creek matches
                            ' BEAR CREEK.
                            dictStations.Add(stationCode.Trim, _
                                New clsStation(stationCode, agencyCode2, stationName, stationType, _
                                agencyCode, agencyName, latitude, longitude, "", HUC, "", "", ""))
                        End If
                    End If

                    ' add agency to dictionary
                    If Not dictAgencies.ContainsKey(agencyCode) Then
                        ' Agencies are recorded even when the name filter rejected the station, so
                        ' dictAgencies can list agencies with no station in dictStations.
                        dictAgencies.Add(agencyCode, New clsAgency(agencyCode, agencyName, ""))
                    End If
                Next
            Next

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try

    End Function

    Public Overrides Function GetStations(Optional ByVal NameFilter As String = "") As Boolean
        Cancelled = False
        Dim NWISData As DataSet = Nothing
        Dim CharsData As DataSet = Nothing

        ' List of characteristic types; each entry drives one station search below, because
        ' stations are gathered one characteristic at a time.
        Dim charsURL = BaseURL & "/Codes/CharacteristicType"


        ' A failed or empty download ends the search with False before either dictionary is
        ' cleared, so earlier contents survive.
        If Not DownloadNwisData(charsURL, CharsData) OrElse CharsData Is Nothing Then Return False

        Dim Chars As New List(Of String)
        ' Only the first column of the first table is read as the characteristic name.
        For Each r As DataRow In CharsData.Tables(0).Rows
            Chars.Add(r(0))
        Next
        Chars.Sort()

        dictStations.Clear()
        dictAgencies.Clear()

        For Each strChar As String In Chars
            ' Progress counts characteristics, e.g. the third of 40 reports 2 of 39, and the
            ' message shows how many distinct stations have been found so far.
            SetProgress(Chars.IndexOf(strChar), Chars.Count - 1, String.Format("Getting stations having {0} data... ({1} so far)", strChar, dictStations.Count))
            Dim url As String
            With AreaOfInterest
                ' Min and Max make the box independent of how AreaOfInterest stores its corners:
                ' with Left=-85, Right=-84, Top=33, Bottom=34 the query still reads
                ' bBox=-85,34,-84,33.
                url = String.Format("{0}/Station/search?bBox={1},{2},{3},{4}&characteristicType={5}&mimeType=xml", _
                                    BaseURL, _
                                    Math.Min(.Left, .Right), _
                                    Math.Max(.Bottom, .Top), _
                                    Math.Max(.Left, .Right), _
                                    Math.Min(.Bottom, .Top), _
                                    strChar)

            End With

            ' A single failed download returns False mid-loop, leaving dictStations and
            ' dictAgencies with only what earlier characteristics found.
            If Not DownloadNwisData(url, NWISData) OrElse NWISData Is Nothing Then Return False
            ' A DataSet without tables is skipped rather than treated as an error.
            If NWISData.Tables.Count > 0 Then
                For Each org As DataRow In NWISData.Tables("Organization").Rows
                    Dim agencyCode As String
                    Dim agencyName As String
                    agencyName = ""
                    agencyCode = ""

                    ' If several description rows exist, the last one's identifier and name win.
                    For Each o As DataRow In org.GetChildRows("Organization_OrganizationDescription")

                        agencyCode = GetValue(o, "OrganizationIdentifier", "")
                        agencyName = GetValue(o, "OrganizationFormalName", "")

                    Next


                    Dim stationCode As String   'Monitoring Location ID
                    Dim stationName As String   'Monitoring Location Name
                    Dim stationType As String   'Monitoring Location Type Name
                    Dim latitude As String
                    Dim longitude As String
                    Dim HUC As String
                    Dim state As String
                    Dim vertical As String
                    Dim StationKey As String
                    ' Fields are reset for each location, so a missing child row never carries
                    ' over values from the previous location.
                    For Each mon As DataRow In org.GetChildRows("Organization_MonitoringLocation")
                        stationCode = ""
                        stationName = ""
                        stationType = ""
                        latitude = ""
                        longitude = ""
                        HUC = ""
                        state = ""
                        vertical = ""
                        For Each m As DataRow In mon.GetChildRows("MonitoringLocation_MonitoringLocationIdentity")
                            stationCode = GetValue(m, "MonitoringLocationIdentifier", "")
                            stationName = GetValue(m, "MonitoringLocationName", "")
                            stationType = GetValue(m, "MonitoringLocationTypeName", "")
                            ' This path stores the eight-digit HUC, while GetStationsWebService
                            ' stores the twelve-digit code.
                            HUC = GetValue(m, "HUCEightDigitCode", "")

                        Next

                        For Each m As DataRow In mon.GetChildRows("MonitoringLocation_MonitoringLocationGeospatial")
                            latitude = GetValue(m, "LatitudeMeasure", "")
                            longitude = GetValue(m, "LongitudeMeasure", "")
                            ' State and county codes are joined into one field, e.g. 13 and 121
                            ' give 13121.
                            state = GetValue(m, "StateCode", "") & GetValue(m, "CountyCode", "")

                            For Each vm As DataRow In m.GetChildRows("MonitoringLocationGeospatial_VerticalMeasure")
                                vertical = GetValue(vm, "MeasureValue", "")
                            Next
                        Next

                        ' A station found under several characteristics is added only once, and
                        ' its first occurrence supplies all of its attributes.
                        StationKey = (stationCode).Trim
                        If Not dictStations.ContainsKey(StationKey) Then
                            ' add to dictionary if it passes name filter
                            If NameFilter.Trim = "" OrElse stationName.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                                dictStations.Add(StationKey.Trim, _
                                    New clsStation(StationKey, StationKey, stationName, stationType, _
                                    agencyCode, agencyName, latitude, longitude, state, HUC, vertical, "", ""))
                            End If
                        End If


                        ' add agency to dictionary
                        If Not dictAgencies.ContainsKey(agencyCode) Then
                            ' An organization with no description row is stored under an empty
                            ' agency code and name.
                            dictAgencies.Add(agencyCode, New clsAgency(agencyCode, agencyName, ""))
                        End If
                    Next
                Next
            End If
        Next

        Return True

    End Function

    Public Overrides Function GetParameters(Optional ByVal NameFilter As String = "") As Boolean
        Try
            LastException = Nothing
            Cancelled = False

            Dim NWISData As DataSet = Nothing

            Dim charsURL = BaseURL & "/Codes/CharacteristicType"

            ' read characteristics codes
            If Not DownloadNwisData(charsURL, NWISData) OrElse NWISData Is Nothing Then Return False

            ' As in GetStations, the first column of the first table holds the names; sorting
            ' makes dictParameters fill in alphabetical order.
            Dim Chars As New List(Of String)
            For Each r As DataRow In NWISData.Tables(0).Rows
                Chars.Add(r(0))
            Next
            Chars.Sort()

            dictParameters.Clear()
            For Each strChar As String In Chars
                ' The empty test uses NameFilter untrimmed but the match uses the trimmed,
                ' upper-cased filter, so a filter made only of spaces matches every name.
                If NameFilter = "" OrElse strChar.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                    ' The characteristic name serves as key, code and description, and Now is
                    ' passed for both date arguments; a duplicate name makes Add throw, which the
                    ' Catch turns into False.
                    dictParameters.Add(strChar, _
                        New clsParameter("", strChar, strChar, strChar, "", 0, Now, Now, "", "", ""))
                End If
            Next

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try

    End Function

    Public Overrides Function GetResults() As Boolean
        Try
            LastException = Nothing
            Cancelled = False

            ' DataCount counts only the records kept in lstData, not the results skipped below.
            DataCount = 0
            lstData.Clear()

            ' Selecting every listed parameter is detected by count alone; then each station needs
            ' one unfiltered request instead of one per parameter.
            Dim getAllParameters As Boolean = (SelectedParameters.Count = dictParameters.Count)
            Dim iStep As Integer = 0
            ' Example: 3 stations with 2 of 5 parameters selected give 6 requests and nSteps 5;
            ' with all 5 selected there are 3 requests and nSteps 2.
            Dim nSteps As Integer = IIf(getAllParameters, SelectedStations.Count, SelectedStations.Count * SelectedParameters.Count) - 1

            For iStation As Integer = 0 To SelectedStations.Count - 1
                Dim strStation As String = SelectedStations(iStation)

                ' When all parameters are selected, the inner loop runs once with iParam 0 and
                ' CharURL stays empty.
                For iParam As Integer = 0 To IIf(getAllParameters, 0, SelectedParameters.Count - 1)
                    ' A False from SetProgress is taken as a cancel request and ends retrieval
                    ' with False, keeping whatever lstData already holds.
                    If Not SetProgress(iStep, nSteps, _
                        String.Format("Getting results for {0} ({1}); {2} values so far...", _
                            SelectedStations(iStation), _
                            IIf(getAllParameters, "All Parameters", SelectedParameters(iParam)), _
                            DataCount)) Then
                        Return False
                    End If
                    iStep += 1
                    Dim NWISData As DataSet = Nothing

                    Dim CharURL As String = IIf(getAllParameters, "", "&characteristicType=" & SelectedParameters(iParam))

                    ' Dates are written month-day-year, e.g. a StartDate of 5 March 2010 becomes
                    ' startDateLo=03-05-2010.
                    Dim url As String = String.Format("{0}/Result/search?siteid={1}{2}&startDateLo={3:MM-dd-yyyy}&startDateHi={4:MM-dd-yyyy}&mimeType=xml", _
                                                      BaseURL, SelectedStations(iStation), _
                                                      CharURL, StartDate, EndDate)


                    ' A failed download or an empty DataSet for one request is skipped silently,
                    ' and the loop moves on to the next station or parameter.
                    If DownloadNwisData(url, NWISData) AndAlso NWISData IsNot Nothing AndAlso NWISData.Tables.Count > 0 Then


                        For Each org As DataRow In NWISData.Tables("Organization").Rows
                            Dim agencyCode As String = TestNull(org.GetChildRows(NWISData.Relations("Organization_OrganizationDescription"))(0)("OrganizationIdentifier"), "").Trim
                            ' Rows are reached through the DataSet's nested relations:
                            ' organization, activity, result, result description, then measure.
                            For Each act As DataRow In org.GetChildRows(NWISData.Relations("Organization_Activity"))
                                ' The first description row of each activity supplies the sample
                                ' date shared by all of that activity's results.
                                Dim sampleDate As String = GetValue(act.GetChildRows(NWISData.Relations("Activity_ActivityDescription"))(0), "ActivityStartDate", "")

                                For Each r As DataRow In act.GetChildRows(NWISData.Relations("Activity_Result"))
                                    For Each res As DataRow In r.GetChildRows(NWISData.Relations("Result_ResultDescription"))
                                        Dim paramName As String = GetValue(res, "CharacteristicName", "")
                                        Dim resSampleFraction As String = GetValue(res, "ResultSampleFractionText", "")
                                        Dim units As String = ""
                                        Dim paramCode As String = ""
                                        Dim value As String = ""
                                        Dim qualCode As String = ""
                                        ' Detection texts become qualifier codes: Not Detected
                                        ' becomes <, Detected Not Quantified becomes N, and any
                                        ' other text is kept unchanged.
                                        qualCode = GetValue(res, "ResultDetectionConditionText", "")
                                        If qualCode = "Not Detected" Then
                                            qualCode = "<"
                                        End If
                                        If qualCode = "Detected Not Quantified" Then
                                            qualCode = "N"
                                        End If


                                        ' If several measure rows exist, the last value and unit
                                        ' win.
                                        For Each meas As DataRow In res.GetChildRows("ResultDescription_ResultMeasure")
                                            value = GetValue(meas, "ResultMeasureValue", "")
                                            units = GetValue(meas, "MeasureUnitCode", "")

                                        Next
                                        ' The code joins name, fraction and units with semicolons,
                                        ' e.g. Nitrate, Dissolved and mg/l give
                                        ' Nitrate;Dissolved;mg/l, so one characteristic measured
                                        ' in different fractions or units stays separate.
                                        paramCode = paramName.Trim & ";" & resSampleFraction.Trim & ";" & units.Trim
                                        ' A result with neither a value nor a qualifier is
                                        ' dropped; one with a qualifier alone has a null result.
                                        If value <> "" Or qualCode <> "" Then
                                            lstData.Add(New clsDataRecord(strStation, sampleDate, _
                                                        paramCode, IIf(value = "", DBNull.Value, value), Nothing, qualCode, Nothing, Nothing, Nothing, _
                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                                            DataCount += 1
                                        End If

                                    Next
                                Next
                            Next
                        Next
                    End If


                Next
            Next

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Per-station SOAP form of GetResults; it sends only the site ID, so SelectedParameters,
    ''' StartDate and EndDate play no part, and it adds every characteristic it meets to
    ''' dictParameters.
    ''' </summary>
    Function GetResultsWebService() As Boolean
        Try
            LastException = Nothing
            Cancelled = False

            DataCount = 0
            lstData.Clear()

            For i As Integer = 0 To SelectedStations.Count - 1


                If Not SetProgress(i, SelectedStations.Count - 1, String.Format("Getting results for {0}; {1} values so far...", SelectedStations(i), DataCount)) Then Return False

                Dim getResultsArgs As New NwisQwResult.getResults
                getResultsArgs.Siteid = New String() {SelectedStations(i)}
                Dim results() As NwisQwResult.OrganizationDataType = NwisQWRes.getResults(getResultsArgs)
                ' if results = nothing, there were no results for this station
                If results Is Nothing Then Continue For

                For Each r As NwisQwResult.OrganizationDataType In results
                    For Each act As NwisQwResult.ActivityDataType In r.Activity
                        For j As Integer = 0 To act.Result.Length - 1

                            Dim res As NwisQwResult.ResultDescriptionDataType = act.Result(j).ResultDescription

                            Dim parameterName As String = res.CharacteristicName
                            Dim fraction As String = res.ResultSampleFractionText
                            Dim units As String = ""
                            If Not res.ResultMeasure Is Nothing Then units = TestNull(res.ResultMeasure.MeasureUnitCode, "")

                            ' A missing start date falls back to 1/1/1900, and a start time is
                            ' appended when present; the implicit conversion to Date throws on
                            ' text it cannot parse, and the Catch then returns False.
                            Dim strSampDate As String = TestNull(act.ActivityDescription.ActivityStartDate, "1/1/1900")
                            If act.ActivityDescription.ActivityStartTime IsNot Nothing Then strSampDate += " " & act.ActivityDescription.ActivityStartTime.Time
                            Dim sampleDate As Date = strSampDate
                            Dim vert As String = ""
                            ' The activity's depth or height becomes the record's vertical value,
                            ' and stays empty when absent.
                            If act.ActivityDescription IsNot Nothing AndAlso act.ActivityDescription.ActivityDepthHeightMeasure IsNot Nothing Then vert = TestNull(act.ActivityDescription.ActivityDepthHeightMeasure.MeasureValue, "")
                            ' The qualifier defaults to the first letter of the detection
                            ' condition text.
                            Dim qualifier As String = Left(TestNull(res.ResultDetectionConditionText, ""), 1)

                            Dim value As String = ""
                            If Not res.ResultMeasure Is Nothing Then value = TestNull(res.ResultMeasure.ResultMeasureValue, "")
                            ' if value is not numeric, separate qualifier and value
                            If value.Length > 0 AndAlso Not IsNumeric(value) Then
                                qualifier = value.Substring(0, 1)
                                value = value.Remove(0, 1)
                            End If
                            ' Unlike GetResults, the code here is the bare characteristic name, so
                            ' different fractions and units of one characteristic share a key.
                            Dim paramCode As String = res.CharacteristicName

                            If Not dictParameters.ContainsKey(paramCode) Then
                                ' The first occurrence fixes the parameter's description, e.g.
                                ' Nitrate, Dissolved, mg/l; later results with other fractions or
                                ' units leave it unchanged.
                                dictParameters.Add(paramCode, New clsParameter("", paramCode, paramCode.ToUpper, parameterName & IIf(fraction = "", "", ", " & fraction) & IIf(units = "", "", ", " & units), units, 0, Now, Now, parameterName, fraction, units))
                            End If

                            ' Each name, fraction and unit seen is registered through AddValidate
                            ' under the WQX lookup names.
                            AddValidate("WQX_CharacteristicName", parameterName)
                            AddValidate("WQX_ResultSampFraction", fraction)
                            AddValidate("WQX_ResultMeasureUnit", units)

                            ' Every result is stored, including those whose value and qualifier
                            ' are both empty.
                            lstData.Add(New clsDataRecord(SelectedStations(i), sampleDate, paramCode, value, Nothing, qualifier, Nothing, vert, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                            DataCount += 1
                        Next
                    Next
                Next
            Next

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    Public Overrides Function GetResultCount(ByVal QuickCount As Boolean) As Boolean
        Try
            ' With no parameter selected, the method returns False without touching DataCount or
            ' LastException.
            If SelectedParameters.Count = 0 Then Return False

            LastException = Nothing
            Cancelled = False

            If QuickCount Then
                ' QuickCount skips the service call; -1 tells callers the count is unknown.
                DataCount = -1 ' unknown
                Return True
            End If

            DataCount = 0
            Dim strStations As String = ""
            For Each strStation As String In SelectedStations
                ' Stations are joined with semicolons, e.g. A, B and C become A;B;C, and are sent
                ' as one site ID in a single request.
                strStations &= IIf(strStations = "", "", ";") & strStation
            Next
            Dim getResultsArgs As New NwisQwResult.getResults
            getResultsArgs.Siteid = New String() {strStations}
            Dim results() As NwisQwResult.OrganizationDataType = NwisQWRes.getResults(getResultsArgs)
            ' When nothing comes back, DataCount stays 0 and the method still returns True.
            If results Is Nothing Then Return True

            For Each r As NwisQwResult.OrganizationDataType In results
                ' A False from SetProgress stops counting early but still returns True with a
                ' partial total.
                If Not SetProgress(1) Then Exit For
                For Each act As NwisQwResult.ActivityDataType In r.Activity
                    ' Each result count is added to the running total in DataCount.
                    DataCount += act.Result.Length
                Next
            Next

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

#End Region

End Class
