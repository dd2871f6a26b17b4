/*
 * Reads and writes single text values in a project XML document rooted at site, and in a separate
 * configuration document rooted at VB2config. It also saves and loads DataSet and DataTable
 * contents as XML files. Every named getter and setter passes one of the precompiled XPath
 * expressions at the bottom of the class to getSiteValue or setSiteValue (or
 * getConfigProjFileName). These act only when the expression matches exactly one element;
 * otherwise they return an empty string or leave the document unchanged. Numbers and coordinates
 * are stored as text formatted in the current culture, and NaN or a missing point is written as an
 * empty string.
 */
using System;
using System.Xml;
using System.Xml.XPath;
using System.Data;
using System.IO;
using System.Text;

namespace VBTools
{
    /// <summary>
    /// All members are static and no call keeps state of its own; the compiled XPath fields are
    /// shared by every caller.
    /// </summary>
    public class XmlUtils
    {
        // Methods
        public static string getDataSheetDataFileName(XPathNavigator nav)
        {
            return getSiteValue(nav, datasheetfilenameNode);
        }

        public static void setDataSheetDataFileName(XPathNavigator nav, string path)
        {
            setSiteValue(nav, datasheetfilenameNode, path);
        }

        /// <summary>
        /// Reads the same modeled_data filespec node as getModeledDataFileName, so the two getters,
        /// setModelingTabDataFileName and setModeledDataFileName all address one value.
        /// </summary>
        public static string getModelingTabDataFileName(XPathNavigator nav)
        {
            return getSiteValue(nav, modeleddatafilenameNode);
        }

        public static void setModelingTabDataFileName(XPathNavigator nav, string path)
        {
            setSiteValue(nav, modeleddatafilenameNode, path);
        }

        public static string getPredictionTabDataFileName(XPathNavigator nav)
        {
            return getSiteValue(nav, PredictionDataFleNameNode);
        }

        public static void setPredictionTabDataFileName(XPathNavigator nav, string path)
        {
            setSiteValue(nav, PredictionDataFleNameNode, path);
        }

        /// <summary>
        /// Uses the configuration document's path rather than a site path, so the navigator must be
        /// over a document rooted at VB2config; on any mismatch the result is an empty string.
        /// </summary>
        public static string getConfigProjFile(XPathNavigator xmlNav)
        {
            return getConfigProjFileName(xmlNav, configProjFile);
        }

        public static void setConfigProjFileName(XPathNavigator xmlNav, string filename)
        {
            setSiteValue(xmlNav, configProjFile, filename);
        }

        /// <summary>
        /// Utility to get XML configuration file name for the user-supplied XmlNavigator object.
        /// </summary>
        /// <param Name="xmlNav">XmlNavigator object over the XML configuration file</param>
        /// <param Name="xpath">Xpath expression</param>
        /// <returns>XML configuration file name or empty string</returns>
        private static string getConfigProjFileName(XPathNavigator xmlNav, XPathExpression xpath)
        {
            // A null navigator or expression gives an empty string rather than an exception, the
            // same as getSiteValue.
            if (xmlNav == null || xpath == null)
            {
                return string.Empty;
            }
            string empty = string.Empty;
            try
            {
                XPathNodeIterator iterator = xmlNav.Select(xpath);
                // Count evaluates the whole node set, so two matching nodes give an empty result
                // just as none do; the element check rejects matches on attributes or text nodes.
                if (((iterator.Count == 1) && iterator.MoveNext()) && (iterator.Current.NodeType == XPathNodeType.Element))
                {
                    // The Value of an element is the concatenated text of all its descendants, so
                    // an element with child elements returns their joined text.
                    return iterator.Current.Value;
                }
            }
            catch (XPathException)
            {
                // XPath and argument failures are rethrown as ApplicationException naming the
                // expression.
                throw new ApplicationException("There was a problem with " + xpath.ToString());
            }
            catch (ArgumentException)
            {
                throw new ApplicationException("There was a problem with " + xpath.ToString());
            }
            return empty;
        }

        public static string getProjectname(XPathNavigator xmlNav)
        {
            return getSiteValue(xmlNav, projectnameNode);
        }

        public static string getBeachname(XPathNavigator xmlNav)
        {
            return getSiteValue(xmlNav, beachnameNode);
        }

