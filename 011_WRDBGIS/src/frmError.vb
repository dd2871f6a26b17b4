' Shows an error dialog for a message and an optional exception, and appends a full report to
' Error.log in the user's application data folder. The constructor fills the heading and version
' labels and stores the inputs. The Load handler then builds the on-screen text and the report
' from those labels and fields, and writes the log. The copy link puts that report on the
' clipboard, so it relies on Load having run first.
Imports System.Windows.Forms
Imports System.IO

Public Class frmError
    Private _ErrorText As String
    Private _FullMsg As String
    Private _Ex As Exception
    Private _LogFile As String

    Public Sub New(ByVal ErrorText As String, ByVal Ex As Exception)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        If Me.DesignMode Then
            Return
        End If

        Dim CurrVersion As System.Version = Reflection.Assembly.GetExecutingAssembly.GetName.Version

        'Set version text
        lblHeading.Text = StringFormat("An error has occurred in WRDB at {0}", Now.ToString(MyDateTimeFormat))
        lblVersion.Text = StringFormat("Assembly: {4}; Version: {0}.{1}.{2}.{3}.", CurrVersion.Major, CurrVersion.Minor, CurrVersion.Build, CurrVersion.Revision, Reflection.Assembly.GetExecutingAssembly.GetName.Name)
        CurrVersion = Nothing
        _ErrorText = ErrorText
        _Ex = Ex
        _LogFile = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Error.log"
    End Sub

    Private Sub frmError_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then
            Return
        End If

        ' Each rule is 80 characters long: the '=' rule opens the report and the '_' rule
        ' separates the assembly and exception sections.
        Dim Header1 As String = "".PadRight(80, "="c)
        Dim Header2 As String = "".PadRight(80, "_"c)

        ' VB does not treat backslash-n and backslash-t as escapes, so these two-character
        ' sequences are replaced here with CRLF and tab.
        txtErrorMsg.Text = _ErrorText.Replace("\n", vbCrLf).Replace("\t", vbTab)

        'Update full error message
        _FullMsg = String.Format("{0}\n\n{1}\n\n{2}\n\n{3}\n\n", Header1, lblHeading.Text, lblVersion.Text, _ErrorText).Replace("\n", vbCrLf).Replace("\t", vbTab)

        If _Ex Is Nothing Then
            lnkDetail.Visible = False
        Else
            ' The first Replace turns each CRLF into CR and the second expands every CR back to
            ' CRLF, so CRLF and lone CR both end as one CRLF.
            txtErrorMsg.Text &= String.Format("\n\nError Message:\n\n{0}", _Ex.Message.Replace(vbCrLf, vbCr).Replace(vbCr, vbCrLf)).Replace("\n", vbCrLf)
            Dim ThisAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly

            'Get some basic information about the executing assembly
            _FullMsg &= String.Format("{0}\n\nInformation about the executing assembly:\n\nFull Name: {1}\nVersion: {2}\nLast Updated: {3}\n\n", Header2, ThisAssembly.Location, ThisAssembly.GetName.Version.ToString(), File.GetLastWriteTime(ThisAssembly.Location).ToString(MyDateTimeFormat)).Replace("\n", vbCrLf)
            ThisAssembly = Nothing

            'Add exception string.
            _FullMsg &= String.Format("{0}\n\nThe detailed error message was:\n\n{1}\n\n", Header2, _Ex.ToString()).Replace("\n", vbCrLf)
        End If

        'Write the complete error message to the application log file
        'Exceptions are not caught as there is nothing we can do if the log file is not available
        Dim LogFileWriter As New StreamWriter(_LogFile, True)
        ' The writer was opened in append mode, so each error adds to the log instead of
        ' overwriting it.
        LogFileWriter.WriteLine(_FullMsg)
        LogFileWriter.Close()
        LogFileWriter.Dispose()

        btnClose.Select()
    End Sub

    Private Sub lnkCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkCopy.Click
        Try
            ' Passing False means the text is not kept on the clipboard after the application
            ' exits.
            Clipboard.SetDataObject(_FullMsg, False)
        Catch ex As Exception
            MessageBox.Show("Unable to copy to clipboard.", "WRDB Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkDetail.Click
        ' This link is hidden when no exception was given, so _Ex is set whenever it can be
        ' clicked.
        MessageBox.Show(StringFormat(_Ex.ToString()), "WRDB Error Details", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub lnkLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkLogFile.Click
        ' Opens the log with whatever program the shell associates with .log files.
        System.Diagnostics.Process.Start(_LogFile)
    End Sub

End Class
