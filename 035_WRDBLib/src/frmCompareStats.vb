' Lets the user choose two datasets and compare their statistics in a new Excel workbook. For each
' dataset the choices are a table, stations or another grouping, PCodes, CCodes and a date range.
' Load fills both table lists and the picker formats, then restores the saved control values.
' Changing a table refills that side's lists and dates, and changing the consolidation mode
' refills both station lists. OK attaches to or starts Excel, sets app and wkb, collects every
' choice into locals and passes them to PerformAnalysis.
Imports System.Runtime.InteropServices

Imports System.Runtime
Imports VB = Microsoft.VisualBasic
Imports WRDB.Project

Public Class frmCompareStats

    Private Sub frmCompareStats_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves under the same key that GetControlValues reads at load, so the user's choices
        ' carry over to the next time the form opens.
        SaveControlValues("WRDB6", Me)
    End Sub

    Private Sub frmCompareStats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Fill Tables
        Dim i As Integer
        For i = 1 To 2
            ' Choose returns the i-th control, so one loop body fills both table combos with the
            ' master and working tables and defaults each to the active browser's table.
            Dim cboTableName As ComboBox = Choose(i, cboTableName1, cboTableName2)
            cboTableName.Sorted = True
            cboTableName.Items.Clear()
            For Each tblName As String In Project.GetTableList(clsProject.enumTableTypes.Master, clsProject.enumTableTypes.Working)
                cboTableName.Items.Add(tblName)
            Next
            cboTableName.Text = ActiveBrowser.TableName
        Next

        'Set Date Pickers
        For i = 1 To 4
            Dim dtPicker As DateTimePicker = Choose(i, dtStart1, dtEnd1, dtStart2, dtEnd2)
            dtPicker.Format = DateTimePickerFormat.Custom
            dtPicker.CustomFormat = MyDateFormat()
        Next

        'Default Settings
        chkIncludeBDLs.Checked = True
        ' Setting the index raises SelectedIndexChanged, which fills both station lists; the
        ' defaults come before GetControlValues so that saved values override them.
        cboConsolidate.SelectedIndex = 0
        GetControlValues("WRDB6", Me)
    End Sub

    Private Sub cboConsolidate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboConsolidate.SelectedIndexChanged
        lblStationID1.Text = cboConsolidate.Text
        lblStationID2.Text = cboConsolidate.Text
        FillStationList(1)
        FillStationList(2)
    End Sub

    ''' <summary>
    ''' Refills the dataset's station combo (1 or 2) by consolidation mode. Mode 0 lists stations in
    ''' the chosen table, mode 1 lists project-wide branches, and modes 2 and 3 list distinct HUC
    ''' prefixes. Errors are reported, and the progress bar is cleared in Finally.
    ''' </summary>
    Private Sub FillStationList(ByVal DatasetNum As Integer)
        Try
            MainForm.WriteProgress("Refreshing consolidation lists", ProgressBarStyle.Marquee)
            Dim tblName As String = Choose(DatasetNum, cboTableName1.Text, cboTableName2.Text)
            Dim sID As ComboBox = Choose(DatasetNum, cboStationID1, cboStationID2)

            Select Case cboConsolidate.SelectedIndex
                Case 0
                    Project.FillPickList(sID, tblName, "Stations", "Station_ID", "Station_Name")
                Case 1
                    Project.FillPickList(sID, "", "Branches", "Branch_ID", "Branch_Name")
                Case Else '8 or 12 digit HUC
                    sID.Items.Clear()
                    Dim DBReader As Data.Common.DbDataReader
                    ' Reads the HUC of every row in the project Stations table, not only stations
                    ' that appear in the chosen table.
                    DBReader = Project.DB.ExecuteReader(String.Format("SELECT DISTINCT Stations.HUC FROM {0} Stations ORDER BY HUC", Project.FullTableName(clsProject.enumTableTypes.Stations)))
                    While DBReader IsNot Nothing AndAlso DBReader.Read
                        If Not DBReader.IsDBNull(0) Then
                            Dim sVal As String = DBReader.GetString(0)
                            ' Example: HUC "123456789012" becomes "12345678" in mode 2 and stays
                            ' whole in mode 3. A 10-character HUC in mode 3 becomes "" and is
                            ' skipped, as is any HUC shorter than 8 characters in mode 2.
                            If sVal.Length >= 8 AndAlso cboConsolidate.SelectedIndex = 2 Then
                                sVal = sVal.Substring(0, 8)
                            ElseIf sVal.Length >= 12 AndAlso cboConsolidate.SelectedIndex = 3 Then
                                sVal = sVal.Substring(0, 12)
                            Else
                                sVal = ""
                            End If
                            ' Many 12-digit HUCs share an 8-digit prefix, so the Contains check
                            ' keeps each prefix once.
                            If sVal.Trim <> "" And Not sID.Items.Contains(sVal) Then
                                sID.Items.Add(sVal)
                            End If
                        End If
                    End While
                    DBReader.Close()
                    DBReader = Nothing
            End Select
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            MainForm.ProgressComplete()
        End Try
    End Sub

    Private Sub cboTableName1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTableName1.SelectedIndexChanged

        Try
            MainForm.WriteProgress("Refreshing data lists", ProgressBarStyle.Marquee)

            Dim tblName As String = cboTableName1.Text

            With Project

                FillStationList(1)
                .FillPickList(cboPCode1, tblName, "PCodes", "PCode", "Anal_Name")
                .FillPickList(cboCCode1, tblName, "CCodes", "CCode", "CCode_Name", "(All)")

                If tblName <> "" Then
                    ' Sets the range to the table's earliest and latest Date_Time. A null result
                    ' falls back to the picker limit. Max/Min keep the value inside
                    ' MinDate..MaxDate, because assigning an out-of-range Value to a
                    ' DateTimePicker throws.
                    dtStart1.Value = Max(dtStart1.MinDate, TestNull(.DB.ExecuteScalar("SELECT MIN(Date_Time) FROM {0}", tblName), dtStart1.MinDate))
                    dtEnd1.Value = Min(dtStart1.MaxDate, TestNull(.DB.ExecuteScalar("SELECT MAX(Date_Time) FROM {0}", tblName), dtEnd1.MaxDate))
                End If

            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            MainForm.ProgressComplete()
        End Try

    End Sub

    Private Sub cboTableName2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTableName2.SelectedIndexChanged
        Try
            MainForm.WriteProgress("Refreshing data lists", ProgressBarStyle.Marquee)

            Dim tblName As String = cboTableName2.Text

            With Project

                FillStationList(2)
                .FillPickList(cboPCode2, tblName, "PCodes", "PCode", "Anal_Name")
                .FillPickList(cboCCode2, tblName, "CCodes", "CCode", "CCode_Name", "(All)")
                ' Same clamping as dataset 1, applied to the second table's earliest and latest
                ' dates.
                dtStart2.Value = Max(dtStart1.MinDate, TestNull(.DB.ExecuteScalar("SELECT MIN(Date_Time) FROM {0}", tblName), dtStart2.MinDate))
                dtEnd2.Value = Min(dtStart1.MaxDate, TestNull(.DB.ExecuteScalar("SELECT MAX(Date_Time) FROM {0}", tblName), dtEnd2.MaxDate))

            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            MainForm.ProgressComplete()
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'Start new workbook
        MainForm.WriteProgress("Starting Microsoft Excel...", ProgressBarStyle.Marquee)
        Try
            ' GetObject reuses an Excel instance that is already running. If none is found it
            ' throws, and CreateObject starts a new one. If that fails too, the user is told and
            ' the handler exits before any workbook is made.
            app = DirectCast(GetObject(, "Excel.Application"), Microsoft.Office.Interop.Excel.Application)
        Catch ex As Exception      'Create new
            Try
                app = DirectCast(CreateObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
            Catch ex2 As Exception
                ErrorMsg("Unable to connect to Microsoft Excel application. Please check to make sure it is installed on your computer.")
                Exit Sub
            End Try
        End Try

        'Turn on Excel
        app.Visible = True
        app.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlNormal
        ' Makes new workbooks in this Excel session start with a single sheet.
        app.SheetsInNewWorkbook = 1

        wkb = app.Workbooks.Add()

        'Run Analysis
        Dim excelName As String = XLName
        ' Consol is cast straight from SelectedIndex, so the combo's item order must match
        ' enumConsolidate. GetPickList turns each pick list's selection into one string.
        Dim _
        includeBDLs As Boolean = chkIncludeBDLs.Checked,
        Consol As enumConsolidate = cboConsolidate.SelectedIndex,
        tblName1 As String = cboTableName1.Text,
        stsList1 As String = Project.GetPickList(cboStationID1),
        pcodeList1 As String = Project.GetPickList(cboPCode1),
        ccodeList1 As String = Project.GetPickList(cboCCode1),
        strtDate1 As Date = dtStart1.Value,
        endDate1 As Date = dtEnd1.Value,
        tblName2 As String = cboTableName2.Text,
        stsList2 As String = Project.GetPickList(cboStationID2),
        pcodeList2 As String = Project.GetPickList(cboPCode2),
        ccodeList2 As String = Project.GetPickList(cboCCode2),
        strtDate2 As Date = dtStart2.Value,
        endDate2 As Date = dtEnd2.Value

        ' A True result means the comparison finished; False leaves the form open for another try.
        If PerformAnalysis(excelName, _
            includeBDLs, _
            Consol, _
            tblName1, stsList1, pcodeList1, ccodeList1, strtDate1, endDate1, _
            tblName2, stsList2, pcodeList2, ccodeList2, strtDate2, endDate2) Then

            wkb.Activate()
            ' Brings the Excel window to the front once the workbook is filled; there may be none to find (the
            ' user closed it, or Mono finds no window by its title).
            Try
                AppActivate(app.Caption)
            Catch ex As ArgumentException
            End Try
            ' The Excel references are released only after a successful run.
            wkb = Nothing
            app = Nothing
        Else
            ' Resetting DialogResult stops the dialog from closing, so the user can change
            ' settings and press OK again.
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        End If

        MainForm.ProgressComplete()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opens the WRDB manual at the topic for compare output.
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.output_compare)
    End Sub
End Class
