' Loads an XML station list into a DataSet and flattens its nested tables into one in-memory
' table, with one string row per monitoring location, then serves those rows one at a time through
' Read. Initialize does all of the file work up front. Each Organization row supplies an agency ID
' and name, and each of its MonitoringLocation child rows supplies the station ID, name, type and
' coordinates. Read copies the row at mRecordNum into mItems in the column order of mFieldNames.
' PercentComplete measures progress against the row count captured at the end of Initialize.
Imports atcData
Imports atcUtility
Imports System.Data.OleDb
Imports System.IO

Public Class clsDataCuahsiSta : Inherits WRDB.DataSource.clsData

    Private mDataSet As New System.Data.DataSet
    ''' <summary>
    ''' Flattened output table; every column is typed String, and the columns follow the order of
    ''' mFieldNames.
    ''' </summary>
    Private mDataTable As New System.Data.DataTable
    Private mNumRecords As Integer
    Private disposed As Boolean = False

    Public Overrides Sub Initialize(ByVal _AreaOfInterest As String)
        MyBase.Initialize(_AreaOfInterest)

        mDataType = clsData.enumDataType.CuashiSta

        ' These seven names set the table columns and also the order of values in each added row
        ' and in mItems.
        mFieldNames.Add("Station_ID")
        mFieldNames.Add("Station_Name")
        mFieldNames.Add("Station_Type")
        mFieldNames.Add("Agency")
        mFieldNames.Add("Agency_Name")
        mFieldNames.Add("Latitude")
        mFieldNames.Add("Longitude")

        For Each FieldName As String In mFieldNames
            mDataTable.Columns.Add(FieldName, GetType(System.String))
        Next

        'get data from xml file
        Using OrgList = New FileStream(mFilename, FileMode.Open)
            ' A file that yields no tables leaves mDataTable empty, so mNumRecords is zero and
            ' Read returns False at once.
            mDataSet.ReadXml(OrgList)
            'grab data from "Organization" table
            If mDataSet.Tables.Count > 0 Then
                For Each OrgRow As System.Data.DataRow In mDataSet.Tables("Organization").Rows
                    ' Only the first description row is used; its agency ID and formal name are
                    ' shared by all of the organization's locations.
                    Dim OrgDesRow As System.Data.DataRow = OrgRow.GetChildRows("Organization_OrganizationDescription")(0) 'this should always only be 1 record
                    Dim AgencyID As String = TestNull(OrgDesRow("OrganizationIdentifier"), "") 'store for later use
                    Dim Agency As String = TestNull(OrgDesRow("OrganizationFormalName"), "") 'store for later use
                    For Each MonitoringLocRow As System.Data.DataRow In OrgRow.GetChildRows("Organization_MonitoringLocation")
                        'get data from MonitoringLocation_MonitoringLocationIdentity table
                        'gather info
                        Dim GageID As String = ""
                        Dim GageName As String = ""
                        Dim GageType As String = ""
                        Dim Latitude As String = ""
                        Dim Longitude As String = ""
                        Dim AllID As String 'newly constructed variable
                        ' If there are several identity rows, the last one wins; if there are
                        ' none, the ID, name and type stay empty.
                        For Each MonitoringLocIDRow As System.Data.DataRow In MonitoringLocRow.GetChildRows("MonitoringLocation_MonitoringLocationIdentity")
                            GageID = TestNull(MonitoringLocIDRow("MonitoringLocationIdentifier"), "")
                            GageName = TestNull(MonitoringLocIDRow("MonitoringLocationName"), "")
                            GageType = TestNull(MonitoringLocIDRow("MonitoringLocationTypeName"), "")
                            Dim OtherID As String = TestNull(MonitoringLocIDRow("MonitoringLocation_ID"), "")
                        Next
                        For Each GeospatialRow As System.Data.DataRow In MonitoringLocRow.GetChildRows("MonitoringLocation_MonitoringLocationGeospatial")
                            Latitude = TestNull(GeospatialRow("LatitudeMeasure"), "")
                            Longitude = TestNull(GeospatialRow("LongitudeMeasure"), "")
                        Next
                        ' The station ID joins the trimmed gage and agency IDs, so " 0123 " and
                        ' "ABC" give "0123+ABC"; a location with no identity row gives "+ABC".
                        AllID = String.Format("{0}+{1}", GageID.Trim, AgencyID.Trim)
                        'add all the data into the new table
                        mDataTable.Rows.Add(AllID, GageName.Trim, GageType.ToUpper.Trim, AgencyID.ToUpper.Trim, Agency.Trim, Latitude.Trim, Longitude.Trim)
                    Next
                Next
            End If
        End Using

        'set up properties
        mNumRecords = mDataTable.Rows.Count
        ' The table name is the file name without its extension, so "sites.xml" gives "sites".
        mActiveTable = System.IO.Path.GetFileNameWithoutExtension(mFilename)
        mTableNames.Add(mActiveTable)
        ActiveTable = mActiveTable
    End Sub


    Public Overrides Function Read() As Boolean
        Try
            If MyBase.Read() = False Or mDataTable.Rows.Count = 0 Then Return False

            mItems.Clear()
            For i As Integer = 0 To mDataTable.Columns.Count - 1
                mItems.Add(mDataTable.Rows(mRecordNum)(i))
            Next

            ' Returns True only while rows remain after this one; with 3 rows, index 2 still loads
            ' mItems but returns False.
            Return mRecordNum < mDataTable.Rows.Count - 1

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    Public Overrides Function PercentComplete() As Double
        ' For example, mRecordNum 4 of 10 rows gives 50.
        Return (mRecordNum + 1) * 100.0 / mNumRecords
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The flag stops a second call from disposing the table and the DataSet twice.
        If (Not Me.disposed) Then
            If (disposing) Then
                mDataTable.Dispose()
                mDataSet.Dispose()
            End If
        End If
        disposed = True

    End Sub


End Class
