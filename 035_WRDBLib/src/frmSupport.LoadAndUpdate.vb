' Loads the project's support tables into the shared project DataSet and writes their edits back
' to the database. On load the form disables its controls and fills its filter lists. LoadTables
' then fills the group lists on the UI thread and starts a BackgroundWorker whose DoWork adds each
' table from Stations to Tracking to the DataSet and keeps that table's data adapter in
' DataAdapter, while ProgressChanged reports each table. UpdateTables, called from Apply and
' Close, runs the validation and criteria checks, fills null keys and Create_Update stamps, writes
' each changed table, and adds a journal entry for it. Non-Access writes use the adapters from the
' load step, so a table must be loaded before it is updated.
Imports System
Imports System.Collections.Generic
Imports System.Drawing.Printing
Imports System.Data
Imports System.Data.Common
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Text
Imports System.Windows.Forms
Imports WRDB.Data
Imports WRDB.Project
Imports WRDB.Project.clsProject
Imports WRDB.WQXAttributes
Imports WRDB.DBProviders
Imports System.ComponentModel
Imports WRDB.Controls

Partial Public Class frmSupport
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents dgStations As System.Windows.Forms.DataGridView
    Friend WithEvents dgPCodes As System.Windows.Forms.DataGridView
    Friend WithEvents dgBranches As System.Windows.Forms.DataGridView
    Friend WithEvents dgTracking As System.Windows.Forms.DataGridView
    Friend WithEvents dgStaGrp As System.Windows.Forms.DataGridView


#Region " Private Variables "

    ''' <summary>
    ''' One adapter per support table, indexed by its enumTableTypes value; bwGetTable_DoWork stores
    ''' them and UpdateTables uses them to write changes back.
    ''' </summary>
    Private DataAdapter() As Common.DbDataAdapter

