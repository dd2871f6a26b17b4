' Routes toolbar clicks to the menu items that do the actual work, handles picks from the
' recent-project and recent-table lists, and keeps every menu and toolbar button's visible and
' enabled state in step with the current project, login, user role and active browser window.
' EnableBrowserMenus first sets menu states from the role flags and the active browser. It then
' copies those states onto the toolbar buttons, so the toolbar always follows the menus and never
' the other way round. Several buttons are assigned more than once, and the last assignment in the
' method is the one that holds. The local bEditMaster is reused for three different gates along
' the way.
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.Win32
Imports WRDB.Project

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each toolbar button is mapped to its menu counterpart by comparing the clicked item's Name,
    ''' so the menu handlers hold the only implementation of each command. Toolbar items not listed
    ''' here, such as tbSavedSQL and tbSavedRpt, fall through the Select with no action.
    ''' </summary>
    Private Sub tbMain_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles tbMain.ItemClicked
        Try

            ' Lets pending window messages, such as the repaint of the pressed button, be
            ' processed before a possibly lengthy menu command starts.
            Application.DoEvents()
            ' Matching is by Name string, not object identity, so each toolbar item needs a
            ' distinct Name for its case to be reached.
            Select Case e.ClickedItem.Name
                Case tbNewProject.Name
                    ' PerformClick raises the menu item's Click event, so whatever that handler
                    ' does runs on this same call stack and inside this Try.
                    mnuFileNewProject.PerformClick()
                Case tbOpenProject.Name
                    mnuFileOpenProject.PerformClick()
                Case tbPrefs.Name
                    mnuFilePrefs.PerformClick()
                Case tbExplore.Name
                    mnuFileExplore.PerformClick()
                Case tbLogin.Name
                    mnuFileLogin.PerformClick()
                Case tbNewWorking.Name
                    mnuFileNewWorking.PerformClick()
                Case tbOpenWorking.Name
                    mnuFileOpenWorking.PerformClick()
                Case tbOpenMaster.Name
                    mnuFileOpenMaster.PerformClick()
                Case tbOpenAlt.Name
                    mnuFileOpenAlternate.PerformClick()
                Case tbOpenSupport.Name
                    mnuFileOpenSupport.PerformClick()
                Case tbPageSetup.Name
                    mnuFilePrintSetup.PerformClick()
                Case tbPrint.Name
                    mnuFilePrint.PerformClick()
                Case tbOpenFile.Name
                    mnuFileOpenFile.PerformClick()
                Case tbOpenExternal.Name
                    mnuFileOpenExternal.PerformClick()
                Case tbEditGrid.Name
                    mnuEditGrid.PerformClick()
                Case tbEditDataEntry.Name
                    mnuEditDataEntry.PerformClick()
                Case tbEditBackup.Name
                    mnuEditBackup.PerformClick()
                Case tbEditRestore.Name
                    mnuEditRestore.PerformClick()
                Case tbCopySelected.Name
                    mnuEditCopy.PerformClick()
                Case tbImportPaste.Name
                    mnuEditPaste.PerformClick()
                Case tbDeleteSelected.Name
                    mnuEditDelete.PerformClick()
                Case tbDeleteAll.Name
                    mnuEditDeleteAll.PerformClick()
                Case tbChangeSelected.Name
                    mnuEditChange.PerformClick()
                Case tbEditTS.Name
                    mnuEditTimeSeries.PerformClick()
                Case tbDownload.Name
                    mnuEditImportDownload.PerformClick()
                Case tbImportFile.Name
                    mnuEditImportFile.PerformClick()
                Case tbImportSB19.Name
                    mnuEditImportSB19.PerformClick()
                Case tbAppend.Name
                    mnuEditAppend.PerformClick()
                Case tbCalcNew.Name
                    mnuCalcNew.PerformClick()
                Case tbCalcAgg.Name
                    mnuCalcAggregate.PerformClick()
                Case tbCalcDO.Name
                    mnuCalcDOSat.PerformClick()
                Case tbCalcLoad.Name
                    mnuCalcLoad.PerformClick()
                Case tbCalcTSI.Name
                    mnuCalcTSI.PerformClick()
                Case tbCalcWQI.Name
                    mnuCalcWQI.PerformClick()
                Case tbCalcLowFlow.Name
                    mnuCalcLowFlow.PerformClick()
                Case tbValidate.Name
                    mnuEditValidate.PerformClick()
                Case tbTransfer.Name
                    mnuEditTransfer.PerformClick()
                Case tbSelectAll.Name
                    mnuSelectAll.PerformClick()
                Case tbSelectAllTbl.Name
                    mnuSelectAllTables.PerformClick()
                Case tbSelectRng.Name
                    mnuSelectRanges.PerformClick()
                Case tbSelectAdv.Name
                    mnuSelectAdvanced.PerformClick()
                Case tbSelectSQL.Name
                    mnuSelectSQL.PerformClick()
                Case tbSelectShow.Name
                    mnuSelectDisplay.PerformClick()
                Case tbRptSP.Name
                    mnuRptStaPCode.PerformClick()
                Case tbRptPS.Name
                    mnuRptPCodeSta.PerformClick()
                Case tbRptCPS.Name
                    mnuRptCCodePCodeSta.PerformClick()
                Case tbRptS.Name
                    mnuRptSta.PerformClick()
                Case tbRptP.Name
                    mnuRptPCode.PerformClick()
                Case tbRptCR.Name
                    mnuRptCCodeRCode.PerformClick()
                Case tbRptStats.Name
                    mnuRptStats.PerformClick()
                Case tbSortSta.Name
                    mnuRptSortSta.PerformClick()
                Case tbSortPCode.Name
                    mnuRptSortPCode.PerformClick()
                Case tbSortCCode.Name
                    mnuRptSortCCode.PerformClick()
                Case tbSortDate.Name
                    mnuRptSortDate.PerformClick()
                Case tbGraphEmpty.Name
                    mnuFileGraph.PerformClick()
                Case tbGraphTS.Name
                    mnuGraphTS.PerformClick()
                Case tbGraphLong.Name
                    mnuGraphLong.PerformClick()
                Case tbGraphScatter.Name
                    mnuGraphScatter.PerformClick()
                Case tbGraphDepth.Name
                    mnuGraphDepth.PerformClick()
                Case tbGISPoints.Name
                    mnuOutputGISPoints.PerformClick()
                Case tbGISGrid.Name
                    mnuOutputGISGrid.PerformClick()
                Case tbGISBoth.Name
                    mnuOutputGISBoth.PerformClick()
                Case tbExport.Name
                    mnuExportFile.PerformClick()
                Case tbSave.Name
                    mnuOutputSave.PerformClick()
                Case tbWhatsThis.Name
                    mnuHelpWhatsThis.PerformClick()
                Case tbHelp.Name
                    mnuHelpContents.PerformClick()
            End Select
        Catch ex As Exception
            ' Any exception thrown by the menu handler reached through PerformClick lands here and
            ' goes to ErrorMsg with an empty message, rather than propagating out of the toolbar
            ' event.
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Number is not used here; the project is selected by its name alone. SetProject switches the
    ''' module-level project, Refresh repaints the form, and AddMruProject updates the
    ''' recent-projects list.
    ''' </summary>
    Public Sub mnuRecentProj_Clicked(Number As Integer, ProjectName As String)
        modWRDB.SetProject(ProjectName, False, True)
        Refresh()
        ' The progress handler is attached only when SetProject left a project in place. If none
        ' was opened, this step is skipped, but the recent-project list is still updated below.
        If modWRDB.Project IsNot Nothing Then AddHandler modWRDB.Project.Progress, New clsProject.ProgressEventHandler(AddressOf Project_Progress)
        AddMruProject()
    End Sub

    ''' <summary>
    ''' On a successful open, the table is recorded in the recent list and the method returns early.
    ''' On failure, the entry at position Number is dropped, so a stale table does not keep
    ''' reappearing.
    ''' </summary>
    Public Sub mnuRecentTable_Clicked(Number As Integer, TableName As String)
        If OpenDataTable(TableName, Nothing, "") Then
            AddMruTable()
            Exit Sub
        End If
        mruMenuTable.RemoveFile(Number)
        ' The registry key ends with the current project's name, so each project keeps its own
        ' recent-table list.
        mruMenuTable.SaveToRegistry("Software\VB and VBA Program Settings\WRDB6\Projects\" & Project.Name)
    End Sub


    ''' <summary>
    ''' Every state set here is derived from the current project, its login state and ActiveBrowser.
    ''' Running it again after any of these change brings the menus and toolbar back in line.
    ''' Nothing is toggled relative to its previous value.
    ''' </summary>
    Public Sub EnableBrowserMenus()
        Try
            mnuFilePrefs.Visible = True
            ' bProject separates the no-project case, where project-level File items stay usable,
            ' from the role-checked case.
            Dim bProject As Boolean = (modWRDB.Project IsNot Nothing)
            Dim bEditMaster As Boolean = False
            ' The With block stays in effect even when Project is Nothing. Each member access
            ' through it, such as .Password or .HasTablePermissions, is reached only after a True
            ' bProject or role flag via AndAlso, and every role flag is False without a project.
            With modWRDB.Project
                ' The five role flags stay False when there is no project. Each one is True when
                ' the user holds at least the named role or is logged in, so a login grants every
                ' tier. The Add/Update and Delete flags currently use the same Edit test, and the
                ' two admin flags use the same Admin test.
                Dim bUserRead As Boolean = False
                Dim bUserAddUpdate As Boolean = False
                Dim bUserDelete As Boolean = False
                Dim bAdminAddDeleteUpdate As Boolean = False
                Dim bAdmin As Boolean = False
                If modWRDB.Project IsNot Nothing Then
                    bUserRead = .IsMinUserRole(clsProject.enumRoles.ReadOnly) OrElse .IsLoggedIn
                    bUserAddUpdate = .IsMinUserRole(clsProject.enumRoles.Edit) OrElse .IsLoggedIn
                    bUserDelete = .IsMinUserRole(clsProject.enumRoles.Edit) OrElse .IsLoggedIn
                    bAdminAddDeleteUpdate = .IsMinUserRole(clsProject.enumRoles.Admin) OrElse .IsLoggedIn
                    bAdmin = .IsMinUserRole(clsProject.enumRoles.Admin) OrElse .IsLoggedIn
                End If
                ' With no project, Not bProject keeps these items enabled so a project can be
                ' chosen. With a project, they need at least ReadOnly role or a login. For
                ' example, an open project whose user has no role and is not logged in gives False
                ' Or False, so the items are disabled.
                mnuFileSelectWorkspace.Enabled = Not bProject OrElse bUserRead
                mnuFileNewProject.Enabled = Not bProject OrElse bUserRead
                mnuFileOpenProject.Enabled = Not bProject OrElse bUserRead
                mnuFilePrefs.Enabled = bUserAddUpdate
                mnuFileLogin.Visible = bUserRead
                ' The login button appears only for a project that has a password. AndAlso keeps
                ' .Password from being read when Project is Nothing.
                tbLogin.Visible = bProject AndAlso Not String.IsNullOrEmpty(.Password)

                ' HasTablePermissions is consulted only when the admin-tier flag is already True.
                mnuFileNewWorking.Enabled = bAdminAddDeleteUpdate AndAlso .HasTablePermissions
                mnuFileOpenMaster.Enabled = bUserAddUpdate
                mnuFileOpenSupport.Enabled = bUserAddUpdate
                mnuFileOpenWorking.Enabled = bUserDelete
                mnuFileOpenAlternate.Enabled = bAdminAddDeleteUpdate
                mnuFileOpenExternal.Enabled = bAdminAddDeleteUpdate
                mnuFileMgmt.Visible = bAdmin
                mnuFileUser.Visible = bUserDelete
                mnuUserConfigure.Enabled = bAdmin

                'WRDBMW
                mnuFileDisplayTools.Enabled = bUserAddUpdate
                ' In the MW form mode, the GIS file menu is hidden whatever the role; otherwise it
                ' follows the edit tier.
                mnuFileGIS.Visible = If(IsMWForm, False, bUserAddUpdate)
                mnuFileExplore.Visible = bAdmin
                mnuFileSepExplore.Visible = bAdmin
                ' With no project, the BMD utility and the recent-projects list stay enabled. With
                ' one open, they need the edit tier and read tier respectively.
                mnuFileBMDUtil.Enabled = If(bProject, bUserDelete, True)

                mnuFilePrint.Enabled = bUserAddUpdate
                mnuFileRecentProjects.Enabled = If(bProject, bUserRead, True)
                mnuFileRecentTables.Enabled = bUserAddUpdate
                mnuFileExit.Enabled = True

                'Edit menu
                Dim bTable As Boolean = ActiveBrowser IsNot Nothing
                mnuFilePrintSetup.Enabled = True
                ' This replaces the role-based value set for Print above, so Print ends up
                ' following only whether a browser is active.
                mnuFilePrint.Enabled = bTable
                mnuFileSaveFile.Enabled = bTable

                ' Visible needs both an active browser and an MDI container form, while Enabled
                ' needs only the browser. These two settings later feed the Available checks on
                ' the toolbar buttons.
                mnuEdit.Visible = bTable And IsMdiContainer
                mnuEdit.Enabled = bTable

                mnuSelect.Visible = bTable And IsMdiContainer
                mnuSelect.Enabled = bTable

                mnuOutput.Visible = bTable And IsMdiContainer
                mnuOutput.Enabled = bTable

                'WRDBMW
                mnuHelpUpdates.Visible = bAdmin
                mnuHelpRegister.Visible = bAdmin
                ' In MW form mode, the GIS entries under Output and the points button are hidden,
                ' and the top-level GIS menu is shown instead, but only while a table is open.
                ' Outside MW mode it is the reverse.
                mnuOutputGIS.Visible = If(IsMWForm, False, True)
                tbGISPoints.Visible = If(IsMWForm, False, True)
                mnuGIS.Visible = If(IsMWForm, bTable, False)

                ' Item-level Edit visibility and all per-item enabled states are set only while a
                ' browser is active. Without one, those items keep the values from the previous
                ' call, and their parent menus are hidden and disabled by the bTable assignments
                ' above.
                If ActiveBrowser IsNot Nothing Then
                    With ActiveBrowser
                        ' First use of bEditMaster: editing is shown for a Working table, or for
                        ' any table when AllowEditMaster is set, and only on an MDI container
                        ' form. For example, a Master table with AllowEditMaster False gives
                        ' False, and the editing items below are hidden.
                        bEditMaster = (.TableType = clsProject.enumTableTypes.Working OrElse AllowEditMaster) AndAlso IsMdiContainer
                        mnuEditGrid.Visible = bEditMaster
                        ' Separators follow Available rather than Visible. Visible reads False
                        ' while the parent dropdown is not shown, whereas Available returns the
                        ' item's own setting, so a separator matches the item it sits next to.
                        mnuEditSepGrid.Visible = mnuEditGrid.Available
                        mnuEditPaste.Visible = bEditMaster
                        mnuEditSepPaste.Visible = mnuEditPaste.Available
                        mnuEditDelete.Visible = bEditMaster
                        mnuEditDeleteAll.Visible = bEditMaster
                        mnuEditSepDelete.Visible = mnuEditDelete.Available
                        mnuEditChange.Visible = bEditMaster
                        mnuEditTimeSeries.Visible = bEditMaster
                        mnuEditSepTimeSeries.Visible = mnuEditTimeSeries.Available
                        mnuEditConvert.Visible = bEditMaster

                        ' For a table that cannot be edited, Backup and Restore can still be shown
                        ' by role. For example, a Master table without AllowEditMaster and a user
                        ' with the Edit role shows Backup, but shows Restore only at admin tier.
                        mnuEditBackup.Visible = If(bEditMaster, True, bUserDelete)
                        mnuEditRestore.Visible = If(bEditMaster, True, bAdminAddDeleteUpdate)
                        mnuEditSepBackup.Visible = mnuEditBackup.Available
                        mnuEditDataEntry.Visible = bEditMaster
                        mnuEditImport.Visible = bEditMaster
                        mnuEditImportDownload.Visible = bEditMaster
                        mnuEditImportSB19.Visible = bEditMaster
                        mnuEditAppend.Visible = bEditMaster
                        mnuEditSepAppend.Visible = mnuEditAppend.Available
                        mnuEditValidate.Visible = bEditMaster
                        mnuEditTransfer.Visible = bEditMaster
                        mnuEditSepValidate.Visible = mnuEditValidate.Available

                        ' The master-table editing menu appears only when the active table's type
                        ' is Master, and it needs the admin tier to be usable.
                        mnuEditMaster.Visible = .TableType = clsProject.enumTableTypes.Master
                        mnuEditMaster.Enabled = bAdminAddDeleteUpdate
                        mnuEditBrowser.Enabled = bUserAddUpdate
                        mnuEditGrid.Enabled = bUserDelete
                        mnuEditFind.Enabled = bUserAddUpdate
                        mnuEditFilter.Enabled = bUserAddUpdate
                        mnuEditSort.Enabled = bUserAddUpdate
                        mnuEditRefresh.Enabled = bUserAddUpdate
                        mnuEditResetOwner.Enabled = bAdminAddDeleteUpdate
                        mnuEditShowAll.Enabled = bUserDelete
                        mnuEditCount.Enabled = bUserAddUpdate
                        mnuEditBackup.Enabled = bUserDelete
                        mnuEditRestore.Enabled = bAdminAddDeleteUpdate
                        mnuEditDataEntry.Enabled = bUserDelete
                        mnuEditCopy.Enabled = bUserAddUpdate
                        mnuEditPaste.Enabled = bUserDelete
                        mnuEditDelete.Enabled = bUserDelete
                        mnuEditDeleteAll.Enabled = bAdminAddDeleteUpdate
                        mnuEditChange.Enabled = bUserDelete
                        mnuEditTimeSeries.Enabled = bUserDelete
                        mnuEditConvert.Enabled = bUserDelete
                        mnuEditCheck.Enabled = bAdminAddDeleteUpdate

                        mnuEditSearch.Enabled = bUserAddUpdate
                        mnuEditInfo.Enabled = bUserDelete
                        mnuEditJournal.Enabled = bUserDelete
                        mnuEditImport.Enabled = bUserDelete
                        mnuEditImportDownload.Enabled = bUserDelete
                        mnuEditImportSB19.Enabled = bUserDelete
                        mnuEditAppend.Enabled = bAdminAddDeleteUpdate
                        ' The whole Calc menu follows the delete tier; the calculation toolbar
                        ' buttons are later gated on this value.
                        mnuCalc.Enabled = bUserDelete
                        mnuEditValidate.Enabled = bAdminAddDeleteUpdate
                        mnuEditTransfer.Enabled = bAdminAddDeleteUpdate
                        mnuRpt.Enabled = bUserAddUpdate
                        mnuRptSQLConfig.Enabled = bAdminAddDeleteUpdate
                        mnuRptSavedEdit.Enabled = bAdminAddDeleteUpdate
                        mnuRptSavedDelete.Enabled = bAdminAddDeleteUpdate
                        mnuGraph.Enabled = bUserAddUpdate
                        mnuGIS.Enabled = bUserAddUpdate

                        mnuScripts.Enabled = bUserDelete
                        mnuOutputExport.Enabled = bUserAddUpdate
                        mnuOutputSave.Enabled = bUserDelete
                        mnuOutputMove.Enabled = bUserDelete
                        mnuExportSavedDelete.Enabled = bUserDelete
                        mnuExportSavedDelete.Enabled = bUserDelete

                        ' Window and Help are set only here, so with no active browser they keep
                        ' whatever state they last had.
                        mnuWindow.Enabled = bUserRead
                        mnuHelp.Enabled = bUserRead
                    End With
                End If

                ' Each of these buttons is assigned again further down, and the later assignment
                ' is the one that holds when the method finishes.
                tbEditGrid.Enabled = mnuEditGrid.Visible
                tbImportPaste.Enabled = mnuEditPaste.Visible
                tbDeleteSelected.Enabled = mnuEditDelete.Visible
                tbDeleteAll.Enabled = mnuEditDeleteAll.Visible
                tbChangeSelected.Enabled = mnuEditChange.Visible
                tbEditTS.Enabled = mnuEditTimeSeries.Visible
                tbEditBackup.Enabled = mnuEditBackup.Visible
                tbEditRestore.Enabled = mnuEditRestore.Visible
                tbEditDataEntry.Enabled = mnuEditDataEntry.Visible
                tbImportFile.Enabled = mnuEditImport.Visible
                tbDownload.Enabled = mnuEditImport.Visible
                tbImportSB19.Enabled = mnuEditImport.Visible
                tbAppend.Enabled = mnuEditAppend.Visible
                tbValidate.Enabled = mnuEditValidate.Visible
                tbTransfer.Enabled = mnuEditTransfer.Visible

                ' Each of these buttons is likewise overwritten by the Enabled-and-Available
                ' assignments further down.
                tbAppend.Enabled = (ActiveBrowser IsNot Nothing AndAlso mnuEdit.Available AndAlso mnuEditAppend.Enabled)
                tbImportFile.Enabled = (ActiveBrowser IsNot Nothing AndAlso mnuEdit.Available AndAlso mnuEditImport.Available AndAlso mnuEditImportFile.Enabled)
                tbImportSB19.Enabled = (ActiveBrowser IsNot Nothing AndAlso mnuEdit.Available AndAlso mnuEditImport.Available AndAlso mnuEditImportSB19.Enabled)
                tbDownload.Enabled = (ActiveBrowser IsNot Nothing AndAlso mnuEdit.Available AndAlso mnuEditImport.Available AndAlso mnuEditImportDownload.Enabled)
                tbImportPaste.Enabled = (ActiveBrowser IsNot Nothing AndAlso mnuEdit.Available AndAlso mnuEditPaste.Enabled)
                tbDeleteSelected.Enabled = (ActiveBrowser IsNot Nothing AndAlso mnuEdit.Available AndAlso mnuEditDelete.Enabled)
                tbDeleteAll.Enabled = (ActiveBrowser IsNot Nothing AndAlso mnuEdit.Available AndAlso mnuEditDeleteAll.Enabled)
                tbEditTS.Enabled = (ActiveBrowser IsNot Nothing AndAlso mnuEdit.Available AndAlso mnuEditTimeSeries.Enabled)

                ' File toolbar buttons copy their menu item's Enabled. tbOpenWorking also requires
                ' Available, and tbPrefs and tbExplore are reassigned below with an Available
                ' check.
                tbPrefs.Enabled = mnuFilePrefs.Enabled
                tbExplore.Enabled = mnuFileExplore.Enabled
                tbNewWorking.Enabled = mnuFileNewWorking.Enabled
                tbOpenMaster.Enabled = mnuFileOpenMaster.Enabled
                tbOpenSupport.Enabled = mnuFileOpenSupport.Enabled
                tbOpenWorking.Enabled = mnuFileOpenWorking.Available AndAlso mnuFileOpenWorking.Enabled
                tbOpenAlt.Enabled = mnuFileOpenAlternate.Enabled
                tbOpenExternal.Enabled = mnuFileOpenExternal.Enabled
                tbPrefs.Enabled = mnuFilePrefs.Enabled
                tbPageSetup.Enabled = mnuFilePrintSetup.Enabled
                tbPrint.Enabled = mnuFilePrint.Enabled

                ' These are the final values for the Edit buttons: the matching item must be
                ' enabled and the Edit menu must be available. For example, with a table open on a
                ' form that is not an MDI container, mnuEdit.Visible is False, so every one of
                ' these buttons is disabled even when its menu item is enabled.
                tbEditGrid.Enabled = mnuEditGrid.Enabled And mnuEdit.Available
                tbEditDataEntry.Enabled = mnuEditDataEntry.Enabled And mnuEdit.Available
                tbEditBackup.Enabled = mnuEditBackup.Enabled And mnuEdit.Available
                tbEditRestore.Enabled = mnuEditRestore.Enabled And mnuEdit.Available
                tbCopySelected.Enabled = mnuEditCopy.Enabled And mnuEdit.Available
                tbImportPaste.Enabled = mnuEditPaste.Enabled And mnuEdit.Available
                tbDeleteSelected.Enabled = mnuEditDelete.Enabled And mnuEdit.Available
                tbDeleteAll.Enabled = mnuEditDeleteAll.Enabled And mnuEdit.Available
                tbChangeSelected.Enabled = mnuEditChange.Enabled And mnuEdit.Available
                tbImportFile.Enabled = mnuEditImport.Enabled And mnuEdit.Available
                tbDownload.Enabled = mnuEditImportDownload.Enabled And mnuEdit.Available
                tbImportSB19.Enabled = mnuEditImportSB19.Enabled And mnuEdit.Available
                tbAppend.Enabled = mnuEditAppend.Enabled And mnuEdit.Available
                tbEditTS.Enabled = mnuEditTimeSeries.Enabled And mnuEdit.Available
                tbValidate.Enabled = mnuEditValidate.Enabled And mnuEdit.Available
                tbTransfer.Enabled = mnuEditTransfer.Enabled And mnuEdit.Available
                ' Second use of bEditMaster: it now gates every calculation button on the Calc
                ' menu being enabled and the Edit menu being available.
                bEditMaster = mnuCalc.Enabled AndAlso mnuEdit.Available
                tbCalcAgg.Enabled = bEditMaster
                tbCalcDO.Enabled = bEditMaster
                tbCalcLoad.Enabled = bEditMaster
                tbCalcLowFlow.Enabled = bEditMaster
                tbCalcNew.Enabled = bEditMaster
                tbCalcTSI.Enabled = bEditMaster
                tbCalcWQI.Enabled = bEditMaster
                ' A Select button needs the Select menu shown, the matching item enabled, and the
                ' menu available.
                tbSelectAll.Enabled = mnuSelect.Visible And mnuSelectAll.Enabled And mnuSelect.Available
                tbSelectAllTbl.Enabled = mnuSelect.Visible And mnuSelectAllTables.Enabled And mnuSelect.Available
                tbSelectRng.Enabled = mnuSelect.Visible And mnuSelectRanges.Enabled And mnuSelect.Available
                tbSelectAdv.Enabled = mnuSelect.Visible And mnuSelectAdvanced.Enabled And mnuSelect.Available
                tbSelectSQL.Enabled = mnuSelect.Visible And mnuSelectSQL.Enabled And mnuSelect.Available
                tbSavedSQL.Enabled = mnuSelect.Visible And mnuSelectSaved.Enabled And mnuSelect.Available
                ' The saved-report button follows the Output menu as a whole rather than any
                ' single item.
                tbSavedRpt.Enabled = mnuOutput.Visible And mnuOutput.Enabled And mnuOutput.Available
                tbSelectShow.Enabled = mnuSelect.Visible And mnuSelectDisplay.Enabled And mnuSelect.Available

                ' Report, sort, graph, export and save buttons need their menu item enabled and
                ' the Output menu available.
                tbRptSP.Enabled = mnuRptStaPCode.Enabled And mnuOutput.Available
                tbRptPS.Enabled = mnuRptPCodeSta.Enabled And mnuOutput.Available
                tbRptCPS.Enabled = mnuRptCCodePCodeSta.Enabled And mnuOutput.Available
                tbRptS.Enabled = mnuRptSta.Enabled And mnuOutput.Available
                tbRptP.Enabled = mnuRptPCode.Enabled And mnuOutput.Available
                tbRptCR.Enabled = mnuRptCCodeRCode.Enabled And mnuOutput.Available
                tbRptStats.Enabled = mnuRptStats.Enabled And mnuOutput.Available
                tbSortSta.Enabled = mnuRptSortSta.Enabled And mnuOutput.Available
                tbSortPCode.Enabled = mnuRptSortPCode.Enabled And mnuOutput.Available
                tbSortCCode.Enabled = mnuRptSortCCode.Enabled And mnuOutput.Available
                tbSortDate.Enabled = mnuRptSortDate.Enabled And mnuOutput.Available
                tbGraphTS.Enabled = mnuGraphTS.Enabled And mnuOutput.Available
                tbGraphLong.Enabled = mnuGraphLong.Enabled And mnuOutput.Available
                tbGraphDepth.Enabled = mnuGraphDepth.Enabled And mnuOutput.Available
                tbGraphScatter.Enabled = mnuGraphScatter.Enabled And mnuOutput.Available
                ' All three GIS buttons follow the top-level GIS menu's Enabled, which is set only
                ' while a browser is active.
                tbGISPoints.Enabled = mnuGIS.Enabled And mnuOutput.Available
                tbGISGrid.Enabled = mnuGIS.Enabled And mnuOutput.Available
                tbGISBoth.Enabled = mnuGIS.Enabled And mnuOutput.Available
                tbExport.Enabled = mnuOutputExport.Enabled And mnuOutput.Available
                tbSave.Enabled = mnuOutputSave.Enabled And mnuOutput.Available

                ' These buttons also require Available, so hiding the menu item disables the
                ' button even when the item is enabled.
                tbNewProject.Enabled = mnuFileNewProject.Available And mnuFileNewProject.Enabled
                tbPrefs.Enabled = mnuFilePrefs.Available And mnuFilePrefs.Enabled
                tbExplore.Enabled = mnuFileExplore.Available And mnuFileExplore.Enabled
                Dim bEditWork As Boolean = (ActiveBrowser IsNot Nothing AndAlso ActiveBrowser.TableType = clsProject.enumTableTypes.Master AndAlso bAdminAddDeleteUpdate)
                ' Third use of bEditMaster, as the advanced-menu gate. It is True with an open
                ' project when the user is logged in, or when AdvancedMenusVisible is on and the
                ' user has the edit tier. For example, an open project, no login and
                ' AdvancedMenusVisible False gives False, and every item below is hidden.
                bEditMaster = If(bProject, (modWRDB.Project.IsLoggedIn OrElse If(modWRDB.MainWRDB.AdvancedMenusVisible, bUserDelete, False)), False)
                mnuFileDisplayTools.Visible = bEditMaster
                mnuFileSepDisplay.Visible = bEditMaster
                mnuFileOpenAlternate.Visible = bEditMaster
                mnuFileOpenExternal.Visible = bEditMaster
                mnuFileBMDUtil.Visible = bEditMaster
                mnuEditSearch.Visible = bEditMaster
                mnuEditResetOwner.Visible = bEditMaster
                mnuSelectAllTables.Visible = bEditMaster
                mnuSelectSQL.Visible = bEditMaster
                mnuRptStats.Visible = bEditMaster
                mnuRptCompStats.Visible = bEditMaster
                mnuRptSepStats.Visible = bEditMaster
                mnuGraphFlowDuration.Visible = bEditMaster
                mnuGraphFreq.Visible = bEditMaster
                mnuGraphProb.Visible = bEditMaster
                mnuGraphWidth.Visible = bEditMaster
                mnuGraphSepTS.Visible = bEditMaster
                mnuGraphSepProfile.Visible = bEditMaster
                mnuExportMultFiles.Visible = bEditMaster
                mnuExportLSPC.Visible = bEditMaster
                mnuScripts.Visible = bEditMaster
                mnuRScriptSep.Visible = bEditMaster
                mnuRptPowerBI.Visible = bEditMaster

                ' With the advanced gate closed, several Edit items are also hidden, overriding
                ' the visibility set in the browser block. The DeleteAll and Append buttons are
                ' disabled to match.
                If bEditMaster = False Then
                    mnuEditDeleteAll.Visible = False
                    mnuEditSepDelete.Visible = False
                    mnuEditConvert.Visible = False
                    mnuEditSepTimeSeries.Visible = False
                    mnuEditImportLSPC.Visible = False
                    mnuEditAppend.Visible = False
                    mnuEditSepOwner.Visible = False
                    tbDeleteAll.Enabled = False
                    tbAppend.Enabled = False
                End If
                ' These buttons are reassigned using Available, so they now reflect the
                ' advanced-gate visibility just applied to their menu items.
                tbSelectAllTbl.Enabled = mnuSelect.Visible AndAlso mnuSelectAllTables.Available
                tbSelectSQL.Enabled = mnuSelect.Visible AndAlso mnuSelectSQL.Available
                ' The empty-graph button follows the display-tools item hidden or shown by the
                ' advanced gate; tbOpenFile follows an item whose state is not set in this method.
                tbGraphEmpty.Enabled = mnuFileDisplayTools.Available
                tbOpenFile.Enabled = mnuFileDataFiles.Available

                ' An Admin-role user gets login shown as checked and locked, because admin access
                ' is already held without logging in.
                If bProject AndAlso modWRDB.Project.IsMinUserRole(clsProject.enumRoles.Admin) Then
                    tbLogin.Checked = True              'Admin Login
                    tbLogin.Enabled = False             'Admin Login
                    mnuFileLogin.Checked = True         'Admin Login
                    mnuFileLogin.Enabled = False        'Admin Login
                Else
                    ' Below Admin, the check mark tracks IsLoggedIn and the login item stays
                    ' enabled. With no project, the AndAlso leaves the check cleared without
                    ' reading the project.
                    tbLogin.Checked = bProject AndAlso modWRDB.Project.IsLoggedIn
                    tbLogin.Enabled = True
                    mnuFileLogin.Checked = bProject AndAlso modWRDB.Project.IsLoggedIn
                    mnuFileLogin.Enabled = True
                End If
            End With
        Catch ex As Exception
            ' Any exception while setting states goes to ErrorMsg. Assignments already made before
            ' it stay in place, so menus can be left partly updated.
            ErrorMsg("", ex)
        End Try

    End Sub

End Class
