Option Explicit On

Imports System.Reflection
Imports WRDB.IniFile
Imports WRDB.Utility
Imports System.Timers
Imports System.ComponentModel
Imports System.IO
Imports System.Net.Mail
Imports System.Security.Cryptography

Imports WRDB.DBProviders
Imports IWshRuntimeLibrary

Module modWRDBTasks

  Friend Enum enumTaskKey
    BackupActivated
    Folder
    BackupTime
    AllProjects
    LastWarned
    LastConnection
    NumConnections
    ConnectionName
    ConnectionType
    ImportActivated
    ImportFolder
    ImportTime
    WRDBProjectName
    WRDBTable
    MinDays
    MaxDays
    DatabaseType
    ServerName
    DatabaseName
    UserName
    Password
    SourceTable
    MappingFile
    APIVer
    Activated
    Resample
    ResampleInterval
    IncrementalPrecip
    OverrideDateRange
    FirstDate
    LastDate
    ImportTimes
    ImportTimeOption
    ImportInterval
    HideProgress
    LastImportDates
    IgnoreZeros
    RunWRDBTasks
    EMailUsername
    EMailPassword
    EMailURL
    EMailPort
    EMailToList
    EMailActivated
    DashboardVisible
  End Enum

  Friend Const REGAPP As String = "WRDBTasks"
  Friend swLog As StreamWriter = Nothing
  Friend CurrentProject As String = ""
  Friend WithEvents Tray As NotifyIcon
  Friend LogFile As String = ""
  Friend ImportProgressForm As frmProgress = Nothing
  Friend ImportForm As frmImportScheduled = Nothing
  Friend BackupForm As frmArchiveScheduled = Nothing
  Friend DashboardForm As frmDashboard = Nothing
  Friend IsCancelled As Boolean = False
  Friend StartTime As Date = Now()
  Friend LastBackup As Date = Date.MinValue
  Friend BackupSuccess As Boolean = True
  Friend LastImport As Date = Date.MinValue
  Friend ImportSuccess As Boolean = True
  Friend ProgressCancelled As Boolean = False
  Friend WithEvents TaskTimer As System.Timers.Timer = New System.Timers.Timer
  Friend AppContext As clsAppContext = Nothing

  Friend Structure MailStruct
    Dim EnableEMails As Boolean
    Dim PreviewAlerts As Boolean
    Dim URL As String
    Dim Port As Integer
    Dim UserName As String
    Dim Password As String
    Dim FromName As String
    Dim FromEMail As String
    Dim FromAddress As String
    Dim ToList As String
  End Structure
  Public Mail As MailStruct

  '------------------------------------ MAIN ---------------------------------------------
  ''' <summary>
  ''' Main entry point for the program.
  ''' </summary>
  ''' <remarks>
  ''' This class runs within a message queue so that most of the interaction with the user
  ''' happens in response to message boxes.
  '''</remarks>
  Public Sub Main()

    Application.EnableVisualStyles()
    AppContext = New clsAppContext()
    Application.Run(AppContext)

  End Sub

  '--------------------------------- CONTEXT MENU FUNCTIONS ------------------------------
  Private Sub Tray_Click(sender As Object, e As EventArgs) Handles Tray.Click

    ' tell Windows to display the shortcut menu that is 
    ' associated with the system tray icon when the user clicks it
    ' (Mono's NotifyIcon has no such method: the menu is then shown at the cursor.)
    Dim mi As MethodInfo = GetType(NotifyIcon).GetMethod("ShowContextMenu", BindingFlags.Instance Or BindingFlags.NonPublic)
    If (mi Is Nothing) Then Tray.ContextMenuStrip.Show(Cursor.Position) Else mi.Invoke(Tray, Nothing)

  End Sub

  '-------------------------------------- SET TRAY TEXT ----------------------------------
  Friend Sub SetTrayText(ByVal Text As String, ByVal ParamArray Args() As Object)

    Text = String.Format(Text, Args)
    Dim s As String = Text
    If (s.Length >= 64) Then s = s.Substring(0, 63)
    Tray.Text = s

    If (ImportProgressForm IsNot Nothing) Then
      ImportProgressForm.lblProgress.Text = Text
    End If
  End Sub

  '-------------------------------------- APPEND LOG -------------------------------------
  Friend Sub AppendLog(format As String, ParamArray args() As String)

    swLog = New StreamWriter(LogFile, True)
    swLog.WriteLine(Now.ToString("yyyy/MM/dd HH:mm:ss") & vbTab & StringFormat(format, args))
    swLog.Close()
    swLog.Dispose()

  End Sub

  '-------------------------------------- APPEND LOG -------------------------------------
  Friend Sub AppendError(format As String, ParamArray args() As String)

    AppendLog(format, args)
    If (Mail.EnableEMails) Then SendMailMessage(StringFormat("An error occurred in the WRDB Task program:\n\n" & format & "\n\nPlease review the log to troubleshoot the error.", args))

  End Sub

  '---------------------------------------- PROGRESS -------------------------------------
  ''' <summary>
  ''' Allows update of progress of import to main dashboard and popup box
  ''' </summary>
  Friend Sub Progress(ByRef DB As clsDB, ByVal Value As Long, ByVal MaxValue As Long, ByVal ProgressText As String, ByVal CanCancel As Boolean)

    For i As Integer = 1 To 2

      Dim frm As Form = DirectCast(Choose(i, ImportProgressForm, DashboardForm), Form)
      If (frm Is Nothing) Then Continue For

      Dim pb As ProgressBar = Nothing
      Dim lblText As Label = Nothing
      Dim IsCancelled As Boolean = False

      If (i = 1) Then
        pb = ImportProgressForm.ProgressBar1
        lblText = ImportProgressForm.lblProgress
        IsCancelled = ImportProgressForm.IsCancelled
        ImportProgressForm.btnCancel.Enabled = CanCancel
      Else
        pb = DashboardForm.ProgressBar1
        lblText = DashboardForm.lblProgress
        IsCancelled = DashboardForm.IsCancelled
        DashboardForm.btnCancel.Enabled = CanCancel
      End If

      With frm
        If (.Visible) Then
          If (Value = -1) Then
            pb.Style = ProgressBarStyle.Marquee
            lblText.Text = ProgressText
            .Refresh()
            .Invalidate()
            .Update()
            Application.DoEvents()
          Else
            pb.Style = ProgressBarStyle.Blocks

            Static CurrentPercent As Integer = -1
            Dim TmpPercent As Integer = CInt((Value * 100.0) / Math.Max(1, MaxValue))
            lblText.Text = ProgressText
            If (TmpPercent <> CurrentPercent) Then
              If (frm Is ImportProgressForm) Then .Text = String.Format("WRDB Task Progress - {0}%", TmpPercent)
              pb.Value = Math.Max(0, Math.Min(pb.Maximum, TmpPercent))
              modWRDBTasks.IsCancelled = IsCancelled
              If (DB IsNot Nothing) Then DB.Cancelled = IsCancelled
              ProgressCancelled = IsCancelled
              CurrentPercent = TmpPercent
            End If
          End If

          .Invalidate()
          .Update()
          Application.DoEvents()

        End If
      End With

    Next

  End Sub

  '-------------------------------------- SHORTCUT EXISTS --------------------------------
  Public Function ShortCutExists(ShortcutName As String, ByVal Folder As Environment.SpecialFolder) As Boolean

    Try
      If (File.Exists(Environment.GetFolderPath(Folder) & "\" & ShortcutName & ".lnk")) Then
        ShortCutExists = True
      Else
        ShortCutExists = False
      End If

    Catch ex As Exception
      MessageBox.Show(ex.Message)
      ShortCutExists = True     'Prevents creation of shortcut if error
    End Try
  End Function
  '---------------------------------------- DELETE FILE ----------------------------------
  Public Sub DeleteShortCut(ShortcutName As String, ByVal Folder As Environment.SpecialFolder)

    Try
      If (ShortCutExists(ShortcutName, Folder)) Then
        File.Delete(Environment.GetFolderPath(Folder) & "\" & ShortcutName & ".lnk")
      End If

    Catch ex As Exception
      MessageBox.Show(ex.Message)
    End Try

  End Sub
  '-------------------------------------- CREATE SHORTCUT --------------------------------
  Public Sub CreateShortcut(ShortcutName As String, FullAppPath As String, ByVal Folder As Environment.SpecialFolder)

    Dim scrShell As New WshShell()
    Dim scrShortcut As IWshShortcut = DirectCast(scrShell.CreateShortcut(Environment.GetFolderPath(Folder) & "\" & ShortcutName & ".lnk"), IWshShortcut)

    scrShortcut.TargetPath = FullAppPath
    scrShortcut.Description = ShortcutName
    scrShortcut.IconLocation = FullAppPath & ", 0"""
    scrShortcut.WindowStyle = 1
    scrShortcut.Save()

  End Sub
  '----------------------------------- MY DATA PATH --------------------------------------
  Friend Function MyDataPath() As String

    Dim strPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB"
    If Not (My.Computer.FileSystem.DirectoryExists(strPath)) Then My.Computer.FileSystem.CreateDirectory(strPath)
    MyDataPath = strPath

  End Function

  '---------------------------------------- TEST NULL ------------------------------------
  ''' <summary>
  ''' Tests for NULL value and returns default value if it is null, else the Value.
  ''' </summary>
  ''' <param name="Value">
  ''' Value to test.
  ''' </param>
  ''' <param name="DefaultValue">
  ''' Default value.
  ''' </param>
  ''' <returns>
  ''' Default value or Value.
  ''' </returns>
  Friend Function TestNull(ByVal Value As Object, ByVal DefaultValue As Object) As Object

    If (IsDBNull(Value) OrElse
        IsNothing(Value) OrElse
        TypeOf (Value) Is String AndAlso String.IsNullOrEmpty(CStr(Value)) OrElse
        TypeOf (Value) Is Date AndAlso (Value = Date.MinValue) OrElse
        IsNumeric(Value) AndAlso (Value = Single.MinValue) OrElse
        TypeOf (Value) Is Single AndAlso Single.IsNaN(CSng(Value)) OrElse
        TypeOf (Value) Is Double AndAlso Double.IsNaN(CDbl(Value))
    ) Then
      Return DefaultValue
    Else
      Return Value
    End If

  End Function

  Public Function WarningMsg(ByVal WarningText As String, Optional ByVal SQLString As String = "", Optional ByVal ex As Exception = Nothing,
      Optional ShowRetryCancel As Boolean = False, Optional ByVal Caption As String = "WRDB Warning") As DialogResult
    '*******************************************************************
    'Purpose:   Displays warning message including custom text plus
    '           SQL string and error message if applicable.
    'Inputs:    WarningText -- text for warning message
    '           SQLString -- last SQL statement executed
    '           ex -- exception object, optional
    '           ShowRetryCancel -- True to show Retry/Cancel buttons, else OK/Cancel
    '                              is used
    '           Caption -- title for message box
    'Outputs:   DialogResult indicating button selected by user (OK, Cancel, Retry)
    'Called by: Everywhere
    'Revisions: 4/08 -- Upgraded to VS2005.  Modified msgbox to wider format.
    '           2/19/2015 -- Now traps DatabaseLocked errors from SQLite.
    '*******************************************************************

    Dim MsgText As String = WarningText
    If (SQLString <> "") Then MsgText &= "\n\nThe SQL statement was:\n\n" & SQLString
    If (ex IsNot Nothing) Then MsgText &= "\n\nThe error message was:\n\n" & ex.Message

    Dim Buttons As MessageBoxButtons
    Dim Icon As MessageBoxIcon

    If (ShowRetryCancel) Then
      MsgText &= "\n\nIf the database or table is locked, you can click Retry in a moment to try the query again."
      Buttons = MessageBoxButtons.RetryCancel
      Icon = MessageBoxIcon.Exclamation
    ElseIf (MsgText.Contains("?")) Then
      Buttons = MessageBoxButtons.OKCancel
      Icon = MessageBoxIcon.Question
    Else
      Buttons = MessageBoxButtons.OK
      Icon = MessageBoxIcon.Exclamation
    End If

    WarningMsg = MessageBox.Show(StringFormat(MsgText.Replace(vbCrLf, vbCr)), Caption, Buttons, Icon)

  End Function

  ''' <summary>
  ''' Convenience function for WarningMsg that simplifies message formatting
  ''' </summary>
  Public Function WarningMsgFmt(ByVal WarningTextFormat As String, ParamArray Args() As Object) As DialogResult

    Return WarningMsg(String.Format(WarningTextFormat, Args))

  End Function

  Friend Function StringFormat(FormatString As String, ParamArray Arguments() As Object) As String
    '*******************************************************************
    'Purpose:   Performs str.format on the string and then replaces escape codes
    '           with constants.  \\ is replaced by "\", \n is replaced by vbCr,
    '           and \t is replaced by vbTab.
    'Inputs:    FormatString -- the string format (passed to str.format)
    '           Arguments -- arguments for string formatting operation
    'Outputs:   Returns formatted string
    'Called By: Various
    'Calls:     str.format, String.Replace
    'Created:   4/4/06.  This is to be used instead of str.format to
    '           allow substitution with regular VB syntax.
    '*******************************************************************

    StringFormat = If(Arguments.Length = 0, FormatString, String.Format(FormatString, Arguments))

    'Now replace \\ with a special character that is almost certainly not in the string; 
    '(Unicode CHR(1) is a control character).  This is needed to avoid parsing an escaped
    '\ with the next character in the string (i.e. "C:\Test.txt" would get "\t" replaced
    'with tab if a simple replace of \t were performed).
    StringFormat = StringFormat.Replace("\\", ChrW(1))

    'Now replace other escapes with character constants:
    StringFormat = StringFormat.Replace("\n", vbCr).Replace("\t", vbTab).Replace("\b", ChrW(&H2022))

    'Now replace special character with \ before exiting:
    Return StringFormat.Replace(ChrW(1), "\")

  End Function

  Public Sub ErrorMsg(Optional ByVal ErrorText As String = "", Optional ByVal ex As Exception = Nothing)
    '*******************************************************************
    'Purpose: Generates error message and writes to disk.
    'Inputs:  ErrorText -- string for extra information
    '         ex -- exception object
    'Called by: Various
    'Created: 7/23/97
    'Revisions:
    '11/09/07 -- Updated for VB.NET 2005.  Moved form code to another routine.
    '*******************************************************************

    Call Beep()
    Application.UseWaitCursor = False
    Application.DoEvents()

    Dim t As New Threading.Thread(AddressOf LaunchErrorForm)
    t.SetApartmentState(Threading.ApartmentState.STA)
    t.Start(New Object() {ErrorText, ex})
    Do While t.IsAlive
      Application.DoEvents()
      Threading.Thread.Sleep(500)
    Loop

  End Sub

  Public Function GetCSVList(lst As List(Of String)) As String

    Dim Str As String = ""

    For Each s As String In lst
      If (Str <> "") Then Str &= ", "
      Str &= TestNull(s, "<NULL>")
    Next

    Return Str

  End Function


  ''' <summary>
  ''' Launches a form using the STA thread to allow file/folder dialogs to be used
  ''' </summary>
  Private Sub LaunchErrorForm(ByVal Args As Object())
    Dim frm As New frmError(CStr(Args(0)), DirectCast(Args(1), Exception))
    frm.BringToFront()
    frm.ShowDialog()
  End Sub

  '----------------------------- SET KEY -------------------------------------------------
  Friend Sub SetKey(Key As enumTaskKey, KeyText As String, Optional IniFile As clsIniFile = Nothing)

    If (IniFile Is Nothing) Then
      SaveSetting(REGAPP, "Settings", Key.ToString, KeyText)
    Else
      IniFile.SetKeyText("Settings", Key.ToString, KeyText, "alwayscreate")
    End If

  End Sub

  '----------------------------- GET KEY -------------------------------------------------
  Friend Function GetKey(Key As enumTaskKey, DefaultKeyText As String, Optional IniFile As clsIniFile = Nothing) As String

    If (IniFile Is Nothing) Then
      GetKey = GetSetting(REGAPP, "Settings", Key.ToString, DefaultKeyText)
    Else
      GetKey = IniFile.GetKeyText("Settings", Key.ToString, DefaultKeyText)
    End If

  End Function

  '----------------------------- SET KEY -------------------------------------------------
  Friend Sub SetKey(Section As String, Key As enumTaskKey, KeyText As String, Optional IniFile As clsIniFile = Nothing)

    If (IniFile Is Nothing) Then
      SaveSetting(REGAPP, Section, Key.ToString, KeyText)
    Else
      IniFile.SetKeyText(Section, Key.ToString, KeyText, "alwayscreate")
    End If

  End Sub

  '----------------------------- GET KEY -------------------------------------------------
  Friend Function GetKey(Section As String, Key As enumTaskKey, DefaultKeyText As String, Optional IniFile As clsIniFile = Nothing) As String

    If (IniFile Is Nothing) Then
      GetKey = GetSetting(REGAPP, Section, Key.ToString, DefaultKeyText)
    Else
      GetKey = IniFile.GetKeyText(Section, Key.ToString, DefaultKeyText)
    End If

  End Function

  '-------------------------- TASK TIMER ------------------------------------------
  Private Sub TaskTimer_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles TaskTimer.Elapsed

    Try

      TaskTimer.Stop()

      If (AppContext IsNot Nothing) Then
        If (AppContext.AutoBackupActivated) Then
          AppContext.RunBackup(False)
        End If

        If (AppContext.AutoImportActivated) Then
          AppContext.RunImport(clsAppContext.enumRunOption.Timer, Nothing)
        End If
      End If

    Catch ex As Exception
      AppendError("Error occurred during automatic archive/import: {0}.", ex.Message)
      SetTrayText("WRDB error occurred; check settings and log file")
    Finally
      TaskTimer.Start()
    End Try

  End Sub

  <DebuggerStepThrough()> Friend Sub ReplaceTooltipAndHelpText(CtlParent As Control, ByVal Tool As ToolTip, Help As HelpProvider)
    '*******************************************************************
    ' This sub replaces the escape codes in tooltips and help text.
    '*******************************************************************

    For Each ctl As Control In CtlParent.Controls

      If (Tool IsNot Nothing) Then
        Dim s As String = Tool.GetToolTip(ctl)
        s = s.Replace("\n", Environment.NewLine)
        s = s.Replace("\t", vbTab)
        Tool.SetToolTip(ctl, s)
      End If

      If (TypeOf (ctl) Is Label) Then
        DirectCast(ctl, Label).Text = DirectCast(ctl, Label).Text.Replace("\n", Environment.NewLine)
      End If

      If (TypeOf (ctl) Is TextBox) Then
        DirectCast(ctl, TextBox).Text = DirectCast(ctl, TextBox).Text.Replace("\n", Environment.NewLine)
      End If

      If (Help IsNot Nothing) Then
        Dim s As String = Help.GetHelpString(ctl)
        If (s IsNot Nothing) Then
          s = s.Replace("\n", Environment.NewLine)
          s = s.Replace("\t", vbTab)
          Help.SetHelpString(ctl, s)
        End If
      End If

      ReplaceTooltipAndHelpText(ctl, Tool, Help)

    Next

  End Sub

  ''' <summary>
  ''' Sends an e-mail with text to assist in debugging error condition
  ''' </summary>
  ''' <returns>
  ''' False if error condition while sending e-mail, else True
  ''' </returns>
  Friend Function SendMailMessage(MessageText As String) As Boolean
    '*******************************************************************
    ' Purpose: Sends a email message containing MessageText
    ' Inputs: MessageText
    ' Initial Revision: 7/30/13
    '
    ' See http://www.codeproject.com/KB/attachments/Simple_Mail_CS.aspx for an
    ' example of sending SMTP mail with attachments.
    '
    '*******************************************************************

    Try
      With Mail

        Dim msg As New MailMessage

        If (.ToList.Trim = "") Then Return False

        Dim Addresses() As String = .ToList.Split(","c)
        For Each Address As String In Addresses
          msg.To.Add(Address.Trim())
        Next

        msg.From = New MailAddress(.FromEMail, .FromName)
        msg.Subject = "WRDB Task Error Reporting Message"

        Dim ass As Assembly = Assembly.GetExecutingAssembly()
        Dim strIncludedText As String = StringFormat("Information about the executing assembly:\n\tFull Name: {0}\n\tVersion: {1}\n\tLast Updated: {2:g}\n\n",
          ass.Location.Replace("\", "\\"), ass.GetName.Version.ToString, File.GetLastWriteTime(ass.Location))
        msg.Body = strIncludedText & MessageText

        ass = Nothing
        msg.IsBodyHtml = False

        Dim smtp As SmtpClient = New SmtpClient
        smtp.Timeout = 15000
        smtp.Host = Mail.URL
        smtp.Port = Mail.Port
        smtp.EnableSsl = True

        'Logon to smtp server
        If (String.IsNullOrEmpty(Mail.UserName)) Then
          smtp.DeliveryMethod = SmtpDeliveryMethod.Network
          smtp.UseDefaultCredentials = True
        Else
          smtp.Credentials = New System.Net.NetworkCredential(Mail.UserName, Mail.Password)
        End If

        smtp.Send(msg)

      End With

      Return True

    Catch ex As Exception
      AppendLog("Error occurred while trying to send error email: " & ex.ToString)
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Truncates the log file to about 5000 lines
  ''' </summary>
  ''' <remarks>This is complicated by the fact that the log file is held open for writing while the
  ''' program is running.</remarks>
  Friend Sub TruncateLogFile(Filename As String)

    Dim MaxLines As Integer = 5000
    Dim lines() As String = File.ReadAllLines(Filename)
    Dim sw As New StreamWriter(LogFile)

    If (lines.Length > MaxLines) Then sw.WriteLine($"Last {MaxLines} lines of WRDB Tasks log file shown below...")
    Dim lb As Integer = Math.Max(0, lines.Length - MaxLines)
    For i As Integer = lb To lines.Length - 1
      sw.WriteLine(lines(i))
    Next

    sw.Close()
    sw.Dispose()

  End Sub

  ''' <summary>
  ''' Retrieves window position and size; checks to see if any part falls outside
  ''' of current screen area (i.e. if user switches from a two-monitor setup to a
  ''' single screen.
  ''' </summary>
  <DebuggerStepThrough()> Sub GetWindowPos(ByRef RegAppName As String, ByVal FormName As String, ByRef x As Short, ByRef y As Short,
                   ByRef w As Short, ByRef h As Short, ByRef WindowState As FormWindowState)
    '*******************************************************************
    'Inputs:    RegAppName -- name of app in registry
    '           FormName -- name of form to save window position
    'Outputs:   x, y, w, h -- defaults are used if there are no settings
    'Revision History
    '4/9/07 Modified for VB.NET 2005.
    '*******************************************************************

    Try

      Dim sngX1, sngY1, sngX2, sngY2 As Integer
      For i As Integer = 0 To Screen.AllScreens.GetUpperBound(0)
        With Screen.AllScreens(i).WorkingArea
          sngX1 = Math.Min(sngX1, .Left)
          sngY1 = Math.Min(sngY1, .Top)
          sngX2 = Math.Max(sngX2, .Right)
          sngY2 = Math.Max(sngY2, .Bottom)
        End With
      Next

      If (FormName = "") Then FormName = "PrintPreview"

      'If user has more than one monitor, resets window coordinates to new screen area
      w = CShort(CInt(GetSetting(RegAppName, FormName, "W", CStr(w))))
      h = CShort(CInt(GetSetting(RegAppName, FormName, "H", CStr(h))))

      x = CShort(CInt(GetSetting(RegAppName, FormName, "X", CStr(x))))
      y = CShort(CInt(GetSetting(RegAppName, FormName, "Y", CStr(y))))
      If (CShort(x + w) > sngX2) Then x = CShort(sngX2 - w)
      x = CShort(Math.Max(sngX1, x))
      If (CShort(y + h) > sngY2) Then y = CShort(sngY2 - h)
      y = CShort(Math.Max(sngY1, y))

      If (CInt(GetSetting(RegAppName, FormName, "Maximized", CStr(0))) = 1) Then WindowState = FormWindowState.Maximized
      Application.DoEvents()    'Make sure settings take effect before proceeding

    Catch ex As Exception
      ErrorMsg(, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Loads the window position from the registry
  ''' </summary>
  <DebuggerStepThrough()> Public Sub GetWindowPos(ByRef RegAppName As String, ByRef f As Form)
    '*******************************************************************
    'Purpose:  To retrieve window position
    'Inputs:   f -- form whose position we will be retrieving
    '          RegAppName -- the registry application name, usually My.Application.Info.Title
    'Outputs:  Loads the window settings.
    'Called by:  Various form Load routines
    'Calls:      modMain.GetWindowPos
    '*******************************************************************
    With f

      Dim WindowState As FormWindowState
      Dim X As Integer
      If (.IsMdiChild) Then
        GetWindowPos(RegAppName, .Name, X, X, .Width, .Height, WindowState)
      ElseIf ((f.FormBorderStyle = FormBorderStyle.Sizable) Or (f.FormBorderStyle = FormBorderStyle.SizableToolWindow)) Then
        GetWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, WindowState)
        .WindowState = WindowState
      Else
        GetWindowPos(RegAppName, .Name, .Left, .Top, X, X, WindowState)
      End If
    End With
  End Sub

  ''' <summary>
  ''' Saves the window position to the registry
  ''' </summary>
  <DebuggerStepThrough()> Friend Sub SaveWindowPos(ByVal RegAppName As String, ByVal FormName As String, ByVal x As Integer, ByVal y As Integer,
  ByVal w As Integer, ByVal h As Integer, ByRef WindowState As FormWindowState)
    '*******************************************************************
    'Purpose:   To save window position
    'Inputs:    RegAppName -- registry app name (Usually My.Application.Info.Title)
    '           FormName -- window to save
    '           x, y, w, and h -- window coordinates
    'Called By: Various form Closing routines
    'Calls:     SaveSetting
    'Created:   Sometime in 1997.
    '*******************************************************************
    If (FormName = "") Then FormName = "PrintPreview"
    If (True Or (WindowState = FormWindowState.Normal)) Then
      SaveSetting(RegAppName, FormName, "W", CStr(w))
      SaveSetting(RegAppName, FormName, "H", CStr(h))
      SaveSetting(RegAppName, FormName, "X", CStr(x))
      SaveSetting(RegAppName, FormName, "Y", CStr(y))
    End If
    SaveSetting(RegAppName, FormName, "Maximized", CStr(IIf(WindowState = FormWindowState.Maximized, 1, 0)))
  End Sub

  ''' <summary>
  ''' Saves the window position to the Registry.
  ''' </summary>
  <DebuggerStepThrough()> Public Sub SaveWindowPos(ByVal RegAppName As String, ByRef f As Form)
    '*******************************************************************
    'Purpose:  To save window position
    'Inputs:   f -- form whose position we will be saving.
    '          RegAppName -- the registry application name, usually My.Application.Info.Title
    'Called By:  Various form Closing routines
    'Calls:      modMain.SaveWindowPos
    'Revisions:
    '6/22/06 Modified to correctly save settings
    '*******************************************************************
    With f
      .SuspendLayout()
      Dim State As FormWindowState = .WindowState
      If (.WindowState <> FormWindowState.Normal) Then .WindowState = FormWindowState.Normal
      SaveWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, State)
      .WindowState = State
      .ResumeLayout()
    End With
  End Sub

  ''' <summary>
  ''' Uses the value stored in the Registry to set the value of a control (TextBox,
  ''' CheckBox, RadioButton, or ComboBox). Does nothing if another type of Control 
  ''' is passed.
  ''' </summary>
  Public Sub GetControlValue(ByVal RegAppName As String, ByRef Cntl As Control, ByVal DefaultValue As String)
    '*******************************************************************
    'Inputs:    RegAppName -- application name for GetSetting
    '           Cntl -- Control for which to set value
    '           DefaultValue -- default value for control
    'Outputs:   Cntl is filled.
    'Revision History
    '10/23/06 -- Added Support for ComboBoxes
    '*******************************************************************

    If (Cntl.Name = "") Then Exit Sub

    Dim strValue As String = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, DefaultValue)

    If (TypeOf (Cntl) Is TextBox) Then
      DirectCast(Cntl, TextBox).Text = strValue
    ElseIf (TypeOf (Cntl) Is CheckBox) Then
      If (strValue = "") Then strValue = "False"
      DirectCast(Cntl, CheckBox).Checked = CBool(strValue)
    ElseIf (TypeOf (Cntl) Is RadioButton) Then
      If (strValue = "") Then strValue = "False"
      If (CBool(strValue)) Then DirectCast(Cntl, RadioButton).Checked = True
    ElseIf (TypeOf (Cntl) Is ComboBox) Then

      If (strValue = "") Then strValue = "0"
      Dim iCurrentItem As Integer = CInt(Val(strValue))
      With DirectCast(Cntl, ComboBox)
        If (.Items.Count = 0) Then
          'Load items from semicolon-delimited string:
          For Each item As String In GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", "").Split(";"c)
            .Items.Add(item)
          Next
        End If

        If (iCurrentItem > .Items.Count - 1) Then
          If (.Items.Count > 0) Then .SelectedIndex = 0 Else .SelectedIndex = -1
        ElseIf (.SelectedIndex = -1) Then
          .SelectedIndex = iCurrentItem
        End If
      End With
    ElseIf (TypeOf (Cntl) Is ListBox) Then
      'ComboBoxes and ListBoxes have the same interface for items and selecteditem so
      'we can combine them.  I probably won't be saving any listboxes because saving
      'the items will be too complicated...it is difficult to save to one line in the
      'registry
      'Multi-select listboxes will not save the selected value properly
      Dim strItems As String = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", "")
      If (strValue = "") Then strValue = "0"
      Dim iCurrentItem As Integer = CInt(Val(strValue))
      With DirectCast(Cntl, ListBox)
        If (.Items.Count = 0) Then
          For Each item As String In strItems.Split(";"c)
            .Items.Add(item)
          Next
        End If

        If (iCurrentItem > .Items.Count - 1) Then
          .SelectedIndex = -1
        Else
          .SelectedIndex = iCurrentItem
        End If

      End With

    ElseIf (TypeOf (Cntl) Is NumericUpDown) Then
      If (strValue <> "") Then
        DirectCast(Cntl, NumericUpDown).Value = CDec(Val(strValue))
      End If
    End If

  End Sub

  ''' <summary>
  ''' Calls GetControlValue for each control in the form or container (GroupBox or Panel)
  ''' in Tab order.
  ''' </summary>
  Public Sub GetControlValues(ByVal RegAppName As String, ByRef Container As Control)

    For I As Integer = 0 To Container.Controls.Count - 1
      For Each ctl As Control In Container.Controls
        If (ctl.TabIndex = I) Then
          GetControlValue(RegAppName, ctl, "")
          GetControlValues(RegAppName, ctl)
        End If
      Next
    Next

  End Sub

  ''' <summary>
  ''' Uses the SaveSetting command to store the properties of a control to the 
  ''' Registry. Does nothing if another type of Control is passed.
  ''' </summary>
  ''' <param name="RegAppName">Registry application name.</param>
  ''' <param name="Cntl">Control for which to save value.</param>
  Public Sub SaveControlValue(ByVal RegAppName As String, ByRef Cntl As Control)

    If (Cntl.Name = "") Then Exit Sub

    Dim strValue As String
    If (TypeOf (Cntl) Is TextBox) Then
      strValue = DirectCast(Cntl, TextBox).Text
    ElseIf (TypeOf (Cntl) Is CheckBox) Then
      strValue = CStr(DirectCast(Cntl, CheckBox).Checked)
    ElseIf (TypeOf (Cntl) Is RadioButton) Then
      strValue = CStr(DirectCast(Cntl, RadioButton).Checked)
    ElseIf (TypeOf (Cntl) Is ComboBox) Then
      With DirectCast(Cntl, ComboBox)
        strValue = CStr(.SelectedIndex)

        'Save items to a semicolon-delimited string
        Dim strItems As String = ""
        For Each strItem As String In .Items
          strItems &= IIf(strItems = "", "", ";") & strItem
        Next
        SaveSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", strItems)

      End With
    ElseIf (TypeOf (Cntl) Is ListBox) Then
      'ComboBoxes and ListBoxes have the same interface for items and selecteditem so
      'we can combine them.  I probably won't be saving any listboxes because saving
      'the items will be too complicated
      With DirectCast(Cntl, ListBox)
        strValue = CStr(.SelectedIndex)
      End With
    ElseIf (TypeOf (Cntl) Is NumericUpDown) Then
      With DirectCast(Cntl, NumericUpDown)
        strValue = CStr(.Value)
      End With
    Else
      Exit Sub
    End If

    SaveSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, strValue)

  End Sub

  ''' <summary>
  ''' Calls SaveControlValue for each control in the form or container (GroupBox or Panel)
  ''' in Tab order.
  ''' </summary>
  ''' <param name="RegAppName">Registry application name.</param>
  ''' <param name="Container">Container for which to look for controls.</param>
  Public Sub SaveControlValues(ByVal RegAppName As String, ByRef Container As Control)

    For I As Integer = 0 To Container.Controls.Count - 1
      For Each ctl As Control In Container.Controls
        If (ctl.TabIndex = I) Then
          SaveControlValue(RegAppName, ctl)
          SaveControlValues(RegAppName, ctl)
        End If
      Next
    Next

  End Sub

End Module
