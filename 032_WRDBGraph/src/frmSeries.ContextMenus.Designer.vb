Partial Class frmSeries
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnTop As System.Windows.Forms.Button
    Friend WithEvents btnBottom As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents lblRefreshing As System.Windows.Forms.Label
    Friend WithEvents mnuBuild As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuToolsBuildSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsBuildMultiSP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsBuildMultiP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBuild As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsBuildCalibrate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFiles As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFilesClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilesCalibManage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnCriteria As Button
    Friend WithEvents mnuCalcScatterOneToOne As ToolStripMenuItem
    Friend WithEvents mnuToolsBuildCalib As ToolStripMenuItem
    Friend WithEvents mnuCalcVariable As ToolStripMenuItem
    Friend WithEvents mnuCalcDuplicate As ToolStripMenuItem
    Friend WithEvents mnuCalcEdit As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents mnuToolsBuildPaste As ToolStripMenuItem
    Friend WithEvents btnStations As Button
    Friend WithEvents btnPCodes As Button
    Friend WithEvents mnuSelect As ContextMenuStrip
    Friend WithEvents mnuFilter As ToolStripMenuItem
    Friend WithEvents mnuSelectAll As ToolStripMenuItem
    Friend WithEvents btnGIS As Button
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents txtStations As TextBox
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents txtPCodes As TextBox
    Friend WithEvents mnuFilesCalibTabs As ToolStripMenuItem
    Friend WithEvents mnuFilesCalibRpt As ToolStripMenuItem
    Friend WithEvents btnHelp As Button
    Private WithEvents dgvSeries As WRDB.Controls.DGVEditor
#End Region

End Class
