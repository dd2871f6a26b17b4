Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports WRDB.DataSource
Imports Xunit

''' <summary>
''' Checks the file readers behind clsData.Instantiate and several format writers against small
''' files built during the test. Each test writes its input with NewFile, or builds binary input
''' with Bytes, then opens it through Instantiate or a specific reader class and compares items,
''' station lists, field names, dates and tables. ReadAll drives a reader to its end, so a test that
''' reads again has to reopen or move the reader. Dialog tests run their forms inside OnUIThread,
''' and tests that change CurrentCulture put it back in a Finally block.
''' </summary>
Public Class DataSourceTests

    ''' <summary>
    ''' Each call gets a new GUID folder, so the file keeps the exact name and extension it is given
    ''' and tests never collide; the LSPC test relies on the folder holding only the files it writes
    ''' itself.
    ''' </summary>
    Private Shared Function NewFile(name As String, Optional text As String = Nothing) As String
        Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString, name)
        Directory.CreateDirectory(Path.GetDirectoryName(fn))
        ' Test text uses "|" for a tab, so the data cannot contain a literal bar; with no text
        ' only the folder is made, and the writer under test creates the file.
        If text IsNot Nothing Then File.WriteAllText(fn, text.Replace("|", vbTab))
        Return fn
    End Function

    ''' <summary>
    ''' Reads until Read returns False, joining each row's items with ";"; the reader is left at its
    ''' end.
    ''' </summary>
    Private Shared Function ReadAll(d As clsData) As List(Of String)
        Dim rows As New List(Of String)
        While d.Read()
            ' Items are taken through the reader's default indexer, from 0 to NumItems - 1.
            rows.Add(String.Join(";", Enumerable.Range(0, d.NumItems).Select(Function(i) d(i))))
        End While
        Return rows
    End Function

    ''' <summary>The bytes of each item in turn (text as ASCII, arrays item by item), as BinaryWriter writes them.</summary>
    Private Shared Function Bytes(ParamArray items() As Object) As Byte()
        ' Integers go in as four bytes, Singles as four and Bytes as one, because BinaryWriter
        ' picks that overload by type.
        Dim m As New MemoryStream, w As New BinaryWriter(m)
        For Each o As Object In items
            If TypeOf o Is String Then
                w.Write(Encoding.ASCII.GetBytes(CStr(o)))
            ElseIf TypeOf o Is Byte() Then
                ' Byte arrays must be tested before Array, because a Byte() is also an Array but
                ' cannot be cast to Object().
                w.Write(CType(o, Byte()))
            ElseIf TypeOf o Is Array Then
                ' Arrays of reference-type items, such as the jagged Byte()() built in the YSI
                ' test, are flattened recursively.
                w.Write(Bytes(CType(o, Object())))
            Else
                ' BinaryWriter has no Object overload, so the overload is chosen at run time from
                ' the item's actual type.
                w.Write(o)
            End If
        Next
        Return m.ToArray
    End Function

    <Fact>
    Public Sub ReadsCsvAndStopsAtMalformedRow()
        ' Rows are A, then a comment line, then a quoted field holding a comma, then a field with
        ' text after its closing quote, then D.
        Dim d As clsData = clsData.Instantiate(NewFile("a.csv", "Station_ID,PCode,Date_Time,Result" & vbCrLf &
            "A,DO,1/1/2000,5" & vbCrLf & "# a comment" & vbCrLf & """B, b"",DO,1/2/2000,6" & vbCrLf & """C""x,DO,1/3/2000,7" & vbCrLf & "D,DO,1/4/2000,8" & vbCrLf))
        Assert.Equal(clsData.enumDataType.Text, d.DataType)
        ' Reading stops at the malformed "C" row, so D is never reached and the station list holds
        ' only A and "B, b".
        Assert.Equal({"A", "B, b"}, ReadAll(d).Select(Function(r) r.Split(";"c)(0)).ToArray)
        Assert.Equal({"A", "B, b"}, d.StationIDs.ToArray)
        ' The field name is matched regardless of case: "date_time" finds Date_Time at index 2.
        Assert.Equal(2, d.FieldIndex("date_time"))
        d.Close()
    End Sub

    ''' <summary>File | Convert Data File reads a text file through the reader's GetDataTable: one column each for station, date, PCode and result, or one column a parameter.</summary>
    <Fact>
    Public Sub ReadsTextFileSeriesOfStationAndPCode()
        Dim d As clsData = clsData.Instantiate(NewFile("long.txt", "Station_ID|Date_Time|PCode|Result" & vbCrLf &
            "S1|6/1/2020|00300|7.5" & vbCrLf & "S2|6/1/2020|00300|6" & vbCrLf & "S1|6/2/2020|00010|21" & vbCrLf & "S1|6/3/2020|00300|8" & vbCrLf))
        ' In the long layout only rows with both S1 and 00300 are kept, so the S2 row and the
        ' 00010 row drop out, leaving 6/1 and 6/3.
        Dim dt As DataTable = d.GetDataTable("S1", "00300")
        Assert.Equal({"6/1/2020 7.5", "6/3/2020 8"}, dt.Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0:M/d/yyyy} {1}", CDate(r(0)), CDbl(r(1)))))
        d.Close()
        ' In the wide layout the column header 00300 itself names the parameter.
        Dim w As clsData = clsData.Instantiate(NewFile("wide.csv", "Station_ID,Date_Time,00300" & vbCrLf & "S1,6/1/2020,7.5" & vbCrLf & "S2,6/1/2020,6" & vbCrLf))
        Assert.Equal({6.0}, w.GetDataTable("S2", "00300").Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(1))))
        Dim n As New clsDataText
        ' A two-character delimiter ", " splits "A, 1" into A and 1.
        n.Initialize(NewFile("n.txt", "A, 1" & vbCrLf & "B, 2" & vbCrLf), ", ", False, True)
        Assert.Equal({"A;1", "B;2"}, ReadAll(n).ToArray)
        w.Close()
        ' A file without a station column is one station's series, in either layout.
        For Each fn In {NewFile("w.csv", "Date_Time,00300" & vbCrLf & "6/1/2020,7.5" & vbCrLf), NewFile("l.csv", "Date_Time,PCode,Result" & vbCrLf & "6/1/2020,00300,7.5" & vbCrLf)}
            ' The station asked for, S1, is given the file's only series.
            Assert.Equal({7.5}, clsData.Instantiate(fn).GetDataTable("S1", "00300").Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(1))))
        Next
    End Sub

    <Fact>
    Public Sub WritesAndReadsBmd()
        Dim fn As String = NewFile("a.bmd")
        Dim bmd As New clsBMD(fn, True, 2000, True, 0, 0, 0)
        bmd.NumSegments = 2 : bmd.SegmentName(0) = "S1" : bmd.SegmentName(1) = "S2"
        bmd.NumVars = 1 : bmd.VarName(0) = "DO"
        bmd.NumTimes = 2 : bmd.Time(0) = #1/1/2000# : bmd.Time(1) = #1/2/2000#
        ' Values are set by name, and out of order, for S2 at time 1 and S1 at time 0; DO at S2
        ' time 0 is never written.
        bmd.Conc("DO", "S2", 1) = 4.5
        bmd.Conc("DO", "S1", 0) = 1.5
        bmd.Close()
        ' Optimized once opened for reading, as BMDUtil offers on opening an unoptimized file: the file holds each series from then on.
        Dim o As New clsBMD(fn, False)
        o.Optimize()
        o.Close()
        o = New clsBMD(fn, False)
        Assert.True(o.IsOptimized)
        ' S2 is index 1 and DO is index 0; the unwritten first time reads back as 0, next to the
        ' 4.5 written for the second.
        Assert.Equal({0.0F, 4.5F}, o.DataOverTime(1, 0))
        o.Close()

        Dim d As clsData = clsData.Instantiate(fn)
        Assert.Equal({"S1", "S2"}, d.StationIDs.ToArray)
        Assert.Equal({"Station_ID", "Date_Time", "DO"}, d.FieldNames.ToArray)
        ' Only S2's rows are read, so ReadAll yields its two times and the last row's value item
        ' is 4.5.
        d.ActiveStationID = "S2"
        Assert.Equal(2, ReadAll(d).Count)
        Assert.Equal(4.5F, CSng(d(2)))
        Assert.Equal(#1/2/2000#, d.MaxDate)

        ' Sizes given up front (as BMDUtil writes), one segment left unnamed: the file closes and its stored minimum is the value written.
        Dim fn2 As String = NewFile("b.bmd")
        ' Here one segment, two times and one variable are fixed in the constructor, so the Num
        ' properties are not set; the second time and the second segment's name stay unset.
        Dim b2 As New clsBMD(fn2, True, 2000, False, 1, 2, 1)
        b2.SegmentName(0) = "S1" : b2.VarName(0) = "DO" : b2.Time(0) = #1/1/2000#
        b2.Conc("DO", "S1", 0) = 2.5
        b2.Close()
        Dim d2 As clsData = clsData.Instantiate(fn2)
        ' Min is taken over the whole stored date range for S1, whose only written value is 2.5.
        Assert.Equal(2.5F, d2.GetResults({"S1"}.ToList, clsData.enumLinkageType.StationID, "DO", d2.MinDate, d2.MaxDate, clsData.enumAggregateFunction.Min)("S1"))
    End Sub

    ''' <summary>The Filter Items dialog (BMDUtil's segment and variable filters): double-clicking a name keeps only its row, also one with an apostrophe.</summary>
    <Fact>
    Public Sub FilterDialogKeepsTheDoubleClickedName()
        Dim dt As New DataTable
        dt.Columns.Add("Name", GetType(String))
        dt.Rows.Add("O'Brien Creek") : dt.Rows.Add("Peachtree Creek")
        Dim Picked As List(Of String) = Nothing
        OnUIThread(Sub()
                       Using frm As New frmFilter(dt)
                           frm.Show()
                           Dim dg As DataGridView = GISTests.Get_(frm, "dgFilter")
                           ' The first row, O'Brien Creek, is made current before the double-click
                           ' handler is called directly, so its apostrophe must survive the filter
                           ' that keeps that row.
                           dg.CurrentCell = dg(0, 0)
                           GISTests.Call_(frm, "dgFilter_DoubleClick", Nothing, EventArgs.Empty)
                           CType(GISTests.Get_(frm, "btnOK"), Button).PerformClick()
                           Picked = frm.SelectedItems
                       End Using
                   End Sub)
        Assert.Equal({"O'Brien Creek"}, Picked)
    End Sub

    <Fact>
    Public Sub WritesBmd2ThroughWrapperAndReadsIt()
        Dim fn As String = NewFile("a.bmd2")
        Dim f As New BMD2Net.clsBMD2(fn, 2, 1, 2, #1/1/2000#, BMD2Net.clsBMD2.enumOptimization.None)
        ' The second name begins with a space, which the reader shows as a middle dot.
        f.SegmentName(0) = "S1" : f.SegmentName(1) = " S2"
        f.VariableName(0) = "DO" : f.VariableUnits(0) = "mg/L"
        f.BeginFrames()
        ' Each frame is one variable row across the two segments, so S2 gets 2 and then 4.
        f.SetNextFrame(#1/1/2000#, New Single(,) {{1, 2}})
        f.SetNextFrame(#1/1/2000 6:00:00 AM#, New Single(,) {{3, 4}})
        f.EndFrames()
        f.Close()

        Dim d As clsData = clsData.Instantiate(fn)
        ' The dotted name is also the key used to select the station below.
        Assert.Equal({"S1", "·S2"}, d.StationIDs.ToArray)
        Assert.Equal("DO (mg/L)", d.FieldNames(2))
        Assert.Equal(#1/1/2000 6:00:00 AM#, d.MaxDate)
        d.ActiveStationID = "·S2"
        Assert.Equal({"2", "4"}, ReadAll(d).Select(Function(r) r.Split(";"c)(2)).ToArray)
    End Sub

    <Fact>
    Public Sub ReadsHspfBinaryOutput()
        Dim fn As String = NewFile("base.hbn")
        ' Builds one record: a type number, a fixed-width name, the number 5 and a second
        ' fixed-width name, then the body, all prefixed by its length.
        Dim rec = Function(type As Integer, body As Byte()) As Byte()
                      Dim r As Byte() = Bytes(type, "RCHRES  ", 5, "HYDR    ", body)
                      Dim n As Integer = r.Length
                      ' The length n is split across four bytes by dividing by 64, 16384 and
                      ' 4194304. For the header record n is 4+8+4+8+15 = 39, so the bytes are
                      ' 39*4+3 = 159, 0, 0, 0.
                      Return Bytes(CByte((n Mod 64) * 4 + 3), CByte(n \ 64 Mod 256), CByte(n \ 16384 Mod 256), CByte(n \ 4194304), r)
                  End Function
        ' One type-0 record names the parameters, then two type-1 records give values for 1/1 and
        ' 1/2; RO is 1.5 and then 3.0.
        File.WriteAllBytes(fn, Bytes(CByte(&HFD), rec(0, Bytes(4, "RO  ", 3, "VOL")),
            rec(1, Bytes(1, 3, 2000, 1, 1, 24, 0, 1.5F, 9.0F)), rec(1, Bytes(1, 3, 2000, 1, 2, 24, 0, 3.0F, 9.0F))))

        Dim d As clsData = clsData.Instantiate(fn)
        Assert.Equal({"RO", "VOL"}, d.PCodes.ToArray)
        ' Besides one station per DSN there is a combined "All DSNs" entry.
        Assert.Equal({"RCHRES 5 (DSN 1)", "RCHRES 5 (DSN 2)", "RCHRES 5 (All DSNs)"}, d.StationIDs.ToArray)
        Dim dt As DataTable = d.GetDataTable("RCHRES 5 (DSN 1)", "RO")
        Assert.Equal({#1/1/2000#, #1/2/2000#}, dt.Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0))).ToArray)
        Assert.Equal(3.0, CDbl(dt.Rows(1)(1)))
        Assert.Equal(4, ReadAll(d).Count)
    End Sub

    <Fact>
    Public Sub ReadsLspcOutputAndAir()
        ' Rows are tab separated: station, year, month, day and hour, then two more fields, then
        ' one value for each parameter named in the TT header.
        Dim fn As String = NewFile("st1.out", "TT LSPC output" & vbCrLf & "TT Label" & vbCrLf & "TT FLOW cfs" & vbCrLf & "TT TEMP C" & vbCrLf & "TT" & vbCrLf &
            "st1|2000|1|1|24|0|0|10.5|20" & vbCrLf & "st1|2000|1|2|6|0|0|11|21" & vbCrLf)
        Dim d As clsData = clsData.Instantiate(fn)
        Assert.Equal(clsData.enumDataType.LspcOut, d.DataType)
        Assert.Equal({"FLOW", "TEMP"}, d.PCodes.ToArray)
        ' Hour 24 of 1/1 reads as 00:00 on 1/2; the two date texts differ in their leading zeros,
        ' and the test holds each as written.
        Assert.Equal({"st1;01/02/2000 00:00;10.5;20", "st1;1/2/2000 06:00;11;21"}, ReadAll(d).ToArray)

        Dim air As clsData = clsData.Instantiate(NewFile("w1.air", "c Weather" & vbCrLf & "c Label" & Space(7) & "Description" & vbCrLf &
            "c " & "TEMP".PadRight(24) & "air temperature" & vbCrLf & vbCrLf & "c Date/Time    Values" & vbCrLf & "c" & vbCrLf &
            "w1 2000 1 1 24 0 5.5" & vbCrLf))
        ' The parameter name is taken from the padded "c " header line.
        Assert.Equal({"Station_ID", "Date_Time", "TEMP"}, air.FieldNames.ToArray)
        Assert.Equal({"w1;01/02/2000 00:00;5.5"}, ReadAll(air).ToArray)
    End Sub

    ''' <summary>The older LSPC reader opened on the last station file of a folder reads that station once, as the file chosen.</summary>
    <Fact>
    Public Sub LspcReaderStartsAtTheChosenStation()
        Dim Header As String = "TT LSPC output" & vbCrLf & "TT Label" & vbCrLf & "TT FLOW cfs" & vbCrLf & "TT" & vbCrLf
        Dim fn As String = NewFile("st2.out", Header & "st2|2000|1|1|1|0|0|7" & vbCrLf)
        ' st1.out sorts before the chosen st2.out in the same folder, which is what this test
        ' needs.
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(fn), "st1.out"), (Header & "st1|2000|1|1|1|0|0|5" & vbCrLf).Replace("|", vbTab))
        Dim d As New clsDataLSPC
        d.Initialize(fn)
        ' The reader starts at the chosen file's station and reads only its one row, not st1's.
        Assert.Equal("st2", d.ActiveStationID)
        Assert.Equal({"st2;7"}, ReadAll(d).Select(Function(r) r.Split(";"c)(0) & ";" & r.Split(";"c)(2)).ToArray)
        ' Moving to another station lists its parameters once.
        d.ActiveStationID = "st1"
        Assert.Equal({"FLOW cfs"}, d.PCodes.ToArray)
        d.Close()

        ' Where the day comes before the month the first date stays the 2nd of January. In GetDataTable a row cut short and a
        ' value that is no number each show an error, as a value that is no number does in the newer reader's.
        Dim Bad As New clsDataLSPC
        ' The rows are good, cut short, non-numeric value, good.
        Bad.Initialize(NewFile("st3.out", Header & "st3|2000|1|2|1|0|0|5" & vbCrLf & "st3|2000|1|3|1" & vbCrLf & "st3|2000|1|4|1|0|0|x" & vbCrLf & "st3|2000|1|5|1|0|0|6" & vbCrLf))
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' The culture is changed only around the MinDate check and always restored, so later code
        ' on this thread is unaffected.
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
            Assert.Equal(#1/2/2000 1:00:00 AM#, Bad.MinDate)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        Dim Errors As New List(Of String), Rows As Integer
        ' The type name of each dialog raised inside the callback is collected: two from the older
        ' reader, for the short row and the "x", and one from the newer reader's "x".
        OnUIThread(Sub() AnswerDialogs(Sub()
                                           Rows = Bad.GetDataTable("st3", "FLOW cfs").Rows.Count
                                           Dim Out As clsDataLspcOut = clsData.Instantiate(NewFile("st4.out", Header & "st4|2000|1|2|1|0|0|5" & vbCrLf & "st4|2000|1|4|1|0|0|x" & vbCrLf))
                                           Rows += Out.GetDataTable("st4", "FLOW").Rows.Count
                                           Out.Close()
                                       End Sub, Function(f)
                                                    Errors.Add(f.GetType.Name)
                                                    Return False
                                                End Function))
        Assert.Equal(2, Rows)
        Assert.Equal({"frmError", "frmError", "frmError"}, Errors)
        Bad.Close()
    End Sub

    <Fact>
    Public Sub WritesAndReadsWdm()
        Dim fn As String = NewFile("a.wdm")
        Dim w As New clsDataWDM
        w.InitializeWrite(fn)
        ' S1's DO series is written twice; the second write adds 1/3 with 8.0.
        w.Write("Observed", "S1", "River", "DO", {#1/1/2000#, #1/2/2000#}, {5.0, 6.0})
        w.Write("Observed", "S2", "Creek", "DO", {#1/1/2000#}, {7.0})
        w.Write("Observed", "S1", "River", "DO", {#1/3/2000#}, {8.0})
        w.Dispose()

        Dim d As clsData = clsData.Instantiate(fn)
        Assert.Equal({"S1", "S2"}, d.StationIDs.ToArray)
        Assert.Equal(2, ReadAll(d).Count)
        Dim dt As DataTable = d.GetDataTable("S1", "DO")
        ' The first row of S1's table is the 1/3 value from the second write.
        Assert.Equal(#1/3/2000#, CDate(dt.Rows(0)(0)))
        Assert.Equal(8.0F, CSng(dt.Rows(0)(1)))
    End Sub

    <Fact>
    Public Sub ReadsEfdcAndGsshaText()
        Dim efdc As New clsDataEFDC
        efdc.Initialize(NewFile("a.out", "I J K TIME DEPTH DO TEMP" & vbCrLf & "12 7 3 1.5 8.1 20" & vbCrLf))
        ' CalendarYear is set after Initialize and before Read, because it anchors the TIME
        ' column.
        efdc.CalendarYear = 2001
        Assert.True(efdc.Read())
        Assert.Equal("Lyr= 3; I= 12; J=  7", efdc(0))
        ' TIME 1.5 counts days from the start of 2001: 1 January plus 1.5 days gives noon on 2
        ' January.
        Assert.Equal("01/02/2001 12:00:00", efdc("Date_Time"))
        Assert.Equal("8.1", efdc("DO"))

        Dim ts As clsData = clsData.Instantiate(NewFile("a.ts", "Date_Time  Flow" & vbCrLf & "1/1/2000  3.5" & vbCrLf))
        Assert.Equal(clsData.enumDataType.GSSHA, ts.DataType)
        Assert.Equal({"1/1/2000;3.5"}, ReadAll(ts).ToArray)
    End Sub

    <Fact>
    Public Sub ReadsYsiSondeFile()
        Dim fn As String = NewFile("a.dat")
        Dim fields As Byte() = {1, 4, 14, 18, 117}
        ' A header block is followed by one block per field id and then one data record holding a
        ' UInteger and five Singles.
        File.WriteAllBytes(fn, Bytes(CByte(&H41), New Byte(&H6D) {}, fields.Select(Function(id) Bytes(CByte(&H42), New Byte(1) {}, id, New Byte(10) {})).ToArray,
            CByte(&H44), CUInt(86400), 20.0F, 0.5F, 100.0F, 7.0F, 3.0F))
        Dim d As clsData = clsData.Instantiate(fn)
        Assert.True(d.Read())
        Assert.Equal("03/02/1984 00:00", d("Date_Time"))
        ' SpCond and DO are compared within 2 and 3 decimal places, since they are computed from
        ' the stored Singles.
        Assert.Equal(500 / (1 - 0.0191 * 5), CDbl(d("SpCond")), 2)
        Assert.Equal(clsDataYSI.DoSat(20, CSng(d("Salinity"))), CDbl(d("DO")), 3)
        Assert.Equal("7", d("pH"))
        ' There is only one data record, so a second Read returns False.
        Assert.False(d.Read())
    End Sub

    <Fact>
    Public Sub ReadsStoretResultsAndStationsXml()
        Dim d As New clsDataStoretXML
        d.Initialize(NewFile("r.xml", "<WQX><Organization><OrganizationDescription><OrganizationIdentifier>ORG</OrganizationIdentifier></OrganizationDescription>" &
            "<Activity><ActivityDescription><ActivityStartDate>2000-01-02</ActivityStartDate><ActivityStartTime>10:00</ActivityStartTime></ActivityDescription>" &
            "<ActivityLocation><ActivityDepthAltitudeReferencePointText>Surface</ActivityDepthAltitudeReferencePointText>" &
            "<ActivityDepthHeightMeasure><MeasureValue>10</MeasureValue><MeasureUnitCode>ft</MeasureUnitCode></ActivityDepthHeightMeasure></ActivityLocation>" &
            "<MonitoringLocation><MonitoringLocationIdentifier>S1</MonitoringLocationIdentifier></MonitoringLocation>" &
            "<Result><ResultDescription><CharacteristicName>DO</CharacteristicName><ResultMeasure><ResultMeasureValue>5.5</ResultMeasureValue>" &
            "<ResultMeasureQualifierCode>Estimated</ResultMeasureQualifierCode><MeasureUnitCode>mg/l</MeasureUnitCode></ResultMeasure></ResultDescription></Result>" &
            "<Result><ResultDescription><CharacteristicName>Nitrogen</CharacteristicName><ResultSampleFractionText>Total</ResultSampleFractionText>" &
            "<ResultMeasure><ResultMeasureValue>1.2</ResultMeasureValue><MeasureUnitCode>mg/l</MeasureUnitCode></ResultMeasure></ResultDescription></Result>" &
            "</Activity></Organization></WQX>"))
        d.Read()
        ' The qualifier "Estimated" becomes "E", the station is prefixed with the organization,
        ' and the 10 ft depth is given in metres as 3.048.
        Assert.Equal({"ORG", "2000-01-02 10:00", "ORG:S1", "", "DO;;mg/l", "E", "5.5", "mg/l", "3.048"}, Enumerable.Range(0, d.NumItems).Select(Function(i) d(i)).ToArray)
        d.Read()
        Assert.Equal("Nitrogen;Total;mg/l", d("PCode"))

        Dim stations As String = NewFile("s.xml", "<WQX><Organization><OrganizationDescription><OrganizationIdentifier>org</OrganizationIdentifier>" &
            "<OrganizationFormalName>An Agency</OrganizationFormalName></OrganizationDescription>" &
            String.Concat({"S1", "S2"}.Select(Function(id) "<MonitoringLocation><MonitoringLocationIdentity><MonitoringLocationIdentifier>" & id &
            "</MonitoringLocationIdentifier><MonitoringLocationName>Creek</MonitoringLocationName><MonitoringLocationTypeName>River</MonitoringLocationTypeName>" &
            "</MonitoringLocationIdentity><MonitoringLocationGeospatial><LatitudeMeasure>33.5</LatitudeMeasure><LongitudeMeasure>-84.1</LongitudeMeasure>" &
            "</MonitoringLocationGeospatial></MonitoringLocation>")) & "</Organization></WQX>")
        ' Both station readers must give the same first row from one file: an id suffixed with the
        ' organization, and the type and organization upper-cased.
        For Each s As clsData In {New clsDataStoretStaXML, CType(New clsDataCuahsiSta, clsData)}
            s.Initialize(stations)
            Assert.True(s.Read())
            Assert.Equal({"S1+org", "Creek", "RIVER", "ORG", "An Agency", "33.5", "-84.1"}, Enumerable.Range(0, s.NumItems).Select(Function(i) s(i)).ToArray)
        Next
    End Sub

End Class
