Imports DotSpatial.Controls

''' <summary>
''' Chooses the polygon layer that shows the data file's values, the field that links its shapes to
''' the data, and how the field's values are matched (sets the map form's AnimationInfo on OK).
''' </summary>
Public Class frmSelectLayer
    Inherits Form

    Private ReadOnly Map As Map
    Private ReadOnly cboLayer As New ComboBox With {.Width = 220, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly cboField As New ComboBox With {.Width = 220, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly cboLinkage As New ComboBox With {.Width = 220, .DropDownStyle = ComboBoxStyle.DropDownList}

    Public Sub New(Map As Map)
        Me.Map = Map
        Text = "Select Data Layer"
        FormBorderStyle = FormBorderStyle.FixedDialog : MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent : ShowInTaskbar = False
        Dim tbl As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(10)}
        For Each item In {New KeyValuePair(Of String, Control)("Polygon layer:", cboLayer), New KeyValuePair(Of String, Control)("Linking field:", cboField), New KeyValuePair(Of String, Control)("Field contents:", cboLinkage)}
            tbl.Controls.Add(New Label With {.Text = item.Key, .AutoSize = True, .Anchor = AnchorStyles.Left})
            tbl.Controls.Add(item.Value)
        Next
        frmGraphProfile.AddOKCancel(Me, tbl)
        ' The linkage choices are the enumLinkageType names, so the chosen text can be parsed back
        ' with Enum.Parse on OK. The first name is the default.
        cboLinkage.Items.AddRange([Enum].GetNames(GetType(enumLinkageType)).Distinct.ToArray)
        cboLinkage.SelectedIndex = 0
        For Each lyr In Map.GetPolygonLayers
            cboLayer.Items.Add(lyr.LegendText)
        Next
        ' The handler is attached before the first layer is selected, so selecting that layer
        ' fills the field list. With no polygon layers nothing is selected and both lists stay
        ' empty.
        AddHandler cboLayer.SelectedIndexChanged, AddressOf cboLayer_SelectedIndexChanged
        If cboLayer.Items.Count > 0 Then cboLayer.SelectedIndex = 0
    End Sub

    Private Sub cboLayer_SelectedIndexChanged(sender As Object, e As EventArgs)
        cboField.Items.Clear()
        ' The layer is looked up by its legend text. If no layer is found, the field list is left
        ' empty.
        Dim lyr As MapPolygonLayer = GISForm.GetLayer(cboLayer.Text)
        If lyr Is Nothing Then Exit Sub
        For Each col As DataColumn In lyr.DataSet.DataTable.Columns
            cboField.Items.Add(col.ColumnName)
            ' A column named STATION_ID in any letter case is preselected. Setting Text on a
            ' drop-down list selects the matching item.
            If col.ColumnName.ToUpper = "STATION_ID" Then cboField.Text = col.ColumnName
        Next
        ' Otherwise the first column is chosen, so a layer that has columns always leaves a field
        ' selected.
        If cboField.SelectedIndex = -1 AndAlso cboField.Items.Count > 0 Then cboField.SelectedIndex = 0
    End Sub

    Private Sub frmSelectLayer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult <> DialogResult.OK Then Exit Sub
        If cboLayer.SelectedIndex = -1 Then
            WarningMsg("There is no polygon layer on the map to show the data; please add one first.")
            ' Switching the result to Cancel lets the dialog close while telling the caller that
            ' nothing was set.
            DialogResult = DialogResult.Cancel
            Exit Sub
        End If
        With GISForm.AnimationInfo
            .DataLayerName = cboLayer.Text
            .DataLayer = GISForm.GetLayer(cboLayer.Text)
            ' The layer's position in the map's layer collection. IndexOf gives -1 when the
            ' looked-up layer is not in it.
            .DataHandle = Map.Layers.IndexOf(.DataLayer)
            .DataAttribute = cboField.Text
            .DataField = cboField.Text
            ' The text was taken from the enum names, so Parse maps it back to the same member.
            .DataLinkageType = [Enum].Parse(GetType(enumLinkageType), cboLinkage.Text)
        End With
    End Sub

End Class
