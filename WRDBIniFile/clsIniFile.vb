Imports System.IO

''' <summary>
''' Reads and writes a Windows-style INI file: [Section] headers followed by Key=Value lines.
''' Sections and keys keep the order of the file and are matched without regard to case.
''' </summary>
Public Class clsIniFile

    Private ReadOnly _Sections As New List(Of KeyValuePair(Of String, List(Of String())))

    ''' <summary>Name of the file read by the constructor and written by Save("").</summary>
    Public Property FileName As String

    ''' <summary>
    ''' Reads FileName if it exists; when Create is True and it does not, an empty file is made at once.
    ''' </summary>
    Public Sub New(FileName As String, Create As Boolean)
        Me.FileName = FileName
        If File.Exists(FileName) Then
            Dim Keys As List(Of String()) = Nothing
            For Each Line As String In File.ReadAllLines(FileName)
                Dim s As String = Line.Trim
                If s = "" OrElse s.StartsWith(";") Then Continue For
                If s.StartsWith("[") AndAlso s.EndsWith("]") Then
                    Keys = GetSection(s.Substring(1, s.Length - 2), True)
                ElseIf Keys IsNot Nothing Then
                    Dim i As Integer = s.IndexOf("="c)
                    If i = -1 Then Keys.Add({s, ""}) Else Keys.Add({s.Substring(0, i).Trim, s.Substring(i + 1).Trim})
                End If
            Next
        ElseIf Create Then
            Save()
        End If
    End Sub

    Private Function GetSection(Section As String, Create As Boolean) As List(Of String())
        For Each kv In _Sections
            If String.Equals(kv.Key, Section, StringComparison.OrdinalIgnoreCase) Then Return kv.Value
        Next
        If Not Create Then Return Nothing
        Dim Keys As New List(Of String())
        _Sections.Add(New KeyValuePair(Of String, List(Of String()))(Section, Keys))
        Return Keys
    End Function

    Private Shared Function FindKey(Keys As List(Of String()), Key As String) As Integer
        If Keys Is Nothing Then Return -1
        Return Keys.FindIndex(Function(k) String.Equals(k(0), Key, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>Returns the key's text, or DefaultValue (as text) where the section or key is missing.</summary>
    Public Function GetKeyText(Section As String, Key As String, Optional DefaultValue As Object = "") As String
        Dim Keys As List(Of String()) = GetSection(Section, False)
        Dim i As Integer = FindKey(Keys, Key)
        If i = -1 Then Return CStr(DefaultValue)
        Return Keys(i)(1)
    End Function

    ''' <summary>
    ''' Sets the key's text, adding the section and key where they are missing. Where Value equals DefaultValue the key
    ''' is removed instead, so that defaults are not stored; "alwayscreate" (or any value never stored) keeps every key.
    ''' </summary>
    Public Sub SetKeyText(Section As String, Key As String, Value As Object, Optional DefaultValue As String = "")
        Dim Text As String = CStr(Value)
        If Text = DefaultValue Then DeleteKey(Key, Section) : Return
        Dim Keys As List(Of String()) = GetSection(Section, True)
        Dim i As Integer = FindKey(Keys, Key)
        If i = -1 Then Keys.Add({Key, Text}) Else Keys(i)(1) = Text
    End Sub

    Public Function GetKeyNames(Section As String) As ArrayList
        Dim al As New ArrayList
        Dim Keys As List(Of String()) = GetSection(Section, False)
        If Keys IsNot Nothing Then
            For Each k In Keys
                al.Add(k(0))
            Next
        End If
        Return al
    End Function

    Public Function GetSectionNames() As ArrayList
        Return New ArrayList(_Sections.Select(Function(kv) kv.Key).ToArray)
    End Function

    Public Function DeleteKey(Key As String, Section As String) As Boolean
        Dim Keys As List(Of String()) = GetSection(Section, False)
        Dim i As Integer = FindKey(Keys, Key)
        If i = -1 Then Return False
        Keys.RemoveAt(i)
        Return True
    End Function

    Public Function DeleteSection(Section As String) As Boolean
        Return _Sections.RemoveAll(Function(kv) String.Equals(kv.Key, Section, StringComparison.OrdinalIgnoreCase)) > 0
    End Function

    ''' <summary>Renames a section, keeping its keys and place; fails where the old one is missing or the new one exists.</summary>
    Public Function RenameSection(OldSection As String, NewSection As String) As Boolean
        Dim Keys As List(Of String()) = GetSection(OldSection, False)
        If Keys Is Nothing OrElse (GetSection(NewSection, False) IsNot Nothing AndAlso Not String.Equals(OldSection, NewSection, StringComparison.OrdinalIgnoreCase)) Then Return False
        Dim i As Integer = _Sections.FindIndex(Function(kv) kv.Value Is Keys)
        _Sections(i) = New KeyValuePair(Of String, List(Of String()))(NewSection, Keys)
        Return True
    End Function

    ''' <summary>Sorts the sections, and the keys within each, by name.</summary>
    Public Sub Sort()
        _Sections.Sort(Function(a, b) String.Compare(a.Key, b.Key, StringComparison.OrdinalIgnoreCase))
        For Each kv In _Sections
            kv.Value.Sort(Function(a, b) String.Compare(a(0), b(0), StringComparison.OrdinalIgnoreCase))
        Next
    End Sub

    ''' <summary>Writes the file to FileName, or to SaveFileName where one is given (which then becomes FileName).</summary>
    Public Sub Save(Optional SaveFileName As String = "")
        If SaveFileName <> "" Then FileName = SaveFileName
        Dim Folder As String = Path.GetDirectoryName(FileName)
        If Folder <> "" AndAlso Not Directory.Exists(Folder) Then Directory.CreateDirectory(Folder)
        Using w As New StreamWriter(FileName, False)
            For Each kv In _Sections
                w.WriteLine("[" & kv.Key & "]")
                For Each k In kv.Value
                    w.WriteLine(k(0) & "=" & k(1))
                Next
                w.WriteLine()
            Next
        End Using
    End Sub

End Class
