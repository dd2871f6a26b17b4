' Adds station lookup, validation-entry recording and journal-text editing to the download form,
' and defines a map marker that draws a named resource image at a scaled size. The marker's size
' and offset are set once when it is built, while its image is fetched by name on every render.
Imports WRDB.DataWeb.clsWebProvider
Imports WRDB.Project
Imports GMap.NET
Imports WRDB.Controls


Partial Public Class frmDownload
  Inherits System.Windows.Forms.Form

#Region "Progress Handlers"

#End Region

#Region "Q&D routines for accessing object at current row/point"
  ''' <summary>
  ''' The row's text is the key into dictStations, so the two must match.
  ''' </summary>
  Private Function GetStation(i As Integer) As clsStation
    Return WebProvider.dictStations(lvStations.Items(i).Text)
  End Function

#End Region


#Region "Validation Status accepse/edit"

  ''' <summary>
  ''' Empty values are skipped, and a repeated "Field ~ Value" key is added only once.
  ''' </summary>
  Private Sub AddValidate(FieldName As String, ValidValue As String)
    Dim sKEy As String = FieldName & " ~ " & ValidValue
    If ValidValue <> "" Then
      If Not WebProvider.dictValidates.ContainsKey(sKEy) Then
        WebProvider.dictValidates.Add(sKEy, New clsValidate(FieldName, ValidValue))
      End If
    End If
  End Sub

#End Region

  Private Sub btnJournal_Click(sender As Object, e As System.EventArgs) Handles btnJournal.Click
    ' An empty reply, including Cancel, keeps the current description.
    Dim s As String = InputBox("Enter additional information that will be included in the Journal entry for this operation:", "Journal Entry", JournalDescription)
    If s <> "" Then
      JournalDescription = s
    End If
  End Sub


End Class

#Region "GMap Markers"
Public Class GMapMarkerStation
  Inherits GMap.NET.WindowsForms.GMapMarker

#Region "Custom Fields and Properties"
  Private _ImageName As String
  Private _ScaleFactor As Single

#End Region

  Public Sub New(p As PointLatLng, ScaleFactor As Single, ToolTip As String, ImageName As String)
    MyBase.New(p)
    _ScaleFactor = ScaleFactor
    _ImageName = ImageName
    ' Width 20 at scale 1.5 gives 30.
    Dim w As Integer = My.Resources.blue_MarkerA.Size.Width * ScaleFactor
    Dim h As Integer = My.Resources.blue_MarkerA.Size.Height * ScaleFactor
    Size = New Size(w, h)
    ' Puts the bottom centre on the point, so a 30x40 marker gets offset (-15, -40).
    Offset = New Point(-Size.Width \ 2, -Size.Height)
    ToolTipText = ToolTip
    ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Never ' MouseOver
  End Sub

  Dim pen As New Pen(Brushes.Red)
  Public Overrides Sub OnRender(g As Graphics)
    ' A name with no matching resource draws nothing, and the image is disposed after each draw.
    Dim img As Image = My.Resources.ResourceManager.GetObject(_ImageName)
    If Not img Is Nothing Then
      Dim p As Point = Me.LocalPosition
      g.DrawImage(img, p.X, p.Y, img.Width * _ScaleFactor, img.Height * _ScaleFactor)
      img.Dispose()
    End If
  End Sub
End Class
#End Region
