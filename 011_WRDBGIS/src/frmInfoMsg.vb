''' <summary>
''' Shows a modal information message that the user can turn off for each caption. When the hide box
''' is ticked, closing the form saves a setting under the caption in the InfoMsgHidden section. On
''' later loads the form closes itself at once if that setting is already true. ShowInfoMsg creates,
''' centers, shows and disposes the form, then returns whether the message is still enabled. The
''' form is laid out while transparent and becomes visible only after its height fits the text.
''' </summary>
Public Class frmInfoMsg

    Public Sub New(Caption As String, MessageTextFormat As String, ParamArray Args() As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = Caption
        ' CRLF is first reduced to CR and every CR then becomes CRLF, so lone CRs, CRLFs and
        ' literal "\n" all end up as CRLF before Args are applied.
        Me.lblInfo.Text = modCommon.StringFormat( _
                              MessageTextFormat.Replace(vbCrLf, vbCr).Replace(vbCr, vbCrLf).Replace("\n", vbCrLf), _
                              Args)

        ' The form stays fully transparent until Load has resized it.
        Me.Opacity = 0.0
    End Sub
    Friend Shared Function ShowInfoMsg( _
                                Caption As String, _
                                MessageTextFormat As String, _
                                ParamArray Args() As String) _
                            As Boolean

        Dim frmInfo As New frmInfoMsg(Caption, MessageTextFormat, Args)
        frmInfo.StartPosition = FormStartPosition.CenterScreen
        Application.UseWaitCursor = False
        frmInfo.ShowDialog()
        frmInfo.Dispose()
        ' True means the hide setting for this caption is still false.
        Return Not CBool(GetSetting("WRDBGIS", SECTIONNAME, Caption, CStr(False)))
    End Function

    ''' <summary>
    ''' For debugging
    ''' </summary>
    Friend Shared Sub ResetAllInfoMsgs()
        Try
            DeleteSetting("WRDBGIS", SECTIONNAME)
        Catch ex As Exception

        End Try
    End Sub

    Friend Shared Function InfoMsgHidden(Caption As String) As Boolean
        Return GetSetting("WRDBGIS", SECTIONNAME, Caption, CStr(False))
    End Function


    Private Sub frmInfoBox_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If chkHide.Checked Then
            ' The key is Me.Text, the caption, so it matches the key read in Load and ShowInfoMsg.
            SaveSetting("WRDBGIS", SECTIONNAME, Me.Text, chkHide.Checked)
        End If
    End Sub
    Friend Const SECTIONNAME = "InfoMsgHidden"
    Private Sub frmInfoBox_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim intHeight As Integer = Me.Size.Height
        If GetSetting("WRDBGIS", SECTIONNAME, Me.Text, CStr(False)) Then
            Me.Close()
        Else
            'Adjust height of label
            Dim intTextHeight As Integer = TextRenderer.MeasureText(lblInfo.Text, lblInfo.Font, New System.Drawing.Size(lblInfo.Width, Integer.MaxValue), TextFormatFlags.WordBreak Or TextFormatFlags.WordEllipsis).Height
            Using g As System.Drawing.Graphics = lblInfo.CreateGraphics()
                ' This measurement plus five pixels replaces the TextRenderer height above.
                intTextHeight = CInt(g.MeasureString(lblInfo.Text, lblInfo.Font, lblInfo.Width).Height + 5)
            End Using
            lblInfo.Height = intTextHeight
            ' Three button heights of space are left below the text.
            Me.ClientSize = New System.Drawing.Size(Me.Width, intTextHeight + (btnClose.Height * 3))
            ' The form moves up by half of its height gain so it stays centered; for example,
            ' growing by 100 pixels moves it up by 50.
            Me.Location = New Point(Me.Location.X, Me.Location.Y - ((Me.Size.Height - intHeight) / 2))
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            Me.Opacity = 100.0
        End If
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
