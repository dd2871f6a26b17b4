Partial Class frmGIS
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbLayerTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLayerUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLayerDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLayerTop2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerUp2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerDown2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLayerRemoveAll2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepLocation As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboDisplay As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cboPCode As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents splitInfo As System.Windows.Forms.SplitContainer
    Friend WithEvents StatusStripGIS As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblLocation As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtLocation As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnLocation As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuLayers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerRemoveAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLayerTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpenGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSaveGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSaveGroupAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpenLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSepData As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpenTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbOpenGroup As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbOpenLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSepData As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLocate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbAnim As System.Windows.Forms.ToolStrip
    Friend WithEvents tbAnimClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbAnimSpeed As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SlowestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
