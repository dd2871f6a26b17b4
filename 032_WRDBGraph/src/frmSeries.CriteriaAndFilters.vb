' Lets the series form narrow which rows are graphed: a criteria dialog for date, depth, LEW
' percent and the four code columns, filter dialogs that rebuild the station and PCode lists, and
' handlers for the shared list context menu, GIS, search boxes and help. The criteria handler
' reads the selected table's actual ranges, overlays any saved MoreCriteria, and on OK stores only
' values that differ from those ranges. Each filter button keeps its own static filter string,
' which FilterList reads and updates by reference.
Imports WRDB.Common
Imports System.Data.Common
Imports WRDB.DataSource
Imports WRDB.Interfaces

Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

#Region " More Criteria "

	Private Sub btnCriteria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCriteria.Click
		Dim tbl As clsTable
		Dim frm As frmSeriesCriteria
		Dim dtMin As Date
		Dim dtMax As Date
		Dim DepthMin As Double
		Dim DepthMax As Double
		Dim WidthMin As Double
		Dim WidthMax As Double
		Dim dr As DbDataReader
		Dim box As ListBox
		Dim col As String

		Try

			' With no file selected there is no table to query, so the dialog is not shown.
			If lstFiles.SelectedIndex = -1 Then Return

			tbl = OpenTables(lstFiles.SelectedIndex)
			frm = New frmSeriesCriteria

			' Fallback bounds used when the table has no rows or the aggregates come back null.
			dtMin = Date.MinValue
			dtMax = Date.MaxValue
			DepthMin = 0
			DepthMax = 9999
			WidthMin = 0
			WidthMax = 9999

			Me.Cursor = Cursors.WaitCursor
			Application.DoEvents()

			dr = tbl.WRDBProject.DB.ExecuteReader("SELECT MIN(Date_Time),MAX(Date_Time),MIN(Depth_M),MAX(Depth_M),MIN(LEW_Pct),MAX(LEW_Pct) FROM {0}{1}",
												  tbl.TableName, tbl.SelectedByClause("WHERE"))
			If Not dr Is Nothing AndAlso dr.Read Then
				dtMin = TestNull(dr.GetValue(0), Date.MinValue)
				dtMax = TestNull(dr.GetValue(1), Date.MaxValue)
				DepthMin = TestNull(dr.GetValue(2), 0)
				DepthMax = TestNull(dr.GetValue(3), 9999)
				WidthMin = TestNull(dr.GetValue(4), 0)
				WidthMax = TestNull(dr.GetValue(5), 9999)
			End If
			If Not dr Is Nothing Then dr.Close()

			' If any row has a null depth, the minimum is forced to 0 so a default range still
			' covers those rows. The same holds for LEW_Pct below.
			If tbl.WRDBProject.DB.ExecuteScalar("SELECT COUNT(*) FROM {0} WHERE Depth_M IS NULL{1}", tbl.TableName, tbl.SelectedByClause("AND")) > 0 Then DepthMin = 0
			If tbl.WRDBProject.DB.ExecuteScalar("SELECT COUNT(*) FROM {0} WHERE LEW_Pct IS NULL{1}", tbl.TableName, tbl.SelectedByClause("AND")) > 0 Then WidthMin = 0

			For i As Integer = 1 To 4
				box = Choose(i, frm.lstCCodes, frm.lstLCodes, frm.lstSCodes, frm.lstQCodes)
				col = Choose(i, "CCode", "LCode", "SCode", "QCode")

				' "<null>" stands for an empty code. When selections are saved it is stored as "",
				' and the matching below maps it back.
				box.Items.Add("<null>")
				For x As Integer = 0 To box.Items.Count - 1
					box.Items.AddRange(tbl.WRDBProject.DB.GetRecordList(tbl.TableName, col, "").ToArray)
				Next

			Next

			' The table's own ranges are kept so that after the dialog only values the user moved
			' away from them become criteria.
			Dim dtMinTbl As Date = dtMin, dtMaxTbl As Date = dtMax, DepthMinTbl As Double = DepthMin, DepthMaxTbl As Double = DepthMax, WidthMinTbl As Double = WidthMin, WidthMaxTbl As Double = WidthMax

			With MoreCriteria

				' Saved criteria use MinValue and MaxValue as "not set", so only values that were
				' actually set replace the table ranges shown in the dialog.
				If .MinDate <> Date.MinValue Then dtMin = .MinDate
				If .MaxDate <> Date.MaxValue Then dtMax = .MaxDate
				If .MinDepth <> Double.MinValue Then DepthMin = .MinDepth
				If .MaxDepth <> Double.MaxValue Then DepthMax = .MaxDepth
				If .MinWidth <> Double.MinValue Then WidthMin = .MinWidth
				If .MaxWidth <> Double.MaxValue Then WidthMax = .MaxWidth

				For i As Integer = 1 To 4
					Dim byMoreCriteria As ListBox = Choose(i, frm.lstCCodes, frm.lstLCodes, frm.lstSCodes, frm.lstQCodes)
					Dim byMC As List(Of String) = Choose(i, .lstCCodes, .lstLCodes, .lstSCodes, .lstQCodes)

					For x As Integer = 0 To byMoreCriteria.Items.Count - 1
						If byMC.Contains(If(byMoreCriteria.Items(x).ToString = "<null>", "", byMoreCriteria.Items(x).ToString)) Then byMoreCriteria.SetSelected(x, True)
					Next
				Next

			End With

			With frm

				.dtStart.Value = dtMin
				.dtEnd.Value = dtMax
				.txtDepthMin.Text = DepthMin
				.txtDepthMax.Text = DepthMax
				.txtWidthMin.Text = WidthMin
				.txtWidthMax.Text = WidthMax

				Me.Cursor = Cursors.Default
				If .ShowDialog(Me) = vbOK Then
					' A fresh object means anything left at the table range stays unset. For
					' example, if depth spans 0 to 9999 and the user leaves both boxes alone, no
					' depth criterion is stored.
					MoreCriteria = New clsMoreCriteria

					If .dtStart.Value <> dtMinTbl Then MoreCriteria.MinDate = .dtStart.Value
					If .dtEnd.Value <> dtMaxTbl Then MoreCriteria.MaxDate = .dtEnd.Value
					' Empty text is skipped, and Val turns partly numeric text such as "12m" into
					' 12.
					If .txtDepthMin.Text <> "" AndAlso Val(.txtDepthMin.Text) <> DepthMinTbl Then MoreCriteria.MinDepth = Val(.txtDepthMin.Text)
					If .txtDepthMax.Text <> "" AndAlso Val(.txtDepthMax.Text) <> DepthMaxTbl Then MoreCriteria.MaxDepth = Val(.txtDepthMax.Text)
					If .txtWidthMin.Text <> "" AndAlso Val(.txtWidthMin.Text) <> WidthMinTbl Then MoreCriteria.MinWidth = Val(.txtWidthMin.Text)
					If .txtWidthMax.Text <> "" AndAlso Val(.txtWidthMax.Text) <> WidthMaxTbl Then MoreCriteria.MaxWidth = Val(.txtWidthMax.Text)

					With MoreCriteria

						For i As Integer = 1 To 4
							Dim byMoreCriteria As ListBox = Choose(i, frm.lstCCodes, frm.lstLCodes, frm.lstSCodes, frm.lstQCodes)
							Dim byMC As List(Of String) = Choose(i, .lstCCodes, .lstLCodes, .lstSCodes, .lstQCodes)

							byMC.Clear()
							' A code list is saved only when some but not all items are selected.
							' Selecting all 5 of 5, or none, leaves it empty, which means no
							' restriction on that column.
							If byMoreCriteria.SelectedItems.Count > 0 And byMoreCriteria.SelectedItems.Count < byMoreCriteria.Items.Count Then
								For Each str As String In byMoreCriteria.SelectedItems
									byMC.Add(IIf(str = "<null>", "", str))
								Next
							End If
						Next

					End With

				End If
			End With
			frm.Dispose()

			tbl = Nothing
			' The tooltip shows the current criteria, including those kept after a cancelled
			' dialog.
			ToolTip1.SetToolTip(btnCriteria, "Additional criteria: " & MoreCriteria.ToString)

		Catch ex As Exception
			ErrorMsg("", ex)
		Finally
			' Put here so the wait cursor is cleared even when a query throws.
			Me.Cursor = Cursors.Default
		End Try

	End Sub

