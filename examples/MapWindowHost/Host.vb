' Example host for the MapWindow 4 plug-in 018 (WRDBMapWin.dll): it does the host's part. It opens a
' window with the stand-in host (stubs/MapWindow: toolbar, menus, side panels, status bar; no map is
' drawn), loads each plug-in named on the command line (default WRDBMapWin.dll beside it), calls its
' Initialize with the host, hands it every toolbar/menu click through ItemClicked and calls Terminate
' on closing. Shapefiles (.shp) named on the command line are the map's layers, and a .mwprj file its
' project. With /click:<item> it clicks that item once the window is shown, e.g.
'   MONO_IOMAP=all xvfb-run -a mono bin/MapWindowHost.exe "/click:Water Resources Database"
' which opens WRDB's main window in a side panel (run bin/WRDB.exe once before, so that the plug-in
' finds WRDBLib.dll).
Imports System.Reflection
Imports MapWindow.Interfaces

Module Host
    Private ReadOnly Plugins As New List(Of IPlugin)

    Private Sub HandOn(ItemName As String)
        Dim handled As Boolean = False
        For Each plugin In Plugins
            plugin.ItemClicked(ItemName, handled)
            If handled Then Exit For
        Next
    End Sub

    <STAThread>
    Sub Main(args() As String)
        Application.EnableVisualStyles()
        Dim frm As New Form With {.Text = "MapWindow (stand-in host)", .Size = New Size(1100, 750)}
        frm.Controls.Add(New Panel With {.Dock = DockStyle.Fill, .BackColor = Color.White})
        Dim mapWin As New MapWin(frm)
        AddHandler mapWin.ItemClicked, AddressOf HandOn

        For Each file In args.Where(Function(a) a.EndsWith(".shp", StringComparison.OrdinalIgnoreCase))
            mapWin.Layers.Add(IO.Path.GetFullPath(file))
        Next
        Dim project = args.FirstOrDefault(Function(a) a.EndsWith(".mwprj", StringComparison.OrdinalIgnoreCase))
        If project IsNot Nothing Then mapWin.Project.FileName = IO.Path.GetFullPath(project)
        Dim files = args.Where(Function(a) a.EndsWith(".dll", StringComparison.OrdinalIgnoreCase)).DefaultIfEmpty("WRDBMapWin.dll")
        For Each file In files
            For Each t In Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file)).GetTypes
                If GetType(IPlugin).IsAssignableFrom(t) AndAlso Not t.IsAbstract Then Plugins.Add(CType(Activator.CreateInstance(t), IPlugin))
            Next
        Next
        For Each plugin In Plugins
            plugin.Initialize(mapWin, frm.Handle.ToInt32)
            mapWin.StatusBar(0).Text = "Loaded " & plugin.Name
        Next

        Dim click = args.FirstOrDefault(Function(a) a.StartsWith("/click:"))
        If click IsNot Nothing Then AddHandler frm.Shown, Sub() HandOn(click.Substring(7))
        AddHandler frm.FormClosing, Sub() Plugins.ForEach(Sub(p) p.Terminate())
        Application.Run(frm)
    End Sub
End Module
