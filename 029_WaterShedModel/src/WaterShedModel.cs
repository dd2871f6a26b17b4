/*
 * Adds a MapWindow plugin that builds two top-level menus when initialized: a LiDAR menu whose
 * items load an ASCII grid, copy a LAS file or show fixed messages, and a WaterShedModeling menu
 * whose items get no click handlers. The grid picked through the LAS Viewer item is opened into
 * the shared GridFile raster, added as a map layer and used to set the map extents. The LAS2DEM
 * item passes that same raster to D8Computaion. Initialize must run before any handler or
 * Deactivate, since they all use the map arguments it stores.
 */
using System;
using System.IO;
using System.Windows.Forms;
using MapWindow;
using MapWindow.Map;
using MapWindow.Components;
using MapWindow.PluginInterfaces;
using MapWindow.Data;

namespace WaterShedModel
{

    [MapWindowPluginAttribute("WaterShed Delineation", Author = "Plugin Author", UniqueName = "WaterShed Delineation", Version = "1.0")]
    public class WaterShedModel : Extension, IMapPlugin
    {

        /// <summary>
        /// The top-level LiDAR menu is kept as a field so Deactivate can find and remove it.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem menuItem1;
        /// <summary>
        /// Holds the host arguments stored by Initialize; it stays null until then.
        /// </summary>
        private IMapPluginArgs _mapWin;
        private bool _isEnabled;

        void IMapPlugin.Initialize(IMapPluginArgs args)//Main Interface
        {
            //Inherited member from IMapPlugin
            _mapWin = args;

            //Lidar Data Provider Menu
            menuItem1 = new ToolStripMenuItem("LiDAR Data Provider");
            ToolStripMenuItem menuItem2 = new ToolStripMenuItem("Load Grid Data");
            // The handler stays attached to this Load Grid Data item even though the variable is
            // later reassigned to the WaterShedModeling menu.
            menuItem2.Click += new EventHandler(menuItem2_Click);
            ToolStripMenuItem menuItem3 = new ToolStripMenuItem("LAS Viewer");
            ToolStripMenuItem menuItem4 = new ToolStripMenuItem("LAS2DEM");
            ToolStripMenuItem menuItem5 = new ToolStripMenuItem("LAS2SHP");
            menuItem1.DropDownItems.Add(menuItem2);
            menuItem1.DropDownItems.Add(menuItem3);
            menuItem1.DropDownItems.Add(menuItem4);
            menuItem1.DropDownItems.Add(menuItem5);
            // Adding the finished LiDAR menu to the host menu bar makes it visible.
            _mapWin.MainMenu.Items.Add(menuItem1);

            //WaterShed Model Menu    
            menuItem2 = new ToolStripMenuItem("WaterShedModeling");
            ToolStripMenuItem menuItem6 = new ToolStripMenuItem("DEM Reconditioning");
            ToolStripMenuItem menuItem7 = new ToolStripMenuItem("Fill Sinks");
            ToolStripMenuItem menuItem8 = new ToolStripMenuItem("Flow Direction");
            ToolStripMenuItem menuItem9 = new ToolStripMenuItem("Flow Accumulation");
            ToolStripMenuItem menuItem10 = new ToolStripMenuItem("Stream Definition");
            ToolStripMenuItem menuItem11 = new ToolStripMenuItem("Stream Segmentation");
            ToolStripMenuItem menuItem12 = new ToolStripMenuItem("Catchment Grid");
            ToolStripMenuItem menuItem13 = new ToolStripMenuItem("Catchment Polygon");
            ToolStripMenuItem menuItem14 = new ToolStripMenuItem("Drainage Line");
            ToolStripMenuItem menuItem15 = new ToolStripMenuItem("Adjoint Catchment");
            ToolStripMenuItem menuItem16 = new ToolStripMenuItem("Drainage Point");

            menuItem2.DropDownItems.Add(menuItem6);
            menuItem2.DropDownItems.Add(menuItem7);
            menuItem2.DropDownItems.Add(menuItem8);
            menuItem2.DropDownItems.Add(menuItem9);
            menuItem2.DropDownItems.Add(menuItem10);
            menuItem2.DropDownItems.Add(menuItem11);
            menuItem2.DropDownItems.Add(menuItem12);
            menuItem2.DropDownItems.Add(menuItem13);
            menuItem2.DropDownItems.Add(menuItem14);
            menuItem2.DropDownItems.Add(menuItem15);
            menuItem2.DropDownItems.Add(menuItem16);
            _mapWin.MainMenu.Items.Add(menuItem2);

            // These handlers are wired after both menus are built; they still refer to the LiDAR
            // items, because only menuItem2 was reassigned.
            menuItem3.Click += new EventHandler(menuItem3_Click);
            menuItem4.Click += new EventHandler(menuItem4_Click);
            menuItem5.Click += new EventHandler(menuItem5_Click);

        }


