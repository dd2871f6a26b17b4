' Lets the user edit graph and axis formatting through two property grids bound to option objects
' of the active graph tab, and stores general program preferences with SaveSetting under REGAPP.
' Load restores the window position, selects the default axis and index, and fills the checkboxes
' from stored settings. Selecting an axis builds a new clsAxis wrapper that the axis grid edits.
' Grid edits redraw the graph and set flags that the Close button reads to offer saving series
' defaults and copying format settings to other tabs. Reset and defaults buttons go through
' GraphForm.LoadSettings and SaveSettings with a Default.graph file in the user's application data
' folder.
Imports ZedGraph
Imports WRDB
Imports WRDB.Controls

Friend Class frmOptions
  ''' <summary>
  ''' Graph control of the tab that was active when the form was created; axis wrappers and redraws
  ''' all act on it.
  ''' </summary>
  Dim _Zed As ZedGraphControl
  Dim _Axis As clsAxis
  ''' <summary>
  ''' Combo positions applied in Load; 1 selects the second axis entry (Y axis) and 0 the first axis
  ''' number.
  ''' </summary>
  Dim _DefaultAxis As Integer = 1
  Dim _DefaultIndex As Integer = 0

  ''' <summary>
  ''' GraphOptionsChanged gates ApplyToAll; SeriesDefaultsChanged makes Close prompt to save
  ''' defaults and is cleared once they are saved.
  ''' </summary>
  Private GraphOptionsChanged As Boolean = False, SeriesDefaultsChanged As Boolean = False

  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    _Zed = ActiveGraphTab.Zed
    _GraphType = ActiveGraphTab.GraphType

  End Sub

  ''' <summary>
  ''' True reloads settings and leaves the file alone; False deletes the per-user Default.graph
  ''' first, then reloads the same way. Both grids are refreshed to show the reloaded values.
  ''' </summary>
  Private Sub Reset(UserDefaults As Boolean)
    Dim UserDefaultFile = _
      My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\Default.graph"

    If UserDefaults Then
      GraphForm.LoadSettings(CType(Nothing, WRDB.IniFile.clsIniFile))
    Else
      If My.Computer.FileSystem.FileExists(UserDefaultFile) Then My.Computer.FileSystem.DeleteFile(UserDefaultFile)
      GraphForm.LoadSettings(CType(Nothing, WRDB.IniFile.clsIniFile))
    End If

    pgAxes.Refresh()
    pgGraph.Refresh()
  End Sub

#Region "Axis Options"
  Private Sub cboAxis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAxis.SelectedIndexChanged


    ' After Items.Clear the selection is -1, so setting it to 0 fires
    ' cboAxisIndex_SelectedIndexChanged and rebinds the axis grid each time the axis changes. X
    ' offers one axis, Y and Y2 offer five.
    With Me.cboAxisIndex
      .Items.Clear()
      Select Case cboAxis.SelectedIndex
        Case 0 'X Axis'
          .Items.Add("1")
          clsGraphTab.CurrentAxisType = enumAxisType.XAxis
        Case 1, 2 '2 Y Axes'
          .Items.AddRange(New String() {"1", "2", "3", "4", "5"})
          clsGraphTab.CurrentAxisType = enumAxisType.YAxis
      End Select
      .SelectedIndex = 0
    End With

  End Sub


  Private Sub cboAxisIndex_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboAxisIndex.SelectedIndexChanged
    Dim AxisType As clsAxis.enumAxis

    ' Combo positions map to 0 = X, 1 = Y, 2 = Y2; the index combo position is passed as the axis
    ' number.
    Select Case Me.cboAxis.SelectedIndex
      Case 0
        AxisType = clsAxis.enumAxis.XAxis
      Case 1
        AxisType = clsAxis.enumAxis.YAxis
      Case 2
        AxisType = clsAxis.enumAxis.Y2Axis
    End Select

    ' A fresh wrapper is made on every selection, scaled by the active tab's font factor.
    _Axis = New clsAxis(_Zed, AxisType, Me.cboAxisIndex.SelectedIndex, ActiveGraphTab.GraphOptions.FontScaleFactor)
    pgAxes.SelectedObject = _Axis

    _Zed.AxisChange()
  End Sub


#End Region

