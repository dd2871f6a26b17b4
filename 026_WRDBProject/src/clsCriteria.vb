Imports System.Data.Common

''' <summary>
''' Finds the criteria (lower and upper limits) that apply to a result: a row of the project's
''' Criteria table for the PCode that names the station, or one of its Stations attributes, and
''' the month (lowest Priority first, then the station before its attributes in the order below),
''' else the Min_Criteria and Max_Criteria of the PCodes table.
''' </summary>
Public Class clsCriteria

    ''' <summary>The Stations fields a criteria row may name instead of a station.</summary>
    Private Shared ReadOnly StationFields As String() = {"Station_ID", "Station_Type", "HUC", "Branch_ID", "Reach_ID", "Agency", "Remarks",
        "Other", "WaterBodyType", "Basin_Name", "County_Name", "EcoRegion", "PlanRegion"}

    Private dtCriteria As New DataTable
    Private dtStations As New DataTable
    Private dtPCodes As New DataTable

    ''' <summary>
    ''' Reads the criteria of the regulatory group RegGroup (all criteria when it is empty), with
    ''' the stations and PCodes they rest on. TableName is the data table the results come from.
    ''' </summary>
    Public Sub New(ByVal Project As clsProject, ByVal TableName As String, ByVal RegGroup As String)
        With Project
            dtCriteria.Load(.DB.ExecuteReader("SELECT * FROM {0}", .FullTableName(clsProject.enumTableTypes.Criteria)))
            dtStations.Load(.DB.ExecuteReader("SELECT * FROM {0}", .FullTableName(clsProject.enumTableTypes.Stations)))
            dtPCodes.Load(.DB.ExecuteReader("SELECT PCode, Min_Criteria, Max_Criteria FROM {0}", .FullTableName(clsProject.enumTableTypes.PCodes)))
            .DB.CloseConnection()
        End With
        If RegGroup <> "" Then
            For Each row As DataRow In dtCriteria.Select().Where(Function(r) Not TestNull(r("RegGroup"), "").ToString.Equals(RegGroup, StringComparison.OrdinalIgnoreCase))
                dtCriteria.Rows.Remove(row)
            Next
        End If
    End Sub

    ''' <summary>
    ''' True when criteria apply to this station, PCode and date; MinCriteria and MaxCriteria are
    ''' then the limits (Double.MinValue or Double.MaxValue where there is none) and CritGroup the
    ''' criteria group ("PCODE TABLE" for the PCodes table).
    ''' </summary>
    Public Function TryGetCriteria(ByVal StationID As String, ByVal PCode As String, ByVal DateTime As Date, ByVal RCode As String, ByVal Result As Double,
                                   ByRef MinCriteria As Double, ByRef MaxCriteria As Double, Optional ByRef CritGroup As String = "",
                                   Optional ByRef CritDependsOnDetectionLimit As Boolean = False, Optional ByRef WasDependantOnDetectionLimit As Boolean = False,
                                   Optional ByRef CritBasedOnDetectionLimit As Double = Double.MinValue) As Boolean
        MinCriteria = Double.MinValue
        MaxCriteria = Double.MaxValue

        Dim Station As DataRow = dtStations.Select().FirstOrDefault(Function(r) TestNull(r("Station_ID"), "").ToString.Equals(StationID, StringComparison.OrdinalIgnoreCase))
        Dim Best As DataRow = Nothing
        Dim BestRank As Integer = Integer.MaxValue
        For Each row As DataRow In dtCriteria.Rows
            If Not TestNull(row("PCode"), "").ToString.Equals(PCode, StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim Months As String = TestNull(row("Month_List"), "").ToString
            If Months.Trim <> "" AndAlso Not Months.Split(","c).Any(Function(m) Val(m) = DateTime.Month) Then Continue For
            For f As Integer = 0 To StationFields.Length - 1
                Dim Value As String = TestNull(row(StationFields(f)), "").ToString
                Dim StationValue As String = If(f = 0, StationID, If(Station Is Nothing, "", TestNull(Station(StationFields(f)), "").ToString))
                If Value <> "" AndAlso Value.Equals(StationValue, StringComparison.OrdinalIgnoreCase) Then
                    Dim Rank As Integer = CInt(TestNull(row("Priority"), 9999)) * StationFields.Length + f
                    If Rank < BestRank Then Best = row : BestRank = Rank
                    Exit For
                End If
            Next
        Next

        If Best IsNot Nothing Then
            MinCriteria = TestNull(Best("Min_Criteria"), Double.MinValue)
            MaxCriteria = TestNull(Best("Max_Criteria"), Double.MaxValue)
            CritGroup = TestNull(Best("CritGroup"), "").ToString
            Return True
        End If

        Dim PCodeRow As DataRow = dtPCodes.Select().FirstOrDefault(Function(r) TestNull(r("PCode"), "").ToString.Equals(PCode, StringComparison.OrdinalIgnoreCase))
        If PCodeRow Is Nothing OrElse (IsDBNull(PCodeRow("Min_Criteria")) AndAlso IsDBNull(PCodeRow("Max_Criteria"))) Then Return False
        MinCriteria = TestNull(PCodeRow("Min_Criteria"), Double.MinValue)
        MaxCriteria = TestNull(PCodeRow("Max_Criteria"), Double.MaxValue)
        CritGroup = "PCODE TABLE"
        Return True
    End Function

    Public Sub Dispose()
        dtCriteria.Dispose()
        dtStations.Dispose()
        dtPCodes.Dispose()
    End Sub

End Class
