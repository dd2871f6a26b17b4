''' <summary>
''' One record of a data table (master, working or query table), field by field. Fields left
''' Nothing are written as NULL.
''' </summary>
Public Class clsDataRecord

    Public Property StationID As String
    Public Property DateTime As Date
    Public Property PCode As String
    Public Property Result As Object
    Public Property CCode As Object
    Public Property RCode As Object
    Public Property LEWPct As Object
    Public Property DepthM As Object
    Public Property Agency As Object
    Public Property Validated As Object
    Public Property TrackID As Object
    Public Property LCode As Object
    Public Property SCode As Object
    Public Property QCode As Object
    Public Property CreateUpdate As Object
    Public Property Owner As Object
    ''' <summary>The record's number in its table, where it has one.</summary>
    Public Property RecID As Object
    ''' <summary>A mark the caller sets on the record (e.g. selected for an edit).</summary>
    Public Property Tag As Object

    Public Sub New()
    End Sub

    Public Sub New(ByVal StationID As String, ByVal DateTime As Date, ByVal PCode As String, ByVal Result As Object,
                   Optional ByVal CCode As Object = Nothing, Optional ByVal RCode As Object = Nothing,
                   Optional ByVal LEWPct As Object = Nothing, Optional ByVal DepthM As Object = Nothing,
                   Optional ByVal Agency As Object = Nothing, Optional ByVal Validated As Object = Nothing,
                   Optional ByVal TrackID As Object = Nothing, Optional ByVal LCode As Object = Nothing,
                   Optional ByVal SCode As Object = Nothing, Optional ByVal QCode As Object = Nothing,
                   Optional ByVal CreateUpdate As Object = Nothing, Optional ByVal Owner As Object = Nothing)
        Me.StationID = StationID
        Me.DateTime = DateTime
        Me.PCode = PCode
        Me.Result = Result
        Me.CCode = CCode
        Me.RCode = RCode
        Me.LEWPct = LEWPct
        Me.DepthM = DepthM
        Me.Agency = Agency
        Me.Validated = Validated
        Me.TrackID = TrackID
        Me.LCode = LCode
        Me.SCode = SCode
        Me.QCode = QCode
        Me.CreateUpdate = CreateUpdate
        Me.Owner = Owner
    End Sub

    ''' <summary>The values in the order of clsDataTable.Fields.</summary>
    Friend Function Values() As Object()
        Return {StationID, DateTime, PCode, Result, CCode, RCode, LEWPct, DepthM, Agency, Validated, TrackID, LCode, SCode, QCode, CreateUpdate, Owner}
    End Function

End Class
