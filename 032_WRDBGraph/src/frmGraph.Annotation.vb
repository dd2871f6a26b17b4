' Adds annotation and utility commands to the graph form and helpers that position the animation
' trackbar. AnnotateTitles gathers station, branch and parameter details from every series on each
' graph tab except the last and fills the title template with them; the annotate menu handler
' calls it, drives the statistics form tab by tab, or adds criteria-limit curves. Other handlers
' open the calibration manager, external connections, the GIS form, the BMD utility, or build a
' series from clipboard text. These members share form state: TabGraph, ActiveGraphTab,
' OpenTables, StatsForm and the _IsModified flag. SetAnimationDateTime turns a date into a
' trackbar position, handing BMD positions to SetAnimationTrackbar.
Imports System.Threading
Imports System.IO
Imports System.Data.Common
Imports BMD2Net
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports ZedGraph
Imports WindowsExplorer
Imports WRDB.Project
Imports WRDB.External
Imports WRDB.Data.clsWRDBDataset
Imports WRDB.Controls
Imports WRDB.Excel
Imports WRDB.Table


Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region " Member Variables "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

#Region " Annotation "

    ''' <summary>
    ''' Rewrites the title of every graph tab except the last one from the template, replacing each
    ''' placeholder with a comma-separated list built from that tab's own series. Station and
    ''' parameter details are collected first into two dictionaries, then joined into strings.
    ''' </summary>
    Private Sub AnnotateTitles(ByVal TitlePrefix As String)

        ' Stores the template under this form's name, so the annotate command offers it as the
        ' default next time.
        SaveSetting(REGAPP, Me.Name, "TitlePrefix", TitlePrefix)
        For TabNum As Integer = 0 To TabGraph.TabCount - 2
            Dim GraphTab As clsGraphTab = ActiveGraphTab(TabNum)
            ' Key is a station ID, or a calibration group name; the value holds station name,
            ' branch ID and branch name, in that order.
            Dim Stations As New Dictionary(Of String, String())
            ' Key is the PCode; the value is its parameter name, or empty when it is not looked
            ' up.
            Dim Parameters As New Dictionary(Of String, String)
            For Each SeriesNum As clsSeries In GraphTab.Series
                With SeriesNum
                    ' Series with no table add nothing to the title.
                    If .Table Is Nothing Then Continue For
                    Select Case .Table.TableType
                        Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6

                            Dim DBTable As WRDB.Project.clsProject = .Table.WRDBProject
                            Dim dr As DbDataReader

                            'grab station info for time series graph
                            dr = DBTable.DB.ExecuteReader("SELECT Station_Name, Stations.Branch_ID, Branch_Name FROM Stations, Branches WHERE Station_ID='{0}' AND Stations.Branch_ID = Branches.Branch_ID", .StationID.Replace("'", "''"))
                            ' Only the first matching row is used. A station seen earlier on this
                            ' tab keeps its first details, although the query still runs.
                            If dr IsNot Nothing AndAlso dr.Read AndAlso Not Stations.ContainsKey(.StationID) Then
                                Dim tmp(2) As String
                                tmp(0) = TestNull(dr.GetValue(0), "")
                                tmp(1) = TestNull(dr.GetValue(1), "")
                                tmp(2) = TestNull(dr.GetValue(2), "")
                                Stations.Add(.StationID, tmp)
                            End If
                            dr.Close()

                            'grab pcode info for time series graph
                            dr = DBTable.DB.ExecuteReader("SELECT Anal_Name FROM PCodes WHERE PCode='{0}'", .PCode.Replace("'", "''"))
                            If dr IsNot Nothing AndAlso dr.Read AndAlso Not Parameters.ContainsKey(.PCode) Then
                                Parameters.Add(.PCode, TestNull(dr.GetValue(0), ""))
                            End If
                            dr.Close()

                        ' Calibration series get no database lookup, so their name and branch
                        ' fields stay empty in the title.
                        Case clsTable.enumTableType.Calibration

                            'if series groups are configured, then add calibration series by group
                            If .Table.Calibration.SeriesGroups.Count > 0 Then

                                'add calibration series by GroupName
                                For Each grp As clsSeriesGroup In .Table.Calibration.SeriesGroups
                                    ' Filters use the VB Like operator, so wildcards such as * and
                                    ' ? apply; an empty filter matches every station or parameter.
                                    If String.IsNullOrEmpty(grp.StationFilter) OrElse (.StationID Like grp.StationFilter) Then
                                        If String.IsNullOrEmpty(grp.ParameterFilter) OrElse (.PCode Like grp.ParameterFilter) Then
                                            'add station info
                                            If Not Stations.ContainsKey(grp.GroupName) Then
                                                ' The group name, not the station ID, goes into the
                                                ' station list; a series matching no group adds no
                                                ' station entry at all.
                                                Stations.Add(grp.GroupName, {"", "", ""})
                                            End If
                                        End If
                                    End If
                                Next

                                'no group definitions, just add station info
                            Else
                                If Not Stations.ContainsKey(.StationID) Then Stations.Add(.StationID, {"", "", ""})
                            End If

                            'add pcode info
                            If Not Parameters.ContainsKey(.PCode) Then Parameters.Add(.PCode, "")

                            'for other table types, just add station and pcode info
                        Case Else
                            If Not Stations.ContainsKey(.StationID) Then Stations.Add(.StationID, {"", "", ""})
                            If Not Parameters.ContainsKey(.PCode) Then Parameters.Add(.PCode, "")
                    End Select
                End With
            Next

            'assemble various annotation strings
            Dim AnnotateStationID As String = ""
            ' Station names are appended even when empty, so their order follows the station IDs.
            Dim AnnotateStationName As String = ""
            Dim AnnotateBranchID As String = ""
            Dim AnnotateBranchName As String = ""
            Dim AnnotatePCode As String = ""
            Dim AnnotatePName As String = ""
            Dim ListedBranchIDs As New List(Of String)
            Dim ListedBranchNames As New List(Of String)

            'add normal series specs
            For Each StationID As String In Stations.Keys
                ' Dictionary key order gives the list order; for example IDs S1 and S2 become "S1,
                ' S2".
                AnnotateStationID &= IIf(AnnotateStationID = "", "", ", ") & StationID
                AnnotateStationName &= IIf(AnnotateStationName = "", "", ", ") & Stations(StationID)(0)
                ' This keeps a branch shared by several stations from being listed twice. The test
                ' is a match on whole entries already listed.
                If Not ListedBranchIDs.Contains(Stations(StationID)(1)) AndAlso Not String.IsNullOrEmpty(Stations(StationID)(1).Trim) Then
                    ListedBranchIDs.Add(Stations(StationID)(1))
                    AnnotateBranchID &= IIf(AnnotateBranchID = "", "", ", ") & Stations(StationID)(1)
                End If
                If Not ListedBranchNames.Contains(Stations(StationID)(2)) AndAlso Not String.IsNullOrEmpty(Stations(StationID)(2).Trim) Then
                    ListedBranchNames.Add(Stations(StationID)(2))
                    AnnotateBranchName &= IIf(AnnotateBranchName = "", "", ", ") & Stations(StationID)(2)
                End If
            Next

            'add pcode info
            For Each PCode As String In Parameters.Keys
                AnnotatePCode &= IIf(AnnotatePCode = "", "", ", ") & PCode
                AnnotatePName &= IIf(AnnotatePName = "", "", ", ") & Parameters(PCode)
            Next

            'actually reformat the graph titles
            GraphTab.GraphOptions.GraphTitle = TitlePrefix.Replace("~B", AnnotateBranchID).Replace("~b", AnnotateBranchName).Replace("~S", AnnotateStationID).Replace("~s", AnnotateStationName).Replace("~P", AnnotatePCode).Replace("~p", AnnotatePName)
        Next
    End Sub

    ''' <summary>
    ''' One handler serves all three annotate menu items and chooses its work by comparing the
    ''' sender with each item.
    ''' </summary>
    Private Sub mnuToolsAnnotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsAnnotateTitles.Click, mnuToolsAnnotateStats.Click, mnuToolsAnnotateLimits.Click

        Try
            If sender Is mnuToolsAnnotateTitles Then
                Dim TitlePrefix As String = GetSetting(REGAPP, Me.Name, "TitlePrefix", "Branch ID: ~")

                'get a new title prefix from the user
                TitlePrefix = InputBox(("This routine will reset the graph titles for each tab using the template you specify. The following placeholders have special meaning:\n" & _
                                      "\n~B - Branch ID" & _
                                      "\n~b - Branch Name" & _
                                      "\n~S - Station ID" & _
                                      "\n~s - Station Name" & _
                                      "\n~P - PCode" & _
                                      "\n~p - Parameter Name:").Replace("\n", vbNewLine), "Annotate Titles", TitlePrefix)
                ' InputBox returns an empty string when cancelled, so an empty answer leaves every
                ' title unchanged.
                If TitlePrefix = "" Then Return
                AnnotateTitles(TitlePrefix)

            ElseIf sender Is mnuToolsAnnotateStats Then
                ' The statistics form is created once and kept in the StatsForm field, then
                ' reused.
                If StatsForm Is Nothing Then StatsForm = New frmStats
                StatsForm.Show()
                ' For each tab except the last, the tab is selected before the statistics tree is
                ' read; the half-second pause comes between the switch and that read.
                For i As Integer = 0 To TabGraph.TabCount - 2
                    TabGraph.SelectedIndex = i
                    Thread.Sleep(500)
                    StatsForm.Focus()
                    With StatsForm.tvStats
                        ' A tab whose tree has no nodes gets no notes.
                        If .Nodes.Count = 0 Then Continue For
                        If .Nodes.Count = 1 Then
                            .SelectedNode = .Nodes(0)
                        Else
                            ' With several nodes, the node labelled "Summary for All Series" is
                            ' preferred; if none has that text, the first node stays selected.
                            .SelectedNode = .Nodes(0)
                            For Each Node As TreeNode In .Nodes
                                If Node.Text = "Summary for All Series" Then
                                    .SelectedNode = Node
                                    Exit For
                                End If
                            Next
                        End If
                        .Focus()
                        ' Runs the statistics form's notes command for the selected node on the
                        ' current tab.
                        StatsForm.mnuNotes.PerformClick()
                    End With
                Next
                StatsForm.Close()

            ElseIf sender Is mnuToolsAnnotateLimits Then
                frmInfoMsg.ShowInfoMsg("Annotate PCode Limits", "This tool will add calculated PCode limit series to each graph tab. Note that only the first series on each graph will be examined, so if you have graphs with multiple PCodes or which may have Criteria Overrides for one or more series, you will need to manually add additional limit lines.")

                ' Only the first series of each tab is used. A tab with no series makes the
                ' indexing throw, and the catch reports it, ending the loop.
                For TabNum As Integer = 0 To TabGraph.TabCount - 2
                    Dim GraphTab As clsGraphTab = ActiveGraphTab(TabNum)
                    Dim Series As clsSeries = GraphTab.Series(0)

                    'create a limit series
                    Dim LimitSeries As New ZedGraph.LineItem(Series.Label, New PointPairList, Color.Fuchsia, SymbolType.None, 1)

                    'try to set limits to criteria for PCode
                    Dim LimitsName As String = ""
                    ' These extreme values mean no criteria were found; only the branch for other
                    ' table types checks them.
                    Dim MinLimit As Double = Double.MinValue
                    Dim MaxLimit As Double = Double.MaxValue
                    If Series.Table.TableType = clsTable.enumTableType.WRDB4 Or Series.Table.TableType = clsTable.enumTableType.WRDB5 Or Series.Table.TableType = clsTable.enumTableType.WRDB6 Then
                        Dim Criteria As New clsCriteria(Series.Table.WRDBProject, Series.Table.TableName, "")
                        ' WRDB tables get their limits from the criteria set for the table in its
                        ' project. The criteria object is disposed right after use.
                        Call frmSeries.ComputeLimits(GraphTab.GraphType, Criteria, Series.StationID, Series.PCode, Series.DateTime, Series.ZedCurve, LimitSeries, LimitsName)
                        Criteria.Dispose()

                        'if this is a calibration table, then use source datasets to compute criteria limits if necessary
                    ElseIf Series.Table.TableType = clsTable.enumTableType.Calibration Then
                        ' For calibration series the limits come from the measured table, with the
                        ' station and PCode mapped back to that table's source IDs. If the
                        ' measured table is not a WRDB type, no points are computed and nothing is
                        ' added.
                        Select Case Series.Table.Calibration.tblMeasured.TableType
                            Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6
                                Dim Criteria As New clsCriteria(Series.Table.Calibration.tblMeasured.WRDBProject, Series.Table.Calibration.tblMeasured.TableName, "")
                                Call frmSeries.ComputeLimits(GraphTab.GraphType, Criteria, Series.Table.Calibration.GetSourceStationID(Series.StationID, Series.PCode), Series.Table.Calibration.GetSourcePCode(Series.StationID, Series.PCode), Series.DateTime, Series.ZedCurve, LimitSeries, LimitsName)
                                Criteria.Dispose()
                        End Select
                    Else
                        'use Station and PCode Criteria tables
                        If Series.Table.PCodeSupport.ContainsKey(Series.PCode) Then
                            MinLimit = Series.Table.PCodeSupport(Series.PCode).MinCriteria
                            MaxLimit = Series.Table.PCodeSupport(Series.PCode).MaxCriteria
                            Call frmSeries.ComputeLimits(MinLimit, MaxLimit, Series.ZedCurve, LimitSeries, LimitsName)
                        End If

                        'warn and quit if no pcode criteria
                        If MinLimit = Double.MinValue And MaxLimit = Double.MaxValue Then
                            WarningMsg("No criteria limits have been set for PCode " & Series.PCode)
                            ' Leaves the whole handler, so any later tabs get no limit series and
                            ' the final refresh is skipped.
                            Exit Sub
                        End If
                    End If

                    'if we have created a limit series, then add it to the graph
                    If LimitSeries.NPts <> 0 Then
                        LimitSeries.Label.Text = "Criteria Limits"
                        ' The axes are recalculated after the curve is added, so the limit line
                        ' falls inside the visible range.
                        GraphTab.AddSeries(Series, LimitSeries, LimitsName, True)
                        GraphTab.Zed.AxisChange()
                        GraphTab.Zed.Refresh()
                    End If
                Next
            End If

            'refresh the Zedgraph object to reflect changes to graph options on the current tab
            ActiveGraphTab.Zed.Refresh()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region " File Menu Items "

    ''' <summary>
    ''' Needs at least two open tables. If fewer are open, the table dialog is shown once, and the
    ''' command stops if there are still fewer than two.
    ''' </summary>
    Private Sub mnuFileCalibration_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileCalibration.Click

        'check for at least two data tables open - we won't display otherwise
        If OpenTables.Count < 2 Then
            WarningMsg("You must have at least two data tables open before you can configure calibration datasets. The Manage Series form will now appear so that you can open the tables; when you have done so, close the Manage Series form and you will be able to configure your calibration dataset.")
            mnuFileOpenTable.PerformClick()
            If OpenTables.Count < 2 Then Exit Sub
        End If

        'display the calibration manager form
        Dim fCal As New frmCalibrationMgr
        ' Shown modally, so the check below runs only after the manager closes.
        fCal.ShowDialog(Me)
        fCal.Dispose()

        'if the calibration form was closed by clicking "OK" instead of the yellow "X" button
        '  then we need to rebuild the dataset and mark the graph tabs as modified
        If fCal.HasChanged Then
            ' Changes from the manager trigger a full view refresh and mark the graph as modified.
            mnuViewRefresh.PerformClick()
            _IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' Shows an explanation first, then opens the dialog for managing connections to external
    ''' databases; any exception is reported, not raised.
    ''' </summary>
    Private Sub mnuFileOpenExternal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpenExternal.Click

        Try
            frmInfoMsg.ShowInfoMsg("Open External Database", "This tool is used to manage connections to non-WRDB databases for the purpose of graphing the data. To create this connection, you must know the database type, location, name, and username and password. This is only available for client-server databases like SQL Server, Oracle, Firebird, and MySQL.\n\n" & _
                                   "After configuring the connection to the database, you can create a new or edit an existing table mapping using the Field Mapping Form to map fields in the external database table to standard WRDB fields.\n\nNote that data from the external database are imported to a temporary table for graphing and the source data will not be altered in any way.")
            Dim Project As WRDB.Project.clsProject = Nothing
            Dim ExternalData As New clsExternalData(Project)
            ExternalData.ShowManageConnections(Me, "")
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region " Tools Menu Items "

    Private Sub mnuToolsGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsGIS.Click
        ' The GIS library is looked for only in the application folder.
        Dim DllFile As String = String.Format("{0}\WRDBGisLib.dll", My.Application.Info.DirectoryPath)

        If Not My.Computer.FileSystem.FileExists(DllFile) Then
            WarningMsg("The WRDB GIS libraries were not found in the application folder. You need to use the WRDB application version of Graph to display GIS maps.")
            Exit Sub
        End If

        ' The assembly is loaded at run time; its form type is created by name, ignoring case,
        ' with the arguments passed to its constructor.
        Dim AsmGisDll As Reflection.Assembly = Reflection.Assembly.LoadFrom(DllFile)
        Dim args() As Object = {"", True}
        Dim GisForm As Form = CType(AsmGisDll.CreateInstance("WRDB.GIS.frmGIS", True, Reflection.BindingFlags.CreateInstance, Nothing, args, Nothing, Nothing), Form)
        ' Shown without blocking and owned by this form.
        GisForm.Show(Me)

    End Sub

    ''' <summary>
    ''' Builds a new curve on the active tab from two tab-separated clipboard columns. Rows whose
    ''' values fail to parse are skipped, and any row without exactly two columns cancels the whole
    ''' paste.
    ''' </summary>
    Private Sub mnuToolsPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsPaste.Click

        Const MSG As String = "This feature allows you to quickly add a new series to this graph using X-Y values found in the clipboard. The values should be tab-delimited and columnar (such as you get when copying two columns of data out of a spreadsheet) and may or may not contain column headings. This operation is similar to adding a variable calculated series using the Calculate button on the Manage Series form."
        frmInfoMsg.ShowInfoMsg("Paste Series", MSG)

        'get the string from the clipboard
        Dim Buff As String = My.Computer.Clipboard.GetText
        If String.IsNullOrEmpty(Buff) Then
            WarningMsg("The clipboard was empty; please copy two columns of X and Y values before invoking this command.")
            Exit Sub
        End If
        ' Line ends are reduced to carriage returns so one Split on vbCr yields the rows.
        Buff = Buff.Replace(vbCrLf, vbCr)

        'Buff comes as a System.String with tabs (vbTab) separating the columns and carriage returns (vbCrLf) separating
        '       the rows, with the final row terminated by a final carriage return. If the Column headings were included
        '       when copying into the clipboard, then this must be accounted for when locating and extracting data.
        Dim NumRows As Integer = Buff.Split(vbCr).Length
        Dim xTime(NumRows - 1) As Double
        Dim yConc(NumRows - 1) As Double
        Dim RowCount As Integer
        Dim tbl() As String
        RowCount = 0
        For Each row As String In Buff.Split(vbCr)
            If Not String.IsNullOrEmpty(row) Then
                tbl = row.Split(vbTab)
                ' A row with one or three columns ends the command with nothing added.
                If tbl.Length <> 2 Then
                    WarningMsg("A row of data in the clipboard was found to have other than two columns: {0}", row.Replace(vbTab, "<TAB>"))
                    Exit Sub
                End If
                ' A heading row fails the numeric test on Y and is skipped. Y is written before X
                ' is checked, so if X fails, RowCount does not advance and the next good row
                ' overwrites that slot.
                If IsNumeric(tbl(1)) Then
                    yConc(RowCount) = Val(tbl(1))
                    ' Time values can be either Numeric (unix) values or a string which contains a date/time value
                    If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then
                        If IsDate(tbl(0)) Then
                            ' Time-series tabs need X as a date, stored as an OLE Automation date
                            ' number; other graph types need a numeric X.
                            xTime(RowCount) = CDate(tbl(0)).ToOADate
                            RowCount += 1
                        End If
                    Else
                        If IsNumeric(tbl(0)) Then
                            ' Val reads the leading number with a period as the decimal separator.
                            xTime(RowCount) = Val(tbl(0))
                            RowCount += 1
                        End If
                    End If
                End If
            End If
        Next row
        ReDim Preserve xTime(RowCount - 1)
        ReDim Preserve yConc(RowCount - 1)

        'ask the user for the new series label information
        Dim Label As String

        'get series label
        Label = InputBox(String.Format("A total of {0} points were found on the clipboard; what name do you want to assign to this series?", RowCount), "Name of Pasted Series", "New Series")
        ' Cancelling the name prompt returns an empty string and discards the parsed points.
        If Label = "" Then Exit Sub

        'create new curve
        Dim NewCurve As New ZedGraph.LineItem(Label, xTime, yConc, ActiveGraphTab.GraphOptions.DefaultSeriesColor(ActiveGraphTab.Series.Count), ZedGraph.SymbolType.None, 1)

        'set all titles to be visible
        With ActiveGraphTab.Zed.GraphPane
            ' On an empty graph the axes are turned visible so the first curve shows with them.
            If .CurveList.Count = 0 Then
                .XAxis.IsVisible = True
                .YAxis.IsVisible = True
            End If
        End With

        'add curve to graph object
        ActiveGraphTab.AddSeries(NewCurve, "Num Pts = " & RowCount)
        With ActiveGraphTab.Zed
            .AxisChange()
            .Refresh()
        End With

        'update the series list control on left side of the graph
        FillSeriesList()

    End Sub

    Private Sub mnuToolsBMDUtil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsBMDUtil.Click

        Try
            Dim filename As String = Path.Combine(My.Application.Info.DirectoryPath, "BMDUtil.exe")
            ' Starts the utility from the application folder; a missing file or failed start is
            ' reported by ErrorMsg.
            Process.Start(filename)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region " File IO "

    Private Sub mnuFileLoadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileLoadData.Click
        ' Both file commands pass the current group file name to the shared load and save
        ' routines.
        LoadData(GroupFileName)
    End Sub

    Private Sub mnuFileSaveData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveData.Click
        SaveData(GroupFileName)
    End Sub

