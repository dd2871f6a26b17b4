' Stand-in for MapWinUtility, with the one member the GIS form calls: Log.SetLogFile names the
' file that log lines go to, and starts it with a time stamp.
Namespace MapWinUtility
    Public Class Log
        Public Shared Property FileName As String = ""

        Public Shared Sub SetLogFile(NewFileName As String)
            FileName = NewFileName
            IO.File.AppendAllText(FileName, String.Format("{0:s} log started{1}", DateTime.Now, Environment.NewLine))
        End Sub
    End Class
End Namespace
