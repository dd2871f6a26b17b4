' Declares a report builder that works on the PrintDocument given to Initialize. Textboxes,
' DataGridViews and vertical space are added to the report, which is then printed, previewed or
' written to a PDF. enumRepeatAllPages marks a textbox for repeating as a header or footer.
' LoadLibrary creates it from WRDBControls as WRDB.Controls.clsReport.
Imports System.Drawing
Imports System.Windows.Forms

Public Interface clsReport
    Enum enumRepeatAllPages
        None
        Header
        Footer
    End Enum
    Sub Initialize(ByRef _PrintDoc As System.Drawing.Printing.PrintDocument)
    Sub AddTextbox(ByVal Text As String, ByVal FontSize As Single)
    Sub AddTextbox(ByVal Text As String, ByVal Font As Font, ByVal ForeColor As Color, ByVal Alignment As HorizontalAlignment, ByVal Repeat As enumRepeatAllPages)
    Sub AddDataGridView(ByRef Dgv As DataGridView, ByVal ProportionalColumns As Boolean, ByVal AutoReduceFont As Boolean, ByVal AllowWordWrap As Boolean, Optional ByVal ColumnWidthOverrides As Single() = Nothing)
    Sub AddSpace(ByVal VerticalSpace As Single)
    Sub PrintReport(Optional ByVal Preview As Boolean = False)
    Sub PrintReportToPDF(Optional ByVal Preview As Boolean = False)
End Interface
