''' <summary>
''' The main window that clsWRDB.GetMainFormMW opens inside the MapWindow host: frmMain with IsMWForm set (its GIS menu in
''' place of the map outputs), and on its toolbar the list of the project's PCodes, the PCode whose results GIS |
''' Consolidate Statistics rolls up into a layer's polygons.
''' </summary>
Public Class frmMainMW
    Inherits frmMain

    Friend WithEvents cboPCode As New ToolStripComboBox With {.Name = "cboPCode", .DropDownStyle = ComboBoxStyle.DropDownList, .ToolTipText = "PCode"}

    Public Sub New()
        tbMain.Items.Add(cboPCode)
    End Sub

    ''' <summary>The list is filled as it opens, with the current project's PCodes, the chosen one kept.</summary>
    Private Sub cboPCode_DropDown(sender As Object, e As EventArgs) Handles cboPCode.DropDown
        If Project IsNot Nothing Then Project.FillPickList(cboPCode, "", "PCodes", "PCode", "Anal_Name", "", Project.GetPickList(cboPCode.Text))
    End Sub
End Class
