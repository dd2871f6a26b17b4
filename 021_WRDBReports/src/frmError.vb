#Region "File Documentation"

''' ****************************************************************************
''' Filename:    frmError.vb
''' 
''' Project:     WRDB Reports
'''
''' Purpose:     A form for error display
''' 
''' Inherits:    System.Windows.Forms.Form
''' ****************************************************************************

#End Region

#Region "Namespace Imports"

Option Explicit On 

#End Region

#Region "Namespace Declaration"

''' <summary>
''' Shows an error message and its exception chain in a dialog, and appends a report to Error.log in
''' the user's application data folder. The constructor stores the message, exception and log path,
''' and fills the heading and version labels. Load then builds three things: the visible text, the
''' full report (with an assembly section) and the detail text. It builds the detail text by walking
''' the inner exceptions, and writes the report to the log. The links copy the report, show the
''' details or open the log.
''' </summary>
Public Class frmError

#Region " Private Variables "

    Private _ErrorText As String
    Private _ErrorDetails As String
    Private _FullMsg As String
    Private _LogFile As String
    Private _Ex As Exception

#End Region

#Region " Constructors "

    Public Sub New(ByVal ErrorText As String, ByVal Ex As System.Exception)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Me.DesignMode Then Exit Sub

        Dim version As System.Version = Reflection.Assembly.GetExecutingAssembly().GetName().Version()
        lblHeading.Text = String.Format("An error has occurred in WRDB at {0:g}", Now)
        lblVersion.Text = String.Format("Assembly: {4}; Version: {0}.{1}.{2}.{3}.", version.Major, version.Minor, version.Build, version.Revision, Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        version = Nothing

        _ErrorText = ErrorText
        _Ex = Ex
        _LogFile = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Error.log"

    End Sub

#End Region

#Region " Event Handlers "

    Private Sub frmError_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.DesignMode Then Exit Sub

        Dim sep As String = "".PadRight(50, "="c)
        Dim sep2 As String = "".PadRight(50, "~"c)

        ' Literal "\n" and "\t" in the text are two-character markers, so they are turned into
        ' real line breaks and tabs here; the format strings below use the same markers.
        txtErrorMsg.Text = _ErrorText.Replace("\n", vbCrLf).Replace("\t", vbTab)
        _FullMsg = String.Format("{0}\n\n{1}:\n\n{2}\n\n{3}\n\n", sep, lblHeading.Text, lblVersion.Text, _ErrorText).Replace("\n", vbCrLf).Replace("\t", vbTab)

        If _Ex Is Nothing Then
            lnkDetail.Visible = False
        Else
            ' Adds the exception message after a space when caller text exists. Both CrLf and lone
            ' Cr endings become CrLf: for example, "a" Cr "b" becomes "a" CrLf "b".
            txtErrorMsg.Text &= IIf(txtErrorMsg.Text = "", "", " ") & _Ex.Message.Replace(vbCrLf, vbCr).Replace(vbCr, vbCrLf).Replace("\n", vbCrLf)

            Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()

            _FullMsg += String.Format("{0}\n\nInformation about the executing assembly:\n\nFull Name: {1}\nVersion: {2}\nLast Updated: {3:g}", sep2, asm.Location, asm.GetName().Version.ToString, System.IO.File.GetLastWriteTime(asm.Location)).Replace("\n", vbCrLf)
            asm = Nothing

            _ErrorDetails = String.Format("\n\n{0}\n\nThe detailed error message was:\n\n{1}\n\n", sep, _Ex.ToString()).Replace("\n", vbCrLf)

            ' Each inner exception adds a tilde-separated block, so a chain of three gives the
            ' outer text plus two "next level" blocks.
            Do While Not _Ex.InnerException Is Nothing
                _Ex = _Ex.InnerException
                _ErrorDetails &= String.Format("{0}\n\nThe next level inner exception was:\n\n{1}\n\n", sep2, _Ex.ToString()).Replace("\n", vbCrLf)
            Loop
        End If

        ' When no exception was passed, the details stay Nothing and nothing is appended.
        txtErrorMsg.Text &= _ErrorDetails
        _FullMsg &= _ErrorDetails
        ' Opened in append mode, so each error adds a block to the log rather than replacing it.
        Dim sw As New System.IO.StreamWriter(_LogFile, True)
        sw.WriteLine(_FullMsg)
        sw.Close()
        sw.Dispose()

        btnClose.Select()

    End Sub

    Private Sub lnkCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkCopy.Click
        Try
            ' Passing False means the copied text is not kept on the clipboard after the
            ' application exits.
            Clipboard.SetDataObject(_FullMsg, False)
        Catch ex As Exception
            MessageBox.Show("Unable to copy to clipboard.", "WRDB Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkDetail.Click
        MessageBox.Show(_ErrorDetails, "WRDB Error Details", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub lnkLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkLogFile.Click
        System.Diagnostics.Process.Start(_LogFile)
    End Sub

#End Region

End Class
#End Region
