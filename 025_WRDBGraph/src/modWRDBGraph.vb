' Starts the graph viewer and picks what it opens from the first command-line argument. It first
' records this executable's path in the registry. With no argument it shows a default graph, with
' -L or /L it reloads the previous graph, and with an existing file path it opens that file. Any
' other argument produces a usage message.
Imports System.IO
Imports System.Windows.Forms

Module modWRDBGraph

    Sub Main()
        Application.EnableVisualStyles()

        Dim sFileToLoad As String

        ' Rewritten on every start, so the stored path follows wherever the program is launched
        ' from.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\USEPA\WASP\7.0", "CbimePostProcessor", My.Application.Info.DirectoryPath & "\WRDBGraph.EXE")

        Dim gg As New WRDB.Graph.clsGraph

        If My.Application.CommandLineArgs.Count() = 0 Then
            'load with default graph
            gg.ShowGraph(Nothing, "", False, "WRDB Graph")
        Else
            sFileToLoad = My.Application.CommandLineArgs(0).Replace("""", "")
            ' Uppercasing and mapping "/" to "-" lets "-l", "/L" and "/l" all match "-L".
            If sFileToLoad.ToUpper().Replace("/", "-") = "-L" Then
                'load previous graph
                gg.iShowGraph(Nothing, "", True)
            Else

                '.mbox, .wqm, .dao - same dialog, different pages
                '.bmd - base map
                '.graph - graph
                sFileToLoad = sFileToLoad.Replace("""", "").Trim()
                Dim sExt As String = Path.GetExtension(sFileToLoad)
                ' An argument naming no existing file, such as a mistyped path, falls through to
                ' the usage message.
                If My.Computer.FileSystem.FileExists(sFileToLoad) Then
                    gg.iShowGraph(Nothing, sFileToLoad, False)
                Else
                    ' VB string literals don't interpret escapes, so the "\n" and "\t" markers are
                    ' swapped for carriage returns and tabs by hand.
                    MessageBox.Show(CStr("WRDBGraph usage:\n\t-L or /L\t= load last graph\n\tFilename\t= load specified .graph, .bmd, etc., file on startup (enclose in quotes if path contains spaces)".Replace("\n", vbCr).Replace("\t", vbTab) & IIf(sFileToLoad <> "", vbCr & vbCr & "The command line was: " & sFileToLoad, "")), "WRDBGraph", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

        gg = Nothing
    End Sub

End Module
