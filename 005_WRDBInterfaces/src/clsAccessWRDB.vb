' Locates a WRDB installation through a stored setting and starts its programs. DLLPath supplies
' the install folder. WRDBIsInstalled checks that this folder and WRDB.exe inside it exist. Each
' launcher calls that check first, then starts the executable with Shell, passing at most one file
' argument.
Imports System.Windows.Forms

Public Class clsAccessWRDB
    '======================================================================
    Private Const REGAPP As String = "WRDB6"
    '----------------------------------------------------------------------
    Public Shared Function DLLPath() As String
        '----------------------------------------------------------------------
        Dim DebugMode = False

        If DebugMode And System.Diagnostics.Debugger.IsAttached And System.Environment.UserName.Contains("DEVUSER") Then
            DLLPath = "D:\Projects\WRDB 6.0\bin"
        Else
            ' GetSetting reads the per-user VB settings store under the WRDB6 application key.
            ' When no folder has been registered, the default install folder is returned instead.
            DLLPath = GetSetting(REGAPP, "Defaults", "DLL Path 6.1", "C:\Water Resources Database 6.1")


        End If

    End Function

    ''' <summary>
    ''' The folder is only found once it has been registered, so callers pass ErrorMsg by reference
    ''' to get an explanation when the check fails.
    ''' </summary>
    Public Shared Function WRDBIsInstalled(Optional ByRef ErrorMsg As String = "") As Boolean
        '----------------------------------------------------------------------
        '   Checks to see If WRDB is installed
        '----------------------------------------------------------------------

        If System.IO.Directory.Exists(DLLPath) AndAlso System.IO.File.Exists(DLLPath() & "\WRDB.exe") Then
            ErrorMsg = ""
            WRDBIsInstalled = True
        Else
            ErrorMsg = String.Format("Unable to find the necessary WRDB libraries in the expected directory ({0}). You must download and install WRDB 6 for this program to run properly (it is available at www.waterdata.example). If you have installed the latest version of WRDB into a non-default drive or directory, you must run the stand-alone version of WRDB 6 at least once so it can register its location and thus allow this application to find it.", DLLPath())
            WRDBIsInstalled = False
        End If

    End Function

    Public Shared Function LaunchWRDB() As Boolean
        '----------------------------------------------------------------------
        '----------------------------------------------------------------------
        Dim ErrorMsg As String = ""

        ' The message is collected but never shown, so a caller only sees False when WRDB is
        ' missing.
        If WRDBIsInstalled(ErrorMsg) Then
            ' The whole executable path is quoted because the default install folder contains
            ' spaces.
            Shell("""" & DLLPath() & "\WRDB.exe""", AppWinStyle.NormalFocus)
            Return True
        Else

            Return False
        End If

    End Function

    Public Shared Function LaunchWRDBGraph(Optional ByVal GraphFile As String = "") As Boolean
        '----------------------------------------------------------------------
        '----------------------------------------------------------------------
        Dim ErrorMsg As String = ""

        If WRDBIsInstalled(ErrorMsg) Then
            GraphFile = GraphFile.Trim()
            ' For example, My Data\a.gph becomes "My Data\a.gph", while a name that already starts
            ' with a quote is left as it is.
            If GraphFile.Contains(" ") And Not GraphFile.StartsWith("""") Then
                GraphFile = """" & GraphFile & """"
            End If
            ' An empty name adds nothing, so the program starts with no argument. Otherwise a
            ' leading space separates the argument from the quoted executable path.
            If GraphFile <> "" Then
                GraphFile = " " & GraphFile
            End If
            Shell("""" & DLLPath() & "\WRDBGraph.exe""" & GraphFile, AppWinStyle.NormalFocus)
            Return True
        Else
            Return False
        End If

    End Function

    Public Shared Function LaunchWRDBGIS(Optional ByVal GISFile As String = "") As Boolean
        '----------------------------------------------------------------------
        '----------------------------------------------------------------------
        Dim ErrorMsg As String = ""

        If WRDBIsInstalled(ErrorMsg) Then
            GISFile = GISFile.Trim()
            If GISFile.Contains(" ") And Not GISFile.StartsWith("""") Then
                GISFile = """" & GISFile & """"
            End If
            If GISFile <> "" Then
                GISFile = " " & GISFile
            End If

            ' The GIS file goes through the same trimming and quoting as the graph launcher before
            ' it is appended.
            Shell("""" & DLLPath() & "\WRDBGIS.exe""" & GISFile, AppWinStyle.NormalFocus)
            Return True
        Else
            Return False
        End If

    End Function

End Class
