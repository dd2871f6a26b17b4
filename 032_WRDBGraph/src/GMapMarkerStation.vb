' Draws a station marker on a GMap.NET map from a bundled bitmap enlarged or shrunk by a scale
' factor. The constructor sizes the marker and offsets it so the image's bottom-centre sits on the
' coordinate, and the tooltip appears on mouse-over.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports System.Drawing
Imports System.Drawing.Drawing2D


Public Class GMapMarkerStation : Inherits GMapMarker

    Dim pen As New Pen(Brushes.Red)

    Private _ScaleFactor As Single
    Public Sub New(ByVal p As PointLatLng, ByVal ScaleFactor As Single, ByVal ToolTip As String)
        MyBase.New(p)
        Me._ScaleFactor = ScaleFactor
        Me.Size = New System.Drawing.Size(CInt(My.Resources.blue_MarkerA.Size.Width * ScaleFactor), CInt(My.Resources.blue_MarkerA.Size.Height * ScaleFactor))

        ' Shifts left by half the width and up by the full height; for example, a 20x32 bitmap at
        ' scale 1.5 gives size 30x48 and offset (-15,-48).
        Me.Offset() = New Drawing.Point(CInt(-Size.Width / 2), -Size.Height)
        Me.ToolTipText = ToolTip

        Me.ToolTipMode = MarkerTooltipMode.OnMouseOver

    End Sub

    Public Overrides Sub OnRender(ByVal g As System.Drawing.Graphics)
        Using bmp As Image = My.Resources.blue_MarkerA

            g.DrawImage(bmp, LocalPosition.X, LocalPosition.Y, (bmp.Width * _ScaleFactor), (bmp.Height * _ScaleFactor))
        End Using
    End Sub
End Class
