''' <summary>
''' Declares the class with an empty body, adding no members here.
''' </summary>
Public Class frmConfirmSelection


End Class
