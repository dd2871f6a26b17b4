' A grid form that shows one of three sources: the series of a graph tab, the records of a data
' reader, or an editable DataTable. A setter stores the source and sets the buttons; the grid is
' then filled by Refresh, which runs on Load and can be called again. Refresh checks the graph tab
' first, then the reader, then the DataTable. For graph tabs, AddSeries appends an X and a Y
' column for each curve. The window position is restored on load and saved on close, and closing
' clears the shared TableForm reference.
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.DataSource
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data.OleDb
Imports ZedGraph

Public Class frmTable

    Private dgvTable As DGVEditor
    Private GraphTab As clsGraphTab = Nothing
    Private DataSource As clsData = Nothing
    Private DataTable As DataTable = Nothing

    Private Sub frmTable_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos(REGAPP, Me)
        ' Clears the shared reference to this form as it closes.
        TableForm = Nothing
    End Sub

    Private Sub frmTable_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            GetWindowPos(REGAPP, Me)
            ' The editor wraps the designer grid before Refresh fills it.
            dgvTable = New DGVEditor(dgTable)
            Call Refresh()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Friend Sub SetGraphTab(ByRef _GraphTab As clsGraphTab)
        GraphTab = _GraphTab
        ' A graph tab is shown read-only, so only a Close button is offered.
        btnOK.Visible = False
        btnCancel.Text = "Close"
    End Sub

    Friend Sub SetDataSource(ByRef _DataSource As clsData)
        DataSource = _DataSource
        btnOK.Visible = False
        btnCancel.Text = "Close"
    End Sub

    ''' <summary>
    ''' A DataTable is the only editable source, so OK and Cancel are both shown.
    ''' </summary>
    Friend Sub SetDataTable(ByRef _DataTable As DataTable)
        DataTable = _DataTable
        btnOK.Visible = True
        btnCancel.Text = "Cancel"
        For Each dgc As DataGridViewColumn In dgTable.Columns
            dgc.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Next
    End Sub

    Friend Sub Refresh()

        With dgTable
            ' Clearing first lets Refresh run more than once without duplicating columns or rows.
            .Columns.Clear()
            .Rows.Clear()
            .ReadOnly = True
            .AllowUserToOrderColumns = False
            .ColumnHeadersVisible = True
            .RowHeadersVisible = True
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Font = New Font(.DefaultCellStyle.Font.FontFamily, 8)
            ' Headers use the same 8-point font as the cells, in bold.
            .ColumnHeadersDefaultCellStyle.Font = New Font(.DefaultCellStyle.Font, FontStyle.Bold)

            ' With a DataTable the grid is made editable, with rows that can be added and deleted.
            If DataTable IsNot Nothing Then
                'Set this up for data entry.
                .ReadOnly = False
                .AllowUserToAddRows = True
                .AllowUserToDeleteRows = True
            End If

            If Not GraphTab Is Nothing AndAlso Not GraphTab.Series Is Nothing Then
                For i As Integer = 0 To GraphTab.Series.Count - 1
                    With GraphTab.Series(i)
                        AddSeries(.ZedCurve, "Series " & CStr(i + 1))
                        If Not .Table Is Nothing Then
                            If .Table.TableType = clsTable.enumTableType.Calibration Then
                                ' The measured curve of a calibration table gets its own column
                                ' pair, but not when the active graph tab is a scatter plot.
                                If ActiveGraphTab.GraphType <> enumGraphType.Scatter Then
                                    AddSeries(.ZedCurveMeas, "Series " & CStr(i + 1) & " (Meas)")
                                End If
                            End If
                        End If
                    End With
                Next
            ElseIf Not DataSource Is Nothing Then
                ' Rewinds so the grid starts from the first record even if the reader was read
                ' earlier.
                DataSource.Rewind()
                For Each fld As String In DataSource.FieldNames
                    .Columns.Add(fld, fld)
                Next
                ' Rows stop once NumRead passes 10000. And does not short-circuit, so Read is
                ' evaluated on every pass before the count is tested.
                While DataSource.Read And DataSource.NumRead <= 10000
                    Dim vr(DataSource.FieldNames.Count - 1) As String
                    For i As Integer = 0 To DataSource.FieldNames.Count - 1
                        vr(i) = DataSource(i)
                    Next
                    .Rows.Add(vr)
                End While

            ElseIf Not DataTable Is Nothing Then
                ' A bound DataTable supplies its own columns, so AllCells sizing is set after
                ' binding.
                .DataSource = DataTable
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            End If

            ' Sorting is off for every column; sorting reorders whole rows, which would break the
            ' row-by-row pairing of each series' X and Y columns.
            For i As Integer = 0 To dgTable.ColumnCount - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

        End With

    End Sub


    Private Sub AddSeries(ByVal crv As LineItem, ByVal Caption As String)


        With dgTable

            ' Each curve adds a pair of columns: X at ColumnCount - 2 and Y at ColumnCount - 1.
            .ColumnCount += 2
            ' Rows grow to fit the longest curve. With curves of 50 and 80 points the grid has 80
            ' rows, and rows 50 to 79 of the first pair stay blank.
            .RowCount = Math.Max(.RowCount, CType(crv, CurveItem).NPts)

            'Add the heading for the X column - probably a date/time
            With .Columns(dgTable.ColumnCount - 2)
                .HeaderText = Caption & vbCr & Choose(GraphTab.GraphType + 1, "Date-Time", Choose(GraphTab.ProfileXPlot + 1, "River Mile", "Distance", "Segment No."), CType(crv, CurveItem).Label.Text)
                .HeaderText = Caption
                Select Case GraphTab.GraphType
                    Case enumGraphType.TimeSeries
                        .HeaderText &= vbCr & "Date-Time"
                        .ValueType = GetType(DateTime)
                        .DefaultCellStyle.Format = MyDateTimeFormat()
                    Case enumGraphType.Profile
                        ' Choose is 1-based, so ProfileXPlot 0, 1 and 2 pick River Mile, Distance
                        ' and Segment No.
                        .HeaderText &= vbCr & Choose(GraphTab.ProfileXPlot + 1, "River Mile", "Distance", "Segment No.")
                        .ValueType = GetType(Double)
                        ' The same index sets the precision: two decimals for river mile, one for
                        ' distance, none for segment numbers.
                        .DefaultCellStyle.Format = Choose(GraphTab.ProfileXPlot + 1, "N2", "N1", "N0")
                    Case enumGraphType.Depth
                        .HeaderText &= vbCr & CType(crv, CurveItem).Label.Text
                        .ValueType = GetType(Double)
                        .DefaultCellStyle.Format = "N2"
                    Case Else
                        .HeaderText &= vbCr & ActiveGraphTab.Zed.GraphPane.XAxis.Title.Text
                        .ValueType = GetType(Double)
                        .DefaultCellStyle.Format = "N4"
                End Select
            End With

            'Add in the value column
            With .Columns(dgTable.ColumnCount - 1)
                Select Case GraphTab.GraphType
                    Case enumGraphType.TimeSeries
                        .HeaderText = Caption & vbCr & CType(crv, CurveItem).Label.Text
                        .ValueType = GetType(Double)
                        .DefaultCellStyle.Format = "N3"
                    Case enumGraphType.Profile
                        .HeaderText = Caption & vbCr & CType(crv, CurveItem).Label.Text
                        .ValueType = GetType(Double)
                        .DefaultCellStyle.Format = "N3"
                    Case enumGraphType.Depth
                        .HeaderText = Caption & vbCr & "Depth"
                        .ValueType = GetType(Double)
                        .DefaultCellStyle.Format = "N2"
                    Case enumGraphType.Scatter
                        ' For scatter plots the Y header comes from the active graph pane's Y axis
                        ' title rather than from the curve label.
                        .HeaderText = Caption & vbCr & ActiveGraphTab.Zed.GraphPane.YAxis.Title.Text
                        .ValueType = GetType(Double)
                        .DefaultCellStyle.Format = "N4"
                    Case Else
                        .HeaderText = Caption & vbCr & CType(crv, CurveItem).Label.Text
                        .ValueType = GetType(Double)
                        .DefaultCellStyle.Format = "N4"
                End Select
            End With

            For i As Integer = 0 To CType(crv, CurveItem).NPts - 1
                Dim XValue As Double = CType(crv, CurveItem).Points(i).X
                Dim YValue As Double = CType(crv, CurveItem).Points(i).Y
                ' ZedGraph marks missing points with Double.MaxValue. Such points leave both cells
                ' empty, but the row index still advances, so the gap stays at its position.
                If XValue <> Double.MaxValue AndAlso YValue <> Double.MaxValue Then
                    If GraphTab.GraphType = enumGraphType.TimeSeries Then
                        ' Time-series X values are OLE Automation dates, so they are turned back
                        ' into DateTime to match the column's value type.
                        .Item(.ColumnCount - 2, i).Value = DateTime.FromOADate(XValue)
                    Else
                        .Item(.ColumnCount - 2, i).Value = XValue
                    End If
                    .Item(.ColumnCount - 1, i).Value = YValue
                End If
            Next

        End With
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
