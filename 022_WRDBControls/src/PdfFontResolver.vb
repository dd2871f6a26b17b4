Imports PdfSharp.Fonts

''' <summary>
''' PDFsharp's GDI build reads the bytes of a font through Windows calls (GetDC), which fail under
''' Mono. Away from Windows, this resolver hands PDFsharp the TrueType file that fontconfig
''' (fc-match) picks for the family and style, so PDF output works here.
''' </summary>
Friend Class PdfFontResolver
    Implements IFontResolver

    Friend Shared Sub Install()
        If Environment.OSVersion.Platform = PlatformID.Win32NT OrElse GlobalFontSettings.FontResolver IsNot Nothing Then Exit Sub
        GlobalFontSettings.FontResolver = New PdfFontResolver
    End Sub

    Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
        Dim pattern As String = familyName & If(isBold, ":bold", "") & If(isItalic, ":italic", "")
        Using p As Process = Process.Start(New ProcessStartInfo("fc-match", "-f ""%{file}"" """ & pattern & """") With {
                                           .UseShellExecute = False, .RedirectStandardOutput = True, .CreateNoWindow = True})
            Dim file As String = p.StandardOutput.ReadToEnd.Trim
            p.WaitForExit()
            Return New FontResolverInfo(file)
        End Using
    End Function

    Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
        Return IO.File.ReadAllBytes(faceName)
    End Function
End Class
