' Loads an XML file of water-quality samples into a DataSet in one pass and flattens it into a
' nine-column table of strings. It walks the nesting Organization → Activity → Result →
' ResultDescription → ResultMeasure through the DataSet relations named after those elements. Each
' measurement with a qualifier or a numeric value becomes one row. All loading happens in
' Initialize, and Read then serves that table row by row at the base class's mRecordNum.
' PercentComplete measures the same position against the row count saved at the end of loading.
Imports atcUtility
Imports WRDB.WRDBData

Public Class clsDataStoretXML
    Inherits clsData
    ''' <summary>
    ''' Holds the whole parsed XML; ReadXml creates its tables and the parent-child relations that
    ''' Initialize looks up by name.
    ''' </summary>
    Private mDataSet As New DataSet
    ''' <summary>
    ''' Flattened output, one String column per entry of mFieldNames, filled once in Initialize and
    ''' only indexed afterwards.
    ''' </summary>
    Private mDataTable As New DataTable
    ''' <summary>
    ''' Row count saved after loading; PercentComplete divides by it.
    ''' </summary>
    Private mNumRecords As Integer
    Private disposed As Boolean = False

    Public Overrides Sub Initialize(ByVal _Filename As String)
        MyBase.Initialize(_Filename)
        mDataType = enumDataType.StoretStaXML
        mFieldNames.Add("Agency")
        mFieldNames.Add("Date_Time")
        mFieldNames.Add("Station_ID")
        mFieldNames.Add("Station_Name")
        mFieldNames.Add("PCode")
        mFieldNames.Add("RCode")
        mFieldNames.Add("Result")
        mFieldNames.Add("Units")
        mFieldNames.Add("Depth_M")

        ' Column order follows mFieldNames, so Rows.Add below must pass values in the same order:
        ' agency, date-time, station, name, parameter, qualifier, result, units, depth.
        For Each _FieldName As String In mFieldNames
            mDataTable.Columns.Add(_FieldName, GetType(String))
        Next

        'Open
        Using fs As New System.IO.FileStream(mFilename, IO.FileMode.Open)
            ' Tables and relations are inferred from the element nesting; the code expects an
            ' Organization table and each named relation, and takes item (0) of every single-child
            ' lookup below.
            Dim _NumLoaded As Integer = mDataSet.ReadXml(fs)
            If mDataSet.Tables.Count > 0 Then
                For Each org As DataRow In mDataSet.Tables("Organization").Rows
                    ' The first description's identifier prefixes every station ID below, e.g.
                    ' organization "ORG1" and location "A-12" give "ORG1:A-12".
                    Dim Organization As String = TestNull(org.GetChildRows(mDataSet.Relations("Organization_OrganizationDescription"))(0)("OrganizationIdentifier"), "")
                    Organization = Organization.Trim
                    For Each Activity As DataRow In org.GetChildRows(mDataSet.Relations("Organization_Activity"))
                        ' Date and time are joined as text with a space; a missing time leaves the
                        ' date followed by a space.
                        Dim SampleDateTime As String = (TestNull(Activity.GetChildRows(mDataSet.Relations("Activity_ActivityDescription"))(0)("ActivityStartDate"), "") & " " & _
                            TestNull(Activity.GetChildRows(mDataSet.Relations("Activity_ActivityDescription"))(0)("ActivityStartTime"), ""))

                        Dim _ActivityLocation As DataRow = Activity.GetChildRows(mDataSet.Relations("Activity_ActivityLocation"))(0)
                        ' This reference-point text decides further down whether the depth is
                        ' kept.
                        Dim _ValueType As String = TestNull(_ActivityLocation("ActivityDepthAltitudeReferencePointText"), "")

                        Dim _ActivityDepthHeightMeasure As DataRow = _ActivityLocation.GetChildRows(mDataSet.Relations("ActivityLocation_ActivityDepthHeightMeasure"))(0)
                        Dim SampleDepth As String = TestNull(_ActivityDepthHeightMeasure("MeasureValue"), "")
                        Dim SampleDepthUnits As String = TestNull(_ActivityDepthHeightMeasure("MeasureUnitCode"), "")
                        Dim _MonitoringLocation As DataRow = Activity.GetChildRows(mDataSet.Relations("Activity_MonitoringLocation"))(0)
                        Dim Station_ID As String = Organization & ":" & TestNull(_MonitoringLocation("MonitoringLocationIdentifier"), "")
                        Dim _StationName As String = ""
                        If _MonitoringLocation.Table.Columns.Contains("MonitoringLocationName") Then _StationName = TestNull(_MonitoringLocation("MonitoringLocationName"), "")

                        ' Feet are converted to metres, e.g. 10 FT becomes 3.048; the Double is
                        ' turned back into a String on assignment.
                        If SampleDepth <> "" And SampleDepthUnits.ToUpper = "FT" Then
                            SampleDepth = Val(SampleDepth) * 0.3048
                        End If
                        ' Only depths referenced to the surface survive; any other reference
                        ' point, or none, blanks Depth_M for every row of this activity.
                        If _ValueType.ToUpper <> "SURFACE" Then
                            SampleDepth = ""
                        End If

                        For Each Result As DataRow In Activity.GetChildRows(mDataSet.Relations("Activity_Result"))
                            ' RCode starts empty for each result; when both lab tables exist it
                            ' takes the last detection-limit type name found.
                            Dim RCode As String = ""
                            If mDataSet.Tables.Contains("ResultLabInformation") And mDataSet.Tables.Contains("ResultDetectionQuantitationLimit") Then
                                For Each _resultlabinformation As DataRow In Result.GetChildRows("Result_ResultLabInformation")
                                    For Each _DetectionLimit As DataRow In _resultlabinformation.GetChildRows("ResultLabInformation_ResultdetectionQuantitationLimit")
                                        RCode = TestNull(_DetectionLimit("DetectionQuantitationLimitTypeName"), "")
                                    Next
                                Next
                            End If


                            For Each Characteristic As DataRow In Result.GetChildRows(mDataSet.Relations("Result_ResultDescription"))
                                Dim _characteristicName As String = TestNull(Characteristic("CharacteristicName"), "")
                                For Each rMeasure As DataRow In Characteristic.GetChildRows(mDataSet.Relations("ResultDescription_ResultMeasure"))
                                    Dim _ResultMeasureValue As String = TestNull(rMeasure("ResultMeasureValue"), "")
                                    ' TestNull falls back to the current RCode, so a null
                                    ' qualifier keeps the earlier value; RCode is not reset
                                    ' between measures of one result, so a value set for one
                                    ' measure carries into the next unless that one has its own
                                    ' qualifier.
                                    RCode = TestNull(rMeasure("ResultMeasureQualifierCode"), RCode)
                                    Dim _ResultSampleFractionText As String = ""
                                    If Characteristic.Table.Columns.IndexOf("ResultSampleFractionText") <> -1 Then
                                        _ResultSampleFractionText = TestNull(Characteristic("ResultSampleFractionText"), "")
                                    End If
                                    Dim _resultMeasureUnitCode As String = TestNull(rMeasure("MeasureUnitCode"), "")
                                    ' Parameter key joins characteristic, fraction and unit with
                                    ' semicolons, e.g. "Nitrogen;Total;mg/l", or "Nitrogen;;mg/l"
                                    ' without a fraction column.
                                    Dim _measureQ As String = _characteristicName.Trim & ";" & _ResultSampleFractionText.Trim & ";" & _resultMeasureUnitCode.Trim

                                    ' Qualifiers shrink to one character: names starting "Lower"
                                    ' or "Not Detected", or containing "Detection", give "<";
                                    ' names starting "Upper" give ">"; anything else keeps its
                                    ' first character, e.g. "J-est" gives "J".
                                    If RCode.StartsWith("Lower") Or RCode.Contains("Detection") Or RCode.StartsWith("Not Detected") Then
                                        RCode = "<"
                                    ElseIf RCode.StartsWith("Upper") Then
                                        RCode = ">"
                                    Else
                                        If RCode <> "" Then RCode = RCode.Substring(0, 1)
                                    End If
                                    ' A row is kept when it has a qualifier or a numeric value, so
                                    ' a blank or text result with no qualifier is dropped.
                                    If RCode <> "" OrElse (_ResultMeasureValue <> "" AndAlso IsNumeric(_RESULTmEASUREvALUE)) Then
                                        mDataTable.Rows.Add(Organization.Trim, SampleDateTime, Station_ID.Trim, _StationName.Trim, _measureQ, RCode, _ResultMeasureValue, _resultMeasureUnitCode.Trim, SampleDepth.Trim)
                                    End If
                                Next 'Measure
                            Next 'Characteristic
                        Next 'Result
                    Next 'Activity
                Next 'Organization
            End If 'Number loaded
        End Using 'Filestream
        ' The table name is the file name without its extension, e.g. "samples.xml" becomes
        ' "samples".
        mNumRecords = mDataTable.Rows.Count
        mActiveTable = System.IO.Path.GetFileNameWithoutExtension(mFilename)
        mTableNames.Add(mActiveTable)
        ActiveTable = mActiveTable

    End Sub

    ''' <summary>
    ''' After the base Read, the row at mRecordNum is copied into mItems. The return is True only
    ''' while rows remain after it: with 3 rows, indices 0 and 1 give True, and index 2 gives False,
    ''' although it is still copied.
    ''' </summary>
    Public Overrides Function Read() As Boolean
        Try
            If Not MyBase.Read() Or mDataTable.Rows.Count = 0 Then Return False
            mItems.Clear()
            For ColNum As Integer = 0 To mDataTable.Columns.Count - 1
                mItems.Add(mDataTable.Rows(mRecordNum)(ColNum))
            Next
            Return (mRecordNum < (mDataTable.Rows.Count - 1))
        Catch ex As Exception
            ' Any error is reported and ends reading.
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Position over the last index: with 5 rows, record 2 gives 2 × 100 / 4 = 50.
    ''' </summary>
    Public Overrides Function PercentComplete() As Double
        Return mRecordNum * 100.0 / (mNumRecords - 1)
    End Function

#Region " IDisposable Support "
    ''' <summary>
    ''' Only the managed DataTable and DataSet are released, on the disposing path, and the flag
    ''' keeps them from being released twice.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Check to see if Dispose has already been called.
        If Not Me.disposed Then
            ' Dispose managed resources.
            If disposing Then
                mDataTable.Dispose()
                mDataSet.Dispose()
            End If
        End If
        disposed = True
    End Sub
#End Region ' IDisposable Support

End Class
