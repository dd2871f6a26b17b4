''' <summary>
''' Lets the user choose the animation date and time window for the active graph tab. On load it
''' restores the window position and the hide-times option, then FillLists collects the distinct
''' dates that have depth data across the tab's series, along with the time window names. Changing
''' either list writes the choice into the tab's AnimationInfo and pushes it to the series. Toggling
''' hide-times rebuilds the lists, and closing the form saves the position and the option.
''' </summary>
Public Class frmSelectDate

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lstDate_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstWindow.MouseDoubleClick, lstDate.MouseDoubleClick
        btnApply.PerformClick()
    End Sub

    Private Sub frmSelectDate_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos(modGraph.REGAPP, Me)
        SaveSetting(modGraph.REGAPP, Me.Name, "chkHideTimes", chkHideTimes.Checked)
    End Sub

    Private Sub frmSelectDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetWindowPos(modGraph.REGAPP, Me)
        ' The setting is stored as text, and the default "False" is turned back into a Boolean
        ' when it is assigned.
        chkHideTimes.Checked = GetSetting(modGraph.REGAPP, Me.Name, "chkHideTimes", CStr(False))
        FillLists()
    End Sub

    Private Sub FillLists()
        Dim Dates As List(Of Date) = New List(Of Date)

        ' Each graph type stores its series as a different class, so the station and PCode are
        ' read through the matching cast. Other graph types leave both empty.
        For Each S As clsSeries In ActiveGraphTab.Series
            Dim StationID, PCode As String
            StationID = ""
            PCode = ""
            Select Case ActiveGraphTab.GraphType
                Case enumGraphType.Depth
                    With CType(S, clsSeriesDepthProfile)
                        StationID = .StationID
                        PCode = .PCode
                    End With
                Case enumGraphType.Width
                    With CType(S, clsSeriesWidthProfile)
                        StationID = .StationID
                        PCode = .PCode
                    End With
                Case enumGraphType.Profile
                    With CType(S, clsSeriesLongProfile)
                        StationID = .StationID
                        PCode = .PCode
                    End With
                Case enumGraphType.Scatter
                    With CType(S, clsSeriesScatter)
                        StationID = .StationID
                        PCode = .PCode
                    End With
            End Select

            Dim TableName As String = S.Table.TableName
            ' Single quotes are doubled so that IDs containing an apostrophe stay inside the SQL
            ' literal.
            Dim R As Data.Common.DbDataReader = S.Table.WRDBProject.DB.ExecuteReader("SELECT DISTINCT Date_Time from {0} WHERE Station_ID='{1}' AND PCode='{2}' AND Depth_M IS NOT NULL", TableName, StationID.Replace("'", "''"), PCode.Replace("'", "''"))
            Do While Not R Is Nothing And R.Read()
                Dim D As Date = R.GetDateTime(0)
                If Not Dates.Contains(D) Then Dates.Add(D)
            Loop
            R.Close()
        Next
        Dates.Sort()


        lstDate.Items.Clear()
        For Each D In Dates
            Dim S As String = D.ToString(IIf(chkHideTimes.Checked, MyDateFormat(), MyDateTimeFormat))
            ' When times are hidden, several timestamps on one day format to the same text. For
            ' example, 08:00 and 14:00 on the same day both give one entry, so duplicates are
            ' skipped.
            If Not lstDate.Items.Contains(S) Then lstDate.Items.Add(S)
        Next

        lstWindow.Items.Clear()
        For Each T As String In [Enum].GetNames(GetType(enumTimeWindow))
            ' Enum names are listed in GetNames order, and the selection handler uses the list
            ' position as the enum value.
            lstWindow.Items.Add(T.Replace("_", " ").Trim)
        Next

        With ActiveGraphTab.AnimationInfo
            ' Setting Text selects the matching entry, so the current animation settings are shown
            ' when the lists are refilled.
            lstDate.Text = .DateTime.ToString(IIf(chkHideTimes.Checked, MyDateFormat(), MyDateTimeFormat))
            lstWindow.Text = [Enum].GetName(GetType(enumTimeWindow), .TimeWindow).Replace("_", " ").Trim
        End With

    End Sub

    Private Sub chkHideTimes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHideTimes.CheckedChanged
        FillLists()
        ' With times hidden, a 12 hour window is forced, which pairs with the noon time added to
        ' the selected day.
        If chkHideTimes.Checked Then lstWindow.Text = "12 Hours"
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstWindow.SelectedIndexChanged, lstDate.SelectedIndexChanged
        If lstDate.SelectedIndex = -1 OrElse Not IsDate(lstDate.Text) _
            Or lstWindow.SelectedIndex = -1 Then Exit Sub

        ' Disabling the form stops further list clicks from being handled while the series update.
        Me.Enabled = False

        With ActiveGraphTab.AnimationInfo
            ' A date without a time is taken as noon.
            .DateTime = CDate(lstDate.Text & IIf(chkHideTimes.Checked, " 12:00", ""))
            .TimeWindow = lstWindow.SelectedIndex
            ActiveGraphTab.SetSeriesDateTime(.DateTime, -1)
            ActiveGraphTab.SetSeriesTimeWindow(.TimeWindow)
        End With

        Me.Enabled = True

    End Sub

End Class
