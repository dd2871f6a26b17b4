' Presents an HSPF binary output file as a row-by-row data source whose rows are Station_ID,
' PCode, Date_Time and Result. Initialize only sets up the field and table names. The file is
' opened lazily by Initialize2 on the first call that needs the station or parameter lists, a
' dataset search, Read or GetDataTable. Read moves a cursor made of a dataset index (mDatasetNum)
' and a value index within that dataset (mRecordNumDS), and skips datasets that don't match the
' active station when one is set. Station and parameter labels come from four helpers, and each
' caches the label of the last dataset index it was asked for.
Option Explicit On

Imports System.Data.OleDb
Imports atcData
Imports atcHspfBinOut

Public Class clsDataHBN
    Inherits WRDB.DataSource.clsData

    ''' <summary>
    ''' Grows by each dataset's value count as Read enters that dataset, and is the denominator of
    ''' PercentComplete.
    ''' </summary>
    Private mNumRecords As Long
    Private mDatasetNum As Integer = 0
    ''' <summary>
    ''' Starts at -1 so the first increment in Read lands on value 0 of the current dataset.
    ''' </summary>
    Private mRecordNumDS As Integer = -1
    ''' <summary>
    ''' Stays Nothing until Initialize2 runs; every accessor checks it and loads the file on demand.
    ''' </summary>
    Private mHBNRead As atcHspfBinOut.atcTimeseriesFileHspfBinOut = Nothing
    ''' <summary>
    ''' Set by Initialize2; when True, PCode_DS puts the scenario in front of the constituent.
    ''' </summary>
    Private hasMultipleScenarios As Boolean = False

    Public Overrides Sub Initialize(ByVal _Filename As String)
        MyBase.Initialize(_Filename)
        mDataType = enumDataType.HBN

        mFieldNames.Clear()
        mTableNames.Clear()
        mTableNames.Add(IO.Path.GetFileName(_Filename))
        mStationIDs.Clear()
        mPCodes.Clear()
        mMinDate = Date.MaxValue
        mMaxDate = Date.MinValue
        mNumRecords = 0

        ' The order matches the order in which Read fills mItems.
        mFieldNames.AddRange(New String() {"Station_ID", "PCode", "Date_Time", "Result"})
    End Sub

    Private Sub Initialize2()
        mHBNRead = New atcTimeseriesFileHspfBinOut
        mHBNRead.Open(mFilename, Nothing)

        ' First pass registers each dataset's per-DSN station label and its parameter code,
        ' without duplicates.
        For dsn As Integer = 0 To CType(mHBNRead.DataSets, ArrayList).Count - 1
            Dim ts As atcTimeseries = mHBNRead.DataSets(dsn)
            If Not mStationIDs.Contains(StationID_DS(dsn)) Then mStationIDs.Add(StationID_DS(dsn))
            If Not mPCodes.Contains(PCode_DS(dsn)) Then mPCodes.Add(PCode_DS(dsn))
        Next

        Dim pcodes As New Dictionary(Of String, Integer)
        Dim scenarios As New List(Of String)
        ' Second pass collects distinct scenarios and counts how many datasets share each location
        ' label from StationID.
        For dsn As Integer = 0 To CType(mHBNRead.DataSets, ArrayList).Count - 1
            Dim ts As atcTimeseries = mHBNRead.DataSets(dsn)
            Dim ThisScen As String = Proper(CType(ts.Attributes.GetValue("Scenario"), String)).Trim
            If Not scenarios.Contains(ThisScen) Then scenarios.Add(ThisScen)
            Dim myPCode As String = StationID(dsn)
            If Not pcodes.ContainsKey(myPCode) Then pcodes.Add(myPCode, 0)
            pcodes(myPCode) += 1
        Next
        ' A location shared by two or more datasets also gets a combined entry, e.g. two datasets
        ' at "RCH5" add "RCH5 (All DSNs)", the same text StationID_DSAll builds.
        For Each myPCODE As KeyValuePair(Of String, Integer) In pcodes
            If myPCODE.Value > 1 Then
                Dim ThisStation As String = myPCODE.Key & " (All DSNs)"
                If Not mStationIDs.Contains(ThisStation) Then mStationIDs.Add(ThisStation)
            End If
        Next
        hasMultipleScenarios = (scenarios.Count > 1)
        mDatasetNum = 0
    End Sub

    Public Overrides Sub Rewind()
        MyBase.Rewind()
        mDatasetNum = 0
        mRecordNumDS = -1
        mNumRecords = 0
        ' With an active station, start at the first dataset whose per-DSN or combined label
        ' matches it; with no match the cursor stays at dataset 0.
        If mActiveStationIDSet Then
            If mHBNRead Is Nothing Then Initialize2()
            For dsn As Integer = 0 To CType(mHBNRead.DataSets, ArrayList).Count - 1
                If StationID_DS(dsn) = mActiveStationID OrElse StationID_DSAll(dsn) = mActiveStationID Then
                    mDatasetNum = dsn
                    Exit For
                End If
            Next
        End If
    End Sub

    Overloads Overrides Function PCodes() As List(Of String)
        If mHBNRead Is Nothing Then Initialize2()
        Return mPCodes
    End Function

    Public Overrides Property ActiveStationID() As String
        Get
            Return MyBase.ActiveStationID
        End Get
        Set(ByVal value As String)
            MyBase.ActiveStationID = value
            If mHBNRead Is Nothing Then Initialize2()
            For dsn As Integer = 0 To CType(mHBNRead.DataSets, ArrayList).Count - 1
                ' With no match, mDatasetNum and mRecordNumDS keep their previous values.
                If StationID_DS(dsn) = value OrElse StationID_DSAll(dsn) = value Then
                    mDatasetNum = dsn
                    mRecordNumDS = -1 'start with the 0th record of this dataset
                    Exit For
                End If
            Next
        End Set
    End Property

    Public Overrides Function [Read]() As Boolean
        Try
            ' Each successful call yields one row in mItems, and the base Read must succeed first.
            If Not MyBase.Read Then Return False

            mItems.Clear()
            If mHBNRead Is Nothing Then Initialize2()
            Dim thisDS As atcTimeseries = DirectCast(mHBNRead.DataSets(mDatasetNum), atcTimeseries)

            'get the next value
            mRecordNumDS += 1
            ' Past the last value of the current dataset, move on to the next dataset, skipping
            ' non-matching ones when a station is active.
            If mRecordNumDS > thisDS.numValues - 1 Then
                mDatasetNum += 1
                If mActiveStationIDSet Then 'advance to next data set with this station id
                    While mDatasetNum <= CType(mHBNRead.DataSets, ArrayList).Count - 1 AndAlso _
                            StationID_DS(mDatasetNum) <> mActiveStationID AndAlso _
                            StationID_DSAll(mDatasetNum) <> mActiveStationID
                        mDatasetNum += 1
                    End While
                End If
                If mDatasetNum > CType(mHBNRead.DataSets, ArrayList).Count - 1 Then Return False 'go past last dataset
                mRecordNumDS = 0
                thisDS = DirectCast(mHBNRead.DataSets(mDatasetNum), atcTimeseries) 'advance to first record in next dataset
            End If

            ' A dataset with no values still returns True, but with mItems left empty.
            If thisDS.numValues > 0 Then
                ' Counts a dataset's values once, when its first value is read.
                If mRecordNumDS = 0 Then mNumRecords += thisDS.numValues
                mItems.Add(StationID(mDatasetNum))
                mItems.Add(PCode_DS(mDatasetNum))
                mItems.Add(RoundDateTime(Date.FromOADate(thisDS.Dates.Value(mRecordNumDS))).ToString(MyDateTimeFormat()))
                ' The value index is one above the date index, the same pairing GetDataTable uses.
                Dim myValue As Double = thisDS.Value(mRecordNumDS + 1)
                ' NaN and infinite values become an empty Result rather than a number.
                If Double.IsNaN(myValue) Or Double.IsInfinity(myValue) Then
                    mItems.Add("")
                Else
                    ' Rounded to five decimals, e.g. 1.2345678 becomes "1.23457".
                    mItems.Add(CStr(Math.Round(myValue, 5)))
                End If
            End If

            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The label is the location, upper-cased and cut to 15 characters, or "(DSN id)" when the
    ''' location is empty; repeated calls for the same index reuse the cached string.
    ''' </summary>
    Private Function StationID(ByVal DatasetNum As Integer) As String
        Static myDatasetNum As Integer = -1
        Static myStationID As String = ""

        If DatasetNum <> myDatasetNum Then
            If mHBNRead Is Nothing Then Initialize2()
            Dim myAttributes As atcDataAttributes = DirectCast(mHBNRead.DataSets(DatasetNum), atcDataSet).Attributes
            Dim sLocation As String = Left(myAttributes.GetValue("Location").ToString.ToUpper, 15)
            If sLocation = "" Then
                Dim DSN As String = CType(myAttributes.GetValue("ID"), String)
                sLocation = String.Format("(DSN {0})", DSN)
            End If
            myStationID = sLocation
            myDatasetNum = DatasetNum
        End If

        Return myStationID
    End Function

    ''' <summary>
    ''' The label is the location plus the DSN, e.g. location "rch5" with ID 101 gives "RCH5 (DSN
    ''' 101)", and just "(DSN 101)" with no location.
    ''' </summary>
    Private Function StationID_DS(ByVal DatasetNum As Integer) As String
        Static myDatasetNum As Integer = -1
        Static myStationID_DS As String = ""

        If DatasetNum <> myDatasetNum Then
            If mHBNRead Is Nothing Then Initialize2()
            Dim myAttributes As atcDataAttributes = DirectCast(mHBNRead.DataSets(DatasetNum), atcDataSet).Attributes
            Dim sLocationNum As String = Left(myAttributes.GetValue("Location").ToString.ToUpper, 15)
            If sLocationNum <> "" Then
                sLocationNum &= " "
            End If
            Dim DSN As String = CType(myAttributes.GetValue("ID"), String)
            sLocationNum &= String.Format("(DSN {0})", DSN)
            myStationID_DS = sLocationNum
            myDatasetNum = DatasetNum
        End If

        Return myStationID_DS
    End Function

    ''' <summary>
    ''' The label is the location plus "(All DSNs)", so every dataset at one location shares it.
    ''' </summary>
    Private Function StationID_DSAll(ByVal DatasetNum As Integer) As String
        Static myDatasetNum As Integer = -1
        Static myStationID_DSAll As String = ""

        If DatasetNum <> myDatasetNum Then
            If mHBNRead Is Nothing Then Initialize2()
            Dim myAttributes As atcDataAttributes = DirectCast(mHBNRead.DataSets(DatasetNum), atcDataSet).Attributes
            Dim sLocationNum As String = Left(myAttributes.GetValue("Location").ToString.ToUpper, 15)
            If sLocationNum <> "" Then
                sLocationNum &= " "
            End If
            Dim DSN As String = CType(myAttributes.GetValue("ID"), String)
            sLocationNum &= "(All DSNs)"
            myStationID_DSAll = sLocationNum
            myDatasetNum = DatasetNum
        End If

        Return myStationID_DSAll
    End Function

    ''' <summary>
    ''' The code is the constituent, preceded by the title-cased scenario when the file has several
    ''' scenarios, then upper-cased and cut to 10 characters, e.g. scenario "base" with "SSEDTOT"
    ''' gives "BASE SSEDT".
    ''' </summary>
    Private Function PCode_DS(ByVal DatasetNum As Integer) As String
        Static myDatasetNum As Integer = -1
        Static myPCode As String = ""

        If DatasetNum <> myDatasetNum Then
            If mHBNRead Is Nothing Then Initialize2()
            Dim myAttributes As atcDataAttributes = DirectCast(mHBNRead.DataSets(DatasetNum), atcDataSet).Attributes
            Dim sScenario As String = Proper(CType(myAttributes.GetValue("Scenario"), String)).Trim
            If sScenario <> "" Then
                sScenario &= " "
            End If
            Dim sConstituent As String = ""
            If hasMultipleScenarios Then
                sConstituent = sScenario & myAttributes.GetValue("Constituent")
            Else
                sConstituent = CType(myAttributes.GetValue("Constituent"), String)

            End If
            sConstituent = Left(sConstituent.ToUpper, 10)
            myPCode = sConstituent
            myDatasetNum = DatasetNum
        End If

        Return myPCode
    End Function

    Public Overrides Function GetDataTable(ByVal StationID As String, ByVal PCode As String) As Data.DataTable
        ' The station and parameter lists are filled only by Initialize2, so the file is loaded
        ' here first if needed.
        If mHBNRead Is Nothing Then Initialize2()
        ' Names not found in the lists built by Initialize2 are rejected with an exception.
        If Not mStationIDs.Contains(StationID) Then Throw New ApplicationException("WDM file does not contain the station: " & StationID)
        If Not mPCodes.Contains(PCode) Then Throw New ApplicationException("WDM file does not contain the column: " & PCode)

        Dim dtResults As DataTable = SetupDataTable(enumDataTableColumns.Date_Result)

        If mHBNRead Is Nothing Then Initialize2()
        ' Only the first dataset that matches both station (per-DSN or combined label) and
        ' parameter code is copied, so a combined label returns just its first matching DSN.
        For j As Integer = 0 To CType(mHBNRead.DataSets, ArrayList).Count - 1
            If StationID_DS(j) = StationID OrElse StationID_DSAll(j) = StationID Then
                If PCode_DS(j) = PCode Then
                    Dim ts As atcTimeseries = DirectCast(mHBNRead.DataSets(j), atcTimeseries)
                    Dim [cdate] As DateTime
                    Dim cval As Double
                    For recordnum As Integer = 0 To CInt(ts.numValues - 1)
                        [cdate] = Date.FromOADate(ts.Dates.Value(recordnum))
                        cval = ts.Value(recordnum + 1)
                        ' NaN and infinite values are left out of the table instead of being
                        ' written as empty values.
                        If Not (Double.IsNaN(cval) Or Double.IsInfinity(cval)) Then
                            dtResults.Rows.Add([cdate], Math.Round(cval, 5))
                        End If
                    Next
                    Exit For 'Don't search thru any more data
                End If
            End If
        Next
        Return dtResults
    End Function

    Public Overrides Function PercentComplete() As Double
        Dim temp As Double
        ' The base record counter plus one is divided by the values counted so far; with
        ' mNumRecords at zero, Double division gives Infinity or NaN, not an exception.
        temp = mRecordNum + 1
        PercentComplete = temp * 100 / mNumRecords
    End Function

    Private Function Proper(ByVal s As String) As String
        ' Title-cases using the application's culture; words that are already all upper case are
        ' left unchanged.
        Return My.Application.Culture.TextInfo.ToTitleCase(s)
    End Function

    Public Overrides Function StationIDs() As System.Collections.Generic.List(Of String)
        ' Loads the file first so the inherited station list has been filled.
        If mHBNRead Is Nothing Then Initialize2()
        Return MyBase.StationIDs
    End Function
End Class
