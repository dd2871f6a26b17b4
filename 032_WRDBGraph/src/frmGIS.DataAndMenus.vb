' Binds a station data file to a map layer and handles the form's menu and toolbar commands.
' AssignData loads the file into the shared AnimationInfo state. It also fills the parameter
' pickers, infers the time step, collects the layer's station IDs and tags the data layer's key,
' then resets the active layer. Later handlers read that same AnimationInfo state. Many menu,
' context-menu and toolbar items share one handler, and most edits end by setting IsModified so
' the open-group command can offer to save first.
Imports System.IO
Imports System.Windows.Forms.DialogResult
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False without raising when the file can't be opened, lacks Station_ID/Date_Time, or
    ''' the layer dialog is cancelled; any exception is reported and also yields False.
    ''' </summary>
    Private Function AssignData(ByVal DataFileName As String, ByVal LayerName As String, ByVal FieldName As String) As Boolean

        Dim PCode As String
        Dim i As Integer
        Dim s1 As Date, s2 As Date

        Try

            WriteProgress("Initializing data file...")

            Dim FirstRun As Boolean = False
            Dim Shp As MapWinGIS.Shapefile
            Dim PField As Integer

            ' Instantiate returning Nothing is treated as a failed open, so the method stops
            ' before touching any controls.
            AnimationInfo.dsData = DataSource.clsData.Instantiate(DataFileName)
            If AnimationInfo.dsData Is Nothing Then Return False

            ProgressComplete()

            If Not (AnimationInfo.dsData.ContainsFieldName("Station_ID") And AnimationInfo.dsData.ContainsFieldName("Date_Time")) Then
                WarningMsg("The selected data file does not contain the required fields: Station_ID and Date_Time.")
                Return False
            End If

            ' An empty layer or field name makes the user pick them; only this path sets FirstRun,
            ' so date range, mismatch warning and default parameter selection run only after an
            ' interactive pick.
            If LayerName = "" Or FieldName = "" Then

                Dim frm As New frmSelectLayer(GISMap)
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    LayerName = frm.cboLayer.Text
                    FieldName = frm.cboField.Text
                    FirstRun = True
                    frm.Dispose()
                Else
                    frm.Dispose()
                    Return False
                End If
                frm = Nothing

            End If

            AnimationInfo.DataLayer = LayerName
            AnimationInfo.DataField = FieldName
            ' The handle may be -1 when the layer name isn't on the map; the LayerKey step below
            ' checks for that.
            AnimationInfo.DataHandle = GetLayerHandle(GISMap, AnimationInfo.DataLayer)

            cboPCode.Items.Clear()
            cboPCode.Items.AddRange(AnimationInfo.dsData.PCodes.ToArray)

            mnuDataPCode.DropDownItems.Clear()
            For Each PCode In AnimationInfo.dsData.PCodes
                mnuDataPCode.DropDownItems.Add(PCode)
                ' The check runs after each Add, so the menu stops at 51 entries, while cboPCode
                ' above still receives every parameter code.
                If mnuDataPCode.DropDownItems.Count > 50 Then Exit For
            Next

            ' Infers TimeUnits and TimeStep from the gap between the first two records only. For
            ' example, 08:00 then 08:15 gives 15 minutes (at most one hour), so Minute with step
            ' 15. 06:00 then 12:00 gives Hour with step 6. A two-day gap gives Day with step 2.
            ' With a single record neither value is changed.
            If AnimationInfo.dsData.Read Then

                s1 = CDate(AnimationInfo.dsData.Items("Date_Time"))
                If AnimationInfo.dsData.Read Then

                    s2 = CDate(AnimationInfo.dsData.Items("Date_Time"))

                    If s2.Subtract(s1).TotalHours <= 1 Then
                        AnimationInfo.TimeUnits = enumTimeUnits.Minute : AnimationInfo.TimeStep = s2.Subtract(s1).TotalMinutes
                    ElseIf s2.Subtract(s1).TotalDays <= 1 Then
                        AnimationInfo.TimeUnits = enumTimeUnits.Hour : AnimationInfo.TimeStep = s2.Subtract(s1).TotalHours
                    Else
                        AnimationInfo.TimeUnits = enumTimeUnits.Day : AnimationInfo.TimeStep = s2.Subtract(s1).TotalDays
                    End If

                End If

                ' The two Read calls advanced the reader, so it is rewound for later passes to
                ' start at the first record.
                AnimationInfo.dsData.Rewind()

            End If

            ' StationList holds the distinct values of the chosen field across all shapes;
            ' Contains makes each insert a linear scan, so duplicates are dropped.
            AnimationInfo.StationList = New List(Of String)
            Shp = GetShapeFile(GISMap, AnimationInfo.DataLayer)
            PField = GetFieldIndex(Shp, AnimationInfo.DataField)

            For i = 0 To Shp.NumShapes - 1
                PCode = CStr(Shp.CellValue(PField, i))
                If Not AnimationInfo.StationList.Contains(PCode) Then AnimationInfo.StationList.Add(PCode)
            Next

            If FirstRun Then

                AnimationInfo.MinDate = AnimationInfo.dsData.MinDate
                AnimationInfo.MaxDate = AnimationInfo.dsData.MaxDate

                ' Counts mismatches both ways. If the file has 10 IDs of which 2 are absent from
                ' the shapes, and the shapes give 12 IDs of which 4 have no data, the warning
                ' reports 2 of 10 and 4 of 12.
                Dim allData As List(Of String) = AnimationInfo.dsData.StationIDs
                Dim mismates As Integer = 0

                For Each PCode In allData
                    If Not AnimationInfo.StationList.Contains(PCode) Then mismates += 1
                Next

                Dim mismatesData As Integer = 0
                For Each PCode In AnimationInfo.StationList
                    If Not allData.Contains(PCode) Then mismatesData += 1
                Next

                If mismates + mismatesData > 0 Then _
                    WarningMsg("There are some mismatches between the data layer shapefile and available" & _
                               " Station IDs in the data file: \n\n" & _
                               "\t\b {0} out of the total of {1} unique Station IDs in the data file are missing from the shape file\n\n" & _
                               "\t\b {2} out of the total of {3} shapes in the data layer had no associated data stations\n\n" & _
                               "As a result, some shapes in the data layer will not be visible during animation.", _
                               mismates, allData.Count, _
                               mismatesData, AnimationInfo.StationList.Count)

                If cboPCode.Items.Count > 0 Then cboPCode.SelectedIndex = 0

            End If

            lstLayers.Text = AnimationInfo.DataLayer

            ' Clearing every layer key first leaves at most one layer, the data layer, carrying
            ' the "file;field" key set just below.
            For i = 0 To GISMap.NumLayers - 1
                GISMap.LayerKey(GISMap.LayerHandle(i)) = ""
            Next

            If AnimationInfo.DataHandle <> -1 Then
                GISMap.LayerKey(AnimationInfo.DataHandle) = (AnimationInfo.dsData.FileName & ";" & AnimationInfo.DataField)
            End If

            ' Rebuilds the active layer object for the data layer and shows it in the property
            ' grid and legend.
            ActiveLayer = clsLayer.Reset(GISMap, AnimationInfo.DataLayer)
            pgLayers.SelectedObject = ActiveLayer
            picLegend.Visible = True
            mnuViewLegend.Checked = True

            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ' Runs on every exit path, including the early returns, so the progress bar and wait
            ' cursor are always cleared.
            ProgressComplete()
        End Try

    End Function

