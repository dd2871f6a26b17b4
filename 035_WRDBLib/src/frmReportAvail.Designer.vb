<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportAvail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportAvail))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Zed = New ZedGraph.ZedGraphControl()
        Me.cboField = New System.Windows.Forms.ComboBox()
        Me.lblTooltipText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnClose, "Close this form")
        Me.btnClose.Location = New System.Drawing.Point(569, 287)
        Me.btnClose.Name = "btnClose"
        Me.HelpProvider1.SetShowHelp(Me.btnClose, True)
        Me.btnClose.Size = New System.Drawing.Size(74, 32)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnPrint, "After prompting you to specify report comments that will be included at the bottom" & _
        " of the form, the formatted report will be sent to the currently selected printer" & _
        ".")
        Me.btnPrint.Location = New System.Drawing.Point(489, 287)
        Me.btnPrint.Name = "btnPrint"
        Me.HelpProvider1.SetShowHelp(Me.btnPrint, True)
        Me.btnPrint.Size = New System.Drawing.Size(74, 32)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnPreview, "After prompting you to specify report comments that will be included at the bottom" & _
        " of the form, a print preview form will be displayed.")
        Me.btnPreview.Location = New System.Drawing.Point(409, 287)
        Me.btnPreview.Name = "btnPreview"
        Me.HelpProvider1.SetShowHelp(Me.btnPreview, True)
        Me.btnPreview.Size = New System.Drawing.Size(74, 32)
        Me.btnPreview.TabIndex = 3
        Me.btnPreview.Text = "Pre&view"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'Zed
        '
        Me.Zed.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.Zed, "This graph shows each day that data were found in the selected dataset. Unique col" & _
        "ors are assigned based on the CCode of the data. Hover your mouse to see the date" & _
        " and CCode in the lower left corner.")
        Me.Zed.Location = New System.Drawing.Point(8, 8)
        Me.Zed.Name = "Zed"
        Me.Zed.ScrollGrace = 0R
        Me.Zed.ScrollMaxX = 0R
        Me.Zed.ScrollMaxY = 0R
        Me.Zed.ScrollMaxY2 = 0R
        Me.Zed.ScrollMinX = 0R
        Me.Zed.ScrollMinY = 0R
        Me.Zed.ScrollMinY2 = 0R
        Me.HelpProvider1.SetShowHelp(Me.Zed, True)
        Me.Zed.Size = New System.Drawing.Size(635, 273)
        Me.Zed.TabIndex = 0
        '
        'cboField
        '
        Me.cboField.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboField, "Available data will be color-coded based on the field you select here.")
        Me.cboField.Items.AddRange(New Object() {"RCode", "CCode", "QCode", "SCode", "LCode"})
        Me.cboField.Location = New System.Drawing.Point(8, 292)
        Me.cboField.Name = "cboField"
        Me.HelpProvider1.SetShowHelp(Me.cboField, True)
        Me.cboField.Size = New System.Drawing.Size(93, 23)
        Me.cboField.TabIndex = 1
        '
        'lblTooltipText
        '
        Me.lblTooltipText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTooltipText.AutoSize = True
        Me.lblTooltipText.Location = New System.Drawing.Point(107, 296)
        Me.lblTooltipText.Name = "lblTooltipText"
        Me.lblTooltipText.Size = New System.Drawing.Size(77, 15)
        Me.lblTooltipText.TabIndex = 2
        Me.lblTooltipText.Text = "lblTooltipText"
        '
        'frmReportAvail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(649, 329)
        Me.Controls.Add(Me.cboField)
        Me.Controls.Add(Me.lblTooltipText)
        Me.Controls.Add(Me.Zed)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(657, 337)
        Me.Name = "frmReportAvail"
        Me.Text = "Data Availability Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Zed As ZedGraph.ZedGraphControl
    Friend WithEvents lblTooltipText As System.Windows.Forms.Label
    Friend WithEvents cboField As System.Windows.Forms.ComboBox
End Class
