Imports MapWindow.Interfaces
Imports Xunit

''' <summary>The MapWindow plug-in (018) in the stand-in host: WRDB's main window opened through clsWRDB.</summary>
Public Class MapWinTests

    <Fact>
    Public Sub ToolbarButtonAndMenuItemOpenAndCloseWrdbMainWindowInAPanel()
        ' WRDB saves its folder here when it starts (clsWRDB.New); the plug-in loads WRDBLib.dll from it.
        SaveSetting("WRDB6", "Defaults", "DLL Path " & GetType(WRDB.MapWin.mwWRDB).Assembly.GetName.Version.ToString(2), AppDomain.CurrentDomain.BaseDirectory)
        Using frm As New Form
            Dim host As New MapWindow.Interfaces.MapWin(frm)
            Dim plugin As IPlugin = New WRDB.MapWin.mwWRDB
            plugin.Initialize(host, 0)
            Dim handled As Boolean
            plugin.ItemClicked("Water Resources Database", handled)
            Assert.True(handled)
            Assert.True(host.Toolbar.ButtonItem("Water Resources Database").Pressed)
            Assert.True(host.Menus("BasinsAnalysis_WRDB").Checked)
            ' The main form's controls, its menu among them, now sit in the host's docked panel.
            Dim pnl As Control = frm.Controls("Water Resources Database")
            Assert.Contains(pnl.Controls.OfType(Of MenuStrip), Function(m) m.Name = "mnuMain")

            plugin.ItemClicked("BasinsAnalysis_WRDB", handled)
            Assert.False(host.Toolbar.ButtonItem("Water Resources Database").Pressed)
            Assert.Null(frm.Controls("Water Resources Database"))

            'Unloaded while open, the plug-in takes its panel and its button away
            plugin.ItemClicked("Water Resources Database", handled)
            plugin.Terminate()
            Assert.Null(frm.Controls("Water Resources Database"))
            Assert.Null(host.Toolbar.ButtonItem("Water Resources Database"))
        End Using
    End Sub

End Class
