''' <summary>
''' Holds a list of values with their outlier count, range, average, standard deviation and source
''' kind.
''' </summary>
Friend Class clsStats
    Public Items As New List(Of Double)
    Public NumOutliers As Integer
    Public Min As Double
    Public Max As Double
    Public Avg As Double
    Public StdDev As Double
    Public Source As enumSource
    Public Enum enumSource As Integer
        Unknown
        FoundData
        Annual
        Defaults
    End Enum
End Class
