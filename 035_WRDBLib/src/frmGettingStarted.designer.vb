<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGettingStarted
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGettingStarted))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.webGeneral = New System.Windows.Forms.WebBrowser()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.webProjects = New System.Windows.Forms.WebBrowser()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.webImporting = New System.Windows.Forms.WebBrowser()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.webSelecting = New System.Windows.Forms.WebBrowser()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.webReports = New System.Windows.Forms.WebBrowser()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.webGraphs = New System.Windows.Forms.WebBrowser()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.webExporting = New System.Windows.Forms.WebBrowser()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.chkShowStartup = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkShowStartup, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(733, 411)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(727, 372)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.webGeneral)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(719, 344)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'webGeneral
        '
        Me.webGeneral.AllowNavigation = False
        Me.webGeneral.AllowWebBrowserDrop = False
        Me.webGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webGeneral.Location = New System.Drawing.Point(3, 3)
        Me.webGeneral.MinimumSize = New System.Drawing.Size(23, 23)
        Me.webGeneral.Name = "webGeneral"
        Me.webGeneral.Size = New System.Drawing.Size(713, 338)
        Me.webGeneral.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.webProjects)
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(719, 344)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Projects"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'webProjects
        '
        Me.webProjects.AllowNavigation = False
        Me.webProjects.AllowWebBrowserDrop = False
        Me.webProjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webProjects.Location = New System.Drawing.Point(0, 0)
        Me.webProjects.MinimumSize = New System.Drawing.Size(23, 23)
        Me.webProjects.Name = "webProjects"
        Me.webProjects.Size = New System.Drawing.Size(719, 344)
        Me.webProjects.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.webImporting)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(719, 344)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Importing"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'webImporting
        '
        Me.webImporting.AllowNavigation = False
        Me.webImporting.AllowWebBrowserDrop = False
        Me.webImporting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webImporting.Location = New System.Drawing.Point(3, 3)
        Me.webImporting.MinimumSize = New System.Drawing.Size(23, 23)
        Me.webImporting.Name = "webImporting"
        Me.webImporting.Size = New System.Drawing.Size(713, 338)
        Me.webImporting.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.webSelecting)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(719, 344)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Selecting"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'webSelecting
        '
        Me.webSelecting.AllowNavigation = False
        Me.webSelecting.AllowWebBrowserDrop = False
        Me.webSelecting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webSelecting.Location = New System.Drawing.Point(0, 0)
        Me.webSelecting.MinimumSize = New System.Drawing.Size(23, 23)
        Me.webSelecting.Name = "webSelecting"
        Me.webSelecting.Size = New System.Drawing.Size(719, 344)
        Me.webSelecting.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.webReports)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(719, 344)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Reports"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'webReports
        '
        Me.webReports.AllowNavigation = False
        Me.webReports.AllowWebBrowserDrop = False
        Me.webReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webReports.Location = New System.Drawing.Point(0, 0)
        Me.webReports.MinimumSize = New System.Drawing.Size(23, 23)
        Me.webReports.Name = "webReports"
        Me.webReports.Size = New System.Drawing.Size(719, 344)
        Me.webReports.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.webGraphs)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(719, 344)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Graphs"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'webGraphs
        '
        Me.webGraphs.AllowNavigation = False
        Me.webGraphs.AllowWebBrowserDrop = False
        Me.webGraphs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webGraphs.Location = New System.Drawing.Point(0, 0)
        Me.webGraphs.MinimumSize = New System.Drawing.Size(23, 23)
        Me.webGraphs.Name = "webGraphs"
        Me.webGraphs.Size = New System.Drawing.Size(719, 344)
        Me.webGraphs.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.webExporting)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(719, 344)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Exporting"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'webExporting
        '
        Me.webExporting.AllowNavigation = False
        Me.webExporting.AllowWebBrowserDrop = False
        Me.webExporting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webExporting.Location = New System.Drawing.Point(0, 0)
        Me.webExporting.MinimumSize = New System.Drawing.Size(23, 23)
        Me.webExporting.Name = "webExporting"
        Me.webExporting.Size = New System.Drawing.Size(719, 344)
        Me.webExporting.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(643, 381)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(87, 27)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 6
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(3, 381)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(87, 27)
        Me.btnHelp.TabIndex = 1
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "ShowGridlines.bmp")
        Me.ImageList1.Images.SetKeyName(1, "DoubleRightArrow.bmp")
        Me.ImageList1.Images.SetKeyName(2, "ImportXML.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Organizer.bmp")
        Me.ImageList1.Images.SetKeyName(4, "NewReport.bmp")
        Me.ImageList1.Images.SetKeyName(5, "book_open.bmp")
        Me.ImageList1.Images.SetKeyName(6, "Help.bmp")
        Me.ImageList1.Images.SetKeyName(7, "OpenFolder.bmp")
        Me.ImageList1.Images.SetKeyName(8, "Windows.bmp")
        '
        'chkShowStartup
        '
        Me.chkShowStartup.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkShowStartup.AutoSize = True
        Me.chkShowStartup.Checked = True
        Me.chkShowStartup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowStartup.Location = New System.Drawing.Point(96, 385)
        Me.chkShowStartup.Name = "chkShowStartup"
        Me.chkShowStartup.Size = New System.Drawing.Size(249, 19)
        Me.chkShowStartup.TabIndex = 2
        Me.chkShowStartup.Text = "&Show this Getting Started screen at startup"
        Me.chkShowStartup.UseVisualStyleBackColor = True
        '
        'frmGettingStarted
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(733, 411)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmGettingStarted"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Getting Started with WRDB"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents btnClose As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents chkShowStartup As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents webGraphs As WebBrowser
    Friend WithEvents webGeneral As WebBrowser
    Friend WithEvents webProjects As WebBrowser
    Friend WithEvents webImporting As WebBrowser
    Friend WithEvents webSelecting As WebBrowser
    Friend WithEvents webReports As WebBrowser
    Friend WithEvents webExporting As WebBrowser
End Class
