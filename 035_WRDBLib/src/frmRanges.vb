' Lets the user build a data filter from station, parameter code and compositing code selections
' plus a date range, then hands the resulting WHERE text to MainForm to run or save as a .sql
' file. Three parallel sets of combo, list, button, check box and group box are addressed by an
' index: 1 for stations, 2 for PCodes and 3 for CCodes. Choose picks the control for an index, and
' WhichCntl recovers the index from a control's name. Each combo chooses whether its list shows
' IDs, names or groups; RefreshList fills the list from the project database, and BuildSQL turns
' the selections back into ID lists. With chkAvail checked, lists and dates come from the active
' browser's table instead of the full lookup tables, and control settings are restored on Shown
' and saved after a successful execute.
Imports System.Windows.Forms
Imports System.Data.Common
Imports WRDB.Common
Imports WRDB.Project
Imports WRDB.DataSource
Imports WRDB.Providers
Imports WRDB.GIS
Imports System.Text

''' <summary>
''' An empty list selection means no filter on that dimension, and the matching check box (chkSta,
''' chkPCode, chkCCode) is checked in that case; chkDate is checked when the date pickers span their
''' full limits.
''' </summary>
Public Class frmRanges
    Inherits System.Windows.Forms.Form

#Region " Declarations "
    ' Form variables
    Friend MyFullTableName As String

#Region "Properties"
    Friend Property FullTableName() As String
        Get
            Return MyFullTableName
        End Get
        Set(ByVal value As String)
            MyFullTableName = value
        End Set
    End Property
#End Region

#End Region

#Region " Event Handlers "

    Private Sub btnShowSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowSQL.Click
        ' Shows the complete statement BuildSQL produces; the button is visible only while a
        ' debugger is attached, as set in the Shown handler.
        MessageBox.Show(StringFormat(FormatSQL(BuildSQL(), True)), "SQL String", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        ' Clearing each list and resetting the dates leaves every dimension unfiltered; when
        ' chkAvail is checked, btnDate sets the range to the span of the browser's data.
        btnSta.PerformClick()
        btnPCode.PerformClick()
        btnCCode.PerformClick()
        btnDate.PerformClick()
        cboOption.SelectedIndex = 0
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on Shown rather than Load, so the form is already on screen while the lists are filled
    ''' from the database; DoEvents lets it paint first.
    ''' </summary>
    Private Sub frmRanges_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Application.DoEvents()
        btnShowSQL.Visible = System.Diagnostics.Debugger.IsAttached


        ' Combo boxes
        Dim ctl As ComboBox
        For i As Integer = 1 To 3
            ' Item 0 names the ID column, item 1 shows names and item 2 shows groups. Compositing
            ' codes get no Groups item because the group choices in RefreshList and BuildSQL offer
            ' nothing for index 3.
            ctl = Choose(i, cboSta, cboPCode, cboCCode)
            ctl.Items.Clear()
            ctl.Items.Add(Choose(i, "Station ID", "PCode", "CCode"))
            ctl.Items.Add("Names")
            If i <= 2 Then ctl.Items.Add("Groups")
            ' Setting SelectedIndex raises cboSta_SelectedIndexChanged, which fills the matching
            ' list through RefreshList.
            ctl.SelectedIndex = 0
        Next

        ' Starts with everything unfiltered before the saved settings are applied.
        btnSelectAll.PerformClick()
        cboOption.SelectedIndex = 0
        chkCCode.Checked = True
        chkDate.Checked = True
        chkPCode.Checked = True
        chkSta.Checked = True
        cboOption.SelectedIndex = 0

        ' Each combo is restored before its list because a changed combo index makes RefreshList
        ' refill the list, which would lose a list selection restored earlier; Now is passed as
        ' the fallback for the dates.
        GetControlValue("WRDB6", cboSta, "")
        GetControlValue("WRDB6", lstSta, "")
        GetControlValue("WRDB6", cboPCode, "")
        GetControlValue("WRDB6", lstPCode, "")
        GetControlValue("WRDB6", cboCCode, "")
        GetControlValue("WRDB6", lstCCode, "")
        GetControlValue("WRDB6", dtStart, Now)
        GetControlValue("WRDB6", dtEnd, Now)

        dtStart.Format = DateTimePickerFormat.Custom
        dtStart.CustomFormat = MyDateFormat()
        dtEnd.Format = DateTimePickerFormat.Custom
        dtEnd.CustomFormat = MyDateFormat()
        ' Changing the box raises chkAvail_CheckedChanged, which queries the lists and date span
        ' again from the browser table.
        If ActiveProject.SelectAvailable Then chkAvail.Checked = True

        MainForm.ProgressComplete()
    End Sub

    ''' <summary>
    ''' Switches all three lists and the date range between values present in the active browser's
    ''' table and everything in the lookup tables, then resets every selection.
    ''' </summary>
    Private Sub chkAvail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAvail.CheckedChanged
        Dim dr As DbDataReader
        Try
            With ActiveProject
                MainForm.WriteProgress("Selecting unique records", ProgressBarStyle.Marquee, False)

                Dim TName As String = ActiveBrowser.FullTableName


                For i As Integer = 1 To 3
                    RefreshList(i)
                Next

                If chkAvail.Checked Then
                    ' Date AndAlso Time range
                    dr = .DB.ExecuteReader("SELECT MIN(Date_Time) as MinDate, MAX(Date_Time) as MaxDate FROM {0}", TName)
                    ' Returning here still runs the Finally block, so the progress display is
                    ' cleared.
                    If dr Is Nothing Then Exit Sub
                    If Not dr Is Nothing Then
                        If dr.Read Then
                            ' TestNull supplies a picker limit when the table has no rows and MIN
                            ' or MAX returns NULL. Max keeps the value from falling below MinDate,
                            ' because a DateTimePicker rejects values outside its limits.
                            dtStart.Value = Max(dtStart.MinDate, TestNull(dr.GetValue(0), dtStart.MinDate))
                            dtEnd.Value = Max(dtStart.MinDate, TestNull(dr.GetValue(1), dtStart.MaxDate))
                        End If
                    End If
                    dr.Close()
                Else
                    dtStart.Value = dtStart.MinDate
                    dtEnd.Value = dtEnd.MaxDate
                End If
            End With
            ' Clears list selections and, through btnDate, sets the dates again for the new mode.
            btnSelectAll.PerformClick()

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            MainForm.ProgressComplete()
        End Try
    End Sub

    Private Sub cboSta_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSta.SelectedIndexChanged, cboPCode.SelectedIndexChanged, cboCCode.SelectedIndexChanged
        RefreshList(WhichCntl(sender))
    End Sub

    ''' <summary>
    ''' Fills list 1, 2 or 3 according to its combo (0 IDs, 1 names, 2 groups) and whether chkAvail
    ''' limits values to those in the active browser's table. GetRecordList receives the table, the
    ''' field to list and an optional WHERE clause.
    ''' </summary>
    Private Sub RefreshList(ByVal ControlIndex As Integer)
        ' which list do we update?
        Dim i As Integer
        Dim liReturn As List(Of String) = Nothing
        Cursor = Cursors.WaitCursor
        Application.DoEvents()
        i = CType(Choose(ControlIndex, cboSta, cboPCode, cboCCode), ComboBox).SelectedIndex
        ' A combo with no selection (-1) leaves its list untouched.
        If i <> -1 Then
            Dim TableName As String = ""
            Dim FieldName As String = ""
            Dim WhereClause As String = ""

            If chkAvail.Checked Then
                Select Case i
                    Case 0
                        ' IDs in available mode are read straight from the browser's table, so
                        ' only codes that occur in the data are listed.
                        FieldName = Choose(ControlIndex, "Station_ID", "PCode", "CCode")
                        If i = 0 Then
                            TableName = ActiveBrowser.FullTableName
                        Else
                            TableName = Choose(ControlIndex, "Stations", "PCodes", "CCodes")
                        End If
                    Case 1 ' Names
                        FieldName = Choose(ControlIndex, "Station_Name", "Anal_Name", "CCode_Name")
                        Dim FieldID As String = Choose(ControlIndex, "Station_ID", "PCode", "CCode")
                        TableName = Choose(ControlIndex, "Stations", "PCodes", "CCodes")
                        ' Example: stations by name in available mode list Station_Name from
                        ' Stations WHERE Station_ID IN (SELECT DISTINCT Station_ID FROM the
                        ' browser table), so only stations that have data appear. Groups are not
                        ' narrowed this way.
                        WhereClause = String.Format("WHERE {0} IN (SELECT DISTINCT {0} FROM {1})", FieldID, ActiveBrowser.FullTableName)
                    Case 2 ' Groups
                        FieldName = Choose(ControlIndex, "StationGroup", "PCodeGroup")
                        TableName = Choose(ControlIndex, "StaGrp", "PCodeGrp")
                End Select
            Else
                ' All records, not just the available values for the current selection
                Select Case i
                    Case 0
                        FieldName = Choose(ControlIndex, "Station_ID", "PCode", "CCode")
                        TableName = Choose(ControlIndex, "Stations", "PCodes", "CCodes")
                    Case 1 ' Names
                        FieldName = Choose(ControlIndex, "Station_Name", "Anal_Name", "CCode_Name")
                        TableName = Choose(ControlIndex, "Stations", "PCodes", "CCodes")
                    Case 2 ' Groups
                        FieldName = Choose(ControlIndex, "StationGroup", "PCodeGroup")
                        TableName = Choose(ControlIndex, "StaGrp", "PCodeGrp")
                End Select
            End If

            liReturn = ActiveProject.DB.GetRecordList(TableName, FieldName, WhereClause)

            With CType(Choose(ControlIndex, lstSta, lstPCode, lstCCode), ListBox)
                ' Refilling the list discards any earlier selection in it.
                .Items.Clear()

                .Items.AddRange(liReturn.ToArray)
            End With

            Cursor = Cursors.Default
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Clearing the selection means all values for that dimension; the list's SelectedIndexChanged
    ''' handler then updates the check box and the group caption.
    ''' </summary>
    Private Sub btnSta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSta.Click, btnPCode.Click, btnCCode.Click
        With CType(Choose(WhichCntl(sender), lstSta, lstPCode, lstCCode), ListBox)
            .SelectedItems.Clear()
            .TopIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Double-clicking an item runs the query at once.
    ''' </summary>
    Private Sub lstSta_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSta.MouseDoubleClick, lstPCode.MouseDoubleClick, lstCCode.MouseDoubleClick
        btnExecute.PerformClick()
    End Sub

    Private Sub lstSta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSta.SelectedIndexChanged, lstPCode.SelectedIndexChanged, lstCCode.SelectedIndexChanged
        ' The check box is checked exactly when nothing is selected. Example: picking 3 stations
        ' unchecks chkSta and sets the caption to "Stations (3 selected):", and with none selected
        ' it reads "Stations:".
        CType(Choose(WhichCntl(sender), chkSta, chkPCode, chkCCode, chkDate), CheckBox).Checked = (CType(Choose(WhichCntl(sender), lstSta, lstPCode, lstCCode), ListBox).SelectedItems.Count = 0)
        With CType(Choose(WhichCntl(sender), grpSta, grpPcode, grpCCode), GroupBox)
            .Text = Choose(WhichCntl(sender), "Stations", "Parameter", "Compositing Codes")
            Dim I As Integer
            I = CType(Choose(WhichCntl(sender), lstSta, lstPCode, lstCCode), ListBox).SelectedItems.Count
            If I > 0 Then
                .Text &= String.Format(" ({0} selected)", I)
            End If
            .Text &= ":"
        End With
    End Sub

    ''' <summary>
    ''' Maps a control to its dimension index from the end of its name: Sta gives 1, PCode 2, CCode
    ''' 3 and anything else 4. So lstPCode, cboPCode and btnPCode all map to 2, and the shared
    ''' handlers depend on this naming.
    ''' </summary>
    Private Function WhichCntl(ByVal sender As Object) As Integer
        Dim CntlName As String = CType(sender, Control).Name
        If CntlName.EndsWith("Sta") Then
            WhichCntl = 1
        ElseIf CntlName.EndsWith("PCode") Then
            WhichCntl = 2
        ElseIf CntlName.EndsWith("CCode") Then
            WhichCntl = 3
        Else
            WhichCntl = 4
        End If
    End Function

    ''' <summary>
    ''' Sets the pickers to the earliest and latest Date_Time in the browser's table when chkAvail
    ''' is checked, otherwise to the pickers' full limits. Each end keeps its limit when the value
    ''' is NULL, is not a date, or lies outside what the picker accepts.
    ''' </summary>
    Private Sub btnDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDate.Click
        ' Date range
        Dim rs As DbDataReader
        With ActiveProject
            If chkAvail.Checked Then
                rs = .DB.ExecuteReader("SELECT MIN(Date_Time) as MinDate, MAX(Date_Time) as MaxDate FROM {0}", ActiveBrowser.FullTableName)
                If rs Is Nothing Then Exit Sub

                If Not rs Is Nothing Then
                    If rs.Read Then
                        ' Resetting first leaves a valid start even when the query value is
                        ' rejected by the test below.
                        dtStart.Value = dtStart.MinDate
                        If Not IsDBNull(rs.GetValue(0)) AndAlso IsDate(rs.GetValue(0)) AndAlso CDate(rs.GetValue(0)) >= dtStart.MinDate Then
                            dtStart.Value = CDate(rs.GetValue(0))
                        End If
                        dtEnd.Value = dtEnd.MaxDate
                        If Not IsDBNull(rs.GetValue(1)) AndAlso IsDate(rs.GetValue(1)) AndAlso CDate(rs.GetValue(1)) <= dtEnd.MaxDate Then
                            dtEnd.Value = CDate(rs.GetValue(1))
                        End If
                    End If
                End If
                rs.Close()
            Else
                dtStart.Value = dtStart.MinDate
                dtEnd.Value = dtEnd.MaxDate
            End If
        End With
        ' Runs after the pickers are set, so it overrides what dtStart_ValueChanged decided from
        ' the new values.
        chkDate.Checked = True

    End Sub

    Private Sub dtStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtStart.ValueChanged, dtEnd.ValueChanged
        ' Checked only when both pickers sit at their limits, which BuildSQL treats as no date
        ' filter.
        chkDate.Checked = (dtStart.Value = dtStart.MinDate) And (dtEnd.Value = dtEnd.MaxDate)
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Builds a WHERE clause that joins one IN list per filtered dimension with AND, adds a date
    ''' range if one is set, and passes the result with the cboOption index to
    ''' MainForm.SelectBuildQuery. Example: stations A and B selected by ID with nothing else gives
    ''' " WHERE Dta.Station_ID IN ('A','B')".
    ''' </summary>
    Friend Function BuildSQL() As String
        Dim i As Integer
        Dim S As String = ""

        ' Add Stations, Parameter, and Compositing Codes
        For i = 1 To 3
            With CType(Choose(i, lstSta, lstPCode, lstCCode), ListBox)
                If .SelectedItems.Count > 0 Then
                    S &= IIf(S = "", "", " AND ")
                    Dim SelectString As New StringBuilder ' The selected stuff
                    Select Case CType(Choose(i, cboSta, cboPCode, cboCCode), ComboBox).SelectedIndex
                        Case 0 ' ID
                            For Each stItem As String In .SelectedItems
                                If SelectString.Length > 0 Then SelectString.Append(",")
                                ' Apostrophes are doubled for SQL string literals, so a value x'y
                                ' becomes 'x''y'.
                                SelectString.Append(String.Format("'{0}'", stItem.Replace("'", "''")))
                            Next stItem
                        Case 1 ' Names
                            For Each stItem As String In .SelectedItems
                                ' Need to get a list of CODES from the TABLE using the NAMES from the list box
                                Dim TableName As String = Choose(i, "Stations", "PCodes", "CCodes")
                                Dim FieldName As String = Choose(i, "Station_Name", "Anal_Name", "CCode_Name")
                                Dim FieldID As String = Choose(i, "Station_ID", "PCode", "CCode")
                                ' One name can map to several IDs, and every ID found is added to
                                ' the IN list.
                                For Each liItem As String In ActiveProject.DB.GetRecordList(TableName, FieldID, String.Format("WHERE {0}='{1}'", FieldName, stItem.Replace("'", "''")))
                                    If SelectString.Length > 0 Then SelectString.Append(",")
                                    SelectString.Append(String.Format("'{0}'", liItem.Replace("'", "''")))
                                Next
                            Next
                        Case 2 ' Groups
                            For Each stItem As String In .SelectedItems
                                ' Need to get a list of CODES from the TABLE using the NAMES from the list box
                                Dim TableName As String = Choose(i, "StaGrp", "PCodeGrp")
                                Dim FieldName As String = Choose(i, "StationGroup", "PCodeGroup")
                                Dim FieldID As String = Choose(i, "Station_ID", "PCode")
                                ' A group expands to all member IDs listed for it in the group
                                ' table.
                                For Each liItem As String In ActiveProject.DB.GetRecordList(TableName, FieldID, String.Format("WHERE {0}='{1}'", FieldName, stItem.Replace("'", "''")))
                                    If SelectString.Length > 0 Then SelectString.Append(",")
                                    SelectString.Append(String.Format("'{0}'", liItem.Replace("'", "''")))
                                Next
                            Next
                    End Select

                    ' Whatever the combo showed, the condition is on the ID column of the Dta
                    ' alias.
                    S &= String.Format("Dta.{0} IN ({1})", Choose(i, "Station_ID", "PCode", "CCode"), SelectString.ToString())
                End If
            End With
        Next

        ' AndAlso the Dates
        If (dtStart.Value <> dtStart.MinDate) Or (dtEnd.Value <> dtEnd.MaxDate) Then
            ' The range runs from 0:00 of the start's day to the last minute of the end's day, whatever
            ' time of day the pickers hold. Example: an end of 2020-03-05 17:02 becomes 2020-03-05
            ' 23:59, which matches the "Start at 0:00" and "End at 23:59" labels.
            S &= IIf(S = "", "", " AND ") & String.Format("Dta.Date_Time BETWEEN {0} and {1}", ActiveProject.DB.SQLDateTime(dtStart.Value.Date), ActiveProject.DB.SQLDateTime(dtEnd.Value.Date.AddDays(1).AddMinutes(-1)))
        End If

        ' insure that WHERE goes first
        If S <> "" Then S = " WHERE " & S
        ' S is empty when no list has a selection and the dates span the full picker range, so
        ' SelectBuildQuery then receives no WHERE text.
        Return MainForm.SelectBuildQuery(cboOption.SelectedIndex, S)
    End Function

    ''' <summary>
    ''' Settings are saved only after SelectData returns without throwing, so a failed query does
    ''' not replace the remembered selections.
    ''' </summary>
    Private Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        Try
            MainForm.SelectData(BuildSQL(), cboOption.SelectedIndex, False)
            SaveControlValue("WRDB6", chkAvail)
            SaveControlValue("WRDB6", cboSta)
            SaveControlValue("WRDB6", lstSta)
            SaveControlValue("WRDB6", cboPCode)
            SaveControlValue("WRDB6", lstPCode)
            SaveControlValue("WRDB6", cboCCode)
            SaveControlValue("WRDB6", lstCCode)
            SaveControlValue("WRDB6", dtStart)
            SaveControlValue("WRDB6", dtEnd)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only option 0 can be saved, as the warning text says.
        If cboOption.SelectedIndex <> 0 Then
            WarningMsg("You can only save queries designed to create a new result set from a single browser.", "", Nothing, False, "WRDB Warning")
            Exit Sub
        End If
        frmInfoMsg.ShowInfoMsg("Parameter Queries", "You are about to save this query so it can be reused at a later time.\n\nNote that WRDB can also embed parameters in your queries to make it more convenient to reuse them. For each named parameter you place into your query enclosed in brackets (e.g., WHERE PCode = '{Enter Desired Parameter Code}'), a prompt will appear when you rerun the query which allows you to specify the desired value at that time.\n\nAlthough you cannot embed parameters using this query form, you can edit the SQL file and manually insert the parameters if you desire.")
        Dim dlg As New SaveFileDialog
        With dlg
            .AddExtension = True
            .CheckPathExists = True
            .SupportMultiDottedExtensions = False
            .DefaultExt = "SQL"
            .Filter = "Saved SQL Query File (*.sql)|*.sql"
            ' Uses the project's SQL folder, falling back to the data path when none is set.
            .InitialDirectory = TestNull(Project.SQLDir, MyDataPath)
            .SupportMultiDottedExtensions = False
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' False overwrites an existing file; the file holds the same statement BuildSQL
                ' returns for execution.
                Dim sw As New System.IO.StreamWriter(.FileName, False)
                sw.Write(BuildSQL())
                sw.Close()
                sw.Dispose()
            End If
        End With

    End Sub

#Region "New stuff"
    Private Sub chkPCode_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPCode.CheckStateChanged
    End Sub

    ''' <summary>
    ''' Lets the user pick stations on a map and adds them to lstSta's current selection without
    ''' clearing it. When IsMWForm is true, no map is shown and the list is unchanged.
    ''' </summary>
    Private Sub btnGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGIS.Click
        ' If this is MapWindows, open GIS dialog
        Dim SelectedStations As List(Of String)
        Dim frmMap As frmGIS
        Try
            SelectedStations = New List(Of String)

            If Not IsMWForm Then
                MainForm.CheckGisData()
                frmMap = New frmGIS(ActiveProject, ActiveTableName(), clsProject.TempData, frmGIS.enumMode.Station, MainWRDB.WRDBStationTypes, ActiveProject.GisBasemapStations, clsProject.enumGisOutputOption.Stations)
                If frmMap.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    SelectedStations = frmMap.SelectedStations()
                End If
                frmMap.Dispose()
                frmMap = Nothing
            End If
            For Each S As String In SelectedStations
                ' Now, select from list box:
                For I As Integer = 0 To lstSta.Items.Count - 1
                    ' A list item is selected only when its text equals the returned station
                    ' string exactly.
                    If lstSta.Items(I) = S Then
                        lstSta.SelectedItems.Add(lstSta.Items(I))
                    End If
                Next
            Next

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub cboOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOption.Click
        ' The available-values mode is offered only for option 0.
        chkAvail.Enabled = (cboOption.SelectedIndex = 0)
    End Sub
#End Region

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.select_ranges)
    End Sub
End Class
