Imports System.Windows.Forms
Imports System.IO
Imports System.Environment
Imports System.Reflection

Partial Public Class frmError

    ''' <summary>
    ''' _FullMsg is the text both logged and copied to the clipboard; _ErrorDetails stays Nothing
    ''' when no exception is given.
    ''' </summary>
    Private _ErrorText As String
    Private _ErrorDetails As String
    Private _FullMsg As String
    Private _LogFile As String

    Private _Ex As Exception

    ''' <summary>
    ''' ErrorText may carry the literal two-character sequences \n and \t, which are turned into
    ''' real line breaks and tabs when the form loads.
    ''' </summary>
    Public Sub New(ByVal ErrorText As String, ByVal Ex As Exception)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        If Me.DesignMode Then Exit Sub
        ' Add any initialization after the InitializeComponent() call.
        Dim AssemblyName As Object = My.Application.Info.AssemblyName
        Dim Version As Version = Reflection.Assembly.GetExecutingAssembly().GetName().Version
        lblHeading.Text = String.Format("An error has occurred in WRDB at {0:g}", Now)
        lblVersion.Text = String.Format("Assembly: {0}; Version: {1}", AssemblyName, Version.ToString(4))
        Version = Nothing

        _ErrorText = ErrorText
        _Ex = Ex

        'Contains the name of the log file that holds the error save
        _LogFile = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Error.log"

    End Sub

    Private Sub frmError_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Exit Sub
        'Contains the text displayed at the start Of the error message dialog
        Dim strHeading As String = "".PadRight(50, "=")
        Dim strDetailHeading As String = "".PadRight(50, "~")

        ' VB strings have no escapes, so "\n" here matches a backslash followed by n, not a
        ' newline.
        txtErrorMsg.Text = _ErrorText.Replace("\n", vbNewLine).Replace("\t", vbTab)

        ' The format strings use the same literal \n markers and are converted in one pass
        ' afterwards. Any \n inside _ErrorText is converted too.
        _FullMsg = String.Format("{0}\n\n{1}:\n\n{2}\n\n{3}\n\n", strHeading, lblHeading.Text, lblVersion.Text, _ErrorText).Replace("\n", vbNewLine).Replace("\t", vbTab)

        If _Ex Is Nothing Then
            lnkDetail.Visible = False
        Else
            'Make sure the detailed error message is in the same format as the standard error message
            txtErrorMsg.Text &= IIf(txtErrorMsg.Text = "", "", " ") & _Ex.Message.Replace(vbNewLine, vbCr).Replace(vbCr, vbNewLine).Replace("\n", vbNewLine)
            With Assembly.GetExecutingAssembly()
                _FullMsg &= String.Format("{0}\n\nInformation about the executing assembly:\n\nFull Name: {1}\nVersion: {2}\nLast Updated: {3:g}", strDetailHeading, .Location, .GetName().Version.ToString(), File.GetLastWriteTime(.Location)).Replace("\n", vbNewLine)
            End With
            _ErrorDetails = String.Format("\n\n{0}\n\nThe detailed error message was:\n\n{1}\n\n", StrDup(50, "="), _Ex.ToString()).Replace("\n", vbNewLine)
            ' Walks down to the innermost exception, so _Ex no longer holds the exception passed
            ' in once the form has loaded.
            While (_Ex.InnerException IsNot Nothing)
                _Ex = _Ex.InnerException
                _ErrorDetails &= String.Format("{0}\n\nThe next level inner exception was:\n\n{1}\n\n", strDetailHeading, _Ex.ToString()).Replace("\n", vbNewLine)
            End While
        End If

        ' Appending Nothing adds no text, so this is harmless when there was no exception.
        txtErrorMsg.Text &= _ErrorDetails
        _FullMsg &= _ErrorDetails

        'StreamWriter holds the "stream" Of messages passed to it that it writes to a text file. See lines below
        Dim logStream As IO.StreamWriter
        'Append true puts the message at the end of the file
        logStream = New IO.StreamWriter(_LogFile, True)

        'Write out the error log message to the file
        logStream.WriteLine(_FullMsg)

        ' Closing flushes the buffered text. The log is appended to on every load, so it grows
        ' with each error shown.
        logStream.Close()
        logStream.Dispose()

        ' Gives focus to Close so that Enter dismisses the dialog; the message box has TabStop
        ' off.
        btnClose.Select()

    End Sub
    Private Sub lnkCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkCopy.Click
        Try
            ' False means the text is not kept on the clipboard after the application exits. The
            ' clipboard can be held by another process, hence the catch.
            Clipboard.SetDataObject(_FullMsg, False)
        Catch ex As Exception
            MessageBox.Show("Unable to copy to clipboard.", "WRDB Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkDetail.Click
        ' The link is hidden when no exception was given, so the details are set whenever this
        ' runs.
        MessageBox.Show(_ErrorDetails, "WRDB Error Details", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub lnkLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkLogFile.Click
        ' Opens the log in whatever program the shell associates with .log files.
        System.Diagnostics.Process.Start(_LogFile)
    End Sub
End Class
