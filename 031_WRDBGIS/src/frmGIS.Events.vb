Imports DotSpatial.Controls
Imports DotSpatial.Symbology

' Handlers for the form's controls that no other file joins (AnimTimer, GISMap.MouseDown, btnHelp
' and btnWhatsThis start from the older copy's bodies, 011 frmGIS.StationsAndEvents.vb).
Partial Public Class frmGIS

    ''' <summary>True when tbOpen repeats Data | Open Data Table rather than Open Data File.</summary>
    Private LastOpenedTable As Boolean = False

    ''' <summary>
    ''' Changing trkAnim.Value raises trkAnim_ValueChanged, which does the actual redraw. With
    ''' Minimum 0, Maximum 10 and SmallChange 3 the values run 0, 3, 6, 9, then 10 (clamped), then
    ''' back to 0.
    ''' </summary>
    Private Sub AnimTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnimTimer.Tick
        ' The timer is stopped while stepping so a slow redraw cannot queue further ticks.
        AnimTimer.Enabled = False
        IsCancelled = False
        With trkAnim
            If .Value = .Maximum Then
                .Value = .Minimum ' Restart
            Else
                .Value = Math.Min(.Maximum, .Value + .SmallChange) ' Step one
            End If
        End With
        ' The timer restarts only if nothing set IsCancelled during the step just taken.
        If Not IsCancelled Then AnimTimer.Enabled = True
    End Sub

    Private Sub GISMap_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GISMap.MouseDown
        ' Only the middle button switches the map to panning, and this handler never restores the
        ' previous function mode.
        If e.Button = Windows.Forms.MouseButtons.Middle Then GISMap.FunctionMode = FunctionMode.Pan
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Both help buttons reuse the menu items' Click handlers rather than repeating their code.
        mnuHelpContents.PerformClick()
    End Sub

    Private Sub btnWhatsThis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWhatsThis.Click
        mnuHelpWhatsThis.PerformClick()
    End Sub

    Private Sub btnLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocation.Click
        LocatePlace()
    End Sub

    Private Sub mnuLayerDownload_Click(sender As Object, e As EventArgs) Handles mnuLayerDownload.Click
        Using frm As New frmD4EM
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuClose_Click(sender As Object, e As EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    ''' <summary>Closes all layers and the data, and starts a new, unnamed map.</summary>
    Private Sub mnuFileNew_Click(sender As Object, e As EventArgs) Handles mnuFileNew.Click
        ' Answering No discards the changes, while Cancel or a Yes whose save fails leaves the map
        ' untouched. No prompt appears when no layers are loaded, even if IsModified is set.
        Try
            If IsModified AndAlso GISMap.Layers.Count > 0 Then
                Select Case SaveChangesWarning(GISFileName)
                    Case DialogResult.Yes : If Not SaveSettings(GISFileName, False) Then Exit Sub
                    Case DialogResult.Cancel : Exit Sub
                End Select
            End If
            ' CloseData runs while the data layer is still in the map, so it can strip the Result
            ' column and reset that layer's symbology before all layers are dropped.
            CloseData()
            WRDBStationsLayer = Nothing
            WRDBGridLayer = Nothing
            WRDBGrid = Nothing
            GISMap.Layers.Clear()
            GISLegend.RefreshNodes()
            GISFileName = ""
            ResetTitleBar()
            IsModified = False
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#Region "Data"

    ''' <summary>The station type, statistic, variable, aggregation or layer chosen: the map shows the new values.</summary>
    Private Sub cboData_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStationType.SelectedIndexChanged, cboStatistic.SelectedIndexChanged, cboVariable.SelectedIndexChanged, cboAggregation.SelectedIndexChanged, cboLayer.SelectedIndexChanged
        ' One handler serves five combos. A station type change only redraws the stations and
        ' leaves IsModified alone. The others first sync their menu's check mark, then
        ' re-summarize (OutputData) or reset the animation (other modes) before redrawing.
        Try
            ' Changes made while the form loads or loads settings set SuspendMapUpdate.
            If SuspendMapUpdate Then Return
            IsCancelled = False
            If sender Is cboStationType Then
                RefreshStationsDisplay()
                Return
            ElseIf sender Is cboStatistic Then
                CheckDropDownItem(mnuDataStatistic, cboStatistic.SelectedIndex)
            ElseIf sender Is cboVariable Then
                CheckDropDownItem(mnuDataVariable, cboVariable.SelectedIndex)
            ElseIf sender Is cboAggregation Then
                ResetAggregate()
                tblAnim.Enabled = (Aggregate <> enumAggregate.None)
            Else
                CheckDropDownItem(mnuDataLayer, cboLayer.SelectedIndex)
            End If
            If Mode = enumMode.OutputData Then
                SummarizeStationData()
                RefreshStationsDisplay()
                If WRDBGridLayer IsNot Nothing Then CreateGridScheme()
            Else
                ResetAnimation()
                RefreshStationsDisplay()
            End If
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' This runs on every exit, including the early returns for SuspendMapUpdate and for a
            ' station type change.
            ProgressComplete()
        End Try
    End Sub

    Private Sub mnuDataAggregation_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuDataAggregation.DropDownItemClicked
        ' The clicked item's position is used as the combo index, so the menu's items must be in
        ' the same order as the combo's. Setting the index raises cboData_SelectedIndexChanged,
        ' which then re-checks the menu item.
        cboAggregation.SelectedIndex = mnuDataAggregation.DropDownItems.IndexOf(e.ClickedItem)
    End Sub

    Private Sub mnuDataStatistic_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuDataStatistic.DropDownItemClicked
        cboStatistic.SelectedIndex = mnuDataStatistic.DropDownItems.IndexOf(e.ClickedItem)
    End Sub

    Private Sub mnuDataVariable_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuDataVariable.DropDownItemClicked
        ' Variables are matched by the item text rather than by position.
        cboVariable.Text = e.ClickedItem.Text
    End Sub

    Private Sub mnuData_DropDownOpening(sender As Object, e As EventArgs) Handles mnuData.DropDownOpening
        ' Close and Configure need an open data file, and the layer item follows cboLayer, which
        ' CloseData disables.
        Dim HasData As Boolean = AnimationInfo.dsData IsNot Nothing
        mnuDataClose.Enabled = HasData
        mnuDataConfig.Enabled = HasData
        mnuDataLayer.Enabled = cboLayer.Enabled
    End Sub

    ''' <summary>Opens a data file (or a table file) and links it to a polygon layer chosen in the layer dialog.</summary>
    Private Sub mnuDataOpen_Click(sender As Object, e As EventArgs) Handles mnuDataOpen.Click, mnuDataOpenTable.Click, tbOpen.Click
        Try
            ' tbOpen sets neither flag, so the toolbar button repeats whichever of the two menu
            ' commands was used last, starting with a data file.
            If sender Is mnuDataOpen Then LastOpenedTable = False
            If sender Is mnuDataOpenTable Then LastOpenedTable = True
            Using dlg As New OpenFileDialog
                dlg.Title = "Open Data"
                dlg.InitialDirectory = GetSetting("WRDBGIS", Me.Name, "DataDir", LayerDirectory)
                If LastOpenedTable Then
                    dlg.Filter = "Database and spreadsheet files (*.mdb;*.xls;*.xlsx;*.dbf;*.db;*.sdb)|*.mdb;*.xls;*.xlsx;*.dbf;*.db;*.sdb|All files (*.*)|*.*"
                Else
                    dlg.Filter = "Data files (*.bmd;*.bmd2;*.csv;*.txt;*.out;*.dss;*.wdm;*.hbn)|*.bmd;*.bmd2;*.csv;*.txt;*.out;*.dss;*.wdm;*.hbn|All files (*.*)|*.*"
                End If
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' The folder is saved before OpenData runs, so it is remembered even when linking
                ' the data fails; OpenData's result is not checked here.
                SaveSetting("WRDBGIS", Me.Name, "DataDir", IO.Path.GetDirectoryName(dlg.FileName))
                OpenData(dlg.FileName)
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Links the data file to a polygon layer (asking which) and shows its values.</summary>
    Friend Function OpenData(FileName As String) As Boolean
        ' This starts from blank layer and attribute names, station ID linkage and no vectors.
        ' When AssignData returns False the form is left as it was and False is returned;
        ' otherwise the data panel is shown, the animation reset and the map redrawn.
        If Not AssignData(FileName, "", "", enumLinkageType.StationID, False, "", "", 0, Color.Black, True) Then Return False
        tblData.Visible = True
        ResetAnimation()
        RefreshStationsDisplay()
        IsModified = True
        Return True
    End Function

    Private Sub mnuDataConfig_Click(sender As Object, e As EventArgs) Handles mnuDataConfig.Click
        Try
            With AnimationInfo
                If .dsData Is Nothing Then WarningMsg("You must open a data file before you can configure it.") : Exit Sub
                ' The current link settings and the same file name go back to AssignData, and a
                ' False result leaves the animation and display unchanged.
                If AssignData(.dsData.FileName, .DataLayerName, .DataAttribute, .DataLinkageType, .DataShowVectors, .DataXParm, .DataYParm, .DataArrowLength, .DataArrowColor, True) Then
                    ResetAnimation()
                    RefreshStationsDisplay()
                    IsModified = True
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuDataClose_Click(sender As Object, e As EventArgs) Handles mnuDataClose.Click, tbClose.Click
        Try
            CloseData()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Drops the data file: the data layer loses its values and colours, and the data controls empty.</summary>
    Private Sub CloseData()
        tbAnimPause.PerformClick()
        With AnimationInfo
            If .DataLayer IsNot Nothing Then
                ' The Result column holds the values that the data layer's category filters test,
                ' so removing it together with the scheme leaves the layer with no data colouring.
                If .DataLayer.DataSet.DataTable.Columns.Contains("Result") Then .DataLayer.DataSet.DataTable.Columns.Remove("Result")
                .DataLayer.Symbology = New PolygonScheme
            End If
            .dsData = Nothing
            .DataLayer = Nothing
            .DataLayerName = ""
            .CurrentResults = Nothing
            .CurrentVectors = Nothing
        End With
        ' Clearing the combos can raise cboData_SelectedIndexChanged, and with SuspendMapUpdate
        ' set it returns at once instead of redrawing from half-cleared items.
        SuspendMapUpdate = True
        cboVariable.Items.Clear()
        mnuDataVariable.DropDownItems.Clear()
        cboLayer.Items.Clear()
        cboLayer.Enabled = False
        SuspendMapUpdate = False
        ' Outside Animate mode the data panel stays visible after the data closes.
        If Mode = enumMode.Animate Then tblData.Visible = False
        picLegend.Visible = False
        GISMap.Refresh()
    End Sub

#End Region

#Region "View"

    Private Sub mnuView_DropDownOpening(sender As Object, e As EventArgs) Handles mnuView.DropDownOpening
        ' Attributes need an active feature layer and the data view needs an open data file, and
        ' both handlers still check this themselves.
        mnuViewAttributes.Enabled = ActiveFeatureLayer IsNot Nothing
        mnuViewData.Enabled = AnimationInfo.dsData IsNot Nothing
    End Sub

    Private Sub mnuViewAttributes_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewAttributes.Click, tbAttrTable.Click
        Try
            If ActiveFeatureLayer Is Nothing Then
                WarningMsg("Please select the layer whose attribute table you want to see.")
                Exit Sub
            End If
            Using frm As New frmTable(ActiveFeatureLayer.LegendText, ActiveFeatureLayer.DataSet.DataTable)
                frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuViewData_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewData.Click, tbDataTable.Click
        Try
            If AnimationInfo.dsData Is Nothing Then
                WarningMsg("You must open a data table before you can view it.")
            Else
                Dim ds As clsData = AnimationInfo.dsData
                ' GetDataTable supplies the columns and the loop adds one row per record, so the
                ' whole file is held in memory. Rewind is called on both sides of the loop so the
                ' read covers every record and leaves dsData rewound for other readers.
                Dim dt As DataTable = ds.GetDataTable()
                ds.Rewind()
                While ds.Read
                    ' Values go in FieldNames order, which must match the column order that
                    ' GetDataTable returns.
                    dt.Rows.Add(ds.FieldNames.Select(Function(f) CObj(ds.Items(f))).ToArray)
                End While
                ds.Rewind()
                Using frm As New frmTable(IO.Path.GetFileName(ds.FileName), dt)
                    frm.ShowDialog(Me)
                End Using
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

End Class

''' <summary>Shows a table (a layer's attributes or a data file's records) read-only.</summary>
Public Class frmTable
    Inherits Form

    ''' <summary>
    ''' The grid only displays: editing, adding rows and deleting rows are all turned off.
    ''' </summary>
    Friend ReadOnly dgTable As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}

    Public Sub New(Caption As String, Table As DataTable)
        Text = Caption
        Size = New Size(700, 450)
        StartPosition = FormStartPosition.CenterParent : ShowInTaskbar = False
        dgTable.DataSource = Table
        Controls.Add(dgTable)
        ' The 700 by 450 size and the centring are defaults that the saved window position can
        ' replace.
        GetWindowPos("WRDBGIS", Me)
    End Sub

    Private Sub frmTable_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saving on close lets the next frmTable open where this one was left.
        SaveWindowPos("WRDBGIS", Me)
    End Sub

End Class