#End Region
#Region " Form Methods"

    Private Sub frmSupport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Controls start disabled so nothing can act on the grids before the support tables
            ' have been loaded.
            EnableControls(False)
            ' Calls the tab-change handler directly so the state for the starting tab is set up as
            ' if the user had selected it.
            TabControl1_SelectedIndexChanged(TabControl1, e)
            With chkStationDropdown
                ' The saved setting is a string ("True" by default) converted to Boolean, so the
                ' box is checked only when the setting is true and the user has at least the Edit
                ' role.
                .Checked = (GetSetting("WRDB6", Name, .Name, "True") And Project.IsMinUserRole(clsProject.enumRoles.Edit))
            End With

            With chkPCodeDropDown
                .Checked = (GetSetting("WRDB6", Name, .Name, "True") And Project.IsMinUserRole(clsProject.enumRoles.Edit))
                .Enabled = Project.WQXVisible
            End With

            With chkCriteriaDropDown
                .Checked = (GetSetting("WRDB6", Name, .Name, "True") And Project.IsMinUserRole(clsProject.enumRoles.Edit))

            End With

            ' Need to do these separately to allow use of MainWRDB.GridFont
            dgeBranches = New DGVEditor(dgBranches, MainWRDB.GridFont, Project.ReportScaling, PrintDoc)
            dgeConvGrp = New DGVEditor(dgConvGrp, MainWRDB.GridFont, Project.ReportScaling, PrintDoc)
            dgePCodeGrp = New DGVEditor(dgPCodeGrp, MainWRDB.GridFont, Project.ReportScaling, PrintDoc)
            dgePCodes = New DGVEditor(dgPCodes, MainWRDB.GridFont, Project.ReportScaling, PrintDoc)
            dgeStaGrp = New DGVEditor(dgStaGrp, MainWRDB.GridFont, Project.ReportScaling, PrintDoc)
            dgeStations = New DGVEditor(dgStations, MainWRDB.GridFont, Project.ReportScaling, PrintDoc)
            dgeTracking = New DGVEditor(dgTracking, MainWRDB.GridFont, Project.ReportScaling, PrintDoc)
            dgeValidation = New DGVEditor(dgValidate, MainWRDB.GridFont, Project.ReportScaling, PrintDoc)
            dgeCriteria = New DGVEditor(dgCriteria, MainWRDB.GridFont, Project.ReportScaling, PrintDoc)
            dgeJournal = New DGVEditor(dgJournal, MainWRDB.GridFont, Project.ReportScaling, PrintDoc)

            If IsMWForm Then btnGIS.Visible = False

            ' Each filter list starts with an "(All ...)" entry at index 0, and the later
            ' SelectedIndex = 0 calls pick it as the default.
            With cboTableName
                .Items.Clear()
                .Items.Add("(All Tables)")
                .Items.AddRange(Project.DB.GetRecordList("Journal", "Table_Name", "").ToArray)
            End With

            With cboJournalType
                .Items.Clear()
                .Items.Add("(All Types)")
                .Items.AddRange([Enum].GetNames(GetType(frmJournal.enumJournalEntry)))
            End With

            With cboStationGrpFilter
                .Items.Clear()
                .Items.Add("(All Groups)")
                .Items.AddRange(Project.DB.GetRecordList("StaGrp", "StationGroup", "").ToArray)
            End With

            With cboPCodeGrpFilter
                .Items.Clear()
                .Items.Add("(All Groups)")
                .Items.AddRange(Project.DB.GetRecordList("PCodeGrp", "PCodeGroup", "").ToArray)
            End With

            ' Load all support tables
            LoadTables()
            ' Preselects the active table in the journal filter when the Journal table lists it;
            ' otherwise index 0, "(All Tables)", is used.
            If cboTableName.Items.Contains(ActiveTableName()) Then
                cboTableName.Text = ActiveTableName()
            Else
                cboTableName.SelectedIndex = 0
            End If

            cboJournalType.SelectedIndex = 0

            cboJournalDisplay.SelectedIndex = 0
            cboStationGrpFilter.SelectedIndex = 0
            cboPCodeGrpFilter.SelectedIndex = 0
            With cboValidate
                .Items.Clear()
                .Items.AddRange({"CCodes - Compositing codes associated with data records", _
                                "RCodes - Result codes associated with data records", _
                                "SCodes - Statistical codes associated with data records", _
                                "LCodes - Location codes associated with data records", _
                                "QCodes - Quality codes associated with Working tables, imported files, and data records", _
                                "Agencies - Valid agencies associated with Station IDs and data records", _
                                "FIPS Codes - Standard numeric codes associated with states and counties for Stations", _
                                "Station Types - Types of stations", _
                                "Basin Names - Names of major basins in which stations reside", _
                                "Water Body Types - Types of water bodies at which stations are located", _
                                "Eco Regions - Ecological regions in which stations reside", _
                                "Plan Regions - Planning regions in which stations reside"})
                ' The WQX entries are appended only when WQX is visible, so the position of an
                ' entry in this list depends on that flag.
                If Project.WQXVisible Then
                    .Items.AddRange({"WQX Characteristic Names - EPA Water Quality Exchange parameter names", _
                                   "WQX Result Sample Fractions - EPA Water Quality Exchange sample fractions", _
                                   "WQX Result Units - EPA Water Quality Exchange method identifiers", _
                                   "WQX Methods - EPA Water Quality Exchange method contexts"})
                End If
                .SelectedIndex = 0
            End With

            ' The title gets " (Read-Only)" only when the user is neither logged in nor at least
            ' an Edit user.
            If Not (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Edit)) Then
                Text &= " (Read-Only)"
            End If

            WRDBForms.Add(Me, Text, Nothing, Nothing)

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try

    End Sub
    ''' <summary>
    ''' Buttons that change data are enabled only when Enabled is True and the user has the Edit
    ''' role; Find, Filter and GIS depend only on Enabled.
    ''' </summary>
    Private Sub EnableControls(ByVal Enabled As Boolean)

        TabControl1.Enabled = Enabled
        btnFind.Enabled = Enabled
        btnFilter.Enabled = Enabled
        btnCheck.Enabled = (Enabled And Project.IsMinUserRole(clsProject.enumRoles.Edit))
        btnImport.Enabled = (Enabled And Project.IsMinUserRole(clsProject.enumRoles.Edit))
        btnBuild.Enabled = (Enabled And Project.IsMinUserRole(clsProject.enumRoles.Edit))
        btnApply.Enabled = (Enabled And Project.IsMinUserRole(clsProject.enumRoles.Edit))
        btnJournal.Enabled = (Enabled And Project.IsMinUserRole(clsProject.enumRoles.Edit))
        btnGIS.Enabled = Enabled
        chkStationDropdown.Enabled = (Enabled And Project.IsMinUserRole(clsProject.enumRoles.Edit))
        chkPCodeDropDown.Enabled = (Enabled And Project.IsMinUserRole(clsProject.enumRoles.Edit))
        btnGroups.Enabled = (Enabled And Project.IsMinUserRole(clsProject.enumRoles.Edit))
        btnSync.Enabled = (Enabled And Project.IsMinUserRole(clsProject.enumRoles.Edit))
        ' Lets the form repaint so the new enabled states show before any long-running work that
        ' follows.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' The default of -1 means load every table from Stations to Tracking; any other value loads
    ''' only that table.
    ''' </summary>
    Friend Sub LoadTables(Optional ByVal SingleTableToLoad As enumTableTypes = -1)

        UseWaitCursor = True
        Application.DoEvents()

        ' Group lists are filled synchronously here, before the worker starts.
        LoadGroups()

        ' A new worker is created on each call; because its events are handled through bwGetTable,
        ' assigning the field connects DoWork and ProgressChanged. The table choice reaches DoWork
        ' as e.Argument.
        bwGetTable = New BackgroundWorker
        With bwGetTable
            .WorkerReportsProgress = True
            .WorkerSupportsCancellation = True
            .RunWorkerAsync(SingleTableToLoad)
        End With

    End Sub
    ''' <summary>
    ''' Fills four group lists from distinct, sorted column values; the i-th item of each Choose
    ''' call belongs together.
    ''' </summary>
    Private Sub LoadGroups()
        ' Load groups

        For i As Integer = 1 To 4
            With CType(Choose(i, cboStationGrp, cboPCodeGrp, cboConvGrp, cboRegGroup), ComboBox)
                .Items.Clear()
                .Items.Add("(All Groups)")
                ' For example, i = 2 gives cboPCodeGrp filled from "SELECT DISTINCT PCodeGroup
                ' FROM <full PCodeGrp name> ORDER BY PCodeGroup"; i = 4 reads RegGroup from the
                ' Criteria table.
                Dim sqlStr As String = String.Format("SELECT DISTINCT {0} FROM {1} ORDER BY {0}", Choose(i, "StationGroup", "PCodeGroup", "ConvGroup", "RegGroup"), Project.FullTableName(Choose(i, "StaGrp", "PCodeGrp", "ConvGrp", "Criteria")))


                Dim rs As DbDataReader = Project.DB.ExecuteReader(sqlStr, CommandBehavior.Default)
                ' If the reader is Nothing the loop is skipped and the list holds only "(All
                ' Groups)"; null values are left out.
                Do While rs IsNot Nothing AndAlso rs.Read
                    If Not rs.IsDBNull(0) Then
                        .Items.Add(rs.GetString(0))
                    End If
                Loop
                If rs IsNot Nothing Then rs.Close()
                .SelectedIndex = 0
            End With
        Next


    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Try
            UpdateTables()

            ' When the tab at index 6 is showing, its tracking lists are refilled after the write.
            If TabControl1.SelectedIndex = 6 Then FillTrackingCombos()
            ' These steps run whether or not UpdateTables reported success; LoadGroups picks up
            ' any group names that were added.
            ResetGrids(5)
            LoadGroups()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Find changes
        Try

            ' While a load worker object exists, the form closes without checking for unsaved
            ' changes.
            If Not bwGetTable Is Nothing Then
                Me.Close()
            Else

                Dim rowChanges As Integer = 0
                ' The loop covers every enum value from Stations to Tracking, so each support
                ' table must fall in that range.
                For tableN As enumTableTypes = enumTableTypes.Stations To enumTableTypes.Tracking
                    ' GetChanges returns Nothing when a table has no pending changes; otherwise
                    ' its row count includes added, modified and deleted rows.
                    If Not Project.DataSet.Tables(Project.TableName(tableN)).GetChanges Is Nothing Then
                        rowChanges += Project.DataSet.Tables(Project.TableName(tableN)).GetChanges.Rows.Count
                    End If
                Next

                If rowChanges > 0 Then
                    ' Expert mode writes the changes without asking; in both branches a failed
                    ' write exits and keeps the form open so the edits are not lost.
                    If MainWRDB.ExpertMode Then
                        If Not UpdateTables() Then Exit Sub

                    ElseIf WarningMsgFmt("You have made changes to {0} rows in one or more of these Support tables. Do you want to write these changes to the database?", rowChanges) = Windows.Forms.DialogResult.OK Then
                        If Not UpdateTables() Then Exit Sub
                    End If
                End If
                UpdateValidateTable(True)

                Me.Close()
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False when a check or a table write fails; tables written before the failure keep
    ''' their committed changes.
    ''' </summary>
    Friend Function UpdateTables() As Boolean

        Try
            MainForm.WriteProgress("Updating tables", ProgressBarStyle.Marquee, False)
            ' Both checks must pass before any table is written; either failure stops the whole
            ' update.
            If Not UpdateValidateTable(True) Then Return False
            If Not CheckCriteriaTable() Then Return False

            ' Write all changed support tables to database
            For tN As enumTableTypes = enumTableTypes.Stations To enumTableTypes.Tracking

                Dim tableName As String = Project.TableName(tN)
                Dim dt As DataTable = Project.DataSet.Tables(tableName)
                If Not dt.GetChanges Is Nothing Then
                    Dim rowChanges As Integer = dt.GetChanges.Rows.Count
                    ' Progress is one step per table out of 16, counted from Stations: Stations is
                    ' step 1, the next table step 2. A False result stops the loop, and tables not
                    ' yet reached keep their pending changes.
                    If Not MainForm.WriteProgress(CLng(tN - enumTableTypes.Stations + 1), 16, String.Format("Updating {0} table in database...", tableName), ProgressBarStyle.Blocks, False) Then
                        Exit For
                    End If

                    Try
                        ' Make sure that any null values in the primary keys are set to ""
                        Dim iPrimaryKey As Integer = Project.dsWRDB.Tables(CInt(tN)).PrimaryKey.Length
                        For Each r As DataRow In dt.Rows
                            For j As Integer = 0 To iPrimaryKey - 1
                                ' Deleted rows are skipped because their values cannot be changed.
                                If Not r.RowState = DataRowState.Deleted Then
                                    If IsDBNull(r.Item(j)) Then
                                        r.Item(j) = ""
                                    End If
                                End If
                            Next
                        Next
                        ' Find create date field and update as necessary
                        Dim intColumnN As Integer = -1
                        For i As Integer = 0 To dt.Columns.Count - 1
                            ' The column name is compared in upper case, so any casing of
                            ' Create_Update matches.
                            If dt.Columns(i).ColumnName.ToUpper = "CREATE_UPDATE" Then
                                intColumnN = i
                                Exit For
                            End If
                        Next
                        If Not intColumnN = -1 And Not tableName = "Tracking" Then
                            For Each r As DataRow In dt.Rows
                                ' Added or modified rows, and rows whose stamp is still null, get
                                ' the current time; deleted rows are never touched.
                                If r.RowState = DataRowState.Added Or r.RowState = DataRowState.Modified Or (Not r.RowState = DataRowState.Deleted AndAlso IsDBNull(r.Item(intColumnN))) Then
                                    ' New and changed entries automatically set to Now
                                    ' Tracking table excepted
                                    r.Item(intColumnN) = Now()
                                End If
                            Next
                        End If

                        ' Special code for Access to store data
                        If Project.DB.DatabaseType = clsDB.enumDBType.Access Then
                            ' AcceptChanges runs before SaveTable, so row states are already
                            ' cleared when the table is handed over; the key is then set to the
                            ' first iPrimaryKey columns.
                            dt.AcceptChanges()
                            Dim pk(iPrimaryKey - 1) As DataColumn
                            For count As Integer = 0 To iPrimaryKey - 1
                                pk(count) = dt.Columns(count)
                            Next
                            dt.PrimaryKey = pk
                            If Not Project.DB.SaveTable(tableName, dt) Then Return False

                        Else
                            ' Update database
                            DataAdapter(tN).Update(dt)
                            dt.AcceptChanges()

                        End If

                        ' Records one Edit journal entry per written table, with the number of
                        ' changed rows counted before the write.
                        frmJournal.AddJournalEntry(tableName, frmJournal.enumJournalEntry.Edit, rowChanges, "", "", "", Date.MinValue, True)
                    Catch ex As Exception
                        ' Any failure writing this table ends the update with False; the message
                        ' points to duplicate IDs.
                        WarningMsgFmt("An error occurred when trying to update the Support table: {0}. Make sure that you don't have any duplicate IDs. The error message was:\n\n{1}\n\nPlease correct the problem and try again.", tableName, ex.Message)
                        Return False
                    End Try
                End If
            Next

            UpdateTables = True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False

        Finally
            ' Runs on every exit, including the early Return False paths, so the progress display
            ' is always cleared.
            MainForm.ProgressComplete()

        End Try

    End Function

    Private Sub frmSupport_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' A form inside an MDI parent is kept off the taskbar.
        If Not MdiParent Is Nothing Then Me.ShowInTaskbar = False

    End Sub

