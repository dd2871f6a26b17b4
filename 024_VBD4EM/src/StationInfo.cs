/*
 * Holds one station's identifier, name and position, filled in property by property from NWIS or
 * NCDC results.
 */
namespace VBD4EM
{
    public class StationInfo
    {
        #region Properties
        public string ID
        {
            get { return _id; }
            set { _id = value; }
        }

        public string Name
        {
            get { return _name; }
            set { _name = value; }
        }

        public double Latitude
        {
            get { return _lat; }
            set { _lat = value; }
        }

        public double Longitude
        {
            get { return _long; }
            set { _long = value; }
        }
        #endregion
        #region Globals
        private string _id = "";
        private string _name = "";
        /// <summary>
        /// Coordinates default to 0.0, so a station whose position is never set sits at latitude 0,
        /// longitude 0.
        /// </summary>
        private double _lat = 0.0;
        private double _long = 0.0;
        #endregion


    }
}
