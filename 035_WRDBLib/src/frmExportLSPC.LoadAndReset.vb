' Opens the LSPC Access database given by _MDBFile and loads its ModelParm and Watershed_Physical
' tables into the dsLSPC dataset. If TableExists reports False for the four WRDB working tables,
' Reset rebuilds and seeds them; a False result from Reset closes the form. Load then always
' recreates an empty WRDB_PS_Timeseries table and binds the grids to the dsLSPC tables. Combo
' lists are filled from the WRDB project's temporary data and master lists, and options are
' restored from WRDB_Settings. The preview button regenerates the processed crosstab, asking first
' when that would discard edits.
Imports System.ComponentModel
Imports System.Data.Common
Imports WRDB.DBProviders
Imports WRDB.DatasetExtensionsModule
Imports WRDB.Project
Imports System.Drawing.Printing

Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

'*****************************************************************************************************
'  NAME: frmExportLSPC
'*****************************************************************************************************
'
' Description: This form updates point source and subbasin characteristics in the LSPC database 
'              using data in the WRDB database.
'
'*****************************************************************************************************
#Region " Form Variables and Functions"

	Private Sub frmExportLSPC_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
		Try
			' Window size and placement are restored under the fixed name WRDB6 rather than this
			' form's own name.
			Dim WindowName As String = "WRDB6"
			GetWindowPos(WindowName, Me)

			' DB is the form-level provider that Reset and the later AddTable and GetRecordList
			' calls also use.
			DB = DBProviders.clsDB.GetDataProvider(clsDB.enumDBType.Access, _MDBFile)
            dgvStations = New Controls.DGVEditor(dgStations)
            dgvPCodes = New Controls.DGVEditor(dgPCodes)
            dgvDefaults = New Controls.DGVEditor(dgDefaults)
            dgvSummary = New Controls.DGVEditor(dgSummary)
            dgvModelParm = New Controls.DGVEditor(dgModelParm)
            dgvStationDefaults = New Controls.DGVEditor(dgStationStats)
			dgvCrossTabRaw = New Controls.DGVEditor(dgCrosstabRaw)
			dgvCrossTabProc = New Controls.DGVEditor(dgCrosstabProc)
			dgvTimeseries = New Controls.DGVEditor(dgTimeseries)

			With DB
                .CreateConnection()

                ' The marquee progress bar runs until ProgressComplete in the Finally block, which
                ' runs on every exit, including the early Exit Sub after a failed Reset.
                MainForm.WriteProgress("Opening tables in LSPC database...", ProgressBarStyle.Marquee)
				Application.DoEvents()

				' ModelParm must be loaded before Reset runs, because Reset takes the
				' WRDB_Stations columns and the seed rows for WRDB_PCodes and WRDB_Defaults from
				' its LABEL rows.
				.AddTable(dsLSPC, "ModelParm")
				.AddTable(dsLSPC, "Watershed_Physical")
				Application.DoEvents()

				' A False result from Reset means it has already shown its own error, so the form
				' only closes, without a second message.
				If Not .TableExists(New String() {"WRDB_Stations", "WRDB_PCodes", "WRDB_Defaults", "WRDB_Settings"}) Then
					If Not Reset() Then
						Me.Close()
						Exit Sub
					End If
				End If
                Application.DoEvents()

                With DB
                    ' A failure to drop the table is reported as the database being unavailable.
                    ' The ApplicationException thrown here has a message starting with "LSPC", so
                    ' the outer handler rethrows rather than showing another error.
                    Try
                        .DropTable("WRDB_PS_Timeseries")
                    Catch ex As Exception
                        Call ErrorMsg("Unable to access LSPC database: " & _MDBFile & "; it may already be open by another application.", ex)
                        Throw New ApplicationException("LSPC Database Unavailable")
                    End Try
                    ' Because the table is dropped and recreated on each load, the timeseries grid
                    ' always starts empty; the schema matches the one Reset creates.
                    .ExecuteNonQuery("CREATE TABLE WRDB_PS_Timeseries (SubBasin INTEGER, Permit VARCHAR(255), Pipe VARCHAR(255), Parm VARCHAR(50), Name VARCHAR(255), Flow DOUBLE, Load DOUBLE, [Date] DATETIME)")
                End With

				' The adapters are kept in form fields so that later Update calls can write edits
				' in each table back to the LSPC database.
				daStations = .AddTable(dsLSPC, "WRDB_Stations")
				daPCodes = .AddTable(dsLSPC, "WRDB_PCodes")
				daDefaults = .AddTable(dsLSPC, "WRDB_Defaults")
				daPS_Timeseries = .AddTable(dsLSPC, "WRDB_PS_Timeseries")
				daSettings = .AddTable(dsLSPC, "WRDB_Settings")

                .Connection.Close()
                .Dispose()
			End With

			With dgStations
				Dim dtStation As DataTable = dsLSPC.Tables("WRDB_Stations")
				' The first column is made the key in memory, matching the Station_ID primary key
				' that Reset creates in the database table.
				dtStation.PrimaryKey = New DataColumn() {dtStation.Columns(0)}
				Dim bsStation As New BindingSource(dsLSPC, "WRDB_Stations")
				.DataSource = bsStation

                ' The combo list holds temporary-data stations first, then a separator entry, then
                ' master Stations IDs not already listed. For example, temp {A,B} and Stations
                ' {B,C} give A, B, separator, C.
                Dim lstSta As List(Of String) = Project.DB.GetRecordList(clsProject.TempData, "Station_ID", "")
                lstSta.Add("--------------------------")
                For Each Sta In Project.DB.GetRecordList("Stations", "Station_ID", "")
                    If Not lstSta.Contains(Sta) Then lstSta.Add(Sta)
                Next
                dgvStations.SetColumnFormat(WRDB.Controls.DGVEditor.enumColumnTypes.ComboBox, 0, lstSta)
                ' The SubBasin column offers only the SubBasin values found in Watershed_Physical.
                dgvStations.SetColumnFormat(WRDB.Controls.DGVEditor.enumColumnTypes.ComboBox, 1, DB.GetRecordList("Watershed_Physical", "SubBasin", ""))
				.AllowUserToAddRows = True
				.AllowUserToDeleteRows = True
				.ShowRowErrors = False
				.Columns(0).Frozen = True
				.Columns(1).Frozen = True

			End With

			With dgPCodes
                Dim dtPCode As DataTable = dsLSPC.Tables("WRDB_PCodes")
                dtPCode.PrimaryKey = New DataColumn() {dtPCode.Columns(0)}
				Dim bsPCode As New BindingSource(dsLSPC, "WRDB_PCodes")
				.DataSource = bsPCode
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                ' This uses the same ordering as the station list: temporary-data PCodes, a
                ' separator, then unlisted master PCodes. The list feeds the flow PCode combo and
                ' both grid columns 1 and 2.
                Dim lstPCodes As List(Of String) = Project.DB.GetRecordList(clsProject.TempData, "PCode", "")
                lstPCodes.Add("--------------------------")
                For Each pcode In Project.DB.GetRecordList("PCodes", "PCode", "")
                    If Not lstPCodes.Contains(pcode) Then lstPCodes.Add(pcode)
                Next
                cboFlowPCode.Items.AddRange(lstPCodes.ToArray)
                dgvPCodes.SetColumnFormat(WRDB.Controls.DGVEditor.enumColumnTypes.ComboBox, 1, lstPCodes)
                dgvPCodes.SetColumnFormat(WRDB.Controls.DGVEditor.enumColumnTypes.ComboBox, 2, lstPCodes)

				.AllowUserToAddRows = True
				.AllowUserToDeleteRows = True
                For Each col As DataGridViewColumn In .Columns
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End With

			With dgDefaults
				Dim dtDefault As DataTable = dsLSPC.Tables("WRDB_Defaults")
				dtDefault.PrimaryKey = New DataColumn() {dtDefault.Columns(0)}
				Dim bsDefault As New BindingSource(dsLSPC, "WRDB_Defaults")
				.DataSource = bsDefault

				' In the defaults grid, the Parm column is fixed and read-only. Every other column
				' is a month value, typed Double and right-aligned.
				For Each col As DataGridViewColumn In .Columns
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                    If col.HeaderText = "Parm" Then
                        col.ReadOnly = True
                        col.Frozen = True
                    Else
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.ValueType = GetType(Double)
                    End If
                Next
            End With

			With dgModelParm
				Dim bs As New BindingSource(dsLSPC, "ModelParm")
				.DataSource = bs
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

				.AllowUserToAddRows = False
				.AllowUserToDeleteRows = False
                .ReadOnly = True
            End With

            ' The summary report is output before RptData is loaded into dsLSPC, so the summary
            ' grid shows that table as it stands after the report has run.
            MainForm.OutputReport(frmMain.enumReportType.SumStaPCode)
            Project.DB.AddTable(dsLSPC, clsProject.RptData)

            With dgSummary
                Dim bs As New BindingSource(dsLSPC, clsProject.RptData)
                .DataSource = bs
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' Formats are chosen by column position. Column 5 shows whole numbers, columns 6
                ' to 8 show three decimals, and columns 9 and 10 use the user's date format. For
                ' example, 1234.5 in column 7 displays as 1,234.500.
                For i As Integer = 0 To .ColumnCount - 1
                    With .Columns(i)
                        .SortMode = DataGridViewColumnSortMode.NotSortable
                        Select Case i
                            Case 5
                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                .DefaultCellStyle.Format = "N0"
                            Case 6 To 8
                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                .DefaultCellStyle.Format = "N3"
                            Case 9 To 10
                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                .DefaultCellStyle.Format = MyDateFormat()
                            Case Else
                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        End Select
                    End With
                Next
            End With

            With dgTimeseries
                Dim bs As New BindingSource(dsLSPC, "WRDB_PS_Timeseries")
                .DataSource = bs
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            End With

            ' lstParm here is the form field, not the local of the same name in Reset.
            lstParm.Clear()
            lstParm.AddRange(DB.GetRecordList("ModelParm", "LABEL", "").ToArray)
            ' Choose picks the i-th control, so i = 1 gives cboNOrgan and i = 7 gives cboPTotal.
            ' Each of the seven combos receives the same ModelParm label list.
            For i = 1 To 7
                DirectCast(Choose(i, cboNOrgan, cboNH3, cboNOX, cboNTotal, cboPOrgan, cboPOrtho, cboPTotal), ComboBox).Items.AddRange(lstParm.ToArray)
            Next

            ' Settings are keyed on SettingName. Each GetSettingTbl call passes a text default,
            ' which CBool converts back for the check boxes.
            With dsLSPC.Tables("WRDB_Settings")
                .PrimaryKey = New DataColumn() {.Columns(0)}
                ' An exception from any call stops the remaining settings from being applied,
                ' leaving those controls as they were, and nothing is reported.
                Try
                    chkStairstep.Checked = CBool(GetSettingTbl("Stairstep", CStr(True)))
                    chkAddMissing.Checked = CBool(GetSettingTbl("AddMissing", CStr(True)))
                    txtMult.Text = GetSettingTbl("Multiplier", CStr(3.7854))
                    txtFlowMult.Text = GetSettingTbl("FlowMult", CStr(1.5472))
                    txtLoadMult.Text = GetSettingTbl("LoadMult", CStr(0.4087))
                    chkAddMissing.Checked = CBool(GetSettingTbl("AddMissing", CStr(False)))
                    txtMaxMissing.Text = GetSettingTbl("MaxMissing", CStr(3))
                    chkOutlier.Checked = CBool(GetSettingTbl("chkOutlier", CStr(True)))
                    txtOutlier.Text = GetSettingTbl("Outlier", CStr(3))
                    cboNOrgan.Text = GetSettingTbl("NOrganParm", "ORG-N")
                    cboFlowPCode.Text = GetSettingTbl("FlowPCode", "FLOWMGD")
                    cboNH3.Text = GetSettingTbl("NH3Parm", "NH3")
                    cboNOX.Text = GetSettingTbl("NOXParm", "NOX")
                    cboNTotal.Text = GetSettingTbl("NTotalParm", "TN")
                    cboPOrgan.Text = GetSettingTbl("POrganParm", "ORG-P")
                    cboPOrtho.Text = GetSettingTbl("POrthoParm", "SRP")
                    cboPTotal.Text = GetSettingTbl("PTotalParm", "TP")
                    txtNOrgan.Text = GetSettingTbl("NOrganPct", CStr(14))
                    txtNH3.Text = GetSettingTbl("NH3Pct", CStr(14))
                    txtNOX.Text = GetSettingTbl("NOXPct", CStr(72))
                    txtPOrgan.Text = GetSettingTbl("POrganPct", CStr(25))
                    txtPOrtho.Text = GetSettingTbl("POrthoPct", CStr(75))
                Catch ex As Exception
                End Try
            End With

            With Project
                ' The date pickers are set to the earliest and latest Date_Time in the project's
                ' temporary data table, whose name fills the {0} placeholder.
                Dim dr As DbDataReader = .DB.ExecuteReader("SELECT MIN(Date_Time) as MinDate,MAX(Date_Time) as MaxDate FROM {0}", clsProject.TempData)
                Try
                    If dr IsNot Nothing And dr.Read Then
                        dtStartDate.CustomFormat = MyDateFormat()
                        dtStartDate.Value = dr.GetDateTime(0)
                        dtEndDate.CustomFormat = MyDateFormat()
                        dtEndDate.Value = dr.GetDateTime(1)
                    End If
                Finally
                    ' The Finally block closes the reader even when setting the picker values
                    ' throws.
                    dr.Close()
                End Try
            End With

        Catch ex As Exception
            ' A message starting with "LSPC" comes from the database-unavailable path, so the
            ' failure goes to the caller instead of being shown here.
            If ex.Message.StartsWith("LSPC") Then Throw New ApplicationException
            ErrorMsg(, ex)
        Finally
            MainForm.ProgressComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Drops and recreates the five WRDB working tables in the LSPC database, reloads four of them
    ''' into dsLSPC, and seeds WRDB_PCodes and WRDB_Defaults from ModelParm. Returns True on
    ''' success. Returns False after showing an error, and Load responds by closing the form.
    ''' </summary>
    Private Function Reset() As Boolean
        Try
            MainForm.WriteProgress("Resetting tables in LSPC database...", ProgressBarStyle.Marquee)
            With DB
                .DropTable("WRDB_Stations")
                Dim strSQL As String = "CREATE TABLE WRDB_Stations (Station_ID VARCHAR(25), SubBasin VARCHAR(10)"
                Dim lstParm As New List(Of String)
                Dim bs As BindingSource
                For Each row As DataRow In dsLSPC.Tables("ModelParm").Rows
                    ' Each ModelParm label becomes a LOGICAL column, with hyphens and spaces
                    ' changed to underscores. For example, "ORG-N" becomes ORG_N and "NH3 Total"
                    ' becomes NH3_Total, which gives one yes/no column per parameter for each
                    ' station.
                    Dim parm As String = row("LABEL").ToString.Replace("-", "_").Replace(" ", "_")
                    lstParm.Add(parm)
                    strSQL &= String.Format(", {0} LOGICAL", parm)
                Next
                strSQL &= ", PRIMARY KEY (Station_ID))"
                .ExecuteNonQuery(strSQL)
                Application.DoEvents()

                .DropTable("WRDB_PCodes")
                .ExecuteNonQuery("CREATE TABLE WRDB_PCodes (Parm VARCHAR(50),PCode_Conc VARCHAR(10),PCode_Load VARCHAR(10), PRIMARY KEY (Parm))")
                Application.DoEvents()

                .DropTable("WRDB_Defaults")
                .ExecuteNonQuery("CREATE TABLE WRDB_Defaults (Parm VARCHAR(50), January DOUBLE, February DOUBLE, March DOUBLE, April DOUBLE, May DOUBLE, June DOUBLE, July DOUBLE, August DOUBLE, September DOUBLE, October DOUBLE, November DOUBLE, December DOUBLE, PRIMARY KEY (Parm))")
                Application.DoEvents()

                .DropTable("WRDB_PS_Timeseries")
                .ExecuteNonQuery("CREATE TABLE WRDB_PS_Timeseries (SubBasin INTEGER, Permit VARCHAR(255), Pipe VARCHAR(255), Parm VARCHAR(50), Name VARCHAR(255), Flow DOUBLE, Load DOUBLE, [Date] DATETIME)")
                Application.DoEvents()

                .DropTable("WRDB_Settings")
                .ExecuteNonQuery("CREATE TABLE WRDB_Settings (SettingName VARCHAR(25), SettingValue VARCHAR(255), PRIMARY KEY (SettingName))")
                Application.DoEvents()

                ' Old DataTables are removed so that AddTable reloads them with the freshly
                ' created schemas, including the new Stations parameter columns.
                If dsLSPC.Tables.Contains("WRDB_Stations") Then dsLSPC.Tables.Remove("WRDB_Stations")
                If dsLSPC.Tables.Contains("WRDB_PCodes") Then dsLSPC.Tables.Remove("WRDB_PCodes")
                If dsLSPC.Tables.Contains("WRDB_Defaults") Then dsLSPC.Tables.Remove("WRDB_Defaults")
                If dsLSPC.Tables.Contains("WRDB_Settings") Then dsLSPC.Tables.Remove("WRDB_Settings")

                daStations = .AddTable(dsLSPC, "WRDB_Stations")
                daPCodes = .AddTable(dsLSPC, "WRDB_PCodes")
                daDefaults = .AddTable(dsLSPC, "WRDB_Defaults")
                daSettings = .AddTable(dsLSPC, "WRDB_Settings")

                With dsLSPC.Tables("WRDB_Stations")
                    .PrimaryKey = New DataColumn() {.Columns(0)}
                End With

                With dsLSPC.Tables("WRDB_PCodes")
                    .PrimaryKey = New DataColumn() {.Columns(0)}
                End With

                With dsLSPC.Tables("WRDB_Defaults")
                    .PrimaryKey = New DataColumn() {.Columns(0)}
                End With

                With dsLSPC.Tables("WRDB_Settings")
                    .PrimaryKey = New DataColumn() {.Columns(0)}
                End With

                bs = New BindingSource(dsLSPC, "WRDB_PCodes")
                dgPCodes.DataSource = bs
                With dsLSPC.Tables("WRDB_PCodes")
                    ' Seeds one row per ModelParm label, using the unmodified label text, with
                    ' both PCode columns null. Update inserts these rows, and AcceptChanges then
                    ' marks them unchanged so they are not inserted again.
                    For Each parm As String In DB.GetRecordList("ModelParm", "LABEL", "")
                        .Rows.Add(New Object() {parm, DBNull.Value, DBNull.Value})
                    Next
                    daPCodes.Update(dsLSPC.Tables("WRDB_PCodes"))
                    .AcceptChanges()
                End With

                bs = New BindingSource(dsLSPC, "WRDB_Defaults")
                dgDefaults.DataSource = bs
                With dsLSPC.Tables("WRDB_Defaults")
                    ' A Flow row always comes first with 100 for every month. The later loop skips
                    ' any label equal to FLOW in any case, such as "flow", so the Parm key is not
                    ' duplicated.
                    .Rows.Add(New Object() {"Flow", 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100})
                    For Each parm As String In DB.GetRecordList("ModelParm", "LABEL", "")
                        If parm.ToUpper <> "FLOW" Then .Rows.Add(New Object() {parm, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100})
                    Next
                    daDefaults.Update(dsLSPC.Tables("WRDB_Defaults"))
                    .AcceptChanges()
                End With

                With dsLSPC.Tables("WRDB_Stations")
                    ' The stations table starts with no rows; users add stations through the grid.
                    daStations.Update(dsLSPC.Tables("WRDB_Stations"))
                    .AcceptChanges()
                End With

                With dsLSPC.Tables("WRDB_Settings")
                    .PrimaryKey = New DataColumn() {.Columns(0)}
                End With

                ' The crosstab grids hold results derived from the old tables, so they are emptied
                ' after a reset.
                dgCrosstabRaw.Rows.Clear()
                dgCrosstabProc.Rows.Clear()

                ' These lines bind the grids directly to the new DataTables, replacing the
                ' BindingSources set above.
                dgStations.DataSource = dsLSPC.Tables("WRDB_Stations")
                dgPCodes.DataSource = dsLSPC.Tables("WRDB_PCodes")
                dgDefaults.DataSource = dsLSPC.Tables("WRDB_Defaults")
                dgTimeseries.DataSource = dsLSPC.Tables("WRDB_PS_TimeSeries")
            End With
            Return True

        Catch ex As Exception
            Call ErrorMsg("Unable to update Access database table; please close tool and reopen to try again.", ex)
            Return False
        Finally
            MainForm.ProgressComplete()
        End Try
    End Function

#End Region

#Region " Command Button Functions"

    Private Sub btnPreview_Click(sender As Object, e As System.EventArgs) Handles btnPreview.Click
        Try
            ' A warning is needed only when a processed crosstab already exists and
            ' CrossTabProcModified is set. Choosing Cancel keeps the current crosstab and its
            ' edits.
            If dgCrosstabProc.RowCount > 0 AndAlso CrossTabProcModified Then
                If WarningMsg("Some settings have changed requiring a regeneration of the crosstab. This will cause you to lose any edits you may have made. Are you sure you want to continue?", , , False) = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            Call CreateCrossTabProc()
        Catch ex As Exception
            Call ErrorMsg(, ex)
        End Try
    End Sub

#End Region

End Class
