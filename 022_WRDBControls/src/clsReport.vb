' Builds a report as a list of sections, one per Add call, printed in the order they were added.
' Text sections can repeat as a header or footer on every page. Grid sections take layout options
' and optional per-column widths, and space sections add vertical gaps.
Imports System.Drawing.Printing
Imports System.Windows.Forms

Partial Public Class clsReport
    Public Enum enumRepeatAllPages
        None
        Header
        Footer
    End Enum
    Public Sub AddTextbox(ByVal Textbox As TextBox, ByVal Repeat As enumRepeatAllPages)
        sectionList.Add(New clsSectionTextBox(Me, Textbox, Repeat))
    End Sub
    Public Sub AddTextbox(ByVal Text As String, ByVal Font As Font, ByVal ForeColor As Color, ByVal Alignment As System.Windows.Forms.HorizontalAlignment, ByVal Repeat As enumRepeatAllPages)
        Dim txt As New TextBox
        ' The two-character sequences \n and \t become a carriage return and a tab, since the text
        ' section splits its lines on carriage returns.
        txt.Text = Text.Replace("\n", vbCr).Replace("\t", vbTab)
        txt.Font = Font
        txt.ForeColor = ForeColor
        txt.TextAlign = Alignment
        AddTextbox(txt, Repeat)
    End Sub
    Public Sub AddTextbox(ByVal Text As String, ByVal FontSize As Single)
        ' Shorthand for a bold Tahoma line that is black, centered and not repeated.
        AddTextbox(Text, New Font("Tahoma", FontSize, FontStyle.Bold, GraphicsUnit.Point), Color.Black, HorizontalAlignment.Center, enumRepeatAllPages.None)
    End Sub
    Public Sub AddDataGridView(ByVal Dgv As DataGridView)
        sectionList.Add(New clsSectionDataGridView(Me, Dgv))
    End Sub
    Public Sub AddDataGridView(ByRef Dgv As DataGridView, ByVal ProportionalColumns As Boolean, ByVal AutoReduceFont As Boolean, ByVal AllowWordWrap As Boolean, Optional ByVal ColumnWidthOverrides As Single() = Nothing)
        Dim tmpSection As New clsSectionDataGridView(Me, Dgv)
        With tmpSection
            .ProportionalColumns = ProportionalColumns
            .AutoReduceFont = AutoReduceFont
            .AllowWordWrap = AllowWordWrap
            If ColumnWidthOverrides IsNot Nothing Then
                For Each width In ColumnWidthOverrides
                    ' Widths are multiplied by 100 into the page's hundredths of an inch, so 1.5
                    ' becomes 150; a 0 entry keeps the measured width for that column.
                    .colWidthOverrides.Add(width * 100)
                Next
            End If
        End With
        sectionList.Add(tmpSection)
    End Sub
    Public Sub AddSpace(ByVal VerticalSpace As Single)
        sectionList.Add(New clsSectionSpace(Me, VerticalSpace))
    End Sub
End Class
