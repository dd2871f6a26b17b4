' Keeps the graph form's menus and toolbar in step with the active graph tab. EnableGraphMenus
' first hides every menu item and toolbar button that depends on the graph type, then shows the
' ones that the tab's GraphType uses. It then checks the drop-down entries that match the current
' axis span and the first series' settings. For profiles it also resets the animation limits and
' passes a time step to SetAnimationTimeStep, which sizes the steps of the trkAnim track bar.
' LoadSettings clears the form and reloads a per-user default settings file.
Option Explicit On

Imports System.Drawing.Drawing2D
Imports WRDB.Table
Imports WRDB.Utilities
Imports WRDB.ADODB
Imports WRDB.Database
Imports WRDB.Common
Imports WRDB.Constants
Imports Microsoft.VisualBasic

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each mnuGraph item is paired with a tb toolbar button of the same role, and EnableGraphMenus
    ''' always sets both together. trkAnim is the track bar whose step sizes SetAnimationTimeStep
    ''' computes.
    ''' </summary>
    Friend WithEvents mnuGraphRMileRange As ToolStripMenuItem
    Friend WithEvents mnuGraphDateTime As ToolStripMenuItem
    Friend WithEvents mnuGraphTimeWindow As ToolStripMenuItem
    Friend WithEvents tbTimeWindow As ToolStripDropDownButton
    Friend WithEvents trkAnim As System.Windows.Forms.TrackBar
    Friend WithEvents mnuToolbarAnim As ToolStripMenuItem
    Friend WithEvents mnuGraphPlotVersus As ToolStripMenuItem
    Friend WithEvents tbPlotVersus As ToolStripDropDownButton
    Friend WithEvents mnuGraphAggregationPeriod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbAggregationPeriod As System.Windows.Forms.ToolStripDropDownButton

    Friend Sub EnableGraphMenus()
        Try
            ' With no active tab the method returns before touching anything, so the menus keep
            ' whatever state they had.
            If ActiveGraphTab Is Nothing Then Exit Sub

            ' Everything is hidden or disabled first so that switching graph type never leaves
            ' items from the previous type showing. Only the Select below turns items back on.
            mnuGraphTimeRange.Visible = False : tbTimeRange.Visible = False
            mnuGraphRMileRange.Visible = False : tbRMileRange.Visible = False
            mnuGraphTimeWindow.Visible = False : tbTimeWindow.Visible = False
            mnuGraphDateTime.Visible = False : tbDateTime.Visible = False
            mnuGraphPlotVersus.Visible = False : tbPlotVersus.Visible = False
            mnuGraphIntervals.Visible = False : tbIntervals.Visible = False
            mnuGraphAggregationPeriod.Visible = False : tbAggregationPeriod.Visible = False
            mnuViewAnimate.Enabled = False : mnuViewAnimateSpeed.Enabled = False
            mnuToolbarAnim.Enabled = False

            ' Scatter shows only the time window and leaves animation disabled. Histogram shows
            ' only intervals. A graph type not listed here leaves every item hidden.
            Select Case ActiveGraphTab.GraphType
                Case modGraph.enumGraphType.TimeSeries
                    mnuGraphTimeRange.Visible = True : tbTimeRange.Visible = True
                    mnuGraphAggregationPeriod.Visible = True : tbAggregationPeriod.Visible = True

                    mnuViewAnimate.Enabled = True : mnuViewAnimateSpeed.Enabled = True
                    mnuToolbarAnim.Enabled = True
                Case modGraph.enumGraphType.Profile
                    mnuGraphRMileRange.Visible = True : tbRMileRange.Visible = True
                    mnuGraphDateTime.Visible = True : tbDateTime.Visible = True
                    mnuGraphTimeWindow.Visible = True : tbTimeWindow.Visible = True
                    mnuViewAnimate.Enabled = True : mnuViewAnimateSpeed.Enabled = True
                    mnuToolbarAnim.Enabled = True
                    mnuGraphPlotVersus.Visible = True : tbPlotVersus.Visible = True
                Case modGraph.enumGraphType.Depth, modGraph.enumGraphType.Width
                    mnuGraphDateTime.Visible = True : tbDateTime.Visible = True
                    mnuGraphTimeWindow.Visible = True : tbTimeWindow.Visible = True
                    mnuViewAnimate.Enabled = True : mnuViewAnimateSpeed.Enabled = True
                    mnuToolbarAnim.Enabled = True
                Case modGraph.enumGraphType.Scatter
                    mnuGraphTimeWindow.Visible = True : tbTimeWindow.Visible = True
                Case modGraph.enumGraphType.Histogram
                    mnuGraphIntervals.Visible = True : tbIntervals.Visible = True
            End Select

            With ActiveGraphTab
                ' Gridlines shows as checked only when both the X and Y major grids are visible.
                mnuViewGridlines.Checked = .Zed.GraphPane.XAxis.MajorGrid.IsVisible And .Zed.GraphPane.YAxis.MajorGrid.IsVisible
                mnuViewLegend.Checked = .Zed.GraphPane.Legend.IsVisible

                ' The drop-down items must be in the same order as the enumGraphType values,
                ' because item i is checked exactly when i equals CInt(GraphType).
                For i As Integer = 0 To mnuGraphType.DropDownItems.Count - 1
                    CType(mnuGraphType.DropDownItems(i), System.Windows.Forms.ToolStripMenuItem).Checked = i = CInt(.GraphType)
                Next
                For i As Integer = 0 To tbGraphType.DropDownItems.Count - 1
                    CType(tbGraphType.DropDownItems(i), System.Windows.Forms.ToolStripMenuItem).Checked = i = CInt(.GraphType)
                Next

                Select Case .GraphType
                    Case modGraph.enumGraphType.TimeSeries
                        For i As Integer = 0 To TimeRange.Length - 1
                            With .Zed.GraphPane.XAxis.Scale
                                ' The division by 24 compares TimeRange entries, in hours, with an
                                ' axis span in days. For example, an entry of 48 gives 2.0, so the
                                ' entry is checked when Max - Min is within 0.001 days of 2.0
                                ' (about 1.4 minutes).
                                CType(mnuGraphTimeRange.DropDownItems(i), System.Windows.Forms.ToolStripMenuItem).Checked = Math.Abs((.Max - .Min) - TimeRange(i) / 24.0) < 0.001
                                CType(tbTimeRange.DropDownItems(i), System.Windows.Forms.ToolStripMenuItem).Checked = Math.Abs((.Max - .Min) - TimeRange(i) / 24.0) < 0.001
                            End With
                        Next
                        ' Settings are read only from the first series. With no series, the
                        ' aggregation check is left as it was.
                        If .Series.Count > 0 Then
                            CheckDropDownItem(mnuGraphAggregationPeriod, CType(.Series(0), clsSeriesTimeSeries).AggregationPeriod)
                            CheckDropDownItem(tbAggregationPeriod, CType(.Series(0), clsSeriesTimeSeries).AggregationPeriod)
                        End If

                    Case modGraph.enumGraphType.Profile
                        For i As Integer = 0 To RMRange.Length - 1
                            With .Zed.GraphPane.XAxis.Scale
                                ' RMRange entries are compared with the axis span directly, with
                                ' no unit scaling.
                                CType(mnuGraphRMileRange.DropDownItems(i), System.Windows.Forms.ToolStripMenuItem).Checked = Math.Abs((.Max - .Min) - RMRange(i)) < 0.001
                                CType(tbRMileRange.DropDownItems(i), System.Windows.Forms.ToolStripMenuItem).Checked = Math.Abs((.Max - .Min) - RMRange(i)) < 0.001
                            End With
                        Next
                        If .Series.Count > 0 Then
                            CheckDropDownItem(mnuGraphTimeWindow, CType(.Series(0), clsSeriesLongProfile).TimeWindow)
                            CheckDropDownItem(tbTimeWindow, CType(.Series(0), clsSeriesLongProfile).TimeWindow)

                            ' ResetAnimationLimits runs before the step is computed, so
                            ' SetAnimationTimeStep works from the limits it leaves. The series'
                            ' TimeWindow value indexes the TimeWindow table, and the result is
                            ' passed in as minutes.
                            ResetAnimationLimits()
                            SetAnimationTimeStep(CInt(TimeWindow(CInt(CType(.Series(0), clsSeriesLongProfile).TimeWindow))))
                        End If

                        CheckDropDownItem(mnuGraphPlotVersus, .ProfileXPlot)
                        CheckDropDownItem(tbPlotVersus, .ProfileXPlot)

                    Case modGraph.enumGraphType.Depth
                        If .Series.Count > 0 Then
                            ' Depth and Width only sync the time window check. Unlike Profile,
                            ' they do not recompute the animation step here.
                            CheckDropDownItem(mnuGraphTimeWindow, CType(.Series(0), clsSeriesDepthProfile).TimeWindow)
                            CheckDropDownItem(tbTimeWindow, CType(.Series(0), clsSeriesDepthProfile).TimeWindow)
                        End If
                    Case modGraph.enumGraphType.Width
                        If .Series.Count > 0 Then
                            CheckDropDownItem(mnuGraphTimeWindow, CType(.Series(0), clsSeriesWidthProfile).TimeWindow)
                            CheckDropDownItem(tbTimeWindow, CType(.Series(0), clsSeriesWidthProfile).TimeWindow)
                        End If
                End Select

                With .AnimationInfo
                    ' Whether the animation toolbar shows is stored per tab in AnimationInfo, so
                    ' it follows the tab being activated.
                    Me.tblAnim.Visible = .ToolbarVisible
                End With
            End With
        Catch ex As Exception
            ' If an exception occurs after the hiding step, the items hidden above stay hidden
            ' until the next call.
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' There are two modes. For the BMD time window the track range is split evenly over the number
    ''' of moments; TimeStepMin is ignored and TimeStep is not updated. Otherwise one step covers
    ''' TimeStepMin out of the whole date span.
    ''' </summary>
    Private Sub SetAnimationTimeStep(ByVal TimeStepMin As Integer)
        Try
            With ActiveGraphTab.AnimationInfo
                If .TimeWindow = enumTimeWindow.BMD Then
                    With Me.trkAnim
                        ' NumMom stays 1 when no BMD or BMD2 table is open, so one small step then
                        ' spans the whole track. A count of 0 gives an infinite quotient, which
                        ' Math.Min clamps to Integer.MaxValue.
                        Dim NumMom As Integer = 1
                        ' Only the first open table of type BMD or BMD2 is used. Other table types
                        ' reach Continue For, so Exit For runs only after a match.
                        For Each Table As clsTable In modGraph.OpenTables
                            If Table.TableType = clsTable.enumTableType.BMD Then
                                NumMom = Table.dsBMD.NumTimes
                            ElseIf Table.TableType = clsTable.enumTableType.BMD2 Then
                                NumMom = Table.dsBMD2.NumMoments
                            Else
                                Continue For
                            End If
                            Exit For
                        Next

                        ' For example, a track range of 1000 with 50 moments gives SmallChange 20,
                        ' LargeChange 200 and a tick every 20.
                        .SmallChange = CInt(Math.Min(Integer.MaxValue, CDbl(.Maximum - .Minimum) / NumMom))
                        .LargeChange = CInt(Math.Min(Integer.MaxValue, .SmallChange * 10.0))
                        .TickFrequency = .SmallChange
                    End With
                Else
                    ' TimeStep is stored even when the date span is zero.
                    .TimeStep = TimeStepMin
                    Dim dblMin As Double = CType(.MaxDate.Subtract(.MinDate), TimeSpan).TotalMinutes
                    ' Exit Try leaves the outer Try, so with a zero date span the track bar keeps
                    ' its old step sizes and there is no division by zero.
                    If dblMin = 0.0 Then Exit Try
                    Try
                        With Me.trkAnim
                            ' For example, 60 minutes over a 1440-minute span on a 1000-unit track
                            ' gives 41.67, which CInt rounds to 42, so LargeChange is 420.
                            ' Exceptions raised in this inner block are swallowed without a
                            ' message.
                            .SmallChange = CInt(Math.Min(Integer.MaxValue, TimeStepMin / dblMin * (.Maximum - .Minimum)))
                            .LargeChange = CInt(Math.Min(Integer.MaxValue, .SmallChange * 10.0))
                            .TickFrequency = .SmallChange
                        End With
                    Catch ex As Exception

                    End Try
                End If

            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The body is empty, so calls to it have no effect.
    ''' </summary>
    Private Sub SetTabTooltip()

    End Sub

    ''' <summary>
    ''' Reset runs before the load. The path is the current user's application data folder joined to
    ''' Default.graph, and the optional ini (Nothing by default) is passed through to the
    ''' four-argument overload along with True and False.
    ''' </summary>
    Friend Sub LoadSettings(Optional ByVal ini As WRDB.IniFile.clsIniFile = Nothing)
        Reset()
        Dim filename As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Default.graph"
        LoadSettings(filename, True, False, ini)
    End Sub
End Class
