Imports System.IO

''' <summary>
''' Appends time-stamped lines (source and message) to the program's log file.
''' </summary>
Friend Class clsLogger

    Private ReadOnly LogFile As String

    ''' <summary>The log is LogName (WRDB.log when empty) in folder LogDir.</summary>
    Public Sub New(ByVal LogDir As String, ByVal LogName As String)
        If String.IsNullOrEmpty(LogName) Then LogName = "WRDB.log"
        LogFile = Path.Combine(LogDir, LogName)
    End Sub

    Public Sub Write(ByVal Source As String, ByVal Message As String)
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(LogFile))
            File.AppendAllText(LogFile, String.Format("{0:yyyy-MM-dd HH:mm:ss}{1}{2}{1}{3}{4}", Now, vbTab, Source, Message, vbCrLf))
        Catch ex As IOException
            ' A log that cannot be written must not stop the program.
        End Try
    End Sub

End Class
