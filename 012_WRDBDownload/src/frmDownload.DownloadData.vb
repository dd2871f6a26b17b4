' Drives the download form's web-data workflow: filling the parameter and series lists, counting
' results, fetching records, and writing the mapped data to tab-delimited import files. Each step
' copies the current control selections into the shared WebProvider with Initialize before asking
' it for parameters, counts or data. Long provider calls run on a worker thread while the UI
' thread polls progress, cancellation and LastException, so a worker error is rethrown on the UI
' thread. GetResults removes duplicate records and then passes control to GetMappedResults, which
' lets the user map stations and PCodes and writes Data, Stations, Agencies, PCodes and Validation
' files to the project temp folder.
Imports System.Data.OleDb
Imports System.Windows.Forms.ListViewItem
Imports Dotnetrix.Controls
Imports WRDB.Project.clsDataSet
Imports WRDB.Controls.Grid
Imports WRDB.Controls
Imports WRDB.DataWeb
Imports WRDB.DataWeb.clsWebProvider
Imports WRDB.Project

Partial Public Class frmDownload
    Inherits Form

#Region " Parameters "
    Private Sub FillParameterList()
        ' The list and its filter controls are shown only when the first parameter group is
        ' selected or the group panel is hidden. In every other case the method hides them and
        ' returns before any provider call.
        Dim blnShow As Boolean = cboParmGroup.SelectedIndex = 0 Or Not tblParameterGroup.Visible
        lvParameters.Visible = blnShow
        txtFilterParmName.Visible = blnShow
        lblFilterParmName.Visible = blnShow
        lblNumParms.Visible = blnShow
        If Not blnShow Then Return

        Try
            With lvParameters
                ' The list is cleared and kept hidden while it is rebuilt, so a cancelled fetch
                ' leaves it empty and invisible.
                .Clear()
                .AddColumns({"PCode", "Parameter Name"})
                .Visible = False
                .Sorting = SortOrder.Ascending
            End With
            ShowProgress(True, -1, "Getting parameter list...")

            With WebProvider
                ' Initialize receives the current dates, NCDC choices and every selection list, so
                ' the provider works from what is on screen at this moment.
                .Initialize(dtStart.Value, dtEnd.Value, lstNCDCDataset.SelectedIndex, lstNCDCCountry.Text, lstNCDCState.Text, GetSelectedNetworkIDs, GetSelectedStations, GetSelectedParameters, GetSelectedSeries)
                Dim lngProgress As Integer = 0
                Dim strStatus As String = ""
                ' The filter is read into a local before the thread starts because the worker
                ' captures it in the lambda and must not read controls from another thread.
                Dim Filter As String = txtFilterParmName.Text.ToUpper
                Dim t As New Threading.Thread(Sub() WebProvider.GetParameters(Filter))
                t.Start()
                ' Every 200 ms the UI thread polls progress and pumps messages, which keeps the
                ' form and its Cancel control responsive. Exit Sub on cancellation still runs the
                ' Finally block, so the progress display is cleared.
                Do While t.IsAlive
                    Threading.Thread.Sleep(200)
                    If .GetProgress(lngProgress, strStatus) Then ShowProgress(lngProgress, 100, strStatus)
                    If .Cancelled Then Exit Sub
                    Application.DoEvents()
                Loop
                ' An exception caught by the worker is held in LastException and is rethrown only
                ' after the thread ends, which sends it to the Catch block below.
                If .LastException IsNot Nothing Then Throw .LastException

                lvParameters.SuspendLayout()
                lvParameters.BeginUpdate()
                For Each o As clsParameter In .dictParameters.Values
                    ' The first column is the parameter ID. GetSelectedParameters and GetPCode
                    ' read that text back and use it as a dictParameters key.
                    lvParameters.AddRow(o.ParmID, {o.ParmID, o.ParmName})
                Next
                lvParameters.EndUpdate()
                lvParameters.ResumeLayout()
            End With

            With lvParameters
                .CheckAll(True)
                .AutoResizeColumns(True)
                If .Items.Count > 0 Then .TopItem = .Items(0)
                .Visible = True
                lblNumParms.Text = StringFormat("Available Parameters: {0}", .Items.Count)
                ' This enables OK as soon as anything is checked. The UpdateResultCount call below
                ' may then change it again based on the provider's data count.
                btnOK.Enabled = .CheckedItems.Count > 0
                .ResumeLayout(True)
            End With
            UpdateResultCount(True)
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ShowProgress(False, -1, "")
        End Try
    End Sub
