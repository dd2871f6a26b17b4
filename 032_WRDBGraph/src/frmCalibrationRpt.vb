''' <summary>
''' Picks the calibration statistics a layout pane shows: dataset, branch, station and parameter.
''' </summary>
Public Class frmCalibrationRpt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller sets these before showing the form. Each list selects its default when it is
    ''' present, and otherwise falls back to its first entry. For station and parameter, that first
    ''' entry is "(All)".
    ''' </summary>
    Friend DefaultCalibration As String = ""
    Friend DefaultBranch As String = ""
    Friend DefaultStations As String = ""
    Friend DefaultParameters As String = ""

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboCalibration As System.Windows.Forms.ComboBox
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents cboStation As System.Windows.Forms.ComboBox
    Friend WithEvents cboParameter As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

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
        Me.cboCalibration = New System.Windows.Forms.ComboBox()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.cboStation = New System.Windows.Forms.ComboBox()
        Me.cboParameter = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Labels
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Calibration:"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Branch:"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Station:"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Parameter:"
        '
        'combos
        '
        Me.cboCalibration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalibration.Location = New System.Drawing.Point(90, 12)
        Me.cboCalibration.Name = "cboCalibration"
        Me.cboCalibration.Size = New System.Drawing.Size(220, 21)
        Me.cboCalibration.TabIndex = 0
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.Location = New System.Drawing.Point(90, 40)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(220, 21)
        Me.cboBranch.TabIndex = 1
        Me.cboStation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStation.Location = New System.Drawing.Point(90, 68)
        Me.cboStation.Name = "cboStation"
        Me.cboStation.Size = New System.Drawing.Size(220, 21)
        Me.cboStation.TabIndex = 2
        Me.cboParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParameter.Location = New System.Drawing.Point(90, 96)
        Me.cboParameter.Name = "cboParameter"
        Me.cboParameter.Size = New System.Drawing.Size(220, 21)
        Me.cboParameter.TabIndex = 3
        '
        'buttons
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(144, 130)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(230, 130)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'frmCalibrationRpt
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(324, 168)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.cboCalibration, Me.cboBranch, Me.cboStation, Me.cboParameter, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalibrationRpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calibration Statistics Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region

    Private Sub frmCalibrationRpt_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Only calibration tables are listed. Selecting one fires
        ' cboCalibration_SelectedIndexChanged, which fills the branches, and the branch selection
        ' in turn fills the stations and parameters.
        For Each t As clsTable In OpenTables
            If t.TableType = clsTable.enumTableType.Calibration Then cboCalibration.Items.Add(t.TableName)
        Next
        If cboCalibration.Items.Contains(DefaultCalibration) Then cboCalibration.Text = DefaultCalibration Else If cboCalibration.Items.Count > 0 Then cboCalibration.SelectedIndex = 0
        ' With no calibration table open, OK stays disabled and only Cancel can close the form.
        btnOK.Enabled = cboCalibration.Items.Count > 0
    End Sub

    Private Sub cboCalibration_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCalibration.SelectedIndexChanged
        cboBranch.Items.Clear()
        Dim t As clsTable = CalibrationTable(cboCalibration.Text)
        If t Is Nothing Then Return
        cboBranch.Items.AddRange(t.Calibration.Branches.Keys.ToArray)
        ' Selecting a branch here fires cboBranch_SelectedIndexChanged, which refills the station
        ' and parameter lists.
        If cboBranch.Items.Contains(DefaultBranch) Then cboBranch.Text = DefaultBranch Else If cboBranch.Items.Count > 0 Then cboBranch.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' "(All)" reports every station or parameter of the branch.
    ''' </summary>
    Private Sub cboBranch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBranch.SelectedIndexChanged
        cboStation.Items.Clear()
        cboParameter.Items.Clear()
        ' "(All)" is added first to both lists, so each list always has an entry at index 0, even
        ' when the table or branch is missing.
        cboStation.Items.Add("(All)")
        cboParameter.Items.Add("(All)")
        Dim t As clsTable = CalibrationTable(cboCalibration.Text)
        If t IsNot Nothing AndAlso t.Calibration.Branches.ContainsKey(cboBranch.Text) Then
            For Each s As clsStation In t.Calibration.Branches(cboBranch.Text).dictStations.Values
                cboStation.Items.Add(s.Name)
                For Each p As String In s.dictParameters.Keys
                    ' Parameters are merged across stations, each once, in the order first seen.
                    ' Stations with {DO, Temp} and {Temp, pH} give (All), DO, Temp, pH.
                    If Not cboParameter.Items.Contains(p) Then cboParameter.Items.Add(p)
                Next
            Next
        End If
        ' IndexOf gives -1 for a default that is not in the list, and Math.Max turns that into
        ' index 0, which is "(All)".
        cboStation.SelectedIndex = Math.Max(0, cboStation.Items.IndexOf(DefaultStations))
        cboParameter.SelectedIndex = Math.Max(0, cboParameter.Items.IndexOf(DefaultParameters))
    End Sub

End Class
