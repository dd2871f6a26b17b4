' Draws a bundled pin image, scaled by a factor, as a map marker with a hover tooltip. The
' constructor sizes the marker from the same image and scale that OnRender draws with, so the hit
' area matches the picture.
Imports GMap
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports System.Drawing

Public Class GMapMarkerStation
    Inherits GMap.NET.WindowsForms.GMapMarker
    Private pen As New Pen(Brushes.Red)
    Private _ScaleFactor As Single
    Sub New(ByVal p As PointLatLng, ByVal ScaleFactor As Single, ByVal ToolTip As String)
        MyBase.New(p)
        _ScaleFactor = ScaleFactor
        Size = New Size(My.Resources.blue_MarkerA.Size.Width * ScaleFactor, My.Resources.blue_MarkerA.Size.Height * ScaleFactor)
        ' Centres the image horizontally and lifts it by its full height so the bottom edge sits
        ' on the point, e.g. 20x32 gives (-10,-32).
        Offset = New Point(-Size.Width / 2, -Size.Height)
        ToolTipText = ToolTip
        ToolTipMode = MarkerTooltipMode.OnMouseOver
    End Sub
    Public Overrides Sub OnRender(ByVal g As System.Drawing.Graphics)
        Using img As Image = My.Resources.blue_MarkerA
            Dim pos As Point = LocalPosition
            g.DrawImage(img, CSng(pos.X), CSng(pos.Y), img.Width * _ScaleFactor, img.Height * _ScaleFactor)
        End Using
    End Sub
End Class
