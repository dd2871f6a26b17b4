''' <summary>
''' Dialog that lets the user pick one polygon layer of a given map and one attribute field of that
''' layer. Loading the form fills the layer list, and each layer selection refills the field list
''' from that layer's shapefile. The caller reads the choice after an OK result.
''' </summary>
Public Class frmSelectLayer

    ' Close the dialog when a button is clicked.
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private GISMap As AxMapWinGIS.AxMap

    Public Sub New(ByVal _GISMap As AxMapWinGIS.AxMap)
        ' This call is required by the designer.
        InitializeComponent()

        GISMap = _GISMap
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmSelectLayer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SF As MapWinGIS.Shapefile

        With cboLayer.Items
            .Clear()
            For i As Integer = 0 To GISMap.NumLayers - 1
                SF = GetShapeFile(GISMap, i)
                ' Only polygon shapefile layers are listed, and each is shown by the name found
                ' through its layer handle.
                If Not SF Is Nothing AndAlso SF.ShapefileType = MapWinGIS.ShpfileType.SHP_POLYGON Then .Add(GISMap.LayerName(GISMap.LayerHandle(i)))
            Next i
            ' Setting the index raises SelectedIndexChanged, which fills the field list for the
            ' first layer.
            If .Count > 0 Then cboLayer.SelectedIndex = 0
        End With
    End Sub

    Private Sub cboLayer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLayer.SelectedIndexChanged
        Dim SF As MapWinGIS.Shapefile
        Dim FldName As String

        If cboLayer.SelectedIndex = -1 Then Exit Sub
        With cboField.Items
            .Clear()
            SF = GetShapeFile(GISMap, cboLayer.Text)
            For i As Integer = 0 To SF.NumFields - 1
                FldName = SF.Field(i).Name
                .Add(FldName)
                ' The match ignores case; if several fields match, the last one stays selected.
                If FldName.ToUpper = "STATION_ID" Then cboField.Text = FldName
            Next i
            ' When no STATION_ID field exists, the first field becomes the default.
            If cboField.Text = "" And cboField.Items.Count > 0 Then cboField.SelectedIndex = 0

        End With

    End Sub


End Class
