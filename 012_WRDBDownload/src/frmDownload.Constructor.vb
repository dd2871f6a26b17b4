' Declares the download form's map state, its count and journal properties, and a constructor that
' prepares lookups before any download runs. The constructor reads two tables from the project
' database into dictionaries, one for FIPS codes and one for parameter codes. It then sets the
' system web proxy as the default for later web requests. It assumes InitializeComponent has built
' the controls before the lookups are filled.
Imports WRDB.Project
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.USGS
Imports WRDB.Data.DOE
Imports WRDB.Data.NCDC
Imports WRDB.DatabaseFunctions
Imports System.Data.Common
Imports System.Net
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Threading
Imports WRDB.Download.ImportantConstants

Partial Public Class frmDownload
    Inherits System.Windows.Forms.Form

    Public WithEvents dtEnd As System.Windows.Forms.DateTimePicker
    Public WithEvents dtStart As System.Windows.Forms.DateTimePicker
    Public WithEvents lstDataSource As System.Windows.Forms.ListBox
    Public WithEvents lvStations As WRDB.Controls.MyListView
    Public WithEvents lvParameters As WRDB.Controls.MyListView
    Public WithEvents lvSeries As WRDB.Controls.MyListView

#Region "--- Variables ---"

    ''' <summary>
    ''' Starts empty rather than Nothing, so reading JournalDescription before it is set gives "".
    ''' </summary>
    Private _JournalDescription As String = ""

    'For the map
    Private InfoText As String = "Select the desired data source and date range, then click the Select Area of Interest button and draw latitude/longitude window by dragging while pressing the left mouse button to set the corners; pan and zoom using the zoom control in the upper-left part of the map, by using the mouse wheel, or by using Shift-drag to zoom to window. Available data networks are listed to the right and all stations associated with the checked networks are shown on the map. Select stations by clicking on symbols or using the Stations tab."
    Private AreaOfInterest As New RectangleF
    Private lstColors As String() = New String() {"blue", "brown", "darkgreen", "green", "orange", "paleblue", "pink", "purple", "red", "yellow"}
    Private MapImageList As New ImageList
    Private RectActive As Boolean = False      '*** This is for drawing a rubber band rectangle while the AOI select button is active
    Private AOIButtonClicked As Boolean = False         '*** Used to determine if the SetAOI button has been clicked

#End Region

#Region "--- Properties ---"

    Public Property DataCount() As Integer
        Get
            Return _DataCount
        End Get
        Set(ByVal value As Integer)
            _DataCount = value
        End Set
    End Property

    Public Property PCodeCount() As Integer
        Get
            Return _PCodeCount
        End Get
        Set(ByVal value As Integer)
            _PCodeCount = value
        End Set
    End Property

    Public Property StationCount() As Integer
        Get
            Return _StationCount
        End Get
        Set(ByVal value As Integer)
            _StationCount = value
        End Set
    End Property

    Public Property JournalDescription() As String
        Get
            Return _JournalDescription
        End Get
        Set(ByVal value As String)
            _JournalDescription = value
        End Set
    End Property

#End Region

#Region "--- Constructor ---"

    Public Sub New(ByVal Project As clsProject)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        _Project = Project

        ' One reader variable serves both queries, so each reader is closed before the next
        ' ExecuteReader reuses it.
        Dim dtFIPS As DbDataReader

        _dictFIPS = New Dictionary(Of String, String)
        dtFIPS = Project.DB.ExecuteReader("SELECT County_Name,State,FIPS_Code FROM FIPSCodes", CommandBehavior.Default)
        ' The Nothing test ends the loop at once if ExecuteReader returned no reader.
        While Not dtFIPS Is Nothing AndAlso dtFIPS.Read
            Dim strFIPS As String
            ' Keys are "COUNTY ~ STATE" in upper case, so lookups ignore case. For example, Fulton
            ' and GA give "FULTON ~ GA"; null columns become empty text through TestNull.
            strFIPS = String.Format("{0} ~ {1}", TestNull(dtFIPS.GetValue(0), ""), TestNull(dtFIPS.GetValue(1), "")).ToUpper
            ' When several rows share a county and state, the first row read keeps its FIPS code
            ' and later ones are dropped, which avoids the exception Add would throw on a
            ' duplicate key.
            If Not _dictFIPS.ContainsKey(strFIPS) Then
                _dictFIPS.Add(strFIPS, TestNull(dtFIPS.GetValue(2), ""))
            End If
        End While
        If dtFIPS IsNot Nothing Then dtFIPS.Close()

        _dictPCodeLookup = New Dictionary(Of String, String)
        dtFIPS = Project.DB.ExecuteReader("SELECT PCodes.PCode,PCodes.WQX_CharacteristicName,PCodes.WQX_ResultSampFraction,PCodes.WQX_ResultMeasureUnit FROM PCodes", CommandBehavior.Default)
        While Not dtFIPS Is Nothing AndAlso dtFIPS.Read
            ' Rows without a PCode or a characteristic name are skipped, since neither the key nor
            ' the value could be built from them.
            If Not (dtFIPS.IsDBNull(0) Or dtFIPS.IsDBNull(1)) Then
                Dim strParm As String
                ' The key joins characteristic name, sample fraction and unit with semicolons, for
                ' example "Nitrogen;Dissolved;mg/l". Only the name is trimmed, so the other two
                ' parts must match exactly.
                strParm = dtFIPS.GetString(1).Trim & ";" & TestNull(dtFIPS.GetValue(2), "") & ";" & TestNull(dtFIPS.GetValue(3), "")
                If Not _dictPCodeLookup.ContainsKey(strParm) Then
                    _dictPCodeLookup.Add(strParm, dtFIPS.GetString(0))
                End If
            End If
        End While
        If dtFIPS IsNot Nothing Then dtFIPS.Close()
        ' The system proxy, carrying the signed-in user's default credentials, becomes the default
        ' proxy for later WebRequest calls.
        Dim proxy As IWebProxy = WebRequest.GetSystemWebProxy()
        proxy.Credentials = CredentialCache.DefaultCredentials
        WebRequest.DefaultWebProxy = proxy
    End Sub

#End Region

End Class
