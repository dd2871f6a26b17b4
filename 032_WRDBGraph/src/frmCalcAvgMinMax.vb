''' <summary>
''' Asks which daily statistic (average, minimum or maximum) to compute and the time of day the
''' daily points are placed at.
''' </summary>
Public Class frmCalcAvgMinMax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Average starts checked. The three options sit directly on the form, so checking one clears
    ''' the other two.
    ''' </summary>
    Friend WithEvents optAvg As System.Windows.Forms.RadioButton
    Friend WithEvents optMin As System.Windows.Forms.RadioButton
    Friend WithEvents optMax As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Free text that starts as 12:00; this form neither parses nor checks it.
    ''' </summary>
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.optAvg = New System.Windows.Forms.RadioButton()
        Me.optMin = New System.Windows.Forms.RadioButton()
        Me.optMax = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'optAvg
        '
        Me.optAvg.AutoSize = True
        Me.optAvg.Checked = True
        Me.optAvg.Location = New System.Drawing.Point(12, 12)
        Me.optAvg.Name = "optAvg"
        Me.optAvg.TabIndex = 0
        Me.optAvg.TabStop = True
        Me.optAvg.Text = "Daily &Average"
        '
        'optMin
        '
        Me.optMin.AutoSize = True
        Me.optMin.Location = New System.Drawing.Point(12, 36)
        Me.optMin.Name = "optMin"
        Me.optMin.TabIndex = 1
        Me.optMin.Text = "Daily M&inimum"
        '
        'optMax
        '
        Me.optMax.AutoSize = True
        Me.optMax.Location = New System.Drawing.Point(12, 60)
        Me.optMax.Name = "optMax"
        Me.optMax.TabIndex = 2
        Me.optMax.Text = "Daily Ma&ximum"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Time of day for the daily points:"
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(190, 89)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(80, 20)
        Me.txtTime.TabIndex = 3
        Me.txtTime.Text = "12:00"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(104, 124)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(190, 124)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'frmCalcAvgMinMax
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(284, 162)
        Me.Controls.Add(Me.optAvg)
        Me.Controls.Add(Me.optMin)
        Me.Controls.Add(Me.optMax)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTime)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalcAvgMinMax"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Daily Average, Minimum or Maximum"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region

End Class