#Region "Set Current Format as Defaults"

  Private Sub btnDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaults.Click
    Dim UserDefaultFile = _
      My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\Default.graph"
    Dim GraphSeriesOption As Boolean = False

    ' Only time-series graphs ask whether to save graph or series defaults; Cancel returns with
    ' nothing saved, and other graph types save with the series option False.
    If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then
      Dim s As New frmSaveDefaults
      s.ShowDialog(Me)
      Select Case s.SaveAction
        Case frmSaveDefaults.enumResult.Cancel
          Exit Sub
        Case frmSaveDefaults.enumResult.Graph
          GraphSeriesOption = False
        Case frmSaveDefaults.enumResult.Series
          GraphSeriesOption = True
      End Select
    End If
    'save all settings to DefaultFile'
    GraphForm.SaveSettings(UserDefaultFile, True, GraphSeriesOption)

    'Need to save the graph defaults like ZoomOption, Show, ScrollBars
    With ActiveGraphTab.GraphOptions
      SaveSetting(REGAPP, "GraphOptions", "ZoomOption", CStr(.ZoomOption))
      SaveSetting(REGAPP, "GraphOptions", "ShowPoints", CStr(.ShowPoints))
      SaveSetting(REGAPP, "GraphOptions", "Scrollbars", CStr(.ScrollBars))
    End With
    ' Cleared so Close does not ask again for changes that were just saved.
    SeriesDefaultsChanged = False
  End Sub