        public static double getBeachorientation(XPathNavigator xmlNav)
        {
            double num = double.NaN;
            try
            {
                num = Convert.ToDouble(getSiteValue(xmlNav, beachorientationNode));
            }
            catch (InvalidCastException)
            {
                return num;
            }
            catch (FormatException)
            {
                return num;
            }
            catch (XPathException exception)
            {
                throw new ApplicationException("Xpath problem: " + exception.Message);
            }
            return num;
        }

        /// <summary>
        /// The site location reads from site_location, while the marker and watermark getters read
        /// from beach_location.
        /// </summary>
        public static PointGeo getSitelocation(XPathNavigator xmlNav)
        {
            return getLL(xmlNav, beachlatNode, beachlonNode);
        }

        public static PointGeo getMarker1(XPathNavigator xmlNav)
        {
            return getLL(xmlNav, marker1latNode, marker1lonNode);
        }

        public static PointGeo getMarker2(XPathNavigator xmlNav)
        {
            return getLL(xmlNav, marker2latNode, marker2lonNode);
        }

        public static PointGeo getWatermarker(XPathNavigator xmlNav)
        {
            return getLL(xmlNav, watermlatNode, watermlonNode);
        }

        /// <summary>
        /// Builds a point from two separately read nodes and never returns one half filled. Any
        /// exception other than InvalidCastException returns null, including FormatException from
        /// an empty node and ApplicationException from getSiteValue. Example: latitude "41.5" with
        /// an empty longitude gives null, not a point with latitude 41.5.
        /// </summary>
        internal static PointGeo getLL(XPathNavigator xmlNav, XPathExpression xpath1, XPathExpression xpath2)
        {
            PointGeo point = new PointGeo();
            try
            {
                point.Latitude = Convert.ToDouble(getSiteValue(xmlNav, xpath1));
                point.Longitude = Convert.ToDouble(getSiteValue(xmlNav, xpath2));
            }
            catch (InvalidCastException)
            {
                // InvalidCastException is the only case rethrown, as an ApplicationException
                // naming both expressions.
                throw new ApplicationException("Invalid location: " + xpath1.ToString() + ", " + xpath2.ToString());
            }
            catch (XPathException)
            {
                point = null;
                return null;
            }
            catch (Exception)
            {
                point = null;
                return null;
            }
            return point;
        }

        public static string getRawDataFileName(XPathNavigator nav)
        {
            return getSiteValue(nav, rawdatafilenameNode);
        }

        public static string getModeledDataFileName(XPathNavigator nav)
        {
            return getSiteValue(nav, modeleddatafilenameNode);
        }

        public static void setRawDataFileName(XPathNavigator nav, string path)
        {
            setSiteValue(nav, rawdatafilenameNode, path);
        }

        public static void setModeledDataFileName(XPathNavigator nav, string path)
        {
            setSiteValue(nav, modeleddatafilenameNode, path);
        }

        /// <summary>
        /// Central reader for every getter except the configuration file name. It returns the
        /// element text only when the expression selects exactly one element. Null arguments, no
        /// match, several matches or a non-element match all give an empty string. XPath and
        /// argument errors become ApplicationException.
        /// </summary>
        public static string getSiteValue(XPathNavigator xmlNav, XPathExpression xpath)
        {
            if (xmlNav == null || xpath == null)
            {
                return string.Empty;
            }
            try
            {
                XPathNodeIterator iterator = xmlNav.Select(xpath);
                if (((iterator.Count == 1) && iterator.MoveNext()) && (iterator.Current.NodeType == XPathNodeType.Element))
                {
                    return iterator.Current.Value;
                }
            }
            catch (XPathException)
            {
                throw new ApplicationException("There was a problem with " + xpath.ToString());
            }
            catch (ArgumentException)
            {
                throw new ApplicationException("There was a problem with " + xpath.ToString());
            }
            return string.Empty;
        }

        public static void setProjectname(XPathNavigator xmlNav, string name)
        {
            setSiteValue(xmlNav, projectnameNode, name);
        }

        public static void setBeachname(XPathNavigator xmlNav, string name)
        {
            setSiteValue(xmlNav, beachnameNode, name);
        }

