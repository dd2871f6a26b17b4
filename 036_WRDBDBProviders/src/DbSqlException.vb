''' <summary>
''' Exception raised by the database layer whose constructors build the message from the caller's
''' text, an optional SQL string passed through modDB.FormatSQL, and the inner exception's message.
''' TimeoutMsg walks the exception and then each InnerException in turn, and if any message contains
''' "timeout" in any letter case it prepends advice about the command timeout and indices; otherwise
''' it adds an empty string.
''' </summary>
Public Class DbSqlException : Inherits Exception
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
        MyBase.New(String.Format("{0}\n\nThe SQL string was:\n\n{1}", ErrorMsg, modDB.FormatSQL(SQLString)))
    End Sub
    Public Sub New(ByVal ErrorMsg As String, ByVal SQLString As String, ByRef ex As Exception)
        MyBase.New(String.Format("{0}\n\n{2}The detailed error was:\n\n{1}", TimeoutMsg(ex) & ErrorMsg, ex.Message, IIf(SQLString = "", "", String.Format("The SQL string was:\n\n{0}\n\n", modDB.FormatSQL(SQLString)))), ex)
    End Sub

    Public Shared Function TimeoutMsg(ByVal ex As Exception) As String
        Do
            If ex.Message.ToLower.Contains("timeout") Then Return "Warning! A database timeout error occurred. You can increase the command timeout setting under Project Preferences to allow longer queries to execute without error. In addition, consider adding indices to your data tables to speed up queries.\n\n"
            ex = ex.InnerException
        Loop While Not ex Is Nothing
        Return ""
    End Function
End Class
