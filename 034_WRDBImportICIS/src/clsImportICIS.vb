' Loads ICIS permit exports, a set of CSV files in the import directory, into a WRDB project. Each
' Import* method checks the CSV header names by position, rewrites the rows as a tab-delimited
' file under clsProject.TempPath, and hands that file to _Project.ImportTable. ImportICIS runs the
' steps in a fixed order because later steps read state left by earlier ones: ImportStations fills
' lstWaterBodyTypes for ImportValidate, and ImportPCodes fills dictPCodes for ImportData.
' OutputReportIcis reads imported rows back and builds a monthly report table for one station
' prefix and year. Progress from this class and from the project is passed on through one Progress
' event.
Imports LumenWorks.Framework.IO.Csv
Imports System.IO
Imports System.Data.Common
Imports WRDB.Project
Imports WRDB.DBProviders

Public Class clsImportICIS

    ''' <summary>
    ''' Member names follow, in order, the seventeen column headers that ImportData checks in each
    ''' Data_Limits file.
    ''' </summary>
    Private Enum EnumData
        NPDES_ID
        Feature_ID
        Version_Num
        End_Date
        Parm_Code
        DMR_Value
        Qual_Code
        NODI_Code
        Limit_Value
        Limit_Value_Type
        Limit_Sample_Type
        Stat_Base_Code
        Mon_Loc_Code
        Limit_Qualif_Code
        Limit_Unit
        Conc_Unit
        Load_Unit
    End Enum

    ''' <summary>
    ''' A value that starts with "//" is handled as an ftp location and ends in "/". Any other value
    ''' is a local directory that ends in "\".
    ''' </summary>
    Private _ImportURL As String 'can be directory name or ftp URL
    Private _Rebuild As Boolean
    Private WithEvents _Project As clsProject
    ''' <summary>
    ''' Filled by ImportPCodes and read by ImportData. The key is a parameter code joined to its
    ''' limit unit text. The value is the code written to the PCodes table, which may carry a unit
    ''' suffix or a digit added to keep it unique.
    ''' </summary>
    Private dictPCodes As New Dictionary(Of String, String)
    ''' <summary>
    ''' Holds the distinct, non-empty permit status texts seen by ImportStations. ImportValidate
    ''' writes them as WaterBodyType validation values, so it gives nothing useful unless
    ''' ImportStations ran first on this instance.
    ''' </summary>
    Private lstWaterBodyTypes As New List(Of String)
    ''' <summary>
    ''' Value and MaxValue are Long here, while the project's own event passes Integers.
    ''' _Project_Progress widens those Integers when it forwards them.
    ''' </summary>
    Shadows Event Progress(ByRef DB As clsDB, ByVal Value As Long, ByVal MaxValue As Long, ByVal ProgressText As String, ByVal CanCancel As Boolean)

#Region "   Init   "
    ''' <summary>
    ''' The default import path is a local directory. Reading ImportURL throws until that directory
    ''' exists or the property is set to an existing path.
    ''' </summary>
    Public Sub New(ByVal WRDBProject As clsProject)
        _Project = WRDBProject
        _ImportURL = "C:\Project Files\PRJ00000\ICIS Update\"
        _Rebuild = False
    End Sub
