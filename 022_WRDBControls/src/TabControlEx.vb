''' <summary>
''' The tab control the graph window holds its graphs in: the WRDB.Controls TabControl.
''' </summary>
Public Class TabControlEx
    Inherits TabControl
End Class
