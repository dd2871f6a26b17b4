' Exposes the appearance settings of one ZedGraphControl as properties with Category, DisplayName
' and Description attributes for a property grid. Most properties read and write the control's
' GraphPane directly, while fonts, note settings and series defaults are kept in private fields.
' The constructor stores the control, turns off ZedGraph's own font and pen scaling, fills a
' 1400-entry colour palette and then calls Reset to load saved and default values. Every note
' property funnels into SetNote, which rebuilds the single text object tagged "Notes". Changing
' FontScaleFactor re-applies every title, legend, note and axis font.
Imports System.ComponentModel
Imports WRDB.Utilities
Imports ZedGraph

<DefaultProperty("GraphTitle")> _
Friend Class clsGraphOptions

    Private _AutoGraphTitle As Boolean
    Private _NoteVisible As Boolean = True
    Private _NotePosition As enumNotePosition = enumNotePosition.TopRight
    Private _NoteAlignment As enumNoteAlignment = enumNoteAlignment.Center
    Private _NoteBorder As Boolean = True
    Private _Notes As String = ""
    ''' <summary>
    ''' Each font is kept as given to its setter (title and legend sizes rounded to whole points)
    ''' and is turned into a ZedGraph FontSpec through GetFont together with FontScaleFactor.
    ''' </summary>
    Private _TitleFont As Font, _LegendFont As Font, _NoteFont As Font
    Friend Zed As ZedGraphControl
    Private _ZoomOption As enumZoomOptions
    ''' <summary>
    ''' Starts at 1 so fonts set before Reset finishes are not scaled; Reset changes it to 4/3 as
    ''' its last font step.
    ''' </summary>
    Private _FontScaleFactor As Double = 1
    ''' <summary>
    ''' Palette of 1400 colours that repeats 14 named colours in a fixed cycle, so entries 0, 14, 28
    ''' and so on all share one colour.
    ''' </summary>
    Friend DefaultSeriesColor(0 To 1399) As Color
    ''' <summary>
    ''' Starts empty on construction; nothing in this class adds to it.
    ''' </summary>
    Friend DefaultSeriesFormats As New List(Of clsSeries)

    '** Default settings for newly added series
    Friend Enum enumLineType
        ''' <summary>
        ''' Auto and None are negative, leaving 0 to 5 for the styles that are actually drawn.
        ''' </summary>
        Auto = -2
        None = -1
        Solid = 0
        Dash = 1
        Dot = 2
        DashDot = 3
        DashDotDot = 4
        Bars = 5
    End Enum
    Private _LineType As enumLineType
    Private _LineWidth As Single
    Private _SymbolSize As Single
    Private _SymbolFill As Boolean

    ''' <summary>
    ''' The field keeps this same control; every property below reads or writes it, so it must not
    ''' be Nothing.
    ''' </summary>
    Friend Sub New(ByRef Zed As ZedGraphControl)

        Me.Zed = Zed

        ' ** Hack to make XP and Win Vista&7 appear same
        Zed.GraphPane.IsFontsScaled = False
        Zed.GraphPane.IsPenWidthScaled = False

        ' ** Set colors for new series
        For I As Integer = 0 To DefaultSeriesColor.Length - 1
            ' Choose is 1-based, so I Mod 14 + 1 maps 0 to 13 onto the 14 colours; for example, I
            ' = 15 gives 15 Mod 14 + 1 = 2, which is Red.
            DefaultSeriesColor(I) = Choose(I Mod 14 + 1, Color.Black, Color.Red, Color.Blue, Color.Green, Color.DarkTurquoise, Color.Magenta, Color.Orange, Color.Gray, Color.DarkRed, Color.DarkBlue, Color.DarkGreen, Color.DarkCyan, Color.DarkMagenta, Color.SaddleBrown)
        Next
        ' Reset needs Zed to be assigned already, because nearly every property it sets writes to
        ' the control.
        Reset()

    End Sub

    ''' <summary>
    ''' Restores all settings to saved or default values, and is also called from the constructor.
    ''' The order matters: the three fonts are assigned before FontScaleFactor, because that setter
    ''' re-applies the stored fonts and needs them to exist.
    ''' </summary>
    Friend Sub Reset()

        Try

            '** Set constants for ZedGraph left pane
            ZoomOption = GetSetting(REGAPP, "GraphOptions", "ZoomOption", CStr(4))
            ShowPoints = GetSetting(REGAPP, "GraphOptions", "ShowPoints", True)
            ScrollBars = GetSetting(REGAPP, "GraphOptions", "Scrollbars", False)
            ' The GraphTitle setter ignores an empty value, so this leaves the current title text
            ' unchanged; the AutoGraphTitle assignment that follows asks the active graph tab, if
            ' any, for an automatic title.
            GraphTitle = ""
            AutoGraphTitle = True
            TitleFont = New Font("Tahoma", 10, FontStyle.Bold, GraphicsUnit.Point)
            LegendFont = New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point)
            LegendVisible = True
            LegendPos = ZedGraph.LegendPos.BottomCenter
            LegendBorder = False
            FillColor = SystemColors.Info
            NoteAlignment = enumNoteAlignment.Center
            NoteBorder = True
            NotePosition = enumNotePosition.TopRight
            NoteText = ""
            NoteFont = New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point)
            NoteVisible = True
            ' Runs last among the font steps so that the title, legend, note and axis fonts are
            ' all rebuilt with the 4/3 factor.
            FontScaleFactor = 4 / 3

            '** Series defaults
            LineType = enumLineType.Auto
            LineWidth = 1
            SymbolSize = 4
            SymbolFill = True

            ' With IsAutoScrollRange off, the scroll bars are limited to the axis range the pane
            ' has at the moment Reset runs.
            With Zed
                .PointDateFormat = MyDateTimeFormat()
                .PointValueFormat = "N3"
                .GraphPane.IsBoundedRanges = False
                .IsAutoScrollRange = False
                .ScrollMinX = .GraphPane.XAxis.Scale.Min
                .ScrollMaxX = .GraphPane.XAxis.Scale.Max
                .ScrollMinY = .GraphPane.YAxis.Scale.Min
                .ScrollMaxY = .GraphPane.YAxis.Scale.Max
            End With

        Catch ex As System.Exception
            ' Any exception is reported and the steps after the failing one are skipped, so
            ' settings can be left partly reset.
            ErrorMsg("", ex)
        End Try

    End Sub

    <Category("General"), DisplayName("1. Auto graph title"), _
    Description("If true will automatically set the graph title depending on what data are displayed")> _
    Public Property AutoGraphTitle() As Boolean
        Get
            Return _AutoGraphTitle
        End Get
        Set(ByVal Value As Boolean)
            _AutoGraphTitle = Value
            ' Only switching to true triggers a new title on the active tab; switching to false
            ' leaves the current title in place.
            If _AutoGraphTitle And Not ActiveGraphTab() Is Nothing Then ActiveGraphTab().SetGraphTitle()
        End Set
    End Property

    <Category("General"), DisplayName("2. Graph title"), _
    Description("Sets the graph title which will appear centered at the top of the graph")> _
    Public Property GraphTitle() As String
        Get
            Return Zed.GraphPane.Title.Text
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored; any other text shows the title and turns auto titling
            ' off, so it is not overwritten later.
            If Value <> "" Then
                Zed.GraphPane.Title.Text = Value
                Zed.GraphPane.Title.IsVisible = True
                AutoGraphTitle = False
            End If
        End Set
    End Property

    <Category("General"), DisplayName("3. Title font"), _
    Description("Sets the font for the graph title")> _
    Public Property TitleFont() As Font
        Get
            Return _TitleFont
        End Get
        Set(ByVal Value As Font)
            '** Cannot set point size to single precision or a runtime error occurs
            _TitleFont = New Font(Value.FontFamily, CSng(Math.Round(Value.Size, 0)), Value.Style, GraphicsUnit.Point)
            ' The rounded font is merged into the existing FontSpec with the current scale factor;
            ' for example, a size of 8.25 is stored as 8 points before scaling.
            Zed.GraphPane.Title.FontSpec = GetFont(_TitleFont, Zed.GraphPane.Title.FontSpec, FontScaleFactor)
        End Set
    End Property

    <Category("General"), DisplayName("4. Background color"), _
    Description("Sets the graph background color")> _
    Public Property FillColor() As Color
        Get
            Return Zed.GraphPane.Chart.Fill.Color
        End Get
        Set(ByVal Value As Color)
            Zed.GraphPane.Chart.Fill.Color = Value
            ' The fill type is set to Solid so that the chosen colour is actually painted.
            Zed.GraphPane.Chart.Fill.Type = FillType.Solid
        End Set
    End Property

    <Category("General"), DisplayName("5. Apply screen font scale factor?"), _
    Description("Set to true to enforce screen font size fidelity to printed output. Use false for legacy graphs.")> _
    Public Property UseFontScaleFactor() As Boolean
        Get
            ' Any factor other than exactly 1 reports true; setting true restores 4/3 (about
            ' 1.333).
            Return Not (FontScaleFactor = 1)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                FontScaleFactor = 4 / 3
            Else
                FontScaleFactor = 1
            End If
        End Set
    End Property

    ''' <summary>
    ''' Friend, unlike the Public properties, and has no display attributes; UseFontScaleFactor is
    ''' its grid-facing switch.
    ''' </summary>
    Friend Property FontScaleFactor() As Double
        Get
            Return _FontScaleFactor
        End Get
        Set(ByVal Value As Double)
            _FontScaleFactor = Value

            '** Update all fonts
            TitleFont = _TitleFont
            LegendFont = _LegendFont
            NoteFont = _NoteFont
            ' Pass 1 handles the X axis and the Y axes, and pass 2 handles the X2 axis and the Y2
            ' axes.
            For intAxis As Integer = 1 To 2
                With New clsAxis(Zed, CType(Choose(intAxis, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.X2Axis), clsAxis.enumAxis), 0, _FontScaleFactor)
                    ' Self-assignment runs the clsAxis property setters on an instance built with
                    ' the new factor.
                    .TitleFont = .TitleFont
                    .LabelFont = .LabelFont
                End With
                For intYAxis As Integer = 0 To 4
                    ' Covers at most five axes, and only indices below YAxisList.Count; that same
                    ' count is used for the Y2 pass.
                    If intYAxis <= Zed.GraphPane.YAxisList.Count - 1 Then
                        With New clsAxis(Zed, CType(Choose(intAxis, clsAxis.enumAxis.YAxis, clsAxis.enumAxis.Y2Axis), clsAxis.enumAxis), intYAxis, _FontScaleFactor)
                            .TitleFont = .TitleFont
                            .LabelFont = .LabelFont
                        End With
                    End If
                Next intYAxis
            Next intAxis

        End Set
    End Property

    <Category("General"), DisplayName("6. Show point values?"), _
    Description("When true, point values are shown as a tooltip when you hover over them. HOWEVER, you will not be able to right-click on series to hide them.")> _
    Public Property ShowPoints() As Boolean
        Get
            Return Zed.IsShowPointValues
        End Get
        Set(ByVal Value As Boolean)
            Zed.IsShowPointValues = Value
        End Set
    End Property

    <Category("Legend"), DisplayName("1. Legend font"), _
    Description("Sets the font for the legend")> _
    Public Property LegendFont() As Font
        Get
            Return _LegendFont
        End Get
        Set(ByVal Value As Font)
            _LegendFont = New Font(Value.FontFamily, CSng(Math.Round(Value.Size, 0)), Value.Style, GraphicsUnit.Point)
            Zed.GraphPane.Legend.FontSpec = GetFont(_LegendFont, Zed.GraphPane.Legend.FontSpec, FontScaleFactor)
            ' The note is rebuilt as well, which also refreshes the control when a note is shown.
            SetNote()
        End Set
    End Property

    <Category("Legend"), DisplayName("2. Legend order reversed?"), _
    Description("If false, last series drawn (on top) is at top of list (legacy); if true order will be reversed")> _
    Public Property LegendReversed() As Boolean
        Get
            Return Zed.GraphPane.Legend.IsReverse
        End Get
        Set(ByVal Value As Boolean)
            Zed.GraphPane.Legend.IsReverse = Value
        End Set
    End Property

    <Category("Legend"), DisplayName("3. Legend is visible?"), _
    Description("Sets the visibility of the legend")> _
    Public Property LegendVisible() As Boolean
        Get
            Return Zed.GraphPane.Legend.IsVisible
        End Get
        Set(ByVal Value As Boolean)
            Zed.GraphPane.Legend.IsVisible = Value
        End Set
    End Property

    <Category("Legend"), DisplayName("4. Legend position"), _
    Description("Sets the position of the legend if visible")> _
    Public Property LegendPos() As LegendPos
        Get
            Return Zed.GraphPane.Legend.Position
        End Get
        Set(ByVal Value As LegendPos)
            Zed.GraphPane.Legend.Position = Value
            ' Choosing a position also makes the legend visible.
            Zed.GraphPane.Legend.IsVisible = True
        End Set
    End Property

    <Category("Legend"), DisplayName("5. Legend border is visible?"), _
    Description("Indicates if border is visible for legend.")> _
    Public Property LegendBorder() As Boolean
        Get
            Return Zed.GraphPane.Legend.Border.IsVisible
        End Get
        Set(ByVal Value As Boolean)
            Zed.GraphPane.Legend.Border.IsVisible = Value
        End Set
    End Property

    <Category("Notes"), DisplayName("1. Graph notes"), _
    Description("Arbitrary notes to be superimposed on graph. To edit as multi-line text, click on drop-down arrow and press Enter to insert more lines and Cntl-Enter to close."), _
    Editor("System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=2.0.0.0, " & _
    "Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=2.0.0.0, " & _
    "Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
    Public Property NoteText() As String
        Get
            Return _Notes
        End Get
        Set(ByVal Value As String)
            _Notes = Value
            ' Assigning non-empty text while notes are visible moves the note back to TopRight, so
            ' a position chosen earlier is lost.
            If _Notes <> "" And _NoteVisible Then
                _NotePosition = enumNotePosition.TopRight
                _NoteVisible = True
            End If
            SetNote()
        End Set
    End Property


    <Category("Notes"), DisplayName("2. Notes font"), _
    Description("Sets the font for the graph notes")> _
    Public Property NoteFont() As Font
        Get
            Return _NoteFont
        End Get
        Set(ByVal Value As Font)
            ' Stored without rounding, unlike the title and legend fonts; SetNote applies it with
            ' the scale factor.
            _NoteFont = Value
            SetNote()
        End Set
    End Property

    <Category("Notes"), DisplayName("3. Notes are visible?"), _
    Description("Sets the visibility of graph notes")> _
    Public Property NoteVisible() As Boolean
        Get
            Return _NoteVisible
        End Get
        Set(ByVal Value As Boolean)
            _NoteVisible = Value
            SetNote()
        End Set
    End Property

    <Category("Notes"), DisplayName("4. Note position"), _
    Description("Sets the position of the graph note if used")> _
    Public Property NotePosition() As enumNotePosition
        Get
            Return _NotePosition
        End Get
        Set(ByVal Value As enumNotePosition)
            _NotePosition = Value
            SetNote()
        End Set
    End Property

    <Category("Notes"), DisplayName("5. Note text alignment"), _
    Description("Sets the alignment of the text contained in the graph note if used")> _
        Public Property NoteAlignment() As enumNoteAlignment
        Get
            Return _NoteAlignment
        End Get
        Set(ByVal Value As enumNoteAlignment)
            _NoteAlignment = Value
            SetNote()
        End Set
    End Property

    <Category("Notes"), DisplayName("6. Note border is visible?"), _
    Description("If true, a solid border will be drawn around the graph note (and the background will be filled).")> _
    Public Property NoteBorder() As Boolean
        Get
            Return _NoteBorder
        End Get
        Set(ByVal Value As Boolean)
            _NoteBorder = Value
            SetNote()
        End Set
    End Property

    ''' <summary>
    ''' Keeps at most one notes object on the pane: it removes the old one, then adds a fresh
    ''' TextObj only when notes are visible and non-empty.
    ''' </summary>
    Private Sub SetNote()

        '** Remove existing notes text object if present
        For Each objGraph As GraphObj In Zed.GraphPane.GraphObjList
            If TypeOf objGraph Is TextObj AndAlso objGraph.Tag = "Notes" Then
                Zed.GraphPane.GraphObjList.Remove(objGraph)
                Exit For
            End If
        Next objGraph

        ' When notes are hidden or empty, the old object has already been removed and no refresh
        ' is requested here.
        If _NoteVisible AndAlso _Notes <> "" And _NoteVisible Then
            Dim objText As New TextObj
            With objText
                ' A literal backslash-n typed in the text becomes a line break and a literal
                ' backslash-t is dropped; for example, "A\nB" shows as two lines.
                .Text = _Notes.Replace("\n", vbCrLf).Replace("\t", "")
                .Tag = "Notes"
                .FontSpec = GetFont(_NoteFont, .FontSpec, FontScaleFactor)
                ' Choose is 1-based, so an alignment value of 0 gives Near, 1 gives Center and 2
                ' gives Far.
                .FontSpec.StringAlignment = Choose(_NoteAlignment + 1, _
                    StringAlignment.Near, StringAlignment.Center, StringAlignment.Far)
                ' A border also gives the note a white background; without one the background is
                ' transparent.
                If _NoteBorder Then
                    .FontSpec.Fill = New Fill(Color.White)
                    .FontSpec.Border.IsVisible = True
                Else
                    .FontSpec.Fill = New Fill(Color.Transparent)
                    .FontSpec.Border.IsVisible = False
                End If
                ' ChartFraction coordinates run from 0 to 1 across the chart area, and 0.02 or
                ' 0.98 keeps the note 2 percent in from each edge. The AlignH/AlignV pair picks
                ' which corner of the note sits at that point; for example, TopRight puts the
                ' note's top-right corner at (0.98, 0.02).
                Select Case _NotePosition
                    Case enumNotePosition.TopLeft
                        .Location = New Location(0.02, 0.02, CoordType.ChartFraction, AlignH.Left, AlignV.Top)
                    Case enumNotePosition.TopCenter
                        .Location = New Location(0.5, 0.02, CoordType.ChartFraction, AlignH.Center, AlignV.Top)
                    Case enumNotePosition.TopRight
                        .Location = New Location(0.98, 0.02, CoordType.ChartFraction, AlignH.Right, AlignV.Top)
                    Case enumNotePosition.BottomLeft
                        .Location = New Location(0.02, 0.98, CoordType.ChartFraction, AlignH.Left, AlignV.Bottom)
                    Case enumNotePosition.BottomCenter
                        .Location = New Location(0.5, 0.98, CoordType.ChartFraction, AlignH.Center, AlignV.Bottom)
                    Case enumNotePosition.BottomRight
                        .Location = New Location(0.98, 0.98, CoordType.ChartFraction, AlignH.Right, AlignV.Bottom)
                End Select
            End With
            Zed.GraphPane.GraphObjList.Add(objText)
            Zed.Refresh()
        End If
    End Sub

    <Category("Panning and Zooming"), DisplayName("1. Horizontal/vertical zoom and pan"), _
    Description("Is panning and zooming allowed? Auto means mode automatically changes depending on where you first click on graph. Note: zoom by rolling mouse wheel; pan by pressing and holding it.")> _
    Public Property ZoomOption() As enumZoomOptions
        Get
            Return _ZoomOption
        End Get
        Set(ByVal Value As enumZoomOptions)
            _ZoomOption = Value
            ' Auto leaves the current pan and zoom flags unchanged; the other options set all four
            ' of them.
            If Value <> enumZoomOptions.Auto Then
                With Zed
                    ' Horizontal enables only horizontal pan and zoom, Vertical only vertical, and
                    ' Both enables all four; zoom always follows the matching pan flag.
                    .IsEnableHPan = (Value = enumZoomOptions.Horizontal Or Value = enumZoomOptions.Both)
                    .IsEnableHZoom = .IsEnableHPan
                    .IsEnableVPan = (Value = enumZoomOptions.Vertical Or Value = enumZoomOptions.Both)
                    .IsEnableVZoom = .IsEnableVPan
                End With
            End If
        End Set
    End Property

    <Category("Panning and Zooming"), DisplayName("2. Display scroll bars?"), _
    Description("If true, horizontal and vertical scroll bars appear to help you pan in the graph. This is global for all graph tabs.")> _
    Public Property ScrollBars() As Boolean
        Get
            Return Zed.IsShowHScrollBar
        End Get
        Set(ByVal Value As Boolean)
            ' When called from a non-UI thread, the change is posted to the control's thread with
            ' BeginInvoke and applied later, so the getter may still return the old value
            ' immediately afterwards.
            If Zed.InvokeRequired Then
                Zed.BeginInvoke(Sub()
                                    Zed.IsShowHScrollBar = Value
                                    Zed.IsShowVScrollBar = Value
                                End Sub)
            Else
                Zed.IsShowHScrollBar = Value
                Zed.IsShowVScrollBar = Value
            End If
        End Set
    End Property

    <Category("Series Line and Symbol Default Formats"), DisplayName("1. Line Type"), _
    Description("Default line type for newly added series; if auto, then line type depends on data source. May be overridden by saved default series formats.")> _
    Public Property LineType() As enumLineType
        Get
            Return _LineType
        End Get
        Set(ByVal value As enumLineType)
            ' The setter only stores the value; nothing in this class applies it to curves that
            ' are already on the graph.
            _LineType = value
        End Set
    End Property

    <Category("Series Line and Symbol Default Formats"), DisplayName("2. Line Width"), _
    Description("Default line width for newly added series. May be overridden by saved default series formats.")> _
    Public Property LineWidth() As Single
        Get
            Return _LineWidth
        End Get
        Set(ByVal value As Single)
            ' Stored only, like LineType.
            _LineWidth = value
        End Set
    End Property

    <Category("Series Line and Symbol Default Formats"), DisplayName("3. Symbol Size"), _
    Description("Default symbol size for newly added series. May be overridden by saved default series formats.")> _
    Public Property SymbolSize() As Single
        Get
            Return _SymbolSize
        End Get
        Set(ByVal value As Single)
            ' Stored only, like LineType.
            _SymbolSize = value
        End Set
    End Property

    <Category("Series Line and Symbol Default Formats"), DisplayName("4. Solid Fill?"), _
    Description("Default symbol fill setting for newly added series. May be overridden by saved default series formats.")> _
    Public Property SymbolFill() As Boolean
        Get
            Return _SymbolFill
        End Get
        Set(ByVal value As Boolean)
            ' Stored only, like LineType.
            _SymbolFill = value
        End Set
    End Property
End Class
