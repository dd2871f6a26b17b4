''' <summary>
''' Lets a user type time-series rows into a grid and sends them through the WRDB import. The grid's
''' column headings, the default field values and the template rows make up a header, which can be
''' loaded from and saved to .hdr files. Add writes the grid as a tab-delimited file and imports it.
''' All header state lives in the shared clsWRDBImport object: GetHeaderFromForm copies the form
''' into it before a save or import, and RefreshHeader copies it back onto the form after a read.
''' Column 0 is always Date_Time; clicking its heading chooses how a blank date is filled from the
''' row above, and clicking any other heading chooses what that column holds.
''' </summary>
Friend Class frmDataEntry
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Editor attached to dgvData by PreviewData; its RenumberRows is called again whenever the
    ''' rows are cleared or replaced.
    ''' </summary>
    Private WithEvents dgvhData As Controls.DGVEditor
    ''' <summary>
    ''' A second editor over the same dgvData grid, created afresh on each RefreshHeader.
    ''' </summary>
    Private WithEvents dgvhHeader As Controls.DGVEditor
    ''' <summary>
    ''' Path of the current header file; ReadHeader passes it on only when it is non-empty and the
    ''' file exists.
    ''' </summary>
    Friend HeaderFile As String = ""
    Private Initializing As Boolean
    ''' <summary>
    ''' Semicolon-separated item list for the column-heading chooser, built once in the constructor.
    ''' </summary>
    Private TreeList As String
    ''' <summary>
    ''' Chooser cached for non-date headings; the Date_Time heading uses a separate chooser that is
    ''' disposed after each use.
    ''' </summary>
    Private TreeviewForm As frmTreeView
    Private WRDBImport As clsWRDBImport
    Private LoadLastHeaderOnStartup As Boolean
    ''' <summary>
    ''' Tab- and CR-delimited rows that LoadForm puts back into the grid in place of the blank rows.
    ''' </summary>
    Friend Property PriorContents As String = ""

    ''' <summary>
    ''' Calls the parameterless constructor first so InitializeComponent runs before any field is
    ''' set.
    ''' </summary>
    Friend Sub New(ByRef _WRDBImport As clsWRDBImport, _LoadLastHeaderOnStartup As Boolean, Optional ByVal PriorContents As String = "")
        Me.New()
        WRDBImport = _WRDBImport
        LoadLastHeaderOnStartup = _LoadLastHeaderOnStartup
        Me.PriorContents = PriorContents
        With WRDBImport
            ' Places the PCode valid values between ">" and "<" after the "PCodes" entry, and the
            ' station valid values after "Station IDs", followed by the fixed field names under
            ' "Other Data Fields".
            TreeList = String.Format("Ignore;PCodes;>;{0};<;Station IDs;>;{1};<;Other Data Fields;>;Station_ID;PCode;LEW_Pct;Depth_M;CCode;SCode;LCode;QCode;Agency;<", .ValidValueList(clsWRDBImport.enumTables.tPCodeTable), .ValidValueList(clsWRDBImport.enumTables.tStationTable))
        End With
    End Sub

    ''' <summary>
    ''' Set True for each data cell written by Add, so it becomes True whenever the grid has any
    ''' row, even a blank one.
    ''' </summary>
    Friend Property SomeAdded As Boolean = False
    ''' <summary>
    ''' Commits the form into the header, overwrites the import file with the grid, reopens that
    ''' file as a text data source, saves the layout as the last header and runs the import.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAdd.Click

        Dim NewFile As System.IO.StreamWriter

        With WRDBImport
            GetHeaderFromForm()

            ' Closes the data source so that the StreamWriter can overwrite the file it had open.
            .WRDBDataSource.Close()

            ' False truncates the import file instead of appending to it.
            NewFile = New System.IO.StreamWriter(.ImportFilename, False)

            With dgvData
                .EndEdit()
                ' Pass I = -1 writes the column headings as the first line; later passes write one
                ' grid row per line.
                For I As Integer = -1 To .Rows.Count - 1
                    For J As Integer = 0 To .Columns.Count - 1
                        If I = -1 Then
                            ' A tab goes before every field except the first, so headings
                            ' Date_Time, PCode and Ignore give "Date_Time<tab>PCode<tab>Ignore".
                            NewFile.Write(IIf(J = 0, "", vbTab) & .Columns(J).HeaderText)
                        Else
                            NewFile.Write(IIf(J = 0, "", vbTab) & TestNull(.Item(J, I).Value, ""))
                            SomeAdded = True
                        End If
                    Next
                    NewFile.WriteLine()
                Next
            End With

            NewFile.Close()
            NewFile.Dispose()

            .WRDBDataSource.Close()

            ' Replaces the source with a text source over the file just written, so the import
            ' reads the grid contents.
            .WRDBDataSource = New WRDB.DataSource.clsDataText
            .WRDBDataSource.Initialize(.ImportFilename)
            .ValidateSupport = True
            ' Stored at the fixed path that LoadLastHeader reads, so Load Last restores the layout
            ' used by the latest Add.
            SaveHeader(MyDataPath() & "\LastDataEntry.hdr")
            .Import(False)

        End With

        WRDBImport.WRDBDataSource.Close()

    End Sub
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.import_dataentry)
    End Sub
    Private Sub btnLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLoad.Click

        Dim ExtPos As Short
        With WRDBImport

            ' Derives a default header name: a name ending in "]" gets ".hdr" appended, and
            ' otherwise the text after the last dot is replaced, so "flow.txt" gives "flow.hdr".
            If .ImportFilename Like "*]" Then
                HeaderFile = .ImportFilename & ".hdr"
            Else
                ' InStrRev returns 0 when there is no dot, and Left then yields "", so the default
                ' name becomes just "hdr".
                ExtPos = InStrRev(.ImportFilename, ".")
                HeaderFile = Strings.Left(.ImportFilename, ExtPos) & "hdr"
            End If

            Dim OpenDialog As New OpenFileDialog

            OpenDialog.Filter = "Header Files (*.hdr)|*.hdr"
            ' Opens in the folder last used for headers, falling back to a WRDB folder under My
            ' Documents; only the file name of the derived default is proposed.
            OpenDialog.InitialDirectory = GetSetting("WRDBImport", Me.Name, "HeaderDir", My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB")
            OpenDialog.Title = "Open Header"
            OpenDialog.DefaultExt = ".hdr"
            OpenDialog.AddExtension = True
            OpenDialog.FileName = System.IO.Path.GetFileName(HeaderFile)

            ' On Cancel the form is left unchanged and HeaderFile keeps the derived default.
            If OpenDialog.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                OpenDialog.Dispose()
                Exit Sub
            End If

            SaveSetting("WRDBImport", Me.Name, "HeaderDir", System.IO.Path.GetDirectoryName(OpenDialog.FileName))

            HeaderFile = OpenDialog.FileName
            OpenDialog.Dispose()
            OpenDialog = Nothing

            ' Existing rows are dropped before the new layout is applied.
            dgvData.Rows.Clear()

            ' False suppresses error messages; a failed read leaves the previous header values in
            ' WRDBImport, and RefreshHeader then shows those.
            ReadHeader(False)

            RefreshHeader()

            ' Keeps the import's column count equal to the rebuilt grid.
            .NumCols = dgvData.ColumnCount

        End With

        SetFocusToGrid()

    End Sub
    ''' <summary>
    ''' Restores the layout saved by the latest Add; when that file does not exist the form is left
    ''' as it is.
    ''' </summary>
    Sub LoadLastHeader()
        HeaderFile = MyDataPath() & "\LastDataEntry.hdr"
        If My.Computer.FileSystem.FileExists(HeaderFile) Then
            ReadHeader(False)
            RefreshHeader()
            WRDBImport.NumCols = dgvData.ColumnCount
        End If
    End Sub
    Private Sub btnLoadLast_Click(sender As Object, e As EventArgs) Handles btnLoadLast.Click
        LoadLastHeader()
        SetFocusToGrid()
    End Sub
    Private Sub btnSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click

        Dim ExtPos As Short

        With WRDBImport

            ' A default is derived only when no header has been chosen yet, so a second save
            ' proposes the previous file.
            If HeaderFile = "" Then
                If .ImportFilename Like "*]" Then
                    HeaderFile = .ImportFilename & ".hdr"
                Else
                    ExtPos = InStrRev(.ImportFilename, ".")
                    HeaderFile = Strings.Left(.ImportFilename, ExtPos) & "hdr"
                End If
            End If

            Dim SaveDialog As New SaveFileDialog
            SaveDialog.Filter = "Header File (*.hdr)|*.hdr"
            SaveDialog.DefaultExt = ".hdr"
            SaveDialog.AddExtension = True
            ' OverwritePrompt asks before an existing header is replaced, and SaveHeader then
            ' deletes and rewrites it.
            SaveDialog.CheckPathExists = True
            SaveDialog.OverwritePrompt = True
            SaveDialog.SupportMultiDottedExtensions = False
            SaveDialog.InitialDirectory = GetSetting("WRDBImport", Me.Name, "HeaderDir", My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB")
            SaveDialog.Title = "Save Header"
            SaveDialog.FileName = System.IO.Path.GetFileName(HeaderFile)

            If SaveDialog.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                SaveDialog.Dispose()
                Exit Sub
            End If

            SaveSetting("WRDBImport", Me.Name, "HeaderDir", System.IO.Path.GetDirectoryName(SaveDialog.FileName))

            HeaderFile = SaveDialog.FileName
            SaveDialog.Dispose()
            SaveDialog = Nothing

            SaveHeader(HeaderFile)

        End With

    End Sub
    Private Sub dgvDefaults_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
        ' A Static local keeps its value between calls on this form instance, so only the first
        ' data error is reported.
        Static DataErrorOccurred As Boolean = False
        If Not DataErrorOccurred Then ErrorMsg("", e.Exception)
        DataErrorOccurred = True
    End Sub
    Private Sub dgvData_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvData.CellEnter

        ' Row 0 is never auto-filled because it has no row above it.
        If e.RowIndex > 0 Then

            ' Fires only when the date cell is still empty and the row above holds a date, so a
            ' date the user has typed is never overwritten.
            If (dgvData(0, e.RowIndex).Value Is Nothing OrElse IsDBNull(dgvData(0, e.RowIndex).Value)) AndAlso IsDate(dgvData(0, e.RowIndex - 1).Value) Then

                Dim Dt As Date = dgvData(0, e.RowIndex - 1).Value
                Dim CalcDt As Date
                Select Case WRDBImport.AutoIncrement
                    Case "No Auto Increment"
                        Exit Sub
                    Case "Repeat Prior"
                        CalcDt = Dt
                    Case "15 Minutes"
                        ' With the prior row at 10:45, "15 Minutes" gives 11:00, and "1 Hour"
                        ' would give 11:45.
                        CalcDt = Dt.AddMinutes(15)
                    Case "1 Hour"
                        CalcDt = Dt.AddHours(1)
                    Case "6 Hours"
                        CalcDt = Dt.AddHours(6)
                    Case "12 Hours"
                        CalcDt = Dt.AddHours(12)
                    Case "1 Day"
                        CalcDt = Dt.AddDays(1)
                    Case "1 Week"
                        CalcDt = Dt.AddDays(7)
                    Case "1 Month"
                        ' AddMonths keeps the day of the month where possible and clamps it to the
                        ' last day of a shorter month.
                        CalcDt = Dt.AddMonths(1)
                    Case "Prior Day, Edit Time"
                        ' Keeps only the date part of the row above; the user then supplies the
                        ' time.
                        CalcDt = Dt.Date
                    Case Else
                        ' Covers "Ignore" and any unknown setting, so nothing is filled in.
                        Exit Sub
                End Select

                Select Case WRDBImport.AutoIncrement
                    Case "Prior Day, Edit Time"
                        ' Writes the date text with a trailing space, then opens the editor
                        ' without selecting the text so the typed time is appended.
                        dgvData.Item(0, e.RowIndex).Value = CalcDt.ToString(MyDateFormat) & " "
                        dgvData.BeginEdit(False)
                    Case Else
                        dgvData.Item(0, e.RowIndex).Value = CalcDt
                End Select
            End If
        End If
    End Sub
    Private Sub dgvData_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvData.ColumnHeaderMouseClick

        ' The date column gets a new chooser listing the increment choices, while other columns
        ' reuse one chooser built from TreeList.
        If e.ColumnIndex = 0 Then
            If Not TreeviewForm Is Nothing Then TreeviewForm.Dispose()
            TreeviewForm = New frmTreeView("No Auto Increment;Repeat Prior;Prior Day, Edit Time;15 Minutes;1 Hour;6 Hours;12 Hours;1 Day;1 Week;1 Month;Ignore")
        Else
            If TreeviewForm Is Nothing Then TreeviewForm = New frmTreeView(TreeList)
        End If

        Dim ScreenPos As Point

        With dgvData
            ' For a heading click RowIndex is -1, so this is the heading cell's rectangle; its
            ' location offset by its height places the chooser just below the heading.
            ScreenPos = .GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True).Location
            ScreenPos.Offset(0, .GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True).Height)
            TreeviewForm.Location = .PointToScreen(ScreenPos)

            If TreeviewForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If e.ColumnIndex = 0 Then
                    WRDBImport.AutoIncrement = TreeviewForm.SelectedItem
                    dgvData.Columns(e.ColumnIndex).ToolTipText = WRDBImport.AutoIncrement
                    ' "Ignore" makes the date column read-only, and CellEnter then never fills it.
                    dgvData.Columns(0).ReadOnly = (WRDBImport.AutoIncrement = "Ignore")
                Else
                    dgvData.Columns(e.ColumnIndex).HeaderText = TreeviewForm.SelectedItem
                End If
            End If
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            ' Returns selection to the first data cell of the clicked column.
            .Item(e.ColumnIndex, 0).Selected = True
        End With

        ' Disposed here because this chooser is rebuilt on every click of the date heading.
        If e.ColumnIndex = 0 Then
            TreeviewForm.Dispose()
            TreeviewForm = Nothing
        End If

    End Sub
    Private Sub frmPreviewData_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the cached chooser that belongs to this form.
        If Not TreeviewForm Is Nothing Then TreeviewForm.Dispose()
        SaveWindowPos("WRDBImport", Me)
    End Sub
    Private Sub frmPreviewData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        GetWindowPos("WRDBImport", Me)

        ReplaceTooltipAndHelpText(Me, Nothing, HelpProvider1)

        With dgvData
            ' 1000 blank rows give room for typing before any header is applied.
            .RowCount = 1000
            .ColumnHeadersVisible = True
            .ScrollBars = ScrollBars.Both
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .ShowRowErrors = True
            .ShowCellErrors = False
        End With

        ' Showing the form before Initialize lets it appear while the pick lists are filled;
        ' DoEvents then lets it paint.
        Me.Show()

        Initialize()

        Application.DoEvents()
        Me.BringToFront()

    End Sub
    Sub Initialize()
        Dim Qualifier As String

        With WRDBImport

            Qualifier = System.IO.Path.GetExtension(.ImportFilename).ToUpper

            Initializing = True

            If WRDBImport.AssumeSupport Then
                ' With AssumeSupport every control from index 2 onward in tblDefaults is hidden,
                ' and the first two stay visible.
                For I As Integer = 2 To tblDefaults.Controls.Count - 1
                    tblDefaults.Controls(I).Visible = False
                Next
            End If

            ' Each of these settings falls back to the default given here when it has never been
            ' stored.
            .ValidateSupport = GetSetting("WRDBImport", "General", "ValidateSupport", True)
            .RCodeConvGroup = GetSetting("WRDBImport", "General", "RCodeConvGrp", "(None)")
            .CultureName = GetSetting("WRDBImport", "General", "CultureName", "(Current)")

        End With

        For I As Integer = 1 To 5
            ' Choose is 1-based and picks from parallel lists, so I = 2 fills cboPCode from
            ' "PCodes", with "PCode" as key and "Anal_Name" as label, plus a "(Create New)" entry.
            WRDBProject.FillPickList(Choose(I, cboStationID, cboPCode, cboCCode, cboQCode, cboAgency), "", Choose(I, "Stations", "PCodes", "CCodes", "QCodes", "Agencies"), Choose(I, "Station_ID", "PCode", "CCode", "QCode", "Agency"), Choose(I, "Station_Name", "Anal_Name", "CCode_Name", "QCode_Name", "Agency_Name"), "(Create New)")
        Next

        ' Must be cleared before LoadForm, which does nothing while Initializing is True.
        Initializing = False

        LoadForm()

    End Sub
    ''' <summary>
    ''' Reads the header and builds the grid, then optionally replaces it with the last saved layout
    ''' and the prior contents.
    ''' </summary>
    Private Sub LoadForm()

        If Initializing Then Exit Sub

        ' Without a readable header the grid is never built and the user is only warned.
        If Not ReadHeader(False) Then
            WarningMsg("The format that was detected for this file requires a specific arrangement of data, however the file header could not be properly interpreted; please check the file and compare with the requirements described in the help manual.")
            Exit Sub
        End If

        RefreshHeader()

        PreviewData()

        ' Runs after PreviewData, so the last saved layout replaces the columns built from the
        ' import file.
        If LoadLastHeaderOnStartup Then
            LoadLastHeader()
        End If

        If PriorContents <> "" Then
            LoadLastHeader()
            ' Rows are split on CR and fields on tab; for example "a<tab>b<CR>c<tab>d" becomes two
            ' rows of two cells each.
            Dim Rows As String() = PriorContents.Split(vbCr)
            ' Clearing first leaves exactly the prior rows in the grid, without the 1000 blanks.
            dgvData.Rows.Clear()
            For I As Integer = 0 To Rows.Length - 1
                Dim Values As String() = Rows(I).Split(vbTab)
                dgvData.Rows.Add(Values)
            Next
            ' Renumbers the row headers after the rows were replaced.
            dgvhData.RenumberRows()
        End If

    End Sub
    Private Sub PreviewData()

        Application.UseWaitCursor = True
        Application.DoEvents()

        With dgvData
            .RowCount = 1000
            ' The column count comes from the header that was just read.
            .ColumnCount = WRDBImport.NumCols
            .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .RowHeadersVisible = True
            .ColumnHeadersVisible = True
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Attaches a new editor to the grid with the import's font and print document,
            ' replacing any earlier one.
            dgvhData = New WRDB.Controls.DGVEditor(dgvData, WRDBImport.GridFont, 3, WRDBImport.printDoc)
            With dgvhData
                .AutoNumberRows = True
                .RenumberRows()
                .AutoReplaceDecimalSeparator = WRDB.Controls.DGVEditor.enumAutoReplaceDecimalSeparator.AllCells
                .SetColumnFormat(WRDB.Controls.DGVEditor.enumColumnTypes.SingleFloat)
            End With

            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
            .AllowUserToResizeRows = False
            .EnableHeadersVisualStyles = False
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .ColumnHeadersHeight = 30

            ' Headings are drawn underlined in blue, a cue that clicking them opens the chooser.
            With .ColumnHeadersDefaultCellStyle
                .Font = New Font(.Font, FontStyle.Underline)
                .ForeColor = Color.Blue
            End With

            .SelectionMode = DataGridViewSelectionMode.CellSelect

            With dgvData
                For I As Integer = 0 To .ColumnCount - 1
                    .Columns(I).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                Next

            End With
        End With

        Application.UseWaitCursor = False

    End Sub
    Private Sub RefreshHeader()

        ' Raised while the combo boxes and text boxes are reloaded, and cleared again at the end.
        Initializing = True

        With WRDBImport

            chkDST.Checked = .DST
            txtDescription.Text = .Description
            WRDBProject.SetPickList(cboStationID, .StationID)
            WRDBProject.SetPickList(cboPCode, .PCode)
            WRDBProject.SetPickList(cboCCode, .CCode)
            WRDBProject.SetPickList(cboQCode, .QCode)
            WRDBProject.SetPickList(cboAgency, .DataAgency)
            txtDateTime.Text = .DataDateTime
            txtLEW.Text = .LEW_Pct
            txtDepth.Text = .Depth_M

            ' The editor is attached before the columns and rows are resized, as PreviewData does.
            dgvhHeader = New WRDB.Controls.DGVEditor(dgvData, WRDBImport.GridFont, 3, WRDBImport.printDoc)
            With dgvData
                .ColumnCount = WRDBImport.NumCols
                .RowCount = 1000
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
                ' Requires at least one row and one column, which the counts set above provide.
                .CurrentCell = .Item(0, 0)
                .ScrollBars = ScrollBars.Both
                .RowHeadersVisible = True
                With .ColumnHeadersDefaultCellStyle
                    .Font = New Font(.Font, FontStyle.Underline)
                    .ForeColor = Color.Blue
                End With
                ' Column 0 is always Date_Time, typed as DateTime and shown in the app's date-time
                ' format, whatever the header says about it.
                With .Columns(0)
                    .HeaderText = "Date_Time"
                    .ToolTipText = WRDBImport.AutoIncrement
                    .ValueType = GetType(DateTime)
                    .DefaultCellStyle.Format = MyDateTimeFormat()
                End With
                ' Headings from column 1 on come from the header's HeaderField entries.
                For I As Integer = 1 To .ColumnCount - 1
                    .Columns(I).HeaderText = WRDBImport.HeaderField(I)
                Next
            End With

            With dgvhHeader
                .AutoNumberRows = True
                .RenumberRows()
                .AutoReplaceDecimalSeparator = WRDB.Controls.DGVEditor.enumAutoReplaceDecimalSeparator.AllCells
                .SetColumnFormat(WRDB.Controls.DGVEditor.enumColumnTypes.SingleFloat)
            End With

            ' Each template row is "~"-joined cell text; only cells under a PCODE heading are put
            ' back, so "~X1~" with column 1 headed PCode sets row I, column 1 to "X1".
            For I As Integer = 0 To .TemplateContents.Count - 1
                Dim Row As String() = .TemplateContents(I).Split("~")
                For J As Integer = 0 To Row.Length - 1
                    ' Requires that no template row has more fields than the grid has columns,
                    ' since Columns(J) is indexed directly.
                    If dgvData.Columns(J).HeaderText.ToUpper = "PCODE" Then
                        dgvData.Item(J, I).Value = Row(J)
                    End If
                Next
            Next

        End With

        Initializing = False

    End Sub
    ''' <summary>
    ''' Commits the form into the header, then writes the header as an INI file at the given path.
    ''' </summary>
    Private Sub SaveHeader(ByVal HeaderFile As String)

        GetHeaderFromForm()

        ' Deleting first means the new file starts with no existing keys.
        If My.Computer.FileSystem.FileExists(HeaderFile) Then
            My.Computer.FileSystem.DeleteFile(HeaderFile)
        End If

        Dim F As New IniFile.clsIniFile(HeaderFile, True)

        With WRDBImport

            F.SetKeyText("General", "UseHeadings", .UseHeadings, "alwayscreate")
            F.SetKeyText("General", "CCode", .CCode, "alwayscreate")
            F.SetKeyText("General", "Description", .Description, "alwayscreate")
            F.SetKeyText("General", "DST", .DST, "alwayscreate")
            F.SetKeyText("General", "Format", .DataFormat, "alwayscreate")
            F.SetKeyText("General", "Increment", .Increment, "alwayscreate")
            F.SetKeyText("General", "IncrementType", .IncrementType, "alwayscreate")
            F.SetKeyText("General", "Month", .DataMonth, "alwayscreate")
            F.SetKeyText("General", "Multiplier", .Multiplier, "alwayscreate")
            F.SetKeyText("General", "NumCols", .NumCols, "alwayscreate")
            F.SetKeyText("General", "OtherDelimiter", .OtherDelimiter, "alwayscreate")
            F.SetKeyText("General", "PCode", .PCode, "alwayscreate")
            F.SetKeyText("General", "LCode", .LCode, "alwayscreate")
            F.SetKeyText("General", "SCode", .SCode, "alwayscreate")
            F.SetKeyText("General", "QCode", .QCode, "alwayscreate")
            F.SetKeyText("General", "StationID", .StationID, "alwayscreate")
            F.SetKeyText("General", "Time", .DataTime, "alwayscreate")
            F.SetKeyText("General", "DateTime", .DataDateTime, "alwayscreate")
            F.SetKeyText("General", "Day", .DataDay, "alwayscreate")
            F.SetKeyText("General", "Year", .DataYear, "alwayscreate")
            F.SetKeyText("General", "ValidateSupport", .ValidateSupport, "alwayscreate")
            F.SetKeyText("General", "ConvertRCodes", .RCodeConvGroup, "alwayscreate")
            F.SetKeyText("General", "CultureName", .CultureName, "alwayscreate")
            F.SetKeyText("General", "Agency", .DataAgency, "alwayscreate")
            F.SetKeyText("General", "PCodeGroup", .PCodeGroup, "alwayscreate")
            F.SetKeyText("General", "StationGroup", .StationGroup, "alwayscreate")
            F.SetKeyText("General", "LEW_Pct", .LEW_Pct, "alwayscreate")
            F.SetKeyText("General", "Depth_M", .Depth_M, "alwayscreate")
            F.SetKeyText("General", "AutoIncrement", .AutoIncrement, "alwayscreate")

            Dim HasPCodeCol As Boolean = False

            ' The per-column sections use 1-based keys, so column 0 is stored as key 1.
            For I As Integer = 0 To .NumCols - 1

                If .HeaderField(I) = "PCODE" Then HasPCodeCol = True

                F.SetKeyText("CCodes", I + 1, .CCodes(I), "alwayscreate")
                F.SetKeyText("Columns", I + 1, .HeaderField(I), "alwayscreate")
                F.SetKeyText("Multipliers", I + 1, .Multipliers(I), "alwayscreate")
                F.SetKeyText("ConversionGroups", I + 1, .ConversionGroups(I), "alwayscreate")
                F.SetKeyText("Filters", I + 1, .Filters(I), "alwayscreate")
                ' A NaN depth is written as an empty value.
                F.SetKeyText("Depths", I + 1, IIf(Double.IsNaN(.Depths(I)), "", .Depths(I)), "alwayscreate")
            Next

            ' Tab delimiters are stored as the literal text "<TAB>".
            F.SetKeyText("General", "Delimiter", .Delimiters.Replace(vbTab, "<TAB>"), "alwayscreate")

            ' When a column's HeaderField is exactly "PCODE", NumRows is 0 and no rows are stored;
            ' otherwise each template row is written as "Row 0", "Row 1" and so on.
            If HasPCodeCol Then
                F.SetKeyText("General", "NumRows", 0, "alwayscreate")
            Else
                F.SetKeyText("General", "NumRows", .TemplateContents.Count, "alwayscreate")
                For I As Integer = 0 To .TemplateContents.Count - 1
                    F.SetKeyText("General", String.Format("Row {0}", I), .TemplateContents(I), "alwayscreate")
                Next
            End If

        End With

        F.Save()

    End Sub
    Private Sub lnkRemoveUnused_Click(sender As Object, e As EventArgs) Handles lnkRemoveUnused.Click

        With dgvData
            ' The first click removes the "Ignore" columns and switches the link text; after that
            ' every click adds one column.
            If lnkRemoveUnused.Text.Contains("Unused") Then
                ' Walks from right to left so removing a column never shifts one not yet visited,
                ' and stops at 1 so Date_Time is never removed.
                For I As Integer = .Columns.Count - 1 To 1 Step -1
                    If .Columns(I).HeaderText = "Ignore" Then
                        .Columns.RemoveAt(I)
                    End If
                Next
                lnkRemoveUnused.Text = "Add Column to Right"
            Else
                ' The new column starts as "Ignore" until a heading is chosen for it.
                .ColumnCount += 1
                With .Columns(.ColumnCount - 1)
                    .HeaderText = "Ignore"
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                End With
            End If
            ' Keeps the import's column count in step with the grid after either change.
            WRDBImport.NumCols = .ColumnCount
        End With

    End Sub
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        dgvData.Rows.Clear()
        ' Refills the grid with 1000 blank rows and renumbers them.
        dgvData.RowCount = 1000
        dgvhData.RenumberRows()
    End Sub
    Private Sub txtMonth_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim txt As TextBox = sender
        If txt.Text.Trim <> "" Then
            ' Accepts blank or a number from 1 to 12; "0" and "13" are rejected, the text is
            ' selected and focus stays in the box.
            If Not (IsNumeric(txt.Text) AndAlso Not Val(txt.Text) < 1) OrElse Val(txt.Text) > 12 Then
                txt.SelectAll()
                Beep()
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDateTime.KeyPress, txtDepth.KeyPress, txtLEW.KeyPress
        ' A typed "." becomes the culture's decimal separator, for example "," where that is the
        ' separator. txtDateTime is left as typed.
        If e.KeyChar = "." AndAlso sender IsNot txtDateTime Then e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
    End Sub
    Private Sub txt_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLEW.Validating, txtDepth.Validating
        Dim txt As TextBox = sender
        If txt.Text.Trim <> "" Then
            ' Blank is allowed; any non-numeric text keeps focus in the box.
            If Not IsNumeric(txt.Text) Then
                txt.SelectAll()
                Beep()
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub txtDT_Validating(eventSender As System.Object, eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDateTime.Validating
        Dim txt As TextBox = eventSender
        If txt.Text.Trim <> "" Then
            Dim Dt As Date = Nothing
            If Not ParseDateTime(txt.Text, Dt) Then
                txt.SelectAll()
                Beep()
                eventArgs.Cancel = True
            Else
                ' A date-time that parses is rewritten in the app's date-time format.
                txt.Text = Dt.ToString(MyDateTimeFormat)
            End If
        End If
    End Sub
    Private Sub txtDay_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
        Dim txt As TextBox = eventSender
        If txt.Text.Trim <> "" Then
            ' Accepts blank or a number from 1 to 31.
            If Not (IsNumeric(txt.Text) AndAlso Not Val(txt.Text) < 1) OrElse Not Val(txt.Text) <= 31 Then
                txt.SelectAll()
                Beep()
                eventArgs.Cancel = True
            End If
        End If
    End Sub
    Private Sub txtYear_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
        Dim txt As TextBox = eventSender
        If txt.Text.Trim <> "" Then
            ' Accepts blank or a year from 1800 to 2100.
            If Not (IsNumeric(txt.Text) AndAlso Not Val(txt.Text) < 1800) OrElse Not Val(txt.Text) <= 2100 Then
                txt.SelectAll()
                Beep()
                eventArgs.Cancel = True
            End If
        End If
    End Sub
    Private Sub txtTime_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
        Dim txt As TextBox = eventSender
        If txt.Text.Trim <> "" Then
            ' Accepts blank or any text that IsDate recognises.
            If Not IsDate(txt.Text) Then
                txt.SelectAll()
                Beep()
                eventArgs.Cancel = True
            End If
        End If
    End Sub
    Private Sub txt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescription.GotFocus, txtDateTime.GotFocus, txtDepth.GotFocus, txtLEW.GotFocus
        Dim txt As TextBox = eventSender
        txt.SelectAll()
    End Sub
    Private Sub cbo_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCCode.SelectionChangeCommitted, cboAgency.SelectionChangeCommitted, cboStationID.SelectionChangeCommitted, cboPCode.SelectionChangeCommitted, cboQCode.SelectionChangeCommitted
        Dim Cbo As ComboBox = eventSender
        ' "(Create New)" asks for a new code; the reply is upper-cased and added only to this
        ' combo box's list.
        If Cbo.Text = "(Create New)" Then

            Dim NewItem As String = InputBox("Enter the new item you wish to add (later you can edit the Support table to add the name/description and other fields):", "Create New Item", "").ToUpper
            If NewItem = "" Then
                ' A blank reply, which Cancel also gives, moves the selection back to the first
                ' entry.
                Cbo.SelectedIndex = 0
            Else
                Cbo.Items.Add(NewItem)
                Cbo.Text = NewItem
            End If
        End If
    End Sub
    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click

        Dim Description As String = InputBox("Enter additional information that will be included in the Journal entry for this operation:", "Journal Entry", WRDBImport.JournalDescription)
        ' A blank reply, which Cancel also gives, keeps the existing journal text.
        If Description <> "" Then
            WRDBImport.JournalDescription = Description
        End If

    End Sub
    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtDescription.TextChanged
        With DirectCast(sender, TextBox)
            ' Upper-cases only the first character typed into an empty box.
            If .Text.Length = 1 Then
                .Text = .Text.ToUpper
                ' Setting Text moves the caret to the start, so it is put back after the first
                ' character.
                .SelectionStart = 1
            End If
        End With
    End Sub
    Private Sub SetFocusToGrid()
        With dgvData
            .Select()
            ' Moving to row 1 and back makes (0,0) the current cell even when it already was;
            ' entering row 1 raises CellEnter, which fills row 1's date when row 0 holds one and
            ' row 1 is blank.
            .CurrentCell = .Item(0, 1)
            .CurrentCell = .Item(0, 0)
        End With
    End Sub
    Private Sub frmDataEntry_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        SetFocusToGrid()
    End Sub
    Private Sub dgvData_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvData.CellValidating

        With dgvData

            ' Only the date column is checked; a blank date is allowed.
            If e.ColumnIndex = 0 Then

                If e.FormattedValue = "" Then Exit Sub

                Dim Dt As Date = Nothing
                If ParseDateTime(e.FormattedValue, Dt) Then
                    .Rows(e.RowIndex).ErrorText = ""
                    e.Cancel = False
                Else
                    ' The row error is shown because ShowRowErrors is set on load, and Cancel
                    ' keeps the user in the cell until the entry is fixed or Esc is pressed.
                    .Rows(e.RowIndex).ErrorText = String.Format("Invalid date was entered; correct entry or press ESC to cancel edit")
                    e.Cancel = True
                End If

            End If

        End With

    End Sub
    Private Sub dgvData_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dgvData.CellValidated

        With dgvData
            Dim Dt As Date

            If e.ColumnIndex = 0 Then

                ' Blank dates are left as they are.
                If .Item(0, e.RowIndex).FormattedValue = "" Then Exit Sub

                Dt = Nothing
                If ParseDateTime(.Item(0, e.RowIndex).FormattedValue, Dt) Then
                    ' A valid date is rewritten as text in the app's date-time format.
                    .Item(0, e.RowIndex).Value = Dt.ToString(MyDateTimeFormat)
                End If
            End If

            ' On every validation, cells in the row whose heading names a code field are
            ' upper-cased, so "abc" under Agency becomes "ABC".
            For C As Integer = 1 To .Columns.Count - 1
                If ItemIn(.Columns(C).HeaderText.ToUpper, "STATION_ID", "PCODE", "CCODE", "SCODE", "LCODE", "QCODE", "AGENCY") Then
                    .Item(C, e.RowIndex).Value = .Item(C, e.RowIndex).FormattedValue.ToString.ToUpper
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Reads HeaderFile into the import's header, or, with no header file, takes the columns of the
    ''' import file. False if the header could not be read; ShowErrors also reports why.
    ''' </summary>
    Private Function ReadHeader(ByVal ShowErrors As Boolean) As Boolean
        Try
            ' Passes "" when HeaderFile is empty or missing, and exceptions from the read are
            ' turned into False.
            Return WRDBImport.ReadHeader(If(HeaderFile <> "" AndAlso My.Computer.FileSystem.FileExists(HeaderFile), HeaderFile, ""))
        Catch ex As Exception
            If ShowErrors Then ErrorMsg("", ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Copies the defaults, the column headings and the template rows (rows with a value under a
    ''' PCODE column) from the form into the import's header.
    ''' </summary>
    Private Sub GetHeaderFromForm()
        ' Commits the cell being edited so that its text is included.
        dgvData.EndEdit()
        With WRDBImport
            .DST = chkDST.Checked
            .Description = txtDescription.Text
            ' "(Create New)" is the command that adds an entry, not a value.
            Dim Keys As String() = (From cbo In {cboStationID, cboPCode, cboCCode, cboQCode, cboAgency} Select If(cbo.Text = "(Create New)", "", WRDBProject.GetPickList(cbo.Text))).ToArray
            .StationID = Keys(0)
            .PCode = Keys(1)
            .CCode = Keys(2)
            .QCode = Keys(3)
            .DataAgency = Keys(4)
            .DataDateTime = txtDateTime.Text
            .LEW_Pct = txtLEW.Text
            .Depth_M = txtDepth.Text
            ' The column count is set before the headings are copied into HeaderField.
            .NumCols = dgvData.ColumnCount
            For I As Integer = 0 To dgvData.ColumnCount - 1
                .HeaderField(I) = dgvData.Columns(I).HeaderText
            Next
            ' The template rows are rebuilt from scratch on every call.
            .TemplateContents.Clear()
            ' All rows are scanned, including the blank ones.
            For I As Integer = 0 To dgvData.RowCount - 1
                Dim Row As Integer = I
                ' A row is kept only when at least one PCODE-headed cell holds text; for example,
                ' rows with only a date and a value are skipped.
                If Not dgvData.Columns.Cast(Of DataGridViewColumn).Any(Function(c) c.HeaderText.ToUpper = "PCODE" AndAlso TestNull(dgvData.Item(c.Index, Row).Value, "") <> "") Then Continue For
                ' Stores every cell, date included, joined by "~" in column order, which is the
                ' layout RefreshHeader splits apart again.
                .TemplateContents.Add(String.Join("~", dgvData.Columns.Cast(Of DataGridViewColumn).Select(Function(c) TestNull(dgvData.Item(c.Index, Row).Value, "").ToString)))
            Next
        End With
    End Sub
End Class
