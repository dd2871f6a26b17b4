' Defines the shared base for downloading monitoring data from several web services, with one
' derived class per service picked by the GetWebProvider factory. A client fills in the selection
' with Initialize or SetAreaOfInterest, then calls the derived GetStations, GetParameters and
' GetResults, which fill the dictionaries and lists declared here. Long calls report through
' SetProgress; the client polls GetProgress and can call Cancel. Cancel only sets a flag, which
' reaches the worker as a False return from SetProgress. Failures in worker calls are kept in
' LastException rather than thrown. The DownloadNwisData overloads fetch a URL through
' DownloadWebPage into a temporary file and parse it into a DataSet, a tab-separated DataTable or
' a plain string.
Imports System.Net
Imports System.IO
Imports System.Drawing
Imports WRDB.Project
Imports System.Web.Services
Imports WRDB.DataWeb.HISCentral

Public MustInherit Class clsWebProvider
    ''' <summary>
    ''' GetWebProvider sets this only after the derived constructor has run, so a constructor sees
    ''' the default value, Storet.
    ''' </summary>
    Public ProviderType As enumProviderType 'which data provider to fetch data from
    Public NCDCDataType As enumNCDCDataType 'which data type to fetch from NCDC
    Public lstData As New List(Of clsDataRecord)
    ''' <summary>
    ''' Seconds; DownloadWebPage multiplies it by 1000 for HttpWebRequest, so the default 60 becomes
    ''' 60000 ms.
    ''' </summary>
    Public Property Timeout As Integer = 60 'timeout waiting for web response

    'these are the data structures used by the clients to define which stations/parameters/data values are desired
    Public dictAgencies As New Dictionary(Of String, clsAgency)
    Public dictStations As New SortedDictionary(Of String, clsStation)
    Public dictParameters As New SortedDictionary(Of String, clsParameter)
    Public dictValidates As New Dictionary(Of String, clsValidate)
    Public lstProviders As New List(Of String)
    Public dictParameterGroups As New Dictionary(Of String, String)
    Public dictNetworks As New Dictionary(Of String, WRDB.DataWeb.HISCentral.ServiceInfo)
    Public dictSeries As New SortedDictionary(Of String, WRDB.DataWeb.HISCentral.SeriesRecord)

    'these are the options chosen by the user
    Public Property SelectedCountryAbbrev As String
    Public Property SelectedStateAbbrev As String
    ''' <summary>
    ''' Overridable, so assigning it in SetAreaOfInterest runs any derived setter. GetNetworks gets
    ''' its work done only through such an override.
    ''' </summary>
    Public Overridable Property AreaOfInterest As RectangleF
    ''' <summary>
    ''' LastException and Cancelled are reset before the assignment, so an error or cancel from an
    ''' earlier run does not carry over into the work the setter starts.
    ''' </summary>
    Public Sub SetAreaOfInterest(ByVal AOI As RectangleF)
        LastException = Nothing
        Cancelled = False
        AreaOfInterest = AOI
    End Sub
    ''' <summary>
    ''' Sets the area of interest, which loads the networks (dictNetworks or lstProviders) of the providers that have them.
    ''' Runs on a worker thread, so an error is kept in LastException.
    ''' </summary>
    Public Function GetNetworks(ByVal AOI As RectangleF) As Boolean
        ' Any exception from an overridden AreaOfInterest setter is caught here and stored, so the
        ' caller checks the Boolean result and then reads LastException.
        Try
            SetAreaOfInterest(AOI)
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Stores the full selection for the next GetResultCount or GetResults call and clears the
    ''' error and cancel state left by the previous request.
    ''' </summary>
    Public Sub Initialize(ByVal _StartDate As DateTime, _
                          ByVal _EndDate As DateTime, _
                          ByVal _NCDCDataType As enumNCDCDataType, _
                          ByVal _SelectedCountry As String, _
                          ByVal _SelectedState As String, _
                          ByVal _SelectedNetworkIDs As List(Of String), _
                          ByVal _SelectedStations As List(Of String), _
                          ByVal _SelectedParameters As List(Of String), _
                          ByVal _SelectedSeries As List(Of WRDB.DataWeb.HISCentral.SeriesRecord))
        StartDate = _StartDate
        EndDate = _EndDate
        NCDCDataType = _NCDCDataType
        ' Only NCDC requests with both a country and a state map the names to codes. The country
        ' name is uppercased before lookup but the state name is used as given. A name missing
        ' from the resource table throws KeyNotFoundException.
        If ProviderType = enumProviderType.Ncdc AndAlso _SelectedCountry <> "" And _SelectedState <> "" Then
            Me.SelectedCountryAbbrev = GetCountryCodes()(_SelectedCountry.ToUpper)
            Me.SelectedStateAbbrev = GetStateCodes()(_SelectedState)
        End If
        ' The caller's lists are stored as references, not copies, so later changes the caller
        ' makes to them are seen here; passing Nothing replaces the default empty list.
        Me.SelectedNetworks = _SelectedNetworkIDs
        Me.SelectedStations = _SelectedStations
        Me.SelectedParameters = _SelectedParameters
        Me.SelectedSeries = _SelectedSeries
        LastException = Nothing
        Cancelled = False
    End Sub

    Public Property StartDate As DateTime
    Public Property EndDate As DateTime
    Public Property SelectedStations As List(Of String) = New List(Of String)
    Public Property SelectedParameters As List(Of String) = New List(Of String)
    Public Property SelectedParameterGroup As String
    Public Property SelectedSeries As List(Of WRDB.DataWeb.HISCentral.SeriesRecord) = New List(Of WRDB.DataWeb.HISCentral.SeriesRecord)
    Public Property SelectedNetworks As List(Of String) = New List(Of String)

    'data count
    Public Property DataCount As Integer
    Public Property LastException As Exception

    'abstract methods that must be implemented by classes inheriting from this
    Public MustOverride ReadOnly Property Description() As String
    Public MustOverride ReadOnly Property URL() As String
    Public MustOverride Function GetStations(Optional ByVal NameFilter As String = "") As Boolean
    Public MustOverride Function GetParameters(Optional ByVal NameFilter As String = "") As Boolean
    ''' <summary>
    ''' Base version does nothing and reports success, for providers that have no parameter groups.
    ''' </summary>
    Public Overridable Function GetParameterGroups() As Boolean
        Return True
    End Function
    Public MustOverride Function GetResults() As Boolean
    ''' <summary>
    ''' Base version contacts no service; it sets DataCount to -1 and returns True. Providers that
    ''' can count results override it.
    ''' </summary>
    Public Overridable Function GetResultCount(ByVal QuickCount As Boolean) As Boolean
        DataCount = -1
        Return True
    End Function

    Public Property dictFIPS As Dictionary(Of String, String)

    'methods to handle the reporting of progress
    Private ProgressPct As Integer
    Private ProgressText As String
    ''' <summary>
    ''' Set by each SetProgress call and cleared by GetProgress, so each update is handed to the
    ''' poller once.
    ''' </summary>
    Private ProgressUpdated As Boolean = False
    ''' <summary>
    ''' The percentage is computed as a Double and then converted to Integer with .NET rounding. For
    ''' example, Count 2 and MaxCount 3 give 66.67, stored as 67. A MaxCount of 0 is treated as 1 to
    ''' avoid dividing by zero. The return value is how Cancel reaches the worker: loops should stop
    ''' when it is False.
    ''' </summary>
    Protected Function SetProgress(ByVal Count As Integer, ByVal MaxCount As Integer, ByVal Text As String) As Boolean
        ProgressUpdated = True
        ProgressPct = Count * 100.0 / IIf(MaxCount = 0, 1, MaxCount)
        ProgressText = Text
        Return Not Cancelled
    End Function
    ''' <summary>
    ''' Text-only progress; reports 0 of 1, so 0 percent.
    ''' </summary>
    Protected Function SetProgress(ByVal Text As String) As Boolean
        Return SetProgress(0, 1, Text)
    End Function
    ''' <summary>
    ''' Returns True and fills Pct and Text only if SetProgress ran since the last call; otherwise
    ''' it returns False and leaves the ByRef arguments untouched.
    ''' </summary>
    Public Function GetProgress(ByRef Pct As Integer, ByRef Text As String) As Boolean
        If ProgressUpdated Then
            Pct = ProgressPct
            Text = ProgressText
            ProgressUpdated = False
            Return True
        Else
            Return False
        End If
    End Function

    'declare methods to handle cancelled data request
    Public Property Cancelled As Boolean = False
    ''' <summary>
    ''' Takes effect only when the worker next calls SetProgress or reads Cancelled.
    ''' </summary>
    Public Sub Cancel()
        Cancelled = True
    End Sub

    'shared functions used by classes inheriting from this
    Protected Function ColumnExists(ByRef Dataset As DataSet, ByVal TableName As String, ByVal ColumnName As String) As Boolean
        ' The AndAlso chain stops at the first failure, so a Nothing dataset or a missing table
        ' gives False instead of an exception.
        Return (Not Dataset Is Nothing) AndAlso Dataset.Tables.Contains(TableName) AndAlso Dataset.Tables(TableName).Columns.Contains(ColumnName)
    End Function
    ''' <summary>
    ''' A missing column always gives DefaultValue. With a numeric default, any non-numeric cell,
    ''' including DBNull, also gives the default: a cell "abc" with default 0 returns 0. Otherwise
    ''' the cell goes through TestNull.
    ''' </summary>
    Protected Function GetValue(ByVal dr As System.Data.DataRow, ByVal ColumnName As String, Optional ByVal DefaultValue As Object = "") As Object
        'convert dbnull to default value; also, make sure that columnname exists in this data table
        If dr.Table.Columns.Contains(ColumnName) Then
            If IsNumeric(DefaultValue) Then
                If IsNumeric(dr(ColumnName)) Then
                    Return dr(ColumnName)
                Else
                    Return DefaultValue
                End If
            Else
                Return TestNull(dr(ColumnName), DefaultValue)
            End If
        Else
            Return DefaultValue
        End If
    End Function
    Public Shared Function TestNull(ByVal Value As Object, ByVal DefaultValue As Object) As Object
        ' Nothing, DBNull, an empty string, or a number equal to Single.MinValue all count as
        ' missing. For example, "" returns DefaultValue, while "5" is returned unchanged.
        If IsDBNull(Value) OrElse IsNothing(Value) OrElse (TypeOf Value Is String AndAlso Value = "") OrElse (IsNumeric(Value) AndAlso Value = Single.MinValue) Then
            Return DefaultValue
        Else
            Return Value
        End If
    End Function
    Protected Sub AddValidate(ByVal FieldName As String, ByVal ValidValue As String)
        ' The key combines field and value, so the same value under two fields is stored twice,
        ' while empty values and repeated pairs are ignored.
        Dim strKey As String = FieldName & " ~ " & ValidValue
        If ValidValue <> "" AndAlso Not dictValidates.ContainsKey(strKey) Then
            dictValidates.Add(strKey, New clsValidate(FieldName, ValidValue))
        End If
    End Sub
    ''' <summary>
    ''' True means the request itself did not fail, not that data came back. An "Error 400" body
    ''' returns True with an empty DataSet. XML that cannot be parsed returns True with ds set to
    ''' Nothing. Any other exception whose message contains "(404)" also returns True. The temporary
    ''' file is deleted on every path.
    ''' </summary>
    <DebuggerStepThrough()> _
    Protected Function DownloadNwisData(ByVal URL As String, ByRef ds As DataSet) As Boolean
        Dim strTempFile As String = My.Computer.FileSystem.GetTempFileName
        Try
            ds = New DataSet
            If Not DownloadWebPage(URL, strTempFile) Then Return False
            If System.IO.File.ReadAllText(strTempFile).StartsWith("Error 400") Then
                Return True
            End If
            ds.ReadXml(strTempFile)
            Return True
        Catch EX As Xml.XmlException
            ' Callers must check ds for Nothing even when the result is True.
            ds = Nothing
            Return True
        Catch ex As Exception
            If ex.Message.Contains("(404)") Then Return True
            Return False
        Finally
            My.Computer.FileSystem.DeleteFile(strTempFile)
        End Try
    End Function
    <DebuggerStepThrough()> _
    Protected Function DownloadNwisData(ByVal URL As String, ByRef dt As DataTable) As Boolean
        Dim strTempFile As String = My.Computer.FileSystem.GetTempFileName
        Dim sr As StreamReader = Nothing
        Try
            If Not DownloadWebPage(URL, strTempFile) Then Return False
            sr = New StreamReader(strTempFile, System.Text.Encoding.UTF8)
            Dim strLine As String = sr.ReadLine
            If strLine.StartsWith("Error 400") Then
                Return True
            End If
            Do
                strLine = sr.ReadLine
            Loop While strLine.StartsWith("#")
            Dim lstFields() As String = strLine.Split(Chr(9))
            strLine = sr.ReadLine 'skip over format string
            strLine.Split(Chr(9))
            dt = New DataTable
            For Each strField As String In lstFields
                dt.Columns.Add(strField, GetType(String))
            Next
            ' The end-of-stream test comes after each Add, so this loop reads at least one line
            ' past the format line.
            Do
                strLine = sr.ReadLine
                dt.Rows.Add(strLine.Split(Chr(9)))
            Loop Until sr.EndOfStream
            Return True
        Catch ex As Exception
            If ex.Message.Contains("(404)") Then Return True
            Return False
        Finally
            If Not sr Is Nothing Then sr.Close()
            My.Computer.FileSystem.DeleteFile(strTempFile)
        End Try
    End Function
    ''' <summary>
    ''' Unlike the other overloads, this one treats no reply specially: any failure returns False
    ''' with FileContents set to "".
    ''' </summary>
    Protected Function DownloadNwisData(ByVal URL As String, ByRef FileContents As String) As Boolean
        Try
            Dim strTempFile As String = My.Computer.FileSystem.GetTempFileName
            If Not DownloadWebPage(URL, strTempFile) Then Return False
            FileContents = My.Computer.FileSystem.ReadAllText(strTempFile)
            My.Computer.FileSystem.DeleteFile(strTempFile)
            Return True
        Catch ex As Exception
            FileContents = ""
            Return False
        End Try
    End Function
    Protected Function DownloadWebPage(ByVal URL As String, ByVal FileName As String) As Boolean
        'check to be sure that protocol at beginning
        If Not UCase(URL) Like "HTTP*://*" Then URL = "http://" & URL

        'downloads the web page at the specified URL to the specified local file
        'returns True if successful
        Try
            Dim req As HttpWebRequest = HttpWebRequest.Create(New Uri(URL))
            req.Timeout = Timeout * 1000
            ' The file and the response are closed also when reading the body fails.
            Using response As System.Net.WebResponse = req.GetResponse(), fs As FileStream = New FileStream(FileName, FileMode.Create), s As Stream = response.GetResponseStream()
                Dim buffer(1023) As Byte
                Dim size As Integer = s.Read(buffer, 0, buffer.Length)
                Do While size > 0
                    fs.Write(buffer, 0, size)
                    size = s.Read(buffer, 0, buffer.Length)
                Loop
            End Using
            Return True
        Catch EX As WebException
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Color and Letter are not set by the constructor and stay Nothing until assigned.
    ''' </summary>
    Public Class clsAgency
        Public AgencyCode, AgencyName As String
        Public Color As String
        Public Letter As String
        Public Provider As String
        Public Sub New(ByVal _AgencyCode As String, ByVal _AgencyName As String, Optional ByVal _Provider As String = "")
            AgencyCode = _AgencyCode
            AgencyName = _AgencyName
            Provider = _Provider
        End Sub
    End Class
    Public Class clsStation
        Public SiteID, StationID, StationName, StationType As String
        Public AgencyCode, AgencyName As String
        Public Latitude, Longitude As String
        Public FIPSCode As String
        Public HUC As String
        Public Elevation As String
        Public Remarks As String
        Public DrArea As String
        ''' <summary>
        ''' Every field is trimmed. The required arguments must not be Nothing or Trim throws. FIPS
        ''' and HUC first pass through TestNull, so Nothing or DBNull becomes "".
        ''' </summary>
        Public Sub New(ByVal _SiteID As String,
                       ByVal _StationID As String,
                       ByVal _StationName As String,
                       ByVal _StationType As String,
                       ByVal _AgencyCode As String,
                       ByVal _AgencyName As String,
                       ByVal _Latitude As String,
                       ByVal _Longitude As String,
                       Optional ByVal _FIPSCode As String = "",
                       Optional ByVal _HUC As String = "",
                       Optional _Elevation As String = "",
                       Optional _Remarks As String = "",
                       Optional _DrArea As String = "")
            SiteID = _SiteID.Trim()
            StationID = _StationID.Trim()
            StationName = _StationName.Trim()
            StationType = _StationType.Trim()
            AgencyCode = _AgencyCode.Trim()
            AgencyName = _AgencyName.Trim()
            Latitude = _Latitude.Trim()
            Longitude = _Longitude.Trim()
            FIPSCode = TestNull(_FIPSCode, "").Trim()
            HUC = TestNull(_HUC, "").Trim()
            Elevation = _Elevation.Trim()
            Remarks = _Remarks.Trim()
            DrArea = _DrArea.Trim()
        End Sub
    End Class
    Public Class clsParameter
        Public SiteID As String
        Public ParmID, PCode, ParmName, Units As String
        Public Count As Integer
        Public StartDate, EndDate As DateTime
        Public WQX_CharacteristicName As String
        Public WQX_ResultSampFraction As String
        Public WQX_ResultMeasureUnit As String
        ''' <summary>
        ''' Unlike clsStation, values are stored exactly as passed, with no trimming or null
        ''' handling.
        ''' </summary>
        Public Sub New(ByVal _SiteID As String, ByVal _ParmID As String, ByVal _PCode As String, ByVal _ParmName As String,
                       ByVal _Units As String, ByVal _Count As Integer, ByVal _StartDate As DateTime, ByVal _EndDate As DateTime,
                       Optional ByVal _WQX_CharacteristicName As String = "", Optional ByVal _WQX_ResultSampFraction As String = "", Optional ByVal _WQX_ResultMeasureUnit As String = "")
            SiteID = _SiteID
            ParmID = _ParmID
            PCode = _PCode
            ParmName = _ParmName
            Units = _Units
            Count = _Count
            StartDate = _StartDate
            EndDate = _EndDate
            WQX_CharacteristicName = _WQX_CharacteristicName
            WQX_ResultSampFraction = _WQX_ResultSampFraction
            WQX_ResultMeasureUnit = _WQX_ResultMeasureUnit
        End Sub
    End Class
    Public Enum enumProviderType
        Storet
        NwisQW
        NwisDV
        NwisIV
        Ncdc
        WQP
        Cuahsi
        GaIcis
        'the names the download form uses for these providers
        HISCENTRAL = Cuahsi
        HISCentralWSDL = Cuahsi
        wqp1 = Cuahsi
        USGSREAL = WQP
        ParameterGroupsWSDL = WQP
        wofpy2 = WQP
        WQX = Storet
    End Enum
    Public Enum enumNCDCDataType
        Daily
        ISH
        ISD
    End Enum
    ''' <summary>
    ''' One allowed value of a field, as collected by AddValidate.
    ''' </summary>
    Public Class clsValidate
        Public FieldName As String
        Public ValidValue As String
        Public Sub New(ByVal _FieldName As String, ByVal _ValidValue As String)
            FieldName = _FieldName
            ValidValue = _ValidValue
        End Sub
    End Class
    Public Shared Function GetCountryCodes() As Dictionary(Of String, String)
        Dim dictCountryCodes As New Dictionary(Of String, String)
        ' The resource text has line feeds removed and is split on carriage returns. Each line is
        ' expected as "name;code". Lines without exactly two fields are skipped, and a repeated
        ' name makes Add throw ArgumentException. The table is parsed again on every call.
        Dim lstCountries() As String = My.Resources.CountryCodes.Replace(Chr(10), "").Split(Chr(13))
        For Each strCountry As String In lstCountries
            Dim lstFields() As String = strCountry.Split(";")
            If lstFields.Length = 2 Then dictCountryCodes.Add(lstFields(0), lstFields(1))
        Next
        Return dictCountryCodes
    End Function
    Public Shared Function GetStateCodes() As Dictionary(Of String, String)
        Dim dictStateCodes As New Dictionary(Of String, String)
        ' Parsed the same way as the country table. Initialize looks up state keys without
        ' changing their case.
        Dim lstStates() As String = My.Resources.StateCodes.Replace(Chr(10), "").Split(Chr(13))
        For Each strState As String In lstStates
            Dim lstFields() As String = strState.Split(";")
            If lstFields.Length = 2 Then dictStateCodes.Add(lstFields(0), lstFields(1))
        Next
        Return dictStateCodes
    End Function
    ''' <summary>
    ''' Each enum member, aliases included, matches one Case because aliases share values.
    ''' ProviderType is assigned after construction, so it is set on the returned object whatever
    ''' the constructor did.
    ''' </summary>
    Public Shared Function GetWebProvider(ByVal ProviderType As enumProviderType) As clsWebProvider
        Dim web As clsWebProvider = Nothing
        Select Case ProviderType
            Case enumProviderType.Cuahsi
                web = New clsCuahsi()
            Case enumProviderType.GaIcis
                web = New clsIcis()
            Case enumProviderType.NwisDV
                web = New clsNwisDv
            Case enumProviderType.NwisIV
                web = New clsNwisIV()
            Case enumProviderType.NwisQW
                web = New clsNwisQw()
            Case enumProviderType.Ncdc
                web = New clsNcdc()
            Case enumProviderType.Storet
                web = New clsStoret()
            Case enumProviderType.WQP
                web = New clsWQP()
        End Select
        web.ProviderType = ProviderType

        Return web

    End Function
End Class