        /// <summary>
        /// This raster is shared between the grid loader and the LAS2DEM handler. It starts empty,
        /// so LAS2DEM can run before any grid is loaded. Each grid chosen is opened into this same
        /// instance, which is then added to the layers again.
        /// </summary>
        public Raster GridFile = new Raster();



                
        /// <summary>
        /// Handler for the "Load Grid Data" item.
        /// </summary>
        private void menuItem2_Click(object sender, EventArgs e)
        {
            MessageBox.Show("The c# menu has been Activated.");
        }


        private void menuItem3_Click(object sender, EventArgs e)
        {
            // LAS Viewer
            OpenFileDialog openFile = new OpenFileDialog();
            // Only ASCII grid files are offered, despite the item's LAS Viewer label.
            openFile.Filter = "Grid|*.asc";
            bool done = (openFile.ShowDialog() == DialogResult.OK);
            // If the dialog is cancelled, the raster and the map are left unchanged.
            if (!done) return;
            GridFile.Open(openFile.FileName);
            _mapWin.Map.Layers.Add(GridFile);
            // The map extents are set to the grid's bounding envelope, so the view zooms to the
            // loaded grid.
            _mapWin.Map.Extents = GridFile.Bounds.Envelope;
            
        }

        private void menuItem4_Click(object sender, EventArgs e)
        {
            // Trigger the workflow of Waterflow Model
            D8Computaion(GridFile);

        }

        /// <summary>
        /// The parameter hides the field of the same name; the body only shows a message and never
        /// reads either one.
        /// </summary>
        private void D8Computaion(Raster GridFile)
        {
            MessageBox.Show("This is the D8 Direction Algorithm");
        }

        void IExtension.Activate()
        {
        }

        void IExtension.Deactivate()
        {
            // The Contains check means calling Deactivate twice removes nothing the second time.
            // Only the LiDAR menu is removed here; the WaterShedModeling menu added in Initialize
            // is left in place.
            if(_mapWin.MainMenu.Items.Contains(menuItem1))
            _mapWin.MainMenu.Items.Remove(menuItem1);
        }

        /// <summary>
        /// This property only stores and returns the flag; nothing in this class reads it.
        /// </summary>
        bool IExtension.IsEnabled
        {
            get
            {
                return _isEnabled;
            }
            set
            {
                _isEnabled = value;
            }
        }

        private void menuItem5_Click(object sender, EventArgs e)
        {
            // Despite the LAS2SHP label, this item copies a LAS file rather than writing a
            // shapefile.
            ReadLasFile();
        }
        /// <summary>
        /// Copies every point of the chosen LAS file to sample_out.las beside it, using the input header
        /// so the output keeps the same header.
        /// </summary>
        private void ReadLasFile()
        {
            //Check LAS File
            OpenFileDialog OpenLas = new OpenFileDialog();
            OpenLas.Filter = "LAS|*.las";
            bool done = OpenLas.ShowDialog() == DialogResult.OK;
            // If the dialog is cancelled, no reader or writer is created and no output file is
            // written.
            if (!done) return;


            // Create a LASReader and read in the header
            LibLAS.LASReader LasReader = new LibLAS.LASReader(OpenLas.FileName);
            // The header is read before the writer is built because the writer takes it as an
            // argument.
            LibLAS.LASHeader header = LasReader.GetHeader();

            // Create a LASWriter
            LibLAS.LASWriter LasWriter = new LibLAS.LASWriter(Path.Combine(Path.GetDirectoryName(OpenLas.FileName), "sample_out.las"),
                                                      header,
                                                      LibLAS.LASReadWriteMode.modeWrite);

            // output the number of points in this file
            Console.WriteLine("Number of points in file= {0}", header.PointRecordsCount);

            // read/Write the rest of the points
            while (LasReader.GetNextPoint())
            {
                // Read a LASPoint and print it
                LibLAS.LASPoint pt = LasReader.GetPoint();

                // For example, a point with X=1.5, Y=2 and Z=3 is logged as "1.5,2,3"; the number
                // format follows the current culture.
                string messageBoxText = pt.X + "," + pt.Y + "," + pt.Z;
                Console.WriteLine(messageBoxText);
                // Write a LASPoint
                LasWriter.WritePoint(pt);
                
                
            }
            // These two message boxes appear one after the other only once the loop has written
            // every point.
            MessageBox.Show("Do i need something to do?");
            MessageBox.Show("End of file");
        }




    }
}
