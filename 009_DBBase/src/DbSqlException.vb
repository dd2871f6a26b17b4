''' <summary>
''' Exception type for database errors that can carry extra context in its message. The constructor
''' taking an inner exception puts TimeoutMsg's advice in front of the message. TimeoutMsg checks
''' that exception and then each InnerException in turn, and returns the advice when any message
''' contains "timeout" in any letter case, or an empty string otherwise. The constructor taking an
''' SQL string appends the statement as reformatted by FormatSQL.
''' </summary>
Public Class DbSqlException
    Inherits Exception

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal ErrorMsg As String)
        MyBase.New(ErrorMsg)
    End Sub

    Public Sub New(ByVal ErrorMsg As String, ByRef ex As Exception)
        MyBase.New(TimeoutMsg(ex) & ErrorMsg, ex)
    End Sub

    Public Sub New(ByVal ErrorMsg As String, ByVal SQLString As String)
        MyBase.New(String.Format("{0}\n\nThe SQL string was:\n\n{1}", ErrorMsg, FormatSQL(SQLString)))
    End Sub

    Public Shared Function TimeoutMsg(ByVal ex As Exception) As String
        Do
            If ex.Message.ToLower.Contains("timeout") Then
                Return "Warning! A database timeout error occurred. " & _
                        "You can increase the command timeout setting under Project Preferences " & _
                        "to allow longer queries to execute without error. " & _
                        "In addition, consider adding indices to your data tables to speed up queries.\n\n"
            End If
            ex = ex.InnerException
        Loop While ex IsNot Nothing
        Return ""
    End Function

End Class
