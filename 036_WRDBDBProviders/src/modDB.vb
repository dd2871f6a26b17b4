''' <summary>
''' Helpers shared by the data providers (ported from the older DBBase copy of this module).
''' </summary>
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
    Friend TempPath As String = IO.Path.Combine(IO.Path.GetTempPath, REGAPP)

    '--------------------------------------------------------------------------------------
    ' TestNull() is a utility function which tests whether an object is null/empty and returns
    ' either the default value or the original value.
    '--------------------------------------------------------------------------------------
    Friend Function TestNull(ByVal Value As Object, ByVal DefaultValue As Object) As Object
        If (IsDBNull(Value) OrElse IsNothing(Value)) OrElse (TypeOf Value Is String AndAlso Value = "") Then
            Return DefaultValue
        End If
        Return Value
    End Function

    Friend Function FormatSQL(ByVal Sql As String) As String
        Return Sql.Replace(" FROM ", "\n  FROM ").Replace(" WHERE ", "\n  WHERE ").Replace(" AND ", "\n    AND ").Replace(" ORDER ", "\n  ORDER ").Replace(" GROUP ", "\n  GROUP ").Replace(" LEFT OUTER JOIN ", "\n  LEFT OUTER JOIN ").Replace(" UNION ", "\nUNION\n")
    End Function

    ''' <summary>
    ''' Splits a string on a (multi-character) separator and trims each part.
    ''' </summary>
    Friend Function StringSplit(ByVal StringToSplit As String, ByVal SeparatorString As String, Optional ByVal RemoveEmptyEntries As Boolean = False) As String()
        Dim Arr() As String = StringToSplit.Split(New String() {SeparatorString}, IIf(RemoveEmptyEntries, StringSplitOptions.RemoveEmptyEntries, StringSplitOptions.None))
        For i As Integer = 0 To Arr.Length - 1
            Arr(i) = Arr(i).Trim
        Next
        Return Arr
    End Function

    ''' <summary>
    ''' True when running as a 64-bit process (providers with 32-bit only drivers check this).
    ''' </summary>
    Friend Function Is64BitProcess() As Boolean
        Return Environment.Is64BitProcess
    End Function

End Module
