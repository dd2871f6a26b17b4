<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmQuery
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblStationID = New System.Windows.Forms.Label()
        Me.txtStationID = New System.Windows.Forms.TextBox()
        Me.btnStationID = New System.Windows.Forms.Button()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.txtDateTime = New System.Windows.Forms.TextBox()
        Me.btnDateTime = New System.Windows.Forms.Button()
        Me.lblPCode = New System.Windows.Forms.Label()
        Me.txtPCode = New System.Windows.Forms.TextBox()
        Me.btnPCode = New System.Windows.Forms.Button()
        Me.lblCCode = New System.Windows.Forms.Label()
        Me.txtCCode = New System.Windows.Forms.TextBox()
        Me.btnCCode = New System.Windows.Forms.Button()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.txtResult = New System.Windows.Forms.TextBox()
        Me.btnResult = New System.Windows.Forms.Button()
        Me.lblLEWPct = New System.Windows.Forms.Label()
        Me.txtLEWPct = New System.Windows.Forms.TextBox()
        Me.btnLEWPct = New System.Windows.Forms.Button()
        Me.lblDepthM = New System.Windows.Forms.Label()
        Me.txtDepthM = New System.Windows.Forms.TextBox()
        Me.btnDepthM = New System.Windows.Forms.Button()
        Me.lblRCode = New System.Windows.Forms.Label()
        Me.txtRCode = New System.Windows.Forms.TextBox()
        Me.btnRCode = New System.Windows.Forms.Button()
        Me.lblQCode = New System.Windows.Forms.Label()
        Me.txtQCode = New System.Windows.Forms.TextBox()
        Me.btnQCode = New System.Windows.Forms.Button()
        Me.lblLCode = New System.Windows.Forms.Label()
        Me.txtLCode = New System.Windows.Forms.TextBox()
        Me.btnLCode = New System.Windows.Forms.Button()
        Me.lblSCode = New System.Windows.Forms.Label()
        Me.txtSCode = New System.Windows.Forms.TextBox()
        Me.btnSCode = New System.Windows.Forms.Button()
        Me.lblValidated = New System.Windows.Forms.Label()
        Me.txtValidated = New System.Windows.Forms.TextBox()
        Me.btnValidated = New System.Windows.Forms.Button()
        Me.lblTrackID = New System.Windows.Forms.Label()
        Me.txtTrackID = New System.Windows.Forms.TextBox()
        Me.btnTrackID = New System.Windows.Forms.Button()
        Me.lblOwner = New System.Windows.Forms.Label()
        Me.txtOwner = New System.Windows.Forms.TextBox()
        Me.btnOwner = New System.Windows.Forms.Button()
        Me.lblCreateUpdate = New System.Windows.Forms.Label()
        Me.txtCreateUpdate = New System.Windows.Forms.TextBox()
        Me.btnCreateUpdate = New System.Windows.Forms.Button()
        Me.lblOption = New System.Windows.Forms.Label()
        Me.cboOption = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblStationID
        '
        Me.lblStationID.Location = New System.Drawing.Point(12, 15)
        Me.lblStationID.Name = "lblStationID"
        Me.lblStationID.Size = New System.Drawing.Size(100, 20)
        Me.lblStationID.Text = "Station ID:"
        '
        'txtStationID
        '
        Me.txtStationID.Location = New System.Drawing.Point(118, 12)
        Me.txtStationID.Name = "txtStationID"
        Me.txtStationID.Size = New System.Drawing.Size(300, 20)
        Me.txtStationID.Text = ""
        '
        'btnStationID
        '
        Me.btnStationID.Location = New System.Drawing.Point(424, 11)
        Me.btnStationID.Name = "btnStationID"
        Me.btnStationID.Size = New System.Drawing.Size(30, 22)
        Me.btnStationID.Text = "..."
        Me.btnStationID.Tag = "Station_ID"
        '
        'lblDateTime
        '
        Me.lblDateTime.Location = New System.Drawing.Point(12, 42)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(100, 20)
        Me.lblDateTime.Text = "Date/Time:"
        '
        'txtDateTime
        '
        Me.txtDateTime.Location = New System.Drawing.Point(118, 39)
        Me.txtDateTime.Name = "txtDateTime"
        Me.txtDateTime.Size = New System.Drawing.Size(300, 20)
        Me.txtDateTime.Text = ""
        '
        'btnDateTime
        '
        Me.btnDateTime.Location = New System.Drawing.Point(424, 38)
        Me.btnDateTime.Name = "btnDateTime"
        Me.btnDateTime.Size = New System.Drawing.Size(30, 22)
        Me.btnDateTime.Text = "..."
        Me.btnDateTime.Tag = "Date_Time"
        '
        'lblPCode
        '
        Me.lblPCode.Location = New System.Drawing.Point(12, 69)
        Me.lblPCode.Name = "lblPCode"
        Me.lblPCode.Size = New System.Drawing.Size(100, 20)
        Me.lblPCode.Text = "PCode:"
        '
        'txtPCode
        '
        Me.txtPCode.Location = New System.Drawing.Point(118, 66)
        Me.txtPCode.Name = "txtPCode"
        Me.txtPCode.Size = New System.Drawing.Size(300, 20)
        Me.txtPCode.Text = ""
        '
        'btnPCode
        '
        Me.btnPCode.Location = New System.Drawing.Point(424, 65)
        Me.btnPCode.Name = "btnPCode"
        Me.btnPCode.Size = New System.Drawing.Size(30, 22)
        Me.btnPCode.Text = "..."
        Me.btnPCode.Tag = "PCode"
        '
        'lblCCode
        '
        Me.lblCCode.Location = New System.Drawing.Point(12, 96)
        Me.lblCCode.Name = "lblCCode"
        Me.lblCCode.Size = New System.Drawing.Size(100, 20)
        Me.lblCCode.Text = "CCode:"
        '
        'txtCCode
        '
        Me.txtCCode.Location = New System.Drawing.Point(118, 93)
        Me.txtCCode.Name = "txtCCode"
        Me.txtCCode.Size = New System.Drawing.Size(300, 20)
        Me.txtCCode.Text = ""
        '
        'btnCCode
        '
        Me.btnCCode.Location = New System.Drawing.Point(424, 92)
        Me.btnCCode.Name = "btnCCode"
        Me.btnCCode.Size = New System.Drawing.Size(30, 22)
        Me.btnCCode.Text = "..."
        Me.btnCCode.Tag = "CCode"
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(12, 123)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(100, 20)
        Me.lblResult.Text = "Result:"
        '
        'txtResult
        '
        Me.txtResult.Location = New System.Drawing.Point(118, 120)
        Me.txtResult.Name = "txtResult"
        Me.txtResult.Size = New System.Drawing.Size(300, 20)
        Me.txtResult.Text = ""
        '
        'btnResult
        '
        Me.btnResult.Location = New System.Drawing.Point(424, 119)
        Me.btnResult.Name = "btnResult"
        Me.btnResult.Size = New System.Drawing.Size(30, 22)
        Me.btnResult.Text = "..."
        Me.btnResult.Tag = "Result"
        '
        'lblLEWPct
        '
        Me.lblLEWPct.Location = New System.Drawing.Point(12, 150)
        Me.lblLEWPct.Name = "lblLEWPct"
        Me.lblLEWPct.Size = New System.Drawing.Size(100, 20)
        Me.lblLEWPct.Text = "LEW Pct:"
        '
        'txtLEWPct
        '
        Me.txtLEWPct.Location = New System.Drawing.Point(118, 147)
        Me.txtLEWPct.Name = "txtLEWPct"
        Me.txtLEWPct.Size = New System.Drawing.Size(300, 20)
        Me.txtLEWPct.Text = ""
        '
        'btnLEWPct
        '
        Me.btnLEWPct.Location = New System.Drawing.Point(424, 146)
        Me.btnLEWPct.Name = "btnLEWPct"
        Me.btnLEWPct.Size = New System.Drawing.Size(30, 22)
        Me.btnLEWPct.Text = "..."
        Me.btnLEWPct.Tag = "LEW_Pct"
        '
        'lblDepthM
        '
        Me.lblDepthM.Location = New System.Drawing.Point(12, 177)
        Me.lblDepthM.Name = "lblDepthM"
        Me.lblDepthM.Size = New System.Drawing.Size(100, 20)
        Me.lblDepthM.Text = "Depth (m):"
        '
        'txtDepthM
        '
        Me.txtDepthM.Location = New System.Drawing.Point(118, 174)
        Me.txtDepthM.Name = "txtDepthM"
        Me.txtDepthM.Size = New System.Drawing.Size(300, 20)
        Me.txtDepthM.Text = ""
        '
        'btnDepthM
        '
        Me.btnDepthM.Location = New System.Drawing.Point(424, 173)
        Me.btnDepthM.Name = "btnDepthM"
        Me.btnDepthM.Size = New System.Drawing.Size(30, 22)
        Me.btnDepthM.Text = "..."
        Me.btnDepthM.Tag = "Depth_M"
        '
        'lblRCode
        '
        Me.lblRCode.Location = New System.Drawing.Point(12, 204)
        Me.lblRCode.Name = "lblRCode"
        Me.lblRCode.Size = New System.Drawing.Size(100, 20)
        Me.lblRCode.Text = "RCode:"
        '
        'txtRCode
        '
        Me.txtRCode.Location = New System.Drawing.Point(118, 201)
        Me.txtRCode.Name = "txtRCode"
        Me.txtRCode.Size = New System.Drawing.Size(300, 20)
        Me.txtRCode.Text = ""
        '
        'btnRCode
        '
        Me.btnRCode.Location = New System.Drawing.Point(424, 200)
        Me.btnRCode.Name = "btnRCode"
        Me.btnRCode.Size = New System.Drawing.Size(30, 22)
        Me.btnRCode.Text = "..."
        Me.btnRCode.Tag = "RCode"
        '
        'lblQCode
        '
        Me.lblQCode.Location = New System.Drawing.Point(12, 231)
        Me.lblQCode.Name = "lblQCode"
        Me.lblQCode.Size = New System.Drawing.Size(100, 20)
        Me.lblQCode.Text = "QCode:"
        '
        'txtQCode
        '
        Me.txtQCode.Location = New System.Drawing.Point(118, 228)
        Me.txtQCode.Name = "txtQCode"
        Me.txtQCode.Size = New System.Drawing.Size(300, 20)
        Me.txtQCode.Text = ""
        '
        'btnQCode
        '
        Me.btnQCode.Location = New System.Drawing.Point(424, 227)
        Me.btnQCode.Name = "btnQCode"
        Me.btnQCode.Size = New System.Drawing.Size(30, 22)
        Me.btnQCode.Text = "..."
        Me.btnQCode.Tag = "QCode"
        '
        'lblLCode
        '
        Me.lblLCode.Location = New System.Drawing.Point(12, 258)
        Me.lblLCode.Name = "lblLCode"
        Me.lblLCode.Size = New System.Drawing.Size(100, 20)
        Me.lblLCode.Text = "LCode:"
        '
        'txtLCode
        '
        Me.txtLCode.Location = New System.Drawing.Point(118, 255)
        Me.txtLCode.Name = "txtLCode"
        Me.txtLCode.Size = New System.Drawing.Size(300, 20)
        Me.txtLCode.Text = ""
        '
        'btnLCode
        '
        Me.btnLCode.Location = New System.Drawing.Point(424, 254)
        Me.btnLCode.Name = "btnLCode"
        Me.btnLCode.Size = New System.Drawing.Size(30, 22)
        Me.btnLCode.Text = "..."
        Me.btnLCode.Tag = "LCode"
        '
        'lblSCode
        '
        Me.lblSCode.Location = New System.Drawing.Point(12, 285)
        Me.lblSCode.Name = "lblSCode"
        Me.lblSCode.Size = New System.Drawing.Size(100, 20)
        Me.lblSCode.Text = "SCode:"
        '
        'txtSCode
        '
        Me.txtSCode.Location = New System.Drawing.Point(118, 282)
        Me.txtSCode.Name = "txtSCode"
        Me.txtSCode.Size = New System.Drawing.Size(300, 20)
        Me.txtSCode.Text = ""
        '
        'btnSCode
        '
        Me.btnSCode.Location = New System.Drawing.Point(424, 281)
        Me.btnSCode.Name = "btnSCode"
        Me.btnSCode.Size = New System.Drawing.Size(30, 22)
        Me.btnSCode.Text = "..."
        Me.btnSCode.Tag = "SCode"
        '
        'lblValidated
        '
        Me.lblValidated.Location = New System.Drawing.Point(12, 312)
        Me.lblValidated.Name = "lblValidated"
        Me.lblValidated.Size = New System.Drawing.Size(100, 20)
        Me.lblValidated.Text = "Validated:"
        '
        'txtValidated
        '
        Me.txtValidated.Location = New System.Drawing.Point(118, 309)
        Me.txtValidated.Name = "txtValidated"
        Me.txtValidated.Size = New System.Drawing.Size(300, 20)
        Me.txtValidated.Text = ""
        '
        'btnValidated
        '
        Me.btnValidated.Location = New System.Drawing.Point(424, 308)
        Me.btnValidated.Name = "btnValidated"
        Me.btnValidated.Size = New System.Drawing.Size(30, 22)
        Me.btnValidated.Text = "..."
        Me.btnValidated.Tag = "Validated"
        '
        'lblTrackID
        '
        Me.lblTrackID.Location = New System.Drawing.Point(12, 339)
        Me.lblTrackID.Name = "lblTrackID"
        Me.lblTrackID.Size = New System.Drawing.Size(100, 20)
        Me.lblTrackID.Text = "Track ID:"
        '
        'txtTrackID
        '
        Me.txtTrackID.Location = New System.Drawing.Point(118, 336)
        Me.txtTrackID.Name = "txtTrackID"
        Me.txtTrackID.Size = New System.Drawing.Size(300, 20)
        Me.txtTrackID.Text = ""
        '
        'btnTrackID
        '
        Me.btnTrackID.Location = New System.Drawing.Point(424, 335)
        Me.btnTrackID.Name = "btnTrackID"
        Me.btnTrackID.Size = New System.Drawing.Size(30, 22)
        Me.btnTrackID.Text = "..."
        Me.btnTrackID.Tag = "Track_ID"
        '
        'lblOwner
        '
        Me.lblOwner.Location = New System.Drawing.Point(12, 366)
        Me.lblOwner.Name = "lblOwner"
        Me.lblOwner.Size = New System.Drawing.Size(100, 20)
        Me.lblOwner.Text = "Owner:"
        '
        'txtOwner
        '
        Me.txtOwner.Location = New System.Drawing.Point(118, 363)
        Me.txtOwner.Name = "txtOwner"
        Me.txtOwner.Size = New System.Drawing.Size(300, 20)
        Me.txtOwner.Text = ""
        '
        'btnOwner
        '
        Me.btnOwner.Location = New System.Drawing.Point(424, 362)
        Me.btnOwner.Name = "btnOwner"
        Me.btnOwner.Size = New System.Drawing.Size(30, 22)
        Me.btnOwner.Text = "..."
        Me.btnOwner.Tag = "Owner"
        '
        'lblCreateUpdate
        '
        Me.lblCreateUpdate.Location = New System.Drawing.Point(12, 393)
        Me.lblCreateUpdate.Name = "lblCreateUpdate"
        Me.lblCreateUpdate.Size = New System.Drawing.Size(100, 20)
        Me.lblCreateUpdate.Text = "Create/Update:"
        '
        'txtCreateUpdate
        '
        Me.txtCreateUpdate.Location = New System.Drawing.Point(118, 390)
        Me.txtCreateUpdate.Name = "txtCreateUpdate"
        Me.txtCreateUpdate.Size = New System.Drawing.Size(300, 20)
        Me.txtCreateUpdate.Text = ""
        '
        'btnCreateUpdate
        '
        Me.btnCreateUpdate.Location = New System.Drawing.Point(424, 389)
        Me.btnCreateUpdate.Name = "btnCreateUpdate"
        Me.btnCreateUpdate.Size = New System.Drawing.Size(30, 22)
        Me.btnCreateUpdate.Text = "..."
        Me.btnCreateUpdate.Tag = "Create_Update"
        '
        'lblOption
        '
        Me.lblOption.Location = New System.Drawing.Point(12, 423)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(100, 20)
        Me.lblOption.Text = "Selection:"
        '
        'cboOption
        '
        Me.cboOption.Location = New System.Drawing.Point(118, 420)
        Me.cboOption.Name = "cboOption"
        Me.cboOption.Size = New System.Drawing.Size(336, 21)
        Me.cboOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(12, 457)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 25)
        Me.btnSave.Text = "&Save..."
        '
        'btnExecute
        '
        Me.btnExecute.Location = New System.Drawing.Point(268, 457)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Size = New System.Drawing.Size(90, 25)
        Me.btnExecute.Text = "&Execute"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(364, 457)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.Text = "&Close"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmQuery
        '
        Me.AcceptButton = Me.btnExecute
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(466, 494)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExecute)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cboOption)
        Me.Controls.Add(Me.lblOption)
        Me.Controls.Add(Me.btnCreateUpdate)
        Me.Controls.Add(Me.txtCreateUpdate)
        Me.Controls.Add(Me.lblCreateUpdate)
        Me.Controls.Add(Me.btnOwner)
        Me.Controls.Add(Me.txtOwner)
        Me.Controls.Add(Me.lblOwner)
        Me.Controls.Add(Me.btnTrackID)
        Me.Controls.Add(Me.txtTrackID)
        Me.Controls.Add(Me.lblTrackID)
        Me.Controls.Add(Me.btnValidated)
        Me.Controls.Add(Me.txtValidated)
        Me.Controls.Add(Me.lblValidated)
        Me.Controls.Add(Me.btnSCode)
        Me.Controls.Add(Me.txtSCode)
        Me.Controls.Add(Me.lblSCode)
        Me.Controls.Add(Me.btnLCode)
        Me.Controls.Add(Me.txtLCode)
        Me.Controls.Add(Me.lblLCode)
        Me.Controls.Add(Me.btnQCode)
        Me.Controls.Add(Me.txtQCode)
        Me.Controls.Add(Me.lblQCode)
        Me.Controls.Add(Me.btnRCode)
        Me.Controls.Add(Me.txtRCode)
        Me.Controls.Add(Me.lblRCode)
        Me.Controls.Add(Me.btnDepthM)
        Me.Controls.Add(Me.txtDepthM)
        Me.Controls.Add(Me.lblDepthM)
        Me.Controls.Add(Me.btnLEWPct)
        Me.Controls.Add(Me.txtLEWPct)
        Me.Controls.Add(Me.lblLEWPct)
        Me.Controls.Add(Me.btnResult)
        Me.Controls.Add(Me.txtResult)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.btnCCode)
        Me.Controls.Add(Me.txtCCode)
        Me.Controls.Add(Me.lblCCode)
        Me.Controls.Add(Me.btnPCode)
        Me.Controls.Add(Me.txtPCode)
        Me.Controls.Add(Me.lblPCode)
        Me.Controls.Add(Me.btnDateTime)
        Me.Controls.Add(Me.txtDateTime)
        Me.Controls.Add(Me.lblDateTime)
        Me.Controls.Add(Me.btnStationID)
        Me.Controls.Add(Me.txtStationID)
        Me.Controls.Add(Me.lblStationID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "frmQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Records"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblStationID As System.Windows.Forms.Label
    Friend WithEvents txtStationID As System.Windows.Forms.TextBox
    Friend WithEvents btnStationID As System.Windows.Forms.Button
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents txtDateTime As System.Windows.Forms.TextBox
    Friend WithEvents btnDateTime As System.Windows.Forms.Button
    Friend WithEvents lblPCode As System.Windows.Forms.Label
    Friend WithEvents txtPCode As System.Windows.Forms.TextBox
    Friend WithEvents btnPCode As System.Windows.Forms.Button
    Friend WithEvents lblCCode As System.Windows.Forms.Label
    Friend WithEvents txtCCode As System.Windows.Forms.TextBox
    Friend WithEvents btnCCode As System.Windows.Forms.Button
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents txtResult As System.Windows.Forms.TextBox
    Friend WithEvents btnResult As System.Windows.Forms.Button
    Friend WithEvents lblLEWPct As System.Windows.Forms.Label
    Friend WithEvents txtLEWPct As System.Windows.Forms.TextBox
    Friend WithEvents btnLEWPct As System.Windows.Forms.Button
    Friend WithEvents lblDepthM As System.Windows.Forms.Label
    Friend WithEvents txtDepthM As System.Windows.Forms.TextBox
    Friend WithEvents btnDepthM As System.Windows.Forms.Button
    Friend WithEvents lblRCode As System.Windows.Forms.Label
    Friend WithEvents txtRCode As System.Windows.Forms.TextBox
    Friend WithEvents btnRCode As System.Windows.Forms.Button
    Friend WithEvents lblQCode As System.Windows.Forms.Label
    Friend WithEvents txtQCode As System.Windows.Forms.TextBox
    Friend WithEvents btnQCode As System.Windows.Forms.Button
    Friend WithEvents lblLCode As System.Windows.Forms.Label
    Friend WithEvents txtLCode As System.Windows.Forms.TextBox
    Friend WithEvents btnLCode As System.Windows.Forms.Button
    Friend WithEvents lblSCode As System.Windows.Forms.Label
    Friend WithEvents txtSCode As System.Windows.Forms.TextBox
    Friend WithEvents btnSCode As System.Windows.Forms.Button
    Friend WithEvents lblValidated As System.Windows.Forms.Label
    Friend WithEvents txtValidated As System.Windows.Forms.TextBox
    Friend WithEvents btnValidated As System.Windows.Forms.Button
    Friend WithEvents lblTrackID As System.Windows.Forms.Label
    Friend WithEvents txtTrackID As System.Windows.Forms.TextBox
    Friend WithEvents btnTrackID As System.Windows.Forms.Button
    Friend WithEvents lblOwner As System.Windows.Forms.Label
    Friend WithEvents txtOwner As System.Windows.Forms.TextBox
    Friend WithEvents btnOwner As System.Windows.Forms.Button
    Friend WithEvents lblCreateUpdate As System.Windows.Forms.Label
    Friend WithEvents txtCreateUpdate As System.Windows.Forms.TextBox
    Friend WithEvents btnCreateUpdate As System.Windows.Forms.Button
    Friend WithEvents lblOption As System.Windows.Forms.Label
    Friend WithEvents cboOption As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
