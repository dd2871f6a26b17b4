// Example host for the MapWindow 6 plug-ins 027 HydroAnalyzer and 029 WaterShedModel: it does the
// host's part. Its main window has a menu, a tool strip and a map; it loads both plug-ins and hands
// them these. HydroAnalyzer > HydroAnalyzer OLAP opens the water-use map (data: Maps\BaseData\states.shp
// beside the program, Source\Plugins\HydroAnalyzer\HydroAnalyzer\HydroDB.accdb beside its folder).
// LiDAR Data Provider > LAS Viewer loads SampleData\elevation.asc; LAS2SHP copies SampleData\sample.las.
using System;
using System.Windows.Forms;
using MapWindow.Map;

class Host : Form, IMapPluginArgs
{
    public Map Map { get; } = new Map { Dock = DockStyle.Fill, BackColor = System.Drawing.Color.White };
    public MenuStrip MainMenu { get; } = new MenuStrip();
    public ToolStrip MainToolStrip { get; } = new ToolStrip();
    public ToolStripContainer ToolStripContainer { get; } = new ToolStripContainer { Dock = DockStyle.Fill };

    Host()
    {
        Text = "MapWindow 6 host (example)";
        Size = new System.Drawing.Size(800, 560);
        ToolStripContainer.ContentPanel.Controls.Add(Map);
        ToolStripContainer.TopToolStripPanel.Controls.Add(MainToolStrip);
        Controls.Add(ToolStripContainer);
        Controls.Add(MainMenu);
        MainMenuStrip = MainMenu;
        foreach (IMapPlugin plugin in new IMapPlugin[] { new HydroAnalyzer.Main(), new WaterShedModel.WaterShedModel() })
        {
            plugin.Initialize(this);
            plugin.Activate();
        }
    }

    [STAThread]
    static void Main()
    {
        Application.Run(new Host());
    }
}
