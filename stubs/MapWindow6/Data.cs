// Stand-in for the MapWindow 6 geometry and data libraries (MapWindow.Geometries, MapWindow.Data):
// only the members the plug-ins call. Shapefiles are read through NetTopologySuite.IO.Esri.Shapefile,
// and the geometry tests are NetTopologySuite's.
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using NetTopologySuite.IO.Esri;
using Nts = NetTopologySuite.Geometries;

namespace MapWindow.Geometries
{
    public class Coordinate : Nts.Coordinate
    {
        public Coordinate() { }
        public Coordinate(double x, double y) : base(x, y) { }
    }

    public class Envelope : Nts.Envelope
    {
        public Envelope(Coordinate p1, Coordinate p2) : base(p1, p2) { }
    }

    public interface IPolygon { }

    /// <summary>A geometry of the host, holding the NetTopologySuite geometry it stands for.</summary>
    public class Geometry
    {
        public Geometry(Nts.Geometry geometry) { NtsGeometry = geometry; }
        public Nts.Geometry NtsGeometry { get; private set; }
        public IList<Coordinate> Coordinates
        {
            get { return NtsGeometry.Coordinates.Select(c => new Coordinate(c.X, c.Y)).ToList(); }
        }
    }

    public class Polygon : Geometry, IPolygon
    {
        public Polygon(Nts.Geometry geometry) : base(geometry) { }
    }

    public static class EnvelopeEM
    {
        public static IPolygon ToPolygon(Envelope envelope)
        {
            return new Polygon(new Nts.GeometryFactory().ToGeometry(envelope));
        }
    }
}

namespace MapWindow.Data
{
    using MapWindow.Geometries;

    public interface IDataSet
    {
        string Name { get; }
    }

    public interface IFeature
    {
        DataRow DataRow { get; }
    }

    public class Feature : IFeature
    {
        public Feature(Nts.Geometry geometry, DataRow row) { Geometry = geometry; DataRow = row; }
        public Nts.Geometry Geometry { get; private set; }
        public DataRow DataRow { get; private set; }
        public bool Intersects(IPolygon polygon)
        {
            return Geometry.Intersects(((Polygon)polygon).NtsGeometry);
        }
    }

    public static class FeatureEM
    {
        public static Geometry Centroid(IFeature feature)
        {
            return new Geometry(((Feature)feature).Geometry.Centroid);
        }

        public static bool Intersects(IFeature feature, Coordinate c)
        {
            return ((Feature)feature).Geometry.Intersects(new Nts.Point(c.X, c.Y));
        }
    }

    public interface IFeatureSet : IDataSet
    {
        List<IFeature> Features { get; }
        bool AttributesPopulated { get; }
        void FillAttributes();
        List<IFeature> SelectByAttribute(string filterExpression);
    }

    /// <summary>A shapefile's features and attribute table, read whole by Open.</summary>
    public class FeatureSet : IFeatureSet
    {
        public string Name { get; private set; }
        public string Filename { get; private set; }
        public DataTable DataTable { get; private set; }
        public List<IFeature> Features { get; private set; }
        public bool AttributesPopulated { get { return DataTable != null; } }

        public void Open(string fileName)
        {
            Filename = fileName;
            Name = Path.GetFileNameWithoutExtension(fileName);
            DataTable = new DataTable(Name);
            Features = new List<IFeature>();
            using (var reader = Shapefile.OpenRead(fileName))
            {
                // Only character fields get a string column here and every other dbf field gets an
                // object column, whereas MapWindow 6 gives numeric, date and logical fields typed
                // columns.
                foreach (var field in reader.Fields)
                    DataTable.Columns.Add(field.Name, field.FieldType == NetTopologySuite.IO.Esri.Dbf.DbfType.Character ? typeof(string) : typeof(object));
                while (reader.Read(out bool deleted))
                {
                    if (deleted) continue;
                    var row = DataTable.Rows.Add(reader.Fields.Select(f => f.Value).ToArray());
                    Features.Add(new Feature(reader.Geometry, row));
                }
            }
        }

        public void FillAttributes()
        {
            if (!AttributesPopulated) Open(Filename);
        }

        public List<IFeature> SelectByAttribute(string filterExpression)
        {
            var rows = new HashSet<DataRow>(DataTable.Select(filterExpression));
            return Features.Where(f => rows.Contains(f.DataRow)).ToList();
        }

        public void Close() { }
    }

    public class RasterBounds
    {
        public Envelope Envelope { get; set; }
    }

    public interface IRaster : IDataSet
    {
        RasterBounds Bounds { get; }
    }

    /// <summary>An ESRI ASCII grid; Open reads the header, which gives the bounds.</summary>
    public class Raster : IRaster
    {
        public string Name { get; private set; }
        public RasterBounds Bounds { get; private set; }

        public void Open(string fileName)
        {
            Name = Path.GetFileNameWithoutExtension(fileName);
            var header = File.ReadLines(fileName).Take(6).Select(l => l.Split((char[])null, System.StringSplitOptions.RemoveEmptyEntries))
                .Where(p => p.Length == 2).ToDictionary(p => p[0].ToLowerInvariant(), p => double.Parse(p[1], System.Globalization.CultureInfo.InvariantCulture));
            double cell = header["cellsize"];
            double x = header.ContainsKey("xllcorner") ? header["xllcorner"] : header["xllcenter"] - cell / 2;
            double y = header.ContainsKey("yllcorner") ? header["yllcorner"] : header["yllcenter"] - cell / 2;
            Bounds = new RasterBounds { Envelope = new Envelope(new Coordinate(x, y), new Coordinate(x + header["ncols"] * cell, y + header["nrows"] * cell)) };
        }
    }
}
