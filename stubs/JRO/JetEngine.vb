' Stand-in for the JRO COM library (Microsoft Jet and Replication Objects). There is no COM and no
' Jet database engine on this machine, so compacting a database raises an error saying so. Only
' the member the Access provider (clsDBAccess.RepairDatabase) calls is here.
Public Class JetEngine

    ''' <summary>
    ''' Compacts the source database into the destination (needs the Jet engine).
    ''' </summary>
    Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
        Throw New PlatformNotSupportedException("The Jet database engine (JRO) is not available on this machine.")
    End Sub

End Class