#End Region
#Region " Get Table Routines "

    ''' <summary>
    ''' Runs on the worker thread; a table's load or cancellation is checked one table at a time.
    ''' </summary>
    Private Sub bwGetTable_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwGetTable.DoWork

        Dim bw As BackgroundWorker
        Dim prj As clsProject

        Try
            bw = CType(sender, BackgroundWorker)
            prj = Project
            ' Clears any earlier cancellation flag on the database object so this load is not
            ' stopped by it.
            prj.DB.Cancelled = False
            If prj.DataSet Is Nothing Then prj.DataSet = New DataSet

            ' Uses the same -1 meaning as LoadTables.
            Dim SingleTable As enumTableTypes = CType(e.Argument, enumTableTypes)
            Dim tStart As enumTableTypes
            Dim tEnd As enumTableTypes
            ' -1 is the default from LoadTables and means load every table from Stations to
            ' Tracking.
            If SingleTable = -1 Then
                tStart = enumTableTypes.Stations
                tEnd = enumTableTypes.Tracking
            Else
                tStart = SingleTable
                tEnd = tStart
            End If
            For tableN As enumTableTypes = tStart To tEnd
                ' Cancellation takes effect only between tables; tables loaded before it stay in
                ' the DataSet.
                If bw.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If
                ' The enum value itself is sent as the progress percentage;
                ' bwGetTable_ProgressChanged turns it back into the table.
                bw.ReportProgress(tableN)

                Dim strOrder As String = ""
                For Each col As DataColumn In prj.GetTableTemplate(tableN).Columns
                    If prj.DB.IsPrimaryKey(prj.GetTableTemplate(tableN), col) Then

                        ' Builds an ORDER BY over the key columns in template order; with key
                        ' columns A and B it gives " ORDER BY A,B", each name first passed through
                        ' GetValidObjectName.
                        strOrder &= IIf(strOrder = "", " ORDER BY ", ",") & Project.DB.GetValidObjectName(col.ColumnName)
                    End If
                Next
                ' Adds the table to the shared DataSet with a "Select * from" query on its full
                ' name plus the ordering, and keeps the returned adapter for later updates.
                DataAdapter(tableN) = prj.DB.AddTable(Project.DataSet, prj.TableName(tableN), "Select * from {0}{1}", prj.FullTableName(tableN), strOrder)

                Try
                    prj.SetTableHeadings(tableN)

                Catch ex As Exception
                    ' A failure setting headings only warns, and loading moves on to the next
                    ' table.
                    WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                End Try

            Next

            prj = Nothing

        Catch ex As Exception
            ' Any other failure warns that the table could not be reached and marks the work as
            ' cancelled.
            WarningMsg("Unable to connect to database and access Support table.", "", ex, False, "WRDB Warning")
            e.Cancel = True
        End Try

    End Sub

    Private Sub bwGetTable_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwGetTable.ProgressChanged

        With Project
            ' Recovers the table from the percentage value to show its name; the position is
            ' counted from Stations out of 16, matching UpdateTables.
            MainForm.WriteProgressOverall(e.ProgressPercentage - enumTableTypes.Stations + 1, 16, "Loading " & .TableName(CType(e.ProgressPercentage, enumTableTypes)) & " table...")
        End With

    End Sub


#End Region

End Class
