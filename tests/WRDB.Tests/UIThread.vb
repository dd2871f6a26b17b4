Imports System.Reflection
Imports System.Threading
Imports Xunit

Friend Module UIThread

    ''' <summary>
    ''' Runs Body on an STA thread that is, for its run, the WinForms thread of the process, as the
    ''' program's own UI thread is: Mono's WindowsFormsSynchronizationContext sends every callback
    ''' (e.g. frmGIS.WriteProgress) to one control, made by the first thread that made any control, and
    ''' that is another test's thread here.
    ''' </summary>
    Friend Sub OnUIThread(Body As Action)
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim fld As FieldInfo = GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", BindingFlags.Static Or BindingFlags.NonPublic)
                                Dim Old As Object = fld?.GetValue(Nothing)
                                Try
                                    If fld IsNot Nothing Then
                                        Dim c As New Control
                                        c.CreateControl()
                                        fld.SetValue(Nothing, c)
                                    End If
                                    Body()
                                Catch ex As Exception
                                    err = ex
                                Finally
                                    fld?.SetValue(Nothing, Old)
                                End Try
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(50000), "The window hung.")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' Runs Job while a timer answers the dialogs it opens: Answer handles those it knows (True); the others (messages,
    ''' error windows) are closed with OK, and their texts returned.
    ''' </summary>
    Friend Function AnswerDialogs(Job As Action, Answer As Func(Of Form, Boolean)) As List(Of String)
        Dim Seen As New List(Of String), Done As New HashSet(Of Form)
        Using tmr As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler tmr.Tick, Sub()
                                     For Each d As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal AndAlso Not Done.Contains(o)).ToList
                                         Done.Add(d)
                                         If Answer(d) Then Continue For
                                         Dim Msg As Reflection.FieldInfo = d.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                         Seen.Add(If(Msg IsNot Nothing, CStr(Msg.GetValue(d)), d.Text & ": " & String.Join(" ", d.Controls.Find("txtErrorMsg", True).Select(Function(c) c.Text))))
                                         d.BeginInvoke(Sub() d.DialogResult = DialogResult.OK)
                                     Next
                                 End Sub
            tmr.Start()
            Job()
        End Using
        Return Seen
    End Function

End Module
