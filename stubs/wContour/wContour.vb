' Stand-in for the outside library wContour (not served). Plain: it holds the types the program
' names; the tracing calls trace nothing and return empty lists.
Namespace wContour
    Public Class PointD
        Public X As Double
        Public Y As Double
    End Class

    Public Class Border
    End Class

    Public Class PolyLine
        Public Value As Double
        Public PointList As New List(Of PointD)
    End Class

    Public Class Contour
        Public Shared Function TracingBorders(s0(,) As Double, X() As Double, Y() As Double, ByRef S1(,) As Integer, undefData As Double) As List(Of Border)
            Return New List(Of Border)
        End Function

        Public Shared Function TracingContourLines(S0(,) As Double, X() As Double, Y() As Double, nc As Integer, contour() As Double,
                                                   undefData As Double, borders As List(Of Border), S1(,) As Integer) As List(Of PolyLine)
            Return New List(Of PolyLine)
        End Function
    End Class
End Namespace
