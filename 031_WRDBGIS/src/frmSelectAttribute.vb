Imports DotSpatial.Symbology

''' <summary>Selects the shapes of a layer whose attributes fit a query, e.g. [Stat_Type]='River'.</summary>
Public Class frmSelectAttribute
    Inherits Form

    ''' <summary>
    ''' Nothing when the layer passed in is not a FeatureLayer. The field list then stays empty, and
    ''' closing with OK does nothing.
    ''' </summary>
    Private ReadOnly Layer As FeatureLayer
    Private ReadOnly cboField As New ComboBox With {.Width = 150, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly txtQuery As New TextBox With {.Width = 300}

    Public Sub New(Layer As ILayer)
        Me.Layer = TryCast(Layer, FeatureLayer)
        Text = "Select by Attribute"
        FormBorderStyle = FormBorderStyle.FixedDialog : MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent : ShowInTaskbar = False
        Dim tbl As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(10)}
        tbl.Controls.Add(New Label With {.Text = "Field:", .AutoSize = True, .Anchor = AnchorStyles.Left})
        tbl.Controls.Add(cboField)
        tbl.Controls.Add(New Label With {.Text = "Query:", .AutoSize = True, .Anchor = AnchorStyles.Left})
        tbl.Controls.Add(txtQuery)
        frmGraphProfile.AddOKCancel(Me, tbl)
        If Me.Layer IsNot Nothing Then
            For Each col As DataColumn In Me.Layer.DataSet.DataTable.Columns
                cboField.Items.Add(col.ColumnName)
            Next
        End If
        ' Picking a field replaces the whole query with a template such as [Field]=''. The user
        ' finishes it by typing the value between the quotes.
        AddHandler cboField.SelectedIndexChanged, Sub() txtQuery.Text = String.Format("[{0}]=''", cboField.Text)
    End Sub

    Private Sub frmSelectAttribute_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult <> DialogResult.OK OrElse Layer Is Nothing Then Exit Sub
        Try
            ' Replace discards the previous selection instead of adding to it. The refresh that
            ' follows shows the new selection on the map.
            Layer.SelectByAttribute(txtQuery.Text, ModifySelectionMode.Replace)
            GISForm.GISMap.Refresh()
        Catch ex As Exception
            WarningMsg("The query could not be used: {0}", ex.Message)
            ' Cancelling the close keeps the dialog open with the query text intact, so a bad
            ' query can be corrected and tried again.
            e.Cancel = True
        End Try
    End Sub

End Class
