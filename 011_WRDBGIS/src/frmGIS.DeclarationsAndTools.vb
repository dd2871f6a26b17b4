' Declares the mode, display and animation types used by the GIS form, and handles the Tools menu
' and the show/hide-all layer commands. structMode.Initialize turns one enumMode value into the
' settings filename, feature flags and data table the form works from. The two projection tools
' follow the same path: pick a shapefile, open it as a FeatureSet, confirm, choose a coordinate
' system with the DotSpatial dialog, then save and optionally add the file to GISMap and refresh
' the layer list. Any exception in these tools is caught and shown through ErrorMsg.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Projections
Imports DotSpatial.Topology
Imports WRDB.Common.modCommon
Imports WRDB.DataSource
Imports WRDB.DisplayControls
Imports WRDB.Graphics
Imports WRDB.Graphics.modGraphics
Imports WRDB.Forms
Imports WRDB.GoogleMaps
Imports GMap.NET
Imports GMap.NET.WindowsForms

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    'Mode Data
    Public Enum enumMode
        ''' <summary>
        ''' Each mode value is turned into concrete settings by structMode.Initialize below.
        ''' </summary>
        DisplayStations
        SelectStations
        OutputData
        Animate
        AreaOfInterest
        StationsList
    End Enum
    Public Delegate Sub ProgressDelegate(ByVal Value As Integer, ByVal MaxValue As Integer, ByVal ProgressText As String)
    ''' <summary>
    ''' These fields are Nothing or False until Initialize is called, so it must run before the form
    ''' reads them.
    ''' </summary>
    Private Structure structMode
        Public LastSettingsFilename As String
        Public DataItemsVisible As Boolean
        Public AllowAnimation As Boolean
        Public AllowStationSelection As Boolean
        Public DisplayCoordsByType As Boolean
        Public SelectStationsFromDataTable As Boolean
        Public DataTableName As String
        Public Sub Initialize(ByVal WRDBShapeDirectory As String, ByVal Mode As enumMode)
            ' For example, Animate gives the shape directory followed by "\LastAnim.GIS", and
            ' every other mode gives "\LastGIS.GIS".
            LastSettingsFilename = WRDBShapeDirectory & IIf(Mode = enumMode.Animate, "\LastAnim.GIS", "\LastGIS.GIS")
            DataItemsVisible = Mode = enumMode.Animate
            ' OutputData allows animation but leaves DataItemsVisible False; only Animate turns on
            ' both.
            AllowAnimation = Mode = enumMode.Animate Or Mode = enumMode.OutputData
            AllowStationSelection = Mode = enumMode.SelectStations Or Mode = enumMode.StationsList
            DisplayCoordsByType = Mode = enumMode.DisplayStations Or Mode = enumMode.SelectStations

            'If we're here to select actual stations, then use the active table (defaults to PrincipalDataNoBaseFlows, which is best for selecting stations); 
            'otherwise (for selecting polygons within which to output data) use the tempdata table, which retains polygons from the olign data import
            If Mode = enumMode.SelectStations Then
                ' WRDBProject and ActiveTableName come from outside the structure, so they must be
                ' set up before Initialize runs in SelectStations mode.
                DataTableName = WRDBProject.FullTableName(ActiveTableName)
            Else
                DataTableName = TempData
            End If

            ' OutputData always gives True. SelectStations gives True only when
            ' WRDBProject.GisQuickTable is False. Every other mode gives False.
            SelectStationsFromDataTable = (Mode = enumMode.OutputData OrElse (Mode = enumMode.SelectStations AndAlso Not WRDBProject.GisQuickTable))
        End Sub
    End Structure

    'Display Data Values
    Private Enum enumAggregate
        POR
        None
        Month
        Growing
        Annual
    End Enum
    Private Enum enumDisplay
        None
        NumResult
        MinResult
        MaxResult
        AvgResult
    End Enum
    Private Enum enumField
        ID
        Name
        Type
        Freq
        Lat
        Lon
        Elev
        Branch
        Reach
        RMile
        Area
        Agency
        RefID
        Remarks
        Other
        HUC
    End Enum

    'Animation
    Friend Enum enumThreshold
        None
        ColorAbove
        ColorBelow
    End Enum
    ''' <summary>
    ''' Holds the state of an animation run: the data source and layer, the date window from MinDate
    ''' to MaxDate with the current step, value and count ranges, time step and units, speed, and
    ''' color and threshold settings.
    ''' </summary>
    Private Structure structAnimate
        Public dsData As clsData
        Public DataLayer As MapPolygonLayer
        Public DataLayerName As String
        Public DataField As String
        Public StationList As List(Of String)
        Public CurrentResults As Dictionary(Of String, Single)
        Public DataHandle As Integer
        Public MinDate As Date
        Public MaxDate As Date
        Public ThisDate As Date
        Public NextDate As Date
        Public MinValue As Double
        Public MaxValue As Double
        Public MinNum As Integer
        Public MaxNum As Integer
        Public TimeStep As Double
        Public TimeUnits As enumTimeUnits
        Public Speed As Integer
        Public Colors() As Color
        Public InvertColor As Boolean
        Public ThresholdType As enumThreshold
        Public ThresholdValue As Double
        Public IsAnimating As Boolean
    End Structure
    Private Enum enumTimeUnits
        Minute
        Hour
        Day
        Month
        Year
    End Enum

#End Region 'Declarations


    '##############################################################################################################################################################################################

