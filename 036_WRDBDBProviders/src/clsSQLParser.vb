' Splits a SQL string into UNION clauses and whitespace tokens, identifies the statement kind and,
' for a SELECT, extracts each clause's text into properties. The constructor does all the
' tokenizing. QueryType reads only the first token of the first clause. ParseSelect walks one
' clause's tokens and calls ParsePhrase to gather text up to the next keyword. Results land in
' shared properties, so parsing a second UNION clause overwrites the first. Clause text can be
' edited through the default property and rejoined with UpdatedSQLString, but edits never reach
' the token lists.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Text

Public Class clsSQLParser

    Enum enumQueryType
        Create
        [Delete]
        Drop
        Insert
        [Select]
        Update
        Unknown
        ParseError
    End Enum

    Dim SQLString As String = Nothing
    ''' <summary>
    ''' Holds one token array per UNION clause, at the same index as arUnionClauses.
    ''' </summary>
    Dim lstSQLTokens As New List(Of String())
    Dim _LastParseError As String = ""

    Dim arUnionClauses() As String

    Public Sub New(ByVal SQLString As String)

        ' CR-LF pairs become spaces so line breaks separate tokens like any other whitespace.
        SQLString = SQLString.Replace(ControlChars.NewLine, " ")

        'Workaround: strip out LumenWorks SELECT wrapper code
        If SQLString.ToUpper.StartsWith("SELECT DTA.* FROM (SELECT") Then
            ' Text comparison makes both replacements case-insensitive. For example, "SELECT DTA.*
            ' FROM (SELECT a FROM t) DTA" becomes "SELECT a FROM t".
            SQLString = Replace(SQLString, "SELECT DTA.* FROM (SELECT", "SELECT", Compare:=CompareMethod.Text)
            SQLString = Replace(SQLString, ") DTA", "", Compare:=CompareMethod.Text)
        End If
        Me.SQLString = SQLString

        arUnionClauses = modDB.StringSplit(Me.SQLString, " UNION ", False)
        ' A string with no UNION gives one clause, so NumUnions is at least 1.
        NumUnions = arUnionClauses.Length

        For c As Integer = 0 To NumUnions - 1
            ' Removing empty entries makes runs of spaces count as a single separator.
            lstSQLTokens.Add(arUnionClauses(c).Split({" "c}, StringSplitOptions.RemoveEmptyEntries))
        Next
    End Sub

    ''' <summary>
    ''' Returns the updated SQL string if changes have been made
    ''' </summary>
    Public Function UpdatedSQLString() As String
        ' The result reflects clause edits, and also the newline and wrapper changes made in the
        ' constructor, so even unedited output can differ from the input.
        Dim sb As New StringBuilder

        For c As Integer = 0 To NumUnions - 1
            If c > 0 Then sb.Append(" UNION ")
            sb.Append(arUnionClauses(c))
        Next

        Return sb.ToString
    End Function


    ''' <summary>
    ''' Starts at the keyword token and advances tokenNum, joining tokens with single spaces. Tokens
    ''' in IgnoredTokens are skipped case-insensitively. It stops once the next token, upper-cased,
    ''' is in FollowingTokens while parentheses are balanced, or at the last token. tokenNum is left
    ''' on the last consumed token, so the caller's loop resumes at the following keyword.
    ''' </summary>
    Private Function ParsePhrase(ByVal SQLTokens() As String, ByRef tokenNum As Integer, ByVal IgnoredTokens() As String, ByVal FollowingTokens() As String) As String


        Dim s As String
        Dim sIgnoredTokens As New List(Of String)
        If IgnoredTokens IsNot Nothing Then sIgnoredTokens.AddRange(IgnoredTokens)
        Dim sFollowingTokens As New List(Of String)
        If FollowingTokens IsNot Nothing Then sFollowingTokens.AddRange(FollowingTokens)

        ParsePhrase = ""
        Dim parenDepth As Integer = 0
