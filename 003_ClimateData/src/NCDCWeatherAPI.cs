/*
 * Builds request URLs for a weather site web service and returns each response body as a raw
 * string. Each constructor fixes the output format and token into a query suffix that is computed
 * once, so every call on an instance reuses them. Each request method joins the base address, a
 * sites segment, the dataset name, the state key and optional dates into a path, appends that
 * suffix, and downloads the result synchronously.
 */
using System;
using System.Linq;
using System.Text;
using System.Net;

namespace ClimateData
{
    public class NCDCWeather
    {
        private const string _urlRequestToken = "http://www7.ncdc.noaa.gov/wsregistration/ws_home.html";
        /// <summary>
        /// The service address: the NCDCBaseUrl application setting, else the NCDC address.
        /// </summary>
        public static string baseUrl = System.Configuration.ConfigurationManager.AppSettings["NCDCBaseUrl"] ?? "http://www7.ncdc.noaa.gov/rest/services/";
        private string _token = "";
        private string _output = "";
        /// <summary>
        /// Placeholder {0} takes the output name and {1} the token; for token "T" with the default
        /// format this becomes "/?output=xml&amp;token=T", which always ends the URL.
        /// </summary>
        private string _argsBase = "/?output={0}&token={1}";
        private string _args = "";

        /// <summary>
        /// Without an explicit format the service is asked for XML.
        /// </summary>
        public NCDCWeather(string token)
        {
            _token = token;
            _output = "xml";
            // Built once here and never rebuilt, because no method changes the token or output
            // afterwards.
            _args = String.Format(this._argsBase, this._output, this._token);
        }

        public NCDCWeather(string token, OutputTypes output)
        {
            _token = token;
            _output = this.outputTypeAsString(output);
            _args = String.Format(this._argsBase, this._output, this._token);
        }

        /// <summary>
        /// For DAILY and state id "04" the URL is baseUrl +
        /// "sites/daily/stateId/04/?output=xml&amp;token=T".
        /// </summary>
        public string SiteRequestByStateId(DatasetTypes datasetType, string stateId)
        {
            string type = this.datasetTypeAsString(datasetType);
            StringBuilder sb = new StringBuilder(NCDCWeather.baseUrl);
            sb.Append(@"sites/");
            sb.Append(type);
            sb.Append(@"/stateId/");
            sb.Append(stateId);
            sb.Append(this._args);
            string url = sb.ToString();
            return this.downloadAsString(url);
        }

        public string SiteRequestByStateId(DatasetTypes datasetType, string stateId, string stateAbbreviation, string startDate, string endDate)
        {
            string type = this.datasetTypeAsString(datasetType);
            StringBuilder sb = new StringBuilder(NCDCWeather.baseUrl);
            sb.Append(@"sites/");
            sb.Append(type);
            sb.Append(@"/stateId/");
            sb.Append(stateId);
            // Null or empty dates add no segment, avoiding an empty "//" in the path; dates are
            // positional, so an end date given alone lands where a start date would.
            if (startDate != null && startDate != "")
            {
                sb.Append(@"/");
                sb.Append(startDate);
            }
            if (endDate != null && endDate != "")
            {
                sb.Append(@"/");
                sb.Append(endDate);
            }
            sb.Append(this._args);
            string url = sb.ToString();
            return this.downloadAsString(url);
        }

        public string SiteRequestByStateAbbreviation(DatasetTypes datasetType, string stateAbbreviation)
        {
            string type = this.datasetTypeAsString(datasetType);
            StringBuilder sb = new StringBuilder(NCDCWeather.baseUrl);
            sb.Append(@"sites/");
            sb.Append(type);
            sb.Append(@"/stateAbbrev/");
            sb.Append(stateAbbreviation);
            sb.Append(this._args);
            string url = sb.ToString();
            return this.downloadAsString(url);
        }

        /// <summary>
        /// Same path rules as the state id overload, keyed by the stateAbbrev segment, e.g.
        /// "sites/isd/stateAbbrev/NC/2001/2002" before the query.
        /// </summary>
        public string SiteRequestByStateAbbreviation(DatasetTypes datasetType, string stateAbbreviation, string startDate, string endDate)
        {
            string type = this.datasetTypeAsString(datasetType);
            StringBuilder sb = new StringBuilder(NCDCWeather.baseUrl);
            sb.Append(@"sites/");
            sb.Append(type);
            sb.Append(@"/stateAbbrev/");
            sb.Append(stateAbbreviation);
            if (startDate != null && startDate != "")
            {
                sb.Append(@"/");
                sb.Append(startDate);
            }
            if (endDate != null && endDate != "")
            {
                sb.Append(@"/");
                sb.Append(endDate);
            }
            sb.Append(this._args);
            string url = sb.ToString();
            return this.downloadAsString(url);


        }

        /// <summary>
        /// A value outside the three named members, such as a cast integer, maps to "", which sends
        /// an empty output parameter.
        /// </summary>
        private string outputTypeAsString(OutputTypes outputType)
        {
            string type = "";
            switch (outputType)
            {
                case OutputTypes.CSV:
                    type = "csv";
                    break;
                case OutputTypes.XML:
                    type = "xml";
                    break;
                case OutputTypes.WATERML:
                    type = "waterml";
                    break;
            }
            return type;
        }

        /// <summary>
        /// An unmatched value returns "", producing a path like "sites//stateId/04".
        /// </summary>
        private string datasetTypeAsString(DatasetTypes datasetType)
        {
            string type = "";
            switch (datasetType)
            {
                case DatasetTypes.DAILY:
                    type = "daily";
                    break;
                case DatasetTypes.ISD:
                    type = "isd";
                    break;
                case DatasetTypes.ISH:
                    type = "ish";
                    break;
                case DatasetTypes.COOP:
                    type = "coop";
                    break;
            }
            return type;
        }

        /// <summary>
        /// DownloadString blocks until the whole body arrives and throws WebException when the
        /// request fails; the text is returned as is, in whatever format the query asked for.
        /// </summary>
        private string downloadAsString(string url)
        {
            WebClient wc = new WebClient();
            return wc.DownloadString(url);
        }
    }

    public enum OutputTypes { XML, CSV, WATERML };
    public enum DatasetTypes { DAILY, ISD, ISH, COOP };

}
