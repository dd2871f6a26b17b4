' Lets the user edit one project's database connection, master table, security roles and option
' settings, plus application-wide options, in a single dialog. On load the form works on a clone
' of the current project, held in a Shared field, and LoadForm fills the provider list, the
' connection fields, two PropertyGrids and the security grid from it. The nested clsProjOptions
' and clsAppOptions classes are what the grids edit: their setters write straight into that
' project copy, or into MainWRDB, clsApplicationSettings and clsConnections, while nested
' UITypeEditor and converter classes supply the browse dialogs and drop-down lists. TestConnection
' builds a data provider from the text boxes and offers to create the database when it is missing.
' OK tests and reloads the project when connection text has changed, then SaveForm checks roles,
' master table and allowed users before saving preferences and making the project current.
Imports System.IO
Imports WRDB
Imports WRDB.Project
Imports WRDB.DBProviders
Imports MSDASC

Public Class frmPrefs

    ''' <summary>
    ''' Wraps dgSecurity for formatting and printing. A new one is made on every LoadForm after the
    ''' grid is bound, with the current grid font, report scaling and PrintDoc, and it turns column
    ''' 1 (Role) into a drop-down of enumRoles names.
    ''' </summary>
    Private WithEvents dgeSecurity As Controls.DGVEditor
#Region "Classes for use with PropertyGrid"

    ''' <summary>
    ''' Modal editor behind the "..." button of the Desktop Graphic File property. It opens a file
    ''' dialog limited to common image extensions, starts in the folder of the stored graphic, and
    ''' hands the chosen full path back to the PropertyGrid as the new value.
    ''' </summary>
    Private Class clsGraphicFileEditor
        ' Required class for FilenameEditor
        Inherits Drawing.Design.UITypeEditor

        ''' <summary>
        ''' A Modal edit style makes the PropertyGrid draw a "..." button in the cell and call
        ''' EditValue when it is clicked; every editor class below returns the same style.
        ''' </summary>
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End Function

        ''' <summary>
        ''' The stored path is read from the shared Project copy, not from the value argument, so
        ''' the dialog opens on whatever the project currently holds.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim ofd As New Windows.Forms.OpenFileDialog
            Dim res As Object

            ofd.AddExtension = True
            ofd.CheckFileExists = True
            ofd.DefaultExt = "bmp"
            ofd.Filter = "All Image Files (*.bmp,*.gif,*.jpg,*.jpeg,*.png,*.ico,*.emf,*.wmf)|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico;*.emf;*.wmf"
            ' Picks the start folder. A blank setting starts in MyDataPath; otherwise
            ' GetDirectoryName of the stored file is used, e.g. C:\Data\logo.png starts the dialog
            ' in C:\Data, and the file name box is preset to the stored path.
            If String.IsNullOrEmpty(Project.DesktopGraphicFile) Then
                ofd.InitialDirectory = MyDataPath()
            Else
                ofd.InitialDirectory = IO.Path.GetDirectoryName(Project.DesktopGraphicFile)
            End If
            ofd.FileName = Project.DesktopGraphicFile
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                res = ofd.FileName
            Else
                res = ""
            End If

            Return res
        End Function
    End Class

    ''' <summary>
    ''' Browses for a .gis file. Both Basemap properties use this editor, and the start folder is
    ''' always taken from GisBasemapStations, whichever of the two is being edited. CheckFileExists
    ''' means only an existing file can be returned from OK.
    ''' </summary>
    Private Class clsGisFileEditor
        ' Required class for FilenameEditor
        Inherits Drawing.Design.UITypeEditor

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim ofd As New Windows.Forms.OpenFileDialog
            Dim res As Object

            ofd.AddExtension = True
            ofd.CheckFileExists = True
            ofd.DefaultExt = "gis"
            ofd.Filter = "GIS Files (*.gis)|*.gis"
            ' A blank stations basemap starts the dialog in MyDataPath; a stored one starts it in
            ' that file's folder.
            If String.IsNullOrEmpty(Project.GisBasemapStations) Then
                ofd.InitialDirectory = MyDataPath()
                ofd.FileName = Project.GisBasemapStations
            Else
                ofd.InitialDirectory = IO.Path.GetDirectoryName(Project.GisBasemapStations)
            End If
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                res = ofd.FileName
            Else
                res = ""
            End If

            Return res
        End Function
    End Class

    ''' <summary>
    ''' Editor for the Clipping Layer File property. It filters to .shp files and starts in the
    ''' folder of the current clipping layer, or in MyDataPath when none is stored; CheckFileExists
    ''' refuses names that do not exist.
    ''' </summary>
    Private Class clsShapeFileEditor
        ' Required class for FilenameEditor
        Inherits Drawing.Design.UITypeEditor

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim ofd As New Windows.Forms.OpenFileDialog
            Dim res As Object

            ofd.AddExtension = True
            ofd.CheckFileExists = True
            ofd.DefaultExt = "shp"
            ofd.Filter = "Shape Files (*.shp)|*.shp"
            If String.IsNullOrEmpty(Project.GisClippingLayerFilename) Then
                ofd.InitialDirectory = MyDataPath()
            Else
                ofd.InitialDirectory = IO.Path.GetDirectoryName(Project.GisClippingLayerFilename)
            End If
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                res = ofd.FileName
            Else
                res = ""
            End If

            Return res
        End Function
    End Class

    ''' <summary>
    ''' Folder picker, using the Ookii Vista-style dialog, for the Stations Layer Directory
    ''' property; the chosen path is returned as the new property value.
    ''' </summary>
    Private Class clsGISFolderEditor
        Inherits Drawing.Design.UITypeEditor

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Drawing.Design.UITypeEditorEditStyle
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim fdb As New Ookii.Dialogs.WinForms.VistaFolderBrowserDialog
            Dim res As Object

            fdb.Description = "Select folder where GIS shape files will be saved for this project."
            fdb.SelectedPath = Project.GisDirectory
            ' SelectedPath is compared to an empty string, so a blank GisDirectory falls back to
            ' the WRDB folder under My Documents, e.g. ...\Documents\WRDB.
            If fdb.SelectedPath = "" Then fdb.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments _
                              & "\WRDB"
            If fdb.ShowDialog = Windows.Forms.DialogResult.OK Then
                res = fdb.SelectedPath
            Else
                res = ""
            End If
            Return res
        End Function
    End Class

    ''' <summary>
    ''' Folder picker attached to Saved Query Folder and to the five script and binary folder
    ''' properties of clsAppOptions. Whichever property it edits, the dialog starts at
    ''' Project.SQLDir, or at the WRDB folder under My Documents when that is blank.
    ''' </summary>
    Private Class clsSQLFolderEditor
        Inherits Drawing.Design.UITypeEditor

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Drawing.Design.UITypeEditorEditStyle
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim fdb As New Ookii.Dialogs.WinForms.VistaFolderBrowserDialog
            Dim res As Object

            fdb.Description = "Select folder where SQL queries will be saved for this project."
            fdb.SelectedPath = Project.SQLDir
            If fdb.SelectedPath = "" Then fdb.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments _
                              & "\WRDB"
            If fdb.ShowDialog = Windows.Forms.DialogResult.OK Then
                res = fdb.SelectedPath
            Else
                ' Cancel returns the value being edited, leaving the property unchanged.
                res = value
            End If
            Return res
        End Function
    End Class

    ''' <summary>
    ''' Folder picker for Saved Report Folder, starting at Project.RptDir or the WRDB folder under
    ''' My Documents.
    ''' </summary>
    Private Class clsRptFolderEditor
        Inherits Drawing.Design.UITypeEditor

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Drawing.Design.UITypeEditorEditStyle
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim fdb As New Ookii.Dialogs.WinForms.VistaFolderBrowserDialog
            Dim res As Object

            fdb.Description = "Select folder where custom reports will be saved for this project."
            fdb.SelectedPath = Project.RptDir
            If fdb.SelectedPath = "" Then fdb.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments _
                              & "\WRDB"
            If fdb.ShowDialog = Windows.Forms.DialogResult.OK Then
                res = fdb.SelectedPath
            Else
                ' On cancel the stored RptDir is returned, so the grid reassigns the existing
                ' folder through the RptDir setter instead of receiving a blank value.
                res = Project.RptDir
            End If
            Return res
        End Function
    End Class
    ''' <summary>
    ''' Picks a network folder for the update repository, starting at MainWRDB.UpdateLocation. The
    ''' dialog text tells users whose updates live on a web server to cancel and type the address
    ''' into the grid cell instead.
    ''' </summary>
    Private Class clsUpdateFolderEditor
        Inherits Drawing.Design.UITypeEditor

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Drawing.Design.UITypeEditorEditStyle
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim fdb As New Ookii.Dialogs.WinForms.VistaFolderBrowserDialog
            Dim res As Object

            fdb.Description = "Select network folder where WRDB updates reside; if updates are hosted on an Internet server, cancel this dialog and type the URL."
            fdb.SelectedPath = MainWRDB.UpdateLocation
            If fdb.ShowDialog = Windows.Forms.DialogResult.OK Then
                res = fdb.SelectedPath
            Else
                res = ""
            End If
            Return res
        End Function
    End Class

    ''' <summary>
    ''' A TypeConverter rather than a UITypeEditor: the PropertyGrid turns its standard values into
    ''' a drop-down list for the Criteria Regulatory Group property.
    ''' </summary>
    Private Class clsCriteriaRegGroupEditor
        Inherits System.ComponentModel.StringConverter
        ' Load list from the Criteria table

        Public Overrides Function GetStandardValuesSupported( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Dropdown list supported
            Return True
        End Function


        ''' <summary>
        ''' Exclusive standard values stop free typing in the cell, so the property only ever
        ''' receives a RegGroup from the Criteria table or the "(None)" entry.
        ''' </summary>
        Public Overrides Function GetStandardValuesExclusive( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Called each time the list is needed, so it reflects the Criteria table as read through
        ''' Project.DB at that moment; it depends on the shared project having a working DB.
        ''' </summary>
        Public Overrides Function GetStandardValues( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) _
                As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Retrieve list from the Criteria table

            Dim lst As List(Of String) = _
                Project.DB.GetRecordList("Criteria", "RegGroup", "")

            ' "(None)" is a sentinel entry. The CriteriaRegGroup property maps it to and from an
            ' empty string, so a project with no group still shows a selectable item.
            lst.Add("(None)")
            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(lst)
        End Function
    End Class

#End Region

#Region "Declarations and Main Procedures"

    ''' <summary>
    ''' Adapter shown in pgProjOptions. Each property forwards to a setting on the form's shared
    ''' Project copy, adding only small conversions (relative paths, upper-casing, the "(None)"
    ''' sentinel); a few forward to MainWRDB or modCommon instead. Category names carry number
    ''' prefixes so the grid's alphabetical category sort shows them in the intended order, and
    ''' DefaultProperty selects Description when the grid opens.
    ''' </summary>
    <ComponentModel.DefaultProperty("Description")> _
    Private Class clsProjOptions

#Region "General"
        <System.ComponentModel.DisplayName("")> _
        <System.ComponentModel.Category("1. Settings")> _
        <System.ComponentModel.Description("Description for project.")> _
        Public Property Description() As String
            Get
                Return Project.Description
            End Get
            Set(ByVal value As String)
                Project.Description = value
            End Set
        End Property

        ''' <summary>
        ''' The Editor attribute links the "..." button to clsGraphicFileEditor; the second type
        ''' argument names the editor base type the grid looks up.
        ''' </summary>
        <System.ComponentModel.Editor(GetType(clsGraphicFileEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("Desktop Graphic File")> _
        <System.ComponentModel.Category("1. Settings")> _
        <System.ComponentModel.Description("This is the name of the graphic file that will be displayed as the desktop background. Click the ... button to browse.")> _
        Public Property DesktopGraphic() As String
            Get
                Return Project.DesktopGraphicFile
            End Get
            Set(ByVal value As String)
                Project.DesktopGraphicFile = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Supervisor Network Name")> _
        <System.ComponentModel.Category("1. Settings")> _
        <System.ComponentModel.Description("If this Project is password protected and you are using Roles to control access, enter the Project Supervisor's network login so users can request a different role.")> _
        Public Property SupervisorUserName() As String
            Get
                Return Project.SupervisorUserName
            End Get
            Set(ByVal value As String)
                Project.SupervisorUserName = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Desktop Graphic Option")> _
        <System.ComponentModel.Category("1. Settings")> _
        <System.ComponentModel.Description("Specify how the image will be scaled.")> _
        Public Property DesktopGraphicOption() As Project.clsProject.enumDesktopGraphicOption
            Get
                Return Project.DesktopGraphicOption
            End Get
            Set(ByVal value As Project.clsProject.enumDesktopGraphicOption)
                Project.DesktopGraphicOption = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Desktop Color Scheme")> _
        <System.ComponentModel.Category("1. Settings")> _
        <System.ComponentModel.Description("This is the name of the color scheme to use for the desktop background.")> _
        Public Property DesktopColorScheme() As Project.clsProject.enumDesktopColorTheme
            Get
                Return Project.DesktopColorTheme
            End Get
            Set(ByVal value As Project.clsProject.enumDesktopColorTheme)
                Project.DesktopColorTheme = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Title Bar Text")> _
        <System.ComponentModel.Category("1. Settings")> _
        <System.ComponentModel.Description("Text to display on the WRDB title bar when this project is loaded. If blank, defaults to project name.")> _
        Public Property TitleBarText() As String
            Get
                Return Project.TitlebarText
            End Get
            Set(ByVal value As String)
                Project.TitlebarText = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Include in Scheduled Archives?")> _
        <System.ComponentModel.Category("2. Archives")> _
        <System.ComponentModel.Description("Include this project in scheduled archives? This setting is only used when automatic Project Archives are scheduled.")> _
        Public Property AutoBackup() As Boolean
            Get
                Return Project.IncludeInBackup
            End Get
            Set(ByVal value As Boolean)
                Project.IncludeInBackup = value
            End Set
        End Property

        ''' <summary>
        ''' Changing this flag can rewrite the schema of every table in the project, so the setter
        ''' asks the user and may undo the change, as traced below.
        ''' </summary>
        <System.ComponentModel.DisplayName("Use Extended Data Fields?")> _
        <System.ComponentModel.Category("3. Data Storage")> _
        <System.ComponentModel.Description("If true, will use larger than normal field sizes for tables for special purposes. Standard field sizes in data and Support tables change from >> to: Station_ID (25>>60), PCode (10>>25), CCode (3>>15), LCode && SCode (3>>5), QCode && RCode (1>>5).")> _
        Public Property ExtendedFieldSize() As Boolean
            Get
                Return Project.ExtendedFieldSize
            End Get
            Set(ByVal value As Boolean)
                ' The new value is stored before asking, so the IIf in the message and
                ' CreateTableTemplates in the Yes branch both see it. Cancel is the only answer
                ' that puts the old value back.
                Project.ExtendedFieldSize = value
                ' The prompt only appears when the project has more than one table; with zero or
                ' one table the flag simply changes and no schema is touched.
                If Project.GetTableListAll.Count > 1 Then
                    ' IIf adds the truncation warning only when the flag has just become False,
                    ' i.e. when field sizes shrink, e.g. Station_ID going from 60 back to 25
                    ' characters. Button3 (Cancel) is the default, so pressing Enter keeps both
                    ' the setting and the tables unchanged.
                    Dim dr As DialogResult = MessageBox.Show(StringFormat("To update all tables to use the different " _
                        & "field sizes, WRDB will now modify the schema of each table. " _
                        & IIf(Project.ExtendedFieldSize = False, _
                        "If you have data tables that are utilizing the extended field " _
                        & "sizes, DATA WILL BE TRUNCATED.\n\nif you haven't " _
                        & "already done so, YOU SHOULD BACK UP YOUR " _
                        & "PROJECT BEFORE PROCEEDING!", "") _
                        & " Are you sure you want to update all tables?\n\n" _
                        & "\b Yes: change the setting and modify all tables in the Project\n" _
                        & "\b No: change the setting but leave all tables unchanged\n" _
                        & "\b Cancel: leave setting and tables unchanged"), _
                        "Change Extended Field Size", MessageBoxButtons.YesNoCancel, _
                        MessageBoxIcon.Warning, MessageBoxDefaultButton.Button3)
                    Select Case dr
                        ' Yes: the dialog the grid is editing in is the active form; it is hidden
                        ' rather than closed so it can be shown again once every table has been
                        ' processed.
                        Case Windows.Forms.DialogResult.Yes
                            'Yes, change the table(s)
                            Dim frm As frmPrefs = Windows.Forms.Form.ActiveForm
                            Windows.Forms.Form.ActiveForm.Visible = False
                            ' All other forms are closed before any table schema is altered.
                            CloseAllForms()
                            ' Make sure template schema matches table schema before we try to validate
                            Project.CreateTableTemplates()
                            For Each tbl As String In Project.GetTableListAll
                                MainForm.WriteProgress(String.Format("Updating table {0}...", tbl), ProgressBarStyle.Marquee, False)
                                ' Each table is rebuilt against the template for its type. The
                                ' loop stops at the first table that fails, leaving later tables
                                ' as they were, and still goes on to the cleanup below.
                                If Project.DB.UpgradeTableBruteForce(tbl, Project.GetTableTemplate(tbl)) = False Then
                                    ' If all else fails, log error and abort
                                    WarningMsg(String.Format("WRDB was unable to upgrade the table {0}. That leaves your " _
                                                            & "database in an indeterminate state. We recommend that you create " _
                                                            & "a new empty project and restore all data from your latest backup.", tbl), _
                                               "", Nothing, False, "WRDB Warning")
                                    Exit For
                                End If
                            Next
                            ' Runs whether the loop finished or stopped early: the TempData table
                            ' is deleted, the progress bar cleared and the dialog shown again.
                            Project.DeleteTable(clsProject.TempData, True)
                            MainForm.ProgressComplete()
                            frm.Visible = True
                            ' Exit Property skips the revert at the end of the setter, so Yes
                            ' keeps the new value.
                            Exit Property
                        Case Windows.Forms.DialogResult.Cancel
                            ' We have to revert back
                        Case Else
                            ' We just changed the property; nothing more to do
                            Exit Property
                    End Select
                    ' Reached only from Cancel. Since value is Boolean, Not value is exactly the
                    ' previous setting, e.g. choosing True and then Cancel sets it back to False.
                    Project.ExtendedFieldSize = Not value
                End If
            End Set
        End Property

#End Region

#Region "Query Records"

        <System.ComponentModel.DisplayName("Select Records Into...")> _
        <System.ComponentModel.Category("4. Query Options")> _
        <System.ComponentModel.Description("Select 'View' for very fast queries, but which result in slower " _
            & "subsequent operations (e.g., reports and graphs); " _
            & "select 'Table' to store query results in temporary table which will take longer to run, but make " _
            & "subsequent operations much faster. Views may not be available if using database with limited permissions.")> _
        Public Property QueryOptions() As Project.clsProject.enumQueryOption
            Get
                Return Project.QueryOption
            End Get
            Set(ByVal value As Project.clsProject.enumQueryOption)
                Project.QueryOption = value
            End Set
        End Property

        ''' <summary>
        ''' The grid shows the folder through RelativePath and stores what is typed or picked
        ''' through AbsolutePath, so a relative entry is resolved before it reaches Project.SQLDir;
        ''' the empty second argument means no extension is supplied.
        ''' </summary>
        <System.ComponentModel.Editor(GetType(clsSQLFolderEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("Saved Query Folder")> _
        <System.ComponentModel.Category("4. Query Options")> _
        <System.ComponentModel.Description("This is file path where WRDB will save and load Saved Queries and " _
                                           & "the INI file containing saved calculations.")> _
        Public Property SQLDir() As String
            Get
                Return RelativePath(Project.SQLDir)
            End Get
            Set(ByVal value As String)
                Project.SQLDir = AbsolutePath(value, "")
            End Set
        End Property

        <System.ComponentModel.DisplayName("Select from Available Records?")> _
        <System.ComponentModel.Category("4. Query Options")> _
        <System.ComponentModel.Description("If true, will automatically configure query forms to display only available " _
            & "values in the currently selected table; otherwise, will display all records from Support tables (use this " _
            & "for better performance when querying very large data tables).")> _
        Public Property SelectAvailable() As Boolean
            Get
                Return Project.SelectAvailable
            End Get
            Set(ByVal value As Boolean)
                Project.SelectAvailable = value
            End Set
        End Property


        <System.ComponentModel.DisplayName("Additional Data Checks")> _
        <System.ComponentModel.Category("4. Query Options")> _
        <System.ComponentModel.Description("Optional additional data checks when validating and transferring data. " _
                & "Select 'None' for no additional checks (fastest); select 'Integrity' to check for " _
                & "invalid values and values outside criteria limits; select 'Duplicates' for both Integrity checks " _
                & "and additional scan for duplicate records (may be slow for large tables).")> _
        Public Property DataChecks() As Project.clsProject.enumDataCheckOption
            Get
                Return Project.DataCheckOption
            End Get
            Set(ByVal value As Project.clsProject.enumDataCheckOption)
                Project.DataCheckOption = value
            End Set
        End Property

#End Region

#Region "Security"
        <System.ComponentModel.DisplayName("Allowed Users")> _
        <System.ComponentModel.Category("5. Security")> _
        <System.ComponentModel.Description("Comma-separated list of users permitted to access this project. " _
                                           & "If blank, there are no restrictions.")> _
        Public Property AllowedUsers() As String
            Get
                Return Project.AllowedUsers
            End Get
            Set(ByVal value As String)
                ' Stored trimmed and upper-cased, e.g. " abc,Def " becomes "ABC,DEF". Spaces after
                ' commas are kept, which matters because SaveForm compares each comma-separated
                ' entry exactly with the user's initials.
                Project.AllowedUsers = value.Trim.ToUpper
            End Set
        End Property
#End Region

#Region "Display"
        <System.ComponentModel.DisplayName("WQX Displayed?")> _
        <System.ComponentModel.Category("6. Display")> _
        <System.ComponentModel.Description("When true you will also have the ability to configure EPA's WQX (Water Quality Exchange) fields contained in the PCodes Support table.")> _
        Public Property WQXVisible() As Boolean
            Get
                Return Project.WQXVisible
            End Get
            Set(ByVal value As Boolean)
                Project.WQXVisible = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Prompt For Journal Descriptions?")> _
        <System.ComponentModel.Category("6. Display")> _
        <System.ComponentModel.Description("Select if and when you will be automatically prompted to enter Journal " _
                                           & "descriptions when editing table contents. If set to 'Never', you can still " _
                                           & "choose to enter descriptions for individual edits by clicking a button on the form.")> _
        Public Property PromptJournal() As clsWRDB.enumJournalPrompt
            Get
                ' Unlike its neighbours this reads and writes MainWRDB, so the value is assigned
                ' to the application object as soon as the grid commits it, not to the project
                ' copy.
                Return MainWRDB.PromptJournal
            End Get
            Set(ByVal value As clsWRDB.enumJournalPrompt)
                MainWRDB.PromptJournal = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Determine record counts?")> _
        <System.ComponentModel.Category("6. Display")> _
        <System.ComponentModel.Description("If 'Always' will determine record counts when opening " _
                        & "tables and after each query. If using very large tables or views, set " _
                        & "to 'Never' to make WRDB more responsive; use 'Queries_Only' to bypass when " _
                        & "opening tables but display for queries.")> _
        Public Property DisplayRecordCounts() As Project.clsProject.enumDisplayRecordCount
            Get
                Return Project.DisplayRecordCount
            End Get
            Set(ByVal value As Project.clsProject.enumDisplayRecordCount)
                Project.DisplayRecordCount = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Display seconds?")> _
        <System.ComponentModel.Category("6. Display")> _
        <System.ComponentModel.Description("When true will display date-time values to the nearest second in the browser. " _
                        & "Note that if false, imported data will be rounded to nearest minute.")> _
        Public Property DisplaySeconds() As Boolean
            Get
                Return Project.DisplaySeconds
            End Get
            Set(ByVal value As Boolean)
                ' Both the project copy and modCommon.DisplaySeconds are set, so code that reads
                ' the module flag sees the new choice at once, before OK is pressed.
                Project.DisplaySeconds = value
                modCommon.DisplaySeconds = value
            End Set
        End Property
#End Region

#Region "Reports and Exports"

        <System.ComponentModel.DisplayName("Report Heading Line 1")> _
        <System.ComponentModel.Category("7. Reporting and Graphing")> _
        <System.ComponentModel.Description("Specify line one of the report heading you want to appear at the top " _
                                          & "of printed reports; this is usually the agency name.")> _
        Public Property ReportHeading1() As String
            Get
                Return Project.ReportHeading1
            End Get
            Set(ByVal value As String)
                Project.ReportHeading1 = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Report Heading Line 2")> _
        <System.ComponentModel.Category("7. Reporting and Graphing")> _
        <System.ComponentModel.Description("Specify line two of the report heading you want to appear at the top " _
                                          & "of printed reports; this is usually the agency location.")> _
        Public Property ReportHeading2() As String
            Get
                Return Project.ReportHeading2
            End Get
            Set(ByVal value As String)
                Project.ReportHeading2 = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Report Scaling")> _
        <System.ComponentModel.Category("7. Reporting and Graphing")> _
        <System.ComponentModel.Description("Specify the report scaling option; this determines how wide reports are " _
                                          & "scaled to fit on the printed page.")> _
        Public Property ReportScaling() As Global.WRDB.Controls.DGVEditor.enumReportScaling
            Get
                Return Project.ReportScaling
            End Get
            Set(ByVal value As Global.WRDB.Controls.DGVEditor.enumReportScaling)
                Project.ReportScaling = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Report Language")> _
        <System.ComponentModel.Category("7. Reporting and Graphing")> _
        <System.ComponentModel.Description("Specify the report language option; this determines the language used for report " _
                                          & "headings, footers, etc.")> _
        Public Property ReportLanguage() As Project.clsProject.enumReportLanguage
            Get
                Return Project.ReportLanguage
            End Get
            Set(ByVal value As Project.clsProject.enumReportLanguage)
                Project.ReportLanguage = value
            End Set
        End Property

        <System.ComponentModel.Browsable(True)> _
        <System.ComponentModel.TypeConverter(GetType(clsCriteriaRegGroupEditor))> _
        <System.ComponentModel.DisplayName("Criteria Regulatory Group")> _
        <System.ComponentModel.Category("7. Reporting and Graphing")> _
        <System.ComponentModel.Description("This is default criteria regulatory group that will be used to report excursions.")> _
        Public Property CriteriaRegGroup() As String
            Get
                ' Blank maps to "(None)" so the displayed value matches an entry in the
                ' converter's list.
                If Project.CriteriaRegGroup = "" Then
                    Return "(None)"
                Else
                    Return Project.CriteriaRegGroup
                End If
            End Get
            Set(ByVal Value As String)
                ' Reverses the getter's mapping: picking "(None)" stores an empty string, any
                ' other group is stored unchanged.
                If Value = "(None)" Then Value = ""
                Project.CriteriaRegGroup = Value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Automatic BDL Detection?")> _
        <System.ComponentModel.Category("7. Reporting and Graphing")> _
        <System.ComponentModel.Description("If true, all values which have no RCode but have Result value less than detection limit for that PCode will be assumed to be BDL values; numeric value used in statistics will be Result value.")> _
        Public Property AutoBDL() As Boolean
            Get
                Return Project.AutoBDL
            End Get
            Set(ByVal value As Boolean)
                Project.AutoBDL = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Unit Storage")> _
        <System.ComponentModel.Category("7. Reporting and Graphing")> _
        <System.ComponentModel.Description("If PCode (default), units for result values taken from PCode table; if CCode then units text stored in the CCode field of data tables (can have different units for the same PCode).")> _
        Public Property UnitSource() As Project.clsProject.enumUnitSource
            Get
                Return Project.UnitSource
            End Get
            Set(ByVal value As Project.clsProject.enumUnitSource)
                Project.UnitSource = value
            End Set
        End Property

        <System.ComponentModel.Editor(GetType(clsRptFolderEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("Saved Report Folder")> _
        <System.ComponentModel.Category("7. Reporting and Graphing")> _
        <System.ComponentModel.Description("This is file path where WRDB will save and load Saved Reports/Exports.")> _
        Public Property RptDir() As String
            Get
                ' Same relative/absolute round trip as SQLDir: shown relative, stored absolute.
                Return RelativePath(Project.RptDir)
            End Get
            Set(ByVal value As String)
                Project.RptDir = AbsolutePath(value, "")
            End Set
        End Property
#End Region

#Region "GIS: General"
        <System.ComponentModel.DisplayName("Quick PCode/CCode List Refresh?")> _
        <System.ComponentModel.Category("8a. GIS: General")> _
        <System.ComponentModel.Description("If True, when data tables are opened the PCode (and CCode)" _
                        & " drop-down lists are populated with all values from the Support tables; " _
                        & "otherwise will query data table for unique values (which can take a long time for large tables).")> _
        Public Property GisQuickList() As Boolean
            Get
                Return Project.GisQuickList
            End Get
            Set(ByVal value As Boolean)
                Project.GisQuickList = value
            End Set
        End Property
#End Region

#Region "GIS: Stations"
        ''' <summary>
        ''' Both Basemap properties share the display name and clsGisFileEditor; the grid tells them
        ''' apart only by their categories, 8b and 8c.
        ''' </summary>
        <System.ComponentModel.Editor(GetType(clsGisFileEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("Basemap")> _
        <System.ComponentModel.Category("8b. GIS: Station Locations")> _
        <System.ComponentModel.Description("Use the ... button to select the WRDB GIS file containing the basemap" _
                                        & " which will be automatically loaded in the" _
                                        & " WRDB GIS tool to display station locations or select stations when performing" _
                                        & " a query. If left blank no basemap is displayed.")> _
        Public Property GisBasemapStations() As String
            Get
                Return Project.GisBasemapStations
            End Get
            Set(ByVal value As String)
                Project.GisBasemapStations = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Quick Attribute Table?")> _
        <System.ComponentModel.Category("8b. GIS: Station Locations")> _
        <System.ComponentModel.Description("If True, when the WRDB Stations layer is created " _
                        & "the associated attribute table will contain only the Station ID, " _
                        & "name, and type; otherwise will contain all data in Stations table (which can take " _
                        & "a long time for large tables).")> _
        Public Property GisQuickTable() As Boolean
            Get
                Return Project.GisQuickTable
            End Get
            Set(ByVal value As Boolean)
                Project.GisQuickTable = value
            End Set
        End Property
#End Region

#Region "GIS: Station Data"
        <System.ComponentModel.Editor(GetType(clsGisFileEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("Basemap")> _
        <System.ComponentModel.Category("8c. GIS: Station Data")> _
        <System.ComponentModel.Description("Use the ... button to select the WRDB GIS file containing the basemap " _
                                            & "which will be automatically loaded in the" _
                                            & " WRDB GIS tool to display the thematic map of selected data. If " _
                                            & "left blank no basemap is displayed.")> _
        Public Property GisBasemapOutput() As String
            Get
                Return Project.GisBasemapOutput
            End Get
            Set(ByVal value As String)
                Project.GisBasemapOutput = value
            End Set
        End Property

        ''' <summary>
        ''' Stored exactly as typed or picked, without the AbsolutePath conversion used by the query
        ''' and report folders.
        ''' </summary>
        <System.ComponentModel.Editor(GetType(clsGISFolderEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("Stations Layer Directory")> _
        <System.ComponentModel.Category("8c. GIS: Station Data")> _
        <System.ComponentModel.Description("Use the ... button to select the directory where the WRDB stations shape file will be located.  If blank, or if that directory does not contain the" _
                                            & " intended shape file, it will be recreated temporarily for each session which may be time consuming.")> _
        Public Property GisDirectory() As String
            Get
                Return Project.GisDirectory
            End Get
            Set(ByVal value As String)
                Project.GisDirectory = value
            End Set
        End Property


#End Region

#Region "GIS: Point Options"
        <System.ComponentModel.DisplayName("Point Color")> _
        <System.ComponentModel.Category("8d. GIS: Point Options")> _
        <System.ComponentModel.Description("When displaying a thematic map of selected data using the Point option," _
                                           & " this determines the color used to draw the symbols at the station locations.")> _
        Public Property GisPointColor() As Project.clsProject.enumGISPointColor
            Get
                Return Project.GisPointColor
            End Get
            Set(ByVal value As Project.clsProject.enumGISPointColor)
                Project.GisPointColor = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Point Size")> _
        <System.ComponentModel.Category("8d. GIS: Point Options")> _
        <System.ComponentModel.Description("This determines the size of the symbols to be drawn at the" _
                                           & " station locations.")> _
        Public Property GisPointSize() As Project.clsProject.enumGISPointSize
            Get
                Return Project.GisPointSize
            End Get
            Set(ByVal value As Project.clsProject.enumGISPointSize)
                Project.GisPointSize = value
            End Set
        End Property


#End Region

#Region "GIS: Grid Options"
        <System.ComponentModel.Editor(GetType(clsShapeFileEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("Clipping Layer File")> _
        <System.ComponentModel.Category("8e. GIS: Grid Options")> _
        <System.ComponentModel.Description("Use the ... button to select the polygon shape file that will be" _
                                           & " used to automatically clip the grid (for example, the boundaries" _
                                           & " of a lake). This is only used when displaying a thematic map of" _
                                           & " selected data using the Grid option. If blank, will create grid" _
                                           & " over extents of stations layer.")> _
        Public Property GisClippingLayerFilename() As String
            Get
                Return Project.GisClippingLayerFilename
            End Get
            Set(ByVal value As String)
                Project.GisClippingLayerFilename = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Grid Size")> _
        <System.ComponentModel.Category("8e. GIS: Grid Options")> _
        <System.ComponentModel.Description("When displaying a thematic map of selected data using the Grid option," _
                                           & " this determines the number of rows or columns across the points layer" _
                                           & " that will be created. The larger this number, the more detailed the" _
                                           & " grid (but longer processing time).")> _
        Public Property GisGridSize() As Integer
            Get
                ' The Grid Size row maps to GisOutputGridSize; any Integer the grid accepts is
                ' stored, with no range check in this setter.
                Return Project.GisOutputGridSize
            End Get
            Set(ByVal value As Integer)
                Project.GisOutputGridSize = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Number of Nearby Stations")> _
        <System.ComponentModel.Category("8e. GIS: Grid Options")> _
        <System.ComponentModel.Description("When displaying a thematic map of selected data using the Grid option," _
                                           & " this determines the number of nearby stations that will be used to" _
                                           & " compute spatial weights. The larger this number, the more stations" _
                                           & " will be included in the computation, but the performance will be" _
                                           & " reduced.")> _
        Public Property GisNumPoints() As Integer
            Get
                Return Project.GisNumPoints
            End Get
            Set(ByVal value As Integer)
                Project.GisNumPoints = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Recalculate Spatial Weights?")> _
        <System.ComponentModel.Category("8e. GIS: Grid Options")> _
        <System.ComponentModel.Description("When displaying a thematic map of selected data using the Grid option," _
                                           & " this determines whether spatial weights are to be recalculated for" _
                                           & " each animation timestep. If True, animation will take longer but" _
                                           & " spatial interpolation will be more accurate. Use this if stations" _
                                           & " often have missing data for aggregation timesteps.")> _
        Public Property GisRecalcWeights() As Boolean
            Get
                Return Project.GisRecalcWeights
            End Get
            Set(ByVal value As Boolean)
                Project.GisRecalcWeights = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Advanced Interpolation?")> _
        <System.ComponentModel.Category("8e. GIS: Grid Options")> _
        <System.ComponentModel.Description("When displaying a thematic map of selected data using the Grid option," _
                                           & " this determines whether the advanced interpolation routine" _
                                           & " should be used. If True, interpolation weights will be adjusted" _
                                           & " to reduce the influence of points that may be nearby but which are" _
                                           & " separated by a clipping layer boundary.")> _
        Public Property GisAdvancedInterpolation() As Boolean
            Get
                Return Project.GisAdvancedInterpolation
            End Get
            Set(ByVal value As Boolean)
                Project.GisAdvancedInterpolation = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Simplify Clipping Boundary?")> _
        <System.ComponentModel.Category("8e. GIS: Grid Options")> _
        <System.ComponentModel.Description("When displaying a thematic map of selected data using the Grid option," _
                                           & " this determines whether the clipping layer will be simplified (number" _
                                           & " of vertices reduced) before grid weights are computed. If true, this" _
                                           & " could significantly improve processing speed, however an internal limitation results in" _
                                           & " interior islands being removed in the process which may be undesirable.")> _
        Public Property GisSimplifyClipping() As Boolean
            Get
                Return Project.GisSimplifyClipping
            End Get
            Set(ByVal value As Boolean)
                Project.GisSimplifyClipping = value
            End Set
        End Property
#End Region

    End Class

    ''' <summary>
    ''' Application-wide counterpart of clsProjOptions, shown in pgAppOptions. Its setters write
    ''' directly to MainWRDB, clsApplicationSettings or clsConnections rather than to the project
    ''' copy, so these values are assigned as soon as the grid commits them, whether the dialog
    ''' later ends with OK or Cancel.
    ''' </summary>
    <ComponentModel.DefaultProperty("UserName")> _
    Private Class clsAppOptions

#Region "Display Options"
        <System.ComponentModel.DisplayName("Display Advanced Menus?")> _
        <System.ComponentModel.Category("1. Display")> _
        <System.ComponentModel.Description("When true, you can see many advanced menu and toolbar items. Set to false to simplify the user interface.")> _
        Public Property AdvancedMenusVisible() As Boolean
            Get
                Return MainWRDB.AdvancedMenusVisible
            End Get
            Set(ByVal value As Boolean)
                MainWRDB.AdvancedMenusVisible = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Expert Mode?")> _
        <System.ComponentModel.Category("1. Display")> _
        <System.ComponentModel.Description("When true, some messages and prompts are suppressed and placed in status bar instead.")> _
        Public Property ExpertMode() As Boolean
            Get
                Return MainWRDB.ExpertMode
            End Get
            Set(ByVal value As Boolean)
                MainWRDB.ExpertMode = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Grid Font")> _
        <System.ComponentModel.Category("1. Display")> _
        <System.ComponentModel.Description("Specify the font to use within data grids " _
                                           & "(browsers, reports, etc.).")> _
        Public Property GridFont() As Drawing.Font
            Get
                ' The Font from the grid's font editor is assigned as is; LoadForm hands
                ' MainWRDB.GridFont to the security grid's DGVEditor, so the next LoadForm uses it
                ' there.
                Return MainWRDB.GridFont
            End Get
            Set(ByVal value As Drawing.Font)
                MainWRDB.GridFont = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Display Welcome Screen on Startup?")> _
        <System.ComponentModel.Category("1. Display")> _
        <System.ComponentModel.Description("When true, the 'Welcome to WRDB' startup dialog is displayed every time " _
                                           & "you start WRDB (does not apply to WRDB run from MapWindow). This allows " _
                                           & "you to select the initial Project and table.")> _
        Public Property DisplayStartup() As Boolean
            Get
                Return MainWRDB.ShowStartup
            End Get
            Set(ByVal value As Boolean)
                MainWRDB.ShowStartup = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Display New Project Screen When Switching Projects?")> _
        <System.ComponentModel.Category("1. Display")> _
        <System.ComponentModel.Description("When true, the 'New Project' dialog is displayed every time " _
                                           & "you select a new project (does not apply to WRDB run from MapWindow). " _
                                           & "This displays relevant Project information and allows you to select " _
                                           & "from a set of common tasks.")> _
        Public Property DisplayNewProject() As Boolean
            Get
                Return MainWRDB.ShowNewProject
            End Get
            Set(ByVal value As Boolean)
                MainWRDB.ShowNewProject = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Display Getting Started Form?")> _
        <System.ComponentModel.Category("1. Display")> _
        <System.ComponentModel.Description("When true, the 'Getting Started' form is displayed every time you start WRDB. This displays helpful WRDB fundamentals for the first-time user.")> _
        Public Property DisplayGettingStarted() As Boolean
            Get
                Return MainWRDB.ShowGettingStarted
            End Get
            Set(ByVal value As Boolean)
                MainWRDB.ShowGettingStarted = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Enable User-to-User Messaging?")> _
        <System.ComponentModel.Category("1. Display")> _
        <System.ComponentModel.Description("When true, messages sent to you by others will be displayed.")> _
        Public Property EnableMessaging() As Boolean
            Get
                Return MainWRDB.EnableMessaging
            End Get
            Set(ByVal value As Boolean)
                MainWRDB.EnableMessaging = value
            End Set
        End Property
#End Region

#Region "User Options"
        <System.ComponentModel.DisplayName("Default Initials for Ownership?")> _
        <System.ComponentModel.Category("2. Ownership")> _
        <System.ComponentModel.Description("Specify the default user initials to use when making Data, " _
                                           & "Tracking, and Journal table entries and identifying data record " _
                                           & "ownership; maximum of three characters and must be unique in the " _
                                           & "workgroup (defaults to login ID).")> _
        Public Property UserName() As String
            Get
                Return clsApplicationSettings.UserName
            End Get
            Set(ByVal value As String)
                ' Upper-cased and cut to three characters, e.g. "jsmith" becomes "JSM" and "ab"
                ' becomes "AB". SaveForm checks this value against the project's allowed users
                ' list.
                clsApplicationSettings.UserName = Strings.Left(value.ToUpper, 3)
            End Set
        End Property

#End Region

#Region "Application Updates"
        <System.ComponentModel.DisplayName("Auto-check for New Versions?")> _
        <System.ComponentModel.Category("3. Program Updates")> _
        <System.ComponentModel.Description("When true, every time WRDB starts the WRDB web site " _
                & "(or alternate location indicated below) will be checked to see " _
                & "if new versions of the program or data provider libraries are available; " _
                & "if so you will be given the chance to download and update the required " _
                & "files.")> _
        Public Property CheckVersions() As Boolean
            Get
                Return MainWRDB.CheckUpdates
            End Get
            Set(ByVal value As Boolean)
                MainWRDB.CheckUpdates = value
            End Set
        End Property

        <System.ComponentModel.Editor(GetType(clsUpdateFolderEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("Update Repository")> _
        <System.ComponentModel.Category("3. Program Updates")> _
        <System.ComponentModel.Description("This is the URL or file path where WRDB will check for new versions. By default it is 'http://www.updates.example/download/v6/' " _
                                            & "but may be changed to a local share to speed the distribution of updates across an organization.")> _
        Public Property VersionRepository() As String
            Get
                Return MainWRDB.UpdateLocation
            End Get
            Set(ByVal value As String)
                ' Stored as typed or picked; it may hold a URL or a folder path.
                MainWRDB.UpdateLocation = value
            End Set
        End Property
#End Region

#Region "Scripting Options"
        ''' <summary>
        ''' Stored exactly as typed or picked, without the AbsolutePath conversion used by the
        ''' project folders.
        ''' </summary>
        <System.ComponentModel.Editor(GetType(clsSQLFolderEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("R Binaries Directory")> _
        <System.ComponentModel.Category("4. Scripts")> _
        <System.ComponentModel.Description("This is file path where the R binaries are found which are needed to execute R scripts (e.g., RScript.exe).")> _
        Public Property RBinaryDir() As String
            Get
                Return MainWRDB.RBinaryDir
            End Get
            Set(ByVal value As String)
                MainWRDB.RBinaryDir = value
            End Set
        End Property

        <System.ComponentModel.Editor(GetType(clsSQLFolderEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("RStudio Binaries Directory")> _
        <System.ComponentModel.Category("4. Scripts")> _
        <System.ComponentModel.Description("This is file path where the binaries for the RStudio tool are found which are needed to edit R scripts (e.g., RStudio.exe).")> _
        Public Property RStudioDir() As String
            Get
                Return MainWRDB.RStudioDir
            End Get
            Set(ByVal value As String)
                MainWRDB.RStudioDir = value
            End Set
        End Property

        <System.ComponentModel.Editor(GetType(clsSQLFolderEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("Python Binaries Directory")> _
        <System.ComponentModel.Category("4. Scripts")> _
        <System.ComponentModel.Description("This is file path where the Python interpreter binaries are found which are needed to execute Python scripts (e.g., Python.exe).")> _
        Public Property PyBinaryDir() As String
            Get
                Return MainWRDB.PyBinaryDir
            End Get
            Set(ByVal value As String)
                MainWRDB.PyBinaryDir = value
            End Set
        End Property

        <System.ComponentModel.Editor(GetType(clsSQLFolderEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("PyCharm Binaries Directory")> _
        <System.ComponentModel.Category("4. Scripts")> _
        <System.ComponentModel.Description("This is file path where the binaries for the PyCharm IDE tool are found which are needed to edit Python scripts (e.g., PyCharm64.exe).")> _
        Public Property PyCharmDir() As String
            Get
                Return MainWRDB.PyCharmDir
            End Get
            Set(ByVal value As String)
                MainWRDB.PyCharmDir = value
            End Set
        End Property

        <System.ComponentModel.Editor(GetType(clsSQLFolderEditor), GetType(Drawing.Design.UITypeEditor))> _
        <System.ComponentModel.DisplayName("Script Directory")> _
        <System.ComponentModel.Category("4. Scripts")> _
        <System.ComponentModel.Description("This is file path where WRDB will load R and Python Scripts and save the results.")> _
        Public Property RScriptDir() As String
            Get
                Return MainWRDB.ScriptDir
            End Get
            Set(ByVal value As String)
                MainWRDB.ScriptDir = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Data Frame Format")> _
        <System.ComponentModel.Category("4. Scripts")> _
        <System.ComponentModel.Description("Select the format of the 'Selected Data.txt' file that " _
                                           & "will be created to make selected data available to R and Python scripts.")> _
        Public Property RDataFrameFormat() As clsWRDB.enumRDataFrameFormat
            Get
                Return MainWRDB.DataFrameFormat
            End Get
            Set(ByVal value As clsWRDB.enumRDataFrameFormat)
                MainWRDB.DataFrameFormat = value
            End Set
        End Property
#End Region

#Region "Project Workspace"
        <System.ComponentModel.DisplayName("Current Project Workspace Name")> _
        <System.ComponentModel.Category("5. Project Workspace")> _
        <System.ComponentModel.Description("Enter the desired name/description for the currently selected Project Workspace.")> _
        Public Property WorkspaceName() As String
            Get
                ' Reads and writes the workspace name on clsConnections directly, not through the
                ' project copy.
                Return clsConnections.WorkspaceName
            End Get
            Set(ByVal value As String)
                clsConnections.WorkspaceName = value
            End Set
        End Property

        <System.ComponentModel.ReadOnly(True)> _
        <System.ComponentModel.DisplayName("Current Project Workspace File")> _
        <System.ComponentModel.Category("5. Project Workspace")> _
        <System.ComponentModel.Description("This is the full path to the current Project Workspace " _
            & "configuration file (WRDB6.ini). This file contains all the WRDB Project connection " _
            & "information and can only be set using File | Select Project " _
            & "Workspace or on the Open/Manage Project form, Workspace button.")> _
        Public ReadOnly Property WorkspaceFile() As String
            Get
                ' Its return value is not used; the path below is built from
                ' clsApplicationSettings.AppDataPath whatever it returns.
                MainForm.IsAppDataPathValid()
                ' The file name WRDB6.ini is fixed and only the folder varies, e.g. an AppDataPath
                ' of D:\WRDB gives D:\WRDB\WRDB6.ini. ReadOnly(True) greys the row out in the
                ' grid.
                Return Path.Combine(clsApplicationSettings.AppDataPath, "WRDB6.ini")
            End Get
        End Property
#End Region

    End Class

    ''' <summary>
    ''' Set by txt_TextChanged whenever the data source, database name or user name text changes,
    ''' and cleared at the end of LoadForm. btnOK, SaveForm and the tab change handler use it to
    ''' decide whether the project must be rebuilt from the new connection.
    ''' </summary>
    Private Shared DatabaseHasChanged As Boolean = False

    ''' <summary>
    ''' Cleared by LoadForm. When True, SaveForm closes the child forms, replaces MainWRDB with a
    ''' new clsWRDB and returns success without saving the project.
    ''' </summary>
    Private Shared ProjectMustClose As Boolean = False
    ''' <summary>
    ''' The project being edited. It is Shared so the nested option and editor classes, which hold
    ''' no reference to the form, can reach it by name; being Shared, it is one field for every
    ''' frmPrefs instance. Form load assigns a clone of modWRDB.Project, or a new project when none
    ''' is open, and btnOK sets it to Nothing after a successful save.
    ''' </summary>
    Private Shared Project As Project.clsProject
    ''' <summary>
    ''' Recreated in every LoadForm so the two grids bind to fresh adapters after the project object
    ''' has been replaced.
    ''' </summary>
    Private ProjOptions As clsProjOptions
    Private AppOptions As clsAppOptions

    ''' <summary>
    ''' Two untyped string columns, UserName and Role, filled from Project.UserRoles in LoadForm and
    ''' read back row by row in SaveForm; dgSecurity edits it through data binding.
    ''' </summary>
    Private dtSecurity As New DataTable
    Private LastBrowseDir As String = ""

#End Region

#Region "Procedures"

    ''' <summary>
    ''' The password rule is checked first, so nothing is reconnected or saved when the workspace
    ''' demands a project password and the project has none.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Save preference changes

        If Project.Password = "" AndAlso clsConnections.RequireProjectPasswords Then
            WarningMsg("This workspace is configured so that all WRDB Projects require a non-blank password. This is done to enhance security in enterprise environments.", _
                       "", Nothing, False, "WRDB Warning")
            Exit Sub
        End If

        ' Copied before the connection rebuild below so the name can be carried over to the new
        ' project object.
        Project.MasterTableName = cboMasterTable.Text

        ' When connection text has changed, the connection is tested, written to the workspace
        ' with SetProjectInfo, and the project is rebuilt from that saved information by name. The
        ' master table name from the form is put back afterwards, and LoadForm rebinds every
        ' control to the new object and clears DatabaseHasChanged.
        If DatabaseHasChanged Then
            If TestConnection() = False Then Exit Sub
            Dim MasterTableName = Project.MasterTableName
            clsConnections.SetProjectInfo(Project)
            Project = New Project.clsProject(Project.Name, False)
            Project.MasterTableName = MasterTableName
            LoadForm()
        End If

        ' Only a successful save drops the project reference and sets DialogResult, which closes
        ' the modal dialog; on failure the form stays open with the user's entries.
        If SaveForm() = True Then
            Project = Nothing
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' Applies the dialog's values to the shared project and makes it current. It returns True only
    ''' through its explicit Return True statements; either Catch block falls through to the end,
    ''' which returns the Boolean default False.
    ''' </summary>
    Private Function SaveForm() As Boolean
        Try
            Dim OldLogin As Boolean

            ' Open child windows are closed before the connection or the application state is
            ' replaced.
            If DatabaseHasChanged Or ProjectMustClose Then
                For Each frm As Form In MainForm.MdiChildren
                    frm.Close()
                Next
            End If

            ' If the project must close, reset the application state and exit early.
            If ProjectMustClose Then
                ' A new clsWRDB replaces the global application object. DialogResult is set here
                ' too, because this early return skips the project save and btnOK is not the only
                ' caller that relies on the result.
                MainWRDB = New clsWRDB()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Return True
            End If

            With Project
                ' The data source text is required; this check runs before template creation and
                ' the connection test.
                If String.IsNullOrEmpty(txtDataSource.Text) Then
                    WarningMsg("You must specify a valid name for the database server or file.", "", Nothing, False, "WRDB Warning")
                    Return False
                End If

                ' Create template tables(even if exist) in case tables are being added/modified from project to project
                .CreateTableTemplates()

                ' The connection is tested again even when btnOK already did, because
                ' TestConnection is what rebuilds .DB from the text boxes and refreshes the table
                ' and view permission flags.
                If TestConnection() = False Then Return False

                .MasterTableName = cboMasterTable.Text

                ' A blank master name prompts once; OK clicks btnCreateMaster, whose handler sets
                ' MasterTableName when it creates a table. The check that follows refuses the save
                ' if the name is still blank.
                If .MasterTableName.Trim = "" Then
                    If MessageBox.Show("No Master table has been specified for this project; do you want to create a " _
                                       & "new Master table now?", "Select/Create Master Table", MessageBoxButtons.OKCancel, _
                                       MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                        btnCreateMaster.PerformClick()
                    End If
                End If

                If .MasterTableName.Trim = "" Then
                    WarningMsg("You must select an existing or create a new Master table before proceeding.", "", Nothing, False, "WRDB Warning")
                    Return False
                End If

                ' A named table or view that cannot be found is created on request, but only when
                ' the database user has table permissions; declining leaves the name as entered
                ' and the save continues.
                If .MasterTableName <> "" Then
                    If .DB.TableViewExists(.MasterTableName) = False Then
                        If MessageBox.Show(String.Format("Master Table {0} was not found. Do you want to create it?", .MasterTableName), _
                                       "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                            If HasTablePermissions(Project) Then .CreateTable(clsProject.enumTableTypes.Master, "")
                        End If
                    End If
                End If

                ' Trimmed before storage, matching the trim applied in
                ' txtProjectPassword_Validating.
                .Password = txtProjectPassword.Text.Trim

                Dim DupUserName As Boolean = False
                ' Roles are rebuilt from the grid on every save, so rows deleted in the grid
                ' disappear from the project.
                .UserRoles.Clear()
                For Each rw In dtSecurity.Rows
                    Dim UserName As String = rw.Item("UserName").ToString.Trim
                    Dim RoleString As String = rw.Item("Role").ToString.Trim
                    ' Rows with a blank user or role are skipped, and so are roles that TryParse
                    ' cannot match to an enumRoles name (this overload compares case-sensitively);
                    ' the initial Edit value is only the out slot. A second row for a user already
                    ' added sets DupUserName and is not added.
                    If UserName <> "" And RoleString <> "" Then
                        Dim Role As clsProject.enumRoles = clsProject.enumRoles.Edit
                        If [Enum].TryParse(RoleString, Role) Then
                            If .UserRoles.ContainsKey(UserName) Then
                                DupUserName = True
                            Else
                                .UserRoles.Add(UserName, Role)
                            End If
                        End If
                    End If
                Next

                ' Duplicates are reported after the loop, so UserRoles has already been cleared
                ' and partly refilled when the save is refused.
                If DupUserName = True Then
                    WarningMsg("Duplicate UserName entries were found. Make sure that you delete duplicates or correct your entries.", "", Nothing, False, "WRDB Warning")
                    Return False
                End If

                ' Enum.Parse throws on a blank or unknown default role text; the general Catch
                ' then reports the error and the function returns False.
                .UserRoleDefault = CType(System.Enum.Parse(GetType(clsProject.enumRoles), cboDefaultRole.Text), clsProject.enumRoles)
                ' UserRole is read after the new roles and default have been assigned, so this
                ' catches an edit that would leave the current user with NoRole.
                If .UserRole = clsProject.enumRoles.NoRole Then
                    WarningMsg("You must not change your own role to 'Prohibited' or you will not be able to access the project again.", "", Nothing, False, "WRDB Warning")
                    Return False
                End If

                ' Add user's initials to allowed users to prevent lockout
                Dim allowed_users As New List(Of String)
                ' The list is split on commas without trimming, so each entry is matched exactly,
                ' e.g. AllowedUsers "ABC,DEF" with initials "XYZ" becomes "ABC,DEF,XYZ". An empty
                ' list means no restriction and is left empty.
                allowed_users.AddRange(Project.AllowedUsers.Split(","c))
                If Project.AllowedUsers.Trim <> "" AndAlso Not allowed_users.Contains(clsApplicationSettings.UserName) Then
                    ' User is not on allowed list.
                    WarningMsgFmt("The list of allowed users does not include your initials ({0}) which would " _
                            & "prevent you from accessing this project in the future. Therefore, " _
                            & "your name has automatically been added to the list.\n\n" _
                            & "Note: if you ever change your initials entered on the Application Options tab " _
                            & "as 'Default Initials for Ownership', the presence of a list of allowed users " _
                            & "may affect your ability to access this project. You can manually edit the " _
                            & "WRDB6.INI file to change or remove any project's 'AllowedUsers' list.",
                            clsApplicationSettings.UserName)
                    ' Change the property; don't just modify the returned value.
                    .AllowedUsers &= "," & clsApplicationSettings.UserName
                End If

                ' SavePreferences runs before SetProject makes this project current.
                .SavePreferences()
                ' The login flag is captured from the global project before SetProject and written
                ' back after it, so whatever object modWRDB.Project holds after the call keeps the
                ' earlier login state.
                OldLogin = modWRDB.Project.IsLoggedIn
                ' The second argument is True when the connection text has not changed since the
                ' last LoadForm.
                SetProject(.Name, DatabaseHasChanged = False, False)
                ' If the support tables check fails the save returns False and the dialog stays
                ' open.
                If MainForm.CheckSupportTablesExist() = False Then Return False
                modWRDB.Project.IsLoggedIn = OldLogin
                Return True
            End With
        Catch ex As DbSqlException
            ' Database errors show only their message; any other exception goes to ErrorMsg. Both
            ' then reach the end of the function and return False.
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Function

    ''' <summary>
    ''' Fills every control from the shared Project. It runs on form load and again after btnOK or
    ''' the tab change replaces the project object, so it clears lists, columns and selections
    ''' before refilling them.
    ''' </summary>
    Private Sub LoadForm()
        Try
            ProjectMustClose = False

            With Project
                Me.Text = "Project Preferences: " & .Name

                With cboDatabaseType
                    ' Load list of database providers
                    .Items.Clear()
                    ' The list walks the enum's numeric range, so every provider must be declared
                    ' from Access through SQLite, and list order follows
                    ' declaration order.
                    For provider As clsDB.enumDBType = clsDB.enumDBType.Access To clsDB.enumDBType.SQLite
                        Dim ProviderName As String = provider.ToString.Replace("_", " ")
                        .Items.Add(ProviderName)
                    Next
                End With

                ' A project without a data provider is treated as new: the provider combo is left
                ' empty and every other control in tblConfig is hidden until choosing a provider
                ' runs cboDatabaseType_SelectedIndexChanged, which shows them again.
                If .DB Is Nothing Then
                    cboDatabaseType.SelectedIndex = -1

                    For Each ctrl As Control In tblConfig.Controls
                        ' Only show the database type selection until a provider is chosen
                        If Not ctrl.Name.EndsWith("DatabaseType") Then ctrl.Visible = False
                    Next
                    lblNotes.Visible = True
                    lblNotes.Text = "Select the database type (data provider) you wish to use for this new project (the online help manual " _
                        & "describes the merits of each data provider). Then enter the required information for " _
                        & "the database."

                Else
                    ' Enum names are shown with underscores turned into spaces, and
                    ' SelectedDatabaseType turns them back: "SQL Server CE" becomes
                    ' SQL_Server_CE. Setting Text raises SelectedIndexChanged, which fills
                    ' the fields from .DB.
                    cboDatabaseType.Text = [Enum].GetName(GetType(clsDB.enumDBType), .DB.DatabaseType).Replace("_", " ")
                End If

                ' The master table name is shown as stored; the MaxLength below only limits
                ' further typing in the box.
                cboMasterTable.Text = .MasterTableName
                ' Use SQL definition length since that is what user will enter
                cboMasterTable.MaxLength = Project.dsWRDB.Tables("TRACKING").Columns("MASTER_DB_NAME").MaxLength

                ' Fresh adapters make the grids read from the current Project object; hiding the
                ' toolbars keeps the grids in their default categorized view, which the numbered
                ' category names rely on.
                ProjOptions = New clsProjOptions
                AppOptions = New clsAppOptions
                pgProjOptions.SelectedObject = ProjOptions
                pgAppOptions.SelectedObject = AppOptions
                pgProjOptions.ToolbarVisible = False
                pgAppOptions.ToolbarVisible = False

                ' Reset only after the provider combo and text boxes have been filled, because
                ' filling them raises txt_TextChanged; without this every load would mark the
                ' connection as changed.
                DatabaseHasChanged = False

                ' Columns are cleared and added again on every load, so a second LoadForm does not
                ' fail by adding UserName and Role twice.
                With dtSecurity
                    .Columns.Clear()
                    .Columns.Add("UserName")
                    .Columns.Add("Role")
                    ' Each role is stored by its enum name, the same text SaveForm parses back
                    ' with TryParse.
                    For Each rw In Project.UserRoles
                        .Rows.Add(rw.Key, rw.Value.ToString)
                    Next
                End With

                With dgSecurity
                    .SelectionMode = DataGridViewSelectionMode.CellSelect
                    .AllowUserToAddRows = True
                    .AllowUserToDeleteRows = True

                    ' Mono regenerates the bound columns when a grid without a handle is first shown, which
                    ' would move the Role drop-down column set below; a handle made before binding keeps them.
                    Dim hdl As IntPtr = .Handle
                    .DataSource = dtSecurity

                    .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' A new DGVEditor is made on each load with the current grid font and report
                    ' scaling, after the grid has been bound to dtSecurity.
                    dgeSecurity = New Controls.DGVEditor(dgSecurity, MainWRDB.GridFont, Project.ReportScaling, PrintDoc)

                    ' Get all roles for dropdown list
                    With dgeSecurity
                        Dim TypeList As New List(Of String)
                        ' The enumRoles names feed both cboDefaultRole and the grid's Role
                        ' drop-down, so a value picked from either list is text that SaveForm's
                        ' Parse and TryParse accept.
                        TypeList.AddRange([Enum].GetNames(GetType(clsProject.enumRoles)))
                        For Each str As String In TypeList
                            cboDefaultRole.Items.Add(str)
                        Next

                        cboDefaultRole.Text = Project.UserRoleDefault.ToString
                        .SetColumnFormat(WRDB.Controls.DGVEditor.enumColumnTypes.ComboBox, 1, TypeList)

                        With .DataGridView
                            .AllowUserToAddRows = True
                            .AllowUserToDeleteRows = True
                            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        End With
                    End With
                End With


                ' Users who are not logged in see only the remaining tabs: the database, project
                ' options and security pages are removed, and btnLogin, which requires supervisor
                ' access, puts them back.
                If Project Is Nothing OrElse Project.IsLoggedIn = False Then
                    tabMain.TabPages.Remove(tpDatabase)
                    tabMain.TabPages.Remove(tpProjOptions)
                    tabMain.TabPages.Remove(tpSecurity)
                    btnLogin.Enabled = True
                    btnRequestRole.Enabled = True
                Else
                    btnLogin.Enabled = False
                    btnRequestRole.Enabled = False
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' HasTablePermissions is read after TestConnection has refreshed it from the new provider; IIf
    ''' inserts " NOT" into the message when it is False.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        ' Validate the path to the database directory

        If TestConnection() Then MessageBox.Show(String.Format("Successfully connected to database. The database user will{0} have database privileges that allow table creation & deletion.", _
                                                       IIf(Project.HasTablePermissions, "", " NOT")), _
                                                 "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Builds Project.DB from the text boxes and checks it. It returns True when the database is
    ''' reachable or has just been created; a False return leaves .DB as the last provider assigned.
    ''' The Finally block clears the progress bar on every exit, including the early returns.
    ''' </summary>
    Private Function TestConnection() As Boolean
        ' Make the connection and test it

        Try
            With Project
                MainForm.WriteProgress("Connecting to database...", _
                    ProgressBarStyle.Marquee, False)
                ' Local copies are adjusted instead of the text boxes; the boxes change only where
                ' a newly created database writes its name back below.
                Dim tmpSource = txtDataSource.Text
                Dim tmpName As String = txtDatabaseName.Text

                If String.IsNullOrEmpty(tmpSource) Then Return False

                Dim DefExt As String
                ' DefExt is passed to AbsolutePath as its second argument for the file types; CSV
                ' and the server types get an empty string.
                Select Case SelectedDatabaseType()
                    Case clsDB.enumDBType.Access : DefExt = ".mdb"
                    Case clsDB.enumDBType.Firebird : DefExt = ".fdb"
                    Case clsDB.enumDBType.SQLite : DefExt = ".sdb"
                    Case clsDB.enumDBType.SQL_Server_CE : DefExt = ".sdf"
                    Case Else : DefExt = ""
                End Select

                ' if file databases
                Select Case SelectedDatabaseType()
                    Case clsDB.enumDBType.Access, _
                         clsDB.enumDBType.SQL_Server_CE, _
                         clsDB.enumDBType.Firebird, _
                         clsDB.enumDBType.SQLite, _
                         clsDB.enumDBType.CSV
                        ' File-based types, CSV included, have their source turned into an
                        ' absolute path before the provider is built.
                        tmpSource = AbsolutePath(tmpSource, DefExt)
                    Case clsDB.enumDBType.Firebird
                        tmpName = String.Format("\{0}.fdb", tmpName)
                    Case Else
                        ' Nothing to do

                End Select

                ' Val reads non-numeric timeout text as 0, so building the arguments does not
                ' throw on bad text; CInt rounds the number to whole seconds. Any failure to build
                ' the provider returns False, and only a DbSqlException is shown to the user.
                Try
                    ' Create and populate the .DB object
                    .DB = clsDB.GetDataProvider(SelectedDatabaseType(), tmpSource, _
                        tmpName, txtUserName.Text, txtPswd.Text, CInt(Val(txtTimeout.Text)))
                    If .DB Is Nothing Then Return False
                Catch ex As DbSqlException
                    ErrorMsg("Unable to connect to database.", ex)
                    Return False
                Catch ex As Exception
                    Return False
                End Try

                ' A failing provider test sends control into the create-or-diagnose branch for its
                ' type; a passing test goes straight to closing the connection and reading the
                ' permissions.
                If .DB.TestConnection = False Then
                    MainForm.ProgressComplete()
                    Select Case .DB.DatabaseType
                        Case clsDB.enumDBType.Access, clsDB.enumDBType.SQL_Server_CE, _
                                clsDB.enumDBType.Firebird, clsDB.enumDBType.SQLite
                            ' For single-file databases a failed test is treated as a missing
                            ' file; No returns False without creating anything.
                            If MessageBox.Show(String.Format("Database {0} was not found. Do you want to create it?", .DB.DataSource), _
                                               "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Return False
                            Select Case .DB.DatabaseType
                                Case clsDB.enumDBType.Access, clsDB.enumDBType.SQL_Server_CE, clsDB.enumDBType.SQLite
                                    ' A password on a new Access, SQL Server CE or SQLite file is
                                    ' confirmed first; Cancel or any difference (exact,
                                    ' case-sensitive comparison) returns False before
                                    ' CreateDatabase runs.
                                    If Not String.IsNullOrEmpty(txtPswd.Text) Then
                                        Dim frm As New frmLogin
                                        frm.lblInfo.Text = "Once this database file is created with " _
                                            & "the specified password, you will not be able to access the data without " _
                                            & "resupplying it. To make sure that you have entered it correctly, please " _
                                            & "reenter it again below (and then store the password in a safe place)."
                                        frm.lblPassword.Text = "Database Password:"
                                        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel OrElse _
                                            frm.txtPassword.Text <> txtPswd.Text Then Return False
                                        frm.Dispose()
                                    End If
                            End Select
                            If .DB.CreateDatabase(.DB.DataSource) = False Then Return False
                            ' The new file's path is written back in relative form, which raises
                            ' txt_TextChanged and marks the connection as changed.
                            txtDataSource.Text = RelativePath(.DB.DataSource)

                        ' CSV tables live in a directory, so a trailing backslash is ensured, e.g.
                        ' C:\Data becomes C:\Data\, before checking that the directory exists;
                        ' declining to create it returns False.
                        Case clsDB.enumDBType.CSV
                            ' For CSV enter directory in DataSource
                            If .DB.DataSource.EndsWith("\") = False Then .DB.DataSource &= "\"
                            If My.Computer.FileSystem.DirectoryExists(.DB.DataSource) = False Then
                                If MessageBox.Show("The directory you specified was not found. Do you want to create it?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                                    My.Computer.FileSystem.CreateDirectory(.DB.DataSource)
                                Else
                                    Return False
                                End If
                            End If
                        ' An exception stored by the failed test is rethrown and handled by the
                        ' outer Catch blocks, which return False with a message. Otherwise .DB is
                        ' rebuilt on the system database so the list of existing databases can be
                        ' read.
                        Case clsDB.enumDBType.SQL_Server, clsDB.enumDBType.MySQL
                            ' For servers if database is not found, prompt user to create it
                            ' Query the server for the database list
                            If .DB.LastException IsNot Nothing Then Throw .DB.LastException
                            ' Connect to the server's system database to list existing databases
                            .DB = clsDB.GetDataProvider(SelectedDatabaseType(), tmpSource, _
                                IIf(.DB.DatabaseType = clsDB.enumDBType.SQL_Server, "master", "mysql"), _
                                txtUserName.Text, txtPswd.Text, CInt(Val(txtTimeout.Text)))
                            ' From here on, .DB is a provider on the server's system database
                            ' (master or mysql), opened to list existing databases. DatabaseName
                            ' is set back to the project database only when one is created below;
                            ' otherwise the test fails.
                            If .DB Is Nothing Then Return False
                            ' Make sure server is connected and list is returned, otherwise, don't perform this test
                            Try
                                ' OpenConnection is wrapped so an unreachable server gives a
                                ' warning and False instead of reaching the schema query.
                                .DB.OpenConnection()
                            Catch ex As DbSqlException
                                WarningMsg("Unable to connect to specified data " _
                                     & "provider database. Please check all connection " _
                                     & "and security settings.", "", ex, False, "WRDB Warning")
                                Return False
                            End Try
                            ' The DATABASES schema collection lists the server's databases; each
                            ' name is compared with the typed name ignoring case, e.g. "wrdb"
                            ' matches "WRDB".
                            Dim subs As DataTable = .DB.Connection.GetSchema("DATABASES")
                            Dim DBExists As Boolean = False
                            For Each rw As DataRow In subs.Rows
                                If rw.Item("Database_Name").ToString.Equals(tmpName, StringComparison.OrdinalIgnoreCase) Then
                                    DBExists = True
                                    Exit For
                                End If
                            Next
                            subs.Dispose()
                            subs = Nothing

                            If DBExists = False Then
                                ' Creating the database sets DatabaseName to a valid object name
                                ' for this provider and writes tmpName back to the text box.
                                If MessageBox.Show(String.Format("Database {0} was not found. Do you want to create it?", txtDatabaseName.Text), _
                                                   "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                                    .DB.DatabaseName = .DB.GetValidObjectName(tmpName)
                                    If .DB.CreateDatabase(tmpName) = False Then Return False
                                    txtDatabaseName.Text = tmpName
                                Else
                                    Return False
                                End If
                            Else
                                Return False
                            End If

                        ' Oracle has no create path here: the branch only checks that a connection
                        ' object exists and can be opened, and reports why it cannot.
                        Case clsDB.enumDBType.Oracle
                            Try
                                If .DB.Connection Is Nothing Then Return False
                                If Not .DB.OpenConnection Then
                                    WarningMsg("Unable to connect to Oracle. Please check all connection and security settings.", "", .DB.LastException, False, "WRDB Warning")
                                    Return False
                                End If
                                ' Preinitializes the Oracle.DataAccess.Client.OracleConnection class and helps identify any error in assembly loading
                            Catch ex As TypeInitializationException
                                Dim msg As String = "Unable to connect to Oracle because you do not have" _
                                        & " the necessary Oracle client libraries installed (these are not" _
                                        & " automatically installed by WRDB). Please download And install" _
                                        & " these client libraries before trying To access an Oracle " _
                                        & "database (Or use a different database type). Note that you " _
                                        & "must also install Oracle Database Access Components (ODAC) " _
                                        & "libraries available from www.Oracle.com (search For 'download ODAC')."
                                WarningMsg(msg, "", ex, False, "WRDB Warning")
                                Return False
                            Catch ex As DbSqlException
                                ' Exception type returned for all other .DB exceptions
                                WarningMsg("Unable to connect to specified data " _
                                     & "provider database. Please check all connection " _
                                     & "and security settings.", "", ex, False, "WRDB Warning")
                                Return False
                            Catch ex As Exception
                                WarningMsg("Unable to connect to specified data " _
                                     & "provider database. Please check all connection " _
                                     & "and security settings.", "", .DB.LastException, False, "WRDB Warning")
                                Return False
                            End Try

                        ' For Firebird a failed open may mean the server is unreachable or the
                        ' file is missing; the user decides whether to try creating it, and only a
                        ' failed creation is reported.
                        Case clsDB.enumDBType.Firebird
                            Try
                                .DB.OpenConnection()
                            Catch ex As DbSqlException
                                If MessageBox.Show(String.Format("Either the Firebird server couldn't be accessed " _
                                        & "or the database '{0}' was not found. Please check all connection and " _
                                        & "security settings. Do you want to attempt to create the " _
                                        & "specified database?", Path.GetFileNameWithoutExtension(.DB.DatabaseName)), _
                                               "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Return False
                                If .DB.CreateDatabase(.DB.DatabaseName) = False Then
                                    WarningMsg("Unable to create database on Firebird server; this probably" _
                                            & " means that you cannot connect to the server or your security" _
                                            & " settings are incorrect.\n\nNOTE: WRDB assumes that the Firebird" _
                                            & " server is configured on this computer or another database server" _
                                            & " that you have access to it through your firewall. The physical" _
                                            & " database files will be saved on the Firebird server in the root" _
                                            & " directory of the same drive where Windows is installed and given" _
                                            & " the extension .FDB.", "", Nothing, False, "WRDB Warning")
                                    Return False
                                End If
                            End Try

                        Case clsDB.enumDBType.PostgreSQL
                            Try
                                If .DB.Connection Is Nothing Then Return False
                                If .DB.OpenConnection = False Then
                                    ' The user's answer decides between giving up (Cancel) and
                                    ' trying CreateDatabase with the configured database name.
                                    If WarningMsg("Unable to connect to PostgreSQL. Please check all connection and " _
                                                  & "security settings. Do you want to attempt to create the " _
                                                  & "specified database?", "", .DB.LastException, False, "WRDB Warning") = DialogResult.Cancel Then Return False
                                    If .DB.CreateDatabase(.DB.DatabaseName) = False Then
                                        WarningMsg("Unable to create database on PostgreSQL server; this probably" _
                                                   & " means that you cannot connect to the server or your security" _
                                                   & " settings are incorrect.", "", Nothing, False, "WRDB Warning")
                                        Return False
                                    End If
                                End If
                            Catch ex As DbSqlException
                                WarningMsg("Unable to connect to specified data " _
                                     & "provider database. Please check all connection " _
                                     & "and security settings.", "", ex, False, "WRDB Warning")
                                Return False
                            Catch ex As Exception
                                WarningMsg("Unable to connect to specified data " _
                                     & "provider database. Please check all connection " _
                                     & "and security settings.", "", .DB.LastException, False, "WRDB Warning")
                                Return False
                            End Try

                    End Select
                End If

                ' Every path that gets this far closes the connection and copies the provider's
                ' table and view permission flags onto the project, where btnTest reads
                ' HasTablePermissions.
                .DB.Connection.Close()

                .HasTablePermissions = .DB.HasTablePermissions
                .HasViewPermissions = .DB.HasViewPermissions

            End With
            Return True
        Catch ex As DbSqlException
            ' A DbSqlException is shown as its own message followed by two carriage returns and
            ' the inner exception's message.
            WarningMsg(ex.Message & ControlChars.Cr & ControlChars.Cr & ex.InnerException.Message, "", Nothing, False, "WRDB Warning")
            Return False
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            MainForm.ProgressComplete()
        End Try
    End Function

    ''' <summary>
    ''' Shows and configures the connection fields for the chosen provider and fills them from .DB
    ''' when one exists. Layout is suspended for the whole update and resumed in Finally, including
    ''' after the early exit.
    ''' </summary>
    Private Sub cboDatabaseType_SelectedIndexChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles cboDatabaseType.SelectedIndexChanged

        tblConfig.SuspendLayout()
        Try
            With Project
                ' No provider selected
                If cboDatabaseType.SelectedIndex = -1 Then Exit Sub

                ' These controls were hidden by LoadForm for a new project; choosing a provider
                ' shows them again.
                lblDataSource.Visible = True
                txtDataSource.Visible = True
                btnDataSource.Visible = True
                lblMasterTable.Visible = True
                cboMasterTable.Visible = True
                btnCreateMaster.Visible = True
                lblTimeout.Visible = True
                txtTimeout.Visible = True
                lblNotes.Visible = True
                btnTest.Visible = True

                ' Disable unavailable data providers here
                If MainWRDB.DataProviderAvailable(SelectedDatabaseType) = False Then
                    cboDatabaseType.SelectedIndex = -1
                End If

                ' Only the single-file providers count here. CSV is not included, so it takes the
                ' server branch below: "Server Name" label, browse button disabled and a note
                ' naming port 0.
                Dim FileDB As Boolean = (SelectedDatabaseType() = clsDB.enumDBType.Access _
                                         Or SelectedDatabaseType() = clsDB.enumDBType.Firebird _
                                         Or SelectedDatabaseType() = clsDB.enumDBType.SQLite _
                                         Or SelectedDatabaseType() = clsDB.enumDBType.SQL_Server_CE)

                Dim NeedsCredentials As Boolean
                ' The ranges depend on the declaration order of enumDBType: every member declared
                ' from Access through Firebird, or from MySQL through SQLite, is treated as
                ' needing a user name and password.
                Select Case SelectedDatabaseType()
                    Case clsDB.enumDBType.Access To clsDB.enumDBType.Firebird, _
                         clsDB.enumDBType.MySQL To clsDB.enumDBType.SQLite
                        NeedsCredentials = True
                    Case Else
                        NeedsCredentials = False
                End Select

                ' False only for Firebird, which hides and disables the database name browse
                ' button further down.
                Dim HasDB As Boolean = (SelectedDatabaseType() <> clsDB.enumDBType.Firebird)

                lblNotes.Visible = True
                btnDataSource.Enabled = True
                If FileDB Then
                    lblDataSource.Text = "&Database Name:"
                    If .DB IsNot Nothing Then txtDataSource.Text = RelativePath(.DB.DataSource)
                    lblNotes.Text = "Note: " & cboDatabaseType.Text _
                     & " tables are all stored inside a single database file." _
                     & IIf(NeedsCredentials, " The Username and Password entries are optional and will normally not be used for this data provider.", "")
                Else
                    lblDataSource.Text = "&Server Name:"
                    If .DB IsNot Nothing Then txtDataSource.Text = .DB.DataSource
                    ' Use browse button for file databases only i.e., not for servers
                    btnDataSource.Enabled = False
                    lblDatabaseName.Text = "&Database Name:"
                    If .DB IsNot Nothing Then txtDatabaseName.Text = .DB.DatabaseName
                    If SelectedDatabaseType() = clsDB.enumDBType.Oracle Then
                        lblDatabaseName.Text = "Schema Name:"
                    End If
                    If SelectedDatabaseType() = clsDB.enumDBType.Firebird Then
                        If .DB IsNot Nothing Then txtDatabaseName.Text = Path.GetFileNameWithoutExtension(.DB.DatabaseName)
                    End If
                    lblNotes.Visible = True
                    Dim port As Integer = 0
                    Dim Prefix As String = ""
                    Select Case SelectedDatabaseType()
                        ' Default port shown in the note; types with no case here, such as CSV,
                        ' show 0. Firebird also appends a note about where its file must be
                        ' stored.
                        Case clsDB.enumDBType.Firebird : port = 3050 : Prefix = " The .fdb database file MUST be " _
                            & "stored in the root directory of the server."
                        Case clsDB.enumDBType.MySQL : port = 3306
                        Case clsDB.enumDBType.Oracle : port = 1521
                        Case clsDB.enumDBType.SQL_Server : port = 1433
                        Case clsDB.enumDBType.PostgreSQL : port = 5432
                        Case Else
                            ' Do nothing
                    End Select
                    lblNotes.Text = String.Format("Note: this provider communicates with the database server using " _
                                                  & "TCP/IP port number {0} by default. You may have to configure your computer " _
                                                  & "(and workgroup's) firewall to allow traffic through this port.{1}", port, Prefix)
                End If

                ' The database name fields are hidden for file providers and CSV; their browse
                ' button is also disabled for Oracle, whose field holds a schema name.
                lblDatabaseName.Visible = Not (FileDB Or SelectedDatabaseType() = clsDB.enumDBType.CSV)
                txtDatabaseName.Visible = Not (FileDB Or SelectedDatabaseType() = clsDB.enumDBType.CSV)
                btnDatabaseName.Enabled = Not (FileDB Or SelectedDatabaseType() = clsDB.enumDBType.Oracle _
                                                     Or SelectedDatabaseType() = clsDB.enumDBType.CSV)

                ' Only SQL Server can use Windows NT login, so there's a useless checkbox on the form if 
                ' another provider is selected
                If Me.SelectedDatabaseType() = clsDB.enumDBType.SQL_Server Then
                    chkWindowsSecurity.Visible = True
                    ' Windows security is checked if use name is blank
                    chkWindowsSecurity.Checked = (.DB Is Nothing OrElse .DB.UserName = "")
                Else
                    chkWindowsSecurity.Visible = False
                    chkWindowsSecurity.Checked = False
                    ' The user name shows only for credentialed server types, while the password
                    ' also shows for credentialed file types, e.g. a password-protected SQLite
                    ' file.
                    lblUserName.Visible = (NeedsCredentials And Not FileDB)
                    txtUserName.Visible = (NeedsCredentials And Not FileDB)
                    lblPswd.Visible = NeedsCredentials
                    txtPswd.Visible = NeedsCredentials
                End If

                ' For SQL Server and PostgreSQL a blank stored user name ticks the Windows
                ' security box, whose handler hides and clears the credential fields; otherwise
                ' the stored credentials are copied into the boxes.
                If NeedsCredentials And .DB IsNot Nothing Then
                    ' These server types have the option of not using usernames/passwords
                    If (Me.SelectedDatabaseType() = clsDB.enumDBType.SQL_Server _
                      OrElse Me.SelectedDatabaseType() = clsDB.enumDBType.PostgreSQL) _
                      AndAlso String.IsNullOrEmpty(.DB.UserName) Then
                        chkWindowsSecurity.Checked = True
                    Else
                        txtUserName.Text = .DB.UserName
                        txtPswd.Text = .DB.Password
                    End If
                End If
                btnDatabaseName.Visible = HasDB
                btnDatabaseName.Enabled = HasDB
                If .DB Is Nothing Then
                    ' A project with no provider yet gets a 30-second timeout.
                    txtTimeout.Text = CStr(30)
                Else
                    txtTimeout.Text = .DB.CommandTimeout
                End If

                ' "Not Set" is a stored placeholder and is shown as an empty password box.
                If .Password = "Not Set" Then
                    txtProjectPassword.Text = ""
                Else
                    txtProjectPassword.Text = .Password
                End If

            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            tblConfig.ResumeLayout(True)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both browse buttons; the sender's Name decides which text box GetDatabase fills.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDataSource.Click, _
        btnDatabaseName.Click
        ' Browse for database file or directory

        Dim txt As TextBox = Nothing
        Select Case CType(sender, Control).Name
            Case btnDataSource.Name : txt = txtDataSource
            Case btnDatabaseName.Name : txt = txtDatabaseName
        End Select

        GetDatabase(txt)

        ' For single-file databases the SQL folder follows the database file, e.g.
        ' C:\Data\proj.sdb sets SQLDir to C:\Data; if the path cannot be processed SQLDir is
        ' cleared instead.
        Select Case SelectedDatabaseType()
            Case clsDB.enumDBType.Access, clsDB.enumDBType.SQL_Server_CE, _
                    clsDB.enumDBType.Firebird, clsDB.enumDBType.SQLite
                Try
                    ' Assign project SQL directory before MDBDir is reset
                    Project.SQLDir = IO.Path.GetDirectoryName(AbsolutePath(txtDataSource.Text, ""))
                Catch ex As Exception
                    Project.SQLDir = ""
                End Try
        End Select

        ' Trick to trigger a redraw
        tabMain.Visible = False
        ' Switching tabs away and back while the control is hidden forces a full repaint of the
        ' page.
        tabMain.SelectedIndex = 1
        tabMain.SelectedIndex = 0
        tabMain.Visible = True

    End Sub

    ''' <summary>
    ''' Enum.Parse throws when the combo text, with spaces turned into underscores, is not an enum
    ''' name, e.g. when nothing is selected and Text is empty; callers assume a provider has been
    ''' chosen.
    ''' </summary>
    Private Function SelectedDatabaseType() As clsDB.enumDBType
        ' Return the selected provider in the selected branch
        Return CType([Enum].Parse(GetType(clsDB.enumDBType), cboDatabaseType.Text.Replace(" ", "_")), clsDB.enumDBType)

    End Function

    ''' <summary>
    ''' Fills txt according to the provider type: a file dialog for single-file databases, a list of
    ''' the server's databases for SQL Server, MySQL and PostgreSQL, and the OLE DB Data Link dialog
    ''' for all others.
    ''' </summary>
    Private Sub GetDatabase(ByRef txt As TextBox)
        ' Get a database file path
        ' Check that necessary directories exists; if not create them.
        ' Upon completion, changes path is saved in settings file
        ' Data provider must have been already selected

        Try
            Dim DefExt As String
            Dim Filters As String
            If SelectedDatabaseType() = clsDB.enumDBType.Access Then
                DefExt = ".mdb"
                Filters = "Microsoft Access Database (*.mdb)|*.mdb"
            ElseIf SelectedDatabaseType() = clsDB.enumDBType.SQL_Server_CE Then
                DefExt = ".sdf"
                Filters = "SQL Server CE Database (*.sdf)|*.sdf"
            ElseIf SelectedDatabaseType() = clsDB.enumDBType.Firebird Then
                DefExt = ".fdb"
                Filters = "Firebird Database (*.fdb)|*.fdb"
            ElseIf SelectedDatabaseType() = clsDB.enumDBType.SQLite Then
                DefExt = ".sdb"
                Filters = "SQLite 3 Database (*.sdb)|*.sdb"
            Else
                DefExt = ""
                Filters = ""
            End If

            ' Appended for every type, though only the file dialog branch uses Filters.
            Filters &= "|All Files (*.*)|*.*"

            Select Case SelectedDatabaseType()
                Case clsDB.enumDBType.Access, clsDB.enumDBType.SQL_Server_CE, _
                        clsDB.enumDBType.Firebird, clsDB.enumDBType.SQLite
                    Dim fdb As New OpenFileDialog
                    Dim InitialDir As String
                    fdb.AddExtension = True
                    fdb.CheckPathExists = True
                    fdb.CheckFileExists = False ' This allows us to use the file dialog to create new files too
                    fdb.DefaultExt = DefExt
                    fdb.Filter = Filters
                    ' The start folder comes from the folder saved under WRDB6, this form's name
                    ' and DatabaseDir in the VB application settings, defaulting to MyDataPath; a
                    ' path already in the text box takes precedence.
                    InitialDir = GetSetting("WRDB6", Me.Name, "DatabaseDir", MyDataPath())
                    If Not String.IsNullOrEmpty(txt.Text) Then
                        InitialDir = IO.Path.GetDirectoryName(AbsolutePath(txt.Text, ""))
                    End If
                    ' If the chosen folder no longer exists, MyDataPath is used and created when
                    ' missing, so the dialog always opens in an existing folder.
                    If IO.Directory.Exists(InitialDir) Then
                        fdb.InitialDirectory = InitialDir
                    Else
                        ' User may have relocated application path and copied all databases
                        ' or simply select Desktop if shared database
                        fdb.InitialDirectory = MyDataPath()
                        If My.Computer.FileSystem.DirectoryExists(fdb.InitialDirectory) = False Then _
                            My.Computer.FileSystem.CreateDirectory(fdb.InitialDirectory)
                    End If
                    If fdb.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' The file is shown relative, and its folder is saved so the next browse
                        ' starts there.
                        txt.Text = RelativePath(fdb.FileName)
                        SaveSetting("WRDB6", Me.Name, "DatabaseDir", _
                                        IO.Path.GetDirectoryName(fdb.FileName))
                    End If
                    fdb = Nothing
                Case clsDB.enumDBType.SQL_Server, clsDB.enumDBType.MySQL, clsDB.enumDBType.PostgreSQL
                    Dim Available As New List(Of String)
                    Dim prj As Project.clsProject = Project ' Just to make code more readable
                    Dim SystemDb As String = ""
                    Select Case SelectedDatabaseType()
                        Case clsDB.enumDBType.SQL_Server : SystemDb = "master"
                        Case clsDB.enumDBType.MySQL : SystemDb = "mysql"
                        Case clsDB.enumDBType.PostgreSQL : SystemDb = "postgres"
                    End Select
                    ' Connects to the server's system database (master, mysql or postgres) with
                    ' the typed credentials only to list databases; prj names the same project, so
                    ' this assignment replaces Project.DB.
                    prj.DB = clsDB.GetDataProvider(SelectedDatabaseType(), txtDataSource.Text, _
                        SystemDb, _
                        txtUserName.Text, txtPswd.Text, CInt(Val(txtTimeout.Text)))
                    If prj.DB IsNot Nothing Then
                        ' Make sure server is connected and list is returned, 
                        ' otherwise don't perform this test
                        If prj.DB.OpenConnection Then
                            Dim dt As DataTable = prj.DB.Connection.GetSchema("DATABASES")
                            For Each rw As DataRow In dt.Rows
                                Dim tmpName As String = rw.Item("Database_Name").ToString
                                ' The system database and names matching the Like pattern
                                ' "template*" (e.g. PostgreSQL's template0 and template1) are left
                                ' out; the rest are sorted and offered in frmSelect.
                                If tmpName <> SystemDb And Not tmpName Like "template*" Then
                                    Available.Add(tmpName)
                                End If
                            Next
                            Available.Sort()
                            dt.Dispose()
                            dt = Nothing
                            prj.DB.Connection.Close()
                            Dim frm As New frmSelect(False)
                            frm.lstItems.Items.AddRange(Available.ToArray)
                            ' OK copies the selected list item into the text box; cancelling
                            ' leaves it unchanged.
                            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                txt.Text = frm.lstItems.Text
                            End If
                            frm.Dispose()
                            frm = Nothing
                        End If
                    End If
                    prj = Nothing
                Case Else
                    ' While the Data Link dialog is open, tblConfig is hidden and lblInfo shown in
                    ' its place.
                    lblInfo.Visible = True
                    tblConfig.Visible = False
                    Dim ConnectString As String = GetConnectString()
                    lblInfo.Visible = False
                    tblConfig.Visible = True
                    ' An empty result means the dialog was cancelled or failed; GetConnectString
                    ' returns Nothing on error, and in VB Nothing = "" is True for strings, so
                    ' both cases leave the fields alone.
                    If ConnectString = "" Then Exit Sub
                    Dim Items() As String = ConnectString.Split(";"c)
                    ' Masking is switched off so the placeholder reads as an instruction; a
                    ' PASSWORD item in the string overwrites it below.
                    txtPswd.UseSystemPasswordChar = False
                    txtPswd.PasswordChar = ControlChars.NullChar

                    ' Since the password cannot be retrieved
                    txtPswd.Text = "?Enter Password Here?"

                    ' Each "key=value" item is matched by prefix, ignoring case, and element 1 of
                    ' its split on "=" is kept, e.g. "Initial Catalog=Water" sets txtDatabaseName
                    ' to "Water".
                    For a As Int16 = 0 To UBound(Items)
                        If Items(a).StartsWith("DATA SOURCE", StringComparison.OrdinalIgnoreCase) Then
                            txtDataSource.Text = Items(a).Split("="c)(1).Trim
                        ElseIf Items(a).StartsWith("INITIAL CATALOG", StringComparison.OrdinalIgnoreCase) Then
                            txtDatabaseName.Text = Items(a).Split("="c)(1).Trim
                        ElseIf Items(a).StartsWith("USER ID", StringComparison.OrdinalIgnoreCase) Then
                            txtUserName.Text = Items(a).Split("="c)(1).Trim
                        ElseIf Items(a).StartsWith("PASSWORD", StringComparison.OrdinalIgnoreCase) Then
                            txtPswd.Text = Items(a).Split("="c)(1).Trim
                        End If
                    Next
            End Select
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the OLE DB Data Link dialog through MSDASC and returns the connection string it
    ''' builds; it returns "" when the dialog returns no object and Nothing when an exception
    ''' occurs.
    ''' </summary>
    Private Function GetConnectString() As String
        Try
            Dim ds As IDataSourceLocator
            Dim cn As Object

            ds = New DataLinksClass()
            cn = ds.PromptNew()

            If cn Is Nothing Then Return ""
            ' ConnectionString is read late-bound, because PromptNew returns a plain Object.
            Return cn.ConnectionString

        Catch ex As Exception
            ErrorMsg("Unable to build connection string.", ex)
            Return Nothing
        End Try
    End Function

    Private Sub frmPrefs_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Save current form size and position
        SaveWindowPos("WRDB6", Me)
    End Sub

    ''' <summary>
    ''' The tab control is hidden while LoadForm fills it, so controls are not drawn half-populated.
    ''' </summary>
    Private Sub frmPrefs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Restore position if not too small
        GetWindowPos("WRDB6", Me)

        tabMain.Visible = False
        ReplaceTooltipAndHelpText(Me, ToolTip1, HelpProvider1)

        ' With no project open a blank clsProject is edited; its DB is Nothing, which sends
        ' LoadForm down the new-project path.
        If modWRDB.Project Is Nothing Then
            Project = New Project.clsProject
        Else
            Project = modWRDB.Project.Clone()
        End If

        LoadForm()

        tabMain.Visible = True
    End Sub

    ''' <summary>
    ''' The tool tip mirrors the full text, which helps with long paths. Any change, typed or set in
    ''' code, flags the connection as changed; the password box is not wired here, so a password
    ''' change alone does not set the flag.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDatabaseName.TextChanged, txtDataSource.TextChanged, txtUserName.TextChanged
        With CType(sender, TextBox)
            ToolTip1.SetToolTip(sender, .Text)
        End With
        DatabaseHasChanged = True
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for the user's choice, not for the Text assignment in
    ''' LoadForm, so stored values survive loading while a new provider pick starts from empty
    ''' fields; the clears also raise txt_TextChanged.
    ''' </summary>
    Private Sub cboDatabaseType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDatabaseType.SelectionChangeCommitted

        ' When table type changes, reset the databasename, username, password, and datafile
        txtDatabaseName.Clear()
        txtDataSource.Clear()
        cboMasterTable.SelectedIndex = -1
        txtPswd.Clear()
        txtUserName.Clear()
    End Sub

    ''' <summary>
    ''' Same SQL folder rule as the browse button, but a blank data source leaves SQLDir unchanged.
    ''' </summary>
    Private Sub txtDataSource_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataSource.Validated
        ' Set SQL directory when database directory changes

        Select Case SelectedDatabaseType()
            Case clsDB.enumDBType.Access, clsDB.enumDBType.SQL_Server_CE, _
                    clsDB.enumDBType.Firebird, clsDB.enumDBType.SQLite
                Try
                    If txtDataSource.Text.Trim <> "" Then
                        ' Assign project SQL directory before MDBDir is reset
                        Project.SQLDir = IO.Path.GetDirectoryName(AbsolutePath(txtDataSource.Text, ""))
                    End If
                Catch ex As Exception
                    Project.SQLDir = ""
                End Try
            Case Else
                ' Do nothing
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilt on every drop-down: the connection is tested, Master tables are listed and sorted,
    ''' the connection closed, and only tables whose structure matches the Master template are
    ''' offered.
    ''' </summary>
    Private Sub cboMasterTable_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMasterTable.DropDown
        ' Populate with valid master tables
        cboMasterTable.Items.Clear()
        Dim prj As Project.clsProject = Project ' Just to make code simpler

        If TestConnection() = False Then Exit Sub
        Dim lst As New List(Of String)
        Dim mtables As List(Of String) = prj.GetTableList(clsProject.enumTableTypes.Master)
        mtables.Sort()
        prj.DB.Connection.Close()
        ' Lets the form process pending window messages before the per-table structure checks.
        Application.DoEvents()
        ' Only list tables that have a valid Master table structure
        For Each NewTable In mtables
            If prj.DB.CheckTableStructure(NewTable, prj.GetTableTemplate(clsProject.enumTableTypes.Master)) Then lst.Add(NewTable)
        Next

        ' With no valid Master table the user can create one or list Working tables instead;
        ' picking a Working table then goes through SelectionChangeCommitted, which asks before
        ' converting it.
        If lst.Count = 0 Then
            Select Case frmSelectOption.SelectOption(Me, "Master Table", _
                                                     "No Master tables have been " _
                                                     & "identified for this project; " _
                                                     & "what do you want to do?",
                                                     "", "Create new Master table", _
                                                     "Select a Working table and change it to a Master")
                Case frmSelectOption.enumResult.Button1
                    btnCreateMaster.PerformClick()
                Case frmSelectOption.enumResult.Button2
                    cboMasterTable.Items.AddRange(prj.GetTableList(clsProject.enumTableTypes.Working).ToArray)
                    cboMasterTable.Show()
            End Select
        Else
            cboMasterTable.Items.AddRange(lst.ToArray)
        End If
        prj = Nothing
    End Sub

    Private Sub cboMasterTable_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMasterTable.SelectionChangeCommitted
        If cboMasterTable.SelectedItem Is Nothing Then Exit Sub

        ' An item starting with "-" is refused: the selection is cleared and nothing else happens.
        If cboMasterTable.SelectedItem.StartsWith("-") Then
            cboMasterTable.SelectedIndex = -1
            Exit Sub
        End If
        With Project
            ' A Working table is converted only after the user confirms; cancelling clears the
            ' selection. Other table types need no action.
            Select Case .GetTableType(cboMasterTable.SelectedItem)
                Case clsProject.enumTableTypes.Working
                    If WarningMsg(String.Format("Are you sure you want to change {0} from a Working to a Master table?" _
                                                & "\n\nNote: you can also use the Database Explorer to change data " _
                                                & "tables from Working to Master and back.", cboMasterTable.SelectedItem), _
                                  "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                        .MasterTableAdd(cboMasterTable.SelectedItem)
                    Else
                        cboMasterTable.SelectedIndex = -1
                    End If
                Case Else
                    ' Deleted and Master tables don't need additional actions

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Empties both recently-used menus on the main form and clears their stored entries, then
    ''' resets the information messages through frmInfoMsg.
    ''' </summary>
    Private Sub lnkClearRecent_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClearRecent.LinkClicked
        ' Clear recently used lists from File menu and welcome form
        With MainForm
            With .mruMenuProj
                .RemoveAll()
                .ClearRegistry()
            End With
            With .mruMenuTable
                .RemoveAll()
                .ClearRegistry()
            End With
        End With

        frmInfoMsg.ResetAllInfoMsgs()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Creates a new Master table after checking the connection and table permissions; on success
    ''' the table becomes the project's Master table and is shown in the combo.
    ''' </summary>
    Private Sub btnCreateMaster_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateMaster.Click
        ' Add new master table

        ' Make sure database exists and has write permission
        If Not TestConnection() Then Exit Sub
        If Not HasTablePermissions(Project) Then Exit Sub

        Dim NewName As String
        With Project
            ' Prompts until the name is usable or the user gives up. InputBox returns "" on
            ' Cancel, so both Cancel and a blank name leave the handler; the proposal is "Master"
            ' or the current combo text.
            Do
                NewName = InputBox("Enter the name of the new Master table you wish to create:", _
                   "Create Master Table", IIf(cboMasterTable.Text = "", "Master", cboMasterTable.Text))

                If NewName.Trim = "" Then
                    Exit Sub
                ElseIf .DB.TableViewExists(NewName) Then
                    ' Any answer other than Cancel asks for a name again; Cancel leaves the
                    ' handler. The reserved prefix check below works the same way.
                    If WarningMsg("That table already exists; either select it " _
                        & "from the drop-down line or specify a different name.", "", Nothing, True, "WRDB Warning") <> DialogResult.Cancel Then Continue Do
                    Exit Sub
                ElseIf NewName.StartsWith(clsProject.DataPrefix, StringComparison.CurrentCultureIgnoreCase) Or _
                    NewName.StartsWith(clsProject.TempPrefix, StringComparison.CurrentCultureIgnoreCase) Then
                    If WarningMsg("That table name prefix is reserved; specify a different name.", "", Nothing, True, "WRDB Warning") _
                            <> DialogResult.Cancel Then Continue Do
                    Exit Sub
                End If

                Exit Do
            Loop

            Try
                ' Remove invalid characters from proposed table name and test
                NewName = .DB.SQLGetValidTableName(NewName)
                ' If the provider's cleaning leaves no valid name, nothing is created.
                If NewName = "" Then Exit Sub

                ' Make sure template schema matches table
                .CreateTableTemplates()
                ' The table is created from the schema at index 2 of dsWRDB after
                ' CreateTableTemplates refreshed it; on success the name is set on the project and
                ' in the combo and registered as a Master table.
                If .DB.CreateTable(NewName, _
                    .dsWRDB.Tables(2)) = True Then
                    .MasterTableName = NewName
                    cboMasterTable.Text = NewName
                    .MasterTableAdd(NewName)

                    ' A tracking record for the new table is written only when the project has a
                    ' Tracking table.
                    If .TableExists(clsProject.enumTableTypes.Tracking, "") Then
                        .UpdateTrackingRecord(NewName, 0, False, Integer.MinValue)
                    End If
                End If
            Catch ex As DbSqlException
                WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
            End Try
        End With

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp(modHelp.enumHelpManuals.WRDB, modHelp.enumHelpTopics.preferences)
    End Sub

    ''' <summary>
    ''' A non-blank password must be typed again in frmLogin; the comparison ignores case and
    ''' surrounding spaces. A mismatch or cancel sets e.Cancel, keeping focus in the box; an empty
    ''' box skips the check.
    ''' </summary>
    Private Sub txtProjectPassword_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtProjectPassword.Validating
        txtProjectPassword.Text = txtProjectPassword.Text.Trim

        If txtProjectPassword.Text = "" Then Exit Sub

        Dim frmChk As New frmLogin
        frmChk.lblInfo.Text = "Please reenter the password to confirm..."
        If frmChk.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If String.Equals(txtProjectPassword.Text.Trim, _
                frmChk.txtPassword.Text.Trim, StringComparison.InvariantCultureIgnoreCase) Then
                ' The confirmed password is stored on the project here, and SaveForm stores the
                ' trimmed text again on OK.
                Project.Password = txtProjectPassword.Text
                e.Cancel = False
            Else
                WarningMsg("The two passwords did not match!", "", Nothing, False, "WRDB Warning")
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
        frmChk = Nothing
    End Sub

    ''' <summary>
    ''' The information message is requested only on the first Shown event, because the Static flag
    ''' keeps its value between calls on this form instance.
    ''' </summary>
    Private Sub frmPrefs_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Display Information message
        Static ShowInfo As Boolean = False
        If ShowInfo = False Then
            frmInfoMsg.ShowInfoMsg("Project Preferences", _
                                     "Project Preferences are used to indicate where database " _
                                     & "files are located and select a number of options that " _
                                     & "control the appearance and operation of WRDB.\n\n" _
                                     & "If you want to provide a measure of security to your " _
                                     & "Project tables, enter a Project Password. This will " _
                                     & "require that you reenter the password to gain access to " _
                                     & "some potentially destructive features of WRDB. You can " _
                                     & "also set some preferences which will hide some advanced " _
                                     & "features and force the database to be read-only to " _
                                     & "non-Supervisor users.\n\nHint: to provide the highest security for " _
                                     & "password-protected data providers like Oracle and " _
                                     & "SQL Server, the Project Supervisor can configure the project, " _
                                     & "place the WRDB.ini file on a network share, and require that all " _
                                     & "users reference that file for data access. See the online help " _
                                     & "manual for more information." _
                                     )
        End If
        ShowInfo = True
    End Sub

    ''' <summary>
    ''' Ticking the box hides the user name and password fields and clears them; unticking only
    ''' shows them again.
    ''' </summary>
    Private Sub chkWindowsSecurity_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWindowsSecurity.CheckedChanged
        lblUserName.Visible = Not chkWindowsSecurity.Checked
        txtUserName.Visible = Not chkWindowsSecurity.Checked
        lblPswd.Visible = Not chkWindowsSecurity.Checked
        txtPswd.Visible = Not chkWindowsSecurity.Checked
        If chkWindowsSecurity.Checked Then
            txtUserName.Text = ""
            txtPswd.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Pages are inserted at index 0 in reverse order, so they end up as Database, Project Options,
    ''' Security ahead of the other tabs; disabling the buttons stops the pages being inserted
    ''' twice.
    ''' </summary>
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        ' Show database architecture tab
        If SupervisorEnabled() = False Then Exit Sub
        tabMain.TabPages.Insert(0, tpSecurity)
        tabMain.TabPages.Insert(0, tpProjOptions)
        tabMain.TabPages.Insert(0, tpDatabase)
        tabMain.SelectedIndex = 0
        btnLogin.Enabled = False
        btnRequestRole.Enabled = False
    End Sub

    Private Sub tabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        ' Moving to tab index 1 after connection edits, with a passing test, saves the connection
        ' info and reloads the project, so the option grids show the new database's settings. And
        ' and AndAlso have equal precedence, so TestConnection runs only when both earlier
        ' conditions hold.
        If DatabaseHasChanged And tabMain.SelectedIndex = 1 AndAlso TestConnection() Then
            clsConnections.SetProjectInfo(Project)
            Project = New Project.clsProject(Project.Name, False)
            LoadForm()
        End If
    End Sub

    Private Sub txtTimeout_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTimeout.Validating
        ' Timeout value must be a +ve integer

        With Me.txtTimeout
            ' CInt rounds to the nearest whole number
            Dim seconds As Integer = CInt(Val(.Text))
            ' Zero, negative values and text that Val reads as 0 are refused and keep focus; e.g.
            ' "45s" gives 45 and is rewritten as "45", while "0.4" rounds to 0 and is refused. A
            ' number beyond the Integer range makes CInt throw.
            If seconds <= 0 Then
                .SelectAll()
                e.Cancel = True
            Else
                .Text = CStr(seconds)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Role requests are handed to the main form's RequestRole.
    ''' </summary>
    Private Sub btnRequestRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRequestRole.Click
        MainForm.RequestRole()
    End Sub


    Private Sub dgSecurity_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSecurity.CellEndEdit
        If e.ColumnIndex = 0 Then
            ' Finishing an edit in the UserName column sets that row's Role to the default role
            ' text, replacing any role the row already had.
            dgSecurity.Item(1, e.RowIndex).Value = cboDefaultRole.Text
        End If
    End Sub

#End Region

End Class
