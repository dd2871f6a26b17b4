' Part of a series-selection form that loads data tables into an open-table list, fills the
' station and parameter lists, reshapes the series grid when the graph type changes, removes
' series from the active graph and builds derived curves. Each table that is kept is appended to
' OpenTables and lstFiles together, so FillStationList can read OpenTables at
' lstFiles.SelectedIndex. Series removal likewise depends on the grid rows and
' ActiveGraphTab.Series being in the same order. The compute routines read one or two source
' curves and fill a caller-supplied newcrv and FitStats string.
Imports ZedGraph
Imports WRDB
Imports WRDB.Tables
Imports WRDB.Database
Imports WRDB.Data
Imports System.IO
Imports WRDB.Utilities

Partial Public Class frmSeries
	Inherits System.Windows.Forms.Form

#Region "Open Database Files"
	''' <summary>
	''' Takes one of two paths based on the saved LastOpenType setting: "FILE" opens a multi-select
	''' file dialog, and any other value is passed to the table picker. Both paths skip tables equal
	''' to one already open, warning only outside ExpertMode. The Finally block resets the cursor,
	''' clears progress and calls UpdateTableList even after an early Exit Sub.
	''' </summary>
	Private Sub btnFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileOpen.Click
		Try
			Dim LastOpenType As String = GetSetting(REGAPP, "General", "LastOpenType", "File")
			Dim LastOpenDir As String = GetSetting(REGAPP, "General", "LastOpenDir", "")
			Dim NewTables As New List(Of clsTable)
			'**********************************************************************************************************************
			'File Selection
			If LastOpenType.ToUpper = "FILE" Then
				Dim opd As New OpenFileDialog
				opd.Multiselect = True
				opd.Filter = "All Data File Formats|*.bmd;*.bmd2;*.db;*.txt;*.csv;*.dbf;*.mdb;*.xls*;*.sdb;*.fdb;*.out;*.air|" _
				 & "Binary Modeling Data Files|*.bmd|Binary Modeling Data Files Ver 2|*.bmd2|Paradox Tables|*.db|Tab-delimited Text Files|*.txt|" _
				 & "Comma-separated Text Files|*.csv|dBase Tables|*.dbf|Access Database Files|*.mdb|Excel Workbook Files|*.xls*|Sqlite Database Files|*.sdb|" _
				 & "Firebird Database Files|*.fdb|SQL Server CE Database Files|*.sdf|LSPC Output Files|*.out|" _
				 & "LSPC Input Files|*.air|EFDC Output Files|*.out"
				'                                                                              Not Used: .wq2
				opd.FilterIndex = CInt(GetSetting(REGAPP, Me.Name, "FileFilter", CStr(0)))
				opd.InitialDirectory = LastOpenDir
				opd.CheckFileExists = True
				opd.Title = "Open Data File"

				' The filter index and directory are saved only when the dialog returns OK, so a
				' cancel leaves the previous settings in place.
				If opd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
					SaveSetting(REGAPP, Me.Name, "FileFilter", opd.FilterIndex)
					SaveSetting(REGAPP, "General", "LastOpenDir", Path.GetDirectoryName(opd.FileName))
					Dim DbTables As New List(Of clsTable)
					For i As Integer = 0 To opd.FileNames.Length - 1
						Me.Cursor = Cursors.WaitCursor
						WriteProgress(GraphForm, "Loading {0}...", opd.SafeFileNames(i))
						' One entry is added per selected file, so NewTables(i) stays paired with
						' FileNames(i) and SafeFileNames(i) for the whole loop.
						NewTables.Add(New clsTable(GroupFileName, ExpertMode))
						Select Case IO.Path.GetExtension(opd.SafeFileNames(i).ToUpper)
							Case ".BMD" 'BMD Data File
								' A failed load leaves the whole handler, and tables loaded
								' earlier in the loop are never added, because OpenTables is only
								' filled after the loop.
								If Not NewTables(i).CreateBMDTable(opd.FileNames(i), "") Then Exit Sub
								NewTables(i).TableName = opd.SafeFileNames(i)
							Case ".BMD2" 'BMD Version 2+ Data File
								If Not NewTables(i).CreateBMD2Table(opd.FileNames(i), "") Then Exit Sub
								NewTables(i).TableName = opd.SafeFileNames(i)
							Case ".OUT", ".AIR"
								' Only FileNames(0) is ever passed to CreateWRDBDataTable;
								' reaching a .OUT or .AIR file at any later position ends the loop
								' there.
								If i > 0 Then Exit For
								If NewTables(i).CreateWRDBDataTable(opd.FileNames(0), "") Then
									Continue For
								Else
									Exit Sub
								End If
							Case ".TXT", ".CSV", ".DBF", ".DB" 'TAB-delimited, CSV, DBase, Paradox File
								' These flat-file formats are opened by folder and bare file name
								' instead of by full path.
								If Not NewTables(i).CreateDatabaseFileTable(IO.Path.GetDirectoryName(opd.FileNames(i)), opd.SafeFileNames(i), "") Then
									Exit Sub
								Else
									Continue For
								End If
							Case Else 'Database File
								' Other extensions are treated as database files. The table picker
								' opens on this file, and its chosen tables are added after the
								' loop. Cancelling or choosing none adds nothing.
								Dim SelectFile As String = opd.FileNames(i)
								Dim stf As New frmSelectTable(SelectFile, ExpertMode)
								stf.InitialDatabaseFile = SelectFile
								Dim Selected As New List(Of clsTable)
								If stf.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
									Selected = stf.SelectedTables
								End If
								stf.Dispose()
								' Exit Sub here also drops every table loaded earlier in this
								' loop, since none has reached OpenTables yet.
								If Selected.Count = 0 Then Exit Sub
								stf = Nothing
								DbTables.AddRange(Selected)
								NewTables(i) = Nothing
						End Select
					Next
					NewTables.RemoveAll(Function(t) t Is Nothing)
					' Tables picked from database files are appended after the file tables, so
					' they appear last in lstFiles.
					NewTables.AddRange(DbTables)
					'Check to see if project is already open
					For Each nwd As clsTable In NewTables
						' Wait marks a duplicate; an equal table already in OpenTables stops the
						' inner search, and this table is skipped.
						Dim Wait As Boolean = False
						For Each Tbl As clsTable In OpenTables
							If Tbl.Equals(nwd) Then
								System.Windows.Forms.Application.UseWaitCursor = False
								If Not ExpertMode Then WarningMsg("You cannot add a given project or table more than once.")
								Wait = True
								Exit For
							End If
						Next
						If Not Wait Then
							OpenTables.Add(nwd)
							lstFiles.Items.Add(nwd.ToString)
							lstFiles.SelectedIndex = lstFiles.Items.Count - 1
						End If
					Next
					opd = Nothing
				Else
					Exit Sub
				End If
				'**********************************************************************************************************************
				'Access Database & Others
			Else
				Dim stf As New frmSelectTable(LastOpenType, ExpertMode)
				If stf.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
					NewTables = stf.SelectedTables
				End If
				stf.Dispose()
				' A cancel, or an OK with no tables chosen, leaves NewTables empty and ends the
				' handler here.
				If NewTables.Count = 0 Then Exit Sub
				stf = Nothing

				'Check to see if table is already open
				For Each nwd As clsTable In NewTables
					Dim Wait As Boolean = False
					For Each Tbl As clsTable In OpenTables
						If Tbl.Equals(nwd) Then
							System.Windows.Forms.Application.UseWaitCursor = False
							If Not ExpertMode Then WarningMsg("You cannot add a given project or table more than once.")
							Wait = True
							Exit For
						End If
					Next
					If Not Wait Then
						WriteProgress(GraphForm, "Loading {0}...", nwd.TableName)
						OpenTables.Add(nwd)
						lstFiles.Items.Add(nwd.ToString)
					End If
				Next
				lstFiles.SelectedIndex = lstFiles.Items.Count - 1
			End If

		Catch ex As Exception
			ErrorMsg("", ex)
		Finally
			Me.Cursor = Cursors.Default
			WriteProgress(GraphForm)
			Call UpdateTableList()

		End Try
	End Sub
