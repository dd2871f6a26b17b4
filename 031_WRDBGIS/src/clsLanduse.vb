''' <summary>
''' Holds soil and land-use records as simple field carriers, each filled once through its
''' constructor.
''' </summary>
Class clsSoil
    Friend ID As String
    Friend Name As String
    Friend Group As String

    Public Sub New(ByVal _ID As String, ByVal _Name As String, ByVal _Group As String)
        ID = _ID
        Name = _Name
        Group = _Group
    End Sub
End Class

Class clsLanduse
    Friend ID As String
    Friend Name As String
    Friend Area As Double

    ''' <summary>
    ''' Leaving out the area stores 0, since Nothing converts to the Double default.
    ''' </summary>
    Public Sub New(ByVal _ID As String, ByVal _Name As String, Optional ByVal _Area As Double = Nothing)
        ID = _ID
        Name = _Name
        Area = _Area
    End Sub
End Class
