' Builds the two crosstab grids of the LSPC export form from the project's temporary data table.
' CreateCrossTabRaw checks the Stations and PCodes tabs and loads them into lookup dictionaries.
' It then lays out one row per station and date, or per month in stairstep mode, and one Conc and
' one Load column per PCodes row. It fills that grid from a grouped average query limited to the
' current user's selected records and can pad missing months. CreateCrossTabProc first rebuilds
' the raw grid when CrossTabRawNeedsUpdate is set, then copies its columns and values into the
' processed grid. The NeedsUpdate and Modified flags record which grid is stale.
Option Infer On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Imports WRDB.Project
Imports WRDB.Common.clsCommon
Imports WRDB.DBProviders.clsDB
Imports WRDB.Data
Imports WRDB.Data.clsWRDB_CommonData

Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    'Form-related vars

#End Region

#Region "Crosstab-related functions"

    ''' <summary>
    ''' Returns True once the raw grid is built. It returns False on a validation failure, an error,
    ''' or when the user stops the fill through the progress bar, in which case the function reaches
    ''' its end without a Return.
    ''' </summary>
    Private Function CreateCrossTabRaw() As Boolean
        Dim reader As DbDataReader = Nothing

        Try
            Try
                MainForm.WriteProgress("Preparing raw data crosstab...", ProgressBarStyle.Marquee, False)
                Application.UseWaitCursor = True
                TabMain.Enabled = False

                'Put stations and subbasins in a dictionary
                Dim DictStations As New Dictionary(Of String, Integer)
                ' Station IDs must be non-blank and unique. A row whose Subbasin is null is left
                ' out of the dictionary, so that station is left out of the query's IN list and
                ' never gets a grid row.
                For Each rowStation As DataRow In dsLSPC.Tables("WRDB_Stations").Rows
                    Dim tmpStationID As Object = rowStation("Station_ID")
                    If IsDBNull(tmpStationID) OrElse String.IsNullOrEmpty(CStr(tmpStationID)) OrElse DictStations.ContainsKey(CStr(tmpStationID)) Then
                        WarningMsg("Each row on the Stations tab must have a unique Station ID entered.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If
                    If Not IsDBNull(rowStation("Subbasin")) Then DictStations.Add(CStr(rowStation("Station_ID")), CInt(rowStation("Subbasin")))
                Next

                'Put PCodes in a dictionary
                Dim DictPCodes As New Dictionary(Of String, String)
                ' PCode_Conc and PCode_Load share one dictionary, so the same code cannot appear
                ' in both columns or on two rows. Each code maps to a grid column name such as
                ' "TP-Conc", which matches the headers built below.
                For Each rowPCode As DataRow In dsLSPC.Tables("WRDB_PCodes").Rows
                    Dim strInterim As Object = rowPCode("PCode_Conc")
                    If Not IsDBNull(strInterim) AndAlso Not String.IsNullOrEmpty(CStr(strInterim)) Then
                        If DictPCodes.ContainsKey(CStr(strInterim)) Then
                            WarningMsg("Each non-empty row on the PCodes tab must have a unique PCode entered.", "", Nothing, False, "WRDB Warning")
                            Return False
                        Else
                            DictPCodes.Add(CStr(strInterim), CStr(rowPCode("Parm") & "-Conc"))
                        End If
                    End If
                    strInterim = rowPCode("PCode_Load")
                    If Not IsDBNull(strInterim) AndAlso Not String.IsNullOrEmpty(CStr(strInterim)) Then
                        If DictPCodes.ContainsKey(CStr(strInterim)) Then
                            WarningMsg("Each non-empty row on the PCodes tab must have a unique PCode entered.", "", Nothing, False, "WRDB Warning")
                            Return False
                        Else
                            DictPCodes.Add(CStr(strInterim), CStr(rowPCode("Parm") & "-Load"))
                        End If
                    End If
                Next

                'Configure grid properties
                With Me.dgCrosstabRaw
                    .SuspendLayout()
                    .Visible = False
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                    .AllowUserToAddRows = True
                    .AllowUserToDeleteRows = True
                    .AllowUserToResizeColumns = False
                    .AllowUserToResizeRows = False
                    .Rows.Clear()
                    .Columns.Clear()

                    'Add columns
                    .ColumnCount = dsLSPC.Tables("WRDB_PCodes").Rows.Count * 2 + 6
                    Dim j As Integer
                    For j = 0 To 5
                        With .Columns(j)
                            .HeaderText = CStr(Choose(j + 1, "SubBasin", "Station_ID", "Permit", "Outfall", "Date_Time", "Flow"))
                            .Name = .HeaderText
                            Select Case j
                                Case 4
                                    .ValueType = GetType(DateTime)
                                    .DefaultCellStyle.Format = MyDateFormat()
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                Case 5 'Flow
                                    .ValueType = GetType(Double)
                                    .DefaultCellStyle.Format = "N2"
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                Case Else
                                    .ValueType = GetType(String)
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            End Select
                        End With
                    Next
                    ' Each PCodes row owns two adjacent columns. For j = 9, Floor(3/2) = 1 selects
                    ' the second row and 3 Mod 2 = 1 selects "-Load".
                    For j = 6 To dsLSPC.Tables("WRDB_PCodes").Rows.Count * 2 + 5
                        Dim strInterim As String = CStr(dsLSPC.Tables("WRDB_PCodes").Rows(CInt(Math.Floor((j - 6) / 2)))("Parm"))
                        Dim iInterim As Integer = (j - 6) Mod 2
                        With .Columns(j)
                            .HeaderText = CStr(strInterim & CStr(Choose(iInterim + 1, "-Conc", "-Load")))
                            .Name = .HeaderText
                            .ValueType = GetType(Double)
                            .DefaultCellStyle.Format = "N3"
                        End With
                    Next
                    ' Station_ID stays hidden but keeps the full ID, including any "+outfall"
                    ' suffix. Later steps use it to tell one station's rows from the next.
                    .Columns("Station_ID").Visible = False
                    ' Adding rows stays off while filling, so RowCount - 1 is always the last real
                    ' row and not the new-row placeholder.
                    .AllowUserToAddRows = False
                End With

                'Determine list of stations
                Dim strStaList As String = ""
                ' Builds a quoted, comma-separated list for the SQL IN clause and doubles embedded
                ' quotes, so O'Neil becomes 'O''Neil'.
                For Each KvP As KeyValuePair(Of String, Integer) In DictStations
                    If strStaList <> "" Then strStaList &= ","
                    strStaList &= "'" & KvP.Key.Replace("'", "''") & "'"
                Next

                'Use black form magic to populate rows and columns of horizontal stations and dates
                Dim SQL As String
                ' Stairstep mode groups by year and month and returns each month as a
                ' first-of-month date. It averages Result per station, month and PCode. Otherwise
                ' the average is taken per exact timestamp.
                If chkStairstep.Checked Then
                    SQL = String.Format("Select Station_ID, {3}, PCode, ROUND(AVG(Result),8) FROM {0} WHERE Date_Time BETWEEN {1} AND {2} AND Station_ID IN ({5}) AND Selected_By={6} GROUP BY Station_ID, {4}, {3}, PCode ORDER BY Station_ID, {4}, PCode", clsProject.TempData, Project.DB.SQLDateTime(dtStartDate.Value), Project.DB.SQLDateTime(dtEndDate.Value), Project.DB.SQLDateFormat("Date_Time", enumDateFormat.MM01YYYY), Project.DB.SQLDateFormat("Date_Time", enumDateFormat.YYYYMM), strStaList, Project.DB.ParameterName("SelBy"))
                Else
                    SQL = String.Format("Select Station_ID, Date_Time, PCode, ROUND(AVG(Result),8) FROM {0} WHERE Date_Time BETWEEN {1} AND {2} AND Station_ID IN ({3}) AND Selected_By={4} GROUP BY Station_ID, Date_Time, PCode ORDER BY Station_ID, Date_Time, PCode", clsProject.TempData, Project.DB.SQLDateTime(dtStartDate.Value), Project.DB.SQLDateTime(dtEndDate.Value), strStaList, Project.DB.ParameterName("SelBy"))
                End If
                ' Counts the rows the main query will return by wrapping it as a subquery. The
                ' count serves only as the progress bar total.
                Dim strCount As String = String.Format("Select COUNT(*) FROM ({0}) AS CNT", SQL)
                ' The selected records are this user's.
                Dim SelBy As New List(Of KeyValuePair(Of String, Object)) From {New KeyValuePair(Of String, Object)("SelBy", clsApplicationSettings.UserName)}
                Dim cntTotal As Integer = CInt(NewCommand(Project.DB, strCount, SelBy).ExecuteScalar)
                reader = NewCommand(Project.DB, SQL, SelBy).ExecuteReader(CommandBehavior.Default)
                If reader Is Nothing Then Exit Try
                Dim LastDateTime As String = ""
                Dim j2 As Integer = 0
                ' Rows come sorted by station, date and PCode, so all PCodes for one station and
                ' date arrive together and fill the same grid row.
                Do While reader.Read
                    Dim strStation_ID As String = reader.GetString(0) 'NOTE: +## could be appended to sta ID
                    ' The stairstep month comes as MM/01/YYYY text, whatever the culture.
                    Dim dtDateTime As DateTime = Convert.ToDateTime(reader.GetValue(1), Globalization.CultureInfo.InvariantCulture)
                    If DictStations.ContainsKey(strStation_ID) Then
                        Dim Subbasin As String = CStr(DictStations.Item(strStation_ID))
                        Dim Sta_ID As String = strStation_ID
                        Dim Outfall As String = ""
                        ' An ID such as "S1+2" splits into "S1", which is stored in the Permit
                        ' column, and outfall "2". An ID without "+" gets outfall "1".
                        If strStation_ID.Contains("+") Then
                            Sta_ID = strStation_ID.Split("+"c)(0)
                            Outfall = strStation_ID.Split("+"c)(1)
                        Else
                            Outfall = "1"
                        End If

                        Dim LastRow As DataGridViewRow = Nothing
                        Dim LastStationID As String = ""
                        If dgCrosstabRaw.RowCount > 0 Then
                            LastRow = dgCrosstabRaw.Rows(dgCrosstabRaw.RowCount - 1)
                            LastStationID = CStr(LastRow.Cells("Station_ID").Value)
                        End If
                        ' When a new station starts, stairstep with missing-row filling pads the
                        ' previous station monthly up to the end date. For example, with a last
                        ' month of March and an end date of June 15, the loop adds April, May and
                        ' June.
                        If strStation_ID <> LastStationID And chkStairstep.Checked And chkAddMissing.Checked Then
                            If dgCrosstabRaw.RowCount > 0 Then
                                Dim dt As DateTime = CDate(LastRow.Cells("Date_Time").Value)
                                While dt <= dtEndDate.Value.AddMonths(-1)
                                    dt = dt.AddMonths(1)
                                    dgCrosstabRaw.Rows.Add(LastRow.Cells("Subbasin").Value, LastRow.Cells("Station_ID").Value, LastRow.Cells("Permit").Value, LastRow.Cells("Outfall").Value, dt.ToString(MyDateTimeFormat()))
                                End While
                            End If
                            ' For the first station only, months before its first record are
                            ' inserted at the top back toward the start date. For example, a first
                            ' month of April and a start of Jan 10 insert March and then February
                            ' at index 0, giving ascending order.
                            If dgCrosstabRaw.RowCount = 0 Then
                                Dim dt As DateTime = dtDateTime
                                Dim r As Integer = dgCrosstabRaw.RowCount
                                While dt >= dtStartDate.Value.AddMonths(1)
                                    dt = dt.AddMonths(-1)
                                    dgCrosstabRaw.Rows.Insert(r, Subbasin, strStation_ID, Sta_ID, Outfall, dt.ToString(MyDateTimeFormat()))
                                End While
                            End If
                        End If

                        'Add next row if needed
                        Dim strDT As String = strStation_ID & "   " & dtDateTime.ToString()
                        If strDT <> LastDateTime Then dgCrosstabRaw.Rows.Add(Subbasin, strStation_ID, Sta_ID, Outfall, dtDateTime.ToString(MyDateTimeFormat()))

                        ' Spaces and commas in the PCode become underscores before it is compared
                        ' with the flow PCode box and the dictionary keys. One code can fill both
                        ' Flow and its own parameter column.
                        Dim str As String = reader.GetString(2).Replace(" ", "_").Replace(",", "_")
                        If str = cboFlowPCode.Text Then dgCrosstabRaw.Rows(dgCrosstabRaw.RowCount - 1).Cells("Flow").Value = reader.GetValue(3)
                        If DictPCodes.ContainsKey(str) Then dgCrosstabRaw.Rows(dgCrosstabRaw.RowCount - 1).Cells(DictPCodes.Item(str)).Value = reader.GetValue(3)

                        LastDateTime = strDT
                        j2 += 1
                        ' If WriteProgress returns False the loop is abandoned, and the finally
                        ' blocks still restore the form and close the reader.
                        If Not MainForm.WriteProgress(j2, cntTotal, "Creating crosstab...", ProgressBarStyle.Blocks, True) Then Exit Try
                    End If
                Loop

                'Add ending rows
                If dgCrosstabRaw.RowCount > 0 And chkStairstep.Checked And chkAddMissing.Checked Then
                    Dim LastRow As DataGridViewRow = dgCrosstabRaw.Rows(dgCrosstabRaw.RowCount - 1)
                    Dim LastStationID As String = CStr(LastRow.Cells("Permit").Value)
                    Dim dt As DateTime = CDate(LastRow.Cells("Date_Time").Value)
                    While dt <= dtEndDate.Value.AddMonths(-1)
                        dt = dt.AddMonths(1)
                        dgCrosstabRaw.Rows.Add(LastRow.Cells("Subbasin").Value, LastRow.Cells("Station_ID").Value, LastRow.Cells("Permit").Value, LastRow.Cells("Outfall").Value, dt.ToString(MyDateTimeFormat()))
                    End While
                End If

                'Add beginning/missing rows if needed
                If chkStairstep.Checked And chkAddMissing.Checked Then
                    ' Walks upward from the bottom so that rows inserted at j do not shift rows
                    ' still to be visited. For example, Jan and Apr rows for one station get Mar
                    ' and then Feb inserted at j, giving Jan, Feb, Mar, Apr.
                    For j = dgCrosstabRaw.RowCount - 1 To 1 Step -1
                        If dgCrosstabRaw("Station_ID", j).Value = dgCrosstabRaw("Station_ID", j - 1).Value Then
                            Dim dt As DateTime = CDate(dgCrosstabRaw("Date_Time", j).Value)
                            Dim dtPrev As DateTime = CDate(dgCrosstabRaw("Date_Time", j - 1).Value)
                            While dt > dtPrev.AddMonths(1)
                                dt = dt.AddMonths(-1)
                                With dgCrosstabRaw
                                    dgCrosstabRaw.Rows.Insert(j, .Item("Subbasin", j).Value, .Item("Station_ID", j).Value, .Item("Permit", j).Value, .Item("Outfall", j).Value, dt.ToString(MyDateTimeFormat()))
                                End With
                            End While
                        End If
                    Next
                End If

                'Fix header label-related items
                With Me.dgCrosstabRaw
                    ' Adding rows is re-enabled, so the grid again ends with a placeholder row.
                    ' CreateCrossTabProc skips that row when copying.
                    .AllowUserToAddRows = True
                    .Columns(3).DefaultCellStyle.Format = MyDateFormat()
                    ' Sorting is disabled so that the station/date row order built above is kept.
                    For j = 0 To .Columns.Count - 1
                        .Columns(j).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
                        If j >= 4 Then
                            .Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .Columns(j).DefaultCellStyle.Format = "N3"
                        End If
                        MainForm.WriteProgress(j, .Columns.Count - 1, "Preparing table...", ProgressBarStyle.Blocks, False)
                    Next
                    .ReadOnly = False
                    ' The first five columns are frozen so each row's identifying columns stay in
                    ' view while scrolling.
                    .Columns(0).Frozen = True
                    .Columns(1).Frozen = True
                    .Columns(2).Frozen = True
                    .Columns(3).Frozen = True
                    .Columns(4).Frozen = True
                    ' All parameter columns are hidden first. The loop below shows those the
                    ' Stations tab asks for.
                    For j = 6 To .ColumnCount - 1
                        .Columns(j).Visible = False
                    Next

                    ' For each Stations grid column from index 2, if any station row has it
                    ' checked (empty cells go to TestNull with default False), every crosstab
                    ' column from Flow onward is shown whose header, with "-" and spaces turned to
                    ' "_", starts with that column's header. For example, "TP-Conc" becomes
                    ' "TP_Conc" and matches "TP".
                    For k As Integer = 2 To dgStations.ColumnCount - 1
                        Dim flag As Boolean = False
                        For i As Integer = 0 To dgStations.RowCount - 1
                            If CBool(TestNull(dgStations(k, i).Value, False)) Then
                                flag = True
                                Exit For
                            End If
                        Next
                        If flag Then
                            For l As Integer = 5 To .ColumnCount - 1
                                If .Columns(l).HeaderText.Replace("-", "_").Replace(" ", "_").StartsWith(dgStations.Columns(k).HeaderText) Then
                                    .Columns(l).Visible = True
                                End If
                            Next
                        End If
                    Next

                    .Visible = True
                    .ResumeLayout(True)
                    .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                    .FirstDisplayedScrollingRowIndex = 0

                    'Update form-related flags
                    Me.CrossTabRawNeedsUpdate = False
                    Me.CrossTabProcNeedsUpdate = True
                End With

                'Update stats
                Me.CalcStationStats()

                Return True
            Catch ex As Exception
                ' The inner handler reports the error and returns False. Its finally block
                ' re-enables the tabs and ends the progress display on every exit path, including
                ' the early Exit Try.
                ErrorMsg("", ex)
                Return False
            Finally
                Me.TabMain.Enabled = True
                MainForm.ProgressComplete()
            End Try
        Catch ex As System.Exception
            Call ErrorMsg("", ex)
        Finally
            ' The outer finally closes and disposes the reader whether the build succeeded, failed
            ' or was cancelled.
            dgSummary.Refresh()
            If reader IsNot Nothing Then
                reader.Close()
                reader.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the processed grid has been rebuilt from the raw grid. Any exception is
    ''' reported and gives False.
    ''' </summary>
    Private Function CreateCrossTabProc() As Boolean

        Try
            MainForm.WriteProgress("Preparing processed data crosstab...", ProgressBarStyle.Marquee, False)
            Application.UseWaitCursor = True
            Me.TabMain.Enabled = False

            'Update the Raw data crosstab
            If Me.CrossTabRawNeedsUpdate Then Me.CreateCrossTabRaw()

            'Configure grid properties
            With dgCrosstabProc
                .SuspendLayout()
                .Visible = False
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                .AllowUserToAddRows = True
                .AllowUserToDeleteRows = True
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False
                .Rows.Clear()
                .Columns.Clear()

                'Copy column settings from raw data table to processed data table
                For Each col As DataGridViewColumn In dgCrosstabRaw.Columns
                    ' Cloning copies column settings such as name, type and format but not cell
                    ' values. The loop below copies the values.
                    dgCrosstabProc.Columns.Add(DirectCast(col.Clone(), DataGridViewColumn))
                Next
                ' The loop stops at RowCount - 2 to skip the raw grid's new-row placeholder, which
                ' is present because adding rows was re-enabled there.
                For j = 0 To dgCrosstabRaw.RowCount - 2
                    .Rows.Add()
                    For i = 0 To dgCrosstabRaw.ColumnCount - 1
                        .Item(i, j).Value = dgCrosstabRaw.Item(i, j).Value
                    Next
                Next

                'Fix header label-related items
                .Columns(3).DefaultCellStyle.Format = MyDateFormat()
                For j = 0 To .Columns.Count - 1
                    .Columns(j).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
                    ' Here formatting starts at index 5, so Flow gets the same three-decimal,
                    ' right-aligned style as the parameter columns.
                    If j >= 5 Then
                        .Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Columns(j).DefaultCellStyle.Format = "N3"
                    End If
                    MainForm.WriteProgress(j, .Columns.Count - 1, "Preparing table...", ProgressBarStyle.Blocks, False)
                Next
                .ReadOnly = False
                .Columns(0).Frozen = True
                .Columns(1).Frozen = True
                .Columns(2).Frozen = True
                .Columns(3).Frozen = True
                .Columns(4).Frozen = True
                ' Unlike the raw grid, the Flow column is also frozen here.
                .Columns(5).Frozen = True
                .Columns("Station_ID").Visible = False
                For j = 6 To .ColumnCount - 1
                    .Columns(j).Visible = False
                Next

                ' Uses the same visibility rule as the raw grid, so both grids show the same
                ' parameter columns for the current Stations tab selections.
                For k As Integer = 2 To dgStations.ColumnCount - 1
                    Dim flag As Boolean = False
                    For i As Integer = 0 To dgStations.RowCount - 1
                        If CBool(TestNull(dgStations(k, i).Value, False)) Then
                            flag = True
                            Exit For
                        End If
                    Next
                    If flag Then
                        For l As Integer = 5 To .ColumnCount - 1
                            If .Columns(l).HeaderText.Replace("-", "_").Replace(" ", "_").StartsWith(dgStations.Columns(k).HeaderText) Then
                                .Columns(l).Visible = True
                            End If
                        Next
                    End If
                Next

                Call ApplyTableStyles()

                .Visible = True
                .ResumeLayout(True)
                .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                .FirstDisplayedScrollingRowIndex = 0
            End With

            'Update form-related flags
            Me.CrossTabProcNeedsUpdate = False
            Me.CrossTabProcModified = False

            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            Me.TabMain.Enabled = True
            ' The wait cursor set at the start of both builds is cleared here.
            Application.UseWaitCursor = False
            MainForm.ProgressComplete()
        End Try

    End Function

#End Region

End Class
