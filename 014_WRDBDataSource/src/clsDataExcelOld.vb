' Reads rows from an Excel workbook through OleDb and exposes each sheet as a table. Initialize
' checks the file and builds a Jet (.xls) or ACE (any other extension) connection string. It then
' lists sheet names from the schema and sets ActiveTable to the first one. The ActiveTable setter
' calls Rewind, which rebuilds and opens the connection, counts the sheet's rows, opens a reader
' and reloads FieldNames. Read then copies one reader row per call into mItems, and
' PercentComplete relates the base record number to that count.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Public Class clsDataExcelOld
    Inherits clsData

    Private mConnection As OleDbConnection
    Private mCommand As OleDbCommand
    Private mDataReader As OleDbDataReader
    Private mNumRecords As Integer
    Private mExcelFile As String
    Private disposed As Boolean = False

    Public Sub Initialize(ByVal _Filename As String, ByVal _HasHeaders As Boolean)
        MyBase.Initialize(_Filename)
        mDataType = enumDataType.OleDB

        'Does the file exist?
        mExcelFile = _Filename
        mHasHeaders = _HasHeaders
        If Not My.Computer.FileSystem.FileExists(mExcelFile) Then
            ' A missing file fails here, before any connection object is created.
            Throw New System.IO.FileNotFoundException()
        End If

        'Get a connection to the file
        Dim lExcelDataTable As DataTable
        Dim lSB As New OleDbConnectionStringBuilder()

        ' The extension is uppercased, so ".xls" and ".XLS" both choose Jet; ".xlsx", ".xlsm" or
        ' anything else goes to ACE.
        If System.IO.Path.GetExtension(_Filename).ToUpper = ".XLS" Then
            'For XLS
            lSB.Provider = "Microsoft.Jet.OLEDB.4.0"
            ' HDR decides whether the first sheet row supplies column names, and IMEX=1 makes the
            ' driver read mixed-type columns as text.
            lSB("Extended Properties") = String.Format("Excel 8.0;HDR={0};IMEX=1;MAXSCANROWS=15;READONLY=FALSE", IIf(_HasHeaders, "Yes", "No"))
        Else
            'For XLSX
            lSB.Provider = "Microsoft.ACE.OLEDB.12.0"
            lSB("Extended Properties") = String.Format("Excel 12.0;HDR={0};IMEX=1;MAXSCANROWS=15;READONLY=FALSE", IIf(_HasHeaders, "Yes", "No"))
        End If

        lSB.DataSource = _Filename
        mConnection = New OleDbConnection(lSB.ConnectionString)
        lSB = Nothing

        If OpenConnection() Then
            'Get the table names into the class.
            'Populate the columns with the names from the first table in the model.  This will
            'be the default table to read from and pull the Stations and Dates information from.

            lExcelDataTable = mConnection.GetSchema("Tables")
            mTableNames = New Generic.List(Of String)

            For Each lExcelRow As DataRow In lExcelDataTable.Rows
                Dim lTableName As String = lExcelRow("Table_Name")
                ' Schema names arrive as, for example, 'My Sheet$'. Quotes and the dollar sign are
                ' stripped here, and Rewind appends "$" again when it builds its query.
                lTableName = Proper(lTableName).Replace("'", "").Replace("$", "")
                Dim lTableType As String = lExcelRow("Table_Type")
                ' Only TABLE or BASE TABLE entries are kept, and a name that reduces to one
                ' already listed is added once.
                If (lTableType.Equals("TABLE", StringComparison.OrdinalIgnoreCase) Or lTableType.Equals("BASE TABLE", StringComparison.OrdinalIgnoreCase)) And Not mTableNames.Contains(lTableName) Then
                    'Note:  Remove single quote to allow for spaces in sheet names.
                    mTableNames.Add(lTableName)
                End If
            Next

            ' Closed because Rewind disposes this connection and opens a fresh one for every pass.
            mConnection.Close()

            ' If no schema row passed the filter, the list is empty and indexing 0 throws.
            ActiveTable = mTableNames(0)
        End If
    End Sub

    Public Overridable Function OpenConnection() As Boolean
        'Will attempt to open the connection, and return "True" if successful.  Will throw an
        'exception if the connection fails.

        'Check to see if the Connection is busy
        Do Until mConnection.State <> ConnectionState.Connecting
            ' Polls every 500 ms while another open is still in progress, so Open is never called
            ' mid-connect.
            System.Threading.Thread.Sleep(500)
        Loop

        If mConnection.State <> ConnectionState.Open Then
            'Attempt to open connection.
            Try
                mConnection.Open()
                OpenConnection = True
            Catch e As Exception
                ' The provider's exception is kept as the inner exception.
                Throw New System.ApplicationException("Unable to open Excel file; this may be due to the file being opened by another user (or yourself).", e)
            End Try
        Else
            OpenConnection = True
        End If
    End Function

    Public Overrides Property ActiveTable() As String
        Set(ByVal _table As String)
            ' Existing brackets are removed first, so "Sheet1" and "[Sheet1]" are stored the same
            ' way. Setting a table always restarts reading through Rewind.
            _table = "[" & RemoveBrackets(_table) & "]"
            MyBase.ActiveTable = _table
            Rewind()
        End Set
        Get
            Return MyBase.ActiveTable
        End Get
    End Property

    Public Overrides Function Read() As Boolean
        Dim iItem As Integer

        Try
            ' The base Read must succeed before a reader row is consumed.
            If Not MyBase.Read() Then Return False

            If mDataReader.Read Then
                mItems.Clear()

                For iItem = 0 To mDataReader.FieldCount - 1
                    ' Cells are added in reader column order, so mItems lines up index for index
                    ' with FieldNames, and each value passes through TestNull with an empty-string
                    ' default.
                    mItems.Add(TestNull(mDataReader.GetValue(iItem), ""))
                Next
                Read = True
            Else
                Return False
            End If

        Catch e As Exception
            ' Errors are reported through ErrorMsg and end the read loop with False instead of
            ' propagating.
            ErrorMsg("", e)
            Read = False
        End Try

    End Function

    Public Overrides Sub Rewind()
        MyBase.Rewind()
        ' The old reader and connection are released, so each Rewind starts a new query from the
        ' first row.
        If Not mDataReader Is Nothing Then mDataReader.Close()
        mConnection.Dispose()

        'Set the properties of the connection object
        Dim lSB As New OleDbConnectionStringBuilder()
        If System.IO.Path.GetExtension(mFilename).ToUpper = ".XLS" Then
            'For XLS
            lSB.Provider = "Microsoft.Jet.OLEDB.4.0"
            lSB("Extended Properties") = String.Format("Excel 8.0;HDR={0};IMEX=1;MAXSCANROWS=15;READONLY=FALSE", IIf(mHasHeaders, "Yes", "No"))
        Else
            'For XLSX
            lSB.Provider = "Microsoft.ACE.OLEDB.12.0"
            lSB("Extended Properties") = String.Format("Excel 12.0;HDR={0};IMEX=1;MAXSCANROWS=15;READONLY=FALSE", IIf(mHasHeaders, "Yes", "No"))
        End If

        lSB.DataSource = mFilename
        mConnection = New OleDbConnection(lSB.ConnectionString)
        lSB = Nothing

        If OpenConnection() Then
            Dim lExcelDataCommand As New OleDbCommand(String.Format("SELECT COUNT(*) FROM [{0}$]", MyBase.ActiveTable), mConnection)
            ' The row count feeds PercentComplete. Option Strict Off lets the scalar result
            ' convert to Integer.
            mNumRecords = lExcelDataCommand.ExecuteScalar()
            lExcelDataCommand.Dispose()

            mCommand = New OleDbCommand(String.Format("SELECT * FROM [{0}$]", MyBase.ActiveTable), mConnection)
            mDataReader = mCommand.ExecuteReader()
            FieldNames.Clear()

            For iField As Integer = 0 To mDataReader.FieldCount - 1
                FieldNames.Add(mDataReader.GetName(iField))
            Next
        End If

    End Sub

    Public Overrides Function PercentComplete() As Double
        If mNumRecords = 0 Then Return 0
        ' For example, record 50 of 200 gives 25. CInt rounds, so the Double always holds a whole
        ' percent, and a zero count returns 0 instead of dividing.
        Return CInt((mRecordNum * 100.0) / mNumRecords)
    End Function

    Public Overrides Sub Close()
        MyBase.Close()
        mDataReader.Close()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                ' Dispose other objects owned by this instance.
                MyBase.Dispose(disposing)
                mCommand.Dispose()
                mConnection.Close()
                mConnection.Dispose()
            End If
        End If
        ' The flag is set even when disposing is False, so any later call does nothing.
        Me.disposed = True
    End Sub

End Class
