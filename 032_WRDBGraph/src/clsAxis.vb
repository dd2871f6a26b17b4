Imports System.ComponentModel
Imports ZedGraph

''' <summary>
''' Shows one ZedGraph axis (X, X2, or one of the five Y and Y2 axes) in a property grid and writes
''' each change straight to that axis. Settings ZedGraph has no place for (auto title, scale type)
''' travel in an AxisExtra object kept in the axis Tag.
''' </summary>
Friend Class clsAxis

    ''' <summary>
    ''' There are only four axis kinds. Which of several Y or Y2 axes is meant comes from YAxisIndex
    ''' in the constructor.
    ''' </summary>
    Friend Enum enumAxis
        XAxis
        X2Axis
        YAxis
        Y2Axis
    End Enum

    Friend Enum enumScaleType
        Linear
        Log
        [Date]
        Date_Adaptive
        Date_Julian
        Probability
    End Enum

    ''' <summary>
    ''' What the axis Tag holds.
    ''' </summary>
    Friend Class clsAxisExtra
        ''' <summary>
        ''' ScaleType keeps distinctions that ZedGraph's axis type cannot hold: the three date kinds
        ''' all map to one ZedGraph date type.
        ''' </summary>
        Friend AutoTitle As Boolean = True
        Friend ScaleType As enumScaleType = enumScaleType.Linear
    End Class

    ''' <summary>
    ''' Returns the extra settings kept in an axis Tag (defaults when the Tag holds none).
    ''' </summary>
    Friend Shared Function AxisExtra(ByVal Tag As Object) As clsAxisExtra
        ' When the Tag holds something else, callers get a fresh default object rather than
        ' Nothing. That new object is not stored in the Tag.
        If TypeOf Tag Is clsAxisExtra Then Return CType(Tag, clsAxisExtra)
        Return New clsAxisExtra
    End Function

    Private _Axis As Axis
    Private _FontScaleFactor As Double
    ''' <summary>
    ''' Shared across instances and keyed by the ZedGraph axis. The font chosen for an axis is
    ''' therefore shown again the next time a clsAxis wraps that same axis, instead of a font
    ''' rebuilt from its FontSpec.
    ''' </summary>
    Private Shared _TitleFonts As New Dictionary(Of Axis, Font)
    Private Shared _LabelFonts As New Dictionary(Of Axis, Font)

    Friend Sub New(ByVal Zed As ZedGraphControl, ByVal Axis As enumAxis, ByVal YAxisIndex As Integer, ByVal FontScaleFactor As Double)
        With Zed.GraphPane
            Select Case Axis
                Case enumAxis.XAxis : _Axis = .XAxis
                Case enumAxis.X2Axis : _Axis = .X2Axis
                ' An index past the end falls back to the last axis in the list, so index 3 with
                ' two Y axes selects the second.
                Case enumAxis.YAxis : _Axis = .YAxisList(Math.Min(YAxisIndex, .YAxisList.Count - 1))
                Case enumAxis.Y2Axis : _Axis = .Y2AxisList(Math.Min(YAxisIndex, .Y2AxisList.Count - 1))
            End Select
        End With
        ' The first wrapping of an axis seeds its Tag from ZedGraph's current type, so Date and
        ' Log axes show the right scale type and every other type starts as Linear. Later
        ' instances keep the stored choice, such as Date_Julian, which the ZedGraph type alone
        ' cannot tell apart.
        If Not TypeOf _Axis.Tag Is clsAxisExtra Then
            Dim ae As New clsAxisExtra
            If _Axis.Type = ZedGraph.AxisType.Date Then ae.ScaleType = enumScaleType.Date
            If _Axis.Type = ZedGraph.AxisType.Log Then ae.ScaleType = enumScaleType.Log
            _Axis.Tag = ae
        End If
        _FontScaleFactor = FontScaleFactor
    End Sub

    ''' <summary>
    ''' Valid only after the constructor, which guarantees that the Tag holds a clsAxisExtra.
    ''' </summary>
    Private ReadOnly Property Extra As clsAxisExtra
        Get
            Return CType(_Axis.Tag, clsAxisExtra)
        End Get
    End Property

    <Category("Title"), DisplayName("1. Title"), Description("Text shown along the axis")>
    Public Property Title() As String
        Get
            Return _Axis.Title.Text
        End Get
        Set(ByVal value As String)
            _Axis.Title.Text = value
            ' A typed title turns auto title off, so it is not replaced by the title built from
            ' the series.
            Extra.AutoTitle = False
        End Set
    End Property

    <Category("Title"), DisplayName("2. Auto title"), Description("If true, the title is built from the series shown on the axis")>
    Public Property AutoTitle() As Boolean
        Get
            Return Extra.AutoTitle
        End Get
        Set(ByVal value As Boolean)
            Extra.AutoTitle = value
        End Set
    End Property

    <Category("Title"), DisplayName("3. Title font"), Description("Font of the axis title")>
    Public Property TitleFont() As Font
        Get
            ' A font set through this property takes priority over the FontSpec and is returned
            ' exactly as it was set.
            If _TitleFonts.ContainsKey(_Axis) Then Return _TitleFonts(_Axis)
            With _Axis.Title.FontSpec
                ' Otherwise the displayed size undoes the scale factor, so a FontSpec size of 12
                ' with a factor of 1.5 shows as 8 points. The 0.01 floor avoids division by zero,
                ' and the bold, italic and underline flags are combined into one FontStyle.
                Return New Font(.Family, CSng(.Size / Math.Max(_FontScaleFactor, 0.01)), CType(IIf(.IsBold, FontStyle.Bold, 0) Or IIf(.IsItalic, FontStyle.Italic, 0) Or IIf(.IsUnderline, FontStyle.Underline, 0), FontStyle))
            End With
        End Get
        Set(ByVal value As Font)
            _TitleFonts(_Axis) = value
            ' Keeps the font as given, then hands it to GetFont with the current FontSpec and
            ' scale factor to build the FontSpec the axis draws with.
            _Axis.Title.FontSpec = GetFont(value, _Axis.Title.FontSpec, _FontScaleFactor)
        End Set
    End Property

    <Category("Scale"), DisplayName("1. Scale type"), Description("Linear, log or date scale"), TypeConverter(GetType(ConvAxisType))>
    Public Property AxisType() As enumScaleType
        Get
            Return Extra.ScaleType
        End Get
        Set(ByVal value As enumScaleType)
            ' The chosen kind is stored first and then mapped to a ZedGraph type: Log to Log, the
            ' three date kinds to Date, and Linear and Probability to Linear.
            Extra.ScaleType = value
            Select Case value
                Case enumScaleType.Log : _Axis.Type = ZedGraph.AxisType.Log
                Case enumScaleType.Date, enumScaleType.Date_Adaptive, enumScaleType.Date_Julian : _Axis.Type = ZedGraph.AxisType.Date
                Case Else : _Axis.Type = ZedGraph.AxisType.Linear
            End Select
        End Set
    End Property

    <Category("Scale"), DisplayName("2. Auto minimum"), Description("If true, the minimum follows the data")>
    Public Property AutoScaleMin() As Boolean
        Get
            Return _Axis.Scale.MinAuto
        End Get
        Set(ByVal value As Boolean)
            _Axis.Scale.MinAuto = value
        End Set
    End Property

    <Category("Scale"), DisplayName("3. Minimum"), Description("Lowest value shown on the axis")>
    Public Property Min() As Double
        Get
            Return _Axis.Scale.Min
        End Get
        Set(ByVal value As Double)
            _Axis.Scale.Min = value
            ' Setting a value turns auto scaling off, so the value is kept instead of being
            ' recomputed from the data.
            _Axis.Scale.MinAuto = False
        End Set
    End Property

    <Category("Scale"), DisplayName("4. Auto maximum"), Description("If true, the maximum follows the data")>
    Public Property AutoScaleMax() As Boolean
        Get
            Return _Axis.Scale.MaxAuto
        End Get
        Set(ByVal value As Boolean)
            _Axis.Scale.MaxAuto = value
        End Set
    End Property

    <Category("Scale"), DisplayName("5. Maximum"), Description("Highest value shown on the axis")>
    Public Property Max() As Double
        Get
            Return _Axis.Scale.Max
        End Get
        Set(ByVal value As Double)
            _Axis.Scale.Max = value
            ' As with Min, an explicit maximum turns the automatic one off.
            _Axis.Scale.MaxAuto = False
        End Set
    End Property

    <Category("Scale"), DisplayName("6. Reverse"), Description("If true, values run from high to low")>
    Public Property Reverse() As Boolean
        Get
            Return _Axis.Scale.IsReverse
        End Get
        Set(ByVal value As Boolean)
            _Axis.Scale.IsReverse = value
        End Set
    End Property

    <Category("Scale"), DisplayName("7. Label format"), Description("Format string of the scale labels")>
    Public Property LabelFormat() As String
        Get
            Return _Axis.Scale.Format
        End Get
        Set(ByVal value As String)
            _Axis.Scale.Format = value
        End Set
    End Property

    <Category("Scale"), DisplayName("8. Label font"), Description("Font of the scale labels")>
    Public Property LabelFont() As Font
        Get
            ' The same lookup as TitleFont, but for the scale labels and with its own shared
            ' dictionary.
            If _LabelFonts.ContainsKey(_Axis) Then Return _LabelFonts(_Axis)
            With _Axis.Scale.FontSpec
                Return New Font(.Family, CSng(.Size / Math.Max(_FontScaleFactor, 0.01)), CType(IIf(.IsBold, FontStyle.Bold, 0) Or IIf(.IsItalic, FontStyle.Italic, 0) Or IIf(.IsUnderline, FontStyle.Underline, 0), FontStyle))
            End With
        End Get
        Set(ByVal value As Font)
            _LabelFonts(_Axis) = value
            _Axis.Scale.FontSpec = GetFont(value, _Axis.Scale.FontSpec, _FontScaleFactor)
        End Set
    End Property

    <Category("Grid"), DisplayName("1. Major gridlines"), Description("Show gridlines at the major tics")>
    Public Property MajorGrid() As Boolean
        Get
            Return _Axis.MajorGrid.IsVisible
        End Get
        Set(ByVal value As Boolean)
            _Axis.MajorGrid.IsVisible = value
        End Set
    End Property

    <Category("General"), DisplayName("Visible"), Description("Show this axis")>
    Public Property Visible() As Boolean
        Get
            Return _Axis.IsVisible
        End Get
        Set(ByVal value As Boolean)
            _Axis.IsVisible = value
        End Set
    End Property

End Class
