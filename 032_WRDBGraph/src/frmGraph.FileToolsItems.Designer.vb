Imports Microsoft.VisualBasic.CompilerServices
Imports WRDB.Interfaces

Partial Class frmGraph
    Inherits System.Windows.Forms.Form


    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSaveAs As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbReplace As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbMovie As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbArchive As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPageSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbGridlines As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLegend As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuHelpUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsAnnotate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsAnnotateTitles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsAnnotateStats As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsAnnotateLimits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpenTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileReplace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileOpenExternal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileCalibration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbCalib As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsBuildCalib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbTabs As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents sepToolsGIS As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsGIS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGIS As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbExtData As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbBuild As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbBuildSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbBuildMultiSP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbBuildMultiP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbBuildCalib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewRefreshSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbRefresh As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tbRefreshAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbRefreshSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuAnimateTurbo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnimateTurbox2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem54 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem53 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsBMDUtil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTWBMD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IrregularBMDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tblAnim As System.Windows.Forms.TableLayoutPanel

End Class
