''' <summary>
''' Downloads a coverage for the map's current view from a Web Coverage Service (as an ASCII grid)
''' and adds it to the map. The server last used is kept in the user's settings.
''' </summary>
Public Class frmWCS
    Inherits Form

    Private ReadOnly txtServer As New TextBox With {.Width = 350}
    Private ReadOnly txtCoverage As New TextBox With {.Width = 350}
    ''' <summary>
    ''' Number of grid columns requested; the row count is derived from it on OK.
    ''' </summary>
    Private ReadOnly udCells As New NumericUpDown With {.Minimum = 10, .Maximum = 5000, .Value = 500}

    Public Sub New()
        Text = "Web Coverage Service"
        FormBorderStyle = FormBorderStyle.FixedDialog : MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent : ShowInTaskbar = False
        Dim tbl As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(10)}
        For Each item In {New KeyValuePair(Of String, Control)("Server address:", txtServer), New KeyValuePair(Of String, Control)("Coverage:", txtCoverage), New KeyValuePair(Of String, Control)("Cells across:", udCells)}
            tbl.Controls.Add(New Label With {.Text = item.Key, .AutoSize = True, .Anchor = AnchorStyles.Left})
            tbl.Controls.Add(item.Value)
        Next
        frmGraphProfile.AddOKCancel(Me, tbl)
        ' Restores the server and coverage saved the last time the dialog was closed with OK.
        txtServer.Text = GetSetting("WRDBGIS", "WCS", "Server", "")
        txtCoverage.Text = GetSetting("WRDBGIS", "WCS", "Coverage", "")
    End Sub

    Private Sub frmWCS_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult <> DialogResult.OK Then Exit Sub
        ' Saved before the download, so the entries are kept even if the download fails.
        SaveSetting("WRDBGIS", "WCS", "Server", txtServer.Text)
        SaveSetting("WRDBGIS", "WCS", "Coverage", txtCoverage.Text)
        Using dlg As New SaveFileDialog With {.Filter = "ASCII Grid Files (*.asc)|*.asc", .DefaultExt = ".asc", .Title = "Save Coverage As"}
            ' Cancelling the file dialog keeps this form open instead of closing it.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then e.Cancel = True : Exit Sub
            Try
                Dim v = GISForm.GISMap.ViewExtents
                ' Rows keep the cells roughly square: 500 columns over a view 2 units wide and 1
                ' unit high give 250 rows. The tiny floor on the width avoids division by zero,
                ' and at least one row is always requested.
                Dim Rows As Integer = Math.Max(1, CInt(udCells.Value * v.Height / Math.Max(v.Width, 1.0E-20)))
                ' The invariant culture keeps a decimal point in the bounding box numbers whatever
                ' the user's locale. An address that already holds a query string is continued
                ' with & instead of ?.
                Dim Url As String = String.Format(Globalization.CultureInfo.InvariantCulture,
                    "{0}{1}SERVICE=WCS&VERSION=1.0.0&REQUEST=GetCoverage&COVERAGE={2}&CRS=EPSG:4326&BBOX={3},{4},{5},{6}&WIDTH={7}&HEIGHT={8}&FORMAT=AAIGrid",
                    txtServer.Text, If(txtServer.Text.Contains("?"), "&", "?"), Uri.EscapeDataString(txtCoverage.Text), v.MinX, v.MinY, v.MaxX, v.MaxY, CInt(udCells.Value), Rows)
                WriteProgress(GISForm, "Downloading coverage...")
                Using wc As New Net.WebClient
                    wc.DownloadFile(Url, dlg.FileName)
                End Using
                ' Only reached when the download succeeds. On failure the error is reported and
                ' the form still closes.
                GISForm.AddLayer(dlg.FileName)
            Catch ex As Exception
                ErrorMsg("Unable to download the coverage.", ex)
            Finally
                ' Runs after both success and failure, so the progress display is always cleared.
                GISForm.ProgressComplete()
            End Try
        End Using
    End Sub

End Class
