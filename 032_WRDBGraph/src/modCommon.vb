Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports s = System.Windows.Forms.FormWindowState
Imports MSVB = Microsoft.VisualBasic
Imports WRDB.Graph.modGraph
Imports System.Threading
Imports System.Reflection
Imports System.Linq
Imports System.IO

''' <summary>
''' Shared helpers for the graphing program. The module draws rotated and aligned text, maps between
''' user and pixel coordinates, and shows error and warning dialogs. It saves and restores window
''' positions and control values through GetSetting and SaveSetting, and reports progress on a
''' form's status strip. It also formats and splits strings, builds dates and relative paths,
''' encrypts short strings, and loads assemblies by reflection. Several helpers pair up:
''' ListToString with StringToList, Save with Get for window and control settings, Encrypt with
''' Decrypt, and MyCDate with TestNull. Each pair relies on the same separators, keys and sentinel
''' values on both sides.
''' </summary>
Module modCommon
    ''' <summary>
    ''' Win32 window lookup by class or title. Auto picks the ANSI or Unicode entry point, and the
    ''' result is IntPtr.Zero when no window matches.
    ''' </summary>
    Public Declare Auto Function FindWindow Lib "USER32.DLL" (ByVal lpClassName As String, _
ByVal lpWindowName As String) As IntPtr

    Public Declare Auto Function SetForegroundWindow Lib "USER32.DLL" (ByVal hWnd As IntPtr) As Boolean

    ''' <summary>
    ''' Draws Text with its anchor at (X, Y), rotated counter-clockwise by AngleCCW degrees. The
    ''' graphics state is saved before the transforms and restored afterwards, so the caller's
    ''' transform is left as it was. A font or brush is created only when the caller passed none,
    ''' and only those are disposed here; a caller's own objects are never disposed.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub DrawText(g As Graphics, Text As String, X As Integer, Y As Integer, _
    Optional AngleCCW As Single = 0, Optional HorizontalAlignment As StringAlignment = StringAlignment.Near, _
     Optional VerticalAlignment As StringAlignment = StringAlignment.Near, Optional Font As Font = Nothing, _
    Optional Brush As Brush = Nothing)
        Dim OwnFont As Boolean = Font Is Nothing, OwnBrush As Boolean = Brush Is Nothing
        If Font Is Nothing Then Font = New Font("Arial", 10)
        If Brush Is Nothing Then Brush = New SolidBrush(Color.Black)
        Dim gs As Drawing2D.GraphicsState = g.Save
        ' Append puts the translation after any existing transform, and the rotation below is
        ' prepended. Together the text turns about its own anchor point rather than about the
        ' origin.
        g.TranslateTransform(X, Y, Drawing2D.MatrixOrder.Append)
        ' GDI+ angles turn clockwise on screen, so the angle is negated to make positive values
        ' turn counter-clockwise.
        g.RotateTransform(-AngleCCW)
        Dim sf As New Drawing.StringFormat
        sf.Alignment = HorizontalAlignment
        sf.LineAlignment = VerticalAlignment
        g.DrawString(Text, Font, Brush, 0, 0, sf)
        g.Restore(gs)
        sf.Dispose()
        If OwnFont Then Font.Dispose()
        If OwnBrush Then Brush.Dispose()
    End Sub

    ''' <summary>
    ''' PointF overload; the coordinates are rounded to integers by CInt before drawing.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub DrawText(g As Graphics, Text As String, Pt As PointF, _
        Optional AngleCCW As Single = 0, Optional HorizontalAlignment As StringAlignment = StringAlignment.Near, _
         Optional VerticalAlignment As StringAlignment = StringAlignment.Near, Optional Font As Font = Nothing, _
    Optional Brush As Brush = Nothing)
        DrawText(g, Text, CInt(Pt.X), CInt(Pt.Y), AngleCCW, HorizontalAlignment, VerticalAlignment, Font, Brush)
    End Sub

    ''' <summary>Determine whether the target equals any of the items.</summary>
    ''' <param name="Target">Value to look for.</param>
    ''' <param name="Items">Values to compare against.</param>
    ''' <returns>True if a match is found.</returns>
    Public Function ItemIn(Target As Object, ParamArray Items() As Object) As Boolean
        ' Uses Visual Basic's late-bound = on Object values, so values of different types are
        ' converted before they are compared. The first match ends the loop.
        For Each o As Object In Items
            If Target = o Then Return True
        Next o
        Return False
    End Function

    ''' <summary>
    ''' Matches on each open form's Name property, not on its caption.
    ''' </summary>
    Public Function FormIsLoaded(ByRef FormName As String) As Boolean
        Dim f As Form
        For Each f In Application.OpenForms
            If f.Name = FormName Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Shows the error form and blocks the caller until that form closes. The caller's message loop
    ''' keeps running meanwhile, so its windows still repaint.
    ''' </summary>
    Public Sub ErrorMsg(Optional ErrorText As String = "", Optional ex As Exception = Nothing)
        ' Ensure busy cursor is removed and mouse moves normally.
        Beep()
        ' A wait cursor left by WriteProgress would otherwise stay over the error dialog.
        Application.UseWaitCursor = False
        Application.DoEvents()

        ' launch the form in a new thread
        Dim errFormThread As New Thread(AddressOf LaunchErrorForm)
        ' Windows Forms dialogs need a single-threaded apartment. The error form therefore gets
        ' its own STA thread instead of borrowing whatever thread reported the error.
        errFormThread.SetApartmentState(ApartmentState.STA)
        errFormThread.Start(New Object() {ErrorText, ex})

        ' Polls every 500 ms and pumps messages in between, so the calling UI stays responsive but
        ' cannot go on until the dialog is dismissed.
        While errFormThread.IsAlive()
            Application.DoEvents()
            Thread.Sleep(500)
        End While
    End Sub

    ''' <summary>
    ''' Args(0) is the message text and Args(1) the exception, which may be Nothing, as packed by
    ''' ErrorMsg.
    ''' </summary>
    Private Sub LaunchErrorForm(ByVal Args() As Object)
        ' launch the error form here
        Dim errForm As New frmError(CStr(Args(0)), CType(Args(1), Exception))
        errForm.BringToFront()
        errForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Applies String.Format only when arguments are given, so braces in plain text survive. It
    ''' then turns the escapes \n, \t and \b into a carriage return, a tab and a bullet.
    ''' </summary>
    Friend Function StringFormat(FormatString As String, ParamArray Arguments() As Object) As String
        If Arguments.Length = 0 Then
            StringFormat = FormatString
        Else
            StringFormat = String.Format(FormatString, Arguments)
        End If
        ' A NUL char holds each doubled backslash while the escapes are replaced. Example: the
        ' input a\\n becomes a, NUL, n, so no \n escape is found, and the NUL then turns back into
        ' one backslash, giving a\n literally.
        StringFormat = StringFormat.Replace("\\", vbNullChar) ' Make backslash sequence literal by specifying a double backslash.
        StringFormat = StringFormat.Replace("\n", vbCr).Replace("\t", vbTab).Replace("\b", "•")
        StringFormat = StringFormat.Replace(vbNullChar, "\")

    End Function

    Friend Function StringSplit(StringToSplit As String, SeparatorString As String, _
        Optional RemoveEmptyEntries As Boolean = False, Optional TrimEntries As Boolean = True) As String()
        ' Empty entries are removed before trimming. Entries made only of spaces therefore become
        ' empty strings and are kept: "a; ;b" split on ";" with removal gives a, "" and b.
        StringSplit = StringToSplit.Split(New String() {SeparatorString}, IIf(RemoveEmptyEntries, StringSplitOptions.RemoveEmptyEntries, StringSplitOptions.None))
        If TrimEntries Then
            For i As Integer = 0 To StringSplit.Length - 1
                StringSplit.SetValue(CStr(StringSplit.GetValue(i)).Trim, i)
            Next i
        End If
    End Function

    Friend Function ListToString(Lst As List(Of String)) As String
        Return ListToString(Lst.ToArray)
    End Function

    ''' <summary>
    ''' Puts a semicolon before every item and then drops the first one. For example {"a","b"} gives
    ''' ";a;b" and then "a;b", while an empty array gives "". This is the format that StringToList
    ''' reads back.
    ''' </summary>
    Friend Function ListToString(Lst() As String) As String
        Dim sb As Text.StringBuilder = New Text.StringBuilder
        For Each l As String In Lst
            sb.Append(";")
            sb.Append(l)
        Next
        If sb.Length > 0 Then sb.Remove(0, 1)
        Return sb.ToString
    End Function

    Friend Function StringToList(s As String) As List(Of String)
        Dim result As New List(Of String)
        ' An empty or Nothing string gives an empty list, not a list holding one empty item. So a
        ' list holding only "" does not survive a round trip through ListToString.
        If Not String.IsNullOrEmpty(s) Then result.AddRange(s.Split(";"c))
        Return result
    End Function

    Friend Function WarningMsg(ByVal MessageText As String, ParamArray Arguments() As Object) As DialogResult
        ' Any question mark in the message gives OK and Cancel buttons, so callers can ask a
        ' question; otherwise only OK is shown. The text goes through StringFormat, so \n and the
        ' other escapes work.
        Return MessageBox.Show(StringFormat(MessageText, Arguments), "Warning", CType(IIf(MessageText.Contains("?"), MessageBoxButtons.OKCancel, MessageBoxButtons.OK), MessageBoxButtons), MessageBoxIcon.Exclamation)
    End Function


    Public Function WarningMsgFmt(WarningTextFormat As String, ParamArray Args() As Object) As DialogResult
        ' Formats with String.Format first, then passes no arguments. WarningMsg therefore only
        ' applies the backslash escapes.
        Return WarningMsg(String.Format(WarningTextFormat, Args))
    End Function

    ''' <summary>
    ''' Same escape handling as WarningMsg, but always with Yes, No and Cancel buttons.
    ''' </summary>
    Friend Function WarningMsgYesNoCancel(MessageText As String, ParamArray Arguments() As Object) As DialogResult
        Return MessageBox.Show(StringFormat(MessageText, Arguments), "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
    End Function

    Friend Function SaveChangesWarning(FileName As String) As DialogResult
        ' The setting defaults to "True" when absent. CBool throws if the stored text is not a
        ' Boolean.
        Dim Prompt As Boolean = CBool(GetSetting(REGAPP, "General", "SuppressSavePrompt", "True"))
        ' An untitled document with this setting True returns No without showing anything, so
        ' unsaved new files are discarded silently.
        If FileName = "" And Prompt Then Return DialogResult.No
        Dim m As String = String.Format("The information in the {0} file has changed.\n\nDo you want to save the changes?", IIf(FileName = "", "Untitled", FileName)).Replace("\n", vbCr)
        Return MessageBox.Show(m, "WRDB", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

    Public Function Proper(s As String) As String
        ' Lower-cases first because ToTitleCase leaves all-capital words unchanged. For example
        ' "WATER QUALITY" becomes "Water Quality".
        Return My.Application.Culture.TextInfo.ToTitleCase(s.ToLower)
    End Function

    Public Sub Remove(words As List(Of String), value As String,
    compareType As StringComparison, Optional removeAll As Boolean = True)

        ' removeAll drops every match; otherwise only the first match by index is removed, and no
        ' match leaves the list unchanged.
        If removeAll Then
            words.RemoveAll(Function(x) x.Equals(value, compareType))
        Else
            Dim idx As Integer = words.FindIndex(Function(x) x.Equals(value, compareType))
            If idx >= 0 Then words.RemoveAt(idx)
        End If
    End Sub

    ''' <summary>
    ''' Returns DefaultValue when Value counts as missing: an empty string, a NaN or Single.MinValue
    ''' Single, a NaN Double, DateTime.MinValue, Nothing or DBNull. Any other value is returned
    ''' unchanged.
    ''' </summary>
    Friend Function TestNull(Value As Object, DefaultValue As Object) As Object
        If TypeOf Value Is String Then
            If String.IsNullOrEmpty(CStr(Value)) Then Return DefaultValue Else Return Value
        ElseIf TypeOf Value Is Single AndAlso Single.IsNaN(CType(Value, Single)) Then
            If Single.IsNaN(CType(Value, Single)) Then Return DefaultValue Else Return Value
        ElseIf TypeOf Value Is Single Then
            If Value = Single.MinValue Then Return DefaultValue Else Return Value
        ElseIf TypeOf Value Is Double Then
            If Double.IsNaN(CDbl(Value)) Then Return DefaultValue Else Return Value
        ElseIf TypeOf Value Is DateTime Then
            ' Pairs with MyCDate, which returns DateTime.MinValue when parsing fails.
            If Value = DateTime.MinValue Then Return DefaultValue Else Return Value
        Else
            If IsNothing(Value) Then Return DefaultValue
            If IsDBNull(Value) Then Return DefaultValue
            Return Value
        End If
    End Function

    ''' <summary>
    ''' Builds a name inside a per-application folder under the user's temp path and creates that
    ''' folder when it is absent; the file itself is not created. GetRandomFileName already has an
    ''' extension, which ChangeExtension replaces. For example "plot" and "png" give
    ''' ...\plot&lt;random&gt;.png.
    ''' </summary>
    Public Function CreateTempFile(Prefix As String, Extension As String) As String
        If Not Extension.StartsWith(".") Then Extension = "." & Extension
        Dim Dir As String = IO.Path.GetTempPath & REGAPP & "\"
        If Not My.Computer.FileSystem.DirectoryExists(Dir) Then My.Computer.FileSystem.CreateDirectory(Dir)
        Return Dir & IO.Path.ChangeExtension(Prefix & IO.Path.GetRandomFileName(), Extension)
    End Function

    ''' <summary>
    ''' Same folder as the overload above, but with a fixed name, so repeated calls return the same
    ''' path.
    ''' </summary>
    Public Function CreateTempFile(FileName As String) As String
        Dim Dir As String = IO.Path.GetTempPath & REGAPP & "\"
        If Not My.Computer.FileSystem.DirectoryExists(Dir) Then My.Computer.FileSystem.CreateDirectory(Dir)
        Return Dir & FileName
    End Function

    Public Function RemoveBrackets(s As String) As String
        Return s.Replace("[", "").Replace("]", "")
    End Function

    ''' <summary>
    ''' Walks the whole control tree depth-first and turns \n and \t in each help string into real
    ''' line breaks and tabs.
    ''' </summary>
    Public Sub FixHelpText(ByRef Ctl As Control, ByRef Hp As HelpProvider)
        For Each c As Control In Ctl.Controls
            Dim HelpString As String = Hp.GetHelpString(c)
            If Not String.IsNullOrEmpty(HelpString) Then
                Hp.SetHelpString(c, HelpString.Replace("\n", vbCr).Replace("\t", vbTab))
            End If
            FixHelpText(c, Hp)
        Next
    End Sub

    ''' <summary>
    ''' Looks only at the form's direct children and stops at the first StatusStrip. Within that
    ''' strip, the last label and the last progress bar found are the ones returned. Both outputs
    ''' stay Nothing when there is no strip.
    ''' </summary>
    Private Sub FindStatusBar(ByRef frm As Form, ByRef tssl As ToolStripStatusLabel, ByRef tspb As ToolStripProgressBar)
        tssl = Nothing
        tspb = Nothing
        For Each c As Control In frm.Controls
            If TypeOf c Is StatusStrip Then
                For Each tsi As ToolStripItem In CType(c, StatusStrip).Items
                    If TypeOf tsi Is ToolStripStatusLabel Then
                        tssl = CType(tsi, ToolStripStatusLabel)
                    ElseIf TypeOf tsi Is ToolStripProgressBar Then
                        tspb = CType(tsi, ToolStripProgressBar)
                    End If
                Next
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ends a progress run: hides the bar, clears the status text and removes the wait cursors set
    ''' by the other overloads.
    ''' </summary>
    Public Sub WriteProgress(Frm As Object)
        Dim tssl As ToolStripStatusLabel = Nothing
        Dim tspb As ToolStripProgressBar = Nothing

        FindStatusBar(Frm, tssl, tspb)

        If tspb IsNot Nothing Then tspb.Visible = False
        If tssl IsNot Nothing Then
            tssl.Text = ""
            tssl.Owner.Refresh()
        End If
        Application.UseWaitCursor = False
        CType(Frm, Form).Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows a text-only status message, hides the bar and sets wait cursors until the no-argument
    ''' overload clears them.
    ''' </summary>
    Public Sub WriteProgress(Frm As Object, FormatString As String, ParamArray Args() As Object)
        Dim tssl As ToolStripStatusLabel = Nothing
        Dim tspb As ToolStripProgressBar = Nothing
        If Frm Is Nothing Then Exit Sub

        FindStatusBar(Frm, tssl, tspb)

        If tspb IsNot Nothing Then tspb.Visible = False
        If tssl IsNot Nothing Then
            tssl.Text = String.Format(FormatString, Args)
            tssl.Owner.Refresh()
        End If
        Application.UseWaitCursor = True
        CType(Frm, Form).Cursor = Cursors.WaitCursor
        Application.DoEvents()
    End Sub

    Public Sub WriteProgress(Frm As Object, Value As Long, MaxValue As Long, FormatString As String, ParamArray Args() As Object)
        ' LastTick is a Static shared by every call of this overload. Updates arriving within 100
        ' ms of the last one are dropped, which keeps tight loops from spending their time on
        ' repaints.
        Static LastTick As Int32 = My.Computer.Clock.TickCount
        If Frm Is Nothing Then Exit Sub
        If My.Computer.Clock.TickCount - LastTick < 100 Then Exit Sub
        Dim tssl As ToolStripStatusLabel = Nothing
        Dim tspb As ToolStripProgressBar = Nothing
        FindStatusBar(Frm, tssl, tspb)

        If tspb IsNot Nothing Then
            With tspb
                ' The maximum is raised to Value when Value overshoots, so setting Value cannot go
                ' out of range. For example Value 150 with MaxValue 100 sets Maximum to 150 and
                ' shows a full bar.
                .Maximum = CInt(Math.Max(Value, MaxValue))
                .Value = CInt(Value)
                .Style = ProgressBarStyle.Blocks
                .Visible = True
                .Owner.Refresh()
            End With
        End If
        If tssl IsNot Nothing Then
            tssl.Text = String.Format(FormatString, Args)
            tssl.Owner.Refresh()
        End If
        CType(Frm, Form).Cursor = Cursors.WaitCursor
        Application.DoEvents()
        LastTick = My.Computer.Clock.TickCount
    End Sub

    ''' <summary>
    ''' Reads a form's saved bounds and maximized flag. The values passed in serve as defaults when
    ''' nothing is saved. The bounds are then moved inside the combined working area of all screens,
    ''' and any failure is reported through ErrorMsg.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
      Public Sub GetWindowPos(ByRef RegAppName As String, FormName As String, ByRef x As Short, ByRef y As Short, _
        ByRef w As Short, ByRef h As Short, ByRef WindowState As FormWindowState)
        ' The bounds start at 0, so the computed area always includes the origin even when every
        ' screen lies at positive coordinates.
        Dim MinX As Integer, MaxX As Integer, MinY As Integer, MaxY As Integer
        Try
            For I As Int32 = 0 To Screen.AllScreens.GetUpperBound(0)
                With Screen.AllScreens(I).WorkingArea
                    MinX = Math.Min(MinX, .Left)
                    MinY = Math.Min(MinY, .Top)
                    MaxX = Math.Max(MaxX, .Right)
                    MaxY = Math.Max(MaxY, .Bottom)
                End With
            Next
            ' An empty form name is stored under the section "PrintPreview".
            If FormName = "" Then FormName = "PrintPreview"
            w = CShort(CInt(GetSetting(RegAppName, FormName, "W", CStr(w))))
            h = CShort(CInt(GetSetting(RegAppName, FormName, "H", CStr(h))))
            x = CShort(CInt(GetSetting(RegAppName, FormName, "X", CStr(x))))
            y = CShort(CInt(GetSetting(RegAppName, FormName, "Y", CStr(y))))
            ' Moves the window left so its right edge stays on screen, then keeps the left edge at
            ' or right of MinX. Example: a working area 1920 wide, saved X 1800 and W 400 gives
            ' 2200 > 1920, so X becomes 1520.
            If (x + w) > MaxX Then x = CShort(MaxX - w)  'Keep form from "moving" off screen.
            x = CShort(Math.Max(MinX, x)) ' Keep form from "moving" off left screen.
            If (y + h) > MaxY Then y = CShort(MaxY - h)
            y = CShort(Math.Max(MinY, y))
            ' Only sets Maximized; a saved 0 leaves the caller's WindowState as it was.
            If CInt(GetSetting(RegAppName, FormName, "Maximized", CStr(0))) = 1 Then WindowState = s.Maximized
            Application.DoEvents()
        Catch ex As Exception
            ErrorMsg(, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Chooses which saved values to apply from the kind of form. Properties passed ByRef are
    ''' copied back when the call returns, so the form's Left, Top, Width and Height receive the
    ''' restored values.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
      Public Sub GetWindowPos(ByRef RegAppName As String, ByRef f As Form)
        With f
            ' MDI children get back only their size. The position and window state land in locals
            ' and are thrown away.
            If .IsMdiChild Then
                Dim WindowState As s
                Dim y, x As Integer
                GetWindowPos(RegAppName, .Name, x, y, .Width, .Height, WindowState)
            Else
                ' Sizable windows get back position, size and the maximized state.
                If f.FormBorderStyle = FormBorderStyle.Sizable Or f.FormBorderStyle = FormBorderStyle.SizableToolWindow Then
                    Dim WindowState As s
                    GetWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, WindowState)
                    .WindowState = WindowState
                Else
                    ' Fixed-size windows get back only their position. The saved width and height
                    ' go into locals but are still used to keep the window on screen.
                    Dim WindowState As s
                    Dim h, w As Integer
                    GetWindowPos(RegAppName, .Name, .Left, .Top, w, h, WindowState)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes bounds and the maximized flag as strings under the form's section, read back by
    ''' GetWindowPos. An empty form name maps to "PrintPreview" there as well.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub SaveWindowPos(RegAppName As String, FormName As String, x As Int32, y As Int32, w As Int32, h As Int32, ByRef WindowState As FormWindowState)
        If FormName = "" Then FormName = "PrintPreview"
        If True Or WindowState = s.Normal Then
            SaveSetting(RegAppName, FormName, "W", CStr(w))
            SaveSetting(RegAppName, FormName, "H", CStr(h))
            SaveSetting(RegAppName, FormName, "X", CStr(x))
            SaveSetting(RegAppName, FormName, "Y", CStr(y))
        End If
        ' Stored as 1 or 0, which is what GetWindowPos compares against.
        SaveSetting(RegAppName, FormName, "Maximized", CStr(IIf(WindowState = s.Maximized, 1, 0)))
    End Sub

    ''' <summary>
    ''' Records the form's normal-state bounds. The form is restored to Normal for the moment of
    ''' reading, so a maximized or minimized form saves its restored size rather than the screen
    ''' size. It is then put back into its earlier state, with layout suspended to limit redraws.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub SaveWindowPos(ByVal RegAppName As String, ByRef f As Form)
        With f
            .SuspendLayout()
            Dim WindowState As FormWindowState = .WindowState
            If .WindowState <> FormWindowState.Normal Then .WindowState = s.Normal
            SaveWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, WindowState)
            .WindowState = WindowState
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Linear mapping between a pixel rectangle and a user-coordinate rectangle, in both
    ''' directions. Both rectangles must be set before scaling, because the default constructor
    ''' leaves them empty, and a zero width or height yields infinite or NaN results rather than an
    ''' exception. A user rectangle whose bottom is smaller than its top has a negative height,
    ''' which flips the Y axis.
    ''' </summary>
    Friend Class clsScaledPicture
        ''' <summary>
        ''' Direction of a conversion; every Scale method defaults to user to pixels.
        ''' </summary>
        Enum ScaleUnits
            UserToPixels
            PixelsToUser
        End Enum

        ' Record initial clipping area and corresponding user coordinates.
        Private clipRect As Rectangle
        Private userRect As RectangleF

        ' Default constructor.
        Public Sub New()
        End Sub

        ' Initial clipping area and corresponding user coordinates.
        Public Sub New(ByVal clipLeft As Integer, ByVal clipTop As Integer, _
            ByVal clipRight As Integer, ByVal clipBottom As Integer)
            ' Clipping area.
            clipRect = New Rectangle(clipLeft, clipTop, clipRight - clipLeft, clipBottom - clipTop)

            ' Corresponding user coordinates.
            userRect = New RectangleF(clipRect.X, clipRect.Y, clipRect.Width, clipRect.Height)
        End Sub

        ''' <summary>
        ''' Without a user rectangle, user coordinates equal pixel coordinates, so scaling returns
        ''' its input.
        ''' </summary>
        Public Sub New(ByVal clipRectangle As Rectangle)
            ' Clipping area.
            clipRect = clipRectangle

            ' Corresponding user coordinates.
            userRect = New RectangleF(clipRect.X, clipRect.Y, clipRect.Width, clipRect.Height)
        End Sub

        ''' <summary>
        ''' Both rectangles are given as left, top, right and bottom edges, and width and height are
        ''' their differences. Example: user top 10 and bottom 0 give height -10, so larger Y values
        ''' map nearer the top of the clip area.
        ''' </summary>
        Public Sub New(ByVal clipLeft As Integer, ByVal clipTop As Integer, _
            ByVal clipRight As Integer, ByVal clipBottom As Integer, _
            ByVal userLeft As Single, ByVal userTop As Single, _
            ByVal userRight As Single, ByVal userBottom As Single)
            ' Clipping area.
            clipRect = New Rectangle(clipLeft, clipTop, clipRight - clipLeft, clipBottom - clipTop)

            ' Corresponding user coordinates.
            userRect = New RectangleF(userLeft, userTop, userRight - userLeft, userBottom - userTop)
        End Sub

        Public Sub New(ByVal clipRectangle As Rectangle, ByVal userRectangle As RectangleF)
            ' Clipping area.
            clipRect = clipRectangle

            ' Corresponding user coordinates.
            userRect = userRectangle
        End Sub

        ' Set new clipping area.
        Public Sub SetClip(ByVal clipLeft As Integer, ByVal clipTop As Integer, _
            ByVal clipRight As Integer, ByVal clipBottom As Integer)
            ' Replaces only the pixel area; the user rectangle stays, so the same data rescales to
            ' the new size.
            clipRect = New Rectangle(clipLeft, clipTop, clipRight - clipLeft, clipBottom - clipTop)
        End Sub

        Public Sub SetClip(ByVal clipRectangle As Rectangle)
            ' Clipping area.
            clipRect = clipRectangle
        End Sub

        ' Set new corresponding user coordinates.
        Public Sub SetUser(ByVal userLeft As Single, ByVal userTop As Single, _
            ByVal userRight As Single, ByVal userBottom As Single)
            ' Right and bottom may be below left and top; the resulting negative size inverts that
            ' axis.
            userRect = New RectangleF(userLeft, userTop, userRight - userLeft, userBottom - userTop)
        End Sub

        Public Sub SetUser(ByVal userRectangle As RectangleF)
            ' Corresponding user coordinates.
            userRect = userRectangle
        End Sub

        ' Scale X value by converting it from user coordinates to window
        ' coordinates.
        Public Function ScaleX(ByVal X As Single, _
            Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Single
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    ' Example: clip left 0, width 200 and user left 0, width 10 map X 2.5 to 2.5 *
                    ' 200 / 10 = 50. PixelsToUser maps 50 back to 2.5.
                    ScaleX = (X - userRect.Left) * CSng(clipRect.Width) / userRect.Width + clipRect.Left
                Case ScaleUnits.PixelsToUser
                    ScaleX = (X - clipRect.Left) * userRect.Width / CSng(clipRect.Width) + userRect.Left
                Case Else
                    ScaleX = 0.0
            End Select

        End Function

        ' Scale Y value by converting it from user coordinates to window
        ' coordinates.
        Public Function ScaleY(ByVal Y As Single, _
            Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Single
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    ' Example: clip top 0, height 100 and user top 10, bottom 0 (height -10) map Y
                    ' 0 to (0 - 10) * 100 / -10 = 100, the bottom pixel row.
                    ScaleY = (Y - userRect.Top) * CSng(clipRect.Height) / userRect.Height + clipRect.Top
                Case ScaleUnits.PixelsToUser
                    ScaleY = (Y - clipRect.Top) * userRect.Height / CSng(clipRect.Height) + userRect.Top
                Case Else
                    ScaleY = 0.0
            End Select
        End Function

        ' Scale X distance by converting it from user coordinates to window
        ' coordinates.
        Public Function ScaleDistX(ByVal X As Single, _
            Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Single
            ' Distances scale by the ratio of sizes only, without the offsets. Example: with 200
            ' pixels across 10 user units, a width of 3 becomes 60 pixels.
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    ScaleDistX = X * CSng(clipRect.Width) / userRect.Width
                Case ScaleUnits.PixelsToUser
                    ScaleDistX = X * userRect.Width / CSng(clipRect.Width)
                Case Else
                    ScaleDistX = 0.0
            End Select
        End Function

        ' Scale Y distance by converting it from user coordinates to window
        ' coordinates.
        Public Function ScaleDistY(ByVal Y As Single, _
            Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Single
            ' Follows the sign of the user height, so on a flipped axis a positive distance
            ' becomes a negative pixel distance.
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    ScaleDistY = Y * CSng(clipRect.Height) / userRect.Height
                Case ScaleUnits.PixelsToUser
                    ScaleDistY = Y * userRect.Height / CSng(clipRect.Height)
                Case Else
                    ScaleDistY = 0.0
            End Select
        End Function

        ' Scale point and return the result.
        Public Function ScalePt(ByVal X As Single, ByVal Y As Single, _
            Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As PointF
            ' Applies the ScaleX and ScaleY formulas to both coordinates in one call.
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    ScalePt = New PointF( _
                        (X - userRect.Left) * CSng(clipRect.Width) / userRect.Width + clipRect.Left, _
                        (Y - userRect.Top) * CSng(clipRect.Height) / userRect.Height + clipRect.Top)

                Case ScaleUnits.PixelsToUser
                    ScalePt = New PointF( _
                        (X - clipRect.Left) * userRect.Width / CSng(clipRect.Width) + userRect.Left, _
                        (Y - clipRect.Top) * userRect.Height / CSng(clipRect.Height) + userRect.Top)
                Case Else
                    ScalePt = New PointF(0.0, 0.0)
            End Select
        End Function

        ' Scale point and return the result.
        Public Function ScalePt(ByVal Pt As PointF, _
            Optional ByVal ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As PointF
            Return ScalePt(Pt.X, Pt.Y, ScaleOption)
        End Function

        ' Return True if the pixels is in the clip rectangle.
        Public Function IsInClipRect(ByVal XPixels As Integer, ByVal YPixels As Integer) As Boolean
            ' Rectangle.Contains excludes the right and bottom edges, so a pixel at clip left +
            ' width is outside.
            IsInClipRect = clipRect.Contains(XPixels, YPixels)
        End Function
    End Class

    ''' <summary>
    ''' Restores a control's value from the setting named after the control, in its form's section;
    ''' unnamed controls are skipped. Each supported control type reads the same text that
    ''' SaveControlValue writes for it. Empty settings fall back to False or index 0, and other
    ''' control types are left untouched.
    ''' </summary>
    Public Sub GetControlValue(RegAppName As String, ByRef Cntl As Control, DefaultValue As String)
        Dim Setting As String
        If String.IsNullOrEmpty(Cntl.Name) Then Exit Sub
        Setting = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, DefaultValue)
        If TypeOf Cntl Is TextBox Then
            CType(Cntl, TextBox).Text = Setting
        ElseIf TypeOf (Cntl) Is CheckBox Then
            If Setting = "" Then Setting = "False"
            CType(Cntl, CheckBox).Checked = CBool(Setting)
        ElseIf TypeOf (Cntl) Is RadioButton Then
            If Setting = "" Then Setting = "False"
            ' Only ever checks the button and never clears it, since checking one radio button
            ' already clears its siblings.
            If CBool(Setting) Then CType(Cntl, RadioButton).Checked = True
        ElseIf TypeOf (Cntl) Is ComboBox Then
            If Setting = "" Then Setting = "0"
            ' Val reads the leading number and gives 0 for text that is not a number.
            Dim current As Integer = CInt(Val(Setting))
            With CType(Cntl, ComboBox)
                ' Saved items are loaded only into an empty list, so items filled in by code take
                ' precedence.
                If .Items.Count = 0 Then
                    For Each s As String In StringToList(GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", ""))
                        .Items.Add(s)
                    Next s
                End If
                ' An index past the end falls back to the first item, or to no selection when the
                ' list is empty. Example: a saved 3 with two items selects index 0.
                If current > .Items.Count - 1 Then
                    If .Items.Count > 0 Then
                        .SelectedIndex = 0
                    Else
                        .SelectedIndex = -1
                    End If
                Else
                    ' An existing selection is kept; the saved index applies only when nothing is
                    ' selected yet.
                    If .SelectedIndex = -1 Then .SelectedIndex = current
                End If
            End With
        ElseIf TypeOf (Cntl) Is ListBox Then
            Dim I As Integer
            ' Items come from the _Items setting split on semicolons. Unlike the combo box, an
            ' index past the end leaves no selection.
            Dim strItems As String = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", "")
            If Setting = "" Then Setting = "0"
            I = CInt(Val(Setting))
            With CType(Cntl, ListBox)
                If .Items.Count = 0 Then
                    For Each s As String In strItems.Split(";"c)
                        .Items.Add(s)
                    Next s
                End If
                If I > .Items.Count - 1 Then
                    .SelectedIndex = -1
                Else
                    .SelectedIndex = I
                End If
            End With
        ElseIf TypeOf Cntl Is NumericUpDown Then
            ' An empty setting keeps the control's current value. Values outside Minimum and
            ' Maximum make the NumericUpDown throw.
            If Setting <> "" Then CType(Cntl, NumericUpDown).Value = CDec(Val(Setting))
        End If
    End Sub

    Public Sub GetControlValues(RegAppName As String, ByRef Container As Control)
        ' Restores children in TabIndex order, each control before its own children, down the
        ' whole tree. ToList takes a snapshot, so the loop is not affected if the control
        ' collection changes while values are restored.
        For Each c As Control In Container.Controls.Cast(Of Control)().OrderBy(Function(x) x.TabIndex).ToList()
            GetControlValue(RegAppName, c, "")
            GetControlValues(RegAppName, c)
        Next c
    End Sub

    ''' <summary>
    ''' Writes the setting that GetControlValue reads back. Check states are saved as Boolean text,
    ''' list and combo selections as an index, and numbers as decimal text.
    ''' </summary>
    Public Sub SaveControlValue(RegAppName As String, ByRef Cntl As Control)
        Dim Setting As String, I As Integer
        If String.IsNullOrEmpty(Cntl.Name) Then Exit Sub
        If TypeOf Cntl Is TextBox Then
            Setting = CStr(CType(Cntl, TextBox).Text)
        ElseIf TypeOf (Cntl) Is CheckBox Then
            Setting = CType(Cntl, CheckBox).Checked.ToString
        ElseIf TypeOf (Cntl) Is RadioButton Then
            Setting = CType(Cntl, RadioButton).Checked.ToString
        ElseIf TypeOf (Cntl) Is ComboBox Then
            Dim c As ComboBox = CType(Cntl, ComboBox)
            I = c.SelectedIndex
            Setting = I.ToString
            Dim sItems As String = ""
            For Each t As String In c.Items
                ' Items are joined with semicolons, so an item whose text contains a semicolon
                ' comes back as several items.
                sItems &= IIf(sItems = "", "", ";") & t
            Next t
            SaveSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", sItems)
        ElseIf TypeOf (Cntl) Is ListBox Then
            I = CType(Cntl, ListBox).SelectedIndex
            Setting = I.ToString
        ElseIf TypeOf Cntl Is NumericUpDown Then
            Setting = CStr(CType(Cntl, NumericUpDown).Value)
        Else
            ' Other control types write nothing.
            Exit Sub
        End If
        SaveSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, Setting)
    End Sub

    ''' <summary>
    ''' Mirrors GetControlValues: depth-first, in tab order, over a snapshot of each child
    ''' collection.
    ''' </summary>
    Public Sub SaveControlValues(RegAppName As String, ByRef Container As Control)
        For Each c As Control In Container.Controls.Cast(Of Control)().OrderBy(Function(x) x.TabIndex).ToList()
            SaveControlValue(RegAppName, c)
            SaveControlValues(RegAppName, c)
        Next c
    End Sub

    ''' <summary>
    ''' Parses with the invariant culture, so stored dates read the same on every locale.
    ''' </summary>
    Friend Function MyCDate(DateString As String) As DateTime
        Try
            Return DateTime.Parse(DateString, Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            ' Nothing converts to DateTime.MinValue, which TestNull treats as missing.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Read by MyDateTimeFormat, which rebuilds its cached format whenever this flag changes.
    ''' </summary>
    Friend Property DisplaySeconds As Boolean = False

    Friend Function MyDateTimeFormat() As String
        Static CurrentFormat As String = Nothing
        Static CurrentSecondState As Boolean = False
        ' The format is cached in Statics and rebuilt only when DisplaySeconds differs from the
        ' state it was built for. Example: en-US with seconds on gives "MM/dd/yyyy HH:mm:ss".
        If (Not String.IsNullOrEmpty(CurrentFormat)) AndAlso (CurrentSecondState = DisplaySeconds) Then
            Return CurrentFormat
        Else
            CurrentFormat = MyDateFormat() & " HH:mm" & IIf(DisplaySeconds, ":ss", "")
            CurrentSecondState = DisplaySeconds
            Return CurrentFormat
        End If
    End Function

    ''' <summary>
    ''' Computed once and cached, so later changes to the thread culture are not seen.
    ''' </summary>
    Friend Function MyDateFormat() As String
        Static CurrentDateFormat As String = Nothing
        If Not String.IsNullOrEmpty(CurrentDateFormat) Then
            Return CurrentDateFormat
        Else
            Dim d As Globalization.DateTimeFormatInfo = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat
            ' en-US gets a fixed two-digit month and day pattern; other cultures use their own
            ' short date pattern.
            CurrentDateFormat = CStr(IIf(System.Threading.Thread.CurrentThread.CurrentCulture.Name = "en-US", "MM/dd/yyyy", d.ShortDatePattern))
            Return CurrentDateFormat
        End If
    End Function

    ''' <summary>
    ''' Uses the application culture rather than the thread culture used by MyDateFormat, and is
    ''' likewise computed once and cached.
    ''' </summary>
    Friend Function MyMonthDayFormat() As String
        Static CurrentMonthDayFormat As String = Nothing
        If CurrentMonthDayFormat Is Nothing Then
            Dim d As Globalization.DateTimeFormatInfo = My.Application.Culture.DateTimeFormat
            CurrentMonthDayFormat = CStr(IIf(My.Application.Culture.Name = "en-US", "MM/dd", d.MonthDayPattern))
            d = Nothing
        End If
        Return CurrentMonthDayFormat
    End Function

    ''' <summary>
    ''' Builds a path from mainDirPath to absoluteFilePath by counting the leading parts they share,
    ''' compared case-insensitively. Example: C:\data\proj and C:\data\files\a.txt share two parts,
    ''' giving ..\files\a.txt.
    ''' </summary>
    Friend Function GetRelativePath(mainDirPath As String, absoluteFilePath As String) As String

        Dim firstPathParts As String() = mainDirPath.Trim(Path.DirectorySeparatorChar).Split(Path.DirectorySeparatorChar)
        Dim secondPathParts As String() = absoluteFilePath.Trim(Path.DirectorySeparatorChar).Split(Path.DirectorySeparatorChar)

        Dim sameCounter As Integer = 0

        ' Counts leading parts that match; the first difference stops the count.
        For i As Integer = 0 To Math.Min(firstPathParts.Length, secondPathParts.Length) - 1

            If Not firstPathParts(i).ToLower().Equals(secondPathParts(i).ToLower()) Then
                Exit For
            End If

            sameCounter += 1
        Next

        ' Nothing in common, for example another drive, so the absolute path is returned
        ' unchanged.
        If sameCounter = 0 Then
            Return absoluteFilePath
        End If

        Dim newPath As String = String.Empty

        ' One ".." for each remaining part of mainDirPath.
        For i As Integer = sameCounter To firstPathParts.Length - 1
            If i > sameCounter Then
                newPath += Path.DirectorySeparatorChar
            End If

            newPath += ".."
        Next

        ' No parent steps means the file lies below mainDirPath. Example: C:\data and
        ' C:\data\a.txt give .\a.txt.
        If newPath.Length = 0 Then
            newPath = "."
        End If

        For i As Integer = sameCounter To secondPathParts.Length - 1
            newPath += Path.DirectorySeparatorChar
            newPath += secondPathParts(i)
        Next

        Return newPath
    End Function

    ''' <summary>
    ''' Prefers the separate library DLL next to the executable when it exists, otherwise uses the
    ''' running assembly.
    ''' </summary>
    Friend Function GetAssembly() As System.Reflection.Assembly
        Dim rslt As System.Reflection.Assembly = Nothing
        Dim LibPath As String = My.Application.Info.DirectoryPath & "\WRDBLib.dll"
        If My.Computer.FileSystem.FileExists(LibPath) Then
            rslt = Assembly.LoadFrom(LibPath)
        Else
            rslt = Assembly.GetExecutingAssembly
        End If
        Return rslt
    End Function

    Friend Function EncryptText(strText As String) As String
        Return Encrypt(strText, "&%#@?,:*")
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
      Friend Function DecryptText(strText As String) As String
        Return Decrypt(strText, "&%#@?,:*")
    End Function

    ''' <summary>
    ''' Encrypts the UTF-8 bytes of the text with DES, using the first eight characters of the key
    ''' and the fixed IV, and returns Base64. Empty text maps to empty text, which Decrypt mirrors.
    ''' Decrypt must use the same key and IV to read it back.
    ''' </summary>
    Private Function Encrypt(strText As String, strEncrKey As String) As String
        'Encrypts a string using the supplied key. 
        'Returns the encrypted string.
        If strText = "" Then Return ""

        Dim byKey() As Byte = {}
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

        'Convert the key into a byte array based on UTF8 encoding.
        byKey = Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))

        'Create the DES object used to encrypt.
        Dim des As New Security.Cryptography.DESCryptoServiceProvider()

        'Read the supplied string into a byte array based on UTF8 encoding 
        Dim inputByteArray() As Byte = Text.Encoding.UTF8.GetBytes(strText)

        'Create the memory stream used to encrypt.
        Dim ms As New IO.MemoryStream()

        'Create the crypto stream and write the text to the crypto stream
        'which in turn writes to the memory stream. This will place the 
        'encrypted string into the memory stream's buffer.
        Dim cs As New Security.Cryptography.CryptoStream(ms, des.CreateEncryptor(byKey, IV), Security.Cryptography.CryptoStreamMode.Write)
        ' FlushFinalBlock writes the padded last block; without it the output would miss the final
        ' bytes.
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        cs.FlushFinalBlock()

        'Finally, convert the encrypted bytes into a Base64-encoded string.
        Encrypt = Convert.ToBase64String(ms.ToArray())
    End Function

    ''' <summary>
    ''' Reverses Encrypt with the same key and IV. A bad Base64 string, a wrong key or damaged data
    ''' all raise the same ApplicationException.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function Decrypt(strText As String, sDecrKey As String) As String
        'Decrypts a supplied string using the supplied key.
        'Returns the unencrypted string.
        If strText = "" Then Return ""

        Dim byKey() As Byte = {}
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

        'Contains an array for the encrypted data. For some reason, it must be 1 character
        'larger than the encrypted string to avoid "Arg_ExternalException".
        Dim inputByteArray(strText.Length) As Byte

        Try
            'Convert the key into a byte array based on UTF8 encoding.
            byKey = Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 8))

            'Create the DES object used to decrypt.
            Dim des As New Security.Cryptography.DESCryptoServiceProvider()

            'Convert the encrypted string from Base64 to a byte array.
            inputByteArray = Convert.FromBase64String(strText)

            'Create the memory stream in which the decrypted text will be stored and write the
            'decrypted text into it.
            Dim ms As New IO.MemoryStream()
            ' Decrypts by writing the cipher bytes through a decryptor into the memory stream, the
            ' same direction Encrypt writes in.
            Dim cs As New Security.Cryptography.CryptoStream(ms, des.CreateDecryptor(byKey, IV), Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()

            'Finally, read the decrypted text from the stream (based on UTF8 encoding)
            'into a variable that is returned to the caller.
            Decrypt = Text.Encoding.UTF8.GetString(ms.ToArray)
        Catch ex As Exception
            ' The original exception is not kept; callers see only this message.
            Throw New ApplicationException("Unable to decrypt password; please respecify.")
        End Try
    End Function

    ''' <summary>Create instance of specified Type in dynamically-loaded DLL.</summary>
    ''' <param name="DLLPath">Path to DLL, including filename.</param>
    ''' <param name="TypeName">Full namespace-qualified name of Type.</param>
    ''' <param name="args">Optional array of arguments to pass to constructor.</param>
    ''' <returns>The created Type.</returns>
    ''' <remarks>The Type must be declared with the Public modifier.</remarks>
    Friend Function CreateInstance(ByVal DLLPath As String, ByVal TypeName As String, ByVal ParamArray args() As Object) As Object
        ' Walks every type in the DLL before the instance is created.
        DebugAssembly(DLLPath)
        Dim ass As Assembly = Assembly.LoadFrom(DLLPath)

        If args.Length = 0 Then
            CreateInstance = ass.CreateInstance(TypeName, True)
        Else
            ' Type names are matched case-insensitively. OptionalParamBinding lets a constructor
            ' with optional parameters accept fewer arguments. Assembly.CreateInstance returns
            ' Nothing when no type has that name.
            CreateInstance = ass.CreateInstance(TypeName, True, BindingFlags.CreateInstance Or BindingFlags.OptionalParamBinding, Nothing, args, Nothing, Nothing)
        End If
    End Function

    ''' <summary>
    ''' Calls a method, or reads a field or property, of TypeName in the DLL by name through late
    ''' binding, passing args.
    ''' </summary>
    Friend Function InvokeMethod(ByVal DLLPath As String, ByVal TypeName As String, ByVal MemberName As String, MemberType As MemberTypes, ByVal ParamArray args() As Object) As Object
        DebugAssembly(DLLPath)
        Dim ass As Assembly = Assembly.LoadFrom(DLLPath)
        Dim bf As BindingFlags
        Select Case MemberType
            Case System.Reflection.MemberTypes.Method
                bf = BindingFlags.InvokeMethod
            Case System.Reflection.MemberTypes.Field
                bf = BindingFlags.GetField
            Case System.Reflection.MemberTypes.Property
                bf = BindingFlags.GetProperty
        End Select
        ' An empty string is passed as the target object.
        InvokeMethod = ass.GetType(TypeName).InvokeMember(MemberName, bf, Type.DefaultBinder, "", args)
    End Function

    ''' <summary>
    ''' Loads the DLL and lists the members of each type without using them. Types that cannot load
    ''' make GetTypes throw here, before the callers go on.
    ''' </summary>
    Private Sub DebugAssembly(ByVal DLLPath As String)
        Dim ass As Assembly = Assembly.LoadFrom(DLLPath)
        For Each ti As Type In ass.GetTypes
            For Each mi As MemberInfo In ass.GetType(ti.FullName).GetMembers
            Next mi
        Next ti
    End Sub

    ''' <summary>
    ''' Makes later WebRequest calls use the system proxy with the current user's credentials.
    ''' </summary>
    Public Sub SetDefaultProxy()
        Dim proxy As System.Net.IWebProxy = System.Net.WebRequest.GetSystemWebProxy()
        proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
        System.Net.WebRequest.DefaultWebProxy = proxy
    End Sub


End Module
