' Builds the data table for a monthly compliance report covering October of one year through
' September of the next. GetData reads the StationGroup and Year report parameters and sets up a
' fixed list of MINSA and ASEP indicator rows. For each row it queries the project database for
' results in that row's parameter group and files them by month in the row's clsRow. It then
' scores each month against limits from clsCriteria and writes one output row per indicator and
' month. Months in which no indicator counted any record are blanked at the end, and Month turns
' each YYYYMM key into a label.
Imports System.Data.Common
Imports Microsoft.Reporting.WinForms
Imports WRDB.Project
Imports WRDB.DBProviders

Public Class clsReportMetricos

    ''' <summary>
    ''' Holds one report indicator plus the records collected for it, grouped by month.
    ''' </summary>
    Private Class clsRow

        Public Property Indicador As String
        Public Property Parametro As String
        Public Property SortOrder As Integer
        Public Property PCodeGrp As String
        Public Property Meta As String
        ''' <summary>
        ''' Keyed by Year*100+Month, with one list per month of the reporting window.
        ''' </summary>
        Public Property dictCols As Dictionary(Of Integer, List(Of clsDataRecord))

        ''' <summary>
        ''' Creates twelve keys starting at October 1 of year; for example, year 2022 gives 202210,
        ''' 202211, 202212, then 202301 through 202309.
        ''' </summary>
        Public Sub New(year As Integer)
            dictCols = New Dictionary(Of Integer, List(Of clsDataRecord))
            Dim dt0 As New DateTime(year, 10, 1)
            For i As Integer = 0 To 11
                Dim dt As DateTime = dt0.AddMonths(i)
                dictCols.Add(dt.Year * 100 + dt.Month, New List(Of clsDataRecord))
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Returns one DataTable row per indicator per month, holding the record count, the number of
    ''' exceedances and a score.
    ''' </summary>
    Public Shared Function GetData(Project As clsProject, ReportParmInfo As ReportParameterInfoCollection) As DataTable

        Dim StationGroup As String = ""
        Dim Year As Integer = 0

        Try
            StationGroup = ReportParmInfo("StationGroup").Values(0)
            ' The window starts in October of the year before the requested one, so Year 2023
            ' covers Oct 1 2022 through Sep 30 2023.
            Year = ReportParmInfo("Year").Values(0) - 1
        Catch ex As Exception
            ' Any failure while reading either parameter, such as a missing name or an empty
            ' Values list, is reported as this one exception.
            Throw New MissingFieldException("Report definition does not contain StationGroup and/or Year parameters.")
        End Try

        ' Doubling apostrophes keeps a group name like O'Brien a valid string literal when it is
        ' pasted into the SQL below.
        StationGroup = Replace(StationGroup, "'", "''")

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

        Dim lstRows As New List(Of clsRow)

        ' SortOrder restarts at 1 within each Indicador, and Parametro labels are padded with
        ' spaces to a common width of 31 characters.
        lstRows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Cl Residual, pH, y Turbiedad   ", .SortOrder = 1, .PCodeGrp = "CLR_PH_TURB", .Meta = 0.8})
        lstRows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Grupo III                      ", .SortOrder = 2, .PCodeGrp = "GRUPO III", .Meta = 1})
        lstRows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Grupo IV                       ", .SortOrder = 3, .PCodeGrp = "GRUPO IV", .Meta = 1})
        lstRows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Grupo V                        ", .SortOrder = 4, .PCodeGrp = "GRUPO V", .Meta = 1})
        lstRows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Grupo VI                       ", .SortOrder = 5, .PCodeGrp = "GRUPO VI", .Meta = 1})
        lstRows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Coliforme total                ", .SortOrder = 6, .PCodeGrp = "CTOTALES", .Meta = 0.95})
        lstRows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Coliforme fecal                ", .SortOrder = 7, .PCodeGrp = "CFECALES", .Meta = 1})
        lstRows.Add(New clsRow(Year) With {.Indicador = "ASEP", .Parametro = "A-Car. Biológicas              ", .SortOrder = 1, .PCodeGrp = "ASEP_A", .Meta = 0.5})
        lstRows.Add(New clsRow(Year) With {.Indicador = "ASEP", .Parametro = "B-Car. Organolépticas y físicas", .SortOrder = 2, .PCodeGrp = "ASEP_B", .Meta = 0.25})
        lstRows.Add(New clsRow(Year) With {.Indicador = "ASEP", .Parametro = "C-Car. Químicas inorgáncas     ", .SortOrder = 3, .PCodeGrp = "ASEP_C", .Meta = 0.15})
        lstRows.Add(New clsRow(Year) With {.Indicador = "ASEP", .Parametro = "D-Car. Químicas orgánicas      ", .SortOrder = 4, .PCodeGrp = "ASEP_D", .Meta = 0.05})
        lstRows.Add(New clsRow(Year) With {.Indicador = "ASEP", .Parametro = "E-Car. Radiactivas             ", .SortOrder = 5, .PCodeGrp = "ASEP_E", .Meta = 0.05})

        ' One criteria lookup, built for the Maestra table, is shared by every record of every
        ' row.
        Dim Crit As New clsCriteria(Project, "Maestra", "")
        ' Records, per YearMo key, whether any indicator counted at least one record that month;
        ' it drives the blanking step after the main loop.
        Dim Crit_Enabled As New Dictionary(Of Integer, Boolean)

        For Each kvp In lstRows.Item(0).dictCols
            Crit_Enabled.Add(kvp.Key, False)
        Next

        For Each row In lstRows

            Dim lowerLimit As Double
            Dim upperLimit As Double

            Dim CritEnabledForRow As Boolean = False

            Dim sql As String = "SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, ''
                FROM Maestra Dta 
                INNER JOIN StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                INNER JOIN PCodeGrp ON Dta.PCode = PCodeGrp.PCode
                WHERE 
                    StaGrp.StationGroup = '{0}' AND
                    PCodeGrp.PCodeGroup = '{1}' AND
                    Dta.Date_Time BETWEEN {2} AND {3}"

            ' The upper bound is one second before the next October 1, so BETWEEN takes in all of
            ' September 30 and exactly matches the twelve keys of dictCols.
            sql = String.Format(sql, StationGroup, row.PCodeGrp, Project.DB.SQLDateTime(New Date(Year, 10, 1)), Project.DB.SQLDateTime(New Date(Year + 1, 10, 1).AddSeconds(-1)))

            ' Algae results from the DB_BIOL database are added for these two groups and tagged
            ' ALG in the sixth column, so they are scored by their own rule further down; UNION
            ' also drops duplicate rows.
            If row.PCodeGrp = "ASEP_A" Or row.PCodeGrp = "GRUPO VI" Then
                sql &= String.Format("
                UNION
                SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, 'ALG'
                FROM {0}.DBO.Maestra_Algas Dta 
                INNER JOIN {1}.DBO.StaGrp StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                WHERE 
                    StaGrp.StationGroup = '{2}' AND
                    Dta.Date_Time BETWEEN {3} AND {4}", "DB_BIOL", "DB_BIOL", StationGroup, Project.DB.SQLDateTime(New Date(Year, 10, 1)), Project.DB.SQLDateTime(New Date(Year + 1, 10, 1).AddSeconds(-1)))
            End If

            ' ASEP_A also pulls results from Maestra_Otros, tagged OTR.
            If row.PCodeGrp = "ASEP_A" Then
                sql &= String.Format("
                UNION
                SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, 'OTR'
                FROM {0}.DBO.Maestra_Otros Dta 
                INNER JOIN {1}.DBO.StaGrp StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                WHERE 
                    StaGrp.StationGroup = '{2}' AND
                    Dta.Date_Time BETWEEN {3} AND {4}", "DB_BIOL", "DB_BIOL", StationGroup, Project.DB.SQLDateTime(New Date(Year, 10, 1)), Project.DB.SQLDateTime(New Date(Year + 1, 10, 1).AddSeconds(-1)))
            End If

            Dim rs As DbDataReader = Project.DB.ExecuteReader(sql, CommandBehavior.Default)

            Do While Not rs Is Nothing AndAlso rs.Read()

                Dim StationID As String = modCommon.TestNull(rs.GetValue(0), "")
                Dim DateTime As DateTime = modCommon.TestNull(rs.GetValue(1), Date.MinValue)
                Dim PCode As String = modCommon.TestNull(rs.GetValue(2), "")
                Dim RCode As String = modCommon.TestNull(rs.GetValue(3), "")
                Dim Result As Double = modCommon.TestNull(rs.GetValue(4), Double.NaN)
                Dim CCode As String = modCommon.TestNull(rs.GetValue(5), "")

                ' A record is dropped if any required field comes back as the default TestNull was
                ' given.
                If StationID = "" Then Continue Do
                If DateTime = Date.MinValue Then Continue Do
                If PCode = "" Then Continue Do
                If Double.IsNaN(Result) Then Continue Do

                Dim YearMo As Integer = DateTime.Year * 100 + DateTime.Month
                ' The date filter in the query ensures each record's YearMo is one of the row's
                ' twelve keys.
                row.dictCols(YearMo).Add(New clsDataRecord(StationID, DateTime, PCode, Result, CCode, RCode, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))

            Loop

            rs.Close()

            For Each dictEntry In row.dictCols

                Dim YearMo As Integer = dictEntry.Key
                Dim lstEntries As List(Of clsDataRecord) = dictEntry.Value

                Dim Sum As Double = 0
                Dim nSum As Integer = 0
                Dim flrLower As Double = 0
                Dim flrUpper As Double = 0

                Dim Cnt As Integer = 0
                Dim NumExceed As Integer = 0

                For Each rec In dictEntry.Value

                    ' Fills lowerLimit, upperLimit and CritEnabledForRow for this record; they are
                    ' read right after this call.
                    Dim CritFound As Boolean = Crit.TryGetCriteria(rec.StationID, rec.PCode, rec.DateTime, rec.RCode, rec.Result, lowerLimit, upperLimit, "", CritEnabledForRow, True, Double.MinValue)

                    ' ALG records exceed when the result is above zero. OTR records exceed when
                    ' criteria are not enabled. Other records are scored only when criteria were
                    ' found.
                    If rec.CCode = "ALG" Then
                        Cnt += 1
                        If rec.Result > 0 Then NumExceed += 1
                    ElseIf rec.CCode = "OTR" Then
                        Cnt += 1
                        If Not CritEnabledForRow Then NumExceed += 1
                    ElseIf CritFound Then
                        If rec.PCode = "FLR" Then
                            ' Fluoride results in GRUPO III and ASEP_C are averaged instead of
                            ' counted one by one. The average is checked against the limits of the
                            ' last such record.
                            If row.PCodeGrp.StartsWith("GRUPO III") OrElse row.PCodeGrp.ToUpper.StartsWith("ASEP_C") Then
                                nSum += 1
                                Sum += rec.Result
                                flrLower = lowerLimit
                                flrUpper = upperLimit
                                Continue For
                            End If
                        End If
                        Cnt += 1
                        If rec.Result < lowerLimit Or rec.Result > upperLimit Then NumExceed += 1
                    End If

                Next

                ' Example: FLR readings of 0.6, 0.8 and 1.0 average to 0.8; with limits 0.5 to
                ' 1.0, this adds 1 to Cnt and no exceedance.
                If nSum > 0 Then
                    Dim ScenarioValue As Double = Sum / nSum
                    Cnt += 1
                    If ScenarioValue < flrLower Or ScenarioValue > flrUpper Then NumExceed += 1
                End If

                Dim Value As Double = 0

                ' MINSA scores the share of compliant results: 2 exceedances in 20 gives 0.9, and
                ' an empty month gives 1. ASEP scales that share by Meta, so ASEP_B with the same
                ' counts gives 0.25*0.9 = 0.225, and the five ASEP weights add up to 1.
                If row.Indicador = "MINSA" Then
                    If Cnt = 0 Then
                        Value = 1.0#
                    Else
                        Value = 1 - NumExceed / Cnt
                    End If
                Else
                    If Cnt = 0 Then
                        Value = row.Meta * 1.0#
                    Else
                        Value = row.Meta * (1 - NumExceed / Cnt)
                    End If
                End If

                dt.Rows.Add(row.Indicador, row.Parametro, row.SortOrder, row.Meta, YearMo, Month(YearMo), Cnt, NumExceed, Value)

                ' Marks the month as having data, so its values are kept for every indicator.
                If Cnt > 0 Then
                    Crit_Enabled.Item(dictEntry.Key) = True
                End If
            Next
        Next
        ' Every row has the same twelve keys, so the first row's keys stand for all of them.
        Dim row0 = lstRows(0)

        For Each kvp In row0.dictCols
            ' In a month where no indicator counted anything, Value, Count and NumExceed are set
            ' to DBNull for all rows, so the month shows blank instead of default scores.
            If Crit_Enabled.Item(kvp.Key) = False Then
                For Each dtRow In dt.Rows
                    If dtRow("YearMo") = kvp.Key Then
                        dtRow("Value") = DBNull.Value
                        dtRow("Count") = DBNull.Value
                        dtRow("NumExceed") = DBNull.Value
                    End If
                Next
            End If
        Next

        Return dt

    End Function

    ''' <summary>
    ''' Picks the month name from characters 5 and 6 and the two-digit year from characters 3 and 4;
    ''' for example, 202310 gives "Oct 23". This assumes a six-digit key.
    ''' </summary>
    Private Shared Function Month(YearMo As Integer) As String
        Return Choose(YearMo.ToString.Substring(4, 2), "Ene", "Feb", "Mar", "Abr", "May", "Jun", "Jul", "Ago", "Sep", "Oct", "Nov", "Dic") & " " & YearMo.ToString.Substring(2, 2)
    End Function

End Class
