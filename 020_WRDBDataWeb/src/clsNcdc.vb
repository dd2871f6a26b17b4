Imports WRDB.Project


Public Class clsNcdc : Inherits WRDB.DataWeb.clsWebProvider

    Private Token As String = "YOUR_NCDC_TOKEN"
    Private BaseURL As String = My.Settings.WRDBDataWeb_gov_noaa_ncdc_rest

    ''' <summary>
    ''' Maps NCDCDataType to the dataset segment used in every service path below.
    ''' </summary>
    Private Function DatasetID() As String
        Select Case NCDCDataType
            Case clsWebProvider.enumNCDCDataType.Daily
                Return ("daily")
            Case clsWebProvider.enumNCDCDataType.ISH
                Return ("ish")
            Case clsWebProvider.enumNCDCDataType.ISD
                Return ("isd")
            Case Else
                Return ("ERROR!")
        End Select
    End Function


    Public Overrides ReadOnly Property Description() As String
        Get
            Return "The NCDC (National Climatic Data Center) web service is still under development by the NCDC. Using this service, you can retrieve meteorologic data. Note that returned values will often need to be divided by 10 or 100 as they are stored as integers. Also, the Integrated Surface data date-time values are GMT, not local. For more information, see http://www7.ncdc.noaa.gov/rest."
        End Get
    End Property

    Public Overrides ReadOnly Property URL() As String
        Get
            Return "www7.ncdc.noaa.gov/rest"
        End Get
    End Property

    'Returns a collection of all stations in the specified geographic area.
    Public Overrides Function GetStations(Optional ByVal NameFilter As String = "") As Boolean


        'GetStations is actually called on many occasions by wrdb others than from the station list GUI.
        'Here we simply make sure the station and agency dictionaries are empty and then add the selected stations to it.
        Try

            LastException = Nothing
            ' Both dictionaries are cleared first, so any failure below leaves them empty
            ' rather than holding an older list.
            dictStations.Clear()
            dictAgencies.Clear()

            'There are basically 2 source agencies for ncdc - one the NCDC itself, and the other the state from which the data originated.
            'We add the NCDC as a source here.
            dictAgencies.Add("NCDC", New WRDB.DataWeb.clsWebProvider.clsAgency("NCDC", "National Climatic Data Center", ""))

            'String with a state or country abbreviation for including in the URL the gets the stations.        
            Dim sLocationURL As String = ""
            ' US stations are listed by state and all others by country. With no selection,
            ' False is returned and LastException stays Nothing.
            If SelectedCountryAbbrev = "US" Then
                'If a state is selected (ie, something other than the top "-- Select a State --"), we use it's abbreviation in the URL.
                If SelectedStateAbbrev = "" Then
                    Return (False)
                Else
                    sLocationURL = String.Format("stateAbbrev/{0}", SelectedStateAbbrev)
                End If
            Else
                If SelectedCountryAbbrev = "" Then
                    Return (False)
                Else
                    sLocationURL = String.Format("countryAbbrev/{0}", SelectedCountryAbbrev)
                End If
            End If

            'String for including the start and end dates in the URL.  If dataset is ISH or ISD (hydrologic datasets), we include the dates.
            Dim sDateURL As String = ""
            If NCDCDataType <> enumNCDCDataType.Daily Then
                ' This changes the shared EndDate property, so GetResults later uses the
                ' clamped date too.
                If EndDate > Now Then EndDate = Now
                sDateURL = String.Format("{0:yyyyMMdd}/{1:yyyyMMdd}/", StartDate, EndDate)
            End If

            ' With dates the path looks like
            ' "sites/ish/stateAbbrev/GA/20130101/20131231/?output=xml". For daily data,
            ' sDateURL is empty and the path ends at the location.
            Dim sData As String = String.Format("{0}/services/sites/{1}/{2}/{3}?output=xml&token={4}", BaseURL, DatasetID(), sLocationURL, sDateURL, Token)
            'Download the xml into a dataset
            Dim ds As DataSet = Nothing
            If Not DownloadNwisData(sData, ds) Then Return (False)

            If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return (False)
            Dim dt As DataTable = ds.Tables(0)

            'Loop through the rows in the dataset, adding the stations that are within the area of interest.
            For Each oDataRow As DataRow In dt.Rows

                Dim sSiteID As String = CStr(oDataRow("stationid"))
                Dim dLatitude As Double = CDbl(oDataRow("lat"))
                Dim dLongitude As Double = CDbl(oDataRow("lon"))

                Dim sTemp As String
                sTemp = CStr(TestNull(oDataRow("lowdate"), ""))
                Dim dStartDate As Date = Nothing
                ' lowdate "201308" gives 2013-08-01. Any other length leaves Date.MinValue, so
                ' that side of the overlap test always passes.
                If sTemp.Length = 6 Then dStartDate = New Date(CInt(sTemp.Substring(0, 4)), CInt(sTemp.Substring(4, 2)), 1)

                Dim sHighDate As String = CStr(TestNull(oDataRow("highdate"), ""))
                Dim dEndDate As Date = Date.MaxValue
                ' The last month counts in full: highdate "201308" gives 2013-09-01. A missing
                ' or odd-length value leaves MaxValue, so that side of the overlap test always
                ' passes.
                If sHighDate.Length = 6 Then dEndDate = New Date(CInt(sHighDate.Substring(0, 4)), CInt(sHighDate.Substring(4, 2)), 1).AddMonths(1)

                'Add station to station dictionary only if not already there
                If Not dictStations.ContainsKey(sSiteID) Then

                    'If station is within area of interest, add it to the collection.
                    With AreaOfInterest
                        ' Latitude must fall between .Top and .Bottom with Top as the lower
                        ' bound, so AreaOfInterest.Top has to hold the smaller (southern)
                        ' latitude. The station's period must also overlap the requested
                        ' StartDate to EndDate range.
                        If dLongitude >= .Left AndAlso dLongitude <= .Right AndAlso _
                            dLatitude >= .Top AndAlso dLatitude <= .Bottom AndAlso _
                            dStartDate < EndDate And dEndDate > StartDate Then

                            ' The site ID serves as both ID and name. The period text joins
                            ' the raw fields, e.g. "201001-201308".
                            dictStations.Add(sSiteID, New clsWebProvider.clsStation(sSiteID, sSiteID, CStr(oDataRow("name")), DatasetID(), "NCDC", "NCDC", CStr(dLatitude), CStr(dLongitude), "", "", CStr(oDataRow("elev")), sTemp & "-" & sHighDate, ""))

                        End If
                    End With

                End If
            Next

            'Clear the dataset
            dt = Nothing

            Return (True)

        Catch ex As Exception
            ' Any exception is stored for the caller, and False is returned instead of
            ' throwing.
            LastException = ex
            Return (False)
        End Try

    End Function


    'Returns a collection of all available parameters at all NCDC sites.
    Public Overrides Function GetParameters(Optional ByVal NameFilter As String = "") As Boolean

        'The GetParameter function is also called on in wrdb other than form the GUI, so here we simply make sure the parameter dictionary is
        'empty and then add the selected parameters to it.
        Try

            LastException = Nothing
            dictParameters.Clear()

            'The daily dataset does not have a services URL to get the variables, so we simply hard-code them here
            If Me.NCDCDataType = enumNCDCDataType.Daily Then
                With dictParameters
                    .Add("EVAP", New WRDB.DataWeb.clsWebProvider.clsParameter("", "EVAP", "EVAP", "Daily evaporation", "Hundredths of Inches", 0, Now, Now, "", "", ""))
                    .Add("MNPN", New WRDB.DataWeb.clsWebProvider.clsParameter("", "MNPN", "MNPN", "Daily minimum temperature of water in an evaporation pan", "Deg F", 0, Now, Now, "", "", ""))
                    .Add("MXPN", New WRDB.DataWeb.clsWebProvider.clsParameter("", "MXPN", "MXPN", "Daily maximum temperature of water in an evaporation pan", "Deg F", 0, Now, Now, "", "", ""))
                    .Add("PRCP", New WRDB.DataWeb.clsWebProvider.clsParameter("", "PRCP", "PRCP", "Daily precipitation for 24 hours ending at time of observation. Trace is less than 0.005 inch", "Hundredths of Inches", 0, Now, Now, "", "", ""))
                    .Add("SNOW", New WRDB.DataWeb.clsWebProvider.clsParameter("", "SNOW", "SNOW", "Daily Snowfall for 24-hour period ending at observation time.  Trace is less than 0.05 inch", "Tenths of Inches", 0, Now, Now, "", "", ""))
                    .Add("SNWD", New WRDB.DataWeb.clsWebProvider.clsParameter("", "SNWD", "SNWD", "Snow depth at observation time. Trace is depth less than 0.5 inch", "Inches", 0, Now, Now, "", "", ""))
                    .Add("TMAX", New WRDB.DataWeb.clsWebProvider.clsParameter("", "TMAX", "TMAX", "Daily maximum temperature for 24 hours ending at time of observation", "Deg F", 0, Now, Now, "", "", ""))
                    .Add("TMIN", New WRDB.DataWeb.clsWebProvider.clsParameter("", "TMIN", "TMIN", "Daily minimum temperature for 24 hours ending at time of observation", "Deg F", 0, Now, Now, "", "", ""))
                    .Add("TOBS", New WRDB.DataWeb.clsWebProvider.clsParameter("", "TOBS", "TOBS", "Temperature at observation time", "Deg F", 0, Now, Now, "", "", ""))
                    .Add("WDMV", New WRDB.DataWeb.clsWebProvider.clsParameter("", "WDMV", "WDMV", "24-hour wind movement", "Miles", 0, Now, Now, "", "", ""))
                    .Add("WTEQ", New WRDB.DataWeb.clsWebProvider.clsParameter("", "WTEQ", "WTEQ", "Water equivalent of snow depth", "Tenths of Inches", 0, Now, Now, "", "", ""))
                End With

                'One the ISD and ISH datasets, we get the variables from the url
            Else

                'Create the doc source (URL)
                Dim sDocSource As String = String.Format("{0}/services/variables/{1}/?output=xml&token={2}", BaseURL, DatasetID(), Token)
                'Download the xml into a dataset
                Dim ds As DataSet = Nothing
                If Not DownloadNwisData(sDocSource, ds) OrElse ds Is Nothing Then Return (False)
                Dim dt As DataTable = ds.Tables(0)

                'Loop through the rows of the dataset and add the parameters
                For Each oDataRow As DataRow In dt.Rows

                    Dim sParamID As String = CStr(oDataRow("abbrev"))
                    ' This removes the " ***" marker from variable names before they are
                    ' filtered and stored.
                    Dim sParamName As String = CStr(oDataRow("name").Replace(" ***", ""))
                    Dim sUnits As String = CStr(oDataRow("unit"))

                    ' A parameter abbreviation that repeats keeps its first row.
                    If Not dictParameters.ContainsKey(sParamID) Then 'skip if we already added the parameter
                        ' The name filter is case-insensitive and only applies here. The
                        ' hard-coded daily list ignores it.
                        If NameFilter = "" OrElse sParamName.ToUpper.Contains(NameFilter.ToUpper) Then
                            dictParameters.Add(sParamID, New WRDB.DataWeb.clsWebProvider.clsParameter("", sParamID, sParamID, sParamName, sUnits, 0, Now, Now, "", "", ""))
                        End If
                    End If

                Next

                'Clear the dataset
                dt = Nothing

            End If

            Return (True)

        Catch ex As Exception
            LastException = ex
            Return (False)
        End Try

    End Function


    'Adds the results to the results collection.
    Public Overrides Function GetResults() As Boolean

        Try

            LastException = Nothing
            ' Cancelled, lstData and DataCount are reset so a new run never adds to an earlier
            ' one.
            Cancelled = False
            lstData.Clear()
            DataCount = 0

            'Loop through all selected station - parameter combinations
            Dim iProgress As Integer = 0
            For Each sSelectedStation As String In SelectedStations
                For Each sParameterID As String In SelectedParameters

                    'Set progress
                    If Not SetProgress(iProgress, SelectedStations.Count * SelectedParameters.Count - 1, String.Format("Getting results for {0} ({1}); {2} values so far...", sSelectedStation, sParameterID, DataCount)) Then Return (False)
                    iProgress = iProgress + 1

                    'Create the doc source (URL) 
                    'Note: I am excluding dataQuality by not including the "dataQuality=true" directive.  I do this because there are numerous records with odd qualities that 
                    'don't appear when doing manual downloads.
                    '"http://www7.ncdc.noaa.gov/rest/services/values/ish/058630-99999/VISK?begindate=20130825&enddate=20130901&dataQuality=true&output=xml&token=YOUR_NCDC_TOKEN"
                    Dim sDocSource As String = String.Format("{0}/services/values/{1}/{2}/{3}/{4:yyyyMMdd}/{5:yyyyMMdd}/?output=xml&token={6}", BaseURL, DatasetID(), sSelectedStation, sParameterID, StartDate, EndDate, Token)

                    'Download the xml into a dataset
                    Dim ds As DataSet = Nothing
                    ' A failed or empty download skips only this station-parameter pair, and
                    ' the loop goes on to the next.
                    If Not DownloadNwisData(sDocSource, ds) Then Continue For
                    If ds Is Nothing OrElse ds.Tables.Count = 0 Then Continue For
                    Dim dt As DataTable = ds.Tables(0)

                    'Loop through the rows of the dataset and add the results
                    For Each oDataRow As DataRow In dt.Rows

                        Dim dDateTime As Date = Date.MaxValue
                        Dim sQualityCode As String = ""
                        ' Single.MinValue marks "no value read". It stays in place when
                        ' elemfld1 is not numeric, and such rows are not added.
                        Dim dValue As Double = Single.MinValue

                        Select Case NCDCDataType
                            Case enumNCDCDataType.Daily

                                'Get date time from the year-month and day-hour fields
                                Dim sYearMonth As String = CStr(oDataRow("yearMonth"))
                                Dim sDayHour As String = CStr(oDataRow("dayHour"))
                                ' dayHour is "DDHH". An hour of 24 or 99 becomes 00:00 of the
                                ' same day, so "1524" gives day 15 at 00:00.
                                Dim iHour As Integer = CInt(sDayHour.Substring(2, 2))
                                If iHour = 99 Or iHour = 24 Then iHour = 0
                                ' If the lengths don't match, dDateTime stays MaxValue and the
                                ' row is dropped below.
                                If sYearMonth.Length = 6 And sDayHour.Length = 4 Then dDateTime = New Date(CInt(sYearMonth.Substring(0, 4)), CInt(sYearMonth.Substring(4, 2)), CInt(sDayHour.Substring(0, 2)), iHour, 0, 0)

                                sQualityCode = CStr(oDataRow("dataQuality"))
                                dValue = CDbl(oDataRow("metElement"))

                            'Here we process the "ISD" or "ISH" hydrologic datasets
                            Case enumNCDCDataType.ISH, enumNCDCDataType.ISD

                                'Get date time
                                Dim sGMTDate As String = CStr(oDataRow("gmtDate"))
                                Dim sGMTTime As String = CStr(oDataRow("gmtTime"))
                                ' The time is kept as GMT with no local conversion. For
                                ' example, "20130825" and "1350" give 2013-08-25 13:50.
                                If sGMTDate.Length = 8 And sGMTTime.Length = 4 Then dDateTime = New Date(CInt(sGMTDate.Substring(0, 4)), CInt(sGMTDate.Substring(4, 2)), CInt(sGMTDate.Substring(6, 2)), CInt(sGMTTime.Substring(0, 2)), CInt(sGMTTime.Substring(2, 2)), 0)

                                'The "value" for the hydrologic data is taken from the first element field
                                If IsNumeric(oDataRow("elemfld1")) Then dValue = Val(oDataRow("elemfld1"))

                        End Select

                        ' Rows are added only with a parsed date and a value other than
                        ' -99999, 99999 or the Single.MinValue marker. Values are stored
                        ' unscaled.
                        If dDateTime <> Date.MaxValue AndAlso dValue <> -99999 AndAlso dValue <> 99999 AndAlso dValue <> Single.MinValue Then
                            'Add to the results collection
                            lstData.Add(New WRDB.Project.clsDataRecord(sSelectedStation, dDateTime, sParameterID, dValue, , , , , , , , , , sQualityCode))
                            DataCount += 1
                        End If

                        'If cancelled by user, don't retrieve any more results.
                        If Cancelled Then Return (False)

                    Next

                    'Dispose of the dataset
                    dt = Nothing

                Next
            Next

            Return (True)

        Catch ex As Exception
            LastException = ex
            Return (False)
        End Try


    End Function


End Class
