' Keeps what was chosen for one table reached through a named external connection. That covers its
' field names, the available and selected station and parameter lists, a date window and a flag to
' bypass mapping. The constructors either fill only the connection name or set every value at
' once. Validate rejects the mapping when any of these names contains a backquote.
Imports System.Data.OleDb

Imports WRDB
Imports WRDB.Tables
Public Class clsTableMapping

    Public Property TableConnectionName As String = ""
    Public Property TableName As String = ""
    Public Property BypassMapping As Boolean = False

    Public Property alFieldNames As ArrayList = New ArrayList
    Public Property alAvailStations As ArrayList = New ArrayList
    Public Property alSelectedStations As ArrayList = New ArrayList
    Public Property alAvailParameters As ArrayList = New ArrayList
    Public Property alSelectedParameters As ArrayList = New ArrayList

    ''' <summary>
    ''' MinValue here and MaxValue below leave the date window open at both ends until real limits
    ''' are set.
    ''' </summary>
    Public Property MinDate As DateTime = DateTime.MinValue 'default is no limit
    Public Property MaxDate As DateTime = DateTime.MaxValue 'default is no limit

    Public Sub New(ByVal _TableMappingName As String)
        TableConnectionName = _TableMappingName
    End Sub

    ''' <summary>
    ''' The ArrayList arguments are stored by reference, so later changes the caller makes to those
    ''' lists show up in this mapping.
    ''' </summary>
    Public Sub New(ByVal _TableConnectionName As String, ByVal _TableName As String, _
                    ByVal _BypassMapping As Boolean, _
                    ByVal _alFieldNames As ArrayList, _
                    ByVal _alAvailStations As ArrayList, _
                    ByVal _alSelectedStations As ArrayList, _
                    ByVal _alAvailParameters As ArrayList, _
                    ByVal _alSelectedParameters As ArrayList, _
                    ByVal _MinDate As DateTime, _
                    ByVal _MaxDate As DateTime)

        TableConnectionName = _TableConnectionName
        TableName = _TableName
        BypassMapping = _BypassMapping
        alFieldNames = _alFieldNames
        alAvailStations = _alAvailStations
        alSelectedStations = _alSelectedStations
        alAvailParameters = _alAvailParameters
        alSelectedParameters = _alSelectedParameters
        MinDate = _MinDate
        MaxDate = _MaxDate
    End Sub

    Public Function Validate() As Boolean
        Dim QuoteMark As String = "`"

        ' Choose is 1-based: i = 1 takes alFieldNames, and so on, until i = 5 takes
        ' alSelectedParameters. That way each of the five lists is scanned.
        For i = 1 To 5
            Dim alTest As ArrayList = Choose(i, alFieldNames, alAvailStations, alSelectedStations, alAvailParameters, alSelectedParameters)
            For Each s As String In alTest
                If s.Contains(QuoteMark) Then
                    Return False
                End If
            Next
        Next

        ' The connection and table names get the same backquote test as the list entries.
        If TableConnectionName.Contains(QuoteMark) Or TableName.Contains(QuoteMark) Then Return False

        Return True
    End Function

End Class
