' Stand-in for the ADOX COM library (Microsoft ADO Ext. for DDL and Security). There is no COM and
' no Jet database engine on this machine, so creating a database raises an error saying so. Only
' the member the Access provider (clsDBAccess.CreateDatabase) calls is here.
Public Class Catalog

    ''' <summary>
    ''' Creates the database named by the connection string (needs the Jet engine).
    ''' </summary>
    Public Function Create(ConnectString As String) As Object
        Throw New PlatformNotSupportedException("The Jet database engine (ADOX) is not available on this machine.")
    End Function

End Class
