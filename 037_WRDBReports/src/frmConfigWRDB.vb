' A dialog for choosing a WRDB data folder, which must hold WRDB6.ini, a WRDB project listed from
' that folder, and a report folder, which must hold .rdl files. Load fills the controls from
' AppDataPath and from the names passed to the constructor. OK runs Accept, which opens the chosen
' project and tests its database. Only when that test passes does Accept write AppDataPath,
' ProjectName and ReportDir back, so the caller should read them only after DialogResult.OK. The
' folder button and the folder text box both go through ResetWRDBDir to reload the project list.
Imports Ookii.Dialogs.WinForms
Imports WRDB.Project

Public Class frmConfigWRDB

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' When Accept fails the dialog stays open; Accept has already shown any error, except for
        ' an empty project name.
        If Accept() Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Function Accept() As Boolean
        Try
            If cboWRDBProjects.Text = "" Then Return False
            ' Kept in a field so that FillWRDBProjectList can select this project again after the
            ' folder changes.
            Project = New clsProject(cboWRDBProjects.Text, False)

            With Project
                ' If the connection fails, the fields set below keep their earlier values.
                If Not .DB.TestConnectionQuick(10) Then
                    ErrorMsg("Unable to connect to database identified by WRDB project: " & cboWRDBProjects.Text, .DB.LastException)
                    Return False
                End If
            End With

            ' These values are assigned only after a connection has succeeded.
            clsApplicationSettings.AppDataPath = txtWRDBDir.Text
            ProjectName = cboWRDBProjects.Text
            ReportDir = txtReportDir.Text
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnWRDBDir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWRDBDir.Click
        ' The picker opens again after each warning. The loop ends on a valid folder, when the
        ' picker is cancelled, or when the warning is cancelled.
        While True
            Using FD As New VistaFolderBrowserDialog
            FD.SelectedPath = txtWRDBDir.Text
            If FD.ShowDialog(Me) = DialogResult.OK Then
                ' The name clsConnections gives the file (its case matters off Windows).
                If My.Computer.FileSystem.FileExists(FD.SelectedPath & "\WRDB6.ini") Then
                    ResetWRDBDir(FD.SelectedPath)
                    Exit While
                Else
                    If MessageBox.Show(
                        "This directory does not contain a WRDB configuration file (WRDB6.ini). Please try again or cancel and install WRDB on one computer, specify a network share for the configuration file, and configure the RLIMS project according to the RLIMS Users Guide.", "Warning", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit While
                End If
            Else
                Exit While
            End If
            End Using
        End While
    End Sub

    ''' <summary>
    ''' AppDataPath is set before the list is refilled, so the list comes from the new folder.
    ''' </summary>
    Private Sub ResetWRDBDir(ByVal NewPath As String)
        txtWRDBDir.Text = NewPath
        clsApplicationSettings.AppDataPath = NewPath
        FillWRDBProjectList()
    End Sub

    Private Sub FillWRDBProjectList()
        ' The list is cleared first so that repeated calls do not add duplicate names.
        cboWRDBProjects.Items.Clear()
        For Each Name As String In clsConnections.GetProjectList.Keys
            cboWRDBProjects.Items.Add(Name)
        Next
        ' Nothing is selected here until Accept has opened a project at least once.
        If Project IsNot Nothing Then cboWRDBProjects.Text = Project.Name
    End Sub

    Private Sub btnReportDir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReportDir.Click
        While True
            Using FD As New VistaFolderBrowserDialog
            FD.SelectedPath = txtReportDir.Text
            If FD.ShowDialog(Me) = DialogResult.OK Then
                ' Only the top level is searched, so a folder with reports only in its subfolders
                ' is rejected.
                If My.Computer.FileSystem.GetFiles(FD.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.rdl").Count > 0 Then
                    txtReportDir.Text = FD.SelectedPath
                    Exit While
                Else
                    If MessageBox.Show(
                        "This directory does not contain any report (*.RDB) files. Please try again or cancel.", "Warning", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit While
                End If
            Else
                Exit While
            End If
            End Using
        End While
    End Sub

    Private Sub frmConfig_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        txtWRDBDir.Text = clsApplicationSettings.AppDataPath
        txtReportDir.Text = ReportDir
        FillWRDBProjectList()
        ' This is set after the fill because the fill clears the combo box.
        cboWRDBProjects.Text = ProjectName
    End Sub

    Private Project As clsProject
    ''' <summary>
    ''' ProjectName and ReportDir are inputs from the constructor and are overwritten by a
    ''' successful Accept.
    ''' </summary>
    Public ProjectName As String
    Public ReportDir As String

    Public Sub New(ByVal ProjectName As String, ByVal ReportDir As String)
        InitializeComponent()
        Me.ProjectName = ProjectName
        Me.ReportDir = ReportDir
    End Sub

    Private Sub txtReportDir_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtReportDir.Validating
        ' OrElse keeps GetFiles from being called on a folder that does not exist. Setting
        ' e.Cancel keeps focus in the text box.
        If Not My.Computer.FileSystem.DirectoryExists(txtReportDir.Text) OrElse
            My.Computer.FileSystem.GetFiles(txtReportDir.Text, FileIO.SearchOption.SearchTopLevelOnly, "*.rdl").Count = 0 Then
            WarningMsg("You must select a folder containing one or more .RDL files.", "", Nothing, False, "WRDB Warning")
            e.Cancel = True
        End If
    End Sub

    Private Sub txtWRDBDir_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWRDBDir.Validating
        ' AndAlso checks that the folder exists before looking for the file inside it.
        If My.Computer.FileSystem.DirectoryExists(txtWRDBDir.Text) AndAlso My.Computer.FileSystem.FileExists(txtWRDBDir.Text & "\WRDB6.ini") Then
            ' The project list is reloaded from the new folder whether or not the chosen project connects.
            Accept()
            ResetWRDBDir(txtWRDBDir.Text)
        Else
            WarningMsg("You must select a folder containing WRDB6.ini.", "", Nothing, False, "WRDB Warning")
            e.Cancel = True
        End If
    End Sub
End Class
