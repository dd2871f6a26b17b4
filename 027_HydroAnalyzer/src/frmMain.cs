/*
 * Shows water use as pie charts on a map. On load it adds a states base layer and reads the
 * WaterUseInYear table from an Access database into dt. It then pivots dt with
 * GetInversedDataTable into resultDt, which has one row per water use type and one column per
 * state. Each map paint finds every column's polygon on layer 0 by STATE_NAME, draws a pie at its
 * centroid sized by the column total, then draws a legend. The three left-panel buttons restack
 * and refill a checkbox tree; Update reads the Detail tree to pick grouping and year, swaps the
 * base layer, re-pivots and repaints. Layer 0, the pivot's row order and the five slice colors
 * must stay in step across these methods.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Data;
using System.Data.OleDb;
using MapWindow.Data;
using MapWindow.Drawing;
using MapWindow.Geometries;
using System.IO;
using System.Drawing;


namespace HydroAnalyzer
{
    public partial class frmMain : Form
    {

        /// <summary>
        /// Raw rows of WaterUseInYear, replaced wholesale by CreateDataSourceTable. Static, so one
        /// copy is shared by every frmMain instance and can be reached without one.
        /// </summary>
        public static DataTable dt = new DataTable();

        /// <summary>
        /// Rows kept by the last Update click: either dt itself or a schema copy holding only one
        /// year's rows.
        /// </summary>
        public static DataTable filterTable = new DataTable();

        /// <summary>
        /// Pivot read by map1_Paint and the right-click tooltip. It starts empty, so Paint draws
        /// nothing until Load fills it.
        /// </summary>
        public static DataTable resultDt = new DataTable();

        /// <summary>
        /// Column names passed to GetInversedDataTable: xAxis values become the result's columns
        /// and yAxis values its rows.
        /// </summary>
        public string xAxis;
        public string yAxis;

        /// <summary>
        /// zAxis names the summed value column; queryTime holds the text of the last checked
        /// third-level node in the Detail tree.
        /// </summary>
        public string zAxis;
        public string queryTime;

        public frmMain()
        {
            InitializeComponent();

            // Moves Open, Save and Update to positions 0, 1 and 2, ahead of any other items the
            // strip holds. Each lookup is by the item's Name, and a missing item is skipped.
            ToolStripItem open = mwToolStrip1.Items["tsBntOpen"];
            if (open != null)
            {
                mwToolStrip1.Items.Remove(open);
                mwToolStrip1.Items.Insert(0, open);
            }
            ToolStripItem save = mwToolStrip1.Items["tsBntSave"];
            if (save != null)
            {
                mwToolStrip1.Items.Remove(save);
                mwToolStrip1.Items.Insert(1, save);
            }
            ToolStripItem update = mwToolStrip1.Items["tsBntUpdate"];
            if (update != null)
            {
                mwToolStrip1.Items.Remove(update);
                mwToolStrip1.Items.Insert(2, update);
            }
        }
       
        #region private methods

        /// <summary>
        /// Lays out the tree, adds the states layer, then loads and pivots the data. The layer must
        /// exist before the first paint because Paint and GetCentroid read Layers[0].
        /// </summary>
        private void frmMain_Load(object sender, EventArgs e)
        {
            bntDim.Dock = DockStyle.Top;
            // When several buttons dock at the top, the last matching line wins; only bntDim is
            // docked here.
            if (bntDim.Dock == DockStyle.Top) treeView1.Top = bntDim.Bottom;
            if (bntMea.Dock == DockStyle.Top) treeView1.Top = bntMea.Bottom;
            if (bntDet.Dock == DockStyle.Top) treeView1.Top = bntDet.Bottom;
            treeView1.Width = bntDim.Width;
            // Gives the tree the panel height left after the three 25-pixel buttons, e.g. 519 - 75
            // = 444.
            treeView1.Height = splitContainer1.Height - bntMea.Height - bntDet.Height - bntDim.Height;

            treeView1.Nodes.Clear();
            TreeNode rootNodeD1;
            // Root nodes name source columns and have no children, so tsBntUpdate finds nothing to
            // read in this view.
            rootNodeD1 = treeView1.Nodes.Add("RecordID");

            TreeNode rootNodeD2;
            rootNodeD2 = treeView1.Nodes.Add("StateID");

            TreeNode rootNodeD3;
            rootNodeD3 = treeView1.Nodes.Add("RegionID");

            TreeNode rootNodeD4;
            rootNodeD4 = treeView1.Nodes.Add("WaterUseType");

            TreeNode rootNodeD5;
            rootNodeD5 = treeView1.Nodes.Add("YearID");

            TreeNode rootNodeD6;
            rootNodeD6 = treeView1.Nodes.Add("DecadeID");

            treeView1.ExpandAll();

            //add maps
            string basePath = System.IO.Path.Combine(GetMapDirectory(), "BaseData");
            string path = System.IO.Path.Combine(basePath, "states.shp");
            // The cast assumes a polygon layer. Labels use each feature's STATE_NAME attribute,
            // the same attribute GetCentroid and the tooltip match against resultDt's column
            // names.
            IMapFeatureLayer layer = map1.AddLayer(path) as IMapFeatureLayer;
            IPolygonSymbolizer symbol = layer.Symbolizer as IPolygonSymbolizer;
            symbol.SetFillColor(Color.MistyRose);
            symbol.SetOutline(Color.Silver, 1);
            layer.ShowLabels = true;
            MapWindow.Map.MapLabelLayer label = new MapWindow.Map.MapLabelLayer(layer);
            label.Symbology.Categories[0].Expression = "[STATE_NAME]";  
            label.Symbolizer.Orientation = ContentAlignment.MiddleCenter;
            layer.LabelLayer = label;

            //create data source
            CreateDataSourceTable();

            // "Valus" must match the value column's name in WaterUseInYear exactly, since
            // GetInversedDataTable reads it by name.
            xAxis = "StateID";
            yAxis = "WaterUseType";
            zAxis = "Valus";
            // yAxis stays WaterUseType for the form's life, so every pivot has one row per water
            // use type, in first-seen order.
            resultDt = GetInversedDataTable(dt, xAxis, yAxis, zAxis, "-", true);
        }

        

        

        /// <summary>
        /// Detail view: restacks the buttons and shows the spatial and time choices that
        /// tsBntUpdate reads.
        /// </summary>
        private void bntDet_Click(object sender, EventArgs e)
        {
            this.treeView1.Dock = DockStyle.None;
            // WinForms docks controls from the back of the z-order first. Sending Detail, then
            // Measures, then Dimensions to the back therefore stacks them from the top as
            // Dimensions, Measures, Detail.
            bntDet.SendToBack();
            bntDet.Dock = DockStyle.Top;
            bntMea.SendToBack();
            bntMea.Dock = DockStyle.Top;
            bntDim.SendToBack();
            bntDim.Dock = DockStyle.Top;
            treeView1.Dock = DockStyle.Bottom;

            if (bntDim.Dock == DockStyle.Top) treeView1.Top = bntDim.Bottom;
            if (bntMea.Dock == DockStyle.Top) treeView1.Top = bntMea.Bottom;
            if (bntDet.Dock == DockStyle.Top) treeView1.Top = bntDet.Bottom;
            treeView1.Width = bntDim.Width;
            treeView1.Height = splitContainer1.Height - bntMea.Height - bntDet.Height - bntDim.Height;

            treeView1.Nodes.Clear();
            // tsBntUpdate reads checks only on the second level (grouping) and third level (time
            // value). It compares the texts "Federal Regions" and "2000s" literally.
            TreeNode rootNode1 = treeView1.Nodes.Add("Spatial Area");
            TreeNode childNode11 = rootNode1.Nodes.Add("Federal Regions");
            TreeNode childNode12 = rootNode1.Nodes.Add("States");

            TreeNode rootNode2 = treeView1.Nodes.Add("Time");
            TreeNode childNode21 = rootNode2.Nodes.Add("Decade");

            TreeNode childNode211 = childNode21.Nodes.Add("2000s");

            TreeNode childNode22 = rootNode2.Nodes.Add("Year");
            TreeNode childNode221 = childNode22.Nodes.Add("2000");
            TreeNode childNode222 = childNode22.Nodes.Add("2005");

            // The default checks are state grouping over the whole decade, which matches what Load
            // already pivoted.
            foreach (TreeNode childNode in rootNode1.Nodes)
            {
                if (childNode.Text == "States")
                {
                    childNode.Checked = true;
                }
            }
            foreach (TreeNode childNode in childNode21.Nodes)
            {
                if (childNode.Text == "2000s")
                {
                    childNode.Checked = true;
                }
            }
            treeView1.ExpandAll();

        }

        /// <summary>
        /// Dimensions view: Dimensions docks at the top, Measures and Detail at the bottom. The
        /// tree is brought to front so it fills the space between them.
        /// </summary>
        private void bntDim_Click(object sender, EventArgs e)
        {
            this.treeView1.Dock = DockStyle.None;
            bntDim.Dock = DockStyle.Top;
            bntMea.Dock = DockStyle.Bottom;
            bntDet.SendToBack();
            bntDet.Dock = DockStyle.Bottom;

            this.treeView1.BringToFront();
            this.treeView1.Dock = DockStyle.Bottom;

            if (bntDim.Dock == DockStyle.Top) treeView1.Top = bntDim.Bottom;
            if (bntMea.Dock == DockStyle.Top) treeView1.Top = bntMea.Bottom;
            if (bntDet.Dock == DockStyle.Top) treeView1.Top = bntDet.Bottom;
            treeView1.Width = bntDim.Width;
            treeView1.Height = splitContainer1.Height - bntMea.Height - bntDet.Height - bntDim.Height;

            treeView1.Nodes.Clear();
            TreeNode rootNodeD1;
            rootNodeD1 = treeView1.Nodes.Add("RecordID");


            TreeNode rootNodeD2;
            rootNodeD2 = treeView1.Nodes.Add("StateID");


            TreeNode rootNodeD3;
            rootNodeD3 = treeView1.Nodes.Add("RegionID");


            TreeNode rootNodeD4;
            rootNodeD4 = treeView1.Nodes.Add("WaterUseType");


            TreeNode rootNodeD5;
            rootNodeD5 = treeView1.Nodes.Add("YearID");


            TreeNode rootNodeD6;
            rootNodeD6 = treeView1.Nodes.Add("DecadeID");

            treeView1.ExpandAll();
        }

        /// <summary>
        /// Measures view: SendToBack puts Dimensions behind Measures so it docks above it. Detail
        /// and the tree go to the bottom, and the tree holds one "Total Use" node.
        /// </summary>
        private void bntMea_Click(object sender, EventArgs e)
        {
            this.treeView1.Dock = DockStyle.None;
            bntMea.Dock = DockStyle.Top;
            bntDim.SendToBack();
            bntDim.Dock = DockStyle.Top;
            bntDet.Dock = DockStyle.Bottom;
            treeView1.Dock = DockStyle.Bottom;

            if (bntDim.Dock == DockStyle.Top) treeView1.Top = bntDim.Bottom;
            if (bntMea.Dock == DockStyle.Top) treeView1.Top = bntMea.Bottom;
            if (bntDet.Dock == DockStyle.Top) treeView1.Top = bntDet.Bottom;
            treeView1.Width = bntDim.Width;
            treeView1.Height = splitContainer1.Height - bntMea.Height - bntDet.Height - bntDim.Height;

            treeView1.Nodes.Clear();
            TreeNode rootNode = treeView1.Nodes.Add("Total Use");
        }

        private void viewDataToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Opens a new non-modal window on every click; earlier ones stay open.
            frmDataView newForm = new frmDataView();
            newForm.Show();
        }

        /// <summary>
        /// Reads the Detail tree, filters dt, swaps the base layer to match the grouping, re-pivots
        /// into resultDt and repaints.
        /// </summary>
        private void tsBntUpdate_Click(object sender, EventArgs e)
        {
            // Nodes are visited in tree order, so when several qualifying nodes are checked the
            // last one wins. Any checked second-level node other than "Federal Regions", including
            // "Decade" or "Year", selects StateID.
            foreach (TreeNode childNode in treeView1.Nodes)
            {
                foreach (TreeNode childNode2 in childNode.Nodes)
                {
                    if (childNode2.Checked == true)
                    {
                        if (childNode2.Text == "Federal Regions")
                        {
                            xAxis = "RegionID";
                        }
                        else
                        {
                            xAxis = "StateID";
                        }
                    }

                    // queryTime is a field, so it keeps the value from an earlier click until
                    // another checked third-level node replaces it.
                    if (childNode2.Nodes.Count > 0)
                    {
                        foreach (TreeNode childNode3 in childNode2.Nodes)
                        {
                            if (childNode3.Checked == true)
                            {
                                queryTime = childNode3.Text;
                            }
                        }
                    }
                }
            }



            // "2000s", or no checked time node, keeps the whole table, and filterTable then shares
            // the same instance as dt.
            // Any other value is treated as a YearID number: Clone copies only the schema, and
            // ImportRow copies the matching rows into it.
            if (queryTime == "2000s" || string.IsNullOrEmpty(queryTime))
            {
                filterTable = dt;
            }
            else
            {
                // Select compares YearID with the text as a number, e.g. "YearID = 2005".
                string queryStr = "YearID = " + queryTime;
                DataRow[] rows = dt.Select(queryStr);
                filterTable = dt.Clone();
                for (int i = 0; i < rows.Length; i++)
                {
                    filterTable.ImportRow(rows[i]);
                }
            }
            // The new layer is added and then index 0 is removed. While the old base layer is the
            // only other layer, the new one ends up at index 0, where Paint, GetCentroid and the
            // click handler look. The region shapefile is read from the database folder, not the
            // map directory.
            if (xAxis == "RegionID" && map1.Layers[0].DataSet.Name != "StandardFederalRegions")
            {
                string currentPath = AppDomain.CurrentDomain.BaseDirectory;
                if (currentPath.EndsWith("\\"))
                    currentPath = currentPath.Substring(0, currentPath.Length - 1);
                DirectoryInfo parent =
                    System.IO.Directory.GetParent(currentPath);
                string directoryName = parent.FullName;
                string basePath = (directoryName + System.IO.Path.DirectorySeparatorChar + "Source\\Plugins\\HydroAnalyzer\\HydroAnalyzer");
                string path = System.IO.Path.Combine(basePath, "StandardFederalRegions.shp");
                IMapFeatureLayer layer = map1.AddLayer(path) as IMapFeatureLayer;
                IPolygonSymbolizer symbol = layer.Symbolizer as IPolygonSymbolizer;
                symbol.SetFillColor(Color.LightBlue);
                symbol.SetOutline(Color.Black, 1);
                layer.ShowLabels = true;
                MapWindow.Map.MapLabelLayer label = new MapWindow.Map.MapLabelLayer(layer);
                // Region features are also labeled and matched by STATE_NAME. The RegionID values
                // that become resultDt columns must appear in that attribute for pies and tooltips
                // to find them.
                label.Symbology.Categories[0].Expression = "[STATE_NAME]";
                label.Symbolizer.Orientation = ContentAlignment.MiddleCenter;
                layer.LabelLayer = label;
                map1.Layers.RemoveAt(0);
            }
            // When the data set name already matches, the current layer is kept and only the pivot
            // is redone.
            if (xAxis == "StateID" && "states" != map1.Layers[0].DataSet.Name)
            {
                string basePath = System.IO.Path.Combine(GetMapDirectory(), "BaseData");
                string path = System.IO.Path.Combine(basePath, "states.shp");

                IMapFeatureLayer layer = map1.AddLayer(path) as IMapFeatureLayer;
                IPolygonSymbolizer symbol = layer.Symbolizer as IPolygonSymbolizer;
                symbol.SetFillColor(Color.MistyRose);
                symbol.SetOutline(Color.Silver, 1);
                layer.ShowLabels = true;
                MapWindow.Map.MapLabelLayer label = new MapWindow.Map.MapLabelLayer(layer);
                label.Symbology.Categories[0].Expression = "[STATE_NAME]";
                label.Symbolizer.Orientation = ContentAlignment.MiddleCenter;
                layer.LabelLayer = label;
                map1.Layers.RemoveAt(0);
            }




            // yAxis and zAxis keep their Load values. Refresh raises map1_Paint, which redraws the
            // pies from the new pivot.
            resultDt = GetInversedDataTable(filterTable, xAxis, yAxis, zAxis, "-", true);

            map1.Refresh();
        }

        


        /// <summary>
        /// Places the tree below the top-docked buttons, counting 25 pixels (the buttons' designer
        /// height) for each. For example, Dimensions and Measures docked at the top give y = 50.
        /// </summary>
        private void frmMain_Resize(object sender, EventArgs e)
        {
            int si = 0;
            if (bntDim.Dock == DockStyle.Top) si += 25;
            if (bntMea.Dock == DockStyle.Top) si += 25;
            if (bntDet.Dock == DockStyle.Top) si += 25;

            treeView1.Location = new System.Drawing.Point(0, si);
            treeView1.Width = bntDim.Width;

            treeView1.Anchor = (((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right);


        }

        /// <summary>
        /// Draws one pie per pivot column, skipping column 0, which holds the water use type
        /// labels.
        /// </summary>
        private void map1_Paint(object sender, PaintEventArgs e)
        {
            if (resultDt.Rows.Count>0)
            {
                for (int i = 1; i < resultDt.Columns.Count; i++)
                {
                    // Reads the first five rows, so resultDt needs at least five rows with a
                    // numeric string in every drawn column. Their order sets the slice colors in
                    // DrawSliceChart and must match the legend.
                    int[] alWeight = new int[] 
                    { Convert.ToInt32(Convert.ToDouble(resultDt.Rows[0][i].ToString())), 
                        Convert.ToInt32(Convert.ToDouble(resultDt.Rows[1][i].ToString())),
                        Convert.ToInt32(Convert.ToDouble(resultDt.Rows[2][i].ToString())), 
                        Convert.ToInt32(Convert.ToDouble(resultDt.Rows[3][i].ToString())),
                        Convert.ToInt32(Convert.ToDouble(resultDt.Rows[4][i].ToString())) };

                    int total = 0;
                    foreach (int a in alWeight)
                    {
                        total = total + a;
                    }
                    Coordinate coo = GetCentroid(resultDt.Columns[i].ColumnName);
                    // A column whose name matches no feature on layer 0 gets no pie.
                    if (coo == null) continue;
                    // The division is integer and happens before the square root, so pie area
                    // grows with the total. A 519-pixel-high map and a total of 10000 give
                    // 519*10000/5000 = 1038, and a radius of 32.
                    int radius = Convert.ToInt32(Math.Sqrt(Convert.ToDouble(map1.Height * total / 5000)));
                    DrawSliceChart(e, alWeight, coo, radius);
                }
                // Drawn once after all pies, so the legend sits on top of them.
                DrawLengend(e.Graphics);
            }
        }

        /// <summary>
        /// Looks for a Maps folder beside the application folder first, then inside it. For
        /// example, a base directory of C:\App\bin\ checks C:\App\Maps, then C:\App\bin\Maps.
        /// </summary>
        private string GetMapDirectory()
        {
            // Get the parent directory from the executing assembly
            // so that we can deduce the Map directory
           
            string currentPath = AppDomain.CurrentDomain.BaseDirectory;
            // remove the trailing "\\" if present so that GetDirectory works properly
            if (currentPath.EndsWith("\\"))
                currentPath = currentPath.Substring(0, currentPath.Length - 1);
            DirectoryInfo parent =
                System.IO.Directory.GetParent(currentPath);
            string directoryName = parent.FullName;
            directoryName = directoryName + System.IO.Path.DirectorySeparatorChar + "Maps";
            string mappath = Path.Combine(currentPath, "Maps");

            if (Directory.Exists(directoryName))
            {
                return directoryName;
            }
            else if (Directory.Exists(mappath))
            {
                return mappath;
            }
            else
            {
                // On failure it shows a message and returns an empty string, which callers still
                // combine with BaseData.
                MessageBox.Show("error loading base map data. The directory " + mappath + " does not exist.");
                return "";
            }
        }

        /// <summary>
        /// Loads the whole WaterUseInYear table from HydroDB.accdb and replaces dt with it. The
        /// file is found under Source\Plugins\HydroAnalyzer\HydroAnalyzer in the application's
        /// parent folder.
        /// </summary>
        private void CreateDataSourceTable()
        {
            string currentPath = AppDomain.CurrentDomain.BaseDirectory;
            if (currentPath.EndsWith("\\"))
                currentPath = currentPath.Substring(0, currentPath.Length - 1);
            DirectoryInfo parent =
                System.IO.Directory.GetParent(currentPath);
            string directoryName = parent.FullName;
            string dataFolder = (directoryName + System.IO.Path.DirectorySeparatorChar + "Source\\Plugins\\HydroAnalyzer\\HydroAnalyzer");

            string path = dataFolder + "\\HydroDB.accdb";

            // The ACE OLE DB 12.0 provider must be installed for this connection to open.
            string strFile = "Provider=Microsoft.Ace.OLEDB.12.0;Data source=" + path;

            OleDbConnection objYieldConn = new OleDbConnection(strFile);


            string query = "select * from WaterUseInYear";
            OleDbDataAdapter objYieldAdapter = new OleDbDataAdapter(query, objYieldConn);


            DataSet objYieldDs = new DataSet();
            // Fill opens and closes a connection passed in closed, so no explicit Open is needed.
            // A missing file or provider throws here and propagates to Load.
            objYieldAdapter.Fill(objYieldDs, "WaterUseInYear");



            dt = objYieldDs.Tables[0];
        }

        /// <summary>
        /// Pivots table: one column per distinct columnX value in first-seen order, one row per
        /// distinct columnY value, each cell holding columnZ for that pair. Example: rows (Ohio,
        /// Irrigation, 5), (Ohio, Irrigation, 3), (Utah, Irrigation, 2) give columns [WaterUseType,
        /// Ohio, Utah] and the row [Irrigation, 8, 2].
        /// </summary>
        public static DataTable GetInversedDataTable(DataTable table, string columnX, string columnY, string columnZ, string nullValue, bool sumValues)
        {
            // X: column, Y: row, Z: values.

            DataTable returnTable = new DataTable();

            // An empty columnX falls back to the first column. An empty columnY or columnZ makes
            // the method throw after the headers are built.
            if (columnX == "")
                columnX = table.Columns[0].ColumnName;

            // Add a dummy column for headers: //
            returnTable.Columns.Add(columnY);
            //

            List<string> columnXValues = new List<string>();

            foreach (DataRow dr in table.Rows)
            {
                string columnXTemp = dr[columnX].ToString();
                if (!columnXValues.Contains(columnXTemp))
                {
                    // Add a header for each new value in columnX //
                    columnXValues.Add(columnXTemp);
                    // Columns.Add(name) creates a string column, so the sums below are written and
                    // reread as text.
                    returnTable.Columns.Add(columnXTemp);
                }
            }

            if (columnY != "" && columnZ != "")
            {
                List<string> columnYValues = new List<string>();

                foreach (DataRow dr in table.Rows)
                {
                    if (!columnYValues.Contains(dr[columnY].ToString()))
                        columnYValues.Add(dr[columnY].ToString());
                }

                foreach (string columnYValue in columnYValues)
                {
                    DataRow drReturn = returnTable.NewRow();
                    drReturn[0] = columnYValue;

                    // The Y value is quoted with embedded quotes doubled, so the filter compares
                    // it as text.
                    DataRow[] rows = table.Select(columnY + "='" + columnYValue.Replace("'", "''") + "'");

                    foreach (DataRow dr in rows)
                    {
                        string columnXTemp = dr[columnX].ToString();

                        // Find the correct column //
                        foreach (DataColumn dc in returnTable.Columns)
                        {
                            // Scans every column by name to find the one for this row's X value.
                            if (dc.ColumnName == columnXTemp)
                            {
                                // Without sumValues, the last matching source row overwrites the
                                // cell.
                                if (sumValues)
                                {
                                    try
                                    {
                                        // A fresh cell is DBNull, which Convert.ToDecimal rejects,
                                        // so the first value for a cell lands through the catch
                                        // and later ones add to it. A non-numeric value also lands
                                        // there, replacing the running total.
                                        drReturn[columnXTemp] = Convert.ToDecimal(drReturn[columnXTemp]) + Convert.ToDecimal(dr[columnZ]);
                                    }
                                    catch
                                    {
                                        drReturn[columnXTemp] = dr[columnZ];
                                    }
                                }
                                else
                                    drReturn[columnXTemp] = dr[columnZ];
                            }
                        }
                    }

                    returnTable.Rows.Add(drReturn);
                }
            }
            else
                throw new Exception("The columns to perform inversion are not provided");

            // Cells with no source row, such as a state with no row for one use type, get
            // nullValue, which every call here passes as "-".
            if (nullValue != "")
            {
                foreach (DataRow dr in returnTable.Rows)
                {
                    foreach (DataColumn dc in returnTable.Columns)
                    {
                        if (dr[dc.ColumnName].ToString() == "")
                            dr[dc.ColumnName] = nullValue;
                    }
                }
            }

            return returnTable;
        }

        /// <summary>
        /// Draws a pie at the projected location, splitting 360 degrees by weight. The bounding
        /// box's top-left corner is the center moved up and left by radius.
        /// </summary>
        private void DrawSliceChart(PaintEventArgs  e,int[] alWeight, Coordinate location, int radius) {

            int mvNum = alWeight.Length;
            Point center = map1.ProjToPixel(location);
            center.X = center.X - radius;
            center.Y = center.Y - radius;
            int startdegree = 0;
            int sweepdegree = 0;
            // btp holds zeros for every slice, so all slices share one bounding box.
            int[] btp = new int[mvNum];

            int total = 0;
            foreach (int i in alWeight)
            {
                total = total + i;
            }

            SolidBrush solidBrush = new SolidBrush(Color.Aquamarine);
            Pen pen = new Pen(Color.Black);
            for (int i = 0; i < mvNum; i++)
            {
                // Slices 0 to 4 use the legend's colors, and alpha 120 keeps the base map visible.
                // A slice past index 4 keeps the black set at the end of the previous pass.
                switch (i)
                {
                    case 0:
                        solidBrush.Color = Color.FromArgb(120, Color.LimeGreen);
                        break;
                    case 1:
                        solidBrush.Color = Color.FromArgb(120, Color.SkyBlue);
                        break;
                    case 2:
                        solidBrush.Color = Color.FromArgb(120, Color.Brown);
                        break;
                    case 3:
                        solidBrush.Color = Color.FromArgb(120, Color.Yellow);
                        break;
                    case 4:
                        solidBrush.Color = Color.FromArgb(120, Color.Red);
                        break;
                }
                // The last slice takes what is left, so integer rounding never leaves a gap.
                // Weights 1, 2, 4 give 51 and 102 degrees, then 360 - 153 = 207 for the last. With
                // a total of 0, earlier slices sweep 0 and the last fills the whole circle.
                if (i == mvNum - 1)
                    sweepdegree = 360 - startdegree;
                else
                {
                    sweepdegree = total == 0 ? 0 : 360 * alWeight[i] / total;
                }
                e.Graphics.FillPie(solidBrush, center.X - btp[i], center.Y - btp[i], 2 * radius, 2 * radius, startdegree, sweepdegree);
                e.Graphics.DrawPie(pen, center.X - btp[i], center.Y - btp[i], 2 * radius, 2 * radius, startdegree, sweepdegree);
                startdegree = startdegree + sweepdegree;
                solidBrush.Color = Color.FromKnownColor(KnownColor.Black);
            }
        }

        /// <summary>
        /// Returns the centroid of the first feature on layer 0 whose STATE_NAME equals the name,
        /// with quotes doubled. Returns null when layer 0 is not a feature layer or nothing
        /// matches.
        /// </summary>
        private Coordinate GetCentroid(string stateName)
        {
            Coordinate newcenter = new Coordinate();
            IFeatureLayer state = map1.Layers[0] as IFeatureLayer;
            
            if (state == null) return null;

            List<IFeature> features = state.DataSet.SelectByAttribute("[STATE_NAME] = '" + stateName.Replace("'", "''") + "'");

            if (features == null || features.Count <= 0) return null;
            newcenter = FeatureEM.Centroid(features[0]).Coordinates[0];
            return newcenter;
        }

        /// <summary>
        /// Draws the legend in the map's lower-left corner, a third of the map's width and height,
        /// with swatches in two columns and three rows whose colors and order match DrawSliceChart.
        /// A 724 by 519 map gives a 241 by 173 box and 40 by 24 swatches.
        /// </summary>
        private void DrawLengend(System.Drawing.Graphics g)
        {
            int lengend_width = map1.Width / 3;
            int lengend_height = map1.Height / 3;
            Font font = new Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point);
            //1st row
            int x_1 = map1.Left;
            int y_1 = map1.Bottom - lengend_height;
            g.DrawRectangle(new Pen(Brushes.Black), x_1, y_1, lengend_width, lengend_height);
            int x_2public = map1.Left + 3;
            // Rows start 1/7, 3/7 and 5/7 down the box, each 3 pixels lower; the right column
            // starts halfway across.
            int y_2public = map1.Bottom - lengend_height * 6 / 7 + 3;
            g.FillRectangle(Brushes.LimeGreen, x_2public, y_2public, lengend_width / 6, lengend_height / 7);
            g.DrawString("Public\r\nSupply", font, Brushes.Black, x_2public + lengend_width / 6 + 3, y_2public);

            int x_2ir = map1.Left + lengend_width / 2 + 3;

            g.FillRectangle(Brushes.SkyBlue, x_2ir, y_2public, lengend_width / 6, lengend_height / 7);
            g.DrawString("Irrigation", font, Brushes.Black, x_2ir + lengend_width / 6 + 3, y_2public);

            int y_2ind = map1.Bottom - lengend_height * 4 / 7 + 3;
            g.FillRectangle(Brushes.Brown, x_2public, y_2ind, lengend_width / 6, lengend_height / 7);
            g.DrawString("Industrial", font, Brushes.Black, x_2public + lengend_width / 6 + 3, y_2ind);

            g.FillRectangle(Brushes.Yellow, x_2ir, y_2ind, lengend_width / 6, lengend_height / 7);
            g.DrawString("Thermoelectric\r\nPower", font, Brushes.Black, x_2ir + lengend_width / 6 + 3, y_2ind);

            int y_2other = map1.Bottom - lengend_height * 2 / 7 + 3;
            g.FillRectangle(Brushes.Red, x_2public, y_2other, lengend_width / 6, lengend_height / 7);
            g.DrawString("Other", font, Brushes.Black, x_2public + lengend_width / 6 + 3, y_2other);
        }

        /// <summary>
        /// On right-click, finds the first feature on layer 0 containing the clicked point and
        /// shows its STATE_NAME plus its five resultDt values as a tooltip. A click on no feature
        /// hides the tooltip.
        /// </summary>
        private void map1_MouseClick(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                Coordinate coordinate = new Coordinate();
                System.Drawing.Point mouseDownAt = new Point();
                mouseDownAt.X = e.X;
                mouseDownAt.Y = e.Y;
                coordinate = map1.PixelToProj(mouseDownAt);
                ILayer layer = map1.Layers[0];
                IFeatureLayer ifl = layer as IFeatureLayer;
                if (ifl != null)
                {
                    IFeatureSet ds = ifl.DataSet;
                    // Attributes are loaded on demand so feature.DataRow can be read below.
                    if (!ds.AttributesPopulated)
                        ds.FillAttributes();

                    bool flag = false;
                    foreach (IFeature feature in ds.Features)
                    {
                        if (FeatureEM.Intersects(feature, coordinate))
                        {
                            flag = true;

                            string tooltip = feature.DataRow["STATE_NAME"].ToString();
                            for (int i = 1; i < resultDt.Columns.Count; i++)
                            {
                                if (resultDt.Columns[i].ToString() == tooltip)
                                {
                                        // The five labels assume resultDt's rows are in the same
                                        // order as the legend.
                                        tooltip = tooltip + "\r\nPublic Supply : " + resultDt.Rows[0][i].ToString() + "\r\nIrrigation : " + resultDt.Rows[1][i].ToString()
                                        + "\r\nIndustrial : " + resultDt.Rows[2][i].ToString() + "\r\nThermoelectric Power : " + resultDt.Rows[3][i].ToString()
                                        + "\r\nOther : " + resultDt.Rows[4][i].ToString();


                                }
                            }

                            toolTip1.SetToolTip(map1, tooltip);

                            break;
                        }
                    }

                    if (!flag)
                    {
                        toolTip1.Hide(map1);
                    }

                }

            }
        }
        #endregion
    }
}
