Imports System.Drawing

Partial Public Class clsReport
    ''' <summary>
    ''' Report section nested privately in clsReport that holds one Bitmap, passed in when the
    ''' section is created.
    ''' </summary>
    Private Class clsSectionBitmap
        Inherits clsSection

        Private bm As Bitmap
        ''' <summary>
        ''' Hands the owning report to the clsSection constructor first, then keeps the given bitmap
        ''' in bm.
        ''' </summary>
        Public Sub New(ByRef _rpt As clsReport, ByVal _bm As Bitmap)
            MyBase.New(_rpt)
            bm = _bm
        End Sub

        Friend Overrides Sub SetupPrint()

        End Sub

        Friend Overrides Sub MeasurePrintArea(ByVal g As Object)

        End Sub


        Friend Overrides Sub PrintRow(ByVal g As Object, ByRef pos As Single)

        End Sub

    End Class
End Class
