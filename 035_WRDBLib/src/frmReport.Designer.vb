<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport))
		Me.btnClose = New System.Windows.Forms.Button()
		Me.btnPrint = New System.Windows.Forms.Button()
		Me.dgBrowser = New System.Windows.Forms.DataGridView()
		Me.btnSave = New System.Windows.Forms.Button()
		Me.btnCopy = New System.Windows.Forms.Button()
		Me.cboNumRecords = New System.Windows.Forms.ComboBox()
		Me.btnPreview = New System.Windows.Forms.Button()
		Me.btnPDF = New System.Windows.Forms.Button()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		CType(Me.dgBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnClose
		'
		Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnClose.Location = New System.Drawing.Point(569, 272)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(74, 29)
		Me.btnClose.TabIndex = 7
		Me.btnClose.Text = "Close"
		Me.btnClose.UseVisualStyleBackColor = True
		'
		'btnPrint
		'
		Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnPrint.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.HelpProvider1.SetHelpString(Me.btnPrint, "After prompting you to specify report comments that will be included at the botto" &
        "m of the form, the formatted report will be sent to the currently selected print" &
        "er.")
		Me.btnPrint.Location = New System.Drawing.Point(489, 272)
		Me.btnPrint.Name = "btnPrint"
		Me.HelpProvider1.SetShowHelp(Me.btnPrint, True)
		Me.btnPrint.Size = New System.Drawing.Size(74, 29)
		Me.btnPrint.TabIndex = 6
		Me.btnPrint.Text = "&Print"
		Me.btnPrint.UseVisualStyleBackColor = True
		'
		'dgBrowser
		'
		Me.dgBrowser.AllowUserToAddRows = False
		Me.dgBrowser.AllowUserToDeleteRows = False
		Me.dgBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dgBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.HelpProvider1.SetHelpString(Me.dgBrowser, "This read-only grid contains all the records in the report.")
		Me.dgBrowser.Location = New System.Drawing.Point(8, 8)
		Me.dgBrowser.Name = "dgBrowser"
		Me.dgBrowser.ReadOnly = True
		Me.HelpProvider1.SetShowHelp(Me.dgBrowser, True)
		Me.dgBrowser.Size = New System.Drawing.Size(633, 258)
		Me.dgBrowser.TabIndex = 0
		'
		'btnSave
		'
		Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnSave.BackColor = System.Drawing.Color.Transparent
		Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.HelpProvider1.SetHelpString(Me.btnSave, "You will be prompted to enter the name of a tab-delimited text or spreadsheet file" &
        " to save the contents of the report to.")
		Me.btnSave.Location = New System.Drawing.Point(89, 272)
		Me.btnSave.Name = "btnSave"
		Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
		Me.btnSave.Size = New System.Drawing.Size(74, 29)
		Me.btnSave.TabIndex = 2
		Me.btnSave.Text = "&Save..."
		Me.btnSave.UseVisualStyleBackColor = True
		'
		'btnCopy
		'
		Me.btnCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnCopy.BackColor = System.Drawing.Color.Transparent
		Me.btnCopy.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.HelpProvider1.SetHelpString(Me.btnCopy, "Selects all records in the report (including headings) and copies them to the cli" &
        "pboard in a tab-delimited format.")
		Me.btnCopy.Location = New System.Drawing.Point(8, 272)
		Me.btnCopy.Name = "btnCopy"
		Me.HelpProvider1.SetShowHelp(Me.btnCopy, True)
		Me.btnCopy.Size = New System.Drawing.Size(74, 29)
		Me.btnCopy.TabIndex = 1
		Me.btnCopy.Text = "&Copy"
		Me.btnCopy.UseVisualStyleBackColor = True
		'
		'cboNumRecords
		'
		Me.cboNumRecords.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cboNumRecords.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboNumRecords.FormattingEnabled = True
		Me.HelpProvider1.SetHelpString(Me.cboNumRecords, "Use this drop-down list to select the desired number of records to be displayed i" &
        "n the form (or you can type a number).")
		Me.cboNumRecords.Items.AddRange(New Object() {"Show first 1000 records", "Show first 5000 records", "Show first 10000 records", "Show first 50000 records", "Show all records"})
		Me.cboNumRecords.Location = New System.Drawing.Point(169, 276)
		Me.cboNumRecords.Name = "cboNumRecords"
		Me.HelpProvider1.SetShowHelp(Me.cboNumRecords, True)
		Me.cboNumRecords.Size = New System.Drawing.Size(154, 23)
		Me.cboNumRecords.TabIndex = 3
		'
		'btnPreview
		'
		Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnPreview.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.HelpProvider1.SetHelpString(Me.btnPreview, "After prompting you to specify report comments that will be included at the botto" &
        "m of the form, a print preview form will be displayed.")
		Me.btnPreview.Location = New System.Drawing.Point(409, 272)
		Me.btnPreview.Name = "btnPreview"
		Me.HelpProvider1.SetShowHelp(Me.btnPreview, True)
		Me.btnPreview.Size = New System.Drawing.Size(74, 29)
		Me.btnPreview.TabIndex = 5
		Me.btnPreview.Text = "Pre&view"
		Me.btnPreview.UseVisualStyleBackColor = True
		'
		'btnPDF
		'
		Me.btnPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnPDF.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.HelpProvider1.SetHelpString(Me.btnPDF, resources.GetString("btnPDF.HelpString"))
		Me.btnPDF.Location = New System.Drawing.Point(329, 272)
		Me.btnPDF.Name = "btnPDF"
		Me.HelpProvider1.SetShowHelp(Me.btnPDF, True)
		Me.btnPDF.Size = New System.Drawing.Size(74, 29)
		Me.btnPDF.TabIndex = 4
		Me.btnPDF.Text = "&Make PDF"
		Me.btnPDF.UseVisualStyleBackColor = True
		'
		'frmReport
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.CancelButton = Me.btnClose
		Me.ClientSize = New System.Drawing.Size(649, 303)
		Me.Controls.Add(Me.cboNumRecords)
		Me.Controls.Add(Me.btnSave)
		Me.Controls.Add(Me.btnCopy)
		Me.Controls.Add(Me.dgBrowser)
		Me.Controls.Add(Me.btnPDF)
		Me.Controls.Add(Me.btnPreview)
		Me.Controls.Add(Me.btnPrint)
		Me.Controls.Add(Me.btnClose)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.HelpButton = True
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(657, 342)
		Me.Name = "frmReport"
		Me.Text = "Tablename [Tabletype, Last Modified: date/time]"
		CType(Me.dgBrowser, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents dgBrowser As DataGridView
	Friend WithEvents btnSave As Button
	Friend WithEvents btnCopy As Button
	Friend WithEvents cboNumRecords As ComboBox
	Friend WithEvents btnPreview As Button
	Friend WithEvents btnPDF As Button
	Friend WithEvents HelpProvider1 As HelpProvider
End Class
