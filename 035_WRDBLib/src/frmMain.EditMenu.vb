' Implements the main form's Edit menu against the project's active data table. Most handlers
' check the connection or the table structure, then show a modal dialog or run a database command.
' Afterwards they refresh the browsers, update the table's tracking record and add a journal
' entry. The handlers share form-level state (Project, ActiveBrowser, ActiveTableName,
' OtherProject, the progress bar and the menu enable state); WriteProgress is matched by
' ProgressComplete, and EnableMenus(False) by EnableMenus(True), usually in a Finally block.
' InitializeImport loads valid lists and PCode limits into a clsWRDBImport object, and
' EditDataEntry calls it before showing the entry form.
Imports System.IO
Imports System.Data.Common
Imports WRDB.Common
Imports WRDB.Utilities
Imports WRDB.DBProviders
Imports WRDB.Project
Imports WRDB.Project.clsProject
Imports WRDB.Import.clsWRDBImport

Partial Public Class frmMain
  Inherits System.Windows.Forms.Form

#Region " -- Edit Menu -- "

  ''' <summary>
  ''' Runs the delete dialog, then resets only the first frmBrowser found in WRDBForms. It recounts
  ''' that browser's own table (not TableName) and stores the count in the tracking record; Exit For
  ''' stops after that one browser.
  ''' </summary>
  Friend Sub EditDeleteRecords(ByVal TableName As String)
    Try
      ' A False structure check aborts before any dialog is shown.
      If CheckTableStructure(TableName) = False Then Exit Sub
      ShowAllRecordsWarning()
      Dim f As New frmChangeRecords(TableName, frmChangeRecords.enumChangeDelete.Delete)
      f.ShowDialog(Me)
      f.Dispose()
      ' Also reset records to zero in the browser & update tracking record
      For Each frm As Form In WRDBForms()
        If TypeOf frm Is frmBrowser Then
          With CType(frm, frmBrowser)
            .ResetMyTotalRecords()
            Project.UpdateTrackingRecord(.TableName, Project.GetRecordCount(.TableName, "", ""), False, Integer.MinValue)
            If ActiveBrowser IsNot Nothing Then ActiveBrowser.CloseSelectedRecordsBrowser()
            Exit For
          End With
        End If
      Next frm
    Catch ex As Exception
      Call ErrorMsg("", ex)
    End Try
  End Sub

  ''' <summary>
  ''' Same flow as EditDeleteRecords but in Change mode, with no browser reset or tracking update
  ''' afterwards.
  ''' </summary>
  Friend Sub EditChangeRecords(ByVal TableName As String)
    Try
      If CheckTableStructure(TableName) = False Then Exit Sub
      ShowAllRecordsWarning()
      Dim f As New frmChangeRecords(TableName, frmChangeRecords.enumChangeDelete.Change)
      f.ShowDialog(Me)
      f.Dispose()
    Catch ex As Exception
      Call ErrorMsg("", ex)
    End Try
  End Sub

  ''' <summary>
  ''' Asks for confirmation, then hands the table name and its template to
  ''' Project.DB.CompressDataTable. Unlike delete and change, no CheckTableStructure call guards
  ''' this path.
  ''' </summary>
  Friend Sub EditCompressTable(ByVal TableName As String)
    Try
      ShowAllRecordsWarning()
      Dim Msg As String
      ' In VB string literals \n is two plain characters, not a newline, so any line breaking is
      ' left to WarningMsg.
      Msg = "This will extract all time series data in the currently selected data table and convert it to a more compact binary format.\n" & _
        "\nAre you sure you want to continue?"
      If WarningMsg(Msg, "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Exit Sub
      ' Compress the table's data!
      Project.DB.CompressDataTable(TableName, Project.GetTableTemplate(TableName))
    Catch ex As Exception
      Call ErrorMsg("", ex)
    End Try
  End Sub

  Friend Sub EditConvertRecords(ByVal TableName As String)
    Try
      ShowAllRecordsWarning()
      Dim f As New frmConvertRecords(TableName)
      f.ShowDialog(Me)
      f.Dispose()
    Catch ex As Exception
      Call ErrorMsg("", ex)
    End Try
  End Sub

  ''' <summary>
  ''' Counts the temporary table when the active MDI child is a browser on a Temporary table;
  ''' otherwise counts the active table.
  ''' </summary>
  Friend Sub EditCountRecords()
    If ActiveMdiChild IsNot Nothing AndAlso TypeOf ActiveMdiChild Is frmBrowser AndAlso _
    CType(ActiveMdiChild, frmBrowser).TableType = Project.enumTableTypes.Temporary Then
      ' See if we just want to use the Temp table
      EditCountRecords(TempData)
    Else
      EditCountRecords(ActiveTableName)
    End If
  End Sub

  Friend Sub EditTableInfo(ByVal TableName As String)
    Dim f As New frmTracking(frmTracking.enumTrackingMode.Edit, TableName, "")
    f.ShowDialog(Me)
    f.Dispose()
  End Sub

  Friend Sub EditJournal(ByVal TableName As String)
    frmJournal.AddJournalEntry(TableName, frmJournal.enumJournalEntry.Misc, 0, "", "", "", Date.MinValue, False)
  End Sub

  ''' <summary>
  ''' rd starts at -1, and -1 is the sentinel the message branch tests. For TempData the first
  ''' Temporary browser supplies the count; for any other name the ActiveBrowser's count is used
  ''' whatever TableName is. If no Temporary browser is open, rd stays -1, -1 is written to the
  ''' tracking record, and the timeout warning is shown.
  ''' </summary>
  Friend Sub EditCountRecords(ByVal TableName As String)
    Dim f As Form
    Try
      ' Lets pending window messages be processed before the marquee progress bar appears.
      Application.DoEvents()
      WriteProgress("Please wait, getting record count...", ProgressBarStyle.Marquee, False)
      Dim rd As Integer = -1
      If TableName = TempData Then
        For Each f In WRDBForms()
          If TypeOf f Is frmBrowser AndAlso CType(f, frmBrowser).TableType = Project.enumTableTypes.Temporary Then
            rd = CType(f, frmBrowser).GetRecordCount
            Exit For
          End If
        Next
      Else
        rd = ActiveBrowser.GetRecordCount
      End If
      Project.UpdateTrackingRecord(TableName, rd, False, Integer.MinValue)
      ' Clears the progress bar before the message box opens; the Finally call clears it again on
      ' the exception path.
      ProgressComplete()
      If rd = -1 Then
        Dim Msg As String = "The database timed out while trying to determine the total number of records in the current table; you can "
        Msg &= "increase the command timeout setting in your project preferences."
        WarningMsg(Msg, "", Nothing, False, "WRDB Warning")
      Else
        If Project.GetTableType(TableName) = Project.enumTableTypes.Temporary Then
          ' The temporary-table text never uses {0}. The {2} sentence is appended only for BLOB
          ' tables, but GetRecordCountTS is still evaluated as an argument in both cases. With rd
          ' = 12345, N0 formats it as 12,345 using the current culture's grouping. The Replace
          ' turns the literal \n pairs into CRLF line breaks.
          System.Windows.Forms.MessageBox.Show( _
            String.Format("The previous query selected a total of {1:N0} records." & IIf(Project.IsBLOBTable(TableName), "\n\nEmbedded in this table is a total of {2:N0} time series records.", ""), _
            TableName, rd, Project.GetRecordCountTS(TableName, "", "")).replace("\n", vbCrLf), _
            "Display Record Count", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
          System.Windows.Forms.MessageBox.Show( _
            String.Format("The current browser's table ({0}) contains a total of {1:N0} records." & IIf(Project.IsBLOBTable(TableName), "\n\nEmbedded in this table is a total of {2:N0} time series records.", ""), _
            TableName, rd, Project.GetRecordCountTS(TableName, "", "")).replace("\n", vbCrLf), _
            "Display Record Count", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
      End If
    Catch ex As Exception
      Call ErrorMsg("", ex)
    Finally
      ProgressComplete()
    End Try
  End Sub

  ''' <summary>
  ''' Lets the user pick another project, opens it as OtherProject, lets them choose tables in it,
  ''' and copies each table into the active table with a journal entry per table. The Finally block
  ''' closes and disposes OtherProject's connection on every exit path and re-enables the menus.
  ''' </summary>
  Friend Sub EditAppend()
    Try
      If TestConnection() = False Then Exit Sub
      ' Check to ensure that the active table is modern enough to replace/append
      If CheckDataTableStructure(ActiveTableName, Nothing) = False Then Exit Sub
      ' Get user to select an appending project
      Dim ProjectForm As New frmProject
      ' Reuses the project chooser as a pure selector by hiding every button that would create,
      ' edit, rename or delete a project.
      ProjectForm.Text = "Select Source Project"
      ProjectForm.btnConfig.Visible = False
      ProjectForm.btnCreate.Visible = False
      ProjectForm.btnDelete.Visible = False
      ProjectForm.btnEdit.Visible = False
      ProjectForm.btnRename.Visible = False
      ProjectForm.lnkSharedProject.Visible = False
      ProjectForm.btnOpen.Text = "&Select"
      If ProjectForm.ShowDialog(Me) = DialogResult.OK Then
        ' Takes the first selected list item, so an OK result is expected to come with a
        ' selection.
        If MainWRDB.DataProviderAvailable(ProjectForm.lvwProjects.SelectedItems(0).Text) = False Then Exit Sub
        ' Open the project
        Try
          OtherProject = New clsProject(ProjectForm.lvwProjects.SelectedItems(0).Text, False)
          ' Progress events from the source project go to the same handler the main project uses.
          AddHandler OtherProject.Progress, AddressOf Project_Progress
        Catch ex As DbSqlException
          Call WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
          Exit Sub
        End Try
        ' Determine what table to copy
        Dim [Of] As New frmOpen(OtherProject, False, "", Project.enumTableTypes.Working)

        ' The journal button is made visible on the table chooser.
        [Of].btnJournal.Visible = True
        If [Of].ShowDialog(Me) = DialogResult.OK Then
          EnableMenus(False)
          For Each TableName As String In [Of].SelectedTables
            ' The last argument is an empty string when the browser shows every owner's records,
            ' and the current user name otherwise.
            Project.CopyWorkingTable(ActiveTableName, TableName, OtherProject, True, False, False, IIf(ActiveBrowser.ShowAllOwnerRecords, "", clsApplicationSettings.UserName))

            ' Create journal entry
            frmJournal.AddJournalEntry(ActiveTableName, frmJournal.enumJournalEntry.Append, _
              OtherProject.GetRecordCount(TableName, "", ""), "", "Appended from: " & TableName, "", Date.MinValue, False)
          Next
          If ActiveBrowser IsNot Nothing Then ActiveBrowser.FillGrid()
          If ActiveBrowser IsNot Nothing Then ActiveBrowser.CloseSelectedRecordsBrowser()
          ' Reset edit timeout
          clsApplicationSettings.ResetEditTime()
        End If
        [Of] = Nothing
      End If
      ProjectForm.Dispose()
      ProjectForm = Nothing
    Catch ex As Exception
      Call ErrorMsg("", ex)
    Finally
      ' Runs even after an early Exit Sub, so EnableMenus(True) may run without a prior
      ' EnableMenus(False).
      frmJournal.ClearJournalDescription()
      If OtherProject IsNot Nothing Then
        OtherProject.DB.Connection.Close()
        OtherProject.DB.Dispose()
        OtherProject = Nothing
      End If
      EnableMenus(True)
    End Try
  End Sub

  ''' <summary>
  ''' The main menu check is flipped first and then copied to the browser. Editing is changed only
  ''' when no browser is open or the structure check passes.
  ''' </summary>
  Friend Sub EditGrid()
    ' Change AllowEditing flag for a browser, and change the state of
    ' the menu item
    If TestConnection() = False Then Exit Sub
    ' Check to ensure that the active table is modern enough to allow editing
    If ActiveBrowser Is Nothing OrElse CheckDataTableStructure(ActiveTableName, Nothing) = True Then
      mnuEditGrid.Checked = Not mnuEditGrid.Checked
      If ActiveBrowser IsNot Nothing Then
        With ActiveBrowser
          ' Either being logged in or holding at least the Admin role skips the warning. If
          ' the user continues, EditShowAll flips ShowAllOwnerRecords to False and refills the
          ' grid, so only the user's own records stay visible for editing.
          If mnuEditGrid.Checked AndAlso .ShowAllOwnerRecords AndAlso Not (Project.IsLoggedIn OrElse Project.IsMinUserRole(enumRoles.Admin)) Then
            If WarningMsg(String.Format("Because you are not logged in as Supervisor or have the {0} role, you do not have permission to edit displayed records that don't belong to you. Do you want to continue, editing only records that you own?", enumRoles.Admin), "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then
              ' Cancel restores the unchecked state and leaves the browser's AllowEditing
              ' unchanged.
              mnuEditGrid.Checked = False
              Exit Sub
            End If
            ' Toggle "Edit->Show All Records" menu item
            EditShowAll()
          End If
          ' Keeps the browser's flag, its own two menu checks and its Apply/Journal buttons in
          ' step with the main menu item.
          .AllowEditing = mnuEditGrid.Checked
          .mnuEditGrid.Checked = .AllowEditing
          .mnuOptionsEdit.Checked = .AllowEditing
          .btnApply.Visible = .AllowEditing
          .btnJournal.Visible = .AllowEditing
        End With
      End If
    End If
  End Sub

  ''' <summary>
  ''' Needs an active browser; FillGrid re-runs the browser's current query.
  ''' </summary>
  Friend Sub EditRefresh()
    ' Re-select and redisplay all records
    ActiveBrowser.FillGrid()
  End Sub

  ''' <summary>
  ''' Flips the browser's owner filter, mirrors it in both menus, then refills the grid and closes
  ''' the selected-records browser. It also resets the edit timer and re-evaluates browser menu
  ''' states; EditGrid relies on this to narrow the grid to the user's own records.
  ''' </summary>
  Friend Sub EditShowAll()
    ' Change ShowAllOwnerRecords flag for a browser, and change the state of
    ' the menu item
    If ActiveBrowser IsNot Nothing Then
      With ActiveBrowser
        .ShowAllOwnerRecords = Not .ShowAllOwnerRecords
        mnuEditShowAll.Checked = .ShowAllOwnerRecords
        .mnuOptionsShowAll.Checked = .ShowAllOwnerRecords
        .FillGrid()
        .CloseSelectedRecordsBrowser()
        clsApplicationSettings.ResetEditTime()
        EnableBrowserMenus()
      End With
    End If
  End Sub

  Friend Sub EditSort()
    If SelectedBrowser() Is Nothing Then Exit Sub
    Dim OK As Boolean = False
    ' SaveEdits sets OK by reference; when it comes back True, the sort dialog is not shown.
    SelectedBrowser.SaveEdits(OK)
    If OK = True Then Exit Sub
    Dim f As New frmSort
    ' Seeds the dialog with the browser's current sort order.
    f.lstSort.Items.AddRange(SelectedBrowser.lstSortFields.ToArray)
    If f.ShowDialog(Me) = DialogResult.OK Then
      ' On OK the browser's sort list is replaced wholesale, in the dialog's order, and the grid
      ' is refilled in the background.
      SelectedBrowser.lstSortFields.Clear()
      For Each field As String In f.lstSort.Items
        SelectedBrowser.lstSortFields.Add(field)
      Next
      SelectedBrowser.FillGridInBackground()
    End If
    f.Dispose()
    f = Nothing
  End Sub

  ''' <summary>
  ''' Reuses frmQuery as a browser filter: it is retitled, option and save are disabled, and the
  ''' stored filter texts are loaded into its 15 text boxes.
  ''' </summary>
  Friend Sub EditSelect()
    If SelectedBrowser() Is Nothing Then Exit Sub
    Dim OK As Boolean = False
    SelectedBrowser.SaveEdits(OK)
    If OK = True Then Exit Sub
    Dim f As New frmQuery
    f.FullTableName = Project.FullTableName(ActiveTableName)
    f.Text = "Filter Records in Browser"
    f.btnExecute.Text = "OK"
    f.btnClose.Text = "Cancel"
    f.cboOption.Enabled = False
    f.btnSave.Enabled = False
    ' Make sure frmQuery only stores the basic filter SQL condition!
    f.IsBrowserFilter = True

    Dim ctlTB As TextBox
    Dim i As Integer

    ' Choose is 1-based and arFilters is 0-based, hence i - 1. Both loops must list the text boxes
    ' in the same order so each filter returns to its own slot; for example i = 2 maps txtDateTime
    ' to arFilters(1).
    For i = 1 To 15
      ctlTB = CType(Choose(i, f.txtStationID, f.txtDateTime, f.txtPCode, f.txtCCode, f.txtResult, f.txtLEWPct, f.txtDepthM, f.txtRCode, f.txtQCode, f.txtLCode, f.txtSCode, f.txtValidated, f.txtTrackID, f.txtOwner, f.txtCreateUpdate), TextBox)
      ctlTB.Text = SelectedBrowser.arFilters(i - 1)
    Next i
    If f.ShowDialog(Me) = DialogResult.OK Then
      ' The SQL built from the filter boxes becomes the browser's query. The box texts are saved
      ' back only after the background refill has been started.
      SelectedBrowser.SqlString = f.BuildSQL
      SelectedBrowser.FillGridInBackground()
      For i = 1 To 15
        ctlTB = CType(Choose(i, f.txtStationID, f.txtDateTime, f.txtPCode, f.txtCCode, f.txtResult, f.txtLEWPct, f.txtDepthM, f.txtRCode, f.txtQCode, f.txtLCode, f.txtSCode, f.txtValidated, f.txtTrackID, f.txtOwner, f.txtCreateUpdate), TextBox)
        SelectedBrowser.arFilters(i - 1) = ctlTB.Text
      Next i
    End If
    f.Dispose()
    f = Nothing
  End Sub

  ''' <summary>
  ''' After confirmation, sets Owner to the current user name on every row of the active table,
  ''' refreshes the browser and logs an ownership-change journal entry with a count of 0.
  ''' </summary>
  Friend Sub EditResetOwner()
    If WarningMsgFmt("This will reset the 'Owner' field for all records in the active table " & _
        "({0}). Record ownership allows you to keep track of who is responsible for creating each record " & _
        "and also is useful because by default only 'your' records are visible when you open Working tables.\n" & _
        "\nAre you sure you want to reset all records to have your user name ({1}) as the owner?", _
        ActiveTableName, clsApplicationSettings.UserName) = DialogResult.Cancel Then Exit Sub
    WriteProgress("Resetting ownership for all records", ProgressBarStyle.Marquee, False)
    ' Execute the sql command
    Project.DB.ExecuteNonQuery("UPDATE {0} SET Owner='{1}'", Project.DB.AddBrackets(ActiveTableName), Replace(clsApplicationSettings.UserName, "'", "''"))
    ' Redisplay the browser's data
    ActiveBrowser.FillGrid()
    If ActiveBrowser IsNot Nothing Then ActiveBrowser.CloseSelectedRecordsBrowser()
    frmJournal.AddJournalEntry(ActiveTableName, frmJournal.enumJournalEntry.OwnerChg, 0, "", "", "", Date.MinValue, False)
    ProgressComplete()
  End Sub

  ''' <summary>
  ''' With no FileName, asks for a tab-separated .txt file starting in MyDataPath; Cancel exits
  ''' before any progress or menu change. The journal count is the record count after the import
  ''' minus the count before it, e.g. 500 before and 620 after logs 120.
  ''' </summary>
  Friend Sub EditImport(ByVal TableName As String, Optional ByVal FileName As String = "")
    Try
      If TestConnection() = False Then Exit Sub
      ' Check to ensure that the active table is modern enough to replace/append
      If ActiveBrowser IsNot Nothing AndAlso CheckDataTableStructure(ActiveTableName, Nothing) = False Then Exit Sub
      If FileName = "" Then
        ' Open a file dialog so that user can select filename
        Dim f As New OpenFileDialog
        f.AddExtension = True
        f.DefaultExt = ".txt"
        f.Filter = "Tab-separated Text Files (*.txt)|*.txt"
        f.InitialDirectory = MyDataPath()
        f.ValidateNames = True
        If f.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
        FileName = f.FileName
        f = Nothing
      End If
      WriteProgress("Initiating import", ProgressBarStyle.Marquee, False)
      EnableMenus(False)
      Dim InitialCount As Integer = Project.GetRecordCount(TableName, "", "")
      ' The last argument is True only for a Master table in an Access database. A False return
      ' exits, but the Finally block still clears progress and re-enables menus.
      If Project.ImportTable(TableName, FileName, False, _
        Project.GetTableType(TableName) = Project.enumTableTypes.Master AndAlso Project.DB.DatabaseType = clsDB.enumDBType.Access) = False Then Exit Sub
      ' Reset edit timeout
      clsApplicationSettings.ResetEditTime()
      RefreshAllForms()
      If ActiveBrowser IsNot Nothing Then ActiveBrowser.CloseSelectedRecordsBrowser()
      frmJournal.AddJournalEntry(TableName, frmJournal.enumJournalEntry.Import, _
        Project.GetRecordCount(TableName, "", "") - InitialCount, _
        "Direct import of tab-delimited data", FileName, "", Date.MinValue, False)
    Catch ex As DbSqlException
      ' Database errors appear as plain warnings; anything else goes through ErrorMsg.
      Call WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
    Catch ex As Exception
      Call ErrorMsg("", ex)
    Finally
      ProgressComplete()
      EnableMenus(True)
      Activate()
    End Try
  End Sub

  Friend Sub InitializeImport(ByRef WRDBImport As WRDB.Import.clsWRDBImport, ByVal AllSupportTables As Boolean)
    Try
      With WRDBImport
        Dim tt As enumTableTypes
        ' Set field defaults for each of the supporting tables
        For tt = enumTableTypes.Stations To enumTableTypes.Agency
          ' Choose is 1-based and is indexed by the numeric value of each table type, so the list
          ' position of every entry must equal that enum value and its order must follow
          ' enumTableTypes. When AllSupportTables is False, Stations and PCodes keep whatever
          ' valid lists they already had.
          If AllSupportTables = True OrElse (tt <> enumTableTypes.Stations AndAlso tt <> enumTableTypes.PCodes) Then _
            .SetValidList(CInt(Choose(tt, Nothing, Nothing, enumTables.SampleType, _
              enumTables.Sample, enumTables.Transfer, 10, enumTables.Analyte, enumTables.Reason, _
              enumTables.Limit, enumTables.Precision, enumTables.Relationship, _
              enumTables.Qualifier2)), GetValidList(tt))
        Next tt

        ' Add lower & upper limits for each PCode in the table
        Dim rd As DbDataReader, PCode As String
        ' Rows with an empty PCode are skipped. A null Min_Limit becomes Double.MinValue and a
        ' null Max_Limit becomes Double.MaxValue, the widest values a Double allows. Any error
        ' while reading is swallowed here, and the reader is closed in the Finally.
        rd = Nothing
        Try
          rd = Project.DB.ExecuteReader( _
            String.Format("SELECT PCodes.PCode,PCodes.Min_Limit,PCodes.Max_Limit FROM {0} PCodes ORDER BY PCodes.PCode", _
            Project.FullTableName(enumTableTypes.PCodes)), CommandBehavior.Default)
          If rd IsNot Nothing Then
            Do While rd.Read
              PCode = CStr(TestNull(rd.GetValue(0), ""))
              If PCode = "" Then Continue Do
              .SetValidPCodeLimits(PCode, CDbl(TestNull(rd.GetValue(1), Double.MinValue)), _
                CDbl(TestNull(rd.GetValue(2), Double.MaxValue)))
            Loop
          End If
        Catch ex As Exception
          ' This is ok, just means no PCodes table exists yet
        Finally
          If rd IsNot Nothing Then rd.Close()
          rd = Nothing
        End Try

      End With
    Catch ex As Exception
      ' Errors from the valid-list loop are reported but do not propagate to the caller; Activate
      ' always runs.
      Call ErrorMsg("", ex)
    Finally
      Activate()
    End Try
  End Sub

  ''' <summary>
  ''' Shows an info message, checks the table and support tables, builds a clsWRDBImport loaded by
  ''' InitializeImport, and shows the data entry form. On OK it imports the entered DataTable into
  ''' the active table, then refreshes the browser, tracking record, journal and all forms.
  ''' </summary>
  Friend Sub EditDataEntry()
    Try
      If TestConnection() = False Then Exit Sub
      frmInfoMsg.ShowInfoMsg("Data Entry", "The data entry form gives you a convenient way to enter new data into your " & _
       "Working table by typing in the date-times and values for PCodes that you choose. The data entry form " & _
       "is very simlar in format to the Import Data form, but it has been simplified and made suitable " & _
       "for manual data entry.\n\nIf you already have columnar data in a spreadsheet or text file, you may " & _
       "find it to be easier to use the import tool (Edit | Import File) or better yet, just copy the " & _
       "columnar data and column headings to the clipboard and use Edit | Paste/Import.")
      WriteProgress("Initializing...", ProgressBarStyle.Marquee, False)
      ' Static keeps OK across calls on this form. Once set True, the structure and support-table
      ' checks are skipped on later calls, even if the call that set it failed afterwards.
      Static OK As Boolean = False
      Dim WRDBImport As Import.clsWRDBImport
      If OK = False Then
        ' Check if current table is compatible with project preferences
        If CheckDataTableStructure(ActiveTableName, Nothing) = False Then Exit Sub
      End If
      ' Prepare form with necessary controls to import a file
      EnableMenus(False)
      WriteProgress("Initializing data entry form", ProgressBarStyle.Marquee, False)
      ' Make sure "support tables" (data tables containing keys to these
      ' for reference) exist
      If OK = False Then
        ' Either failed check exits before OK is set, so the checks run again next time.
        If CheckSupportTablesExist() = False Then Exit Sub
        If CheckSupportTableStructures() = False Then Exit Sub
      End If

      OK = True
      WRDBImport = New WRDB.Import.clsWRDBImport(PrintDoc, Project)
      With WRDBImport
        ' Have to initialize the Import for data entry, since it needs PCode
        ' limits and other info initialized as well
        Call InitializeImport(WRDBImport, True)
        ' Dummy importfile just to set report options
        File.CreateText(TempPath & "\DataEntry.txt").Close()
        .ImportFilename = TempPath & "\DataEntry.txt"
        ProgressComplete()
        ' Show data entry form, if user clicks OK, then import!
        If .ShowDataEntry(Me) = True AndAlso Project.ImportTable(ActiveTableName, .DataTable, True, False) = True Then
          clsApplicationSettings.ResetEditTime()
          ActiveBrowser.FillGrid()
          ' Recounts the active table so the tracking record matches the rows just added.
          Project.UpdateTrackingRecord(ActiveTableName, Project.GetRecordCount(ActiveTableName, "", ""), True, Integer.MinValue)
          frmJournal.AddJournalEntry(ActiveTableName, frmJournal.enumJournalEntry.DataEntry, .NumRecordsImported, .JournalDescription, "", "", Date.MinValue, False)
          RefreshAllForms()
          clsApplicationSettings.ResetEditTime()
        End If
        ' Dispose is reached only on the normal path; an exception skips it.
        .Dispose()
      End With
    Catch ex As DbSqlException
      ' Shows both the exception message and its inner exception's message.
      Call WarningMsgFmt("The following error occurred:\n\n{0}\n\nThe detailed message was:\n\n{1}", _
               ex.Message, ex.InnerException.Message)
    Catch ex As Exception
      Call ErrorMsg("", ex)
    Finally
      frmJournal.ClearJournalDescription()
      EnableMenus(True)
      ' Clears any wait cursor the entry form or the import left on.
      Application.UseWaitCursor = False
      ProgressComplete()
      Activate()
    End Try
  End Sub

#End Region

#Region " -- Edit Menu Controls -- "


#End Region


End Class
