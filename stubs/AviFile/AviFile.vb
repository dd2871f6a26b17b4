' Stand-in for the AviFile library (a wrapper of the Windows AVI functions), with the members the
' GIS form's movie export calls. It writes an uncompressed AVI file (24-bit frames) itself.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Namespace AviFile

    Public Class AviManager
        Private ReadOnly FileName As String
        Private Stream As VideoStream

        Public Sub New(FileName As String, Append As Boolean)
            Me.FileName = FileName
            ' Append is ignored and the file is always emptied, whereas the AviFile library opens
            ' the existing file when it is True.
            File.WriteAllBytes(FileName, New Byte() {}) 'fails here when the file is locked, as the original does
        End Sub

        Public Function AddVideoStream(IsCompressed As Boolean, FrameRate As Double, FirstFrame As Bitmap) As VideoStream
            ' IsCompressed is ignored, so no compression options are offered and frames stay
            ' uncompressed, unlike the library.
            Stream = New VideoStream(FrameRate, FirstFrame)
            Return Stream
        End Function

        Public Sub Close()
            If Stream IsNot Nothing Then Stream.Write(FileName)
        End Sub
    End Class

    Public Class VideoStream
        Private ReadOnly Rate As Double
        Private ReadOnly Width, Height As Integer
        Private ReadOnly Frames As New List(Of Byte())

        Friend Sub New(FrameRate As Double, FirstFrame As Bitmap)
            Rate = FrameRate : Width = FirstFrame.Width : Height = FirstFrame.Height
            AddFrame(FirstFrame)
        End Sub

        ''' <summary>Keeps the frame as bottom-up 24-bit rows (the DIB layout); other sizes are scaled.</summary>
        Public Sub AddFrame(Frame As Bitmap)
            Using bmp As New Bitmap(Frame, Width, Height)
                Dim stride As Integer = (Width * 3 + 3) And Not 3
                Dim data(stride * Height - 1) As Byte
                For y As Integer = 0 To Height - 1
                    For x As Integer = 0 To Width - 1
                        Dim c As Color = bmp.GetPixel(x, Height - 1 - y)
                        Dim i As Integer = y * stride + x * 3
                        data(i) = c.B : data(i + 1) = c.G : data(i + 2) = c.R
                    Next
                Next
                ' Frames are held in memory until AviManager.Close writes the whole file, not
                ' written to the file as they are added.
                Frames.Add(data)
            End Using
        End Sub

        ''' <summary>
        ''' Does nothing here, while the library's VideoStream.Close releases the stream.
        ''' </summary>
        Public Sub Close()
        End Sub

        Friend Sub Write(FileName As String)
            Dim size As Integer = Frames(0).Length
            Using w As New BinaryWriter(File.Create(FileName))
                Dim Ch = Sub(s As String) w.Write(System.Text.Encoding.ASCII.GetBytes(s))
                Dim moviLen As Integer = 4 + Frames.Count * (8 + size)
                Dim hdrlLen As Integer = 4 + (8 + 56) + 8 + (4 + (8 + 56) + (8 + 40))
                Ch("RIFF") : w.Write(4 + (8 + hdrlLen) + (8 + moviLen) + (8 + 16 * Frames.Count)) : Ch("AVI ")
                Ch("LIST") : w.Write(hdrlLen) : Ch("hdrl")
                Ch("avih") : w.Write(56)
                For Each v As Integer In {CInt(1000000 / Rate), CInt(size * Rate), 0, &H10, Frames.Count, 0, 1, size, Width, Height, 0, 0, 0, 0}
                    w.Write(v)
                Next
                Ch("LIST") : w.Write(4 + (8 + 56) + (8 + 40)) : Ch("strl")
                Ch("strh") : w.Write(56) : Ch("vids") : Ch("DIB ")
                For Each v As Integer In {0, 0, 0, 1000, CInt(Rate * 1000), 0, Frames.Count, size, -1, 0}
                    w.Write(v)
                Next
                w.Write(0S) : w.Write(0S) : w.Write(CShort(Width)) : w.Write(CShort(Height))
                Ch("strf") : w.Write(40)
                For Each v As Integer In {40, Width, Height}
                    w.Write(v)
                Next
                w.Write(1S) : w.Write(24S)
                For Each v As Integer In {0, size, 0, 0, 0, 0}
                    w.Write(v)
                Next
                Ch("LIST") : w.Write(moviLen) : Ch("movi")
                For Each f As Byte() In Frames
                    Ch("00db") : w.Write(size) : w.Write(f)
                Next
                Ch("idx1") : w.Write(16 * Frames.Count)
                For i As Integer = 0 To Frames.Count - 1
                    Ch("00db") : w.Write(&H10) : w.Write(4 + i * (8 + size)) : w.Write(size)
                Next
            End Using
        End Sub
    End Class

End Namespace
