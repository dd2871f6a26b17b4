<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCalc
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblIn1 = New System.Windows.Forms.Label()
        Me.cboIn1 = New System.Windows.Forms.ComboBox()
        Me.lblIn2 = New System.Windows.Forms.Label()
        Me.cboIn2 = New System.Windows.Forms.ComboBox()
        Me.lblIn3 = New System.Windows.Forms.Label()
        Me.cboIn3 = New System.Windows.Forms.ComboBox()
        Me.lblIn4 = New System.Windows.Forms.Label()
        Me.cboIn4 = New System.Windows.Forms.ComboBox()
        Me.lblOp = New System.Windows.Forms.Label()
        Me.cboOp = New System.Windows.Forms.ComboBox()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.cboPeriod = New System.Windows.Forms.ComboBox()
        Me.lblFactor = New System.Windows.Forms.Label()
        Me.txtFactor = New System.Windows.Forms.TextBox()
        Me.lblOffset = New System.Windows.Forms.Label()
        Me.txtOffset = New System.Windows.Forms.TextBox()
        Me.clbIn = New System.Windows.Forms.CheckedListBox()
        Me.lblTable = New System.Windows.Forms.Label()
        Me.cboTableName = New System.Windows.Forms.ComboBox()
        Me.lblPCodeOut = New System.Windows.Forms.Label()
        Me.cboPCodeOut = New System.Windows.Forms.ComboBox()
        Me.lblCCodeOut = New System.Windows.Forms.Label()
        Me.cboCCodeOut = New System.Windows.Forms.ComboBox()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(456, 45)
        Me.lblInfo.Text = ""
        '
        'lblIn1
        '
        Me.lblIn1.Location = New System.Drawing.Point(12, 63)
        Me.lblIn1.Name = "lblIn1"
        Me.lblIn1.Size = New System.Drawing.Size(140, 20)
        Me.lblIn1.Text = ""
        '
        'cboIn1
        '
        Me.cboIn1.Location = New System.Drawing.Point(158, 60)
        Me.cboIn1.Name = "cboIn1"
        Me.cboIn1.Size = New System.Drawing.Size(310, 21)
        Me.cboIn1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblIn2
        '
        Me.lblIn2.Location = New System.Drawing.Point(12, 90)
        Me.lblIn2.Name = "lblIn2"
        Me.lblIn2.Size = New System.Drawing.Size(140, 20)
        Me.lblIn2.Text = ""
        '
        'cboIn2
        '
        Me.cboIn2.Location = New System.Drawing.Point(158, 87)
        Me.cboIn2.Name = "cboIn2"
        Me.cboIn2.Size = New System.Drawing.Size(310, 21)
        Me.cboIn2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblIn3
        '
        Me.lblIn3.Location = New System.Drawing.Point(12, 117)
        Me.lblIn3.Name = "lblIn3"
        Me.lblIn3.Size = New System.Drawing.Size(140, 20)
        Me.lblIn3.Text = ""
        '
        'cboIn3
        '
        Me.cboIn3.Location = New System.Drawing.Point(158, 114)
        Me.cboIn3.Name = "cboIn3"
        Me.cboIn3.Size = New System.Drawing.Size(310, 21)
        Me.cboIn3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblIn4
        '
        Me.lblIn4.Location = New System.Drawing.Point(12, 144)
        Me.lblIn4.Name = "lblIn4"
        Me.lblIn4.Size = New System.Drawing.Size(140, 20)
        Me.lblIn4.Text = ""
        '
        'cboIn4
        '
        Me.cboIn4.Location = New System.Drawing.Point(158, 141)
        Me.cboIn4.Name = "cboIn4"
        Me.cboIn4.Size = New System.Drawing.Size(310, 21)
        Me.cboIn4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblOp
        '
        Me.lblOp.Location = New System.Drawing.Point(12, 171)
        Me.lblOp.Name = "lblOp"
        Me.lblOp.Size = New System.Drawing.Size(140, 20)
        Me.lblOp.Text = ""
        '
        'cboOp
        '
        Me.cboOp.Location = New System.Drawing.Point(158, 168)
        Me.cboOp.Name = "cboOp"
        Me.cboOp.Size = New System.Drawing.Size(150, 21)
        Me.cboOp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblPeriod
        '
        Me.lblPeriod.Location = New System.Drawing.Point(12, 198)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(140, 20)
        Me.lblPeriod.Text = "&Period:"
        '
        'cboPeriod
        '
        Me.cboPeriod.Location = New System.Drawing.Point(158, 195)
        Me.cboPeriod.Name = "cboPeriod"
        Me.cboPeriod.Size = New System.Drawing.Size(150, 21)
        Me.cboPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblFactor
        '
        Me.lblFactor.Location = New System.Drawing.Point(12, 225)
        Me.lblFactor.Name = "lblFactor"
        Me.lblFactor.Size = New System.Drawing.Size(140, 20)
        Me.lblFactor.Text = "&Multiplier:"
        '
        'txtFactor
        '
        Me.txtFactor.Location = New System.Drawing.Point(158, 222)
        Me.txtFactor.Name = "txtFactor"
        Me.txtFactor.Size = New System.Drawing.Size(100, 20)
        Me.txtFactor.Text = "1"
        '
        'lblOffset
        '
        Me.lblOffset.Location = New System.Drawing.Point(12, 252)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(140, 20)
        Me.lblOffset.Text = "&Offset:"
        '
        'txtOffset
        '
        Me.txtOffset.Location = New System.Drawing.Point(158, 249)
        Me.txtOffset.Name = "txtOffset"
        Me.txtOffset.Size = New System.Drawing.Size(100, 20)
        Me.txtOffset.Text = "0"
        '
        'clbIn
        '
        Me.clbIn.Location = New System.Drawing.Point(158, 60)
        Me.clbIn.Name = "clbIn"
        Me.clbIn.Size = New System.Drawing.Size(310, 200)
        Me.clbIn.CheckOnClick = True
        Me.clbIn.Visible = False
        '
        'lblTable
        '
        Me.lblTable.Location = New System.Drawing.Point(12, 287)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.Size = New System.Drawing.Size(140, 20)
        Me.lblTable.Text = "Output &Table:"
        '
        'cboTableName
        '
        Me.cboTableName.Location = New System.Drawing.Point(158, 284)
        Me.cboTableName.Name = "cboTableName"
        Me.cboTableName.Size = New System.Drawing.Size(310, 21)
        Me.cboTableName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblPCodeOut
        '
        Me.lblPCodeOut.Location = New System.Drawing.Point(12, 314)
        Me.lblPCodeOut.Name = "lblPCodeOut"
        Me.lblPCodeOut.Size = New System.Drawing.Size(140, 20)
        Me.lblPCodeOut.Text = "Output &PCode:"
        '
        'cboPCodeOut
        '
        Me.cboPCodeOut.Location = New System.Drawing.Point(158, 311)
        Me.cboPCodeOut.Name = "cboPCodeOut"
        Me.cboPCodeOut.Size = New System.Drawing.Size(310, 21)
        Me.cboPCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblCCodeOut
        '
        Me.lblCCodeOut.Location = New System.Drawing.Point(12, 341)
        Me.lblCCodeOut.Name = "lblCCodeOut"
        Me.lblCCodeOut.Size = New System.Drawing.Size(140, 20)
        Me.lblCCodeOut.Text = "Output &CCode:"
        '
        'cboCCodeOut
        '
        Me.cboCCodeOut.Location = New System.Drawing.Point(158, 338)
        Me.cboCCodeOut.Name = "cboCCodeOut"
        Me.cboCCodeOut.Size = New System.Drawing.Size(310, 21)
        Me.cboCCodeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnCalc
        '
        Me.btnCalc.Location = New System.Drawing.Point(312, 373)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(75, 25)
        Me.btnCalc.Text = "&Calculate"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(393, 373)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.Text = "Close"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmCalc
        '
        Me.AcceptButton = Me.btnCalc
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(480, 410)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCalc)
        Me.Controls.Add(Me.cboCCodeOut)
        Me.Controls.Add(Me.lblCCodeOut)
        Me.Controls.Add(Me.cboPCodeOut)
        Me.Controls.Add(Me.lblPCodeOut)
        Me.Controls.Add(Me.cboTableName)
        Me.Controls.Add(Me.lblTable)
        Me.Controls.Add(Me.clbIn)
        Me.Controls.Add(Me.txtOffset)
        Me.Controls.Add(Me.lblOffset)
        Me.Controls.Add(Me.txtFactor)
        Me.Controls.Add(Me.lblFactor)
        Me.Controls.Add(Me.cboPeriod)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.cboOp)
        Me.Controls.Add(Me.lblOp)
        Me.Controls.Add(Me.cboIn4)
        Me.Controls.Add(Me.lblIn4)
        Me.Controls.Add(Me.cboIn3)
        Me.Controls.Add(Me.lblIn3)
        Me.Controls.Add(Me.cboIn2)
        Me.Controls.Add(Me.lblIn2)
        Me.Controls.Add(Me.cboIn1)
        Me.Controls.Add(Me.lblIn1)
        Me.Controls.Add(Me.lblInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "frmCalc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculate"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblIn1 As System.Windows.Forms.Label
    Friend WithEvents cboIn1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblIn2 As System.Windows.Forms.Label
    Friend WithEvents cboIn2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblIn3 As System.Windows.Forms.Label
    Friend WithEvents cboIn3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblIn4 As System.Windows.Forms.Label
    Friend WithEvents cboIn4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblOp As System.Windows.Forms.Label
    Friend WithEvents cboOp As System.Windows.Forms.ComboBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents cboPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents lblFactor As System.Windows.Forms.Label
    Friend WithEvents txtFactor As System.Windows.Forms.TextBox
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents txtOffset As System.Windows.Forms.TextBox
    Friend WithEvents clbIn As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblTable As System.Windows.Forms.Label
    Friend WithEvents cboTableName As System.Windows.Forms.ComboBox
    Friend WithEvents lblPCodeOut As System.Windows.Forms.Label
    Friend WithEvents cboPCodeOut As System.Windows.Forms.ComboBox
    Friend WithEvents lblCCodeOut As System.Windows.Forms.Label
    Friend WithEvents cboCCodeOut As System.Windows.Forms.ComboBox
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
