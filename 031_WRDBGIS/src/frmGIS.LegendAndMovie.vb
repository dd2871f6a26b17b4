' Draws the animation's overlays and related output on the GIS form: arrow features for vector
' data, a color legend bitmap, the options dialog round trip, and AVI movies recorded from screen
' captures. All of them read and write the shared AnimationInfo state, and the options handler
' changes that state before rebuilding the displays, trackbar and legend, in that order.
' RefreshVectors rebuilds a line layer from the data layer's features and the current vector
' table. DrawLegend renders the data or grid layer's categories into a bitmap. The movie handler
' steps the animation trackbar and grabs one frame per step through MapSnapshot until it reaches
' the end date or the trackbar maximum, or is cancelled.
Imports System.ComponentModel
Imports System.IO
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Data.Forms
Imports DotSpatial.Serialization
Imports DotSpatial.Symbology
Imports DotSpatial.Topology
Imports WRDB.Common
Imports WRDB.Graph
Imports System.Linq
Imports System.Drawing
Imports System.IO.Path
Imports DotSpatial.Projections
Imports MapWinUtility
Imports Microsoft.VisualBasic.FileIO
Imports WRDB.Project
Imports DotSpatial.Projections.Forms

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refresh vector layer.
    ''' </summary>
    Private Sub RefreshVectors()


        ' Runs only when vectors are enabled, a vector table is loaded and a key attribute is
        ' chosen; otherwise any existing arrows are left as they were.
        If AnimationInfo.DataShowVectors AndAlso AnimationInfo.CurrentVectors IsNot Nothing _
                AndAlso AnimationInfo.DataAttribute <> "" Then
            With AnimationInfo
                Dim AttrIndex As Integer
                Dim VectorFileName As String
                Dim VectorLayer As IMapLayer
                Dim Pt As DotSpatial.Topology.Coordinate
                Dim Key As String
                ' Value is only a holder; TryGetValue overwrites it with the (magnitude,
                ' direction) pair for each matched key.
                Dim Value As New Tuple(Of Single, Single)(0, 0)
                Dim M As Double, A As Double
                Dim L As Double, X As Double, Y As Double, X1 As Double, Y1 As Double, X2 As Double, Y2 As Double
                Dim SEG As Double
                Dim NewFeature As IFeature

                ' The vector layer is found or created once and then kept in AnimationInfo, so
                ' later refreshes only replace its features.
                If .DataVectorLayer Is Nothing Then
                    ' Every ".shp" in the path, in any letter case, is replaced, e.g. Stations.SHP becomes
                    ' Stations_Vectors.shp. An existing line layer with that file name is reused
                    ' so refreshes don't stack duplicate layers.
                    VectorFileName = Replace(CType(.DataLayer, FeatureLayer).DataSet.Filename, ".shp", "_Vectors.shp", , , CompareMethod.Text)
                    For Each VectorLayer In GISMap.GetAllLayers
                        If TypeOf VectorLayer Is MapLineLayer _
                                AndAlso CType(VectorLayer, FeatureLayer).DataSet.Filename = VectorFileName Then _
                                                                                   .DataVectorLayer = CType(VectorLayer, MapLineLayer) : Exit For
                    Next
                    ' No matching layer is on the map, so a new one is built with the map's
                    ' projection, added to the map and given a line symbolizer in the arrow color.
                    If .DataVectorLayer Is Nothing Then
                        .DataVectorLayer = New MapLineLayer
                        CType(.DataVectorLayer, IMapLayer).LegendText = .DataLayerName & " Vectors"
                        CType(.DataVectorLayer, Layer).Projection = GISMap.Projection
                        ' Magnitude and Direction are filled per arrow below; SegID is only
                        ' declared on the table here.
                        With CType(.DataVectorLayer, FeatureLayer).DataSet.DataTable.Columns
                            .Add("SegID", GetType(Integer))
                            .Add("Magnitude", GetType(Double))
                            .Add("Direction", GetType(Double))
                        End With
                        ' Giving the new layer the derived file name is what lets the search above
                        ' find this same layer on the next refresh.
                        CType(.DataVectorLayer, FeatureLayer).DataSet.Filename = VectorFileName
                        GISMap.Layers.Add(.DataVectorLayer)

                        Dim VectorSymbology As New LineSymbolizer(.DataArrowColor, 1)
                        .DataVectorLayer.Symbolizer = VectorSymbology
                    End If
                End If

                ''Empty the feature layer
                If .DataVectorLayer IsNot Nothing Then CType(.DataVectorLayer, FeatureLayer).DataSet.Features.Clear()

                ''Loop through the nodes
                AttrIndex = GetFieldIndex(CType(.DataLayer, FeatureLayer).DataSet.DataTable, .DataAttribute)
                For I As Integer = 0 To CType(.DataLayer, FeatureLayer).DataSet.Features.Count - 1
                    ''Get the node
                    Pt = CType(.DataLayer, FeatureLayer).DataSet.Features(I).Centroid.Coordinates(0)
                    ' A null attribute is read as an empty key instead of raising an error.
                    Key = TestNull(CType(.DataLayer, FeatureLayer).DataSet.DataTable.Rows(I)(AttrIndex), "")
                    If .CurrentVectors.TryGetValue(Key, Value) Then
                        M = Value.Item1
                        A = Value.Item2
                        ' Zero or negative magnitudes get no arrow, and a zero MaxVector is
                        ' skipped so it is never used as a divisor.
                        If M > 0 And .MaxVector <> 0 Then
                            ''Base length of vector
                            L = .DataArrowLength * M / .MaxVector
                            ''Shaft
                            SEG = A
                            ' Arrow length scales with magnitude relative to the largest one:
                            ' DataArrowLength 100, M 5 and MaxVector 10 give L = 50, so the shaft
                            ' runs 25 units back and 25 units forward from the centroid. A goes
                            ' straight into Cos and Sin, so it is in radians, counterclockwise
                            ' from the +X axis.
                            X1 = Pt.X - L / 2 * Math.Cos(SEG) : Y1 = Pt.Y - L / 2 * Math.Sin(SEG)
                            X2 = Pt.X + L / 2 * Math.Cos(SEG) : Y2 = Pt.Y + L / 2 * Math.Sin(SEG)
                            ''Left head
                            L = 0.3 * L
                            ' Each head line is 30% of the shaft (15 in the example above) and
                            ' leaves the tip at a fixed angle in radians added to A. The right
                            ' head below subtracts the same angle, so the two head lines mirror
                            ' each other about the shaft.
                            SEG = A + 2.792526803190927
                            X = X2 + L * Math.Cos(SEG) : Y = Y2 + L * Math.Sin(SEG)

                            ''Fill points
                            Dim NewPts(4) As DotSpatial.Topology.Coordinate
                            ' The points run tail, tip, left head end, right head end, then back
                            ' to the tip, so one polyline draws both the shaft and a closed head
                            ' outline.
                            NewPts(0) = New DotSpatial.Topology.Coordinate(X1, Y1)
                            NewPts(1) = New DotSpatial.Topology.Coordinate(X2, Y2)
                            NewPts(2) = New DotSpatial.Topology.Coordinate(X, Y)
                            ''Right head
                            SEG = A - 2.792526803190927
                            X = X2 + L * Math.Cos(SEG) : Y = Y2 + L * Math.Sin(SEG)

                            ''Fill points
                            NewPts(3) = New DotSpatial.Topology.Coordinate(X, Y)
                            ' Reusing the tip coordinate closes the head triangle.
                            NewPts(4) = NewPts(1)

                            ''Add the feature
                            NewFeature = CType(.DataVectorLayer, FeatureLayer).DataSet.AddFeature(New Feature(FeatureType.Line, NewPts))
                            ' Only Magnitude and Direction are written to the new row; a Nothing
                            ' return from AddFeature is skipped.
                            If NewFeature IsNot Nothing Then NewFeature.DataRow("Magnitude") = M : NewFeature.DataRow("Direction") = A
                        End If

                    End If

                    ' Checked after each feature, so a cancel keeps the arrows built so far.
                    If IsCancelled Then Exit For
                Next
                ' After the bulk edits, the vertices, extent and cached vertices are rebuilt so
                ' the map draws the new geometry with current bounds.
                With CType(.DataVectorLayer, FeatureLayer).DataSet
                    .InitializeVertices()
                    .UpdateExtent()
                    .InvalidateVertices()
                End With
                ' Saving is skipped while animating so that each frame does not rewrite the
                ' shapefile; a static refresh writes the layer to its _Vectors path.
                If Not .IsAnimating Then CType(.DataVectorLayer, FeatureLayer).DataSet.Save()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Draws the legend image on the form.
    ''' </summary>
    Friend Sub DrawLegend()
        ' FNT is created before the Try and disposed in Finally, so every exit path releases it,
        ' including the early Exit Sub and Return.
        Dim TXTSZ As Integer, LGND As Image, ITMSZ As Integer, ITMCNT As Integer, FNT As New Font("Segoe UI", AnimationInfo.LegendFontSize)
        Dim BTMP As Bitmap, BGRPH As Graphics, I As Integer, STR As String
        Dim SLD As SolidBrush, CLR As Color, LYR As MapPolygonLayer

        Try
            ''Make sure there is something to draw!
            If (AnimationInfo.DataLayer Is Nothing OrElse CType(AnimationInfo.DataLayer, PolygonLayer).Symbology.NumCategories = 0) _
                    And WRDBGridLayer Is Nothing Then Exit Sub

            ''Save a reference to the legend picturebox
            With picLegend

                ' The data layer is used in preference to the grid layer when both exist.
                LYR = Nothing
                If AnimationInfo.DataLayer IsNot Nothing Then
                    LYR = AnimationInfo.DataLayer
                ElseIf WRDBGridLayer IsNot Nothing Then
                    LYR = WRDBGridLayer
                End If

                If CType(LYR, PolygonLayer).Symbology Is Nothing Then Exit Sub

                ''The smallest width is based on the longest string
                TXTSZ = 0
                For I = 0 To CType(LYR, PolygonLayer).Symbology.Categories.Count - 1
                    STR = CType(LYR, PolygonLayer).Symbology.Categories(I).LegendText
                    ' A range label of the form "low - high" is shown as one central value. With
                    ' DataLog scaling, "1 - 100" becomes the geometric mean 10.00; otherwise it
                    ' becomes the arithmetic mean 50.50. Labels without " - " are used as they
                    ' are.
                    If STR.Contains(" - ") Then
                        If AnimationInfo.ScalingOption = enumScalingOption.DataLog Then
                            STR = Math.Sqrt(Double.Parse(StringSplit(STR, " - ", False, True)(0)) *
                                            Double.Parse(StringSplit(STR, " - ", False, True)(1))).ToString("N2")
                        Else
                            STR = ((Double.Parse(StringSplit(STR, " - ", False, True)(0)) +
                                    Double.Parse(StringSplit(STR, " - ", False, True)(1))) / 2).ToString("N2")
                        End If
                    End If
                    ' Measuring with a short-lived Graphics from the picturebox makes the widths
                    ' match the surface the legend is drawn on.
                    Using MGRPH As Graphics = picLegend.CreateGraphics
                        TXTSZ = Math.Max(TXTSZ, MGRPH.MeasureString(STR, FNT).Width)
                    End Using
                Next
                ' The picturebox width follows the widest label plus 10%. Its height is kept, and
                ' the bands below are fitted into it.
                .Width = CInt(TXTSZ * 1.1) ''10% for margin

                ''Validate width and height
                If .Width <= 0 Or .Height <= 0 Then Return

                ''Create a bitmap for the picture buffer
                BTMP = New Bitmap(.Width, .Height)
                ' Drawing goes to an off-screen bitmap first, which is then copied to the control
                ' in one step.
                BGRPH = Graphics.FromImage(BTMP)
                BGRPH.Clear(Color.White)

                ''Font height 120%
                ITMSZ = CInt(BGRPH.MeasureString("X", FNT).Height * 1.2)

                ''How many fit, leaving room for final text?
                ITMCNT = CInt(Int(CType(LYR, PolygonLayer).Symbology.NumCategories / (CDbl(picLegend.Height) / CDbl(ITMSZ))) + 1)

                ''Draw the items
                For I = 0 To CType(LYR, PolygonLayer).Symbology.NumCategories - 1 Step ITMCNT
                    STR = CType(LYR, PolygonLayer).Symbology.Categories(I).LegendText
                    If STR.Contains(" - ") Then
                        If AnimationInfo.ScalingOption = enumScalingOption.DataLog Then
                            STR = Math.Sqrt(Double.Parse(StringSplit(STR, " - ", False, True)(0)) *
                                            Double.Parse(StringSplit(STR, " - ", False, True)(1))).ToString("N2")
                        Else
                            STR = ((Double.Parse(StringSplit(STR, " - ", False, True)(0)) +
                                    Double.Parse(StringSplit(STR, " - ", False, True)(1))) / 2).ToString("N2")
                        End If
                    End If
                    CLR = CType(LYR, PolygonLayer).Symbology.Categories(I).GetColor
                    SLD = New SolidBrush(CLR)
                    BGRPH.FillRectangle(SLD, New Rectangle(0, ITMSZ * (I / ITMCNT), .Width, ITMSZ))
                    SLD.Dispose()
                    Dim DFMT As New StringFormat
                    DFMT.Alignment = StringAlignment.Center : DFMT.LineAlignment = StringAlignment.Center
                    ' The label is drawn twice: first in black one pixel down and right, then in
                    ' white on top. This gives a shadowed label that stays readable on both light
                    ' and dark band colors.
                    Dim DPNT As New PointF(CSng(picLegend.Width / 2 + 1), CSng((I / ITMCNT + 0.5) * ITMSZ + 1))
                    BGRPH.DrawString(STR, FNT, Brushes.Black, DPNT, DFMT)
                    DPNT = New PointF(CSng(picLegend.Width / 2), CSng((I / ITMCNT + 0.5) * ITMSZ))
                    BGRPH.DrawString(STR, FNT, Brushes.White, DPNT, DFMT)
                    DFMT.Dispose()
                Next
                BGRPH.Dispose()
                ''Draw the image to the legend picturebox
                Using PGRPH As Graphics = .CreateGraphics
                    ' CreateGraphics paints the bitmap once onto the control surface; the bitmap
                    ' itself is kept in Tag.
                    PGRPH.DrawImage(BTMP, 0, 0)
                End Using
                ' Tag holds the last legend bitmap, and the previous one is disposed before it is
                ' replaced, so redraws don't pile up bitmaps.
                If TypeOf .Tag Is Bitmap Then CType(.Tag, Bitmap).Dispose()
                .Tag = BTMP
            End With

        Catch ex As Exception
            ' Any failure, such as a label whose parts don't parse as numbers, is reported here
            ' instead of being raised to the caller.
            ErrorMsg("", ex)
        Finally
            FNT.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the legend panel from either the menu item or the toolbar button, keeping both
    ''' checked states equal. It does nothing without a data or grid layer, since DrawLegend would
    ''' have nothing to show.
    ''' </summary>
    Private Sub mnuViewLegend_Click(sender As Object, e As EventArgs) Handles mnuViewLegend.Click, tbLegend.Click
        If AnimationInfo.DataLayer IsNot Nothing OrElse WRDBGridLayer IsNot Nothing Then
            mnuViewLegend.Checked = Not mnuViewLegend.Checked : tbLegend.Checked = mnuViewLegend.Checked
            picLegend.Visible = mnuViewLegend.Checked
            ' Re-laying out the table lets the map area grow into, or give up, the legend's space.
            tblMain.PerformLayout()
        End If

    End Sub

    ''' <summary>
    ''' Shows the options dialog filled from AnimationInfo and copies the values back on OK. It then
    ''' either opens the coloring scheme editor or rebuilds the displays, animation, trackbar and
    ''' legend with the new settings. Three menu and toolbar entries share this handler.
    ''' </summary>
    Private Sub mnuDataOptions_Click(sender As Object, e As EventArgs) _
            Handles mnuDataOptions.Click, tbDataOptions.Click, mnuLegendOptions.Click
        Dim OTMP As frmGISOptions = Nothing

        Try
            ''Setup the form
            OTMP = New frmGISOptions
            With OTMP
                ' The five color slots, indices 0 to 4, pass through the combo boxes by color name
                ' and come back through Color.FromName.
                .cboColor0.Text = AnimationInfo.Colors(0).Name
                .cboColor1.Text = AnimationInfo.Colors(1).Name
                .cboColor2.Text = AnimationInfo.Colors(2).Name
                .cboColor3.Text = AnimationInfo.Colors(3).Name
                .cboColor4.Text = AnimationInfo.Colors(4).Name
                .chkInvert.Checked = AnimationInfo.InvertColor
                .txtThresholdMin.Text = AnimationInfo.MinThresholdValue
                .txtThresholdMax.Text = AnimationInfo.MaxThresholdValue
                .txtValueCategories.Value = AnimationInfo.NumCategories
                ' The scaling option is stored as the combo's selected index, so the combo's item
                ' order must match the enum values.
                .cboScalingOption.SelectedIndex = AnimationInfo.ScalingOption
                .chkOverrideScheme.Checked = AnimationInfo.OverrideScheme
                .txtFontSize.Value = AnimationInfo.LegendFontSize
                ''Get input
                If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    ''Save settings
                    WRDBProject.GisPointColor = [Enum].Parse(GetType(WRDB.Project.clsProject.enumGISPointColor), .cboPointColor.Text)
                    WRDBProject.GisPointSize = [Enum].Parse(GetType(WRDB.Project.clsProject.enumGISPointSize), .cboPointSize.Text)
                    AnimationInfo.Colors(0) = Color.FromName(.cboColor0.Text)
                    AnimationInfo.Colors(1) = Color.FromName(.cboColor1.Text)
                    AnimationInfo.Colors(2) = Color.FromName(.cboColor2.Text)
                    AnimationInfo.Colors(3) = Color.FromName(.cboColor3.Text)
                    AnimationInfo.Colors(4) = Color.FromName(.cboColor4.Text)
                    AnimationInfo.InvertColor = .chkInvert.Checked
                    ' CDbl throws on non-numeric threshold text. The Catch below then reports the
                    ' error, and the settings after the failing line are not applied.
                    AnimationInfo.MinThresholdValue = CDbl(.txtThresholdMin.Text)
                    AnimationInfo.MaxThresholdValue = CDbl(.txtThresholdMax.Text)
                    AnimationInfo.NumCategories = CInt(.txtValueCategories.Value)
                    AnimationInfo.ScalingOption = CInt(.cboScalingOption.SelectedIndex)
                    AnimationInfo.OverrideScheme = .chkOverrideScheme.Checked
                    AnimationInfo.LegendFontSize = CInt(.txtFontSize.Value)

                    ''If overriding the scheme and none is defined yet, open the coloring scheme editor; otherwise apply the changes
                    If .chkOverrideScheme.Checked AndAlso GISForm.AnimationInfo.CustomScheme.Count = 0 Then
                        ' PerformClick runs the coloring-scheme handler in place of the refresh
                        ' below.
                        mnuLayerColoringScheme.PerformClick()
                    Else
                        ' The data layer is refreshed if present. Otherwise the grid's category
                        ' count is synced, its scheme is rebuilt, and the grid is redrawn.
                        If AnimationInfo.DataLayer IsNot Nothing Then
                            RefreshStationsDisplay()
                            RefreshPolygons()
                        ElseIf WRDBGridLayer IsNot Nothing Then
                            WRDBGrid.NumCats = AnimationInfo.NumCategories
                            CreateGridScheme()
                            RefreshGrid()
                        End If
                        ' Animation and trackbar are reset after the layers, and the legend is
                        ' drawn last so it reads the rebuilt categories.
                        ResetAnimation()
                        ResetTrackbar()
                        DrawLegend()
                    End If
                    Me.IsModified = True
                End If
            End With
            ' Setting OTMP to Nothing after disposing it stops the Finally block from disposing it
            ' again; on an exception, Finally does the disposal.
            OTMP.Dispose() : OTMP = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            If OTMP IsNot Nothing Then OTMP.Dispose()
            ''Reset progress indicator
            ProgressComplete()
        End Try

    End Sub

    ''' <summary>
    ''' Records the animation into an AVI file. It asks for a file name, a capture area and a date
    ''' range, then steps the trackbar, grabbing one screen capture per step, and opens the file
    ''' when finished.
    ''' </summary>
    Private Sub mnuFileMovie_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileMovie.Click, tbSaveMovie.Click
        ' Period-of-record aggregation is refused up front, before any dialog opens or any file is
        ' touched.
        If [Aggregate] = enumAggregate.PeriodOfRecord Then
            WarningMsg("You cannot create a movie unless the aggregation period is something other than Period of Record.")
            Exit Sub
        End If

        Dim M As AviFile.AviManager = Nothing, FileName As String = ""
        Dim Success As Boolean = False
        Try
            ' The suggested name joins the statistic's enum name in upper case with the variable
            ' text stripped of parentheses and slashes. A statistic named Mean with variable "Flow
            ' (cfs)" gives WRDBGIS_MEAN_Flow cfs.avi.
            Dim S As String = [Enum].GetName(GetType(enumStatistic), Statistic()).ToUpper & "_" & _
                cboVariable.Text.Replace("(", "").Replace(")", "").Replace("/", "")
            ''Get the filename
            Dim SFD As New SaveFileDialog()
            SFD.FileName = ChangeExtension(Me.GISFileName, ".avi")
            SFD.AddExtension = True
            SFD.CheckPathExists = True
            SFD.CreatePrompt = False
            SFD.DefaultExt = ".avi"
            SFD.Filter = "Movie File (*.avi)|*.avi"
            SFD.FilterIndex = 0
            SFD.OverwritePrompt = True
            SFD.Title = "Create Animation Movie"
            SFD.ValidateNames = True
            SFD.FileName = String.Format("WRDBGIS_{0}.avi", S)
            If SFD.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then FileName = SFD.FileName
            SFD.Dispose() : SFD = Nothing
            ' An empty name means the dialog was cancelled.
            If FileName = "" Then Exit Sub

            ''Delete any file there with the same name?
            Try
                ' Any old file is removed first so the AVI is written fresh; if the file is
                ' locked, recording stops here.
                If My.Computer.FileSystem.FileExists(FileName) Then My.Computer.FileSystem.DeleteFile(FileName)
            Catch ex As Exception
                ErrorMsg("Unable to delete old video file; it might be open by another application.", ex)
                Exit Sub
            End Try

            ''Determine whether to capture the entire desktop: True if any graph form is not sizable (i.e., has been arranged)
            Dim EntireScreen As Boolean = False
            ' A graph form without a sizable border counts as arranged, which triggers the
            ' capture-area question.
            For Each F As Form In GraphForms()
                If F.FormBorderStyle <> FormBorderStyle.Sizable Then EntireScreen = True : Exit For
            Next

            ''Does the user want to change?
            Dim EntireScreen_Session As Boolean = False
            ' Without arranged graph forms, only the GIS form is captured and no question is
            ' asked.
            If EntireScreen Then
                Select Case frmSelectOption.SelectOption(
                             Me, "Capture Entire Screen",
                             "One or more Graph forms are displayed and arranged. What do you want to do?",
                             "Do this for the remainder of the session",
                             "Capture only the GIS map and legend (if displayed).",
                             "Capture the entire screen, including GIS form and all Graph forms.")
                    ' Button1 captures the GIS form only and Button2 the whole working area;
                    ' Cancel aborts before any file is created.
                    Case frmSelectOption.enumResult.Button1 : EntireScreen_Session = False
                    Case frmSelectOption.enumResult.Button2 : EntireScreen_Session = True
                    Case frmSelectOption.enumResult.Cancel : Exit Sub
                End Select
            End If

            ''Get the initial date
            With AnimationInfo
                Dim strThisDate As String, strEndDate As String
                ' InputBox returns an empty string on Cancel, so cancelling either prompt, or
                ' entering text that isn't a date, ends without recording.
                strThisDate = InputBox("Enter desired starting date for animation:", "Save Movie", .MinDate.ToString("d"))
                If strThisDate = "" Or Not IsDate(strThisDate) Then Exit Sub
                strEndDate = InputBox("Enter desired ending date for animation:", "Save Movie", .MaxDate.ToString("d"))
                If strEndDate = "" Or Not IsDate(strEndDate) Then Exit Sub
                .ThisDate = CDate(strThisDate)
                ' With no dataset loaded, the trackbar is rebuilt from the start date. Otherwise
                ' the slider is moved to that date's index, falling back to 0 when the date isn't
                ' in the list.
                If .dsData Is Nothing Then
                    ResetTrackbar(CDate(strThisDate))
                Else
                    ''Set the slider to the start date
                    trkAnim.Value = Math.Max(0, AnimationInfo.dsData.Dates().IndexOf(CDate(strThisDate)))
                End If

                Dim FirstTime As Boolean = True
                Dim CMPR As AviFile.VideoStream = Nothing, Repeats As Double
                Try
                    ' The AVI file is opened only after all prompts, so cancelling a prompt never
                    ' leaves an empty file behind.
                    M = New AviFile.AviManager(FileName, False)
                Catch ex As Exception
                    ErrorMsg("Unable to create video file; it might be open by another application.", ex)
                    Exit Sub
                End Try

                ''Show the DataPanel
                tblData.Visible = True
                ''Disable controls that should not be used by the user while recording video
                tbAnimBeg.Enabled = False : tbAnimEnd.Enabled = False : tbAnimNext.Enabled = False : tbAnimPrev.Enabled = False
                tbAnimSpeed.Enabled = False : tbAnimPause.Enabled = False : tbAnimPlay.Enabled = False

                ''Loop through data and create images
                Do
                    ' DoEvents lets the form repaint the current step and process a cancel before
                    ' each capture is taken.
                    Application.DoEvents()
                    If FirstTime Then
                        Try
                            ' Choose is 1-based on Speed: 1 gives 2.4, 2 gives 3, 3 gives 4.8, 4
                            ' gives 8, and 5 to 7 give 12 as the stream's rate argument. The first
                            ' capture goes into AddVideoStream, so it is not added again through
                            ' AddFrame.
                            Repeats = Choose(.Speed, 2.4, 3, 4.8, 8, 12, 12, 12)
                            CMPR = M.AddVideoStream(False, Repeats, MapSnapshot(EntireScreen_Session))
                        Catch ex As Exception
                            ErrorMsg("Unable to create video file; it might be open by another application or the selected compression scheme may be unsupported on your computer." & _
                                     vbCrLf & vbCrLf & "Note: you may have to restart this application to release the file lock on the AVI file just created.", ex)
                            If CMPR IsNot Nothing Then CMPR.Close()
                            Success = False
                            Exit Sub
                        End Try

                        ''Keep the form on top and fix its border while recording
                        Me.TopMost = True : Me.MaximizeBox = False : Me.MinimizeBox = False
                        ' A fixed border, no min/max buttons and TopMost keep the form on top and
                        ' at one size, so later captures match the first frame's dimensions.
                        Me.FormBorderStyle = FormBorderStyle.FixedSingle

                        FirstTime = False
                    Else
                        ' Each later frame bitmap is disposed once it has been added.
                        Using FrameBmp As Bitmap = MapSnapshot(EntireScreen_Session)
                            CMPR.AddFrame(FrameBmp)
                        End Using
                    End If

                    ''Break it up
                    With trkAnim
                        ' Stops on cancel or when another tick would pass the slider maximum;
                        ' otherwise advances one tick. The loop condition also ends recording once
                        ' the animation panel is hidden or the current date passes the end date.
                        If IsCancelled Or .Value + .TickFrequency > .Maximum Then Exit Do
                        .Value += .TickFrequency
                    End With
                Loop While tblAnim.Visible AndAlso .ThisDate <= CDate(strEndDate)
                ''Success
                Success = True
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
            Exit Sub
        Finally
            ''Send the form back to the prior size
            Me.FormBorderStyle = FormBorderStyle.Sizable : Me.TopMost = False : Me.MaximizeBox = True : Me.MinimizeBox = True
            ''Enable controls that should not be used by the user during recording
            tblData.Visible = True
            tbAnimBeg.Enabled = True : tbAnimEnd.Enabled = True : tbAnimNext.Enabled = True : tbAnimPrev.Enabled = True
            tbAnimSpeed.Enabled = True : tbAnimPause.Enabled = True : tbAnimPlay.Enabled = True
            ' Closing the manager finishes the AVI file on every exit path, including errors. The
            ' file is then opened with its default application only after a complete recording.
            If M IsNot Nothing Then M.Close()
            ''Autoplay
            If Success And Not String.IsNullOrEmpty(FileName) Then Process.Start(FileName)
        End Try

    End Sub

    ''' <summary>
    ''' Captures the screen pixels under the GIS form, or the whole primary working area, into a new
    ''' bitmap that the caller owns. It returns Nothing after reporting an error.
    ''' </summary>
    Private Function MapSnapshot(EntireScreen As Boolean) As Bitmap
        ''Creates map snapshot
        Try
            Dim X As Integer, Y As Integer, W As Integer, H As Integer
            If EntireScreen Then
                ''Screen Size
                X = 0 : Y = 0 : W = My.Computer.Screen.WorkingArea.Width : H = My.Computer.Screen.WorkingArea.Height
            Else
                ''Form Size
                X = Me.Location.X : Y = Me.Location.Y : W = Me.Width : H = Me.Height
            End If
            ''Get the form image and crop
            Dim OBMP As New Bitmap(W, H)
            Dim OGRPH As Graphics = Graphics.FromImage(OBMP)
            ' CopyFromScreen copies whatever is visible on screen, so any overlapping window would
            ' appear in the frame; the recorder's TopMost setting keeps the form in front.
            OGRPH.CopyFromScreen(X, Y, 0, 0, OBMP.Size)
            OGRPH.Dispose()
            ' The full-screen capture is returned uncropped.
            If EntireScreen Then Return OBMP
            ' OBMP is disposed as soon as Crop returns, so the returned bitmap must be a separate
            ' one.
            Using OBMP
                Return Crop(OBMP)
            End Using

        Catch ex As Exception
            ErrorMsg("", ex)
            Return Nothing
        End Try

    End Function

End Class
