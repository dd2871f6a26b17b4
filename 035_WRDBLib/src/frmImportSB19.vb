' Collects the settings for an SB-19 import: the Seabird program folder, a .psa setup file, an
' .xmlcon configuration file, a station, a date-time, a CCode and six parameter codes. On load,
' LoadForm restores earlier choices from saved settings and fills the pick lists from project
' tables. OK calls SaveForm to write those choices back and then closes with DialogResult.OK,
' while Cancel closes without saving. The Configure button starts DatCnvW.exe from the chosen
' folder and keeps the process so that closing the form can end it.
Imports WRDB.Project

Public Class frmImportSB19
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' Saving happens before the dialog result is set, so choices persist only when the user
        ' confirms with OK.
        SaveForm()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub btnPSA_Click(sender As Object, e As EventArgs) Handles btnPSA.Click
        Try
            Dim dlg As New OpenFileDialog
            With dlg
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".psa"
                .FileName = txtPSA.Text
                .Filter = "SB-19 Program Setup Files (*.psa)|*.psa"
                ' The current text box value preselects the file, and browsing starts in a WRDB
                ' folder under My Documents.
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB"
                ' If the user cancels, the method returns early and the existing path in the text
                ' box stays unchanged.
                If .ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
                Me.txtPSA.Text = .FileName
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub btnConfig_Click(sender As Object, e As EventArgs) Handles btnConfig.Click
        Try
            Dim dlg As New OpenFileDialog
            With dlg
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".xmlcon"
                .FileName = txtConfig.Text
                .Filter = "SB-19 Configuration Files (*.xmlcon)|*.xmlcon"
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB"
                If .ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
                Me.txtConfig.Text = .FileName
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub btnProgram_Click(sender As Object, e As EventArgs) Handles btnProgram.Click
        Try
            Dim dlg As New Ookii.Dialogs.WinForms.VistaFolderBrowserDialog
            With dlg
                .Description = "Select folder where Seabird software installed"
                .SelectedPath = txtProgram.Text
                If .ShowDialog(Me) <> DialogResult.OK Then Return
                ' This is only a warning, so the folder is still accepted and the software can be
                ' installed later.
                If Not My.Computer.FileSystem.FileExists(.SelectedPath & "\DatCnvW.exe") Then
                    WarningMsg("The required Seabird software was not found in the indicated directory; make sure you install it before continuing.", "", Nothing, False, "WRDB Warning")
                End If
                txtProgram.Text = .SelectedPath
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub LoadForm()
        Try
            ' Each text box is restored under the "WRDB6" settings key, with an empty string as
            ' the default.
            GetControlValue("WRDB6", txtProgram, "")
            GetControlValue("WRDB6", txtPSA, "")
            GetControlValue("WRDB6", txtConfig, "")
            ' The saved Station_ID is passed as the value to preselect. The extra "(Create New)"
            ' entry is what cboStationID_SelectionChangeCommitted detects by its leading
            ' parenthesis.
            Project.FillPickList(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Create New)",
                                 GetSetting("WRDB6", Me.Name, cboStationID.Name, ""), "")
            GetControlValue("WRDB6", txtDateTime, "")
            Project.FillPickList(cboCCode, "", "CCodes", "CCode", "CCode_Name", "", GetSetting("WRDB6", Me.Name, cboCCode.Name, ""), "")
            For i As Integer = 0 To 5
                ' Choose is 1-based, so i + 1 maps 0..5 onto the six combo boxes. SaveForm uses
                ' the same order, so each box reads and writes its own setting.
                Dim cbo As ComboBox = CType(Choose(i + 1, cboTemp, cboCond, cboDO, cboPH, cboTurb, cboSalin), ComboBox)
                Project.FillPickList(cbo, "", "PCodes", "PCode", "Anal_Name", "(Ignore)", GetSetting("WRDB6", Me.Name, cbo.Name, ""), "")
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub SaveForm()
        Try
            SaveControlValue("WRDB6", txtProgram)
            SaveControlValue("WRDB6", txtPSA)
            SaveControlValue("WRDB6", txtConfig)
            ' Combo selections are stored under the form name and the control name, the same keys
            ' that LoadForm passes to GetSetting.
            SaveSetting("WRDB6", Me.Name, cboStationID.Name, Project.GetPickList(cboStationID))
            SaveControlValue("WRDB6", txtDateTime)
            SaveSetting("WRDB6", Me.Name, cboCCode.Name, Project.GetPickList(cboCCode))
            For i As Integer = 0 To 5
                Dim cbo As ComboBox = CType(Choose(i + 1, cboTemp, cboCond, cboDO, cboPH, cboTurb, cboSalin), ComboBox)
                SaveSetting("WRDB6", Me.Name, cbo.Name, Project.GetPickList(cbo))
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' This holds the process launched by btnConfigure_Click and stays Nothing until that button is
    ''' used.
    ''' </summary>
    Private DatCnvProcess As Process = Nothing
    Private Sub frmImportSB19_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Kill can throw if the program was already closed, and the empty Catch keeps that
            ' from interrupting the form's closing.
            If DatCnvProcess IsNot Nothing Then DatCnvProcess.Kill()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmImportSB19_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadForm()
    End Sub

    Private Sub txtDateTime_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateTime.Validating
        Try
            Dim dt As Date = Date.MinValue
            ' Date.TryParse follows the current culture. Setting e.Cancel keeps focus in the box
            ' until the text parses.
            If Not Date.TryParse(txtDateTime.Text, dt) Then
                WarningMsg("The date-time you entered is invalid; please use format appropriate to your current culture settings.", "", Nothing, False, "WRDB Warning")
                e.Cancel = True
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnConfigure_Click(sender As Object, e As EventArgs) Handles btnConfigure.Click
        Dim strExe As String = txtProgram.Text & "\DatCnvW.exe"
        ' The executable path is built by appending "\DatCnvW.exe" to the folder text. A missing
        ' file only produces a warning, and no process is started.
        If Not My.Computer.FileSystem.FileExists(strExe) Then
            WarningMsg("The Seabird data conversion program was not found on the indicated path: " & strExe, "", Nothing, False, "WRDB Warning")
        Else : DatCnvProcess = Process.Start(strExe)
        End If
    End Sub


    Private Sub cboStationID_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboStationID.SelectionChangeCommitted
        With cboStationID
            ' Any entry whose text begins with "(" starts the creation of a new station instead of
            ' selecting an existing one.
            If .Text.StartsWith("(") Then
                ' The entered ID is upper-cased, so "st12a" is stored as "ST12A". The duplicate
                ' check below also compares against this upper-cased form.
                Dim strStationID As String = InputBox("Enter the new Station ID you want to add; after importing, you will need to edit the Stations Support table to add information such as station name, latitude, longitude, etc.:", _
                                                      "New Station ID").ToUpper
                ' An empty reply, which is also what InputBox returns when cancelled, moves the
                ' selection back to index 0.
                If strStationID = "" Then
                    .SelectedIndex = 0
                ElseIf strStationID.Length > 25 Then
                    WarningMsg("The Station ID must be no more than 25 characters.", "", Nothing, False, "WRDB Warning")
                ElseIf Project.DB.GetRecordList("Stations", "Station_ID", "").Contains(strStationID) Then
                    WarningMsg("The Station ID you entered already exists.", "", Nothing, False, "WRDB Warning")
                Else
                    ' Single quotes are doubled for the SQL literal, so "A'B" becomes 'A''B'. Only
                    ' the Station_ID column is filled.
                    Project.DB.ExecuteNonQuery(String.Format("INSERT INTO {0} (Station_ID) VALUES ('{1}')", Project.FullTableName(clsProject.enumTableTypes.Stations), strStationID.Replace("'", "''")))
                    Project.DB.UpdateRecordTimeStamp("Stations", String.Format("WHERE Station_ID='{0}'", strStationID.Replace("'", "''")))
                    ' The list is refilled so that the new ID appears and is selected.
                    Project.FillPickList(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Create New)", strStationID, "")
                End If
            End If
        End With
    End Sub
    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        ' The journal description is gathered entirely by frmJournal. The result is not used here.
        frmJournal.GetJournalDescription()
    End Sub
End Class
