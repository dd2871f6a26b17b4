''' <summary>
''' A progress dialog for an import. The caller sets StartTime and WRDBImport, reports percentages
''' through UpdateProgress, then calls DoImport to wait for the user. DoImport pumps window messages
''' in polling loops until DialogResult leaves None, which only the button handlers set.
''' ImportCancelled is shared between the Cancel handler, DoImport and the caller. The auto-continue
''' choice is stored with SaveSetting when a button is pressed or the form closes.
''' </summary>
Friend Class frmProgress

    Private NumRecords As Integer
    Private LastLine As String
    Private SomeData As Boolean
    Private t(10) As Object
    Private LastTime As Single
    Private outfile As String
    Public StartTime As Single
    Private Abort As Boolean
    Public ImportCancelled As Boolean

    Public WRDBImport As clsWRDBImport

    Private LastProgress As Single

    Private Sub btnContinue_Click(eventSender As Object, eventArgs As EventArgs) Handles btnContinue.Click
        ' The same button acts as Close after a cancel and returns Cancel; otherwise it closes
        ' every file opened with FileOpen and returns OK.
        If btnContinue.Text = "Close" Then
            DialogResult = System.Windows.Forms.DialogResult.Cancel
        Else
            FileClose()
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If

        ' IIf treats Unchecked (0) as FALSE and any other CheckState as TRUE.
        SaveSetting("WRDBImport", "General", "AUTOCONTINUE", IIf(chkAutoContinue.CheckState, "TRUE", "FALSE"))
        Me.Hide()
    End Sub

    Private Sub frmProgress_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

        chkAutoContinue.Checked = WRDBImport.AutoContinue
        Gauge.Value = 0
        chkAutoContinue.Visible = True
        Activate()

    End Sub

    Private Sub frmProgress_FormClosed(eventSender As Object, eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed

        SaveSetting("WRDBImport", "General", "AUTOCONTINUE", chkAutoContinue.CheckState = CheckState.Checked)

    End Sub

    Private Sub btnCopy_Click(eventSender As Object, eventArgs As EventArgs) Handles btnCopy.Click
        ' Bare LF breaks become CRLF so pasted text keeps its line breaks in Windows programs.
        Clipboard.SetText(Me.TextBox.Text.Replace(vbLf, vbCrLf), TextDataFormat.Text)
    End Sub

    Private Sub btnCancel_Click(eventSender As Object, eventArgs As EventArgs) Handles btnCancel.Click

        If MessageBox.Show("Are you sure you want to cancel the import?", "WRDB Import", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Return

        Cursor = System.Windows.Forms.Cursors.Default
        With btnContinue
            .Text = "Close"
            .Enabled = True
        End With
        Me.AcceptButton = Me.btnContinue
        Me.CancelButton = Me.btnContinue
        UpdateDefaultButton()
        Update()

        btnCancel.Enabled = False
        btnCopy.Enabled = True
        ImportCancelled = True
        ' Since the button now reads "Close", this runs btnContinue_Click's Cancel branch, which
        ' saves the setting and hides the form.
        btnContinue.PerformClick()
        FileClose()
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Hide()

    End Sub

    Friend Sub UpdateProgress(ByVal Progress As Double)

        Gauge.Value = CShort(Progress)

        Dim dProgress As Double
        ' Rate in percent per second since StartTime; DateAndTime.Timer counts seconds since
        ' midnight.
        dProgress = Progress / (DateAndTime.Timer - StartTime)

        ' Skips the estimate at zero progress, or when 0/0 gives NaN because no time has passed.
        If dProgress = 0 Or Double.IsNaN(dProgress) Then Exit Sub

        Dim nTimeRemaining As Integer, nMinutesRemaining As Integer
        ' Example: 25 percent after 50 s gives 0.5 %/s, so 75 / 0.5 = 150 s, shown as "2:30".
        nTimeRemaining = (100 - Progress) / dProgress
        nMinutesRemaining = Int(nTimeRemaining / 60)
        nTimeRemaining = nTimeRemaining - (nMinutesRemaining * 60)
        Frame1.Text = String.Format("Percent Complete (Time Remaining: {0}:{1:00})", nMinutesRemaining, nTimeRemaining)

        LastTime = DateAndTime.Timer
        LastProgress = Progress
        ' Lets the form repaint and handle a Cancel click while the caller keeps working.
        Application.DoEvents()

    End Sub

    Friend Sub DoImport()
        Dim s As Single

        ' Cancel during the read leaves the import cancelled.
        If ImportCancelled Then Exit Sub
        ' Resets the result so the waiting loops below run until a button sets it again.
        DialogResult = Windows.Forms.DialogResult.None
        ImportCancelled = False

        Application.DoEvents()

        Frame1.Text = "Percent Complete"
        Beep()
        Gauge.Value = Gauge.Maximum
        btnContinue.Enabled = True
        Me.AcceptButton = Me.btnContinue
        btnContinue.Text = "Continue"
        btnContinue.Focus()
        btnCancel.Enabled = True
        btnCopy.Enabled = True

        If chkAutoContinue.Checked Then
            s = DateAndTime.Timer
            ' Stops when the delay runs out, the box is unchecked, a button sets DialogResult, or
            ' Cancel is pressed.
            Do While (DateAndTime.Timer - s < WRDBImport.AutoContinueDelay) And chkAutoContinue.Checked And (DialogResult = System.Windows.Forms.DialogResult.None)
                System.Threading.Thread.Sleep(100)
                Application.DoEvents()
                Me.Frame1.Text = String.Format("Time Until Auto-Continue: {0:0} sec.", WRDBImport.AutoContinueDelay - (DateAndTime.Timer - s))
                If ImportCancelled Then
                    Exit Do
                End If
            Loop
            ' If the delay ran out with the box still checked, this click continues with OK; after
            ' a Cancel it takes the Close path instead.
            If chkAutoContinue.Checked Or ImportCancelled Or DialogResult <> System.Windows.Forms.DialogResult.None Then
                btnCancel.Enabled = False
                btnContinue.PerformClick()
            Else
                ' Box was unchecked during the countdown, so wait for Continue or Cancel.
                Frame1.Text = "Percent Complete"
                Do
                    System.Threading.Thread.Sleep(100)
                    Application.DoEvents()
                Loop While DialogResult = System.Windows.Forms.DialogResult.None
            End If
        Else
            ' Without auto-continue, waits with no time limit until Continue or Cancel sets
            ' DialogResult.
            Do
                System.Threading.Thread.Sleep(100)
                Application.DoEvents()
            Loop While DialogResult = System.Windows.Forms.DialogResult.None
        End If


    End Sub

End Class
