''' <summary>
''' Declares chart export to Excel; LoadLibrary builds it from WRDBExcel.
''' </summary>
Public Interface clsExcel
    Function ExportZedChart(ByVal Zed As Object, Optional ByVal SheetNamePrefix As String = "") As Boolean
End Interface
