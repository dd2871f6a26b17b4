' Plain stand-in for Microsoft Word's COM interop: Word (a host program) and COM are not to be had here.
' It declares only the members that the project's code calls (019 clsWord, which 032 uses to send graph
' images to a Word document) so that this code runs. CreateObject("Word.Application") makes its Application
' (ProgId below). A document is kept as a list of paragraphs: text, a "[Picture: file]" line for each picture
' and a caption line; SaveAs writes these lines to the file as plain text, and Documents.Open reads them back.
' Nothing is laid out, drawn or saved in Word's own format.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Word

    Public Enum WdWindowState
        wdWindowStateNormal
        wdWindowStateMaximize
        wdWindowStateMinimize
    End Enum
    Public Enum WdAlertLevel
        wdAlertsNone
        wdAlertsAll
    End Enum
    Public Enum WdCaptionLabelID
        wdCaptionFigure
        wdCaptionTable
        wdCaptionEquation
    End Enum
    Public Enum WdCaptionPosition
        wdCaptionPositionAbove
        wdCaptionPositionBelow
    End Enum
    Public Enum WdUnits
        wdLine
        wdParagraph
    End Enum

    <ProgId("Word.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public Property WindowState As WdWindowState = WdWindowState.wdWindowStateNormal
        Public Property DisplayAlerts As WdAlertLevel = WdAlertLevel.wdAlertsAll
        Public ReadOnly Property Documents As New Documents
        Public Sub Activate()
        End Sub
    End Class

    Public Class Documents
        Inherits List(Of Document)
        Public Function Add() As Document
            Dim d As New Document
            MyBase.Add(d)
            Return d
        End Function
        Public Function Open(FileName As Object) As Document
            Dim d As New Document
            d.Paragraphs.AddRange(File.ReadAllLines(CStr(FileName)))
            d.FullName = CStr(FileName)
            MyBase.Add(d)
            Return d
        End Function
    End Class

    Public Class Document
        Public ReadOnly Paragraphs As New List(Of String)
        Public Property FullName As String = ""
        Public ReadOnly Property InlineShapes As InlineShapes
        Public ReadOnly Property ActiveWindow As Window
        Public Sub New()
            InlineShapes = New InlineShapes(Me)
            ActiveWindow = New Window(Me)
        End Sub
        Public Sub SaveAs(FileName As Object)
            FullName = CStr(FileName)
            Save()
        End Sub
        ''' <summary>Writes the document to the file it was opened from or saved as.</summary>
        Public Sub Save()
            File.WriteAllLines(FullName, Paragraphs)
        End Sub
    End Class

    Public Class Window
        Public ReadOnly Property Selection As Selection
        Public Sub New(Doc As Document)
            Selection = New Selection(Doc)
        End Sub
    End Class

    ''' <summary>The insertion point: the index of the paragraph before which text and pictures go.</summary>
    Public Class Selection
        Private ReadOnly Doc As Document
        Private Position As Integer = 0
        Public Sub New(Doc As Document)
            Me.Doc = Doc
        End Sub
        Public ReadOnly Property Range As Range
            Get
                Return New Range(Doc, Position)
            End Get
        End Property
        ''' <summary>Each line and each paragraph is one paragraph of the list here.</summary>
        Public Function MoveDown(Unit As Object, Count As Object) As Integer
            Return Move(Unit, Count)
        End Function
        Public Function Move(Unit As Object, Count As Object) As Integer
            Dim OldPosition As Integer = Position
            Position = Math.Max(0, Math.Min(Doc.Paragraphs.Count, Position + CInt(Count)))
            Return Position - OldPosition
        End Function
        ''' <summary>Inserts the text at the selection, a paragraph for each line break it ends with or holds.</summary>
        Public Sub TypeText(Text As String)
            For Each Line As String In Text.TrimEnd(ControlChars.Cr, ControlChars.Lf).Split({vbCrLf, vbCr, vbLf}, StringSplitOptions.None)
                Doc.Paragraphs.Insert(Position, Line)
                Position += 1
            Next
        End Sub
    End Class

    Public Class Range
        Private ReadOnly Doc As Document
        Public ReadOnly Property Start As Integer
        Public Sub New(Doc As Document, Start As Integer)
            Me.Doc = Doc
            Me.Start = Start
        End Sub
        ''' <summary>Adds a numbered caption line ("Figure 2 - title" for the second figure) above or below the range.</summary>
        Public Sub InsertCaption(Label As Object, Optional Title As Object = "", Optional TitleAutoText As Object = Nothing, Optional Position As Object = WdCaptionPosition.wdCaptionPositionBelow)
            Dim LabelText As String = CType(Label, WdCaptionLabelID).ToString.Substring(9)
            Dim Number As Integer = Doc.Paragraphs.Where(Function(p) p.StartsWith(LabelText & " ")).Count + 1
            Dim Index As Integer = If(CType(Position, WdCaptionPosition) = WdCaptionPosition.wdCaptionPositionBelow, Math.Min(Start + 1, Doc.Paragraphs.Count), Start)
            Doc.Paragraphs.Insert(Index, String.Format("{0} {1}{2}", LabelText, Number, Title))
        End Sub
    End Class

    Public Class InlineShape
        Public ReadOnly Property Range As Range
        Public Sub New(Range As Range)
            Me.Range = Range
        End Sub
    End Class

    Public Class InlineShapes
        Private ReadOnly Doc As Document
        Public Sub New(Doc As Document)
            Me.Doc = Doc
        End Sub
        ''' <summary>Adds a picture paragraph at the range (at the end of the document without one).</summary>
        Public Function AddPicture(FileName As String, Optional LinkToFile As Object = Nothing, Optional SaveWithDocument As Object = Nothing, Optional Range As Object = Nothing) As InlineShape
            Dim Index As Integer = If(Range Is Nothing, Doc.Paragraphs.Count, CType(Range, Range).Start)
            Doc.Paragraphs.Insert(Index, String.Format("[Picture: {0}]", FileName))
            Return New InlineShape(New Range(Doc, Index))
        End Function
    End Class

End Namespace
