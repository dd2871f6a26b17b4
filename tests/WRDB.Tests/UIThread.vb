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

End Module
