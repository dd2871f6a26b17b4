''' <summary>
''' Reads a GSSHA time series (.ts) file: a table of values separated by spaces, whose first
''' line names the columns.
''' </summary>
Public Class clsDataGSSHA
    Inherits clsDataText

    Public Overrides Sub Initialize(ByVal _Filename As String)
        Initialize(_Filename, " ", True, False)
        mDataType = enumDataType.GSSHA
    End Sub

End Class
