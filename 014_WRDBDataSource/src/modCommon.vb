Option Strict Off
Option Explicit On 

Imports System.Text
Imports System.Net
Imports System.Globalization
Imports System.Threading

Module modCommon
  ''' <summary>
  ''' The signature matches ThreadExceptionEventHandler, so it can be attached to
  ''' Application.ThreadException. It shows the exception's full ToString text, including the stack
  ''' trace and any inner exceptions, in a modal error box.
  ''' </summary>
  Friend Sub OnThreadException(sender As Object, e As ThreadExceptionEventArgs)
    MessageBox.Show(e.Exception.ToString(), "Unhanded Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
  End Sub

  Friend Function StringFormat(ByVal FormatString As String, ByVal ParamArray Arguments() As Object) As String
    Dim NewFmtString As String

    ' String.Format runs only when arguments are supplied, so a plain message containing literal
    ' braces such as "{x}" passes through without a FormatException.
    If Arguments.Length = 0 Then
      NewFmtString = FormatString
    Else
      NewFmtString = String.Format(FormatString, Arguments)
    End If

    'Convert \\ to \
    NewFmtString = NewFmtString.Replace("\\", ChrW(1))

    'Convert \n, etc. to newline etc.
    NewFmtString = NewFmtString.Replace("\n", vbCr).Replace("\t", vbTab).Replace("\b", "•")
    ' Escaped backslash pairs were parked as ChrW(1) before the escape replacements, so "\\n" is
    ' not read as an escape and ends as a literal backslash followed by n. For example, the
    ' characters a \ \ n b become a ChrW(1) n b, then "a\nb" with a real backslash. Note that "\n"
    ' becomes vbCr alone, not CR+LF, and "\b" becomes a bullet character.
    NewFmtString = NewFmtString.Replace(ChrW(1), "\")

    ' Every message box in this module routes its text through here, so callers write "\n", "\t"
    ' and "\b" markers rather than real control characters.
    StringFormat = NewFmtString
  End Function
  Friend Function StringSplit(ByVal StringToSplit As String, ByVal SeparatorString As String, Optional ByVal RemoveEmptyEntries As Boolean = False) As String()
    Dim Arr() As String
    Dim i As Integer

    ' IIf returns Object. With Option Strict Off it is converted back to StringSplitOptions at run
    ' time. Empty entries are removed before trimming, so a whitespace-only piece survives as "".
    ' For example, "a; ;b" split on ";" gives {"a", "", "b"}.
    Arr = StringToSplit.Split(New String() {SeparatorString}, IIf(RemoveEmptyEntries, StringSplitOptions.RemoveEmptyEntries, StringSplitOptions.None))
    For i = 0 To Arr.Length - 1
      Arr(i) = Arr(i).Trim
    Next
    Return Arr
  End Function
  ''' <summary>
  ''' Returns the WRDB folder under My Documents and creates it if it is missing, so callers can
  ''' write there directly. RelativePath and AbsolutePath build the same base path independently.
  ''' </summary>
  Friend Function MyDataPath() As String
    Dim DocsPath As String
    DocsPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB"
    If Not My.Computer.FileSystem.DirectoryExists(DocsPath) Then My.Computer.FileSystem.CreateDirectory(DocsPath)
    Return DocsPath
  End Function
  ''' <summary>
  ''' The comparison ignores case under the current culture. String.Compare treats two Nothing
  ''' arguments as equal.
  ''' </summary>
  Public Function StringsEqual(ByVal String1 As String, ByVal String2 As String) As Boolean
    Return (String.Compare(String1, String2, True) = 0)
  End Function
  Friend Function FormatSQL(ByVal SqlString As String, Optional ByVal ReplaceDataFields As Boolean = True) As String
    Dim NewSqlString As String
    ' The replacement only happens when the column list appears verbatim, in exactly this order
    ' and with these ", " separators.
    Dim desiredtext As String = "Dta.RecID, Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.LEW_Pct, Dta.Depth_M, Dta.Agency, Dta.CCode, Dta.LCode, Dta.SCode, Dta.QCode, Dta.RCode, Dta.Result, Dta.Validated, Dta.Create_Update, Dta.Owner, Dta.Track_ID"

    ' CRLFs are first turned into "\n" markers. Each marker, including one followed by two spaces
    ' of indentation, then collapses to a single space, so the statement becomes one line before
    ' the keyword breaks are added. For example, "SELECT a FROM t WHERE x=1 AND y=2" ends as
    ' "SELECT a FROM t\n  WHERE x=1\n    AND y=2".
    NewSqlString = SqlString.Replace(vbCrLf, "\n").Replace("\n  ", " ").Replace("\n", " ")
    If ReplaceDataFields Then NewSqlString = NewSqlString.Replace(desiredtext, "<Data_Fields>")
    ' The matches are case-sensitive and need single spaces on both sides. Lower-case keywords, or
    ' keywords next to a parenthesis, are not broken out. The "\n" markers are later expanded by
    ' StringFormat, for example in WarningMsg.
    NewSqlString = NewSqlString.Replace(" WHERE ", "\n  WHERE ")
    NewSqlString = NewSqlString.Replace(" AND ", "\n    AND ")
    NewSqlString = NewSqlString.Replace(" ORDER ", "\n  ORDER ")
    NewSqlString = NewSqlString.Replace(" GROUP ", "\n  GROUP ")
    NewSqlString = NewSqlString.Replace(" LEFT OUTER JOIN ", "\n  LEFT OUTER JOIN ")
    ' UNION is placed on a line of its own, with no indentation, between the two halves.
    NewSqlString = NewSqlString.Replace(" UNION ", "\nUNION\n")
    ' Each semicolon ends a line, so a script with several statements shows one statement per
    ' line.
    NewSqlString = NewSqlString.Replace(";", ";\n")

    FormatSQL = NewSqlString
  End Function
  ''' <summary>
  ''' Display warning message box
  ''' </summary>
  ''' <param name="WarningText">Text of message</param>
  ''' <param name="SQLString">Optional SQL string to display</param>
  ''' <param name="ShowRetryCancel">If True, display Retry and Cancel buttons</param>
  ''' <param name="Caption">Caption of message box</param>
  ''' <returns>DialogResult of message box</returns>
  ''' <remarks></remarks>
  Public Function WarningMsg(ByVal WarningText As String, Optional ByVal SQLString As String = "", Optional ByVal ex As Exception = Nothing, Optional ByVal ShowRetryCancel As Boolean = False, Optional ByVal Caption As String = "WRDB Warning") As DialogResult
    Dim msgtxt As String
    Dim btns As MessageBoxButtons
    Dim icon As MessageBoxIcon

    ' The parts are joined with "\n" markers, which are converted only at the end by StringFormat.
    msgtxt = WarningText
    If SQLString <> "" Then msgtxt &= "\n\nThe SQL statement was:\n\n" & SQLString
    If Not ex Is Nothing Then
      msgtxt &= "\n\nThe error message was:\n\n" & ex.Message
      If Not ex.InnerException Is Nothing Then msgtxt &= "\n\nThe inner error message was:\n\n" & ex.InnerException.Message
    End If
    If ShowRetryCancel Then
      msgtxt &= "\n\nIf the database or table is locked, you can click Retry in a moment to try the query again."
      btns = MessageBoxButtons.RetryCancel
      icon = MessageBoxIcon.Exclamation
    Else
      ' Any "?" in the final text switches the box to OK/Cancel with a question icon. This
      ' includes a "?" inside the SQL or the exception message. Callers that ask a question, such
      ' as RunProgram, test for DialogResult.Cancel.
      If msgtxt.Contains("?") Then
        btns = MessageBoxButtons.OKCancel
        icon = MessageBoxIcon.Question
      Else
        btns = MessageBoxButtons.OK
        icon = MessageBoxIcon.Exclamation
      End If
    End If

    ' Real CRLFs are reduced to CR so that they match the CR that StringFormat produces for "\n".
    ' StringFormat is called without arguments, so braces in SQL text are never treated as format
    ' items.
    Return MessageBox.Show(StringFormat(msgtxt.Replace(vbCrLf, vbCr)), Caption, btns, icon)
  End Function
  Public Function WarningMsgFmt(ByVal WarningTextFormat As String, ByVal ParamArray Args() As Object) As DialogResult
    Dim msgtxt As String

    ' Formatting happens here, so the later StringFormat call in WarningMsg only expands escape
    ' markers. Braces that arrive inside Args are not formatted a second time.
    msgtxt = String.Format(WarningTextFormat, Args)
    Return WarningMsg(msgtxt) 'Use default values for ScriptString, ex and Caption
  End Function
  ''' <summary>
  ''' The wait cursor is cleared and pending messages are processed, so the error form appears with
  ''' a normal cursor over a repainted window.
  ''' </summary>
  Public Sub ErrorMsg(Optional ByVal ErrorText As String = "", Optional ByVal ex As Exception = Nothing)
    Dim msgtxt As String
    Dim ErrorThread As Thread

    Beep()
    Application.UseWaitCursor = False
    Application.DoEvents()

    ' frmError is shown on its own thread. Its single argument is an Object() holding the text and
    ' the exception, because a parameterized thread start takes one object.
    ErrorThread = New Thread(AddressOf LaunchErrorForm)
    ' Windows Forms dialogs require a single-threaded apartment, so the thread must be STA before
    ' Start is called.
    ErrorThread.SetApartmentState(ApartmentState.STA)
    ErrorThread.Start(New Object() {ErrorText, ex})
    ' The caller blocks until the error form closes but keeps pumping its own messages, so its
    ' windows still repaint. Because of the 500 ms sleep, control can return up to half a second
    ' after the form is dismissed.
    While ErrorThread.IsAlive
      Application.DoEvents()
      Thread.Sleep(500)
    End While
  End Sub
  Private Sub LaunchErrorForm(ByVal Args() As Object)
    ' Args(0) is the text and Args(1) is the exception, which may be Nothing. The order must match
    ' the array built in ErrorMsg.
    Dim f As New frmError(CType(Args(0), String), CType(Args(1), Exception))
    f.BringToFront()
    ' The dialog has no owner window and runs its own modal loop on this worker thread.
    f.ShowDialog()
  End Sub
  Public Sub ErrorMsg(ByVal ErrorText As String, ByVal SQLString As String, Optional ByVal ex As Exception = Nothing)
    ' Builds the message with the same "\n" markers that WarningMsg uses, then delegates to the
    ' first overload.
    ErrorMsg(String.Format("{0}\n\nThe SQL statement was:\n\n{1}\n\n", ErrorText, SQLString), ex)
  End Sub
  Public Sub ErrorMsgFmt(ByVal ErrorTextFormat As String, ByVal ParamArray Args() As Object)
    ' The typed Nothing selects the (ErrorText, ex) overload. An untyped Nothing would fit the
    ' (ErrorText, SQLString) overload as well.
    ErrorMsg(String.Format(ErrorTextFormat, Args), CType(Nothing, Exception))
  End Sub
  ''' <summary>Read window attributes from registry</summary>
  ''' <param name="RegAppName">Application name in registry under HKEY_CURRENT_USER\VB and VBA Program Settings</param>
  ''' <param name="FormName">Name of windows form</param>
  ''' <param name="x">Horizontal window position; also used for default values when writing</param>
  ''' <param name="y">Vertical window position; also used for default values when writing</param>
  ''' <param name="w">Window width; also used for default values when writing</param>
  ''' <param name="h">Window height; also used for default values when writing</param>
  ''' <param name="WindowState">Window state</param>
  ''' <remarks></remarks>
  <System.Diagnostics.DebuggerStepThrough()> _
  Public Sub GetWindowPos(ByRef RegAppName As String, ByVal FormName As String, ByRef x As Short, ByRef y As Short, ByRef w As Short, ByRef h As Short, ByRef WindowState As FormWindowState)
    ' The working areas of all screens are combined into one bounding box. The minimums start at
    ' zero, so the combined left and top bounds never exceed zero.
    Dim i, WAxMin, WAyMin, WAxMax, WAyMax As Integer
    Try
      For Each screen As Screen In Screen.AllScreens
        WAxMin = Math.Min(WAxMin, screen.WorkingArea.Left)
        WAyMin = Math.Min(WAyMin, screen.WorkingArea.Top)
        WAxMax = Math.Max(WAxMax, screen.WorkingArea.Right)
        WAyMax = Math.Max(WAyMax, screen.WorkingArea.Bottom)
      Next
      ' A blank form name is stored under the "PrintPreview" section, in the same way
      ' SaveWindowPos does.
      If FormName = "" Then FormName = "PrintPreview"
      ' Each registry read defaults to the value passed in, so on a first run the form keeps its
      ' designer size and position. A stored value that is not numeric or does not fit in a Short
      ' throws and is reported by the Catch block.
      w = CInt(GetSetting(RegAppName, FormName, "W", CStr(w)))
      h = CInt(GetSetting(RegAppName, FormName, "H", CStr(h)))
      x = CInt(GetSetting(RegAppName, FormName, "X", CStr(x)))
      y = CInt(GetSetting(RegAppName, FormName, "Y", CStr(y)))
      'If form is off working area, move into working area
      If (x + w) > WAxMax Then x = WAxMax - w
      ' The window is moved back inside the combined working area: first its right or bottom edge
      ' is pulled in, then its left or top edge is pushed out. For example, with a right bound of
      ' 1920, x=1800 and w=400 becomes x=1520.
      x = Math.Max(WAxMin, x)
      If (y + h) > WAyMax Then y = WAyMax - h
      y = Math.Max(WAyMin, y)
      ' A stored value of 1 sets Maximized. Any other value leaves WindowState as the caller
      ' passed it.
      If CInt(GetSetting(RegAppName, FormName, "Maximized", CStr(0))) = 1 Then
        WindowState = FormWindowState.Maximized
      End If
      Application.DoEvents()
    Catch ex As Exception
      ' Values assigned before the failure keep their new values, because the parameters are
      ' ByRef.
      ErrorMsg("", ex)
    End Try
  End Sub
  ''' <summary>Read window attributes from registry</summary>
  ''' <param name="RegAppName">Application name in registry under HKEY_CURRENT_USER\VB and VBA Program Settings</param>
  ''' <param name="f">Windows form to read</param>
  ''' <remarks></remarks>
  <System.Diagnostics.DebuggerStepThrough()> _
  Public Sub GetWindowPos(ByRef RegAppName As String, ByRef f As Form)
    Dim WindowState As FormWindowState
    Dim i As Integer
    With f
      If .IsMdiChild Then
        ' Form properties passed ByRef are copied back after the call. MDI children restore only
        ' their size, and the position results go into the scratch variable i and are discarded.
        GetWindowPos(RegAppName, .Name, i, i, .Width, .Height, WindowState)
      ElseIf (f.FormBorderStyle = FormBorderStyle.Sizable) Or (f.FormBorderStyle = FormBorderStyle.SizableToolWindow) Then
        ' Sizable forms restore position, size and window state.
        GetWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, WindowState)
        .WindowState = WindowState
      Else
        ' Fixed-border forms restore only their position. Their size comes from the designer, so
        ' the width and height results go into i.
        GetWindowPos(RegAppName, .Name, .Left, .Top, i, i, WindowState)
      End If
    End With
  End Sub
  ''' <summary>Write window attributes to registry</summary>
  ''' <param name="RegAppName">Application name in registry under HKEY_CURRENT_USER\VB and VBA Program Settings</param>
  ''' <param name="FormName">Name of windows form</param>
  ''' <param name="x">Horizontal window position</param>
  ''' <param name="y">Vertical window position</param>
  ''' <param name="w">Window width</param>
  ''' <param name="h">Window height</param>
  ''' <param name="WindowState">Window state</param>
  ''' <remarks></remarks>
  <System.Diagnostics.DebuggerStepThrough()> _
  Public Sub SaveWindowPos(ByVal RegAppName As String, ByVal FormName As String, ByVal x As Short, ByVal y As Short, ByVal w As Short, ByVal h As Short, ByVal WindowState As FormWindowState)
    If FormName = "" Then FormName = "PrintPreview"
    With WindowState
      If (.Minimized <> .Normal) Or (WindowState = .Normal) Then
        SaveSetting(RegAppName, FormName, "W", CStr(w))
        SaveSetting(RegAppName, FormName, "H", CStr(h))
        SaveSetting(RegAppName, FormName, "X", CStr(x))
        SaveSetting(RegAppName, FormName, "Y", CStr(y))
      End If
    End With
    ' The flag is written as 1 or 0, which is the form GetWindowPos reads back.
    SaveSetting(RegAppName, FormName, "Maximized", CStr(IIf(WindowState = FormWindowState.Maximized, 1, 0)))
  End Sub
  ''' <summary>Write window attributes to registry</summary>
  ''' <param name="RegAppName">Application name in registry under HKEY_CURRENT_USER\VB and VBA Program Settings</param>
  ''' <param name="f">Windows form to read</param>
  ''' <remarks></remarks>
  <System.Diagnostics.DebuggerStepThrough()> _
  Public Sub SaveWindowPos(ByVal RegAppName As String, ByVal f As Form)
    With f
      Dim WindowState As Windows.Forms.FormWindowState = .WindowState
      ' The form is set to Normal before its bounds are read, so the saved position and size are
      ' the restored bounds, not the maximized or minimized ones. The original state is still
      ' passed on, so the Maximized flag survives. As a side effect, the form itself is left in
      ' the Normal state.
      If WindowState <> Windows.Forms.FormWindowState.Normal Then .WindowState = Windows.Forms.FormWindowState.Normal
      SaveWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, WindowState)
    End With
  End Sub
  ''' <summary>Read value from registry and place in control</summary>
  ''' <param name="RegAppName">Application name in registry under HKEY_CURRENT_USER\VB and VBA Program Settings</param>
  ''' <param name="Cntl">Control object in which to place registry value</param>
  ''' <param name="DefaultValue">Default value to place in control</param>
  ''' <remarks></remarks>
  Public Sub GetControlValue(ByVal RegAppName As String, ByRef Cntl As Control, Optional ByVal DefaultValue As String = "")
    Dim ValueToAssign As String
    Dim nItemsMax As Integer
    Dim ItemNamesSetting As String
    Dim s As String
    ' Disabled controls, unnamed controls and controls not yet on a form are skipped. Values are
    ' keyed by the form name and then the control name, the same keys SaveControlValue writes.
    If (Not Cntl.Enabled) Or (Cntl.Name = "") Or (Cntl.FindForm() Is Nothing) Then Exit Sub

    ValueToAssign = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, DefaultValue)
    If TypeOf (Cntl) Is TextBox Then
      DirectCast(Cntl, TextBox).Text = ValueToAssign
    ElseIf TypeOf (Cntl) Is CheckBox Then
      ' An empty value becomes "False", so CBool does not throw on a first run.
      If ValueToAssign = "" Then ValueToAssign = "False"
      DirectCast(Cntl, CheckBox).Checked = CBool(ValueToAssign)
    ElseIf TypeOf (Cntl) Is RadioButton Then
      If ValueToAssign = "" Then ValueToAssign = "False"
      ' A radio button is only ever checked here, never cleared. Checking one unchecks the others
      ' in its group, so the stored True value decides the group.
      If CBool(ValueToAssign) Then DirectCast(Cntl, RadioButton).Checked = True
    ElseIf TypeOf (Cntl) Is ComboBox Then
      ' The "<name>_Items" setting is a semicolon-separated item list. It is used only when the
      ' combo box has no items yet.
      ItemNamesSetting = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", "")
      With DirectCast(Cntl, ComboBox)
        ' An editable combo box takes any saved text. A drop-down list takes the saved text only
        ' when it matches one of its items.
        If .DropDownStyle = ComboBoxStyle.DropDown Then
          .Text = ValueToAssign
        Else
          nItemsMax = Val(ValueToAssign)
          If .Items.Count = 0 Then
            For Each s In ItemNamesSetting.Split(";")
              .Items.Add(s)
            Next
          End If
          If .Items.Contains(ValueToAssign) Then .Text = ValueToAssign
        End If
        ' When nothing was restored, the first item is selected so a list-style combo box never
        ' starts blank.
        If (.Text = "") And (.Items.Count > 0) Then .SelectedIndex = 0
      End With
    ElseIf TypeOf (Cntl) Is ListBox Then
      ' List boxes store the selected index as text. An empty value, or an index beyond the
      ' current items, leaves nothing selected.
      If ValueToAssign = "" Then ValueToAssign = "-1"
      Dim i As Integer = Val(ValueToAssign)
      With DirectCast(Cntl, ListBox)
        If i > .Items.Count - 1 Then
          .SelectedIndex = -1
        Else
          .SelectedIndex = i
        End If
      End With
    ElseIf TypeOf (Cntl) Is DateTimePicker Then
      ' With Option Strict Off, Now is converted to a string here. A missing or unparsable saved
      ' value both end as the current date and time.
      If ValueToAssign = "" Then ValueToAssign = Now
      With DirectCast(Cntl, DateTimePicker)
        If IsDate(ValueToAssign) Then
          .Value = CDate(ValueToAssign)
        Else
          .Value = DateTime.Now
        End If
      End With
    End If
  End Sub
  Public Sub GetControlValues(ByVal RegAppName As String, ByRef Container As Control)
    ' Children are visited in TabIndex order, from 0 up to the highest index, and each one is
    ' recursed into, so controls inside panels and group boxes are restored as well. Children
    ' sharing a TabIndex are handled in the same pass. Only the container's children are loaded,
    ' not the container itself.
    For i As Integer = 0 To MaxTabIndex(Container)
      For Each c As Control In Container.Controls
        If c.TabIndex = i Then
          GetControlValue(RegAppName, c, "")
          GetControlValues(RegAppName, c)
        End If
      Next
    Next
  End Sub
  ''' <summary>Write value from control to registry</summary>
  ''' <param name="RegAppName">Application name in registry under HKEY_CURRENT_USER\VB and VBA Program Settings</param>
  ''' <param name="Cntl">Control object to save</param>
  ''' <remarks></remarks>
  Public Sub SaveControlValue(ByVal RegAppName As String, ByRef Cntl As Control)
    Dim ValueToSave As String
    ' The text form written for each control type is the one GetControlValue parses back:
    ' "True"/"False" for check boxes and radio buttons, and the index for list boxes.
    If TypeOf (Cntl) Is TextBox Then
      ValueToSave = DirectCast(Cntl, TextBox).Text
    ElseIf TypeOf (Cntl) Is CheckBox Then
      ValueToSave = DirectCast(Cntl, CheckBox).Checked.ToString
    ElseIf TypeOf (Cntl) Is RadioButton Then
      ValueToSave = DirectCast(Cntl, RadioButton).Checked.ToString
    ElseIf TypeOf (Cntl) Is ComboBox Then
      ValueToSave = DirectCast(Cntl, ComboBox).Text
    ElseIf TypeOf (Cntl) Is ListBox Then
      ValueToSave = DirectCast(Cntl, ListBox).SelectedIndex.ToString
    ElseIf TypeOf (Cntl) Is DateTimePicker Then
      ' The date is saved in the current culture's format and read back with IsDate/CDate under
      ' the culture in effect at that time.
      ValueToSave = DirectCast(Cntl, DateTimePicker).Value.ToString
    Else
      Exit Sub
    End If
    ' Unlike GetControlValue, this writes for disabled controls too. Only the combo box text is
    ' saved here; the "_Items" list is not written.
    SaveSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, ValueToSave)
  End Sub
  Public Sub SaveControlValues(ByVal RegAppName As String, ByRef Container As Control)
    ' Uses the same tab-order recursive walk as GetControlValues, so saving and loading visit
    ' controls in the same order.
    For i As Integer = 0 To MaxTabIndex(Container)
      For Each c As Control In Container.Controls
        If c.TabIndex = i Then
          SaveControlValue(RegAppName, c)
          SaveControlValues(RegAppName, c)
        End If
      Next
    Next
  End Sub
  Private Function MaxTabIndex(ByVal Container As Control) As Integer
    ' Starting at -1 means a container with no children returns -1, and the callers' For loops
    ' then run zero times.
    Dim m As Integer = -1
    For Each c As Control In Container.Controls
      m = Math.Max(m, c.TabIndex)
    Next
    Return m
  End Function
  ''' <summary>Test if Value is DbNull or blank string</summary>
  ''' <param name="Value"></param>
  ''' <param name="DefaultValue"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Friend Function TestNull(ByVal Value As Object, ByVal DefaultValue As Object) As Object
    ' Nothing, DBNull, an empty string, Date.MinValue and a number equal to Single.MinValue all
    ' count as missing and return DefaultValue. For example, TestNull("", "<NULL>") gives
    ' "<NULL>", while TestNull(0, 5) gives 0.
    If IsDBNull(Value) OrElse IsNothing(Value) OrElse _
       (TypeOf Value Is String AndAlso String.IsNullOrEmpty(CType(Value, String))) OrElse _
       (TypeOf Value Is Date AndAlso CDate(Value) = Date.MinValue) OrElse _
       (IsNumeric(Value) AndAlso Val(Value) = Single.MinValue) Then
      Return DefaultValue
    Else
      Return Value
    End If
  End Function
  ''' <summary>
  ''' Every Min and Max overload reads List(0) first, so calling one with no arguments throws
  ''' IndexOutOfRangeException. With a single argument, that argument is returned.
  ''' </summary>
  Friend Function Min(ByVal ParamArray List() As Integer) As Integer
    Dim x As Integer = List(0)
    For i As Short = 1 To UBound(List)
      If List(i) < x Then x = List(i)
    Next
    Return x
  End Function
  Friend Function Min(ByVal ParamArray List() As Double) As Double
    Dim x As Double = List(0)
    For i As Short = 1 To UBound(List)
      If List(i) < x Then x = List(i)
    Next
    Return x
  End Function
  Friend Function Min(ByVal ParamArray List() As Single) As Single
    Dim x As Double = List(0)
    For i As Short = 1 To UBound(List)
      If List(i) < x Then x = List(i)
    Next
    Return x
  End Function
  ''' <summary>
  ''' There is no Option Compare statement, so the &lt; operator compares strings in binary order
  ''' and "Z" sorts before "a". The string Max overload behaves the same way.
  ''' </summary>
  Friend Function Min(ByVal ParamArray List() As String) As String
    Dim x As String = List(0)
    For i As Short = 1 To UBound(List)
      If List(i) < x Then x = List(i)
    Next
    Return x
  End Function
  Friend Function Min(ByVal ParamArray List() As Date) As Date
    Dim x As String = List(0)
    For i As Short = 1 To UBound(List)
      If List(i) < CDate(x) Then x = List(i)
    Next
    Return CDate(x)
  End Function
  ''' <summary>
  ''' These overloads mirror the Min overloads, using &gt; in place of &lt;.
  ''' </summary>
  Friend Function Max(ByVal ParamArray List() As Integer) As Integer
    Dim x As Integer = List(0)
    For i As Short = 1 To UBound(List)
      If List(i) > x Then x = List(i)
    Next
    Return x
  End Function
  Friend Function Max(ByVal ParamArray List() As Double) As Double
    Dim x As Double = List(0)
    For i As Short = 1 To UBound(List)
      If List(i) > x Then x = List(i)
    Next
    Return x
  End Function
  Friend Function Max(ByVal ParamArray List() As Single) As Single
    Dim x As Single = List(0)
    For i As Short = 1 To UBound(List)
      If List(i) > x Then x = List(i)
    Next
    Return x
  End Function
  Friend Function Max(ByVal ParamArray List() As String) As String
    Dim x As String = List(0)
    For i As Short = 1 To UBound(List)
      If List(i) > x Then x = List(i)
    Next
    Return x
  End Function
  Friend Function Max(ByVal ParamArray List() As Date) As Date
    Dim x As String = List(0)
    For i As Short = 1 To UBound(List)
      If List(i) > CDate(x) Then x = List(i)
    Next
    Return CDate(x)
  End Function

  ''' <summary>
  ''' Auto character set lets the runtime bind the Unicode or ANSI entry point of GetShortPathName.
  ''' </summary>
  Private Declare Auto Function GetShortPathName Lib "kernel32.dll" Alias "GetShortPathName" ( _
            ByVal path As String, _
            ByVal shortname As StringBuilder, _
            ByVal maxlen As Integer) As Integer

  Public Function GetShortName(ByVal path As String) As String
    ' Get the short name of the specified existing file.
    Dim shortname As New StringBuilder(259)
    ' The buffer holds 259 characters. The path must name an existing file or folder; otherwise
    ' the API returns 0.
    Dim res As Integer = _
        GetShortPathName(path, shortname, 259)
    ' The IOException carries res, which is 0 at this point, as its HResult.
    If res = 0 Then _
        Throw New System.IO.IOException("Could not retrieve short name", res)
    Return shortname.ToString()
  End Function

  Public Function Proper(ByVal s As String) As String
    ' ToTitleCase leaves all-upper-case words unchanged, so the text is lowered first. For
    ' example, "JOHN SMITH" becomes "John Smith".
    Return Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(s.ToLower)
  End Function
  Public Function GetUserName() As String
    Return Environment.UserName
  End Function

  Public Function ItemIn(ByVal Target As Object, ByVal ParamArray Items() As Object) As Boolean
    Dim nlst As New List(Of Object)

    nlst.AddRange(Items)
    ' Contains uses Object.Equals. A boxed Integer 1 does not match a Long 1, and string matches
    ' are case-sensitive, so ItemIn("a", "A", "b") is False.
    Return nlst.Contains(Target)
  End Function
  Friend Function GetKey(ByVal IniFile As IniFile.clsIniFile, _
                         ByVal SectionName As String, _
                         ByVal KeyName As String, _
                         Optional ByVal DefaultKeyText As String = "") As String
    Dim KeyText As String

    ' An empty result from GetKeyText is replaced by the default, so an empty key and a missing
    ' key behave alike.
    KeyText = IniFile.GetKeyText(SectionName, KeyName)
    If KeyText = "" Then KeyText = DefaultKeyText
    Return KeyText
  End Function
  ''' <summary>
  ''' Recursively converts "\n" and "\t" markers typed in the designer into real line breaks and
  ''' tabs. Tooltips and help strings get both markers; label and text box text gets only "\n".
  ''' Unlike StringFormat, this inserts Environment.NewLine (CR+LF) and has no "\\" escape.
  ''' </summary>
  <System.Diagnostics.DebuggerStepThrough()> _
  Friend Sub ReplaceTooltipAndHelpText(ByVal CtlParent As Control, ByVal Tool As ToolTip, ByVal Help As HelpProvider)
    For Each c As Control In CtlParent.Controls
      If Not Tool Is Nothing Then
        Dim s As String = Tool.GetToolTip(c)
        s = s.Replace("\n", Environment.NewLine)
        s = s.Replace("\t", vbTab)
        Tool.SetToolTip(c, s)
      End If
      If TypeOf c Is Label Then DirectCast(c, Label).Text = DirectCast(c, Label).Text.Replace("\n", Environment.NewLine)
      If TypeOf c Is System.Windows.Forms.TextBox Then DirectCast(c, System.Windows.Forms.TextBox).Text = DirectCast(c, System.Windows.Forms.TextBox).Text.Replace("\n", Environment.NewLine)
      ' GetHelpString returns Nothing for controls that have no help string, which is why it is
      ' tested before Replace is called.
      If Not Help Is Nothing Then
        Dim s As String = Help.GetHelpString(c)
        If Not s Is Nothing Then
          s = s.Replace("\n", Environment.NewLine)
          s = s.Replace("\t", vbTab)
          Help.SetHelpString(c, s)
        End If
      End If
      ReplaceTooltipAndHelpText(c, Tool, Help)
    Next
  End Sub
  ''' <summary>
  ''' Linear interpolation: Y = Y1 + (TargetX-X1)(Y2-Y1)/(X2-X1). For example, X1=0, Y1=10, X2=4,
  ''' Y2=30 and TargetX=1 gives 15. There is no clamping, so targets outside X1..X2 are
  ''' extrapolated.
  ''' </summary>
  Friend Function InterpolateY(ByVal TargetX As Single, ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single) As Single
    ' Equal X values would divide by zero, so the average of the two Y values is returned instead.
    If X1 = X2 Then
      InterpolateY = (Y1 + Y2) / 2
    Else
      InterpolateY = Y1 + ((TargetX - X1) * (Y2 - Y1)) / (X2 - X1)
    End If
  End Function
  ''' <summary>
  ''' The same formula applies, with hours as the X unit. For example, Y1=10 at hour 0 and Y2=22 at
  ''' hour 12 gives 13 at hour 3.
  ''' </summary>
  Friend Function InterpolateY(ByVal TargetT As Date, ByVal T1 As Date, ByVal Y1 As Single, ByVal T2 As Date, ByVal Y2 As Single) As Single
    If T1 = T2 Then
      InterpolateY = (Y1 + Y2) / 2
    Else
      InterpolateY = Y1 + (TargetT.Subtract(T1).TotalHours * (Y2 - Y1)) / T2.Subtract(T1).TotalHours
    End If
  End Function
  Friend Function MyNumber(ByVal Number As String) As Double
    Try
      ' The invariant culture always expects "." as the decimal separator, whatever the user's
      ' locale. Any parse failure, including Nothing, returns 0, which cannot be told apart from a
      ' real zero.
      Return Double.Parse(Number, CultureInfo.InvariantCulture)
    Catch ex As Exception
      Return 0
    End Try
  End Function
  Friend Function MyCDate(ByVal DateString As String) As Date
    Try
      ' On failure, Nothing becomes Date.MinValue, which TestNull treats as missing.
      Return Date.Parse(DateString, CultureInfo.InvariantCulture)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' This must be set before the first call to MyDateTimeFormat, because that result is cached.
  ''' </summary>
  Friend Property DisplaySeconds As Boolean = False
  Friend Function MyDateTimeFormat() As String
    'This determines whether we display m/d/yyyy h:mm or m/d/yyyy h:mm:ss by default
    Static sTemp As String = Nothing
    ' The Static variable keeps the first computed format for the rest of the process.
    If Not String.IsNullOrEmpty(sTemp) Then Return sTemp
    ' HH gives 24-hour time. For en-US with DisplaySeconds False, the result is "MM/dd/yyyy
    ' HH:mm".
    sTemp = MyDateFormat() & " HH:mm" & IIf(DisplaySeconds, ":ss", "")
    Return sTemp
  End Function
  ''' <summary>
  ''' Both the culture check and the pattern are cached on the first call, so later changes to the
  ''' thread culture are ignored.
  ''' </summary>
  Friend Function MyDateFormat() As String
    'This determines whether we display dd/mm/yyyy or mm/dd/yyyy
    Static sTemp As String = Nothing

    If Not String.IsNullOrEmpty(sTemp) Then Return sTemp
    With Thread.CurrentThread.CurrentCulture.DateTimeFormat
      ' en-US uses the zero-padded "MM/dd/yyyy". Other cultures use their own ShortDatePattern,
      ' such as "dd/MM/yyyy" for en-GB.
      sTemp = IIf(Thread.CurrentThread.CurrentCulture.Name = "en-US", "MM/dd/yyyy", .ShortDatePattern)
    End With
    Return sTemp
  End Function
  ''' <summary>
  ''' Accepts "date", "date time", or digit-only shorthand for either part, and returns True only if
  ''' the final parse succeeds.
  ''' </summary>
  Friend Function ParseDateTime(ByVal s As String, ByRef dt As Date) As Boolean
    If s.Trim = "" Then Return False

    Dim Date1String As String = ""
    Dim Time1String As String = ""
    ' The input is split on single spaces without trimming first. A doubled space gives three
    ' tokens and returns False. A leading space, as in " 930", gives an empty date token, so the
    ' date becomes today.
    Dim ary() As String = s.Split(" ")
    If ary.Length = 1 Then
      Date1String = s.Trim
    ElseIf ary.Length = 2 Then
      Date1String = ary(0).Trim
      Time1String = ary(1).Trim
    Else
      Return False
    End If
    Try
      ' An empty date part means today, in short-date form.
      If Date1String = "" Then
        Date1String = Now.Date.ToShortDateString
      End If
      If IsNumeric(Date1String) Then
        ' Digit-only dates are read month-first only when the display format starts with "MM",
        ' which is always so for en-US. Otherwise they are read day-first.
        If MyDateTimeFormat.StartsWith("MM") Then
          Select Case Date1String.Length
            ' The digit count selects the layout. For example, "704" is month 7, day 04, and
            ' "0704" is the same, both in the current year. Five and six digits end in a two-digit
            ' year; seven and eight digits end in four. A month or day out of range throws and
            ' returns False.
            Case 2 : Date1String = New DateTime(Now.Year, Now.Month, CInt(Date1String.Substring(0, 2))).ToShortDateString ' DD
            Case 3 : Date1String = New DateTime(Now.Year, CInt(Date1String.Substring(0, 1)), CInt(Date1String.Substring(1, 2))).ToShortDateString 'MDD
            Case 4 : Date1String = New DateTime(Now.Year, CInt(Date1String.Substring(0, 2)), CInt(Date1String.Substring(2, 2))).ToShortDateString 'MMDD
            ' Two-digit years are expanded by the current calendar's ToFourDigitYear, which uses
            ' that calendar's two-digit-year window.
            Case 5 : Date1String = New DateTime(System.Threading.Thread.CurrentThread.CurrentCulture.Calendar.ToFourDigitYear(CInt(Date1String.Substring(3, 2))), CInt(Date1String.Substring(0, 1)), CInt(Date1String.Substring(1, 2))).ToShortDateString 'MDDYY
            Case 6 : Date1String = New DateTime(System.Threading.Thread.CurrentThread.CurrentCulture.Calendar.ToFourDigitYear(CInt(Date1String.Substring(4, 2))), CInt(Date1String.Substring(0, 2)), CInt(Date1String.Substring(2, 2))).ToShortDateString 'MMDDYY
            Case 7 : Date1String = New DateTime(CInt(Date1String.Substring(3, 4)), CInt(Date1String.Substring(0, 1)), CInt(Date1String.Substring(1, 2))).ToShortDateString 'MDDYYYY
            Case 8 : Date1String = New DateTime(CInt(Date1String.Substring(4, 4)), CInt(Date1String.Substring(0, 2)), CInt(Date1String.Substring(2, 2))).ToShortDateString 'MMDDYYYY
            Case Else : Return False
          End Select
        Else
          Select Case Date1String.Length
            Case 2 : Date1String = New DateTime(Now.Year, Now.Month, CInt(Date1String.Substring(0, 2))).ToShortDateString ' DD
            ' In the day-first layout, three digits are DDM, so "127" is day 12, month 7.
            Case 3 : Date1String = New DateTime(Now.Year, CInt(Date1String.Substring(2, 1)), CInt(Date1String.Substring(0, 2))).ToShortDateString 'DDM
            Case 4 : Date1String = New DateTime(Now.Year, CInt(Date1String.Substring(2, 2)), CInt(Date1String.Substring(0, 2))).ToShortDateString 'DDMM
            Case 5 : Date1String = New DateTime(System.Threading.Thread.CurrentThread.CurrentCulture.Calendar.ToFourDigitYear(CInt(Date1String.Substring(3, 2))), CInt(Date1String.Substring(2, 1)), CInt(Date1String.Substring(0, 2))).ToShortDateString 'DDMYY
            Case 6 : Date1String = New DateTime(System.Threading.Thread.CurrentThread.CurrentCulture.Calendar.ToFourDigitYear(CInt(Date1String.Substring(4, 2))), CInt(Date1String.Substring(2, 2)), CInt(Date1String.Substring(0, 2))).ToShortDateString 'DDMMYY
            Case 7 : Date1String = New DateTime(CInt(Date1String.Substring(3, 4)), CInt(Date1String.Substring(2, 1)), CInt(Date1String.Substring(0, 2))).ToShortDateString 'DDMYYYY
            Case 8 : Date1String = New DateTime(CInt(Date1String.Substring(4, 4)), CInt(Date1String.Substring(2, 2)), CInt(Date1String.Substring(0, 2))).ToShortDateString 'DDMMYYYY
            Case Else : Return False
          End Select
        End If
      End If
      ' Digit-only times: 1 or 2 digits are hours, 3 digits are HMM and 4 digits are HHMM, so
      ' "930" is 9:30. An empty time is not numeric and passes through unchanged.
      If IsNumeric(Time1String) Then
        Select Case Time1String.Length
          Case 1, 2 : Time1String = New DateTime(1, 1, 1, CInt(Time1String), 0, 0).ToShortTimeString 'H or HH
          Case 3 : Time1String = New DateTime(1, 1, 1, CInt(Val(Time1String.Substring(0, 1))), CInt(Val(Time1String.Substring(1, 2))), 0).ToShortTimeString 'HMM
          Case 4 : Time1String = New DateTime(1, 1, 1, CInt(Val(Time1String.Substring(0, 2))), CInt(Val(Time1String.Substring(2, 2))), 0).ToShortTimeString 'HHMM
          Case Else : Return False
        End Select
      End If
      ' The rebuilt text is parsed in the current culture as local time. TryParse overwrites dt
      ' even when it fails, while the earlier False returns leave dt untouched.
      Return DateTime.TryParse(Date1String & " " & Time1String, Thread.CurrentThread.CurrentCulture.DateTimeFormat, DateTimeStyles.AssumeLocal, dt)
    Catch ex As Exception
      Return False
    End Try
  End Function
  ''' <summary>
  ''' Checks this control's site, then each parent's in turn. It returns True as soon as any
  ''' ancestor is sited in design mode, and False when the chain ends.
  ''' </summary>
  Friend Function IsDesignMode(ByVal Cntl As Control) As Boolean
    If Cntl Is Nothing Then Return False
    If Not Cntl.Site Is Nothing AndAlso Cntl.Site.DesignMode Then
      Return True
    Else
      Return IsDesignMode(Cntl.Parent)
    End If
  End Function
  <System.Diagnostics.DebuggerStepThrough()> _
  Friend Function IsFileOpen(ByVal filename As String) As Boolean
    Dim fi As New System.IO.FileInfo(filename)
    Try
      ' Opening the file for read/write with no sharing succeeds only if no other handle has it
      ' open. The handle is closed at once.
      fi.Open(IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None).Close()
      Return False
    Catch ex As Exception
      ' Only sharing and lock violations count as "open". A missing file or denied access returns
      ' False.
      If TypeOf ex Is IO.IOException AndAlso IsFileLocked(ex) Then
        ' lock violation
        Return True
      Else
        Return False
      End If
    End Try
  End Function
  Private Function IsFileLocked(ByVal exception As Exception) As Boolean
    Dim r As Integer
    r = System.Runtime.InteropServices.Marshal.GetHRForException(exception)
    ' For Win32-based HRESULTs, the low 16 bits hold the Win32 error code. Codes 32 and 33 are the
    ' sharing-violation and lock-violation codes.
    r = r And 65535
    ' Returns True only for sharing-violation (32) or lock-violation (33) codes; any other error
    ' code gives False.
    Return (r = &H20 OrElse r = &H21)
  End Function
  ''' <summary>
  ''' Encrypt a string using Microsoft's DES algorythm
  ''' </summary>
  ''' <param name="strText">The text to be encrypted</param>
  ''' <returns>An encrypted string using system security (not as secure as pgp or truecrypt or..., but resonably good)</returns>
  ''' <remarks>strText and encrypted result are in UTF-8 code</remarks>
  Friend Function EncryptText(ByVal strText As String) As String
    ' EncryptText and DecryptText must use the same key constant. Text can only be decrypted with
    ' the key that encrypted it.
    Const strEncrKey As String = "<ENCRYPTION_KEY>"
    Return Encrypt(strText, strEncrKey)
  End Function

  <System.Diagnostics.DebuggerStepThrough()> _
  Friend Function DecryptText(ByVal strText As String) As String
    Const strDecrKey As String = "<ENCRYPTION_KEY>"
    Return Decrypt(strText, strDecrKey)
  End Function

  ''' <summary>
  ''' Encrypt a string using Microsoft's DES algorythm
  ''' </summary>
  ''' <param name="strText">The text to be encrypted</param>
  ''' <param name="strEncrKey">Don't need to always use the same password... anytime you change the password, all prior text must be decrypted using the password in use at the time it was encrypted.</param>
  ''' <returns>String</returns>
  ''' <remarks>The string is encoded to utf-8 so that any characters can be encrypted</remarks>
  Private Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
    'http://www.codeproject.com/Tips/74184/Encrypting-password-in-config-file

    Dim byKey() As Byte = {}
    ' Encrypt and Decrypt use the same fixed eight-byte IV; both must match for decryption to
    ' succeed.
    Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

    ' Empty text is returned as empty, without encryption, and Decrypt maps "" back to "".
    If strText = "" Then Return ""
    ' The first eight characters of the key must encode to exactly eight UTF-8 bytes, which is the
    ' DES key size; otherwise CreateEncryptor throws. Eight ASCII characters meet this rule.
    byKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
    Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()
    Dim inputByteArray() As Byte = Encoding.UTF8.GetBytes(strText)
    Dim ms As New System.IO.MemoryStream()
    Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateEncryptor(byKey, IV), System.Security.Cryptography.CryptoStreamMode.Write)
    cs.Write(inputByteArray, 0, inputByteArray.Length)
    ' FlushFinalBlock writes the last padded block, so the cipher text is a multiple of 8 bytes.
    ' For example, 5 bytes of text give 8 bytes, or 12 Base64 characters.
    cs.FlushFinalBlock()
    Return Convert.ToBase64String(ms.ToArray())
  End Function

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String

    If strText = "" Then Return ""

    Dim byKey() As Byte = {}
    Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
    Dim inputByteArray() As Byte = New Byte(strText.Length) {}

    Try
      byKey = System.Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 8))
      Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()
      inputByteArray = Convert.FromBase64String(strText)
      Dim ms As New System.IO.MemoryStream()
      Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateDecryptor(byKey, IV), System.Security.Cryptography.CryptoStreamMode.Write)
      cs.Write(inputByteArray, 0, inputByteArray.Length)
      cs.FlushFinalBlock()
      Decrypt = System.Text.Encoding.UTF8.GetString(ms.ToArray())
    Catch ex As Exception
      ' A bad Base64 string or a padding error surfaces as this one ApplicationException. The
      ' original exception is not attached.
      Throw New ApplicationException("Unable to decrypt password; please respecify.")
    End Try

  End Function

  Public Function RelativePath(ByVal Path As String) As String
    Dim WRDBPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB\"
    ' The My Documents\WRDB\ prefix is removed ignoring case, so "…\WRDB\Data\x.mdb" becomes
    ' "Data\x.mdb". The folder itself and paths outside it are returned unchanged.
    If IO.Path.IsPathRooted(Path) AndAlso Path.StartsWith(WRDBPath, StringComparison.OrdinalIgnoreCase) AndAlso Not String.Equals(WRDBPath, Path, StringComparison.OrdinalIgnoreCase) Then
      Return Path.Substring(WRDBPath.Length)
    Else
      Return Path
    End If
  End Function
  Public Function AbsolutePath(ByVal Path As String, Optional ByVal Ext As String = "") As String
    ' An empty path stays empty rather than becoming the WRDB folder.
    If Path = "" Then Return ""
    Dim WRDBPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB"
    If Not IO.Path.IsPathRooted(Path) Then
      ' Relative paths are put under the WRDB folder, and Ext is added unless the path already
      ' ends with it. For example, "proj" and "proj.wrp" with Ext ".wrp" both become
      ' "…\WRDB\proj.wrp".
      Return WRDBPath & "\" & Path & IIf(Ext <> "" AndAlso Path.EndsWith(Ext, StringComparison.OrdinalIgnoreCase), "", Ext)
    Else
      Return Path
    End If
  End Function
  Public Function RunProgram(ByVal RegAppName As String, ByVal Filename As String, _
                             ByVal DefaultPath As String, ByVal Arguments As String, _
                             ByVal ErrorMsg As String, _
                             Optional ByVal WorkingPath As String = "", Optional ByVal StandardOutputFile As String = "") As Boolean
    Dim ProgramPath As String
    Try
      ' The last folder used for each program is remembered under the "ProgramPath" section, keyed
      ' by file name.
      ProgramPath = GetSetting(RegAppName, "ProgramPath", Filename, DefaultPath)
      'prompt for location of program if file is not found
      Do
        If Not ProgramPath.EndsWith("\") Then ProgramPath &= "\"
        If My.Computer.FileSystem.FileExists(ProgramPath & Filename) Then Exit Do
        ' Backslashes in the path are doubled because the message passes through StringFormat.
        ' Otherwise a folder such as "\new" would gain a line break. The "?" in the text makes
        ' WarningMsg offer OK/Cancel.
        If WarningMsgFmt("The requested program ({0}) was not found on the expected path ({1}).\n\n{2}\n\nDo you want to reselect the program path? Click OK to browse to a new location where the program is stored, or Cancel to abort.", Filename, ProgramPath.Replace("\", "\\"), ErrorMsg) = DialogResult.Cancel Then Return False
        Dim FolderBrowserDialog1 As New FolderBrowserDialog
        FolderBrowserDialog1.Description = "Select folder containing program " & Filename
        FolderBrowserDialog1.ShowNewFolderButton = False
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
          ProgramPath = FolderBrowserDialog1.SelectedPath
          FolderBrowserDialog1.Dispose()
        Else
          FolderBrowserDialog1.Dispose()
          Return False
        End If
      Loop
      ' The folder is saved only once the file is found, so the next call skips the prompt.
      SaveSetting(RegAppName, "ProgramPath", Filename, ProgramPath)
      Dim startInfo As New ProcessStartInfo(ProgramPath & Filename, Arguments)
      If WorkingPath <> "" Then startInfo.WorkingDirectory = WorkingPath
      ' Redirecting standard output requires UseShellExecute to be False.
      If StandardOutputFile <> "" Then
        startInfo.RedirectStandardOutput = True
        startInfo.UseShellExecute = False
      End If
      ' Without an output file, the method returns right after starting the process and does not
      ' wait for it.
      Dim fRunMaker As Process = Process.Start(startInfo)
      If StandardOutputFile <> "" Then
        ' Output is read to the end before WaitForExit. This way a child process that fills its
        ' output pipe cannot stall both sides.
        Dim s As String = fRunMaker.StandardOutput.ReadToEnd
        If s <> "" Then
          ' With an empty WorkingPath, the output file lands relative to the current directory.
          ' Empty output writes no file.
          Dim tw As New IO.StreamWriter(IO.Path.Combine(WorkingPath, StandardOutputFile), False)
          tw.Write(s)
          tw.Close()
          tw.Dispose()
        End If
        fRunMaker.WaitForExit()
      End If
      Return True
    Catch ex As Exception
      ' Any failure, including a failure to start the process or to write the output, returns
      ' False with no message shown.
      Return False
    End Try
  End Function
  Public Sub SetDefaultProxy()
    'Retrieve the network credentials used for HTTP transactions.
    Dim proxy As IWebProxy = WebRequest.GetSystemWebProxy
    ' Every later WebRequest in the process uses the system proxy with the current user's
    ' credentials, so this should run before the first request.
    proxy.Credentials = CredentialCache.DefaultCredentials
    'Set the proxy to the WebRequest class.
    WebRequest.DefaultWebProxy = proxy
  End Sub
  Public Function GetCSVList(lst As List(Of String)) As String
    Dim sQuotedText As String = ""
    For Each s As String In lst
      If sQuotedText <> "" Then sQuotedText &= ", "
      ' Items are joined with ", ". Nothing or empty items appear as "<NULL>", so {"a", "", "b"}
      ' gives "a, <NULL>, b". No quoting is added.
      sQuotedText &= TestNull(s, "<NULL>")
    Next
    Return sQuotedText
  End Function

  ''' <summary>The items joined with commas (no spaces), e.g. for an ORDER BY list.</summary>
  Public Function ArrayToCSV(lst As IEnumerable(Of String)) As String
    Return String.Join(",", lst)
  End Function

  ''' <summary>A new file name in the temporary folder, e.g. CreateTempFile("tmp", "bmd").</summary>
  Public Function CreateTempFile(Prefix As String, Extension As String) As String
    ' The random name's own extension is dropped and the prefix is added. Leading dots are trimmed
    ' from Extension, so "bmd" and ".bmd" give the same result. Only a name is produced; no file
    ' is created.
    Return IO.Path.Combine(IO.Path.GetTempPath, Prefix & IO.Path.GetFileNameWithoutExtension(IO.Path.GetRandomFileName) & "." & Extension.TrimStart("."c))
  End Function

  ''' <summary>Clears the status text and hides the progress bar of the form's status strip.</summary>
  Public Sub WriteProgress(Frm As Form)
    ' A value of -1 hides the bar. The empty text also resets the cursor to the default.
    WriteProgress(Frm, -1, 0, "")
  End Sub

  ''' <summary>Shows a status text in the form's status strip.</summary>
  Public Sub WriteProgress(Frm As Form, FormatString As String, ParamArray Args() As Object)
    ' A non-empty text turns the form's cursor into the wait cursor until WriteProgress(Frm) is
    ' called.
    WriteProgress(Frm, -1, 0, FormatString, Args)
  End Sub

  ''' <summary>Shows a status text, and Value of MaxValue in the progress bar (hidden when Value is negative), in the first
  ''' label and progress bar of the form's status strip.</summary>
  Public Sub WriteProgress(Frm As Form, Value As Long, MaxValue As Long, FormatString As String, ParamArray Args() As Object)
    ' Only a StatusStrip that is a direct child of the form is found. Without one, the call does
    ' nothing.
    If Frm Is Nothing Then Exit Sub
    Dim ss As StatusStrip = Frm.Controls.OfType(Of StatusStrip).FirstOrDefault
    If ss Is Nothing Then Exit Sub
    Dim lbl As ToolStripStatusLabel = ss.Items.OfType(Of ToolStripStatusLabel).FirstOrDefault
    Dim pb As ToolStripProgressBar = ss.Items.OfType(Of ToolStripProgressBar).FirstOrDefault
    ' String.Format runs only when arguments are supplied, so literal braces in a plain message
    ' are left alone.
    If lbl IsNot Nothing Then lbl.Text = If(Args.Length = 0, FormatString, String.Format(FormatString, Args))
    If pb IsNot Nothing Then
      pb.Visible = Value >= 0
      ' Maximum is raised to at least Value so that setting Value cannot exceed it. For example,
      ' Value 120 with MaxValue 100 sets Maximum to 120 and shows a full bar.
      If Value >= 0 Then pb.Maximum = CInt(Math.Max(Value, MaxValue)) : pb.Value = CInt(Value)
    End If
    ' The cursor follows the text: empty text restores the default cursor, and any other text
    ' shows the wait cursor.
    Frm.Cursor = If(FormatString = "", Cursors.Default, Cursors.WaitCursor)
    ' Refresh repaints at once, so progress stays visible while long work runs on the UI thread.
    ss.Refresh()
  End Sub

  Public Function RemoveBrackets(s As String) As String
    ' Every square bracket is removed, not only the enclosing pair, so "[Station ID]" becomes
    ' "Station ID".
    Return s.Replace("[", "").Replace("]", "")
  End Function
End Module
