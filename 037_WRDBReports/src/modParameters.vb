Imports System
Imports System.Windows.Forms
Imports System.IO
Imports System.Diagnostics
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.CompilerServices

Module modParameters

    ''' <summary>
    ''' Drops a leading "=", then evaluates the rest. On Windows it runs "WScript.Echo
    ''' &lt;expression&gt;" through cscript; elsewhere EvaluateHere is used. Any exception is shown
    ''' in a message box and "" is returned.
    ''' </summary>
    Public Function Evaluate(Script As String) As String
        Try
            If Script.StartsWith("=") Then Script = Script.Remove(0, 1)
            ' Windows Script Host (cscript) is there on Windows only; elsewhere the expression is evaluated here.
            If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return EvaluateHere(Script)
            ' Windows Script Host picks the script engine from the file extension, so the temp
            ' name is given ".vbs".
            Dim TmpFile As String = Path.ChangeExtension(My.Computer.FileSystem.GetTempFileName(), ".vbs")
            ' Write the script text to a temp file
            Dim writer As StreamWriter = New StreamWriter(TmpFile)
            writer.Write("WScript.Echo " + Script)
            writer.Close()
            ' Run the script
            Dim info As ProcessStartInfo = New ProcessStartInfo()
            info.FileName = "cscript"
            ' The path is quoted so spaces in the temp folder survive. //nologo suppresses the
            ' banner, so the first output line is the echoed value.
            info.Arguments = String.Format("""{0}"" //nologo", TmpFile)
            info.UseShellExecute = False
            info.WindowStyle = ProcessWindowStyle.Hidden
            info.CreateNoWindow = True
            info.RedirectStandardOutput = True
            info.RedirectStandardError = True
            Dim process As Process = New Process()
            process.StartInfo = info
            process.Start()
            Dim reader As StreamReader = process.StandardOutput
            Dim errReader As StreamReader = process.StandardError
            process.WaitForExit()
            ' Only the first line of standard output is returned. Any text at all on standard
            ' error becomes an exception below.
            Dim result As String = reader.ReadLine()
            Dim errors As String = errReader.ReadToEnd()
            reader.Close()
            reader.Dispose()
            errReader.Close()
            errReader.Dispose()
            File.Delete(TmpFile)
            If Not String.IsNullOrEmpty(errors) Then
                Throw New FormatException("Error occurred in this script command: " & Script & vbCrLf & vbCrLf & errors)
            End If
            Return result
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Evaluates an expression without a script host: literals ("text", numbers, #dates#), the arithmetic and concatenation operators,
    ''' parentheses, and calls of Visual Basic's run-time functions and of their results' members, such as Today(),
    ''' DateAdd("m", -1, Today()), DateSerial(Year(Now), 1, 1) or Today.AddDays(-7).
    ''' </summary>
    Private Function EvaluateHere(Script As String) As String
        ' Pos is the single cursor that every parse function advances by reference. Leftover
        ' non-blank text means the expression was not fully understood: "1 + 2 )" stops before ")"
        ' and throws.
        Dim Pos As Integer = 0
        Dim Result As Object = ParseSum(Script, Pos)
        If Script.Substring(Pos).Trim <> "" Then Throw New FormatException("Unable to evaluate this expression: " & Script)
        ' Uses the invariant culture, so 2.5 becomes "2.5" and the integer 3 becomes "3".
        Return Convert.ToString(Result, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' These types are searched in this order for both type names and function names. Today, for
    ''' example, is found on DateAndTime before DateTime.
    ''' </summary>
    Private ReadOnly FunctionTypes As Type() = {GetType(DateAndTime), GetType(Strings), GetType(Conversion), GetType(Math), GetType(DateTime)}

    ''' <summary>The next token at Pos (skipping spaces) if it matches Pattern; Pos then moves past it.</summary>
    Private Function NextToken(Script As String, ByRef Pos As Integer, Pattern As String) As String
        ' Matches only at Pos, allowing leading spaces. Pos advances past the spaces and the
        ' token, but only the token is returned. On no match it returns Nothing and leaves Pos
        ' unchanged.
        Dim m As Match = Regex.Match(Script.Substring(Pos), "^\s*(" & Pattern & ")")
        If Not m.Success Then Return Nothing
        Pos += m.Length
        Return m.Groups(1).Value
    End Function

    ''' <summary>
    ''' The loosest-binding level: +, - and &amp; are applied left to right to products. "10 - 2 -
    ''' 3" gives 5. Late-bound operators follow Visual Basic rules, so "a" &amp; 1 gives "a1".
    ''' </summary>
    Private Function ParseSum(Script As String, ByRef Pos As Integer) As Object
        Dim Value As Object = ParseProduct(Script, Pos)
        Do
            Select Case NextToken(Script, Pos, "[-+&]")
                Case "+" : Value = Operators.AddObject(Value, ParseProduct(Script, Pos))
                Case "-" : Value = Operators.SubtractObject(Value, ParseProduct(Script, Pos))
                Case "&" : Value = Operators.ConcatenateObject(Value, ParseProduct(Script, Pos))
                Case Else : Return Value
            End Select
        Loop
    End Function

    Private Function ParseProduct(Script As String, ByRef Pos As Integer) As Object
        Dim Value As Object = ParseFactor(Script, Pos)
        Do
            ' Binds tighter than a sum, so "2 + 3 * 4" gives 14. "/" is floating division, so 7 /
            ' 2 gives 3.5.
            Select Case NextToken(Script, Pos, "[*/]")
                Case "*" : Value = Operators.MultiplyObject(Value, ParseFactor(Script, Pos))
                Case "/" : Value = Operators.DivideObject(Value, ParseFactor(Script, Pos))
                Case Else : Return Value
            End Select
        Loop
    End Function

    Private Function ParseFactor(Script As String, ByRef Pos As Integer) As Object
        Dim Token As String
        ' Unary minus takes only the next factor, so "-2 * 3" is (-2) * 3 and "--2" is 2.
        If NextToken(Script, Pos, "-") IsNot Nothing Then Return Operators.NegateObject(ParseFactor(Script, Pos))
        If NextToken(Script, Pos, "\(") IsNot Nothing Then
            Dim Value As Object = ParseSum(Script, Pos)
            If NextToken(Script, Pos, "\)") Is Nothing Then Throw New FormatException("Missing ')' in this expression: " & Script)
            Return Value
        End If
        ' Whole numbers become Integer (parsing throws beyond Int32) and decimals become Double.
        ' ".5" is not accepted.
        Token = NextToken(Script, Pos, "\d+(\.\d+)?")
        If Token IsNot Nothing Then Return If(Token.Contains("."), CObj(Double.Parse(Token, CultureInfo.InvariantCulture)), CObj(Integer.Parse(Token)))
        Token = NextToken(Script, Pos, """([^""]|"""")*""")
        ' Strips the outer quotes and turns each doubled quote into one, so "a""b" yields a"b.
        If Token IsNot Nothing Then Return Token.Substring(1, Token.Length - 2).Replace("""""", """")
        Token = NextToken(Script, Pos, "#[^#]*#")
        If Token IsNot Nothing Then Return Date.Parse(Token.Trim("#"c), CultureInfo.InvariantCulture)
        Token = NextToken(Script, Pos, "[A-Za-z_]\w*")
        If Token Is Nothing Then Throw New FormatException("Unable to evaluate this expression: " & Script)

        ' A function of the run-time library, or a type whose shared member follows.
        Dim Instance As Object = Nothing
        ' A name equal to one of the types sets OfType, so the following ".member" is a shared
        ' member of that type. Otherwise the name is found case-insensitively among the types'
        ' public static members and called with any arguments.
        Dim OfType As Type = FunctionTypes.FirstOrDefault(Function(t) t.Name.Equals(Token, StringComparison.OrdinalIgnoreCase))
        If OfType Is Nothing Then
            Dim Name As String = Token
            OfType = FunctionTypes.FirstOrDefault(Function(t) t.GetMember(Name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.IgnoreCase).Length > 0)
            If OfType Is Nothing Then Throw New FormatException("Unknown function " & Token & " in this expression: " & Script)
            ' A Nothing instance together with a type calls the shared member. Clearing OfType
            ' makes later members bind to the result.
            Instance = NewLateBinding.LateGet(Nothing, OfType, Token, ParseArguments(Script, Pos), Nothing, Nothing, Nothing)
            OfType = Nothing
        End If
        ' Each ".name(args)" applies to the previous result, as in Today.AddDays(-7). A bare type
        ' name with no member returns Nothing, which EvaluateHere turns into "".
        Do While NextToken(Script, Pos, "\.") IsNot Nothing
            Token = NextToken(Script, Pos, "[A-Za-z_]\w*")
            Instance = NewLateBinding.LateGet(Instance, OfType, Token, ParseArguments(Script, Pos), Nothing, Nothing, Nothing)
            OfType = Nothing
        Loop
        Return Instance
    End Function

    ''' <summary>The arguments in parentheses that follow a name (none when no parenthesis follows).</summary>
    Private Function ParseArguments(Script As String, ByRef Pos As Integer) As Object()
        Dim Args As New List(Of Object)
        ' With no parenthesis there are no arguments, so "Today" and "Today()" both call with
        ' none. "()" is checked separately because ParseSum would fail on ")".
        If NextToken(Script, Pos, "\(") Is Nothing Then Return Args.ToArray
        If NextToken(Script, Pos, "\)") IsNot Nothing Then Return Args.ToArray
        Do
            Args.Add(ParseSum(Script, Pos))
        Loop While NextToken(Script, Pos, ",") IsNot Nothing
        If NextToken(Script, Pos, "\)") Is Nothing Then Throw New FormatException("Missing ')' in this expression: " & Script)
        Return Args.ToArray
    End Function

End Module
