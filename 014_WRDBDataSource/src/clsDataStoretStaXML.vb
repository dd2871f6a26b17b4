Option Strict Off
Option Explicit On

Imports System.Xml.XPath

''' <summary>
''' Class for reading the Store-> Station DataElements data into EMIT.
''' </summary>
''' <remarks>Used for storing the Site information that corresponds to the data stored in STORet.
''' Expected to be called after downloading common data from STORet, and adding it to EMIT as a model.
''' Fields include Station_ID, Station_Name, Station_Type, Agency, Agency_Name, Latitude, and Longitude</remarks>
Public Class clsDataStoretStaXML
    Inherits clsData

    Private mDataSet As New DataSet
    Private mDataTable As New DataTable
    Private mNumRecords As Integer
    Private disposed As Boolean = False

    Public Overrides Sub Initialize(ByVal _Filename As String)
        MyBase.Initialize(_Filename)
        'Supporting functions
        mDataType = enumDataType.StoretXML

        'Add the fields required by GetDataTable to set columns.  Otherwise we will get an error thrown.
        mFieldNames.Add("Station_ID")
        mFieldNames.Add("Station_Name")
        mFieldNames.Add("Station_Type")
        mFieldNames.Add("Agency")
        mFieldNames.Add("Agency_Name")
        mFieldNames.Add("Latitude")
        mFieldNames.Add("Longitude")

        'Add the column names to the DataTable
        For Each sColumnName As String In mFieldNames
            mDataTable.Columns.Add(sColumnName, GetType(System.String))
        Next

        Using lFSIn As Object = New IO.FileStream(mFilename, IO.FileMode.Open)
            Dim lRecordCount As Integer = mDataSet.ReadXml(lFSIn)
            If mDataSet.Tables.Count > 0 Then
                ' Each organization's first description row supplies the agency ID and name;
                ' indexing (0) throws if there is none.
                For Each lRow As DataRow In mDataSet.Tables("Organization").Rows
                    Dim lODRow As DataRow = lRow.GetChildRows("Organization_OrganizationDescription")(0)
                    Dim lOrgId As String = TestNull(lODRow("OrganizationIdentifier"), "")
                    Dim lOrgName As String = TestNull(lODRow("OrganizationFormalName"), "")
                    For Each lMLRow As DataRow In lRow.GetChildRows("Organization_MonitoringLocation")
                        Dim lMLID As String = ""
                        Dim lMLName As String = ""
                        Dim lMLType As String = ""
                        Dim lMLNo As String = ""
                        Dim lMLLat As String = ""
                        Dim lMLLon As String = ""
                        ' If there are several identity or geospatial rows, the last one wins.
                        ' Missing values stay "".
                        For Each lMLIRow As DataRow In lMLRow.GetChildRows("MonitoringLocation_MonitoringLocationIdentity")
                            lMLID = TestNull(lMLIRow("MonitoringLocationIdentifier"), "")
                            lMLName = TestNull(lMLIRow("MonitoringLocationName"), "")
                            lMLType = TestNull(lMLIRow("MonitoringLocationTypeName"), "")
                            lMLNo = TestNull(lMLIRow("MonitoringLocation_ID"), "")
                        Next
                        For Each lMLIRow As DataRow In lMLRow.GetChildRows("MonitoringLocation_MonitoringLocationGeospatial")
                            lMLLat = TestNull(lMLIRow("LatitudeMeasure"), "")
                            lMLLon = TestNull(lMLIRow("LongitudeMeasure"), "")
                        Next
                        ' The station ID joins the location ID and the agency ID with '+':
                        ' location "21-001" and agency "ORG1" give "21-001+ORG1".
                        Dim lStationID As String = String.Format("{0}+{1}", lMLID.Trim, lOrgId.Trim)
                        ' Type and agency are upper-cased; the other fields are only trimmed.
                        mDataTable.Rows.Add(lStationID, lMLName.Trim, lMLType.ToUpper.Trim, lOrgId.ToUpper.Trim, lOrgName.Trim, lMLLat.Trim, lMLLon.Trim)
                    Next
                Next
            End If
        End Using

        ' Records are served from mDataTable; mDataSet is not read again after this point.
        mNumRecords = mDataTable.Rows.Count

        'Set the mActiveTable property
        mActiveTable = IO.Path.GetFileNameWithoutExtension(mFilename)
        'Set the default TableName
        mTableNames.Add(mActiveTable)
        'Set the ActiveTable.  This will reset mHasMinMax and mHasNumRecords to False.
        ActiveTable = mActiveTable
    End Sub

    Public Overrides Function Read() As Boolean
        Dim lItem As Integer

        Try
            ' An empty table always reads False.
            If Not MyBase.Read() Or mDataTable.Rows.Count = 0 Then Return False

            mItems.Clear()

            For lItem = 0 To mDataTable.Columns.Count - 1
                ' mRecordNum indexes straight into mDataTable.Rows.
                mItems.Add(mDataTable.Rows(mRecordNum).Item(lItem))
            Next
            ' True only when another row follows, so on the last row mItems is filled but False is
            ' returned.
            Read = mRecordNum < mDataTable.Rows.Count - 1
        Catch e As Exception
            ErrorMsg("", e)
            Read = False
        End Try
    End Function

    Public Overrides Function PercentComplete() As Double
        ' The denominator is count minus one: record 2 of 5 rows gives 50.
        Return ((mRecordNum * 100.0) / (mNumRecords - 1))
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                ' Dispose other objects owned by this instance.
                mDataTable.Dispose()
                mDataSet.Dispose()
            End If
        End If
        Me.disposed = True
    End Sub

End Class
