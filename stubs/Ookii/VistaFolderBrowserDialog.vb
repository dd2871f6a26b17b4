' Stand-in for the Ookii dialogs' VistaFolderBrowserDialog, which is not to be had here. Written from the
' project's own calls (035 frmPrefs/frmExportMult/frmImportSB19, 037 frmConfigWRDB, 038 frmArchiveScheduled/
' frmImportScheduled): it hands on to the framework's folder browser, with only the members those callers use.
Namespace Ookii.Dialogs.WinForms

    Public Class VistaFolderBrowserDialog
        Implements IDisposable

        Private ReadOnly Dialog As New FolderBrowserDialog

        Public Property Description As String
            Get
                Return Dialog.Description
            End Get
            Set(value As String)
                Dialog.Description = value
            End Set
        End Property

        Public Property SelectedPath As String
            Get
                Return Dialog.SelectedPath
            End Get
            Set(value As String)
                Dialog.SelectedPath = value
            End Set
        End Property

        Public Property ShowNewFolderButton As Boolean
            Get
                Return Dialog.ShowNewFolderButton
            End Get
            Set(value As Boolean)
                Dialog.ShowNewFolderButton = value
            End Set
        End Property

        Public Function ShowDialog() As DialogResult
            Return Dialog.ShowDialog()
        End Function

        Public Function ShowDialog(owner As IWin32Window) As DialogResult
            Return Dialog.ShowDialog(owner)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Dialog.Dispose()
        End Sub

    End Class

End Namespace
