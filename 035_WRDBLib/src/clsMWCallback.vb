' Relays MapWinGIS error and progress notifications to the application's error-message routine and
' the main form's progress display.
Option Explicit On

Public Class clsMWCallback
    Implements MapWinGIS.ICallback

    Sub [Error](ByVal Key As String, ByVal ErrMsg As String) Implements MapWinGIS.ICallback.Error
        modCommon.ErrorMsg("MapWindow Error: " & ErrMsg)
    End Sub

    Sub Progress(ByVal Key As String, ByVal Percent As Integer, ByVal Message As String) Implements MapWinGIS.ICallback.Progress
        ' Percent is reported against a fixed total of 100.
        modWRDB.MainForm.WriteProgress(Percent, 100, Message)
    End Sub
End Class
