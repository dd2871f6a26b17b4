' Stand-in for the atcWDM library (the Watershed Data Management file engine), which is not to be had
' here: it opens and adds data sets with only the members that 014 clsDataWDM uses. It keeps a file's
' data sets in a plain tab-delimited layout of its own, not in the WDM binary format: per data set a
' line "DSN, ID, Scenario, Location, Constituent, STANAM", then one "OLE date, value" line per entry.

Imports System.Globalization
Imports System.IO
Imports atcData

Namespace atcWDM

    Public Class atcDataSourceWDM

        Private mFileName As String

        Public ReadOnly Property DataSets As New ArrayList

        ''' <summary>Reads the data sets of the file; a file that does not exist yet starts empty.</summary>
        Public Function Open(fileName As String) As Boolean
            mFileName = fileName
            DataSets.Clear()
            If Not File.Exists(fileName) Then Return True
            Dim head() As String = Nothing
            Dim dates As New List(Of Double), values As New List(Of Double)
            For Each line As String In File.ReadAllLines(fileName).Concat({"DSN"})
                Dim f() As String = line.Split(ControlChars.Tab)
                If f(0) = "DSN" Then
                    If head IsNot Nothing Then
                        Dim ts As New atcTimeseries(values, New atcTimeseries(dates))
                        Dim names() As String = {"ID", "Scenario", "Location", "Constituent", "STANAM"}
                        For n As Integer = 0 To names.Length - 1
                            ts.Attributes.SetValue(names(n), head(n + 1))
                        Next
                        DataSets.Add(ts)
                    End If
                    head = f
                    dates = New List(Of Double) : values = New List(Of Double)
                ElseIf f.Length = 2 Then
                    dates.Add(Double.Parse(f(0), CultureInfo.InvariantCulture))
                    values.Add(Double.Parse(f(1), CultureInfo.InvariantCulture))
                End If
            Next
            Return True
        End Function

        ''' <summary>Adds a data set, in place of one with the same scenario, location and constituent, and saves the file.</summary>
        Public Function AddDataSet(ts As atcTimeseries) As Boolean
            Dim key = Function(d As atcTimeseries) String.Join(ControlChars.Tab, d.Attributes.GetValue("Scenario"), d.Attributes.GetValue("Location"), d.Attributes.GetValue("Constituent"))
            Dim i As Integer = DataSets.Cast(Of atcTimeseries).ToList.FindIndex(Function(d) key(d) = key(ts))
            If i < 0 Then
                ts.Attributes.SetValue("ID", DataSets.Cast(Of atcTimeseries).Select(Function(d) CInt(d.Attributes.GetValue("ID"))).DefaultIfEmpty(0).Max + 1)
                DataSets.Add(ts)
            Else
                ts.Attributes.SetValue("ID", DataSets(i).Attributes.GetValue("ID"))
                DataSets(i) = ts
            End If
            Using sw As New StreamWriter(mFileName)
                For Each d As atcTimeseries In DataSets
                    sw.WriteLine(String.Join(ControlChars.Tab, "DSN", d.Attributes.GetValue("ID"), key(d), d.Attributes.GetValue("STANAM")))
                    For v As Integer = 0 To d.numValues
                        sw.WriteLine(d.Dates.Value(v).ToString("R", CultureInfo.InvariantCulture) & ControlChars.Tab & d.Value(v).ToString("R", CultureInfo.InvariantCulture))
                    Next
                Next
            End Using
            Return True
        End Function

    End Class

End Namespace
