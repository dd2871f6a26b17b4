' Declares the hooks a hosting map application uses to show and close WRDB and relay map events.
Imports System.Windows.Forms

<CLSCompliant(True)> _
Public Interface clsWRDB

    Sub ShowMainFormMW()
    Function GetMainFormMW() As Form
    Sub CloseMainFormMW()

    Event Closed()

    Sub MapMouseMove(ByVal ScreenX As Integer, ByVal ScreenY As Integer)
    Sub MapExtentsChanged()
    Sub ShapesSelected()

End Interface
