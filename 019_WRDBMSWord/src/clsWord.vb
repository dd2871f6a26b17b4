' Drives Microsoft Word through COM interop to place pictures with figure captions into one
' document. The constructor attaches to a running Word or starts a new one, then shows it. A
' document is opened or created either by the FileName constructor or by SelectDocument; both go
' through OpenDocument, which sets the document and the stored file name. InsertImage and Save
' work on that document, and Save asks for a path only when no file name is held. Errors in the
' constructor, OpenDocument and Save are caught and passed to ErrorMsg, but InsertImage has no
' handler.
Option Explicit On

Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Word

Public Class clsWord
    Private Const TempCaption As String = "WRDB WORD"
    Public Event ProgressChanged(sender As Object, Percent As Integer)

    <DllImport("user32.dll", SetLastError:=True)>
    Public Shared Function EndTask(ByVal hWnd As IntPtr) As Integer
    End Function
    <DllImport("user32.dll", SetLastError:=True)>
    Public Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function
    <DllImport("user32.dll", SetLastError:=True)>
    Public Shared Function GetWindowThreadProcessId(ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    End Function
    <DllImport("kernel32.dll", SetLastError:=True)>
    Public Shared Function SetLastError(ByVal dwErrCode As Integer) As IntPtr
    End Function
    Public Cancel As Boolean
    Private App As Word.Application
    Private Doc As Word.Document
    Private mFileName As String

    Public Sub New()
        Try
            'Get a pointer to the current instance of MS Word or create a new one...
            Try
                ' GetObject with no path attaches to a Word instance that is already running and
                ' throws if there is none, so the inner Catch falls back to starting a new
                ' instance.
                App = CType(GetObject(Nothing, "Word.Application"), Word.Application)
            Catch ex As Exception
                Try
                    App = CType(CreateObject("Word.Application"), Word.Application)
                Catch ex2 As Exception
                    ' If both attempts fail, App stays Nothing, so the next line throws and the
                    ' outer Catch passes that exception to ErrorMsg as well.
                    ErrorMsg("Unable to connect to Microsoft Word application. Please check to make sure it is installed on your computer.", CType(Nothing, Exception))
                End Try
            End Try
            App.Visible = True
            App.Activate()
            App.WindowState = Word.WdWindowState.wdWindowStateNormal
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Public Sub New(ByVal FileName As String)
        ' Word must be connected first, because OpenDocument uses App.
        Me.New()
        OpenDocument(FileName)
    End Sub
    ''' <summary>
    ''' Asks for the Word document that receives the images, an existing one or a new one (FileName,
    ''' where given, is taken without asking), and opens it. False if the choice is cancelled or the
    ''' document can't be opened.
    ''' </summary>
    Public Function SelectDocument(Optional ByVal FileName As String = "") As Boolean
        ' Turning off CheckFileExists and OverwritePrompt lets the user either pick an existing
        ' file or type a new name with no replace warning.
        If FileName = "" Then
            Using sg As New System.Windows.Forms.SaveFileDialog
                sg.Title = "Select Word Document"
                sg.DefaultExt = "docx"
                sg.Filter = "Word File (*.doc*)|*.doc*"
                sg.AddExtension = True
                sg.CheckFileExists = False
                sg.OverwritePrompt = False
                If sg.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Return False
                FileName = sg.FileName
            End Using
        End If
        OpenDocument(FileName)
        Return Doc IsNot Nothing
    End Function
    Private Sub OpenDocument(ByVal FileName As String)
        Try
            mFileName = FileName
            ' A missing file is created as a blank document and saved at once, so the path exists
            ' on disk and a later Save can call Doc.Save directly.
            If My.Computer.FileSystem.FileExists(mFileName) Then
                Me.Doc = App.Documents.Open(mFileName)
            Else
                Me.Doc = App.Documents.Add
                ' Alerts are switched off only while saving, and the Finally block switches them
                ' back on even if SaveAs fails.
                App.DisplayAlerts = Word.WdAlertLevel.wdAlertsNone
                Try
                    Doc.SaveAs(mFileName)
                Finally
                    App.DisplayAlerts = Word.WdAlertLevel.wdAlertsAll
                End Try
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>Returns the file name for the instance of the Word file.</summary>
    Public ReadOnly Property FileName As String
        Get
            Return mFileName
        End Get
    End Property
    Public Sub Show()
        App.Visible = True
    End Sub
    Public Sub Save()
        Try
            If mFileName = "" Then
                Dim sg As New System.Windows.Forms.SaveFileDialog
                sg.DefaultExt = "docx"
                sg.CheckFileExists = False
                sg.SupportMultiDottedExtensions = False
                sg.Filter = "Word File (*.doc*)|*.doc*"
                sg.AddExtension = True
                sg.ValidateNames = True
                If sg.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                Else
                    mFileName = sg.FileName
                End If
                sg = Nothing
                ' Deleting any existing file at the chosen path lets SaveAs write there without
                ' Word asking to replace it.
                If Me.Doc IsNot Nothing AndAlso My.Computer.FileSystem.FileExists(mFileName) Then
                    My.Computer.FileSystem.DeleteFile(mFileName)
                End If
                Me.Doc.SaveAs(mFileName)
            Else
                App.DisplayAlerts = Word.WdAlertLevel.wdAlertsNone
                Try
                    Doc.Save()
                Finally
                    App.DisplayAlerts = Word.WdAlertLevel.wdAlertsAll
                End Try
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Public Sub InsertImage(ByVal FileName As String, Optional ByVal Caption As String = "")
        Dim rng As Word.Range
        ' The picture is placed inline at the current selection of the document's active window.
        ' Its Range is kept so that the caption attaches to the picture.
        rng = Doc.InlineShapes.AddPicture(FileName, , , Doc.ActiveWindow.Selection.Range).Range
        ' Word adds its own Figure label and number, then appends " - " and Caption, so an empty
        ' Caption still leaves the dash.
        rng.InsertCaption(Word.WdCaptionLabelID.wdCaptionFigure, " - " & Caption, ,
            Word.WdCaptionPosition.wdCaptionPositionBelow)
        ' These moves take the selection past the picture and its caption, and a new paragraph is
        ' then typed, so the next call inserts below this figure.
        Doc.ActiveWindow.Selection.MoveDown(Word.WdUnits.wdLine, 2)
        Doc.ActiveWindow.Selection.Move(Word.WdUnits.wdParagraph, 1)

        Doc.ActiveWindow.Selection.TypeText(Chr(13) & Chr(10))

    End Sub

End Class
