' Edits on this scheduled-import settings form are copied into import objects held in dictImports,
' keyed by the connection name shown in cboConnectionName. Validating handlers check the typed
' text and set e.Cancel to keep focus in a bad field. Some handlers store their value in
' Validating; others store it in Validated, which runs only after validation passes. The Run, OK
' and Save buttons first call SaveConnections, which checks every connection for import times and
' then writes settings through SetKey and each import's Save under sections Connection_0,
' Connection_1 and so on. Save and Load copy those sections to and from an .impconfig file.
Imports System.ComponentModel

Partial Public Class frmImportScheduled
    Inherits System.Windows.Forms.Form

    Private Sub txtFolderHydrolynx_Validating(sender As Object, e As CancelEventArgs) Handles txtFolderHydrolynx.Validating
        Dim tempTextBox As TextBox = sender
        ' Trailing backslashes are trimmed before the check and store, so "C:\Data\" is kept as
        ' "C:\Data".
        tempTextBox.Text = tempTextBox.Text.TrimEnd("\"c)
        If My.Computer.FileSystem.DirectoryExists(tempTextBox.Text) Then
            ' The current connection must be a clsImportHydrolynx for this cast to succeed.
            CType(dictImports.Item(cboConnectionName.Text), clsImportHydrolynx).ImportFolder = tempTextBox.Text
        Else
            e.Cancel = True
        End If
        tempTextBox = Nothing
    End Sub

    ''' <summary>
    ''' One handler serves four mapping boxes, and all of them write the same MappingFile property
    ''' of the current connection. Blank or whitespace text is accepted and stored exactly as typed.
    ''' </summary>
    Private Sub txtHeader_Validating(sender As Object, e As CancelEventArgs) Handles txtHeader.Validating, txtMappingSCADA.Validating, txtMappingAquarius.Validating, txtMappingHydrolynx.Validating
        Dim tempTextBox As TextBox = sender
        If tempTextBox.Text.Trim = "" OrElse My.Computer.FileSystem.FileExists(tempTextBox.Text) Then
            dictImports.Item(cboConnectionName.Text).MappingFile = tempTextBox.Text
        Else
            e.Cancel = True
        End If
        tempTextBox = Nothing
    End Sub

    Private Sub cboTableSCADA_Validating(sender As Object, e As CancelEventArgs) Handles cboTableSCADA.Validating
        ' No check is made here, so any text is stored, including a table name that is not in the
        ' list.
        CType(dictImports.Item(cboConnectionName.Text), clsImportSCADA).SourceTable = cboTableSCADA.Text
    End Sub

    ''' <summary>
    ''' The server, user name and password handlers store the text as typed, with no validation.
    ''' </summary>
    Private Sub txtPswdAquarius_Validating(sender As Object, e As CancelEventArgs) Handles txtPswdAquarius.Validating
        CType(dictImports.Item(cboConnectionName.Text), clsImportAquarius).Password = txtPswdAquarius.Text
    End Sub

    Private Sub txtPswdSCADA_Validating(sender As Object, e As CancelEventArgs) Handles txtPswdSCADA.Validating
        CType(dictImports.Item(cboConnectionName.Text), clsImportSCADA).Password = txtPswdSCADA.Text
    End Sub

    Private Sub txtServerAquarius_Validating(sender As Object, e As CancelEventArgs) Handles txtServerAquarius.Validating
        CType(dictImports.Item(cboConnectionName.Text), clsImportAquarius).ServerName = txtServerAquarius.Text
    End Sub

    Private Sub txtServerSCADA_Validating(sender As Object, e As CancelEventArgs) Handles txtServerSCADA.Validating
        CType(dictImports.Item(cboConnectionName.Text), clsImportSCADA).ServerName = txtServerSCADA.Text
    End Sub

    Private Sub cboTimeOption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTimeOption.SelectedIndexChanged
        Dim tempImport As clsImport = dictImports.Item(cboConnectionName.Text)
        ' The selected index is stored as the time option, so the combo's item order must match
        ' clsImport.enumImportTimeOption.
        tempImport.ImportTimeOption = cboTimeOption.SelectedIndex
        ' IIf evaluates both arguments, so ImportTimes and ImportInterval are both read whichever
        ' option is chosen.
        txtTime.Text = CType(IIf(tempImport.ImportTimeOption = clsImport.enumImportTimeOption.Times, tempImport.ImportTimes, tempImport.ImportInterval), String)
        tempImport = Nothing
    End Sub

    Private Sub txtTime_Validating(sender As Object, e As CancelEventArgs) Handles txtTime.Validating
        ' Blank text cancels but the checks go on. A blank entry splits into nothing, so the loop
        ' below adds nothing.
        If txtTime.Text.Trim = "" Then e.Cancel = True
        ' Index 0 means set times. For example, "8:00, 14:30;17:00" splits into three pieces, and
        ' each piece must pass IsDate.
        If cboTimeOption.SelectedIndex = 0 Then
            Dim arrTimes() As String = txtTime.Text.Split({" "c, ","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            For Each strTime As String In arrTimes
                If Not IsDate(strTime) _
                Then e.Cancel = True
            Next
        Else
            ' Val reads only the leading number, so "15 min" gives 15 and passes, while "abc"
            ' gives 0 and cancels.
            If Val(txtTime.Text) <= 0 Then e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' This runs only when Validating did not cancel, so each piece here already passed IsDate
    ''' before CDate parses it.
    ''' </summary>
    Private Sub txtTime_Validated(sender As Object, e As EventArgs) Handles txtTime.Validated
        If cboTimeOption.SelectedIndex = 0 Then   'Import at a set time
            Dim arrTimes() As String = txtTime.Text.Split({" "c, ","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim strTimes As String = ""
            For Each strTime As String In arrTimes
                ' Times are normalised to a 24-hour, comma-separated form: "8:00 2:30 PM" becomes
                ' "08:00, 14:30".
                strTimes &= IIf(strTimes = "", "", ", ") & CDate(strTime).ToString("HH:mm")
            Next
            txtTime.Text = strTimes
        Else ' Import every x minutes
            ' The box is rewritten to the bare number, so "15 min" becomes "15".
            txtTime.Text = Val(txtTime.Text)
            dictImports.Item(cboConnectionName.Text).ImportInterval = Val(txtTime.Text)
        End If
        ' Both branches pass the final normalised text. In the set-times branch this is the only
        ' place the times reach the import object.
        dictImports.Item(cboConnectionName.Text).ResetLastImportDates(txtTime.Text)
    End Sub

    ''' <summary>
    ''' One handler checks three boxes, each with its own minimum: min and max days must be 0 or
    ''' more, and the resample interval must be 5 or more. IsNumeric rejects "15 min" here, unlike
    ''' txtTime.
    ''' </summary>
    Private Sub txtDays_Validating(sender As Object, e As CancelEventArgs) Handles txtMinDays.Validating, txtMaxDays.Validating, txtResampleAquarius.Validating
        Dim strText As String = CType(sender, TextBox).Text.Trim
        Dim intDefaultVal As Integer
        If sender Is txtMinDays Then
            intDefaultVal = 0
        ElseIf sender Is txtMaxDays Then
            intDefaultVal = 0
        ElseIf sender Is txtResampleAquarius Then
            intDefaultVal = 5
        End If
        ' A resample entry of "3" cancels because 3 < 5. A min-days entry of "-1" cancels because
        ' -1 < 0.
        If Not IsNumeric(strText) OrElse Val(strText) < intDefaultVal Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txtMinDays_Validated(sender As Object, e As EventArgs) Handles txtMinDays.Validated
        dictImports.Item(cboConnectionName.Text).MinDays = Val(txtMinDays.Text)
    End Sub

    Private Sub txtMaxDays_Validated(sender As Object, e As EventArgs) Handles txtMaxDays.Validated
        dictImports.Item(cboConnectionName.Text).MaxDays = Val(txtMaxDays.Text)
    End Sub

    Private Sub txtResample_Validated(sender As Object, e As EventArgs) Handles txtResampleAquarius.Validated
        CType(dictImports.Item(cboConnectionName.Text), clsImportAquarius).ResampleInterval = Val(txtResampleAquarius.Text)
    End Sub

    Private Sub txtUserNameAquarius_Validating(sender As Object, e As CancelEventArgs) Handles txtUserNameAquarius.Validating
        CType(dictImports.Item(cboConnectionName.Text), clsImportAquarius).UserName = txtUserNameAquarius.Text
    End Sub

    Private Sub txtUserNameSCADA_Validating(sender As Object, e As CancelEventArgs) Handles txtUserNameSCADA.Validating
        CType(dictImports.Item(cboConnectionName.Text), clsImportSCADA).UserName = txtUserNameSCADA.Text
    End Sub

    ''' <summary>
    ''' Each button closes with its own DialogResult so the caller can tell them apart: OK gives OK,
    ''' Run gives Yes and Run Selected gives Retry. If saving fails, the form stays open.
    ''' </summary>
    Private Sub btnRun_Selected_OK_Click(sender As Object, e As EventArgs) Handles btnRun.Click, btnOK.Click, btnRunSelected.Click
        If SaveConnections() Then
            If sender Is btnOK Then
                DialogResult = DialogResult.OK
            ElseIf sender Is btnRun Then
                DialogResult = DialogResult.Yes
            ElseIf sender Is btnRunSelected Then
                DialogResult = DialogResult.Retry
            End If
            Me.Close()
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Works in two passes. The first pass returns False before any SetKey call if any connection
    ''' has no import times, so nothing is written in that case. The second pass writes the settings
    ''' and every connection.
    ''' </summary>
    Private Function SaveConnections() As Boolean
        For Each conImport As KeyValuePair(Of String, clsImport) In dictImports
            ' Last-import dates are reset before each connection is checked and saved; under the
            ' Interval option this also makes its import times.
            conImport.Value.ResetLastImportDates()
            If conImport.Value.ImportTimes.Count = 0 Then
                WarningMsg("You must set one or more import times for each connection.")
                Return False
            End If
        Next
        ' The connection count is taken from the combo's item count, not from dictImports.
        SetKey(enumTaskKey.LastConnection, cboConnectionName.Text)
        SetKey(enumTaskKey.ImportActivated, chkActivate.Checked)
        SetKey(enumTaskKey.NumConnections, cboConnectionName.Items.Count)

        Dim intConnectionNumber As Integer = 0
        Dim strConnection As String
        For Each conImport As KeyValuePair(Of String, clsImport) In dictImports
            ' Sections are numbered in the dictionary's enumeration order, so the third entry is
            ' saved as "Connection_2".
            strConnection = "Connection_" & intConnectionNumber
            With conImport.Value
                .Save(strConnection)
            End With
            intConnectionNumber += 1
        Next
        Return True
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' After the drop-down first closes, the box starts suggesting and completing names from its
    ''' list items.
    ''' </summary>
    Private Sub cboTableSCADA_DropDownClosed(sender As Object, e As EventArgs) Handles cboTableSCADA.DropDownClosed
        With cboTableSCADA
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.ListItems
        End With
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The current settings are saved first so the exported file matches them. A failed save
        ' ends the handler before any dialog is shown.
        If Not SaveConnections() Then Exit Sub
        Dim diaSaveFile As New SaveFileDialog
        With diaSaveFile
            .Filter = "Import Configuration File|*.impconfig"
            .DefaultExt = ".impconfig"
            .AddExtension = True
            .CheckPathExists = True
            .OverwritePrompt = True
            .SupportMultiDottedExtensions = False
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB"
            .Title = "Save Import Configuration File"
        End With
        Dim diaResult As DialogResult = diaSaveFile.ShowDialog(Me)
        ' On cancel the dialog is disposed before leaving, just as it is at the end of a save.
        If diaResult = Windows.Forms.DialogResult.Cancel Then
            diaSaveFile.Dispose()
            Exit Sub
        End If
        Dim iniFile As New WRDB.IniFile.clsIniFile(diaSaveFile.FileName, True)
        ' The count that SaveConnections just set is read back and copied into the chosen file.
        Dim intNumConnections As Integer = GetKey(enumTaskKey.NumConnections, 0)
        SetKey(enumTaskKey.NumConnections, intNumConnections, iniFile)

        Dim intConnectionNumber As Integer = 0
        Dim strConnection As String
        ' Connections are written with the same Connection_N numbering as SaveConnections, so the
        ' file's sections line up with its count.
        For Each keyVal As KeyValuePair(Of String, clsImport) In dictImports
            strConnection = "Connection_" & intConnectionNumber
            keyVal.Value.Save(strConnection, iniFile)
            intConnectionNumber += 1
        Next
        ' The activation flag is copied from the stored settings, not from chkActivate, so it
        ' carries the value SaveConnections wrote.
        SetKey(enumTaskKey.ImportActivated, GetKey(enumTaskKey.ImportActivated, False), iniFile)
        iniFile.Save("")

        diaSaveFile.Dispose()
        diaSaveFile = Nothing
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        Dim diaOpenFile As New OpenFileDialog
        With diaOpenFile
            .Filter = "Import Configuration File|*.impconfig"
            .DefaultExt = ".impconfig"
            .AddExtension = True
            .CheckPathExists = True
            .Multiselect = False
            .SupportMultiDottedExtensions = False
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB"
            .Title = "Load Import Configuration File"
        End With
        Dim diaResult As DialogResult = diaOpenFile.ShowDialog(Me)
        If diaResult = Windows.Forms.DialogResult.Cancel Then
            diaOpenFile.Dispose()
            Exit Sub
        End If
        ' Loading replaces every stored connection, so the user must confirm with OK before
        ' anything is read.
        If WarningMsg("Are you sure you want to overwrite the ALL connections in the current configuration with those found in this file?") = Windows.Forms.DialogResult.OK Then
            Dim iniFile As New WRDB.IniFile.clsIniFile(diaOpenFile.FileName, True)

            ' The loop reads as many sections as the file's own count gives. It uses 0 when the
            ' key is absent, and then no connections are loaded.
            Dim intNumConnections As Integer = GetKey(enumTaskKey.NumConnections, 0, iniFile)
            Dim intLoaded As Integer = 0

            For intConnectionNumber As Integer = 0 To intNumConnections - 1
                Dim strConnection As String = "Connection_" & intConnectionNumber
                Dim tempImport As clsImport = clsImport.GetImport(strConnection, iniFile)
                ' A section that GetImport cannot turn into an import is skipped and does not
                ' count toward the total.
                If tempImport IsNot Nothing Then
                    tempImport.Load(strConnection, iniFile)
                    ' Kept imports are renumbered without gaps. If a file lists 3 sections and
                    ' section 1 is skipped, sections 0 and 2 are stored as Connection_0 and
                    ' Connection_1, and the count is set to 2.
                    tempImport.Save("Connection_" & intLoaded)
                    intLoaded += 1
                End If
            Next
            SetKey(enumTaskKey.NumConnections, intLoaded)

            ' The activation flag comes from the file, defaulting to False.
            SetKey(enumTaskKey.ImportActivated, GetKey(enumTaskKey.ImportActivated, False, iniFile))

            ' The form is reloaded only after the count and flag are stored.
            LoadForm()
        End If
        ' The dialog is disposed whether the user confirmed the overwrite or declined it.
        diaOpenFile.Dispose()
        diaOpenFile = Nothing
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ' The name resolves against the program's startup folder and opens with the
        ' viewer associated with .pdf.
        Process.Start(IO.Path.Combine(Application.StartupPath, "Data Integration Memo.pdf"))
    End Sub
End Class
