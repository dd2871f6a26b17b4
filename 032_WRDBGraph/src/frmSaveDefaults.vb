''' <summary>
''' Asks what the default settings file keeps: the graph options only, or also the series formats.
''' </summary>
Public Class frmSaveDefaults
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancel is the first member, so it is also the value of a new enumResult.
    ''' </summary>
    Friend Enum enumResult
        Cancel
        Graph
        Series
    End Enum

    ''' <summary>
    ''' Stays Cancel if the dialog is closed without pressing a button, for example with the title
    ''' bar's close box.
    ''' </summary>
    Friend SaveAction As enumResult = enumResult.Cancel

    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnGraph As System.Windows.Forms.Button
    Friend WithEvents btnSeries As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnGraph = New System.Windows.Forms.Button()
        Me.btnSeries = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(400, 60)
        Me.lblInfo.Text = "The default settings are used for every new graph. Do you want to save only the graph options, or also the formats of the series on this graph (used for series you add later)?"
        '
        'btnGraph
        '
        Me.btnGraph.Location = New System.Drawing.Point(12, 76)
        Me.btnGraph.Name = "btnGraph"
        Me.btnGraph.Size = New System.Drawing.Size(130, 28)
        Me.btnGraph.TabIndex = 0
        Me.btnGraph.Text = "&Graph Options Only"
        '
        'btnSeries
        '
        Me.btnSeries.Location = New System.Drawing.Point(148, 76)
        Me.btnSeries.Name = "btnSeries"
        Me.btnSeries.Size = New System.Drawing.Size(170, 28)
        Me.btnSeries.TabIndex = 1
        Me.btnSeries.Text = "Graph and &Series Formats"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(324, 76)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 28)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'frmSaveDefaults
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(424, 116)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnGraph)
        Me.Controls.Add(Me.btnSeries)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSaveDefaults"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save Default Settings"
        Me.ResumeLayout(False)
    End Sub
#End Region

    Private Sub btn_Click(sender As Object, e As EventArgs) Handles btnGraph.Click, btnSeries.Click, btnCancel.Click
        ' The sender is compared with each button; any sender other than btnGraph or btnSeries
        ' becomes Cancel.
        SaveAction = CType(IIf(sender Is btnGraph, enumResult.Graph, IIf(sender Is btnSeries, enumResult.Series, enumResult.Cancel)), enumResult)
        ' Both save choices return OK, so the caller tells them apart only through SaveAction.
        DialogResult = IIf(SaveAction = enumResult.Cancel, DialogResult.Cancel, DialogResult.OK)
        Close()
    End Sub

End Class
