Imports Microsoft.Reporting.WinForms

Public Class frmParameters
    ''' <summary>
    ''' Parameter entries from this report info decide which rows are built on load. On OK, the
    ''' chosen values are written back into these same entries.
    ''' </summary>
    Dim ReportInfo As RdlViewer.clsReportInfo = Nothing
    ''' <summary>
    ''' Passed to ReportInfo.GetData when a dataset that supplies choices has no table loaded yet.
    ''' </summary>
    Dim Project As WRDB.Project.clsProject = Nothing

    ''' <summary>
    ''' Reads the input in column 1 of row I. This relies on load having added exactly one row per
    ''' parameter, in the order of ReportParameters.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim I As Integer
        btnOK.Focus()
        For I = 0 To ReportInfo.ReportParameters.Count - 1
            Dim Info As RdlViewer.ReportParmInfo = ReportInfo.ReportParameters(I)
            ' With no fixed key/value list, the control's text is stored as it is. This covers
            ' text boxes, date pickers and combos filled only from datasets.
            If Info.Parameters.Count = 0 Then
                ReportInfo.ReportParameters(I).Value = tblParms.GetControlFromPosition(1, I).Text
            Else
                ' A fixed list shows its values, so the selected text is mapped back to its key.
                ' If no value matches, Info.Value is left unchanged. If several pairs share a
                ' value, the last one wins.
                For Each Parm As KeyValuePair(Of String, String) In Info.Parameters
                    If Parm.Value = tblParms.GetControlFromPosition(1, I).Text Then Info.Value = Parm.Key
                Next
            End If
            Info = Nothing
        Next
        ' Lets a ShowDialog caller know the values were accepted. Cancel reports Cancel and writes
        ' nothing back.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmParameters_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With tblParms
            .SuspendLayout()
            ' Designer rows and styles are discarded so that row index equals parameter index,
            ' which OK depends on. Layout is suspended until every row is added.
            .RowCount = 0
            .RowStyles.Clear()
            .CellBorderStyle = TableLayoutPanelCellBorderStyle.Single
            .GrowStyle = TableLayoutPanelGrowStyle.AddRows
            For Each Parm As RdlViewer.ReportParmInfo In ReportInfo.ReportParameters
                Dim input As Control = Nothing
                Dim Label As Label
                Select Case Parm.DataType
                    Case "String", "Integer"  'Need better handling of numbers
                        ' A plain text box is used only when neither a dataset nor a fixed list
                        ' supplies choices. Multi-value parameters get a box five times taller
                        ' where Enter starts a new line.
                        If Parm.ValidDatasets.Count + Parm.Parameters.Count = 0 Then
                            input = New TextBox
                            If Parm.MultiValue = True Then
                                With CType(input, TextBox)
                                    .Multiline = True
                                    .ScrollBars = ScrollBars.Both
                                    .WordWrap = False
                                    .Height *= 5
                                    .AcceptsReturn = True
                                End With
                            End If
                            If Parm.Value IsNot Nothing Then input.Text = Parm.Value
                        Else
                            Dim cbo As New ComboBox()
                            ' DropDownList allows only listed items. Setting Text later selects a
                            ' matching item if one exists.
                            cbo.DropDownStyle = ComboBoxStyle.DropDownList
                            For Each Src As RdlViewer.ParmDatasetInfo In Parm.ValidDatasets
                                For Each Valid As KeyValuePair(Of String, String) In Src.fields
                                    ' A dataset's table is fetched only when still empty and is
                                    ' kept on ReportInfo.DataSets. Other parameters that use the
                                    ' same dataset then reuse it.
                                    If ReportInfo.DataSets(Src.datasetName).dataTable Is Nothing Then ReportInfo.DataSets(Src.datasetName).dataTable = ReportInfo.GetData(Src.datasetName, Nothing, Project)
                                    Dim data As New DataView(ReportInfo.DataSets(Src.datasetName).dataTable)
                                    ' ToTable(True, field) keeps distinct values of that one
                                    ' field. The same value coming from two sources can still be
                                    ' listed twice.
                                    Dim table As DataTable = data.ToTable(True, Valid.Key)
                                    For Each row As DataRow In table.Rows
                                        cbo.Items.Add(row(Valid.Key))
                                    Next
                                Next
                            Next
                            ' Fixed choices are displayed by Value; OK maps the selection back to
                            ' its Key.
                            For Each Valid As KeyValuePair(Of String, String) In Parm.Parameters
                                cbo.Items.Add(Valid.Value)
                            Next
                            If Parm.Value IsNot Nothing Then cbo.Text = Parm.Value
                            input = cbo
                        End If
                    Case "DateTime"
                        input = New DateTimePicker()
                        With CType(input, DateTimePicker)
                            .Format = DateTimePickerFormat.Short
                            ' A stored date value wins. Otherwise a single default expression is
                            ' evaluated and parsed with the invariant culture. With neither, the
                            ' picker keeps its own initial date.
                            If Parm.Value IsNot Nothing AndAlso IsDate(Parm.Value) Then
                                .Text = CDate(Parm.Value).ToString("d")
                            ElseIf Parm.DefaultValues.Count = 1 Then
                                .Text = Date.Parse(Evaluate(Parm.DefaultValues(0)), System.Globalization.CultureInfo.InvariantCulture).ToString("d")
                            End If
                        End With
                    Case Else
                        input = New TextBox
                        If Parm.Value IsNot Nothing Then input.Text = Parm.Value
                End Select
                Label = New Windows.Forms.Label
                With Label
                    .Text = Parm.Prompt
                    ' A prompt such as "Start date" becomes "Start date:"; a prompt already ending
                    ' in a colon is kept.
                    If Not .Text.EndsWith(":") Then .Text = .Text & ":"
                    .AutoSize = True
                    .Anchor = AnchorStyles.Right
                End With
                input.Dock = DockStyle.Fill
                AddRow(Label, input)
            Next
        End With
        tblParms.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Adds one row and places the label in column 0 and the input in column 1. Starting from
    ''' RowCount 0, the first parameter lands in row 0.
    ''' </summary>
    Private Sub AddRow(label As Control, value As Control)
        Dim row As Integer
        tblParms.RowCount += 1
        row = tblParms.RowCount - 1
        tblParms.Controls.Add(label, 0, row)
        tblParms.Controls.Add(value, 1, row)
    End Sub

    ''' <summary>
    ''' Appends an AutoSize row style and returns one more than RowCount, leaving RowCount itself
    ''' unchanged.
    ''' </summary>
    Private Function AddTableRow() As Integer
        Dim row = tblParms.RowCount + 1
        Dim rowStyle = New RowStyle(SizeType.AutoSize)

        tblParms.RowStyles.Add(rowStyle)
        Return row
    End Function

    ''' <summary>
    ''' Both values must be set here, before the form loads, since Load reads them.
    ''' </summary>
    Friend Sub New(Project As WRDB.Project.clsProject, ByRef ReportInfo As RdlViewer.clsReportInfo)
        InitializeComponent()
        Me.ReportInfo = ReportInfo
        Me.Project = Project
    End Sub
End Class
