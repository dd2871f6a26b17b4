' Handles the graph form's menu, list, property-grid and status-bar events, and packs the graph
' file and the files of its open tables into a zip archive. The archive menu handler asks for a
' target, calls WriteArchive, and always clears progress and re-enables the form afterwards.
' Menu-opening handlers pause the animation and refresh menu state. Series and property edits
' change the active graph tab, then recalculate its axes and redraw it. GetTable picks one open
' table, first prompting the user to open some if none are open.
Imports System.ComponentModel
Imports System.IO
Imports WRDB.Data
Imports ICSharpCode.SharpZipLib.Zip

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Animation limits are recalculated each time the animation track bar becomes visible, not
    ''' when it is hidden.
    ''' </summary>
    Private Sub trkAnim_VisibleChanged(sender As Object, e As EventArgs) Handles trkAnim.VisibleChanged
        If trkAnim.Visible Then
            ResetAnimationLimits()
        End If
    End Sub


    Private Sub mnuFileArchive_Click(sender As Object, e As EventArgs) Handles mnuFileArchive.Click
        Try
            ' An unsaved graph has no file to archive and no name to derive a default archive name
            ' from.
            If GroupFileName = "" Then
                WarningMsg("You cannot archive a graph until you have saved the graph file.")
                Exit Sub
            End If
            Dim frmDialog As New SaveFileDialog()
            frmDialog.AddExtension = True
            frmDialog.CreatePrompt = False
            frmDialog.DefaultExt = ".zip"
            frmDialog.InitialDirectory = AppDataPath
            ' The suggested archive name is the graph file's path with its extension swapped for
            ' .zip.
            frmDialog.FileName = Path.ChangeExtension(GroupFileName, ".zip")
            frmDialog.Filter = "Archive Files (*.zip)|*.zip"
            frmDialog.OverwritePrompt = True
            frmDialog.Title = "Select Archive"
            If frmDialog.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Dim strArchive = frmDialog.FileName
            frmDialog = Nothing

            ' WriteArchive returns True when a client/server table was skipped, which adds the
            ' extra sentence to the message.
            Dim HasRemote As Boolean = WriteArchive(strArchive)
            frmInfoMsg.ShowInfoMsg("Send to Archive", "Archive file {0} has been created containing the .Graph file and all the data files referenced by it." & IIf(HasRemote, " Note that one or more referenced tables were contained in client/server databases for which the data could not be archived.", ""), strArchive)
        Catch ex As Exception
            ErrorMsg("Unable to create archive file.", ex)
        Finally
            ' Runs whether or not archiving failed, so the progress text is cleared and the form
            ' is re-enabled, undoing the Enabled = False set in WriteArchive.
            WriteProgress(Me)
            Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Writes the archive file: the files of every open table, then the graph file. Returns True
    ''' when a table is in a client/server database, whose data cannot be archived.
    ''' </summary>
    Friend Function WriteArchive(strArchive As String) As Boolean
            ' The dialog has already confirmed any overwrite, so an existing file is removed and a
            ' fresh archive is created.
            If My.Computer.FileSystem.FileExists(strArchive) Then My.Computer.FileSystem.DeleteFile(strArchive)
            Dim z = ZipFile.Create(strArchive)

      Dim HasRemote As Boolean = False
      ' The form stays disabled while files are added; the caller's Finally re-enables it even if
      ' archiving fails.
      Enabled = False
      For Each tbl In OpenTables
        Dim s = ""
        ' s receives the path to archive for file-based table types; for other types it stays
        ' empty and nothing is added.
        Select Case tbl.TableType
          Case clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2
            s = tbl.DataSource
          Case clsTable.enumTableType.WRDBData
            ' For this type the whole folder holding the data source is archived, not just the one
            ' file.
            s = Path.GetDirectoryName(tbl.DataSource)
          Case clsTable.enumTableType.Folder
            ' The path is formed by plain concatenation, with no separator inserted between the
            ' two parts.
            s = tbl.DataSource & tbl.TableFile
          Case clsTable.enumTableType.DatabaseFile
            s = tbl.DataSource
          Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6
            HasRemote = True
        End Select
        If s <> "" Then
          If tbl.TableType = clsTable.enumTableType.WRDBData Then
            ' Adds every top-level file in that folder whose extension matches the data source;
            ' for a source ending in .dbf, that means all *.dbf files beside it.
            For Each f In My.Computer.FileSystem.GetFiles(s, FileIO.SearchOption.SearchTopLevelOnly, "*" & Path.GetExtension(tbl.DataSource))
              WriteProgress(Me, "Updating archive file with {0}...", f)
              ' Each file is committed as its own update before the next one is started.
              z.BeginUpdate()
              z.Add(f)
              z.CommitUpdate()
            Next
          Else
            WriteProgress(Me, "Updating archive file with {0}...", tbl.ToString)
            ' The project's database connection is closed first, so the file is not held open by
            ' this form while it is read into the archive.
            If tbl.WRDBProject IsNot Nothing Then tbl.WRDBProject.DB.Connection.Close()
            z.BeginUpdate()
            z.Add(s)
            z.CommitUpdate()
          End If
        End If
      Next

            ' The graph file is added last, after all table data.
            z.BeginUpdate()
            z.Add(GroupFileName)
            z.CommitUpdate()

            ' Closing the archive releases the zip file.
            z.Close()
            Return HasRemote
    End Function

    Private Sub mnuViewZoomMode_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuViewZoomMode.DropDownItemClicked
        ' The clicked item's position plus one is cast to the zoom enum, so the first item gives
        ' 1; menu item order must follow the enum values.
        ActiveGraphTab().GraphOptions.ZoomOption = CType(mnuViewZoomMode.DropDownItems.IndexOf(e.ClickedItem) + 1, enumZoomOptions)
    End Sub

    Private Sub mnuViewZoomMode_DropDownOpening(sender As Object, e As EventArgs) Handles mnuViewZoomMode.DropDownOpening
        ' Every item is cleared first so that only the current option ends up checked.
        For Each tsi As ToolStripMenuItem In mnuViewZoomMode.DropDownItems
            tsi.Checked = False
        Next
        Select Case ActiveGraphTab().GraphOptions.ZoomOption
            Case enumZoomOptions.Horizontal
                mnuZoomH.Checked = True
            Case enumZoomOptions.Vertical
                mnuZoomV.Checked = True
            Case enumZoomOptions.Both
                mnuZoomB.Checked = True
            Case enumZoomOptions.Auto
                mnuZoomA.Checked = True
        End Select
    End Sub

    Private Sub mnu_DropDownOpening(sender As Object, e As EventArgs) Handles mnuFile.DropDownOpening, mnuView.DropDownOpening, mnuTools.DropDownOpening, mnuHelp.DropDownOpening, mnuGraph.DropDownOpening, mnuDraw.DropDownOpening
        EnableMenus()
        ' Opening any top menu pauses the animation by clicking its pause button.
        tbAnimPause.PerformClick()
    End Sub

    Private Sub mnuTabGraph_Opening(sender As Object, e As CancelEventArgs) Handles mnuTabGraph.Opening
        tbAnimPause.PerformClick()
    End Sub

    Private Sub lstSeries_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstSeries.ItemCheck
        Try
            If lstSeries.SelectedIndex <> -1 Then
                ' CheckState values convert so that Unchecked (0) gives False, while Checked and
                ' Indeterminate give True.
                ActiveGraphTab().Series(lstSeries.SelectedIndex).Visible = CBool(e.NewValue)
                With ActiveGraphTab().Zed
                    ' Axis scales are recalculated before the redraw so the change to visible
                    ' series is reflected.
                    .AxisChange()
                    .Refresh()
                End With
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub lstSeries_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSeries.SelectedIndexChanged
        pgSeries.SelectedObject = ActiveGraphTab().Series(lstSeries.SelectedIndex)
        pgGraphOptions.SelectedObject = ActiveGraphTab().GraphOptions
    End Sub

  Private Sub pg_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles pgSeries.PropertyValueChanged, pgGraphOptions.PropertyValueChanged, pgAxes.PropertyValueChanged
    Try
      ' One handler serves all three grids: any property change resets the Y axes, rescales,
      ' redraws, and marks the graph as modified.
      ActiveGraphTab().ResetYAxes()
      With ActiveGraphTab().Zed
        .AxisChange()
        .Refresh()
      End With
      ' The grid that raised the event is refreshed so it shows values the change may have
      ' altered.
      CType(s, PropertyGrid).Refresh()
      _IsModified = True
    Catch ex As Exception
      ErrorMsg("", ex)
    End Try
  End Sub

    Private Sub tabProperties_Resize(sender As Object, e As EventArgs) Handles tabProperties.Resize
        ' A width of 0 becomes 10, so the panel never collapses completely.
        If tabProperties.Width = 0 Then tabProperties.Width = 10
    End Sub

    Private Sub Statusbar_Click(sender As Object, e As EventArgs) Handles Statusbar.Click
        ' Clicking the status bar sets both cancel flags, one for loading and one for building.
        _IsLoadCancelled = True
        _IsBuildCancelled = True
    End Sub

  Private Function GetTable(Optional ByVal CalibrationOnly As Boolean = False) As ClsTable
    Dim tbl As ClsTable
    If OpenTables.Count = 0 Then
      ' When no tables are open, the user picks some, and every selected table becomes open;
      ' cancelling returns Nothing.
      Dim frmOpen As New frmSelectTable("", ExpertMode)
      If frmOpen.ShowDialog(Me) = DialogResult.OK Then
        For Each tbl In frmOpen.SelectedTables
          OpenTables.Add(tbl)
        Next
      Else
        Return Nothing
      End If
      frmOpen = Nothing
    End If
    ' A single open table is returned directly, unless only calibration tables may be chosen; then
    ' it goes through the filter below.
    If OpenTables.Count = 1 AndAlso Not CalibrationOnly Then
      Return OpenTables(0)
    End If

    Dim Dialog As New frmClose
    Dialog.Text = "Select Table"
    Dialog.btnSelectAll.Enabled = False
    Dialog.lstTables.SelectionMode = SelectionMode.One
    Dim LastTable As ClsTable = Nothing
    For Each tbl In OpenTables
      If CalibrationOnly = False OrElse tbl.TableType = clsTable.enumTableType.Calibration Then
        Dialog.lstTables.Items.Add(tbl.ToString)
        LastTable = tbl
      End If
    Next
    ' A single matching table is returned without showing the dialog.
    If Dialog.lstTables.Items.Count = 1 Then
      Return LastTable
    ElseIf Dialog.lstTables.Items.Count = 0 Then
      WarningMsg("No calibration datasets have been defined yet. Using menu items on the ""Files | Data Files and Tables"" menu please follow this procedure:\n\n" +
         "\t\b Open existing data tables or files (usually a WRDB table for measured data and BMD file for simulated)\n\n" +
         "\t\b Select Manage Calibration Datasets menu to create a new dataset and then proceed to map stations and parameters from each existing table\n\n" +
         "\t\b Return to this menu to build tabs and layouts\n\nSee the Help manual for more information.")
      Return Nothing
    End If
    If Dialog.ShowDialog(Me) = DialogResult.OK Then
      For Each tbl In OpenTables
        If CalibrationOnly = False OrElse tbl.TableType = clsTable.enumTableType.Calibration Then
          ' The choice is matched by display text, and the first matching table wins, so a
          ' duplicate name resolves to the earlier table.
          If tbl.ToString = Dialog.lstTables.Text Then
            Return tbl
          End If
        End If
      Next
    End If
    ' Reached when the dialog is cancelled or no table matches the chosen text.
    Return Nothing
  End Function

End Class
