''' <summary>
''' Options of Send to Image: the destination, the layout, and an exact size and resolution.
''' </summary>
Public Class frmImage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The destinations, in the order of cboFormat's items.
    ''' </summary>
    Friend Enum enumFormat
        ''' <summary>
        ''' The values count up from 0 to 4 in the same order as cboFormat's items, so an enumFormat
        ''' value is used directly as the combo's SelectedIndex; reordering either list changes what
        ''' a saved Format number selects.
        ''' </summary>
        Metafile
        Bitmap
        File
        Application
        Word
    End Enum

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboLayout As System.Windows.Forms.ComboBox
    Friend WithEvents chkAllGraphs As System.Windows.Forms.CheckBox
    Friend WithEvents chkResize As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtResolution As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboFormat = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboLayout = New System.Windows.Forms.ComboBox()
        Me.chkAllGraphs = New System.Windows.Forms.CheckBox()
        Me.chkResize = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtResolution = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Send to:"
        '
        'cboFormat
        '
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.Items.AddRange(New Object() {"Clipboard as Metafile", "Clipboard as Bitmap", "Image File", "Other Application (Paste)", "Word Document"})
        Me.cboFormat.Location = New System.Drawing.Point(110, 12)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(220, 21)
        Me.cboFormat.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Page layout:"
        '
        'cboLayout
        '
        Me.cboLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayout.Location = New System.Drawing.Point(110, 40)
        Me.cboLayout.Name = "cboLayout"
        Me.cboLayout.Size = New System.Drawing.Size(220, 21)
        Me.cboLayout.TabIndex = 1
        '
        'chkAllGraphs
        '
        Me.chkAllGraphs.AutoSize = True
        Me.chkAllGraphs.Location = New System.Drawing.Point(110, 68)
        Me.chkAllGraphs.Name = "chkAllGraphs"
        Me.chkAllGraphs.TabIndex = 2
        Me.chkAllGraphs.Text = "Send &all graph tabs"
        '
        'chkResize
        '
        Me.chkResize.AutoSize = True
        Me.chkResize.Location = New System.Drawing.Point(12, 96)
        Me.chkResize.Name = "chkResize"
        Me.chkResize.TabIndex = 3
        Me.chkResize.Text = "Use &exact size (inches) and resolution (dots per inch):"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Width:"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(80, 120)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(50, 20)
        Me.txtWidth.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(140, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Height:"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(190, 120)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(50, 20)
        Me.txtHeight.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(250, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "DPI:"
        '
        'txtResolution
        '
        Me.txtResolution.Location = New System.Drawing.Point(280, 120)
        Me.txtResolution.Name = "txtResolution"
        Me.txtResolution.Size = New System.Drawing.Size(50, 20)
        Me.txtResolution.TabIndex = 6
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(12, 154)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(80, 26)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "&Help"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(164, 154)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(250, 154)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'frmImage
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(344, 192)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.cboFormat, Me.Label2, Me.cboLayout, Me.chkAllGraphs, Me.chkResize, Me.Label3, Me.txtWidth, Me.Label4, Me.txtHeight, Me.Label5, Me.txtResolution, Me.btnHelp, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send to Image"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region

    ''' <summary>
    ''' The layouts are "(Single graph)" and every named layout; the last choices come back from
    ''' the settings the graph window saves.
    ''' </summary>
    Private Sub frmImage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The current text is read before the list is rebuilt; if it is not among the new items,
        ' IndexOf returns -1 and Math.Max falls back to index 0, "(Single graph)".
        Dim Current As String = cboLayout.Text
        cboLayout.Items.Clear()
        cboLayout.Items.Add("(Single graph)")
        For Each Name As String In Layouts.Keys
            cboLayout.Items.Add(Name)
        Next
        cboLayout.SelectedIndex = Math.Max(0, cboLayout.Items.IndexOf(Current))
        ' The saved Format is an integer index that must fall between 0 and 4. With no saved
        ' value, the default is the Bitmap item (index 1).
        cboFormat.SelectedIndex = CInt(GetSetting(REGAPP, "SendToImage", "Format", CStr(CInt(enumFormat.Bitmap))))
        chkResize.Checked = CBool(GetSetting(REGAPP, "SendToImage", "Resize", "False"))
        txtResolution.Text = GetSetting(REGAPP, "SendToImage", "Resolution", "300")
        txtWidth.Text = GetSetting(REGAPP, "SendToImage", "Width", "6.5")
        txtHeight.Text = GetSetting(REGAPP, "SendToImage", "Height", "4")
        ' Setting Checked raises CheckedChanged only when the value actually changes, so the
        ' handler is called directly to make the text boxes' Enabled state match the loaded
        ' setting.
        chkResize_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The width, height and resolution boxes can be edited only while the exact size option is
    ''' checked.
    ''' </summary>
    Private Sub chkResize_CheckedChanged(sender As Object, e As EventArgs) Handles chkResize.CheckedChanged
        txtWidth.Enabled = chkResize.Checked
        txtHeight.Enabled = chkResize.Checked
        txtResolution.Enabled = chkResize.Checked
    End Sub

    ''' <summary>
    ''' btnOK has DialogResult OK, so the form closes after this handler runs; the width and height
    ''' are stored as typed and read back in Load.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        SaveSetting(REGAPP, "SendToImage", "Width", txtWidth.Text)
        SaveSetting(REGAPP, "SendToImage", "Height", txtHeight.Text)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.Graph, enumHelpTopics.graph_sendimage)
    End Sub

End Class
