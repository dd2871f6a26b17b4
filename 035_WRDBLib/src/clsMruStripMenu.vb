Imports Microsoft.Win32

''' <summary>
''' A most-recently-used list shown as the drop-down items of a menu item (recent projects, tables or
''' files). Entry 0 is the most recent; clicking an entry calls the handler with its index and name.
''' The list is kept in the current user's registry under a key of the caller's choice. One copy,
''' linked into every part that shows such a list.
''' </summary>
Friend Class clsMruStripMenu

    Public Delegate Sub ClickedHandler(ByVal Number As Integer, ByVal FileName As String)

    Private ReadOnly MenuItem As ToolStripMenuItem
    Private ReadOnly Handler As ClickedHandler
    Private ReadOnly Files As New List(Of String)
    Private RegistryKeyName As String = ""
    Private _MaxEntries As Integer

    ''' <summary>Longest text shown for an entry; longer paths are shortened in the middle. 0 shows them whole.</summary>
    Public Property MaxShortenPathLength As Integer = 0

    Public Sub New(ByVal RecentFileMenuItem As ToolStripMenuItem, ByVal ClickedHandler As ClickedHandler, ByVal RegistryKeyName As String, ByVal MaxEntries As Integer)
        Me.New(RecentFileMenuItem, ClickedHandler, MaxEntries)
        Me.RegistryKeyName = RegistryKeyName
    End Sub

    Public Sub New(ByVal RecentFileMenuItem As ToolStripMenuItem, ByVal ClickedHandler As ClickedHandler, ByVal MaxEntries As Integer)
        MenuItem = RecentFileMenuItem
        Handler = ClickedHandler
        _MaxEntries = MaxEntries
        RefreshMenu()
    End Sub

    Public Property MaxEntries As Integer
        Get
            Return _MaxEntries
        End Get
        Set(value As Integer)
            _MaxEntries = value
            If Files.Count > value Then Files.RemoveRange(value, Files.Count - value)
            RefreshMenu()
        End Set
    End Property

    Public ReadOnly Property NumEntries As Integer
        Get
            Return Files.Count
        End Get
    End Property

    Public ReadOnly Property MenuItems As ToolStripItemCollection
        Get
            Return MenuItem.DropDownItems
        End Get
    End Property

    Public Function GetFileAt(ByVal Number As Integer) As String
        Return Files(Number)
    End Function

    Public Function GetFiles() As String()
        Return Files.ToArray
    End Function

    ''' <summary>Puts the name at the top of the list (moving it there if it is listed already).</summary>
    Public Sub AddFile(ByVal FileName As String)
        If String.IsNullOrEmpty(FileName) Then Return
        Dim ndx As Integer = Files.FindIndex(Function(f) String.Equals(f, FileName, StringComparison.OrdinalIgnoreCase))
        If ndx <> -1 Then Files.RemoveAt(ndx)
        Files.Insert(0, FileName)
        If Files.Count > _MaxEntries Then Files.RemoveRange(_MaxEntries, Files.Count - _MaxEntries)
        RefreshMenu()
    End Sub

    Public Sub AddEntry(ByVal Entry As String)
        AddFile(Entry)
    End Sub

    Public Sub RemoveFile(ByVal Number As Integer)
        If Number < 0 OrElse Number >= Files.Count Then Return
        Files.RemoveAt(Number)
        RefreshMenu()
    End Sub

    ''' <summary>Reads the list from the registry key given here or in the constructor.</summary>
    Public Sub LoadFromRegistry(Optional ByVal KeyName As String = "")
        If KeyName <> "" Then RegistryKeyName = KeyName
        Files.Clear()
        If RegistryKeyName <> "" Then
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(RegistryKeyName)
                If key IsNot Nothing Then
                    For i As Integer = 1 To _MaxEntries
                        Dim f As String = CStr(key.GetValue("File" & i, ""))
                        If f <> "" Then Files.Add(f)
                    Next
                End If
            End Using
        End If
        RefreshMenu()
    End Sub

    ''' <summary>Writes the list to the registry key given here or in the constructor.</summary>
    Public Sub SaveToRegistry(Optional ByVal KeyName As String = "")
        If KeyName <> "" Then RegistryKeyName = KeyName
        If RegistryKeyName = "" Then Return
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(RegistryKeyName)
            For i As Integer = 1 To _MaxEntries
                If i <= Files.Count Then
                    key.SetValue("File" & i, Files(i - 1))
                ElseIf key.GetValue("File" & i) IsNot Nothing Then
                    key.DeleteValue("File" & i)
                End If
            Next
        End Using
    End Sub

    Public Sub RemoveAll()
        Files.Clear()
        RefreshMenu()
    End Sub

    ''' <summary>Deletes the stored list from the registry.</summary>
    Public Sub ClearRegistry()
        If RegistryKeyName <> "" Then Registry.CurrentUser.DeleteSubKeyTree(RegistryKeyName, False)
    End Sub

    Private Sub RefreshMenu()
        MenuItem.DropDownItems.Clear()
        For i As Integer = 0 To Files.Count - 1
            Dim item As New ToolStripMenuItem(String.Format("&{0} {1}", i + 1, ShortenPath(Files(i))))
            item.Tag = i
            item.ToolTipText = Files(i)
            AddHandler item.Click, AddressOf Item_Click
            MenuItem.DropDownItems.Add(item)
        Next
    End Sub

    Private Function ShortenPath(ByVal FileName As String) As String
        If MaxShortenPathLength <= 3 OrElse FileName.Length <= MaxShortenPathLength Then Return FileName.Replace("&", "&&")
        Dim keep As Integer = (MaxShortenPathLength - 3) \ 2
        Return (FileName.Substring(0, keep) & "..." & FileName.Substring(FileName.Length - (MaxShortenPathLength - 3 - keep))).Replace("&", "&&")
    End Function

    Private Sub Item_Click(sender As Object, e As EventArgs)
        Dim Number As Integer = CInt(CType(sender, ToolStripItem).Tag)
        Handler(Number, Files(Number))
    End Sub

End Class
