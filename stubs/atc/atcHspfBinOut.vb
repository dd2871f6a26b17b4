' Stand-in for the atcHspfBinOut library, which is not to be had here: a reader of the HSPF binary
' output (.hbn) file with only the members that 014 clsDataHBN uses. The file is a byte &HFD, then
' records, each led by a length word (the byte count in the upper six bits of the first byte and in
' the three bytes after it). A record starts with its type (0 label, 1 data), the operation type
' (8 characters), the operation number and the section (8 characters). A label record then names the
' section's variables (each a length and the characters); a data record holds the unit flag, the
' level (2 interval, 3 day, 4 month, 5 year), year, month, day, hour and minute of the interval's
' end, and one Single value per variable.

Imports System.IO
Imports System.Text
Imports atcData

Namespace atcHspfBinOut

    Public Class atcTimeseriesFileHspfBinOut

        ''' <summary>One atcTimeseries per operation, section, level and variable, in the order first met.</summary>
        Public ReadOnly Property DataSets As New ArrayList

        Public Function Open(fileName As String, Optional attributes As atcDataAttributes = Nothing) As Boolean
            Dim labels As New Dictionary(Of String, List(Of String))
            Dim series As New Dictionary(Of String, List(Of Double)()) ' key -> {end dates, values}
            Dim keys As New List(Of String)
            Using r As New BinaryReader(File.OpenRead(fileName))
                If r.BaseStream.Length = 0 OrElse r.ReadByte() <> &HFD Then Throw New InvalidDataException("Not an HSPF binary output file: " & fileName)
                Do While r.BaseStream.Position + 4 <= r.BaseStream.Length
                    Dim b() As Byte = r.ReadBytes(4)
                    Dim length As Integer = (b(0) >> 2) + b(1) * 64 + b(2) * 16384 + b(3) * 4194304
                    If length < 24 Then Exit Do
                    Dim rec() As Byte = r.ReadBytes(length)
                    If rec.Length < length Then Exit Do
                    Dim op As String = Encoding.ASCII.GetString(rec, 4, 8).Trim & " " & BitConverter.ToInt32(rec, 12)
                    Dim section As String = op & "|" & Encoding.ASCII.GetString(rec, 16, 8).Trim
                    If BitConverter.ToInt32(rec, 0) = 0 Then
                        Dim names As New List(Of String)
                        Dim pos As Integer = 24
                        Do While pos + 4 <= length
                            Dim n As Integer = BitConverter.ToInt32(rec, pos)
                            names.Add(Encoding.ASCII.GetString(rec, pos + 4, n).Trim)
                            pos += 4 + n
                        Loop
                        labels(section) = names
                    ElseIf labels.ContainsKey(section) Then
                        Dim level As Integer = BitConverter.ToInt32(rec, 28)
                        Dim i32 = Function(k As Integer) BitConverter.ToInt32(rec, 32 + 4 * k)
                        Dim ending As Double = New Date(i32(0), i32(1), i32(2)).AddHours(i32(3)).AddMinutes(i32(4)).ToOADate
                        Dim names As List(Of String) = labels(section)
                        For v As Integer = 0 To Math.Min(names.Count, (length - 52) \ 4) - 1
                            Dim key As String = section & "|" & level & "|" & names(v)
                            If Not series.ContainsKey(key) Then
                                series.Add(key, {New List(Of Double), New List(Of Double)})
                                keys.Add(key)
                            End If
                            series(key)(0).Add(ending)
                            series(key)(1).Add(BitConverter.ToSingle(rec, 52 + 4 * v))
                        Next
                    End If
                Loop
            End Using

            For Each key As String In keys
                Dim parts() As String = key.Split("|"c)
                Dim dates As List(Of Double) = series(key)(0), values As List(Of Double) = series(key)(1)
                dates.Insert(0, IntervalStart(dates, CInt(parts(2))))
                values.Insert(0, Double.NaN)
                Dim ts As New atcTimeseries(values, New atcTimeseries(dates))
                With ts.Attributes
                    .SetValue("ID", DataSets.Count + 1)
                    .SetValue("Scenario", Path.GetFileNameWithoutExtension(fileName))
                    .SetValue("Location", parts(0))
                    .SetValue("Constituent", parts(3))
                End With
                DataSets.Add(ts)
            Next
            Return True
        End Function

        ''' <summary>The start of the first interval: one day, month or year before its end, or else one step of the series.</summary>
        Private Shared Function IntervalStart(ends As List(Of Double), level As Integer) As Double
            Dim first As Date = Date.FromOADate(ends(0))
            Select Case level
                Case 3 : Return first.AddDays(-1).ToOADate
                Case 4 : Return first.AddMonths(-1).ToOADate
                Case 5 : Return first.AddYears(-1).ToOADate
                Case Else : Return ends(0) - If(ends.Count > 1, ends(1) - ends(0), 1 / 24)
            End Select
        End Function

    End Class

End Namespace