#Region "Menu Items"

    ''' <summary>
    ''' Unsaved changes are handled first. Cancel aborts, Yes saves and aborts if saving fails, and
    ''' any other answer continues without saving.
    ''' </summary>
    Private Sub mnuFileOpenGroup_Click(sender As Object, e As EventArgs) Handles mnuFileOpenGroup.Click, tbOpenGroup.Click

        Try

            If IsModified Then
                Select Case SaveChangesWarning(GISFileName)
                    Case Is = DialogResult.Cancel
                        Return
                    Case Is = System.Windows.Forms.DialogResult.Yes
                        If Not SaveSettings(GISFileName) Then Return
                End Select
            End If

            Dim frm As New OpenFileDialog

            With frm
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".gis"
                .Filter = "WRDB GIS Files (*.gis)|*.gis"
                .FilterIndex = 0
                .Title = "Load GIS File"
                .ValidateNames = True

                ' GISFileName and the title bar change only when a file is chosen; cancelling
                ' returns before any settings are loaded.
                If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    GISFileName = .FileName
                    ResetTitleBar()
                    .Dispose()
                Else
                    Return
                End If

            End With
            frm = Nothing

            ' Settings are loaded before the animation, trackbar and display resets, which depend
            ' on what was loaded; the file joins the recent list only after all of them succeed.
            LoadSettings(GISFileName)

            If Mode = enumMode.Animate Then Call SummarizePolygonData()
            ResetAnimation()
            ResetTrackbar()
            RefreshDisplay()

            mru.AddFile(GISFileName)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuFileOpenLast_Click(sender As Object, e As EventArgs) Handles mnuFileOpenLast.Click, tbOpenLast.Click

        Try
            ' Reopens by clicking the first recent-files entry, so it reuses that entry's handler;
            ' with no entries it does nothing.
            If mnuFileRecent.DropDownItems.Count > 0 Then mnuFileRecent.DropDownItems(0).PerformClick()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub mnuFileSaveGroup_Click(sender As Object, e As EventArgs) Handles mnuFileSaveGroup.Click, tbSave.Click
        ' The result of SaveSettings is ignored here and the recent list is not updated, unlike
        ' Save As below.
        SaveSettings(GISFileName)
    End Sub

    Private Sub mnuFileSaveGroupAs_Click(sender As Object, e As EventArgs) Handles mnuFileSaveGroupAs.Click, tbSaveAs.Click
        ' The True argument asks SaveSettings for a new file name; the recent list is updated only
        ' if the save succeeded.
        If SaveSettings(GISFileName, True) Then mru.AddFile(GISFileName)
    End Sub

    Private Sub mnuHelp_Click(sender As Object, e As EventArgs) Handles mnuHelpAbout.Click, mnuHelpContents.Click, mnuHelpWhatsThis.Click, mnuHelpWeb.Click, mnuHelpEMail.Click
        Try
            ' The command is chosen by the sender's position in the Help drop-down, so reordering
            ' those items changes which action runs; positions 2, 5 and any others fall to the
            ' warning.
            Select Case mnuHelp.DropDownItems.IndexOf(CType(sender, System.Windows.Forms.ToolStripItem))
                Case 0 'CONTENTS
                    ShowHelp()
                Case 1 'WHAT'S THIS
                    WhatsThisMode(Me)
                Case 3 'WEB
                    System.Diagnostics.Process.Start("http://www.product-site.example")
                Case 4 'EMAIL
                    System.Diagnostics.Process.Start("mailto:support@vendor.example")
                Case 6 'ABOUT
                    Dim frm As New frmAbout
                    frm.ShowDialog(Me)
                    frm.Dispose()
                    frm = Nothing
                Case Else
                    WarningMsg("This is not yet implemented.")
            End Select

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Each layer command below acts on the map or ActiveLayer, then the layer list is rebuilt
    ''' where shown and the group is marked modified.
    ''' </summary>
    Private Sub mnuLayerAdd_Click(sender As Object, e As EventArgs) Handles mnuLayerAdd.Click, mnuLayerAdd2.Click, tbLayerAdd.Click
        Try
            AddLayer()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerDown_Click(sender As Object, e As EventArgs) Handles mnuLayerDown.Click, mnuLayerDown2.Click, tbLayerDown.Click
        Try
            ActiveLayer.MoveDown()
            RefreshLayerList()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerRemove_Click(sender As Object, e As EventArgs) Handles mnuLayerRemove.Click, mnuLayerRemove2.Click, tbLayerRemove.Click
        Try
            ActiveLayer.Remove()
            RefreshLayerList()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerRemoveAll_Click(sender As Object, e As EventArgs) Handles mnuLayerRemoveAll.Click, mnuLayerRemoveAll2.Click, tbRemoveAll.Click
        Try
            GISMap.RemoveAllLayers()
            RefreshLayerList()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerTop_Click(sender As Object, e As EventArgs) Handles mnuLayerTop.Click, mnuLayerTop2.Click, tbLayerTop.Click
        Try
            ActiveLayer.MoveTop()
            RefreshLayerList()
            ' After moving the layer to the top, the first list entry is selected so the moved
            ' layer stays selected.
            lstLayers.SelectedIndex = 0
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerUp_Click(sender As Object, e As EventArgs) Handles mnuLayerUp.Click, mnuLayerUp2.Click, tbLayerUp.Click
        Try
            ActiveLayer.MoveUp()
            RefreshLayerList()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLocate_Click(sender As Object, e As EventArgs) Handles mnuLocate.Click
        Try
            ' Whatever InputBox returns, including an empty string on cancel, is passed to the
            ' location button's handler.
            txtLocation.Text = InputBox("Enter the Station ID you wish to use as a new center point on the map:", "Locate")
            btnLocation.PerformClick()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves the main menu, context menu and toolbar; the command is identified by
    ''' comparing the sender's identity with each of its three items.
    ''' </summary>
    Private Sub mnuView_Click(sender As Object, e As EventArgs) Handles mnuZoomWindow.Click, mnuZoomIn.Click, mnuZoomOut.Click, mnuZoomPrevious.Click, mnuZoomExtents.Click, mnuPan.Click, mnuCopyToClipboard.Click, _
        mnuZoomWindow2.Click, mnuZoomIn2.Click, mnuZoomOut2.Click, mnuZoomPrevious2.Click, mnuZoomExtents2.Click, mnuPan2.Click, mnuCopyClipboard2.Click, _
        tbZoomIn.Click, tbZoomWindow.Click, tbZoomOut.Click, tbZoomPrevious.Click, tbZoomExtents.Click, tbPan.Click, tbCopy.Click
        Try
            With GISMap
                If sender Is mnuZoomWindow Or sender Is mnuZoomWindow2 Or sender Is tbZoomWindow Then
                    ' Window zoom and pan only switch the cursor mode, so the user's next drag on
                    ' the map does the work; zoom in/out act at once by the control's ZoomPercent.
                    .CursorMode = MapWinGIS.tkCursorMode.cmZoomIn
                ElseIf sender Is mnuZoomIn Or sender Is mnuZoomIn2 Or sender Is tbZoomIn Then
                    .ZoomIn(.ZoomPercent)
                ElseIf sender Is mnuZoomOut Or sender Is mnuZoomOut2 Or sender Is tbZoomOut Then
                    .ZoomOut(.ZoomPercent)
                ElseIf sender Is mnuZoomPrevious Or sender Is mnuZoomPrevious2 Or sender Is tbZoomPrevious Then
                    .ZoomToPrev()
                ElseIf sender Is mnuZoomExtents Or sender Is mnuZoomExtents2 Or sender Is tbZoomExtents Then
                    ZoomExtents()
                ElseIf sender Is mnuPan Or sender Is mnuPan2 Or sender Is tbPan Then
                    .CursorMode = MapWinGIS.tkCursorMode.cmPan
                ElseIf sender Is mnuCopyToClipboard Or sender Is mnuCopyClipboard2 Or sender Is tbCopy Then
                    ' Processes pending window messages before the map is copied, so the map is
                    ' drawn before the copy.
                    Windows.Forms.Application.DoEvents()
                    CopyMap(GISMap)
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuViewAnimate_Click(sender As Object, e As EventArgs) Handles mnuViewAnimate.Click
        Try
            tbAnim.Visible = True
            ' The play button follows the menu's check state, and the animation timer runs only
            ' while play is checked.
            tbAnimPlay.Checked = mnuViewAnimate.Checked
            AnimTimer.Enabled = tbAnimPlay.Checked
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuViewAttributes_Click(sender As Object, e As EventArgs) Handles mnuViewAttributes.Click, tbAttrTable.Click
        Try
            Dim frm As New frmTable()
            ' The active layer's map object is cast to a shapefile, so this command expects
            ' ActiveLayer to be a shapefile layer.
            frm.SetShapeFile(CType(GISMap.GetObject(ActiveLayer.LayerHandle), MapWinGIS.Shapefile))
            frm.ShowDialog(Me)
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuViewData_Click(sender As Object, e As EventArgs) Handles mnuViewData.Click, tbDataTable.Click
        Try
            ' dsData is set only by AssignData, so viewing data requires a file to have been bound
            ' first.
            If AnimationInfo.dsData Is Nothing Then
                WarningMsg("You must open a data table before you can view it.")
                Return
            End If
            Dim frm As New frmTable()
            frm.SetDataSource(AnimationInfo.dsData)
            frm.ShowDialog(Me)
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Public Sub ProgressComplete()
        Try
            ProgressBar.Visible = False
            ' The status text is kept while the animation timer runs, since animation may be using
            ' the label; otherwise it is cleared.
            If Not AnimTimer.Enabled Then StatusLabel.Text = ""
            StatusStripGIS.Refresh()
            Windows.Forms.Application.UseWaitCursor = False
            Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Function DisplayMode() As enumDisplay
        ' Maps combo position to the enum with an offset of one: index 0 gives value 1, and no
        ' selection (-1) gives 0.
        Return CType(cboDisplay.SelectedIndex + 1, enumDisplay)
    End Function

#End Region 'Menu Items

    ''' <summary>
    ''' Any edit made in the layer property grid marks the group as needing a save.
    ''' </summary>
    Private Sub pgLayers_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgLayers.PropertyValueChanged
        IsModified = True
    End Sub

End Class
