// Stand-in for the MapWindow 6 host: its map control, layers, symbolizers, tool strip and plug-in
// interfaces, only the members the plug-ins call. The map is a plain control that keeps its layers
// and extents and converts between map and pixel coordinates; it draws no layers itself.
// 027 and 029 were built against two host versions that put the plug-in types in different
// namespaces; the second names are subclasses of the first.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using MapWindow.Components;
using MapWindow.Data;
using MapWindow.Drawing;
using MapWindow.Geometries;

namespace MapWindow.Map
{
    public class Map : Control
    {
        public Map() { Layers = new LayerCollection(this); }

        public bool CollectAfterDraw { get; set; }
        public bool CollisionDetection { get; set; }
        public bool ExtendBuffer { get; set; }
        public FunctionModes FunctionMode { get; set; }
        public object Legend { get; set; }
        public object ProgressHandler { get; set; }
        public bool SelectionEnabled { get; set; }
        public LayerCollection Layers { get; private set; }

        private Envelope _extents;
        public Envelope Extents
        {
            get { return _extents; }
            set { _extents = value; Invalidate(); }
        }

        /// <summary>
        /// This stub opens every file it is given as a shapefile feature set, whereas the MapWindow
        /// 6 map chooses the reader by file type, rasters included.
        /// </summary>
        public ILayer AddLayer(string fileName)
        {
            var fs = new FeatureSet();
            fs.Open(fileName);
            return Layers.Add(fs);
        }

        public Point ProjToPixel(Coordinate c)
        {
            if (Extents == null) return Point.Empty;
            return new Point((int)((c.X - Extents.MinX) / Extents.Width * Width), (int)((Extents.MaxY - c.Y) / Extents.Height * Height));
        }

        public Coordinate PixelToProj(Point p)
        {
            if (Extents == null) return new Coordinate();
            return new Coordinate(Extents.MinX + p.X * Extents.Width / Width, Extents.MaxY - p.Y * Extents.Height / Height);
        }
    }

    public class LayerCollection : List<ILayer>
    {
        private readonly Map _map;
        public LayerCollection(Map map) { _map = map; }

        /// <summary>Adds a layer for the data set; the first one sets the map's extents.</summary>
        public ILayer Add(IDataSet dataSet)
        {
            var fs = dataSet as IFeatureSet;
            ILayer layer = fs != null ? (ILayer)new MapPolygonLayer(fs) : new MapRasterLayer((IRaster)dataSet);
            Add(layer);
            if (_map.Extents == null)
            {
                var env = fs != null ? fs.Features.Cast<Feature>().Select(f => f.Geometry.EnvelopeInternal)
                    .Aggregate(new NetTopologySuite.Geometries.Envelope(), (a, e) => { a.ExpandToInclude(e); return a; }) : ((IRaster)dataSet).Bounds.Envelope;
                _map.Extents = new Envelope(new Coordinate(env.MinX, env.MinY), new Coordinate(env.MaxX, env.MaxY));
            }
            _map.Invalidate();
            return layer;
        }
    }

    public class MapPolygonLayer : IMapFeatureLayer
    {
        public MapPolygonLayer(IFeatureSet dataSet) { DataSet = dataSet; Symbolizer = new PolygonSymbolizer(); }
        public IFeatureSet DataSet { get; private set; }
        IDataSet ILayer.DataSet { get { return DataSet; } }
        public IFeatureSymbolizer Symbolizer { get; private set; }
        public bool ShowLabels { get; set; }
        public MapLabelLayer LabelLayer { get; set; }
    }

    public class MapRasterLayer : ILayer
    {
        public MapRasterLayer(IRaster dataSet) { DataSet = dataSet; }
        public IDataSet DataSet { get; private set; }
    }

    public class MapLabelLayer
    {
        public MapLabelLayer(IFeatureLayer layer)
        {
            FeatureLayer = layer;
            Symbology = new LabelScheme();
            Symbolizer = new LabelSymbolizer();
        }
        public IFeatureLayer FeatureLayer { get; private set; }
        public LabelScheme Symbology { get; private set; }
        public LabelSymbolizer Symbolizer { get; private set; }
    }

    public class LabelScheme
    {
        public List<LabelCategory> Categories = new List<LabelCategory> { new LabelCategory() };
    }

    public class LabelCategory
    {
        public string Expression { get; set; }
    }

    public class LabelSymbolizer
    {
        public ContentAlignment Orientation { get; set; }
    }

    public interface IExtension
    {
        void Activate();
        void Deactivate();
        bool IsEnabled { get; set; }
    }

    public interface IMapPlugin : IExtension
    {
        void Initialize(IMapPluginArgs args);
    }

    /// <summary>What the host hands a plug-in: its map, main menu and tool strip.</summary>
    public interface IMapPluginArgs
    {
        Map Map { get; }
        MenuStrip MainMenu { get; }
        ToolStrip MainToolStrip { get; }
        ToolStripContainer ToolStripContainer { get; }
    }
}

namespace MapWindow.Plugins
{
    public class Extension : MapWindow.Map.IExtension
    {
        public bool IsEnabled { get; set; }
        public void Activate() { IsEnabled = true; }
        public void Deactivate() { IsEnabled = false; OnDeactivate(); }
        protected virtual void OnDeactivate() { }
    }
}

namespace MapWindow.Main
{
    [AttributeUsage(AttributeTargets.Class)]
    public class MapWindowPluginAttribute : Attribute
    {
        public MapWindowPluginAttribute(string name) { Name = name; }
        public string Name { get; private set; }
        public string Author { get; set; }
        public string UniqueName { get; set; }
        public string Version { get; set; }
    }
}

namespace MapWindow.PluginInterfaces
{
    public class Extension : MapWindow.Plugins.Extension { }

    public class MapWindowPluginAttribute : MapWindow.Main.MapWindowPluginAttribute
    {
        public MapWindowPluginAttribute(string name) : base(name) { }
    }
}

namespace MapWindow.Drawing
{
    public interface ILayer
    {
        IDataSet DataSet { get; }
    }

    public interface IFeatureLayer : ILayer
    {
        new IFeatureSet DataSet { get; }
    }

    public interface IMapFeatureLayer : IFeatureLayer
    {
        IFeatureSymbolizer Symbolizer { get; }
        bool ShowLabels { get; set; }
        MapWindow.Map.MapLabelLayer LabelLayer { get; set; }
    }

    public interface IFeatureSymbolizer { }

    public interface IPolygonSymbolizer : IFeatureSymbolizer
    {
        void SetFillColor(Color color);
        void SetOutline(Color color, double width);
    }

    public class PolygonSymbolizer : IPolygonSymbolizer
    {
        public Color FillColor { get; private set; }
        public Color OutlineColor { get; private set; }
        public double OutlineWidth { get; private set; }
        public void SetFillColor(Color color) { FillColor = color; }
        public void SetOutline(Color color, double width) { OutlineColor = color; OutlineWidth = width; }
    }
}

namespace MapWindow.Components
{
    public enum FunctionModes { None, Pan }

    public class mwToolStrip : ToolStrip
    {
        public MapWindow.Map.Map Map { get; set; }
    }
}
