' Queries the USGS NWIS web service for stations, parameters and daily or instantaneous values
' inside the project's area of interest, and fills the provider dictionaries and data list
' inherited from clsWebProvider. Every query URL starts from BaseURL, and the SiteCode property is
' placed in the site queries, so clsNwisIV changes those queries just by overriding SiteCode.
' Station and parameter keys are built as a prefix, a colon and the NWIS code, and GetResults
' strips the "NWIS:" prefix from the selected keys to rebuild request codes. The usual order is
' GetStations and GetParameters first, then GetResults on the selected keys. Failures return
' False, and exceptions are stored in LastException.
Imports WRDB.Project
Imports System.Drawing
Imports System.Web.Services.Protocols

Public Class clsNwisDv
    Inherits clsWebProvider

    Private WithEvents NwisDVRes As New NwisDv.GetWSService
    ''' <summary>
    ''' Root address for every site, dv and iv query in both classes, read from application
    ''' settings.
    ''' </summary>
    Protected BaseURL As String = My.Settings.WRDBDataWeb_gov_usgs_waterservices

    Public Overrides ReadOnly Property Description As String
        Get
            Return "The USGS NWIS (U.S. Geological Survey National Water Information System) provides native access to USGS daily value data. For more information about NWIS, see the NWIS home page at http://waterdata.usgs.gov/nwis."
        End Get
    End Property
    Public Overrides ReadOnly Property URL As String
        Get
            Return "http://waterdata.usgs.gov/nwis"
        End Get
    End Property

    ''' <summary>
    ''' Placed in the site queries: as SiteCode in GetStationsWaterML, and as both outputDataTypeCd
    ''' and hasDataTypeCd in GetStations and GetParameters. The value here is "all" and clsNwisIV
    ''' overrides it with "iv".
    ''' </summary>
    Protected Overridable Property SiteCode As String = "all"

    ''' <summary>
    ''' Loads stations from the WaterML form of the site query and replaces dictStations and
    ''' dictAgencies only after a successful download. Unlike GetStations, it has no Try block, so
    ''' exceptions reach the caller.
    ''' </summary>
    Public Function GetStationsWaterML(Optional ByVal NameFilter As String = "") As Boolean
        Cancelled = False
        Dim ds As System.Data.DataSet = Nothing

        ' Min and Max put the edges in the same order whichever way round the rectangle's sides
        ' lie: the smaller x, the larger y, the larger x, then the smaller y. For Left -85, Right
        ' -84, Top 33, Bottom 34 this gives bbox=-85,34,-84,33.
        Dim bounds As RectangleF = AreaOfInterest
        Dim sURL As String = _
            String.Format(BaseURL & "/nwis/site?" _
                            & "bbox={0},{1},{2},{3}" _
                            & "&SiteType=sw,gw,sp,at,ot" _
                            & "&SiteCode={4}" _
                            & "&Format=WaterML", _
                    Math.Min(bounds.Left, bounds.Right),
                    Math.Max(bounds.Bottom, bounds.Top),
                    Math.Max(bounds.Left, bounds.Right),
                    Math.Min(bounds.Bottom, bounds.Top),
                    Me.SiteCode)

        If Not DownloadNwisData(sURL, ds) OrElse ds Is Nothing Then
            Return False
        End If

        dictStations.Clear()

        Dim sStationNumber As String = ""
        Dim sStationName As String = ""
        ' Single.MinValue serves as the "no coordinate yet" value, widened into a Double.
        Dim dblLat As Double = Single.MinValue
        Dim dblLon As Double = Single.MinValue
        Dim sDetail As String = ""

            ' The DataSet holds the nested WaterML elements as related tables: site, then
            ' siteInfo, then siteCode and geolocation. GetChildRows walks those relations by name.
            For Each R As System.Data.DataRow In ds.Tables("site").Rows
                For Each R1 As System.Data.DataRow In R.GetChildRows("site_siteInfo")
                    sStationName = GetValue(R1, "siteName", "")
                    For Each R2 As System.Data.DataRow In R1.GetChildRows("siteInfo_siteCode")
                        sDetail = GetValue(R2, "network", "")
                        sStationNumber = GetValue(R2, "sitecode_text", "")
                    Next
                    For Each R2 As System.Data.DataRow In R1.GetChildRows("siteInfo_geolocation")
                        For Each R3 As System.Data.DataRow In R2.GetChildRows("geolocation_geoglocation")
                            ' The "0" default is converted implicitly to Double when the field is
                            ' missing.
                            dblLat = GetValue(R3, "latitude", "0")
                            dblLon = GetValue(R3, "longitude", "0")
                        Next
                    Next
                Next

                ' Joins network and code into the key. Network NWIS and code 01234567 give
                ' "NWIS:01234567".
                sStationNumber = sDetail & ":" & sStationNumber

                ' When a key repeats, the first station is kept and later ones are ignored.
                If Not dictStations.ContainsKey(sStationNumber) Then
                    dictStations.Add(sStationNumber,
                                     New clsStation(sStationNumber,
                                                    sStationNumber,
                                                    sStationName,
                                                    "",
                                                    "USGS", "USGS", dblLat, dblLon, "", "", "", "", ""))
                End If
            Next

        ' Every station from this query is credited to one fixed USGS agency, so the agency list
        ' is reset to that single entry.
        dictAgencies.Clear()
        dictAgencies.Add("USGS", New clsAgency("USGS", "U.S. Geological Survey", ""))

        Return True
    End Function

    ''' <summary>
    ''' Get the stations for this provider and update dictStations.
    ''' </summary>
    ''' <returns>True if successful; False if error</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetStations(Optional ByVal NameFilter As String = "") As Boolean
        ' Uses the tab-delimited rdb output, which DownloadNwisData returns as one DataTable with
        ' one row per site.
        Try
            Cancelled = False
            Dim dt As System.Data.DataTable = Nothing

            Dim bounds As RectangleF = AreaOfInterest
            Dim sURL As String = _
                String.Format(BaseURL & "/nwis/site?" _
                                & "bbox={0},{1},{2},{3}" _
                                & "&outputDataTypeCd={4}" _
                                & "&hasDataTypeCd={4}" _
                                & "&format=rdb", _
                        Math.Min(bounds.Left, bounds.Right),
                        Math.Max(bounds.Bottom, bounds.Top),
                        Math.Max(bounds.Left, bounds.Right),
                        Math.Min(bounds.Bottom, bounds.Top),
                        Me.SiteCode)

            If Not DownloadNwisData(sURL, dt) OrElse dt Is Nothing Then
                Return False
            End If

            ' The dictionaries are cleared only after a successful download, so a failed query
            ' leaves the previous stations and agencies in place.
            dictStations.Clear()
            dictAgencies.Clear()

            Dim sStationNumber As String = ""
            Dim sStationName As String = ""
            Dim sSITE_TP_CD As String = ""
            Dim dblLat As Double = Single.MinValue
            Dim dblLon As Double = Single.MinValue
            Dim sAltitude As String = ""
            Dim sAgency As String = ""

            For Each R As System.Data.DataRow In dt.Rows
                sAgency = GetValue(R, "agency_cd", "")
                sStationNumber = GetValue(R, "site_no", "")
                sStationName = GetValue(R, "station_nm", "")
                sSITE_TP_CD = GetValue(R, "site_tp_cd", "")
                dblLat = GetValue(R, "dec_lat_va", "0")
                dblLon = GetValue(R, "dec_long_va", "0")
                sAltitude = GetValue(R, "alt_va", "")
                ' The "NWIS:" prefix matches the keys that GetResults strips when it builds the
                ' sites list.
                sStationNumber = "NWIS:" & sStationNumber
                If Not dictStations.ContainsKey(sStationNumber) Then
                    dictStations.Add(sStationNumber,
                                     New clsStation(sStationNumber,
                                                    sStationNumber,
                                                    sStationName,
                                                    sSITE_TP_CD,
                                                    sAgency, sAgency, dblLat, dblLon, "", "", sAltitude, "", ""))
                End If

                ' Agencies come from the agency_cd column, so each distinct code becomes one
                ' clsAgency, with the code also used as its name.
                If Not dictAgencies.ContainsKey(sAgency) Then
                    dictAgencies.Add(sAgency,
                                     New clsAgency(sAgency,
                                                    sAgency, ""))
                End If
            Next

            Return True

        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    Public Overrides Function GetParameters(Optional ByVal NameFilter As String = "") As Boolean
        Try
            Cancelled = False

            ' A Static local in an instance method lasts for the life of this provider object, so
            ' the parameter code list is downloaded once. After a failed download it stays empty,
            ' so the next call tries again.
            Static sAllParms As String = ""
            If String.IsNullOrEmpty(sAllParms) Then
                If Not DownloadNwisData(My.Settings.WRDBDataWeb_gov_usgs_waterdata_nwis & "/nwis/pmcodes/pmcodes?radio_pm_search=param_group&pm_group=Physical&format=rdb&show=parameter_nm&show=parameter_units", sAllParms) Then
                    Return False
                End If
            End If

            '' get ALL the physical parameters first (stash them in a dictionary), then wind up only putting those 
            '' into the real dictParameters if they are actually at any/all of the desired stations
            Dim physicalParms As New SortedDictionary(Of String, clsParameter)
            ' The rdb text is split on line feeds. Lines beginning with "#" are comments, and
            ' header lines fail the five-character numeric test below.
            Dim aryRows() As String = sAllParms.Split(Chr(10))
            Dim sRow As String
            Dim sName As String
            For Each sRow In aryRows
                '' every line with real data starts with fiveDigitsSomethingElseThanATab -- any other lines are headers
                If Not String.IsNullOrEmpty(sRow) AndAlso Not sRow.StartsWith("#") AndAlso IsNumeric(sRow.Substring(0, 5)) Then
                    ' Data columns are tab-separated in this order: code, name, units. The
                    ' parameter key is "NWIS:" plus the code.
                    Dim cols() As String = sRow.Split(Chr(9))
                    sName = cols(1)
                    ' The filter is a trimmed, case-insensitive substring match on the parameter
                    ' name, and an empty filter keeps every row.
                    If NameFilter = "" OrElse sName.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                        physicalParms.Add("NWIS:" & cols(0), New clsParameter("", "NWIS:" & cols(0), cols(0), cols(1), cols(2), 0, Now, Now, "", "", ""))
                    End If
                End If
            Next

            '' now go find out what we've got
            '' THEN clear the dictionary and add back only those things that are in it

            Dim dt As System.Data.DataTable = Nothing  '' this gets the datacodes

            Dim bounds As RectangleF = AreaOfInterest
            Dim sURL As String = _
                String.Format(BaseURL & "/nwis/site?" _
                                & "bbox={0},{1},{2},{3}" _
                                & "&outputDataTypeCd={4}" _
                                & "&hasDataTypeCd={4}" _
                                & "&format=rdb", _
                        Math.Min(bounds.Left, bounds.Right),
                        Math.Max(bounds.Bottom, bounds.Top),
                        Math.Max(bounds.Left, bounds.Right),
                        Math.Min(bounds.Bottom, bounds.Top),
                        Me.SiteCode)

            ' This is the same site query GetStations uses. Each returned row carries a parm_cd,
            ' which is used to keep only parameters actually measured in the area.
            If Not DownloadNwisData(sURL, dt) OrElse dt Is Nothing Then
                Return False
            End If

            ' Cleared only after both downloads succeed, so an earlier failure keeps the previous
            ' parameter list.
            dictParameters.Clear()

            Dim sKey As String = ""

            For Each R As System.Data.DataRow In dt.Rows
                sKey = "NWIS:" & GetValue(R, "parm_cd", "")
                ' A parameter is kept only if it is in the filtered physical list and not already
                ' added. Codes the area reports but the physical list lacks are dropped.
                If Not dictParameters.ContainsKey(sKey) AndAlso physicalParms.ContainsKey(sKey) Then
                    dictParameters.Add(sKey, physicalParms.Item(sKey))
                End If
            Next

            dictAgencies.Clear()
            dictAgencies.Add("USGS", New clsAgency("USGS", "U.S. Geological Survey", ""))

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get the data values for the selected stations and parameters, and add to the Results list.
    ''' </summary>
    ''' <returns>True if successful; False if error</returns>
    Public Overrides Function GetResults() As Boolean
        Try
            LastException = Nothing
            Cancelled = False
            LastException = Nothing
            DataCount = 0

            lstData.Clear()

            Dim ds As System.Data.DataSet = Nothing

            Dim done As Integer = 0
            ' The progress total counts station and parameter pairs, but this override sends one
            ' request, so done never moves past zero.
            Dim total As Integer = SelectedStations.Count * SelectedParameters.Count
            ' Sent as statCd. Each value's statistic option code is later stored on its record.
            Dim sResultList As String = "00003,00006"

            Dim sSiteCodes As String = ""
            For Each sStation As String In SelectedStations
                ' Builds a comma list of bare site numbers. "NWIS:01234567" and "NWIS:07654321"
                ' become "01234567,07654321".
                sSiteCodes &= IIf(sSiteCodes = "", "", ",") & sStation.Replace("NWIS:", "")
            Next
            Dim sParameterCodes As String = ""
            For Each sParm As String In SelectedParameters
                sParameterCodes &= IIf(sParameterCodes = "", "", ",") & sParm.Replace("NWIS:", "")
            Next

            ' SetProgress returns False to stop; the method then returns False before any
            ' download.
            If Not SetProgress(done, total, "Getting results...") Then Return False
            ' One request covers all selected sites, parameters and the date range, with dates
            ' formatted as yyyy-MM-dd.
            Dim sURL As String = _
                String.Format(BaseURL & "/nwis/dv?" _
                            & "format=waterml,1.1" _
                            & "&sites={0}" _
                            & "&StartDT={1}&endDT={2}&" _
                            & "parameterCd={3}" _
                            & "&statCd={4}", sSiteCodes, StartDate.ToString("yyyy-MM-dd"), EndDate.ToString("yyyy-MM-dd"), sParameterCodes, sResultList)
            If Not DownloadNwisData(sURL, ds) Then
                Return False
            End If
            If ds Is Nothing OrElse ds.Tables.Count = 0 Then
                Return False
            End If

            ' Both code columns must exist, or the relation walk below could not build site and
            ' variable keys, so the result is treated as a failure.
            If Not ColumnExists(ds, "sitecode", "sitecode_Text") OrElse Not ColumnExists(ds, "variablecode", "variablecode_Text") Then
                Return False
            End If

            Dim sSiteCode As String = ""
            Dim sMethodID As String = ""
            Dim sOrg As String = ""
            Dim sVarCode As String = ""
            Dim sUnits As String = ""
            Dim sQualLevel As String = ""
            Dim sQualCode As String = ""
            Dim sSampFrac As String = ""
            Dim sStatCode As String = ""
            Dim dtDate As Date = Now
            Dim dblValue As Double = Single.MinValue

            ' Each timeseries row carries one site, one variable and its values. The site,
            ' variable, unit and statistic values are read first, then applied to every value row
            ' of that series.
            For Each R As System.Data.DataRow In ds.Tables("timeseries").Rows
                For Each R1 As System.Data.DataRow In R.GetChildRows("timeseries_sourceInfo")
                    '' siteCode(site)
                    '' siteName
                    Dim sStationName As String = GetValue(R1, "sitename", "")
                    For Each R2 As System.Data.DataRow In R1.GetChildRows("sourceinfo_sitecode")
                        '' sitecode_network(site)
                        sMethodID = GetValue(R2, "agencycode", "")
                        sOrg = GetValue(R2, "network", "")
                        ' The network just read is replaced, so every site key here starts with
                        ' "NWIS:", matching the station keys from GetStations.
                        sOrg = "NWIS"
                        '' sitecode_site
                        sSiteCode = sOrg & ":" & GetValue(R2, "sitecode_text", "")
                    Next
                Next
                For Each R1 As System.Data.DataRow In R.GetChildRows("timeseries_variable")
                    For Each R2 As System.Data.DataRow In R1.GetChildRows("variable_variablecode")
                        ' sOrg is "NWIS" here, so the variable key has the same form as the
                        ' dictParameters keys built by GetParameters.
                        sVarCode = sOrg & ":" & GetValue(R2, "variablecode_text", "")
                    Next
                    For Each R2 As System.Data.DataRow In R1.GetChildRows("variable_units")
                        '' unitsAbbreviation
                        sUnits = GetValue(R2, "unitsAbbreviation", "")
                    Next
                    For Each R2 As System.Data.DataRow In R1.GetChildRows("variable_options")
                        For Each R3 As System.Data.DataRow In R2.GetChildRows("options_option")
                            sStatCode = GetValue(R3, "optionCode", "")
                            ' Val removes leading zeros and the result is stored back as text, so
                            ' an option code of "00003" is saved as "3".
                            sStatCode = Val(sStatCode)
                        Next
                    Next
                Next
                For Each R1 As System.Data.DataRow In R.GetChildRows("timeseries_values")
                    For Each R2 As System.Data.DataRow In R1.GetChildRows("values_value")
                        ' Only the first character of the qualifiers string is stored as the
                        ' qualifier code.
                        sQualCode = Left(GetValue(R2, "qualifiers", ""), 1)
                        ' A missing datetime falls back to Date.MinValue, which equals Nothing for
                        ' a Date, so the check below skips that value.
                        dtDate = GetValue(R2, "datetime", Date.MinValue)
                        Dim sValue As String = GetValue(R2, "value_text", "")
                        sSampFrac = ""

                        ' A non-numeric value such as "<0.5" is treated as censored. With
                        ' censorCode "lt", sSampFrac becomes "<", the first character is removed
                        ' and Val gives 0.5.
                        If sValue.Length > 0 AndAlso Not IsNumeric(sValue) Then
                            sSampFrac = GetValue(R2, "censorCode", "")
                            ' The Replace calls run in order: lt becomes "<", gt becomes ">", nc
                            ' is removed, nd becomes "<", and pnq becomes "P".
                            sSampFrac = sSampFrac.Replace("lt", "<").Replace("gt", ">").Replace("nc", "").Replace("nd", "<").Replace("pnq", "P")
                            sValue = Val(sValue.Remove(0, 1))
                        End If

                        If IsNumeric(sValue) Then
                            dblValue = Val(sValue)
                        Else
                            ' The sentinel marks "no numeric value". For example, an empty
                            ' value_text ends up with this sentinel.
                            dblValue = Single.MinValue
                        End If

                        If Not sSiteCode = "" AndAlso Not dtDate = Nothing AndAlso Not sVarCode = "" Then
                            ' A value is kept if it is numeric or carries a censor mark. A blank
                            ' value with no censor code is dropped.
                            If dblValue <> Single.MinValue OrElse sSampFrac <> "" Then
                                lstData.Add(New clsDataRecord(sSiteCode, dtDate, sVarCode, dblValue, sQualLevel, sSampFrac, Nothing, Nothing, sMethodID, Nothing, Nothing, Nothing, sStatCode, sQualCode, Nothing, Nothing))
                                DataCount += 1

                                ' Units come from the timeseries, so they overwrite the units of
                                ' the matching parameter that GetParameters loaded.
                                If dictParameters.ContainsKey(sVarCode) Then
                                    dictParameters(sVarCode).Units = sUnits
                                End If
                            End If
                        End If
                    Next
                Next
            Next

            Return True

        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

