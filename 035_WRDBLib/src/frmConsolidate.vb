' Builds a new polygon shapefile that summarizes WRDB station results for each polygon of a chosen
' map layer, then adds it to the map with a color scheme. On load the form lists the polygon
' layers and the statistic choices. OK copies the chosen layer's shapefile and appends four result
' fields. It fills them for each polygon through GetWRDBStats, which finds station points inside
' the polygon and combines their rows from the results table. The selected statistic picks the
' field that drives the color breaks, and the station shapefile fetched in the constructor is
' shared with GetWRDBStats.
Option Strict Off
Option Explicit On
Imports MapWinGIS
Imports MapWindow.Interfaces
Imports atcMwGisUtility

Public Class frmConsolidate

    ''' <summary>
    ''' Per-station results filtered through DefaultView in GetWRDBStats; its RowFilter is
    ''' overwritten for every matching station and left set afterwards.
    ''' </summary>
    Private _dtResults As DataTable
    ''' <summary>
    ''' Station point shapefile; GetWRDBStats reads the station id from field 0 and locates each
    ''' station by the first point of its shape.
    ''' </summary>
    Private _WRDBShapeFile As Shapefile
    Dim GISMap As IMapWin

    <CLSCompliant(False)> _
    Public Sub New(ByVal dtResults As DataTable)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _dtResults = dtResults
        ' Resolved by layer name when the form is constructed, so the WRDB layer must already be
        ' on the map.
        _WRDBShapeFile = MainWRDB.MapWin.Layers(GisUtil.LayerIndex(MainWRDB.WRDBLayerName)).GetObject

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills cboLayers with polygon shapefile layers only, showing progress while scanning, then
    ''' loads the fixed statistic list with the first entry selected.
    ''' </summary>
    Private Sub frmConsolidate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        cboLayers.Items.Clear()
        GISMap = MainWRDB.MapWin
        With GISMap
            Windows.Forms.Application.UseWaitCursor = True
            .StatusBar.ShowProgressBar = True
            For i = 0 To .Layers.NumLayers - 1
                If Not .Layers.Item(i) Is Nothing Then
                    With .Layers.Item(i)
                        If .LayerType = eLayerType.PolygonShapefile Then
                            cboLayers.Items.Add(.Name)
                        End If
                    End With
                End If
                ' With 4 layers this reports 0, 25, 50 and 75; the loop body never runs when there
                ' are no layers, so there is no division by zero.
                .StatusBar.ProgressBarValue = CInt(i * 100 / .Layers.NumLayers)
                Windows.Forms.Application.DoEvents()
            Next i
            .StatusBar.ShowProgressBar = False
            Windows.Forms.Application.UseWaitCursor = False
        End With

        With cboStats
            .Items.Clear()
            .Items.AddRange(New String() {"Number of Observations", _
                                          "Minimum Value", _
                                          "Maximum Value", _
                                          "Average Value", _
                                          "Number of Excursions Outside Min/Max Criteria", _
                                          "Percent of Excursions Outside Min/Max Criteria"})
            .SelectedIndex = 0
        End With

    End Sub

    ''' <summary>
    ''' Starts in the WRDB shape directory with the current text as the default name; the text box
    ''' changes only when the dialog returns OK.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim sFile As New SaveFileDialog
        With sFile
            .AddExtension = True
            .CheckPathExists = True
            .DefaultExt = ".shp"
            .FileName = txtNewShapefile.Text
            .Filter = "Shape Files (*.shp)|*.shp"
            .InitialDirectory = MainWRDB.WRDBShapeDirectory
            .OverwritePrompt = True
            .SupportMultiDottedExtensions = False
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtNewShapefile.Text = .FileName
            End If
        End With
        sFile = Nothing
    End Sub

    ''' <summary>
    ''' Shared by both combos, so committing either one proposes a default name such as "Average
    ''' Value in Counties.shp".
    ''' </summary>
    Private Sub cboLayers_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLayers.SelectionChangeCommitted, cboStats.SelectionChangeCommitted
        txtNewShapefile.Text = cboStats.Text & " in " & cboLayers.Text & ".shp"
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i, j As Integer
        Dim ResultFile As String
        Dim file As String
        Dim sf As Shapefile
        Dim fld As Field
        Dim shp As Shape
        Dim stats() As Object
        Dim val As Object
        Dim cb As ShapefileColorBreak
        Dim cs As ShapefileColorScheme
        Dim min, max, step1 As Double
        Dim nb As Integer
        Dim newLyr As MapWindow.Interfaces.Layer

        If txtNewShapefile.Text = "" Then
            MessageBox.Show("You must enter or select the name for the new shape file to be created.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' ResultFile becomes the new layer's display name; "Min/Max.shp" gives "Min-Max", and
        ' every ".shp" occurrence is stripped, not just a trailing one.
        ResultFile = txtNewShapefile.Text.Replace(".shp", "").Replace("/", "-")

        Dim lyr As MapWindow.Interfaces.Layer = Nothing
        'Delete layer in map window
        With GISMap
            ' One pass finds the source layer by display name, where a later match replaces an
            ' earlier one. It also removes any layer already showing the output file or carrying
            ' the result name.
            For i = 0 To .Layers.NumLayers - 1
                If Not .Layers.Item(i) Is Nothing Then
                    If .Layers.Item(i).Name = cboLayers.Text Then
                        lyr = .Layers.Item(i)
                    End If
                    If .Layers.Item(i).FileName = txtNewShapefile.Text Or .Layers.Item(i).Name = ResultFile Then
                        .Layers.Remove(i)
                    End If
                End If
            Next i
        End With
        ' With no source layer found, nothing is created and the dialog stays open.
        If lyr Is Nothing Then Exit Sub
        Me.Hide()

        Windows.Forms.Application.UseWaitCursor = True

        '*** Select data points intersecting with polygon layer

        sf = New Shapefile
        With sf
            .Close()

            file = txtNewShapefile.Text
            ' A bare file name is placed in the WRDB shape directory.
            If file.Contains("\") = False Then
                file = MainWRDB.WRDBShapeDirectory & "\" & file
            End If

            'Delete existing shapefile
            Dim proceed As Boolean = MapWinGeoProc.DataManagement.DeleteShapefile(file)

            ' Copying the source layer's shapefile gives the new file the same polygons and
            ' attributes before the result fields are added.
            Dim fileDbf As String = lyr.FileName
            proceed = MapWinGeoProc.DataManagement.CopyShapefile(fileDbf, file)

            ' Shapes and table are edited only if the copy opens.
            If .Open(file) Then
                .StartEditingShapes(True)
                .StartEditingTable()

                'Add to the Data table fields based on QueryType selection
                For i = 0 To 3
                    fld = New Field
                    fld.Name = Choose(i + 1, "NumResult", "MinResult", "MaxResult", "AvgResult")

                    Select Case i
                        Case 0
                            fld.Type = FieldType.INTEGER_FIELD
                        Case Else
                            fld.Type = FieldType.DOUBLE_FIELD
                            fld.Precision = 5
                    End Select
                    .EditInsertField(fld, .NumFields)
                Next i

                GISMap.StatusBar.ShowProgressBar = True
                GISMap.StatusBar.Item(2).Text = "Creating WRDB consolidation shape file..."
                For i = 0 To .NumShapes - 1
                    shp = .Shape(i)
                    stats = GetWRDBStats(shp)
                    For j = 0 To 3
                        ' A failed cell write ends the handler at once, before the edits are
                        ' saved.
                        If Not .EditCellValue(.NumFields - 4 + j, i, stats(j)) Then
                            Exit Sub
                        End If
                    Next j
                    GISMap.StatusBar.ProgressBarValue = CInt(i * 100 / .NumShapes)
                    Windows.Forms.Application.DoEvents()
                Next i
                GISMap.StatusBar.ShowProgressBar = False
                GISMap.StatusBar.Item(2).Text = "Saving to " & file
                .StopEditingTable(True)
                .StopEditingShapes(True, True)

            End If

            'Apply Color Scheme
            GISMap.StatusBar.Item(2).Text = "Creating color scheme..."
            ' The selected statistic index is used as an offset into the four appended fields.
            cs = New ShapefileColorScheme
            cs.FieldIndex = .NumFields - 4 + cboStats.SelectedIndex
            ' Starting at the opposite extremes lets the first value replace both. Null cells from
            ' polygons with no stations are skipped, and if every cell is null, min keeps its
            ' start value and no breaks are added.
            min = System.Double.MaxValue
            max = System.Double.MinValue
            For nb = 0 To .NumShapes - 1
                val = sf.CellValue(cs.FieldIndex, nb)
                If Not IsDBNull(val) Then
                    min = System.Math.Min(min, CDbl(val))
                    max = System.Math.Max(max, CDbl(val))
                End If
            Next nb

            If min <> System.Double.MaxValue Then
                ' The first break draws null values in gray.
                cb = New ShapefileColorBreak
                With cb
                    .Caption = "None"
                    .StartValue = DBNull.Value
                    .EndValue = DBNull.Value
                    .StartColor = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Gainsboro))
                    .EndColor = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Gainsboro))
                End With
                cs.Add(cb)
                ' Four equal-width ranges, so min 0 and max 8 give 0-2, 2-4, 4-6 and 6-8. Each
                ' range blends one color into the next, the last from Red to LightPink through the
                ' fifth Choose entry.
                For i = 0 To 3
                    cb = New ShapefileColorBreak
                    With cb
                        step1 = min + ((max - min) * i / 4)
                        .Caption = String.Format("{0:0.00}", step1) & "-" & String.Format("{0:0.00}", (min + ((max - min) * (i + 1) / 4)))
                        .StartValue = step1
                        .EndValue = min + ((max - min) * (i + 1) / 4)

                        .StartColor = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(Choose(i + 1, Drawing.Color.Blue, Drawing.Color.Green, Drawing.Color.Yellow, Drawing.Color.Red, Drawing.Color.LightPink)))
                        .EndColor = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(Choose(i + 2, Drawing.Color.Blue, Drawing.Color.Green, Drawing.Color.Yellow, Drawing.Color.Red, Drawing.Color.LightPink)))
                    End With
                    cs.Add(cb)
                Next i
            End If

            .Close()
        End With

        GISMap.StatusBar.Item(2).Text = "Adding layer..."

        'Add layer to map window
        newLyr = MainWRDB.MapWin.Layers.Add(file, ResultFile)
        With newLyr
            .LineOrPointSize = 1
            .OutlineColor = System.Drawing.Color.Gainsboro
            .Color = System.Drawing.Color.Gainsboro
            .UseTransparentColor = False
        End With
        ' Puts the new layer at position 1 inside the WRDB group.
        MainWRDB.MapWin.Layers.MoveLayer(newLyr.Handle, 1, GisUtil.GroupHandle(MainWRDB.WRDBGroupName))

        ' Without breaks the layer keeps the plain gray fill set above.
        If cs.NumBreaks > 0 Then newLyr.ColoringScheme = cs
        newLyr.Visible = True
        newLyr = Nothing
        sf = Nothing
        GISMap.StatusBar.Item(2).Text = ""
        Windows.Forms.Application.UseWaitCursor = False

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns four values for one polygon: the summed observation count, the lowest minimum, the
    ''' highest maximum and a count-weighted average. All four are DBNull when no station in the
    ''' polygon had a usable row.
    ''' </summary>
    Private Function GetWRDBStats(ByRef shp As MapWinGIS.Shape) As Object
        Dim StatResult(3) As Object
        Dim i, j As Integer
        Dim pt As MapWinGIS.Point
        Dim Station_ID As String
        Dim PCode As String
        Dim row As DataRowView
        Dim Num As Integer

        'Initialize results array
        For i = 0 To 3
            ' Min starts at Double.MaxValue and max at Double.MinValue so the first matching row
            ' replaces both.
            StatResult(i) = Choose(i + 1, 0, System.Double.MaxValue, System.Double.MinValue, 0)
        Next i
        Num = 0

        Dim u As New MapWinGIS.Utils

        With _WRDBShapeFile
            For i = 0 To .NumShapes - 1
                ' A station counts as inside when the first point of its shape falls in the
                ' polygon.
                pt = .QuickPoint(i, 0)
                If u.PointInPolygon(shp, pt) Then

                    Station_ID = .CellValue(0, i)

                    'Set up row filter on layer's datatable to find matching records
                    PCode = modCommon.StringSplit(CType(MainForm, frmMainMW).cboPCode.Text, " - ", False)(0)

                    ' Single quotes are doubled to stay valid inside the filter literals. A
                    ' station contributes only when exactly one row matches; no match or several
                    ' matches are ignored.
                    _dtResults.DefaultView.RowFilter = String.Format("Station_ID='{0}' AND PCode='{1}'", Replace(Station_ID, "'", "''"), Replace(PCode, "'", "''"))
                    If _dtResults.DefaultView.Count = 1 Then
                        row = _dtResults.DefaultView.Item(0)
                        For j = 0 To 3
                            Select Case j
                                Case 0
                                    StatResult(j) += row("NumResult")

                                Case 1
                                    StatResult(j) = System.Math.Min(StatResult(j), row("MinResult"))
                                Case 2
                                    StatResult(j) = System.Math.Max(StatResult(j), row("MaxResult"))
                                Case 3
                                    ' Each average is weighted by its count: averages 2 with 3
                                    ' results and 5 with 1 result sum to 11, and dividing by Num 4
                                    ' below gives 2.75.
                                    StatResult(j) += row("AvgResult") * row("NumResult")
                            End Select
                        Next j
                        Num += row("NumResult")
                    End If
                End If
            Next i
        End With


        'Compute final results
        For j = 0 To 3
            ' When Num is zero all four values become DBNull, so the initial extremes never reach
            ' the shapefile.
            If Num = 0 Then
                StatResult(j) = System.DBNull.Value
            Else
                Select Case j
                    Case 3
                        StatResult(j) /= Num
                End Select
            End If
        Next j

        Return StatResult

    End Function

End Class
