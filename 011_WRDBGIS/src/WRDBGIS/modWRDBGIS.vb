' Opens the GIS form in a mode picked from the first command-line argument: none opens it plainly,
' -L or /L reloads the last map, and an existing file path is loaded; anything else only shows
' usage.
Imports WRDB.GIS
Namespace Global.WRDBGIS
Module modWRDBGIS

    <STAThread()> _
    Public Sub Main()
        Application.EnableVisualStyles()

        Dim strarg As String
        Dim frm As New WRDB.GIS.frmGIS()

        If My.Application.CommandLineArgs.Count = 0 Then
            frm.ShowDialog()
        Else
            ' Quotes are stripped so a quoted path containing spaces still passes FileExists.
            strarg = My.Application.CommandLineArgs.Item(0).Replace("""", "")

            ' Upper-casing and mapping "/" to "-" lets -l, /L and /l all match.
            If strarg.ToUpper.Replace("/", "-") = "-L" Then
                frm.LoadLast = True
                frm.ShowDialog()
            ElseIf My.Computer.FileSystem.FileExists(strarg.Replace("""", "")) Then
                frm.LoadFile = strarg.Replace("""", "")
                frm.ShowDialog()
            Else
                ' VB strings treat \n and \t as literal text, so they are replaced with vbCr and
                ' vbTab here.
                MessageBox.Show(("WRDBGIS usage:\n" & _
                "\t-L or /L\t= load last map\n" & _
                "\tFilename\t= load specified .gis file on startup (enclose in quotes if path " & _
                "contains spaces)").Replace("\n", vbCr).Replace("\t", vbTab), "WRDBGIS", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        frm.Dispose()
        frm = Nothing
    End Sub

End Module
End Namespace
