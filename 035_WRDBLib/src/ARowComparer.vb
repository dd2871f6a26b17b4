' Orders DataGridView rows for a custom sort. Rows are compared by the text in the first cell and,
' on a tie, by the date in the second cell. The result is negated for descending order, and the
' direction is fixed when the comparer is constructed.
Imports System.Windows.Forms
Imports System.Collections

Public Class ARowComparer
    Implements IComparer
    ''' <summary>
    ''' This stays 1 when the constructor receives SortOrder.None, so that case sorts ascending.
    ''' </summary>
    Private sortOrderModifier As Integer = 1

    Public Sub New(ByVal sortOrder As SortOrder)
        If sortOrder = SortOrder.Descending Then
            sortOrderModifier = -1
        ElseIf sortOrder = SortOrder.Ascending Then
            sortOrderModifier = 1
        End If
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
       Implements IComparer.Compare

        Dim DataGridViewRow1 As DataGridViewRow = CType(x, DataGridViewRow)
        Dim DataGridViewRow2 As DataGridViewRow = CType(y, DataGridViewRow)

        Dim CompareResult As Integer
        CompareResult = String.Compare( _
            CType(DataGridViewRow1.Cells(0).Value, String), _
            CType(DataGridViewRow2.Cells(0).Value, String))

        If CompareResult = 0 Then
            CompareResult = Date.Compare( _
                CType(DataGridViewRow1.Cells(1).Value, Date), _
                CType(DataGridViewRow2.Cells(1).Value, Date))
        End If

        Return CompareResult * sortOrderModifier
    End Function
End Class
