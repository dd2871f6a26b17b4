' Connects the inherited clsWebProvider machinery to the Water Quality Portal service. Each method
' builds a query string on BaseURL, downloads the XML response into a DataSet through the
' inherited DownloadNwisData, and walks the DataSet's parent/child relations to fill the inherited
' lists and dictionaries. Setting AreaOfInterest loads provider codes into lstProviders, and
' GetStations then queries sites for the SelectedNetworks inside that rectangle. GetParameters and
' GetParameterGroups load characteristic names and types into Static caches. GetResults queries
' measurements for the selected stations, parameters or group over StartDate to EndDate.
' GetParameters, GetParameterGroups and GetResults catch exceptions into LastException and return
' False, while GetStations lets them propagate.
Imports System.Xml
Imports System.Data
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Imports WRDB
Imports WRDB.Project
Imports WRDB.Data
Imports WRDB.DataWeb.clsWebProvider

Public Class clsWQP
    Inherits clsWebProvider

    ''' <summary>
    ''' Root address of the portal service, read from application settings; every query in this
    ''' class appends a path and query string to it.
    ''' </summary>
    Private BaseURL As String = My.Settings.WRDBDataWeb_us_waterqualitydata

    Public Overrides ReadOnly Property Description As String
        Get
            Return "The Water Quality Portal (WQP) is a cooperative service sponsored by the United States Geological Survey (USGS), the Environmental Protection Agency (EPA), and the National Water Quality Monitoring Council (NWQMC). For more information, see the WQP home page at https://www.waterqualitydata.us."
        End Get
    End Property

    Public Overrides ReadOnly Property URL As String
        Get
            Return "https://www.waterqualitydata.us"
        End Get
    End Property

    ''' <summary>
    ''' Rectangle in latitude/longitude over which to search for data
    ''' </summary>
    ''' <returns>Rectangle</returns>
    Public Overrides Property AreaOfInterest() As RectangleF
        Get
            Return MyBase.AreaOfInterest
        End Get
        Set(ByVal Value As RectangleF)
            ' The rectangle is stored before the size check, so a zero-width or zero-height area
            ' is still kept but leaves lstProviders untouched.
            MyBase.AreaOfInterest = Value

            If Value.Width = 0 Or Value.Height = 0 Then
                Return
            End If

            Me.Cancelled = False

            'Populate providers as networks
            Static dsProviders As DataSet = Nothing
            ' Static local: the provider-code DataSet persists across calls on this instance, and
            ' the download runs only while it is still Nothing, so later area changes reuse the
            ' first response.
            If dsProviders Is Nothing Then
                Dim ProviderURL As String = BaseURL & "/Codes/providers?mimeType=xml"

                ' DownloadNwisData signals failure by returning False and fills dsProviders on
                ' success, which is then checked for at least one table before use.
                If Not Me.DownloadNwisData(ProviderURL, dsProviders) Then Return
                If dsProviders Is Nothing OrElse dsProviders.Tables.Count = 0 Then Return
            End If

            ' Add the available networks
            Me.lstProviders.Clear()
            ' The XML reader puts each Code element under its Codes parent through the Codes_Code
            ' relation; each child's value column is one provider name, and the list is rebuilt
            ' from the cache on every accepted area change.
            For Each xRowProv As DataRow In dsProviders.Tables("Codes").Rows
                For Each xRowChild As DataRow In xRowProv.GetChildRows("Codes_Code")
                    Me.lstProviders.Add(xRowChild("value"))
                Next
            Next
        End Set
    End Property

    ''' <summary>
    ''' Get Stations from source
    ''' </summary>
    ''' <param name="NameFilter">Optional string as of the start of user queries used to search for specific stations in web database.(Might not work in all cases.)</param>
    ''' <returns>Boolean True if stations were returned without error</returns>
    ''' <remarks>Uses selected networks and rectangle as filter</remarks>
    Public Overrides Function GetStations(Optional NameFilter As String = "") As Boolean
        Me.Cancelled = False

        Dim xFrom As DataSet = Nothing
        ' Both dictionaries are emptied first, so a call with no selected networks returns True
        ' with no stations or agencies.
        Me.dictStations.Clear()
        Me.dictAgencies.Clear()

        If Me.SelectedNetworks.Count = 0 Then Return True

        ' One providers= pair per selected network, joined by &; for example, networks A and B
        ' give providers=A&providers=B.
        Dim Networks As String = ""
        For Each Network As String In Me.SelectedNetworks
            Networks = Networks & IIf(Networks = "", "", "&") & "providers=" & Network
        Next

        Dim AreaOfInterest As RectangleF = Me.AreaOfInterest
        ' Min and Max put the corners in west,south,east,north order whatever the rectangle's
        ' sign; e.g. X=-93.03, Width=0.28, Y=45, Height=0.51 gives Left -93.03, Right -92.75, Top
        ' 45, Bottom 45.51, so bBox=-93.03,45,-92.75,45.51.
        Dim URL As String = String.Format(BaseURL & "/Station/search?{0}&bBox={1},{2},{3},{4}&mimeType=xml&sorted=no", Networks, Math.Min(AreaOfInterest.Left, AreaOfInterest.Right), Math.Min(AreaOfInterest.Bottom, AreaOfInterest.Top), Math.Max(AreaOfInterest.Left, AreaOfInterest.Right), Math.Max(AreaOfInterest.Bottom, AreaOfInterest.Top))
        'https://www.waterqualitydata.us/Station/search?providers=STORET&bBox=-93.03,45,-92.75,45.51&mimeType=xml&sorted=no
        If Not Me.DownloadNwisData(URL, xFrom) OrElse xFrom Is Nothing OrElse xFrom.Tables.Count = 0 Then Return False

        For Each xRowOrganization As DataRow In xFrom.Tables("Organization").Rows
            Dim AgencyAbbreviation As String = ""
            Dim AgencyName As String = ""
            Dim AgencyFormalName As String = ""
            ' Only the first OrganizationDescription row is read; its identifier fills both the
            ' abbreviation and the name, so the agency key and name are the same text.
            Dim xRowOrgDesc As DataRow = xRowOrganization.GetChildRows("Organization_OrganizationDescription")(0)
            AgencyAbbreviation = Me.GetValue(xRowOrgDesc, "OrganizationIdentifier", "")
            AgencyName = Me.GetValue(xRowOrgDesc, "OrganizationIdentifier", "")
            AgencyFormalName = Me.GetValue(xRowOrgDesc, "OrganizationFormalName", "")

            For Each xRowMonitoringLocations As DataRow In xRowOrganization.GetChildRows("Organization_MonitoringLocation")
                Dim MonitoringLocationIdentifier As String = ""
                Dim MonitoringLocationName As String = ""
                Dim MonitoringLocationType As String = ""
                Dim MonitoringLocationDescription As String = ""
                Dim HorizontalCoordinateReferenceSystemDatumName As String = ""
                ' Single.MinValue marks a coordinate the service did not report; it reaches
                ' clsStation unchanged when no geospatial row exists.
                Dim LatitudeMeasure As Double = Single.MinValue
                Dim LongitudeMeasure As Double = Single.MinValue
                Dim CountyCodeText As String = ""
                Dim SiteDepth As String = ""
                Dim SiteElevation As String = ""

                ' A station is created only inside this loop, so a location without an identity
                ' row is skipped; the geospatial, elevation and drainage loops run inside it, and
                ' when they repeat the last row wins.
                For Each xRowMonitoringLocationIdentity As DataRow In xRowMonitoringLocations.GetChildRows("MonitoringLocation_MonitoringLocationIdentity")
                    MonitoringLocationIdentifier = Me.GetValue(xRowMonitoringLocationIdentity, "MonitoringLocationIdentifier", "")
                    MonitoringLocationName = Me.GetValue(xRowMonitoringLocationIdentity, "MonitoringLocationName", "")
                    MonitoringLocationType = Me.GetValue(xRowMonitoringLocationIdentity, "MonitoringLocationTypeName", "")
                    MonitoringLocationDescription = Me.GetValue(xRowMonitoringLocationIdentity, "MonitoringLocationDescriptionText", "")
                    HorizontalCoordinateReferenceSystemDatumName = Me.GetValue(xRowMonitoringLocationIdentity, "MonitoringLocationHUCEightDigitCode", "")

                    For Each xRowGeospatial As DataRow In xRowMonitoringLocations.GetChildRows("MonitoringLocation_MonitoringLocationGeospatial")
                        LatitudeMeasure = CDbl(Me.GetValue(xRowGeospatial, "LatitudeMeasure", Single.MinValue))
                        LongitudeMeasure = CDbl(Me.GetValue(xRowGeospatial, "LongitudeMeasure", Single.MinValue))
                        Dim StateCode As String = Me.GetValue(xRowGeospatial, "StateCode", "")
                        Dim CountyCode As String = Me.GetValue(xRowGeospatial, "CountyCode", "")
                        CountyCodeText = ""
                        ' Val turns the codes into numbers, which are then zero-padded; StateCode
                        ' "27" and CountyCode "3" give "27003". If either code is blank the text
                        ' stays empty.
                        If StateCode <> "" And CountyCode <> "" Then CountyCodeText = Val(StateCode).ToString("00") & Val(CountyCode).ToString("000")
                    Next

                    For Each xRowMonitoringLocationElevation As DataRow In xRowMonitoringLocations.GetChildRows("MonitoringLocation_VerticalMeasure")
                        SiteElevation = Me.GetValue(xRowMonitoringLocationElevation, "MeasureValue", "")
                    Next

                    For Each xRowMonitoringLocationDrainageArea As DataRow In xRowMonitoringLocations.GetChildRows("MonitoringLocation_DrainageAreaMeasure")
                        SiteDepth = Me.GetValue(xRowMonitoringLocationDrainageArea, "MeasureValue", "")
                    Next

                    ' Keyed by location identifier; the first occurrence wins and later duplicates
                    ' are ignored.
                    If Not Me.dictStations.ContainsKey(MonitoringLocationIdentifier) Then
                        Me.dictStations.Add(MonitoringLocationIdentifier, New clsStation(MonitoringLocationIdentifier, MonitoringLocationIdentifier, MonitoringLocationName, MonitoringLocationType, AgencyName, AgencyFormalName, LatitudeMeasure, LongitudeMeasure, CountyCodeText, HorizontalCoordinateReferenceSystemDatumName, SiteElevation, MonitoringLocationDescription, SiteDepth))
                    End If
                    ' AgencyName and AgencyAbbreviation hold the same identifier, so the key
                    ' tested and the key added agree and each organization is added once.
                    If Not Me.dictAgencies.ContainsKey(AgencyName) Then Me.dictAgencies.Add(AgencyAbbreviation, New clsAgency(AgencyName, AgencyFormalName, ""))
                Next
            Next
        Next

        Return True

    End Function

    ''' <summary>
    ''' Get parameter codes and names
    ''' </summary>
    ''' <param name="NameFilter">Optional string of the start of user queries used to search for specific stations in web database. (Might not work in all cases.)</param>
    ''' <returns></returns>
    Public Overrides Function GetParameters(Optional NameFilter As String = "") As Boolean
        Try
            Me.Cancelled = False

            ' Static cache of the characteristic-name list, downloaded only while it is Nothing;
            ' the filtering below runs against the cached rows on every call.
            Static dsParameters As DataSet = Nothing
            Dim URL As String = BaseURL & "/Codes/Characteristicname?mimeType=xml"
            If dsParameters Is Nothing Then
                If Not Me.DownloadNwisData(URL, dsParameters) OrElse dsParameters Is Nothing OrElse dsParameters.Tables.Count = 0 Then Return False
            End If

            Me.dictParameters.Clear()

            ' Blank and duplicate values are skipped, and NameFilter is trimmed and matched
            ' case-insensitively anywhere in the name, so the filter " phos" keeps both Phosphorus
            ' and Orthophosphate; names tagged **RETIRED** are dropped.
            For Each xRow As DataRow In dsParameters.Tables("Code").Rows
                Dim Value As String = Me.GetValue(xRow, "value", "")
                If Not String.IsNullOrEmpty(Value) AndAlso Not Me.dictParameters.ContainsKey(Value) Then
                    If NameFilter = "" OrElse Value.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                        If Not Value.ToUpper.Contains("**RETIRED**") Then
                            ' The characteristic name fills the key and three name and code
                            ' arguments, and both date arguments are set to Now.
                            Me.dictParameters.Add(Value, New clsParameter("", Value, Value, Value, "", 0, Now, Now, "", "", ""))
                        End If
                    End If
                End If
            Next

            Return True

        Catch ex As Exception
            Me.LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get parameter groups
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function GetParameterGroups() As Boolean
        Try
            Me.Cancelled = False

            ' Static locals are scoped to their method, so this cache of characteristic types is
            ' separate from the one in GetParameters and is downloaded only while it is Nothing.
            Static dsParameters As DataSet = Nothing
            Dim URL As String = BaseURL & "/Codes/Characteristictype?mimeType=xml"
            If dsParameters Is Nothing Then
                If Not Me.DownloadNwisData(URL, dsParameters) OrElse dsParameters Is Nothing OrElse dsParameters.Tables.Count = 0 Then Return False
            End If

            Me.dictParameterGroups.Clear()
            For Each xRow As DataRow In dsParameters.Tables("Code").Rows
                Dim value As String = Me.GetValue(xRow, "value", "")
                ' providers holds the networks offering the type as text; a type is kept when that
                ' text contains any selected network as a substring, and Exit For stops further
                ' tests for that row. With no selected networks the dictionary stays empty.
                Dim providers As String = Me.GetValue(xRow, "providers", "")
                For Each selectedNetwork As String In Me.SelectedNetworks
                    If providers.Contains(selectedNetwork) Then
                        Me.dictParameterGroups.Add(value, providers)
                        Exit For
                    End If
                Next
            Next

            Return True

        Catch ex As Exception
            Me.LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get data for selected parameters and stations
    ''' </summary>
    ''' <returns>True if results were returned without error</returns>
    Public Overrides Function GetResults() As Boolean

        Try
            Me.LastException = Nothing
            Me.Cancelled = False
            Me.LastException = Nothing
            Me.DataCount = 0
            Me.lstData.Clear()

            Dim xFrom As DataSet = Nothing
            Dim n As Integer = 0
            ' d is the total work count passed to SetProgress; n stays 0 because one request
            ' covers all stations and parameters.
            Dim d As Integer = Me.SelectedStations.Count * Me.SelectedParameters.Count
            Me.dictParameters.Clear()

            Dim StationList As String = ""
            For Each Station As String In Me.SelectedStations
                ' %3B is the percent-encoded semicolon, so sites A and B become siteid=A%3BB in a
                ' single request.
                StationList = StationList & IIf(StationList = "", "", "%3B") & Station
            Next

            Dim ParameterList As String = ""
            ' A missing group, or one whose text begins with "(", means individual characteristics
            ' were chosen; each is percent-escaped, so "pH, field" becomes pH%2C%20field.
            If Me.SelectedParameterGroup Is Nothing OrElse Me.SelectedParameterGroup.StartsWith("(") Then
                For Each Parameter As String In Me.SelectedParameters
                    ParameterList = ParameterList & "&characteristicName=" & Uri.EscapeDataString(Parameter)
                Next
                ' With more than 100 names the filter is dropped entirely, so the request asks for
                ' every characteristic at the selected sites.
                If Me.SelectedParameters.Count > 100 Then ParameterList = ""
            Else
                ParameterList = "&characteristicType=" & Me.SelectedParameterGroup
            End If

            ' SetProgress returning False means the user cancelled; the method then returns False
            ' without downloading.
            If Not Me.SetProgress(n, d, "Getting results...") Then Return False 'tell user what is happening and cancel if user requests
            ' Dates are written as two-digit month, two-digit day and four-digit year separated by
            ' hyphens; ParameterList already starts with & when it is not empty.
            Dim URL As String = String.Format(BaseURL & "/Result/search?siteid={0}&startDateLo={1}&startDateHi={2}{3}&mimeType=xml&sorted=no", StationList, Me.StartDate.ToString("MM-dd-yyyy"), Me.EndDate.ToString("MM-dd-yyyy"), ParameterList)
            'https://www.waterqualitydata.us/Result/search?siteid=ANV_USGSDC_DC-01_06902800&startDateLo=09-01-2016&startDateHi=09-01-2016&mimeType=xml&sorted=no
            If Not Me.DownloadNwisData(URL, xFrom) Then Return False
            If xFrom Is Nothing OrElse xFrom.Tables.Count = 0 Then Return False

            For Each xRowOrg As DataRow In xFrom.Tables("Organization").Rows
                Dim OrganizationId As String = ""
                ' When several description rows exist the last identifier wins; it is stored as
                ' each record's organization field.
                For Each xRowOrgDesc As DataRow In xRowOrg.GetChildRows("Organization_OrganizationDescription")
                    OrganizationId = Me.GetValue(xRowOrgDesc, "OrganizationIdentifier", "")
                Next
                For Each xRowActivity As DataRow In xRowOrg.GetChildRows("Organization_Activity")
                    Dim ActivityDate As Date = Nothing
                    Dim MonitoringLocationIdentifier As String = ""
                    For Each xRowStartDate As DataRow In xRowActivity.GetChildRows("Activity_ActivityDescription")
                        ' In VB, Nothing for a Date equals Date.MinValue, so this fallback and the
                        ' later ActivityDate <> Nothing test agree: an activity without a start
                        ' date yields no records.
                        ActivityDate = CDate(Me.GetValue(xRowStartDate, "ActivityStartDate", Date.MinValue))
                        MonitoringLocationIdentifier = Me.GetValue(xRowStartDate, "MonitoringLocationIdentifier", "")
                        For Each xRowStartTime As DataRow In xRowStartDate.GetChildRows("ActivityDescription_ActivityStartTime")
                            Dim ActivityTime As String = Me.GetValue(xRowStartTime, "Time", "")
                            ' A parseable time is appended to the date's text and parsed again, so
                            ' a time of "14:30:00" gives that day at 14:30; a missing or
                            ' unparseable time leaves midnight.
                            If IsDate(ActivityTime) Then ActivityDate = CDate(ActivityDate.Date & " " & ActivityTime)
                        Next
                    Next
                    For Each xRowResults As DataRow In xRowActivity.GetChildRows("Activity_Result")
                        Dim ParameterNumber As String = ""
                        Dim Parameter As String = ""
                        Dim MeasureUnitCode As String = ""
                        ' Declared inside the result loop so every result starts from the
                        ' sentinels; Single.MinValue marks "no measured value" or "no detection
                        ' limit".
                        Dim Value As Double = Single.MinValue
                        Dim MDLCode As String = ""
                        Dim SampleFraction As String = ""
                        Dim MDL As Double = Single.MinValue
                        For Each xRowResultDescription As DataRow In xRowResults.GetChildRows("Result_ResultDescription")
                            ParameterNumber = Me.GetValue(xRowResultDescription, "CharacteristicName", "")
                            SampleFraction = Me.GetValue(xRowResultDescription, "ResultSampleFractionText", "")
                            MDLCode = Me.GetValue(xRowResultDescription, "ResultDetectionConditionText", "")
                            ' The detection text is reduced to a qualifier: non-detect,
                            ' not-detected or below-quantification wording becomes "<",
                            ' above-quantification wording or any ">" becomes ">", and other
                            ' non-blank text passes through unchanged.
                            If MDLCode.Trim.ToUpper.Contains("NON-DETECT") Then
                                MDLCode = "<"
                            ElseIf MDLCode.Trim.ToUpper.Contains("NOT DETECTED") Then
                                MDLCode = "<"
                            ElseIf MDLCode.Trim.ToUpper.Contains("BELOW QUANTIFICATION") Then
                                MDLCode = "<"
                            ElseIf MDLCode.Trim.ToUpper.Contains("ABOVE QUANTIFICATION") Then
                                MDLCode = ">"
                            ElseIf MDLCode.Trim.ToUpper.Contains(">") Then
                                MDLCode = ">"
                            ElseIf MDLCode.Trim <> "" Then
                                If MDLCode.Trim.ToUpper <> "*TEXT" Then
                                End If
                            End If
                            For Each xRowResultMeasure As DataRow In xRowResultDescription.GetChildRows("ResultDescription_ResultMeasure")
                                Value = CDbl(Me.GetValue(xRowResultMeasure, "ResultMeasureValue", Single.MinValue))
                                MeasureUnitCode = Me.GetValue(xRowResultMeasure, "MeasureUnitCode", "")
                                ' ppb is renamed ug/l so both spellings produce one parameter
                                ' label.
                                If MeasureUnitCode = "ppb" Then MeasureUnitCode = "ug/l"
                            Next
                            ' The label joins characteristic, fraction and unit with "; " and
                            ' omits blanks, so Phosphorus, Total and mg/l give "Phosphorus; Total;
                            ' mg/l"; a retired name clears the label, so its records are dropped.
                            Parameter = ParameterNumber & IIf(SampleFraction = "", "", "; " & SampleFraction) & IIf(MeasureUnitCode = "", "", "; " & MeasureUnitCode)
                            If Parameter.ToUpper.Contains("**RETIRED**") Then Parameter = ""
                        Next
                        ' The detection limit comes from the innermost measure row; with several
                        ' rows the last wins, and it stays Single.MinValue when none exists.
                        For Each xRowResultLabInfo As DataRow In xRowResults.GetChildRows("Result_ResultLabInformation")
                            For Each xRowDetectionQuantitationLimit As DataRow In xRowResultLabInfo.GetChildRows("ResultLabInformation_ResultDetectionQuantitationLimit")
                                For Each xRowDetectionQuantitationLimitMeasure As DataRow In xRowDetectionQuantitationLimit.GetChildRows("ResultDetectionQuantitationLimit_DetectionQuantitationLimitMeasure")
                                    MDL = CDbl(Me.GetValue(xRowDetectionQuantitationLimitMeasure, "MeasureValue", Single.MinValue))
                                Next
                            Next
                        Next
                        ' dictParameters was cleared at the start, so afterwards it lists only the
                        ' labels seen in this response, each registered even when its record fails
                        ' the test below.
                        If Not Me.dictParameters.ContainsKey(Parameter) Then Me.dictParameters.Add(Parameter, New clsParameter("", Parameter, Parameter, ParameterNumber, MeasureUnitCode, 0, Me.StartDate, Me.EndDate, "", "", ""))
                        ' A record needs a location, a start date, a label, and either a measured
                        ' value or a qualifier, so a non-detect with no number is kept with Value
                        ' at Single.MinValue.
                        If MonitoringLocationIdentifier <> "" AndAlso ActivityDate <> Nothing AndAlso Parameter <> "" AndAlso (Value <> Single.MinValue Or MDLCode <> "") Then
                            Me.lstData.Add(New clsDataRecord(MonitoringLocationIdentifier, ActivityDate, Parameter, Value, Nothing, MDLCode, MDL, Nothing, OrganizationId, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                            Me.DataCount += 1
                        End If
                    Next
                Next
            Next

            Return True

        Catch ex As Exception
            Me.LastException = ex
            Return False
        End Try

    End Function

End Class
