' Stand-in for Sea-Bird's data conversion program DatCnvW.exe, a Windows program of the instrument's maker
' that is not to be had here. It is not that program: it converts SB-19 casts kept in a plain layout of its
' own, only as far as WRDB's import of them needs. 035 frmMain.EditImportSB19 runs it once for each raw cast
' (.hex) chosen, as DatCnvW.exe in the folder given as the "SB-19 Data Conversion Program Location" of the
' Import from Seabird SB-19 form; the build writes it to bin/Seabird, so that folder is the one to give:
'   DatCnvW.exe /i"<cast>.hex" /c"<instrument configuration>.xmlcon" /p"<program setup>.psa" /o"<folder>" /s
' and reads <folder>/<cast>.cnv: header lines starting with * or #, a "# name n = tag: description" line for
' each column, then one line of values for each scan. Started with no arguments (the form's Configure button)
' it only says how it is called.
' The plain layout (Example.hex, Example.xmlcon and Example.psa beside this file are one cast):
' - .xmlcon: the instrument's sensors in scan order, each a <Sensor> element holding TemperatureSensor,
'   ConductivitySensor, PressureSensor (counts), OxygenSensor, pH_Sensor or TurbidityMeter (volts), whose
'   calibration is the polynomial A0 + A1 x + A2 x^2 ... of its reading x; <ScanInterval> gives the seconds
'   between scans (0.5 if absent).
' - .hex: lines starting with * are the header; each other line is one scan, the sensors' readings in hex
'   digits one after the other: six for a count, four for a voltage (0 to FFFF over 0 to 5 V).
' - .psa: the variables to write, in order, as <Calc Name="tag"/> elements (tags below); <Latitude> (degrees)
'   for depth. Temperature is in deg C, conductivity in S/m, pressure in decibars, oxygen in mg/L, turbidity
'   in NTU; depth (UNESCO 1983) and salinity (PSS-78) are computed from them.
Imports System.Globalization
Imports System.IO

