/*
 * Finds water-quality and weather stations, states and counties in a bounding box whose X values
 * are longitudes and Y values are latitudes. Both constructors store the corners and call init.
 * init builds an envelope and a polygon from the corners and points at the SupportFiles\GIS folder
 * beside the running assembly, where the state and county shapefiles are read. NWISStations asks
 * the NWIS service for stations in the box directly. NCDCStations instead finds the states whose
 * shapes intersect the box, requests COOP sites for each state with the stored token, parses the
 * XML replies and keeps only the sites inside the envelope.
 */
using System;
using System.Collections.Generic;
using WaterData;
using ClimateData;
using System.Net;
using MapWindow.Geometries;
using MapWindow.Data;

namespace VBD4EM
{
    public class D4EMData
    {
        private double _minX, _minY, _maxX, _maxY;
        private string _ncdcToken = "";
        private Coordinate _p1, _p2 = null;
        private Envelope _envelope = null;
        private IPolygon _polygonEnvelope = null;
        private string _filePath = "";

        /// <summary>
        /// Corners are stored as given with no ordering check; init must follow because every
        /// lookup reads _envelope, _polygonEnvelope or _filePath.
        /// </summary>
        public D4EMData(double minX, double minY, double maxX, double maxY)
        {
            _minX = minX;
            _minY = minY;
            _maxX = maxX;
            _maxY = maxY;
            init();
        }
        /// <summary>
        /// The token is used only by NCDCWeather; without this constructor the field stays an empty
        /// string.
        /// </summary>
        public D4EMData(double minX, double minY, double maxX, double maxY, string ncdcToken)
        {
            _minX = minX;
            _minY = minY;
            _maxX = maxX;
            _maxY = maxY;
            _ncdcToken = ncdcToken;
            init();
        }

        private void init()
        {
            _p1 = new Coordinate(_minX, _minY);
            _p2 = new Coordinate(_maxX, _maxY);
            _envelope = new Envelope(_p1, _p2);
            _polygonEnvelope = EnvelopeEM.ToPolygon(_envelope);

            string pathName = System.Reflection.Assembly.GetExecutingAssembly().Location;
            // The separator is a hard-coded backslash, so an assembly in folder X resolves to
            // X\SupportFiles\GIS.
            _filePath = System.IO.Path.GetDirectoryName(pathName) + "\\SupportFiles\\GIS";
        }
        /// <summary>
        /// Flattens every monitoring location of every returned organization into one list; unlike
        /// NCDCStations, no envelope filter runs afterwards.
        /// </summary>
        public List<StationInfo> NWISStations()
        {
            List<StationInfo> stationList = null;
            try
            {
                stationList = new List<StationInfo>();
                NWISWaterQuality nwis = new NWISWaterQuality();
                WaterData.NWIS.OrganizationDataType[] orgData = nwis.GetStations(_minX, _minY, _maxX, _maxY);
                WaterData.NWIS.MonitoringLocationDataType mon = null;
                StationInfo s = null;
                for (int i = 0; i < orgData.Length; i++)
                {
                    for (int k = 0; k < orgData[i].MonitoringLocation.Length; k++)
                    {
                        s = new StationInfo();
                        mon = orgData[i].MonitoringLocation[k];
                        s.ID = mon.MonitoringLocationIdentity.MonitoringLocationIdentifier;
                        s.Latitude = Convert.ToDouble(mon.MonitoringLocationGeospatial.LatitudeMeasure);
                        s.Longitude = Convert.ToDouble(mon.MonitoringLocationGeospatial.LongitudeMeasure);
                        s.Name = mon.MonitoringLocationIdentity.MonitoringLocationName;
                        stationList.Add(s);
                    }
                }
            }
            catch (System.Web.Services.Protocols.SoapException sE)
            {
                // A fault containing the no-rows message counts as an empty result, so
                // stationList, created before the call, comes back empty rather than null; any
                // other fault is rethrown with the same message, code and inner exception.
                string m = sE.Message;
                if (!m.Contains("No rows were returned for query"))
                    throw new System.Web.Services.Protocols.SoapException(sE.Message, sE.Code, sE.InnerException);
            }
            return stationList;
        }
        public List<StationInfo> NCDCStations()
        {
            List<StationInfo> stationList = null;
            List<StateInfo> statesFound = null;
            List<StationInfo> stationsFound = null;
            NCDCWeather ncdcSites = null;
            string stationSite = "";
           
              
            try
            {
             // Each state that intersects the box costs one request in the loop below, so a box
             // over three states makes three calls.
             statesFound = FindStatesInBoundingBox();
             stationsFound = new List<StationInfo>();
             ncdcSites = new NCDCWeather(_ncdcToken, OutputTypes.XML);
    


             stationSite = "";
             for (int i = 0; i < statesFound.Count; i++)
             {
                 stationSite = ncdcSites.SiteRequestByStateAbbreviation(DatasetTypes.COOP, statesFound[i].StateAbbreviation);
                 stationsFound.AddRange(parseNCDCXml(stationSite));
             }
             // Replies cover whole states, so sites outside the box are dropped here; for example,
             // a site at longitude -80 is dropped from a box spanning -90 to -85.
             stationList = FilterStationByBoudingBox(stationsFound);
         }
         catch (WebException wE)
         {
             string m = wE.Message;
             // Only a "Server Unavailable" error is turned into a message. Any other WebException
             // is rethrown.
             if (m.Contains("Server Unavailable"))
                 throw new Exception("The NCDC server is unavailable. Please wait at least 30 seconds between download attempts.");
             // A bare throw keeps the original stack trace; exceptions other than WebException
             // pass through uncaught.
             throw;
         }
            return stationList;
        }
        /// <summary>
        /// Builds each point as (Longitude, Latitude) to match the envelope's X/Y order, and keeps
        /// matching stations in their input order.
        /// </summary>
        private List<StationInfo> FilterStationByBoudingBox(List<StationInfo> stations)
        {
            Coordinate stationCoordinate = null;
            List<StationInfo> filterd = new List<StationInfo>();
            for (int i = 0; i < stations.Count; i++)
            {
                stationCoordinate = new Coordinate(stations[i].Longitude, stations[i].Latitude);
                if (_envelope.Contains(stationCoordinate)) filterd.Add(stations[i]);
            }
            return filterd; 
        }
        /// <summary>
        /// Attribute columns are read by position (1 name, 2 FIPS, 4 abbreviation) and cast to
        /// string, so a shapefile with another column layout yields wrong values or an
        /// InvalidCastException.
        /// </summary>
        private List<StateInfo> FindStatesInBoundingBox()
        {
            string fPath = _filePath + "\\states.shp";
            MapWindow.Data.FeatureSet fs = new FeatureSet();
            bool containsVal = false;
            MapWindow.Data.Feature feat = null; // gets assigned a value in the loop. 

            fs.Open(fPath);
            int count = fs.Features.Count;
            List<StateInfo> stateInformation = new List<StateInfo>();
            StateInfo sInfo = null;
            string fips = "";
            string abrv = "";
            string state = "";
            for (int i = 0; i < count; i++)
            {

                feat = fs.Features[i] as MapWindow.Data.Feature;

                // Uses intersection rather than containment, so a state that only touches the box
                // edge is included.
                containsVal = feat.Intersects(_polygonEnvelope);
                if (containsVal)
                {
                    state = (string)feat.DataRow[1];
                    fips = (string)feat.DataRow[2];
                    abrv = (string)feat.DataRow[4];
                    sInfo = new StateInfo(state, abrv, fips);
                    stateInformation.Add(sInfo);
                }
            }
            fs.Close();
            return stateInformation;
        }

