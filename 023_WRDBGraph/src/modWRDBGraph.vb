' Starts the graph viewer and uses the first command-line argument to choose what to open: an
' empty titled graph, the last graph (-L or /L), a named existing file, or else a usage message.
Imports WRDB.Graph.clsGraph

Module modWRDBGraph
    Sub Main()
        Application.EnableVisualStyles()

        Dim oGraph As New WRDB.Graph.clsGraph
        Dim AppToLoad As String
        If My.Application.CommandLineArgs.Count = 0 Then
            'Just an EXE file was  opened
            oGraph.ShowGraph(Nothing, "", False, "WRDB Graph")
        Else
            ' Quotes are stripped so a quoted path containing spaces passes the file check below.
            AppToLoad = My.Application.CommandLineArgs.Item(0).Replace(Chr(34), "")
            ' Uppercasing and mapping "/" to "-" makes -L, -l, /L and /l all match.
            If AppToLoad.ToUpper.Replace("/", "-") = "-L" Then
                'Load the last graph
                oGraph.iShowGraph(Nothing, "", True)
            Else
                If My.Computer.FileSystem.FileExists(AppToLoad.Replace(Chr(34), "")) Then
                    'Load the file
                    oGraph.iShowGraph(Nothing, AppToLoad.Replace(Chr(34), ""), False)
                Else
                    ' VB strings don't process \n or \t escapes, so they are replaced with real
                    ' carriage-return and tab characters before display.
                    MessageBox.Show("WRDBGraph usage:\n\t-L or /L\t= load last graph\n\tFilename\t= load specified .graph file on startup (enclose in quotes if path contains spaces)".Replace("\n", Chr(13)).Replace("\t", Chr(9)), "WRDBGraph", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
            End If
        End If
        oGraph = Nothing
    End Sub

End Module