#End Region

#Region " Series "
    ''' <summary>
    ''' Builds the series list from every provider series whose location is among the checked
    ''' stations and whose VarCode or concept keyword is among the checked parameters.
    ''' </summary>
    Private Sub FillSeriesList()
        Try
            With lvSeries
                .Visible = False
                .Sorting = SortOrder.None
                .MultiSelect = False
                .FullRowSelect = True
                .HideSelectedRow = False
                .Clear()
                .AddColumns(New String() {"Network", "Parameter", "Site Name"})

                Dim lstStations As List(Of String) = GetSelectedStations()
                Dim lstParameters As List(Of String) = GetSelectedParameters()
                For Each oOrig As HISCentral.SeriesRecord In WebProvider.dictSeries.Values
                    With oOrig
                        Dim strStation As String = oOrig.location
                        Dim strParm As String = oOrig.VarCode
                        If lstStations.Contains(strStation) Then
                            If lstParameters.Contains(strParm) OrElse lstParameters.Contains(oOrig.conceptKeyword) Then
                                Dim strName As String = ""
                                ' strName is always empty at this point, so the Parameter column
                                ' always shows the series' VarName.
                                If strName = "" Then strName = .VarName
                                ' The SeriesRecord itself is stored with the row, and
                                ' GetSelectedSeries reads it back from the item Tag.
                                lvSeries.AddRow(oOrig, {.ServCode, strName, .Sitename})
                            End If
                        End If
                    End With
                Next oOrig
                lvSeriesInfo.Clear()
            End With

            With lvSeries
                .AutoResizeColumns(True)
                .CheckAll(True)
                .Visible = True
                lblNumSeries.Text = "Number of Series: " & .Items.Count
                ' Selecting the first row and calling UpdateSeriesDetails makes the details panel
                ' show that series straight away.
                .SelectedItems.Clear()
                If .Items.Count > 0 Then
                    .Items(0).Selected = True
                    UpdateSeriesDetails()
                End If
            End With

            UpdateResultCount(True)
            ShowProgress(False, -1, "")
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region " Download Data "
    ''' <summary>
    ''' Refreshes the station, parameter and data counts, and the OK state, for the current
    ''' selections. QuickCount is passed straight to the provider's GetResultCount.
    ''' </summary>
    Private Sub UpdateResultCount(Optional QuickCount As Boolean = True)
        Try
            Application.DoEvents()
            _StationCount = lvStations.CheckedItems.Count
            ' The label shows "Unknown" until the provider reports a DataCount of zero or more. A
            ' negative count leaves it unchanged.
            lblDataCount.Text = "Unknown"
            If QuickCount = False Then ShowProgress(False, -1, "")
            With WebProvider
                .Initialize(dtStart.Value, dtEnd.Value, lstNCDCDataset.SelectedIndex, lstNCDCCountry.Text, lstNCDCState.Text, GetSelectedNetworkIDs, GetSelectedStations, GetSelectedParameters, GetSelectedSeries)
                .GetResultCount(QuickCount)
                If .LastException IsNot Nothing Then Throw .LastException

                lblStationCount.Text = _StationCount
                lblParmCount.Text = lvParameters.CheckedItems.Count
                If .DataCount >= 0 Then lblDataCount.Text = .DataCount
                ' OK is enabled whenever DataCount is not zero, so an unknown count of -1 also
                ' enables it. It is also enabled when the "NCDC Hourly Data" network is checked,
                ' even if the count is zero.
                btnOK.Enabled = .DataCount <> 0 Or GetSelectedNetworkNames.Contains("NCDC Hourly Data")
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            If QuickCount = False Then ShowProgress(False, -1, "")
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the records for the current selections on a worker thread, removes duplicates,
    ''' then returns the result of the mapping step. It returns False on cancel, on error, or when
    ''' the user declines the mapping.
    ''' </summary>
    Private Function GetResults() As Boolean
        Try
            ShowProgress(True, -1, "Retrieving data...")
            With WebProvider
                .Initialize(dtStart.Value, dtEnd.Value, lstNCDCDataset.SelectedIndex, lstNCDCCountry.Text, lstNCDCState.Text, GetSelectedNetworkIDs, GetSelectedStations, GetSelectedParameters, GetSelectedSeries)
                Dim lngProgress As Integer = 0
                Dim strStatus As String = ""
                Dim t As New Threading.Thread(AddressOf .GetResults)
                t.Start()
                Do While t.IsAlive
                    Threading.Thread.Sleep(200)
                    If .GetProgress(lngProgress, strStatus) Then ShowProgress(lngProgress, 100, strStatus)
                    ' Unlike the parameter fetch, this checks the worker's error on every poll, so
                    ' an error is raised while the thread may still be running.
                    If .LastException IsNot Nothing Then Throw .LastException
                    If .Cancelled Then Return False
                    Application.DoEvents()
                Loop

                ' Walk backwards so that RemoveAt(i) only shifts indices already visited. Each
                ' record is compared with every earlier one, and a later exact duplicate is
                ' dropped in favour of the first. For example, if records 0 and 2 match on all
                ' five fields, record 2 is removed and 0 and 1 stay. Two empty (DBNull) results or
                ' RCodes count as equal, so same-day non-detects are dropped too. The cost is
                ' quadratic in the record count.
                For i As Integer = .lstData.Count - 1 To 1 Step -1
                    For j As Integer = 0 To i - 1
                        If .lstData(i).StationID = .lstData(j).StationID AndAlso
                                .lstData(i).PCode = .lstData(j).PCode AndAlso
                                .lstData(i).DateTime = .lstData(j).DateTime AndAlso
                                Object.Equals(.lstData(i).RCode, .lstData(j).RCode) AndAlso
                                Object.Equals(.lstData(i).Result, .lstData(j).Result) Then
                            .lstData.RemoveAt(i)
                            Exit For
                        End If
                    Next
                Next
                ' This check catches an error that was recorded after the last poll of the loop.
                If .LastException IsNot Nothing Then Throw .LastException
                lblDataCount.Text = .lstData.Count
            End With

            ShowProgress(False, -1, "")
            ' The progress display is cleared first because GetMappedResults opens a modal mapping
            ' dialog.
            Return GetMappedResults()
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ' For WQX providers this runs on every exit path, including success and cancel. It
            ' empties the parameter list, switches to the second tab and disables OK, so the user
            ' has to make a new selection.
            If WebProvider.ProviderType = clsWebProvider.enumProviderType.WQX Then
                lvParameters.Items.Clear()
                tabSelect.SelectedIndex = 1
                btnOK.Enabled = False
            End If
            ShowProgress(False, -1, "")
        End Try
    End Function

    ''' <summary>
    ''' Returns False with a warning when nothing was downloaded. Otherwise it collects the station
    ''' and PCode strings, asks the user to map them, then streams the mapped records into the
    ''' import files and sets the data, station and PCode counts.
    ''' </summary>
    Private Function GetMappedResults() As Boolean
        If WebProvider.lstData.Count = 0 Then
            WarningMsg("No data were actually available for the stations, parameters, and date range specified.", "", Nothing, False, "WRDB Warning")
            Return False
        Else
            Dim dictStationLookup As Dictionary(Of String, String)
            Dim dictParmLookup As Dictionary(Of String, String())
            Dim fileWriterStations As IO.StreamWriter = Nothing
            Dim fileWriterAgencies As IO.StreamWriter = Nothing
            Dim fileWriterData As IO.StreamWriter = Nothing
            Dim fileWriterPCodes As IO.StreamWriter = Nothing
            Dim fileWriterValidate As IO.StreamWriter = Nothing
            Try
                ' Get unknown station names and pcodes found in data
                Dim lstStations As New List(Of String)
                Dim lstPCodes As New List(Of String)
                With WebProvider
                    For Each dataRecord As clsDataRecord In .lstData
                        ' Each entry is "ID<tab>name" for the mapping dialog. A record whose
                        ' StationID is missing from dictStations throws here, and the outer Catch
                        ' reports it.
                        Dim strStation As String = dataRecord.StationID & vbTab & .dictStations(dataRecord.StationID).StationName
                        If Not lstStations.Contains(strStation) Then lstStations.Add(strStation)

                        Dim strParm As String = ""
                        Dim strUnits As String = ""
                        Dim oParm As clsParameter = Nothing
                        If .dictParameters.TryGetValue(dataRecord.PCode, oParm) Then
                            strParm = oParm.ParmName
                            strUnits = oParm.Units
                        Else
                            ' Without a direct match, the PCode itself is the default name. It is
                            ' then compared in both prefix directions against every key, and the
                            ' first match in dictionary order wins. For example, the code "00010A"
                            ' picks up the name and units stored under key "00010".
                            strParm = dataRecord.PCode
                            ' Search for parameters whether defined by a paramcode or otherwise
                            For Each strKey As String In .dictParameters.Keys
                                If CStr(TestNull(dataRecord.PCode, "")).StartsWith(strKey) Or strKey.StartsWith(dataRecord.PCode) Then
                                    strParm = .dictParameters(strKey).ParmName
                                    strUnits = .dictParameters(strKey).Units
                                    Exit For
                                End If
                            Next
                            ' In the event that such an exact parameter was not found,
                            ' then create an entry for it so that it can be mapped.
                            .dictParameters.Add(dataRecord.PCode, New clsParameter(dataRecord.StationID, dataRecord.PCode, dataRecord.PCode, strParm, strUnits, 0, Date.MinValue, Date.MaxValue, "", "", ""))
                        End If

                        ' Entries are "PCode<tab>name<tab>units", kept distinct for the mapping
                        ' dialog.
                        Dim strValue As String = dataRecord.PCode & vbTab & strParm & vbTab & strUnits
                        If Not lstPCodes.Contains(strValue) Then lstPCodes.Add(strValue)
                    Next dataRecord
                End With

                ' Allow user to match databases with websites
                Dim frmMap As New frmMapping(lstStations, lstPCodes, _Project)
                With frmMap
                    ' Each MinDate is set before the Value so the copied date stays within the
                    ' picker's range. The end picker's maximum is the later of now and the current
                    ' end date, so a future end date stays valid.
                    With .dtStart
                        .MinDate = dtStart.Value
                        .MaxDate = Now
                        .Value = dtStart.Value
                    End With
                    With .dtEnd
                        .MinDate = dtStart.Value
                        .MaxDate = Max(Now, dtEnd.Value)
                        .Value = dtEnd.Value
                    End With

                    ' Any result other than Cancel accepts the mapping. The station lookup maps
                    ' source IDs to target IDs. Each parameter entry holds the target PCode at
                    ' index 0 and a multiplier at index 1.
                    If Not .ShowDialog(Me) = DialogResult.Cancel Then
                        dictStationLookup = .SelectedStations
                        dictParmLookup = .SelectedParameters
                        ' MinDate and MaxDate are form-level fields, and they filter the records
                        ' written below.
                        MinDate = .dtStart.Value
                        MaxDate = .dtEnd.Value
                        .Dispose()
                    Else
                        .Dispose()
                        Return False
                    End If
                End With

                If _dictPCodeLookup Is Nothing Then _dictPCodeLookup = New Dictionary(Of String, String)
                If Not My.Computer.FileSystem.DirectoryExists(clsProject.TempPath) Then My.Computer.FileSystem.CreateDirectory(clsProject.TempPath)

                ' Each file is overwritten, not appended to, and its header row gives the column
                ' order used by the rows written later.
                fileWriterData = New IO.StreamWriter(clsProject.TempPath & "\Data.txt", False)
                fileWriterData.WriteLine(StringFormat("Station_ID\tDate_Time\tPCode\tDepth_M\tCCode\tSCode\tLCode\tRCode\tResult"))
                fileWriterStations = New IO.StreamWriter(clsProject.TempPath & "\Stations.txt", False)
                fileWriterStations.WriteLine(StringFormat("Station_ID\tStation_Name\tStation_Type\tAgency\tLatitude\tLongitude\tFIPS_Code\tElevation\tRemarks\tDr_Area"))
                fileWriterAgencies = New IO.StreamWriter(clsProject.TempPath & "\Agencies.txt", False)
                fileWriterAgencies.WriteLine(StringFormat("Agency\tAgency_Name"))
                fileWriterPCodes = New IO.StreamWriter(clsProject.TempPath & "\PCodes.txt", False)
                fileWriterPCodes.WriteLine(StringFormat("PCode\tAnal_Name\tUnits\tWQX_CharacteristicName\tWQX_ResultSampFraction\tWQX_ResultMeasureUnit"))
                fileWriterValidate = New IO.StreamWriter(clsProject.TempPath & "\Validation.txt", False)
                fileWriterValidate.WriteLine(StringFormat("Field_Name\tValid_Value"))

                Dim lstFoundSites As New List(Of String)
                Dim lstFoundPCodes As New List(Of String)
                Dim lstFoundAgencies As New List(Of String)
                _DataCount = 0
                For Each oRec As clsDataRecord In WebProvider.lstData
                    ' Only records whose station and PCode were both mapped are kept. AndAlso
                    ' binds tighter than OrElse, so a DBNull date passes, and any other date must
                    ' lie within MinDate to MaxDate inclusive.
                    If dictStationLookup.ContainsKey(oRec.StationID) AndAlso dictParmLookup.ContainsKey(oRec.PCode) Then
                        If IsDBNull(oRec.DateTime) OrElse oRec.DateTime >= MinDate AndAlso oRec.DateTime <= MaxDate Then
                            ' The original IDs are recorded before the record is rewritten. The
                            ' station and parameter loops below look these IDs up in the provider
                            ' dictionaries, which are keyed by source IDs.
                            If Not lstFoundSites.Contains(oRec.StationID) Then lstFoundSites.Add(oRec.StationID)
                            If Not lstFoundPCodes.Contains(oRec.PCode) Then lstFoundPCodes.Add(oRec.PCode)
                            oRec.StationID = dictStationLookup(oRec.StationID)
                            ' The multiplier converts units. For example, a factor of 1000 turns a
                            ' result of 0.5 into 500. The record is changed in place, so lstData
                            ' holds mapped IDs from here on.
                            Dim dblMultiply As Single = dictParmLookup(oRec.PCode)(1)
                            oRec.PCode = dictParmLookup(oRec.PCode)(0).ToUpper
                            If Not IsDBNull(oRec.Result) Then oRec.Result *= dblMultiply
                            ' Rows whose mapped station or PCode is empty are not written. They
                            ' still add to _DataCount, because the increment lies outside this
                            ' check.
                            If Not (String.IsNullOrEmpty(oRec.StationID) Or String.IsNullOrEmpty(oRec.PCode)) Then
                                fileWriterData.WriteLine(StringFormat("{0}\t{1}\t{2}\t{3}\t{4}\t{5}\t{6}\t{7}\t{8}", oRec.StationID, oRec.DateTime, oRec.PCode, TestNull(oRec.DepthM, DBNull.Value), oRec.CCode, oRec.SCode, oRec.LCode, oRec.RCode, TestNull(oRec.Result, "")))
                            End If
                            _DataCount += 1
                        End If
                    End If
                Next

                ' write station info
                With _Project.DB
                    .GetRecordList("Stations", "Station_ID", "")
                    For i As Integer = 0 To lstFoundSites.Count - 1
                        Dim strSite As String = lstFoundSites(i)
                        With WebProvider.dictStations(strSite)
                            ' The first column is the mapped station ID, while the remaining
                            ' columns come from the source station record.
                            fileWriterStations.WriteLine(StringFormat("{0}\t{1}\t{2}\t{3}\t{4}\t{5}\t{6}\t{7}\t{8}\t{9}", dictStationLookup(.StationID), .StationName, .StationType, .AgencyCode, .Latitude, .Longitude, .FIPSCode, .Elevation, .Remarks, .DrArea))
                            ' Agency codes are gathered without duplicates from the written
                            ' stations only, and each one must exist in dictAgencies for the loop
                            ' below.
                            If Not lstFoundAgencies.Contains(.AgencyCode) Then lstFoundAgencies.Add(.AgencyCode)
                        End With
                    Next
                    ShowProgress(False, -1, "")
                    _StationCount = lstFoundSites.Count
                End With

                For Each strAgency As String In lstFoundAgencies
                    With WebProvider.dictAgencies(strAgency)
                        fileWriterAgencies.WriteLine(StringFormat("{0}\t{1}", .AgencyCode, .AgencyName))
                    End With
                Next

                ' write parameters info
                With _Project.DB
                    .GetRecordList("PCodes", "PCode", "")
                    For Each strParm As String In lstFoundPCodes
                        With WebProvider.dictParameters(strParm)
                            ' The mapped, upper-cased PCode is written alongside the source name,
                            ' units and WQX descriptors.
                            fileWriterPCodes.WriteLine(StringFormat("{0}\t{1}\t{2}\t{3}\t{4}\t{5}", dictParmLookup(.ParmID)(0).ToUpper, .ParmName, .Units, .WQX_CharacteristicName, .WQX_ResultSampFraction, .WQX_ResultMeasureUnit))
                        End With
                    Next
                    _PCodeCount = lstFoundPCodes.Count
                End With

                ' write validation info
                For Each oVal As clsValidate In WebProvider.dictValidates.Values
                    With oVal
                        fileWriterValidate.WriteLine(StringFormat("{0}\t{1}", .FieldName, .ValidValue))
                    End With
                Next

                ' Returning inside Try still runs Finally, which closes each writer and so flushes
                ' the files before the caller uses them.
                Return True
            Catch ex As Exception
                ErrorMsg("", ex)
                Return False
            Finally
                ' Each writer is checked for Nothing because an exception can occur before all
                ' five files are opened.
                If fileWriterStations IsNot Nothing Then
                    fileWriterStations.Close() : fileWriterStations.Dispose()
                End If
                If fileWriterAgencies IsNot Nothing Then
                    fileWriterAgencies.Close() : fileWriterAgencies.Dispose()
                End If
                If fileWriterData IsNot Nothing Then
                    fileWriterData.Close() : fileWriterData.Dispose()
                End If
                If fileWriterPCodes IsNot Nothing Then
                    fileWriterPCodes.Close() : fileWriterPCodes.Dispose()
                End If
                If fileWriterValidate IsNot Nothing Then
                    fileWriterValidate.Close() : fileWriterValidate.Dispose()
                End If
            End Try
        End If
    End Function
