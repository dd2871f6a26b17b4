' Serves as the abstract base for data-file readers. Instantiate picks a reader subclass from the
' file extension. Each reader lists tables, station IDs, PCodes and field names, and steps through
' records with Read, holding the current record's fields in mItems. Callers pick a station through
' ActiveStationID, which rewinds, then loop on Read and fetch values by position, by full field
' name or by PCode. GetDataTable turns that loop into date/result tables. The two GetResults
' overloads cache those tables per instance and aggregate them for one date or a date range,
' reading through a second reader from OpenReader so this reader's position is not disturbed.
Imports atcData
Imports atcUtility
Imports System.Collections.Concurrent

Public MustInherit Class clsData
	Implements IDisposable

	''' <summary>
	''' Kinds of source a reader can represent; subclasses store theirs in mDataType, which DataType
	''' returns.
	''' </summary>
	Enum enumDataType
		BMD
		BMD2
		DSS
		OleDB
		Paradox
		StoretXML
		StoretStaXML
		Text
		WDM
		HBN
		GSSHA
		LspcOut
		LspcAir
		EFDC
		CuashiSta
		YSI
        SQLite
        ' file types that 030 names and no reader of this version makes
        Dat_Winter_2015
        ContUtahDaily
	End Enum

	''' <summary>
	''' How GetResults matches requested station IDs. ParseIJK looks them up as parsed "I,J" or
	''' "I,J,K" keys. Every other value is matched directly against mStationIDs.
	''' </summary>
	Public Enum enumLinkageType
		StationID
		SegmentNum
		ParseIJK
		IJtoIJ
        Metadata
	End Enum

	''' <summary>
	''' Num, Min, Max, Mean and Sum over a range are computed with DataTable.Compute. Geomean and
	''' the percentiles are computed in code from the filtered values.
	''' </summary>
	Public Enum enumAggregateFunction
		Num
		Min
		Max
		Mean
		Median
		Geomean
		Pct5
		Pct10
		Pct25
		Pct75
		Pct90
		Pct95
		Sum
	End Enum

	''' <summary>
	''' Selects the column layout SetupDataTable builds.
	''' </summary>
	Protected Enum enumDataTableColumns
		All
		Station_Result
		Station_Date_Result
		Date_Result
	End Enum

	''' <summary>
	''' Reports progress during long passes such as the station loop in GetResults.
	''' </summary>
	Public Event Progress(Value As Long, MaxValue As Long, ProgressText As String)
	''' <summary>
	''' A derived class cannot RaiseEvent an event declared in its base, so subclasses raise
	''' Progress through this method.
	''' </summary>
	Protected Sub RaiseProgress(Value As Long, MaxValue As Long, ProgressText As String)
		RaiseEvent Progress(Value, MaxValue, ProgressText)
	End Sub

	Public MustOverride Function PercentComplete() As Double

	''' <summary>
	''' The extension is compared in upper case, so ".csv" and ".CSV" both give a text reader. An
	''' extension not listed here returns Nothing, as does an EFDC year prompt that is cancelled or
	''' not numeric.
	''' </summary>
	Public Shared Function Instantiate(FileName As String) As clsData
		Dim f As clsData = Nothing

		Select Case IO.Path.GetExtension(FileName).ToUpper
			Case ".BMD" : f = New clsDataBMD : f.Initialize(FileName)
			Case ".BMD2" : f = New clsDataBMD2 : f.Initialize(FileName)
			Case ".DSS" : f = New clsDataDSS : f.Initialize(FileName)
			Case ".DB" : f = New clsDataParadox : f.Initialize(FileName)
			Case ".MDB", ".DBF", ".XLS", ".XLSX", ".XLSM" : f = New clsDataOleDB : f.Initialize(FileName)
			Case ".CSV", ".TXT" : f = New clsDataText : f.Initialize(FileName)
			Case ".SDB" : f = New clsDataSDB : f.Initialize(FileName)
			Case ".WDM" : f = New clsDataWDM : f.Initialize(FileName)
			Case ".HBN" : f = New clsDataHBN : f.Initialize(FileName)
            Case ".TS" : f = New clsDataGSSHA : f.Initialize(FileName)
            Case ".AIR" : f = New clsDataLspcAir : f.Initialize(FileName)
            Case ".DAT" : f = New clsDataYSI : f.Initialize(FileName)
            ' ".OUT" is shared by two formats, so the first line decides: a first line starting
            ' with "TT" selects the LSPC reader, and anything else, including an empty file, goes
            ' to the EFDC branch.
            Case ".OUT"
                Dim objReader As New IO.StreamReader(FileName)
                Dim sLine As String = objReader.ReadLine
                ' The probe reader is closed before the subclass is created and initialized, so
                ' the file is not held open twice.
                objReader.Close()

                If sLine IsNot Nothing AndAlso sLine.StartsWith("TT") Then 'LSPC output file
                    f = New clsDataLspcOut
                    f.Initialize(FileName)
                Else
                    ' Turns off the wait cursor so the input box shows a normal pointer.
                    Application.UseWaitCursor = False
                    sLine = InputBox("Enter year associated with the beginning of the simulation from which julian days are derived:", "EFDC Base Year", Now.Year)

                    ' Cancelling the input box gives an empty string, which is not numeric, so no
                    ' reader is created.
                    If Not IsNumeric(sLine) Then Return Nothing

                    f = New clsDataEFDC
                    f.Initialize(FileName)

                    'starting year of simulation 
                    DirectCast(f, clsDataEFDC).CalendarYear = CInt(sLine)
                End If
		End Select
		Return f
	End Function

	''' <summary>
	''' Opens a second, independent reader on the same file. GetResults reads through it, so this
	''' instance's active station, record number and caches stay as the caller left them.
	''' </summary>
	Private Function OpenReader() As clsData
		' EFDC readers take the base year from this instance instead of prompting again.
		If TypeOf Me Is clsDataEFDC Then
			Dim e As New clsDataEFDC
			e.Initialize(mFilename)
			e.CalendarYear = DirectCast(Me, clsDataEFDC).CalendarYear
			Return e
		End If
		' Every other reader is rebuilt from the extension, the same way it was first created.
		Return clsData.Instantiate(mFilename)
	End Function

	Protected mFilename As String
	''' <summary>
	''' Starts at -1, meaning no record has been read yet. Read increments it, and NumRead adds one
	''' back.
	''' </summary>
	Protected mRecordNum As Integer  'Record number in the file just read
	Protected mHasHeaders As Boolean  'True if file has headers
	Protected mFieldNames As List(Of String)  'List with field names
	Protected mItems As List(Of String)  'List with data from this line separated into fields
	Protected mTableNames As List(Of String)  'names of available tables
	Protected mStationIDs As List(Of String)
	Protected mPCodes As List(Of String)
	Protected mActiveTable As String  'The active table
	Protected mActiveStationID As String  'The active StationID
	''' <summary>
	''' Only the ActiveStationID setter sets this flag.
	''' </summary>
	Protected mActiveStationIDSet As Boolean  'Active station ID has been set (False if current active stationID is arbitrary)
	Protected mDataType As enumDataType
	Protected mMinDate As DateTime  'Earliest Date
	Protected mMaxDate As DateTime  'Latest Date
	''' <summary>
	''' Indexed in parallel with mPCodes. The array is built on first use by GetMinMaxValues.
	''' </summary>
	Protected mMinValue() As Single  'Lowest Value
	Protected mMaxValue() As Single  'Highest Value
    ''' <summary>
    ''' Upper-cased field name to column index. It is built lazily by FieldIndex and reset to
    ''' Nothing when the active table changes.
    ''' </summary>
    Protected dictFieldIndex As Dictionary(Of String, Integer) = Nothing
    ''' <summary>
    ''' Upper-cased PCode to the first column whose name yields that PCode; built and reset together
    ''' with dictFieldIndex.
    ''' </summary>
    Protected dictPCodeIndex As Dictionary(Of String, Integer) = Nothing
	''' <summary>
	''' Maps parsed "I,J" or "I,J,K" keys to full station IDs. In this class only GetResults with
	''' ParseIJK fills it, so TryGetStationIDFromIJK needs that call to have run first.
	''' </summary>
	Protected dictIJK_StationID As Dictionary(Of String, String) = Nothing
    Protected dictMetadata_StationID As Dictionary(Of String, String) = Nothing
    Public MetadataField As String = ""

    Private WRDBFields() As String = {"Station_ID", "PCode", "Date_Time", "Result", "RCode", "CCode", "Agency", "LEW_Pct", "Depth_M"}
    Private WRDBFieldsUpper() As String = {"STATION_ID", "PCODE", "DATE_TIME", "RESULT", "RCODE", "CCODE", "AGENCY", "LEW_PCT", "DEPTH_M"}

	''' <summary>
	''' Puts the reader in its starting state. The dates are set to MinValue and MaxValue as "not
	''' yet computed" markers that the MinDate and MaxDate properties test for.
	''' </summary>
	Public Overridable Sub Initialize(_Filename As String)
		mFilename = _Filename
		mRecordNum = -1
		mFieldNames = New List(Of String)
		mItems = New List(Of String)
		mTableNames = New List(Of String)
		mStationIDs = New List(Of String)
		mPCodes = New List(Of String)
		mMinDate = DateTime.MinValue
		mMaxDate = DateTime.MaxValue
	End Sub

	''' <summary>
	''' Every Read loop in this class ends only when Read returns False. This base version only
	''' advances the record count and always returns True, so a reader has to override it to supply
	''' mItems and report the end of the data.
	''' </summary>
	Public Overridable Function Read() As Boolean
		'Get next line of data from file
		'Returns next line of data parsed into a collection
		'When end of file is reached, Read sets MyBase.EOF to True
        mRecordNum += 1
        Return True
	End Function

	Public ReadOnly Property NumRead() As Integer
		'Returns the number of records read so far
		Get
			Return mRecordNum + 1
		End Get
	End Property

	Public ReadOnly Property NumItems() As Integer
		'Returns the number of items in the current line
		Get
			Return mItems.Count
		End Get
	End Property

    ''' <summary>
    ''' Only resets the record count here. Overrides are where a file position would be reset.
    ''' </summary>
    Public Overridable Sub Rewind()
        mRecordNum = -1
    End Sub

	Public Overridable Sub Rewind(_HasHeaders As Boolean)
		'Rewind to the beginning of the file, reparse the first line
		'If the first line contains headers, set HasHeaders to True
		'If HasHeaders is true, the first line will not appear as data
		mHasHeaders = _HasHeaders
		Rewind()
	End Sub

	Public ReadOnly Property FileName() As String
		Get
			Return mFilename
		End Get
	End Property

	Public Overridable Function TableNames() As List(Of String)
		'Returns a collection of table names in the file
		Return mTableNames
	End Function

	Public Overridable Function StationIDs() As List(Of String)
		'Returns a list of StationIDs in the table
		Return mStationIDs
	End Function

	''' <summary>
	''' Exact, case-sensitive lookup on the key format TryParseIJK produces, for example "12,5,3".
	''' </summary>
	Public Function TryGetStationIDFromIJK(IJK As String, ByRef StationID As String) As Boolean
		If dictIJK_StationID.ContainsKey(IJK) Then
			StationID = dictIJK_StationID.Item(IJK)
			Return True
		Else
			Return False
		End If
	End Function

    Public Overridable Function TryGetStationIDFromMetadata(Metadata As String, ByRef StationID As String) As Boolean
        If dictMetadata_StationID.ContainsKey(Metadata) Then
            StationID = dictMetadata_StationID.Item(Metadata)
            Return True
        Else
            Return False
        End If
    End Function

	Public Overridable Function PCodes() As List(Of String)
		'Returns a list of available PCodes
		Return mPCodes
	End Function

    Public ReadOnly Property FieldNames() As List(Of String)
        'Returns a collection of field names
        Get
            Return mFieldNames
        End Get
    End Property

    ''' <summary>
    ''' Takes the first ten characters and trims them. For example, "00300     DO mg/L" gives
    ''' "00300", so that column can be found by its PCode alone.
    ''' </summary>
    Public Overridable Function PCodeFromField(FieldName As String) As String
        'Returns PCode portion of FieldName
        Return Left(FieldName, 10).Trim
    End Function

    Public Function ContainsFieldName(FieldName As String) As Boolean
        Return FieldIndex(FieldName) <> -1
    End Function
	''' <summary>
	''' The first call builds both lookup dictionaries from mFieldNames; later calls only do
	''' lookups. The match ignores case, and an exact field name is tried before a PCode. Two fields
	''' that differ only in case count as duplicates and throw. When several fields share a PCode,
	''' the first one wins.
	''' </summary>
	Public Overridable Function FieldIndex(FieldName As String) As Integer
		'Returns the index of FieldName where FieldName may be the full descriptive field name,
		'or just a six-digit PCode
		'can be overridden for more efficient ways to find a particular field index
        If dictFieldIndex Is Nothing Then
            dictFieldIndex = New Dictionary(Of String, Integer)
            For i = 0 To mFieldNames.Count - 1
                If dictFieldIndex.ContainsKey(mFieldNames(i).ToUpper) Then
                    Throw New DataException("Duplicate field names were encountered in the import file; please make sure all columns are unique: " & mFieldNames(i))
                Else
                    dictFieldIndex.Add(mFieldNames(i).ToUpper, i)
                End If
            Next

            dictPCodeIndex = New Dictionary(Of String, Integer)
            For i = 0 To mFieldNames.Count - 1
                Dim s As String = PCodeFromField(mFieldNames(i)).ToUpper
                If Not dictPCodeIndex.ContainsKey(s) Then
                    dictPCodeIndex.Add(s, i)
                End If
            Next
        End If

        Dim index As Integer = -1
        If dictFieldIndex.TryGetValue(FieldName.ToUpper, index) Then
            Return index
        ElseIf dictPCodeIndex.TryGetValue(FieldName.ToUpper, index) Then
            Return index
        Else
            Return -1
        End If
	End Function

	''' <summary>
	''' An index outside the current record returns an empty string instead of throwing.
	''' </summary>
	Default Public ReadOnly Property Items(Index As Integer) As String
		'Returns Item(Index) as a string
		Get
			If Index < 0 Or Index > mItems.Count - 1 Then
				Return ""
			Else
				Return mItems(Index)
			End If
		End Get
	End Property

	''' <summary>
	''' Unlike the index form, an unknown name throws. Because FieldIndex also accepts a PCode,
	''' Me("00300") works the same as the full column name.
	''' </summary>
	Default Public ReadOnly Property Items(FieldName As String) As String
		'Returns Item(FieldName) as a string
		Get
			Dim i = FieldIndex(FieldName)
			If i = -1 Then
				Throw New ArgumentException("Field name " & FieldName & " not found in dataset.")
			Else
				Return mItems(i)
			End If
		End Get
	End Property

	''' <summary>
	''' Reads the layer from the text after "K=" in each station ID. For example, "I=3 J=4 K=2"
	''' yields 2. Station IDs without exactly one "K=" part are skipped.
	''' </summary>
	Public Overridable ReadOnly Property Layers() As List(Of Integer)
		Get
			'Returns list of all of the unique layers for this dataset by parsing the ijk
			Dim L As New List(Of Integer)
			For Each s In mStationIDs
				Dim ss = modCommon.StringSplit(s, "K=", True)
				If ss.Length = 2 Then
					Dim i As String = Val(ss(1))
					If Not L.Contains(i) Then L.Add(i)
				End If
			Next
			L.Sort()
			Return L
		End Get
	End Property

	Public Overridable Property ActiveTable() As String
		Get
			Return mActiveTable
		End Get
		Set(Value As String)
			' Switching tables makes earlier record positions and field lookups invalid, so both
			' are reset; FieldIndex rebuilds its lookups from the new table's field names on next
			' use.
			mRecordNum = -1
            dictFieldIndex = Nothing
            dictPCodeIndex = Nothing
			mActiveTable = Value
		End Set
	End Property

	Public Overridable Property ActiveStationID() As String
		Get
			Return mActiveStationID
		End Get
		Set(Value As String)
			' Rewinds first, so the next Read starts from the beginning of the newly selected
			' station's data.
			Rewind()
			mActiveStationIDSet = True
			mActiveStationID = Value
		End Set
	End Property

	Public Overridable Function GetStationTable() As DataTable
		'Returns a Datatable with a column containing a list of every StationID in the file

		Dim dt As New DataTable
		dt.Columns.Add("Station ID")
		For Each StationID In mStationIDs
			dt.Rows.Add(StationID)
		Next
		Return dt
	End Function

	Public Overridable Function GetPCodeTable() As DataTable
		'Returns a Datatable with a column containing a list of every PCode in the file

		Dim dt As New DataTable
		dt.Columns.Add("PCode")
		For Each PCode In mPCodes
			dt.Rows.Add(PCode)
		Next
		Return dt
	End Function

	''' <summary>
	''' Columns for All are typed String. The other layouts type Date_Time and Result, so values
	''' added as strings are converted by the DataTable.
	''' </summary>
	Protected Function SetupDataTable(DataTableColumns As enumDataTableColumns) As DataTable
		Dim dt As New DataTable
		With dt.Columns
			Select Case DataTableColumns
				Case enumDataTableColumns.All
					For Each f In FieldNames()
						.Add(f, GetType(String))
					Next
				Case enumDataTableColumns.Station_Result
					.Add("Station_ID", GetType(String))
					.Add("Result", GetType(Single))
				Case enumDataTableColumns.Station_Date_Result
					.Add("Station_ID", GetType(String))
					.Add("Date_Time", GetType(DateTime))
					.Add("Result", GetType(Single))
				Case enumDataTableColumns.Date_Result
					.Add("Date_Time", GetType(DateTime))
					.Add("Result", GetType(Single))
			End Select
		End With
		Return dt
	End Function

	''' <summary>
	''' The IJK lookup is built once per instance from mStationIDs. Of any station IDs that parse to
	''' the same key, only the first is kept.
	''' </summary>
	Public Overridable Function GetResults(StationIDList As List(Of String), LinkageType As enumLinkageType, PCode As String, MinDate As DateTime, MaxDate As DateTime, AggregateFunction As enumAggregateFunction) As Dictionary(Of String, Single)
		If LinkageType = enumLinkageType.ParseIJK AndAlso dictIJK_StationID Is Nothing Then
			dictIJK_StationID = New Dictionary(Of String, String)
			For Each ThisStationId In mStationIDs
				Dim IJK As String = ""
				If TryParseIJK(ThisStationId, IJK) Then
					If Not dictIJK_StationID.ContainsKey(IJK) Then
						dictIJK_StationID.Add(IJK, ThisStationId)
					End If
                End If
            Next
		End If

        ' Static locals here belong to this instance and keep the station tables between calls.
        ' They are rebuilt when PCode, the station list or the linkage changes. The tables hold
        ' every date, so a later call with other dates reuses them, and any station not in them
        ' reports -1.
        Static MruPCode As String = ""
        Static MruKey As String = ""
        Static MruTable As ConcurrentDictionary(Of String, DataTable) = Nothing
        ' The cache key combines the linkage and the ordered station list, so the same stations in
        ' another order also rebuild the cache.
        Dim ThisKey As String = LinkageType.ToString & "|" & String.Join(vbTab, StationIDList)
		If PCode <> MruPCode OrElse ThisKey <> MruKey Then
            MruTable = New ConcurrentDictionary(Of String, DataTable)
            ' datPurge is assigned here and is not read again in this method.
            Dim datPurge = Now
			Dim d As clsData = OpenReader()
			For i = 0 To StationIDList.Count - 1
				Dim sStationID As String = StationIDList(i)
				If LinkageType = enumLinkageType.ParseIJK Then
					Dim TwoDStationID As String = ""
					If dictIJK_StationID.TryGetValue(sStationID, TwoDStationID) Then
                        Dim dt As DataTable = d.GetDataTable(TwoDStationID, PCode)
                        ' Keying on Date_Time lets single-date requests use Rows.Find. Setting
                        ' this key fails if a station has two rows with the same Date_Time.
                        dt.PrimaryKey = {dt.Columns(0)} 'set the key column of the datatable
                        MruTable(sStationID) = dt
					End If
				ElseIf mStationIDs.Contains(sStationID) Then
                    Dim dt As DataTable = d.GetDataTable(sStationID, PCode)
                    dt.PrimaryKey = {dt.Columns(0)} 'set the key column of the datatable
                    MruTable(sStationID) = dt
                End If
                RaiseProgress(i, StationIDList.Count - 1, "Compiling data: " & sStationID)
            Next
            MruPCode = PCode
            MruKey = ThisKey
        End If

        Dim Results As New Dictionary(Of String, Single)

        ' Results.Add throws if a station appears twice in StationIDList; the range branch assigns
        ' by key instead.
        For Each StationID In StationIDList
            If Not MruTable.ContainsKey(StationID) Then
                Results.Add(StationID, -1)
                Continue For
            End If
            Dim dt As DataTable = MruTable.Item(StationID)

            'handle simple case where a station is being asked for on a specific date
            If MinDate = MaxDate Then
                Dim drOne As DataRow = dt.Rows.Find(MinDate)
                Select Case AggregateFunction
                    ' Counts 1 only when the row exists and its Result is not null. A missing row
                    ' or a null Result counts 0.
                    Case enumAggregateFunction.Num 'count aggregate function for only a single date returns 1 for stations with a value for the given day
                        Results.Add(StationID, If(drOne Is Nothing OrElse IsDBNull(drOne(1)), 0, 1))
                    Case Else
                        ' A missing row and a null Result both report -1.
                        Results.Add(StationID, If(drOne Is Nothing, -1, TestNull(drOne(1), -1)))
                End Select
            Else
                'handle the case where min and max are different dates (aggregate function occurs during the range)
                Dim dbFunc As String = ""
                Select Case AggregateFunction
                    Case enumAggregateFunction.Num
                        dbFunc = "Count"
                    Case enumAggregateFunction.Min
                        dbFunc = "Min"
                    Case enumAggregateFunction.Max
                        dbFunc = "Max"
                    Case enumAggregateFunction.Mean
                        dbFunc = "Avg"
                    Case enumAggregateFunction.Sum
                        dbFunc = "Sum"
                    Case Else
                        'handle more complicated aggregate functions
                        'do filter query
                End Select
                ' MaxDate is excluded, so MinDate 1/1/2020 and MaxDate 1/2/2020 cover just January
                ' 1st. Invariant formatting writes the dates as month/day/year, which is how the
                ' DataTable expression parser reads literals between # signs.
                Dim datfilter = String.Format(Globalization.CultureInfo.InvariantCulture, "Date_Time>=#{0}# AND Date_Time<#{1}#", MinDate, MaxDate)
                Dim FinalResult As Double = -1.0

                If dbFunc <> "" Then
                    ' Count(Result) counts only non-null results and gives 0 for an empty range.
                    ' Min, Max, Avg and Sum over no rows give DBNull, which goes to TestNull with
                    ' -1 as its fallback.
                    FinalResult = TestNull(dt.Compute(String.Format("{0}(Result)", dbFunc), datfilter), -1)
                Else
                    'handle the more complicated functions - do DataTable filtering and then figure that out ourselves here
                    Dim dblList As New List(Of Double)
                    For Each DataRow As DataRow In dt.Select(datfilter)
                        If Not IsDBNull(DataRow("Result")) Then
                            dblList.Add(DataRow("Result"))
                        End If
                    Next
                    Dim Probabilities() As Double = Nothing
                    ' CalcStats fills Probabilities from the filtered values. The cases below read
                    ' the median from index 9, Pct5 from 0, Pct10 from 1, Pct25 from 4, Pct75 from
                    ' 14, Pct90 from 17 and Pct95 from 18.
                    CalcStats(dblList.ToArray(), Probabilities)

                    Select Case AggregateFunction
                        ' Only values greater than zero enter the log average. For example, 2 and
                        ' 8 give exp((ln 2 + ln 8) / 2) = 4. If no value is positive, the result
                        ' stays -1.
                        Case enumAggregateFunction.Geomean
                            Dim sum As Double = 0
                            Dim count As Integer = 0
                            For Each v As Double In dblList
                                If v > 0 Then
                                    count += 1
                                    sum += Math.Log(v)
                                End If
                            Next
                            If count > 0 Then FinalResult = Math.Exp(sum / count)

                        Case enumAggregateFunction.Median : FinalResult = Probabilities(9)
                        Case enumAggregateFunction.Pct5 : FinalResult = Probabilities(0)
                        Case enumAggregateFunction.Pct10 : FinalResult = Probabilities(1)
                        Case enumAggregateFunction.Pct25 : FinalResult = Probabilities(4)
                        Case enumAggregateFunction.Pct75 : FinalResult = Probabilities(14)
                        Case enumAggregateFunction.Pct90 : FinalResult = Probabilities(17)
                        Case enumAggregateFunction.Pct95 : FinalResult = Probabilities(18)
                    End Select

                End If
                Results(StationID) = FinalResult
            End If
        Next

        Return Results
    End Function

	''' <summary>
	''' Splits on "=", so "I=12 J=5 K=3" gives "I", "12 J", "5 K" and "3". Val reads the leading
	''' number of each part, giving the key "12,5,3". The layer is added only when "K=" is present,
	''' so "I=12 J=5" gives "12,5".
	''' </summary>
	Protected Function TryParseIJK(StationID As String, ByRef IJK As String) As Boolean
		If StationID.Contains("I=") And StationID.Contains("J=") Then
			Dim ss As String() = StationID.Split("=")
			IJK = String.Format("{0},{1}", Val(ss(1)), Val(ss(2)))
			If StationID.Contains("K=") Then IJK = IJK & "," & Val(ss(3))

			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Pairs two PCodes for the same station as the X and Y components of a vector. It reports the
	''' vector's magnitude and its direction from Math.Atan2, which is in radians.
	''' </summary>
	Public Overridable Function GetResults(StationIDList As List(Of String), PCodeX As String, PCodeY As String, MinDate As DateTime, MaxDate As DateTime, AggregateFunction As enumAggregateFunction) As Dictionary(Of String, Tuple(Of Single, Single))

        Static MruPCodeX As String = ""
        Static MruPCodeY As String = ""
        Static MruKey As String = ""
        Static MruTable As ConcurrentDictionary(Of String, DataTable) = Nothing
        Dim ThisKey As String = String.Join(vbTab, StationIDList)
		' The cache is keyed on both PCodes and the station list. Swapping X and Y counts as a change
		' and rebuilds it.
		If PCodeX <> MruPCodeX Or PCodeY <> MruPCodeY Or ThisKey <> MruKey Then
            MruTable = New ConcurrentDictionary(Of String, DataTable)
            ' datPurge is assigned here and is not read again in this method.
            Dim datPurge = Now
            ' Stations are loaded in parallel. Each iteration opens its own reader, so the threads
            ' never share a read position; the results meet only in the concurrent dictionary.
            Parallel.For(0, StationIDList.Count, Sub(i)
                                                      Dim StationID As String = StationIDList(i)
                                                      If mStationIDs.Contains(StationID) Then
                                                          Dim d As clsData = OpenReader()
                                                          Dim dtX As DataTable = d.GetDataTable(StationID, PCodeX)
                                                          Dim dtY As DataTable = d.GetDataTable(StationID, PCodeY)
                                                          dtX.PrimaryKey = {dtX.Columns(0)} 'set the key column of the datatable
                                                          ' The added third column holds the Y value for the
                                                          ' same date. Y rows whose date has no X row are
                                                          ' dropped, and X rows with no Y stay null there.
                                                          dtX.Columns.Add("Direction", GetType(Single))
                                                          For Each dr As DataRow In dtY.Rows
                                                              Dim drX As DataRow = dtX.Rows.Find(dr(0))
                                                              If Not drX Is Nothing Then
                                                                  drX(2) = dr(1)
                                                              End If
                                                          Next
                                                          MruTable(StationID) = dtX
                                                      End If
                                                  End Sub)
            MruPCodeX = PCodeX
            MruPCodeY = PCodeY
            MruKey = ThisKey
        End If

        'handle simple case where a station is being asked for on a specific date

        Dim Results As New Dictionary(Of String, Tuple(Of Single, Single))

        ' The workers below run in parallel, so results are collected in a thread-safe dictionary
        ' and copied into a plain Dictionary at the end.
        Dim concurrentDict As New ConcurrentDictionary(Of String, Tuple(Of Single, Single))


        Parallel.ForEach(StationIDList, Sub(StationID)
                                            If Not MruTable.ContainsKey(StationID) Then
                                                concurrentDict(StationID) = New Tuple(Of Single, Single)(-1, -1)
                                                Return
                                            End If
                                            Dim dt As DataTable = MruTable.Item(StationID)
                                            If MinDate = MaxDate Then
                                                Select Case AggregateFunction
                                                    Case enumAggregateFunction.Num 'count aggregate function for only a single date returns 1 for stations with a value for the given day
                                                        ' For an exact date, Num reports (1, 1) for every
                                                        ' station that has a cached table, whether or not a
                                                        ' row exists for that date.
                                                        concurrentDict(StationID) = New Tuple(Of Single, Single)(1, 1)
                                                    Case Else
                                                        Dim dr As DataRow = dt.Rows.Find(MinDate)
                                                        If dr Is Nothing Then
                                                            concurrentDict(StationID) = New Tuple(Of Single, Single)(-1, -1)
                                                        ElseIf dr Is Nothing OrElse IsDBNull(dr(1)) Or IsDBNull(dr(2)) Then
                                                            concurrentDict(StationID) = New Tuple(Of Single, Single)(-1, -1)
                                                        Else
                                                            Dim XVal As Single = dr(1)
                                                            Dim YVal As Single = dr(2)
                                                            ' For example, X = 3 and Y = 4 give magnitude 5 and
                                                            ' direction atan2(4, 3), about 0.927 radians.
                                                            Dim Magnitude As Single = Math.Sqrt(XVal * XVal + YVal * YVal)
                                                            Dim Direction As Single = Math.Atan2(YVal, XVal)
                                                            concurrentDict(StationID) = New Tuple(Of Single, Single)(Magnitude, Direction)
                                                        End If
                                                End Select
                                            Else
                                                'handle the case where min and max are different dates (aggregate function occurs during the range)
                                                Dim datfilter = String.Format(Globalization.CultureInfo.InvariantCulture, "Date_Time>=#{0}# AND Date_Time<#{1}#", MinDate, MaxDate)
                                                ' Same date filter as the single-PCode overload:
                                                ' MinDate is included and MaxDate is excluded. Only
                                                ' rows where both X and Y are present are counted.
                                                Dim iCount As Integer = 0
                                                Dim rSum As Single = 0
                                                Dim XSum As Single = 0
                                                Dim YSum As Single = 0
                                                Dim rMin As Single = Single.MaxValue
                                                Dim rMax As Single = Single.MinValue
                                                Dim MatchDirection As Single = 0
                                                Dim FinalResult As Single = 0
                                                Dim Direction As Single = 0
                                                For Each DataRow As DataRow In dt.Select(datfilter)
                                                    If Not (DataRow Is Nothing OrElse IsDBNull(DataRow(1)) OrElse IsDBNull(DataRow(2))) Then
                                                        Dim XVal As Single = DataRow(1)
                                                        Dim YVal As Single = DataRow(2)
                                                        FinalResult = Math.Sqrt(XVal * XVal + YVal * YVal)
                                                        Direction = Math.Atan2(YVal, XVal)
                                                        iCount += 1
                                                        XSum += XVal
                                                        YSum += YVal
                                                        rSum += FinalResult
                                                        Select Case AggregateFunction
                                                            Case enumAggregateFunction.Min
                                                                If FinalResult < rMin Then
                                                                    rMin = FinalResult
                                                                    MatchDirection = Direction
                                                                End If
                                                            Case enumAggregateFunction.Max
                                                                If FinalResult > rMax Then
                                                                    rMax = FinalResult
                                                                    MatchDirection = Direction
                                                                End If
                                                        End Select
                                                    End If
                                                Next

                                                ' Min and Max report the magnitude of the extreme
                                                ' row together with that row's direction. Mean
                                                ' averages the magnitudes but takes the direction
                                                ' from the summed components, not from averaged
                                                ' angles. With no matching rows, Min gives
                                                ' Single.MaxValue, Max gives Single.MinValue, and
                                                ' Mean gives (0, 0). Any other aggregate keeps the
                                                ' magnitude and direction of the last matching row.
                                                Select Case AggregateFunction
                                                    Case enumAggregateFunction.Num : FinalResult = iCount
                                                    Case enumAggregateFunction.Sum : FinalResult = rSum
                                                    Case enumAggregateFunction.Min : FinalResult = rMin : Direction = MatchDirection
                                                    Case enumAggregateFunction.Max : FinalResult = rMax : Direction = MatchDirection
                                                    Case enumAggregateFunction.Mean
                                                        If iCount > 0 Then
                                                            FinalResult = rSum / iCount
                                                            Direction = Math.Atan2(YSum, XSum)
                                                        End If
                                                End Select
                                                concurrentDict(StationID) = New Tuple(Of Single, Single)(FinalResult, Direction)
                                            End If
                                        End Sub)

        'cast from concurrent to standard dictionary
        For Each key In concurrentDict.Keys
            Results.Add(key, concurrentDict(key))
        Next
        Return Results
    End Function

	''' <summary>
	''' The column is found by a case-sensitive prefix match on the full field name, and the first
	''' match is used. Setting ActiveStationID rewinds, so each call reads the whole station from
	''' its start.
	''' </summary>
	Public Overridable Function GetDataTable(StationID As String, PCode As String) As DataTable
		'Returns a Datatable with the date and result of the first field starting with PCode for the station

		Dim FieldIndex As Integer = -1
		For i = 0 To mFieldNames.Count - 1
			If mFieldNames(i).StartsWith(PCode) Then
				FieldIndex = i
				Exit For
			End If
		Next
		If FieldIndex = -1 Then Throw New ApplicationException("File does not contain the column: " & PCode)
		ActiveStationID = StationID

		Dim dt = SetupDataTable(enumDataTableColumns.Date_Result)

		While Read()
            ' Date_Time is looked up by name on every row; the result column is taken by the
            ' position found above.
            dt.Rows.Add(Me("Date_Time"), Me(FieldIndex))
		End While

		Return dt
	End Function

	''' <summary>
	''' Returns only the column layout, every field typed String, with no rows.
	''' </summary>
	Public Overridable Function GetDataTable() As DataTable

		Dim dt As New DataTable
		With dt.Columns
			For Each s In FieldNames()
				dt.Columns.Add(s, GetType(String))
			Next
		End With
		Return dt
	End Function

	Public Function GetDataTable(StationID As String) As DataTable

		Dim dt = SetupDataTable(enumDataTableColumns.All)
		ActiveStationID = StationID

		Dim nDataRow As DataRow
		While Read()
			nDataRow = dt.NewRow
			' Each record fills only its first NumItems columns; any columns beyond that stay
			' null.
			For i = 0 To NumItems - 1
				nDataRow(i) = Me(i)
			Next
			dt.Rows.Add(nDataRow)
		End While

		Return dt

	End Function

	''' <summary>
	''' Unlike the range filter in GetResults, both MinDate and MaxDate are included here. PCode
	''' goes through FieldIndex, so an unknown code throws on the first record read.
	''' </summary>
	Public Overridable Function GetDataTable(StationIDs() As String, PCode As String, MinDate As DateTime, MaxDate As DateTime) As DataTable
		'Returns a datatable containing StationIDs	and date/time fields transposed for each Par of PCode

		Dim dt As DataTable

		dt = SetupDataTable(enumDataTableColumns.Station_Result)

		For Each StationID As String In StationIDs
			ActiveStationID = StationID

			Dim vDate As DateTime
			While Read()
				vDate = Me("Date_Time")
				If vDate >= MinDate And vDate <= MaxDate Then
					dt.Rows.Add(StationID, Me(PCode))
				End If
			End While
		Next

		Return dt
	End Function

	Public Overridable ReadOnly Property MinDate() As DateTime
		Get
			' MinValue is the "not computed" marker. GetMinMaxDates leaves the value at MaxValue
			' when there is no Date_Time field or no rows, so the pass is not repeated.
			If mMinDate = DateTime.MinValue Then GetMinMaxDates()
			Return mMinDate
		End Get
	End Property

	Public Overridable ReadOnly Property MaxDate() As DateTime
		Get
			If mMaxDate = DateTime.MaxValue Then GetMinMaxDates()
			Return mMaxDate
		End Get
	End Property

	''' <summary>
	''' The PCode must be in mPCodes. An unknown code gives index -1, which is outside the array.
	''' </summary>
	Public Overridable ReadOnly Property MinValue(PCode As String) As Single
		Get
			If mMinValue Is Nothing Then GetMinMaxValues()
			Return mMinValue(mPCodes.IndexOf(PCode))
		End Get
	End Property

	Public Overridable ReadOnly Property MaxValue(PCode As String) As Single
		Get
			If mMaxValue Is Nothing Then GetMinMaxValues()
			Return mMaxValue(mPCodes.IndexOf(PCode))
		End Get
	End Property

	''' <summary>
	''' Each slot starts at +/- infinity so the first value read replaces it; a PCode that never
	''' yields a value keeps the infinity. The pass rewinds before and after, so it leaves the
	''' reader at the start.
	''' </summary>
	Protected Overridable Sub GetMinMaxValues()
		ReDim mMinValue(mPCodes.Count - 1)
		ReDim mMaxValue(mPCodes.Count - 1)
		For p = 0 To mPCodes.Count - 1
			mMinValue(p) = Single.PositiveInfinity
			mMaxValue(p) = Single.NegativeInfinity
		Next

		Rewind()
		Dim v As Double
		While Read()
			For p = 0 To mPCodes.Count - 1
				v = Me(mPCodes(p))
				mMinValue(p) = Math.Min(mMinValue(p), v)
				mMaxValue(p) = Math.Max(mMaxValue(p), v)
			Next
		End While
		Rewind()
	End Sub

	Protected Overridable Sub GetMinMaxDates()
		'Returns the the earliest and latest dates in the file
		mMinDate = DateTime.MaxValue
		mMaxDate = DateTime.MinValue
		Dim i = FieldIndex("Date_Time")
		If i <> -1 Then
			Rewind()
			Dim vDate As Date
			While Read()
				' The text item is converted to Date by implicit conversion, so an item that
				' cannot be read as a date throws here.
				vDate = mItems(i)
				If vDate < mMinDate Then mMinDate = vDate
				If vDate > mMaxDate Then mMaxDate = vDate
			End While
			Rewind()
		End If
	End Sub

	Public Overridable Function Dates() As List(Of DateTime)
		'Returns a collection with date values
		Dim d As New List(Of DateTime)
		Dim i = FieldIndex("Date_Time")
		If i <> -1 Then
			Rewind()
			While Read()
				' The list follows record order and may contain duplicates. Rewinding afterwards
				' leaves the reader ready for a fresh pass.
				d.Add(CDate(mItems(i)))
			End While
			Rewind()
		End If
		Return d
	End Function

	Public ReadOnly Property DataType() As enumDataType
		Get
			Return mDataType
		End Get
	End Property

	''' <summary>
	''' For example, "[Sheet1$]" becomes "Sheet1".
	''' </summary>
	Protected Function RemoveBrackets(s As String) As String
		'Returns s with typical SQL brackets removed
		Return s.Replace("[", "").Replace("]", "").Replace("'", "").Replace("$", "")
	End Function

	''' <summary>
	''' Empties the shared lists in place. The field and PCode lookup dictionaries are left as they
	''' are.
	''' </summary>
	Public Overridable Sub Close()
		'Close the table
		mFieldNames.Clear()
		mItems.Clear()
		mTableNames.Clear()
		mStationIDs.Clear()
		mPCodes.Clear()
	End Sub

#Region "IDisposable Support"
    Private disposed As Boolean = False

	Public Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code. Put cleanup code in Dispose(disposing As Boolean).
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

	''' <summary>
	''' Follows the standard dispose pattern. This class has nothing of its own to release, so
	''' subclasses override this method to free their resources.
	''' </summary>
	Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then

            End If
        End If

        Me.disposed = True
	End Sub

#End Region

	''' <summary>
	''' For example, 10:14:45 moves to 10:15:45 and is then cut to 10:15:00, while 10:14:29 becomes
	''' 10:14:00. Adding the minute first lets 23:59:30 roll over into the next day.
	''' </summary>
	Public Shared Function RoundDateTime(Original As Date) As Date
		'Rounds the time to the nearest minute if the seconds are >= 30
		If Original.Second >= 30 Then Original = Original.AddMinutes(1)
		Return New DateTime(Original.Year, Original.Month, Original.Day, Original.Hour, Original.Minute, 0)
	End Function

    ''' <summary>
    ''' Compares the upper-cased name against WRDBFieldsUpper, so "date_time" and "Date_Time" both
    ''' match.
    ''' </summary>
    Public Function IsWRDBField(FieldName As String) As Boolean
        Dim FieldPos As Integer = Array.IndexOf(WRDBFieldsUpper, FieldName.ToUpper)
        Return FieldPos <> -1
    End Function

End Class
