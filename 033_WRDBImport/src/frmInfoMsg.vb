Imports System.Windows.Forms
Imports System.ComponentModel
Imports WRDB.Data

Partial Public Class frmInfoMsg


    ''' <summary>
    ''' The name of the section in the registry
    ''' </summary>
    ''' <remarks></remarks>
    Friend Const SECTIONNAME As String = "InfoMsgHidden"

    ''' <summary>
    ''' Displays an informational message
    ''' </summary>
    ''' <param name="Caption">The caption of the form/group.</param>
    ''' <param name="MessageTextFormat">The message to be displayed.</param>
    ''' <param name="Args">Arguments to be used in the message strings</param>
    ''' <returns>Returns true if form was shown</returns>
    ''' <remarks></remarks>
    Friend Shared Function ShowInfoMsg(ByVal Caption As String, ByVal MessageTextFormat As String, ByVal ParamArray Args As Object()) As Boolean


        ' If this caption is already hidden, Load closes the form before it appears and ShowDialog
        ' returns at once.
        Dim oInfoBox As New frmInfoMsg(Caption, MessageTextFormat, Args)
        oInfoBox.StartPosition = FormStartPosition.CenterScreen
        Application.UseWaitCursor = False
        oInfoBox.ShowDialog()
        oInfoBox.Dispose()
        ' The setting is read after the dialog closes, so ticking Hide during this showing also
        ' makes this return False.
        Return Not CBool(GetSetting("WRDBImport", SECTIONNAME, Caption, False))

    End Function

    ''' <summary>
    ''' Removing the whole section makes every notice show again. DeleteSetting throws when the
    ''' section does not exist yet.
    ''' </summary>
    Friend Shared Sub ResetAllInfoMsgs()

        Try
            DeleteSetting("WRDBImport", SECTIONNAME)
        Catch ex As Exception
            'Ignore errors
        End Try

    End Sub

    ''' <summary>
    ''' The caption is the key, so all notices sharing a caption share one hidden flag. The stored
    ''' string "True" converts to Boolean here.
    ''' </summary>
    Friend Shared Function InfoMsgHidden(ByVal Caption As String) As Boolean
        Return GetSetting("WRDBImport", SECTIONNAME, Caption, False)
    End Function

    Private Sub frmInfoBox_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If chkHide.Checked Then
            ' Me.Text holds the caption, the same key that ShowInfoMsg and InfoMsgHidden read. An
            ' entry is only ever written, never cleared, from this form.
            SaveSetting("WRDBImport", SECTIONNAME, Me.Text, chkHide.Checked)
        End If
    End Sub

    Private Sub frmInfoBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Kept so the form can be shifted up by half its growth and stay roughly centred.
        Dim iOrigHeight As Integer = Me.Size.Height

        'Do not run  the form if we have turned it off
        If GetSetting("WRDBImport", SECTIONNAME, Me.Text, False) Then Close() : Exit Sub

        'Get height of text using TextRenderer.
        Dim iHeight = TextRenderer.MeasureText(lblInfo.Text, lblInfo.Font, New Size(lblInfo.Width, Integer.MaxValue), TextFormatFlags.WordBreak Or TextFormatFlags.WordEllipsis).Height

        'Use Graphics MeasureString to measure actual text height required. Seems pretty similar in accuracy to measuretext but might have a slight edge
        'See http://msdn.microsoft.com/en-us/library/647s37y3(v=vs.71).aspx
        'for details as to what MeasureString does and does not measure
        Using g As Graphics = lblInfo.CreateGraphics()
            iHeight = CInt(g.MeasureString(lblInfo.Text, lblInfo.Font, lblInfo.Width).Height + 5)
        End Using
        ' For example, text measuring 60 px gives a 65 px label and a client height of 65 + 3 × 27
        ' = 146.
        lblInfo.Height = iHeight

        'Set Height To Text Height + space for bottom buttons and padding 
        Me.ClientSize = New Size(Me.Width, iHeight + (btnClose.Height * 3))
        'Move vertically up by half the amount that we resized
        Me.Location = New Point(Me.Location.X, CInt(Me.Location.Y - ((Me.Size.Height - iOrigHeight) / 2)))
        ' Fixed only after sizing, so the user cannot resize away from the measured height.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        ' Opacity runs from 0 to 1; larger values are clamped to fully opaque.
        Me.Opacity = 100.0
    End Sub

    ''' <summary>
    ''' btnClose already returns Cancel from ShowDialog; calling Close also covers a form shown
    ''' without ShowDialog.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Creates an information message form object
    ''' </summary>
    ''' <param name="Caption">The caption of the form.</param>
    ''' <param name="MessageTextFormat">The message to be displayed.</param>
    ''' <param name="Args">Arguments to be used in the message strings</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Caption As String, ByVal MessageTextFormat As String, ByVal ParamArray Args As Object())

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = Caption
        ' Only the format string has its \n markers converted, so text passed in Args keeps any
        ' literal \n as it is.
        Me.lblInfo.Text = StringFormat(MessageTextFormat.Replace(vbCrLf, vbCr).Replace(vbCr, vbNewLine).Replace("\n", vbNewLine), Args)
        'Make this invisible because we start it here and display it on the load event after we know how
        'strinsg great the message is. Otherwise it will start to display at correct size then jump to the 
        'correct location and this is ugly.
        Me.Opacity = 0.0

    End Sub

End Class