End Class

''' <summary>
''' Instantaneous-value version of the provider. It reuses the inherited station and parameter
''' queries with SiteCode "iv", and replaces GetResults with one request per station and parameter.
''' </summary>
Public Class clsNwisIV
    Inherits clsNwisDv


    Protected Overrides Property SiteCode As String = "iv"


    Public Overrides ReadOnly Property Description As String
        Get
            Return "The USGS NWIS (U.S. Geological Survey National Water Information System) provides native access to USGS real-time instantaneous value data within the last 120 days. For more information about NWIS, see the NWIS home page at http://waterdata.usgs.gov/nwis."
        End Get
    End Property
    Public Overrides ReadOnly Property URL As String
        Get
            Return "http://waterdata.usgs.gov/nwis"
        End Get
    End Property
    Public Overrides Function GetResults() As Boolean
        Try
            Cancelled = False
            LastException = Nothing
            DataCount = 0

            lstData.Clear()

            Dim ds As System.Data.DataSet = Nothing

            Dim done As Integer = 0
            ' When every known parameter is selected, each station needs only one request, so the
            ' progress total counts one step per station.
            Dim total As Integer = SelectedStations.Count * IIf(SelectedParameters.Count = dictParameters.Count, 1, SelectedParameters.Count)
            Dim dtNow As DateTime = Now
            Dim dtSpan As TimeSpan = dtNow.Subtract(Me.StartDate)

            '' make sure start date isn't more than 120 days old
            If dtSpan.Days > 120 Then
                LastException = New Exception("You can only retrieve data up to 120 days old.")
                Return False
            End If

            For Each sStationID As String In SelectedStations
                Dim lstParms As List(Of String) = SelectedParameters

                '' if they didn't specify specific parameters, turn "all parameters" into the ONE all-params request (for NWIS)
                If lstParms.Count = dictParameters.Count Then
                    lstParms.Clear()
                    lstParms.Add("")
                End If

                For Each sParm As String In lstParms
                    Dim sDescription As String = "All parameters"
                    ' The progress label shows the raw key when no parameters are loaded, the
                    ' parameter name when the key is known, and "All parameters" otherwise.
                    If dictParameters.Count = 0 Then
                        sDescription = sParm
                    ElseIf dictParameters.ContainsKey(sParm) Then
                        sDescription = dictParameters(sParm).ParmName
                    End If
                    Dim sNumResults As String = ""
                    ' The running count is added to the label only when more than one station or
                    ' parameter entry is requested.
                    If SelectedStations.Count > 1 Or lstParms.Count > 1 Then
                        sNumResults = String.Format("; {0} values so far", DataCount)
                    End If
                    If Not SetProgress(done, total, String.Format("Getting results for {0} ({1}){2}...", sStationID, sDescription, sNumResults)) Then Return False

                    Dim sURL As String = _
                        String.Format(BaseURL & "/nwis/iv?" _
                                        & "sites={0}" _
                                        & "&startDT={1}&endDT={2}" _
                                        & "{3}", sStationID.Replace("NWIS:", ""), StartDate.ToString("yyyy-MM-dd"), EndDate.ToString("yyyy-MM-dd"), IIf(sParm = "", "", "&parameterCd=" & sParm.Replace("NWIS:", "")))
                    If Not DownloadNwisData(sURL, ds) Then
                        Return False
                    End If
                    ' done counts completed requests and is passed to SetProgress at the start of
                    ' the next request.
                    done += 1
                    ' An empty download produces no tables and is skipped without error, so the
                    ' loop moves on to the next request.
                    If ds.Tables.Count = 0 Then
                        '' downloaded a file but it didn't contain ANY data, so no table could be built. 
                        '' It isn't worth an error message.
                    Else

                        If Not ColumnExists(ds, "sitecode", "sitecode_Text") OrElse Not ColumnExists(ds, "variablecode", "variablecode_Text") Then
                            Return False
                        End If

                        Dim sSiteCode As String = ""
                        Dim sOrg As String = ""
                        Dim sVarCode As String = ""
                        Dim sLocDesc As String = ""
                        Dim sQualLevel As String = ""
                        Dim dtDate As Date = Now
                        Dim dblValue As Double = Single.MinValue
                        Dim sSampFrac As String = ""
                        Dim sQualCode As String = ""

                        For Each R As System.Data.DataRow In ds.Tables("timeseries").Rows
                            For Each R1 As System.Data.DataRow In R.GetChildRows("timeseries_sourceInfo")
                                '' siteCode(site)
                                '' siteName
                                Dim sStationName As String = GetValue(R1, "sitename", "")
                                For Each R2 As System.Data.DataRow In R1.GetChildRows("sourceinfo_sitecode")
                                    '' sitecode_network(site)
                                    Dim sMethodID As String = GetValue(R2, "agencycode", "")
                                    ' Unlike the daily-value version, the network read from the
                                    ' response is kept as the key prefix for the site and variable
                                    ' codes.
                                    sOrg = GetValue(R2, "network", "")
                                    '' sitecode_site
                                    sSiteCode = sOrg & ":" & GetValue(R2, "sitecode_text", "")
                                Next
                            Next
                            For Each R1 As System.Data.DataRow In R.GetChildRows("timeseries_variable")
                                For Each R2 As System.Data.DataRow In R1.GetChildRows("variable_variablecode")
                                    sVarCode = sOrg & ":" & GetValue(R2, "variablecode_text", "")
                                Next
                            Next
                            For Each R1 As System.Data.DataRow In R.GetChildRows("timeseries_values")
                                For Each R2 As System.Data.DataRow In R1.GetChildRows("values_value")
                                    ' The whole qualifiers string is stored, not just its first
                                    ' character.
                                    sQualCode = GetValue(R2, "qualifiers", "")
                                    dtDate = GetValue(R2, "datetime", Date.MinValue)
                                    Dim sValue As String = GetValue(R2, "value_text", "")
                                    sSampFrac = ""

                                    ' Censored values are handled as in clsNwisDv.GetResults: the
                                    ' censor code is mapped to a symbol, the first character is
                                    ' removed and the rest is parsed with Val.
                                    If sValue.Length > 0 AndAlso Not IsNumeric(sValue) Then
                                        sSampFrac = GetValue(R2, "censorCode", "")
                                        sSampFrac = sSampFrac.Replace("lt", "<").Replace("gt", ">").Replace("nc", "").Replace("nd", "<").Replace("pnq", "P")
                                        sValue = Val(sValue.Remove(0, 1))
                                    End If

                                    If IsNumeric(sValue) Then
                                        dblValue = Val(sValue)
                                    Else
                                        dblValue = Single.MinValue
                                    End If

                                    ' The same rule applies: a value needs a site, a real date and
                                    ' a variable, and must be numeric or censored to be added.
                                    ' Units are not copied into dictParameters here.
                                    If Not sSiteCode = "" AndAlso Not dtDate = Nothing AndAlso Not sVarCode = "" Then
                                        If dblValue <> Single.MinValue OrElse sSampFrac <> "" Then
                                            lstData.Add(New clsDataRecord(sSiteCode, dtDate, sVarCode, dblValue, sLocDesc, sSampFrac, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, sQualCode, Nothing, Nothing))
                                            DataCount += 1
                                        End If
                                    End If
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
End Class
