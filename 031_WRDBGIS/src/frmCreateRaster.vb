Imports DotSpatial.Analysis
Imports DotSpatial.Symbology

''' <summary>Creates a grid (raster) file from the values of a field of a point or polygon layer and adds it to the map.</summary>
Public Class frmCreateRaster
    Inherits Form

    Private ReadOnly cboLayer As New ComboBox With {.Width = 220, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly cboField As New ComboBox With {.Width = 220, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly txtCellSize As New TextBox With {.Width = 100}

    Public Sub New()
        Text = "Create Raster"
        FormBorderStyle = FormBorderStyle.FixedDialog : MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent : ShowInTaskbar = False
        Dim tbl As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(10)}
        ' Each pair adds a label and then its control, so the two-column table fills row by row
        ' with the caption on the left.
        For Each item In {New KeyValuePair(Of String, Control)("Source layer:", cboLayer), New KeyValuePair(Of String, Control)("Field:", cboField), New KeyValuePair(Of String, Control)("Cell size (map units):", txtCellSize)}
            tbl.Controls.Add(New Label With {.Text = item.Key, .AutoSize = True, .Anchor = AnchorStyles.Left})
            tbl.Controls.Add(item.Value)
        Next
        frmGraphProfile.AddOKCancel(Me, tbl)
        For Each lyr In GISForm.GISMap.GetAllLayers
            ' Only feature layers are offered, listed by legend text; the layer is later looked up
            ' by this same text through GISForm.GetLayer.
            If TypeOf lyr Is FeatureLayer Then cboLayer.Items.Add(lyr.LegendText)
        Next
        ' Picking a layer refills the field list from its attribute columns and proposes a cell
        ' size of one hundredth of the longer side of its extent; for example, an extent 5000 wide
        ' and 2000 high gives 50.
        AddHandler cboLayer.SelectedIndexChanged, Sub()
                                                      cboField.Items.Clear()
                                                      For Each col As DataColumn In CType(GISForm.GetLayer(cboLayer.Text), FeatureLayer).DataSet.DataTable.Columns
                                                          cboField.Items.Add(col.ColumnName)
                                                      Next
                                                      If cboField.Items.Count > 0 Then cboField.SelectedIndex = 0
                                                      With GISForm.GetLayer(cboLayer.Text).Extent
                                                          txtCellSize.Text = (Math.Max(.Width, .Height) / 100).ToString("G4")
                                                      End With
                                                  End Sub
        ' Selecting the first layer here fires the handler above, so the fields and cell size are
        ' filled when the form opens; with no feature layers, both stay empty.
        If cboLayer.Items.Count > 0 Then cboLayer.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Checks and raster creation run as the dialog closes; setting e.Cancel keeps it open so the
    ''' user can correct the input.
    ''' </summary>
    Private Sub frmCreateRaster_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult <> DialogResult.OK OrElse cboLayer.SelectedIndex = -1 Then Exit Sub
        ' Val reads only the leading number, so text such as "abc" gives 0 and is rejected, and
        ' the form stays open.
        If Val(txtCellSize.Text) <= 0 Then WarningMsg("Please enter a cell size greater than zero.") : e.Cancel = True : Exit Sub
        Using dlg As New SaveFileDialog With {.Filter = "ASCII Grid Files (*.asc)|*.asc", .DefaultExt = ".asc", .Title = "Save Raster As"}
            ' Cancelling the save dialog returns to this form instead of closing it.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then e.Cancel = True : Exit Sub
            Try
                Dim lyr As FeatureLayer = GISForm.GetLayer(cboLayer.Text)
                VectorToRaster.ToRaster(lyr.DataSet, Val(txtCellSize.Text), cboField.Text, dlg.FileName)
                GISForm.AddLayer(dlg.FileName)
            Catch ex As Exception
                ' A failure is reported, but the close is not cancelled, so the form still closes.
                ErrorMsg("Unable to create the raster.", ex)
            End Try
        End Using
    End Sub

End Class
