''' <summary>
''' Shows getting-started pages, one per tab, in each tab's embedded WebBrowser, loading a tab's
''' page only when it is first selected. The show-at-startup choice and window position are restored
''' on load and saved on close.
''' </summary>
Public Class frmGettingStarted

    ''' <summary>
    ''' The checkbox value is written back only here, so changes made while the form is open are
    ''' kept only once it closes.
    ''' </summary>
    Private Sub frmGettingStarted_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'save the startup setting
        MainWRDB.ShowGettingStarted = chkShowStartup.Checked

        'save window pos
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmGettingStarted_Load(sender As Object, e As EventArgs) Handles Me.Load
        'get window pos
        GetWindowPos("WRDB6", Me)

        'show or not
        chkShowStartup.Checked = MainWRDB.ShowGettingStarted

        'show help
        Navigate()

        MainWRDB.CloseSplashScreen()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.getting_started)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Navigate()
    End Sub

    ''' <summary>
    ''' The tab's first control must be a WebBrowser. A tab titled "Intro" loads DLLPath\Getting
    ''' Started\Intro.mht, and once its Url is set it is not reloaded on later visits.
    ''' </summary>
    Private Sub Navigate()
        Dim sTitle = TabControl1.SelectedTab.Text
        Dim web = CType(TabControl1.SelectedTab.Controls(0), WebBrowser)
        If web.Url Is Nothing Then
            Dim folder = DLLPath & "\Getting Started"
            web.Navigate(String.Format("{0}\{1}.mht", folder, sTitle))
        End If
        web = Nothing
    End Sub

End Class
