' Stand-in for the Windows Script Host shortcut library (IWshRuntimeLibrary, COM), which is not to
' be had here. Written from the project's own calls (038 Program.vb CreateShortcut): a shortcut is
' saved as a small text file holding its settings, one "Name=Value" line each.
Namespace IWshRuntimeLibrary

    Public Class WshShell

        Public Function CreateShortcut(PathLink As String) As Object
            Return New IWshShortcut(PathLink)
        End Function

    End Class

    Public Class IWshShortcut

        Private ReadOnly FullName As String

        Public Sub New(PathLink As String)
            FullName = PathLink
        End Sub

        Public Property TargetPath As String = ""
        Public Property Description As String = ""
        Public Property IconLocation As String = ""
        Public Property WindowStyle As Integer = 1

        Public Sub Save()
            IO.File.WriteAllLines(FullName, {"TargetPath=" & TargetPath, "Description=" & Description,
                                             "IconLocation=" & IconLocation, "WindowStyle=" & WindowStyle})
        End Sub

    End Class

End Namespace
