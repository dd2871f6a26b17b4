' Sets up and drives a form for choosing data series to plot on the active graph tab. On load it
' restores the window layout, builds the series grid's columns for the graph type, lists the open
' tables, and adds the tab's existing series as grid rows. Choosing a table refills its branch
' list, and choosing stations refills the filtered parameter-code list; both update a label
' showing how many series an add would create. OpenTables is indexed in step with lstFiles.
' GraphForm.SeriesLists keeps a table name with copies of its branch, station and PCode lists, so
' reselecting that table reuses the branches.
#Region "Imports statements"

Imports System.Data.OleDb
Imports System.IO

Imports WRDB.Graph.modGraph
Imports WRDB.Controls
Imports WRDB.Forms

Imports ZedGraph
Imports System.ComponentModel
Imports System.Text.RegularExpressions

#End Region

Partial Public Class frmSeries
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Constant, Enumerated, & Structure Type Declarations "


#End Region

#Region "Form Initialization"

  Private Sub frmSeries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Try

      ' Position and splitter distance come from saved settings; the current splitter distance is
      ' passed as the default, so it stays unchanged when nothing was saved.
      GetWindowPos(REGAPP, Me)

      'Set the Splitter position
      Me.SplitContainer1.SplitterDistance = CInt(GetSetting(REGAPP, Me.Name, "SplitterDistance", CStr(Me.SplitContainer1.SplitterDistance)))

      'Set the format properties of the data grid
      GraphType = ActiveGraphTab.GraphType

      'Setup the data grid
      lblRefreshing.Visible = True
      ' The grid is hidden and a "refreshing" label shown, and DoEvents repaints the form before
      ' the slow grid setup begins; both are reversed near the end of the load.
      dgSeries.Visible = False
      Application.DoEvents()
      dgvSeries = New DGVEditor(dgSeries, Nothing, 0, Nothing)

      With dgvSeries
        ' Only the third and fourth column headings depend on the graph type: profiles label
        ' stations as branches, and scatter plots name them as the Y pair beside the fixed X
        ' columns.
        Dim tmpStaHdr As String = "Station ID"
        Dim tmpPCodeHdr As String = "PCode"
        Select Case GraphType
          Case enumGraphType.Profile
            tmpStaHdr = "Branch ID"
          Case enumGraphType.Scatter
            tmpStaHdr = "Station ID Y"
            tmpPCodeHdr = "PCode Y"
        End Select

        ' The headings string has 19 tilde-separated names, so the grid gets columns 0 to 18 in
        ' the order enumCol indexes them; column 18 is the series label.
        .SetHeadings(String.Format("Station ID X~PCode X~{0}~{1}~Date-Time~Time Win~Agg Per~Table Name~Show?~X Axis~Y Axis~Axis #~Color~Line~Width~Symbol~Size~Fill?~Series Label", tmpStaHdr, tmpPCodeHdr), False, 0, False)

        .AllowRowChange = False
        .DataGridView.RowHeadersVisible = True  'May want to return a message if there is a data validation error
        .DataGridView.ShowRowErrors = False     'Highlights data validation errors on a separate column of the row

        .DataGridView.Columns(18).ValueType = GetType(String)
        .DataGridView.Columns(enumCol.TblNm).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft  'This makes table names start at the left
        .DataGridView.Columns(enumCol.Label).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft  'This makes series labels start at the left

        'Set the column format for each of the columns
        .SetColumnFormat(DGVEditor.enumColumnTypes.None, enumCol.StaIX, False)
        .SetColumnFormat(DGVEditor.enumColumnTypes.None, enumCol.PCodX, False)
        .SetColumnFormat(DGVEditor.enumColumnTypes.None, enumCol.StaID, False)
        .SetColumnFormat(DGVEditor.enumColumnTypes.None, enumCol.PCode, False)
        .SetColumnFormat(DGVEditor.enumColumnTypes.None, enumCol.Dates, False)
        .SetColumnFormat(DGVEditor.enumColumnTypes.None, enumCol.TmWin, False)
        .SetColumnFormat(DGVEditor.enumColumnTypes.None, enumCol.TmAgg, False)
        .SetColumnFormat(DGVEditor.enumColumnTypes.None, enumCol.TblNm, False)
        .SetColumnFormat(DGVEditor.enumColumnTypes.CheckBox, enumCol.Visbl, False)

        ' Each combo column is bound to its own list of allowed values; the colour column gets a
        ' picker and the visibility column a checkbox.
        .SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.XAxis, XAxisList)
        .SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.YAxis, YAxisList)
        .SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.YIndx, IndexList)
        .SetColumnFormat(DGVEditor.enumColumnTypes.ColorPicker, enumCol.LColr, False)
        .SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.LStyl, StyleList)
        .SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.LWdth, WidthList)
        .SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.SType, SymbolList)
        .SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, enumCol.SSize, SizeList)

        'Set the column tooltips
        Dim ColHdrMsg() As String = {"Station identifier for the X axis of the scatter plot.", _
                                     "Parameter code for the X axis of the scatter plot.", _
                                     CStr(IIf(GraphType = enumGraphType.Profile, "Branch number for the profile series.", "Station identifier or name for the time series or depth profile graph.")), _
                                     "Parameter code associated with the series.", _
                                     "Date & time from which the profile data are taken.", _
                                     "Size of the time window.", _
                                     "Duration of the time series aggregation period.", _
                                     "This column shows the data table or file from which the data were taken.", _
                                     "If checked, the series is visible; you can also control series\nvisiblility by right-clicking on a series data point on the graph.", _
                                     "Select whether you want the series plotted against the bottom or top x axis.", _
                                     "Select whether you want the series plotted against the left or right y axis.", _
                                     "Select which of to up to five y axes on each of the right and left the series\nshould be assigned to; when the series is initially created, the axis number can be\nautomatically selected so that previously added series axes are reused.", _
                                     "Line and symbol color associated with the series;\nby default unique colors are assigned to new series.", _
                                     "Line type associated with the series; by default\nnew series are assigned solid line types.", _
                                     "Line width associated with the series; by default\nnew series are assigned 0 widths.", _
                                     "Type of symbol associated with the series; by\ndefault unique symbols are assigned to new series.", _
                                     "Size of the symbol associated with the series; by default\nnew series are assigned a size of 6. For box & whisker\nplots it is the width of the symbol expressed\nas percent of aggregation period.", _
                                     "Is the symbol filled?", _
                                     "Label that appears in the legend, if visible; when the series is\ninitially created, it defaults to the Station ID and PCode."}
        ' Tooltips are looked up by column position, so ColHdrMsg must keep one entry per heading
        ' in the same order, or the loop goes out of range.
        With .DataGridView
          For iCol As Integer = 0 To .ColumnCount - 1
            ' Messages hold a literal backslash-n marker, which becomes a carriage return here to
            ' give multi-line tooltips.
            .Columns(iCol).HeaderCell.ToolTipText = ColHdrMsg(iCol).Replace("\n", vbCr)
          Next iCol
          ' The seven identifying columns are frozen, so they stay in view while the styling
          ' columns to their right scroll horizontally.
          .Columns(enumCol.StaIX).Frozen = True
          .Columns(enumCol.PCodX).Frozen = True
          .Columns(enumCol.StaID).Frozen = True
          .Columns(enumCol.PCode).Frozen = True
          .Columns(enumCol.Dates).Frozen = True
          .Columns(enumCol.TmWin).Frozen = True
          .Columns(enumCol.TmAgg).Frozen = True
        End With
      End With

      'Disable the buttons until a file is selected.
      Me.btnFileClose.Enabled = False
      Me.btnStations.Enabled = False
      Me.btnPCodes.Enabled = False
      Me.btnAddLeft.Enabled = False
      Me.btnAddRight.Enabled = False
      Me.btnSeriesSelect.Enabled = False
      Me.btnSeriesRemove.Enabled = False
      Me.btnCalculate.Enabled = False

      ' Profiles are chosen by branch rather than by station, so the station list and its button
      ' stay disabled for that graph type.
      Me.lstStations.Enabled = GraphType <> enumGraphType.Profile
      Me.btnStations.Enabled = GraphType <> enumGraphType.Profile


      'Fill the list of files in the appropriate window
      lstFiles.Items.Clear()
      For Each tbl As clsTable In OpenTables
        lstFiles.Items.Add(tbl.ToString)
      Next tbl

      'Fill the list boxes with the appropriate values
      If lstFiles.Items.Count > 0 Then
        ' Selecting the first table fires lstFiles_SelectedIndexChanged, which loads that table's
        ' branches before the lists are copied below.
        lstFiles.SelectedIndex = 0
      End If

      ' The cache records the selected table's name with copies of whatever the branch, station
      ' and PCode lists hold at this point. ReDim to Count - 1 gives an empty array when a list is
      ' empty, so CopyTo still succeeds.
      With GraphForm.SeriesLists
        .TableName = lstFiles.Text
        ReDim .Branches(cboBranch.Items.Count - 1)
        cboBranch.Items.CopyTo(.Branches, 0)

        ReDim .Stations(lstStations.Items.Count - 1)
        lstStations.Items.CopyTo(.Stations, 0)

        ReDim .PCodes(lstPCodes.Items.Count - 1)
        lstPCodes.Items.CopyTo(.PCodes, 0)
      End With

      'Add existing series to grid
      dgSeries.Rows.Clear()
      For Each ser As clsSeries In ActiveGraphTab.Series
        AddSeriesToGrid(ser)
      Next ser

      'Fix the widths using the cells, but add slack to the last column to clear empty space
      With dgvSeries
        ' Columns with short header text are sized to a sample string wide enough for their
        ' longest expected value, for example a full date-time or "DarkMagenta"; every other
        ' column sizes to fit all its cells.
        For iCol As enumCol = 0 To CType(.DataGridView.ColumnCount - 1, enumCol)
          Select Case iCol
            Case enumCol.Dates
              .SetColumnWidth(iCol, "XX/XX/XXXX XX:XX_X")
            Case enumCol.TmWin
              .SetColumnWidth(iCol, "Time WinXXX")
            Case enumCol.TmAgg
              .SetColumnWidth(iCol, "Agg PerXXX")
            Case enumCol.XAxis
              .SetColumnWidth(iCol, "BottomXXX")
            Case enumCol.YAxis
              .SetColumnWidth(iCol, "RightXXXX")
            Case enumCol.LColr
              .SetColumnWidth(iCol, "DarkMagentaXXX")
            Case enumCol.LStyl
              .SetColumnWidth(iCol, "XXXXXXXXXX")
            Case enumCol.SType
              .SetColumnWidth(iCol, "DiamondXXXX")
            Case Else
              .DataGridView.Columns(iCol).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
          End Select
        Next iCol
      End With

      'Adjust column visibility based on graph type
      With dgSeries
        ' All five type-specific columns are hidden first and then only the ones the graph type
        ' uses are shown again: scatter shows the X pair and time window, profile/depth/width show
        ' date-time and window, and time series shows the aggregation period.
        .Columns(enumCol.StaIX).Visible = False
        .Columns(enumCol.PCodX).Visible = False
        .Columns(enumCol.Dates).Visible = False
        .Columns(enumCol.TmWin).Visible = False
        .Columns(enumCol.TmAgg).Visible = False
        Select Case GraphType
          Case enumGraphType.Scatter
            .Columns(enumCol.StaIX).Visible = True
            .Columns(enumCol.PCodX).Visible = True
            .Columns(enumCol.TmWin).Visible = True
          Case enumGraphType.Profile, enumGraphType.Depth, enumGraphType.Width
            .Columns(enumCol.Dates).Visible = True
            .Columns(enumCol.TmWin).Visible = True
          Case enumGraphType.TimeSeries
            .Columns(enumCol.TmAgg).Visible = True
        End Select

        If dgSeries.Rows.Count > 0 Then
          ' The first row's station cell becomes current, so the grid opens on a visible,
          ' non-frozen-only cell.
          .CurrentCell = dgSeries(enumCol.StaID, 0)
        End If
      End With

      'Update the list of tables included in the series.
      UpdateTableList()

      'Set the enabled buttons according to the selected tab.
      EnableSeriesButtons()

      'Set tooltips
      Me.ToolTip1.SetToolTip(Me.btnCriteria, "Additional criteria: " & MoreCriteria.ToString)

      'Set graph type
      Application.DoEvents()
      ' The graph type's enum value is used directly as the combo index, so the combo's item order
      ' must match the enum.
      Me.cboGraphType.SelectedIndex = GraphType
      lblRefreshing.Visible = False
      dgSeries.Visible = True

      'Show the Open thing if instructed
      If lstFiles.Items.Count = 0 Or ShowOpen Then
        ' With no tables open, or when ShowOpen is set, the open button is clicked so the user can
        ' pick a source straight away.
        Me.btnFileOpen.PerformClick()
      End If

    Catch ex As Exception
      ' Any failure during setup is reported, and the form stays open in whatever state it
      ' reached.
      ErrorMsg("", ex)
    End Try

  End Sub

