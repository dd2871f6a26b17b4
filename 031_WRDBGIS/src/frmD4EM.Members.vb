Imports DotSpatial.Controls

Partial Class frmD4EM

    ''' <summary>Shows the hand cursor over the map while a watershed can be picked by clicking.</summary>
    Private Sub HucMap_MouseMove(sender As Object, e As MouseEventArgs)
        HucMap.Cursor = If(HucMap.FunctionMode = FunctionMode.Select, HandCursor, Cursors.Default)
    End Sub

End Class
