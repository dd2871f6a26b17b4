Imports WRDB.Project

''' <summary>
''' Downloads data from the web services into a project: the download form writes what the user chose to text files in
''' the temporary folder, which are then imported.
''' </summary>
Public Module modDownload

    ''' <summary>The files frmDownload writes to clsProject.TempPath, with the support table each one adds to.</summary>
    Private ReadOnly SupportFiles As New Dictionary(Of String, clsProject.enumTableTypes) From {
        {"Stations.txt", clsProject.enumTableTypes.Stations},
        {"Agencies.txt", clsProject.enumTableTypes.Agency},
        {"PCodes.txt", clsProject.enumTableTypes.PCodes},
        {"Validation.txt", clsProject.enumTableTypes.Validation}}

    ''' <summary>
    ''' Shows the download form and imports what it downloaded into the table.
    ''' </summary>
    ''' <param name="Project">The project to import into.</param>
    ''' <param name="TableName">The data table (master or working table) that gets the downloaded values.</param>
    ''' <param name="Owner">The window that owns the form.</param>
    ''' <param name="JournalDescription">Returns what the user entered for the journal.</param>
    ''' <returns>The number of records imported (0 if the user cancelled).</returns>
    Public Function ImportDownload(ByVal Project As clsProject, ByVal TableName As String, Optional ByVal Owner As IWin32Window = Nothing, Optional ByRef JournalDescription As String = "") As Integer
        Using frm As New frmDownload(Project)
            If frm.ShowDialog(Owner) <> DialogResult.OK OrElse frm.DataCount = 0 Then Return 0
            JournalDescription = frm.JournalDescription
        End Using
        Return ImportDownloadFiles(Project, TableName)
    End Function

    ''' <summary>
    ''' Imports the files of the last download: the stations, agencies, PCodes and valid values the project lacks go to
    ''' its support tables (those it has are kept as they are), then the data are added to the table as the user's records.
    ''' </summary>
    ''' <returns>The number of records added to the table.</returns>
    Public Function ImportDownloadFiles(ByVal Project As clsProject, ByVal TableName As String) As Integer
        For Each kv As KeyValuePair(Of String, clsProject.enumTableTypes) In SupportFiles
            Dim FileName As String = IO.Path.Combine(clsProject.TempPath, kv.Key)
            If IO.File.Exists(FileName) AndAlso Not Project.ImportTable(Project.TableName(kv.Value), FileName, True, True) Then
                Throw New ApplicationException(String.Format("Unable to import the downloaded file {0} into the {1} table.", kv.Key, Project.TableName(kv.Value)))
            End If
        Next
        Dim Before As Integer = Project.GetRecordCount(TableName)
        If Not Project.ImportTable(TableName, IO.Path.Combine(clsProject.TempPath, "Data.txt"), True, False) Then
            Throw New ApplicationException(String.Format("Unable to import the downloaded data into the {0} table.", TableName))
        End If
        Project.UpdateOwnerField(TableName)
        Return Project.GetRecordCount(TableName) - Before
    End Function

End Module
