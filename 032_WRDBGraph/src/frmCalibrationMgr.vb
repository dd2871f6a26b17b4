''' <summary>
''' The calibration datasets open in the graph: create, edit (through frmCalibration), delete,
''' and report their statistics. HasChanged tells the caller to refresh the graph.
''' </summary>
Public Class frmCalibrationMgr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by New, Edit and Delete whenever OpenTables or a calibration table changes. It is never
    ''' reset here, so it reports any change made while the form was open.
    ''' </summary>
    Friend HasChanged As Boolean = False

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstCalibrations As System.Windows.Forms.ListBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnStats As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstCalibrations = New System.Windows.Forms.ListBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnStats = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Calibration datasets:"
        '
        'lstCalibrations
        '
        Me.lstCalibrations.IntegralHeight = False
        Me.lstCalibrations.Location = New System.Drawing.Point(12, 27)
        Me.lstCalibrations.Name = "lstCalibrations"
        Me.lstCalibrations.Size = New System.Drawing.Size(260, 200)
        Me.lstCalibrations.TabIndex = 0
        '
        'buttons
        '
        Me.btnNew.Location = New System.Drawing.Point(282, 27)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 26)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "&New..."
        Me.btnEdit.Location = New System.Drawing.Point(282, 59)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(90, 26)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "&Edit..."
        Me.btnDelete.Location = New System.Drawing.Point(282, 91)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 26)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "&Delete"
        Me.btnStats.Location = New System.Drawing.Point(282, 123)
        Me.btnStats.Name = "btnStats"
        Me.btnStats.Size = New System.Drawing.Size(90, 26)
        Me.btnStats.TabIndex = 4
        Me.btnStats.Text = "&Statistics..."
        Me.btnHelp.Location = New System.Drawing.Point(282, 169)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(90, 26)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "&Help"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(282, 201)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 26)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'frmCalibrationMgr
        '
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(384, 240)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.lstCalibrations, Me.btnNew, Me.btnEdit, Me.btnDelete, Me.btnStats, Me.btnHelp, Me.btnClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalibrationMgr"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calibration Datasets"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region

    Private Sub frmCalibrationMgr_Load(sender As Object, e As EventArgs) Handles Me.Load
        FillList()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from OpenTables, keeping only Calibration-type tables in their order
    ''' there. Edit, Delete and Statistics are enabled only when at least one entry exists. The
    ''' first entry is selected so that Selected has something to return.
    ''' </summary>
    Private Sub FillList()
        lstCalibrations.Items.Clear()
        For Each t As clsTable In OpenTables
            If t.TableType = clsTable.enumTableType.Calibration Then lstCalibrations.Items.Add(t.TableName)
        Next
        If lstCalibrations.Items.Count > 0 Then lstCalibrations.SelectedIndex = 0
        btnEdit.Enabled = lstCalibrations.Items.Count > 0
        btnDelete.Enabled = btnEdit.Enabled
        btnStats.Enabled = btnEdit.Enabled
    End Sub

    ''' <summary>
    ''' Maps the list selection back to a table by its name through CalibrationTable. If nothing is
    ''' selected but the list has items, the first item is chosen; an empty list yields Nothing.
    ''' </summary>
    Private Function Selected() As clsTable
        If lstCalibrations.SelectedIndex = -1 AndAlso lstCalibrations.Items.Count > 0 Then lstCalibrations.SelectedIndex = 0
        If lstCalibrations.SelectedItem Is Nothing Then Return Nothing
        Return CalibrationTable(CStr(lstCalibrations.SelectedItem))
    End Function

    ''' <summary>
    ''' Edits a copy of the dataset; OK puts it in place and reloads the calibration series.
    ''' </summary>
    Private Function Edit(ByVal Calibration As clsCalibration) As Boolean
        Dim f As New frmCalibration
        f.Calibration = Calibration
        ' The result is read before Dispose, so the outcome outlives the dialog. Any result other
        ' than OK counts as a cancel.
        Dim OK As Boolean = f.ShowDialog(Me) = DialogResult.OK
        f.Dispose()
        Return OK
    End Function

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        ' The default name counts the listed datasets, e.g. two listed gives "Calibration 3". That
        ' name can still collide, which the check below catches. After Trim, a blank entry or a
        ' cancelled InputBox gives an empty string and ends here.
        Dim Name As String = InputBox("Enter the name of the new calibration dataset:", "New Calibration Dataset", "Calibration " & (lstCalibrations.Items.Count + 1)).Trim
        If Name = "" Then Return
        If CalibrationTable(Name) IsNot Nothing Then WarningMsg("A calibration dataset of that name already exists.") : Return
        Dim c As New clsCalibration(Name)
        If Not Edit(c) Then Return
        ' A table is built only after the dialog returns OK, so cancelling leaves OpenTables
        ' untouched.
        Dim t As New clsTable(GroupFileName, ExpertMode)
        t.CreateCalibrationTable(c)
        OpenTables.Add(t)
        HasChanged = True
        FillList()
        ' FillList selects the first entry, so the new dataset is reselected by name afterward.
        lstCalibrations.SelectedItem = Name
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click, lstCalibrations.DoubleClick
        Dim t As clsTable = Selected()
        If t Is Nothing Then Return
        ' Only the clone reaches frmCalibration, so a cancelled edit leaves t.Calibration
        ' unchanged.
        Dim c As clsCalibration = t.Calibration.Clone
        If Not Edit(c) Then Return
        t.CreateCalibrationTable(c)
        HasChanged = True
    End Sub

    ''' <summary>
    ''' Removes the dataset and every series drawn from it.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim t As clsTable = Selected()
        If t Is Nothing OrElse WarningMsg("Delete the calibration dataset {0} and its series?", t.TableName) <> DialogResult.OK Then Return
        ' Tabs 0 to TabCount - 2 are scanned, which leaves the last tab out. Series are walked
        ' backwards so that RemoveAt does not shift indexes still to be visited.
        For i As Integer = 0 To GraphForm.TabGraph.TabCount - 2
            With ActiveGraphTab(i)
                For j As Integer = .Series.Count - 1 To 0 Step -1
                    ' A series matches by reference to the table t. Its curve is removed first,
                    ' then the series entry itself.
                    If .Series(j).Table Is t Then .Series(j).RemoveZedCurve() : .Series.RemoveAt(j)
                Next
            End With
        Next
        ' The table leaves OpenTables only after its series are gone.
        OpenTables.Remove(t)
        HasChanged = True
        FillList()
    End Sub

    ''' <summary>
    ''' Shows the detailed statistics of the dataset as a report in the web browser.
    ''' </summary>
    Private Sub btnStats_Click(sender As Object, e As EventArgs) Handles btnStats.Click
        Try
            Dim t As clsTable = Selected()
            If t Is Nothing Then Return
            ' The file name in the temp folder is fixed, so each report overwrites the previous
            ' one. Process.Start opens it with the program associated with .html, and any failure
            ' in writing or opening goes to ErrorMsg.
            Dim f As String = IO.Path.Combine(IO.Path.GetTempPath, "Calibration Statistics.html")
            IO.File.WriteAllText(f, t.Calibration.CreateReport(Nothing, Nothing, clsCalibration.enumReportStyle.Detailed, HTMLBuilder.clsHTMLBuilder.enumFontSize.Small))
            Process.Start(f)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.Graph, enumHelpTopics.graph_calibration_mgr)
    End Sub

End Class
