namespace HydroAnalyzer
{
    partial class frmMain
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMain));
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.fileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.viewToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.dataToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.viewDataToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.analysisToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.helpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.bntMea = new System.Windows.Forms.Button();
            this.treeView1 = new System.Windows.Forms.TreeView();
            this.bntDet = new System.Windows.Forms.Button();
            this.bntDim = new System.Windows.Forms.Button();
            this.map1 = new MapWindow.Map.Map();
            this.mwToolStrip1 = new MapWindow.Components.mwToolStrip();
            this.tsBntOpen = new System.Windows.Forms.ToolStripButton();
            this.tsBntSave = new System.Windows.Forms.ToolStripButton();
            this.tsBntUpdate = new System.Windows.Forms.ToolStripButton();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.toolStripButton1 = new System.Windows.Forms.ToolStripButton();
            this.menuStrip1.SuspendLayout();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.mwToolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // menuStrip1
            // 
            this.menuStrip1.Dock = System.Windows.Forms.DockStyle.None;
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.fileToolStripMenuItem,
            this.viewToolStripMenuItem,
            this.dataToolStripMenuItem,
            this.analysisToolStripMenuItem,
            this.helpToolStripMenuItem});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(238, 24);
            this.menuStrip1.TabIndex = 0;
            this.menuStrip1.Text = "menuStrip1";
            // 
            // fileToolStripMenuItem
            // 
            this.fileToolStripMenuItem.Name = "fileToolStripMenuItem";
            this.fileToolStripMenuItem.Size = new System.Drawing.Size(37, 20);
            this.fileToolStripMenuItem.Text = "File";
            // 
            // viewToolStripMenuItem
            // 
            this.viewToolStripMenuItem.Name = "viewToolStripMenuItem";
            this.viewToolStripMenuItem.Size = new System.Drawing.Size(44, 20);
            this.viewToolStripMenuItem.Text = "View";
            // 
            // dataToolStripMenuItem
            // 
            this.dataToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.viewDataToolStripMenuItem});
            this.dataToolStripMenuItem.Name = "dataToolStripMenuItem";
            this.dataToolStripMenuItem.Size = new System.Drawing.Size(43, 20);
            this.dataToolStripMenuItem.Text = "Data";
            // 
            // viewDataToolStripMenuItem
            // 
            this.viewDataToolStripMenuItem.Name = "viewDataToolStripMenuItem";
            this.viewDataToolStripMenuItem.Size = new System.Drawing.Size(126, 22);
            this.viewDataToolStripMenuItem.Text = "View Data";
            this.viewDataToolStripMenuItem.Click += new System.EventHandler(this.viewDataToolStripMenuItem_Click);
            // 
            // analysisToolStripMenuItem
            // 
            this.analysisToolStripMenuItem.Name = "analysisToolStripMenuItem";
            this.analysisToolStripMenuItem.Size = new System.Drawing.Size(62, 20);
            this.analysisToolStripMenuItem.Text = "Analysis";
            // 
            // helpToolStripMenuItem
            // 
            this.helpToolStripMenuItem.Name = "helpToolStripMenuItem";
            this.helpToolStripMenuItem.Size = new System.Drawing.Size(44, 20);
            this.helpToolStripMenuItem.Text = "Help";
            // 
            // splitContainer1
            // 
            this.splitContainer1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.splitContainer1.Location = new System.Drawing.Point(3, 52);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.bntMea);
            this.splitContainer1.Panel1.Controls.Add(this.treeView1);
            this.splitContainer1.Panel1.Controls.Add(this.bntDet);
            this.splitContainer1.Panel1.Controls.Add(this.bntDim);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.map1);
            this.splitContainer1.Size = new System.Drawing.Size(984, 519);
            this.splitContainer1.SplitterDistance = 253;
            this.splitContainer1.TabIndex = 2;
            // 
            // bntMea
            // 
            this.bntMea.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.bntMea.Location = new System.Drawing.Point(0, 469);
            this.bntMea.Name = "bntMea";
            this.bntMea.Size = new System.Drawing.Size(254, 25);
            this.bntMea.TabIndex = 7;
            this.bntMea.Text = "Measures";
            this.bntMea.UseVisualStyleBackColor = true;
            this.bntMea.Click += new System.EventHandler(this.bntMea_Click);
            // 
            // treeView1
            // 
            this.treeView1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.treeView1.CheckBoxes = true;
            this.treeView1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.treeView1.ForeColor = System.Drawing.Color.Blue;
            this.treeView1.Location = new System.Drawing.Point(0, 26);
            this.treeView1.Name = "treeView1";
            this.treeView1.Size = new System.Drawing.Size(252, 441);
            this.treeView1.TabIndex = 6;
            // 
            // bntDet
            // 
            this.bntDet.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.bntDet.Location = new System.Drawing.Point(0, 494);
            this.bntDet.Name = "bntDet";
            this.bntDet.Size = new System.Drawing.Size(254, 25);
            this.bntDet.TabIndex = 5;
            this.bntDet.Text = "Detail";
            this.bntDet.UseVisualStyleBackColor = true;
            this.bntDet.Click += new System.EventHandler(this.bntDet_Click);
            // 
            // bntDim
            // 
            this.bntDim.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.bntDim.Location = new System.Drawing.Point(0, 0);
            this.bntDim.Name = "bntDim";
            this.bntDim.Size = new System.Drawing.Size(254, 25);
            this.bntDim.TabIndex = 3;
            this.bntDim.Text = "Dimensions";
            this.bntDim.UseVisualStyleBackColor = true;
            this.bntDim.Click += new System.EventHandler(this.bntDim_Click);
            // 
            // map1
            // 
            this.map1.AllowDrop = true;
            this.map1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.map1.BackColor = System.Drawing.Color.White;
            this.map1.CollectAfterDraw = false;
            this.map1.CollisionDetection = true;
            this.map1.ExtendBuffer = false;
            this.map1.FunctionMode = MapWindow.Components.FunctionModes.Pan;
            this.map1.Legend = null;
            this.map1.Location = new System.Drawing.Point(3, 0);
            this.map1.Name = "map1";
            this.map1.ProgressHandler = null;
            this.map1.SelectionEnabled = true;
            this.map1.Size = new System.Drawing.Size(724, 519);
            this.map1.TabIndex = 0;
            this.map1.MouseClick += new System.Windows.Forms.MouseEventHandler(this.map1_MouseClick);
            this.map1.Paint += new System.Windows.Forms.PaintEventHandler(this.map1_Paint);
            // 
            // mwToolStrip1
            // 
            this.mwToolStrip1.Dock = System.Windows.Forms.DockStyle.None;
            this.mwToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsBntOpen,
            this.tsBntSave,
            this.tsBntUpdate,
            this.toolStripButton1});
            this.mwToolStrip1.Location = new System.Drawing.Point(2, 24);
            this.mwToolStrip1.Map = this.map1;
            this.mwToolStrip1.Name = "mwToolStrip1";
            this.mwToolStrip1.Size = new System.Drawing.Size(458, 25);
            this.mwToolStrip1.TabIndex = 3;
            this.mwToolStrip1.Text = "mwToolStrip1";
            // 
            // tsBntOpen
            // 
            this.tsBntOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.tsBntOpen.Image = ((System.Drawing.Image)(resources.GetObject("tsBntOpen.Image")));
            this.tsBntOpen.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsBntOpen.Name = "tsBntOpen";
            this.tsBntOpen.Size = new System.Drawing.Size(40, 22);
            this.tsBntOpen.Text = "Open";
            // 
            // tsBntSave
            // 
            this.tsBntSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.tsBntSave.Image = ((System.Drawing.Image)(resources.GetObject("tsBntSave.Image")));
            this.tsBntSave.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsBntSave.Name = "tsBntSave";
            this.tsBntSave.Size = new System.Drawing.Size(35, 22);
            this.tsBntSave.Text = "Save";
            // 
            // tsBntUpdate
            // 
            this.tsBntUpdate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.tsBntUpdate.Image = ((System.Drawing.Image)(resources.GetObject("tsBntUpdate.Image")));
            this.tsBntUpdate.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsBntUpdate.Name = "tsBntUpdate";
            this.tsBntUpdate.Size = new System.Drawing.Size(49, 22);
            this.tsBntUpdate.Text = "Update";
            this.tsBntUpdate.Click += new System.EventHandler(this.tsBntUpdate_Click);
            // 
            // toolStripButton1
            // 
            this.toolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton1.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton1.Image")));
            this.toolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton1.Name = "toolStripButton1";
            this.toolStripButton1.Size = new System.Drawing.Size(23, 22);
            this.toolStripButton1.Text = "toolStripButton1";
            // 
            // frmMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(989, 570);
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.menuStrip1);
            this.Controls.Add(this.mwToolStrip1);
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "frmMain";
            this.Text = "HydroAnalyzer OLAP";
            this.Load += new System.EventHandler(this.frmMain_Load);
            this.Resize += new System.EventHandler(this.frmMain_Resize);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.ResumeLayout(false);
            this.mwToolStrip1.ResumeLayout(false);
            this.mwToolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem fileToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem viewToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem dataToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem analysisToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private MapWindow.Map.Map map1;
        private System.Windows.Forms.Button bntDet;
        private System.Windows.Forms.Button bntDim;
        private MapWindow.Components.mwToolStrip mwToolStrip1;
        private System.Windows.Forms.ToolStripMenuItem viewDataToolStripMenuItem;
        private System.Windows.Forms.ToolStripButton tsBntOpen;
        private System.Windows.Forms.ToolStripButton tsBntSave;
        private System.Windows.Forms.ToolStripButton tsBntUpdate;
        private System.Windows.Forms.TreeView treeView1;
        private System.Windows.Forms.Button bntMea;
        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.ToolStripButton toolStripButton1;
    }
}