Module DatCnvW

    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    ''' <summary>The variables that can be written: tag, description and their value from the scan's sensor values (t, c, p, ox, ph, turb) and elapsed time.</summary>
    Private ReadOnly Variables As New Dictionary(Of String, Tuple(Of String, Func(Of Dictionary(Of String, Double), Double))) From {
        {"timeS", Tuple.Create("Time, Elapsed [seconds]", Formula(Function(v) v("time")))},
        {"prdM", Tuple.Create("Pressure [db]", Formula(Function(v) v("p")))},
        {"depSM", Tuple.Create("Depth [salt water, m]", Formula(Function(v) Depth(v("p"), v("lat"))))},
        {"t090C", Tuple.Create("Temperature [ITS-90, deg C]", Formula(Function(v) v("t")))},
        {"c0S/m", Tuple.Create("Conductivity [S/m]", Formula(Function(v) v("c")))},
        {"c0uS/cm", Tuple.Create("Conductivity [uS/cm]", Formula(Function(v) v("c") * 10000))},
        {"sal00", Tuple.Create("Salinity, Practical [PSU]", Formula(Function(v) Salinity(v("c") * 10, v("t"), v("p"))))},
        {"sbeox0Mg/L", Tuple.Create("Oxygen [mg/l]", Formula(Function(v) v("ox")))},
        {"ph", Tuple.Create("pH", Formula(Function(v) v("ph")))},
        {"turbWETntu0", Tuple.Create("Turbidity [NTU]", Formula(Function(v) v("turb")))}}

    Private Function Formula(f As Func(Of Dictionary(Of String, Double), Double)) As Func(Of Dictionary(Of String, Double), Double)
        Return f
    End Function

    ''' <summary>The sensor kinds of the configuration: the key of their value, and whether they read a voltage.</summary>
    Private ReadOnly Sensors As New Dictionary(Of String, Tuple(Of String, Boolean)) From {
        {"TemperatureSensor", Tuple.Create("t", False)}, {"ConductivitySensor", Tuple.Create("c", False)}, {"PressureSensor", Tuple.Create("p", False)},
        {"OxygenSensor", Tuple.Create("ox", True)}, {"pH_Sensor", Tuple.Create("ph", True)}, {"TurbidityMeter", Tuple.Create("turb", True)}}

    Function Main(args() As String) As Integer
        Dim Arg = Function(Key As String) args.FirstOrDefault(Function(a) a.StartsWith("/" & Key, StringComparison.OrdinalIgnoreCase))?.Substring(2).Trim(""""c)
        If Arg("i") Is Nothing Then
            Console.WriteLine("DatCnvW stand-in: DatCnvW.exe /i""cast.hex"" /c""instrument.xmlcon"" /p""setup.psa"" /o""output folder"" [/s]")
            Return 0
        End If
        Try
            Dim Config As XElement = XElement.Load(Arg("c"))
            Dim Setup As XElement = XElement.Load(Arg("p"))
            Dim Interval As Double = Double.Parse(If(Config.Descendants("ScanInterval").FirstOrDefault?.Value, "0.5"), Inv)
            Dim Latitude As Double = Double.Parse(If(Setup.Descendants("Latitude").FirstOrDefault?.Value, "0"), Inv)
            Dim Calibrations = Config.Descendants("Sensor").Select(Function(s) s.Elements.First(Function(e) Sensors.ContainsKey(e.Name.LocalName))).ToList
            Dim Tags As List(Of String) = Setup.Descendants("Calc").Select(Function(c) c.Attribute("Name").Value).ToList
            For Each Tag As String In Tags
                If Not Variables.ContainsKey(Tag) Then Throw New ApplicationException("The setup file names a variable this converter does not compute: " & Tag)
            Next

            Dim Scans As New List(Of String)
            Dim Header As New List(Of String)
            For Each Line As String In File.ReadLines(Arg("i"))
                If Line.StartsWith("*") Then Header.Add(Line) Else If Line.Trim <> "" Then Scans.Add(Line.Trim)
            Next
            Dim CnvFile As String = Path.Combine(Arg("o"), Path.ChangeExtension(Path.GetFileName(Arg("i")), ".cnv"))
            Using sw As New StreamWriter(CnvFile)
                For Each Line As String In Header.Where(Function(h) Not h.StartsWith("*END*"))
                    sw.WriteLine(Line)
                Next
                sw.WriteLine("# nquan = {0}", Tags.Count)
                sw.WriteLine("# nvalues = {0}", Scans.Count)
                For i As Integer = 0 To Tags.Count - 1
                    sw.WriteLine("# name {0} = {1}: {2}", i, Tags(i), Variables(Tags(i)).Item1)
                Next
                sw.WriteLine("# interval = seconds: {0}", Interval.ToString(Inv))
                sw.WriteLine("# datcnv_in = {0} {1}", Arg("i"), Arg("c"))
                sw.WriteLine("*END*")
                For n As Integer = 0 To Scans.Count - 1
                    Dim Values As New Dictionary(Of String, Double) From {{"time", n * Interval}, {"lat", Latitude}}
                    Dim Pos As Integer = 0
                    For Each Cal As XElement In Calibrations
                        Dim Kind = Sensors(Cal.Name.LocalName)
                        Dim Digits As Integer = If(Kind.Item2, 4, 6)
                        Dim x As Double = Convert.ToInt64(Scans(n).Substring(Pos, Digits), 16)
                        If Kind.Item2 Then x = x * 5 / 65535
                        Pos += Digits
                        Values(Kind.Item1) = Cal.Elements.Where(Function(e) e.Name.LocalName Like "A#*").Sum(Function(e) Double.Parse(e.Value, Inv) * x ^ CInt(e.Name.LocalName.Substring(1)))
                    Next
                    sw.WriteLine(String.Concat(Tags.Select(Function(t) Variables(t).Item2(Values).ToString("0.0000", Inv).PadLeft(12))))
                Next
            End Using
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("DatCnvW stand-in: " & ex.Message)
            Return 1
        End Try
    End Function

    ''' <summary>Depth in metres of sea water from pressure in decibars (UNESCO 1983, Fofonoff and Millard).</summary>
    Private Function Depth(p As Double, Latitude As Double) As Double
        Dim x As Double = Math.Sin(Latitude * Math.PI / 180) ^ 2
        Dim g As Double = 9.780318 * (1 + (0.0052788 + 0.0000236 * x) * x) + 0.000001092 * p
        Return ((((-0.00000000000000182 * p + 0.0000000002279) * p - 0.000022512) * p + 9.72659) * p) / g
    End Function

    ''' <summary>Practical salinity (PSS-78) from conductivity in mS/cm, temperature in deg C (ITS-90) and pressure in decibars.</summary>
    Private Function Salinity(c As Double, t90 As Double, p As Double) As Double
        Dim t As Double = 1.00024 * t90
        Dim R As Double = c / 42.914
        Dim rt As Double = 0.6766097 + t * (0.0200564 + t * (0.0001104259 + t * (-0.00000069698 + t * 0.0000000010031)))
        Dim Rp As Double = 1 + p * (0.0000207 + p * (-0.000000000637 + p * 0.000000000000003989)) / (1 + t * (0.03426 + t * 0.0004464) + R * (0.4215 - 0.003107 * t))
        Dim Rt2 As Double = Math.Sqrt(R / (Rp * rt))
        Dim a() As Double = {0.008, -0.1692, 25.3851, 14.0941, -7.0261, 2.7081}
        Dim b() As Double = {0.0005, -0.0056, -0.0066, -0.0375, 0.0636, -0.0144}
        Dim S As Double = 0, dS As Double = 0
        For i As Integer = 0 To 5
            S += a(i) * Rt2 ^ i
            dS += b(i) * Rt2 ^ i
        Next
        Return S + (t - 15) / (1 + 0.0162 * (t - 15)) * dS
    End Function

End Module
