/*
 * Adds a text button to the MapWindow toolbar and a HydroAnalyzer menu with Cube and OLAP entries,
 * and opens a new analysis window when the button or the OLAP entry is clicked. Initialize saves
 * the host arguments and builds these items. OnDeactivate later uses the saved arguments to remove
 * the same items, so Initialize must run first.
 */
using System;
using System.Collections.Generic;
using HydroAnalyzer;
using System.Windows.Forms;
using MapWindow.Map;
using MapWindow.Components;
using MapWindow.Data;
using MapWindow.Main;


namespace HydroAnalyzer
{
    [MapWindowPlugin("HydroAnalyzer", Author = "Plugin Team", Version = "1", UniqueName = "mw_HydroAnalyzer_1")]
    public class Main : MapWindow.Plugins.Extension, IMapPlugin
    {
        /// <summary>
        /// Host arguments saved by Initialize; OnDeactivate reads them to find the toolbar and menu
        /// it has to clean up.
        /// </summary>
        private IMapPluginArgs _mapArgs;

        #region IMapPlugin Members

        /// <summary>
        /// Event fires when the plugin is deactivated
        /// </summary>
        protected override void OnDeactivate()
        {
            // remove button from the main toolbar
            if ((_mapArgs.MainToolStrip != null) && (btnSamplePlugin != null))
            {
                // Removes only the button this class created, so items added by others stay in
                // place.
                _mapArgs.MainToolStrip.Items.Remove(btnSamplePlugin);
            }

            // remove menu item
            if ((_mapArgs.MainMenu != null) && (mnuSamplePlugin != null))
            {
                _mapArgs.MainMenu.Items.Remove(mnuSamplePlugin);
            }
        }

        #endregion


        // Button on ToolStrip to start my plugin
        private System.Windows.Forms.ToolStripButton btnSamplePlugin = null;

        // main menu item
        private System.Windows.Forms.ToolStripMenuItem mnuSamplePlugin = null;
        #region IMapPlugin Members
        public void Initialize(IMapPluginArgs args)
        {
            // save off args object
            _mapArgs = args;

            // setup toolstrip button
            btnSamplePlugin = new ToolStripButton();
            btnSamplePlugin.DisplayStyle = ToolStripItemDisplayStyle.Text;
            btnSamplePlugin.Name = "btnHydroAnalyzer";
            btnSamplePlugin.ToolTipText = "HydroAnalyzer";
            // The toolbar button and the OLAP menu entry share this handler.
            btnSamplePlugin.Click += new EventHandler(btnSamplePlugin_Click);

            // add the button to the list
            if (_mapArgs.ToolStripContainer != null)
            {
                _mapArgs.MainToolStrip.Items.Add(btnSamplePlugin);
            }
            
            
            mnuSamplePlugin = new ToolStripMenuItem("HydroAnalyzer");
            ToolStripMenuItem item = new ToolStripMenuItem("HydroAnalyzer Cube");
            ToolStripMenuItem olap = new ToolStripMenuItem("HydroAnalyzer OLAP");
            mnuSamplePlugin.DropDownItems.Add(item);
            mnuSamplePlugin.DropDownItems.Add(olap);

            if (_mapArgs.MainMenu != null)
            {
                _mapArgs.MainMenu.Items.Add(mnuSamplePlugin);
                // The OLAP entry gets its click handler only when a main menu exists; the Cube
                // entry gets no handler here.
                olap.Click += new EventHandler(btnSamplePlugin_Click);
            }
        }

        #endregion

        void btnSamplePlugin_Click(object sender, EventArgs e)
        {
            // Open the analysis window
            frmMain fm = new frmMain();
            // Show is non-modal, so each click opens another independent window and the map stays
            // usable.
            fm.Show();
        }


    }
}
