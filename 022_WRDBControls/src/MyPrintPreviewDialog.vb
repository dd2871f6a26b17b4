' Shows a print preview of a PrintDocument, creating an empty one when none is passed, and offers
' print, quick print, PDF, page setup and close from a right-click menu. Each menu item goes to
' one handler, which reports the user's choice to the caller through DialogResult: OK to print,
' Abort for PDF, Retry after an accepted page setup and Cancel to close. Window bounds, zoom and
' auto-zoom are read from the registry under one application key when the form is built, and
' written back when it closes.
Imports System.Drawing.Printing
Partial Public Class MyPrintPreviewDialog
    Private Const REGAPP As String = "WRDBDGV"

    Dim printDoc As PrintDocument = Nothing
    Public Sub New(ByRef _PrintDoc As PrintDocument)
        If _PrintDoc Is Nothing Then
            printDoc = New PrintDocument()
        Else
            printDoc = _PrintDoc
        End If
        Document = printDoc


        ' All five menu items share this handler, which tells them apart only by caption text, so
        ' a renamed caption must also be changed in its Select Case label.
        Dim cmd As EventHandler = AddressOf mnuPreview_Click
        Dim mnuPrint As New ToolStripMenuItem("&Print...", My.Resources.PrintHS, cmd, Keys.Control Or Keys.P)
        mnuPrint.ToolTipText = "Show printer dialog box and then print"
        Dim mnuQPrint As New ToolStripMenuItem("&Quick Print", My.Resources.NavForward, cmd)
        mnuQPrint.ToolTipText = "Immediately send to current printer"
        Dim mnuPDF As New ToolStripMenuItem("&Create PDF", My.Resources.PDF, cmd)
        mnuPDF.ToolTipText = "Create PDF file and display"
        Dim mnuSetup As New ToolStripMenuItem("Page &Setup...", My.Resources.PrintSetupHS, cmd)
        mnuSetup.ToolTipText = "Display printer and page setup dialog"
        Dim mnuClose As New ToolStripMenuItem("&Close", My.Resources.DeleteHS, cmd)
        mnuClose.ToolTipText = "Close this print preview form (or can press ESC key)"

        Dim cmenu As New ContextMenuStrip
        cmenu.Items.AddRange(New ToolStripItem() {mnuPrint, mnuQPrint, mnuPDF, New ToolStripSeparator(), mnuSetup, mnuClose})
        Me.ContextMenuStrip = cmenu
        AddHandler KeyPress, AddressOf PreviewKeyPress
        KeyPreview = True
        AddHandler Closed, AddressOf SavePosition

        Text = "Print Preview"
        ShowIcon = False

        ' Zoom is set before AutoZoom because assigning Zoom turns AutoZoom off, so the reverse
        ' order would lose a saved AutoZoom of True.
        PrintPreviewControl.Zoom = CDbl(GetSetting(REGAPP, "PrintPreview", "Zoom", CDbl(1)))
        PrintPreviewControl.AutoZoom = CBool(GetSetting(REGAPP, "PrintPreview", "AutoZoom", CBool(True)))
        Dim t As New ToolTip()
        t.SetToolTip(PrintPreviewControl, "Right-click for options...")
        ' Read last window position from Registry.
        StartPosition = FormStartPosition.Manual
        ' StartPosition is Manual so that the restored Left and Top are kept when the form is
        ' shown.
        GetWindowPos(REGAPP, "", Left, Top, Width, Height, WindowState)

    End Sub
    Private Sub SavePosition(sender As Object, e As EventArgs)
        ' A minimized window's bounds are its icon's (off screen and tiny); save the normal ones.
        If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal
        SaveWindowPos(REGAPP, "", Left, Top, Width, Height, WindowState)
        SaveSetting(REGAPP, "PrintPreview", "Zoom", PrintPreviewControl.Zoom)
        SaveSetting(REGAPP, "PrintPreview", "AutoZoom", PrintPreviewControl.AutoZoom)
    End Sub
    Public Sub mnuPreview_Click(sender As Object, e As EventArgs)
        ' Removing "..." and "&" turns "&Print..." into "Print" and "Page &Setup..." into "Page
        ' Setup", matching the Case labels.
        Dim current As String = DirectCast(sender, ToolStripMenuItem).Text.Replace("...", "").Replace("&", "")
        Select Case current
            Case "Print"
                PrintConfirm()
            Case "Quick Print"
                'Print according to current printer configuration.
                DialogResult = System.Windows.Forms.DialogResult.OK
                Close()
            Case "Page Setup"
                'Just setup, then return to preview.
                If PageSetup() Then DialogResult = System.Windows.Forms.DialogResult.Retry
            Case "Create PDF"
                DialogResult = System.Windows.Forms.DialogResult.Abort
                Close()

            Case "Close"
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                Close()
        End Select
    End Sub
    Private Sub PrintConfirm()
        Dim pDiag As New PrintDialog
        ' The printer, page range and copies chosen here are stored in the shared printDoc's
        ' settings, which the caller prints with.
        pDiag.Document = printDoc
        pDiag.AllowSelection = True
        pDiag.AllowSomePages = True
        pDiag.AllowCurrentPage = True
        pDiag.AllowPrintToFile = False
        Dim result As DialogResult = pDiag.ShowDialog()
        ' On Cancel the preview stays open.
        If result = Windows.Forms.DialogResult.OK Then DialogResult = System.Windows.Forms.DialogResult.OK : Close()
    End Sub

    Private Sub PreviewKeyPress(sender As Object, e As KeyPressEventArgs)
        ' KeyPreview, set in the constructor, lets the form see Escape even when the preview
        ' control has focus.
        If e.KeyChar = Chr(Keys.Escape) Then Close()
    End Sub

    Friend Function PageSetup() As Boolean
        Dim Dlg As New PageSetupDialog()
        ' Only margins and orientation can be changed, and they are written to printDoc's page
        ' settings.
        Dlg.AllowPaper = False
        Dlg.Document = printDoc
        Dim result As DialogResult = Dlg.ShowDialog()
        Return result = Windows.Forms.DialogResult.OK
    End Function

End Class