        /// <summary>
        /// NaN never equals itself, so the check compares formatted strings instead; NaN formats to
        /// the culture's NaN symbol, which no finite number produces. Example: 135.5 is stored as
        /// "135.5" where the decimal separator is a period, while NaN is stored as an empty string,
        /// which getBeachorientation reads back as NaN.
        /// </summary>
        public static void setBeachorientation(XPathNavigator xmlNav, double value)
        {
            string empty;
            if (value.ToString() == double.NaN.ToString())
            {
                empty = string.Empty;
            }
            else
            {
                empty = value.ToString();
            }
            setSiteValue(xmlNav, beachorientationNode, empty);
        }

        public static void setSitelocation(XPathNavigator xmlNav, PointGeo pt)
        {
            setLL(xmlNav, beachlatNode, beachlonNode, pt);
        }

        public static void setMarker1(XPathNavigator xmlNav, PointGeo pt)
        {
            setLL(xmlNav, marker1latNode, marker1lonNode, pt);
        }

        public static void setMarker2(XPathNavigator xmlNav, PointGeo pt)
        {
            setLL(xmlNav, marker2latNode, marker2lonNode, pt);
        }

        public static void setWM(XPathNavigator xmlNav, PointGeo pt)
        {
            setLL(xmlNav, watermlatNode, watermlonNode, pt);
        }

        internal static void setLL(XPathNavigator xmlNav, XPathExpression xpathlat, XPathExpression xpathlon, PointGeo pt)
        {
            if (pt == null)
            {
                setSiteValue(xmlNav, xpathlat, string.Empty);
                setSiteValue(xmlNav, xpathlon, string.Empty);
            }
            else if ((pt.Latitude.ToString() == double.NaN.ToString()) || (pt.Longitude.ToString() == double.NaN.ToString()))
            {
                setSiteValue(xmlNav, xpathlat, string.Empty);
                setSiteValue(xmlNav, xpathlon, string.Empty);
            }
            else
            {
                setSiteValue(xmlNav, xpathlat, pt.Latitude.ToString());
                setSiteValue(xmlNav, xpathlon, pt.Longitude.ToString());
            }
        }

        /// <summary>
        /// Replaces the text of the single element the expression selects; a null value, null
        /// arguments, no match or several matches leave the document untouched without error.
        /// SetValue needs an editable navigator, such as one from an XmlDocument. A read-only
        /// navigator throws NotSupportedException, which is rethrown here as ApplicationException,
        /// like invalid-operation and argument failures.
        /// </summary>
        public static void setSiteValue(XPathNavigator xmlNav, XPathExpression xpath, string value)
        {
            if (xmlNav == null || xpath == null || value == null)
                return;

            try
            {
                XPathNodeIterator iterator = xmlNav.Select(xpath);

                if (iterator.Count == 1 && iterator.MoveNext() && iterator.Current.NodeType == XPathNodeType.Element)
                {
                    // SetValue replaces the element's whole content, including any child elements,
                    // with the given text.
                    iterator.Current.SetValue(value);
                }
            }
            catch (XPathException)
            {
                throw new ApplicationException("There was a problem with " + xpath.ToString());
            }
            catch (ArgumentException)
            {
                throw new ApplicationException("Bad argument related to " + xpath.ToString());
            }
            catch (InvalidOperationException)
            {
                throw new ApplicationException("Problem setting value " + value + " here " + xpath.ToString());
            }
            catch (NotSupportedException)
            {
                throw new ApplicationException("Problem setting value " + value + " here " + xpath.ToString());
            }
        }

        /// <summary>
        /// Creates the target folder if needed. A bare file name has an empty directory part, so no
        /// folder is created and the file is written relative to the working directory.
        /// FileMode.Create overwrites an existing file.
        /// </summary>
        public static void writeXmlFile(DataSet ds, string xmlFilename)
        {
            string directoryName = Path.GetDirectoryName(xmlFilename);
            if (!string.IsNullOrEmpty(directoryName) && !Directory.Exists(directoryName))
                Directory.CreateDirectory(directoryName);

            FileStream stream = new FileStream(xmlFilename, FileMode.Create);
            XmlTextWriter w = new XmlTextWriter(stream, Encoding.Unicode);
            // WriteSchema puts the schema ahead of the data, so reading the file back can restore
            // column types instead of treating every column as text; Encoding.Unicode makes the
            // output UTF-16.
            ds.WriteXml(w, XmlWriteMode.WriteSchema);
            stream.Close();
        }

