' Holds the graphing program's shared state and small helpers: the open graph, table and stats
' forms, open tables, named layouts, and the settings for mode, updates and paths. The helpers
' return the selected graph tab, turn axis-limit text into ZedGraph auto/min-max settings, look up
' calibration tables, and copy Windows fonts into ZedGraph font specs. FindFile resolves a saved
' file path against a base folder and asks the user when the choice is unclear.
' ClipboardMetafileHelper copies a graph pane or bitmap to the clipboard, as an enhanced metafile
' on Windows and as a bitmap elsewhere. Most helpers read GraphForm, so that form must be assigned
' first.
Option Explicit On

Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports ZedGraph
Imports WRDB.Utilities.FileSystem
Imports System.Reflection

Public Module modGraph
    Friend REGAPP As String = My.Application.Info.AssemblyName

    Friend Const CALIBRATIONSTRING As String = "Calibration Stats..."

    Friend Layouts As New Dictionary(Of String, clsLayout)
    ''' <summary>
    ''' No list is created here, so it must be assigned before CalibrationTable enumerates it.
    ''' </summary>
    Friend OpenTables As List(Of clsTable)

    Friend TableForm As frmTable
    Friend StatsForm As frmStats
    Friend GraphForm As frmGraph
    Friend GroupFileName As String = ""

    Friend _GraphType As enumGraphType
    Friend ApplyToAllTabs As Boolean = False
    Friend ExpertMode As Boolean = False
    Public IgnoreRCodes As Boolean = False

    Friend UpdateLocation As String = ""
    Friend WithEvents Updates As clsUpdates
    Friend AlreadyPromptedAddScatter As Boolean = False

    ''' <summary>
    ''' Points to a WRDB subfolder of the user's Documents folder.
    ''' </summary>
    Friend AppDataPath As String = $"{My.Computer.FileSystem.SpecialDirectories.MyDocuments}\WRDB"
    Friend ShutdownCommandline As String = ""
