' Every menu item of the main form is routed through one click handler that keys on the clicked
' item's Name and dispatches to the frmMain command method with the arguments that item needs.
' Before dispatching, it ignores clicks while the active browser is still filling. Outside view
' forms it also ignores edit, select and output items whose top-level menu cannot be used. Any
' exception a command throws is caught in one place and shown through ErrorMsg. Two GIS commands
' for the MapWindow host follow: GISConsolidate picks the shape folder, rebuilds the station point
' layer through AddWRDBLayer and passes station/PCode statistics to frmConsolidate, while
' GISImport checks the connection and table structures before frmImportGIS imports into the active
' table.
Imports System.Windows.Forms
Imports WRDB.MapWindow
Imports WRDB.Graph.modGraph
Imports WRDB.Download.modDownload
Imports WRDB.Report
Imports WRDB.WQHelp
Imports Ookii.Dialogs.WinForms
Imports WRDB.Project
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared Click handler for the menu items; which command runs depends only on the sender's
    ''' Name, so the case labels below must match the designer names exactly.
    ''' </summary>
    Private Sub mnu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The Try covers the guards and the whole dispatch, so an exception from any command, or
        ' from a bad cast of the sender, ends here instead of reaching the form.
        Try

            'if user clicks on a menu item, then stop fill for active browser
            ProgressCancel = False
            ' While the active browser has not finished filling its grid, the click is dropped
            ' entirely; ProgressCancel has already been reset to False just above, so no cancel
            ' request is raised by this path. With no active browser the check is skipped.
            If Not ActiveBrowser Is Nothing Then
                If ActiveBrowser.FillIsComplete = False Then
                    Exit Sub
                End If
            End If

            ' DirectCast requires the sender to be a ToolStripMenuItem; any other sender throws
            ' InvalidCastException, which the Catch below reports.
            Dim mnuName As String = DirectCast(sender, ToolStripMenuItem).Name

            ' These guards run only when IsViewForm is False and match on the name prefix.
            ' Renaming an item away from mnuEdit, mnuSelect or mnuOutput drops it from the check,
            ' and mnuExport, mnuRpt, mnuGraph and mnuCalc items are never checked here.
            ' Without an MDI area (in the MapWindow host) these menus are hidden and the browsers carry them.
            If IsViewForm = False Then

                If mnuName.StartsWith("mnuEdit") Then
                    ' The click passes only if the top menu is enabled and is either visible or
                    ' the form is not an MDI container. For example, a hidden but enabled Edit
                    ' menu passes in the MapWindow host but is rejected when the form is an MDI
                    ' container.
                    If Not (mnuEdit.Enabled And (mnuEdit.Visible Or Not IsMdiContainer)) Then
                        'user somehow clicked on disabled edit menu
                        Exit Sub
                    End If
                End If
                If mnuName.StartsWith("mnuSelect") Then
                    If Not (mnuSelect.Enabled And (mnuSelect.Visible Or Not IsMdiContainer)) Then
                        'user somehow clicked on disabled select menu
                        Exit Sub
                    End If
                End If
                If mnuName.StartsWith("mnuOutput") Then
                    If Not (mnuOutput.Enabled And (mnuOutput.Visible Or Not IsMdiContainer)) Then
                        'user somehow clicked on disabled output menu
                        Exit Sub
                    End If
                End If
            End If

            ' The cases are compared in order and the first whose item Name equals mnuName runs; a
            ' name matching no case does nothing.
            Select Case mnuName
                Case mnuFileSelectWorkspace.Name
                    FileSelectWorkspace()
                Case mnuFileNewProject.Name
                    ' The project is added to the recent list only when creating it succeeds,
                    ' whereas Open Project below adds it whatever FileOpenProject did.
                    If FileNewProject() Then
                        AddMruProject()
                    End If
                Case mnuFileOpenProject.Name
                    FileOpenProject()
                    AddMruProject()
                Case mnuFilePrefs.Name
                    FileProjectPrefs()
                Case mnuFileNewWorking.Name
                    FileNewWorking(True)
                Case mnuFileOpenWorking.Name
                    FileOpenWorking()
                    AddMruTable()
                Case mnuFileOpenMaster.Name
                    FileOpenMaster("")
                    AddMruTable()
                Case mnuFileOpenSupport.Name
                    FileOpenSupport()
                Case mnuFileOpenAlternate.Name
                    FileOpenAlternate()
                    AddMruTable()
                Case mnuFileLogin.Name
                    FileLogin()
                Case mnuFileOpenFile.Name
                    FileOpenDataFile()
                Case mnuFileSaveFile.Name
                    ' Save File reuses the Export command on the active table, differing from
                    ' mnuExportFile only in passing True as the second argument.
                    OutputExport(ActiveTableName, True, False, "", "")
                Case mnuFileConvertFile.Name
                    ' Convert File and Import LSPC both go to EditImportLSPC, told apart only by
                    ' the Boolean argument (True here, False for the import item).
                    EditImportLSPC(True)
                Case mnuFileOpenExternal.Name
                    FileOpenConnection()
                Case mnuFileGIS.Name
                    FileGIS()
                Case mnuFileGoogle.Name
                    FileGoogle()
                Case mnuFileGISAnimate.Name
                    AnimateGIS()
                Case mnuFileGraph.Name
                    ShowGraph()
                Case mnuFilePrintSetup.Name
                    FilePrinterSetup()
                Case mnuFilePrint.Name
                    FilePrintSelected()
                Case mnuFileExit.Name
                    Me.Close()
                Case mnuMgmtProjectStatus.Name
                    FileMgmtProjectStatus()
                Case mnuMgmtProjectBackup.Name
                    FileMgmtProjectBackup(frmArchive.enumArchiveOption.None)
                Case mnuMgmtProjectRestore.Name
                    FileMgmtProjectRestore()
                Case mnuMgmtProjectCopy.Name
                    FileMgmtProjectCopy()
                Case mnuMgmtUpgradeWiz.Name
                    FileMgmtUpgradeWizard()
                Case mnuMgmtRebuildPDox.Name
                    RebuildParadox()
                Case mnuMgmtSupportImport.Name
                    FileMgmtSupportImport()
                Case mnuMgmtSupportCopy.Name
                    FileMgmtSupport()
                Case mnuFileExplore.Name
                    FileMgmtExplore()
                Case mnuUserProject.Name
                    FileUserProject()

                Case mnuUserDisable.Name
                    FileUserDisable()
                Case mnuUserReport.Name
                    FileUserReport()
                Case mnuUserMsg.Name
                    FileUserMsg()
                Case mnuUserCheck.Name
                    ' FileUserCheck returns False when it found nothing to show, and only then is
                    ' the user told there are no pending messages.
                    If FileUserCheck() = False Then WarningMsg("No pending messages were found.", "", Nothing, False, "Check Messages")
                Case mnuUserClear.Name
                    FileUserClear()

                Case mnuEditMaster.Name
                    EditMaster()
                Case mnuEditCopy.Name
                    EditCopy()
                Case mnuEditDataEntry.Name
                    EditDataEntry()
                Case mnuEditBackup.Name
                    EditBackup()
                Case mnuEditRestore.Name
                    EditRestore()
                Case mnuEditPaste.Name
                    'edit paste will paste clipboard to active browser - stopped fill
                    EditPaste()
                Case mnuEditDelete.Name
                    ' The table-level edit commands act on ActiveTableName, the table of the
                    ' current browser.
                    EditDeleteRecords(ActiveTableName)
                Case mnuEditDeleteAll.Name
                    EditDelete()
                Case mnuEditChange.Name
                    EditChangeRecords(ActiveTableName)
                Case mnuEditSearch.Name
                    EditSearchTables()
                Case mnuEditCheck.Name
                    EditCheckTables()
                Case mnuEditConvert.Name
                    EditConvertRecords(ActiveTableName)
                Case mnuEditCompress.Name
                    EditCompressTable(ActiveTableName)
                Case mnuEditInfo.Name
                    EditTableInfo(ActiveTableName)
                Case mnuEditJournal.Name
                    EditJournal(ActiveTableName)
                Case mnuEditCount.Name
                    EditCountRecords()
                Case mnuEditImportFile.Name
                    EditImportFile("")
                Case mnuEditImportLSPC.Name
                    EditImportLSPC(False)
                Case mnuEditImportDownload.Name
                    ImportDownload()
                Case mnuEditImportICIS.Name
                    EditImportICIS()
                Case mnuEditImportSB19.Name
                    EditImportSB19()
                Case mnuEditAppend.Name
                    EditAppend()
                Case mnuEditGrid.Name
                    EditGrid()
                Case mnuEditAppendRecord.Name
                    ' These four items are forwarded to the matching Options item of the active
                    ' browser through PerformClick, so the browser's own handler does the work;
                    ' they need an active browser, otherwise the access throws and the Catch
                    ' reports it.
                    ActiveBrowser.mnuOptionsAppend.PerformClick()
                Case mnuEditDeleteRecord.Name
                    ActiveBrowser.mnuOptionsDelete.PerformClick()
                Case mnuEditDropdowns.Name
                    ActiveBrowser.mnuOptionsDropdowns.PerformClick()
                Case mnuEditFind.Name
                    ActiveBrowser.mnuOptionsFind.PerformClick()
                Case mnuEditFilter.Name
                    EditSelect()
                Case mnuEditSort.Name
                    EditSort()
                Case mnuEditRefresh.Name
                    EditRefresh()
                Case mnuEditShowAll.Name
                    EditShowAll()
                Case mnuEditResetOwner.Name
                    EditResetOwner()
                Case mnuEditValidate.Name
                    EditValidate()
                Case mnuEditTransfer.Name
                    EditTransfer()
                Case mnuCalcNew.Name
                    EditCalcNew()
                Case mnuCalcAggregate.Name
                    EditCalcAggregate()
                Case mnuCalcDOSat.Name
                    EditCalcDO()
                Case mnuCalcLoad.Name
                    EditCalcLoad()
                Case mnuCalcTSI.Name
                    EditCalcTSI()
                Case mnuCalcWQI.Name
                    EditCalcWQI()
                Case mnuCalcLowFlow.Name
                    EditCalcLowFlow()
                Case mnuCalcSynth.Name
                    EditCalcSynth()

                Case mnuSelectAll.Name
                    SelectAll(False)
                Case mnuSelectAllTables.Name
                    SelectAllTables()
                Case mnuSelectRanges.Name
                    SelectRanges()
                Case mnuSelectAdvanced.Name
                    SelectAdvanced()
                Case mnuSelectSQL.Name
                    SelectSQL()
                Case mnuSelectDisplay.Name
                    ' SelectDisplay is called with 0 from this menu item.
                    SelectDisplay(0)
                Case mnuSelectSavePrevious.Name
                    SelectSavePrevious()
                Case mnuSelectEdit.Name
                    SelectEdit()
                Case mnuSelectDelete.Name
                    SelectDelete()

                Case mnuExportFile.Name
                    OutputExport(ActiveTableName, False, False, "", "")
                Case mnuExportMultFiles.Name
                    OutputExportMult(ActiveTableName)
                Case mnuExportLSPC.Name
                    OutputLSPC(ActiveTableName)
                Case mnuExportJoin.Name
                    OutputJoin(ActiveTableName)
                Case mnuOutputSave.Name
                    OutputSave("")
                Case mnuOutputMove.Name
                    OutputMove()
                Case mnuOutputGISPoints.Name
                    ' The three GIS output items share OutputGIS and differ only in the
                    ' clsProject.enumGisOutputOption value: points, grid or both.
                    OutputGIS(clsProject.enumGisOutputOption.Points)
                Case mnuOutputGISGrid.Name
                    OutputGIS(clsProject.enumGisOutputOption.Grid)
                Case mnuOutputGISBoth.Name
                    OutputGIS(clsProject.enumGisOutputOption.Both)
                Case mnuGISConsolidate.Name
                    GISConsolidate()
                Case mnuGISImport.Name
                    GISImport()
                Case mnuOutputView.Name
                    OutputView()
                Case mnuRptStaPCode.Name
                    ' Each summary, sort and screening report item maps to one enumReportType
                    ' value and calls OutputReport with the same remaining arguments.
                    OutputReport(enumReportType.SumStaPCode, False, "", "")
                Case mnuRptPCodeSta.Name
                    OutputReport(enumReportType.SumPCodeSta, False, "", "")
                Case mnuRptCCodePCodeSta.Name
                    OutputReport(enumReportType.SumCCodePCodeSta, False, "", "")
                Case mnuRptSta.Name
                    OutputReport(enumReportType.SumSta, False, "", "")
                Case mnuRptPCode.Name
                    OutputReport(enumReportType.SumPCode, False, "", "")
                Case mnuRptCCode.Name
                    OutputReport(enumReportType.SumCCode, False, "", "")
                Case mnuRptCCodeRCode.Name
                    OutputReport(enumReportType.SumCCodeRCode, False, "", "")
                Case mnuRptCCodePCode.Name
                    OutputReport(enumReportType.SumCCodePCode, False, "", "")
                Case mnuRptStats.Name
                    OutputReport(enumReportType.SumStats, False, "", "")
                Case mnuRptCompStats.Name
                    OutputReport(enumReportType.SumCompStats, False, "", "")
                Case mnuRptExcursions.Name
                    OutputReport(enumReportType.SumExcursions, False, "", "")
                Case mnuRptSortSta.Name
                    OutputReport(enumReportType.SortSta, False, "", "")
                Case mnuRptSortPCode.Name
                    OutputReport(enumReportType.SortPCode, False, "", "")
                Case mnuRptSortCCode.Name
                    OutputReport(enumReportType.SortCCode, False, "", "")
                Case mnuRptSortDate.Name
                    OutputReport(enumReportType.SortDate, False, "", "")
                Case mnuRptScreenLab.Name
                    OutputReport(enumReportType.ScreenLab, False, "", "")
                Case mnuRptScreenCrit.Name
                    OutputReport(enumReportType.ScreenCrit, False, "", "")
                Case mnuRptScreenOutliers.Name
                    OutputReport(enumReportType.ScreenOutliers, False, "", "")
                Case mnuRptAnnual.Name
                    OutputReport(enumReportType.SumAnnual, False, "", "")
                Case mnuRptSQLConfig.Name
                    SQLConfig()
                Case mnuRptAvail.Name
                    OutputReportAvail()
                Case mnuRptPowerBI.Name
                    ' Opens a fixed web address through the shell, so it appears in the user's
                    ' default browser instead of inside the application.
                    Process.Start("https://app.powerbi.com/sharedwithme")
                Case mnuRptSavedCreate.Name, mnuExportSavedCreate.Name
                    ' Create is shared by the Report and Export menus; the flag passed is True
                    ' only when the sender is the Report menu's item and False for the Export one.
                    OutputSavedReportCreate(sender Is mnuRptSavedCreate)
                Case mnuRptSavedEdit.Name, mnuExportSavedEdit.Name
                    OutputSavedReportEdit()
                Case mnuRptSavedDelete.Name, mnuExportSavedDelete.Name
                    OutputSavedReportDelete()
                Case mnuGraphTS.Name
                    ' Each graph item maps to one enumGraphType value and calls OutputGraph with
                    ' False.
                    OutputGraph(enumGraphType.TimeSeries, False)
                Case mnuGraphLong.Name
                    OutputGraph(enumGraphType.LongSection, False)
                Case mnuGraphDepth.Name
                    OutputGraph(enumGraphType.DepthProfile, False)
                Case mnuGraphWidth.Name
                    OutputGraph(enumGraphType.WidthProfile, False)
                Case mnuGraphScatter.Name
                    OutputGraph(enumGraphType.ScatterPlot, False)
                Case mnuGraphProb.Name
                    OutputGraph(enumGraphType.Probability, False)
                Case mnuGraphFlowDuration.Name
                    OutputGraph(enumGraphType.FlowDuration, False)
                Case mnuGraphFreq.Name
                    OutputGraph(enumGraphType.Frequency, False)
                Case mnuScriptEdit.Name
                    ScriptEdit()
                Case mnuScriptDelete.Name
                    ScriptDelete()
                Case mnuWindowClose1.Name
                    ' The null-conditional call makes Close Window do nothing when no browser is
                    ' active.
                    ActiveBrowser?.Close()
                Case mnuWindowCloseAll.Name
                    ' Closes every form held in WRDBForms, one Close call per form.
                    For Each frm As Form In WRDBForms
                        frm.Close()
                    Next
                Case mnuWindowCascade.Name
                    ' LayoutMdi arranges the MDI child windows of this form; the four items differ
                    ' only in the MdiLayout value.
                    Me.LayoutMdi(MdiLayout.Cascade)
                Case mnuWindowTileHoriz.Name
                    Me.LayoutMdi(MdiLayout.TileHorizontal)
                Case mnuWindowTileVert.Name
                    Me.LayoutMdi(MdiLayout.TileVertical)
                Case mnuWindowArrange.Name
                    Me.LayoutMdi(MdiLayout.ArrangeIcons)
                Case mnuHelpContents.Name
                    HelpContents()
                Case mnuHelpTechSupport.Name
                    HelpTechSupport()
                Case mnuHelpEMail.Name
                    HelpEMail()
                Case mnuHelpGettingStarted.Name
                    Dim gettingStartedform As New frmGettingStarted
                    ' The dialog is modal and owned by the main form, so the main form stays
                    ' blocked until it closes.
                    gettingStartedform.ShowDialog(Me)
                Case mnuHelpWeb.Name
                    HelpWebSite()
                Case mnuHelpRegister.Name
                    HelpRegister()
                Case mnuHelpWhatsThis.Name
                    WhatsThisMode(Me)
                Case mnuHelpVersion.Name
                    HelpVersion()
                Case mnuHelpUpdates.Name
                    ' Check for Updates
                    MainWRDB.UpdatesInstalled(True)
                Case mnuHelpAbout.Name
                    HelpAbout()
            End Select
        Catch ex As Exception
            ' An empty message is passed with the exception, so ErrorMsg builds what it shows from
            ' the exception itself.
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' GIS | Consolidate Statistics (in the MapWindow host): the selected records' statistics by station and PCode,
    ''' which frmConsolidate rolls up into the polygons of a layer of the host's map, through the WRDB layer.
    ''' </summary>
    Private Sub GISConsolidate()
        ' When ConfirmSelection returns False, nothing is built or shown.
        If Not ConfirmSelection() Then Return
        ' Shapes go to the project's GIS folder when one is set and exists, else to the temporary folder.
        MainWRDB.WRDBShapeDirectory = If(Project.GisDirectory <> "" AndAlso My.Computer.FileSystem.DirectoryExists(Project.GisDirectory), Project.GisDirectory, clsProject.TempPath)
        ' The station layer is rebuilt from the current selection before the statistics are read,
        ' so the map and the statistics come from the same selected records.
        AddWRDBLayer()
        ' One row per station and PCode among the records whose Selected_By matches the SelBy
        ' parameter. For example, results 2, 4 and 9 for one pair give NumResult 3, MinResult 2,
        ' MaxResult 9 and AvgResult 5.
        Dim dtResults As DataTable = SelectedRecordsTable(String.Format("SELECT Dta.Station_ID, Dta.PCode, COUNT(Dta.Result) AS NumResult, MIN(Dta.Result) AS MinResult, MAX(Dta.Result) AS MaxResult, AVG(Dta.Result) AS AvgResult FROM {0} Dta WHERE Dta.Selected_By={1} GROUP BY Dta.Station_ID, Dta.PCode",
                                                                        Project.FullTableName(clsProject.TempData), Project.DB.ParameterName("SelBy")))
        ' The Using block disposes the dialog once ShowDialog returns.
        Using frm As New frmConsolidate(dtResults)
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Puts the WRDB layer on the MapWindow host's map in place of any earlier one: a point shapefile in the WRDB shape
    ''' directory of the selected records' stations that have a location, its first field Station_ID.
    ''' </summary>
    Private Sub AddWRDBLayer()
        With MainWRDB
            ' LayerIndex gives the position of the layer with this name; only a value of zero or
            ' more is treated as an existing layer.
            Dim Index As Integer = atcMwGisUtility.GisUtil.LayerIndex(.WRDBLayerName)
            ' Removing the old layer first keeps a second layer of the same name from being added
            ' and lets its shapefile be deleted and recreated below.
            If Index >= 0 Then .MapWin.Layers.Remove(Index)
            ' DISTINCT gives each station once however many selected records it has. The inner
            ' join and the two IS NOT NULL tests drop stations that are missing from the Stations
            ' table or lack a coordinate, so every row can become a point.
            Dim Stations As DataTable = SelectedRecordsTable(String.Format("SELECT DISTINCT Stations.Station_ID, Stations.Latitude, Stations.Longitude FROM {0} Dta INNER JOIN {1} Stations ON Dta.Station_ID=Stations.Station_ID WHERE Dta.Selected_By={2} AND Stations.Latitude IS NOT NULL AND Stations.Longitude IS NOT NULL",
                                                                           Project.FullTableName(clsProject.TempData), Project.FullTableName(clsProject.enumTableTypes.Stations), Project.DB.ParameterName("SelBy")))
            Dim FileName As String = IO.Path.Combine(.WRDBShapeDirectory, .WRDBLayerName & ".shp")
            ' Any shapefile left at this path is deleted so that CreateNew starts from an empty
            ' file.
            MapWinGeoProc.DataManagement.DeleteShapefile(FileName)
            Dim sf As New MapWinGIS.Shapefile
            sf.CreateNew(FileName, MapWinGIS.ShpfileType.SHP_POINT)
            ' Station_ID is inserted as field 0, the index EditCellValue writes to for each shape
            ' below.
            sf.EditInsertField(New MapWinGIS.Field With {.Name = "Station_ID", .Type = MapWinGIS.FieldType.STRING_FIELD}, 0)
            For Each Station As DataRow In Stations.Rows
                Dim shp As New MapWinGIS.Shape
                shp.Create(MapWinGIS.ShpfileType.SHP_POINT)
                ' Longitude is the x coordinate and Latitude the y coordinate of the single point
                ' in each shape.
                shp.InsertPoint(New MapWinGIS.Point With {.x = CDbl(Station("Longitude")), .y = CDbl(Station("Latitude"))}, 0)
                ' Inserting at index NumShapes appends the shape, so NumShapes - 1 on the next
                ' line is its index. For the first station it goes in at 0, NumShapes becomes 1,
                ' and row 0 gets the Station_ID.
                sf.EditInsertShape(shp, sf.NumShapes)
                sf.EditCellValue(0, sf.NumShapes - 1, Station("Station_ID"))
            Next
            ' Ends editing and saves the new shapes and attribute values to disk before the file
            ' is closed and handed to the map.
            sf.StopEditingShapes(True, True)
            sf.Close()
            ' Layers.Add loads the saved file under the layer name and returns the new layer. Its
            ' Handle is then moved to position 0 of the group whose handle GroupHandle returns for
            ' WRDBGroupName.
            .MapWin.Layers.MoveLayer(.MapWin.Layers.Add(FileName, .WRDBLayerName).Handle, 0, atcMwGisUtility.GisUtil.GroupHandle(.WRDBGroupName))
        End With
    End Sub

    ''' <summary>
    ''' GIS | Import Data from BASINS (in the MapWindow host): the data that BASINS downloaded into the folder of the
    ''' host's project, imported by frmImportGIS into the active table.
    ''' </summary>
    Private Sub GISImport()
        ' The import needs an active browser, a working connection and a data table of the
        ' expected structure; if any check fails, nothing happens.
        If ActiveBrowser Is Nothing OrElse Not TestConnection() OrElse Not CheckDataTableStructure(ActiveTableName, Nothing) Then Return
        ' The support tables must exist and have the expected structure before importing.
        If Not CheckSupportTablesExist() OrElse Not CheckSupportTableStructures() Then Return
        ' When the host's project has no file name the path is empty, and an empty folder is
        ' passed to the dialog instead of calling GetDirectoryName.
        Dim ProjectFile As String = MainWRDB.MapWin.Project.FileName
        ' The importer is created with the print document and the current project, and its Using
        ' block disposes it after the dialog closes.
        Using WRDBImport As New WRDB.Import.clsWRDBImport(PrintDoc, Project)
            ' InitializeImport prepares the importer before the dialog uses it; the True argument
            ' is passed only from this GIS path in this handler.
            InitializeImport(WRDBImport, True)
            Using frm As New frmImportGIS(If(ProjectFile = "", "", IO.Path.GetDirectoryName(ProjectFile)), WRDBImport)
                ' Every open form is refreshed only when the dialog returns OK, so a cancelled
                ' import leaves the displays as they were.
                If frm.ShowDialog(Me) = DialogResult.OK Then RefreshAllForms()
            End Using
        End Using
    End Sub

End Class
