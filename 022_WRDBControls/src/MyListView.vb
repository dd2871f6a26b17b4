''' <summary>
''' A details ListView with helpers to set its columns, add a row with a tag, and check items.
''' </summary>
Public Class MyListView
    Inherits ListView

    Public Sub New()
        View = View.Details
        FullRowSelect = True
    End Sub

    Public Sub AddColumns(ByVal ParamArray Headings() As String)
        Columns.Clear()
        For Each h As String In Headings
            Columns.Add(h)
        Next
    End Sub

    ''' <summary>
    ''' Adds a row: the first value is the item's text, the others its sub-items.
    ''' </summary>
    Public Function AddRow(ByVal Tag As Object, ByVal ParamArray Values() As String) As ListViewItem
        Dim item As New ListViewItem(Values) With {.Tag = Tag}
        Items.Add(item)
        Return item
    End Function

    ''' <summary>Whether the selected row is shown only while the list has the focus.</summary>
    Public Property HideSelectedRow As Boolean
        Get
            Return HideSelection
        End Get
        Set(ByVal value As Boolean)
            HideSelection = value
        End Set
    End Property

    ''' <summary>Whether a click anywhere on a row toggles its check box.</summary>
    Public Property CheckOnClick As Boolean

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        Dim hit As ListViewHitTestInfo = HitTest(e.Location)
        If CheckOnClick AndAlso CheckBoxes AndAlso hit.Item IsNot Nothing AndAlso hit.Location <> ListViewHitTestLocations.StateImage Then hit.Item.Checked = Not hit.Item.Checked
        MyBase.OnMouseClick(e)
    End Sub

    Public Sub CheckAll(ByVal Checked As Boolean)
        BeginUpdate()
        For Each item As ListViewItem In Items
            item.Checked = Checked
        Next
        EndUpdate()
    End Sub

    Public Sub SetItemChecked(ByVal Index As Integer, ByVal Checked As Boolean)
        Items(Index).Checked = Checked
    End Sub

    ''' <summary>
    ''' Sizes each column to its contents; with IncludeHeadings, no narrower than its heading.
    ''' </summary>
    Public Overloads Sub AutoResizeColumns(Optional ByVal IncludeHeadings As Boolean = False)
        AutoResizeColumns(If(Items.Count = 0 OrElse IncludeHeadings, ColumnHeaderAutoResizeStyle.HeaderSize, ColumnHeaderAutoResizeStyle.ColumnContent))
        If IncludeHeadings AndAlso Items.Count > 0 Then
            Dim widths = Columns.Cast(Of ColumnHeader).Select(Function(c) c.Width).ToList
            AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            For i As Integer = 0 To Columns.Count - 1
                Columns(i).Width = Math.Max(Columns(i).Width, widths(i))
            Next
        End If
    End Sub
End Class
