' Shows an error dialog with a heading, the assembly name and version, and the caller's text, plus
' the exception message when one is given. When loaded, it builds a fuller report with assembly
' details and the exception's full text. It appends that report to a log beside the executable.
' The report can be copied to the clipboard, and the log can be opened from a link.
Imports System.IO
Imports System.Reflection

Public Class frmError

    Dim _ErrorText As String
    ''' <summary>
    ''' Holds the full report that is logged and copied; it is built in the Load handler, so it is
    ''' empty until the form loads.
    ''' </summary>
    Dim _FullMsg As String
    Dim _Ex As Exception
    Dim _LogFile As String

    Sub New(ByVal ErrorText As String, ByVal Ex As Exception)
        InitializeComponent()

        Dim MyVersion As Version = Assembly.GetExecutingAssembly.GetName.Version

        lblHeading.Text = StringFormat("An error has occurred in BMDUtil at {0:MM/dd/yyyy HH:mm}", Now)
        lblVersion.Text = StringFormat("Assembly: {4}; Version: {0}.{1}.{2}.{3}.", MyVersion.Major, MyVersion.Minor, MyVersion.Build, MyVersion.Revision, Assembly.GetExecutingAssembly().GetName().Name)

        MyVersion = Nothing

        _ErrorText = ErrorText
        _Ex = Ex

        ' The log sits beside the executable. Where that folder cannot be written, no log is kept.
        _LogFile = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location) & "\Error.log"

    End Sub

    Private Sub frmError_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim sDividerTop As String = "".PadRight(80, "="c)
        Dim sDividerMiddle As String = "".PadRight(80, "_"c)

        ' In Visual Basic, "\n" and "\t" are literal two-character text rather than escapes, so
        ' these Replace calls turn them into real line breaks and tabs.
        txtErrorMsg.Text = _ErrorText.Replace("\n", vbNewLine).Replace("\t", vbTab)
        _FullMsg = String.Format("{0}\n\n{1}\n\n{2}\n\n{3}\n\n", sDividerTop, lblHeading.Text, lblVersion.Text, _ErrorText).Replace("\n", vbNewLine).Replace("\t", vbTab)

        If _Ex Is Nothing Then
            ' The details link reads _Ex, so it is hidden when no exception was supplied.
            lnkDetail.Visible = False
        Else
            ' Collapsing CRLF to CR and then expanding every CR to CRLF turns lone carriage
            ' returns into full line breaks without doubling existing ones.
            txtErrorMsg.Text &= String.Format("\n\nError Message:\n\n{0}", _Ex.Message.Replace(vbNewLine, vbCr).Replace(vbCr, vbNewLine)).Replace("\n", vbNewLine)
            Dim MyAssembly As Reflection.Assembly = Assembly.GetExecutingAssembly
            _FullMsg &= String.Format("{0}\n\nInformation about the executing assembly:\n\nFull Name: {1}\nVersion: {2}\nLast Updated: {3:MM/dd/yyyy HH:mm}\n\n", sDividerMiddle, MyAssembly.Location, MyAssembly.GetName.Version.ToString, File.GetLastWriteTime(MyAssembly.Location)).Replace("\n", vbNewLine)
            MyAssembly = Nothing
            _FullMsg &= String.Format("{0}\n\nThe detailed error message was:\n\n{1}\n\n", sDividerMiddle, _Ex.ToString).Replace("\n", vbNewLine)
        End If

        Try
            ' Opening with append set to True adds each report below earlier ones; the top divider
            ' of "=" characters separates the entries.
            Dim LogFileTextWriter As StreamWriter = New StreamWriter(_LogFile, True)
            LogFileTextWriter.WriteLine(_FullMsg)
            LogFileTextWriter.Close()
            LogFileTextWriter.Dispose()
        Catch ex As Exception
            ' The log cannot be written here; the error is still shown on the form.
        End Try

        btnClose.Select()

    End Sub

    Private Sub lnkCopy_Click(sender As System.Object, e As System.EventArgs) Handles lnkCopy.Click
        Try
            ' Passing False means the clipboard copy is not kept after the application exits.
            Clipboard.SetDataObject(_FullMsg, False)
        Catch ex As Exception
            MessageBox.Show("Unable to copy to clipboard.", "BMDUtil Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkDetail_Click(sender As System.Object, e As System.EventArgs) Handles lnkDetail.Click
        MessageBox.Show(StringFormat(_Ex.ToString), "BMDUtil Error Details", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub lnkLogFile_Click(sender As System.Object, e As System.EventArgs) Handles lnkLogFile.Click
        ' This opens the log file with whatever program the system associates with it.
        Process.Start(_LogFile)
    End Sub

End Class
