' Colours, fills and annotates the processed crosstab grid before an LSPC export. ApplyTableStyles
' walks each data row, reading the date, the flow and then pairs of concentration and load
' columns. When missing values are to be added, it fills gaps from neighbouring values, monthly
' station statistics or default concentrations, flags outliers and applies phosphorus and nitrogen
' speciation overrides. Each fill or flag sets a tooltip and a legend label and writes a line to a
' warnings file. The speciation step reads its decisions back from the font of the styles already
' applied: italic marks an estimate and underline marks a default concentration, as tested by
' IsEstimated, IsFound and IsNonDefault. So the per-cell styling of a row must finish before that
' row's speciation checks run.
Imports WRDB.Project

Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    Private Sub ApplyTableStyles()
        ' Stays Nothing unless missing values are being added, so every write below first checks
        ' for Nothing, and the Finally block closes it on every exit path.
        Dim swWarnings As System.IO.StreamWriter = Nothing
        Try
            lnkWarnings.Visible = False
            lblOutliersFound.Visible = False
            If chkAddMissing.Checked Then
                'set up file for errors
                If Not My.Computer.FileSystem.DirectoryExists(clsProject.TempPath) Then
                    ' The StreamWriter below needs the folder to exist. It opens the file without
                    ' append, so each run replaces the previous warnings file.
                    My.Computer.FileSystem.CreateDirectory(clsProject.TempPath)
                End If
                swWarnings = New System.IO.StreamWriter(clsProject.TempPath & "\LSPC Export.txt")
                swWarnings.WriteLine("Warnings and errors associated with LSPC export operation performed on " & Now & vbCrLf)
            End If
            Dim bOutliers As Boolean = False
            With dgCrosstabProc
                ' Each style is a distinct object cloned from styDefault. The tooltip loop later
                ' tells them apart by reference (Is), so cells must be given these exact
                ' instances. The italic and underline font flags are also the markers that
                ' IsEstimated and IsNonDefault read back during speciation.
                Dim styDefault As DataGridViewCellStyle = New DataGridViewCellStyle(.DefaultCellStyle)
                styDefault.Alignment = DataGridViewContentAlignment.MiddleRight
                ' "N3" shows numbers with three decimal places, right-aligned, and every style
                ' cloned from styDefault inherits this.
                styDefault.Format = "N3"
                Dim styFound As DataGridViewCellStyle = New DataGridViewCellStyle(styDefault)
                styFound.BackColor = Color.LightGreen
                Dim styMissing As DataGridViewCellStyle = New DataGridViewCellStyle(styDefault)
                styMissing.BackColor = Color.Red
                styMissing.Font = New Font(styMissing.Font, FontStyle.Bold)
                Dim styZeroLoad As DataGridViewCellStyle = New DataGridViewCellStyle(styDefault)
                styZeroLoad.BackColor = Color.Pink
                Dim styAverage As DataGridViewCellStyle = New DataGridViewCellStyle(styDefault)
                styAverage.BackColor = Color.LightGray
                styAverage.Font = New Font(styAverage.Font, FontStyle.Italic)
                Dim styComputed As DataGridViewCellStyle = New DataGridViewCellStyle(styDefault)
                styComputed.BackColor = Color.CornflowerBlue
                styComputed.Font = New Font(styAverage.Font, FontStyle.Italic)
                Dim styMonthly As DataGridViewCellStyle = New DataGridViewCellStyle(styDefault)
                styMonthly.BackColor = Color.Gold
                styMonthly.Font = New Font(styAverage.Font, FontStyle.Italic)
                Dim styDefaultConc As DataGridViewCellStyle = New DataGridViewCellStyle(styDefault)
                styDefaultConc.BackColor = Color.Goldenrod
                styDefaultConc.Font = New Font(styAverage.Font, FontStyle.Italic Or FontStyle.Underline)
                Dim styCalculated As DataGridViewCellStyle = New DataGridViewCellStyle(styDefault)
                styCalculated.BackColor = Color.Cyan
                styCalculated.Font = New Font(styAverage.Font, FontStyle.Italic)
                ' styNoFlow and styNoLoad are built empty rather than from styDefault, so cells
                ' using them lose the N3 format and right alignment. They carry no italic font
                ' either, so IsEstimated treats them as entered values.
                Dim styNoFlow As DataGridViewCellStyle = New DataGridViewCellStyle()
                styNoFlow.BackColor = Color.LightCoral
                Dim styNoLoad As DataGridViewCellStyle = New DataGridViewCellStyle()
                styNoLoad.BackColor = Color.PaleVioletRed
                Dim styOutlier As DataGridViewCellStyle = New DataGridViewCellStyle(styDefault)
                styOutlier.BackColor = Color.DarkRed
                styOutlier.ForeColor = Color.Yellow
                styOutlier.Font = New Font(styAverage.Font, FontStyle.Bold)
                ' Every legend label takes its colour and font from the matching style and starts
                ' hidden. The tooltip loop turns on only the labels whose style actually appears
                ' in a cell, so the legend lists just the cases found in this run.
                With lblLegendFound : .BackColor = styFound.BackColor : .Visible = False : End With
                With lblLegendMissing : .BackColor = styMissing.BackColor : .Visible = False : End With
                With lblLegendComputed : .BackColor = styComputed.BackColor : .Font = styComputed.Font : .Visible = False : End With
                With lblLegendAverage : .BackColor = styAverage.BackColor : .Font = styAverage.Font : .Visible = False : End With
                With lblLegendDefaults : .BackColor = styDefaultConc.BackColor : .Font = styDefaultConc.Font : .Visible = False : End With
                With lblLegendMonthly : .BackColor = styMonthly.BackColor : .Visible = False : End With
                With lblLegendNoFlow : .BackColor = styNoFlow.BackColor : .Visible = False : End With
                With lblLegendNoConc : .BackColor = styZeroLoad.BackColor : .Visible = False : End With
                With lblLegendZeroFlow : .BackColor = styNoLoad.BackColor : .Visible = False : End With
                With lblLegendOutlier : .BackColor = styOutlier.BackColor : .Visible = False : End With
                With lblLegendOutlier : .ForeColor = styOutlier.ForeColor : .Font = styOutlier.Font : .Visible = False : End With
                With lblLegendSpeciation : .BackColor = styCalculated.BackColor : .Font = styCalculated.Font : .Visible = False : End With

                ' Multiplier linking concentration, flow and load: load = conc × flow ×
                ' dblInPerKg, and conc = load / flow / dblInPerKg. Val returns 0 for text that
                ' does not start with a number.
                Dim dblInPerKg As Double = Val(txtMult.Text)
                ' Fixed layout: column 4 holds the date, column 5 the flow, and from column 6 on
                ' the columns alternate concentration then load (6/7, 8/9 …). This is why the
                ' constituent loop steps by 2 and treats clmConstituent + 1 as the load.
                Dim iFirstConst As Integer = 5
                ' Stops one short of RowCount, so the grid's last row is never styled.
                For row As Integer = 0 To .RowCount - 2

                    'find the matching station
                    Dim sStationId As String = .Item("Station_ID", row).Value
                    ' Only the station ID is used below; it keys dictStationStats for every
                    ' statistics lookup in the row.
                    Dim r As DataRow = dsLSPC.Tables("WRDB_Stations").Rows.Find(sStationId)
                    Dim dtDate As Date = .Item(4, row).Value
                    ' -1 is the sentinel that the checks below treat as a missing value.
                    Dim dblFlow As Double = Val(TestNull(.Item(iFirstConst, row).Value, -1))

                    If chkAddMissing.Checked Then
                        'get missing flow value if available
                        Dim styleF As DataGridViewCell = .Item(iFirstConst, row)
                        ' Missing flow is filled in a fixed order. First comes GetMissing, whose
                        ' success leaves a value in the cell that is read back as the flow.
                        ' Otherwise the monthly average for this station and month is used, styled
                        ' as a default or a monthly value according to the statistic's Source.
                        If dblFlow = -1 Then
                            If GetMissing(iFirstConst, row) Then
                                styleF.Style = styAverage
                                dblFlow = styleF.Value
                            Else
                                dblFlow = dictStationStats(sStationId)("Flow")(0, dtDate.Month).Avg
                                styleF.Value = dblFlow
                                If dictStationStats(sStationId)("Flow")(0, dtDate.Month).Source = clsStats.enumSource.Defaults Then
                                    styleF.Style = styDefaultConc
                                Else
                                    styleF.Style = styMonthly
                                End If
                            End If
                        Else
                            styleF.Style = styFound
                        End If

                        'check for a flow outlier
                        Dim statFlow As clsStats = dictStationStats(sStationId)("Flow")(0, dtDate.Month)
                        ' Outlier band is Avg ± StdDev × factor. Example: Avg 10, StdDev 2, factor
                        ' 3 gives 4..16, so a flow of 17 is flagged. Because the flow is filled
                        ' above, an estimated flow is tested too.
                        Dim dblFlowOutlier As Double = statFlow.StdDev * Val(txtOutlier.Text)
                        Dim dblFlowMin As Double = statFlow.Avg - dblFlowOutlier
                        Dim dblFlowMax As Double = statFlow.Avg + dblFlowOutlier
                        ' The dblFlowOutlier > 0 guard means a zero standard deviation or a zero
                        ' or non-numeric factor never flags anything. An outlier replaces the
                        ' earlier style, so the cell's tooltip reports only the outlier.
                        If chkOutlier.Checked And dblFlowOutlier > 0 And (dblFlow < dblFlowMin Or dblFlow > dblFlowMax) Then
                            styleF.Style = styOutlier
                            bOutliers = True
                        End If
                        styleF = Nothing

                        ' Only visible concentration columns are processed. Hidden constituents
                        ' keep their values and styles, and the tooltip loop below still visits
                        ' them.
                        For clmConstituent As Integer = iFirstConst + 1 To .ColumnCount - 1 Step 2
                            If .Columns(clmConstituent).Visible Then
                                ' Turns the column name into the statistics key. For example, "A-B
                                ' C-Conc" becomes "A_B_C". The defaults lookup below turns the
                                ' underscores back into hyphens.
                                Dim sConstituentBase As String = .Columns(clmConstituent).Name.Replace("-Conc", "").Replace("-", "_").Replace(" ", "_")
                                Dim statConc As clsStats = dictStationStats(sStationId)(sConstituentBase)(0, dtDate.Month)
                                ' The (0, 0) entry is checked only for an empty Items list. If it
                                ' is empty, the missing concentration comes from the defaults
                                ' table instead of the monthly average.
                                Dim statMean As clsStats = dictStationStats(sStationId)(sConstituentBase)(0, 0)
                                ' Resets the cell so that a style left from an earlier run is not
                                ' kept for a present value. The load cell gets no such reset.
                                .Item(clmConstituent, row).Style = styDefault

                                'check for missing conc
                                Dim dblConc As Double = TestNull(.Item(clmConstituent, row).Value, -1)
                                ' Both values are read before any filling, so a missing
                                ' concentration can be derived from the load and a missing load
                                ' from the concentration.
                                Dim dblLoad As Double = TestNull(.Item(clmConstituent + 1, row).Value, -1)
                                Dim styleC As DataGridViewCell = .Item(clmConstituent, row)
                                ' A zero concentration is treated as missing. Filling tries four
                                ' sources in order: load and flow, then GetMissing, then the
                                ' defaults table when the station has no statistics, and otherwise
                                ' the monthly average.
                                If dblConc = -1 Or dblConc = 0 Then
                                    If dblLoad > 0 And dblFlow > 0 Then
                                        ' Example: load 50, flow 10, multiplier 2 gives 50 / 10 /
                                        ' 2 = 2.5. This needs both load and flow positive, so a
                                        ' zero flow never divides.
                                        dblConc = dblLoad / dblFlow / dblInPerKg
                                        styleC.Value = dblConc
                                        styleC.Style = styComputed
                                    ElseIf GetMissing(clmConstituent, row) Then
                                        dblConc = styleC.Value
                                        styleC.Value = dblConc
                                        styleC.Style = styAverage
                                    ElseIf statMean.Items.Count = 0 Then
                                        ' When the defaults table has no row for the constituent,
                                        ' the cell stays missing and red, and dblConc stays -1 or
                                        ' 0 for the load step below.
                                        Dim drDefault As DataRow = dsLSPC.Tables("WRDB_Defaults").Rows.Find(sConstituentBase.Replace("_", "-"))
                                        If drDefault Is Nothing Then
                                            styleC.Style = styMissing
                                        Else
                                            ' Picks the defaults row's column indexed by the month
                                            ' number (1–12) of the row's date.
                                            dblConc = TestNull(drDefault.Item(dtDate.Month), 0)
                                            styleC.Value = dblConc
                                            styleC.Style = styDefaultConc
                                        End If
                                    Else
                                        dblConc = statConc.Avg
                                        styleC.Value = dblConc
                                        styleC.Style = styMonthly
                                    End If
                                End If
                                'check for a concentration outlier
                                Dim dblConcOutlier As Double = statConc.StdDev * Val(txtOutlier.Text)
                                ' Uses the same band rule as flow, Avg ± StdDev × factor, with
                                ' statConc as this month's concentration statistic. The test runs
                                ' on the value after any filling, so a filled value can itself be
                                ' flagged.
                                If chkOutlier.Checked And statConc.StdDev > 0 And (dblConc < statConc.Avg - dblConcOutlier Or dblConc > statConc.Avg + dblConcOutlier) Then
                                    styleC.Style = styOutlier
                                    bOutliers = True
                                End If
                                styleC = Nothing

                                'check for missing load
                                Dim styleL As DataGridViewCell = .Item(clmConstituent + 1, row)
                                ' A load of -1 or 0 is filled. A zero flow forces the load to 0.
                                ' Otherwise GetMissing is tried, and failing that the load is
                                ' computed from the concentration, which may itself have just been
                                ' filled above.
                                If dblLoad = -1 Or dblLoad = 0 Then
                                    If dblFlow = 0 Then
                                        styleL.Value = 0
                                        styleL.Style = styNoLoad
                                    ElseIf GetMissing(clmConstituent + 1, row) Then
                                        styleL.Style = styAverage
                                        dblLoad = styleL.Value
                                    Else
                                        ' Example: conc 2.5 × flow 10 × multiplier 2 = 50, the
                                        ' inverse of the concentration calculation above.
                                        dblLoad = dblConc * dblFlow * dblInPerKg
                                        styleL.Value = dblLoad
                                        styleL.Style = styComputed
                                    End If
                                End If
                                'check for a load outlier
                                statConc = dictStationStats(sStationId)(sConstituentBase)(1, dtDate.Month)
                                ' statConc now holds the load statistic, index 1 for the same
                                ' constituent and month, so the load outlier band is Avg ± StdDev
                                ' × factor of past loads.
                                Dim dblLoadOutlier As Double = statConc.StdDev * Val(txtOutlier.Text)
                                If chkOutlier.Checked And statConc.StdDev > 0 And (dblLoad < statConc.Avg - dblLoadOutlier Or dblLoad > statConc.Avg + dblLoadOutlier) Then
                                    styleL.Style = styOutlier
                                    bOutliers = True
                                End If
                                styleL = Nothing
                            End If
                        Next
                    Else 'show missing values with red background but don't modify actual data
                        ' In view-only mode, empty cells are only painted red and no value is
                        ' changed. This loop steps by 1, so it covers both concentration and load
                        ' columns, hidden ones included.
                        If .Item(iFirstConst, row).Value Is Nothing Then
                            .Item(iFirstConst, row).Style = styMissing
                        End If
                        For clmConstituent As Integer = iFirstConst + 1 To .ColumnCount - 1
                            If .Item(clmConstituent, row).Value Is Nothing Then .Item(clmConstituent, row).Style = styMissing
                        Next
                    End If

                    'identify missing data from flows and concentrations
                    For clmConstituent As Integer = iFirstConst To .ColumnCount - 1
                        ' Maps each cell's style to a tooltip and legend by reference. Styles not
                        ' listed here, such as styCalculated, styZeroLoad, styNoFlow or a style
                        ' from an earlier run, get an empty tooltip and no warning line.
                        Dim style As DataGridViewCell = .Item(clmConstituent, row)
                        If style.Style Is styFound Then
                            style.ToolTipText = ""
                            lblLegendFound.Visible = True
                        ElseIf style.Style Is styAverage Then
                            style.ToolTipText = "Missing value was estimated from average of values before and after"
                            lblLegendAverage.Visible = True
                        ElseIf style.Style Is styMissing Then
                            style.ToolTipText = "Missing value; no data found"
                            lblLegendMissing.Visible = True
                        ElseIf style.Style Is styDefaultConc Then
                            style.ToolTipText = "Missing concentration was taken from default concentration"
                            lblLegendDefaults.Visible = True
                        ElseIf style.Style Is styMonthly Then
                            style.ToolTipText = "Missing value was estimated from monthly average"
                            lblLegendMonthly.Visible = True
                        ElseIf style.Style Is styNoLoad Then
                            style.ToolTipText = "Load set to zero because flow is zero"
                            lblLegendZeroFlow.Visible = True
                        ElseIf style.Style Is styComputed Then
                            style.ToolTipText = "Missing value was calculated from available concentration or load and flow"
                            lblLegendComputed.Visible = True
                        ElseIf style.Style Is styOutlier Then
                            style.ToolTipText = "This value was determined to be an outlier; please check"
                            lblLegendOutlier.Visible = True
                        Else
                            style.ToolTipText = ""
                        End If
                        ' Writes warnings only when the file was opened, that is with missing
                        ' values being added. Every cell with a non-empty tooltip adds one line.
                        If Not swWarnings Is Nothing And style.ToolTipText <> "" Then
                            ' Writes the short date, then the tooltip, then the column name and
                            ' the station, e.g. "<date>: Missing value; no data found for X-Conc
                            ' at station S."
                            swWarnings.WriteLine(String.Format("{0:d}: {3} for {1} at station {2}.", dtDate, style.OwningColumn.Name, sStationId, style.ToolTipText))
                        End If
                        style = Nothing
                    Next

                    'apply speciation overrides
                    Dim sOrganData As String = cboPOrgan.Text & "-Conc"
                    ' The combo boxes hold the base column names. A name with no matching "-Conc"
                    ' or "-Load" column ends in an exception, which the Catch block reports.
                    Dim sOrthoData As String = cboPOrtho.Text & "-Conc"
                    Dim sTotalData As String = cboPTotal.Text & "-Conc"
                    Dim sOrganLoad As String = cboPOrgan.Text & "-Load"
                    Dim sOrthoLoad As String = cboPOrtho.Text & "-Load"
                    Dim sTotalLoad As String = cboPTotal.Text & "-Load"
                    ' slstOverride and slstNewLoad are parallel lists. Index i pairs the
                    ' concentration column to overwrite with its new concentration value.
                    Dim slstOverride As New List(Of String)
                    Dim sLabel As String = ""
                    Dim slstNewLoad As New List(Of Double)
                    ' Phosphorus overrides run only when missing values are being added and all
                    ' three concentration columns are visible.
                    If chkAddMissing.Checked And .Columns(sOrganData).Visible And .Columns(sOrthoData).Visible And .Columns(sTotalData).Visible Then
                        ' IsFound is true when either the concentration or the load cell is not
                        ' italic, meaning at least one of the two was not estimated.
                        If IsFound(row, sOrganData, sOrganLoad) And IsFound(row, sOrthoData, sOrthoLoad) Then
                            slstOverride.Add(sTotalData)
                            ' Both parts were entered, so the total is replaced by their sum, e.g.
                            ' organic 0.2 + ortho 0.3 gives a total of 0.5.
                            slstNewLoad.Add(.Item(sOrganData, row).Value + .Item(sOrthoData, row).Value)
                            sLabel = "Speciation override; total = sum of parts (totalled)"
                        ElseIf IsFound(row, sTotalData, sTotalLoad) Then
                            If IsFound(row, sOrganData, sOrganLoad) Then
                                slstOverride.Add(sOrthoData)
                                ' The total and one part were entered, so the other part is the
                                ' difference, e.g. total 0.5 − organic 0.2 gives ortho 0.3.
                                slstNewLoad.Add(.Item(sTotalData, row).Value - .Item(sOrganData, row).Value)
                                sLabel = "Speciation override; total = sum of parts (back-calculated)"
                            ElseIf IsFound(row, sOrthoData, sOrthoLoad) Then
                                slstOverride.Add(sOrganData)
                                slstNewLoad.Add(.Item(sTotalData, row).Value - .Item(sOrthoData, row).Value)
                                sLabel = "Speciation override; total = sum of parts (back-calculated)"
                            Else
                                ' Only the total was entered, so both parts are split from it by
                                ' the percentage boxes, e.g. 0.5 × 40 / 100 = 0.2.
                                slstOverride.Add(sOrthoData)
                                slstNewLoad.Add(.Item(sTotalData, row).Value * Val(txtPOrtho.Text) / 100)
                                slstOverride.Add(sOrganData)
                                slstNewLoad.Add(.Item(sTotalData, row).Value * Val(txtPOrgan.Text) / 100)
                                sLabel = "Speciation override; total = sum of parts (percentages)"
                            End If
                        ElseIf IsNonDefault(row, sOrganData) And IsNonDefault(row, sOrthoData) Then
                            slstOverride.Add(sTotalData)
                            slstNewLoad.Add(.Item(sOrganData, row).Value + .Item(sOrthoData, row).Value)
                            sLabel = "Speciation override for non-default; total = sum of parts (totalled)"
                        ElseIf IsNonDefault(row, sTotalData) Then
                            If IsNonDefault(row, sOrganData) Then
                                slstOverride.Add(sOrthoData)
                                slstNewLoad.Add(.Item(sTotalData, row).Value - .Item(sOrganData, row).Value)
                                sLabel = "Speciation override for non-default; total = sum of parts (back-calculated)"
                            ElseIf IsNonDefault(row, sOrthoData) Then
                                slstOverride.Add(sOrganData)
                                slstNewLoad.Add(.Item(sTotalData, row).Value - .Item(sOrthoData, row).Value)
                                sLabel = "Speciation override for non-default; total = sum of parts (back-calculated)"
                            Else
                                slstOverride.Add(sOrthoData)
                                slstNewLoad.Add(.Item(sTotalData, row).Value * Val(txtPOrtho.Text) / 100)
                                slstOverride.Add(sOrganData)
                                slstNewLoad.Add(.Item(sTotalData, row).Value * Val(txtPOrgan.Text) / 100)
                                sLabel = "Speciation override for non-default; total = sum of parts (percentages)"
                            End If
                        Else
                            ' Fallback when nothing is entered or non-default: the total is
                            ' rebuilt from whatever estimated parts the cells now hold.
                            slstOverride.Add(sTotalData)
                            slstNewLoad.Add(.Item(sOrganData, row).Value + .Item(sOrthoData, row).Value)
                            sLabel = "Speciation override for non-default; total = sum of parts (using estimates)"
                        End If
                        Dim styleC As DataGridViewCell
                        Dim styleL As DataGridViewCell
                        ' Writes each override. The concentration is set, then the paired load is
                        ' recomputed as conc × flow × multiplier, using the flow as filled earlier
                        ' in this row. These cells get their labels here because the tooltip loop
                        ' has already run.
                        For i As Integer = 0 To slstOverride.Count - 1
                            styleC = .Item(slstOverride(i), row)
                            styleC.Value = slstNewLoad(i)
                            styleC.Style = styCalculated
                            styleC.ToolTipText = sLabel
                            If Not swWarnings Is Nothing Then
                                swWarnings.WriteLine(String.Format("{0:d}: {3} for {1} at station {2}.", dtDate, slstOverride(i), sStationId, styleC.ToolTipText))
                            End If
                            styleC = Nothing
                            ' The load column is found by swapping the "-Conc" suffix for "-Load",
                            ' so the naming pattern must hold for every overridden column.
                            styleL = .Item(slstOverride(i).Replace("-Conc", "-Load"), row)
                            styleL.Value = slstNewLoad(i) * dblFlow * dblInPerKg
                            styleL.Style = styCalculated
                            styleL.ToolTipText = sLabel & "; load from flow and conc"
                            If Not swWarnings Is Nothing Then
                                swWarnings.WriteLine(String.Format("{0:d}: {3} for {1} at station {2}.", dtDate, slstOverride(i).Replace("-Conc", "-Load"), sStationId, styleL.ToolTipText))
                            End If
                            styleL = Nothing
                            lblLegendSpeciation.Visible = True
                        Next
                    End If

                    'apply nitrogen speciation overrides
                    Dim sNH3Data As String = cboNH3.Text & "-Conc"
                    ' Nitrogen follows the phosphorus logic with three parts (NH3, organic, NOx)
                    ' and a total, and all four concentration columns must be visible.
                    Dim sNOrganData As String = cboNOrgan.Text & "-Conc"
                    Dim sNOXData As String = cboNOX.Text & "-Conc"
                    Dim sNTotalData As String = cboNTotal.Text & "-Conc"
                    Dim sNH3Load As String = cboNH3.Text & "-Load"
                    Dim sNOrganLoad As String = cboNOrgan.Text & "-Load"
                    Dim sNOXLoad As String = cboNOX.Text & "-Load"
                    Dim sNTotalLoad As String = cboNTotal.Text & "-Load"
                    slstOverride = New List(Of String)
                    sLabel = ""
                    slstNewLoad = New List(Of Double)
                    If chkAddMissing.Checked And .Columns(sNH3Data).Visible And .Columns(sNOrganData).Visible And .Columns(sNOXData).Visible And .Columns(sNTotalData).Visible Then
                        ' All three parts were entered, so the total becomes their sum, e.g. 0.1 +
                        ' 0.6 + 0.3 = 1.0.
                        If IsFound(row, sNH3Data, sNH3Load) And IsFound(row, sNOrganData, sNOrganLoad) And IsFound(row, sNOXData, sNOXLoad) Then
                            slstOverride.Add(sNTotalData)
                            slstNewLoad.Add(.Item(sNH3Data, row).Value + .Item(sNOrganData, row).Value + .Item(sNOXData, row).Value)
                            sLabel = "Speciation override; total = sum of parts (totalled)"
                        ElseIf IsFound(row, sNTotalData, sNTotalLoad) Then
                            ' The total and two parts were entered, so the third part is the total
                            ' minus the two, e.g. 1.0 − 0.1 − 0.6 = 0.3 for NOx.
                            If IsFound(row, sNH3Data, sNH3Load) And IsFound(row, sNOrganData, sNOrganLoad) Then
                                slstOverride.Add(sNOXData)
                                slstNewLoad.Add(.Item(sNTotalData, row).Value - .Item(sNH3Data, row).Value - .Item(sNOrganData, row).Value)
                                sLabel = "Speciation override; total = sum of parts (back-calculated)"
                            ElseIf IsFound(row, sNH3Data, sNH3Load) And IsFound(row, sNOXData, sNOXLoad) Then
                                slstOverride.Add(sNOrganData)
                                slstNewLoad.Add(.Item(sNTotalData, row).Value - .Item(sNH3Data, row).Value - .Item(sNOXData, row).Value)
                                sLabel = "Speciation override; total = sum of parts (back-calculated)"
                            ElseIf IsFound(row, sNOrganData, sNOrganLoad) And IsFound(row, sNOXData, sNOXLoad) Then
                                slstOverride.Add(sNH3Data)
                                slstNewLoad.Add(.Item(sNTotalData, row).Value - .Item(sNOrganData, row).Value - .Item(sNOXData, row).Value)
                                sLabel = "Speciation override; total = sum of parts (back-calculated)"
                            Else
                                slstOverride.Add(sNH3Data)
                                ' Only the total was entered, so it is split three ways by the
                                ' NH3, organic and NOx percentage boxes.
                                slstNewLoad.Add(.Item(sNTotalData, row).Value * Val(txtNH3.Text) / 100)
                                slstOverride.Add(sNOrganData)
                                slstNewLoad.Add(.Item(sNTotalData, row).Value * Val(txtNOrgan.Text) / 100)
                                slstOverride.Add(sNOXData)
                                slstNewLoad.Add(.Item(sNTotalData, row).Value * Val(txtNOX.Text) / 100)
                                sLabel = "Speciation override; total = sum of parts (percentages)"
                            End If

                        ElseIf IsNonDefault(row, sNH3Data) And IsNonDefault(row, sNOrganData) And IsNonDefault(row, sNOXData, sNOXLoad) Then
                            slstOverride.Add(sNTotalData)
                            slstNewLoad.Add(.Item(sNH3Data, row).Value + .Item(sNOrganData, row).Value + .Item(sNOXData, row).Value)
                            sLabel = "Speciation override for non-default; total = sum of parts (totalled)"
                        ElseIf IsNonDefault(row, sNTotalData) Then
                            If IsNonDefault(row, sNH3Data) And IsNonDefault(row, sNOrganData) Then
                                slstOverride.Add(sNOXData)
                                slstNewLoad.Add(.Item(sNTotalData, row).Value - .Item(sNH3Data, row).Value - .Item(sNOrganData, row).Value)
                                sLabel = "Speciation override for non-default; total = sum of parts (back-calculated)"
                            ElseIf IsNonDefault(row, sNH3Data) And IsNonDefault(row, sNOXData) Then
                                slstOverride.Add(sNOrganData)
                                slstNewLoad.Add(.Item(sNTotalData, row).Value - .Item(sNH3Data, row).Value - .Item(sNOXData, row).Value)
                                sLabel = "Speciation override for non-default; total = sum of parts (back-calculated)"
                            ElseIf IsNonDefault(row, sNOrganData) And IsNonDefault(row, sNOXData) Then
                                slstOverride.Add(sNH3Data)
                                slstNewLoad.Add(.Item(sNTotalData, row).Value - .Item(sNOrganData, row).Value - .Item(sNOXData, row).Value)
                                sLabel = "Speciation override for non-default; total = sum of parts (back-calculated)"
                            Else
                                slstOverride.Add(sNH3Data)
                                slstNewLoad.Add(.Item(sNTotalData, row).Value * Val(txtNH3.Text) / 100)
                                slstOverride.Add(sNOrganData)
                                slstNewLoad.Add(.Item(sNTotalData, row).Value * Val(txtNOrgan.Text) / 100)
                                slstOverride.Add(sNOXData)
                                slstNewLoad.Add(.Item(sNTotalData, row).Value * Val(txtNOX.Text) / 100)
                                sLabel = "Speciation override for non-default; total = sum of parts (percentages)"
                            End If
                        Else
                            ' Fallback: the total is rebuilt from the three parts as they now
                            ' stand, estimated or default values included.
                            slstOverride.Add(sNTotalData)
                            slstNewLoad.Add(.Item(sNH3Data, row).Value + .Item(sNOrganData, row).Value + .Item(sNOXData, row).Value)
                            sLabel = "Speciation override for partial non-default; total = sum of parts (totalled)"
                        End If
                        Dim styleC As DataGridViewCell
                        Dim styleL As DataGridViewCell
                        For i As Integer = 0 To slstOverride.Count - 1
                            'get the concentration and set tooltip text
                            styleC = .Item(slstOverride(i), row)
                            styleC.Value = slstNewLoad(i)
                            styleC.Style = styCalculated
                            styleC.ToolTipText = sLabel
                            If Not swWarnings Is Nothing Then
                                swWarnings.WriteLine(String.Format("{0:d}: {3} for {1} at station {2}.", dtDate, slstOverride(i), sStationId, styleC.ToolTipText))
                            End If
                            styleC = Nothing
                            'get the associated load and set the tooltip text
                            styleL = .Item(slstOverride(i).Replace("-Conc", "-Load"), row)
                            styleL.Value = slstNewLoad(i) * dblFlow * dblInPerKg
                            styleL.Style = styCalculated
                            styleL.ToolTipText = sLabel & "; load from flow and conc"
                            If Not swWarnings Is Nothing Then
                                swWarnings.WriteLine(String.Format("{0:d}: {3} for {1} at station {2}.", dtDate, slstOverride(i).Replace("-Conc", "-Load"), sStationId, styleL.ToolTipText))
                            End If
                            styleL = Nothing
                            lblLegendSpeciation.Visible = True
                        Next
                    End If

                    ' Returning False stops the whole method. The Finally block still closes the
                    ' warnings file and ends the progress display, and the remaining rows stay
                    ' unstyled.
                    If Not MainForm.WriteProgress(row, .RowCount - 1, "Applying table style...", ProgressBarStyle.Blocks, True) Then Exit Sub

                Next
                ' Moves the current cell back to the top-left after the pass. This needs at least
                ' one row and column.
                .CurrentCell = .Item(0, 0)
                .ShowCellToolTips = True
            End With
            If bOutliers Then
                ' Shown only when at least one flow, concentration or load value fell outside its
                ' band.
                lblOutliersFound.Visible = True
            End If
        Catch ex As Exception
            ' Reports any failure through ErrorMsg, such as a missing column name or station
            ' statistics key. The rows styled before the failure keep their styles.
            ErrorMsg("", ex)
        Finally
            ' Runs on every exit path, so the warnings file is always released even after an error
            ' or a cancelled progress.
            If Not swWarnings Is Nothing Then
                swWarnings.Close()
                swWarnings.Dispose()
            End If
            ' The warnings link is shown after every run, including view-only runs that write no
            ' new file.
            lnkWarnings.Visible = True
            MainForm.ProgressComplete()
        End Try
    End Sub

    'Determines if a value was entered in the database versus estimated or calculated
    Private Function IsEstimated(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As Boolean
        ' A cell counts as estimated only if its style has a font and that font is italic. That
        ' holds for the average, computed, monthly, default and calculated styles. Found, missing,
        ' outlier and font-less cells count as entered.
        Dim dgv As DataGridView = dgCrosstabProc
        Return dgv.Item(columnIndex, rowIndex).Style.Font IsNot Nothing AndAlso dgv.Item(columnIndex, rowIndex).Style.Font.Italic
    End Function

    'Determines if a value was entered in the database versus estimated or calculated
    Private Function IsEstimated(ByVal columnName As String, ByVal rowIndex As Integer) As Boolean
        ' Same test by column name, used by IsFound with the "-Conc" and "-Load" names built from
        ' the combo boxes.
        Dim dgv As DataGridView = dgCrosstabProc
        Return dgv.Item(columnName, rowIndex).Style.Font IsNot Nothing AndAlso dgv.Item(columnName, rowIndex).Style.Font.Italic
    End Function

    'Determines if any of the values was entered in the database versus estimated or calculated
    Private Function IsFound(ByVal rowIndex As Integer, ByVal ParamArray columnNames() As String) As Boolean
        ' Returns True at the first listed cell that is not italic, so passing a concentration and
        ' a load column means "either was entered". With no names it returns False.
        Dim dgv As DataGridView = dgCrosstabProc
        For Each sColumnName As String In columnNames
            If Not (IsEstimated(sColumnName, rowIndex)) Then
                Return True
            End If
        Next
        Return False
    End Function

    'Determines if any of the styled values was not taken from default concentrations
    Private Function IsNonDefault(ByVal rowIndex As Integer, ByVal ParamArray columnNames() As String) As Boolean
        ' Underline appears only in styDefaultConc. A cell counts as non-default when it has a
        ' font without underline, while a cell with no font never does. Returns True at the first
        ' match and False for an empty list.
        Dim dgv As DataGridView = dgCrosstabProc
        For Each sColumnName As String In columnNames
            If dgv.Item(sColumnName, rowIndex).Style.Font IsNot Nothing AndAlso Not dgv.Item(sColumnName, rowIndex).Style.Font.Underline Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
