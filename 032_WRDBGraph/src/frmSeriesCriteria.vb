''' <summary>
''' More selection criteria for a series: date, depth and width ranges and the code lists
''' (CCode, LCode, SCode, QCode). The series manager fills and reads the controls.
''' </summary>
Public Class frmSeriesCriteria
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label1 to Label7 caption the date, depth and width rows and the four code lists, in that
    ''' order.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Both pickers use a custom format down to the minute, so a range can start or end within a
    ''' day.
    ''' </summary>
    Friend WithEvents dtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtEnd As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' The range boxes hold raw text, and nothing on this form parses or checks it.
    ''' </summary>
    Friend WithEvents txtDepthMin As System.Windows.Forms.TextBox
    Friend WithEvents txtDepthMax As System.Windows.Forms.TextBox
    Friend WithEvents txtWidthMin As System.Windows.Forms.TextBox
    Friend WithEvents txtWidthMax As System.Windows.Forms.TextBox
    ''' <summary>
    ''' MultiExtended selection lets several codes be picked at once, so the picks are in
    ''' SelectedItems.
    ''' </summary>
    Friend WithEvents lstCCodes As System.Windows.Forms.ListBox
    Friend WithEvents lstLCodes As System.Windows.Forms.ListBox
    Friend WithEvents lstSCodes As System.Windows.Forms.ListBox
    Friend WithEvents lstQCodes As System.Windows.Forms.ListBox
    ''' <summary>
    ''' OK and Cancel carry DialogResults and are the Accept and Cancel buttons, so Enter and Esc
    ''' close the dialog.
    ''' </summary>
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtStart = New System.Windows.Forms.DateTimePicker()
        Me.dtEnd = New System.Windows.Forms.DateTimePicker()
        Me.txtDepthMin = New System.Windows.Forms.TextBox()
        Me.txtDepthMax = New System.Windows.Forms.TextBox()
        Me.txtWidthMin = New System.Windows.Forms.TextBox()
        Me.txtWidthMax = New System.Windows.Forms.TextBox()
        Me.lstCCodes = New System.Windows.Forms.ListBox()
        Me.lstLCodes = New System.Windows.Forms.ListBox()
        Me.lstSCodes = New System.Windows.Forms.ListBox()
        Me.lstQCodes = New System.Windows.Forms.ListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Labels
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Dates from:"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Depth from:"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Width from:"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "CCodes:"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(122, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "LCodes:"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(232, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "SCodes:"
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(342, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "QCodes:"
        '
        'dtStart, dtEnd
        '
        Me.dtStart.CustomFormat = "MM/dd/yyyy HH:mm"
        Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStart.Location = New System.Drawing.Point(90, 12)
        Me.dtStart.Name = "dtStart"
        Me.dtStart.Size = New System.Drawing.Size(150, 20)
        Me.dtStart.TabIndex = 0
        Me.dtEnd.CustomFormat = "MM/dd/yyyy HH:mm"
        Me.dtEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEnd.Location = New System.Drawing.Point(250, 12)
        Me.dtEnd.Name = "dtEnd"
        Me.dtEnd.Size = New System.Drawing.Size(150, 20)
        Me.dtEnd.TabIndex = 1
        '
        'depth and width ranges
        '
        Me.txtDepthMin.Location = New System.Drawing.Point(90, 40)
        Me.txtDepthMin.Name = "txtDepthMin"
        Me.txtDepthMin.Size = New System.Drawing.Size(150, 20)
        Me.txtDepthMin.TabIndex = 2
        Me.txtDepthMax.Location = New System.Drawing.Point(250, 40)
        Me.txtDepthMax.Name = "txtDepthMax"
        Me.txtDepthMax.Size = New System.Drawing.Size(150, 20)
        Me.txtDepthMax.TabIndex = 3
        Me.txtWidthMin.Location = New System.Drawing.Point(90, 68)
        Me.txtWidthMin.Name = "txtWidthMin"
        Me.txtWidthMin.Size = New System.Drawing.Size(150, 20)
        Me.txtWidthMin.TabIndex = 4
        Me.txtWidthMax.Location = New System.Drawing.Point(250, 68)
        Me.txtWidthMax.Name = "txtWidthMax"
        Me.txtWidthMax.Size = New System.Drawing.Size(150, 20)
        Me.txtWidthMax.TabIndex = 5
        '
        'code lists
        '
        Me.lstCCodes.Location = New System.Drawing.Point(12, 118)
        Me.lstCCodes.Name = "lstCCodes"
        Me.lstCCodes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstCCodes.Size = New System.Drawing.Size(100, 160)
        Me.lstCCodes.TabIndex = 6
        Me.lstLCodes.Location = New System.Drawing.Point(122, 118)
        Me.lstLCodes.Name = "lstLCodes"
        Me.lstLCodes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstLCodes.Size = New System.Drawing.Size(100, 160)
        Me.lstLCodes.TabIndex = 7
        Me.lstSCodes.Location = New System.Drawing.Point(232, 118)
        Me.lstSCodes.Name = "lstSCodes"
        Me.lstSCodes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSCodes.Size = New System.Drawing.Size(100, 160)
        Me.lstSCodes.TabIndex = 8
        Me.lstQCodes.Location = New System.Drawing.Point(342, 118)
        Me.lstQCodes.Name = "lstQCodes"
        Me.lstQCodes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstQCodes.Size = New System.Drawing.Size(100, 160)
        Me.lstQCodes.TabIndex = 9
        '
        'buttons
        '
        Me.btnHelp.Location = New System.Drawing.Point(12, 290)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(80, 26)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "&Help"
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(276, 290)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(362, 290)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'frmSeriesCriteria
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(454, 326)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.dtStart, Me.dtEnd, Me.txtDepthMin, Me.txtDepthMax, Me.txtWidthMin, Me.txtWidthMax, Me.lstCCodes, Me.lstLCodes, Me.lstSCodes, Me.lstQCodes, Me.btnHelp, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeriesCriteria"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Additional Series Criteria"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ' Help has no DialogResult, so the dialog stays open while the topic shows.
        ShowHelp(enumHelpManuals.Graph, enumHelpTopics.graph_seriescriteria)
    End Sub

End Class
