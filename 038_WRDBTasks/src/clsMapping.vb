''' <summary>
''' Holds one record of six values (a station identifier, four code strings and a numeric depth),
''' each kept in a private field and exposed by a read-write property that stores and returns it
''' unchanged, without validation or conversion.
''' </summary>
Public Class clsMapping
    ''' <summary>
    ''' The string fields start as Nothing until their setter runs, so reading an unset property
    ''' returns Nothing.
    ''' </summary>
    Private _StationID As String
    Private _PCode As String
    ''' <summary>
    ''' Starts at 0 until set, so an unset depth reads the same as a real depth of zero.
    ''' </summary>
    Private _Depth As Double
    Private _LCode As String
    Private _CCode As String
    Private _QCode As String

    Property StationID() As String
        Get
            Return _StationID
        End Get
        Set(ByVal value As String)
            _StationID = value
        End Set
    End Property

    Property PCode() As String
        Get
            Return _PCode
        End Get
        Set(ByVal value As String)
            _PCode = value
        End Set
    End Property

    Property Depth() As Double
        Get
            Return _Depth
        End Get
        Set(ByVal value As Double)
            _Depth = value
        End Set
    End Property

    Property LCode() As String
        Get
            Return _LCode
        End Get
        Set(ByVal value As String)
            _LCode = value
        End Set
    End Property

    Property CCode() As String
        Get
            Return _CCode
        End Get
        Set(ByVal value As String)
            _CCode = value
        End Set
    End Property

    Property QCode() As String
        Get
            Return _QCode
        End Get
        Set(ByVal value As String)
            _QCode = value
        End Set
    End Property
End Class