#End Region

    ''' <summary>
    ''' Sets the trackbar to Minimum + TickFrequency × Timestep, held within Minimum and Maximum.
    ''' For example, with Minimum 0, TickFrequency 5 and Maximum 100, timestep 7 gives 35 and
    ''' timestep 30 is capped at 100.
    ''' </summary>
    Public Sub SetAnimationTrackbar(ByVal Timestep As Integer)
        With trkAnim
            .Value = Math.Max(.Minimum, Math.Min(.Maximum, .Minimum + (.TickFrequency * Timestep)))
        End With
    End Sub

    ''' <summary>
    ''' Moves the animation trackbar to the position matching a date on the active tab, either as a
    ''' BMD time index or as a share of the tab's date range.
    ''' </summary>
    Public Sub SetAnimationDateTime(ByVal [DateTime] As Date)
        With ActiveGraphTab.AnimationInfo
            Dim TrackBarValue As Integer = 0

            'compute trackbar value by moment # if in BMD moment space
            If .TimeWindow = enumTimeWindow.BMD Then
                ' The index is taken from the first open table only; table types other than BMD
                ' and BMD2 leave it at 0.
                With OpenTables(0)
                    Select Case .TableType
                        Case clsTable.enumTableType.BMD
                            TrackBarValue = .dsBMD.TimeIndex([DateTime])
                        Case clsTable.enumTableType.BMD2
                            TrackBarValue = .dsBMD2.MomentIndex([DateTime])
                    End Select
                End With

                'compute trackbar value as percent of maximum time if in DateTime space
            Else
                ' Position is the fraction of minutes from MinDate to MaxDate, times Maximum. For
                ' example, a 600-minute range, a date 150 minutes in and Maximum 1000 give 250.
                TrackBarValue = CInt(((([DateTime].Subtract(.MinDate).TotalMinutes) / (.MaxDate.Subtract(.MinDate).TotalMinutes)) * trkAnim.Maximum))
                ' Unlike the BMD case, this value is used directly, with no TickFrequency scaling,
                ' then held within the trackbar range.
                trkAnim.Value = Math.Max(trkAnim.Minimum, Math.Min(trkAnim.Maximum, trkAnim.Minimum + TrackBarValue))
                Return
            End If
            ' In BMD time space, SetAnimationTrackbar treats this value as a timestep and
            ' multiplies it by TickFrequency.
            Call SetAnimationTrackbar(TrackBarValue)
        End With
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