#Region "Helper Functions"

    ''' <summary>
    ''' Writes the family, style flags and scaled size into the given FontSpec and returns that same
    ''' instance; for example, a 10-point font with a factor of 1.5 gives a size of 15.
    ''' </summary>
    Friend Function GetFont(ByVal fnt As System.Drawing.Font, ByVal z As FontSpec,
                            ByVal FontScaleFactor As Double) As FontSpec
        With fnt
            z.Family = .FontFamily.Name
            z.Size = .Size * FontScaleFactor
            z.IsBold = .Bold
            z.IsItalic = .Italic
            z.IsUnderline = .Underline
        End With
        Return z
    End Function

    ''' <summary>
    ''' Each tab page carries its clsGraphTab in Tag; Nothing means there is no graph form or no tab
    ''' is selected.
    ''' </summary>
    Friend Function ActiveGraphTab() As clsGraphTab
        'Returns the active GraphTab
        If GraphForm Is Nothing Then Return Nothing
        If GraphForm.TabGraph.SelectedTab Is Nothing Then Return Nothing
        Return GraphForm.TabGraph.SelectedTab.Tag
    End Function

    ''' <summary>
    ''' Unlike the overload above, this has no checks: GraphForm must exist and Index must be a
    ''' valid tab index.
    ''' </summary>
    Friend Function ActiveGraphTab(ByVal Index As Integer) As clsGraphTab
        'Returns the GraphTab at the Index position
        Return GraphForm.TabGraph.TabPages(Index).Tag
    End Function

    ''' <summary>
    ''' AxisMinMax is written only when a manual limit is found, so it keeps its old value whenever
    ''' AxisAuto becomes True.
    ''' </summary>
    Public Sub SetAxisLimit(ByVal [Limit] As String, ByVal AxisType As ZedGraph.AxisType,
                            ByRef AxisAuto As Boolean, ByRef AxisMinMax As Double)
        ' "Not Set" or a magnitude above 1e300 means automatic scaling; for example, "5" gives a
        ' manual limit of 5.
        If Limit = "Not Set" OrElse (IsNumeric([Limit]) AndAlso Math.Abs(Val([Limit])) > 1.0E+300) Then
            AxisAuto = True
        ElseIf IsNumeric([Limit]) Then
            AxisAuto = False
            AxisMinMax = [Limit]
        ElseIf IsDate([Limit]) And (AxisType = ZedGraph.AxisType.Date Or AxisType = ZedGraph.AxisType.DateAsOrdinal) Then
            AxisAuto = False
            AxisMinMax = CDate([Limit]).ToOADate
        Else
            AxisAuto = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the first open calibration table whose name matches, or Nothing if there is none.
    ''' </summary>
    Public Function CalibrationTable(CalibrationName As String) As clsTable
        For Each t As clsTable In OpenTables
            If t.TableType = clsTable.enumTableType.Calibration AndAlso t.TableName = CalibrationName Then
                Return t
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Collects up to three existing candidates: the original full path, RelativeFilePath resolved
    ''' against BaseDirectory, and the original file name placed in BaseDirectory. One candidate is
    ''' returned directly, several open a chooser, and none opens a browse dialog; an empty string
    ''' means the user cancelled.
    ''' </summary>
    Friend Function FindFile(ByVal FullFilePath As String, Optional BaseDirectory As String = "",
                             Optional RelativeFilePath As String = "") As String

        ' Static, so it stays set for the rest of the session once the user ticks the checkbox.
        ' From then on, calls with several candidates use the preference order without asking, and
        ' a call with no candidate returns an empty string without browsing.
        Static DontDisplayDialog As Boolean = False
        Dim ff As String = ""
        Dim rf As String = ""
        Dim lf As String = ""
        Dim Cnt As Integer = 0

        If FullFilePath <> "" And My.Computer.FileSystem.FileExists(FullFilePath) Then
            ff = FullFilePath
            Cnt += 1
        End If

        Dim x As String = ""
        If BaseDirectory <> "" AndAlso
            My.Computer.FileSystem.DirectoryExists(BaseDirectory) Then

            ' Changes the process-wide current directory so that GetFullPath resolves the relative
            ' path against BaseDirectory; the change remains after the call returns.
            My.Computer.FileSystem.CurrentDirectory = BaseDirectory

            If RelativeFilePath <> "" Then
                x = Path.GetFullPath(RelativeFilePath)
                If My.Computer.FileSystem.FileExists(x) Then
                    rf = x
                    Cnt += 1
                End If
            End If

            ' The local candidate keeps only the file name of FullFilePath and discards its
            ' folder.
            x = Path.GetFullPath(String.Concat(BaseDirectory, "\", System.IO.Path.GetFileName(FullFilePath)))
            If My.Computer.FileSystem.FileExists(x) Then
                lf = x
                Cnt += 1
            End If
            ' A relative path that resolves to the same file as the local one is counted once, as
            ' the local candidate.
            If rf = lf Then
                rf = ""
                Cnt -= 1
            End If
            ' Likewise, an original path equal to the local one is kept only as the local
            ' candidate.
            If ff = lf Then
                ff = ""
                Cnt -= 1
            End If
        End If

        ' The index order (original, relative, local) matches the radio button and textbox arrays
        ' below.
        Dim c() As String = {ff, rf, lf}

        ' The order of preference is original, then relative, then local.
        If Cnt = 1 Or DontDisplayDialog Then
            If ff <> "" Then
                Return ff
            ElseIf rf <> "" Then
                Return rf
            Else
                Return lf
            End If
        ElseIf Cnt > 1 Then
            Using ffd As New frmFindFile
            Dim o() As System.Windows.Forms.RadioButton = {ffd.optOrig, ffd.optRel, ffd.optLocal}
            Dim t() As System.Windows.Forms.TextBox = {ffd.txtOrig, ffd.txtRel, ffd.txtLocal}
            ' Only existing candidates get an enabled option, with the full path shown in the
            ' textbox and its tooltip.
            For i As Integer = 0 To 2
                If c(i) <> "" Then
                    o(i).Enabled = True
                    t(i).Text = c(i)
                    ffd.ToolTip1.SetToolTip(t(i), c(i))
                    o(i).Checked = True
                Else
                    o(i).Enabled = False
                End If
            Next

            If ffd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                For i As Integer = 0 To 2
                    If o(i).Checked Then
                        ' The don't-display choice is stored only when the user confirms with OK.
                        DontDisplayDialog = ffd.chkDontDisplay.Checked
                        Return c(i)
                    End If
                Next
            Else
                Return ""
            End If
            End Using
        End If
        ' Reached when no candidate exists. The filter is built from the extension; for example,
        ' ".csv" gives ".csv files|*.csv|All files|*.*".
        Using ofd As New OpenFileDialog
        ofd.FileName = Path.GetFileName(FullFilePath)
        ofd.InitialDirectory = Path.GetDirectoryName(FullFilePath)
        Dim ext As String = Path.GetExtension(FullFilePath)
        ofd.DefaultExt = ext
        ofd.Filter = $"{ext} files|*{ext}|All files|*.*"
        ofd.FilterIndex = 0
        ofd.Multiselect = False
        ofd.Title = "File not found; please browse to select"
        ' The chosen file is returned only if it exists; otherwise the result is an empty string.
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso
                (ofd.FileName <> "" And My.Computer.FileSystem.FileExists(ofd.FileName)) Then
            Return ofd.FileName
        Else
            Return ""
        End If
        End Using

    End Function

    ''' <summary>
    ''' When Updates reports that an update was installed, the main graph form is closed and True
    ''' tells the caller to stop.
    ''' </summary>
    Friend Function UpdatesInstalled(ByVal ShowIsUpdatedMsg As Boolean) As Boolean

        If Updates.UpdatesInstalled(UpdateLocation, ShowIsUpdatedMsg, ShutdownCommandline) Then
            GraphForm.Close()
            Return True
        Else
            Return False
        End If
    End Function

#End Region

    ''' <summary>
    ''' Fills the format placeholders from Args and then shows the result through ErrorMsg.
    ''' </summary>
    Public Sub ErrorMsgFmt(ErrorTextFormat As String, ParamArray Args() As Object)
        ErrorMsg(String.Format(ErrorTextFormat, Args))
    End Sub

