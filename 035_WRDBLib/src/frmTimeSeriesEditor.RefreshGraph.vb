' Draws the editor's ZedGraph scatter plot from the monitored, adjusted, changed and field record
' collections, and fills the station, PCode, LCode and QCode pick lists for the monitored and
' field sides. RefreshGraph rebuilds every curve from scratch on each call, so the graph reflects
' only what those form-level collections hold at that moment. Field-side lists read from the table
' named in cboFldTable, or from the project's TempData table when that text begins with "(".
' GetCriteria turns the current monitored selections and the date span of SelDataRecords into the
' body of a SQL WHERE clause.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

Imports ZedGraph
Imports WRDB.Project
Imports WRDB.clsEvents
Imports WRDB.Project.modSettings
Imports WRDB.ModWRDB
Imports WRDB.Controls

Imports WRDB.Applications

Partial Public Class frmTimeSeriesEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds all five layers anew and replaces the curve list, so no point from an earlier call
    ''' survives. Each point's X is the record date as an OLE Automation date, Y is Val of the
    ''' result (0 when it has no leading number), and its tag is the QCode, or "" for null, which
    ''' the point-value tooltip shows.
    ''' </summary>
    Private Sub RefreshGraph()
        Try
            lblRefreshing.Text = "Refreshing graph..."
            Me.UseWaitCursor = True
            lblRefreshing.Visible = True
            ' DoEvents lets the label and wait cursor paint before the loops below hold the UI
            ' thread.
            System.Windows.Forms.Application.DoEvents()

            With Zed
                .IsShowCopyMessage = False
                .IsShowCursorValues = False
                .PointDateFormat = MyDateTimeFormat()
                .PointValueFormat = "N4"
                .IsShowPointValues = True

                With .GraphPane
                    .IsFontsScaled = False
                    .Title.Text = cboMonStationID.Text
                    With .YAxis
                        .Title.Text = cboMonPCode.Text
                        .Scale.FontSpec.Size = 10
                    End With
                    With .XAxis
                        ' A date axis (9 is no AxisType of the ZedGraph package: it throws "Invalid AxisType").
                        .Type = AxisType.Date
                        .Title.Text = "Date"
                        .Scale.Format = MyDateFormat()
                        .Scale.FontSpec.Size = 10
                    End With
                End With

                Dim adjLyr As New LineItem("Adjusted")
                Dim monLyr As New LineItem("Monitored")
                Dim locChgLyr As New LineItem("Changed")
                Dim selLyr As New LineItem("Selected")
                Dim fldLyr As New LineItem("Field Measured")

                'Adjusted Data
                With adjLyr
                    .Line.IsVisible = False
                    With .Symbol
                        .Type = SymbolType.TriangleDown
                        .Size = 8
                        .Border.IsVisible = False
                        .Fill.Type = ZedGraph.FillType.Solid
                        .Fill.Color = Color.LawnGreen
                    End With
                    ' Records whose Tag is True are left out of this layer; a null Tag counts as
                    ' False, so those records are plotted.
                    For Each rec As clsDataRecord In AdjDataRecords
                        If Not TestNull(rec.Tag, False) Then .AddPoint(New PointPair(CDate(rec.DateTime).ToOADate, Val(rec.Result), CStr(TestNull(rec.QCode, ""))))
                    Next
                    .Label.IsVisible = .NPts > 0
                End With

                'Location Changes
                With locChgLyr
                    .Line.IsVisible = False
                    With .Symbol
                        .Type = SymbolType.XCross
                        .Size = 8
                        .Border.IsVisible = True
                        .Border.Color = Color.Red
                        .Fill.Type = ZedGraph.FillType.None
                        .Fill.Color = Color.Red
                    End With
                    ' Every record in SelDataRecords is drawn, with no Tag test, as an unfilled
                    ' red cross.
                    For Each rec As clsDataRecord In SelDataRecords
                        .AddPoint(New PointPair(CDate(rec.DateTime).ToOADate, Val(rec.Result), CStr(TestNull(rec.QCode, ""))))
                    Next
                    .Label.IsVisible = .NPts > 0
                End With

                'Monitored Data
                With monLyr
                    .Line.IsVisible = False
                    With .Symbol
                        .Type = SymbolType.Circle
                        .Size = 8
                        .Border.IsVisible = False
                        .Fill.Type = ZedGraph.FillType.Solid
                        .Fill.Color = Color.Blue
                    End With
                    ' When chkHideQCode is checked, a monitored point is dropped if its QCode
                    ' equals the upper-cased pick-list value of cboQCode. A null QCode is compared
                    ' as "<NULL>", and the match is case-sensitive. Example: with "R" picked and
                    ' the box checked, a record with QCode "R" is hidden while one with "r" stays.
                    Dim sQCodeTilde As String = Project.GetPickList(cboQCode).ToUpper
                    For Each rec As clsDataRecord In MonDataRecords
                        If Not TestNull(rec.Tag, False) Then
                            If Not chkHideQCode.Checked OrElse TestNull(rec.QCode, "<NULL>") <> sQCodeTilde Then
                                .AddPoint(New PointPair(CDate(rec.DateTime).ToOADate, Val(rec.Result), CStr(TestNull(rec.QCode, ""))))
                            End If
                        End If
                    Next
                    .Label.IsVisible = .NPts > 0
                End With

                With selLyr
                    .Line.IsVisible = False
                    With .Symbol
                        .Type = SymbolType.Circle
                        .Size = 8
                        .Border.IsVisible = False
                        .Fill.Type = ZedGraph.FillType.Solid
                        .Fill.Color = Color.Cyan
                    End With
                    ' Splits MonDataRecords the other way from the Monitored layer: only records
                    ' tagged True land here, so no monitored record appears in both layers.
                    For Each rec As clsDataRecord In MonDataRecords
                        If TestNull(rec.Tag, False) Then
                            .AddPoint(New PointPair(CDate(rec.DateTime).ToOADate, Val(rec.Result), CStr(TestNull(rec.QCode, ""))))
                        End If
                    Next
                    .Label.IsVisible = .NPts > 0
                End With

                ' Field points are gathered only for the three correlate actions; otherwise fldLyr
                ' stays empty and is left out of the curve list below.
                Select Case PendingAction
                    Case enumAction.CorrelateField, enumAction.CorrelateDrift, enumAction.CorrelateMissing
                        'Field Data
                        With fldLyr
                            .Line.IsVisible = False
                            With .Symbol
                                .Type = SymbolType.Square
                                .Size = 10
                                .Fill.Type = ZedGraph.FillType.None
                                .Border.IsVisible = True
                                .Border.Color = Color.Black
                            End With
                            For Each rec As clsDataRecord In FldDataRecords
                                .AddPoint(New PointPair(CDate(rec.DateTime).ToOADate, Val(rec.Result), CStr(TestNull(rec.QCode, ""))))
                            Next
                            .Label.IsVisible = .NPts > 0
                        End With
                End Select

                'Curve List
                With .GraphPane.CurveList
                    ' ZedGraph draws the first curve in the list on top. Adjusted points therefore
                    ' cover changed points, which cover selected points, which cover monitored
                    ' points.
                    .Clear()
                    .Add(adjLyr)
                    .Add(locChgLyr)
                    .Add(selLyr)
                    .Add(monLyr)
                    If fldLyr.NPts > 0 Then .Add(fldLyr)
                End With

                'Layer Visibility
                fldLyr.IsVisible = tbLyrFld.Checked
                monLyr.IsVisible = tbLyrMon.Checked
                locChgLyr.IsVisible = tbLyrChg.Checked
                selLyr.IsVisible = tbLyrSel.Checked
                adjLyr.IsVisible = tbLyrAdj.Checked


                ' AxisChange recomputes the axis ranges from the new points, so the redraw fits
                ' the data.
                .AxisChange()
                .Refresh()
            End With

        Catch ex As Exception
            ErrorMsg("", ex)

        Finally
            lblRefreshing.Visible = False
            ' Runs on success and on error. The refreshing label and wait cursor are cleared, and
            ' btnUpdate is disabled.
            btnUpdate.Enabled = False
            Me.UseWaitCursor = False

        End Try
    End Sub

    Private Sub RefreshMonLCodes()
        Try
            ' The current text is passed as the value to reselect; an empty text is passed as
            ' Nothing. Monitored LCodes always come from TempData.
            Project.FillPickListValidation(cboMonLCode, "LCode", "(Any LCode)", TestNull(cboMonLCode.Text, Nothing), clsProject.TempData)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub RefreshFldLCodes()
        Try
            ' The source is TempData when the field table text begins with "(", otherwise the
            ' named table.
            Project.FillPickListValidation(cboFldLCode, "LCode", "(Any LCode)", TestNull(cboFldLCode.Text, Nothing), IIf(cboFldTable.Text.StartsWith("("), clsProject.TempData, cboFldTable.Text))
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub RefreshMonQCodes()
        Try
            ' QCode names are shown from QCode_Name, with "(Any QCode)" as the no-filter entry and
            ' no extra WHERE clause.
            Project.FillPickList(cboMonQCode, clsProject.TempData, "QCodes", "QCode", "QCode_Name", "(Any QCode)", TestNull(cboMonQCode.Text, Nothing), "")
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub RefreshFldQCodes()
        Try
            ' Same table choice as the field LCodes, so the field QCodes follow whatever table
            ' cboFldTable names.
            Project.FillPickList(cboFldQCode, IIf(cboFldTable.Text.StartsWith("("), clsProject.TempData, cboFldTable.Text), "QCodes", "QCode", "QCode_Name", "(Any QCode)", TestNull(cboFldQCode.Text, Nothing), "")
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Collects every monitored result, tagged or not, and passes them to CalcStats. The outlier
    ''' bounds left in OutlierMin and OutlierMax are shown rounded to 2 places, so 12.3456 becomes
    ''' 12.35.
    ''' </summary>
    Private Sub RefreshOutliers()
        Try
            Me.UseWaitCursor = True
            System.Windows.Forms.Application.DoEvents()

            'Get Data
            Dim Results As New List(Of Double)
            For Each mRec As clsDataRecord In MonDataRecords
                Results.Add(mRec.Result)
            Next

            'Calculate Statistics
            Dim Sum As Double = 0
            Dim Avg As Double = 0
            Dim OutlierMin As Double = 0
            Dim OutlierMax As Double = 0
            CalcStats(Results.ToArray, Sum, Avg, OutlierMin, OutlierMax)

            txtOutlierMin.Text = Math.Round(OutlierMin, 2)
            txtOutlierMax.Text = Math.Round(OutlierMax, 2)

            Me.UseWaitCursor = False

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Lists the PCodes recorded for the chosen monitored station. "(Select PCode)" is both the
    ''' placeholder and the fallback value when the box is empty.
    ''' </summary>
    Private Sub RefreshMonPCodes()
        Try
            Me.UseWaitCursor = True
            System.Windows.Forms.Application.DoEvents()

            ' Stations are limited to those selected by the current user. Owner is added only when
            ' the user is below ProjectManager role, not logged in, and not showing all owners. Single
            ' quotes are doubled in every embedded value.
            Project.FillPickList(cboMonPCode, clsProject.TempData, "PCodes", "PCode", "Anal_Name", "(Select PCode)", TestNull(cboMonPCode.Text, "(Select PCode)"), $"WHERE Station_ID='{Replace(Project.GetPickList(cboMonStationID), "'", "''")}' AND Selected_By='{Replace(clsApplicationSettings.UserName, "'", "''")}'" & IIf(Project.IsMinUserRole(clsProject.enumRoles.ProjectManager) OrElse Project.IsLoggedIn OrElse ActiveBrowser.ShowAllOwnerRecords, "", $" AND Owner ='{Replace(clsApplicationSettings.UserName, "'", "''")}'"))
            ' Picks index 1 when the list holds exactly two entries, such as the placeholder plus
            ' one PCode, so a lone choice is selected without user action; otherwise index 0.
            cboMonPCode.SelectedIndex = IIf(cboMonPCode.Items.Count = 2, 1, 0)

            Me.UseWaitCursor = False

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try
    End Sub

    Private Sub RefreshFldPCodes()
        Try
            Me.UseWaitCursor = True
            System.Windows.Forms.Application.DoEvents()

            ' Field PCodes are filtered by station only, with no Selected_By or Owner clause.
            Project.FillPickList(cboFldPCode, IIf(cboFldTable.Text.StartsWith("("), clsProject.TempData, cboFldTable.Text), "PCodes", "PCode", "Anal_Name", "(Select PCode)", TestNull(cboFldPCode.Text, "(Select PCode)"), $"WHERE Station_ID='{Replace(Project.GetPickList(cboFldStationID), "'", "''")}'")
            ' Same two-entry rule as the monitored PCode list.
            cboFldPCode.SelectedIndex = IIf(cboFldPCode.Items.Count = 2, 1, 0)

            Me.UseWaitCursor = False

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try
    End Sub

    Private Sub RefreshMonStationIDs()
        Try
            Me.UseWaitCursor = True
            System.Windows.Forms.Application.DoEvents()

            ' Monitored stations are limited to rows whose Selected_By equals the user name, plus
            ' the same conditional Owner clause as the PCode list.
            Project.FillPickList(cboMonStationID, clsProject.TempData, "Stations", "Station_ID", "Station_Name", "(Select Station ID)", TestNull(cboFldStationID.Text, "(Select Station ID)"), $"WHERE Selected_By='{Replace(clsApplicationSettings.UserName, "'", "''")}'" & IIf(Project.IsMinUserRole(clsProject.enumRoles.ProjectManager) OrElse Project.IsLoggedIn OrElse ActiveBrowser.ShowAllOwnerRecords, "", $" AND Owner ='{Replace(clsApplicationSettings.UserName, "'", "''")}'"))
            cboMonStationID.SelectedIndex = IIf(cboMonStationID.Items.Count = 2, 1, 0)

            Me.UseWaitCursor = False

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try
    End Sub

    Private Sub RefreshFldStationIDs()
        Try
            Me.UseWaitCursor = True
            System.Windows.Forms.Application.DoEvents()

            ' Field stations use no WHERE clause, so every station in the chosen table is listed.
            Project.FillPickList(cboFldStationID, IIf(cboFldTable.Text.StartsWith("("), clsProject.TempData, IIf(cboFldTable.Text.StartsWith("("), clsProject.TempData, cboFldTable.Text)), "Stations", "Station_ID", "Station_Name", "(Select Station ID)", TestNull(cboFldStationID.Text, "(Select Station ID)"), "")
            cboFldStationID.SelectedIndex = IIf(cboFldStationID.Items.Count = 2, 1, 0)

            Me.UseWaitCursor = False

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Turns on automatic minimum and maximum for X (Choose index 1) and then Y (index 2).
    ''' AxisChange then fits both scales to the plotted data again, undoing any zoom.
    ''' </summary>
    Private Sub ZoomExtents()

        With Me.Zed.GraphPane
            Dim Ndx As Integer = 1
            Do
                With CType(Choose(Ndx, .XAxis, .YAxis), Axis)
                    .Scale.MinAuto = True
                    .Scale.MaxAuto = True
                End With
                Ndx += 1
            Loop Until Ndx > 2
            .AxisChange()
            Me.Zed.Refresh()
        End With
    End Sub


    ''' <summary>
    ''' Hides the QCode picker and the hide-QCode box while permanent deletion is checked.
    ''' </summary>
    Private Sub chkPermanentlyDeleteAdjust_CheckedChanged(sender As Object, e As EventArgs) Handles chkPermanentlyDeleteAdjust.CheckedChanged
        lblQCode.Visible = Not chkPermanentlyDeleteAdjust.Checked
        cboQCode.Visible = Not chkPermanentlyDeleteAdjust.Checked
        chkHideQCode.Visible = Not chkPermanentlyDeleteAdjust.Checked
    End Sub

    ''' <summary>
    ''' Scans only records whose Tag is True. With none, the tuple is (Date.MaxValue,
    ''' Date.MinValue), so Item1 is later than Item2.
    ''' </summary>
    Private Function GetMonDates() As Tuple(Of Date, Date)
        Dim iMin As Date = Date.MaxValue
        Dim iMax As Date = Date.MinValue
        For Each rec As clsDataRecord In MonDataRecords
            If rec.Tag Then
                iMin = Min({iMin, CDate(rec.DateTime)})
                iMax = Max({iMax, CDate(rec.DateTime)})
            End If
        Next
        Return New Tuple(Of Date, Date)(iMin, iMax)
    End Function

    ''' <summary>
    ''' Same as GetMonDates but over every SelDataRecords entry, with no Tag test; an empty list
    ''' gives the same reversed pair.
    ''' </summary>
    Private Function GetSelDates() As Tuple(Of Date, Date)
        Dim iMin As Date = Date.MaxValue
        Dim iMax As Date = Date.MinValue
        For Each rec As clsDataRecord In SelDataRecords
            iMin = Min({iMin, CDate(rec.DateTime)})
            iMax = Max({iMax, CDate(rec.DateTime)})
        Next
        Return New Tuple(Of Date, Date)(iMin, iMax)
    End Function

    ''' <summary>
    ''' Returns the conditions without the WHERE keyword.
    ''' </summary>
    Private Function GetCriteria() As String
        Dim sCriteria As String = ""

        'Database Extra Criteria
        Dim cr As String = clsApplicationSettings.GetKey(enumKey.SelAddition, "").Replace("Dta.", "")
        If cr.ToUpper.Contains(" WHERE ") Then
            sCriteria = cr.Substring(cr.ToUpper.IndexOf(" WHERE ") + 7)
        End If

        ' The date bounds come from SelDataRecords, and BETWEEN includes both ends. With no
        ' records the bounds are reversed.
        Dim iDates As Tuple(Of Date, Date) = GetSelDates()

        Dim sWhere As String = String.Format("Station_ID = '{0}' AND PCode = '{1}' AND Date_Time BETWEEN {2} AND {3}", New Object() {Replace(Project.GetPickList(cboMonStationID), "'", "''"), Replace(Project.GetPickList(cboMonPCode), "'", "''"), modWRDB.Project.DB.SQLDateTime(iDates.Item1), modWRDB.Project.DB.SQLDateTime(iDates.Item2)})
        ' A combo whose text begins with "(" is on its placeholder entry and adds no filter.
        If Not cboMonLCode.Text.StartsWith("(") Then sWhere &= String.Format(" AND LCode = '{0}'", Replace(Project.GetPickList(cboMonLCode), "'", "''"))
        If Not cboMonCCode.Text.StartsWith("(") Then sWhere &= String.Format(" AND CCode = '{0}'", Replace(Project.GetPickList(cboMonCCode), "'", "''"))
        If Not cboMonQCode.Text.StartsWith("(") Then sWhere &= String.Format(" AND QCode = '{0}'", Replace(Project.GetPickList(cboMonQCode), "'", "''"))
        ' Owner is restricted only when the user is below ProjectManager, not logged in and not
        ' showing all owners, matching the pick lists.
        If Not (Project.IsMinUserRole(clsProject.enumRoles.ProjectManager) Or ActiveBrowser.ShowAllOwnerRecords Or Project.IsLoggedIn) Then sWhere &= String.Format(" AND Owner = '{0}'", Replace(clsApplicationSettings.UserName, "'", "''"))
        ' The extra criteria from the setting go last, joined with AND, so they narrow the result
        ' and never widen it.
        If sCriteria <> "" Then sWhere &= String.Format(" AND {0}", sCriteria)

        Return sWhere
    End Function

End Class
