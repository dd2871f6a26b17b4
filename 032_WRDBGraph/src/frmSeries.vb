' Partial Windows Forms class that disposes its designer component container and holds fixed text
' choice lists for axis sides, index numbers, line styles, symbols, widths and sizes, with flags
' for open and closing state.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

    Private GraphType As enumGraphType
    Private XAxisList As New List(Of String)({"Bottom", "Top"})
    Private YAxisList As New List(Of String)({"Left", "Right"})
    Private IndexList As New List(Of String)({"1", "2", "3", "4", "5"})
    ''' <summary>
    ''' Dashes and dots become em dashes and middle dots so each entry reads as a sample of its line
    ''' pattern.
    ''' </summary>
    Private s As String = "None,----,-  -  -,.  .  .  .  .,-  .  -,- .  . -,Bars".Replace("-", "—").Replace(".", "·")
    Friend ShowOpen As Boolean = False
    ''' <summary>
    ''' This works only because s is declared above it, since field initializers run in declaration
    ''' order. Splitting on commas gives seven style entries.
    ''' </summary>
    Private StyleList As New List(Of String)(s.Split(CChar(",")))
    Private SymbolList As New List(Of String)({"None", "Circle", "Square", "Diamond", "Triangle", "Triangle Dn", "Star", "XCross", "Plus", "HDash", "VDash", "Box & Whisker", "B&W Outliers"})
    Private WidthList As New List(Of String)({"0", "1", "2", "3", "4", "5"})
    Private SizeList As New List(Of String)({"1", "2", "3", "4", "5", "6", "8", "10", "12", "14", "16", "24", "48", "72"})

    Private IsClosing As Boolean = False
    Private MoreCriteria As New clsMoreCriteria

End Class
