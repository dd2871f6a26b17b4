Imports System.IO
Imports WRDB.IniFile
Imports Xunit

''' <summary>
''' Checks clsIniFile edits in memory, then through Save, reading them back with a second instance
''' on the same file.
''' </summary>
Public Class IniFileTests

    <Fact>
    Public Sub WritesSavesAndReadsBack()
        Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString, "test.ini")
        ' With True, the file is created at once, inside a GUID folder that did not exist before.
        Dim ini As New clsIniFile(fn, True)
        Assert.True(File.Exists(fn))
        ini.SetKeyText("B", "Two", "2", "alwayscreate")
        ini.SetKeyText("A", "One", True, "alwayscreate")
        ' A blank value with an empty create option adds no key, so GetKeyNames("A") later lists
        ' only "One".
        ini.SetKeyText("A", "Empty", "", "")
        ini.Save("")

        Dim ini2 As New clsIniFile(fn, False)
        ' Section and key lookups ignore case: "b"/"two" finds B/Two.
        Assert.Equal("2", ini2.GetKeyText("b", "two"))
        Assert.True(CBool(ini2.GetKeyText("A", "One")))
        Assert.Equal(New Object() {"B", "A"}, ini2.GetSectionNames.ToArray)
        Assert.Equal(New Object() {"One"}, ini2.GetKeyNames("A").ToArray)
        Assert.Equal("dflt", ini2.GetKeyText("A", "Missing", "dflt"))
        ' A key in a missing section returns the default, given as Boolean False and returned as
        ' the text "False".
        Assert.Equal("False", ini2.GetKeyText("C", "One", False))
    End Sub

    <Fact>
    Public Sub DeletesRenamesAndSorts()
        Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".ini")
        ' With False, no file is written until Save is called.
        Dim ini As New clsIniFile(fn, False)
        Assert.False(File.Exists(fn))
        ini.SetKeyText("Z", "b", "1", "alwayscreate")
        ini.SetKeyText("Z", "a", "2", "alwayscreate")
        ini.SetKeyText("M", "k", "3", "alwayscreate")
        ini.SetKeyText("Gone", "k", "4", "alwayscreate")
        Assert.True(ini.DeleteKey("b", "Z"))
        Assert.False(ini.DeleteKey("b", "Z"))
        Assert.True(ini.DeleteSection("gone"))
        ' Renaming Z to M fails because section M already exists; renaming Z to the unused name A
        ' succeeds.
        Assert.False(ini.RenameSection("Z", "M"))
        Assert.True(ini.RenameSection("Z", "A"))
        ' Sorting puts A before M in the saved file.
        ini.Sort()
        ini.Save(fn)

        Dim ini2 As New clsIniFile(fn, False)
        Assert.Equal(New Object() {"A", "M"}, ini2.GetSectionNames.ToArray)
        Assert.Equal("2", ini2.GetKeyText("A", "a"))
        ' The deleted key b reads back as an empty string.
        Assert.Equal("", ini2.GetKeyText("A", "b"))
    End Sub

End Class
