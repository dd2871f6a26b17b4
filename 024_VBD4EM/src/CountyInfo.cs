/*
 * Holds a county's name and FIPS code with its state's name and FIPS code, built by D4EMData from
 * counties.shp.
 */
namespace VBD4EM
{
    public class CountyInfo
    {
        #region Globals
        private string _countyName = "";
        private string _stateName = "";
        private string _stateFIPS = "";
        private string _countyFIPS = "";
        #endregion
        #region Constructors
        public CountyInfo()
        { }
        /// <summary>
        /// Stores each argument as given; the parameterless constructor leaves all four fields as
        /// empty strings.
        /// </summary>
        public CountyInfo(string countyName, string countyFIPS, string stateName, string stateFIPS)
        {
            _countyName = countyName;
            _stateName = stateName;
            _stateFIPS = stateFIPS;
            _countyFIPS = countyFIPS;
        }
        #endregion
    }
}
