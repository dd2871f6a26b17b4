' Builds the data table behind a monthly water-quality compliance report for one station group
' over a twelve-month period running October through September. GetData first creates a fixed list
' of thirteen report lines (eight MINSA, five ASEP), each pre-bucketed into twelve year-month
' keys. For each line it queries measurements by parameter group, adding algae and protozoa tables
' for some groups, and files each record under its month. Each month's records are then checked
' against criteria to count samples and exceedances, which become a score. Months where no line
' had any counted sample are finally blanked out.
Imports WRDB.DBProviders
Imports WRDB.Project
Imports Microsoft.Reporting.WinForms
Public Class clsReportMetricos_2020

    ''' <summary>
    ''' Both report parameters must exist: a missing parameter or a non-numeric year is rethrown as
    ''' MissingFieldException, so the report fails early with a clear message.
    ''' </summary>
    Public Shared Function GetData(Project As clsProject, ReportParmInfo As ReportParameterInfoCollection) As DataTable
        Dim StationGroup As String = ""
        Dim YearBegin As Integer = 0
        Try
            StationGroup = ReportParmInfo("StationGroup").Values(0)
            ' The chosen Year is where the period ends, so one is subtracted. For Year 2021,
            ' YearBegin is 2020 and the period runs from 1 Oct 2020 to 30 Sep 2021.
            YearBegin = CDbl(ReportParmInfo("Year").Values(0)) - 1
        Catch ex As Exception
            Throw New MissingFieldException("Report definition does not contain StationGroup and/or Year parameters.")
        End Try

        ' The output has one row per report line per month, so thirteen lines give 156 rows.
        Dim dt As New DataTable
        dt.Columns.Add("Indicador", GetType(String))
        dt.Columns.Add("Parametro", GetType(String))
        dt.Columns.Add("SortOrder", GetType(Integer))
        dt.Columns.Add("Meta", GetType(Double))
        dt.Columns.Add("YearMo", GetType(Integer))
        dt.Columns.Add("Month", GetType(String))
        dt.Columns.Add("Count", GetType(Integer))
        dt.Columns.Add("NumExceed", GetType(Integer))
        dt.Columns.Add("Value", GetType(Double))

        ' Each clsRow is built with the same YearBegin, so all rows hold the same twelve month
        ' keys. Meta is the weight used when scoring ASEP lines.
        Dim lstRows As New List(Of clsRow)
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "MINSA", .Parametro = "Cl Residual, pH, y Turbiedad   ", .SortOrder = 1, .PCodeGrp = "CLR_PH_TURB", .Meta = 0.8})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "MINSA", .Parametro = "Grupo II                       ", .SortOrder = 2, .PCodeGrp = "GRUPO II-2020", .Meta = 1})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "MINSA", .Parametro = "Grupo III                      ", .SortOrder = 3, .PCodeGrp = "GRUPO III-2020", .Meta = 1})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "MINSA", .Parametro = "Grupo IV                       ", .SortOrder = 4, .PCodeGrp = "GRUPO IV-2020", .Meta = 0.8})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "MINSA", .Parametro = "Grupo V                        ", .SortOrder = 5, .PCodeGrp = "GRUPO V-2020", .Meta = 1})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "MINSA", .Parametro = "Grupo VI                       ", .SortOrder = 6, .PCodeGrp = "GRUPO VI-2020", .Meta = 1})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "MINSA", .Parametro = "Coliforme total                ", .SortOrder = 7, .PCodeGrp = "CTOTALES", .Meta = 1})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "MINSA", .Parametro = "E. coli                        ", .SortOrder = 8, .PCodeGrp = "ECOLI", .Meta = 1})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "ASEP", .Parametro = "A-Car. Biológicas              ", .SortOrder = 1, .PCodeGrp = "ASEP_A-2020", .Meta = 0.5})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "ASEP", .Parametro = "B-Car. Organolépticas y físicas", .SortOrder = 2, .PCodeGrp = "ASEP_B-2020", .Meta = 0.25})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "ASEP", .Parametro = "C-Car. Químicas inorgáncas     ", .SortOrder = 3, .PCodeGrp = "ASEP_C-2020", .Meta = 0.15})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "ASEP", .Parametro = "D-Car. Químicas orgánicas      ", .SortOrder = 4, .PCodeGrp = "ASEP_D-2020", .Meta = 0.05})
        lstRows.Add(New clsRow(YearBegin) With {.Indicador = "ASEP", .Parametro = "E-Car. Radiactivas             ", .SortOrder = 5, .PCodeGrp = "ASEP_E-2020", .Meta = 0.05})

        ' The criteria lookup over the Maestra table is shared by every row and record below.
        Dim Crit As New clsCriteria(Project, "Maestra", "")
        ' Maps each month key to whether any report line counted at least one sample in that
        ' month. The keys come from the first row, which is valid because every row has the same
        ' keys.
        Dim DetectNonZeroCriteria As New Dictionary(Of Integer, Boolean)
        For Each objCol As KeyValuePair(Of Integer, List(Of clsDataRecord)) In lstRows(0).dictCols
            DetectNonZeroCriteria.Add(objCol.Key, False)
        Next

        For Each objRow As clsRow In lstRows
            Dim LastCriteriaIsValue As Boolean = False
            Dim PCodeGrp As String = objRow.PCodeGrp
            Dim sngStdMin As Double
            Dim sngStdMax As Double

            ' The final column is empty for main-table data and holds 'ALG' or 'OTR' for the
            ' unioned biology tables, so records can be told apart later.
            Dim sql As String = "SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, ''
                FROM Maestra Dta 
                INNER JOIN StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                INNER JOIN PCodeGrp ON Dta.PCode = PCodeGrp.PCode
                WHERE 
                    StaGrp.StationGroup = '{0}' AND
                    PCodeGrp.PCodeGroup = '{1}' AND
                    Dta.Date_Time BETWEEN {2} AND {3}"

            ' Single quotes in the station group are doubled before it is placed in the SQL text.
            ' The end bound is one second before 1 October of the next year, so BETWEEN covers
            ' exactly twelve months.
            sql = String.Format(sql, Replace(StationGroup, "'", "''"), PCodeGrp,
                                Project.DB.SQLDateTime(New Date(YearBegin, 10, 1)),
                                Project.DB.SQLDateTime((New Date(YearBegin + 1, 10, 1)).AddSeconds(-1)))


            ' Add Algae data (Maestra_Algas)
            If PCodeGrp = "ASEP_A-2020" Or PCodeGrp = "GRUPO II-2020" Then
                ' Algae rows are joined on station group only, with no parameter-group filter, so
                ' every algae result for the group's stations in the period is added.
                sql &= String.Format("
                UNION
                SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, 'ALG'
                FROM {0}.DBO.Maestra_Algas Dta 
                INNER JOIN {1}.DBO.StaGrp StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                WHERE 
                    StaGrp.StationGroup = '{2}' AND
                    Dta.Date_Time BETWEEN {3} AND {4}", "DB_BIOL", "DB_BIOL",
                                        Replace(StationGroup, "'", "''"),
                                        Project.DB.SQLDateTime(New Date(YearBegin, 10, 1)),
                                        Project.DB.SQLDateTime((New Date(YearBegin + 1, 10, 1)).AddSeconds(-1)))
            End If

            ' Add Protozoarios data (Maestra_Otros)
            If PCodeGrp = "ASEP_A-2020" Then
                ' Only the ASEP A line also receives protozoa rows, with the same station group
                ' and date filter as the algae rows.
                sql &= String.Format("
                UNION
                SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, 'OTR'
                FROM {0}.DBO.Maestra_Otros Dta 
                INNER JOIN {1}.DBO.StaGrp StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                WHERE 
                    StaGrp.StationGroup = '{2}' AND
                    Dta.Date_Time BETWEEN {3} AND {4}", "DB_BIOL", "DB_BIOL",
                                        Replace(StationGroup, "'", "''"),
                                        Project.DB.SQLDateTime(New Date(YearBegin, 10, 1)),
                                        Project.DB.SQLDateTime((New Date(YearBegin + 1, 10, 1)).AddSeconds(-1)))
            End If


            Dim rdr As System.Data.Common.DbDataReader = Project.DB.ExecuteReader(sql, CommandBehavior.Default)
            ' A null reader is treated as no data.
            While Not rdr Is Nothing AndAlso rdr.Read
                Dim strStaID As String = TestNull(rdr.GetValue(0), "")
                ' Null fields become sentinel values (empty string, Date.MinValue, NaN) so the
                ' check below can drop incomplete records.
                Dim datDateTime As Date = TestNull(rdr.GetValue(1), Date.MinValue)
                Dim strPCode As String = TestNull(rdr.GetValue(2), "")
                Dim strRCode As String = TestNull(rdr.GetValue(3), "")
                Dim sngValue As Double = TestNull(rdr.GetValue(4), Double.NaN)
                Dim strCCode As String = TestNull(rdr.GetValue(5), "")

                If strStaID <> "" AndAlso datDateTime <> Date.MinValue AndAlso strPCode <> "" AndAlso Not Double.IsNaN(sngValue) Then
                    ' A date of 15 Mar 2021 gives the key 202103. The query's date range ensures
                    ' the key exists in dictCols.
                    Dim YearMo As Integer = datDateTime.Year * 100 + datDateTime.Month
                    objRow.dictCols(YearMo).Add(New clsDataRecord(strStaID, datDateTime, strPCode, sngValue, strCCode, strRCode, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                End If
            End While
            rdr.Close()

            For Each objCol As KeyValuePair(Of Integer, List(Of clsDataRecord)) In objRow.dictCols
                Dim iYearMo As Integer = objCol.Key
                Dim arrDR As List(Of clsDataRecord) = objCol.Value
                Dim sngComb As Double = 0.0
                Dim intCombCount As Integer = 0
                Dim intCount As Integer = 0
                Dim intNumExceed As Integer = 0
                Dim sngFlrMin As Double = 0.0
                Dim sngFlrMax As Double = 0.0

                For Each objDR As clsDataRecord In objCol.Value
                    ' The criteria lookup runs for every record, including algae and protozoa. It
                    ' returns whether a criterion applies and fills sngStdMin, sngStdMax and
                    ' LastCriteriaIsValue, which the branches below read.
                    Dim bolNonZero As Boolean = Crit.TryGetCriteria(objDR.StationID, objDR.PCode, objDR.DateTime, objDR.RCode, objDR.Result, sngStdMin, sngStdMax, "", LastCriteriaIsValue, True, Double.MinValue)
                    ' An algae record is a counted sample, and it counts as an exceedance whenever
                    ' its result is above zero.
                    If objDR.CCode = "ALG" Then
                        intCount += 1
                        If objDR.Result > 0 Then intNumExceed += 1
                    ElseIf objDR.CCode = "OTR" Then
                        intCount += 1
                        ' A protozoa record counts as an exceedance when LastCriteriaIsValue is
                        ' False after the lookup.
                        If LastCriteriaIsValue = False Then intNumExceed += 1
                    ElseIf bolNonZero Then
                        ' FLR results in the GRUPO III and ASEP C lines are not judged one by one.
                        ' They are summed here, and the bounds from the last FLR record are kept
                        ' for later.
                        If objDR.PCode = "FLR" AndAlso (CType(objRow, clsRow).PCodeGrp.ToUpper = "GRUPO III-2020" OrElse CType(objRow, clsRow).PCodeGrp.ToUpper = "ASEP_C-2020") Then
                            intCombCount += 1
                            sngComb += objDR.Result
                            sngFlrMin = sngStdMin
                            sngFlrMax = sngStdMax
                        Else
                            intCount += 1
                            ' Any other record with a criterion counts as an exceedance when it
                            ' falls outside the min/max bounds. A record whose lookup returns
                            ' False is ignored completely.
                            If objDR.Result < sngStdMin Or objDR.Result > sngStdMax Then intNumExceed += 1
                        End If
                    End If
                Next
                ' All FLR readings in a month add up to one sample. For example, readings 0.6 and
                ' 1.0 give an average of 0.8, which is tested against the kept bounds.
                If intCombCount > 0 Then
                    Dim sngAvg As Double = sngComb / intCombCount
                    intCount += 1
                    If sngAvg < sngFlrMin Or sngAvg > sngFlrMax Then intNumExceed += 1
                End If

                Dim sngValue As Double = 0.0
                ' MINSA score = share of compliant samples, so 2 exceedances in 10 samples gives
                ' 0.8. ASEP score = Meta times that share, so 4 of 8 exceeding with Meta 0.25
                ' gives 0.125. A month with no samples scores 1 (MINSA) or Meta (ASEP).
                If objRow.Indicador = "MINSA" Then
                    If intCount = 0 Then
                        sngValue = 1
                    Else
                        sngValue = 1 - (intNumExceed / intCount)
                    End If
                Else
                    If intCount = 0 Then
                        sngValue = objRow.Meta * 1
                    Else
                        sngValue = objRow.Meta * (1 - (intNumExceed / intCount))
                    End If
                End If

                dt.Rows.Add(objRow.Indicador, objRow.Parametro, objRow.SortOrder, objRow.Meta, iYearMo, Month(iYearMo), intCount, intNumExceed, sngValue)
                ' Setting this flag keeps the month from being blanked by the cleanup loop below.
                If intCount > 0 Then DetectNonZeroCriteria(objCol.Key) = True
            Next
        Next

        ' Delete empty rows
        Dim objRow_ As clsRow = lstRows(0)
        ' For months where no line had any samples, Value, Count and NumExceed are set to null on
        ' every row. The rows are kept, so each month still shows up in the report.
        For Each objCol As KeyValuePair(Of Integer, List(Of clsDataRecord)) In objRow_.dictCols
            If DetectNonZeroCriteria(objCol.Key) = False Then
                For Each objRow As Object In dt.Rows
                    If objRow("YearMo") = objCol.Key Then
                        objRow("Value") = DBNull.Value
                        objRow("Count") = DBNull.Value
                        objRow("NumExceed") = DBNull.Value
                    End If
                Next
            End If
        Next
        objRow_ = Nothing

        Return dt
    End Function

    ''' <summary>
    ''' Formats a year-month key as a short Spanish month label with a two-digit year: 202103 takes
    ''' digits "03", which picks "Mar", then adds "21" to give "Mar 21".
    ''' </summary>
    Private Shared Function Month(YearMo As Integer) As String
        Return Choose(YearMo.ToString.Substring(4, 2), "Ene", "Feb", "Mar", "Abr", "May", "Jun", "Jul", "Ago", "Sep", "Oct", "Nov", "Dic") & " " & YearMo.ToString.Substring(2, 2)
    End Function

    ''' <summary>
    ''' One report line: its labels, parameter group and weight, plus the records collected for each
    ''' of its twelve months.
    ''' </summary>
    Private Class clsRow
        Public Property Indicador As String
        Public Property Parametro As String
        Public Property SortOrder As Integer
        Public Property PCodeGrp As String
        Public Property Meta As String
        Public Property dictCols As Dictionary(Of Integer, List(Of clsDataRecord))

        ''' <summary>
        ''' Adds twelve empty month buckets starting at October of the given year. For 2020 the keys
        ''' run from 202010 to 202109, matching the query window.
        ''' </summary>
        Public Sub New(year As Integer)
            dictCols = New Dictionary(Of Integer, List(Of clsDataRecord))
            Dim d0 As New Date(year, 10, 1)
            For i As Integer = 0 To 11
                Dim d As Date = d0.AddMonths(i)
                dictCols.Add(d.Year * 100 + d.Month, New List(Of clsDataRecord))
            Next
        End Sub

    End Class

End Class