        /// <summary>
        /// Same steps as the DataSet overload, writing one table with its schema.
        /// </summary>
        public static void writeXmlFile(DataTable dt, string xmlFilename)
        {
            string directoryName = Path.GetDirectoryName(xmlFilename);
            if (!string.IsNullOrEmpty(directoryName) && !Directory.Exists(directoryName))
                Directory.CreateDirectory(directoryName);

            FileStream stream = new FileStream(xmlFilename, FileMode.Create);
            XmlTextWriter w = new XmlTextWriter(stream, Encoding.Unicode);
            dt.WriteXml(w, XmlWriteMode.WriteSchema);
            stream.Close();
        }

        /// <summary>
        /// FileMode.Open throws if the file is missing; tables and any embedded schema are loaded
        /// into a new DataSet.
        /// </summary>
        public static DataSet readXmlFileDS(string xmlFilename)
        {
            DataSet ds = new DataSet();
            FileStream stream = new FileStream(xmlFilename, FileMode.Open);

            XmlTextReader r = new XmlTextReader(stream);
            // A null resolver keeps the reader from fetching external DTDs or entities that the
            // file refers to.
            r.XmlResolver = null;
            ds.ReadXml(r);
            r.Close();
            return ds;
        }

        /// <summary>
        /// Same steps as readXmlFileDS but fills a single DataTable, matching files written by the
        /// DataTable overload of writeXmlFile.
        /// </summary>
        public static DataTable readXmlFileDT(string xmlFilename)
        {
            DataTable dt = new DataTable();
            FileStream stream = new FileStream(xmlFilename, FileMode.Open);

            XmlTextReader r = new XmlTextReader(stream);
            r.XmlResolver = null;
            dt.ReadXml(r);
            r.Close();
            return dt;
        }