#End Region

#Region " Filters "

	Private Sub mnuFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilter.Click
		' Both lists share one context menu. The control that opened it decides whether the
		' station or the PCode action runs.
		If CType(CType(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl Is lstStations Then
			btnStations.PerformClick()
		Else
			btnPCodes.PerformClick()
		End If
	End Sub

	Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
		If CType(CType(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl Is lstStations Then
			SelectAllStations()
		Else
			SelectAllPCodes()
		End If
	End Sub

	Private Sub btnSegmentsFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStations.Click
		' Static keeps this button's last filter between clicks, separate from the PCode filter.
		Static FilterString As String = ""
		Dim lst As ListBox = lstStations
		Dim dt As DataTable = OpenTables(lstFiles.SelectedIndex).GetStationTable(cboBranch.Text)

		FilterList(lst, dt, FilterString)
	End Sub

	Private Sub btnPCodesFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPCodes.Click
		Static FilterString As String = ""
		Dim lst As ListBox = lstPCodes
		Dim tbl As clsTable = OpenTables(lstFiles.SelectedIndex)
		Dim Segments As New List(Of String)
		Dim dt As DataTable

		For Each str As String In lstStations.SelectedItems
			' Station items begin with the ID before " - ". Only that part is passed on, so the
			' PCode choices are limited to the selected stations.
			Segments.Add(StringSplit(str, " - ", True, False)(0))
		Next

		dt = tbl.GetPCodeTable(Segments)

		FilterList(lst, dt, FilterString)

		tbl = Nothing
	End Sub

	''' <summary>
	''' FilterString is ByRef so the caller's static copy is updated only when the user confirms.
	''' The list is then replaced by the dialog's selected items, and its first entry is selected.
	''' </summary>
	Private Sub FilterList(ByVal lst As ListBox, ByVal dt As DataTable, ByRef FilterString As String)
		Dim frm As New frmFilter(dt)

		frm.FilterString = FilterString

		If frm.ShowDialog(Me) = vbOK Then

			FilterString = frm.FilterString
			With lst
				.BeginUpdate()

				.Items.Clear()
				.Items.AddRange(frm.SelectedItems.ToArray)

				.EndUpdate()

				If .Items.Count > 0 Then .SelectedIndex = 0
			End With
		End If
		frm.Dispose()
		frm = Nothing
	End Sub

#End Region

	Private Sub btnGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGIS.Click
		Try
			' Reuses an open GIS window instead of loading a second one.
			If GraphForm.GISForm IsNot Nothing Then
				GraphForm.GISForm.Activate()
			Else
				Dim objGIS As clsGIS = CType( _
					Activator.CreateInstanceFrom("WRDBGISLib.dll", "WRDB.GIS.clsGIS").Unwrap(), clsGIS)
				Dim i As List(Of String) = Nothing

				objGIS.ShowGIS(Me, clsGIS.enumMode.SelectStations, i, "")
			End If
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Private Sub txt_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStations.Enter, txtPCodes.Enter
		' SelectAll is posted to run after the Enter event finishes, so the focus handling that
		' follows does not clear the selection.
		BeginInvoke(New Action(Sub() CType(sender, TextBox).SelectAll()))
	End Sub

	Private Sub txtStations_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStations.TextChanged
		FillStationList()
	End Sub

	Private Sub txtPCodes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPCodes.TextChanged
		FillPCodeList()
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp(enumHelpManuals.Graph, enumHelpTopics.graph_series)
	End Sub

	Private Enum enumCol
		StaIX
		PCodX
		StaID
		PCode
		Dates
		TmWin
		TmAgg
		TblNm
		Visbl
		XAxis
		YAxis
		YIndx
		LColr
		LStyl
		LWdth
		SType
		SSize
		SFill
		Label
	End Enum

	''' <summary>
	''' Explicit values fix each period's integer, from 0 for None to 6 for Year.
	''' </summary>
	Private Enum enumAggregationPeriod As Integer
		None = 0
		Second = 1
		Hour = 2
		Day = 3
		Week = 4
		Month = 5
		Year = 6
	End Enum

	Private Enum enumAvgMinMax
		Avg
		Min
		Max
	End Enum

End Class
