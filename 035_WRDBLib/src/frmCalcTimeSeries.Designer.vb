<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalcTimeSeries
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalcTimeSeries))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpOutput = New System.Windows.Forms.GroupBox()
        Me.cboCCodeOut = New System.Windows.Forms.ComboBox()
        Me.cboStationID = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboPCodeOut = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cboTableName = New System.Windows.Forms.ComboBox()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.txtMean = New System.Windows.Forms.TextBox()
        Me.txtStdDev = New System.Windows.Forms.TextBox()
        Me.txtLagOne = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpStats = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtStart = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dtEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTimeStep = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpOutput.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpStats.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCalc, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(313, 475)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'btnCalc
        '
        Me.btnCalc.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCalc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.btnCalc, "Click this to begin the calculation")
        Me.btnCalc.Location = New System.Drawing.Point(3, 3)
        Me.btnCalc.Name = "btnCalc"
        Me.HelpProvider1.SetShowHelp(Me.btnCalc, True)
        Me.btnCalc.Size = New System.Drawing.Size(78, 27)
        Me.btnCalc.TabIndex = 0
        Me.btnCalc.Text = "&Calculate"
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(88, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 27)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(15, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(468, 77)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpOutput
        '
        Me.grpOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOutput.Controls.Add(Me.cboCCodeOut)
        Me.grpOutput.Controls.Add(Me.cboStationID)
        Me.grpOutput.Controls.Add(Me.Label7)
        Me.grpOutput.Controls.Add(Me.cboPCodeOut)
        Me.grpOutput.Controls.Add(Me.Label4)
        Me.grpOutput.Controls.Add(Me.Label3)
        Me.grpOutput.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOutput.Location = New System.Drawing.Point(14, 287)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Size = New System.Drawing.Size(469, 115)
        Me.grpOutput.TabIndex = 2
        Me.grpOutput.TabStop = False
        Me.grpOutput.Text = "PCode && CCode for Calculated Records"
        '
        'cboCCodeOut
        '
        Me.cboCCodeOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCodeOut.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCCodeOut, "Select the CCode that will be assigned to the newly calculated data.")
        Me.cboCCodeOut.Location = New System.Drawing.Point(127, 82)
        Me.cboCCodeOut.Name = "cboCCodeOut"
        Me.HelpProvider1.SetShowHelp(Me.cboCCodeOut, True)
        Me.cboCCodeOut.Size = New System.Drawing.Size(334, 23)
        Me.cboCCodeOut.Sorted = True
        Me.cboCCodeOut.TabIndex = 5
        '
        'cboStationID
        '
        Me.cboStationID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStationID.FormattingEnabled = True
        Me.cboStationID.Location = New System.Drawing.Point(127, 22)
        Me.cboStationID.Name = "cboStationID"
        Me.cboStationID.Size = New System.Drawing.Size(334, 23)
        Me.cboStationID.Sorted = True
        Me.cboStationID.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "&Station ID:"
        '
        'cboPCodeOut
        '
        Me.cboPCodeOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeOut.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCodeOut, "Select the PCode that will be assigned to the newly calculated data.")
        Me.cboPCodeOut.Location = New System.Drawing.Point(127, 51)
        Me.cboPCodeOut.Name = "cboPCodeOut"
        Me.HelpProvider1.SetShowHelp(Me.cboPCodeOut, True)
        Me.cboPCodeOut.Size = New System.Drawing.Size(334, 23)
        Me.cboPCodeOut.Sorted = True
        Me.cboPCodeOut.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "PCo&de:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "CC&ode:"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Display the help manual topic associated with this tool.")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(14, 478)
        Me.btnHelp.Name = "btnHelp"
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(86, 27)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Find.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Relationships.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Help.png")
        '
        'cboTableName
        '
        Me.cboTableName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTableName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableName.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTableName, "Select the existing Working table that will receive the newly calculated data. You" & _
        " can also create a new Working table by selecting the (New Table) item on the li" & _
        "st.")
        Me.cboTableName.Location = New System.Drawing.Point(126, 22)
        Me.cboTableName.Name = "cboTableName"
        Me.HelpProvider1.SetShowHelp(Me.cboTableName, True)
        Me.cboTableName.Size = New System.Drawing.Size(334, 23)
        Me.cboTableName.Sorted = True
        Me.cboTableName.TabIndex = 1
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnJournal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(278, 477)
        Me.btnJournal.Name = "btnJournal"
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(28, 28)
        Me.btnJournal.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'txtMean
        '
        Me.txtMean.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtMean, "This is the desired mean value of the time series.")
        Me.txtMean.Location = New System.Drawing.Point(127, 22)
        Me.txtMean.Name = "txtMean"
        Me.HelpProvider1.SetShowHelp(Me.txtMean, True)
        Me.txtMean.Size = New System.Drawing.Size(334, 23)
        Me.txtMean.TabIndex = 1
        '
        'txtStdDev
        '
        Me.txtStdDev.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtStdDev, "This is the desired standard deviation of the time series.")
        Me.txtStdDev.Location = New System.Drawing.Point(127, 51)
        Me.txtStdDev.Name = "txtStdDev"
        Me.HelpProvider1.SetShowHelp(Me.txtStdDev, True)
        Me.txtStdDev.Size = New System.Drawing.Size(334, 23)
        Me.txtStdDev.TabIndex = 3
        '
        'txtLagOne
        '
        Me.txtLagOne.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtLagOne, "This is the lag-one autocorrelation coefficient which must range from 0 to 1. The " & _
        "larger the value, the greater persistence the synthetic time series will possess" & _
        ".")
        Me.txtLagOne.Location = New System.Drawing.Point(127, 80)
        Me.txtLagOne.Name = "txtLagOne"
        Me.HelpProvider1.SetShowHelp(Me.txtLagOne, True)
        Me.txtLagOne.Size = New System.Drawing.Size(334, 23)
        Me.txtLagOne.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cboTableName)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(15, 408)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(468, 60)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Send Results To:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 15)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "&Working Table:"
        '
        'grpStats
        '
        Me.grpStats.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpStats.Controls.Add(Me.dtEnd)
        Me.grpStats.Controls.Add(Me.dtStart)
        Me.grpStats.Controls.Add(Me.txtTimeStep)
        Me.grpStats.Controls.Add(Me.txtLagOne)
        Me.grpStats.Controls.Add(Me.txtStdDev)
        Me.grpStats.Controls.Add(Me.txtMean)
        Me.grpStats.Controls.Add(Me.Label11)
        Me.grpStats.Controls.Add(Me.Label9)
        Me.grpStats.Controls.Add(Me.Label8)
        Me.grpStats.Controls.Add(Me.Label6)
        Me.grpStats.Controls.Add(Me.Label5)
        Me.grpStats.Controls.Add(Me.Label2)
        Me.grpStats.Location = New System.Drawing.Point(14, 105)
        Me.grpStats.Name = "grpStats"
        Me.grpStats.Size = New System.Drawing.Size(470, 176)
        Me.grpStats.TabIndex = 1
        Me.grpStats.TabStop = False
        Me.grpStats.Text = "Statistical Parameters for Synthetic Time Series"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 83)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(99, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "&Lag 1 Coefficient:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 15)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Standard &Deviation:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "&Mean:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(272, 115)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 15)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "to"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtStart
        '
        Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtStart.Location = New System.Drawing.Point(127, 109)
        Me.dtStart.Name = "dtStart"
        Me.dtStart.Size = New System.Drawing.Size(139, 23)
        Me.dtStart.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 115)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 15)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Date &Range:"
        '
        'dtEnd
        '
        Me.dtEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEnd.Location = New System.Drawing.Point(322, 110)
        Me.dtEnd.Name = "dtEnd"
        Me.dtEnd.Size = New System.Drawing.Size(139, 23)
        Me.dtEnd.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 142)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 15)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "&Time Step (hr):"
        '
        'txtTimeStep
        '
        Me.txtTimeStep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTimeStep.Location = New System.Drawing.Point(127, 139)
        Me.txtTimeStep.Name = "txtTimeStep"
        Me.txtTimeStep.Size = New System.Drawing.Size(334, 23)
        Me.txtTimeStep.TabIndex = 11
        '
        'frmCalcTimeSeries
        '
        Me.AcceptButton = Me.btnCalc
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(497, 519)
        Me.Controls.Add(Me.grpStats)
        Me.Controls.Add(Me.btnJournal)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.grpOutput)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalcTimeSeries"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculate New Data"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpOutput.ResumeLayout(False)
        Me.grpOutput.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpStats.ResumeLayout(False)
        Me.grpStats.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpOutput As System.Windows.Forms.GroupBox
    Friend WithEvents cboCCodeOut As System.Windows.Forms.ComboBox
    Friend WithEvents cboPCodeOut As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboTableName As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents cboStationID As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents grpStats As System.Windows.Forms.GroupBox
    Friend WithEvents txtLagOne As System.Windows.Forms.TextBox
    Friend WithEvents txtStdDev As System.Windows.Forms.TextBox
    Friend WithEvents txtMean As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtTimeStep As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
