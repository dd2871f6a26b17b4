/*
 * Holds a state's name, abbreviation and FIPS code as read from states.shp by D4EMData, which
 * passes the abbreviation on to per-state NCDC site requests.
 */
namespace VBD4EM
{
    public class StateInfo
    {
        #region Properties
        public string StateName
        {
            get { return _stateName; }
            set { _stateName = value; }
        }
        public string StateAbbreviation
        {
            get { return _stateAbbrev; }
            set { _stateAbbrev = value; }
        }
        public string FIPS
        {
            get { return _FIPS; }
            set { _FIPS = value; }
        }
        #endregion
        #region Globals
        private string _stateName = "";
        private string _stateAbbrev = "";
        private string _FIPS = "";
        #endregion 
        #region Constructors
        public StateInfo()
        { }
        /// <summary>
        /// Arguments are stored without checks; the parameterless constructor leaves all three as
        /// empty strings for the properties to set later.
        /// </summary>
        public StateInfo(string stateName, string stateAbbreviation, string FIPS)
        {
            _stateName = stateName;
            _stateAbbrev = stateAbbreviation;
            _FIPS = FIPS;
        }
        #endregion
    }
}
