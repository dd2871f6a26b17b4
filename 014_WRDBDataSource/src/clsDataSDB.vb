' Reads a SQLite database through the System.Data.SQLite library, which is loaded at run time by
' reflection from an x86 or x64 subfolder, and exposes it through the base class's
' record-by-record interface. Initialize must run first: it loads the library, builds the one
' shared connection and fills the table-name list. Setting ActiveTable loads field names, the row
' count and the distinct station IDs and PCODEs, then leaves a reader open over every row. Setting
' ActiveStationID narrows that reader to one station. Read consumes the shared reader one row at a
' time, Rewind re-runs the query through ActiveTable, and GetDataTable runs its own query for one
' station and parameter series.
Imports System.Data.Common

Public Class clsDataSDB
    Inherits WRDB.DataSource.clsData

    ''' <summary>
    ''' The single connection used by every query here; Initialize and Read close it, and the
    ''' setters and GetDataTable reopen it when they find it closed.
    ''' </summary>
    Private mConnection As DbConnection
    ''' <summary>
    ''' Forward-only reader that Read consumes; it is replaced each time ActiveTable or
    ''' ActiveStationID is set.
    ''' </summary>
    Private mDataReader As DbDataReader
    ''' <summary>
    ''' Row count from the latest COUNT(*) query, over the whole table or one station;
    ''' PercentComplete divides by it.
    ''' </summary>
    Private mNumRecords As Integer
    ''' <summary>
    ''' Used both as the namespace prefix for type names and as the file name of the library.
    ''' </summary>
    Private Const SQLiteName As String = "System.Data.SQLite"
    ''' <summary>
    ''' Stays Nothing until Initialize loads the library; CreateInstance cannot work before then.
    ''' </summary>
    Private SQLiteAssembly As System.Reflection.Assembly = Nothing
    Private disposed As Boolean = False

    Public Sub New()
        MyBase.new()
    End Sub
    ''' <summary>
    ''' Builds a type from the loaded library by its short name, ignoring case, so
    ''' "SQLiteConnection" resolves to System.Data.SQLite.SQLiteConnection. With no arguments it
    ''' uses the default constructor; otherwise it passes args to a matching constructor.
    ''' </summary>
    Private Function CreateInstance(MemberName As String, ParamArray args As Object()) As Object
        Dim res As Object
        If args.Length = 0 Then
            res = SQLiteAssembly.CreateInstance(SQLiteName & "." & MemberName, True)
        Else
            res = SQLiteAssembly.CreateInstance(SQLiteName & "." & MemberName, True, Reflection.BindingFlags.CreateInstance, Nothing, args, Nothing, Nothing)
        End If
        Return res
    End Function

    ''' <summary>
    ''' Binds a value by name through the provider-neutral DbParameter, so station and PCODE values
    ''' reach the query without being pasted into the SQL text.
    ''' </summary>
    Private Sub AddParameter(ByVal cmd As DbCommand, ByVal name As String, ByVal value As Object)
        Dim prm As DbParameter = cmd.CreateParameter()
        prm.ParameterName = name
        prm.Value = value
        cmd.Parameters.Add(prm)
    End Sub

    Public Overrides Sub Initialize(ByVal _Filename As String)
        MyBase.Initialize(_Filename)
        mDataType = clsData.enumDataType.SQLite

        Dim basedir As String = My.Application.Info.DirectoryPath
        ' The folder follows the process bitness. A 64-bit process loads
        ' basedir\x64\System.Data.SQLite.dll and a 32-bit one loads
        ' basedir\x86\System.Data.SQLite.dll.
        Dim sixfour As String = basedir & "\x86\"
        If Environment.Is64BitProcess Then
            sixfour = basedir & "\x64\"
        End If
        Dim SQLiteFullName As String = sixfour & SQLiteName & ".dll"

        If Not My.Computer.FileSystem.FileExists(SQLiteFullName) Then
            Throw New System.IO.FileNotFoundException(String.Format("The library for SQLite could not be found ({0}); please place the required library in the path.", SQLiteFullName.Replace("\", "\\")))
        End If

        ' LoadFile loads from this exact path, so a copy elsewhere on the probing path is not
        ' used.
        SQLiteAssembly = System.Reflection.Assembly.LoadFile(SQLiteFullName)

        CreateConnection()
        ' The connection is opened only for the schema query and is closed again below; the
        ' ActiveTable setter reopens it.
        mConnection.Open()
        'Get a list of tables in this database.
        Dim dt As DataTable = mConnection.GetSchema("Tables")
        For Each dr As DataRow In dt.Rows
            ' Table names are kept without brackets, and a name already in the list is not added
            ' twice.
            Dim tablename As String = RemoveBrackets(CType(dr("Table_Name"), String))
            Dim tabletype As String = dr("Table_Type")
            ' Only the TABLE and BASE TABLE types are kept, compared without regard to case; any
            ' other Table_Type is skipped.
            If (tabletype.ToUpper = "TABLE" Or tabletype.ToUpper = "BASE TABLE") And Not mTableNames.Contains(tablename) Then
                mTableNames.Add(RemoveBrackets(tablename))
            End If
        Next
        mConnection.Close()
    End Sub

    Public Overrides Function Read() As Boolean
        Try
            ' If the base class stops the read, no row is consumed and mItems keeps the previous
            ' row.
            If Not MyBase.Read() Then Return False
            ' mItems holds only the current row, one string per column in reader order.
            mItems.Clear()
            With mDataReader
                If .Read() Then
                    For iField As Integer = 0 To .FieldCount - 1
                        ' Non-null date columns are formatted by column name. DATE uses the short
                        ' date format, TIME uses the short time pattern "t", and every other name
                        ' is rounded and written in the full date-time format.
                        If (.GetFieldType(iField) Is GetType(Date)) And Not (.IsDBNull(iField)) Then
                            If .GetName(iField).ToUpper = "DATE" Then
                                mItems.Add(CType(.GetDateTime(iField), DateTime).ToString(modCommon.MyDateFormat()))
                            ElseIf .GetName(iField).ToUpper = "TIME" Then
                                mItems.Add(CType(.GetDateTime(iField), DateTime).ToString("t"))
                            Else
                                mItems.Add(RoundDateTime(CType(.GetDateTime(iField), DateTime)).ToString(modCommon.MyDateTimeFormat()))
                            End If
                        ' A null becomes an empty string, so mItems always has FieldCount entries.
                        ElseIf .IsDBNull(iField) Then
                            mItems.Add("")
                        Else
                            ' Line breaks and tabs are removed so that each value stays on one
                            ' line.
                            mItems.Add(.GetValue(iField).ToString.Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbTab, ""))
                        End If
                    Next
                    Return True
                Else
                    ' At the end of the data both the reader and the connection are closed; later
                    ' property sets reopen the connection.
                    mDataReader.Close()
                    mConnection.Close()
                    Return False
                End If
            End With
        Catch ex As Exception
            ' Errors are reported through ErrorMsg and then treated like the end of the data.
            ErrorMsg("", ex)
            Return False
        End Try
    End Function
    Public Overrides Sub Rewind()
        MyBase.Rewind()
        ' Reassigning the unbracketed name reruns the setter, which requeries because it differs
        ' from the bracketed mActiveTable.
        ActiveTable = RemoveBrackets(MyBase.ActiveTable)
    End Sub
    ''' <summary>
    ''' Constructs the provider's command builder by reflection, with the adapter as its only
    ''' constructor argument.
    ''' </summary>
    Private Function CommandBuilder(ByVal da As System.Data.Common.DbDataAdapter) As System.Data.Common.DbCommandBuilder
        Return CreateInstance("SQLiteCommandBuilder", da)
    End Function
    Private Function Command(ByVal da As System.Data.Common.DbDataAdapter) As System.Data.Common.DbCommand
        Return CreateInstance("SQLiteCommand", da)
    End Function

    Public Overrides Property ActiveTable() As String
        Get
            Return MyBase.ActiveTable
        End Get
        Set(ByVal value As String)
            If mActiveTable <> value Then
                ' The bracketed name is what gets stored and put into the SQL, so "My Table"
                ' becomes "[My Table]" and names with spaces still parse.
                value = String.Format("[{0}]", value)
                MyBase.ActiveTable = value
                ' After Initialize the connection is closed, so the first set skips this branch
                ' while mDataReader is still Nothing.
                If mConnection.State = ConnectionState.Open Then
                    mDataReader.Close()
                End If
                If mConnection.State = ConnectionState.Closed Then
                    mConnection.Open()
                End If
                mFieldNames.Clear()
                Dim cmd As DbCommand = mConnection.CreateCommand
                cmd.CommandText = String.Format("SELECT * FROM {0}", value)
                ' SchemaOnly returns column names without fetching any rows.
                Dim dr As DbDataReader = cmd.ExecuteReader(CommandBehavior.SchemaOnly)
                If dr IsNot Nothing Then
                    For iColumn As Integer = 0 To dr.FieldCount - 1
                        mFieldNames.Add(dr.GetName(iColumn))
                    Next
                    dr.Close()
                    Dim crc As DbCommand = mConnection.CreateCommand
                    crc.CommandText = String.Format("SELECT COUNT(*) FROM {0}", value)
                    ' The scalar result is converted to Integer implicitly.
                    mNumRecords = crc.ExecuteScalar
                    mStationIDs.Clear()
                    ' Null station IDs are skipped and the rest are sorted. The first one is
                    ' written straight to mActiveStationID, so the filtered query in the
                    ' ActiveStationID setter does not run here.
                    If ContainsFieldName("STATION_ID") Then
                        Dim cmds As DbCommand = mConnection.CreateCommand
                        cmds.CommandText = String.Format("SELECT DISTINCT STATION_ID FROM {0}", value)
                        dr = cmds.ExecuteReader
                        While dr IsNot Nothing AndAlso dr.Read()
                            If Not dr.IsDBNull(0) Then mStationIDs.Add(dr.GetValue(0))
                        End While
                        dr.Close()
                        mStationIDs.Sort()
                        If mStationIDs.Count > 0 Then mActiveStationID = mStationIDs(0)
                    End If
                    mPCodes.Clear()
                    If ContainsFieldName("PCODE") Then
                        Dim cmdp As DbCommand = mConnection.CreateCommand
                        cmdp.CommandText = String.Format("SELECT DISTINCT PCODE FROM {0}", value)
                        dr = cmdp.ExecuteReader
                        While dr IsNot Nothing AndAlso dr.Read()
                            If Not dr.IsDBNull(0) Then mPCodes.Add(dr.GetString(0))
                        End While
                        dr.Close()
                        mPCodes.Sort()
                    End If

                    ' This unfiltered reader stays open for Read to consume.
                    Dim cmdr As DbCommand = mConnection.CreateCommand
                    cmdr.CommandText = String.Format("SELECT * FROM {0}", value)
                    mDataReader = cmdr.ExecuteReader
                End If
            End If
        End Set
    End Property

    Public Overrides Property ActiveStationID As String
        Get
            Return MyBase.ActiveStationID
        End Get
        Set(ByVal value As String)
            MyBase.ActiveStationID = value
            ' Relies on mDataReader already existing from an earlier ActiveTable set.
            If Not mDataReader.IsClosed Then mDataReader.Close()
            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            Dim cmd As DbCommand = mConnection.CreateCommand
            ' One command and its single @StationID parameter serve the count, date-range and
            ' PCODE queries below.
            AddParameter(cmd, "@StationID", value)
            cmd.CommandText = String.Format("SELECT COUNT(*) FROM {0} WHERE Station_ID=@StationID", mActiveTable)
            mNumRecords = cmd.ExecuteScalar

            cmd.CommandText = String.Format("SELECT MIN(Date_Time),MAX(Date_Time) FROM {0} WHERE Station_ID=@StationID GROUP BY Station_ID", mActiveTable)
            Dim dr As DbDataReader = cmd.ExecuteReader
            If dr IsNot Nothing And dr.Read Then
                ' A null aggregate becomes 1901-01-01. If the station has no rows, no row is read
                ' and the previous min and max dates are kept.
                mMinDate = CDate(TestNull(dr.GetValue(0), New Date(1901, 1, 1)))
                mMaxDate = CDate(TestNull(dr.GetValue(1), New Date(1901, 1, 1)))
            End If
            dr.Close()
            mPCodes.Clear()
            If ContainsFieldName("PCODE") Then
                cmd.CommandText = String.Format("SELECT DISTINCT PCODE FROM {0} WHERE Station_ID=@StationID", mActiveTable)
                dr = cmd.ExecuteReader
                While dr IsNot Nothing And dr.Read
                    If Not dr.IsDBNull(0) Then mPCodes.Add(dr.GetValue(0))
                End While
                dr.Close()
            End If
            ' The final reader gets its own command with a fresh parameter, because this one is
            ' disposed here.
            cmd.Dispose()

            Dim cmdr As DbCommand = mConnection.CreateCommand
            AddParameter(cmdr, "@StationID", value)
            cmdr.CommandText = String.Format("SELECT * FROM {0} WHERE Station_ID=@StationID", mActiveTable)
            mDataReader = cmdr.ExecuteReader
        End Set
    End Property

    ''' <summary>
    ''' Checks StationID against the list built by the ActiveTable setter, then reads one time
    ''' series as DATE_TIME and RESULT ordered by time. A long table has PCODE and RESULT columns
    ''' and filters rows on PCODE. A wide table has one column per parameter, so PCode "TEMP" gives
    ''' "SELECT DATE_TIME,TEMP AS RESULT". The long layout is chosen whenever both columns exist.
    ''' The connection is left open and mDataReader is not touched.
    ''' </summary>
    Public Overloads Function GetDataTable(ByVal StationID As String, ByVal PCode As String) As DataTable
        If Not mStationIDs.Contains(StationID) Then
            Throw New ApplicationException("SQLite table does not contain the station: " & StationID)
        Else
            If ContainsFieldName(PCode) Then
                Dim index As Integer = FieldIndex(PCode)
            ElseIf ContainsFieldName("PCODE") And ContainsFieldName("RESULT") Then
                'This is ok
            Else
                Throw New ApplicationException("SQLite table does not contain the column: " & PCode)
            End If
            If ContainsFieldName("DATE_TIME") Then
                Dim index As Integer = FieldIndex("DATE_TIME")
            Else
                Throw New ApplicationException("SQLite table does not contain the column: DATE_TIME")
            End If
            Dim dt As DataTable = SetupDataTable(enumDataTableColumns.Station_Result)
            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            Dim cmd As DbCommand = mConnection.CreateCommand
            AddParameter(cmd, "@StationID", StationID)
            If ContainsFieldName("PCODE") And ContainsFieldName("RESULT") Then
                AddParameter(cmd, "@PCode", PCode)
                cmd.CommandText = String.Format("SELECT DATE_TIME,RESULT FROM {1} WHERE STATION_ID=@StationID AND PCODE=@PCode ORDER BY DATE_TIME", PCode, MyBase.ActiveTable)
            Else
                cmd.CommandText = String.Format("SELECT DATE_TIME,{0} AS RESULT FROM {1} WHERE STATION_ID=@StationID ORDER BY DATE_TIME", PCode, MyBase.ActiveTable)
            End If
            Dim dr As DbDataReader = cmd.ExecuteReader
            While dr IsNot Nothing And dr.Read
                dt.Rows.Add(New Object() {dr.GetValue(0), dr.GetValue(1)})
            End While
            dr.Close()
            Return dt
        End If

    End Function

    Protected Overrides Sub GetMinMaxDates()
        ' Uses mConnection in whatever state it is in, without opening it. An empty table gives
        ' null aggregates, which become Date.MinValue and Date.MaxValue.
        Dim cmd As DbCommand = mConnection.CreateCommand
        cmd.CommandText = String.Format("SELECT MIN(DATE_TIME) AS MINDATE, MAX(DATE_TIME) AS MAXDATE FROM {0}", mActiveTable)
        Dim dr As DbDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
        While dr IsNot Nothing And dr.Read
            mMinDate = CDate(TestNull(dr.GetValue(0), Date.MinValue))
            mMaxDate = CDate(TestNull(dr.GetValue(1), Date.MaxValue))
        End While
        dr.Close()
    End Sub
    Public Overrides Function PercentComplete() As Double
        ' The arithmetic is in Double, so 50 of 200 records gives 25.0; with zero records the
        ' result is NaN or infinity rather than an exception.
        Return mRecordNum * 100.0 / mNumRecords
    End Function

    Public Overrides Sub Close()
        ' The base class closes first, then the reader and the connection.
        MyBase.Close()
        mDataReader.Close()
        mConnection.Close()
    End Sub
    Private Sub CreateConnection()
        Dim csbr As Object
        Try
            ' The builder forms the connection string from mFilename. Its property is set through
            ' a late-bound Object.
            csbr = CreateInstance("SQLiteConnectionStringBuilder")
            csbr.DataSource = mFilename
            mConnection = CreateInstance("SQLiteConnection", csbr.ConnectionString)
            csbr = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                ' The reader reference is dropped without being closed; the connection is
                ' disposed. The disposed flag makes repeat calls do nothing.
                mDataReader = Nothing
                mConnection.Dispose()
                mConnection = Nothing
            End If
        End If
        Me.disposed = True
    End Sub
End Class
