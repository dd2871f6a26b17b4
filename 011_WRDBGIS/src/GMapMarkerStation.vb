''' <summary>
''' Draws a station map marker from a scaled resource image, with a tooltip shown on mouse-over. The
''' constructor sizes and offsets the marker from the image's dimensions times the scale factor.
''' OnRender draws the image at the marker's local position using that same factor.
''' </summary>
Public Class GMapMarkerStation
    Inherits GMap.NET.WindowsForms.GMapMarker

    Private pen As System.Drawing.Pen = New System.Drawing.Pen(Brushes.Red)
    Private _ScaleFactor As Single

    Public Sub New(ByVal p As GMap.NET.PointLatLng, ByVal ScaleFactor As Single, _
                   ByVal ToolTip As String)

        MyBase.New(p)

        _ScaleFactor = ScaleFactor

        'Set the height & width of the station marker image
        '
        MyBase.Size = New Size(CInt(My.Resources.blue_MarkerA.Size.Width * ScaleFactor), _
                               CInt(My.Resources.blue_MarkerA.Size.Height * ScaleFactor))

        'Shift the marker so the "point" is at the coordinates
        '
        MyBase.Offset = New Point(CInt((0 - MyBase.Size.Width) / 2), 0 - MyBase.Size.Height)

        MyBase.ToolTipText = ToolTip
        MyBase.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.OnMouseOver

    End Sub

    Public Overrides Sub OnRender(ByVal g As System.Drawing.Graphics)

        'Draw the image
        '
        Using img As Image = My.Resources.blue_MarkerA
        With MyBase.LocalPosition
            ' The scale is reapplied here so that the drawn image matches the Size set in the
            ' constructor.
            g.DrawImage(img, _
                        .X, .Y, _
                        img.Width * _ScaleFactor, _
                        img.Height * _ScaleFactor)
        End With
        End Using

    End Sub

End Class
