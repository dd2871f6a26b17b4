' Stand-in for the HTMLBuilder library, which is not to be had here. 032 WRDB.Graph names only its
' font-size enumeration (the size of the calibration report text); the report HTML itself is written
' by 032's clsCalibration. 035 WRDB.Lib builds its project status report with the Append... members
' below, which write the HTML for real, and Save; 002 BMDUtil's summary report the same way, then
' takes ToString.
Imports System.Net
Imports System.Text

Namespace HTMLBuilder

    Public Class clsHTMLBuilder

        ''' <summary>
        ''' HTML font sizes, smallest first.
        ''' </summary>
        Public Enum enumFontSize
            XX_Small
            Y_Small
            Small
            Medium
            Large
            X_Large
            XX_Large
            Size3 = Medium
            Size4 = Large
        End Enum

        ''' <summary>
        ''' The CSS size keyword of a font size.
        ''' </summary>
        Public Shared Function CssSize(ByVal Size As enumFontSize) As String
            Return Choose(Size + 1, "xx-small", "x-small", "small", "medium", "large", "x-large", "xx-large").ToString
        End Function


        Public Enum enumHeading
            Heading1 = 1
            Heading2
            Heading3
            Heading4
        End Enum

        Public Enum enumAlign
            NotSet
            Left
            Center
            Right
        End Enum

        Public Enum enumListType
            UnOrdered
            Ordered
        End Enum

        Public Enum enumColors
            Black
            White
            Gray
            Red
            Green
            Blue
        End Enum

        Public Enum enumWidthUnits
            Auto
            Pixels
            Percent
        End Enum

        Public Enum enumBorderStyle
            None
            [Single]
            Solid1Pixel = [Single]
        End Enum

        Public Enum enumDividerStyle
            None
            Rows
            All
        End Enum

        Private Class TableColumn
            Public Align As enumAlign
        End Class

        Private ReadOnly html As New StringBuilder
        Private ReadOnly Columns As New List(Of TableColumn)

        Private Shared Function AlignAttr(ByVal Align As enumAlign) As String
            If Align = enumAlign.NotSet Then Return ""
            Return String.Format(" align=""{0}""", Align.ToString.ToLower)
        End Function

        Private Shared Function WidthAttr(ByVal Width As Integer, ByVal Units As enumWidthUnits) As String
            If Units = enumWidthUnits.Auto OrElse Width <= 0 Then Return ""
            Return String.Format(" width=""{0}{1}""", Width, If(Units = enumWidthUnits.Percent, "%", ""))
        End Function

        Private Shared Function Encode(ByVal Text As String) As String
            Return WebUtility.HtmlEncode(If(Text, ""))
        End Function

        Public Sub AppendHeading(ByVal Heading As enumHeading, ByVal Align As enumAlign, ByVal Text As String)
            html.AppendFormat("<h{0}{1}>{2}</h{0}>", CInt(Heading), AlignAttr(Align), Encode(Text)).AppendLine()
        End Sub

        Public Sub AppendPara(ByVal Align As enumAlign, ByVal Text As String)
            html.AppendFormat("<p{0}>{1}</p>", AlignAttr(Align), Encode(Text)).AppendLine()
        End Sub

        Public Sub AppendList(ByVal ListType As enumListType, ByVal Items() As String)
            Dim Tag As String = If(ListType = enumListType.Ordered, "ol", "ul")
            html.AppendFormat("<{0}>", Tag).AppendLine()
            For Each Item As String In Items
                html.AppendFormat("<li>{0}</li>", Encode(Item)).AppendLine()
            Next
            html.AppendFormat("</{0}>", Tag).AppendLine()
        End Sub

        Public Sub AppendFont(ByVal Size As enumFontSize, ByVal Color As enumColors)
            html.AppendFormat("<font size=""{0}"" color=""{1}"">", CInt(Size), Color.ToString.ToLower).AppendLine()
        End Sub

        Public Sub AppendFontEnd()
            html.AppendLine("</font>")
        End Sub

        Public Sub AppendTable(ByVal Width As Integer, ByVal Units As enumWidthUnits, ByVal Border As enumBorderStyle, ByVal CellPadding As Integer, Optional ByVal Dividers As enumDividerStyle = enumDividerStyle.All, Optional ByVal Align As enumAlign = enumAlign.NotSet)
            Columns.Clear()
            html.AppendFormat("<table{0}{1} border=""{2}"" cellpadding=""{3}"" rules=""{4}"">", WidthAttr(Width, Units), AlignAttr(Align),
                              If(Border = enumBorderStyle.None, 0, 1), CellPadding, If(Dividers = enumDividerStyle.All, "all", If(Dividers = enumDividerStyle.Rows, "rows", "none"))).AppendLine()
        End Sub

        ''' <summary>Adds a column: its heading (none when empty), heading and cell alignment, width and colors.</summary>
        Public Sub AppendTableColumn(ByVal Heading As String, ByVal HeadingAlign As enumAlign, ByVal Align As enumAlign, Optional ByVal Width As Integer = 0, Optional ByVal Units As enumWidthUnits = enumWidthUnits.Auto, Optional ByVal BackColor As enumColors = enumColors.White, Optional ByVal ForeColor As enumColors = enumColors.Black)
            Columns.Add(New TableColumn With {.Align = Align})
            html.AppendFormat("<col{0} style=""background-color:{1};color:{2}"">", WidthAttr(Width, Units), BackColor.ToString.ToLower, ForeColor.ToString.ToLower).AppendLine()
            If Heading <> "" Then html.AppendFormat("<th{0}>{1}</th>", AlignAttr(HeadingAlign), Encode(Heading)).AppendLine()
        End Sub

        Public Sub AppendTableRow()
            html.AppendLine("<tr>")
        End Sub

        ''' <summary>Adds a whole row, one cell per value, each aligned as its column.</summary>
        Public Sub AppendTableRow(ByVal ParamArray Cells() As String)
            html.Append("<tr>")
            For i As Integer = 0 To Cells.Length - 1
                html.AppendFormat("<td{0}>{1}</td>", AlignAttr(If(i < Columns.Count, Columns(i).Align, enumAlign.NotSet)), Encode(Cells(i)))
            Next
            html.AppendLine("</tr>")
        End Sub

        Public Sub AppendTableRowEmpty()
            html.AppendFormat("<tr><td colspan=""{0}"">&nbsp;</td></tr>", Math.Max(1, Columns.Count)).AppendLine()
        End Sub

        Public Sub AppendTableRowEnd()
            html.AppendLine("</tr>")
        End Sub

        Public Sub AppendTableCell()
            html.Append("<td>")
        End Sub

        ''' <summary>A whole cell, aligned as its column (the cells of the open row are counted).</summary>
        Public Sub AppendTableCell(ByVal Text As String)
            Dim Row As String = html.ToString.Substring(html.ToString.LastIndexOf("<tr>"))
            Dim i As Integer = (Row.Length - Row.Replace("<td", "").Length) \ 3
            AppendTableCell(If(i < Columns.Count, Columns(i).Align, enumAlign.NotSet), 1, 1, Text)
        End Sub

        Public Sub AppendTableCell(ByVal Align As enumAlign, ByVal Text As String)
            AppendTableCell(Align, 1, 1, Text)
        End Sub

        Public Sub AppendTableCell(ByVal Align As enumAlign, ByVal RowSpan As Integer, ByVal ColSpan As Integer, ByVal Text As String)
            html.AppendFormat("<td{0} rowspan=""{1}"" colspan=""{2}"">{3}</td>", AlignAttr(Align), RowSpan, ColSpan, Encode(Text))
        End Sub

        ''' <summary>A heading cell of the open row, spanning ColSpan columns and RowSpan rows.</summary>
        Public Sub AppendTableColumnHeading(ByVal Heading As String, ByVal ColSpan As Integer, ByVal RowSpan As Integer, Optional ByVal Width As Integer = 0, Optional ByVal Units As enumWidthUnits = enumWidthUnits.Auto, Optional ByVal BackColor As enumColors = enumColors.White, Optional ByVal ForeColor As enumColors = enumColors.Black)
            html.AppendFormat("<th colspan=""{0}"" rowspan=""{1}""{2} style=""background-color:{3};color:{4}"">{5}</th>", ColSpan, RowSpan, WidthAttr(Width, Units), BackColor.ToString.ToLower, ForeColor.ToString.ToLower, Encode(Heading)).AppendLine()
        End Sub

        Public Sub AppendTableCellEnd()
            html.AppendLine("</td>")
        End Sub

        Public Sub AppendTableEnd()
            html.AppendLine("</table>")
        End Sub

        Public Sub Save(ByVal FileName As String)
            IO.File.WriteAllText(FileName, ToString(), Encoding.UTF8)
        End Sub

        ''' <summary>The whole HTML page built so far.</summary>
        Public Overrides Function ToString() As String
            Return "<html><head><meta charset=""utf-8""></head><body>" & vbCrLf & html.ToString & "</body></html>"
        End Function

    End Class

End Namespace
