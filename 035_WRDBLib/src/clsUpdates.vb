Imports System.IO
Imports System.Net

''' <summary>
''' Looks for a newer release of the program in the update repository (a web address or a folder) and
''' fetches files from it. The repository holds a text file named after the program (e.g.
''' WRDBVersion.txt) whose first line is the newest version number and whose second line is the name of
''' its installer. One copy, linked into every part that checks for updates.
''' </summary>
Friend Class clsUpdates

    Public Event Progress(ByVal Value As Long, ByVal MaxValue As Long, ByVal Text As String)
    Public Event ProgressComplete()

    Private ReadOnly AppName As String
    Private ReadOnly DefaultLocation As String

    Public Sub New(ByVal AppName As String, ByVal UpdateLocation As String)
        Me.AppName = AppName
        DefaultLocation = UpdateLocation
    End Sub

    ''' <summary>
    ''' Checks the repository; when a newer version is there and the user agrees, its installer is
    ''' downloaded and ShutdownCommandline is set to it, and True is returned: the caller then closes so
    ''' that the installer can run. ShowIsUpdatedMsg also reports when no update is found.
    ''' </summary>
    Public Function UpdatesInstalled(ByVal UpdateLocation As String, ByVal ShowIsUpdatedMsg As Boolean, ByRef ShutdownCommandline As String) As Boolean
        If String.IsNullOrEmpty(UpdateLocation) Then UpdateLocation = DefaultLocation
        Dim VersionFile As String = AppName & "Version.txt"
        Dim TempDir As String = Path.GetTempPath
        Try
            If Not DownloadFile(UpdateLocation, TempDir, VersionFile) Then
                If ShowIsUpdatedMsg Then WarningMsg(String.Format("Unable to reach the update repository ({0}); check the update location in your preferences and your network connection.", UpdateLocation), "", Nothing, False, "Check for Updates")
                Return False
            End If
            Dim Lines() As String = File.ReadAllLines(Path.Combine(TempDir, VersionFile))
            Dim NewVersion As Version = Nothing
            If Lines.Length < 2 OrElse Not Version.TryParse(Lines(0).Trim, NewVersion) Then
                If ShowIsUpdatedMsg Then WarningMsg(String.Format("The update repository ({0}) holds no valid version information.", UpdateLocation), "", Nothing, False, "Check for Updates")
                Return False
            End If
            If NewVersion <= My.Application.Info.Version Then
                If ShowIsUpdatedMsg Then MessageBox.Show(String.Format("You have the latest version of {0} ({1}).", AppName, My.Application.Info.Version), "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If MessageBox.Show(String.Format("A new version of {0} ({1}) is available; you have version {2}. Do you want to download and install it now? {0} will close while it is installed.", AppName, NewVersion, My.Application.Info.Version), "Check for Updates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return False
            Dim Installer As String = Lines(1).Trim
            If Not DownloadFile(UpdateLocation, TempDir, Installer) Then
                WarningMsg(String.Format("Unable to download the installer ({0}) from the update repository ({1}).", Installer, UpdateLocation), "", Nothing, False, "Check for Updates")
                Return False
            End If
            ShutdownCommandline = Path.Combine(TempDir, Installer)
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies FileName from the repository Location (a web address or a folder) into the folder DestDir,
    ''' reporting progress; returns False when it cannot be had.
    ''' </summary>
    Public Function DownloadFile(ByVal Location As String, ByVal DestDir As String, ByVal FileName As String) As Boolean
        Dim DestFile As String = Path.Combine(DestDir, FileName)
        Try
            Dim Source As Stream
            Dim Length As Long = -1
            If Location.Contains("://") Then
                Dim request As WebRequest = WebRequest.Create(New Uri(New Uri(If(Location.EndsWith("/"), Location, Location & "/")), Uri.EscapeDataString(FileName)))
                Dim response As WebResponse = request.GetResponse
                Length = response.ContentLength
                Source = response.GetResponseStream
            Else
                Dim SourceFile As String = Path.Combine(Location, FileName)
                If Not File.Exists(SourceFile) Then Return False
                Length = New FileInfo(SourceFile).Length
                Source = File.OpenRead(SourceFile)
            End If
            Directory.CreateDirectory(DestDir)
            Using Src As Stream = Source, Dest As FileStream = File.Create(DestFile)
                Dim buffer(65535) As Byte
                Dim Total As Long = 0
                Do
                    Dim n As Integer = Src.Read(buffer, 0, buffer.Length)
                    If n <= 0 Then Exit Do
                    Dest.Write(buffer, 0, n)
                    Total += n
                    RaiseEvent Progress(Total, Length, "Downloading " & FileName)
                Loop
            End Using
            Return True
        Catch ex As Exception
            If File.Exists(DestFile) Then File.Delete(DestFile)
            Return False
        Finally
            RaiseEvent ProgressComplete()
        End Try
    End Function

End Class