#Region " Tools "

    ''' <summary>
    ''' Changes only the projection stored with the file; Save writes it back over the chosen
    ''' shapefile, and the coordinates are not converted.
    ''' </summary>
    Private Sub mnuToolsProjectionAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsProjectionAssign.Click
        Try
            Dim ofdMain As New OpenFileDialog
            ofdMain.Filter = "Shape Files (*.shp)|*.shp"
            If ofdMain.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim fsMain As New FeatureSet
                fsMain.Open(ofdMain.FileName)
                If MessageBox.Show(String.Format("This file's projection is: {0}; do you want to reset it to a different projection? (Note that the coordinates of the shapes will not change, just the projection associated with the file).", fsMain.Projection.ToString), "Set Projection", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                    Dim frmProjection As New DotSpatial.Projections.Forms.ProjectionSelectDialog()
                    If frmProjection.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        fsMain.Projection = frmProjection.SelectedCoordinateSystem
                        fsMain.Save()
                        ' The file is added to the map only when WarningMsg returns OK; either way
                        ' the projection change is already saved.
                        If WarningMsg("Do you want to add this reprojected file to your map?") = Windows.Forms.DialogResult.OK Then
                            GISMap.Layers.Add(fsMain.Filename)
                            RefreshLayerList()
                        End If
                    End If
                    frmProjection = Nothing
                End If
            End If
            ofdMain = Nothing
        Catch ex As Exception
            ' Any failure while opening, saving or adding the layer ends the operation here; steps
            ' already done, such as the Save, are not undone.
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuToolsMeasure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsMeasure.Click
        ' Setting FunctionMode to Measure hands the measuring interaction over to the map control.
        Dim frmMeasure As New DotSpatial.Controls.MeasureDialog
        GISMap.FunctionMode = DotSpatial.Controls.FunctionMode.Measure
        frmMeasure = Nothing
    End Sub
    ''' <summary>
    ''' Unlike the assign tool, this converts every coordinate to the new system and writes the
    ''' result to a separate file.
    ''' </summary>
    Private Sub mnuToolsProjectionReproject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsProjectionReproject.Click
        Try
            Dim ofdMain As New OpenFileDialog
            ofdMain.Filter = "Shape Files (*.shp)|*.shp"
            If ofdMain.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim fsMain As New FeatureSet
                fsMain.Open(ofdMain.FileName)
                ' A file with no valid projection is assumed to be WGS 1984, so Reproject always
                ' has a source system to convert from.
                If Not fsMain.Projection.IsValid Then WarningMsg("This shape file has no projection information assigned to it; it is assumed to use native latitude/longitude coordinates (WGS 1984).") : fsMain.Projection = KnownCoordinateSystems.Geographic.World.WGS1984
                If MessageBox.Show(String.Format("This file's projection is: {0}; do you want to reproject the file to a different projection? This will change the coordinates so that they match the new projection that will be assigned, and you can save the new file under a different name.", fsMain.Projection.ToString), "Reproject Shape File", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                    Dim frmProjection As New DotSpatial.Projections.Forms.ProjectionSelectDialog()
                    If frmProjection.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        fsMain.Reproject(frmProjection.SelectedCoordinateSystem)
                        Dim sfdOut As New SaveFileDialog
                        ' For example, rivers.shp proposes the name "rivers-Reprojected".
                        sfdOut.FileName = System.IO.Path.GetFileNameWithoutExtension(fsMain.Filename) & "-Reprojected"
                        sfdOut.Filter = "Shape Files (*.shp)|*.shp"
                        sfdOut.OverwritePrompt = True
                        If sfdOut.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            ' The overwrite flag is True because the save dialog has already asked
                            ' the user to confirm replacing an existing file.
                            fsMain.SaveAs(sfdOut.FileName, True)
                            If WarningMsg("Do you want to add this reprojected file to your map?") = Windows.Forms.DialogResult.OK Then
                                ' The new file from the save dialog is added to the map, not the
                                ' one that was opened.
                                GISMap.Layers.Add(sfdOut.FileName)
                                RefreshLayerList()
                            End If
                        End If
                        sfdOut = Nothing
                    End If
                    frmProjection = Nothing
                End If
            End If
            ofdMain = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuToolsOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsOptions.Click
        Dim frm As New frmOptions
        ' The value is kept in the VB application settings under "WRDBGIS", section "AutoLoad",
        ' key "Animation"; GetSetting returns an empty string when nothing has been stored.
        frm.txtAnimation.Text = GetSetting("WRDBGIS", "AutoLoad", "Animation")
        ' The setting is written only when the dialog closes with OK, so Cancel keeps the old
        ' value.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then SaveSetting("WRDBGIS", "AutoLoad", "Animation", frm.txtAnimation.Text)
        frm = Nothing
    End Sub

#End Region 'Tools

    '##############################################################################################################################################################################################

#Region " LayerList "

    ''' <summary>
    ''' One handler serves four menu items, and the sender decides whether every layer entry is
    ''' checked or unchecked.
    ''' </summary>
    Private Sub mnuLayerShowAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLayerShowAll.Click, mnuLayerHideAll.Click, mnuLayerShowAll2.Click, mnuLayerHideAll2.Click
        For i As Integer = 0 To lstLayers.Items.Count - 1
            ' The two Show items give True and the two Hide items give False.
            lstLayers.SetItemChecked(i, (sender Is mnuLayerShowAll Or sender Is mnuLayerShowAll2))
        Next
    End Sub

#End Region 'LayerList

End Class
