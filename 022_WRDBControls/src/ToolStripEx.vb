''' <summary>
''' A ToolStrip that, with ClickThrough, acts on the first click even when its form is not active.
''' </summary>
Public Class ToolStripEx
    Inherits ToolStrip

    Public Property ClickThrough As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        MenuStripEx.ClickThroughMessage(ClickThrough, m)
    End Sub
End Class
