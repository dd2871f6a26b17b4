' Finds CUAHSI water data by asking the HIS Central catalog which services and series lie in an
' area, then fetches values for chosen series from each series' own WaterOneFlow service. Setting
' AreaOfInterest fills dictNetworks from the catalog. GetStations calls GetSeries to load
' dictSeries for the box, selected networks and date range, then derives stations and agencies
' from it. GetParameters reads the same cached dictSeries for the selected stations, and
' GetResults turns each series' XML reply into records in lstData. The calls therefore need this
' order: area first, then networks, then stations, then parameters.
Option Strict Off
Option Explicit On

Imports System.IO
Imports WRDB.Project
Imports System.Data.SqlClient
Imports System.Text.UnicodeEncoding
Imports System.Text
Imports System.DateTimeOffset
Imports System.Xml
Imports System.Data.Odbc
Imports System.Drawing
Imports System.Math
Imports WRDB.DBProviders
Public Class clsCuahsi
    Inherits clsWebProvider

    ''' <summary>
    ''' Two proxies, one for each WaterOneFlow schema version; GetResults points both at the same
    ''' series URL and tries the first before the second.
    ''' </summary>
    Private WithEvents Cuahsi_1_0 As New Cuahsi_1_0.WaterOneFlow
    Private WithEvents Cuahsi_1_1 As New Cuahsi_1_1.WaterOneFlow
    ''' <summary>
    ''' Catalog service used for the network lookup in the area setter and the series catalog in
    ''' GetSeries.
    ''' </summary>
    Private WithEvents HISCentralService As New HISCentral.hiscentral
    Public Overrides ReadOnly Property Description As String
        Get
            Return "CUAHSI (Consortium of Universities for the Advancement of Hydrologic Science, Inc.) provides web services to access many types of data including USEPA STORET water quality data, NWS NCDC weather data, USGS NWIS streamflow, water quality, and groundwater levels, and many other national, regional and local data repositories. For information see: http://his.cuahsi.org."
        End Get
    End Property
    Public Overrides ReadOnly Property URL As String
        Get
            Return "http://hiscentral.cuahsi.org"
        End Get
    End Property

    Public Overrides Property AreaOfInterest As System.Drawing.RectangleF
        Get
            Return MyBase.AreaOfInterest
        End Get
        Set(value As System.Drawing.RectangleF)
            ' The base value is stored first because the Min/Max calls below read AreaOfInterest
            ' back through the getter.
            MyBase.AreaOfInterest = value
            Cancelled = False

            ' An empty rectangle skips the lookup, so networks found for an earlier area stay in
            ' dictNetworks.
            If value.IsEmpty = False Then
                ' Min and Max put the bounds in west, south, east, north order whatever sign the
                ' width or height has; for Y 35 and Height -1, Top is 35 and Bottom 34, so 34 goes
                ' in as the southern bound.
                Dim Networks = HISCentralService.GetServicesInBox2(Min(AreaOfInterest.Left, AreaOfInterest.Right), Min(AreaOfInterest.Bottom, AreaOfInterest.Top), Max(AreaOfInterest.Left, AreaOfInterest.Right), Max(AreaOfInterest.Bottom, AreaOfInterest.Top))
                dictNetworks.Clear()
                For i = 0 To Networks.Length - 1
                    ' Keyed by network name, which GetStations matches against each series'
                    ' ServCode to find a readable title.
                    dictNetworks.Add(Networks(i).NetworkName, Networks(i))
                Next
            End If
        End Set
    End Property


    Public Overrides Function GetStations(Optional ByVal NameFilter As String = "") As Boolean
        ' Errors in GetSeries are rethrown and not caught here; a False from it leaves stations,
        ' agencies and parameters all empty.
        Cancelled = False
        dictStations.Clear()
        dictAgencies.Clear()
        dictParameters.Clear()

        If GetSeries() = False Then Return False

        For Each series In dictSeries.Values
            Dim LocCode = series.location
            ' Several series often share a location, and only the first one seen supplies the
            ' station's name and coordinates.
            If dictStations.ContainsKey(LocCode) = False Then
                Dim AgCode = series.ServCode
                ' The agency name falls back to the service code when the area lookup did not
                ' return that network.
                Dim AgName = series.ServCode

                Dim HUC = ""
                If dictNetworks.ContainsKey(AgCode) = True Then AgName = dictNetworks(AgCode).Title

                ' Case-insensitive substring match; the filter "creek" keeps "Big Creek Site". A
                ' location that fails the filter is not added, so a later series with the same
                ' location is tested again.
                If NameFilter = "" OrElse series.Sitename.ToUpper.Contains(NameFilter.ToUpper) Then
                    ' add station
                    dictStations.Add(LocCode,
                                     New clsStation(series.location, series.location, series.Sitename, "", AgCode, AgName, series.latitude, series.longitude, HUC, "", "", "", ""))

                    ' add agency
                    If dictAgencies.ContainsKey(AgCode) = False Then
                        dictAgencies.Add(AgCode, New clsAgency(AgCode, AgName, ""))
                    End If
                End If
            End If
        Next


        Return True
    End Function

    ''' <summary>
    ''' No service call is made here: it filters the dictSeries cached by GetStations, so
    ''' GetStations must have run for the current selection.
    ''' </summary>
    Public Overrides Function GetParameters(Optional ByVal NameFilter As String = "") As Boolean
        Cancelled = False
        dictParameters.Clear()

        For Each series In dictSeries.Values
            Dim LocCode = series.location
            Dim VarCode = series.VarCode

            If SelectedStations.Contains(LocCode) Then
                If NameFilter = "" OrElse series.VarName.ToUpper.Contains(NameFilter.ToUpper) Then
                    ' Keyed by VarCode alone, so when two selected stations measure the same
                    ' variable, only the first series seen supplies the location, value count and
                    ' date range.
                    If dictParameters.ContainsKey(VarCode) = False Then
                        dictParameters.Add(VarCode, New clsParameter(series.location, series.VarCode, VarCode, series.VarName, "", series.ValueCount, CDate(series.beginDate), CDate(series.endDate), "", "", ""))
                    End If

                End If
            End If
        Next

        Return True
    End Function

    Public Overrides Function GetResultCount(ByVal QuickCount As Boolean) As Boolean
        Cancelled = False
        ' With QuickCount, each selected series' catalog ValueCount is added to whatever DataCount
        ' the base call left; otherwise only the base call sets the count.
        MyBase.GetResultCount(QuickCount)

        If QuickCount = True Then
            For Each ser In SelectedSeries
                DataCount += ser.ValueCount
            Next

        End If
        Return True
    End Function


    Public Overrides Function GetResults() As Boolean
        ' Any exception, including both schema versions failing, is kept in LastException and the
        ' result is False; records already added stay in lstData.
        Try
            Cancelled = False
            Dim ResultCount As Integer = 0
            lstData.Clear()

            Dim i = 0
            For Each ser In SelectedSeries
                ' SetProgress gets i from 0 up to Count - 1, and a False from it stops the run.
                ' The label shows the concept keyword when there is one and the variable name
                ' otherwise.
                If SetProgress(i, SelectedSeries.Count - 1, $"Getting results for {Left(ser.Sitename, 25)} ({IIf(ser.conceptKeyword = "", ser.VarName.Trim, ser.conceptKeyword.Trim)}); {ResultCount} values so far...") = False Then Return False
                i += 1

                Cuahsi_1_0.Url = ser.ServURL
                Cuahsi_1_1.Url = ser.ServURL

                Dim vals As New DataSet
                Dim xmldoc = ""

                ' See whether this series requires 1_0 or 1_1
                Try
                    ' Only the date part of StartDate and EndDate is sent, with the time fixed at
                    ' 00:00:00.
                    xmldoc = Cuahsi_1_0.GetValues(ser.location, ser.VarCode, StartDate.ToString("yyyy-MM-ddT00:00:00"), EndDate.ToString("yyyy-MM-ddT00:00:00"), "")
                Catch ex As Exception
                    ' Any failure of the 1.0 call, not only a version mismatch, leads to the 1.1
                    ' call.
                    xmldoc = Cuahsi_1_1.GetValues(ser.location, ser.VarCode, StartDate.ToString("yyyy-MM-ddT00:00:00"), EndDate.ToString("yyyy-MM-ddT00:00:00"), "")
                End Try


                ' ReadXml infers tables and columns from the element names, so the sitecode,
                ' variable, units and value tables used below exist only if the reply contains
                ' those elements.
                vals.ReadXml(New StringReader(xmldoc))

                ' A reply without site or variable code ends the whole run with False, so later
                ' series are not fetched.
                If ColumnExists(vals, "sitecode", "sitecode_Text") = False OrElse ColumnExists(vals, "variablecode", "variablecode_Text") = False Then Return False


                Dim SiteCode = ""
                With vals.Tables("sitecode").Rows(0)
                    ' Gives "network:code"; network ABC and code 123 give "ABC:123".
                    SiteCode = .Item("Network") & ":" & .Item("sitecode_Text")

                End With

                Dim SiteName As String = vals.Tables("sourceInfo").Rows(0)("siteName")

                Dim VarCode = ""
                With vals.Tables("variablecode").Rows(0)
                    VarCode = .Item("vocabulary") & ":" & .Item("variablecode_Text")
                End With


                With vals.Tables("variable").Rows(0)
                    Dim dataType = ""
                    If ColumnExists(vals, "variable", "dataType") Then dataType = TestNull(.Item("dataType"), "")

                    ' Appending the data type keeps the same variable with different data types
                    ' apart; "V:1" with dataType Average becomes "V:1/DataType=Average".
                    If String.IsNullOrEmpty(dataType) = False Then
                        VarCode &= "/DataType=" & .Item("dataType")
                    End If
                    Dim VarName As String = vals.Tables("variable").Rows(0)("variableName")
                End With


                Dim Units = ""
                If ColumnExists(vals, "units", "unitsAbbreviation") Then Units = vals.Tables("units").Rows(0)("unitsAbbreviation")


                ' Finally, add in data
                Dim metadata = ""
                ' If a code is empty or the value columns are missing, the series adds nothing and
                ' the loop moves on without an error.
                If SiteCode <> "" AndAlso
                    VarCode <> "" AndAlso
                    ColumnExists(vals, "value", "DateTime") AndAlso
                    ColumnExists(vals, "value", "Value_Text") Then
                    With vals.Tables("value")
                        For j = 0 To .Rows.Count - 1

                            Dim DateTime As Date = .Rows(j)("DateTime")
                            Dim Value As String = .Rows(j)("Value_Text")
                            Dim Qualifier = ""

                            If ColumnExists(vals, "value", "censorCode") Then Qualifier = TestNull(.Rows(j)("censorCode"), "")

                            If Qualifier <> "" Then
                                ' Replacements run in order on the censor code: "lt" becomes "<",
                                ' "gt" becomes ">", "nd" becomes "<", "nc" becomes empty and "pnq"
                                ' becomes "P".
                                Qualifier = Qualifier.Replace("lt", "<").Replace("gt", ">").Replace("nc", "").Replace("nd", "<").Replace("pnq", "P")
                            End If

                            lstData.Add(New clsDataRecord(SiteCode, DateTime, VarCode, Value, Nothing, Qualifier, Nothing, metadata, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                            ResultCount += 1
                        Next
                        ' Units are set only when this XML-built VarCode matches a key stored by
                        ' GetParameters from the catalog.
                        If dictParameters.ContainsKey(VarCode) = True Then dictParameters(VarCode).Units = Units
                    End With
                End If
            Next

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Fills dictSeries from the catalog for the area, selected networks and date range. It returns
    ''' False when no network is selected or the catalog returns nothing, and rethrows any error to
    ''' its caller.
    ''' </summary>
    Private Function GetSeries() As Boolean
        Try


            dictSeries.Clear()
            If SelectedNetworks.Count = 0 Then Return False


            ' find parameters
            Dim serBox As New HISCentral.Box
            With serBox
                .xmin = Min(AreaOfInterest.Left, AreaOfInterest.Right)
                .xmax = Max(AreaOfInterest.Left, AreaOfInterest.Right)
                .ymin = Min(AreaOfInterest.Top, AreaOfInterest.Bottom)
                .ymax = Max(AreaOfInterest.Top, AreaOfInterest.Bottom)
            End With

            ' have to convert the list of networks to an array of integers instead of an array of strings; if you pass a string to the web service function, it seems to get converted to a serialized xml string and generates an error.
            Dim ServCodesAsIntegers As New List(Of Integer)
            For Each ServCodeAsString In SelectedNetworks
                ' Val turns "12" into 12 and a non-numeric code such as "abc" into 0.
                ServCodesAsIntegers.Add(Val(ServCodeAsString))
            Next

            ' The "d" format gives the short date pattern of the current culture.
            Dim serarr As HISCentral.SeriesRecord() = HISCentralService.GetSeriesCatalogForBox(serBox, "", ServCodesAsIntegers.ToArray, StartDate.ToString("d"), EndDate.ToString("d"))

            If serarr.Length = 0 Then Return False

            Dim alServCodes As New List(Of String)
            For i = 0 To serarr.Length - 1
                With serarr(i)
                    ' Series identical in all seven parts are stored once, keeping the first; a
                    ' different sample medium or time unit makes a separate entry.
                    Dim key = .ServCode & "/" & .VarName & "/" & .location & "/" & .samplemedium & "/" & .datatype & "/" & .valuetype & "/" & .timeunits
                    If dictSeries.ContainsKey(key) = False Then
                        dictSeries.Add(key, serarr(i))
                    End If
                    If alServCodes.Contains(.ServCode) = False Then alServCodes.Add(.ServCode)
                End With
            Next

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
