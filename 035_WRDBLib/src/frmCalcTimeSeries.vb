' Generates a synthetic time series from a lag-one autoregressive model and writes it into a
' chosen table. On load, the form fills its station, PCode, CCode and table lists and restores
' saved control values. On Calculate, btnCalc_Click checks the inputs and the target table. If
' matching records already exist, it deletes or keeps them as the user chooses, and then calls
' Calc_Synth. Calc_Synth inserts the values inside a transaction and stores its insert count in
' NumAdded, which btnCalc_Click then writes to the journal. The shared combo-box helpers handle
' the "(New Table)" and "(Create New)" list entries.
Imports WRDB.IniFile
Imports WRDB.Project
Public Class frmCalcTimeSeries
    ''' <summary>
    ''' Counts the records inserted by the latest Calc_Synth run; it is reset there and read by
    ''' btnCalc_Click for the journal entry.
    ''' </summary>
    Dim NumAdded As Integer = 0
    ''' <summary>
    ''' Created in frmCalc_Load and saved in frmCalc_FormClosed, so closing relies on the load
    ''' having assigned it.
    ''' </summary>
    Dim iniSaved As clsIniFile = Nothing

    Private Sub frmCalc_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveControlValues("WRDB6", Me)
        iniSaved.Save("")
    End Sub

    Private Sub frmCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim sSQLDir As String

            ' Uses the project's SQL directory, or MyDataPath when that directory is null or does
            ' not exist on disk.
            sSQLDir = TestNull(Project.SQLDir, MyDataPath())
            If Not My.Computer.FileSystem.DirectoryExists(sSQLDir) Then sSQLDir = MyDataPath()
            iniSaved = New clsIniFile(IO.Path.Combine(sSQLDir, "SavedCalcs.ini"), True)

            Project.FillPickList(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Create New)", Nothing, "")
            Project.FillPickList(cboPCodeOut, "", "PCodes", "PCode", "Anal_Name", "(Create New)", Nothing, "")
            Project.FillPickList(cboCCodeOut, "", "CCodes", "CCode", "CCode_Name", "(Create New)", Nothing, "")
            RefreshTableList(cboTableName)

            ' Runs after the pick lists are filled so restored selections have items to match.
            GetControlValues("WRDB6", Me)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnCalc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        Try
            Dim fMean As Double
            Dim fStdDev As Double
            Dim fLagOne As Double
            Dim dStart, dEnd As Date
            Dim fStep As Double
            Dim sStationID As String
            Dim sPCode, sCCode As String
            Dim sTableName As String
            Dim oData As clsDataTable
            Dim sCCodeExpression As String
            Dim iCount As Integer
            Dim bDeleted As Boolean

            ' Val reads only a leading number and returns 0 for text, so these values mean nothing
            ' until the IsNumeric checks below pass.
            fMean = Val(txtMean.Text)
            fStdDev = Val(txtStdDev.Text)
            fLagOne = Val(txtLagOne.Text)
            dStart = CDate(Me.dtStart.Value)
            dEnd = CDate(Me.dtEnd.Value)
            fStep = Val(txtTimeStep.Text)
            sStationID = Project.GetPickList(cboStationID)
            sPCode = Project.GetPickList(cboPCodeOut)
            sCCode = Project.GetPickList(cboCCodeOut)

            ' A negative time step would move the dates backwards, away from the end date.
            If Not (IsNumeric(txtMean.Text) And IsNumeric(txtStdDev.Text) And IsNumeric(txtLagOne.Text) And IsNumeric(txtTimeStep.Text)) Or fStep < 0 Then
                WarningMsg("You must enter valid numbers for Mean, Standard Deviation, Lag One Coefficient, and Time Step before continuing.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            If Not (IsNumeric(txtMean.Text) And IsNumeric(txtStdDev.Text) And IsNumeric(txtLagOne.Text) And IsNumeric(txtTimeStep.Text)) Then
                WarningMsg("You must enter valid numbers for Mean, Standard Deviation, Lag One Coefficient, and Time Step before continuing.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            ' Rejects equal or reversed dates; the range must be positive.
            If dEnd.Subtract(dStart).TotalHours <= 0 Then
                WarningMsg("You must enter a valid date range before continuing.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            ' Each pick list still showing its "(Create New)" entry has no real code selected.
            If sStationID.StartsWith("(Create") Or sPCode.StartsWith("(Create") Or sCCode.StartsWith("(Create") Then
                WarningMsg("You must select a valid Station ID, PCode and CCode before continuing.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            'Check to see if there are already records there matching the CCode & PCode
            sTableName = cboTableName.Text
            ' "(Current Table)", listed only when the active table is a Working table, maps to the
            ' active browser's table.
            If sTableName = "(Current Table)" Then sTableName = ActiveBrowser.FullTableName
            ' Opened only to count and optionally delete matching records; it is closed before the
            ' calculation opens its own table object.
            oData = New clsDataTable(Project, sTableName)
            ' Single quotes are doubled for SQL, e.g. CCode A'B becomes ='A''B'; the "<Null>"
            ' entry is matched with IS NULL instead.
            sCCodeExpression = String.Format("='{0}'", sCCode.Replace("'", "''"))
            If sCCode = "<Null>" Then sCCodeExpression = "IS NULL"
            iCount = oData.GetCount(String.Format("Station_ID='{0}' AND PCode='{1}' AND CCode {2}", sStationID.Replace("'", "''"), sPCode.Replace("'", "''"), sCCodeExpression))
            bDeleted = False
            If iCount > 0 Then
                ' The buttons map in order: Button1 deletes, Button2 appends, and Cancel abandons
                ' the calculation.
                Select Case frmSelectOption.SelectOption(Me, "Calculate New Records", _
                    StringFormat("WARNING! {0} records were found in the Working table ({3}) that have the specified PCode ({1}) and CCode ({2}). " & _
                    "Before computing all values and adding them to the Working table, what do you want to do?", iCount, sPCode.Trim, sCCode.Trim, sTableName), _
                    "Use this option for remainder of session", _
                    "DELETE the existing records and REPLACE them with the new ones", _
                    "RETAIN the existing records and APPEND the new ones")
                    Case frmSelectOption.enumResult.Button1
                        'Delete the currently existing records - replace with newly calculated ones
                        MainForm.WriteProgress("Deleting records", ProgressBarStyle.Marquee, False)
                        oData.DeleteRecords(String.Format("Station_ID='{0}' AND PCode='{1}' AND CCode {2}", sStationID.Replace("'", "''"), sPCode.Replace("'", "''"), sCCodeExpression))
                        bDeleted = True
                    ' Appending needs no action; the new records are simply added beside the old
                    ' ones.
                    Case frmSelectOption.enumResult.Button2
                    Case frmSelectOption.enumResult.Cancel
                        Exit Sub
                End Select
            End If
            ' Commits any deletion now, so the deleted records stay gone even if the calculation
            ' is later cancelled or fails.
            oData.Close(clsDataTable.enumEndTransaction.Commit, True)

            'Compute the time series and add it to the Working table
            Dim bSuccess As Boolean = Calc_Synth(sTableName, fMean, fStdDev, fLagOne, dStart, dEnd, fStep, sStationID, sPCode, sCCode)
            ' The deletion journal entry is written whether or not the calculation succeeded,
            ' because the deletion was already committed.
            If bDeleted Then
                'Add the journal entry to indicate deleted records
                frmJournal.AddJournalEntry(sTableName, frmJournal.enumJournalEntry.Calculate, iCount, "", "Delete before calculate", "", Date.MinValue, False)
            End If

            If bSuccess Then
                'Update the Tracking record since we added records this way
                Project.UpdateTrackingRecord(sTableName, Project.GetRecordCount(sTableName, "", ""), True, Integer.MinValue)
                Project.UpdateOwnerField(sTableName)

                'Add journal entry for calculation
                frmJournal.AddJournalEntry(sTableName, frmJournal.enumJournalEntry.Calculate, NumAdded, "", String.Format("Calculate: Synthetic Time Series"), "", Date.MinValue, False)

                ' The table is opened to show the result, and the form closes only on success;
                ' after a failure or cancel the form stays open for another try.
                MainForm.OpenDataTable(sTableName, Nothing, "")
                Me.Close()
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on every exit path, including early Exit Sub, so the journal description and
            ' progress bar are always cleared.
            frmJournal.ClearJournalDescription()
            MainForm.ProgressComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every record was inserted and the user confirmed the commit; any
    ''' other outcome rolls back the transaction.
    ''' </summary>
    Private Function Calc_Synth(ByVal TableName As String, ByVal Mean As Double, ByVal StdDev As Double, ByVal LagOne As Double, ByVal StartDate As Date, ByVal EndDate As Date, ByVal TimeStep As Double, ByVal StationID As String, ByVal PCode As String, ByVal CCode As String) As Boolean
        Dim oDB As clsDataTable
        Dim TotalRecords As Integer
        Dim dThisDay As Date
        Dim fPrev As Double
        Dim r As Random
        Dim Z_New As Double
        Dim z As Double

        oDB = New clsDataTable(Project, TableName)
        oDB.BeginTransaction()
        Try
            NumAdded = 0

            'Compute # of records to be saved
            Dim sp As TimeSpan = EndDate.Subtract(StartDate)
            ' Used only to scale the progress bar, e.g. 1 Jan to 3 Jan with a 24-hour step gives
            ' 48/24+1 = 3.
            TotalRecords = CInt(sp.TotalHours / TimeStep + 1)

            'Now save the records with appropriate dates/times
            MainForm.WriteProgress("Saving synthetic time series...", ProgressBarStyle.Marquee, False)

            'Calculate a couple initial parameters
            dThisDay = StartDate.Date
            ' Starting at the mean makes the first value just the mean plus one random term.
            fPrev = Mean
            ' A default Random is time-seeded, so each run produces a different series.
            r = New Random

            'Start looping thru
            Do
                'Generate random observation
                z = NormalInv(r.NextDouble) * Math.Sqrt((StdDev ^ 2) * (1 - LagOne ^ 2))

                ' AR(1) step: the next value pulls the previous one toward the mean by LagOne and
                ' adds noise scaled by sqrt(StdDev^2*(1-LagOne^2)). For example, with Mean 10,
                ' StdDev 2, LagOne 0.5 and previous value 12, the base is 10+0.5*2 = 11, plus
                ' noise times 1.732. The result is rounded to 5 decimals.
                Z_New = Math.Round(Mean + LagOne * (fPrev - Mean) + z, 5)

                ' Only station, date, PCode, value and CCode are set; all other fields of the
                ' record are left as Nothing.
                Dim data As New clsDataRecord(StationID, dThisDay, PCode, Z_New, CCode, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                'Output record to table
                NumAdded += 1
                ' A failed insert ends the run with False; the Finally block then rolls back every
                ' record inserted so far.
                If Not oDB.InsertRecord(data) Then
                    WarningMsgFmt("Unable to add record number {0}; the calculation has been aborted.", NumAdded)
                    Return False
                End If

                'Update the progress message
                If Not MainForm.WriteProgress(NumAdded, TotalRecords, "Adding records", ProgressBarStyle.Blocks, True) Then
                    ' A False return from WriteProgress stops the run, and the inserted records
                    ' are rolled back.
                    Return False
                End If

                'Increment loop counter
                dThisDay = dThisDay.AddHours(TimeStep)
                ' Dates start at midnight of StartDate, and the loop runs until midnight after
                ' EndDate's day. The whole end day is therefore covered, e.g. 1 Jan to 3 Jan with
                ' a 24-hour step writes 1, 2 and 3 Jan.
                fPrev = Z_New
            Loop Until dThisDay >= EndDate.Date.AddDays(1)

            'Notify how many records being added
            MainForm.ProgressComplete()
            ' The user sees the final count and chooses between committing with OK and rolling
            ' everything back with Cancel.
            If MessageBox.Show(StringFormat("{0:N0} records will be added to your currently selected Working table.", NumAdded), "Calculate Synthetic Time Series", _
                MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then

                oDB.Close(clsDataTable.enumEndTransaction.Commit, True)
                ' The edit time is reset only when the target is the active table.
                If oDB.TableName = ActiveTableName() Then
                    clsApplicationSettings.ResetEditTime()
                End If
            Else
                oDB.Close(clsDataTable.enumEndTransaction.Rollback, True)
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Any exception is reported, and the transaction is rolled back before returning
            ' False.
            ErrorMsg("", ex)
            oDB.Close(clsDataTable.enumEndTransaction.Rollback, True)
            Return False
        Finally
            ' Runs on every exit, so the table object is closed and the progress bar cleared even
            ' after an early Return.
            oDB.Close(clsDataTable.enumEndTransaction.Rollback, True)
            MainForm.ProgressComplete()
        End Try
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without calculating; nothing is written.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opens the help topic for this calculation.
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.calc_timeseries)
    End Sub

    ''' <summary>
    ''' List order: "(Current Table)" appears first, and only when the active table is a Working
    ''' table. "(New Table)" follows, then every project table.
    ''' </summary>
    Public Shared Sub RefreshTableList(ByRef cbo As ComboBox)
        With cbo.Items
            .Clear()
            If ActiveTableType() = clsProject.enumTableTypes.Working Then .Add("(Current Table)")
            .Add("(New Table)")
            .AddRange(Project.GetTableList().ToArray)
        End With
    End Sub

    Public Shared Sub TableSelectionCommitted(ByRef cbo As ComboBox)
        With cbo
            ' Choosing "(New Table)" creates a Working table. If that is cancelled (empty name),
            ' the selection goes back to the first entry; otherwise the list is rebuilt and the
            ' new table selected.
            If .Text = "(New Table)" Then
                Dim sTableName As String

                sTableName = MainForm.FileNewWorking(False)
                If sTableName = "" Then
                    .SelectedIndex = 0
                Else
                    frmCalcTimeSeries.RefreshTableList(cbo)
                    .Text = sTableName
                End If
            End If
        End With
    End Sub

    Private Sub cboTableName_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTableName.SelectionChangeCommitted
        TableSelectionCommitted(cboTableName)
    End Sub

    Public Shared Sub PCodeSelectionCommitted(ByRef cbo As ComboBox)
        With cbo
            If .Text = "(Create New)" Then
                Dim sNewPCode As String

                ' Input is upper-cased before the checks, so duplicates are compared in upper
                ' case.
                sNewPCode = InputBox("Enter the new PCode you wish to add (later you can edit " & _
                    "the Support table to add the analysis name and other fields):", "Create New PCode", "", -1, -1).ToUpper
                ' An empty entry (or a cancelled prompt) reverts the list to its first item.
                ' Entries over 10 characters and existing codes are refused, leaving the selection
                ' unchanged.
                If sNewPCode = "" Then
                    .SelectedIndex = 0
                    Exit Sub
                ElseIf sNewPCode.Length > 10 Then
                    WarningMsg("The PCode must be no more than 10 characters.", "", Nothing, False, "WRDB Warning")
                    Exit Sub
                Else
                    If Project.DB.GetRecordList("PCodes", "PCode", "").Contains(sNewPCode) Then
                        WarningMsg("The PCode you entered already exists.", "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    Else
                        ' The new PCode is inserted with quotes doubled and time-stamped, then the
                        ' list is refilled with it selected.
                        Project.DB.ExecuteNonQuery(String.Format("INSERT INTO {0} (PCode) VALUES ('{1}')", Project.FullTableName(clsProject.enumTableTypes.PCodes), sNewPCode.Replace("'", "''")))
                        Project.DB.UpdateRecordTimeStamp("PCodes", String.Format("WHERE PCode='{0}'", sNewPCode.Replace("'", "''")))
                        Project.FillPickList(cbo, "", "PCodes", "PCode", "Anal_Name", "(Create New)", sNewPCode, "")
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub cboPCodeOut_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPCodeOut.SelectionChangeCommitted, cboStationID.SelectionChangeCommitted
        ' Both the PCode and Station ID lists trigger this handler, and it acts on cboPCodeOut.
        PCodeSelectionCommitted(cboPCodeOut)
    End Sub

    Public Shared Sub CCodeSelectionCommitted(ByRef cbo As ComboBox)
        With cbo
            If .Text = "(Create New)" Then
                Dim sNewCCode As String

                sNewCCode = InputBox("Enter the new CCode you wish to add (later you can edit " & _
                    "the Support table to add the CCode name and description):", "Create New CCode", "", -1, -1).ToUpper
                ' Same flow as the PCode helper, but the limit is 3 characters and no time stamp
                ' is written.
                If sNewCCode = "" Then
                    .SelectedIndex = 0
                ElseIf sNewCCode.Length > 3 Then
                    WarningMsg("The CCode must be no more than 3 characters.", "", Nothing, False, "WRDB Warning")
                ElseIf Project.DB.GetRecordList("CCodes", "CCode", "").Contains(sNewCCode) Then
                    WarningMsg("The CCode you entered already exists.", "", Nothing, False, "WRDB Warning")
                Else
                    Project.DB.ExecuteNonQuery(String.Format("INSERT INTO {0} (CCode) VALUES ('{1}')", Project.FullTableName(clsProject.enumTableTypes.CCodes), sNewCCode.Replace("'", "''")))
                    ' Refilling the list selects the newly added CCode.
                    Project.FillPickList(cbo, "", "CCodes", "CCode", "CCode_Name", "(Create New)", sNewCCode, "")
                End If
            End If
        End With
    End Sub

    Private Sub cboCCodeOut_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCCodeOut.SelectionChangeCommitted
        CCodeSelectionCommitted(cboCCodeOut)
    End Sub

    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click
        ' Stores a user-entered journal description for later journal entries; it is cleared after
        ' each calculation attempt.
        Call frmJournal.GetJournalDescription()
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' A typed period is swapped for the current culture's decimal separator, so a period key
        ' always enters the local separator.
        If e.KeyChar = "." Then
            e.KeyChar = CChar(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        End If
    End Sub
End Class