        // Fields
        protected static string xpathSite = "/site/";
        /// <summary>
        /// xpathSite ends in a slash, so direct children append a bare name ("/site/project_name"),
        /// while deeper paths add a leading slash to a path already built
        /// ("/site/site_location/latitude_dd"). Static field initializers run in textual order, so
        /// each string must stay below the fields it is built from; reordering would concatenate or
        /// compile a null string.
        /// </summary>
        protected static string xpathProject_name = (xpathSite + "project_name");
        protected static string xpathSite_location = (xpathSite + "site_location");
        protected static string xpathBeach_name = (xpathSite + "beach_name");
        protected static string xpathBeach_orientation = (xpathSite + "beach_orientation");
        protected static string xpathBeach_location = (xpathSite + "beach_location");
        protected static string xpathProject_data = (xpathSite + "project_data");
        protected static string xpathSitelat = (xpathSite_location + "/latitude_dd");
        protected static string xpathSitelon = (xpathSite_location + "/longitude_dd");
        protected static string xpathMk1lat = (xpathBeach_location + "/marker1_dd_lat");
        protected static string xpathMk1lon = (xpathBeach_location + "/marker1_dd_lon");
        protected static string xpathMk2lat = (xpathBeach_location + "/marker2_dd_lat");
        protected static string xpathMk2lon = (xpathBeach_location + "/marker2_dd_lon");
        protected static string xpathWmlat = (xpathBeach_location + "/watermark_dd_lat");
        protected static string xpathWmlon = (xpathBeach_location + "/watermark_dd_lon");
        /// <summary>
        /// The only path outside /site; it addresses the configuration document read by
        /// getConfigProjFile.
        /// </summary>
        protected static string xpathconfigProjFile = "/VB2config/project_file_name";
        /// <summary>
        /// Builds the same path as xpathProject_data; the data file paths below extend this one.
        /// </summary>
        protected static string xpathData = (xpathSite + "project_data");
        protected static string xpathRawDataFileName = (xpathData + "/datatables/raw_data/filespec");
        protected static string xpathModeledDataFileName = (xpathData + "/datatables/modeled_data/filespec");
        protected static string xpathDataSheetFileName = (xpathSite + "datasheetdata/dataset_file");
        protected static string xpathModelDataFileName = (xpathSite + "modeling_data/datset_file");
        protected static string xpathIndepVarList = (xpathSite + "modeling_data/indep_var_list");
        protected static string xpathEvalCritrion = (xpathSite + "modeling_data/eval_criterion");
        protected static string xpathModelList = (xpathSite + "modeling_data/model_list");
        protected static string xpathParameterDataTable = (xpathSite + "modeling_data/parameter_datatable");
        protected static string xpathModelMetricDataTable = (xpathSite + "modeling_data/model_metric_datatable");
        protected static string xpathResultsDataTable = (xpathSite + "modeling_data/results_datatable");
        protected static string xpathPrediction = (xpathSite + "prediction_data");
        protected static string xpathPredictionFileName = (xpathPrediction + "/dataset_file");
        protected static string xpathPredictionInputData = (xpathPrediction + "/datatables/input_data/filespec");
        protected static string xpathPredictionEstimates = (xpathPrediction + "/datatables/estimated_data/filespec");
        protected static string xpathePredictionSeasonalData = (xpathPrediction + "/datatables/seasonal_data/filespec");
        /// <summary>
        /// Each expression is compiled once, when the class's static fields are first initialized,
        /// and is reused by every call. These compiled fields must stay below the strings they
        /// compile, for the ordering reason noted above.
        /// </summary>
        public static XPathExpression projectnameNode = XPathExpression.Compile(xpathProject_name);
        public static XPathExpression sitelocationNode = XPathExpression.Compile(xpathSite_location);
        public static XPathExpression beachnameNode = XPathExpression.Compile(xpathBeach_name);
        public static XPathExpression beachorientationNode = XPathExpression.Compile(xpathBeach_orientation);
        public static XPathExpression beachlocationNode = XPathExpression.Compile(xpathBeach_location);
        public static XPathExpression beachlatNode = XPathExpression.Compile(xpathSitelat);
        public static XPathExpression beachlonNode = XPathExpression.Compile(xpathSitelon);
        public static XPathExpression marker1latNode = XPathExpression.Compile(xpathMk1lat);
        public static XPathExpression marker1lonNode = XPathExpression.Compile(xpathMk1lon);
        public static XPathExpression marker2latNode = XPathExpression.Compile(xpathMk2lat);
        public static XPathExpression marker2lonNode = XPathExpression.Compile(xpathMk2lon);
        public static XPathExpression watermlatNode = XPathExpression.Compile(xpathWmlat);
        public static XPathExpression watermlonNode = XPathExpression.Compile(xpathWmlon);
        public static XPathExpression configProjFile = XPathExpression.Compile(xpathconfigProjFile);
        public static XPathExpression rawdatafilenameNode = XPathExpression.Compile(xpathRawDataFileName);
        public static XPathExpression modeleddatafilenameNode = XPathExpression.Compile(xpathModeledDataFileName);
        public static XPathExpression datasheetfilenameNode = XPathExpression.Compile(xpathDataSheetFileName);
        public static XPathExpression ModelDataFileNameNode = XPathExpression.Compile(xpathModelDataFileName);
        public static XPathExpression IndepVarListNode = XPathExpression.Compile(xpathIndepVarList);
        public static XPathExpression EvalCritrionNode = XPathExpression.Compile(xpathEvalCritrion);
        public static XPathExpression ModelListNode = XPathExpression.Compile(xpathModelList);
        public static XPathExpression ParameterDataTableNode = XPathExpression.Compile(xpathParameterDataTable);
        public static XPathExpression ModelMetricDataTableNode = XPathExpression.Compile(xpathModelMetricDataTable);
        public static XPathExpression ResultsDataTableNode = XPathExpression.Compile(xpathResultsDataTable);
        public static XPathExpression PredictionInputDataNode = XPathExpression.Compile(xpathPredictionInputData);
        public static XPathExpression PredictionEstimatesNode = XPathExpression.Compile(xpathPredictionEstimates);
        public static XPathExpression PredictionSeasonalDataNode = XPathExpression.Compile(xpathePredictionSeasonalData);
        public static XPathExpression PredictionDataFleNameNode = XPathExpression.Compile(xpathPredictionFileName);
    }
}
