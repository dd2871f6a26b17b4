' Drives the graph side of the time series editor. Toolbar buttons pick one of three modes: point
' select, window select or ZedGraph zoom. The ZedGraph mouse handlers turn a press, drag and
' release into a selection box that marks records in MonDataRecords by setting Tag to True
' (ClearSelected sets it to Nothing). DrawMode is the shared state: mouse down moves it from
' FirstPoint to SecondPoint, mouse move draws a reversible dashed frame from DrawPt1, and mouse up
' in SecondPoint tags records and sets it back to FirstPoint. The outlier boxes are validated as
' numbers, and two pick-list routines fill the CCode combos using SQL WHERE filters built from the
' other combos.
Imports System.ComponentModel
Imports WRDB.Project
Imports ZedGraph

Partial Public Class frmTimeSeriesEditor
    Inherits System.Windows.Forms.Form

#Region "Variables & Constants"

#End Region

#Region "Graph Controls"

    ''' <summary>
    ''' Zoom mode sets DrawMode to None, so presses go to ZedGraph's own zoom with no modifier and
    ''' pan with Alt. Both select modes set DrawMode to FirstPoint and need Alt to zoom. The two
    ''' select modes differ only by tbSelectWin.Checked, which the move and up handlers read later.
    ''' </summary>
    Private Sub SetGraphMode()

        With Zed

            If tbZoomWin.Checked Then
                DrawMode = enumDrawMode.None
                .Cursor = Cursors.Arrow
                .ZoomModifierKeys = Keys.None
                .PanModifierKeys = Keys.Alt
            Else
                DrawMode = enumDrawMode.FirstPoint
                .Cursor = Cursors.Cross
                .ZoomModifierKeys = Keys.Alt
                .PanModifierKeys = Keys.Alt
            End If

        End With

    End Sub

    Private Sub tbSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles tbSelectAll.Click

        ' A Tag of True marks a record as selected. ClearSelected undoes this by setting Tag to
        ' Nothing.
        For Each Dr As clsDataRecord In MonDataRecords
            Dr.Tag = True
        Next Dr

        RefreshGraph()
        RefreshNumSelected()


    End Sub

    Private Sub tbSelectNone_Click(sender As System.Object, e As System.EventArgs) Handles tbSelectNone.Click
        ClearSelected()
    End Sub

    Private Sub tbSelect_Click(sender As System.Object, e As System.EventArgs) Handles tbSelect.Click

        ' The three mode buttons act as a radio group: exactly one is left checked before
        ' SetGraphMode reads them.
        tbSelect.Checked = True
        tbSelectWin.Checked = False
        tbZoomWin.Checked = False

        SetGraphMode()

    End Sub

    Private Sub tbSelectWin_Click(sender As System.Object, e As System.EventArgs) Handles tbSelectWin.Click

        tbSelect.Checked = False
        tbSelectWin.Checked = True
        tbZoomWin.Checked = False

        SetGraphMode()

    End Sub

    Private Sub tbZoomAll_Click(sender As System.Object, e As System.EventArgs) Handles tbZoomAll.Click

        ZoomExtents()

    End Sub

    Private Sub tbZoomPrev_Click(sender As System.Object, e As System.EventArgs) Handles tbZoomPrev.Click

        With Zed
            ' Steps the pane back one zoom state, undoing the most recent zoom.
            .ZoomOut(.GraphPane)
        End With

    End Sub

    Private Sub tbZoomWin_Click(sender As System.Object, e As System.EventArgs) Handles tbZoomWin.Click

        tbSelect.Checked = False
        tbSelectWin.Checked = False
        tbZoomWin.Checked = True

        SetGraphMode()

    End Sub

    Private Sub txtOutlierMin_GotFocus(sender As Object, e As System.EventArgs) Handles txtOutlierMin.GotFocus, txtOutlierMax.GotFocus
        ' Shared by the min and max boxes, so selecting the whole text on entry applies to both.
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub txtOutlierMin_Validating(sender As Object, e As CancelEventArgs) Handles txtOutlierMin.Validating, txtOutlierMax.Validating

        Dim txtBox As TextBox = CType(sender, TextBox)

        Dim Tmp As Double
        ' Cancelling keeps focus in the box until its text parses as a Double in the current
        ' culture. On success the text is rewritten in the Double's own format, so "1.50" becomes
        ' "1.5".
        If Double.TryParse(txtBox.Text, Tmp) = False Then
            e.Cancel = True
        Else
            txtBox.Text = Tmp.ToString
        End If

    End Sub

    ''' <summary>
    ''' There is no Return statement, so the handler yields the default Boolean, False, in every
    ''' case.
    ''' </summary>
    Private Function Zed_MouseDownEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As MouseEventArgs) As Boolean Handles Zed.MouseDownEvent

        Select Case DrawMode

            Case enumDrawMode.FirstPoint
                ' The first corner is kept in control client pixels. LastPt2 starts equal to it,
                ' so the first erase in the move handler redraws a zero-size frame.
                DrawPt1 = e.Location
                LastPt2 = DrawPt1

                DrawMode = enumDrawMode.SecondPoint

                Zed.Capture = True

            Case enumDrawMode.SecondPoint
                Dim DrawPt2 As Point = e.Location
                Zed.Capture = False

                'draw over the dotted rectangle with the original color to erase it
                Zed.Refresh()

            ' In zoom mode this decides which axes ZedGraph may zoom and pan, based on where the
            ' press lands as a fraction of each axis range. For example, with X from 100 to 200
            ' and a press at X=150 with Y fraction 0.05, Y lies in the bottom 10% band, so only
            ' horizontal zoom and pan stay on. A press with Y fraction 1.2 and X fraction 0.5
            ' matches no branch and leaves the previous flags unchanged.
            Case Else
                With Zed.GraphPane
                    'Check to see if the user clicked within the Axis area or inside of a line label
                    Dim X, Y As Double
                    .ReverseTransform(e.Location, X, Y)

                    'fraction of X axis (0.0=min, 1.0=max)
                    With .XAxis.Scale
                        X = (X - .Min) / (.Max - .Min)
                    End With

                    'fraction of Y axis (0.0=min, 1.0=max)
                    With .YAxis.Scale
                        ' On a log axis the fraction is measured in log space. With Min 1, Max
                        ' 1000 and Y 10, the fraction is log(10)/log(1000) = 1/3.
                        If .IsLog Then
                            Y = (Math.Log(Y) - Math.Log(.Min)) / (Math.Log(.Max) - Math.Log(.Min))
                        Else
                            Y = (Y - .Min) / (.Max - .Min)
                        End If
                    End With

                    If (Y >= 0.0 And Y < 0.1) Or (Y <= 1.0 And Y > 0.9) Then
                        Zed.IsEnableHZoom = True
                        Zed.IsEnableHPan = True
                        Zed.IsEnableVZoom = False
                        Zed.IsEnableVPan = False
                    ElseIf (X >= 0.0 And X < 0.1) Or (X <= 1.0 And X > 0.9) Then
                        Zed.IsEnableHZoom = False
                        Zed.IsEnableHPan = False
                        Zed.IsEnableVZoom = True
                        Zed.IsEnableVPan = True
                    ElseIf X < 1.0 And Y < 1.0 Then
                        'If mouse if not in top or left margins
                        Zed.IsEnableHZoom = True
                        Zed.IsEnableHPan = True
                        Zed.IsEnableVZoom = True
                        Zed.IsEnableVPan = True
                    End If

                End With

        End Select

    End Function

    Private Function Zed_MouseMoveEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As MouseEventArgs) As Boolean Handles Zed.MouseMoveEvent

        With Zed

            If e.Button = Windows.Forms.MouseButtons.Left Then

                'Left mouse button drag...
                If DrawMode = enumDrawMode.FirstPoint Then
                    ' Clearing LastPt2 means the next frame drawn in SecondPoint has no stale
                    ' frame to erase first.
                    LastPt2 = Point.Empty

                    Zed.Cursor = Cursors.Cross

                ElseIf DrawMode = enumDrawMode.SecondPoint Then

                    'Convert the points from graph to screen coordinates
                    Dim DrawPt1Screen As Point = .PointToScreen(DrawPt1)
                    Dim DrawPt2Screen As Point = .PointToScreen(LastPt2)
                    Dim DrawPtMovedScreen As Point = .PointToScreen(e.Location)

                    ' In point-select mode the frame is stretched to the full Y axis height, from
                    ' the pixel of Scale.Min to the pixel of Scale.Max. This shows a date-only
                    ' band, matching the date-only test in the mouse up handler.
                    If tbSelectWin.Checked = False Then
                        With .GraphPane.YAxis.Scale
                            DrawPt1Screen.Y = Zed.PointToScreen(New Point(0, .Transform(.Min))).Y
                            DrawPt2Screen.Y = Zed.PointToScreen(New Point(0, .Transform(.Max))).Y
                            DrawPtMovedScreen.Y = Zed.PointToScreen(New Point(0, .Transform(.Max))).Y
                        End With
                    End If

                    ' ZedGraphControl's Capture property needs to be True or else ControlPaint will try
                    ' and render outside its client rectangle. Then side effect of this is that mouse messages
                    ' are limited to client rectangle. As a result, when you move off, MouseMove messages stop.
                    ' So, when scrolling or sizing in high speed, the zoomed rectangle doesn't catch up - it
                    ' loses sync with mouse. With the capture property being true, Windows should automatically
                    ' erase the reversible rectangle.

                    If LastPt2.IsEmpty = False Then
                        ' A reversible frame inverts the screen, so drawing the previous frame
                        ' again erases it before the new one is drawn.
                        ControlPaint.DrawReversibleFrame(
                                                    New Rectangle(DrawPt1Screen.X,
                                                                  DrawPt1Screen.Y,
                                                                  DrawPt2Screen.X - DrawPt1Screen.X,
                                                                  DrawPt2Screen.Y - DrawPt1Screen.Y),
                                                                  .BackColor,
                                                                  FrameStyle.Dashed)
                    End If

                    ControlPaint.DrawReversibleFrame(New Rectangle(DrawPt1Screen.X,
                                                                   DrawPt1Screen.Y,
                                                                   DrawPtMovedScreen.X - DrawPt1Screen.X,
                                                                   DrawPtMovedScreen.Y - DrawPt1Screen.Y),
                                                                   .BackColor,
                                                                   FrameStyle.Dashed)

                    ' Remembers this corner so the next move can erase the frame just drawn.
                    LastPt2 = e.Location

                    Zed.Cursor = Cursors.Cross
                End If
            Else

                ' With no button held in zoom mode, the cursor hints at what a press would enable,
                ' using the same axis fractions as the mouse down handler. Points outside the axis
                ' range, or with a Y fraction of exactly 0, show Arrow. The top and bottom bands
                ' show SizeWE, the horizontal-only case. The left and right bands show SizeNS.
                If DrawMode = enumDrawMode.None Then

                    With Zed.GraphPane
                        'Check to see if the user clicked within the Axis area or inside of a line label
                        Dim X, Y As Double
                        .ReverseTransform(e.Location, X, Y)

                        'fraction of X axis (0.0=min, 1.0=max)
                        With .XAxis.Scale
                            X = (X - .Min) / (.Max - .Min)
                        End With

                        'fraction of Y axis (0.0=min, 1.0=max)
                        With .YAxis.Scale
                            If .IsLog Then
                                Y = (Math.Log(Y) - Math.Log(.Min)) / (Math.Log(.Max) - Math.Log(.Min))
                            Else
                                Y = (Y - .Min) / (.Max - .Min)
                            End If
                        End With

                        If X < 0.0 OrElse X > 1.0 OrElse Y <= 0.0 OrElse Y > 1.0 Then
                            Zed.Cursor = Cursors.Arrow

                        ElseIf (Y >= 0.0 And Y < 0.1) Or (Y <= 1.0 And Y > 0.9) Then
                            Zed.Cursor = Cursors.SizeWE

                        ElseIf (X >= 0.0 And X < 0.1) Or (X <= 1.0 And X > 0.9) Then
                            Zed.Cursor = Cursors.SizeNS

                        Else
                            Zed.Cursor = Cursors.Arrow

                        End If
                    End With

                End If

            End If

            ' Static keeps the last tooltip text across calls, so SetToolTip runs only when the
            ' text changes, or once when a shown tip must be cleared.
            Static prevTip As String = Nothing

            If Zed.IsShowPointValues Then
                Dim pt As New PointF(CSng(e.X), CSng(e.Y))
                Dim nearestObject As Object = Nothing
                Dim ptIndex As Integer

                ' A Graphics object is needed by FindNearestObject and is disposed as soon as the
                ' search ends.
                Dim g As Graphics = Zed.CreateGraphics()
                Dim Found As Boolean = Zed.GraphPane.FindNearestObject(pt, g, nearestObject, ptIndex)
                g.Dispose()
                If Found Then

                    If TypeOf nearestObject Is LineItem Then
                        Dim curve As LineItem = CType(nearestObject, LineItem)

                        If curve.IsVisible Then

                            Dim tip As String = curve.Label.Text & ": "

                            'Show the Pop-Up if we are really close to a data point
                            tip &= Date.FromOADate(curve.Points(ptIndex).X).ToString(MyDateTimeFormat)
                            tip &= String.Format("; {0:N4}", curve.Points(ptIndex).Y)
                            If String.IsNullOrEmpty(curve.Points(ptIndex).Tag) = False Then
                                tip &= "; QCode: " & curve.Points(ptIndex).Tag
                            End If

                            If tip <> prevTip Then
                                ToolTip1.SetToolTip(Zed, tip)
                            End If

                            prevTip = tip

                        Else
                            If prevTip IsNot Nothing Then
                                ToolTip1.SetToolTip(Zed, Nothing)
                            End If

                            prevTip = Nothing
                        End If
                    Else

                        If prevTip IsNot Nothing Then
                            ToolTip1.SetToolTip(Zed, Nothing)
                        End If

                        prevTip = Nothing

                    End If
                Else

                    If prevTip IsNot Nothing Then
                        ToolTip1.SetToolTip(Zed, Nothing)
                    End If

                    prevTip = Nothing

                End If
            Else

                If prevTip IsNot Nothing Then
                    ToolTip1.SetToolTip(Zed, Nothing)
                End If

                prevTip = Nothing

            End If

        End With

        ' Returns False, letting ZedGraph handle the move itself, only in zoom mode during a left
        ' or middle drag. Every other move returns True, so ZedGraph skips its own processing
        ' while a selection box is drawn.
        If DrawMode = enumDrawMode.None And (e.Button = Windows.Forms.MouseButtons.Left Or e.Button = Windows.Forms.MouseButtons.Middle) Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Only a left release that ends a box drawn in SecondPoint is handled. Any other release
    ''' reaches End Function and returns False.
    ''' </summary>
    Private Function Zed_MouseUpEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As MouseEventArgs) As Boolean Handles Zed.MouseUpEvent

        'check for a 1 button mouse
        If e.Button = Windows.Forms.MouseButtons.Left And DrawMode = enumDrawMode.SecondPoint Then

            With Zed.GraphPane

                ' Runs the Reset button's click handler before the new selection is applied.
                btnReset.PerformClick()

                'Convert the points from graph to screen coordinates
                Dim DrawPt1Screen As Point = Zed.PointToScreen(DrawPt1)
                Dim DrawPt2Screen As Point = Zed.PointToScreen(e.Location)

                ControlPaint.DrawReversibleFrame(New Rectangle(DrawPt1Screen.X, _
                                                               DrawPt1Screen.Y, _
                                                               DrawPt2Screen.X - DrawPt1Screen.X, _
                                                               DrawPt2Screen.Y - DrawPt1Screen.Y), _
                                                  Color.Cyan, FrameStyle.Dashed)

                DrawPt2 = Point.Empty

                ' Converts both corners from pixels to axis values: X becomes an OA date and Y a
                ' data value. Min and Max are used below, so a box dragged right to left selects
                ' the same range. For example, DateBegin 100.0 and DateEnd 90.0 give the range
                ' 90.0 to 100.0.
                Dim DateBegin As Double = .XAxis.Scale.ReverseTransform(DrawPt1.X)
                Dim DateEnd As Double = .XAxis.Scale.ReverseTransform(e.Location.X)
                Dim ValueBegin As Double = .YAxis.Scale.ReverseTransform(DrawPt1.Y)
                Dim ValueEnd As Double = .YAxis.Scale.ReverseTransform(e.Location.Y)

                'Select the Records within the Selection Box...

                If ModifierKeys <> Keys.Control Then
                    'clear previously selected
                    ClearSelected()
                End If

                Dim Curves As CurveList = .CurveList

                ' This loop only tags records and never untags them. When Ctrl alone is held, the
                ' check above skips ClearSelected, so the new box adds to the existing selection.
                For Each Dr As clsDataRecord In MonDataRecords

                    ' The record's date and result are converted to the same units as the axes so
                    ' they can be compared with the box bounds.
                    Dim RecDateTime As Double = CDate(Dr.DateTime).ToOADate
                    Dim RecResult As Double = CDbl(Dr.Result)

                    ' In window-select mode, a pending rising- or falling-limb grab tests only the
                    ' date span of the box. Any other pending action requires both the date and
                    ' the value inside the box. In point-select mode only the date span counts,
                    ' matching the full-height band drawn during the drag.
                    If tbSelectWin.Checked Then
                        Select Case PendingAction
                            Case enumAction.GrabRisingLimb, enumAction.GrabFallingLimb
                                If RecDateTime >= Math.Min(DateBegin, DateEnd) _
                                        AndAlso RecDateTime <= Math.Max(DateBegin, DateEnd) Then
                                    Dr.Tag = True
                                End If
                                Continue For
                            Case Else
                                If RecDateTime >= Math.Min(DateBegin, DateEnd) _
                                        AndAlso RecDateTime <= Math.Max(DateBegin, DateEnd) _
                                    AndAlso RecResult >= Math.Min(ValueBegin, ValueEnd) _
                                    AndAlso RecResult <= Math.Max(ValueBegin, ValueEnd) Then
                                    Dr.Tag = True
                                    Continue For
                                End If
                        End Select
                    Else
                        If RecDateTime >= Math.Min(DateBegin, DateEnd) _
                                    AndAlso RecDateTime <= Math.Max(DateBegin, DateEnd) Then
                            Dr.Tag = True
                            Continue For
                        End If
                    End If

                Next Dr

                ' Sets the state back so the next press starts a new box. The selected count and
                ' the graph are then refreshed to show the new tags.
                DrawMode = enumDrawMode.FirstPoint

                RefreshNumSelected()
                RefreshGraph()

                DrawPt1 = Point.Empty

            End With

            Return False

        End If

    End Function

    Private Function Zed_PointValueEvent(ByVal sender As ZedGraph.ZedGraphControl, _
                                         ByVal pane As ZedGraph.GraphPane, _
                                         ByVal curve As ZedGraph.CurveItem, _
                                         ByVal iPt As Integer) As String _
                                         Handles Zed.PointValueEvent

        Return "Testing..."

    End Function

    ''' <summary>
    ''' Used by Select None and by the mouse up handler when Ctrl is not held alone. The graph and
    ''' count are refreshed once after all tags are cleared.
    ''' </summary>
    Private Sub ClearSelected()

        For Each Dr As clsDataRecord In MonDataRecords
            Dr.Tag = Nothing
        Next Dr

        RefreshGraph()
        RefreshNumSelected()

    End Sub

#End Region

#Region "Controls"

    Private Sub RefreshMonCCodes()

        Try

            ' Setting the wait cursor and then calling DoEvents lets the cursor appear before the
            ' pick-list query runs.
            Me.UseWaitCursor = True
            Application.DoEvents()

            ' Lists CCodes from TempData for the station and PCode picked in the monitoring
            ' combos, limited to rows whose Selected_By is the current user. The Owner filter is
            ' dropped for a ProjectManager or higher role, when logged in, or when the browser
            ' shows all owners' records. Each single quote is doubled to escape it inside the SQL
            ' literals, so A'1 becomes A''1.
            Project.FillPickList(cboMonCCode, _
                                 Project.TempData, _
                                 "CCodes", "CCode", "CCode_Name", _
                                 "(Any CCode)", _
                                 TestNull(cboMonCCode.Text, Nothing), _
                                 "WHERE Station_ID='" & Replace(Project.GetPickList(cboMonStationID), "'", "''") & "' " & _
                                 "AND PCode='" & Replace(Project.GetPickList(cboMonPCode), "'", "''") & "'" & _
                                 String.Format(" AND Selected_By='{0}'", Replace(clsApplicationSettings.UserName, "'", "''")) & _
                                 IIf(((Project.IsMinUserRole(clsProject.enumRoles.ProjectManager) = True) OrElse Project.IsLoggedIn OrElse ActiveBrowser.ShowAllOwnerRecords), "", String.Format(" AND Owner ='{0}'", Replace(clsApplicationSettings.UserName, "'", "''"))))

            Me.UseWaitCursor = False

        Catch ex As Exception
            ' On an error the wait cursor reset above is skipped, and the exception goes to
            ' ErrorMsg.
            ErrorMsg("", ex)

        End Try

    End Sub

    Private Sub RefreshFldCCodes()

        Try

            Me.UseWaitCursor = True
            Application.DoEvents()

            ' Reads from the table named in cboFldTable, unless its text starts with "(", in which
            ' case TempData is used. Unlike the monitoring version there is no Selected_By filter,
            ' and the Owner filter depends only on ShowAllOwnerRecords.
            Project.FillPickList(cboFldCCode, _
                                 CStr(IIf(cboFldTable.Text.StartsWith("("), Project.TempData, cboFldTable.Text)), _
                                 "CCodes", "CCode", "CCode_Name", _
                                 "(Any CCode)", _
                                 TestNull(cboFldCCode.Text, Nothing), _
                                 "WHERE Station_ID='" & Replace(Project.GetPickList(cboFldStationID), "'", "''") & "' " & _
                                 "AND PCode='" & Replace(Project.GetPickList(cboFldPCode), "'", "''") & "'" & _
                                 IIf(ActiveBrowser.ShowAllOwnerRecords, "", String.Format(" AND Owner='{0}'", Replace(clsApplicationSettings.UserName, "'", "''"))))

            Me.UseWaitCursor = False

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try

    End Sub

#End Region

End Class