#Region "Enumerations"

    Public Enum enumAggregationPeriod
        None
        Minute
        Hour
        Day
        Week
        Month
        Year
    End Enum
    Public Enum enumTimeWindow
        None
        _1_Minute
        _5_Minutes
        _15_Minutes
        _30_Minutes
        _1_Hour
        _2_Hours
        _6_Hours
        _12_Hours
        _1_Day
        _3_Days
        _1_Week
        _2_Weeks
        _1_Month
        _3_Months
        _6_Months
        _1_Year
        All
        BMD
    End Enum
    Public Enum enumProbFit
        Normal
        LogNormal
        LogPearson3
    End Enum
    Public Enum enumProbOption
        LessThan_Incr
        GreaterThan_Incr
        LessThan_Decr
        GreaterThan_Decr

    End Enum
    Public Enum enumNoteAlignment
        Left
        Center
        Right
    End Enum

    Public Enum enumNotePosition
        TopLeft
        TopCenter
        TopRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum

    ''' <summary>
    ''' Each alias below shares its numeric value with the main name, so ScatterPlot equals Scatter
    ''' (both 4).
    ''' </summary>
    Public Enum enumGraphType
        TimeSeries
        Profile
        Depth
        Width
        Scatter
        Histogram
        Probability
        FlowDuration
        ' The names the main program's Graph menu uses for the same types.
        LongSection = Profile
        DepthProfile = Depth
        WidthProfile = Width
        ScatterPlot = Scatter
        Frequency = Histogram
    End Enum
    Public Enum enumZoomOptions
        None
        Horizontal
        Vertical
        Both
        Auto
    End Enum

    Friend Enum enumAxisType
        XAxis
        YAxis
    End Enum

#End Region

    Public Structure structProbStats
        Dim NumPoints As Integer
        Dim Mean As Double
        Dim StdDev As Double
        Dim Skew As Double
        Dim MeanLog As Double
        Dim StdDevLog As Double
        Dim SkewLog As Double
    End Structure

    Friend Structure structSineCurve
        Dim Period As Double
        Dim Mean As Double
        Dim Amplitude As Double
        Dim PhaseAngle As Double
        Dim StdDev As Double
        Dim Description As String
    End Structure

End Module

