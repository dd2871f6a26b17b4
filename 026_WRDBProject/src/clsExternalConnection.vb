' Holds the settings needed to reach one external database: a connection name, the provider type,
' the server, the database name and the login credentials. It only stores values. The name-only
' constructor leaves the other settings at their defaults, and the full constructor sets all of
' them at once.
Imports System.Data.OleDb

Imports WRDB
Imports WRDB.Tables
Public Class clsExternalConnection

    Public Property ConnectionName As String = ""
    ''' <summary>
    ''' UNKNOWN marks a connection whose provider has not been chosen yet.
    ''' </summary>
    Public Property DatabaseType As DBProviders.clsDB.enumDBType = DBProviders.clsDB.enumDBType.UNKNOWN
    Public Property ServerAddress As String = ""
    Public Property DatabaseName As String = ""
    Public Property UserName As String = ""
    Public Property Password As String = ""

    Public Sub New(ByVal _ConnectionName As String)
        ConnectionName = _ConnectionName
    End Sub

    Public Sub New(ByVal _ConnectionName As String, _
                    ByVal _DatabaseType As DBProviders.clsDB.enumDBType, _
                    ByVal _ServerAddress As String, _
                    ByVal _DatabaseName As String, _
                    ByVal _UserName As String, _
                    ByVal _Password As String)

        ConnectionName = _ConnectionName
        DatabaseType = _DatabaseType
        ServerAddress = _ServerAddress
        DatabaseName = _DatabaseName
        UserName = _UserName
        Password = _Password
    End Sub

End Class