#End Region

  'Find the stations that match the selected station criteria.
  Private Sub lstFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFiles.SelectedIndexChanged
    Try
      'Initialize variables.
      btnCriteria.Visible = False
      ' Leaving here still runs the Finally block, so the close button, progress text and cursor
      ' are reset even when nothing is selected.
      If Me.lstFiles.SelectedIndex = -1 Then Exit Sub

      Me.Cursor = Cursors.WaitCursor
      WriteProgress(Owner, "Updating display...")

      'Get the stations into the array
      Dim dtStart As Date = Now
      Dim tbl As clsTable = OpenTables(lstFiles.SelectedIndex)

      ' The additional-criteria button is offered only for WRDB5 and WRDB6 tables.
      btnCriteria.Visible = (tbl.TableType = clsTable.enumTableType.WRDB5 Or tbl.TableType = clsTable.enumTableType.WRDB6)

      cboBranch.Items.Clear()
      ' Branches are read from the cache when the cached table is selected again, which avoids
      ' querying it; other tables are asked for their branch list.
      If lstFiles.Text = GraphForm.SeriesLists.TableName Then
        cboBranch.Items.AddRange(GraphForm.SeriesLists.Branches)
      Else
        cboBranch.Items.AddRange(tbl.GetBranchList.ToArray)
      End If
      If cboBranch.Items.Count > 0 Then cboBranch.SelectedIndex = 0

      ToolTip1.SetToolTip(lstFiles, "")
      Select Case tbl.TableType
        Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6, clsTable.enumTableType.BMD2
          ' For a converted database the tooltip shows the folder of the original database,
          ' otherwise the table's data source.
          ToolTip1.SetToolTip(lstFiles, "Currently selected table path:" & vbCr & CStr(IIf(tbl.IsConvertedDB, Path.GetDirectoryName(tbl.OriginalDBName), tbl.DataSource)))
      End Select

      ' The hint about indices appears only for WRDB4 to WRDB6 tables, and only when this handler
      ' ran more than 15 seconds.
      If (tbl.TableType = clsTable.enumTableType.WRDB4 Or tbl.TableType = clsTable.enumTableType.WRDB5 Or tbl.TableType = clsTable.enumTableType.WRDB6) And Now.Subtract(dtStart).TotalSeconds > 15 Then
        frmInfoMsg.ShowInfoMsg("Query Data Table Contents", "It took a long time to extract unique Station IDs and PCodes for this data table. With WRDB tables it will be helpful to add indices on at least these two fields using File | Explore Database | Manage Indices.")
      End If
    Catch ex As Exception
      ErrorMsg("", ex)
    Finally
      ' The close button stays enabled as long as any table remains in the list.
      Me.btnFileClose.Enabled = (lstFiles.Items.Count > 0)
      WriteProgress(Owner)
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub lstPCodes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPCodes.DoubleClick
    'Add a series to the left axis
    btnAddLeft.PerformClick()
  End Sub

  Private Sub lstPCodes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPCodes.SelectedIndexChanged
    ' Profiles count branches times PCodes; when the first branch entry is selected it counts as
    ' all other entries (at least 1), so 4 branch entries and 2 PCodes give 3 × 2 = 6. Other types
    ' count selected stations times PCodes, so 3 stations and 2 PCodes also give 6.
    lblSeries.Text = String.Format("{0} Series Selected", IIf(GraphType = enumGraphType.Profile, IIf(cboBranch.SelectedIndex = 0, Math.Max(1, cboBranch.Items.Count - 1), 1), lstStations.SelectedItems.Count) * lstPCodes.SelectedItems.Count)
    ' Adding needs at least one PCode selected; the add buttons and PCode button share this one
    ' flag.
    Dim enb As Boolean = (lstPCodes.Items.Count > 0 And lstPCodes.SelectedIndex <> -1)
    btnPCodes.Enabled = enb
    btnAddLeft.Enabled = enb
    btnAddRight.Enabled = enb
  End Sub

  Private Sub lstStations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstStations.SelectedIndexChanged

    Try
      ' Nothing is refilled without a selected table and station, or while the station list's Tag
      ' marks it "Busy".
      If lstFiles.SelectedIndex = -1 OrElse lstStations.SelectedIndex = -1 OrElse lstStations.Tag = "Busy" Then Exit Sub

      ' The PCode filter text is cleared first, so the refilled list shows every code for the new
      ' stations.
      txtPCodes.Clear()

      FillPCodeList()

    Catch ex As Exception
      ErrorMsg("", ex)
    End Try

  End Sub

  ''' <summary>
  ''' Rebuilds the PCode list for the selected stations, keeping only codes that contain the filter
  ''' text, then selects the previous code again if it is still present.
  ''' </summary>
  Private Sub FillPCodeList()
    'Fill the list of PCodes based on the selection in the station list.
    Dim pc As String = lstPCodes.Text
    ' BeginUpdate and EndUpdate hold off redrawing while the list is cleared and refilled item by
    ' item.
    lstPCodes.BeginUpdate()
    lstPCodes.Items.Clear()

    If 0 And lstFiles.Text = GraphForm.SeriesLists.TableName And _
        cboBranch.SelectedIndex = 0 And lstStations.SelectedIndex = 0 _
        And lstStations.SelectedItems.Count = 1 Then
      For Each s As String In GraphForm.SeriesLists.PCodes
        If s.ToUpper Like "*" & txtPCodes.Text.ToUpper & "*" Then
          lstPCodes.Items.Add(s)
        End If
      Next s
    Else
      ' Station entries read like "ID - name", so splitting on " - " keeps only the ID for the
      ' table's PCode query.
      Dim codes As New List(Of String)

      For Each station As String In lstStations.SelectedItems
        codes.Add(modCommon.StringSplit(station, " - ", True, False)(0))
      Next station
      For Each pcode As String In OpenTables(lstFiles.SelectedIndex).GetPCodeList(codes.ToArray)
        ' An invalid Like pattern, such as an unbalanced bracket in the filter, raises
        ' ArgumentException, and that code is just left out.
        Try
          ' The filter is matched with Like wrapped in asterisks after upper-casing both sides, a
          ' case-insensitive substring test; characters such as ?, # or [ in the filter act as
          ' wildcards.
          If pcode.ToUpper Like "*" & txtPCodes.Text.ToUpper & "*" Then
            lstPCodes.Items.Add(pcode)
          End If
        Catch ex As ArgumentException
        End Try
      Next pcode
    End If
    ' The first code is selected by default, so a selection exists even when the earlier code has
    ' gone.
    If lstPCodes.Items.Count > 0 Then lstPCodes.SelectedIndex = 0
    lstPCodes.EndUpdate()

    'Try to restore original pcode
    For iPC As Integer = 0 To lstPCodes.Items.Count - 1
      If lstPCodes.Items(iPC) = pc Then
        lstPCodes.ClearSelected()
        lstPCodes.SelectedIndex = iPC
        Exit For
      End If
    Next iPC
    lblSeries.Text = String.Format("{0} Series Selected", IIf(GraphType = enumGraphType.Profile, IIf(cboBranch.SelectedIndex = 0, Math.Max(1, cboBranch.Items.Count - 1), 1), lstStations.SelectedItems.Count) * lstPCodes.SelectedItems.Count)
    ' The PCode button only needs a non-empty list here, while the add buttons follow the
    ' selection in lstPCodes_SelectedIndexChanged.
    btnPCodes.Enabled = (lstPCodes.Items.Count > 0)
  End Sub

  Private Sub mnuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenFile.Click, mnuOpenTable.Click
    'Set the type of item to open.
    SaveSetting(REGAPP, "General", "LastOpenType", CStr(IIf(sender Is mnuOpenFile, "File", "Table")))
    Me.btnFileOpen.PerformClick()
  End Sub

End Class