''' <summary>
''' Wraps user32 clipboard calls and gdi32 metafile calls so that graphs can be pasted as vector
''' images.
''' </summary>
Public Class ClipboardMetafileHelper

    Declare Function OpenClipboard Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Declare Function EmptyClipboard Lib "user32.dll" () As Boolean
    Declare Function SetClipboardData Lib "user32.dll" (ByVal uFormat As Int32, ByVal hWnd As IntPtr) As IntPtr
    Declare Function CloseClipboard Lib "user32.dll" () As Boolean

    Declare Function CopyEnhMetaFile Lib "gdi32.dll" Alias "CopyEnhMetaFileA" _
        (ByVal hemfSrc As IntPtr, ByVal hNULL As IntPtr) As IntPtr

    Declare Function DeleteEnhMetaFile Lib "gdi32.dll" (ByVal hemfSrc As IntPtr) As Boolean

    ''' <summary>
    ''' Takes the native EMF handle from mf, which leaves the Metafile object unusable afterwards. A
    ''' copy of that handle is given to the clipboard, and the original handle is always deleted.
    ''' </summary>
    Public Shared Function PutImageOnClipboard(ByVal hWnd As IntPtr, ByVal mf As Metafile) As Boolean

        Try

            Dim bSuccess As Boolean

            'Copy the image to the clipboard as EMF.
            bSuccess = False

            Dim enhHandle As IntPtr

            Try
                enhHandle = mf.GetHenhmetafile()
            Catch ae As ArgumentException
                WarningMsg("An error occurred in GDI+ trying to create the metafile. This is likely due to a bug in Microsoft's GDI+ library and is not WRDB's fault.")
                ' Returns without touching the clipboard.
                Return False    'Occurs if the metafile contains unrecognized records; it will still paste fine into WORD
            End Try

            ' A zero handle means there is nothing to copy, and False is returned.
            If Not enhHandle.Equals(New IntPtr(0)) Then
                ' Copy the EMF to the clipboard
                Dim enhHandle2 As IntPtr = CopyEnhMetaFile(enhHandle, New IntPtr(0))

                If Not enhHandle2.Equals(New IntPtr(0)) Then
                    If OpenClipboard(hWnd) Then
                        If EmptyClipboard() Then

                            ' Place the handle on the clipboard. Note that SetClipboardData expects the clipboard to be in the enhanced metafile (EMF) format.

                            Dim hRes As IntPtr = SetClipboardData(14, enhHandle2)
                            ' 14 is the standard enhanced-metafile clipboard format. The call
                            ' counts as a success only when it returns the handle it was given,
                            ' and the clipboard then owns that copy.
                            bSuccess = hRes.Equals(enhHandle2)
                        End If
                        CloseClipboard()
                    End If
                    ' If the clipboard did not take the copy, it is freed here to avoid leaking
                    ' the handle.
                    If Not bSuccess Then DeleteEnhMetaFile(enhHandle2)
                End If
                ' The handle from GetHenhmetafile belongs to this code, so it is deleted whether
                ' or not the copy succeeded.
                DeleteEnhMetaFile(enhHandle)

            End If

            Return bSuccess
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Uses the screen device context of GraphForm as the reference for the metafile; the pane is
    ''' then drawn into the metafile, which goes to the clipboard.
    ''' </summary>
    Public Shared Function CopyToClip(ZedGraphPane As ZedGraph.GraphPane) As Boolean

        ' There is no user32/gdi32 enhanced-metafile clipboard off Windows; the pane goes on the
        ' clipboard as a bitmap there.
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
            ' Returns True without checking whether the clipboard accepted the image.
            Clipboard.SetImage(ZedGraphPane.GetImage())
            Return True
        End If

        'always generate EMF from the screen device context 
        'in order to get maximum fidelity

        Dim grfx As Graphics = GraphForm.CreateGraphics()
        Dim hdc As IntPtr = grfx.GetHdc()
        'create and draw the metafile
        Dim mf As New Metafile(hdc, EmfType.EmfOnly)
        ' The device context is needed only to create the metafile and is released before drawing.
        grfx.ReleaseHdc(hdc)
        grfx.Dispose()
        Dim grfx2 As Graphics = Graphics.FromImage(mf)
        ZedGraphPane.Draw(grfx2)

        ' Disposing the drawing surface finishes the metafile recording, which must happen before
        ' PutImageOnClipboard takes its handle.
        grfx2.Dispose()

        grfx2 = Nothing
        grfx = Nothing

        'create the actual metafile and copy it to the clipboard
        Dim bSuccess As Boolean = ClipboardMetafileHelper.PutImageOnClipboard(GraphForm.Handle, mf)
        mf.Dispose()
        Return bSuccess
    End Function
    ''' <summary>
    ''' Same steps as the pane overload, except that the bitmap is drawn into the metafile, so the
    ''' EMF holds a raster image.
    ''' </summary>
    Public Shared Function CopyToClip(ByVal PageImage As Bitmap) As Boolean
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
            Clipboard.SetImage(PageImage)
            Return True
        End If
        'always generate EMF from the screen device context 
        'in order to get maximum fidelity

        Dim grfx As Graphics = GraphForm.CreateGraphics()
        Dim hdc As IntPtr = grfx.GetHdc()
        'create the metafile
        Dim mf As New Metafile(hdc, EmfType.EmfOnly)
        grfx.ReleaseHdc(hdc)
        grfx.Dispose()
        Dim grfx2 As Graphics = Graphics.FromImage(mf)
        Dim grfx3 As Graphics = Graphics.FromImage(PageImage)
        ' Draws the bitmap at the origin at its own pixel size.
        grfx2.DrawImage(PageImage, 0, 0, PageImage.Width, PageImage.Height)
        grfx2.Dispose()

        grfx3.Dispose()

        grfx3 = Nothing
        grfx2 = Nothing
        grfx = Nothing

        'create the actual metafile and copy it to the clipboard
        Dim bSuccess As Boolean = ClipboardMetafileHelper.PutImageOnClipboard(GraphForm.Handle, mf)
        ' Freed here because the clipboard received its own copy of the native handle.
        mf.Dispose()
        Return bSuccess
    End Function

End Class
