<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueryAssist
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueryAssist))
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.chkAvail = New System.Windows.Forms.CheckBox
    Me.btnSelectAll = New System.Windows.Forms.Button
    Me.btnSelectFromGroups = New System.Windows.Forms.Button
    Me.btnAdd = New System.Windows.Forms.Button
    Me.btnClearSelected = New System.Windows.Forms.Button
    Me.pnlValues = New System.Windows.Forms.Panel
    Me.btnOK2 = New System.Windows.Forms.Button
    Me.btnCancel2 = New System.Windows.Forms.Button
    Me.txt2 = New System.Windows.Forms.TextBox
    Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuSep = New System.Windows.Forms.ToolStripSeparator
    Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
    Me.txt1 = New System.Windows.Forms.TextBox
    Me.lbl2 = New System.Windows.Forms.Label
    Me.lbl1 = New System.Windows.Forms.Label
    Me.btnDisplayList = New System.Windows.Forms.Button
    Me.grpDates = New System.Windows.Forms.GroupBox
    Me.optDTRange = New System.Windows.Forms.RadioButton
    Me.optYear = New System.Windows.Forms.RadioButton
    Me.optMonth = New System.Windows.Forms.RadioButton
    Me.optMonthYear = New System.Windows.Forms.RadioButton
    Me.optTime = New System.Windows.Forms.RadioButton
    Me.optDate = New System.Windows.Forms.RadioButton
    Me.optDateTime = New System.Windows.Forms.RadioButton
    Me.grpValues = New System.Windows.Forms.GroupBox
    Me.optList = New System.Windows.Forms.RadioButton
    Me.optWildcard = New System.Windows.Forms.RadioButton
    Me.optNotRange = New System.Windows.Forms.RadioButton
    Me.optRange = New System.Windows.Forms.RadioButton
    Me.optGreater = New System.Windows.Forms.RadioButton
    Me.optLess = New System.Windows.Forms.RadioButton
    Me.optEqual = New System.Windows.Forms.RadioButton
    Me.pnlSupport = New System.Windows.Forms.Panel
    Me.lblSelected = New System.Windows.Forms.Label
    Me.btnGIS = New System.Windows.Forms.Button
    Me.btnFilter = New System.Windows.Forms.Button
    Me.btnFind = New System.Windows.Forms.Button
    Me.lstSelected = New System.Windows.Forms.ListBox
    Me.lblSelectedValues = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.lblAvailableValues = New System.Windows.Forms.Label
    Me.dgSupport = New System.Windows.Forms.DataGridView
    Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
    Me.optNull = New System.Windows.Forms.RadioButton
    Me.optNullValue = New System.Windows.Forms.RadioButton
    Me.pnlValues.SuspendLayout()
    Me.ContextMenuStrip1.SuspendLayout()
    Me.grpDates.SuspendLayout()
    Me.grpValues.SuspendLayout()
    Me.pnlSupport.SuspendLayout()
    CType(Me.dgSupport, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'btnOK
    '
    Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.btnOK.Enabled = False
    Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnOK.Location = New System.Drawing.Point(531, 287)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(90, 24)
    Me.btnOK.TabIndex = 14
    Me.btnOK.Text = "OK"
    Me.btnOK.UseVisualStyleBackColor = True
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.CausesValidation = False
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancel.Location = New System.Drawing.Point(625, 287)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(76, 24)
    Me.btnCancel.TabIndex = 15
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'chkAvail
    '
    Me.chkAvail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.chkAvail.AutoSize = True
    Me.chkAvail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.HelpProvider1.SetHelpString(Me.chkAvail, "When checked, the drop-down lists above will contain only the distinct values foun"& _
            "d within the currently selected table. It may take several seconds to refresh the"& _
            " lists if the data table is large.")
    Me.chkAvail.Location = New System.Drawing.Point(9, 292)
    Me.chkAvail.Name = "chkAvail"
    Me.HelpProvider1.SetShowHelp(Me.chkAvail, True)
    Me.chkAvail.Size = New System.Drawing.Size(216, 19)
    Me.chkAvail.TabIndex = 11
    Me.chkAvail.Text = "&Display only values in Working table"
    Me.ToolTip1.SetToolTip(Me.chkAvail, "When checked, will display only those values in the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Support table that are foun"& _
            "d in the current browser;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "otherwise, all Support table records are" & _
            " shown")
    Me.chkAvail.UseVisualStyleBackColor = True
    '
    'btnSelectAll
    '
    Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSelectAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.HelpProvider1.SetHelpString(Me.btnSelectAll, "All records displayed in the table above will be selected; you can then click ""Ad"& _
            "d Selected"" to move them to the Selected Values list (or use Cntl-Click to remov"& _
            "e some items first).")
    Me.btnSelectAll.Location = New System.Drawing.Point(396, 287)
    Me.btnSelectAll.Name = "btnSelectAll"
    Me.HelpProvider1.SetShowHelp(Me.btnSelectAll, True)
    Me.btnSelectAll.Size = New System.Drawing.Size(129, 24)
    Me.btnSelectAll.TabIndex = 13
    Me.btnSelectAll.Text = "Select &All Records"
    Me.ToolTip1.SetToolTip(Me.btnSelectAll, "Select all records displayed in the table")
    Me.btnSelectAll.UseVisualStyleBackColor = True
    '
    'btnSelectFromGroups
    '
    Me.btnSelectFromGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSelectFromGroups.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.HelpProvider1.SetHelpString(Me.btnSelectFromGroups, "This will display a selection dialog and allow you to select a group name; all it"& _
            "ems contained in that group will be included in the ""Selected Values"" list.")
    Me.btnSelectFromGroups.Location = New System.Drawing.Point(250, 287)
    Me.btnSelectFromGroups.Name = "btnSelectFromGroups"
    Me.HelpProvider1.SetShowHelp(Me.btnSelectFromGroups, True)
    Me.btnSelectFromGroups.Size = New System.Drawing.Size(140, 24)
    Me.btnSelectFromGroups.TabIndex = 12
    Me.btnSelectFromGroups.Text = "Select from &Groups"
    Me.ToolTip1.SetToolTip(Me.btnSelectFromGroups, "Select records contained in a specified group")
    Me.btnSelectFromGroups.UseVisualStyleBackColor = True
    '
    'btnAdd
    '
    Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnAdd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.HelpProvider1.SetHelpString(Me.btnAdd, "Add selected records to the list above; you can also add individual records by dou"& _
            "ble-clicking on them. Add multiple records by clicking while holding the Shift or"& _
            " Cntl keys, then click this button.")
    Me.btnAdd.Location = New System.Drawing.Point(531, 259)
    Me.btnAdd.Name = "btnAdd"
    Me.HelpProvider1.SetShowHelp(Me.btnAdd, True)
    Me.btnAdd.Size = New System.Drawing.Size(90, 24)
    Me.btnAdd.TabIndex = 9
    Me.btnAdd.Text = "Add &Selected"
    Me.ToolTip1.SetToolTip(Me.btnAdd, "Add selected records to the list above")
    Me.btnAdd.UseVisualStyleBackColor = True
    '
    'btnClearSelected
    '
    Me.btnClearSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnClearSelected.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.HelpProvider1.SetHelpString(Me.btnClearSelected, "This will remove all items from the list above, and therefore remove the criterion"& _
            " for this field.")
    Me.btnClearSelected.Location = New System.Drawing.Point(625, 259)
    Me.btnClearSelected.Name = "btnClearSelected"
    Me.HelpProvider1.SetShowHelp(Me.btnClearSelected, True)
    Me.btnClearSelected.Size = New System.Drawing.Size(78, 24)
    Me.btnClearSelected.TabIndex = 10
    Me.btnClearSelected.Text = "&Clear All"
    Me.ToolTip1.SetToolTip(Me.btnClearSelected, "Remove all items in the list above")
    Me.btnClearSelected.UseVisualStyleBackColor = True
    '
    'pnlValues
    '
    Me.pnlValues.Controls.Add(Me.btnOK2)
    Me.pnlValues.Controls.Add(Me.btnCancel2)
    Me.pnlValues.Controls.Add(Me.txt2)
    Me.pnlValues.Controls.Add(Me.txt1)
    Me.pnlValues.Controls.Add(Me.lbl2)
    Me.pnlValues.Controls.Add(Me.lbl1)
    Me.pnlValues.Controls.Add(Me.btnDisplayList)
    Me.pnlValues.Controls.Add(Me.grpValues)
    Me.pnlValues.Controls.Add(Me.grpDates)
    Me.pnlValues.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlValues.Location = New System.Drawing.Point(0, 0)
    Me.pnlValues.Name = "pnlValues"
    Me.pnlValues.Size = New System.Drawing.Size(710, 319)
    Me.pnlValues.TabIndex = 0
    '
    'btnOK2
    '
    Me.btnOK2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnOK2.AutoSize = True
    Me.btnOK2.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.btnOK2.Enabled = False
    Me.btnOK2.Location = New System.Drawing.Point(551, 285)
    Me.btnOK2.Name = "btnOK2"
    Me.btnOK2.Size = New System.Drawing.Size(70, 25)
    Me.btnOK2.TabIndex = 6
    Me.btnOK2.Text = "OK"
    Me.btnOK2.UseVisualStyleBackColor = True
    '
    'btnCancel2
    '
    Me.btnCancel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancel2.AutoSize = True
    Me.btnCancel2.CausesValidation = False
    Me.btnCancel2.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel2.Location = New System.Drawing.Point(627, 285)
    Me.btnCancel2.Name = "btnCancel2"
    Me.btnCancel2.Size = New System.Drawing.Size(68, 25)
    Me.btnCancel2.TabIndex = 7
    Me.btnCancel2.Text = "Cancel"
    Me.btnCancel2.UseVisualStyleBackColor = True
    '
    'txt2
    '
    Me.txt2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txt2.ContextMenuStrip = Me.ContextMenuStrip1
    Me.txt2.Location = New System.Drawing.Point(223, 155)
    Me.txt2.Name = "txt2"
    Me.txt2.Size = New System.Drawing.Size(472, 23)
    Me.txt2.TabIndex = 5
    '
    'ContextMenuStrip1
    '
    Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuDelete, Me.mnuSep, Me.mnuSelectAll})
    Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
    Me.ContextMenuStrip1.Size = New System.Drawing.Size(123, 120)
    '
    'mnuCut
    '
    Me.mnuCut.Image = My.Resources.Resources.CutHS
    Me.mnuCut.Name = "mnuCut"
    Me.mnuCut.Size = New System.Drawing.Size(122, 22)
    Me.mnuCut.Text = "Cu&t"
    '
    'mnuCopy
    '
    Me.mnuCopy.Image = My.Resources.Resources.CopyHS
    Me.mnuCopy.Name = "mnuCopy"
    Me.mnuCopy.Size = New System.Drawing.Size(122, 22)
    Me.mnuCopy.Text = "Cop&y"
    '
    'mnuPaste
    '
    Me.mnuPaste.Image = My.Resources.Resources.PasteHS
    Me.mnuPaste.Name = "mnuPaste"
    Me.mnuPaste.Size = New System.Drawing.Size(122, 22)
    Me.mnuPaste.Text = "&Paste"
    Me.mnuPaste.ToolTipText = "Paste contents of clipboard to textbox. Note that list delimited by tabs or retur"& _
        "ns (such as from a spreadsheet) will be correctly parsed when pasted."
    '
    'mnuDelete
    '
    Me.mnuDelete.Image = My.Resources.Resources.DeleteHS
    Me.mnuDelete.Name = "mnuDelete"
    Me.mnuDelete.Size = New System.Drawing.Size(122, 22)
    Me.mnuDelete.Text = "&Delete"
    '
    'mnuSep
    '
    Me.mnuSep.Name = "mnuSep"
    Me.mnuSep.Size = New System.Drawing.Size(119, 6)
    '
    'mnuSelectAll
    '
    Me.mnuSelectAll.Name = "mnuSelectAll"
    Me.mnuSelectAll.Size = New System.Drawing.Size(122, 22)
    Me.mnuSelectAll.Text = "Select &All"
    '
    'txt1
    '
    Me.txt1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txt1.ContextMenuStrip = Me.ContextMenuStrip1
    Me.txt1.Location = New System.Drawing.Point(223, 77)
    Me.txt1.Name = "txt1"
    Me.txt1.Size = New System.Drawing.Size(472, 23)
    Me.txt1.TabIndex = 3
    '
    'lbl2
    '
    Me.lbl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lbl2.Location = New System.Drawing.Point(223, 121)
    Me.lbl2.Name = "lbl2"
    Me.lbl2.Size = New System.Drawing.Size(470, 30)
    Me.lbl2.TabIndex = 4
    Me.lbl2.Text = "lbl2"
    '
    'lbl1
    '
    Me.lbl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lbl1.Location = New System.Drawing.Point(223, 44)
    Me.lbl1.Name = "lbl1"
    Me.lbl1.Size = New System.Drawing.Size(470, 30)
    Me.lbl1.TabIndex = 2
    Me.lbl1.Text = "lbl1"
    '
    'btnDisplayList
    '
    Me.btnDisplayList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnDisplayList.AutoSize = True
    Me.btnDisplayList.CausesValidation = False
    Me.btnDisplayList.Location = New System.Drawing.Point(12, 287)
    Me.btnDisplayList.Name = "btnDisplayList"
    Me.btnDisplayList.Size = New System.Drawing.Size(179, 25)
    Me.btnDisplayList.TabIndex = 8
    Me.btnDisplayList.Text = "&Display List of Available Values"
    '
    'grpDates
    '
    Me.grpDates.CausesValidation = False
    Me.grpDates.Controls.Add(Me.optNull)
    Me.grpDates.Controls.Add(Me.optDTRange)
    Me.grpDates.Controls.Add(Me.optYear)
    Me.grpDates.Controls.Add(Me.optMonth)
    Me.grpDates.Controls.Add(Me.optMonthYear)
    Me.grpDates.Controls.Add(Me.optTime)
    Me.grpDates.Controls.Add(Me.optDate)
    Me.grpDates.Controls.Add(Me.optDateTime)
    Me.grpDates.Location = New System.Drawing.Point(12, 12)
    Me.grpDates.Name = "grpDates"
    Me.grpDates.Size = New System.Drawing.Size(200, 205)
    Me.grpDates.TabIndex = 1
    Me.grpDates.TabStop = False
    Me.grpDates.Text = "Select all observations at a given..."
    Me.grpDates.Visible = False
    '
    'optDTRange
    '
    Me.optDTRange.AutoSize = True
    Me.optDTRange.CausesValidation = False
    Me.optDTRange.Location = New System.Drawing.Point(7, 153)
    Me.optDTRange.Name = "optDTRange"
    Me.optDTRange.Size = New System.Drawing.Size(100, 19)
    Me.optDTRange.TabIndex = 6
    Me.optDTRange.TabStop = True
    Me.optDTRange.Text = "range of dates"
    Me.optDTRange.UseVisualStyleBackColor = True
    '
    'optYear
    '
    Me.optYear.AutoSize = True
    Me.optYear.CausesValidation = False
    Me.optYear.Location = New System.Drawing.Point(7, 131)
    Me.optYear.Name = "optYear"
    Me.optYear.Size = New System.Drawing.Size(47, 19)
    Me.optYear.TabIndex = 5
    Me.optYear.TabStop = True
    Me.optYear.Text = "year"
    Me.optYear.UseVisualStyleBackColor = True
    '
    'optMonth
    '
    Me.optMonth.AutoSize = True
    Me.optMonth.CausesValidation = False
    Me.optMonth.Location = New System.Drawing.Point(7, 109)
    Me.optMonth.Name = "optMonth"
    Me.optMonth.Size = New System.Drawing.Size(61, 19)
    Me.optMonth.TabIndex = 4
    Me.optMonth.TabStop = True
    Me.optMonth.Text = "month"
    Me.optMonth.UseVisualStyleBackColor = True
    '
    'optMonthYear
    '
    Me.optMonthYear.AutoSize = True
    Me.optMonthYear.CausesValidation = False
    Me.optMonthYear.Location = New System.Drawing.Point(7, 87)
    Me.optMonthYear.Name = "optMonthYear"
    Me.optMonthYear.Size = New System.Drawing.Size(109, 19)
    Me.optMonthYear.TabIndex = 3
    Me.optMonthYear.TabStop = True
    Me.optMonthYear.Text = "month and year"
    Me.optMonthYear.UseVisualStyleBackColor = True
    '
    'optTime
    '
    Me.optTime.AutoSize = True
    Me.optTime.CausesValidation = False
    Me.optTime.Location = New System.Drawing.Point(7, 65)
    Me.optTime.Name = "optTime"
    Me.optTime.Size = New System.Drawing.Size(49, 19)
    Me.optTime.TabIndex = 2
    Me.optTime.TabStop = True
    Me.optTime.Text = "time"
    Me.optTime.UseVisualStyleBackColor = True
    '
    'optDate
    '
    Me.optDate.AutoSize = True
    Me.optDate.CausesValidation = False
    Me.optDate.Location = New System.Drawing.Point(7, 43)
    Me.optDate.Name = "optDate"
    Me.optDate.Size = New System.Drawing.Size(48, 19)
    Me.optDate.TabIndex = 1
    Me.optDate.TabStop = True
    Me.optDate.Text = "date"
    Me.optDate.UseVisualStyleBackColor = True
    '
    'optDateTime
    '
    Me.optDateTime.AutoSize = True
    Me.optDateTime.CausesValidation = False
    Me.optDateTime.Location = New System.Drawing.Point(7, 21)
    Me.optDateTime.Name = "optDateTime"
    Me.optDateTime.Size = New System.Drawing.Size(98, 19)
    Me.optDateTime.TabIndex = 0
    Me.optDateTime.TabStop = True
    Me.optDateTime.Text = "date and time"
    Me.optDateTime.UseVisualStyleBackColor = True
    '
    'grpValues
    '
    Me.grpValues.CausesValidation = False
    Me.grpValues.Controls.Add(Me.optList)
    Me.grpValues.Controls.Add(Me.optNullValue)
    Me.grpValues.Controls.Add(Me.optWildcard)
    Me.grpValues.Controls.Add(Me.optNotRange)
    Me.grpValues.Controls.Add(Me.optRange)
    Me.grpValues.Controls.Add(Me.optGreater)
    Me.grpValues.Controls.Add(Me.optLess)
    Me.grpValues.Controls.Add(Me.optEqual)
    Me.grpValues.Location = New System.Drawing.Point(12, 12)
    Me.grpValues.Name = "grpValues"
    Me.grpValues.Size = New System.Drawing.Size(205, 205)
    Me.grpValues.TabIndex = 0
    Me.grpValues.TabStop = False
    Me.grpValues.Text = "Select all observations..."
    Me.grpValues.Visible = False
    '
    'optList
    '
    Me.optList.AutoSize = True
    Me.optList.CausesValidation = False
    Me.optList.Location = New System.Drawing.Point(6, 132)
    Me.optList.Name = "optList"
    Me.optList.Size = New System.Drawing.Size(112, 19)
    Me.optList.TabIndex = 5
    Me.optList.TabStop = True
    Me.optList.Text = "in a list of values"
    Me.optList.UseVisualStyleBackColor = True
    '
    'optWildcard
    '
    Me.optWildcard.AutoSize = True
    Me.optWildcard.CausesValidation = False
    Me.optWildcard.Location = New System.Drawing.Point(6, 154)
    Me.optWildcard.Name = "optWildcard"
    Me.optWildcard.Size = New System.Drawing.Size(133, 19)
    Me.optWildcard.TabIndex = 6
    Me.optWildcard.TabStop = True
    Me.optWildcard.Text = "like a wildcard string"
    Me.optWildcard.UseVisualStyleBackColor = True
    '
    'optNotRange
    '
    Me.optNotRange.AutoSize = True
    Me.optNotRange.CausesValidation = False
    Me.optNotRange.Location = New System.Drawing.Point(7, 109)
    Me.optNotRange.Name = "optNotRange"
    Me.optNotRange.Size = New System.Drawing.Size(148, 19)
    Me.optNotRange.TabIndex = 4
    Me.optNotRange.TabStop = True
    Me.optNotRange.Text = "not in a range of values"
    Me.optNotRange.UseVisualStyleBackColor = True
    '
    'optRange
    '
    Me.optRange.AutoSize = True
    Me.optRange.CausesValidation = False
    Me.optRange.Location = New System.Drawing.Point(7, 87)
    Me.optRange.Name = "optRange"
    Me.optRange.Size = New System.Drawing.Size(127, 19)
    Me.optRange.TabIndex = 3
    Me.optRange.TabStop = True
    Me.optRange.Text = "in a range of values"
    Me.optRange.UseVisualStyleBackColor = True
    '
    'optGreater
    '
    Me.optGreater.AutoSize = True
    Me.optGreater.CausesValidation = False
    Me.optGreater.Location = New System.Drawing.Point(7, 65)
    Me.optGreater.Name = "optGreater"
    Me.optGreater.Size = New System.Drawing.Size(129, 19)
    Me.optGreater.TabIndex = 2
    Me.optGreater.TabStop = True
    Me.optGreater.Text = "greater than a value"
    Me.optGreater.UseVisualStyleBackColor = True
    '
    'optLess
    '
    Me.optLess.AutoSize = True
    Me.optLess.CausesValidation = False
    Me.optLess.Location = New System.Drawing.Point(7, 43)
    Me.optLess.Name = "optLess"
    Me.optLess.Size = New System.Drawing.Size(111, 19)
    Me.optLess.TabIndex = 1
    Me.optLess.TabStop = True
    Me.optLess.Text = "less than a value"
    Me.optLess.UseVisualStyleBackColor = True
    '
    'optEqual
    '
    Me.optEqual.AutoSize = True
    Me.optEqual.CausesValidation = False
    Me.optEqual.Location = New System.Drawing.Point(7, 21)
    Me.optEqual.Name = "optEqual"
    Me.optEqual.Size = New System.Drawing.Size(108, 19)
    Me.optEqual.TabIndex = 0
    Me.optEqual.TabStop = True
    Me.optEqual.Text = "equal to a value"
    Me.optEqual.UseVisualStyleBackColor = True
    '
    'pnlSupport
    '
    Me.pnlSupport.Controls.Add(Me.btnOK)
    Me.pnlSupport.Controls.Add(Me.btnCancel)
    Me.pnlSupport.Controls.Add(Me.lblSelected)
    Me.pnlSupport.Controls.Add(Me.btnGIS)
    Me.pnlSupport.Controls.Add(Me.btnFilter)
    Me.pnlSupport.Controls.Add(Me.btnFind)
    Me.pnlSupport.Controls.Add(Me.btnSelectAll)
    Me.pnlSupport.Controls.Add(Me.btnSelectFromGroups)
    Me.pnlSupport.Controls.Add(Me.btnAdd)
    Me.pnlSupport.Controls.Add(Me.btnClearSelected)
    Me.pnlSupport.Controls.Add(Me.lstSelected)
    Me.pnlSupport.Controls.Add(Me.lblSelectedValues)
    Me.pnlSupport.Controls.Add(Me.Label1)
    Me.pnlSupport.Controls.Add(Me.lblAvailableValues)
    Me.pnlSupport.Controls.Add(Me.dgSupport)
    Me.pnlSupport.Controls.Add(Me.chkAvail)
    Me.pnlSupport.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlSupport.Location = New System.Drawing.Point(0, 0)
    Me.pnlSupport.Name = "pnlSupport"
    Me.pnlSupport.Size = New System.Drawing.Size(710, 319)
    Me.pnlSupport.TabIndex = 1
    '
    'lblSelected
    '
    Me.lblSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblSelected.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSelected.Location = New System.Drawing.Point(534, 41)
    Me.lblSelected.Name = "lblSelected"
    Me.lblSelected.Size = New System.Drawing.Size(166, 16)
    Me.lblSelected.TabIndex = 6
    Me.lblSelected.Text = "0 Items Selected"
    Me.lblSelected.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'btnGIS
    '
    Me.btnGIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnGIS.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.HelpProvider1.SetHelpString(Me.btnGIS, "Open the GIS form and select from stations in browser (or, if running inside of B"& _
            "ASINS, select the currently highlighted stations)")
    Me.btnGIS.Image = My.Resources.Resources.SearchWebHS
    Me.btnGIS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnGIS.Location = New System.Drawing.Point(382, 3)
    Me.btnGIS.Name = "btnGIS"
    Me.HelpProvider1.SetShowHelp(Me.btnGIS, True)
    Me.btnGIS.Size = New System.Drawing.Size(143, 24)
    Me.btnGIS.TabIndex = 1
    Me.btnGIS.Text = "Select from &GIS Map..."
    Me.btnGIS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnGIS.UseVisualStyleBackColor = True
    Me.btnGIS.Visible = False
    '
    'btnFilter
    '
    Me.btnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnFilter.BackColor = System.Drawing.Color.Transparent
    Me.btnFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.HelpProvider1.SetHelpString(Me.btnFilter, "Displays a Filter dialog so you can enter filtering criteria, reducing the number"& _
            " of visible records on the form.")
    Me.btnFilter.Location = New System.Drawing.Point(458, 33)
    Me.btnFilter.Name = "btnFilter"
    Me.HelpProvider1.SetShowHelp(Me.btnFilter, True)
    Me.btnFilter.Size = New System.Drawing.Size(67, 24)
    Me.btnFilter.TabIndex = 5
    Me.btnFilter.Text = "F&ilter..."
    Me.btnFilter.UseVisualStyleBackColor = True
    '
    'btnFind
    '
    Me.btnFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnFind.BackColor = System.Drawing.Color.Transparent
    Me.btnFind.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.HelpProvider1.SetHelpString(Me.btnFind, "Displays a Find dialog box that will search the displayed Support table for a val"& _
            "ue you request.")
    Me.btnFind.Location = New System.Drawing.Point(382, 33)
    Me.btnFind.Name = "btnFind"
    Me.HelpProvider1.SetShowHelp(Me.btnFind, True)
    Me.btnFind.Size = New System.Drawing.Size(67, 24)
    Me.btnFind.TabIndex = 4
    Me.btnFind.Text = "&Find..."
    Me.btnFind.UseVisualStyleBackColor = True
    '
    'lstSelected
    '
    Me.lstSelected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lstSelected.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.HelpProvider1.SetHelpString(Me.lstSelected, "This is a list of the items you have selected. Move items to this list by clicking"& _
            " the ""Add Selected"" button or double-clicking on items to the left. To remove, do"& _
            "uble click items in this list.")
    Me.lstSelected.IntegralHeight = False
    Me.lstSelected.ItemHeight = 15
    Me.lstSelected.Location = New System.Drawing.Point(531, 63)
    Me.lstSelected.Name = "lstSelected"
    Me.HelpProvider1.SetShowHelp(Me.lstSelected, True)
    Me.lstSelected.Size = New System.Drawing.Size(171, 190)
    Me.lstSelected.TabIndex = 8
    '
    'lblSelectedValues
    '
    Me.lblSelectedValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblSelectedValues.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSelectedValues.Location = New System.Drawing.Point(531, 3)
    Me.lblSelectedValues.Name = "lblSelectedValues"
    Me.lblSelectedValues.Size = New System.Drawing.Size(172, 35)
    Me.lblSelectedValues.TabIndex = 2
    Me.lblSelectedValues.Text = "Selected Values:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Double-click to remove)"
    Me.lblSelectedValues.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(6, 25)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(206, 30)
    Me.Label1.TabIndex = 3
    Me.Label1.Text = "(Double-click to select; click headings" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " to sort; type to" & _
        " locate)"
    '
    'lblAvailableValues
    '
    Me.lblAvailableValues.AutoSize = True
    Me.lblAvailableValues.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAvailableValues.Location = New System.Drawing.Point(6, 7)
    Me.lblAvailableValues.Name = "lblAvailableValues"
    Me.lblAvailableValues.Size = New System.Drawing.Size(127, 15)
    Me.lblAvailableValues.TabIndex = 0
    Me.lblAvailableValues.Text = "Support Table Records:"
    '
    'dgSupport
    '
    Me.dgSupport.AllowUserToAddRows = False
    Me.dgSupport.AllowUserToDeleteRows = False
    Me.dgSupport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.dgSupport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.HelpProvider1.SetHelpString(Me.dgSupport, resources.GetString("dgSupport.HelpString"))
    Me.dgSupport.Location = New System.Drawing.Point(9, 63)
    Me.dgSupport.Name = "dgSupport"
    Me.dgSupport.ReadOnly = True
    Me.HelpProvider1.SetShowHelp(Me.dgSupport, True)
    Me.dgSupport.Size = New System.Drawing.Size(516, 219)
    Me.dgSupport.TabIndex = 7
    '
    'optNull
    '
    Me.optNull.AutoSize = True
    Me.optNull.CausesValidation = False
    Me.optNull.Location = New System.Drawing.Point(7, 178)
    Me.optNull.Name = "optNull"
    Me.optNull.Size = New System.Drawing.Size(119, 19)
    Me.optNull.TabIndex = 7
    Me.optNull.TabStop = True
    Me.optNull.Text = "date not specified"
    Me.optNull.UseVisualStyleBackColor = True
    '
    'optNullValue
    '
    Me.optNullValue.AutoSize = True
    Me.optNullValue.CausesValidation = False
    Me.optNullValue.Location = New System.Drawing.Point(6, 178)
    Me.optNullValue.Name = "optNullValue"
    Me.optNullValue.Size = New System.Drawing.Size(124, 19)
    Me.optNullValue.TabIndex = 7
    Me.optNullValue.TabStop = True
    Me.optNullValue.Text = "value not specified"
    Me.optNullValue.UseVisualStyleBackColor = True
    '
    'frmQueryAssist
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
    Me.ClientSize = New System.Drawing.Size(710, 319)
    Me.Controls.Add(Me.pnlValues)
    Me.Controls.Add(Me.pnlSupport)
    Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.HelpButton = True
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(580, 280)
    Me.Name = "frmQueryAssist"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Advanced Query Assistance"
    Me.pnlValues.ResumeLayout(False)
    Me.pnlValues.PerformLayout()
    Me.ContextMenuStrip1.ResumeLayout(False)
    Me.grpDates.ResumeLayout(False)
    Me.grpDates.PerformLayout()
    Me.grpValues.ResumeLayout(False)
    Me.grpValues.PerformLayout()
    Me.pnlSupport.ResumeLayout(False)
    Me.pnlSupport.PerformLayout()
    CType(Me.dgSupport, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
  Friend WithEvents pnlValues As System.Windows.Forms.Panel
  Friend WithEvents grpValues As System.Windows.Forms.GroupBox
  Friend WithEvents optWildcard As System.Windows.Forms.RadioButton
  Friend WithEvents optNotRange As System.Windows.Forms.RadioButton
  Friend WithEvents optRange As System.Windows.Forms.RadioButton
  Friend WithEvents optGreater As System.Windows.Forms.RadioButton
  Friend WithEvents optLess As System.Windows.Forms.RadioButton
  Friend WithEvents optEqual As System.Windows.Forms.RadioButton
  Friend WithEvents grpDates As System.Windows.Forms.GroupBox
  Friend WithEvents optDTRange As System.Windows.Forms.RadioButton
  Friend WithEvents optYear As System.Windows.Forms.RadioButton
  Friend WithEvents optMonth As System.Windows.Forms.RadioButton
  Friend WithEvents optMonthYear As System.Windows.Forms.RadioButton
  Friend WithEvents optTime As System.Windows.Forms.RadioButton
  Friend WithEvents optDate As System.Windows.Forms.RadioButton
  Friend WithEvents optDateTime As System.Windows.Forms.RadioButton
  Friend WithEvents optList As System.Windows.Forms.RadioButton
  Friend WithEvents btnDisplayList As System.Windows.Forms.Button
  Friend WithEvents lbl1 As System.Windows.Forms.Label
  Friend WithEvents lbl2 As System.Windows.Forms.Label
  Friend WithEvents txt2 As System.Windows.Forms.TextBox
  Friend WithEvents txt1 As System.Windows.Forms.TextBox
  Friend WithEvents pnlSupport As System.Windows.Forms.Panel
  Friend WithEvents btnFilter As System.Windows.Forms.Button
  Friend WithEvents btnFind As System.Windows.Forms.Button
  Friend WithEvents chkAvail As System.Windows.Forms.CheckBox
  Friend WithEvents btnSelectAll As System.Windows.Forms.Button
  Friend WithEvents btnSelectFromGroups As System.Windows.Forms.Button
  Friend WithEvents btnAdd As System.Windows.Forms.Button
  Friend WithEvents btnClearSelected As System.Windows.Forms.Button
  Friend WithEvents lstSelected As System.Windows.Forms.ListBox
  Friend WithEvents lblSelectedValues As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents lblAvailableValues As System.Windows.Forms.Label
  Friend WithEvents dgSupport As System.Windows.Forms.DataGridView
  Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
  Friend WithEvents btnGIS As System.Windows.Forms.Button
  Friend WithEvents lblSelected As System.Windows.Forms.Label
  Friend WithEvents btnOK2 As System.Windows.Forms.Button
  Friend WithEvents btnCancel2 As System.Windows.Forms.Button
  Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuSep As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents optNull As System.Windows.Forms.RadioButton
  Friend WithEvents optNullValue As System.Windows.Forms.RadioButton
End Class
