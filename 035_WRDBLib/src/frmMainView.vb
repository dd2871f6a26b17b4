''' <summary>
''' The main window opened by clsWRDB.ShowMainFormView: the same window as frmMain, used with IsViewForm set,
''' which leaves out the start-up dialogs, the selection prompts and the desktop background.
''' </summary>
Public Class frmMainView
    Inherits frmMain
End Class
