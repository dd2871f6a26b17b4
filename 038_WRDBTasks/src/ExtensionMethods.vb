Public Module ExtensionMethods
    ''' <summary>
    ''' A simple generic method to change a double buffered forms property.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub DoubleBuffered(tbl As TableLayoutPanel, setting As Boolean)
        Try
            Dim dgvType = tbl.[GetType]()
            ' DoubleBuffered is protected, so only reflection with NonPublic instance flags can
            ' set it from outside.
            Dim pi = dgvType.GetProperty("DoubleBuffered",
                System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
            pi.SetValue(tbl, setting, Nothing)
        Catch ex As Exception
            ' Errors are reported here, not rethrown to the caller.
            ErrorMsg("", ex)
        End Try
    End Sub
End Module
