' Stand-in for the OLE DB "Data Links" COM component (MSDASC), which is not to be had here. Written from the
' project's one call (035 frmPrefs.GetConnectString): PromptNew asks for a connection string and returns an
' object whose ConnectionString holds it, or Nothing when the user cancels.
Namespace MSDASC

    Public Interface IDataSourceLocator
        Function PromptNew() As Object
    End Interface

    Public Class DataLinksClass
        Implements IDataSourceLocator

        Public Class Connection
            Public Property ConnectionString As String
        End Class

        Public Function PromptNew() As Object Implements IDataSourceLocator.PromptNew
            Dim Text As String = Microsoft.VisualBasic.Interaction.InputBox("Enter the OLE DB connection string (for example Provider=...;Data Source=...):", "Data Link Properties")
            If Text.Trim = "" Then Return Nothing
            Return New Connection With {.ConnectionString = Text.Trim}
        End Function
    End Class

End Namespace