#End Region

#Region " Item Selection "
    ''' <summary>
    ''' Returns the display text of each checked network, in checked-index order.
    ''' </summary>
    Private Function GetSelectedNetworkNames() As List(Of String)
        Dim lstParms As New List(Of String)
        For Each i As Integer In lvNetworks.CheckedIndices
            If lvNetworks.Items(i).Checked Then lstParms.Add(lvNetworks.Items(i).Text)
        Next
        Return lstParms
    End Function

    ''' <summary>
    ''' How IDs are obtained depends on the provider. wofpy2 uses the item text, and wqp1 looks up
    ''' the item Tag in dictNetworks and takes its ServiceID. Any other provider type returns an
    ''' empty list even when networks are checked.
    ''' </summary>
    Private Function GetSelectedNetworkIDs() As List(Of String)
        Dim lstParms As New List(Of String)
        For Each i As Integer In lvNetworks.CheckedIndices
            Select Case WebProvider.ProviderType
                Case clsWebProvider.enumProviderType.wofpy2
                    lstParms.Add(lvNetworks.Items(i).Text)
                Case clsWebProvider.enumProviderType.wqp1
                    With WebProvider
                        lstParms.Add(.dictNetworks(lvNetworks.Items(i).Tag).ServiceID)
                    End With
            End Select
        Next
        Return lstParms
    End Function

    ''' <summary>
    ''' Returns the first-column text of each checked parameter once, in list order. The result is
    ''' the same as GetSelectedParameters.
    ''' </summary>
    Private Function GetSelectedParameterNames() As List(Of String)
        Dim lstParms As New List(Of String)
        With lvParameters
            For i As Integer = 0 To .Items.Count - 1
                If .Items(i).Checked AndAlso Not lstParms.Contains(.Items(i).Text) Then lstParms.Add(.Items(i).Text)
            Next
        End With
        Return lstParms
    End Function

    ''' <summary>
    ''' Returns the distinct parameter IDs from the first column of the checked rows. These are
    ''' passed to Initialize and used to filter series.
    ''' </summary>
    Private Function GetSelectedParameters() As List(Of String)
        Dim lstParms As New List(Of String)
        With lvParameters
            For i As Integer = 0 To .Items.Count - 1
                If .Items(i).Checked AndAlso Not lstParms.Contains(.Items(i).Text) Then lstParms.Add(.Items(i).Text)
            Next
        End With
        Return lstParms
    End Function

    ''' <summary>
    ''' Reads the second column of each checked station row, and each name appears once.
    ''' </summary>
    Private Function GetSelectedStationNames() As List(Of String)
        Dim lstSites As New List(Of String)
        With lvStations
            For i As Integer = 0 To .Items.Count - 1
                If .Items(i).Checked Then
                    Dim strSiteName As String = .Items(i).SubItems(1).Text
                    If Not lstSites.Contains(strSiteName) Then lstSites.Add(strSiteName)
                End If
            Next
        End With
        Return lstSites
    End Function

    ''' <summary>
    ''' Reads the first column of each checked station row, and each ID appears once. These IDs are
    ''' matched against series locations.
    ''' </summary>
    Private Function GetSelectedStations() As List(Of String)
        Dim lstSites As New List(Of String)
        With lvStations
            For i As Integer = 0 To .Items.Count - 1
                If .Items(i).Checked AndAlso Not lstSites.Contains(.Items(i).Text) Then lstSites.Add(.Items(i).Text)
            Next
        End With
        Return lstSites
    End Function

    ''' <summary>
    ''' Returns the SeriesRecord stored in the Tag of each checked series row by FillSeriesList.
    ''' Duplicates are not removed.
    ''' </summary>
    Private Function GetSelectedSeries() As List(Of HISCentral.SeriesRecord)
        Dim lstSeries As New List(Of HISCentral.SeriesRecord)
        With lvSeries
            For i As Integer = 0 To .Items.Count - 1
                If .Items(i).Checked Then
                    Dim oSeries As HISCentral.SeriesRecord = lvSeries.Items(i).Tag
                    lstSeries.Add(oSeries)
                End If
            Next
        End With
        Return lstSeries
    End Function
#End Region

    ''' <summary>
    ''' Resolves the parameter at row index i by using its first-column text as the dictParameters
    ''' key, and throws if that key is missing.
    ''' </summary>
    Private Function GetPCode(i As Integer) As clsWebProvider.clsParameter
        Return WebProvider.dictParameters(lvParameters.Items(i).Text)
    End Function

End Class