keep_going:
        Do
            tokenNum += 1
            For Each s In sIgnoredTokens
                If String.Equals(s, SQLTokens(tokenNum), StringComparison.InvariantCultureIgnoreCase) Then GoTo keep_going
            Next

            If Not sIgnoredTokens.Contains(SQLTokens(tokenNum).ToUpper) Then
                ParsePhrase &= IIf(ParsePhrase = "", "", " ") & SQLTokens(tokenNum)
            End If

            ' Adds opening minus closing parentheses in the token. "COUNT(x)" adds 0 and "(SELECT"
            ' adds 1, so a keyword inside a subquery does not end the phrase.
            parenDepth += SQLTokens(tokenNum).Split("("c).Length - SQLTokens(tokenNum).Split(")"c).Length
            If tokenNum >= SQLTokens.Length - 1 Then Exit Function
            If sFollowingTokens.Contains(SQLTokens(tokenNum + 1).ToUpper) AndAlso parenDepth = 0 Then Exit Do
        Loop
    End Function

    Public Function ParseSelect(Optional ByVal UnionClause As Integer = 0) As Boolean
        Dim tokenNum As Integer
        Dim strPhrase As String

        If QueryType() <> enumQueryType.Select Then Return False

        ' ParsePhrase moves tokenNum forward by reference, so this loop skips the tokens already
        ' consumed.
        For tokenNum = 0 To lstSQLTokens(UnionClause).Length - 1
            Select Case lstSQLTokens(UnionClause)(tokenNum).ToUpper
                Case "SELECT"
                    'Parse field list
                    Fields = ParsePhrase(lstSQLTokens(UnionClause), tokenNum, {"DISTINCT", "UNIQUE", "ALL"}, {"FROM"})
                    If Fields = "" Then
                        LastParseError = "Unable to parse field list."
                        ParseSelect = False
                        Exit Function
                    End If

                    'Get individual fields for later easy use including table 
                    'name prefixes, if any
                    FieldList.Clear()

                    'First remove any functions containing commas
                    strPhrase = Fields
                    ' Collapses each function call so commas inside it do not split fields.
                    ' "COUNT(a,b), x" becomes "COUNT_a, x", because "(" turns into "_" and ",b)"
                    ' is removed. "MAX(t.v)" becomes "MAX_v" because the "t." prefix is dropped.
                    ' The insert and remove pair keeps the string length, so the found positions
                    ' stay valid.
                    Do While True
                        Dim posStart = strPhrase.IndexOf("(")
                        Dim posEnd = strPhrase.IndexOf(")")
                        If posStart = -1 Then Exit Do
                        Dim posComma = strPhrase.IndexOf(",", posStart)
                        Dim posTable = strPhrase.IndexOf(".", posStart)

                        strPhrase = strPhrase.Insert(posStart, "_")
                        strPhrase = strPhrase.Remove(posStart + 1, 1)
                        If posComma > posStart And posComma < posEnd Then
                            strPhrase = strPhrase.Remove(posComma, posEnd - posComma + 1)
                        Else
                            strPhrase = strPhrase.Remove(posEnd, 1)
                        End If
                        If posTable > posStart And (posComma = -1 Or posTable < Math.Min(posEnd, posComma)) Then
                            strPhrase = strPhrase.Remove(posStart + 1, posTable - posStart)
                        End If
                    Loop

                    FieldList.AddRange(strPhrase.Split({","c}))

                    'Strip out table names
                    For fieldNum As Integer = 0 To FieldList.Count - 1
                        FieldList(fieldNum) = FieldList(fieldNum).Trim
                        Dim posPeriod As Integer = FieldList(fieldNum).ToUpper.IndexOf(" AS ")
                        If posPeriod <> -1 Then
                            FieldList(fieldNum) = FieldList(fieldNum).Substring(posPeriod + 4).Trim
                        End If

                        posPeriod = FieldList(fieldNum).IndexOf(".")
                        If posPeriod <> -1 Then
                            FieldList(fieldNum) = FieldList(fieldNum).Substring(posPeriod + 1)
                        End If
                    Next

                Case "INTO"
                    ' Only records the message; parsing goes on and the function still returns
                    ' True.
                    LastParseError = "SELECT INTO queries are not supported."

                Case "FROM"
                    From = ParsePhrase(lstSQLTokens(UnionClause), tokenNum, Nothing, {"WHERE", "GROUP", "HAVING", "ORDER", "UNION", "JOIN"})
                    If From <> "" Then
                        If From.StartsWith("(") Then
                            ' A parenthesized FROM has its first and last characters dropped, and
                            ' the inner query is parsed to take its table name.
                            Dim selpar As New clsSQLParser(From.Substring(1, From.Length - 2))
                            selpar.ParseSelect()
                            Table = selpar.Table
                        Else
                            'Use only the first table name
                            Table = From.Split(" "c)(0)
                            'Strip out period-separated prefixes to yield just the table name
                            Table = Table.Split("."c).Last
                        End If
                    Else
                        LastParseError = "Unable to parse FROM list."
                        ParseSelect = False
                        Exit Function
                    End If

                Case "WHERE"
                    Where = ParsePhrase(lstSQLTokens(UnionClause), tokenNum, Nothing, {"GROUP", "HAVING", "ORDER", "UNION"})

                Case "GROUP" 'Keyword: GROUP BY
                    ' Skips the BY token.
                    tokenNum += 1
                    GroupBy = ParsePhrase(lstSQLTokens(UnionClause), tokenNum, Nothing, {"HAVING", "ORDER", "UNION"})

                Case "HAVING"
                    Having = ParsePhrase(lstSQLTokens(UnionClause), tokenNum, Nothing, {"UNION"})

                Case "ORDER" 'Keyword: ORDER BY
                    tokenNum += 1
                    OrderBy = ParsePhrase(lstSQLTokens(UnionClause), tokenNum, Nothing, {"UNION"})
            End Select
        Next

        ParseSelect = True
    End Function


    Public Function QueryType() As enumQueryType
        ' An empty string gives no tokens, so it is reported as ParseError before the first token
        ' is indexed.
        If lstSQLTokens(0).Length = 0 Then Return enumQueryType.ParseError

        Select Case lstSQLTokens(0)(0).ToUpper
            Case "CREATE"
                Return enumQueryType.Create
            Case "DELETE"
                Return enumQueryType.Delete
            Case "DROP"
                Return enumQueryType.Drop
            Case "INSERT"
                Return enumQueryType.Insert
            Case "SELECT"
                Return enumQueryType.Select
            Case "UPDATE"
                Return enumQueryType.Update
            Case Else
                Return enumQueryType.Unknown
        End Select
    End Function

    Public Property FieldList As New List(Of String)
    Public Property Fields As String = ""
    Public Property From As String = ""
    Public Property GroupBy As String
    Public Property Having As String
    ''' <summary>
    ''' Each assignment is also appended to ParseErrors, so earlier messages are kept.
    ''' </summary>
    Public Property LastParseError As String
        Set(ByVal Value As String)
            _LastParseError = Value
            ParseErrors.Add(_LastParseError)
        End Set
        Get
            Return _LastParseError
        End Get
    End Property
    Public Property OrderBy As String
    Public Property ParseErrors As New List(Of String)
    Public Property Table As String = ""
    ''' <summary>
    ''' Writes change only arUnionClauses. UpdatedSQLString sees them, but QueryType and ParseSelect
    ''' keep using the original tokens.
    ''' </summary>
    Default Property UnionClause(Num As Integer) As String
        Get
            Return arUnionClauses(Num)
        End Get
        Set(value As String)
            arUnionClauses(Num) = value
        End Set
    End Property
    Public Property Where As String = ""
    Public Property NumUnions As Integer
End Class
