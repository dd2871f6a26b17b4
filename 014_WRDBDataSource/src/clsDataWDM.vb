Imports atcData
Imports atcWDM

''' <summary>
''' Reads and writes WDM files. Each data set is one station (its location) and one PCode (its
''' constituent); records are read as Station_ID, PCode, Date_Time and Result.
''' </summary>
Public Class clsDataWDM
    Inherits clsData

    Private mWDM As atcDataSourceWDM
    Private mDatasetNum As Integer
    Private mValueNum As Integer

    Public Overrides Sub Initialize(ByVal _Filename As String)
        MyBase.Initialize(_Filename)
        mDataType = enumDataType.WDM
        mTableNames.Add(IO.Path.GetFileName(_Filename))
        mFieldNames.AddRange(New String() {"Station_ID", "PCode", "Date_Time", "Result"})
        mWDM = New atcDataSourceWDM
        mWDM.Open(_Filename)
        For Each ts As atcTimeseries In mWDM.DataSets
            If Not mStationIDs.Contains(Location(ts)) Then mStationIDs.Add(Location(ts))
            If Not mPCodes.Contains(Constituent(ts)) Then mPCodes.Add(Constituent(ts))
        Next
        Rewind()
    End Sub

    ''' <summary>
    ''' Opens the file for Write; a file that does not exist yet is created by the first Write.
    ''' </summary>
    Public Sub InitializeWrite(ByVal _Filename As String)
        Initialize(_Filename)
    End Sub

    ''' <summary>
    ''' Writes one series as a data set, in place of any with the same scenario, location and constituent.
    ''' </summary>
    Public Sub Write(ByVal Scenario As String, ByVal StationID As String, ByVal LocationName As String, ByVal PCode As String, ByVal Dates() As Date, ByVal Values() As Double)
        ' Entry 0 of a series is the start of its first interval and holds no value.
        Dim d As New List(Of Double) From {If(Dates.Length = 0, 0, Dates(0).ToOADate)}
        d.AddRange(Dates.Select(Function(x) x.ToOADate))
        Dim v As New List(Of Double) From {Double.NaN}
        v.AddRange(Values)
        Dim ts As New atcTimeseries(v, New atcTimeseries(d))
        With ts.Attributes
            .SetValue("Scenario", Scenario)
            .SetValue("Location", StationID)
            .SetValue("Constituent", PCode)
            .SetValue("STANAM", LocationName)
        End With
        mWDM.AddDataSet(ts)
        If Not mStationIDs.Contains(StationID) Then mStationIDs.Add(StationID)
        If Not mPCodes.Contains(PCode) Then mPCodes.Add(PCode)
    End Sub

    Private Function Location(ByVal ts As atcTimeseries) As String
        Return CStr(ts.Attributes.GetValue("Location"))
    End Function

    Private Function Constituent(ByVal ts As atcTimeseries) As String
        Return CStr(ts.Attributes.GetValue("Constituent"))
    End Function

    Public Overrides Sub Rewind()
        MyBase.Rewind()
        mDatasetNum = 0
        mValueNum = 0
    End Sub

    ''' <summary>
    ''' Reads the next value, data set by data set; once a station is set, only its data sets.
    ''' </summary>
    Public Overrides Function Read() As Boolean
        If Not MyBase.Read() Then Return False
        Do While mDatasetNum < mWDM.DataSets.Count
            Dim ts As atcTimeseries = mWDM.DataSets(mDatasetNum)
            mValueNum += 1
            If mValueNum <= ts.numValues AndAlso (Not mActiveStationIDSet OrElse Location(ts) = mActiveStationID) Then
                mItems.Clear()
                mItems.AddRange(New String() {Location(ts), Constituent(ts), Date.FromOADate(ts.Dates.Value(mValueNum)).ToString(MyDateTimeFormat), CStr(ts.Value(mValueNum))})
                Return True
            End If
            mDatasetNum += 1
            mValueNum = 0
        Loop
        Return False
    End Function

    Public Overrides Function GetDataTable(ByVal StationID As String, ByVal PCode As String) As DataTable
        Dim dt As DataTable = SetupDataTable(enumDataTableColumns.Date_Result)
        For Each ts As atcTimeseries In mWDM.DataSets
            If Location(ts) = StationID AndAlso Constituent(ts) = PCode Then
                For i As Integer = 1 To ts.numValues
                    dt.Rows.Add(Date.FromOADate(ts.Dates.Value(i)), ts.Value(i))
                Next
            End If
        Next
        Return dt
    End Function

    Public Overrides Function PercentComplete() As Double
        Return If(mWDM.DataSets.Count = 0, 100, mDatasetNum * 100.0 / mWDM.DataSets.Count)
    End Function

End Class