        private List<StationInfo> parseNCDCXml(string stationInfo)
        {
            List<StationInfo> siteInfo = new List<StationInfo>();
            System.Xml.XmlDocument doc = new System.Xml.XmlDocument();
            // A null resolver stops the parser from fetching external resources referenced by the
            // reply.
            doc.XmlResolver = null;
            doc.LoadXml(stationInfo);
            // Expects a root sites element of site children; each child must hold stationid, name,
            // lat and lon, or the InnerText access throws a NullReferenceException.
            System.Xml.XmlNodeList stationNodes = doc.SelectNodes("/sites/site");
            System.Xml.XmlNode stationNode = null;
            StationInfo station = null;

            foreach (System.Xml.XmlNode aNode in stationNodes)
            {
                
                station = new StationInfo();
                stationNode = aNode;
                station.ID = stationNode.SelectSingleNode("stationid").InnerText;
                station.Name = stationNode.SelectSingleNode("name").InnerText;
                station.Latitude = Convert.ToDouble(stationNode.SelectSingleNode("lat").InnerText);
                station.Longitude = Convert.ToDouble(stationNode.SelectSingleNode("lon").InnerText);
                siteInfo.Add(station);
            }
            return siteInfo; 
        }
        /// <summary>
        /// Runs the same scan as FindStatesInBoundingBox over counties.shp, reading attribute
        /// columns 0 to 3 by position; it returns an empty list when no county intersects the box.
        /// </summary>
        public List<CountyInfo> FindCountiesInBoundingBox()
        {
            string fPath = _filePath + "\\counties.shp";
            MapWindow.Data.FeatureSet fs = new FeatureSet();
            bool containsVal = false;
            MapWindow.Data.Feature feat = null; // gets assigned a value in the loop. 

            fs.Open(fPath);
            int count = fs.Features.Count;
            List<CountyInfo> countyInformation = new List<CountyInfo>();
            CountyInfo cInfo = null;
            string countyFIPS = "";
            string countyAbrv = "";
            string countyName = "";
            string countyStateFIPS = "";
            for (int i = 0; i < count; i++)
            {

                feat = fs.Features[i] as MapWindow.Data.Feature;

                containsVal = feat.Intersects(_polygonEnvelope);
                if (containsVal)
                {
                    countyFIPS = (string)feat.DataRow[0];
                    countyStateFIPS = (string)feat.DataRow[2];
                    countyAbrv = (string)feat.DataRow[3];
                    countyName = (string)feat.DataRow[1];
                    cInfo = new CountyInfo(countyFIPS, countyAbrv, countyName, countyStateFIPS);
                    countyInformation.Add(cInfo);
                }
            }
            fs.Close();
            return countyInformation;
        }

       


    }
}
