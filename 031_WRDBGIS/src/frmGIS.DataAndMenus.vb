' Links a time-series data file to a polygon layer on the map and drives the menu and toolbar
' commands for GIS files, layers and map navigation. AssignData opens the data file and moves its
' polygon layer to the data slot. It fills the variable and layer pickers, guesses the time step
' and builds the station list from the layer's attributes. When the layer came from the selection
' dialog, it also counts IDs that appear on only one side. The click handlers share the map
' control, the legend, the animation state and the IsModified flag, which each layer edit sets so
' unsaved work is caught on the next open.
Option Explicit On

Imports System.IO
Imports System.Math
Imports MapWinUtility
Imports System.Reflection
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Projections
Imports System.Collections.Generic
Imports WRDBControls
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' Method supporting reading and creating a data collection container
    ''' for a GIS data set.
    ''' </summary>
    Private Function AssignData(DataFileName As String,
                                LayerName As String,
                                FieldName As String,
                                FieldContents As enumLinkageType,
                                DrawVectors As Boolean,
                                XParm As String,
                                YParm As String,
                                ArrowLength As Double,
                                ArrowColor As System.Drawing.Color,
                                Optional ShowDialog As Boolean = False) As Boolean
        ' Any exception goes to ErrorMsg and gives False, and the Finally block closes the
        ' progress display on every path, including the early returns.
        Try
            With AnimationInfo
                WriteProgress("Initializing data file...")
                ' Instantiate returning Nothing means the file could not be opened, so the caller
                ' gets False before any control is touched.
                .dsData = WRDB.DataSource.clsData.Instantiate(DataFileName)
                If .dsData Is Nothing Then
                    Return False
                End If
                ProgressComplete()

                ' Both fields are needed later: Date_Time drives the time step and date range, and
                ' Station_ID is what shapes are matched against.
                If Not (.dsData.ContainsFieldName("Station_ID") And .dsData.ContainsFieldName("Date_Time")) Then
                    WarningMsg("The selected data file does not contain the required fields: Station_ID and Date_Time.")
                    ' Not a data file...
                    Return False
                End If

                Dim bDsLayersAssigned As Boolean = False
                ' The layer dialog is shown when no layer name was given, when a key-based linkage
                ' has no field name, or when the caller forces it. Only this path sets
                ' bDsLayersAssigned, so the mismatch report further down runs only after an
                ' interactive choice.
                If (LayerName = "") Or
                   ((.DataLinkageType = enumLinkageType.StationID Or .DataLinkageType = enumLinkageType.SegmentNum Or .DataLinkageType = enumLinkageType.Metadata) And (FieldName = "")) Or
                    ShowDialog Then
                    Dim frmLayer As New frmSelectLayer(GISMap)
                    If frmLayer.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        bDsLayersAssigned = True
                        frmLayer.Dispose()
                    Else
                        frmLayer.Dispose()
                        Return False
                    End If
                    frmLayer = Nothing

                Else
                    .DataLayerName = LayerName
                    .DataLayer = CType(GISForm.GetLayer(.DataLayerName), DotSpatial.Controls.MapPolygonLayer)
                End If
                ' Whichever branch ran, DataLayer must be set by now; otherwise there is nothing
                ' to animate.
                If .DataLayer Is Nothing Then Return False

                ' The layer is locked so removing it from the collection does not dispose it. It
                ' is then reinserted at DataHandle, or at position 0 when DataHandle is -1.
                .DataLayer.LockDispose()
                GISMap.Layers.Remove(.DataLayer)
                GISMap.Layers.Insert(CInt(IIf(.DataHandle = -1, 0, .DataHandle)), .DataLayer)
                .DataLayer.UnlockDispose()

                cboVariable.Items.Clear()
                mnuDataVariable.DropDownItems.Clear()
                cboVariable.Items.Add("None")

                ' The combo box gets "None" plus every parameter code, but the menu loop adds one
                ' code and then checks the count. That stops it after 51 entries.
                cboVariable.Items.AddRange(AnimationInfo.dsData.PCodes().ToArray())
                For Each Code As String In AnimationInfo.dsData.PCodes()
                    mnuDataVariable.DropDownItems.Add(Code)
                    If mnuDataVariable.DropDownItems.Count > 50 Then
                        Exit For
                    End If
                Next

                ' The time step is taken from the first two records. For example, 15 minutes apart
                ' gives Minute with step 15, 6 hours gives Hour with step 6, and 2 days gives Day
                ' with step 2. A gap of exactly one hour falls in the first branch as Minute with
                ' step 60.
                If .dsData.Read Then
                    Dim StartDate As DateTime = CDate(.dsData.Items("Date_Time"))
                    If .dsData.Read Then
                        Dim nextDate As DateTime = CDate(.dsData.Items("Date_Time"))
                        If nextDate.Subtract(StartDate).TotalHours <= 1 Then
                            .TimeUnits = enumTimeUnits.Minute
                            .TimeStep = nextDate.Subtract(StartDate).TotalMinutes
                        ElseIf nextDate.Subtract(StartDate).TotalDays <= 1 Then
                            .TimeUnits = enumTimeUnits.Hour
                            .TimeStep = nextDate.Subtract(StartDate).TotalHours
                        Else
                            .TimeUnits = enumTimeUnits.Day
                            .TimeStep = nextDate.Subtract(StartDate).TotalDays
                        End If
                    End If
                    ' Rewind puts the reader back at the first record so later reads see the whole
                    ' file. With only one record, the time units are left unchanged.
                    .dsData.Rewind()
                End If
                .StationList = New List(Of String)


                If .DataLayer IsNot Nothing Then

                    Select Case .DataLinkageType
                        Case enumLinkageType.StationID, enumLinkageType.SegmentNum, enumLinkageType.Metadata
                            ' For key-based linkage, the station list is the distinct values of
                            ' the DataAttribute column across all features, with nulls read as an
                            ' empty string. If the column is not found, the index is -1 and the
                            ' list stays empty.
                            Dim idxKey As Integer = CInt(GetFieldIndex(.DataLayer.DataSet.DataTable, .DataAttribute))
                            If idxKey <> -1 Then
                                For i As Integer = 0 To .DataLayer.DataSet.Features.Count - 1
                                    Dim StationID As String = CStr(TestNull(.DataLayer.DataSet.DataTable.Rows(i)(idxKey), ""))
                                    If Not .StationList.Contains(StationID) Then .StationList.Add(StationID)
                                Next
                            End If

                        Case enumLinkageType.ParseIJK, enumLinkageType.IJtoIJ
                            For i As Integer = 0 To .DataLayer.DataSet.Features.Count - 1
                                Dim StationID As String = String.Format("{0},{1}",
                                                                        TestNull(.DataLayer.DataSet.DataTable.Rows(i)("I"), ""),
                                                                        TestNull(.DataLayer.DataSet.DataTable.Rows(i)("J"), ""))
                                ' change this second layer test from "cboLayer.Enabled" to cboLayer.Text <> "" because there may be sized where this is false for good reason, such as tributaries.
                                If cboLayer.Text <> "" Then StationID = String.Concat(StationID, ",", CStr(Val(cboLayer.Text)))
                                If Not .StationList.Contains(StationID) Then .StationList.Add(StationID)
                            Next
                    End Select

                    ' Sorting keeps the station list in a stable order for later lookups and
                    ' display.
                    .StationList.Sort()

                    ' Set the length of the arrow to be the average diagonal distance of shapes in the selected layer
                    If .DataArrowLength = 0 Then
                        Dim dDiag As Double = 0
                        For Each Shape As Feature In .DataLayer.DataSet.Features
                            dDiag += Sqrt((Shape.Envelope.Width ^ 2) + (Shape.Envelope.Height ^ 2))
                        Next

                        .DataArrowLength = dDiag / .DataLayer.DataSet.Features.Count
                    End If

                    ' Attributes are loaded before the column check so the check sees the real
                    ' table.
                    If Not .DataLayer.DataSet.AttributesPopulated Then
                        .DataLayer.DataSet.FillAttributes()
                    End If
                    ' The Result column holds the values drawn for each shape. When it has to be
                    ' added, the shapefile is saved so the column is written to disk.
                    If Not .DataLayer.DataSet.DataTable.Columns.Contains("Result") Then
                        .DataLayer.DataSet.DataTable.Columns.Add("Result", GetType(Double))
                        .DataLayer.DataSet.Save()
                    End If

                    ' Key-based linkage has no vertical layers, so the layer picker is cleared.
                    ' Grid linkage lists each layer number in the data file and selects the first
                    ' one.
                    Select Case AnimationInfo.DataLinkageType
                        Case enumLinkageType.StationID, enumLinkageType.SegmentNum, enumLinkageType.Metadata
                            cboLayer.Items.Clear()
                            mnuDataLayer.DropDownItems.Clear()
                            cboLayer.SelectedIndex = -1
                            cboLayer.Enabled = False
                        Case enumLinkageType.ParseIJK, enumLinkageType.IJtoIJ
                            cboLayer.Items.Clear()
                            mnuDataLayer.DropDownItems.Clear()
                            For Each lyr As Integer In .dsData.Layers
                                cboLayer.Items.Add(lyr)
                                mnuDataLayer.DropDownItems.Add(CStr(lyr))
                            Next
                            cboLayer.SelectedIndex = 0
                            cboLayer.Enabled = True
                    End Select

                    ' For key-based linkage the index here is -1, because the combo box was just
                    ' emptied.
                    CheckDropDownItem(mnuDataLayer, cboLayer.SelectedIndex)

                    ' The final enabled state depends only on whether any layer numbers were
                    ' listed, overriding the assignments made just above.
                    Dim enableIt As Boolean = (cboLayer.Items.Count > 0)
                    mnuDataLayer.Enabled = enableIt
                    cboLayer.Enabled = enableIt
                    lblLayer.Enabled = enableIt

                End If

                If bDsLayersAssigned Then
                    ' The animation date range is taken from the whole data file.
                    .MinDate = .dsData.MinDate
                    .MaxDate = .dsData.MaxDate

                    Dim DataLayerIDs As List(Of String) = New List(Of String)

                    Select Case .DataLinkageType
                        Case enumLinkageType.SegmentNum
                            ' Segment numbers are matched as "1" to "N", where N is the number of
                            ' station IDs in the data file.
                            For idx As Integer = 1 To .dsData.StationIDs().Count
                                DataLayerIDs.Add(CStr(idx))
                            Next
                        Case enumLinkageType.StationID
                            DataLayerIDs = .dsData.StationIDs()
                        Case enumLinkageType.Metadata
                            ' Metadata linkage reads the DataField column of the station table,
                            ' keeping each value once.
                            For Each Station In .dsData.GetStationTable.Rows
                                Dim StationID As String = CStr(Station(.DataField))
                                If Not DataLayerIDs.Contains(StationID) Then DataLayerIDs.Add(StationID)
                            Next
                        Case enumLinkageType.ParseIJK, enumLinkageType.IJtoIJ
                            ' The loop starts at index 1, so the first station ID is never
                            ' examined. IDs starting with "I=" are split on "=", and Val reads
                            ' each part up to its first non-numeric character. For example,
                            ' "I=12,J=5" splits into "I", "12,J" and "5", which gives "12,5", plus
                            ' ",layer" when layer numbers are listed.
                            For idx As Integer = 1 To .dsData.StationIDs().Count - 1
                                If .dsData.StationIDs()(idx).StartsWith("I=") Then
                                    Dim StationInfo() As String = .dsData.StationIDs()(idx).Split("="c)
                                    If StationInfo.Length >= 3 Then
                                        Dim stid As String = String.Format("{0},{1}",
                                                                           Val(StationInfo(1)),
                                                                           Val(StationInfo(2)))
                                        If cboLayer.Items.Count > 0 Then stid = String.Concat(stid, ",", CStr(Val(cboLayer.Text)))
                                        If Not DataLayerIDs.Contains(stid) Then DataLayerIDs.Add(stid)
                                    End If
                                End If
                            Next
                    End Select

                    ' DataLayerIDs are all the Station ID values in the Shape file, and this should be matched with those
                    ' Station IDs in the data file.  If the Station ID in the Shape file doesn't match those in data file,
                    ' that shape cannot be drawn.
                    '
                    ' The converse is also true: Station IDs in the data file should be matched to stations in the data layer 
                    ' (actually, as it stands, this isn't required for this module to run, no stations in the data file not
                    ' matched to the data layer will simply not be displayed.  But it's probably important to collect unmatched
                    ' Station IDs in the file to let the user know which stations were not comparable)

                    Dim NumDataLayerMismatches As Integer = 0
                    ' Each ID from the data file is counted when the layer's station list lacks
                    ' it, and each layer station is counted when the data file's IDs lack it. The
                    ' message reports these counts against DataLayerIDs.Count and
                    ' StationList.Count respectively.
                    For Each DataLayerID In DataLayerIDs
                        If Not .StationList.Contains(DataLayerID) Then NumDataLayerMismatches += 1
                    Next

                    Dim NumDataFileMismatches As Integer = 0
                    For Each DataFileID In .StationList
                        If Not DataLayerIDs.Contains(DataFileID) Then NumDataFileMismatches += 1
                    Next

                    If (NumDataLayerMismatches + NumDataFileMismatches) > 0 Then
                        WarningMsg("There are some mismatches between the data layer shapefile and available Station IDs in the data file: \n\n" &
                                   "\t\b {0} out of the total of {1} unique Station IDs in the data file are missing from the shape file\n\n" &
                                   "\t\b {2} out of the total of {3} shapes in the data layer had no associated data stations\n\n" &
                                   "As a result, some shapes in the data layer will not be visible during animation.",
                                   NumDataLayerMismatches,
                                   DataLayerIDs.Count,
                                   NumDataFileMismatches,
                                   .StationList.Count)

                    End If

                    ' Index 0 is "None", so no variable is active right after linking.
                    If cboVariable.Items.Count > 0 Then cboVariable.SelectedIndex = 0
                End If

                ActiveFeatureLayer = GetLayer(.DataLayerName)

                ' The legend is shown only when a real variable is selected.
                If cboVariable.Text <> "None" Then
                    picLegend.Visible = True
                    mnuViewLegend.Checked = True
                    tbLegend.Checked = True
                End If
                tblData.Visible = True
                ' Animation stays off while the aggregation is "Period of Record" or no variable
                ' is chosen.
                tblAnim.Enabled = (cboAggregation.Text <> "Period of Record" And cboVariable.Text <> "None")
                tbClose.Enabled = True
                tbLegend.Enabled = True
                tbDataOptions.Enabled = True
                tbDataTable.Enabled = True

                Return True
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ProgressComplete()
        End Try

    End Function

    Private Sub mnuFileOpenGroup_Click(sender As Object, e As EventArgs) Handles mnuFileOpenGroup.Click, tbOpenGroup.Click, mnuFileAddGroup.Click
        Try
            ' The same handler serves Open and Add. Only the Add menu item appends to the current
            ' map instead of replacing it.
            Dim bAppending As Boolean = (sender Is mnuFileAddGroup)

            ' When replacing, unsaved changes must be saved or discarded first. Cancel, or a Yes
            ' whose save fails, stops the open.
            If IsModified And Not bAppending Then
                Dim result As System.Windows.Forms.DialogResult = SaveChangesWarning(GISFileName)

                If result = System.Windows.Forms.DialogResult.Cancel OrElse
                       (result = DialogResult.Yes AndAlso Not SaveSettings(GISFileName, False)) Then
                    Exit Sub
                End If
            End If

            Dim OpenGISDlg As System.Windows.Forms.OpenFileDialog
            OpenGISDlg = New System.Windows.Forms.OpenFileDialog
            With OpenGISDlg
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".gis"
                .InitialDirectory = WRDBProject.GisDirectory
                ' The second file-type filter is offered only when loading, not when appending.
                .Filter = "WRDB GIS File|*.gis" & IIf(bAppending, "", "|MapWindow " & GISAppManager.SerializationManager.SaveDialogFilterText)
                .FilterIndex = 0
                .Title = IIf(bAppending, "Append", "Load") & " GIS File"
                .ValidateNames = True

                If .ShowDialog(Me) = DialogResult.OK Then
                    ' When appending, the current file name is kept so a later save still targets
                    ' the original file.
                    If Not bAppending Then GISFileName = .FileName
                    ResetTitleBar()
                    .Dispose()
                Else
                    Exit Sub
                End If

            End With
            ' The chosen file is loaded, with the append flag passed on. Map events are then
            ' resumed, and the legend, animation and station display are refreshed to match the
            ' new layers.
            LoadSettings(OpenGISDlg.FileName, bAppending)
            OpenGISDlg = Nothing

            GISMap.Layers.ResumeEvents()
            GISLegend.RefreshNodes()
            GISLegend.ResetScroll()
            ResetAnimation()
            RefreshStationsDisplay()

            ' Only files opened as the current document go into the recent-files list.
            If Not bAppending Then mru.AddFile(GISFileName)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub mnuFileOpenLast_Click(sender As Object, e As EventArgs) Handles mnuFileOpenLast.Click, tbOpenLast.Click
        Try
            ' Does nothing when the recent-files submenu is empty; otherwise it replays a click on
            ' its first entry.
            If mnuFileRecent.DropDownItems.Count > 0 Then mnuFileRecent.DropDownItems(0).PerformClick()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuFileSaveGroup_Click(sender As Object, e As EventArgs) Handles mnuFileSaveGroup.Click, tbSave.Click
        ' False is passed for a plain save; Save As below passes True.
        SaveSettings(GISFileName, False)
    End Sub

    Private Sub mnuFileSaveGroupAs_Click(sender As Object, e As EventArgs) Handles mnuFileSaveGroupAs.Click, tbSaveAs.Click
        ' The recent-files list is updated only when the save succeeds.
        If SaveSettings(GISFileName, True) Then
            mru.AddFile(GISFileName)
        End If
    End Sub

    Private Sub mnuHelp_Click(sender As Object, e As EventArgs) Handles mnuHelpContents.Click, mnuHelpWhatsThis.Click, mnuHelpWeb.Click, mnuHelpEMail.Click, mnuHelpAbout.Click
        Try
            ' The action is chosen by the item's position in the Help menu, so reordering the menu
            ' changes which action runs. Positions 2 and 5 have no case here and would fall to the
            ' warning.
            Select Case mnuHelp.DropDownItems.IndexOf(CType(sender, System.Windows.Forms.ToolStripItem))
                Case 0
                    ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.gis)
                Case 1
                    WhatsThisMode(Me)
                Case 3
                    ' Opens the support web page through the shell's default handler.
                    System.Diagnostics.Process.Start("http://www.waterdata.example")
                Case 4
                    ' Starts a new mail message through the shell's default mail handler.
                    System.Diagnostics.Process.Start("mailto:support@waterdata.example")
                Case 6 'About
                    Dim aboutBox As frmAbout = New frmAbout()
                    aboutBox.ShowDialog(Me)
                    aboutBox.Dispose()
                Case Else
                    WarningMsg("This is not yet implemented.")
            End Select
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerAdd_Click(sender As Object, e As EventArgs) Handles mnuLayerAdd2.Click, tbLayerAdd.Click, mnuLayerAdd.Click
        Try
            Dim dlgOpen As New OpenFileDialog
            ' The starting folder comes from a saved user setting, falling back to LayerDirectory.
            dlgOpen.InitialDirectory = GetSetting("WRDBGIS", Me.Name, "AddLayer", LayerDirectory)
            dlgOpen.Filter = DataManager.DefaultDataManager.DialogReadFilter
            dlgOpen.AddExtension = True
            dlgOpen.CheckFileExists = True
            dlgOpen.DefaultExt = ".shp"
            dlgOpen.Multiselect = True
            dlgOpen.Title = "Select GIS Layer(s) to Add"
            If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                SaveSetting("WRDBGIS", Me.Name, "AddLayer", IO.Path.GetDirectoryName(dlgOpen.SafeFileName))
                ' Each chosen file goes into the selected group, or the parent of a group-type
                ' legend item, and otherwise into the map frame itself.
                For Each FileName As String In dlgOpen.FileNames
                    Dim group As IMapGroup = Nothing
                    If GISMap.Layers.SelectedLayer IsNot Nothing Then
                        If TypeOf GISMap.Layers.SelectedLayer Is MapGroup Then
                            group = CType(GISMap.Layers.SelectedLayer, IMapGroup)
                        ElseIf GISMap.Layers.SelectedLayer.LegendType = LegendType.Group Then
                            group = CType(GISMap.Layers.SelectedLayer.GetParentItem(), IMapGroup)
                        End If
                    End If
                    If group Is Nothing Then group = GISMap.MapFrame
                    AddLayer(FileName, group, False)
                Next
            End If
            dlgOpen.Dispose()
            dlgOpen = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerDown_Click(sender As Object, e As EventArgs) Handles tbLayerDown.Click, mnuLayerDown2.Click, mnuLayerDown.Click
        Try
            ' Without a selected layer nothing moves and the map is not marked modified.
            If GISMap.Layers.SelectedLayer IsNot Nothing Then
                moveLayerDown()
                IsModified = True
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerRemove_Click(sender As Object, e As EventArgs) Handles mnuLayerRemove2.Click, tbLayerRemove.Click, mnuLayerRemove.Click
        Try
            If GISMap.Layers.SelectedLayer IsNot Nothing Then
                GISMap.Layers.Remove(GISMap.Layers.SelectedLayer)
                GISLegend.RefreshNodes()
                ' Once the last layer is gone, the project projection falls back to geographic WGS
                ' 1984.
                If GISMap.Layers.Count = 0 Then ProjectProjection = KnownCoordinateSystems.Geographic.World.WGS1984
                IsModified = True
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerRemoveAll_Click(sender As Object, e As EventArgs) Handles mnuLayerRemoveAll2.Click, mnuLayerRemoveAll.Click, tbRemoveAll.Click
        Try
            ' The stations-layer reference is cleared before the layers it points into are
            ' removed.
            WRDBStationsLayer = Nothing
            GISMap.Layers.Clear()
            GISLegend.RefreshNodes()
            SetBasemap("None")
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerTop_Click(sender As Object, e As EventArgs) Handles tbLayerTop.Click, mnuLayerTop2.Click, mnuLayerTop.Click
        Try
            ' No selection check is made here; the map is marked modified whether or not anything
            ' moved. The same holds for the bottom and up handlers.
            moveLayerTop()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerBot_Click(sender As Object, e As EventArgs) Handles mnuLayerBot.Click, mnuLayerBot2.Click, tbLayerBot.Click
        Try
            moveLayerBottom()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerUp_Click(sender As Object, e As EventArgs) Handles tbLayerUp.Click, mnuLayerUp2.Click, mnuLayerUp.Click
        Try
            moveLayerUp()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLocate_Click(sender As Object, e As EventArgs) Handles mnuLocate.Click
        Try
            ' A cancelled input box gives an empty string, and the location button is still
            ' clicked with it.
            txtLocation.Text = InputBox("Enter the Station ID you wish to use as a new center point on the map:", "Locate")
            btnLocation.PerformClick()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuView_Click(sender As Object, e As EventArgs) Handles mnuZoomWindow.Click, mnuZoomIn.Click, mnuZoomOut.Click, mnuZoomPrevious.Click, mnuZoomExtents.Click, mnuPan.Click, mnuCopyToClipboard.Click, mnuZoomWindow2.Click, mnuZoomIn2.Click, mnuZoomOut2.Click, mnuZoomPrevious2.Click, mnuZoomExtents2.Click, mnuPan2.Click, mnuCopyClipboard2.Click, tbZoomIn.Click, tbZoomWindow.Click, tbZoomOut.Click, tbZoomPrevious.Click, tbZoomExtents.Click, tbPan.Click, tbCopy.Click, mnuViewSelect.Click, mnuSelect2.Click, tbSelect.Click
        Try
            ' Every mode check mark is cleared first so only the new mode shows as checked.
            tbZoomIn.Checked = False
            tbZoomOut.Checked = False
            tbZoomWindow.Checked = False
            tbPan.Checked = False
            mnuViewSelect.Checked = False
            mnuZoomIn.Checked = False
            mnuZoomOut.Checked = False
            mnuZoomWindow.Checked = False
            mnuPan.Checked = False
            mnuSelect2.Checked = False
            mnuZoomIn2.Checked = False
            mnuZoomOut2.Checked = False
            mnuZoomWindow2.Checked = False
            mnuPan2.Checked = False
            With GISMap
                If sender Is mnuViewSelect Or sender Is mnuSelect2 Or sender Is tbSelect Then
                    ' Select uses a combined select-and-pan map function instead of a plain
                    ' function mode.
                    .ActivateMapFunction(New MapFunctionSelectPan(GISMap))
                    mnuViewSelect.Checked = True
                    mnuSelect2.Checked = True
                ElseIf sender Is mnuZoomWindow Or sender Is mnuZoomWindow2 Or sender Is tbZoomWindow Then
                    ' Zoom window and zoom in both set the ZoomIn mode; only zoom in also zooms
                    ' once immediately.
                    .FunctionMode = DotSpatial.Controls.FunctionMode.ZoomIn
                    tbZoomWindow.Checked = True
                    mnuZoomWindow.Checked = True
                    mnuZoomWindow2.Checked = True
                ElseIf sender Is mnuZoomIn Or sender Is mnuZoomIn2 Or sender Is tbZoomIn Then
                    .FunctionMode = DotSpatial.Controls.FunctionMode.ZoomIn
                    .ZoomIn()
                    tbZoomIn.Checked = True
                    mnuZoomIn.Checked = True
                    mnuZoomIn2.Checked = True
                ElseIf sender Is mnuZoomOut Or sender Is mnuZoomOut2 Or sender Is tbZoomOut Then
                    .ZoomOut()
                    .FunctionMode = DotSpatial.Controls.FunctionMode.ZoomOut
                    tbZoomOut.Checked = True
                    mnuZoomOut.Checked = True
                    mnuZoomOut2.Checked = True
                ElseIf sender Is mnuZoomPrevious Or sender Is mnuZoomPrevious2 Or sender Is tbZoomPrevious Then
                    ' Zoom previous and zoom to extents leave the function mode as it is and only
                    ' check the Select items.
                    .ZoomToPrevious()
                    mnuViewSelect.Checked = True
                    mnuSelect2.Checked = True
                ElseIf sender Is mnuZoomExtents Or sender Is mnuZoomExtents2 Or sender Is tbZoomExtents Then
                    ZoomExtents()
                    mnuViewSelect.Checked = True
                    mnuSelect2.Checked = True
                ElseIf sender Is mnuPan Or sender Is mnuPan2 Or sender Is tbPan Then
                    .FunctionMode = DotSpatial.Controls.FunctionMode.Pan
                    tbPan.Checked = True
                    mnuPan.Checked = True
                    mnuPan2.Checked = True
                ElseIf sender Is mnuCopyToClipboard Or sender Is mnuCopyClipboard2 Or sender Is tbCopy Then
                    ' Pending messages are processed first so the map is repainted before CopyMap
                    ' captures it.
                    Windows.Forms.Application.DoEvents()
                    CopyMap(GISMap)
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuViewAnimate_Click(sender As Object, e As EventArgs) Handles mnuViewAnimate.Click
        Try
            tblData.Visible = True
            ' The play button and the timer follow the menu's check state, while IsAnimating is
            ' set to True either way.
            tbAnimPlay.Checked = mnuViewAnimate.Checked
            AnimTimer.Enabled = tbAnimPlay.Checked
            AnimationInfo.IsAnimating = True
            ' With the progress handler removed, the map reports no progress while animating.
            GISMap.ProgressHandler = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

End Class
