' Fetches water quality stations, characteristics and results from the STORET/WQX web services. It
' inherits shared state from clsWebProvider: station, agency and parameter dictionaries,
' selections, date range and progress reporting. GetStations fills dictStations and dictAgencies
' for the area of interest, and GetParameters uses the selected stations to build dictParameters
' with result counts. GetResultCount estimates how many values a download would return, and
' GetResults fetches them into lstData. Each XML response is loaded into a DataSet whose inferred
' parent-child relations are walked to pull out fields, and each public method records an
' exception in LastException and returns False instead of throwing.
Imports System.IO
Imports System.Xml

Public Class clsStoret
    Inherits clsWebProvider

    ''' <summary>
    ''' Synchronous proxies for the result, station, project and station-catalog services; the
    ''' station, catalog and result calls below return XML text that is parsed through a DataSet.
    ''' </summary>
    Private WithEvents StoretRes As StoretResult.StoretResultService = New StoretResult.StoretResultService
    Private WithEvents StoretSta As StoretStation.StationService = New StoretStation.StationService
    Private WithEvents StoretPrj As StoretProject.ProjectCatalogService = New StoretProject.ProjectCatalogService
    Private WithEvents StoretCat As StoretStationCatalog.StationCatalogService = New StoretStationCatalog.StationCatalogService

    ''' <summary>
    ''' Fixed descriptive text for this provider; URL returns the matching home page.
    ''' </summary>
    Public Overrides ReadOnly Property Description As String
        Get
            Return "The USEPA STORET/WQX (U.S. Environmental Protection Agency, Storage & Retrieval/Water Quality Exchange) web service provides native access to water quality data collected by the EPA and numerous other agencies. For more information see http://www.epa.gov/storet."
        End Get
    End Property

    Public Overrides ReadOnly Property URL As String
        Get
            Return "http://www.epa.gov/storet"
        End Get
    End Property


    ''' <summary>
    ''' Loads stations inside the AreaOfInterest rectangle into dictStations, keyed as agency code,
    ''' colon, site identifier, and fills dictAgencies with each agency that has at least one kept
    ''' station. A non-empty NameFilter keeps only names containing it ignoring case, so "creek"
    ''' matches "Mill Creek".
    ''' </summary>
    Public Overrides Function GetStations(Optional NameFilter As String = "") As Boolean
        Try
            LastException = Nothing
            Cancelled = False
            dictStations.Clear()

            ' Parameters found for an earlier station set no longer apply, so they are cleared
            ' along with agencies.
            dictAgencies.Clear()
            dictParameters.Clear()
            Dim DS As DataSet = New DataSet()


            Dim ForecastRange As RectangleF = AreaOfInterest

            Dim XML As String = ""
            ' Top, Bottom, Left and Right of the rectangle are passed as the four bounds of the
            ' map query.
            XML = Me.StoretSta.getStationsForMap(ForecastRange.Top, ForecastRange.Bottom, ForecastRange.Left, ForecastRange.Right)
            ' ReadXml infers tables from the element nesting and names each nested relation
            ' Parent_Child, which is where strings such as Organization_MonitoringLocation below
            ' come from.
            DS.ReadXml(New StringReader(XML))

            ' An empty response yields no tables; the method then succeeds with empty
            ' dictionaries.
            If DS.Tables.Count > 0 Then
                For Each RowOrganization As DataRow In DS.Tables("Organization").Rows
                    ' Takes the first description row of the organization; if there is none the
                    ' indexing throws and the catch returns False.
                    Dim rowDescription As DataRow = RowOrganization.GetChildRows("Organization_OrganizationDescription")(0)
                    Dim AgencyCode As String = GetValue(rowDescription, "OrganizationIdentifier", "")
                    Dim AgencyName As String = GetValue(rowDescription, "OrganizationFormalName", "")
                    Dim ChildMonitoringLocationRows As DataRow() = RowOrganization.GetChildRows("Organization_MonitoringLocation")
                    For Each RowMonitoringLocation As DataRow In ChildMonitoringLocationRows
                        Dim MonitoringLocationIdentifier As String = ""
                        Dim MonitoringLocationName As String = ""
                        Dim MonitoringLocationTypeName As String = ""
                        Dim MonitoringLocationID As String = ""
                        Dim MonitoringLocationDescription As String = ""
                        Dim LatitudeMeasure As String = ""
                        Dim LongitudeMeasure As String = ""
                        Dim CountyFIPS As String = ""
                        Dim Elevation As String = ""
                        Dim VerticalMeasurementUnitCode As String = ""
                        Dim DrainageArea As String = ""
                        Dim DrainageAreaUnits As String = ""

                        Dim ID As String

                        'Identification
                        For Each RowLocationIdentity As DataRow In RowMonitoringLocation.GetChildRows("MonitoringLocation_MonitoringLocationIdentity")
                            ' If a location has several identity rows the last one's values win;
                            ' the geospatial and measure loops below behave the same way.
                            MonitoringLocationIdentifier = GetValue(RowLocationIdentity, "MonitoringLocationIdentifier", "")
                            MonitoringLocationName = GetValue(RowLocationIdentity, "MonitoringLocationName", "")
                            MonitoringLocationTypeName = GetValue(RowLocationIdentity, "MonitoringLocationTypeName", "")
                            MonitoringLocationID = GetValue(RowLocationIdentity, "MonitoringLocation_ID", "")
                            MonitoringLocationDescription = GetValue(RowLocationIdentity, "MonitoringLocationDescriptionText", "")
                        Next


                        'Geospatial Information
                        For Each RowGeospatial As DataRow In RowMonitoringLocation.GetChildRows("MonitoringLocation_MonitoringLocationGeospatial")
                            LatitudeMeasure = TestNull(RowGeospatial("LatitudeMeasure"), "")
                            LongitudeMeasure = TestNull(RowGeospatial("LongitudeMeasure"), "")
                            Dim StateCode As String = GetValue(RowGeospatial, "StateCode", "")
                            Dim CountyCode As String = GetValue(RowGeospatial, "CountyCode", "")
                            ' Reset for each geospatial row so a missing state or county never
                            ' keeps a code built from an earlier row.
                            CountyFIPS = ""
                            If StateCode <> "" And CountyCode <> "" Then
                                ' Builds the five-digit county FIPS code by zero-padding: state
                                ' "6" and county "37" give "06" and "037", so "06037".
                                CountyFIPS = Val(StateCode).ToString("00") + Val(CountyCode).ToString("000")
                            End If

                        Next


                        'Vertical measurement
                        For Each RowMeasure As DataRow In RowMonitoringLocation.GetChildRows("MonitoringLocation_VerticalMeasure")
                            Elevation = GetValue(RowMeasure, "MeasureValue", "")
                        Next

                        'Drainage Area measurement
                        For Each RowMeasure As DataRow In RowMonitoringLocation.GetChildRows("MonitoringLocation_DrainageAreaMeasure")
                            DrainageArea = GetValue(RowMeasure, "MeasureValue", "")
                        Next

                        ' The composite key keeps identical site codes from different agencies
                        ' apart; GetParameters later splits it back at the colon.
                        ID = AgencyCode & ":" & MonitoringLocationIdentifier
                        ' Stations outside the filter are skipped entirely, so their agency is
                        ' added only if another kept station carries it.
                        If NameFilter = "" OrElse MonitoringLocationName.ToUpper.Contains(NameFilter.ToUpper) Then
                            ' With a duplicate key the first station seen is kept.
                            If Not dictStations.ContainsKey(ID) Then dictStations.Add(ID, New clsStation(MonitoringLocationIdentifier, ID, MonitoringLocationName, MonitoringLocationTypeName, AgencyCode, AgencyName, LatitudeMeasure, LongitudeMeasure, CountyFIPS, VerticalMeasurementUnitCode, Elevation, MonitoringLocationDescription, DrainageArea))
                            If Not dictAgencies.ContainsKey(AgencyCode) Then dictAgencies.Add(AgencyCode, New clsAgency(AgencyCode, AgencyName, ""))
                        End If


                    Next
                Next

            End If




            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try


    End Function


    ''' <summary>
    ''' For each selected station, requests a characteristic summary for each of five fixed
    ''' categories, merging all responses into one DataSet. It then rebuilds dictParameters keyed by
    ''' characteristic name with summed ResultCount values. Matching stations also get hydrologic
    ''' unit code and agency details from the summary.
    ''' </summary>
    Public Overrides Function GetParameters(Optional NameFilter As String = "") As Boolean
        Try
            LastException = Nothing
            Cancelled = False
            Dim DS As DataSet = New DataSet()

            Dim CategoryNames As String() = {"Physical", "Microbiological", "Nutrient", "Metal", "Other"}
            Dim StationCount As Integer = 0

            'Get a summary of the data for each station
            'for a particular filter.
            For x As Integer = 0 To SelectedStations.Count - 1
                Dim Station As clsStation
                Station = dictStations.Item(SelectedStations.Item(x))

                For Each CategoryName As String In CategoryNames
                    'Column 4: Station ID
                    Dim StationID As String = Station.StationID.Split(":")(1)

                    'Column 3: Organization ID (agency code)
                    Dim AgencyCode As String = Station.StationID.Split(":")(0)

                    Dim XML As String = ""
                    ' Five calls per station: three selected stations mean fifteen requests, all
                    ' read into the same DataSet so their rows accumulate.
                    XML = Me.StoretCat.getStationCharacteristicSummary(CategoryName, StationID, AgencyCode)
                    DS.ReadXml(New StringReader(XML))

                Next

                StationCount += 1
                ' Progress advances once per station, after all five categories; a False from
                ' SetProgress ends the method before dictParameters is touched.
                If Not SetProgress(StationCount, SelectedStations.Count, "Getting summary info...") Then Return False

            Next


            ' Cleared only after every download has succeeded, so a failure above leaves the
            ' previous list in place.
            dictParameters.Clear()
            If DS.Tables.Count > 0 Then
                For Each RowOrganization As DataRow In DS.Tables("Organization").Rows
                    For Each RowStation As DataRow In RowOrganization.GetChildRows("Organization_Station")
                        ' Rebuilds the agency:site key to find the station; a summary for a
                        ' station not in dictStations throws and the method returns False.
                        Dim ID As String = TestNull(RowOrganization.Item("organizationId"), "") & ":" & TestNull(RowStation.Item("stationId"), "")
                        Dim Station As clsStation = dictStations.Item(ID)
                        Station.HUC = TestNull(RowStation.Item("hydrologicUnitCode"), "")
                        Station.AgencyCode = TestNull(RowOrganization.Item("organizationId"), "")
                        Station.AgencyName = TestNull(RowOrganization.Item("organizationName"), "")
                        For Each RowCharacteristics As DataRow In RowStation.GetChildRows("Station_CharTypeResults")
                            For Each RowResults As DataRow In RowCharacteristics.GetChildRows("CharTypeResults_CharacteristicResults")
                                Dim CharacteristicName As String = TestNull(RowResults.Item("Characteristic"), "")
                                ' Dates come from the station row, so all characteristics of a
                                ' station share one activity span; TestNull's fallback here is
                                ' midnight of the default date. These locals shadow the provider's
                                ' StartDate and EndDate, which are reached through Me.
                                Dim StartDate As Date = TestNull(RowStation.Item("ActivityStartDate"), #12:00:00 AM#)
                                ' Example: a requested range of 2000 to 2005 and a station span of
                                ' 2004 to 2010 overlap and are kept; a span ending in 1999 is
                                ' dropped.
                                Dim EndDate As Date = TestNull(RowStation.Item("ActivityStopDate"), #12:00:00 AM#)
                                ' A characteristic is kept when the requested start precedes
                                ' its end date and the requested end follows its start date.
                                If Me.StartDate < EndDate And Me.EndDate > StartDate Then
                                    'Get summary info
                                    If Not dictParameters.ContainsKey(CharacteristicName) Then
                                        ' The first station carrying a characteristic fixes its
                                        ' station ID and date span; later stations only add to
                                        ' Count.
                                        Dim param As New clsParameter(TestNull(RowStation("stationID"), ""), CharacteristicName, CharacteristicName, CharacteristicName, "", 0, StartDate, EndDate, CharacteristicName, "", "")
                                        dictParameters.Add(CharacteristicName, param)
                                    End If
                                    ' Count sums ResultCount over every station and category row
                                    ' with this characteristic, and is what GetResultCount's quick
                                    ' mode adds up.
                                    dictParameters(CharacteristicName).Count += TestNull(RowResults.Item("ResultCount"), 0)

                                End If
                            Next
                        Next
                    Next

                Next
            End If

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Downloads values for each selected station between StartDate and EndDate into clsDataRecord
    ''' entries in lstData. Each entry is labelled by a tag combining characteristic, sample
    ''' fraction and unit. dictParameters is rebuilt from the tags found, so afterwards it lists
    ''' downloaded series rather than summary characteristics.
    ''' </summary>
    Public Overrides Function GetResults() As Boolean
        Try
            LastException = Nothing
            Cancelled = False
            Me.lstData.Clear()


            ' Profile name sent to the result service with every request.
            Dim Profile As String = "regular" 'basic'

            'Are all the parameters selected? If so, we only need one request for all data from a station.
            Dim AllParameters As Boolean = dictParameters.Count = SelectedParameters.Count

            'Get the data
            Dim DS As DataSet = New DataSet()
            ' Cleared only after AllParameters has been computed from it; the parsing below
            ' refills it with tag names.
            Me.dictParameters.Clear()

            For y As Integer = 0 To SelectedStations.Count - 1
                Dim Station As clsStation = dictStations.Item(SelectedStations.Item(y))
                ' With every parameter selected the loop runs once with an empty parameter name,
                ' asking for all characteristics in one call; otherwise there is one call per
                ' selected parameter.
                For z As Integer = 0 To IIf(AllParameters, 0, SelectedParameters.Count - 1)
                    Dim currentParameter As String = ""
                    If Not AllParameters Then currentParameter = SelectedParameters.Item(z)

                    ' Progress counts requests: with 3 stations and 2 of 5 parameters selected the
                    ' total is 6, and every request for the second station (y = 1) reports 2. The
                    ' message shows the running record count.
                    If Not SetProgress(y * (If(AllParameters, 1, SelectedParameters.Count)), SelectedStations.Count * If(AllParameters, 1, SelectedParameters.Count), String.Format("Getting results for {0}{1}; {2} values so far...", SelectedStations.Item(y), IIf(currentParameter <> "", " (" & currentParameter & ")", ""), lstData.Count)) Then Return False
                    Dim agency As clsStation = Station

                    Dim XML As String = ""

                    ' Multiplying by 1000 means Timeout is held in seconds, while the proxy's
                    ' Timeout is in milliseconds.
                    StoretRes.Timeout = Me.Timeout * 1000
                    ' Dates are sent in month/day/year form.
                    XML = StoretRes.getResults(agency.AgencyCode, agency.SiteID, "", StartDate.ToString("MM/dd/yyyy"), EndDate.ToString("MM/dd/yyyy"), "", "", "", "", "", currentParameter, Profile)
                    ' All responses merge into one DataSet, so the parsing below walks every
                    ' station's rows together.
                    DS.ReadXml(New StringReader(XML))

                Next
            Next


            'Parse the data
            If (DS.Tables.Count = 0) Then Return False

            'Identifiers
            Dim MonitoringLocationIdentifier As String = ""
            ' These hold the most recent identifiers read and carry over between activities; each
            ' result uses whichever organization and location were seen last.
            Dim OrganizationIdentifier As String = ""

            'Result
            Dim ActivityStartDate As DateTime = #12:00:00 AM#
            ' Single.MinValue marks a missing value or limit; held in a Double, it still compares
            ' exactly with Single.MinValue below.
            Dim ResultMeasureValue As Double = Single.MinValue
            Dim ResultMeasureUnitCode As String = ""
            Dim ResultDetectionQuantitationLimitMeasureValue As Double = Single.MinValue

            Dim tags As String = ""

            For Each RowOrganization As DataRow In DS.Tables("Organization").Rows

                'Monitoring Location
                For Each RowDescription As DataRow In RowOrganization.GetChildRows("Organization_OrganizationDescription")
                    ' Trimmed so the station key built below matches the form used in
                    ' dictStations.
                    OrganizationIdentifier = GetValue(RowDescription, "OrganizationIdentifier", "").Trim
                Next
                For Each Rowactivity As DataRow In RowOrganization.GetChildRows("Organization_Activity")
                    For Each RowMonitoringLocation As DataRow In Rowactivity.GetChildRows("Activity_MonitoringLocation")
                        MonitoringLocationIdentifier = OrganizationIdentifier & ":" & GetValue(RowMonitoringLocation, "MonitoringLocationIdentifier", "")
                    Next
                    For Each RowActivityDescription As DataRow In Rowactivity.GetChildRows("Activity_ActivityDescription")
                        ' Date text and time text are joined with a space and converted to
                        ' DateTime; without a start date the previous value is kept.
                        If Not IsDBNull(RowActivityDescription.Item("ActivityStartDate")) Then ActivityStartDate = RowActivityDescription.Item("ActivityStartDate") & " " & GetValue(RowActivityDescription, "ActivityStartTime", "")
                    Next

                    For Each RowResult As DataRow In Rowactivity.GetChildRows("Activity_Result")

                        Dim CharacteristicName As String = ""
                        Dim ResultSampleFractionText As String = ""
                        Dim ResultDetectionCondition As String = ""
                        ' Reset for each result so a value or limit from the previous result never
                        ' carries into this one.
                        ResultDetectionQuantitationLimitMeasureValue = Single.MinValue
                        ResultMeasureValue = Single.MinValue 'Min value for Single


                        'Result Detection Quantitation Limit Measure
                        For Each RowResultLabInfo As DataRow In RowResult.GetChildRows("Result_ResultLabInformation")
                            For Each RowResultDetectionQuantitationLimit As DataRow In RowResultLabInfo.GetChildRows("ResultLabInformation_ResultDetectionQuantitationLimit")
                                For Each RowResultDetectionQuantitationLimitMeasure As DataRow In RowResultDetectionQuantitationLimit.GetChildRows("ResultDetectionQuantitationLimit_DetectionQuantitationLimitMeasure")
                                    'Activity, Measure
                                    ResultDetectionQuantitationLimitMeasureValue = GetValue(RowResultDetectionQuantitationLimitMeasure, "MeasureValue", Single.MinValue)
                                Next
                            Next
                        Next

                        'Result: Measure
                        For Each RowResultMeasure As DataRow In RowResult.GetChildRows("Result_ResultDescription")
                            'Activity, Measure
                            CharacteristicName = GetValue(RowResultMeasure, "CharacteristicName", "").Trim
                            ResultSampleFractionText = GetValue(RowResultMeasure, "ResultSampleFractionText", "").Trim
                            ResultDetectionCondition = GetValue(RowResultMeasure, "ResultDetectionConditionText", "")
                            ' Detection text is reduced to a qualifier: non-detect, not detected
                            ' or below quantification become "<"; above quantification or any text
                            ' containing ">" becomes ">"; other text passes through unchanged.
                            If ResultDetectionCondition.Trim.ToUpper.Contains("NON-DETECT") Then
                                ResultDetectionCondition = "<"
                            ElseIf ResultDetectionCondition.Trim.ToUpper.Contains("NOT DETECTED") Then
                                ResultDetectionCondition = "<"
                            ElseIf ResultDetectionCondition.Trim.ToUpper.Contains("BELOW QUANTIFICATION") Then
                                ResultDetectionCondition = "<"
                            ElseIf ResultDetectionCondition.Trim.ToUpper.Contains("ABOVE QUANTIFICATION") Then
                                ResultDetectionCondition = ">"
                            ElseIf ResultDetectionCondition.Trim.ToUpper.Contains(">") Then
                                ResultDetectionCondition = ">"
                            End If

                            If tags.ToUpper.Contains("**RETIRED**") Then tags = ""

                            For Each RowMeasure As DataRow In RowResultMeasure.GetChildRows("ResultDescription_ResultMeasure")
                                'Activity, Measure
                                ResultMeasureValue = GetValue(RowMeasure, "ResultMeasureValue", Single.MinValue)
                                ResultMeasureUnitCode = GetValue(RowMeasure, "MeasureUnitCode", "").Trim
                                ' ppb is renamed ug/l so both spellings fall into the same series.
                                If ResultMeasureUnitCode = "ppb" Then ResultMeasureUnitCode = "ug/l"
                            Next

                            ' Example: characteristic "Phosphorus", fraction "Total" and unit
                            ' "mg/l" give "Phosphorus; Total; mg/l"; with no fraction and no unit
                            ' the tag is just the name.
                            tags = CharacteristicName & IIf(ResultSampleFractionText = "", "", "; " & ResultSampleFractionText) & IIf(ResultMeasureUnitCode = "", "", "; " & ResultMeasureUnitCode)

                            ' A missing value forces the "<" qualifier and creates no parameter
                            ' entry, yet the record can still be added below.
                            If ResultMeasureValue = Single.MinValue Then
                                'Handle the case where no value is supplied for some reason.
                                ResultDetectionCondition = "<"
                            ElseIf Not dictParameters.ContainsKey(tags) Then
                                'Here, tags is the unique parameter name.
                                dictParameters.Add(tags, New clsParameter("", tags, tags, CharacteristicName, ResultMeasureUnitCode, 0, StartDate, EndDate, "", "", ""))
                            End If


                            ' A record needs a location, a real date and a tag; the default-date
                            ' check excludes activities that never supplied a start date.
                            If MonitoringLocationIdentifier <> "" AndAlso ActivityStartDate <> #12:00:00 AM# AndAlso tags <> "" Then
                                If ResultDetectionCondition <> "" OrElse ResultMeasureValue <> Single.MinValue Then
                                    'add the record
                                    lstData.Add(New WRDB.Project.clsDataRecord(MonitoringLocationIdentifier, ActivityStartDate, tags, ResultMeasureValue, "", ResultDetectionCondition, ResultDetectionQuantitationLimitMeasureValue, Nothing, OrganizationIdentifier, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                                End If

                            End If

                        Next

                    Next
                Next

            Next

            Return True
        Catch ex As Exception
            LastException = ex
            ' Unlike the other methods, a failure here also sets Cancelled.
            Cancelled = True
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Sets DataCount to the expected number of values. QuickCount sums the Count stored on each
    ''' selected parameter by GetParameters without any request; otherwise the result service is
    ''' asked for a count for each agency that has selected stations.
    ''' </summary>
    Public Overrides Function GetResultCount(QuickCount As Boolean) As Boolean
        Try
            If SelectedParameters.Count = 0 Then Return False

            LastException = Nothing
            Cancelled = False

            Me.DataCount = 0


            If QuickCount Then
                For Each ParameterName As String In SelectedParameters
                    ' Indexing throws for a selected name missing from dictParameters, and the
                    ' catch returns False.
                    Dim Parameter As clsParameter = dictParameters(ParameterName)
                    Me.DataCount += Parameter.Count
                    Parameter = Nothing
                Next

            Else


                Dim Profile As String = "regular" 'basic'

                'Are all the parameters selected? If so, we only need one request for all data from a station.
                Dim AllParameters As Boolean = dictParameters.Count = SelectedParameters.Count

                Dim ParamName As String

                Dim Stations As String
                Dim sid As String


                ' Selected stations are grouped by agency so one request covers all of that
                ' agency's sites.
                For Each agency As clsAgency In Me.dictAgencies.Values

                    sid = agency.AgencyCode
                    Stations = ""
                    For Each Station As clsStation In Me.dictStations.Values
                        If SelectedStations.Contains(Station.StationID) Then
                            With Station
                                If .AgencyCode = sid Then
                                    ' Site IDs are joined with commas: selected sites S1 and S2 of
                                    ' one agency give "S1,S2".
                                    Stations &= IIf(Stations = "", "", ",") & .SiteID
                                End If

                            End With
                        End If

                    Next

                    ' Agencies with no selected station send no request.
                    If Stations <> "" Then
                        For z As Integer = 0 To IIf(AllParameters, 0, SelectedParameters.Count - 1)
                            ' An empty parameter name asks for all characteristics, matching the
                            ' single-pass case.
                            ParamName = IIf(AllParameters, "", SelectedParameters.Item(z))
                            If Not SetProgress(z, If(AllParameters, 0, SelectedParameters.Count - 1), "Getting result count...") Then Return False


                            ' Each returned count adds to the running total across agencies and
                            ' parameters.
                            Me.DataCount += StoretRes.getResultCount(sid, Stations, "", Me.StartDate.ToString("MM/dd/yyyy"), Me.EndDate.ToString("MM/dd/yyyy"), "", "", "", "", ParamName, "", Profile)

                        Next
                    End If

                Next


            End If

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the node's outer XML to FileName, creating the folder first when needed; an existing
    ''' file is overwritten because append is False.
    ''' </summary>
    Private Sub SaveXML(ByVal Xml As XmlNode, ByVal FileName As String)
        Dim dir As String = IO.Path.GetDirectoryName(FileName)
        If Not My.Computer.FileSystem.DirectoryExists(dir) Then My.Computer.FileSystem.CreateDirectory(dir)
        Dim sw As New StreamWriter(FileName, False)
        sw.Write(Xml.OuterXml)
        sw.Close()
        Return
    End Sub


End Class
