Imports System
Imports System.Windows.Forms
Imports System.IO
Imports System.Diagnostics

Module modParameters

    Public Function Evaluate(Script As String) As String
        Try
            If Script.StartsWith("=") Then Script = Script.Remove(0, 1)
            Dim TmpFile As String = Path.ChangeExtension(My.Computer.FileSystem.GetTempFileName(), ".vbs")
            ' Write the script text to a temp file
            Dim writer As StreamWriter = New StreamWriter(TmpFile)
            writer.Write("WScript.Echo " + Script)
            writer.Close()
            ' Run the script
            Dim info As ProcessStartInfo = New ProcessStartInfo()
            info.FileName = "cscript"
            info.Arguments = String.Format("""{0}"" //nologo", TmpFile)
            info.UseShellExecute = False
            info.WindowStyle = ProcessWindowStyle.Hidden
            info.CreateNoWindow = True
            info.RedirectStandardOutput = True
            info.RedirectStandardError = True
            Dim process As Process = New Process()
            process.StartInfo = info
            process.Start()
            Dim reader As StreamReader = process.StandardOutput
            Dim errReader As StreamReader = process.StandardError
            process.WaitForExit()
            Dim result As String = reader.ReadLine()
            Dim errors As String = errReader.ReadToEnd()
            reader.Close()
            reader.Dispose()
            errReader.Close()
            errReader.Dispose()
            File.Delete(TmpFile)
            If Not String.IsNullOrEmpty(errors) Then
                Throw New FormatException("Error occurred in this script command: " & Script & vbCrLf & vbCrLf & errors)
            End If
            Return result
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
            Return ""
        End Try
    End Function

End Module
