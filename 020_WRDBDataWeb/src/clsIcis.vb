' Reads stations, parameters and results from a discharge monitoring database on a MySQL server
' through the WRDB database provider layer. GetStations creates the shared IcisProject connection,
' so it must run before GetParameters and GetResults, which reuse IcisProject.DB. Stations come
' from a latitude/longitude box query. Parameters come from an aggregate over the Master table for
' the selected stations, and results are the Master rows that match the selected stations,
' parameter codes and date range. GetResultCount only adds up the counts that GetParameters
' already loaded.
Option Explicit On
Option Strict Off

Imports WRDB.Project
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Text.UnicodeEncoding
Imports System.Data.Odbc
Imports WRDB.DBProviders

Public Class clsIcis
    Inherits clsWebProvider

    ''' <summary>
    ''' Set only in GetStations and reused by the other query methods.
    ''' </summary>
    Private WithEvents IcisProject As WRDB.Project.clsProject

    Public Overrides ReadOnly Property Description As String
        Get
            Return "Georgia EPD ICIS/NPDES (Environmental Protection Division Integrated Compliance Information System/National Pollutant Discharge Elimination System) database is currently under development and is only available to Georgia EPD personnel (other users will get an error message). It contains historic data from DMRs (Discharge Monitoring Reports) that have been entered into the EPA ICIS/NPDES database. See also http://dmr.example"
        End Get
    End Property

    Public Overrides ReadOnly Property URL As String
        Get
            Return "http://dmr.example"
        End Get
    End Property

    Public Overrides Function GetStations(Optional ByVal NameFilter As String = "") As Boolean
        ' Any error, including a failed connection test, ends in the Catch: it is stored in
        ' LastException and the result is False. The reader is closed in Finally.
        Cancelled = False

        Dim rs As DbDataReader = Nothing
        Try
            IcisProject = New clsProject("ICIS", True)
            With IcisProject
                ' The server host depends on whether a debugger is attached.
                .DB = clsDB.GetDataProvider(clsDB.enumDBType.MySQL, IIf(Debugger.IsAttached = True, "192.168.0.254x", "dbserver.example"), "icis", "icis", "YOUR_DB_PASSWORD", 30)

                If .DB.TestConnection = False Then Throw New DataException("Unable to connect to database server; you may not have permission to view these data: " & .DB.DataSource)

                dictStations.Clear()
                dictAgencies.Clear()

                SetProgress(0, -1, "Querying database...")

                Dim sqlstring = ""
                With AreaOfInterest
                    ' BETWEEN matches only when the first bound is the smaller, so the area needs
                    ' positive height and width; Y 33 with Height 2 gives latitudes 33 to 35.
                    sqlstring = String.Format("SELECT Station_ID,Station_Name,Station_Type,Latitude,Longitude,FIPS_Code,HUC FROM Stations WHERE Latitude BETWEEN {0} AND {1} AND Longitude BETWEEN {2} AND {3}", .Top, .Bottom, .Left, .Right)
                End With
                rs = .DB.ExecuteReader(sqlstring, CommandBehavior.Default)

                Do While (Not (rs) Is Nothing) And rs.Read
                    Dim LocCode As String = TestNull(rs.GetValue(0), "")
                    Dim StName As String = TestNull(rs.GetValue(1), "")
                    Dim StType As String = TestNull(rs.GetValue(2), "")
                    Dim Lat As Single = TestNull(rs.GetValue(3), 0)
                    ' The longitude is always made negative, so stored values 84.3 and -84.3 both
                    ' become -84.3.
                    Dim [Long] As Single = -Math.Abs(TestNull(rs.GetValue(4), 0))
                    Dim FIPS As String = TestNull(rs.GetValue(5), "")
                    Dim HUC As String = TestNull(rs.GetValue(6), "")

                    ' A row is dropped if it has no code, either coordinate is within 0.5 of zero,
                    ' or a coordinate is beyond ±90 or ±180; a missing latitude, read as 0, drops
                    ' the station.
                    If LocCode <> "" And Math.Abs(Lat) > 0.5 And Math.Abs([Long]) > 0.5 And Math.Abs(Lat) < 90 And Math.Abs([Long]) < 180 Then
                        If NameFilter = "" OrElse StName.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                            dictStations.Add(LocCode, New clsStation(LocCode, LocCode, StName, StType, "EPD", "GaEPD", Lat, [Long], FIPS, HUC, "", "", ""))
                        End If
                    End If

                    ' A cancel returns False with the stations found so far; Finally still closes
                    ' the reader.
                    If Cancelled Then Return False
                Loop
                rs.Close()

                ' The single agency is added even when no station passed the checks.
                dictAgencies.Add("EPD", New clsAgency("EPD", "GaEPD", ""))
            End With
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        Finally
            If (Not (rs) Is Nothing) Then rs.Close()
        End Try
    End Function


    ''' <summary>
    ''' Uses IcisProject.DB from GetStations. When no station is selected, dictParameters stays
    ''' empty and the result is True.
    ''' </summary>
    Public Overrides Function GetParameters(Optional ByVal NameFilter As String = "") As Boolean
        Try
            LastException = Nothing
            Cancelled = False
            dictParameters.Clear()

            Dim Locations = ""
            For Each Loc As String In SelectedStations
                ' Builds a quoted list with single quotes doubled; stations A and O'Neil give
                ' 'A','O''Neil'.
                Locations &= IIf(Locations = "", "", ",") & "'" & Loc.Replace("'", "''") & "'"
            Next

            If Locations <> "" Then
                Dim rs As DbDataReader = IcisProject.DB.ExecuteReader("SELECT Dta.PCode, Anal_Name, Units, Count(Dta.Result) AS Count, MIN(Dta.Date_Time) AS Mindate, MAX(Dta.Date_Time) AS MaxDate FROM (SELECT * FROM Master WHERE Station_ID IN ({0})) Dta,PCodes WHERE Dta.PCode=PCodes.PCode GROUP BY Dta.PCode", Locations)
                Try
                Do While (Not (rs) Is Nothing) And rs.Read
                    Dim PCode As String = TestNull(rs.GetValue(0), "")
                    Dim AnalName As String = TestNull(rs.GetValue(1), "")
                    Dim Units As String = TestNull(rs.GetValue(2), "")
                    Dim Count As String = TestNull(rs.GetValue(3), "")
                    Dim MinDate As String = TestNull(rs.GetValue(4), "")
                    Dim MaxDate As String = TestNull(rs.GetValue(5), "")

                    If NameFilter.Trim = "" OrElse AnalName.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                        ' A NULL minimum or maximum date arrives as "", and CDate of that throws,
                        ' so the run ends in the Catch with False.
                        dictParameters.Add(PCode, New clsParameter("", PCode, PCode, AnalName, Units, CInt(Count), CDate(MinDate), CDate(MaxDate), "", "", ""))
                    End If

                    If Cancelled Then Return False
                Loop
                Finally
                    If (Not (rs) Is Nothing) Then rs.Close()
                End Try
            End If
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns True with an empty lstData unless at least one station and one parameter are
    ''' selected.
    ''' </summary>
    Public Overrides Function GetResults() As Boolean
        Try
            LastException = Nothing
            Cancelled = False

            lstData.Clear()

            Dim Locations = ""
            For Each Loc As String In SelectedStations
                Locations &= IIf(Locations = "", "", ",") & "'" & Loc.Replace("'", "''") & "'"
            Next
            Dim Pcodes = ""
            For Each Loc As String In SelectedParameters
                Pcodes &= IIf(Pcodes = "", "", ",") & "'" & Loc.Replace("'", "''") & "'"
            Next
            If Locations <> "" AndAlso Pcodes <> "" Then
                ' not sure if this code even works at all anymore but put in the check for date_time in the case that it needs to be fixed. Not sure if it is the only field, though.
                Dim dt As New clsDataTable(IcisProject, "Master")
                ' SQLDateTime formats each date for the provider, and BETWEEN includes both ends
                ' of the range.
                For Each dr In dt.SelectRecords($"Station_ID IN ({Locations}) AND PCode IN ({Pcodes}) AND Date_Time BETWEEN {IcisProject.DB.SQLDateTime(StartDate)} AND {IcisProject.DB.SQLDateTime(EndDate)}", "")
                    With dr
                        lstData.Add(New clsDataRecord(.StationID, .DateTime, .PCode, .Result, .CCode, .RCode, .LEWPct, .DepthM, .Agency, .Validated, .TrackID, .LCode, .SCode, .QCode, Nothing, Nothing))
                    End With
                    If Cancelled Then Return False
                Next
            End If
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' QuickCount is ignored. The total is the sum of each selected parameter's Count from
    ''' dictParameters, so every selected code must have been loaded by GetParameters.
    ''' </summary>
    Public Overrides Function GetResultCount(ByVal QuickCount As Boolean) As Boolean
        Cancelled = False
        DataCount = 0
        For Each Pcode In SelectedParameters
            DataCount += dictParameters(Pcode).Count
        Next
        Return True
    End Function

End Class
