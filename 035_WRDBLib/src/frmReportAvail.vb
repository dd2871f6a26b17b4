' Draws a data availability chart from the current user's rows in the temporary table, with one
' text row per station–parameter pair and one coloured curve per distinct value of the field
' chosen in the combo box. RefreshForm queries the distinct field values and the pairs, and fills
' lstStaPCode, which AddDay and the mouse-move tooltip also depend on. It then builds each curve
' from that value's dates, using AddDay to turn every date into a short vertical mark. Escape or
' closing the form sets IsCancelled, which the row loop checks while it pumps messages. Mouse
' moves map the cursor back to a pair, a date and the nearest curve's label.
Imports WRDB.[Global]
Imports System.Drawing.Color
Imports WRDB.Project
Imports WRDB.Project.clsProject
Imports ZedGraph

Public Class frmReportAvail
    ''' <summary>
    ''' Reset at the start of each refresh and checked after every row read, so Escape or closing
    ''' can stop a long load.
    ''' </summary>
    Dim IsCancelled As Boolean = False
    ''' <summary>
    ''' Y-axis labels in display order; stays Nothing until the first refresh, which is why the
    ''' tooltip checks it first.
    ''' </summary>
    Dim lstStaPCode As List(Of String) = Nothing

    Private Sub frmReportAvail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saved under the same key that Load reads, so the position and the chosen field persist
        ' between sessions.
        Call SaveWindowPos("WRDB6", Me)
        Call SaveControlValues("WRDB6", Me)
    End Sub
    Private Sub frmReportAvail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call GetWindowPos("WRDB6", Me)
        Call GetControlValues("WRDB6", Me)
        ' Falls back to QCode when no saved value exists.
        If cboField.Text = "" Then cboField.Text = "QCode"
        Call RefreshForm()
    End Sub
    Private Sub RefreshForm()
        Try
            ' The combo box stays disabled because DoEvents below could otherwise let a new
            ' selection start a second refresh; the label ending in "..." also mutes the tooltip.
            Me.UseWaitCursor = True
            cboField.Enabled = False
            lblTooltipText.Text = "Initializing..."
            Zed.Visible = False
            cboField.Refresh()
            Application.DoEvents()

            Dim FieldName As String = cboField.Text 'RCode, CCode, QCode, SCode, LCode

            'Initialize array of colors
            Dim arrColors(1399) As Color
            For I As Integer = 0 To arrColors.Length - 1
                ' Choose is 1-based, so (I Mod 14)+1 cycles the 14 colours; e.g. I=15 gives 2,
                ' Blue.
                arrColors(I) = Choose((I Mod 14) + 1, Green, Blue, Red, Black, DarkTurquoise, Magenta, Orange, DarkGreen, DarkBlue, DarkRed, Gray, DarkCyan, DarkMagenta, SaddleBrown)
            Next I

            IsCancelled = False
            Dim lstFieldValues As New List(Of String)
            ' Distinct values of the chosen field; apostrophes in the user name are doubled so the
            ' literal stays valid, and a null value comes back as "" via TestNull.
            Dim dbRead As Data.Common.DbDataReader = Project.DB.ExecuteReader(String.Format( _
                 "SELECT DISTINCT Dta.{0} " & _
                 "FROM {1} Dta " & _
                 "WHERE Dta.Station_ID IS NOT NULL AND Dta.PCode IS NOT NULL AND Selected_By='{2}' " & _
                 "ORDER BY Dta.{3} ASC", FieldName, Project.FullTableName(enumTableTypes.Temporary), Replace(clsApplicationSettings.UserName, "'", "''"), FieldName), CommandBehavior.Default)
            While dbRead IsNot Nothing AndAlso dbRead.HasRows And dbRead.Read
                lstFieldValues.Add(TestNull(dbRead.GetValue(0), ""))
            End While
            dbRead.Close()

            Zed.IsShowPointValues = False
            With Zed.GraphPane
                lblTooltipText.Text = "Refreshing..."
                .CurveList.Clear()

                lstStaPCode = New List(Of String)
                ' Pairs are joined as "Station - PCode" with the database's own concatenation
                ' operator and sorted descending; the text axis places the first label lowest, so
                ' the alphabetically first pair ends up at the top.
                dbRead = Project.DB.ExecuteReader(String.Format( _
                    "SELECT DISTINCT Dta.Station_ID {0} ' - ' {1} Dta.PCode AS StaPCode " & _
                    "FROM {2} Dta " & _
                    "WHERE Dta.Station_ID IS NOT NULL AND Dta.PCode IS NOT NULL AND Selected_By='{3}' " & _
                    "ORDER BY Dta.Station_ID {4} ' - ' {5} Dta.PCode DESC", _
                    Project.DB.SQLConcat(), Project.DB.SQLConcat(), Project.FullTableName(enumTableTypes.Temporary), Replace(clsApplicationSettings.UserName, "'", "''"), Project.DB.SQLConcat, Project.DB.SQLConcat()), CommandBehavior.Default)
                While dbRead IsNot Nothing AndAlso dbRead.HasRows And dbRead.Read
                    ' The label at index i is drawn at Y = i+1, which is why SeriesNum adds 1 to
                    ' IndexOf.
                    lstStaPCode.Add(dbRead.GetString(0))
                End While
                dbRead.Close()

                'Set graphics properties
                .IsIgnoreMissing = False
                .IsFontsScaled = False
                .Legend.IsVisible = False
                ' Vertical pan and zoom are disabled so the rows stay aligned with their labels.
                Zed.IsEnableVPan = False
                Zed.IsEnableVZoom = False

                'Set title properties
                With .Title
                    .FontSpec.Size = 12
                    .FontSpec.IsBold = True
                    ' Only English and Spanish set a title; any other language leaves it
                    ' unchanged.
                    Select Case Project.ReportLanguage
                        Case enumReportLanguage.English
                            .Text = "Data Availability Report"
                        Case enumReportLanguage.Spanish
                            .Text = "Informe de Datos Disponibles"
                    End Select
                End With

                'Set up X-axis properties
                With .XAxis
                    .Type = AxisType.Date
                    With .Scale
                        .Format = MyDateFormat()
                        .FontSpec.Size = 9
                    End With
                    .MajorGrid.IsVisible = True
                    With .Title
                        .FontSpec.Size = 11
                        .FontSpec.IsBold = True
                        Select Case Project.ReportLanguage
                            Case enumReportLanguage.English
                                .Text = "Dates"
                            Case enumReportLanguage.Spanish
                                .Text = "Fechas"
                        End Select
                    End With
                End With

                'Set up Y-axis properties
                With .YAxis
                    .Type = AxisType.Text
                    .MinorTic.Size = 0
                    With .Scale
                        .TextLabels = lstStaPCode.ToArray
                        ' A step of 1 gives each pair its own label.
                        .MajorStep = 1
                        .FontSpec.Size = 9
                        .IsPreventLabelOverlap = True
                    End With
                    With .Title
                        .FontSpec.Size = 11
                        .FontSpec.IsBold = True
                        Select Case Project.ReportLanguage
                            Case enumReportLanguage.English
                                .Text = "Station - Parameter"
                            Case enumReportLanguage.Spanish
                                .Text = "Estación - Parámetro"
                        End Select
                    End With
                End With
                Zed.PointDateFormat = "d"

                For Each FieldValue In lstFieldValues

                    'Create curve
                    Dim Curve As New LineItem(CStr(TestNull(FieldValue, "NULL")))
                    Dim MinDate As Date = Date.MaxValue
                    Dim MaxDate As Date = Date.MinValue

                    Dim strWhere As String = String.Format("Dta.{0} = '{1}'", FieldName, Replace(FieldValue, "'", "''"))
                    ' An empty value stands for a null field, which only IS NULL can match.
                    If FieldValue = "" Then strWhere = String.Format("Dta.{0} IS NULL", FieldName)
                    dbRead = Project.DB.ExecuteReader(String.Format( _
                        "SELECT Dta.Station_ID, Dta.PCode, Dta.Date_Time " & _
                        "FROM {0} Dta " & _
                        "WHERE Dta.Station_ID IS NOT NULL AND Dta.PCode IS NOT NULL AND Dta.Date_Time IS NOT NULL AND {1} AND Selected_By='{2}' " & _
                        "ORDER BY Dta.Station_ID, Dta.PCode, Dta.Date_Time", Project.FullTableName(enumTableTypes.Temporary), strWhere, Replace(clsApplicationSettings.UserName, "'", "''")), CommandBehavior.Default)
                    While dbRead IsNot Nothing AndAlso dbRead.HasRows AndAlso dbRead.Read


                        Dim StaPCode As String = dbRead.GetString(0) & " - " & dbRead.GetString(1)
                        ' E.g. a pair at list index 2 is plotted at Y=3; the pair always exists
                        ' because both queries share the same filters.
                        Dim SeriesNum As Integer = lstStaPCode.IndexOf(StaPCode) + 1
                        Dim MyDateTime As Date = dbRead.GetDateTime(2)
                        AddDay(Curve, MyDateTime, SeriesNum)

                        If MyDateTime < MinDate Then MinDate = MyDateTime
                        If MyDateTime > MaxDate Then MaxDate = MyDateTime

                        ' Exit For leaves the loop over field values, so the partial curve is not
                        ' added and the remaining values are skipped.
                        If IsCancelled Then dbRead.Close() : Exit For
                        'Call into the Windows message pump loop every now and then to reduce the perceived freeze
                        If Curve.NPts Mod 10 = 0 Then Application.DoEvents()

                    End While
                    dbRead.Close()

                    'Now style the current curve
                    With Curve
                        ' Makes the text axis use the real Y values instead of ordinal positions,
                        ' so marks sit on their pair's row.
                        .IsOverrideOrdinal = True
                        .Line.Color = Green
                        ' Colour follows the value's position in the distinct list and replaces
                        ' the Green set just above.
                        .Line.Color = arrColors(lstFieldValues.IndexOf(FieldValue))
                        .Line.Width = 5
                        .Symbol.IsVisible = False
                    End With

                    .CurveList.Add(Curve)
                    If IsCancelled Then Exit For
                Next


            End With


            ' Recomputes the axis ranges from the new curves before the chart is shown.
            Zed.GraphPane.AxisChange()
            Zed.Visible = True
            Zed.Refresh()

            lblTooltipText.Text = ""
            Me.UseWaitCursor = False

        Catch ex As Exception
            Call ErrorMsg("", ex)
        Finally
            ' Runs even after an error, so the user can always pick another field.
            cboField.Enabled = True
        End Try
    End Sub
    Private Sub AddDay(ByRef Curve As LineItem, ByVal Day As Date, ByVal SeriesNum As Integer)

        With Curve

            ' Fewer pairs mean taller rows, so more points are used per mark; e.g. 30 pairs give
            ' 100/30 = 3.33, stored as 3, and 60 pairs give 1.67, raised to 2.
            Dim NumBars As Integer = Math.Max(100 / lstStaPCode.Count, 2)
            For I As Integer = 0 To NumBars - 1
                ' Spreads the points evenly from SeriesNum-0.25 to SeriesNum+0.25; e.g. NumBars 3
                ' and SeriesNum 2 give 1.75, 2.0 and 2.25, which the 5-pixel line draws as a
                ' vertical mark.
                .AddPoint(Day.ToOADate, SeriesNum + (I - ((NumBars - 1) / 2)) * 0.5 / (NumBars - 1))
            Next

            ' ZedGraph treats Double.MaxValue as a missing point, ending the segment so
            ' consecutive days are not joined.
            .AddPoint(Double.MaxValue, Double.MaxValue)

        End With

    End Sub
    ''' <summary>
    ''' Landscape with fill-page and 50-unit margins; it is applied before both print and preview so
    ''' they match.
    ''' </summary>
    Private Sub SetPrintDefaults()
        With Zed
            .IsPrintKeepAspectRatio = False
            .IsPrintScaleAll = False
            .IsPrintFillPage = True
            With .PrintDocument
                .DefaultPageSettings.Landscape = True
                .DefaultPageSettings.Margins.Bottom = 50
                .DefaultPageSettings.Margins.Left = 50
                .DefaultPageSettings.Margins.Right = 50
                .DefaultPageSettings.Margins.Top = 50
            End With
        End With
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Call SetPrintDefaults()
        Zed.DoPrint()
    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call SetPrintDefaults()
        Zed.DoPrintPreview()
    End Sub
    Private Sub Zed_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Zed.MouseMove

        ' Skips tooltip work while a refresh is still running.
        If lblTooltipText.Text.EndsWith("...") Then Exit Sub
        If lstStaPCode Is Nothing OrElse lstStaPCode.Count = 0 Then Exit Sub
        With Zed.GraphPane
            Dim Index As Integer = 0
            Dim nearestObject As Object = Nothing
            Dim TipText As String = ""
            Dim XValue As Double = .XAxis.Scale.ReverseTransform(e.X)
            Dim YValue As Double = .YAxis.Scale.ReverseTransform(e.Y)
            If XValue >= .XAxis.Scale.Min And XValue <= .XAxis.Scale.Max And YValue >= .YAxis.Scale.Min And YValue <= .YAxis.Scale.Max Then


                ' The conversion to Integer rounds, so the nearest row centre wins; e.g. Y=2.6
                ' gives 1.6, which becomes index 1, shown at Y=2. The clamp keeps edge positions
                ' inside the list.
                Dim StaPCodeIndex As Integer = YValue - 1
                StaPCodeIndex = Math.Max(0, Math.Min(lstStaPCode.Count - 1, StaPCodeIndex))
                Dim StaPCode As String = lstStaPCode(StaPCodeIndex)
                TipText = String.Format("Station-Parameter: {0}; Date: {1}", StaPCode, Date.FromOADate(XValue).ToString(MyDateFormat))
                Using ZedGraphics As Graphics = Zed.CreateGraphics
                    ' Appends the nearest curve's field value only when the cursor is close to a
                    ' drawn mark.
                    If Zed.GraphPane.FindNearestObject(New PointF(e.X, e.Y), ZedGraphics, _
                                                                    nearestObject, Index) Then

                        If TypeOf (nearestObject) Is LineItem Then
                            With CType(nearestObject, LineItem)
                                TipText &= String.Format("; {0}: {1}", cboField.Text, TestNull(.Label.Text, "NULL"))
                            End With
                        End If
                    End If
                End Using
            End If

            lblTooltipText.Text = TipText
        End With

    End Sub
    Private Sub cboField_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboField.SelectionChangeCommitted
        Call RefreshForm()
    End Sub
    Private Sub frmReportAvail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Only sets the flag; RefreshForm stops at its next row check.
        If e.KeyChar = Chr(Keys.Escape) Then IsCancelled = True
    End Sub
    Private Sub frmReportAvail_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Stops a running refresh so its loop does not keep reading after the form closes.
        IsCancelled = True
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmReportAvail_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        ' Hiding the chart during a drag avoids redrawing it at every intermediate size.
        Zed.Visible = False
    End Sub
    Private Sub frmReportAvail_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Zed.Visible = True
    End Sub
End Class