#End Region

    Public Property Rebuild As Boolean
        Get
            Return _Rebuild
        End Get
        Set(ByVal value As Boolean)
            _Rebuild = value
        End Set
    End Property

    ''' <summary>
    ''' Reading the property checks that a local directory still exists, so every OpenCSV call fails
    ''' early with DirectoryNotFoundException if the folder was removed. Ftp-style values are not
    ''' checked.
    ''' </summary>
    Public Property ImportURL As String
        Get
            If Not UrlIsFTP() AndAlso Not My.Computer.FileSystem.DirectoryExists(_ImportURL) Then Throw New DirectoryNotFoundException(String.Format("ICIS Import directory not found: '{0}'", _ImportURL))
            Return _ImportURL
        End Get
        Set(ByVal value As String)
            ' The trailing separator is added so that callers can append a bare file name. Setting
            ' a local path creates the directory if it is missing, so the getter's check then
            ' passes.
            If value.StartsWith("//") Then
                If Not value.EndsWith("/") Then value += "/"
            Else
                If Not value.EndsWith("\") Then value += "\"
                If Not My.Computer.FileSystem.DirectoryExists(value) Then My.Computer.FileSystem.CreateDirectory(value)
            End If
            _ImportURL = value
        End Set
    End Property

    Private Function UrlIsFTP() As Boolean
        Return _ImportURL.StartsWith("//")
    End Function

    ''' <summary>
    ''' Returns a CsvReader positioned before the header of &lt;ImportURL&gt;&lt;FileName&gt;.csv.
    ''' Through NumRecords it also returns a rough row count, used only as the progress maximum. The
    ''' file is read twice: once with a plain StreamReader to sample line lengths, then again from
    ''' the start for the CSV parser.
    ''' </summary>
    Private Function OpenCSV(ByVal FileName As String, Optional ByRef NumRecords As Long = 0) As CsvReader
        Dim CsvFileName As String = ImportURL & FileName & ".csv"
        If Not My.Computer.FileSystem.FileExists(CsvFileName) Then Throw New FileNotFoundException(String.Format("ICIS Import file not found: '{0}'", CsvFileName))
        Dim SR As New StreamReader(CsvFileName)
        'Estimate number of records from the average length of the first records
        SR.ReadLine()   'discard first line
        Dim RecLength As Integer = 0
        Dim NumLines As Integer = 0
        For i As Integer = 1 To 100
            Dim Line As String = SR.ReadLine()
            If Line Is Nothing Then Exit For
            ' The +2 counts the CR/LF that ReadLine removes, so the average is in bytes per line
            ' as stored in the file.
            RecLength += (Line.Length + 2)
            NumLines += 1
            If SR.EndOfStream Then Exit For
        Next
        ' For example, 100 sampled lines totalling 8,000 characters give 80 per line, so a
        ' 4,000,000-byte file is estimated at 50,000 records. A file with only a header leaves
        ' NumRecords at its incoming value.
        If NumLines > 0 Then NumRecords = CInt(SR.BaseStream.Length / (RecLength / NumLines))
        SR.Close()
        ' The file is reopened because the sampling reads have already used up the header line
        ' that the CsvReader needs.
        SR = New StreamReader(CsvFileName)
        ' The arguments set a header row, comma delimiter, double-quote quoting, '|' as the escape
        ' character, no comment character, trimming on, and a 50000-character buffer.
        Return New CsvReader(SR, True, ","c, """"c, "|"c, ControlChars.NullChar, True, 50000)
    End Function

    ''' <summary>
    ''' Writes Stations.txt from Stations.csv and imports it into the Stations table. A county name
    ''' is looked up for each row and a basin is derived from its water body code. Each distinct
    ''' permit status is also collected into lstWaterBodyTypes for ImportValidate.
    ''' </summary>
    Private Function ImportStations() As Boolean
        RaiseEvent Progress(_Project.DB, 0, 100, "Importing ICIS stations to temporary file...", True)
        ' A state abbreviation's position in this array is used as a number. Entries left empty
        ' keep later abbreviations at their intended positions, so do not remove or reorder any
        ' entry.
        Dim EpaCodes() As String = {"", "AL", "AK", "", "AZ", "AR", "CA", "", "CO", "CT", "DE", "DC", "FL", "GA", "", "HI", "ID", "IL", "IN", "IA", "KS", "KY", "LA", "ME", "MD", "MA", "MI", "MN", "MS", "MO", "MT", "NE", "NV", "NH", "NJ", "NM", "NY", "NC", "ND", "OH", "OK", "OR", "PA", "", "RI", "SC", "SD", "TN", "TX", "UT", "VT", "VA", "", "WA", "WV", "WI", "WY"}
        Dim SW As StreamWriter = Nothing
        Dim CsvReader As CsvReader = Nothing
        Try
            Dim StationFields() As String = {"NPDES ID", "Perm Feature ID", "Version Nmbr", "Permit Name", "Perm Feature Desc", "Latitude in Decimal Degrees", "Longitude in Decimal Degrees", "Issue Date", "Expiration Date", "Curr. Major Minor Status", "FIPS County Code", "State Water Body", "State Water Body Name", "Number of Limits", "Number of Received DMR Values", "Number of DMR Violations", "Permit Status Desc"}
            Dim NumRecords As Integer = 0
            CsvReader = OpenCSV("Stations", NumRecords)
            Dim OutputFile As String = clsProject.TempPath & "\Stations.txt"
            With CsvReader
                Dim fields() As String = .GetFieldHeaders()
                ' Headers are compared position by position over the file's own column count. A
                ' renamed or moved column stops the import before any output file is created.
                For i As Integer = 0 To CsvReader.FieldCount - 1
                    If (fields(i) <> StationFields(i)) Then Throw New MissingFieldCsvException(String.Format("Invalid field name found in import file: {0}", fields(i)))
                Next

                SW = New StreamWriter(OutputFile)

                'WRITE HEADERS
                SW.WriteLine("STATION_ID\tSTATION_NAME\tSTATION_TYPE\tLATITUDE\tLONGITUDE\tREMARKS\tOTHER\tBASIN_NAME\tFIPS_CODE\tSTATE\tCOUNTY_NAME\tHUC\tREACH_ID\tAGENCY\tECOREGION\tDATA_FREQ\tELEVATION\tRIVER_MILE\tWaterBodyType".Replace("\t", vbTab))

                Dim dictFips As New Dictionary(Of Integer, String)
                ' The county lookup is keyed by the integer FIPS_Code from the project's FIPSCodes
                ' table.
                Dim dr As DbDataReader = _Project.DB.ExecuteReader("SELECT FIPS_Code,County_Name FROM FIPSCodes", CommandBehavior.Default)
                Do While dr IsNot Nothing AndAlso dr.HasRows AndAlso dr.Read()
                    Dim FipsCode As Integer = CType(TestNull(dr.GetValue(0), 0), Integer)
                    Dim County As String = CType(TestNull(dr.GetValue(1), ""), String)
                    ' Rows with a zero or empty code or name are skipped. A code that appears
                    ' twice in FIPSCodes makes Add throw.
                    If FipsCode <> 0 And County <> "" Then dictFips.Add(FipsCode, County)
                Loop
                dr.Close()

                Dim lstInvalidWaterBodies As New List(Of String)
                lstWaterBodyTypes.Clear()
                Do While .ReadNextRecord()
                    ' Rows with an empty NPDES ID are skipped, but the progress event below still
                    ' fires for them.
                    If .Item(0) <> "" Then
                        ' The ID is the NPDES ID, then "+feature" if a feature is given, then
                        ' "-version". For example, "X01", "002" and "1" give "X01+002-1", and an
                        ' empty feature gives "X01-1". ImportData builds the same form, so data
                        ' rows link to these stations.
                        Dim Station_ID As String = String.Format("{0}{1}-{2}", .Item(0), IIf(.Item(1) = "", "", "+" & .Item(1)), .Item(2))
                        Dim Station_Name As String = StrConv(.Item(3), VbStrConv.ProperCase)
                        Dim STATION_TYPE As String = StrConv(.Item(4), VbStrConv.ProperCase)
                        Dim Latitude As String = .Item(5)
                        Dim Longitude As String = .Item(6)
                        Dim ValidStart As String = .Item(7)
                        Dim ValidEnd As String = .Item(8)
                        Dim TypeStatus As String = .Item(9)
                        Dim FipsCode As String = .Item(10)
                        Dim EpaStateCode As String = ""
                        Dim CountyName As String = ""
                        ' This assumes the code has at least five characters. The two-letter
                        ' prefix is replaced by its index in EpaCodes: "GA121" becomes "13" &
                        ' "121", and Val turns "13121" into 13121 for the lookup. An unknown
                        ' prefix gives index -1, so "-1121" finds no county and CountyName stays
                        ' empty.
                        If FipsCode <> "" Then
                            EpaStateCode = FipsCode.Substring(0, 2)
                            FipsCode = Array.IndexOf(EpaCodes, EpaStateCode) & FipsCode.Substring(2, 3)
                            dictFips.TryGetValue(Val(FipsCode), CountyName)
                        End If
                        Dim StateWaterBodyCode As String = .Item(11)
                        Dim StateWaterBodyName As String = .Item(12)
                        Dim NumLimits As String = .Item(13)
                        Dim NumDMRs As String = .Item(14)
                        Dim NumViolations As String = .Item(15)
                        Dim PermitStatus As String = .Item(16)
                        ' The permit status text is what is collected as a water body type, and it
                        ' is written to the WaterBodyType column.
                        If Not String.IsNullOrEmpty(PermitStatus) AndAlso Not lstWaterBodyTypes.Contains(PermitStatus) Then
                            lstWaterBodyTypes.Add(PermitStatus)
                        End If

                        'COMPUTE BASIN
                        Dim Basin As String = ""
                        Dim ReachName As String = ""
                        Dim HUC As String = ""
                        ' The water body name goes into the HUC variable, which ends up in the
                        ' REACH_ID column of the output.
                        HUC = StateWaterBodyName

                        ' Known short codes are widened to twelve-digit codes so the prefix tests
                        ' below can assign a basin. Unlisted non-blank codes are recorded in
                        ' lstInvalidWaterBodies and keep their original text.
                        Select Case StateWaterBodyCode
                            Case "0313" : StateWaterBodyCode = "030601000000"
                            Case "0314" : StateWaterBodyCode = "030602000000"
                            Case "315", "0315" : StateWaterBodyCode = "030701010000"
                            Case "0317" : StateWaterBodyCode = "030701060000"
                            Case "0316" : StateWaterBodyCode = "030701000000"
                            Case "0319" : StateWaterBodyCode = "030702040000"
                            Case "0318" : StateWaterBodyCode = "030702000000"
                            Case "0322" : StateWaterBodyCode = "031101030000" 'LWR SUWANNEE RV LOWER SUWANNEE SUBBASIN
                            Case "0321" : StateWaterBodyCode = "031100000000" 'LOWER SUWANNEE RV
                            Case "0330" : StateWaterBodyCode = "031300010000" 'FLINT RV ABV BARNETT SHOALS DAM SLACK WATER OR TAILWATER
                            Case "0329", "329" : StateWaterBodyCode = "031300000000" 'FLINT
                            Case "0334" : StateWaterBodyCode = "031501080000" 'BIG CANOE CREEK
                            Case "0335" : StateWaterBodyCode = "031501000000" 'HILLABEE CREEK
                            Case "0408" : StateWaterBodyCode = "060000000000" 'TN
                            Case Else
                                If StateWaterBodyCode.Trim <> "" Then lstInvalidWaterBodies.Add(StateWaterBodyCode & vbTab & Station_ID & vbTab & StateWaterBodyName)
                        End Select

                        ' The order of these tests matters because narrower prefixes must be
                        ' checked before broader ones. For example, "030701060000" matches
                        ' "03070106" and gets ALTAMAHA before the general "030701" test for
                        ' OCMULGEE is reached. Moving a broad test earlier would change the basin
                        ' for many codes.
                        If StateWaterBodyCode.StartsWith("030601") Then
                            Basin = "SAVANNAH"
                        ElseIf StateWaterBodyCode.StartsWith("030602") Then
                            Basin = "OGEECHEE"
                        ElseIf StateWaterBodyCode = "03140315" Then
                            Basin = "OGEECHEE/OCONEE"
                        ElseIf StateWaterBodyCode.StartsWith("03070101") Or StateWaterBodyCode.StartsWith("03070102") Then
                            Basin = "OCONEE"
                        ElseIf StateWaterBodyCode.StartsWith("03070106") Or StateWaterBodyCode.StartsWith("03070107") Then
                            Basin = "ALTAMAHA"
                        ElseIf StateWaterBodyCode.StartsWith("030701") Then
                            Basin = "OCMULGEE"
                        ElseIf StateWaterBodyCode.StartsWith("03070204") Then
                            Basin = "ST. MARYS"
                        ElseIf StateWaterBodyCode.StartsWith("030702") Then
                            Basin = "SATILLA"
                        ElseIf StateWaterBodyCode.StartsWith("0312") Or StateWaterBodyCode.StartsWith("03110103") Then
                            Basin = "OCHLOCKONEE"
                        ElseIf StateWaterBodyCode.StartsWith("0311") Then
                            Basin = "SUWANNEE"
                        ElseIf StateWaterBodyCode.StartsWith("03130001") Or StateWaterBodyCode.StartsWith("03130002") Or StateWaterBodyCode.StartsWith("03130003") Or StateWaterBodyCode.StartsWith("03130004") Then
                            Basin = "CHATTAHOOCHEE"
                        ElseIf StateWaterBodyCode.StartsWith("031300") Then
                            Basin = "FLINT"
                        ElseIf StateWaterBodyCode.StartsWith("03150108") Then
                            Basin = "TALLAPOOSA"
                        ElseIf StateWaterBodyCode.StartsWith("031501") Then
                            Basin = "COOSA"
                        ElseIf StateWaterBodyCode.StartsWith("06") Then
                            Basin = "TENNESSEE"
                        Else
                            If StateWaterBodyCode.Trim <> "" Then lstInvalidWaterBodies.Add(StateWaterBodyCode & vbTab & Station_ID & vbTab & StateWaterBodyName)
                        End If

                        ' Columns are filled by position, not by name. The issue-expiration pair
                        ' lands under REMARKS, the feature description under OTHER, the widened
                        ' code under HUC, and the DMR, limit and violation counts under DATA_FREQ,
                        ' ELEVATION and RIVER_MILE. The "\t" markers are still literal text at
                        ' this point, so replacing real tabs with spaces, CR with ";" and dropping
                        ' LF cleans only the field values without breaking the column separators.
                        Dim InvalidOut As String = String.Format("{0}\t{1}\t{2}\t{3}\t{4}\t{5}-{6}\t{7}\t{8}\t{9}\t{10}\t{11}\t{12}\t{13}\tDALREVIK\t{14}\t{15}\t{16}\t{17}\t{18}", Station_ID, Station_Name, TypeStatus, Latitude, Longitude, ValidStart.Replace(" 00:00:00", ""), ValidEnd.Replace(" 00:00:00", ""), STATION_TYPE, Basin, FipsCode, EpaStateCode, CountyName, StateWaterBodyCode, HUC, ReachName, NumDMRs, NumLimits, NumViolations, PermitStatus).Replace(vbTab, " ").Replace(vbCr, ";").Replace(vbLf, "")

                        ' Only now are the literal "\t" markers turned into real tabs. This step
                        ' must stay after the cleanup above.
                        SW.WriteLine(InvalidOut.Replace("\t", vbTab))
                    End If

                    ' The record index is compared with the estimated count from OpenCSV, so the
                    ' progress can pass 100% when the estimate is low.
                    RaiseEvent Progress(_Project.DB, .CurrentRecordIndex, NumRecords, "Processing ICIS Station record " & .CurrentRecordIndex + 1, True)
                Loop
            End With

            SW.Close()

            ' The temp file is closed first so that ImportTable reads it complete. A False result
            ' is turned into an IOException, so a failure here stops the ImportICIS chain.
            If Not _Project.ImportTable("Stations", OutputFile, False, False) Then Throw New IOException(String.Format("Unable to import {0} to {1} table", OutputFile, "Stations"))

            Return True
        Catch
            Throw
        Finally
            ' Close runs again here, after the explicit Close above, so the writer is also
            ' released when an exception is thrown partway through.
            If SW IsNot Nothing Then
                SW.Close()
                SW.Dispose()
            End If
            If CsvReader IsNot Nothing Then CsvReader.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Parse Waterbody name into Reach and Basin components
    ''' </summary>
    ''' <param name="waterbody"></param>
    ''' <param name="reach"></param>
    ''' <param name="basin"></param>
    ''' <remarks>
    ''' Parse Reach and Basin from concatenated string; handles 
    ''' names with RB at the end, (e.g. "GREGORY TI TR - FLINT RB"), and also names that
    ''' contain the basin without a reach, (e.g. "FLINT RB")
    ''' </remarks>
    Private Sub ParseWaterbody(ByVal waterbody As String, ByRef reach As String, ByRef basin As String)
        ' The reach defaults to the whole name and the basin to empty, so a name with no hyphen
        ' and no basin suffix is treated as a reach only.
        reach = waterbody
        basin = ""
        ' Splitting at the last hyphen keeps hyphens inside the reach. For example, "A - B - FLINT
        ' RB" gives reach "A - B" and basin "FLINT RB".
        If waterbody.Contains("-") Then
            Dim hyphen As Integer = waterbody.LastIndexOf("-")
            reach = waterbody.Substring(0, hyphen).Trim
            basin = waterbody.Substring(hyphen + 1).Trim
        ElseIf waterbody.EndsWith(" RB") Or waterbody.EndsWith(" BASIN") Then
            basin = waterbody
            reach = ""
        End If

        'Clean up some of the basin names...
        If basin.EndsWith(" RB") And basin.Length > 3 Then basin = basin.Substring(0, (basin.Length - 3))
        ' Longer suffixes are stripped before " BASIN": "OCONEE RV BASIN" becomes "OCONEE", not
        ' "OCONEE RV". The length checks keep a bare suffix from being cut down to an empty
        ' string.
        If basin.EndsWith(" RV BASIN") And basin.Length > 9 Then basin = basin.Substring(0, (basin.Length - 9))
        If basin.EndsWith(" RIVER BASIN") And basin.Length > 12 Then basin = basin.Substring(0, (basin.Length - 12))
        If basin.EndsWith(" BASIN") And basin.Length > 6 Then basin = basin.Substring(0, (basin.Length - 6))
        ' A few shortened basin names are expanded before proper-casing. For example, "SAV" ends
        ' as "Savannah".
        If basin = "SAV" Then basin = "SAVANNAH"
        If basin = "CHATT" Then basin = "CHATTAHOOCHEE"
        If basin = "TENN" Then basin = "TENNESSEE"
        reach = StrConv(reach, VbStrConv.ProperCase)
        basin = StrConv(basin, VbStrConv.ProperCase)
    End Sub

    ''' <summary>
    ''' Writes PCodes.txt from PCodes.csv and rebuilds dictPCodes, which ImportData needs in order
    ''' to translate each data row's parameter code. This method must therefore run before
    ''' ImportData on the same instance.
    ''' </summary>
    Private Function ImportPCodes() As Boolean
        Dim SW As StreamWriter = Nothing
        Dim CsvReader As CsvReader = Nothing
        Try
            Dim PCodeFields() As String = {"Parameter Code", "Parameter Desc", "Parameter Unit Group Desc", "Parameter SNC Group", "State Code", "Limit Unit Short Desc", "Std. Concentration Unit Short Desc", "Std. Quantity Unit Short Desc"}
            ' The dictionary is cleared so that values from an earlier run cannot block new codes
            ' in the uniqueness loop below.
            dictPCodes.Clear()
            CsvReader = OpenCSV("PCodes")
            Dim OutputFile As String = clsProject.TempPath & "\PCodes.txt"
            With CsvReader
                Dim fields() As String = .GetFieldHeaders()
                For i As Integer = 0 To CsvReader.FieldCount - 1
                    If (fields(i) <> PCodeFields(i)) Then Throw New MissingFieldCsvException(String.Format("Invalid field name found in import file: {0}", fields(i)))
                Next

                SW = New StreamWriter(OutputFile)

                'WRITE HEADERS
                SW.WriteLine("PCODE\tANAL_NAME\tUNITS\tTEST_METHOD".Replace("\t", vbTab))

                Dim StrData As String
                Dim PCode As String
                Dim Anal_Name As String
                Dim Test_Method As String
                Dim Units As String
                While .ReadNextRecord()
                    PCode = .Item(0)
                    If (PCode = "") Then
                        Continue While
                    End If
                    Anal_Name = .Item(1)
                    ' The TEST_METHOD column receives the fourth CSV column. OutputReportIcis
                    ' later reads it as an integer to choose its threshold rule.
                    Test_Method = .Item(3)
                    Units = .Item(5)
                    Dim LimitUnit As String = .Item(6)
                    Dim ConcUnit As String = .Item(7)
                    Dim PCodeUnits As String = PCode
                    ' When the limit unit (column 5) differs from the next unit column, the code
                    ' gains "_" and up to four upper-cased characters of the limit unit. For
                    ' example, "00530" with "mg/L" becomes "00530_MG/L".
                    If Units <> LimitUnit Then PCodeUnits &= "_" & Left(Units, 4).ToUpper()
                    Dim n As Integer = 2
                    ' A code already in use has its last character replaced by 2, then 3, and so
                    ' on. For example, "00530" becomes "00532", then "00533" if that is also
                    ' taken.
                    Do While dictPCodes.ContainsValue(PCodeUnits)
                        PCodeUnits = PCodeUnits.Substring(0, PCodeUnits.Length - 1) & n
                        n += 1
                    Loop
                    ' The key uses the same limit-unit text that ImportData reads from the data
                    ' files. A repeated code and unit pair makes Add throw.
                    dictPCodes.Add(PCode & Units, PCodeUnits)

                    StrData = String.Format("{0}\t{1}\t{2}\t{3}", PCodeUnits, Anal_Name, Units, Test_Method)
                    SW.WriteLine(StrData.Replace("\t", vbTab))
                End While
            End With

            SW.Close()

            If Not _Project.ImportTable("PCodes", OutputFile, False, False) Then Throw New IOException(String.Format("Unable to import {0} to {1} table", OutputFile, "PCodes"))

            Return True

        Catch
            Throw
        Finally
            If SW IsNot Nothing Then
                SW.Close()
                SW.Dispose()
            End If
            If CsvReader IsNot Nothing Then CsvReader.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Writes RCodes.txt from RCodes.csv and imports it. Each kept code gets the same fixed
    ''' settings: no stats, nondetect PCode set, nondetect result off, and a detect multiplier of
    ''' 0.5.
    ''' </summary>
    Private Function ImportRCodes() As Boolean
        Dim SW As StreamWriter = Nothing
        Dim CsvReader As CsvReader = Nothing
        Try
            Dim RCodeFields() As String = {"NODI Code", "NODI Desc", "State Code"}
            CsvReader = OpenCSV("RCodes")
            Dim OutputFile As String = clsProject.TempPath & "\RCodes.txt"
            With CsvReader
                Dim fields() As String = .GetFieldHeaders()
                For i As Integer = 0 To CsvReader.FieldCount - 1
                    If (fields(i) <> RCodeFields(i)) Then Throw New MissingFieldCsvException(String.Format("Invalid field name found in import file: {0}", fields(i)))
                Next

                SW = New StreamWriter(OutputFile)

                'WRITE HEADERS
                SW.WriteLine("RCODE\tDESCRIPTION\tCALC_STATS\tNONDETECT_PCODE\tNONDETECT_RESULT\tDETECT_MULT".Replace("\t", vbTab))

                Dim StrData As String
                While .ReadNextRecord()
                    ' Blank codes, "=" and codes starting with "DMR" are not written. ImportData
                    ' also turns an "=" qualifier into an empty RCode.
                    If (.Item(0) <> "" And .Item(0) <> "=" And Not .Item(0).StartsWith("DMR")) Then
                        StrData = String.Format("{0}\t{1}\tFalse\tTrue\tFalse\t0.5", .Item(0), .Item(1))
                        SW.WriteLine(StrData.Replace("\t", vbTab))
                    End If
                End While
            End With

            SW.Close()

            If Not _Project.ImportTable("RCodes", OutputFile, False, False) Then Throw New IOException(String.Format("Unable to import {0} to {1} table", OutputFile, "RCodes"))

            Return True

        Catch
            Throw
        Finally
            If SW IsNot Nothing Then
                SW.Close()
                SW.Dispose()
            End If
            If CsvReader IsNot Nothing Then CsvReader.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Writes CCodes.txt from CCodes.csv and imports it. The description is the proper-cased form
    ''' of the name, so "GRAB" is stored as "Grab".
    ''' </summary>
    Private Function ImportCCodes() As Boolean
        Dim SW As StreamWriter = Nothing
        Dim CsvReader As CsvReader = Nothing
        Try
            Dim CCodeFields() As String = {"Limit Sample Type Code", "Limit Sample Type Desc", "State Code"}
            CsvReader = OpenCSV("CCodes")
            Dim OutputFile As String = clsProject.TempPath & "\CCodes.txt"
            With CsvReader
                Dim fields() As String = .GetFieldHeaders()
                For i As Integer = 0 To CsvReader.FieldCount - 1
                    If (fields(i) <> CCodeFields(i)) Then Throw New MissingFieldCsvException(String.Format("Invalid field name found in import file: {0}", fields(i)))
                Next

                SW = New StreamWriter(OutputFile)

                'WRITE HEADERS
                SW.WriteLine("CCODE\tCCODE_NAME\tDESCRIPTION".Replace("\t", vbTab))
                ' The UNK row is written before the CSV rows because ImportData uses "UNK" for
                ' data with no sample type. Without it, such rows would not join to CCodes in
                ' OutputReportIcis.
                SW.WriteLine("UNK\tUNKNOWN\tUnknown".Replace("\t", vbTab))

                Dim StrData As String
                While .ReadNextRecord()
                    If (.Item(0) <> "") Then
                        StrData = String.Format("{0}\t{1}\t{2}", .Item(0), .Item(1), StrConv(.Item(1), VbStrConv.ProperCase))
                        SW.WriteLine(StrData.Replace("\t", vbTab))
                    End If
                End While
            End With

            SW.Close()

            If Not _Project.ImportTable("CCodes", OutputFile, False, False) Then Throw New IOException(String.Format("Unable to import {0} to {1} table", OutputFile, "CCodes"))

            Return True

        Catch
            Throw
        Finally
            If SW IsNot Nothing Then
                SW.Close()
                SW.Dispose()
            End If
            If CsvReader IsNot Nothing Then CsvReader.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Merges two CSVs into one Validation.txt: SCodes rows are tagged "SCode" and LCodes rows
    ''' "LCode". The water body types gathered by ImportStations are then added. The file is
    ''' imported once at the end.
    ''' </summary>
    Private Function ImportValidate() As Boolean
        Dim SW As StreamWriter = Nothing
        Dim CsvReader As CsvReader = Nothing
        Try
            Dim OutputFile As String = clsProject.TempPath & "\Validation.txt"

            'stores the fields for each datafile.
            Dim ValidFields(,) As String = {{"Statistical Base Code", "Statistical Base Long Desc", "State Code"}, {"Monitoring Location Code", "Monitoring Location Desc", "State Code"}}

            SW = New StreamWriter(OutputFile)

            'WRITE HEADERS
            SW.WriteLine("FIELD_NAME\tVALID_VALUE\tDESCRIPTION".Replace("\t", vbTab))

            ' The loop index picks the file name, the expected header row and the field-name tag.
            ' Choose is 1-based, hence CsvFile + 1.
            For CsvFile As Integer = 0 To 1
                Dim TableFileName As String = Choose(CsvFile + 1, "SCodes", "LCodes")
                ' The previous file's reader is disposed before the next one opens. The last
                ' reader is released in Finally.
                If CsvReader IsNot Nothing Then CsvReader.Dispose()
                CsvReader = OpenCSV(TableFileName)

                With CsvReader
                    'CHECK FIELDS
                    Dim fields() As String = .GetFieldHeaders()
                    For i As Integer = 0 To CsvReader.FieldCount - 1
                        If (fields(i) <> ValidFields(CsvFile, i)) Then Throw New MissingFieldCsvException(String.Format("Invalid field name found in import file: {0}", fields(i)))
                    Next

                    Dim FieldName As String = Choose(CsvFile + 1, "SCode", "LCode")

                    While .ReadNextRecord()
                        If (.Item(0) <> "") Then
                            SW.WriteLine(String.Format("{0}\t{1}\t{2}", FieldName, .Item(0), .Item(1)).Replace("\t", vbTab))
                        End If
                    End While

                    ' Existing rows for this field name are removed so that the import does not
                    ' leave old and new codes side by side.
                    _Project.DB.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE Field_Name='{1}'", _Project.FullTableName(clsProject.enumTableTypes.Validation), FieldName))
                End With
            Next

            For Each s As String In lstWaterBodyTypes
                SW.WriteLine(String.Format("WaterBodyType\t{0}\t{0}", s).Replace("\t", vbTab))
            Next

            SW.Close()

            ' Validation is the only table here imported with True as the third argument.
            If Not _Project.ImportTable("Validation", OutputFile, True, False) Then Throw New IOException(String.Format("Unable to import {0} to {1} table", OutputFile, "Validation"))

            Return True

        Catch
            Throw
        Finally
            If SW IsNot Nothing Then
                SW.Close()
                SW.Dispose()
            End If
            If CsvReader IsNot Nothing Then CsvReader.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Converts Data_Limits CSV rows into Data.txt and then replaces rows in the Master table. It
    ''' depends on dictPCodes from ImportPCodes: a row whose parameter code and limit unit were not
    ''' loaded there throws KeyNotFoundException.
    ''' </summary>
    Private Function ImportData() As Boolean
        Dim SW As StreamWriter = Nothing
        Dim CsvReader As CsvReader = Nothing
        ' The backup table name uses the project's temp prefix. Finally drops it on every exit,
        ' whether the method succeeds, returns False or throws.
        Dim Backup As String = clsProject.TempPrefix & "_IcisMaster"
        Try
            Dim OutputFile As String = clsProject.TempPath & "\Data.txt"
            Dim DataFields() As String = {"NPDES ID", "Perm Feature ID", "Version Nmbr", "Monitoring Period End Date", "Parameter Code", "DMR Value", "DMR Value Qualifier Code", "NODI Code", "Limit Value", "Limit Value Type Code", "Limit Sample Type Code", "Statistical Base Code", "Monitoring Location Code", "Limit Value Qualifier Code", "Limit Unit Short Desc", "Std. Concentration Unit Short Desc", "Std. Quantity Unit Short Desc"}

            RaiseEvent Progress(_Project.DB, 0, 100, "Importing ICIS data to temporary file...", True)
            SW = New StreamWriter(OutputFile)

            'WRITE HEADERS
            SW.WriteLine("STATION_ID\tDATE_TIME\tPCODE\tRESULT\tRCODE\tLEW_PCT\tCCODE\tSCODE\tLCODE\tVALIDATED".Replace("\t", vbTab))
            Dim FileSpec As String
            ' A rebuild reads every Data_Limits*.csv file. Otherwise only the single named file is
            ' read, and it must cover the period deleted below.
            If _Rebuild Then
                FileSpec = "Data_Limits*.csv"
            Else
                FileSpec = "Data_Limits08-11.csv"
            End If

            ' Files are found through _ImportURL directly. Each is then reopened by its base name
            ' through OpenCSV, which adds ".csv" back.
            For Each FileName As String In My.Computer.FileSystem.GetFiles(_ImportURL, FileIO.SearchOption.SearchTopLevelOnly, FileSpec)
                Dim NumRecords As Integer
                If CsvReader IsNot Nothing Then CsvReader.Dispose()
                CsvReader = OpenCSV(System.IO.Path.GetFileNameWithoutExtension(FileName), NumRecords)
                With CsvReader
                    'CHECK FIELDS
                    Dim fields() As String = .GetFieldHeaders()
                    For i As Integer = 0 To CsvReader.FieldCount - 1
                        If (fields(i) <> DataFields(i)) Then Throw New MissingFieldCsvException(String.Format("Invalid field name found in import file: {0}", fields(i)))
                    Next

                    Dim StrData As String
                    While .ReadNextRecord()
                        ' A row is kept only if it has an NPDES ID and either a DMR value or a
                        ' NODI code.
                        If .Item(0) <> "" And (.Item(5) <> "" Or .Item(7) <> "") Then
                            Dim Station_ID As String = String.Format("{0}{1}-{2}", .Item(0), IIf(.Item(1) = "", "", "+" & .Item(1)), .Item(2))
                            Dim PCode As String = .Item(4)
                            Dim CodeSentBy As String = .Item(9)
                            Dim Analy_name As String = .Item(14)
                            Dim Test_method As String = .Item(15)
                            Dim Units As String = .Item(16)
                            ' The key joins the parameter code to the limit unit column (index
                            ' 14), matching how ImportPCodes built its keys from its own limit
                            ' unit column.
                            Dim PCodeUnits As String = dictPCodes(PCode & Analy_name)
                            Dim CCode As String = .Item(10)
                            ' Empty sample types become "UNK", the row that ImportCCodes always
                            ' writes first.
                            If String.IsNullOrEmpty(CCode) Then CCode = "UNK"
                            Dim SCode As String = .Item(11)
                            Dim LCode As String = .Item(12)
                            ' RCode comes from the qualifier, with "=" treated as no qualifier.
                            ' When there is no DMR value, the NODI code is used instead, so a
                            ' non-reported row still carries a reason.
                            Dim Rcode As String = .Item(6)
                            If Rcode = "=" Then Rcode = ""
                            If .Item(5) = "" Then Rcode = .Item(7)
                            ' The limit value goes into the LEW_PCT column, which OutputReportIcis
                            ' uses as the divisor for violations. Every row is marked VALIDATED
                            ' True.
                            StrData = String.Format("{0}\t{1}\t{2}\t{3}\t{4}\t{5}\t{6}\t{7}\t{8}\tTrue", Station_ID, .Item(3), PCodeUnits, .Item(5), Rcode, .Item(8), CCode, SCode, LCode)
                            SW.WriteLine(StrData.Replace("\t", vbTab))
                        End If

                        RaiseEvent Progress(_Project.DB, .CurrentRecordIndex, NumRecords, "Processing ICIS Data record " & .CurrentRecordIndex + 1, True)
                    End While
                End With
            Next

            SW.Close()

            ' Runs only after every CSV has been written to the temp file, so a bad header or read
            ' error leaves Master untouched. A rebuild reloads all Data_Limits*.csv files and
            ' empties Master. Otherwise only the one file is reloaded and only rows from the
            ' cutoff on are removed, so the cutoff and that file's period go together. Master's
            ' rows are first copied to a temporary table, so a cancelled reload can put them back.
            _Project.CreateTable(Backup)
            _Project.DB.ExecuteNonQuery("INSERT INTO {0} SELECT * FROM Master", Backup)
            If _Rebuild Then
                _Project.DB.ExecuteNonQuery("DELETE FROM Master")
            Else
                RaiseEvent Progress(_Project.DB, 50, 100, "Deleting data records since 2008...", False)
                _Project.DB.ExecuteNonQuery("DELETE FROM Master WHERE Date_Time>={0}", _Project.DB.SQLDateTime(New DateTime(2008, 1, 1)))
            End If

            ' A failed import is not raised as an error when the operation was cancelled; Master
            ' then gets back the rows it had before, and the import returns False.
            If Not _Project.ImportTable("Master", OutputFile, Not _Rebuild, True) Then
                If Not _Project.DB.Cancelled Then Throw New IOException(String.Format("Unable to import {0} to {1} table", OutputFile, "Master"))
                _Project.DB.ExecuteNonQuery("DELETE FROM Master")
                _Project.DB.ExecuteNonQuery("INSERT INTO Master SELECT * FROM {0}", Backup)
                Return False
            End If

            Return True

        Catch
            Throw
        Finally
            If SW IsNot Nothing Then
                SW.Close()
                SW.Dispose()
            End If
            If CsvReader IsNot Nothing Then CsvReader.Dispose()
            _Project.DB.DropTable(Backup)
            RaiseEvent Progress(_Project.DB, 100, 100, "Import is complete.", False)
        End Try

    End Function

    ''' <summary>
    ''' AndAlso stops at the first step returning False, and an exception ends the chain at once.
    ''' The order meets both dependencies: stations before validation, and PCodes before data.
    ''' </summary>
    Public Function ImportICIS() As Boolean
        Return ImportStations() AndAlso ImportPCodes() AndAlso ImportCCodes() AndAlso ImportRCodes() AndAlso ImportValidate() AndAlso ImportData()
    End Function

    ''' <summary>
    ''' PCodes is reloaded first because ImportData needs dictPCodes. Stations, CCodes, RCodes and
    ''' Validation are left as they are.
    ''' </summary>
    Public Function ImportOnlyData() As Boolean
        Return ImportPCodes() AndAlso ImportData()
    End Function

    ''' <summary>
    ''' Builds an annual report for stations whose ID starts with Station_ID in the given year and
    ''' saves it as &lt;TempPrefix&gt;_RptAnnual. There is one row per distinct PCode, LCode, CCode
    ''' and SCode combination. Each row holds monthly values, limits and violation flags, plus a
    ''' total and an average.
    ''' </summary>
    Public Function OutputReportIcis(ByVal ActiveTableName As String, ByVal Station_ID As String, ByVal Year As Integer) As Boolean
        Dim WorkTable As String = clsProject.TempPrefix & "_IcisReport"

        Try
            'CREATE REPORT TABLE
            Dim Rpt As New DataTable
            Rpt.Columns.Add(New DataColumn("PCode", GetType(String)))
            Rpt.Columns.Add(New DataColumn("Anal_Name", GetType(String)))
            Rpt.Columns.Add(New DataColumn("Units", GetType(String)))
            Rpt.Columns.Add(New DataColumn("Test_Method", GetType(String)))
            Rpt.Columns.Add(New DataColumn("LCode", GetType(String)))
            Rpt.Columns.Add(New DataColumn("LCode_Name", GetType(String)))
            Rpt.Columns.Add(New DataColumn("CCode", GetType(String)))
            Rpt.Columns.Add(New DataColumn("CCode_Name", GetType(String)))
            Rpt.Columns.Add(New DataColumn("SCode", GetType(String)))
            Rpt.Columns.Add(New DataColumn("SCode_Name", GetType(String)))

            ' These abbreviations name the value columns and, with "_Lmt" and "_Viol", the limit
            ' and violation columns. The update loop below uses the same names, so both must stay
            ' in step.
            Dim MonthsAbbr() As String = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}

            For i As Integer = 0 To 11 'December
                Rpt.Columns.Add(New DataColumn(MonthsAbbr(i), GetType(String)))
            Next
            Rpt.Columns.Add(New DataColumn("Total", GetType(String)))
            Rpt.Columns.Add(New DataColumn("Avg", GetType(String)))
            For i As Integer = 0 To 11 'December
                Rpt.Columns.Add(New DataColumn(MonthsAbbr(i) & "_Lmt", GetType(String)))
            Next
            For i As Integer = 0 To 11 'December
                Rpt.Columns.Add(New DataColumn(MonthsAbbr(i) & "_Viol", GetType(String)))
            Next

            Dim StrYear As String = ""
            ' The year filter is written in each database's own dialect. SQLite compares a
            ' formatted text year, so its value is quoted.
            Select Case _Project.DB.DatabaseType
                Case clsDB.enumDBType.Access, clsDB.enumDBType.DBase, clsDB.enumDBType.Sql_Server, clsDB.enumDBType.Oracle
                    StrYear = String.Format("YEAR(Date_Time)={0}", Year)
                Case clsDB.enumDBType.SQLite
                    StrYear = String.Format("STRFTIME('%Y',Date_Time)='{0}'", Year)
                Case Else 'PostgreSQL, MySQL, OleDb
                    StrYear = String.Format("EXTRACT(YEAR from Date_Time)={0}", Year)
            End Select

            ' LIKE with a trailing % matches the station prefix. For example, "X01" also picks up
            ' "X01+002-1". Single quotes are doubled so that the ID cannot break the SQL string.
            Dim SqlWork As String = String.Format("SELECT * FROM {0} WHERE Station_ID LIKE '{1}%' AND {2} ORDER BY PCode, Date_Time", ActiveTableName, If(Station_ID, "").Replace("'", "''"), StrYear)
            ' Any leftover work table is dropped first, because SELECT INTO and CREATE TABLE AS
            ' both fail if the table already exists.
            _Project.DB.DropTable(WorkTable)
            Dim strSql As String = ""
            ' The work table is created in the form each database supports. The last branch
            ' creates an empty temporary table and fills it with INSERT ... SELECT.
            Select Case _Project.DB.DatabaseType
                Case clsDB.enumDBType.Access, clsDB.enumDBType.DBase, clsDB.enumDBType.Sql_Server, clsDB.enumDBType.Oracle
                    strSql = SqlWork.Replace("*", "* INTO " & WorkTable)
                Case clsDB.enumDBType.SQLite, clsDB.enumDBType.MySQL
                    strSql = String.Format("CREATE TABLE {0} AS {1}", WorkTable, SqlWork)
                Case Else
                    _Project.CreateTable(clsProject.enumTableTypes.Temporary, WorkTable)
                    strSql = String.Format("INSERT INTO {0} {1}", WorkTable, SqlWork)
            End Select
            _Project.DB.ExecuteNonQuery(strSql)

            ' Inner joins keep only combinations whose PCode, CCode, LCode and SCode all exist in
            ' the code and validation tables. Data with unmatched codes gets no report row.
            Dim Sql As String = String.Format("SELECT DISTINCT Dta.PCode, PCodes.Anal_Name, PCodes.Units, PCodes.Test_Method, Dta.LCode, Val_LCode.Description as LCode_Name, Dta.CCode, CCodes.Description, Dta.SCode,Val_SCode.Description as SCode_Name FROM {0} Dta, PCodes, CCodes, Validation Val_LCode, Validation Val_SCode WHERE Dta.PCode=PCodes.PCode AND Dta.CCode=CCodes.CCode AND Dta.LCode=Val_LCode.Valid_Value AND Val_LCode.Field_Name='LCode' AND Dta.SCode=Val_SCode.Valid_Value AND Val_SCode.Field_Name='SCode' ORDER BY Dta.PCode, Dta.LCode, Dta.CCode, Dta.SCode", WorkTable)
            Dim RS As DbDataReader = _Project.DB.ExecuteReader(Sql, CommandBehavior.Default)
            Do While RS IsNot Nothing AndAlso RS.Read()
                ' The ten selected values fill the first ten report columns by position. The
                ' month, total, limit and violation cells start as DBNull.
                Dim DR As Object() = New Object(RS.FieldCount - 1) {}
                RS.GetValues(DR)
                Rpt.Rows.Add(DR)
            Loop
            RS.Close()
            Dim ICISTable As New clsDataTable(_Project, WorkTable)
            ' Every work-table record is loaded once. The loops below then scan all of them again
            ' for every report row and month.
            Dim DataRecords As List(Of clsDataRecord) = ICISTable.SelectRecords("", "")
            ' clsDataTable gives Nothing for an empty field; below, Single.MinValue means "no value".
            For Each Rec As clsDataRecord In DataRecords
                If Rec.Result Is Nothing Then Rec.Result = Single.MinValue
                If Rec.LEWPct Is Nothing Then Rec.LEWPct = Single.MinValue
            Next

            For Each CurRow As DataRow In Rpt.Rows
                Dim Total As Double = 0
                Dim icnt As Integer = 0
                For Month As Integer = 0 To 11
                    For Each DataRecord As clsDataRecord In DataRecords
                        ' Rows are matched on the four codes. Within a matching combination, a
                        ' later record for the same month overwrites the cell written by an
                        ' earlier one.
                        If CurRow("PCode") = DataRecord.PCode AndAlso CurRow("CCode") = DataRecord.CCode AndAlso CurRow("LCode") = DataRecord.LCode AndAlso CurRow("SCode") = DataRecord.SCode Then
                            If DataRecord.DateTime.Month = Month + 1 Then
                                ' The cell holds the RCode followed by the result rounded to two
                                ' places. For example, "<" and 3.456 give "<3.46", and no RCode
                                ' with 12 gives "12".
                                CurRow(MonthsAbbr(Month)) = DataRecord.RCode
                                If DataRecord.Result <> Single.MinValue Then CurRow(MonthsAbbr(Month)) &= Math.Round(Val(DataRecord.Result), 2)
                                If DataRecord.LEWPct <> Single.MinValue Then CurRow(MonthsAbbr(Month) & "_Lmt") = DataRecord.LEWPct
                                Dim TestMethod As Integer = CType(TestNull(CurRow("Test_Method"), 0), Integer)
                                Dim CurViol As String = ""
                                ' Pct is result divided by limit, and a limit of zero or less is
                                ' skipped. For a statistic whose name contains MINIMUM, a value
                                ' below the limit is marked V. Otherwise a value above it is
                                ' marked V.
                                If DataRecord.Result <> Single.MinValue AndAlso DataRecord.LEWPct <> Single.MinValue AndAlso DataRecord.LEWPct > 0 Then
                                    Dim Pct As Double = DataRecord.Result / DataRecord.LEWPct
                                    If CType(TestNull(CurRow("SCode_Name"), ""), String).ToUpper.Contains("MINIMUM") Then
                                        If Pct < 1 Then
                                            CurViol = "V"
                                        End If
                                    Else
                                        If Pct > 1 Then CurViol = "V"
                                        ' Except for parameter codes 00300 and 00400, "T" replaces
                                        ' "V" when the ratio reaches the threshold for the test
                                        ' method. For example, a result of 14 against a limit of
                                        ' 10 gives 1.4, which is "T" under method 1 and also
                                        ' passes method 2's 1.2.
                                        If Not (DataRecord.PCode = "00300" Or DataRecord.PCode = "00400") Then
                                            Select Case TestMethod
                                                Case 1 ' Grab 1 Daily (or 24 hr Composite)
                                                    If Pct >= 1.4 Then CurViol = "T"
                                                Case 2 ' Grab 3 per Day (or 24 hr Composite)
                                                    If Pct >= 1.2 Then CurViol = "T"
                                            End Select
                                        End If
                                    End If
                                End If
                                CurRow(MonthsAbbr(Month) & "_Viol") = CurViol
                            End If
                        End If
                    Next
                    ' Val reads only a leading number. "12" adds 12, but a cell that starts with
                    ' an RCode letter adds 0 while still counting toward icnt.
                    If Not IsDBNull(CurRow(MonthsAbbr(Month))) Then
                        Total += Val(TestNull(CurRow(MonthsAbbr(Month)), 0))
                        icnt += 1
                    End If
                Next
                CurRow("Total") = Math.Round(Total, 2)
                ' The average divides by the number of filled months, or by 1 when none are
                ' filled. For example, cells of 10 and 20 give a Total of 30 and an Avg of 15.
                CurRow("Avg") = Math.Round(Total / IIf(icnt = 0, 1, icnt), 2)
            Next

            'Save Report table to database...
            If Not _Project.DB.SaveTable(clsProject.TempPrefix & "_RptAnnual", Rpt) Then Return False
            Rpt.Clear()
            Rpt.Dispose()
            Rpt = Nothing

            Return True

        Catch
            Throw
        Finally
            ' The work table is dropped on success, on a False return and on an exception alike.
            _Project.DB.DropTable(WorkTable)
        End Try

    End Function

    ''' <summary>
    ''' DBNull, Nothing and an empty string all give DefaultValue, and any other value is returned
    ''' unchanged. For example, TestNull("", 0) returns 0 and TestNull("5", 0) returns "5".
    ''' </summary>
    Public Function TestNull(ByVal Value As Object, ByVal DefaultValue As Object) As Object
        If IsDBNull(Value) OrElse IsNothing(Value) OrElse TypeOf (Value) Is String AndAlso Value = "" Then Return DefaultValue
        Return Value
    End Function

    ''' <summary>
    ''' Progress raised by the project, such as during ImportTable, is re-raised as this class's
    ''' event, so listeners need to subscribe in only one place.
    ''' </summary>
    Private Sub _Project_Progress(ByRef DB As WRDB.DBProviders.clsDB, ByVal Value As Integer, ByVal MaxValue As Integer, ByVal ProgressText As String, ByVal CanCancel As Boolean) Handles _Project.Progress
        RaiseEvent Progress(DB, Value, MaxValue, ProgressText, CanCancel)
    End Sub

End Class