#End Region

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

    ' Runs before the settings are written and the form closes, so PerformClick saves the defaults
    ' while the grids still hold the edited values.
    If SeriesDefaultsChanged Then
      Dim Response As DialogResult = WarningMsg("You have changed one or more 'Series Line and Symbol Default Formats'; these will not be used unless you reset your defaults. Do you want to do so now?")
      If Response = Windows.Forms.DialogResult.OK Then btnDefaults.PerformClick()
    End If

    '**INI CHANGE**
    SaveSetting(REGAPP, "General", "AutoLoad", CStr(chkAutoLoad.Checked))
    SaveSetting(REGAPP, "General", "BMDMemory", CStr(chkBMDMemory.Checked))
    SaveSetting(REGAPP, "General", "ConfirmTables", CStr(chkConfirmTables.Checked))
    SaveSetting(REGAPP, "General", "RefreshParadox", CStr(chkRefreshParadox.Checked))
    SaveSetting(REGAPP, "General", "SuppressSavePrompt", CStr(chkSuppressSavePrompt.Checked))
    SaveSetting(REGAPP, "General", "DisplaySeconds", CStr(chkDisplaySeconds.Checked))
    SaveSetting(REGAPP, "General", "IgnoreRCodes", CStr(chkIgnoreRCodes.Checked))

    ' Module-level values are updated so the rest of the program uses the new choices without
    ' rereading the settings store.
    DisplaySeconds = chkDisplaySeconds.Checked
    ExpertMode = chkExpertMode.Checked
    IgnoreRCodes = chkIgnoreRCodes.Checked

    SaveSetting(REGAPP, "General", "IgnoreRCodes", CStr(IgnoreRCodes))
    SaveSetting(REGAPP, "General", "ExpertMode", CStr(ExpertMode))

    ' Written with the invariant culture so the invariant Date.Parse in Load reads it back.
    SaveSetting(REGAPP, "General", "BaseDate", dtBaseDate.Value.ToString(Globalization.CultureInfo.InvariantCulture))
    ' Val stops at the first non-numeric character and CInt rounds: "12abc" is stored as 12, "2.6"
    ' as 3, and empty text as 0.
    SaveSetting(REGAPP, "General", "TimeOffset", CStr(CInt(Val(txtTimeOffset.Text))))

    If ApplyToAllTabs AndAlso GraphForm.TabGraph.TabCount > 2 Then ApplyToAll()

    Me.Close()
  End Sub


  ''' <summary>
  ''' Does nothing unless a grid edit or reset set GraphOptionsChanged; expert mode skips the
  ''' confirmation. Tabs 0 to TabCount-2 receive the active tab's legend, note, fill, scroll, point
  ''' and title settings, while axis settings stay as they are; with four tabs, tabs 0, 1 and 2 are
  ''' updated.
  ''' </summary>
  Private Sub ApplyToAll()
    Dim Options, ZedOptions As clsGraphOptions

    If Not GraphOptionsChanged Then Exit Sub
    If ExpertMode OrElse WarningMsg("Are you sure you want to copy these graph format settings to all graph tabs?") = Windows.Forms.DialogResult.OK Then
      Options = ActiveGraphTab.GraphOptions
      For i As Integer = 0 To GraphForm.TabGraph.TabCount - 2
        'Copy the options to next graph tab'
        ZedOptions = ActiveGraphTab(i).GraphOptions
        'do not copy axis options
        With ZedOptions
          .FillColor = Options.FillColor
          .LegendBorder = Options.LegendBorder
          .LegendFont = Options.LegendFont
          .LegendPos = Options.LegendPos
          .LegendVisible = Options.LegendVisible
          .NotePosition = Options.NotePosition
          .NoteText = Options.NoteText
          .ScrollBars = Options.ScrollBars
          .ShowPoints = Options.ShowPoints
          ' With automatic titles, each tab rebuilds its own title instead of taking the active
          ' tab's text.
          If Options.AutoGraphTitle Then
            .AutoGraphTitle = True
            ActiveGraphTab(i).SetGraphTitle()
          Else
            .GraphTitle = Options.GraphTitle
          End If
          .TitleFont = Options.TitleFont
        End With
      Next
    End If
  End Sub


  Private Sub frmOptions_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    SaveWindowPos(REGAPP, Me)
  End Sub

  ''' <summary>
  ''' Write-only and read only in Load, so it must be set before the form is shown.
  ''' </summary>
  Friend WriteOnly Property DefaultAxis() As Integer
    Set(ByVal value As Integer)
      _DefaultAxis = value
    End Set
  End Property

  Friend WriteOnly Property DefaultIndex() As Integer
    Set(ByVal value As Integer)
      _DefaultIndex = value
    End Set
  End Property

  Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    GetWindowPos(REGAPP, Me)

    ' Order matters: setting cboAxis resets the index list to 0, and only then is _DefaultIndex
    ' applied. It must be within the list, 0 for the X axis or 0 to 4 for Y axes, or the
    ' assignment throws.
    cboAxis.SelectedIndex = _DefaultAxis
    cboAxisIndex.SelectedIndex = _DefaultIndex

    pgGraph.SelectedObject = ActiveGraphTab.GraphOptions

    _Zed.GraphPane.AxisChange()
    _Zed.Refresh()

    ' GROUP 1
    chkAutoLoad.Checked = CBool(GetSetting(REGAPP, "General", "AutoLoad", "False"))
    chkExpertMode.Checked = CBool(GetSetting(REGAPP, "General", "ExpertMode", "False"))
    chkConfirmTables.Checked = CBool(GetSetting(REGAPP, "General", "ConfirmTables", "False"))
    chkRefreshParadox.Checked = CBool(GetSetting(REGAPP, "General", "RefreshParadox", "False"))
    chkSuppressSavePrompt.Checked = CBool(GetSetting(REGAPP, "General", "SuppressSavePrompt", "True"))

    chkDisplaySeconds.Checked = CBool(GetSetting(REGAPP, "General", "DisplaySeconds", "False"))
    chkIgnoreRCodes.Checked = CBool(GetSetting(REGAPP, "General", "IgnoreRCodes", "False"))

    'GROUP 2
    chkBMDMemory.Checked = CBool(GetSetting(REGAPP, "General", "BMDMemory", "False"))
    ' The fallback 1/1/1901 is parsed with the invariant culture, so it reads as month/day/year.
    dtBaseDate.Value = Date.Parse(GetSetting(REGAPP, "General", "BaseDate", "1/1/1901"), Globalization.CultureInfo.InvariantCulture)
    txtTimeOffset.Text = GetSetting(REGAPP, "General", "TimeOffset", "0")

    'lets show which tabs will be affected by changes made to Graph Options
    lblApply.Text = "Note: These settings will be applied to " & IIf(ApplyToAllTabs, "all graph tabs", "current tab only")
    lblApply.Visible = (ApplyToAllTabs And (GraphForm.TabGraph.TabCount > 2))
    lnkAllTabs.Visible = (Not ApplyToAllTabs And GraphForm.TabGraph.TabCount > 2)
  End Sub

  ''' <summary>
  ''' Any edit in either grid refreshes both grids, recomputes the axis scales, redraws the graph
  ''' and marks the graph modified. A series-defaults change is recognised by the label of the
  ''' edited item's parent category.
  ''' </summary>
  Private Sub pg_PropertyValueChanged(s As Object, e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgAxes.PropertyValueChanged, pgGraph.PropertyValueChanged
    GraphOptionsChanged = True

    pgAxes.Refresh()
    pgGraph.Refresh()
    _Zed.GraphPane.AxisChange()
    _Zed.Refresh()
    GraphForm._IsModified = True

    'warn user about 'series defaults'
    If e.ChangedItem.Parent.Label = "Series Line and Symbol Default Formats" Then SeriesDefaultsChanged = True

  End Sub

#Region "RESET/CLEAR button clicks"
  Private Sub btnReset_Click(sender As System.Object, e As System.EventArgs) Handles btnReset.Click
    Reset(True)
    GraphOptionsChanged = True
    ' These only reset the form controls; they are saved when Close is clicked.
    chkAutoLoad.Checked = False
    chkExpertMode.Checked = False
    chkBMDMemory.Checked = False
    dtBaseDate.Value = New Date(1901, 1, 1)
    txtTimeOffset.Text = CStr(0)
  End Sub

  Private Sub mnuReset_Click(sender As System.Object, e As System.EventArgs) Handles mnuResetProgram.Click, mnuResetUser.Click
    ' The user-defaults item passes True and keeps Default.graph; the program-defaults item passes
    ' False, which deletes it.
    Reset(sender Is mnuResetUser)
    GraphOptionsChanged = True
    chkAutoLoad.Checked = False
    chkExpertMode.Checked = False
    chkBMDMemory.Checked = False
    dtBaseDate.Value = New Date(1901, 1, 1)
    txtTimeOffset.Text = CStr(0)
  End Sub

#End Region

#Region "SAVE Default File"
  ''' <summary>
  ''' The section name includes the graph type, so each type keeps its own axis settings. Newlines
  ''' in the scale format are stored as a literal \n so the value stays on one line. Fonts go to
  ''' their own sections.
  ''' </summary>
  Private Sub SaveAxis(Section As String, Axis As Axis)
    With Axis
      SaveSetting(REGAPP, Section & " Type " & CStr(_GraphType), "Title", CType(.Title, ZedGraph.Label).Text)
      SaveSetting(REGAPP, Section & " Type " & CStr(_GraphType), "Type", CStr(.Type))
      SaveSetting(REGAPP, Section & " Type " & CStr(_GraphType), "ScaleReverse", CStr(.Scale.IsReverse))
      SaveSetting(REGAPP, Section & " Type " & CStr(_GraphType), "ScaleFormat", .Scale.Format.Replace(ControlChars.NewLine, "\n"))

      'Save Scale Font Options
      SaveFont(Section & " ScaleFont", .Scale.FontSpec)
      SaveFont(Section & " TitleFont", CType(.Title, ZedGraph.Label).FontSpec)
    End With

  End Sub

  ''' <summary>
  ''' Writes each font attribute as a separate value under the given section.
  ''' </summary>
  Private Sub SaveFont(Section As String, FontSpec As FontSpec)
    With FontSpec
      SaveSetting(REGAPP, Section, "Family", .Family)
      SaveSetting(REGAPP, Section, "Size", CStr(.Size))
      SaveSetting(REGAPP, Section, "Color", .FontColor.ToString)
      SaveSetting(REGAPP, Section, "IsBold", CStr(.IsBold))
      SaveSetting(REGAPP, Section, "IsItalic", CStr(.IsItalic))
      SaveSetting(REGAPP, Section, "IsUnderline", CStr(.IsUnderline))
      SaveSetting(REGAPP, Section, "Alignment", CStr(.StringAlignment))
    End With
  End Sub

#End Region

#Region "CHKBox change events"

  Private Sub lnkAllTabs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkAllTabs.Click
    ApplyToAll()
  End Sub


  Private Sub lnkClearRecent_LinkClicked(ByVal sender As Object, _
  ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkClearRecent.LinkClicked
    ' Empties the recent-files list and its stored copy, and resets all info messages the user had
    ' turned off.
    With GraphForm.mru
      .RemoveAll()
      .ClearRegistry()
    End With
    frmInfoMsg.ResetAllInfoMsgs()

  End Sub
#End Region

#Region "Help Context"
  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp(enumHelpManuals.Graph, enumHelpTopics.graph_sendimage)
  End Sub
#End Region

End Class