#End Region

#Region "Remove Selected Series"
	''' <summary>
	''' Collects the distinct row indices of every selected cell, then walks the grid from the
	''' bottom up. Removing a lower row therefore never shifts the indices still to be checked; for
	''' example, with rows 1 and 3 of five selected, row 3 goes first and then row 1.
	''' </summary>
	Private Sub btnSeriesRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnSeriesRemove.Click
		Try
			Dim GraphPane As GraphPane = ActiveGraphTab.Zed.GraphPane

			Dim L As New List(Of Integer)
			For Each cell As DataGridViewCell In dgSeries.SelectedCells
				If Not L.Contains(cell.RowIndex) Then L.Add(cell.RowIndex)
			Next

			'Remove curve from ZedGraph
			For i = dgSeries.RowCount - 1 To 0 Step -1
				If L.Contains(i) Then
					dgSeries.Rows.RemoveAt(i)
					' The series is read after its grid row is removed but before it leaves
					' ActiveGraphTab.Series, so index i still names the same series the row
					' showed.
					Dim Series As clsSeries = ActiveGraphTab.Series.Item(i)
					Series.RemoveZedCurve()
					ActiveGraphTab.Series.Remove(Series)
				End If
			Next i
			dgSeries.HorizontalScrollingOffset = 0

			'Hide y2-axis if no more series are present
			If dgSeries.RowCount = 0 Then
				' With no series left, the extra Y and Y2 axes at indices 1 to 4 are hidden and
				' only the primary Y axis stays visible.
				For j As Integer = 1 To 4
					GraphPane.YAxisList(j).IsVisible = False
					GraphPane.Y2AxisList(j).IsVisible = False
				Next
				GraphPane.YAxis.IsVisible = True
				GraphPane.Y2Axis.IsVisible = False
			End If
			GraphPane = Nothing

			' The title and Y axes are rebuilt and the axes rescaled so the graph matches the
			' remaining series.
			With ActiveGraphTab
				.SetGraphTitle()
				.ResetYAxes()
				.Zed.AxisChange()
				.Zed.Refresh()
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

#End Region

#Region "Select all series in list"
	Private Sub btnSeriesSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnSeriesSelect.Click
		Try
			' Row-header selection mode lets whole rows be selected; the loop below then selects
			' every row.
			dgSeries.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
			For i As Integer = 0 To dgSeries.RowCount - 1
				dgSeries.Rows(i).Selected = True
			Next
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub
#End Region

	Private Sub SelectAllStations()
		Try
			With lstStations
				.SelectedItems.Clear()
				For i As Integer = 0 To .Items.Count - 1
					' The Tag reads "Busy" while every item but the last is added and is empty for
					' the last add; for three items it goes Busy, Busy, then empty, so it is empty
					' when the loop ends.
					.Tag = IIf(i < .Items.Count - 1, "Busy", "")
					.SelectedItems.Add(.Items(i))
				Next
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Private Sub SelectAllPCodes()
		Try
			With lstPCodes
				.SelectedItems.Clear()
				For i As Integer = 0 To .Items.Count - 1
					.SelectedItems.Add(.Items(i))
				Next
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

#Region "Select a Table and Create a Graph"
	Private Sub cboBranch_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
		Try
			Me.Cursor = Cursors.WaitCursor
			WriteProgress(Owner, "Updating display...")
			' Returning here with no table selected still runs the Finally block, which restores
			' the cursor and clears progress.
			If lstFiles.SelectedIndex = -1 Then Exit Sub

			txtStations.Clear()
			FillStationList()

		Catch ex As Exception
			ErrorMsg("", ex)
		Finally
			Me.Cursor = Cursors.Default
			WriteProgress(Owner)
		End Try
	End Sub
	''' <summary>
	''' Rebuilds the station list for the table selected in lstFiles. With no filter text, the table
	''' named in GraphForm.SeriesLists and the first branch chosen, it reuses that cached station
	''' list. Otherwise it asks the table for stations on the chosen branch and keeps those
	''' containing the filter text, ignoring case; for example, filter "ab" keeps "XAB1".
	''' </summary>
	Private Sub FillStationList()
		'The Index of the selected table
		If lstFiles.SelectedIndex = -1 Then Exit Sub
		Dim SelTable As clsTable = OpenTables.Item(lstFiles.SelectedIndex)

		' Both Add buttons are disabled on every refill; this method never enables them again.
		btnAddLeft.Enabled = False
		btnAddRight.Enabled = False

		lstPCodes.Items.Clear()

		With lstStations
			.BeginUpdate()
			.Items.Clear()
			If txtStations.Text.Trim = "" AndAlso
			 lstFiles.Text = GraphForm.SeriesLists.TableName AndAlso
			 cboBranch.SelectedIndex = 0 Then
				.Items.AddRange(GraphForm.SeriesLists.Stations)
			Else
				For Each stn In SelTable.GetStationListFormatted(cboBranch.Text)
					Try
						' Like treats the filter as a pattern, so text it cannot parse raises
						' ArgumentException; that station is then skipped rather than ending the
						' fill.
						If stn.ToUpper Like "*" & txtStations.Text.ToUpper & "*" Then .Items.Add(stn)
					Catch ex As ArgumentException
					End Try
				Next
			End If
			If .Items.Count > 0 Then .SelectedIndex = 0
			.EndUpdate()
		End With
		If lstPCodes.Items.Count > 0 Then lstPCodes.SelectedIndex = 0

		' The filter box and its button stay usable while filter text is present, so a filter that
		' matches nothing can still be changed; otherwise they need stations listed and a graph
		' type other than Profile.
		txtStations.Enabled = (txtStations.Text.Trim <> "" OrElse (lstStations.Items.Count > 0 AndAlso GraphType <> modGraph.enumGraphType.Profile))
		btnStations.Enabled = (txtStations.Text.Trim <> "" OrElse (lstStations.Items.Count > 0 AndAlso GraphType <> modGraph.enumGraphType.Profile))
		btnPCodes.Enabled = True
		SelTable = Nothing
	End Sub
#End Region

#Region "GraphType Options"
	Private Sub cboGraphType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboGraphType.SelectedIndexChanged
		If cboGraphType.Text = "Depth Profile" Then
			' For depth profiles the left and right buttons become bottom and top axis buttons.
			' Each "\n" is turned into vbCr for a two-line caption, and & marks the access key.
			btnAddLeft.Text = "   Add to\n&Bottom Axis".Replace("\n", vbCr)
			btnAddLeft.Image = My.Resources.gotonextmsg
			btnAddRight.Text = "   Add to\n&  Top Axis   ".Replace("\n", vbCr)
			btnAddRight.Image = My.Resources.GoToPreviousMessage
		Else
			btnAddLeft.Text = "   Add to\n&Left Axis  ".Replace("\n", vbCr)
			btnAddLeft.Image = My.Resources.GoToPrevious
			btnAddRight.Text = "   Add to\n&Right Axis".Replace("\n", vbCr)
			btnAddRight.Image = My.Resources.GoToNextHS
		End If
	End Sub

	Private Sub cboGraphType_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboGraphType.SelectionChangeCommitted
		Try
			' When GraphForm refuses the change, the combo is set back to the tab's current type
			' and nothing else changes; combo indices and graph type values are used
			' interchangeably.
			If Not GraphForm.ChangeGraphType(cboGraphType.SelectedIndex) Then
				cboGraphType.SelectedIndex = ActiveGraphTab.GraphType
				Exit Sub
			End If
			GraphType = ActiveGraphTab.GraphType

			'Adjust Data Grid Columns
			With dgSeries
				'X and Y Columns (Scatter Plots Only)
				Select Case GraphType
					Case modGraph.enumGraphType.Scatter
						.Columns(0).Visible = True
						.Columns(1).Visible = True
					Case Else
						.Columns(0).Visible = False
						.Columns(1).Visible = False
				End Select

				'Date Range Column (Option) and Animation Toolbar (Profiles & All Time Series)
				ActiveGraphTab.AnimationInfo.ToolbarVisible = False
				Select Case GraphType
					Case modGraph.enumGraphType.Width, modGraph.enumGraphType.Profile, modGraph.enumGraphType.Depth
						.Columns(4).Visible = True
						.Columns(5).Visible = True
						.Columns(6).Visible = False
						ActiveGraphTab.AnimationInfo.ToolbarVisible = True
						GraphForm.ResetAnimationLimits()
					Case modGraph.enumGraphType.Scatter
						.Columns(4).Visible = False
						.Columns(5).Visible = True
						.Columns(6).Visible = False
					Case modGraph.enumGraphType.TimeSeries
						.Columns(4).Visible = False
						.Columns(5).Visible = False
						.Columns(6).Visible = True
					Case Else
						.Columns(4).Visible = False
						.Columns(5).Visible = False
						.Columns(6).Visible = False
				End Select

				'Display attribute names in grid headings
				Dim idAttrName As String = "Station ID", pcAttrName As String = "PCode"
				Select Case GraphType
					Case modGraph.enumGraphType.Profile
						idAttrName = "Branch ID"
					Case modGraph.enumGraphType.Scatter
						idAttrName = "Station ID Y" : pcAttrName = "PCode Y"
				End Select
				.Columns(2).HeaderText = idAttrName
				.Columns(3).HeaderText = pcAttrName

			End With

			txtStations.Clear()
			txtPCodes.Clear()
			lstStations.Enabled = GraphType <> modGraph.enumGraphType.Profile
			txtStations.Enabled = GraphType <> modGraph.enumGraphType.Profile
			btnStations.Enabled = GraphType <> modGraph.enumGraphType.Profile

			' The grid is emptied after its columns are reshaped for the new graph type, then the
			' series buttons and the owner's menus are refreshed.
			dgSeries.Rows.Clear()
			EnableSeriesButtons()

			With CType(Me.Owner, frmGraph)
				.EnableMenus()
				.EnableGraphMenus()
			End With

		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub
#End Region

#Region "Compute Add, Subtract, Constant & Adjust"

	''' <summary>
	''' Copies crv2 into X and Y arrays sorted by X; Array.Sort with two arrays moves each Y with
	''' its X. For each crv1 point it takes crv2's Y at the same X, or interpolates it from the
	''' neighbours. It then adds origY plus or minus that value to newcrv, and for subtraction
	''' reports deviation statistics in FitStats.
	''' </summary>
	Private Sub ComputeAdd_Subtract(ByVal IsAdd As Boolean, ByRef crv1 As LineItem, ByVal crv2 As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		Try
			Me.Cursor = Cursors.WaitCursor
			WriteProgress(Me, "Computing differences...")

			'Get the values from the added curve
			Dim Xvals(crv2.NPts - 1), Yvals(crv2.NPts - 1) As Double
			For i As Integer = 0 To crv2.NPts - 1
				Xvals(i) = crv2.Points.Item(i).X
				Yvals(i) = crv2.Points.Item(i).Y
			Next

			'Sort both arrays by x-values
			Array.Sort(Xvals, Yvals)

			'Step through crv1 ordinates and extract added ordinate values
			Dim x, origY, addY As Double
			Dim addXIndex As Integer
			For i As Integer = 0 To crv1.NPts - 1
				x = crv1.Points.Item(i).X
				origY = crv1.Points.Item(i).Y

				'If x exists in the linear array, then retrieve the y-value from the yarray
				addXIndex = Array.BinarySearch(Xvals, x)
				If addXIndex >= 0 Then
					addY = Yvals(addXIndex)
				Else
					'Get the next index if no exact match
					addXIndex = addXIndex Xor -1
					' X values before the first or after the last crv2 point are not extrapolated;
					' Double.MinValue marks them so no point is added. An empty crv2 always gives
					' index 0 here.
					If addXIndex = 0 Or addXIndex >= crv2.NPts Then addY = Double.MinValue : GoTo Jump

					'Interpolate y2 value at x
					Dim loX As Double = Xvals(addXIndex - 1), loY As Double = Yvals(addXIndex - 1)
					' Linear interpolation. With loX=3, loY=10, Xvals(addXIndex)=5 and
					' Yvals(addXIndex)=20, x=4 gives 10 + 1/2*10 = 15.
					addY = loY + (x - loX) / (Xvals(addXIndex) - loX) * (Yvals(addXIndex) - loY)
				End If

				'Add the values
Jump:
				If addY <> Double.MinValue Then newcrv.AddPoint(x, origY + addY * IIf(IsAdd, 1, -1))

				'Increment Progress Bar
				WriteProgress(Me, i, crv1.NPts - 1, "Computing differences...")
			Next

			' When no crv1 point lies within crv2's X range, the routine warns and ends without
			' setting FitStats.
			If newcrv.NPts = 0 Then
				WarningMsg("Differences could not be computed; the series do not overlap in time.")
				Exit Sub
			End If

			' MinY and MaxY start at opposite extremes, so the first difference replaces both.
			Dim SumY As Double = 0.0, SumY2 As Double = 0, SumAbsY As Double = 0, MinY As Double = Double.MaxValue, MaxY As Double = Double.MinValue
			With newcrv
				For i As Integer = 0 To .NPts - 1
					Dim d = newcrv.Points.Item(i)
					SumY += d.Y
					SumY2 += d.Y * d.Y
					SumAbsY += Math.Abs(d.Y)
					MinY = Math.Min(MinY, d.Y)
					MaxY = Math.Max(MaxY, d.Y)
				Next

				If IsAdd Then
					FitStats = String.Format("Add: First Series = {0}\nSecond Series = {1}\nCount = {2}",
					 crv1.Label.Text, crv2.Label.Text, .NPts)
				Else
					' Statistics are taken over newcrv's Y values, which for subtraction are crv1
					' minus crv2; RMS is the square root of the mean squared difference.
					FitStats = String.Format("Subtract: First Series = {0}\nSecond Series = {1}\nCount = {2}\nMean Deviation = {3:N5}\nMean Abs. Dev. = {4:N5}\nMin Deviation =  {5:N5}\nMax Deviation =  {6:N5}\nRMS Deviation =  {7:N5}",
					 crv1.Label.Text, crv2.Label.Text, .NPts, SumY / .NPts, SumAbsY / .NPts, MinY, MaxY, Math.Sqrt(SumY2 / .NPts))
				End If
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
		Finally
			Me.Cursor = Cursors.Default
			WriteProgress(Me)
		End Try
	End Sub

	''' <summary>
	''' Applies one arithmetic operation to every Y of basecrv, copying X unchanged into newcrv. The
	''' first character of Value picks the operator and Val reads the rest; for example, "*1.5"
	''' turns Y=4 into 6. An unknown operator throws at the first point, before any point is added,
	''' and is reported through ErrorMsg.
	''' </summary>
	Public Shared Sub ComputeAdjust(ByVal Value As String, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		Try
			With basecrv
				For i As Integer = 0 To .NPts - 1
					Dim d = .Points.Item(i)
					Dim newY As Double
					Dim mult As Double = Val(Value.Substring(1))
					Select Case Value.Substring(0, 1)
						Case "+"
							newY = d.Y + mult
						Case "-"
							newY = d.Y - mult
						Case "*"
							newY = d.Y * mult
						Case "/"
							newY = d.Y / mult
						Case Else
							Throw New ApplicationException("The Value argument in ComputeAdjust must be a string with the first character an arithmetic operator.")
					End Select

					newcrv.AddPoint(d.X, newY)
				Next
				' FitStats is set only after every point has been adjusted.
				FitStats = "Adjust = " & Value
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	''' <summary>
	''' Adds a two-point line at Value spanning basecrv's first and last points in stored order, not
	''' its minimum and maximum. For Depth graphs the line is vertical at X=Value between the first
	''' and last Y; for other graph types it is horizontal at Y=Value between the first and last X.
	''' An empty basecrv fails at Item(0) and is reported through ErrorMsg.
	''' </summary>
	Private Sub ComputeConstant(ByVal Value As Double, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		Try
			With basecrv
				If ActiveGraphTab.GraphType = modGraph.enumGraphType.Depth Then
					newcrv.AddPoint(Value, CType(.Item(0), PointPair).Y)
					newcrv.AddPoint(Value, CType(.Item(.NPts - 1), PointPair).Y)
				Else
					newcrv.AddPoint(CType(.Item(0), PointPair).X, Value)
					newcrv.AddPoint(CType(.Item(.NPts - 1), PointPair).X, Value)
				End If
				FitStats = "Constant = " & Value
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

#End Region

End Class
