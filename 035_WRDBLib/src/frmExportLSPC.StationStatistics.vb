Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds dictStationStats from the raw crosstab: for each station and parameter ("Flow" and each
    ''' parameter of the PCodes tab, dashes and spaces as underscores) the statistics of concentrations
    ''' (index 0; flows for "Flow") and loads (index 1) for all months (0) and each month (1 to 12). A month
    ''' without data takes the annual statistics, and a parameter without data the global default.
    ''' </summary>
    Private Sub CalcStationStats()
        Try
            ' The dictionary is replaced, not cleared, so each call starts from empty statistics
            ' and nothing carries over from an earlier crosstab.
            dictStationStats = New Dictionary(Of String, Dictionary(Of String, clsStats(,)))
            Dim Parms As New List(Of String) From {"Flow"}
            For Each row As DataRow In dsLSPC.Tables("WRDB_PCodes").Rows
                Parms.Add(CStr(row("Parm")).Replace("-", "_").Replace(" ", "_"))
            Next
            With dgCrosstabRaw
                For Each row As DataGridViewRow In .Rows
                    ' The new-row placeholder and any row without a station or date are skipped,
                    ' since neither a station key nor a month can be found for them.
                    If row.IsNewRow OrElse row.Cells("Station_ID").Value Is Nothing OrElse row.Cells("Date_Time").Value Is Nothing Then Continue For
                    Dim Station As String = CStr(row.Cells("Station_ID").Value)
                    Dim Month As Integer = CDate(row.Cells("Date_Time").Value).Month
                    ' On a station's first row, every parameter gets a 2 by 13 grid of empty
                    ' stats, so the lookups below never miss a key.
                    If Not dictStationStats.ContainsKey(Station) Then
                        Dim dict As New Dictionary(Of String, clsStats(,))
                        For Each Parm As String In Parms
                            Dim arr(1, 12) As clsStats
                            For t As Integer = 0 To 1
                                For m As Integer = 0 To 12
                                    arr(t, m) = New clsStats
                                Next
                            Next
                            dict(Parm) = arr
                        Next
                        dictStationStats(Station) = dict
                    End If
                    ' Flow is column 5; each parameter has a concentration and a load column after it.
                    For p As Integer = 0 To Parms.Count - 1
                        For t As Integer = 0 To If(p = 0, 0, 1)
                            ' For p = 2 and t = 1 the column is 6 + 2 * 1 + 1 = 9. Flow only loops
                            ' t = 0, so its load slots stay empty.
                            Dim Value As Object = row.Cells(If(p = 0, 5, 6 + 2 * (p - 1) + t)).Value
                            If Value Is Nothing OrElse IsDBNull(Value) OrElse Not IsNumeric(Value) Then Continue For
                            ' Each value goes into its own month and also into slot 0, so the
                            ' annual set holds every month's values.
                            dictStationStats(Station)(Parms(p))(t, Month).Items.Add(CDbl(Value))
                            dictStationStats(Station)(Parms(p))(t, 0).Items.Add(CDbl(Value))
                        Next
                    Next
                Next
            End With
            For Each Station As String In dictStationStats.Keys
                For Each Parm As String In Parms
                    Dim arr(,) As clsStats = dictStationStats(Station)(Parm)
                    ' Find turns underscores back into dashes to match the Defaults key. With no
                    ' match drDefault is Nothing and the default branch below is skipped.
                    Dim drDefault As DataRow = dsLSPC.Tables("WRDB_Defaults").Rows.Find(Parm.Replace("_", "-"))
                    For t As Integer = 0 To 1
                        Dim Annual As clsStats = arr(t, 0)
                        ' The annual stats are computed before the months because the fallback
                        ' branch copies their results.
                        If Annual.Items.Count > 0 Then CalcStats(Annual, clsStats.enumSource.FoundData)
                        For m As Integer = 1 To 12
                            Dim Monthly As clsStats = arr(t, m)
                            If Monthly.Items.Count > 0 Then
                                CalcStats(Monthly, clsStats.enumSource.FoundData, Annual)
                            ElseIf Annual.Items.Count > 0 Then
                                Monthly.Avg = Annual.Avg : Monthly.StdDev = Annual.StdDev : Monthly.Min = Annual.Min : Monthly.Max = Annual.Max
                                Monthly.Source = clsStats.enumSource.Annual
                            ElseIf t = 0 AndAlso drDefault IsNot Nothing AndAlso Not IsDBNull(drDefault.Item(m)) Then
                                Monthly.Avg = CDbl(drDefault.Item(m))
                                Monthly.Source = clsStats.enumSource.Defaults
                            Else
                                Monthly.Source = clsStats.enumSource.Unknown
                            End If
                        Next
                    Next
                Next
            Next
            ' The display is refreshed only after every station and parameter has its final
            ' values.
            RefreshStationStats()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

End Class
