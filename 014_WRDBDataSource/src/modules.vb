' Reads time series out of DSS files and out of tables reachable through the Jet or ACE OLE DB
' providers, and exposes both through the clsData record interface of Read, Rewind, ActiveTable
' and GetDataTable. clsDataDSS makes a catalog file when it is initialized and lists its pathnames
' as tables. Choosing a pathname loads that whole regular series into two parallel arrays, which
' Read then walks. clsDataOleDB keeps one connection and one open data reader; each ActiveTable or
' ActiveStationID set closes the previous reader and opens a new one. Read closes the connection
' at end of data, so later setters reopen it before running commands.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports atcUtility

Public Class clsDataDSS
    Inherits clsData

    ''' <summary>
    ''' Description of this resource as defined in the DSS Catalog file
    ''' </summary>
    ''' <remarks></remarks>
    Private mDescription As String
    Private mUnits As String

    ''' <summary>
    ''' Parallel arrays filled by getData: index i of mDate_Time is the time of value i in mResult,
    ''' so both always have the same length.
    ''' </summary>
    Private mDate_Time() As DateTime
    Private mResult() As Single

    ''' <summary>
    ''' Positions of the six pathname parts; the code below indexes Split("/") directly instead of
    ''' using these names.
    ''' </summary>
    Const PartA As Short = 1
    Const PartB As Short = 2
    Const PartC As Short = 3
    Const PartD As Short = 4
    Const PartE As Short = 5
    Const PartF As Short = 6

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Loads one regular time series for a pathname into mDate_Time, mResult and mUnits. The
    ''' message file is opened on FORTRAN unit 10 and the DSS file is opened into vfin. Both are
    ''' released on every path out, by hand for a failed open and by the Finally block after that.
    ''' </summary>
    Private Sub getData(ByVal DataPath As String)
        Dim filename, NewMsgFilename As String
        Dim success As Integer
        Const vfaud As Integer = 600
        ' Work area for the DSS routines: vfin(1) is passed to every Z call from ZOPEN through
        ' ZCLOSE for this file.
        Dim vfin(vfaud) As Integer
        Dim startDateJulian As DateTime
        Dim isRTS As Boolean
        Dim msg As String = ""

        'Setup DSS vfin
        filename = mFilename
        NewMsgFilename = filename & ".msg"

        Dim istat, intNumValues, retCode As Integer
        Dim intoff As Integer

        success = FORTRANOPENFILE(NewMsgFilename, Len(NewMsgFilename), 10)
        If success <> 0 Then Throw New FileNotFoundException("Unable to create message file: " & Trim(NewMsgFilename) & "; operation aborted.")

        'Initialize the DSS file
        ZSET("MUNIT", 5, " ", 1, 10) ' so catalog file won't be created - will be done in .DSC read
        ' A nonzero success code from the open is turned into a message below and thrown, after
        ' unit 10 is closed, because the Try/Finally does not cover this step.
        ZOPEN(vfin(1), filename, Len(filename), success)

        Select Case success
            Case -1 : msg = "Unable to create DSS file"
            Case -2 : msg = "Unable to connect to DSS file"
            Case -3 : msg = "Incompatible DSS version"
            Case -10 : msg = "No DSS file name was provided"
            Case Is > 0 : msg = "Error executing FORTRAN open statement"
        End Select
        If success <> 0 Then
            FORTRANCLOSEFILE(10)
            Throw New IOException(msg & ": " & Trim(filename) & "; operation aborted.")
        End If

        Try

        ' Fixed-length buffers give the routines space of a known size to write into, and each
        ' length is passed with it; results come back blank-padded and are trimmed before use.
        Dim dataType As New FixedLengthString(20)
        mUnits = ""

        isRTS = False
        Dim tableA As New FixedLengthString(12)
        Dim tableB As New FixedLengthString(4)
        Dim tableC As New FixedLengthString(8)
        Dim tableF As New FixedLengthString(8)
        Dim DataPath1 As String = DataPath
        ' Asks for the record type and value count of the pathname; intNumValues sizes the arrays
        ' below.
        ZDTYPE(vfin(1), DataPath1, Len(DataPath1), intNumValues, istat, dataType.Value, Len(dataType.Value), retCode)
        ' The flag is set when the type is anything but RTS, and it leads to the exception after
        ' this block, so only regular series get past this point.
        If Trim(dataType.Value) <> "RTS" Then 'Data path does not return to a regular time series
            isRTS = True
        Else
            ' Index 4 of the split is the D part (the start date), because a pathname begins with
            ' "/" and index 0 is empty; "0000" asks for the series from midnight.
            tableA.Value = DataPath1.Split("/")(4)
            tableB.Value = "0000"
            Dim numValues As Integer = intNumValues

            ' ZRRTS fills mResult starting at element 0, which is why the array is sized to the
            ' count before the call.
            ReDim mResult(numValues - 1)
            ZRRTS(vfin(1), DataPath1, Len(DataPath1), tableA.Value, Len(tableA.Value), tableB.Value, Len(tableB.Value), _
                  numValues, mResult(0), tableC.Value, Len(tableC.Value), tableF.Value, Len(tableF.Value), intoff, success)

            Select Case success
                Case 11 '                            REQMNT
                    msg = "No values were requested"
                Case 12 '                            NOTMIN
                    msg = "Non-standard time interval in 'E' part of pathname"
                Case 15 '                            BDSTIM
                    msg = "Starting date or time not recognized"
                Case 20 '                            NOTRTS
                    msg = "Data not recognized as regular-interval time series"
                Case 24 '                            BADPTH
                    msg = "Pathname given does not meet regular-interval time series conventions"
                Case 53 '                            UNPKER
                    msg = "The data could not be uncompressed"
            End Select

            ' Only codes above 10 abort; 10 and below fall through and the series is built from
            ' what was returned.
            If success > 10 Then Throw New InvalidDataException(msg & ": " & Trim(DataPath1) & "; operation aborted.")

            ReDim mDate_Time(intNumValues - 1)
            ' Builds the start time from the D part plus the returned offset in minutes. For
            ' "01JAN2000" the pieces give "01 JAN 2000", and an intoff of 720 adds 720/60/24 = 0.5
            ' day, giving noon.
            startDateJulian = DateTime.FromOADate(MyCDate(Left(tableA.Value, 2) & " " & Mid(tableA.Value, 3, 3) & " " & Mid(tableA.Value, 6)).ToOADate + intoff / 60 / 24)
            ' Index 5 of the split is the E part, the interval text such as "15MIN" or "1DAY".
            Dim tableEU As String = DataPath1.Split("/")(5)
            Dim tInterval As Single
            Dim tMonths As Integer = 0

            ' The E part sets the step in days: "15MIN" gives 15/60/24 ≈ 0.0104 and "6HOUR" gives
            ' 0.25. Months and years are stepped as calendar months through tMonths.
            If Right(tableEU, 3) = "MIN" Then
                tInterval = Val(Left(tableEU, Len(tableEU) - 3)) / 60 / 24
            ElseIf Right(tableEU, 4) = "HOUR" Then
                tInterval = Val(Left(tableEU, Len(tableEU) - 4)) / 24
            ElseIf Right(tableEU, 3) = "DAY" Then
                tInterval = Val(Left(tableEU, Len(tableEU) - 3))
            ElseIf Right(tableEU, 4) = "WEEK" Then
                tInterval = Val(Left(tableEU, Len(tableEU) - 4)) * 7
            ElseIf Right(tableEU, 3) = "MON" Then
                ' "1MON" gives tMonths = 1 and "1YEAR" gives 12; tInterval then stays 0 and the
                ' month branch of the loop below is used.
                tMonths = CInt(Val(Left(tableEU, Len(tableEU) - 3)))
            ElseIf Right(tableEU, 4) = "YEAR" Then
                tMonths = CInt(Val(Left(tableEU, Len(tableEU) - 4))) * 12
            Else
                Throw New InvalidDataException("Invalid time interval: " & tableEU)
            End If

            ' Times are derived from the start and the index, not read from the file. With
            ' "15MIN", i = 4 adds 4 × 15/60/24 days, which is one hour, and with "1MON" i = 4 adds
            ' four calendar months.
            For i As Integer = 0 To numValues - 1
                If tMonths > 0 Then
                    mDate_Time(i) = clsData.RoundDateTime(startDateJulian.AddMonths(i * tMonths))
                Else
                    mDate_Time(i) = clsData.RoundDateTime(DateTime.FromOADate(startDateJulian.ToOADate + DateTime.FromOADate(i * tInterval).ToOADate))
                End If
            Next

            ' Units come back in the tableC buffer and keep its padding to 8 characters.
            mUnits = tableC.Value
        End If

        If isRTS = True Then
            Throw New InvalidDataException("The selected data path does not contain Regular Time Series data.")
        End If

        Finally
            ' Runs on both success and exception, so the DSS file and unit 10 are closed even when
            ' a data error is thrown above.
            ZCLOSE(vfin(1))
            FORTRANCLOSEFILE(10)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the catalog of every pathname in the DSS file to a catalog file on unit 12, which
    ''' Initialize then reads as a .DSC file. The return value is always False.
    ''' </summary>
    Private Function getCatalog() As Boolean
        Dim filename, newmsgfilename As String
        Dim filechar As Integer
        Const vfaud As Integer = 600
        Dim vfin(vfaud) As Integer

        'Setup DSS vfin
        filename = mFilename
        newmsgfilename = filename & ".msg"

        'Initialize the DSS file
        filechar = FORTRANOPENFILE(newmsgfilename, Len(newmsgfilename), 10)

        ZSET("MUNIT", 5, " ", 1, 10) ' so catalog file won't be created - will be done in .DSC read

        ZOPEN(vfin(1), filename, Len(filename), filechar)

        'this sets up the results.dsc (catalog) file
        Dim Aname As New FixedLengthString(132)
        Dim aol As Integer
        ' The 132-character buffer holds the DSS file name, and aol is its trimmed length, so the
        ' padding is not passed as part of the name.
        Aname.Value = filename

        aol = Len(Trim(Aname.Value))
        Dim iunit As Integer = 12
        Dim icattp As Integer = -1
        Dim jcode, nrecs, iunitt, ndtype, ntables, nerror, istat As Integer
        iunitt = 0
        ndtype = 0

        ZOPNCA(Aname.Value, aol, iunit, icattp, jcode, nrecs, iunitt, ndtype, ntables, nerror, istat)
        ' Only a jcode of -1 is taken as a usable catalog; any other value closes the DSS file and
        ' unit 10 before throwing.
        If jcode <> -1 Then
            ZCLOSE(vfin(1))
            FORTRANCLOSEFILE(10)
            Throw New FileLoadException("Unable to open catalog: " & filename & "; operation aborted.")
        End If

        Dim newtabledate As New FixedLengthString(120)
        Dim nummat As Integer = 0
        newtabledate.Value = " "
        Dim larray As Integer = Len(newtabledate.Value)
        Dim ibrdat As Integer = -1
        Dim lprint As Integer = -1

        ' Writes the catalog listing; the blank 120-character newtabledate buffer and the -1 flags
        ' are passed unchanged.
        ZCAT(vfin(1), iunit, iunitt, nummat, newtabledate.Value, larray, ibrdat, lprint, nerror, istat)

        FORTRANCLOSEFILE(iunit)

        ' A second unit is closed only when ZOPNCA reported tables opened on it.
        If ntables <> 0 Then FORTRANCLOSEFILE(iunitt)
        ZCLOSE(vfin(1))

        FORTRANCLOSEFILE(10)

        Return False
    End Function

    ''' <summary>
    ''' Builds the catalog, then reads its .DSC file for the description and the table list. Field
    ''' names are fixed to Date_Time and Result, the order in which Read fills mItems.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal _Filename As String)
        MyBase.Initialize(_Filename)

        mDataType = clsData.enumDataType.DSS
        getCatalog()
        Dim sr As StreamReader = Nothing
        Try

            Application.UseWaitCursor = True

            sr = New StreamReader(System.IO.Path.ChangeExtension(mFilename, ".DSC"))
            Dim lin As String
            Do
                lin = sr.ReadLine
                ' Every non-empty header line up to and including the " Number" line is appended
                ' to mDescription without a separator.
                If lin <> "" Then mDescription &= lin
            Loop Until lin.StartsWith(" Number")

            ' Skips the line after the " Number" line. Each remaining line holds a pathname from
            ' column 18 on, and a line without characters past column 18 is skipped.
            sr.ReadLine()
            Do Until sr.EndOfStream
                lin = sr.ReadLine
                ' Substring(18) starts at the 19th character, so a line must be longer than 18
                ' characters to yield a pathname.
                If lin.Length > 18 Then mTableNames.Add(lin.Substring(18))
            Loop

            mFieldNames.Clear()

            mFieldNames.Add("Date_Time")
            mFieldNames.Add("Result")

        Catch ex As Exception
            ' Rethrows unchanged; the Catch exists only alongside the Finally, which closes the
            ' reader and always turns the wait cursor off.
            Throw

        Finally
            If Not sr Is Nothing Then
                sr.Close()
                sr = Nothing
            End If
            Application.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Steps through the arrays loaded by ActiveTable and puts the time (formatted with
    ''' MyDateTimeFormat) and the value into mItems. The base Read decides first whether reading may
    ''' go on, and Read returns False once mRecordNum is past the last element.
    ''' </summary>
    Public Overrides Function Read() As Boolean
        Try
            Do
                If Not MyBase.Read() Then
                    Return False
                End If

                If mRecordNum > (mResult.Length - 1) Then
                    Return False
                End If

                mItems.Clear()

                mItems.Add(mDate_Time(mRecordNum).ToString(MyDateTimeFormat))
                mItems.Add(CStr(mResult(mRecordNum)))

            Loop Until mResult(mRecordNum) > -900 'skip missing values

            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Both arguments are ignored: the table holds the remaining records of the series loaded for
    ''' ActiveTable, read from the current position onward.
    ''' </summary>
    Public Overrides Function GetDataTable(ByVal StationID As String, ByVal PCode As String) As DataTable
        Dim dt As DataTable = Me.SetupDataTable(enumDataTableColumns.Date_Result)
        Do While Read()
            dt.Rows.Add(New Object() {mItems(0), mItems(1)})
        Loop
        Return dt
    End Function

    ''' <summary>
    ''' Setting a pathname loads its data at once. For "/RIVER/GAGE1/FLOW/01JAN2000/1DAY/OBS/" the
    ''' station list becomes GAGE1 and the parameter list becomes FLOW.
    ''' </summary>
    Public Overrides Property ActiveTable() As String
        Get
            Return MyBase.ActiveTable
        End Get
        Set(ByVal Value As String)
            MyBase.ActiveTable = Value
            getData(Value)

            mStationIDs.Clear()
            mStationIDs.Add(Me.ActiveTable.Split("/")(2))

            mPCodes.Clear()
            mPCodes.Add(Me.ActiveTable.Split("/")(3))

            ' The date range is the first and last array entries, because getData builds the times
            ' in increasing order.
            mMinDate = mDate_Time(0)
            mMaxDate = mDate_Time(mDate_Time.Length - 1)
        End Set
    End Property

    ''' <summary>
    ''' Divides by the last index, not the count: with 101 values, record 50 gives 50 × 100 / 100 =
    ''' 50 percent.
    ''' </summary>
    Public Overrides Function PercentComplete() As Double
        Return (mRecordNum * 100.0) / (mResult.Length - 1)
    End Function

End Class

Public Class clsDataOleDB
    Inherits clsData

    ''' <summary>
    ''' One connection is shared by every command in the class, and mDataReader is the reader that
    ''' Read walks.
    ''' </summary>
    Private mConnection As System.Data.OleDb.OleDbConnection
    Private mDataReader As System.Data.OleDb.OleDbDataReader
    ''' <summary>
    ''' Row count from the last COUNT(*) query, for the whole table or for the active station;
    ''' PercentComplete divides by it.
    ''' </summary>
    Private mNumRecords As Integer
    Private mIsExcel As Boolean = False

#Region " IDisposable Support "
    Private disposed As Boolean = False ' To detect redundant calls
    ''' <summary>
    ''' Releases the connection once; later calls only set the flag again.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                mDataReader = Nothing
                mConnection.Dispose()
                mConnection = Nothing
            End If
        End If
        Me.disposed = True
    End Sub
#End Region

    ''' <summary>
    ''' Picks the provider and data source from the file extension. Access and Excel files list
    ''' their base tables from the schema. Paradox and dBASE use the folder as the data source and
    ''' the file name as the only table, and that table is made active at once.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal _Filename As String)
        MyBase.Initialize(_Filename)
        Dim strConn As New System.Data.OleDb.OleDbConnectionStringBuilder
        mDataType = clsData.enumDataType.OleDB
        strConn.Provider = "Microsoft.Jet.OLEDB.4.0"

        ' Paradox and dBASE treat a folder as the database, so DataSource is the file's directory
        ' with a trailing backslash.
        If Me.mFilename.EndsWith(".DB", StringComparison.OrdinalIgnoreCase) Then
            Me.mFilename = Me.mFilename.ToUpper 'must be caps or Jet OleDb Provider fails
            strConn("Extended Properties") = "Paradox 7.x"
            strConn.DataSource = IO.Path.GetDirectoryName(Me.mFilename) & "\"
        ElseIf Me.mFilename.EndsWith(".DBF", StringComparison.OrdinalIgnoreCase) Then
            strConn("Extended Properties") = "dBASE IV"
            strConn.DataSource = IO.Path.GetDirectoryName(Me.mFilename) & "\"
        ElseIf Me.mFilename.EndsWith(".MDB", StringComparison.OrdinalIgnoreCase) Then
            strConn.DataSource = Me.mFilename
        ElseIf Me.mFilename.EndsWith(".XLS", StringComparison.OrdinalIgnoreCase) Then
            strConn("Extended Properties") = "Excel 8.0;HDR=YES;IMEX=1;MAXSCANROWS=15;READONLY=FALSE"
            strConn.DataSource = Me.mFilename
            mIsExcel = True
        ElseIf Me.mFilename.EndsWith(".XLSX", StringComparison.OrdinalIgnoreCase) Or Me.mFilename.EndsWith(".XLSM", StringComparison.OrdinalIgnoreCase) Then
            strConn.Provider = "Microsoft.ACE.OLEDB.12.0" 'for Office 2007 or later
            strConn("Extended Properties") = "Excel 12.0 xml;HDR=YES;IMEX=1;MAXSCANROWS=15;READONLY=TRUE"
            strConn.DataSource = Me.mFilename
            mIsExcel = True
        End If

        mConnection = New System.Data.OleDb.OleDbConnection(strConn.ConnectionString)

        strConn = Nothing

        If Me.mFilename.EndsWith(".MDB", StringComparison.OrdinalIgnoreCase) Or _
           Me.mFilename.EndsWith(".XLS", StringComparison.OrdinalIgnoreCase) Or _
           Me.mFilename.EndsWith(".XLSX", StringComparison.OrdinalIgnoreCase) Or _
           Me.mFilename.EndsWith(".XLSM", StringComparison.OrdinalIgnoreCase) Then
            Dim tblSchema As System.Data.DataTable
            Dim drTable As DataRow

            'obtain an OleDb DataReader containing the tablenames
            Me.mConnection.Open()
            tblSchema = Me.mConnection.GetSchema("Tables")

            For Each drTable In tblSchema.Rows
                Dim tableName As String
                Dim tableType As String
                tableName = RemoveBrackets(CStr(drTable("Table_Name")))
                ' Sheets come back as names such as "Sheet1$", so the "$" is removed to show
                ' "Sheet1"; ActiveTable adds it back.
                If mIsExcel Then tableName = tableName.Replace("$", "")
                tableType = CStr(drTable("Table_Type"))
                ' Views and system tables are left out, and a name already listed is not added
                ' again.
                If (tableType.ToUpper = "TABLE" Or tableType.ToUpper = "BASE TABLE") And _
                    Not mTableNames.Contains(tableName) Then
                    mTableNames.Add(RemoveBrackets(tableName))
                End If
            Next drTable
            ' The connection is closed so that the first ActiveTable set finds it closed and opens
            ' it itself.
            Me.mConnection.Close()
        Else
            ' For Paradox and dBASE the table name is the file name without its extension, and
            ' selecting it here opens the data reader at once.
            Me.ActiveTable = IO.Path.GetFileNameWithoutExtension(Me.mFilename)
            mTableNames.Add(RemoveBrackets(Me.mActiveTable))
        End If
    End Sub

    ''' <summary>
    ''' Reads the next row of mDataReader into mItems as strings, one per field. A date column named
    ''' DATE uses MyDateFormat, one named TIME uses the short time pattern "t", and others are
    ''' rounded and use MyDateTimeFormat. A null becomes an empty string.
    ''' </summary>
    Public Overrides Function Read() As Boolean
        Try
            If Not MyBase.Read() Then Return False
            mItems.Clear()

            With Me.mDataReader
                If .Read() Then
                    For i As Integer = 0 To .FieldCount - 1
                        If .GetFieldType(i) Is GetType(DateTime) And Not .IsDBNull(i) Then
                            If .GetName(i).ToUpper = "DATE" Then
                                mItems.Add(.GetDateTime(i).ToString(MyDateFormat))
                            ElseIf .GetName(i).ToUpper = "TIME" Then
                                mItems.Add(.GetDateTime(i).ToString("t"))
                            Else
                                mItems.Add(clsData.RoundDateTime(.GetDateTime(i)).ToString(MyDateTimeFormat))
                            End If
                        ElseIf .IsDBNull(i) Then
                            mItems.Add("")
                        Else
                            ' Carriage returns, line feeds and tabs are removed, so each item
                            ' holds no line breaks or tabs.
                            mItems.Add(.GetValue(i).ToString.Replace(ControlChars.CrLf, "").Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, "").Replace(vbTab, ""))
                        End If
                    Next i
                    Return True
                Else
                    ' At end of data the connection is closed; ActiveTable, ActiveStationID and
                    ' GetDataTable reopen it when they find it closed.
                    Me.mConnection.Close()
                    Return False
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Restarts reading by setting the table again without brackets. Because "Sheet1" differs from
    ''' the stored "[Sheet1$]", the setter reruns its queries and opens a fresh reader at the first
    ''' row.
    ''' </summary>
    Public Overrides Sub Rewind()
        MyBase.Rewind()
        Me.ActiveTable = RemoveBrackets(MyBase.ActiveTable)
    End Sub

    ''' <summary>
    ''' The name is compared before bracketing. Setting an Excel sheet "Sheet1" stores "[Sheet1$]",
    ''' and setting "'My Sheet$'" stores "[My Sheet$]".
    ''' </summary>
    Public Overrides Property ActiveTable() As String
        Get
            Return MyBase.ActiveTable
        End Get
        Set(ByVal Value As String)
            If mActiveTable <> Value Then
                If Me.mIsExcel Then
                    'bracketed Excel sheet names end with `, or from provider agnostic version, they end with $
                    Value = String.Format("[{0}$]", Value.Replace("'", "").Replace("$", ""))
                Else
                    Value = String.Format("[{0}]", Value)
                End If

                MyBase.ActiveTable = Value

                ' An open connection means a reader may still hold it, so the reader is closed
                ' before new commands run. After Initialize the connection is closed here and is
                ' opened on the next line.
                If Me.mConnection.State = ConnectionState.Open Then Me.mDataReader.Close()
                If Me.mConnection.State = ConnectionState.Closed Then Me.mConnection.Open()

                mFieldNames.Clear()

                Dim cmd As New System.Data.OleDb.OleDbCommand(String.Format("SELECT * FROM {0}", Value), Me.mConnection)
                ' SchemaOnly returns the column names without reading rows; they fill mFieldNames,
                ' which the ContainsFieldName checks below use.
                Dim dr As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader(CommandBehavior.SchemaOnly)
                Dim cmdCount As OleDb.OleDbCommand
                Dim cmdData As OleDb.OleDbCommand

                If Not dr Is Nothing Then
                    For i As Integer = 0 To dr.FieldCount - 1
                        Me.mFieldNames.Add(dr.GetName(i))
                    Next
                    dr.Close()

                    cmdCount = New System.Data.OleDb.OleDbCommand(String.Format("SELECT COUNT(*) FROM {0}", Value), Me.mConnection)
                    mNumRecords = CInt(cmdCount.ExecuteScalar)

                    mStationIDs.Clear()
                    'attempt to obtain a list of stations from a Station_ID field (if it exists in the schema)
                    If ContainsFieldName("STATION_ID") Then
                        Dim cmdStids As New OleDb.OleDbCommand(String.Format("SELECT DISTINCT STATION_ID FROM {0}", Value), Me.mConnection)
                        dr = cmdStids.ExecuteReader()
                        ' Station IDs are distinct, not null, and sorted, and the first one
                        ' becomes the active station without running the station filter in
                        ' ActiveStationID.
                        While Not dr Is Nothing AndAlso dr.Read()
                            If Not dr.IsDBNull(0) Then mStationIDs.Add(CStr(dr.GetValue(0)))
                        End While
                        dr.Close()
                        mStationIDs.Sort()
                        If mStationIDs.Count > 0 Then
                            mActiveStationID = mStationIDs.Item(0)
                        End If
                    End If

                    mPCodes.Clear()
                    'attempt to obtain a list of parameter codes from a PCode field (if it exists in the schema)
                    If Me.ContainsFieldName("PCODE") Then
                        Dim cmdPcodes As New OleDb.OleDbCommand(String.Format("SELECT DISTINCT PCODE FROM {0}", Value), Me.mConnection)
                        dr = cmdPcodes.ExecuteReader()
                        While Not dr Is Nothing AndAlso dr.Read()
                            If Not dr.IsDBNull(0) Then Me.mPCodes.Add(CStr(dr.GetValue(0)))
                        End While
                        dr.Close()
                        Me.mPCodes.Sort()
                    End If

                    ' Leaves an unfiltered reader over the whole table open for Read.
                    cmdData = New System.Data.OleDb.OleDbCommand(String.Format("SELECT * FROM {0}", Value), Me.mConnection)
                    mDataReader = cmdData.ExecuteReader()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting a station refreshes the row count, the date range, the parameter list and the data
    ''' reader, all limited to that station.
    ''' </summary>
    Public Overrides Property ActiveStationID() As String
        Get
            Return MyBase.ActiveStationID
        End Get
        Set(ByVal Value As String)
            MyBase.ActiveStationID = Value
            Dim cmd As System.Data.OleDb.OleDbCommand           'doing counts every time set

            If Me.mDataReader.IsClosed = False Then Me.mDataReader.Close()
            If Me.mConnection.State = ConnectionState.Closed Then Me.mConnection.Open()
            ' The "?" placeholders in OLE DB are bound by position, so each command gets exactly
            ' one parameter, and a Nothing station is sent as an empty string.
            cmd = New System.Data.OleDb.OleDbCommand(String.Format("SELECT COUNT(*) FROM {0} WHERE Station_ID=?", Me.mActiveTable), Me.mConnection)
            cmd.Parameters.AddWithValue("@Station_ID", If(Value, ""))
            mNumRecords = CInt(cmd.ExecuteScalar)

            cmd = New System.Data.OleDb.OleDbCommand(String.Format("SELECT MIN(Date_Time),MAX(Date_Time) FROM {0} WHERE Station_ID=? GROUP BY Station_ID", Me.mActiveTable), Me.mConnection)
            cmd.Parameters.AddWithValue("@Station_ID", If(Value, ""))

            Dim dr As System.Data.Common.DbDataReader = cmd.ExecuteReader()
            ' With no rows for the station, the previous min and max dates are kept; a null MIN or
            ' MAX becomes 1 Jan 1901.
            If Not dr Is Nothing And dr.Read() Then
                Me.mMinDate = CDate(TestNull(dr.GetValue(0), #1/1/1901#))
                Me.mMaxDate = CDate(TestNull(dr.GetValue(1), #1/1/1901#))
            End If
            dr.Close()

            cmd = New System.Data.OleDb.OleDbCommand(String.Format("SELECT DISTINCT PCODE FROM {0} WHERE Station_ID=?", Me.mActiveTable), Me.mConnection)
            cmd.Parameters.AddWithValue("@Station_ID", If(Value, ""))
            dr = cmd.ExecuteReader()
            mPCodes.Clear()
            While Not dr Is Nothing And dr.Read()
                If Not dr.IsDBNull(0) Then mPCodes.Add(CStr(dr.GetValue(0)))
            End While
            dr.Close()
            cmd.Dispose()

            cmd = New System.Data.OleDb.OleDbCommand(String.Format("SELECT * FROM {0} WHERE Station_ID=?", Me.mActiveTable), Me.mConnection)
            cmd.Parameters.AddWithValue("@Station_ID", If(Value, ""))
            ' Replaces the main reader, so Read now returns only this station's rows.
            Me.mDataReader = cmd.ExecuteReader()
        End Set
    End Property

    ''' <summary>
    ''' Returns Date_Time and Result for one station and parameter, in date order. If the table has
    ''' both PCODE and RESULT columns, rows are filtered on PCODE. Otherwise PCode must name a
    ''' column, and that column is read as the result.
    ''' </summary>
    Public Overrides Function GetDataTable(ByVal StationID As String, ByVal PCode As String) As DataTable
        If Not Me.mStationIDs.Contains(StationID) Then
            Throw New ApplicationException("OleDB table does not contain the station: " & StationID)
        End If

        ' A PCode that matches a column is accepted even when PCODE and RESULT are absent; without
        ' such a column the table must have both PCODE and RESULT.
        If Me.ContainsFieldName(PCode) Then
            FieldIndex(PCode)
        ElseIf Not (Me.ContainsFieldName("PCODE") And Me.ContainsFieldName("RESULT")) Then
            Throw New ApplicationException("OleDB table does not contain the column: " & PCode)
        End If

        If Me.ContainsFieldName("DATE_TIME") Then
            FieldIndex("DATE_TIME")
        Else
            Throw New ApplicationException("OleDB table does not contain the column: " & "DATE_TIME")
        End If

        Dim dt As DataTable
        dt = Me.SetupDataTable(enumDataTableColumns.Station_Result)
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = Me.mConnection
        If Me.ContainsFieldName("PCODE") And Me.ContainsFieldName("RESULT") Then
            cmd.CommandText = String.Format("SELECT DATE_TIME,RESULT FROM {0} WHERE STATION_ID=? AND PCODE=? ORDER BY DATE_TIME", Me.ActiveTable)
            cmd.Parameters.AddWithValue("@STATION_ID", If(StationID, ""))
            cmd.Parameters.AddWithValue("@PCODE", If(PCode, ""))
        Else
            ' Layout with one column per parameter: for PCode "FLOW" the query reads "[FLOW] AS
            ' RESULT", so both layouts give the same two columns.
            cmd.CommandText = String.Format("SELECT DATE_TIME,[{0}] AS RESULT FROM {1} WHERE STATION_ID=? ORDER BY DATE_TIME", PCode, Me.ActiveTable)
            cmd.Parameters.AddWithValue("@STATION_ID", If(StationID, ""))
        End If
        ' One open reader at a time: the main reader is closed (Rewind or ActiveStationID opens it
        ' again), and the connection reopened if the end of data closed it.
        If Me.mDataReader.IsClosed = False Then Me.mDataReader.Close()
        If Me.mConnection.State = ConnectionState.Closed Then Me.mConnection.Open()
        Dim adoDR As OleDb.OleDbDataReader = cmd.ExecuteReader
        While Not adoDR Is Nothing And adoDR.Read
            dt.Rows.Add(New Object() {adoDR.GetValue(0), adoDR.GetValue(1)})
        End While
        adoDR.Close()
        Return dt
    End Function

    ''' <summary>
    ''' Gets the date range of the whole table; with no rows or null dates the range spans
    ''' Date.MinValue to Date.MaxValue.
    ''' </summary>
    Protected Overrides Sub GetMinMaxDates()
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand
        cmd.Connection = Me.mConnection
        cmd.CommandText = "SELECT MIN(DATE_TIME) AS MINDATE, MAX(DATE_TIME) AS MAXDATE FROM " & Me.mActiveTable
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)

        While Not dr Is Nothing And dr.Read
            Me.mMinDate = CDate(TestNull(dr.GetValue(0), Date.MinValue))
            Me.mMaxDate = CDate(TestNull(dr.GetValue(1), Date.MaxValue))
        End While
        dr.Close()
    End Sub

    Public Overrides Function PercentComplete() As Double
        ' Row position against the last counted total: record 25 of 200 gives 12.5 percent.
        Return (mRecordNum * 100.0) / mNumRecords
    End Function

    ''' <summary>
    ''' Closes the data reader if one exists, then the connection; the connection object stays for
    ''' later use until Dispose.
    ''' </summary>
    Public Overrides Sub Close()
        MyBase.Close()
        If Not Me.mDataReader Is Nothing Then Me.mDataReader.Close()
        Me.mConnection.Close()
    End Sub

End Class
