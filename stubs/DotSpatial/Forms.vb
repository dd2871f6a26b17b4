' Stand-in for DotSpatial's dialogs and tools (DotSpatial.Symbology.Forms, DotSpatial.Projections.Forms,
' DotSpatial.Plugins.Measure; outside library, not served). Plain: the layer dialog and category
' control are empty windows; the projection dialog offers the known coordinate systems in a list;
' the measure tool is a map function that measures nothing.
Imports DotSpatial.Controls
Imports DotSpatial.Projections
Imports DotSpatial.Symbology

Namespace DotSpatial.Symbology.Forms
    Public Class FeatureCategoryControl
        Inherits UserControl
    End Class

    Public Class LayerDialog
        Inherits Form
        Public Sub New(layer As ILayer, categoryControl As FeatureCategoryControl)
            Text = "Layer Properties: " & layer.LegendText
            categoryControl.Dock = DockStyle.Fill
            Controls.Add(categoryControl)
        End Sub
    End Class
End Namespace

Namespace DotSpatial.Projections.Forms
    ''' <summary>Picks a coordinate system from a list of the known ones.</summary>
    Public Class ProjectionSelectDialog
        Inherits Form
        Private ReadOnly lst As New ListBox With {.Dock = DockStyle.Fill}
        Public Property SelectedCoordinateSystem As ProjectionInfo

        Public Sub New()
            Text = "Select Projection"
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Controls.Add(lst)
            Controls.Add(ok)
            AcceptButton = ok
            lst.Items.Add("WGS 1984")
            lst.Items.Add("Web Mercator")
            For zone = 1 To 23
                lst.Items.Add(String.Format("NAD1983UTMZone{0}N", zone))
            Next
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If DialogResult = DialogResult.OK AndAlso lst.SelectedIndex >= 0 Then
                Select Case lst.SelectedIndex
                    Case 0 : SelectedCoordinateSystem = KnownCoordinateSystems.Geographic.World.WGS1984
                    Case 1 : SelectedCoordinateSystem = KnownCoordinateSystems.Projected.World.WebMercator
                    Case Else : SelectedCoordinateSystem = KnownCoordinateSystems.Projected.UtmNad1983.GetProjection(lst.SelectedItem.ToString)
                End Select
            End If
            MyBase.OnFormClosing(e)
        End Sub
    End Class
End Namespace

Namespace DotSpatial.Plugins.Measure
    Public Class MapFunctionMeasure
        Inherits MapFunction
        Public Sub New(map As Map)
            MyBase.New(map)
        End Sub
    End Class
End Namespace
