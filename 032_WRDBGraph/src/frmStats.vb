''' <summary>
''' Shows the statistics of every series on the active graph tab in a tree view and lets the user
''' copy them or put them on the graph. Refresh reads each series' StatsText as "Name: value" lines,
''' adds one child node per line, and adds up counts, date and value ranges and a count-weighted
''' mean. When more than one series has a Count line, it adds a summary node. One click handler
''' serves the menu and toolbar pairs, and AddNodes turns the tree into tab-indented text for the
''' clipboard or the graph note. The window position is restored on load and saved on close.
''' </summary>
Public Class frmStats

    Private Sub frmStats_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'save setup parameters
        SaveWindowPos(REGAPP, Me)
        ' Clears the shared reference, so it no longer points at this closed form.
        StatsForm = Nothing
    End Sub

    Private Sub frmStats_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Restores the saved position before Refresh builds the tree, so any error in either
            ' step goes to ErrorMsg.
            GetWindowPos(REGAPP, Me)
            Refresh()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shadows hides the control's own Refresh, so a call through a frmStats reference rebuilds the
    ''' tree instead of only repainting.
    ''' </summary>
    Friend Shadows Sub Refresh()
        Dim SeriesCount As Integer = 0
        Dim TotalCount As Integer = 0
        Dim NonCalcCount As Integer = 0
        Dim NonDetCount As Integer = 0
        Dim ExceedCount As Integer = 0
        Dim MinDate As Date = Date.MaxValue
        Dim MaxDate As Date = Date.MinValue
        ' Stays at Double.MaxValue when no series reports a Min Value line, and the summary format
        ' checks for that value to leave out the Min and Max Value lines.
        Dim MinValue As Object = Double.MaxValue
        Dim MaxValue As Double = Double.MinValue
        Dim MeanValue As Double = 0
        Dim Count As Integer = 0

        With tvStats
            .Nodes.Clear()
            'make top-level node for each series
            For Each Series As clsSeries In ActiveGraphTab.Series
                Dim sLabel As String = Series.Label
                If Series.Table IsNot Nothing AndAlso Series.Table.TableType = clsTable.enumTableType.Calibration Then
                    sLabel = Series.Table.Calibration.Name
                End If
                With .Nodes.Add(sLabel)
                    'create the child stats nodes (StatsText holds its "\n" as line breaks)
                    For Each sNodeText As String In StringSplit(Series.StatsText.Replace(ControlChars.CrLf, "\n"), "\n", False, True)
                        .Nodes.Add(sNodeText)
                        'do statistics summary
                        Dim parts As String() = sNodeText.Split(":")
                        If parts.Length >= 2 Then
                            Select Case parts(0)
                                Case "Count" 'number of points seen
                                    TotalCount = TotalCount + CDbl(parts(1))
                                    ' Holds the most recent series' count, which the Mean Value
                                    ' case uses as the weight, so a series' Count line must come
                                    ' before its Mean Value line.
                                    Count = parts(1)
                                    ' This counts Count lines rather than series, so the summary
                                    ' appears only when at least two series report a Count.
                                    SeriesCount = SeriesCount + 1
                                Case "Non-Calc" 'number of points not used for calculations
                                    NonCalcCount = NonCalcCount + CDbl(parts(1))
                                Case "Non-Det" 'number of non-detects
                                    NonDetCount = NonDetCount + CDbl(parts(1))
                                Case "Exceed" 'number of exceeedances
                                    ExceedCount = ExceedCount + Val(parts(1))
                                Case "Min Date" 'minimum date
                                    Dim dTemp As Date = CDate(parts(1) & ":" & parts(2))
                                    If dTemp < MinDate Then MinDate = dTemp
                                Case "Max Date" 'maximum date
                                    Dim dTemp As Date = CDate(parts(1) & ":" & parts(2))
                                    If dTemp > MaxDate Then MaxDate = dTemp
                                Case "Min Value" 'minimum value
                                    MinValue = Math.Min(CDbl(MinValue), Val(parts(1)))
                                Case "Max Value" 'maximum value
                                    MaxValue = Math.Max(MaxValue, Val(parts(1)))
                                Case "Mean Value" 'mean value
                                    ' Sums mean times count; for example, means 2.0 over 10 points
                                    ' and 4.0 over 30 give 20 + 120 = 140, and 140 / 40 at the
                                    ' summary gives 3.5.
                                    MeanValue = MeanValue + parts(1) * Count
                            End Select
                        End If
                    Next
                End With
            Next
            ' A single series needs no summary, because its own node already shows the same
            ' figures.
            If SeriesCount > 1 Then
                'summarize series data
                With .Nodes.Add("Summary for All Series")
                    For Each sNodeText As String In StringSplit(String.Format("Num Series: {0}\n" &
                                                                 "Count: {1}\n" &
                                                                 "Non-Calc: {2}\n" &
                                                                 "Non-Det: {3}\n" &
                                                                 "Exceed: {4} ({10:N1}%)\n" &
                                                                 "Min Date: {5}\n" &
                                                                 "Max Date: {6}\n" &
                                                                 IIf(MinValue = Double.MaxValue, "", "Min Value: {7:N3}\n" &
                                                                 "Max Value: {8:N3}\n") &
                                                                 "Mean Value: {9:N3}",
                                                                 SeriesCount, TotalCount, NonCalcCount, NonDetCount, ExceedCount,
                                                                 MinDate.ToString(MyDateFormat()), MaxDate.ToString(MyDateFormat()),
                                                                 MinValue, MaxValue, MeanValue / TotalCount,
                                                                 ExceedCount * 100.0 / Math.Max(TotalCount, 1)), "\n", False, True)
                        .Nodes.Add(sNodeText)
                    Next
                End With
            End If
            .ExpandAll()
        End With
    End Sub

    ''' <summary>
    ''' Each command has a menu item and a toolbar button, and the handler tells them apart by
    ''' comparing sender.
    ''' </summary>
    Private Sub mnuStatsClicked(sender As Object, e As System.EventArgs) Handles mnuCopy.Click, mnuCollapse.Click, _
                                                                                mnuExpand.Click, mnuNotes.Click, _
                                                                                mnuFormat.Click, tbCopy.Click, tbNotes.Click, _
                                                                                tbCollapse.Click, tbExpand.Click, tbFormat.Click
        With tvStats
            If sender Is mnuExpand Or sender Is tbExpand Then 'expand all nodes
                .ExpandAll()
            ElseIf sender Is mnuCollapse Or sender Is tbCollapse Then 'collapse all nodes
                .CollapseAll()
            ElseIf sender Is mnuCopy Or sender Is tbCopy Then 'copy statistics text to clipboard
                Dim sText As String = ""
                For Each node As TreeNode In .Nodes
                    ' Each top-level node is written with all of its children, followed by a blank
                    ' line; "\n" and "\t" stay as markers until they are replaced just before the
                    ' clipboard is set.
                    AddNodes(sText, node)
                    sText = sText + "\n\n"
                Next
                Clipboard.Clear()
                Clipboard.SetText(sText.Replace("\n", vbCrLf).Replace("\t", ControlChars.Tab))
            ElseIf sender Is mnuNotes Or sender Is tbNotes Then 'change selected series statistics to note and show
                Dim sText As String = ""
                For Each node As TreeNode In .Nodes
                    ' Only selected top-level nodes add text, so a selected child node leaves
                    ' sText empty and brings up the warning.
                    If node.IsSelected Then
                        AddNodes(sText, node, False)
                    End If
                Next
                If sText = "" Then
                    WarningMsg("Please select a major node to identify the statistics to place on the graph note.")
                    Exit Sub
                End If
                ' Turns off every series' stats and the note first, so at the end only the chosen
                ' series' stats or the summary note is shown.
                For index As Integer = 0 To ActiveGraphTab.Series.Count - 1 'make sure no series stats on, not deal with duplicates
                    ActiveGraphTab.Series(index).StatsVisible = False
                Next
                With ActiveGraphTab.GraphOptions 'clear out note and turn off while multiple series stats copied
                    .NoteText = ""
                    .NoteVisible = False
                End With
                ' This compares against the same literal that Refresh gives the summary node, so
                ' the two must match.
                If .SelectedNode.Text = "Summary for All Series" Then 'summary stats to show
                    With ActiveGraphTab.GraphOptions
                        .NoteText = sText
                        .NoteAlignment = enumNoteAlignment.Center
                        .NoteVisible = True
                    End With
                Else 'set only that selected node to be visible
                    ' Assumes the top-level nodes are in the same order as Series; the summary
                    ' node comes after all series, so it is never reached here.
                    For index As Integer = 0 To ActiveGraphTab.Series.Count - 1
                        If .Nodes(index).IsSelected Then
                            ActiveGraphTab.Series(index).StatsVisible = True
                            Exit For
                        End If
                    Next index
                End If
            ElseIf sender Is mnuFormat Or sender Is tbFormat Then 'change formatting for graph note
                Dim f As New frmOptions()
                ' Opens the options dialog on its second tab, which this form treats as the graph
                ' note formatting page.
                f.TabControl1.SelectedIndex = 1
                f.ShowDialog(Me)
                f.Dispose()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Indent is Static, so it is kept between the recursive calls: it goes up before the children
    ''' and down after them, and returns to 0 when the top-level call ends. With IncludeTopNodeName
    ''' False, only the top node's own line is left out, and its children still get one tab each.
    ''' </summary>
    Private Sub AddNodes(ByRef s As String, ByVal node As TreeNode, Optional ByVal IncludeTopNodeName As Boolean = True)
        'recursive procedure to add the child nodes and then their children 
        'to the string buffer with appropriate indent
        Static Indent As Integer = 0
        For index As Integer = 0 To Indent - 1 'add the correct leading tabs
            s = s + "\t"
        Next
        If IncludeTopNodeName Or Indent <> 0 Then
            s = s + node.Text + "\n"
        End If
        Indent = Indent + 1 'increment the indent
        For Each n As TreeNode In node.Nodes
            AddNodes(s, n, IncludeTopNodeName) 'add the nodes to the string
        Next
        Indent = Indent - 1
    End Sub

End Class
