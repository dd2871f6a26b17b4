Imports System.IO

''' <summary>
''' Aggregates the data selected in the main window (segments, variables and dates) in time: each
''' period's values become one value (mean, geometric mean, median or sum), or the series is
''' interpolated to one value per period. The result is written to a new BMD file. The settings can be
''' saved under a name in bmdutil.ini, which batch files name in their SETTINGS line.
''' </summary>
Public Class frmCalcAggregate
    Inherits Form

    ''' <summary>
    ''' Builds its dialog in code, lets the user pick a period and an operation, and on OK asks for
    ''' a file name and runs Aggregate. Aggregate reads the main window's segment, variable and date
    ''' selections through BMDUtilForm and the values through dta. It first settles the output times
    ''' with PeriodStart and NextPeriod. Then, for each segment and variable, it either groups the
    ''' values by period start and reduces each group with Combine, or interpolates through
    ''' InterpTimeSeries, and finally writes everything to a clsBMD file. LoadSettings is public, so
    ''' a caller can apply a saved name and call Aggregate without showing the dialog.
    ''' </summary>
    Private ReadOnly dta As clsDataSource
    Private ReadOnly cboSettings As New ComboBox With {.Width = 220}
    Private ReadOnly cboPeriod As New ComboBox With {.Width = 220, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly cboOperation As New ComboBox With {.Width = 220, .DropDownStyle = ComboBoxStyle.DropDownList}

    ''' <summary>
    ''' The BMD file written.
    ''' </summary>
    Public Property FileName As String

    Public Sub New(dta As clsDataSource)
        Me.dta = dta
        Text = "Aggregate Data"
        FormBorderStyle = FormBorderStyle.FixedDialog : MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent : ShowInTaskbar = False
        AutoSize = True : AutoSizeMode = AutoSizeMode.GrowAndShrink
        cboPeriod.Items.AddRange([Enum].GetNames(GetType(InterpTimeSeries.enumAggregate)))
        cboOperation.Items.AddRange([Enum].GetNames(GetType(InterpTimeSeries.enumOperation)))
        ' Setting SelectedIndex from an enum value works only while the enum values run 0, 1, 2…
        ' in the order GetNames lists the names.
        cboPeriod.SelectedIndex = InterpTimeSeries.enumAggregate.Day
        cboOperation.SelectedIndex = InterpTimeSeries.enumOperation.Mean
        cboSettings.Items.AddRange(IniFile.GetSectionNames.ToArray)
        Dim btnSave As New Button With {.Text = "Save"}
        Dim btnOK As New Button With {.Text = "OK"}
        Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim tbl As New TableLayoutPanel With {.ColumnCount = 3, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(8)}
        tbl.Controls.Add(New Label With {.Text = "Saved Settings:", .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, 0)
        tbl.Controls.Add(cboSettings, 1, 0)
        tbl.Controls.Add(btnSave, 2, 0)
        tbl.Controls.Add(New Label With {.Text = "Time Period:", .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, 1)
        tbl.Controls.Add(cboPeriod, 1, 1)
        tbl.Controls.Add(New Label With {.Text = "Operation:", .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, 2)
        tbl.Controls.Add(cboOperation, 1, 2)
        tbl.Controls.Add(btnOK, 1, 3)
        tbl.Controls.Add(btnCancel, 2, 3)
        Controls.Add(tbl)
        AcceptButton = btnOK : CancelButton = btnCancel
        ' SelectionChangeCommitted fires only when the user picks an item, so typing a new name to
        ' save under does not try to load it.
        AddHandler cboSettings.SelectionChangeCommitted, Sub() LoadSettings(cboSettings.SelectedItem)
        AddHandler btnSave.Click, AddressOf btnSave_Click
        AddHandler btnOK.Click, AddressOf btnOK_Click
    End Sub

    ''' <summary>
    ''' Each call builds a new object on the same path. btnSave_Click therefore keeps one in a
    ''' local, so its two SetKeyText calls and its Save all act on the same object.
    ''' </summary>
    Private Shared Function IniFile() As WRDB.IniFile.clsIniFile
        Return New WRDB.IniFile.clsIniFile(Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "bmdutil.ini"), True)
    End Function

    ''' <summary>
    ''' Takes the period and operation saved under the name.
    ''' </summary>
    Public Sub LoadSettings(Name As String)
        If Not IniFile.GetSectionNames.Contains(Name) Then Throw New ApplicationException(StringFormat("No aggregation settings named '{0}' have been saved.", Name))
        cboPeriod.Text = IniFile.GetKeyText(Name, "Period")
        cboOperation.Text = IniFile.GetKeyText(Name, "Operation")
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs)
        Dim Name As String = cboSettings.Text.Trim
        ' With no name given, nothing is written.
        If Name = "" Then WarningMsg("Enter the name under which to save these settings.") : Return
        Dim ini As WRDB.IniFile.clsIniFile = IniFile()
        ini.SetKeyText(Name, "Period", cboPeriod.Text)
        ini.SetKeyText(Name, "Operation", cboOperation.Text)
        ini.Save()
        ' Saving under an existing name overwrites its keys, and the name is listed only once.
        If Not cboSettings.Items.Contains(Name) Then cboSettings.Items.Add(Name)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        Using f As New SaveFileDialog With {.AddExtension = True, .DefaultExt = "bmd", .Filter = "Binary Modeling Data|*.bmd"}
            ' Cancelling the file dialog leaves this dialog open. If Aggregate throws,
            ' DialogResult stays unset, so the error is shown and the user can change the settings
            ' and try again.
            If f.ShowDialog(Me) <> DialogResult.OK Then Return
            Try
                Aggregate(f.FileName)
                DialogResult = DialogResult.OK
            Catch ex As Exception
                ErrorMsg("", ex)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The start of the period holding the time. Growing seasons run from April to October; other times
    ''' belong to no period (Nothing).
    ''' </summary>
    Private Shared Function PeriodStart(t As Date, Period As InterpTimeSeries.enumAggregate) As Date?
        ' Each case maps a time to the first instant of its period. Week uses DayOfWeek, where
        ' Sunday is 0, so a Wednesday maps back three days to Sunday. For WaterYear, a February
        ' time belongs to the year starting the previous October 1. Case Else returns the time
        ' itself, so each distinct time is its own period.
        Select Case Period
            Case InterpTimeSeries.enumAggregate.Hour : Return t.Date.AddHours(t.Hour)
            Case InterpTimeSeries.enumAggregate.Day : Return t.Date
            Case InterpTimeSeries.enumAggregate.Week : Return t.Date.AddDays(-t.DayOfWeek)
            Case InterpTimeSeries.enumAggregate.Month : Return New Date(t.Year, t.Month, 1)
            Case InterpTimeSeries.enumAggregate.CalendarYear : Return New Date(t.Year, 1, 1)
            Case InterpTimeSeries.enumAggregate.WaterYear : Return New Date(If(t.Month >= 10, t.Year, t.Year - 1), 10, 1)
            Case InterpTimeSeries.enumAggregate.ClimaticYear : Return New Date(If(t.Month >= 4, t.Year, t.Year - 1), 4, 1)
            Case InterpTimeSeries.enumAggregate.Growing : If t.Month >= 4 AndAlso t.Month <= 10 Then Return New Date(t.Year, 4, 1) Else Return Nothing
            Case Else : Return t
        End Select
    End Function

    ''' <summary>
    ''' The start of the next period.
    ''' </summary>
    Private Shared Function NextPeriod(t As Date, Period As InterpTimeSeries.enumAggregate) As Date
        ' t must already be a period start. All the year kinds step a full year, so Growing goes
        ' from one April 1 to the next.
        Select Case Period
            Case InterpTimeSeries.enumAggregate.Hour : Return t.AddHours(1)
            Case InterpTimeSeries.enumAggregate.Day : Return t.AddDays(1)
            Case InterpTimeSeries.enumAggregate.Week : Return t.AddDays(7)
            Case InterpTimeSeries.enumAggregate.Month : Return t.AddMonths(1)
            Case Else : Return t.AddYears(1)
        End Select
    End Function

    Private Shared Function Combine(Values As List(Of Single), Operation As InterpTimeSeries.enumOperation) As Single
        Select Case Operation
            Case InterpTimeSeries.enumOperation.Sum : Return Values.Sum
            ' Values are raised to at least Single.Epsilon so that zero or negative values do not
            ' send Log10 to -Infinity or NaN. Example: 1 and 100 give logs 0 and 2, their mean is
            ' 1, and the result is 10.
            Case InterpTimeSeries.enumOperation.GeoMean : Return CSng(10 ^ Values.Average(Function(x) Math.Log10(Math.Max(x, Single.Epsilon))))
            Case InterpTimeSeries.enumOperation.Median
                Dim v As List(Of Single) = Values.OrderBy(Function(x) x).ToList
                ' An odd count takes the middle value. An even count averages the two middle ones:
                ' 1, 2, 5, 9 gives (2 + 5) / 2 = 3.5.
                Return If(v.Count Mod 2 = 1, v(v.Count \ 2), (v(v.Count \ 2 - 1) + v(v.Count \ 2)) / 2)
            ' None keeps the first value of the period. Mean and any operation not named above
            ' fall to Average.
            Case InterpTimeSeries.enumOperation.None : Return Values(0)
            Case Else : Return Values.Average
        End Select
    End Function

    ''' <summary>
    ''' Aggregates the data selected in the main window and writes the result to the BMD file.
    ''' </summary>
    Public Sub Aggregate(FileName As String)
        Me.FileName = FileName
        ' Parsing the combo text throws if the text is not a member name, for example a value in a
        ' saved setting that does not match. btnOK_Click catches this and reports it.
        Dim Period As InterpTimeSeries.enumAggregate = [Enum].Parse(GetType(InterpTimeSeries.enumAggregate), cboPeriod.Text)
        Dim Operation As InterpTimeSeries.enumOperation = [Enum].Parse(GetType(InterpTimeSeries.enumOperation), cboOperation.Text)
        Dim frm As frmBMDUtil = BMDUtilForm

        ' An empty selection means every segment or variable, as in the main window.
        Dim Segs As New List(Of Integer), Vars As New List(Of Integer)
        For Each s As String In If(frm.lstSegments.SelectedItems.Count = 0, frm.lstSegments.Items, frm.lstSegments.SelectedItems)
            Segs.Add(dta.SegmentIndex(s))
        Next
        For Each v As String In If(frm.lstVariables.SelectedItems.Count = 0, frm.lstVariables.Items, frm.lstVariables.SelectedItems)
            Vars.Add(dta.VarIndex(v))
        Next
        ' A negative index from TimeIndex is raised to 0.
        Dim t1 As Integer = Math.Max(0, dta.TimeIndex(frm.dtStarting.Value)), t2 As Integer = dta.TimeIndex(frm.dtEnding.Value)
        If t2 < t1 Then Throw New ApplicationException("No times have been selected.")

        ' The output times: the start of each period that holds data, or for Interpolate every period
        ' start from the first time's period to the last time.
        Dim Times As New List(Of Date)
        If Operation = InterpTimeSeries.enumOperation.Interpolate Then
            ' The first period start can fall before the first selected time, which is why times
            ' earlier than dta.Time(t1) are skipped below. Period None steps one day at a time.
            Dim t As Date = If(PeriodStart(dta.Time(t1), Period), dta.Time(t1))
            Do While t <= dta.Time(t2)
                If t >= dta.Time(t1) AndAlso PeriodStart(t, Period).HasValue Then Times.Add(t)
                t = If(Period = InterpTimeSeries.enumAggregate.None, t.AddDays(1), NextPeriod(t, Period))
            Loop
        Else
            For t As Integer = t1 To t2
                Dim p As Date? = PeriodStart(dta.Time(t), Period)
                ' Times are read in ascending order, so comparing with the last entry only is
                ' enough to collapse them. For example, hourly data over two days with Day gives
                ' two entries.
                If p.HasValue AndAlso (Times.Count = 0 OrElse Times(Times.Count - 1) <> p.Value) Then Times.Add(p.Value)
            Next
        End If
        ' For example, Growing with selected times only from November to March.
        If Times.Count = 0 Then Throw New ApplicationException("The selected times hold no complete period.")

        ' Result is indexed by output time, then segment, then variable, in the same order as
        ' Times, Segs and Vars.
        Dim Result(Times.Count - 1, Segs.Count - 1, Vars.Count - 1) As Single
        For s As Integer = 0 To Segs.Count - 1
            For v As Integer = 0 To Vars.Count - 1
                ' y holds the whole series for this variable and segment, indexed by the same time
                ' index t as dta.Time.
                Dim y() As Single = dta.Conc(Vars(v), Segs(s))
                If Operation = InterpTimeSeries.enumOperation.Interpolate Then
                    Dim ts As New InterpTimeSeries
                    For t As Integer = t1 To t2
                        ts(dta.Time(t)) = y(t)
                    Next
                    For i As Integer = 0 To Times.Count - 1
                        Result(i, s, v) = ts.Interpolate(Times(i))
                    Next
                Else
                    ' Bins are keyed by period start and filled by the same PeriodStart pass over
                    ' t1 to t2 that built Times. So every Times(i) has a bin with at least one
                    ' value, and Combine never gets an empty list.
                    Dim Bins As New Dictionary(Of Date, List(Of Single))
                    For t As Integer = t1 To t2
                        Dim p As Date? = PeriodStart(dta.Time(t), Period)
                        If Not p.HasValue Then Continue For
                        If Not Bins.ContainsKey(p.Value) Then Bins(p.Value) = New List(Of Single)
                        Bins(p.Value).Add(y(t))
                    Next
                    For i As Integer = 0 To Times.Count - 1
                        Result(i, s, v) = Combine(Bins(Times(i)), Operation)
                    Next
                End If
            Next
        Next

        ' The three counts size the file. Segment names, variable names and units, and times are
        ' set before any concentrations are written.
        Dim bmd As New clsBMD(FileName, True, 1970, False, Times.Count, Segs.Count, Vars.Count)
        With bmd
            .BypassBoundsChecking = True
            For s As Integer = 0 To Segs.Count - 1
                .SegmentName(s) = dta.SegmentName(Segs(s))
            Next
            For v As Integer = 0 To Vars.Count - 1
                .VarName(v) = dta.VarName(Vars(v))
                .VarUnits(v) = dta.VarUnits(Vars(v))
            Next
            For i As Integer = 0 To Times.Count - 1
                .Time(i) = Times(i)
            Next
            ' vals holds one time step as a segment-by-variable grid. It is refilled completely
            ' for each i before being passed to Conc.
            Dim vals(Segs.Count - 1, Vars.Count - 1) As Single
            For i As Integer = 0 To Times.Count - 1
                For s As Integer = 0 To Segs.Count - 1
                    For v As Integer = 0 To Vars.Count - 1
                        vals(s, v) = Result(i, s, v)
                    Next
                Next
                .Conc(i) = vals
            Next
            .Close()
        End With
    End Sub

End Class
