// Stand-in for the WaterData client library's NWIS water-quality station search, the members 024
// calls. It asks a water-quality portal for the stations in a box, in its WQX XML format; the
// address is the NWISBaseUrl application setting.
using System.Linq;
using System.Net;
using System.Xml.Linq;
using WaterData.NWIS;

namespace WaterData
{
    public class NWISWaterQuality
    {
        public static string BaseUrl = System.Configuration.ConfigurationManager.AppSettings["NWISBaseUrl"] ?? "https://www.waterqualitydata.us/";

        public OrganizationDataType[] GetStations(double minX, double minY, double maxX, double maxY)
        {
            string url = string.Format(System.Globalization.CultureInfo.InvariantCulture,
                "{0}Station/search?bBox={1},{2},{3},{4}&mimeType=xml", BaseUrl, minX, minY, maxX, maxY);
            XDocument doc = XDocument.Parse(new WebClient().DownloadString(url));
            return doc.Descendants().Where(e => e.Name.LocalName == "Organization").Select(org => new OrganizationDataType
            {
                MonitoringLocation = org.Elements().Where(e => e.Name.LocalName == "MonitoringLocation").Select(m => new MonitoringLocationDataType
                {
                    MonitoringLocationIdentity = new MonitoringLocationIdentityDataType
                    {
                        MonitoringLocationIdentifier = Value(m, "MonitoringLocationIdentifier"),
                        MonitoringLocationName = Value(m, "MonitoringLocationName")
                    },
                    MonitoringLocationGeospatial = new MonitoringLocationGeospatialDataType
                    {
                        LatitudeMeasure = Value(m, "LatitudeMeasure"),
                        LongitudeMeasure = Value(m, "LongitudeMeasure")
                    }
                }).ToArray()
            }).ToArray();
        }

        private static string Value(XElement parent, string name)
        {
            return parent.Descendants().Where(e => e.Name.LocalName == name).Select(e => e.Value).FirstOrDefault();
        }
    }
}

namespace WaterData.NWIS
{
    public class OrganizationDataType
    {
        public MonitoringLocationDataType[] MonitoringLocation;
    }

    public class MonitoringLocationDataType
    {
        public MonitoringLocationIdentityDataType MonitoringLocationIdentity;
        public MonitoringLocationGeospatialDataType MonitoringLocationGeospatial;
    }

    public class MonitoringLocationIdentityDataType
    {
        public string MonitoringLocationIdentifier;
        public string MonitoringLocationName;
    }

    public class MonitoringLocationGeospatialDataType
    {
        public string LatitudeMeasure;
        public string LongitudeMeasure;
    }
}
