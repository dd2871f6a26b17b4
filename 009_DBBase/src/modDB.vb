Module modDB

    ' Application name, used for the temporary folder
    Friend Const REGAPP As String = "WRDB"

    ' Gets the short form of a path
    Friend Declare Auto Function GetShortPathName Lib "kernel32.dll" ( _
        ByVal path As String, _
        ByVal shortname As System.Text.StringBuilder, _
        ByVal maxlen As Integer) As Integer

    ''' <summary>
    ''' The WRDB folder under the user's temp directory, set once when the module is first used.
    ''' </summary>
    Friend TempPath As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & REGAPP


    '--------------------------------------------------------------------------------------
    ' TestNull() is a utility function which tests whether an object is null/empty and returns
    ' either the default value or the original value.
    '--------------------------------------------------------------------------------------
    Friend Function TestNull(ByVal Value As Object, ByVal DefaultValue As Object) As Object
        ' DBNull, Nothing and "" all return DefaultValue, while a string of spaces is returned
        ' unchanged.
        If (IsDBNull(Value) OrElse IsNothing(Value)) OrElse (TypeOf Value Is String AndAlso Value = "") Then
            Return DefaultValue
        End If
        Return Value
    End Function

    ' Creates a CSV list ("a,b,c,d") from an array
    Friend Function ArrayToCSV(ByVal ar() As String) As String
        Dim Result As String = ""
        For Each Value As String In ar
            ' Each value is trimmed, and commas are added only between values, so {" a","b "}
            ' gives "a,b" and an empty array gives "".
            Result &= IIf(Result = "", "", ",") & Value.Trim
        Next
        Return Result
    End Function

    ' Creates a CSV list ("a,b,c,d") from a list
    Friend Function ArrayToCSV(ByVal List As List(Of String)) As String
        Return ArrayToCSV(List.ToArray)
    End Function


    Friend Function FormatSQL(ByVal Sql As String) As String
        ' Only upper-case keywords with one space on each side are matched, so "select a from t"
        ' is left unchanged.
        Return Sql.Replace(" FROM ", "\n  FROM ").Replace(" WHERE ", "\n  WHERE ").Replace(" AND ", "\n    AND ").Replace(" ORDER ", "\n  ORDER ").Replace(" GROUP ", "\n  GROUP ").Replace(" LEFT OUTER JOIN ", "\n  LEFT OUTER JOIN ").Replace(" UNION ", "\nUNION\n")
    End Function

    Friend Function MyDateTimeFormat() As String
        Dim dtfi As Globalization.DateTimeFormatInfo = My.Application.Culture.DateTimeFormat
        ' Adds 24-hour time, giving "MM/dd/yyyy HH:mm" for en-US.
        Return MyDateFormat() & " HH:mm"
    End Function

    Friend Function MyDateFormat() As String
        Dim dtfi As Globalization.DateTimeFormatInfo = My.Application.Culture.DateTimeFormat
        ' en-US is fixed to "MM/dd/yyyy", and every other culture uses its own short date pattern.
        Return IIf(My.Application.Culture.Name = "en-US", "MM/dd/yyyy", dtfi.ShortDatePattern)
    End Function
End Module
