' Reads a binary instrument data file. Initialize checks a leading signature byte, skips a fixed
' block, then reads fixed-size field descriptors until the next byte is the record marker, storing
' each descriptor's field type in RawDataFields. Read then takes one record at a time: a marker
' byte, a UInt32 count of seconds since a fixed base date, and one Single per descriptor in
' descriptor order. From those raw values it exposes a timestamp and nine values; some are passed
' through and others are derived by SpCond, Salinity, DoConc and TDS. The order of mFieldNames and
' the order of mItems.Add calls in Read must stay in step.
Imports atcData
Imports System.IO
Imports System.IO.MemoryMappedFiles
Imports System.Text

Public Class clsDataYSI : Inherits WRDB.DataSource.clsData

#Region " Private Constants and Members "

    Private Const YSIErrorText As String = _
        "An error occurred while trying to interpret the binary YSI " & _
        "data file. Please note that support for this format is relatively new " & _
        "and the file format is poorly documented. If you encounter problems, " & _
        "please contact the developer. Alternatively, use the YSI EcoWatch " & _
        "program to export information from the binary file to a text file which " & _
        "WRDB can more easily interpret."

    Private _br As BinaryReader
    ''' <summary>
    ''' An entry's position in this array is its enumFieldType value: each descriptor's code is
    ''' looked up here and its index is cast to the enum, so the array order and the enum order must
    ''' match.
    ''' </summary>
    Private FieldCode() As Byte = {1, 2, 3, _
                                    6, 7, 4, _
                                    5, 9, 8, _
                                   94, 10, 95, _
                                   12, 14, 15, _
                                   18, 17, 19, _
                                  117}

    ''' <summary>
    ''' Holds one entry per descriptor in file order, so entry i describes the i-th Single in every
    ''' record.
    ''' </summary>
    Private RawDataFields As New List(Of clsDataYSI.enumFieldType)

    Public Enum enumFieldType
        Temp_C
        Temp_F
        Temp_K
        SpCond_ms_cm
        SpCond_us_cm
        Cond_ms_cm
        Cond_us_cm
        Resist_mOhm_cm
        Resist_kOhm_cm
        Resist_Ohm_cm
        TDS_g_L
        TDS_kg_L
        Sal_ppt
        DOSat_pct
        DO_mg_l
        pH_su
        pH_mV
        Orp_mV
        Site
    End Enum

#End Region

#Region " Public Subs and Functions "

    Public Overrides Sub Initialize(ByVal _Filename As String)
        Try
            MyBase.Initialize(_Filename)

            _br = New BinaryReader(File.Open(_Filename, FileMode.Open, FileAccess.Read))

            mDataType = clsData.enumDataType.YSI

            mFieldNames.Clear()
            ' Date_Time plus the nine names added after the header loop must match, in order, the
            ' values Read adds to mItems.
            mFieldNames.Add("Date_Time")
            RawDataFields.Clear()

            'Reading File Signature / Header (File identification and number of fields)
            If _br.ReadByte() <> &H41S Then
                Throw New IOException("Unexpected data found in YSI .DAT file for file signature.")
            End If
            _br.ReadBytes(&H6E)
            Dim iFieldCounter As Integer = 1
            ' Descriptors are read until PeekChar sees the record marker; the marker is left
            ' unconsumed, so the stream sits on the first record.
            Do
                If _br.ReadByte <> &H42S Then
                    Throw New IOException("Unexpected data found in YSI .DAT file for field marker.")
                End If
                ' Each descriptor is 15 bytes: the marker, two skipped bytes, the field code, then
                ' eleven skipped bytes.
                _br.ReadBytes(2)
                Dim FieldID As Byte = _br.ReadByte
                Dim FieldIdx As Integer = Array.IndexOf(FieldCode, FieldID)
                RawDataFields.Add(CType(FieldIdx, enumFieldType))
                Dim FieldName As String = "Unknown"
                If FieldIdx <> -1 Then
                    FieldName = [Enum].GetName(GetType(enumFieldType), FieldIdx)
                End If
                FieldName &= "(" & FieldID & ")"
                _br.ReadBytes(11)
                iFieldCounter += 1
            Loop Until (_br.PeekChar() = &H44S)

            'Add calculated fields
            mFieldNames.AddRange(New String() {"Temp", "Cond", "SpCond", "DO", "pH", "Site", "Salinity", "TDS", "DOPctSat"})
        Catch e As Exception
            ' Errors here close the reader and are reported rather than rethrown, so the caller
            ' gets no exception.
            If _br IsNot Nothing Then _br.Close()
            ErrorMsg(YSIErrorText, e)
        End Try

    End Sub

    Public Overrides Function Read() As Boolean
        Try
            'Read a single record
            If MyBase.Read() Then
                ' Fewer than two bytes left counts as the end of the data, and the reader is
                ' closed at that point.
                If _br.BaseStream.Position >= _br.BaseStream.Length - 1 Then
                    _br.Close()
                    Return False
                End If

                Dim RawValues As New List(Of Single)
                mItems.Clear()
                'Add Record Marker ("D" in ASCII) 
                If _br.ReadByte() <> &H44S Then
                    Throw New IOException("Unexpected data found in YSI .DAT file for record marker.")
                End If
                'Store Date_Time Value as first record
                'Convert the seconds to Date_Time
                Dim SecondsSince_1_Mar_1984 As UInteger = _br.ReadUInt32
                ' Converts the seconds to a date; for example, 86400 gives midnight of the day
                ' after the base date.
                mItems.Add(New Date(1984, 3, 1).AddSeconds(SecondsSince_1_Mar_1984).ToString("MM/dd/yyyy HH:mm"))

                'Read values for each field in record and store in the "Raw" values list

                For i As Integer = 0 To RawDataFields.Count - 1
                    ' The number of values per record comes from the header, so a record that is
                    ' cut short throws, and the reader is closed in the Catch.
                    Dim CurrentRawValue As Single = CSng(_br.ReadSingle().ToString)
                    RawValues.Add(CurrentRawValue)
                Next

                'Get Values needed for later calcs
                Dim current_Temp_C As Single = RawValue(RawValues, clsDataYSI.enumFieldType.Temp_C)
                ' A field the file lacks comes back as NaN, and NaN carries into every value
                ' derived from it.
                Dim current_Do_pct_sat As Single = RawValue(RawValues, clsDataYSI.enumFieldType.DOSat_pct)
                Dim current_Cond_ms_cm As Single = RawValue(RawValues, clsDataYSI.enumFieldType.Cond_ms_cm)

                'Expose desired values (accounting for calculated fields)
                mItems.Add(current_Temp_C)
                mItems.Add(current_Cond_ms_cm)
                mItems.Add(SpCond(current_Cond_ms_cm, current_Temp_C))
                ' Salinity from conductivity and temperature feeds DoSat, and DO is the percent
                ' saturation times that saturated value.
                mItems.Add(DoConc(current_Do_pct_sat, current_Temp_C, Salinity(current_Cond_ms_cm, current_Temp_C)))
                mItems.Add(RawValue(RawValues, clsDataYSI.enumFieldType.pH_su))
                mItems.Add(RawValue(RawValues, clsDataYSI.enumFieldType.Site))
                mItems.Add(Salinity(current_Cond_ms_cm, current_Temp_C))
                mItems.Add(TDS(SpCond(current_Cond_ms_cm, current_Temp_C)))
                mItems.Add(current_Do_pct_sat)

                Return True
            End If
        Catch e As Exception
            _br.Close()
            ErrorMsg(YSIErrorText, e)
            Return False
        End Try
    End Function

    Public Overrides Sub Rewind()
        MyBase.Rewind()
        _br.Close()
        ' Running Initialize again reopens the file and re-reads the header, which puts the stream
        ' back on the first record.
        Initialize(FileName)
    End Sub

    Public Overrides Function PercentComplete() As Double
        ' Measures progress by byte position; for example, 5000 of 20000 bytes gives 25.
        Return _br.BaseStream.Position * 100.0 / _br.BaseStream.Length
    End Function

    Public Overrides Sub Close()
        MyBase.Close()
        _br.Close()
    End Sub

#End Region '                            Public Subs and Functions 

#Region " Private Subs and Functions "

    Private Function SpCond(ByVal Cond_mS_cm As Single, ByVal Temp_C As Single) As Single
        ' Compensates to 25 °C at 1.91% per degree and multiplies by 1000; an input of 1.0 at 20
        ' °C gives about 1105.6, and at 25 °C it gives exactly 1000.
        Return (Cond_mS_cm * 1000) / (1 + 0.0191 * (Temp_C - 25))
    End Function

    ''' <summary>
    ''' Calculates the concentration of dissolved oxygen in water at a given temperature
    ''' and salinity at standard 1 atmosphere pressure (760 mmHg)
    ''' </summary>
    ''' <param name="Salinity_ppt">Salinity (Parts Per Thousand) of the water</param>
    ''' <remarks>Reference:
    ''' http://www.veritech.com.au/docs/Conductivity.xls
    ''' Original source as per above:
    ''' Benson, B. B., and D. Krause, Jr., 1984.  The concentration and isotopic fractionation of 
    ''' oxygen dissolved in fresh water and seawater in equilibrium with the atmosphere. 
    ''' Limnol. Oceanogr. 29:620-632.</remarks>
    Public Shared Function DoSat(ByVal Temp_C As Single, _
                                 ByVal Salinity_ppt As Single) As Single
        'Algorithm provided by http://www.veritech.com.au/docs/Conductivity.xls
        Dim T_abs As Single = Temp_C + 273.15
        Dim S_ratio As Single = Salinity_ppt / 1.80655
        ' The exponential of a polynomial in the inverse kelvin temperature, with a salinity term
        ' subtracted; at 20 °C and zero salinity it gives about 9.1.
        Return Math.Exp(-139.34411 + _
                            157570.1 / T_abs - _
                            66423080.0 / T_abs ^ 2 + _
                            12438000000.0 / T_abs ^ 3 - _
                            862194900000.0 / T_abs ^ 4 - _
                            S_ratio * (0.031929 - 19.428 / T_abs + 3867.3 / T_abs ^ 2))

    End Function

    Private Function DoConc(ByVal DoPctSat As Single, ByVal Temp_C As Single, ByVal Salinity_ppt As Single) As Single
        Return (DoPctSat / 100) * DoSat(Temp_C, Salinity_ppt)
    End Function

    Private Function Salinity(ByVal Cond_mS_cm As Single, ByVal Temp_C As Single, Optional ByVal Pressure_dBar As Single = 0) As Single
        'Algorithm provided by http://www.veritech.com.au/docs/Conductivity.xls

        Dim ap() As Single = {0.008F, -0.1692F, 25.3851F, 14.0941F, -7.0261F, 2.7081F}
        Dim bp() As Single = {0.0005F, -0.0056F, -0.0066F, -0.0375F, 0.0636F, -0.0144F}
        Dim dpt As Single = 0.0162F
        Dim c() As Single = {0.6766097F, 0.0200564F, 0.0001104259F, -0.00000069698F, 0.0000000010031F}
        Dim d() As Single = {0.03426F, 0.0004464F, 0.4215F, -0.003107F}
        Dim e() As Single = {0.000207F, -0.0000000637F, 0.000000000003989F}

        Dim C_r As Single = Cond_mS_cm / 42.914
        ' With the default zero pressure this factor is exactly 1, so pressure only matters when a
        ' value is passed in.
        Dim RT_r As Single = 1 + ((Pressure_dBar * (e(0) + e(1) * Pressure_dBar + e(2) * Pressure_dBar ^ 2) / (1 + d(0) * Temp_C + d(1) * Temp_C ^ 2 + (d(2) + d(3) * Temp_C) * C_r)))
        ' Temperature factor; at 15 °C it comes to about 1.
        Dim R_t As Single = c(0) + c(1) * Temp_C + c(2) * Temp_C ^ 2 + c(3) * Temp_C ^ 3 + c(4) * Temp_C ^ 4
        Dim RT As Single = C_r / (RT_r * R_t)
        ' This correction term is zero at 15 °C.
        Dim DeltaS As Single = ((Temp_C - 15) / (1 + dpt * (Temp_C - 15))) * (bp(0) + bp(1) * RT ^ 0.5 + bp(2) * RT + bp(3) * RT ^ 1.5 + bp(4) * RT ^ 2 + bp(5) * RT ^ 2.5)
        ' Worked case: 42.914 at 15 °C and zero pressure gives a ratio of about 1 and no
        ' correction, so the result is the sum of the ap coefficients, 35.
        Salinity = (ap(0) + ap(1) * RT ^ 0.5 + ap(2) * RT + ap(3) * RT ^ 1.5 + ap(4) * RT ^ 2 + ap(5) * RT ^ 2.5) + DeltaS

        Return Salinity
    End Function

    Private Function RawValue(ByVal RawValues As List(Of Single), ByVal Field As enumFieldType) As Single
        Dim Idx As Integer = RawDataFields.IndexOf(Field)
        ' NaN marks a field that this file does not record.
        If Idx = -1 Then Return Single.NaN
        Return RawValues(Idx)
    End Function

    ''' <summary>
    ''' Read passes SpCond's output here, so 1000 becomes 650.
    ''' </summary>
    Private Function TDS(ByVal SpCond_mS_cm As Single) As Single
        'A gross simplifying assumption that
        'TDS is approximately equal to 65% of conductance.
        Return SpCond_mS_cm * 0.65
    End Function

#End Region 'Private Subs and Functions()

End Class
